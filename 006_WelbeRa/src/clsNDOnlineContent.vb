''' <summary>
''' Keeps a per-product list of online content items and newer-version notices, built from an XML
''' file that is fetched in the background from a fixed URL into the user's application-data folder.
''' The constructor fixes the product, version and build context, then restores the last-download
''' and last-visited dates from the current user's registry. GetOnlineContentList is meant to be
''' polled: each call moves DownloadXMLFileIfNecessary one step through request, completion or
''' timeout. When a download completes, ParseXMLFile fills the build and content lists from the
''' matching Product node, and UpdateOnlineContentElementList merges them into the elements that
''' callers see. Visiting an element opens its link and moves the last-visited date forward, which
''' drives the "new" flag on content items.
''' </summary>
Public Class clsNDOnlineContent

    'XML SETTINGS

    Public Const DEFAULT_ND_ONLINECONTENT_XMLFILE_FILENAME As String = "OnlineContentInformation.xml"
    Public Const DEFAULT_ND_ONLINECONTENT_XMLFILE_URL As String = "http://www.vendor.example/OnlineContentInformation.xml"
    Public Const DEFAULT_ND_ONLINECONTENT_URL_LANDING_STATIC As String = "http://www.vendor.example"
    Public Const DEFAULT_ND_ONLINECONTENT_XMLFILE_COMPANYNAME As String = "GallaVan"
    Public Const DEFAULT_ND_ONLINECONTENT_XMLFILE_PROGRAMNAME As String = "OnlineContent"

    ''' <summary>
    ''' A completed download counts as current for this many minutes; DownloadXMLFileIfNecessary
    ''' checks the age against this value.
    ''' </summary>
    Private Const DOWNLOAD_FREQUENCY_IN_MINUTES As Integer = 60
    ''' <summary>
    ''' Compared with the web client's elapsed time only when DownloadXMLFile is polled, so a
    ''' timeout is noticed on a later call rather than at the moment it happens.
    ''' </summary>
    Private Const DOWNLOAD_TIMEOUT_IN_MILLISECONDS As Integer = 5000

    ''' <summary>
    ''' Element names read by ParseXMLFile and its helpers. The expected shape is Products/Product,
    ''' where each Product holds a ProductID, an InternalVersions section of Version nodes with
    ''' Build children, and an OnlineContent section of Content nodes.
    ''' </summary>
    Private Const NDOC_XML_PRODUCTS As String = "Products"
    Private Const NDOC_XML_PRODUCT As String = "Product"
    Private Const NDOC_XML_PRODUCT_PRODUCTID As String = "ProductID"
    Private Const NDOC_XML_PRODUCT_INTERNALVERSIONS As String = "InternalVersions"
    Private Const NDOC_XML_PRODUCT_ONLINECONTENT As String = "OnlineContent"
    Private Const NDOC_XML_VERSION As String = "Version"
    Private Const NDOC_XML_VERSION_VERSIONID As String = "VersionID"
    Private Const NDOC_XML_BUILD As String = "Build"
    Private Const NDOC_XML_BUILD_BUILDID As String = "BuildID"
    Private Const NDOC_XML_BUILD_BETAVERSION As String = "BetaVersion"
    Private Const NDOC_XML_BUILD_DATE As String = "Date"
    Private Const NDOC_XML_CONTENT As String = "Content"
    Private Const NDOC_XML_CONTENT_DATE As String = "Date"
    Private Const NDOC_XML_CONTENT_TOOLTIP As String = "ToolTip"
    Private Const NDOC_XML_CONTENT_WEBDESCRIPTION As String = "WebDescription"
    Private Const NDOC_XML_CONTENT_LINK As String = "Link"

    'URI QUERY PARAMETERS

    Private Const LANDING_PARM_PRODUCTID As String = "pid="
    Private Const LANDING_PARM_VERSIONID As String = "vid="
    Private Const LANDING_PARM_LEVELID As String = "lid="
    Private Const LANDING_PARM_ACTIVATEDPRODUCTSFLAG As String = "apf="
    Private Const LANDING_PARM_SERIALNUMBER As String = "sn="

    'REGISTRY SETTINGS

    Private Const REGISTRY_KEY_NDOC As clsNDRegistry.RegistryKeyEnum = clsNDRegistry.RegistryKeyEnum.CurrentUser
    Private Const REGISTRY_SUBKEY_NDOC As String = "SOFTWARE\GallaVan, Inc.\OnlineContentLibrary"
    ''' <summary>
    ''' Each product's dates live under this prefix followed by the product ID, with one value for
    ''' the download date and one for the visit date.
    ''' </summary>
    Private Const REGISTRY_SUBKEY_NDOC_PRODUCTPREFIX As String = "SOFTWARE\GallaVan, Inc.\OnlineContentLibrary\Product_"
    Private Const REGISTRY_SUBKEY_NDOC_DATE_DOWNLOAD As String = "DownloadDate"
    Private Const REGISTRY_SUBKEY_NDOC_DATE_VISITED As String = "VisitDate"

    'GLOBAL STATE VARIABLES

    Private m_DateOfLastContentFileDownload As DateTime

    ''' <summary>
    ''' Both dates use 1/1/1900 as "never". An unknown download date forces a download, and an
    ''' unknown viewed date makes every content item dated later than that count as new.
    ''' </summary>
    Private m_DateOfLastContentElementViewed As DateTime

    'LOCAL CONTEXT

    Private m_XMLFile_URL As String

    Private m_XMLFile_LocalPath As String

    ''' <summary>
    ''' Holds a client only while a download is in flight; DownloadXMLFile uses whether it is
    ''' Nothing to decide which step to take.
    ''' </summary>
    Private m_DownloadClient As clsNDWebClient = Nothing

    'PUBLIC ENUMERATIONS

    Public Enum OnlineContentStatusEnum As Integer

        ''' <summary>
        ''' Roughly in lifecycle order: the constructor leaves 1 or 7, DownloadXMLFile sets 2, 3 or
        ''' 5, and ParseXMLFile ends in 4 or 6.
        ''' </summary>
        Processing_Initializing = 0
        Processing_StateRestored = 1
        Processing_FileRequested = 2
        Processing_FileUpdated = 3
        ContentReady = 4
        Error_FileNotAvailable = 5
        Error_FileInvalid = 6
        Error_RegistryNotAvailable = 7

    End Enum

    'PUBLIC CLASSES

    Public Class VersionBuildInformation

        ''' <summary>
        ''' One Build entry from the XML, tagged with the VersionID of the Version node that
        ''' encloses it.
        ''' </summary>
        Public m_VersionID As Integer

        Public m_BuildID As Integer

        Public m_BetaVersion As Integer

        Public m_Date As DateTime

        Public ReadOnly Property BuildName() As String
            Get
                ' With no build ID, the version ID is shown; with neither, the text reads "New
                ' Build". A positive beta number appends " (Beta n)".
                If (m_BuildID > 0) Then
                    BuildName = ""
                    Dim digitCount As Integer = 0
                    Dim remainingBuildID As Integer = Math.Abs(m_BuildID)
                    While (remainingBuildID > 0)
                        digitCount = digitCount + 1
                        If (BuildName <> "") Then
                            BuildName = "." & BuildName
                        End If
                        If (digitCount >= 4) Then
                            BuildName = CStr(remainingBuildID) & BuildName
                            remainingBuildID = 0
                        Else
                            BuildName = CStr(remainingBuildID Mod 10) & BuildName
                            ' Math.Floor returns a Double, which is narrowed back to Integer
                            ' implicitly on assignment.
                            remainingBuildID = Math.Floor(remainingBuildID / 10)
                        End If
                    End While
                    BuildName = "Version " & BuildName
                ElseIf (m_VersionID > 0) Then
                    BuildName = "Version " & CStr(m_VersionID)
                Else
                    BuildName = "New Build"
                End If
                If (m_BetaVersion > 0) Then
                    BuildName = BuildName & " (Beta " & CStr(m_BetaVersion) & ")"
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Raw fields of one Content node, kept until UpdateOnlineContentElementList turns them into
    ''' elements.
    ''' </summary>
    Public Class OnlineContentInformation

        Public m_Date As DateTime

        Public m_ToolTip As String

        Public m_WebDescription As String

        Public m_Link As String

    End Class

    ''' <summary>
    ''' What callers receive: either a content item or a newer-version notice, depending on which
    ''' constructor built it.
    ''' </summary>
    Public Class OnlineContentElement

        Public m_IsNewElement As Boolean

        Public m_BriefDescription As String

        Public m_LongDescription As String

        Public m_Link As String

        Public m_OnlineContentDate As DateTime

        ''' <summary>
        ''' For a content item, the tool tip becomes the brief description and the web description
        ''' becomes the long one. The item counts as new only if its date is strictly later than the
        ''' last viewed date.
        ''' </summary>
        Public Sub New(ByVal oci As OnlineContentInformation, ByVal lastViewedElementDate As DateTime)
            m_BriefDescription = oci.m_ToolTip
            m_LongDescription = oci.m_WebDescription
            m_Link = oci.m_Link
            m_IsNewElement = (oci.m_Date > lastViewedElementDate)
            m_OnlineContentDate = oci.m_Date
        End Sub

        ''' <summary>
        ''' For a version notice, the element is always marked new and links to the URL passed in.
        ''' It is dated 1/1/1900, so visiting it never advances the last-viewed date.
        ''' </summary>
        Public Sub New(ByVal vbi As VersionBuildInformation, ByVal contentURL As String)
            If (vbi.m_BetaVersion > 0) Then
                m_BriefDescription = "New Beta Available: " & vbi.BuildName
            Else
                m_BriefDescription = "New Version Available: " & vbi.BuildName
            End If
            m_LongDescription = m_BriefDescription
            m_Link = contentURL
            m_IsNewElement = True
            m_OnlineContentDate = #1/1/1900#
        End Sub

    End Class

    'LOCAL CONTEXT

    Private m_Context_ProductID As clsNDLicensing_Enums.RalmeLio

    ''' <summary>
    ''' These context values are compared with each parsed build in UpdateOnlineContentElementList
    ''' to decide whether that build is newer.
    ''' </summary>
    Private m_Context_InternalVersionID As Integer

    Private m_Context_CurrentBuildID As Integer

    Private m_Context_CurrentBetaVersion As Integer

    ''' <summary>
    ''' 1/1/1900 means unset. Beta builds are offered only when a date is set and already in the
    ''' past.
    ''' </summary>
    Private m_Context_EndOfMaintenance As Date

    Private m_VersionBuildInformationList As List(Of VersionBuildInformation)

    Private m_OnlineContentInformationList As List(Of OnlineContentInformation)

    Private m_Status As OnlineContentStatusEnum = OnlineContentStatusEnum.Processing_Initializing

    Private m_LastErrorMessage As String

    Private m_OnlineContentElementList As List(Of OnlineContentElement)

    'PUBLIC METHODS

    Public Sub New(ByVal productID As clsNDLicensing_Enums.RalmeLio,
                   Optional ByVal overrideInternalVersionID As Integer = -1,
                   Optional ByVal overrideCurrentBuildID As Integer = -1,
                   Optional ByVal currentBetaVersion As Integer = 0,
                   Optional ByVal endOfMaintenance As DateTime = #1/1/1900#)

        ' Version and build are taken from the application's ProductVersion unless a non-negative
        ' override is passed. The file location is fixed here, and the registry read decides the
        ' starting status.
        Dim splitArray() As String
        Dim splitString As String
        Dim splitIndex As Integer

        'Initialize context.

        m_Context_ProductID = productID

        'Internal and build versions. 

        splitString = System.Windows.Forms.Application.ProductVersion
        splitArray = splitString.Split(".")
        If (overrideInternalVersionID >= 0) Then
            m_Context_InternalVersionID = overrideInternalVersionID
        Else
            ' The first dotted part, converted implicitly from string to Integer, becomes the
            ' internal version.
            m_Context_InternalVersionID = splitArray(0)
        End If
        If (overrideCurrentBuildID >= 0) Then
            m_Context_CurrentBuildID = overrideCurrentBuildID
        Else
            m_Context_CurrentBuildID = 0
            For splitIndex = splitArray.GetLowerBound(0) To splitArray.GetUpperBound(0)
                m_Context_CurrentBuildID = m_Context_CurrentBuildID * 10 + splitArray(splitIndex)
            Next splitIndex
        End If
        m_Context_CurrentBetaVersion = currentBetaVersion
        m_Context_EndOfMaintenance = endOfMaintenance

        'Locate the online content XML file.

        m_XMLFile_URL = DEFAULT_ND_ONLINECONTENT_XMLFILE_URL
        ' The downloaded file is stored in a per-user application-data folder named by the company
        ' and program constants.
        m_XMLFile_LocalPath = System.IO.Path.Combine(modNDFileSystem.FileSystem_GetUserAppDataPath(DEFAULT_ND_ONLINECONTENT_XMLFILE_COMPANYNAME, DEFAULT_ND_ONLINECONTENT_XMLFILE_PROGRAMNAME), DEFAULT_ND_ONLINECONTENT_XMLFILE_FILENAME)

        'Initialize lists.

        m_VersionBuildInformationList = New List(Of VersionBuildInformation)
        m_OnlineContentInformationList = New List(Of OnlineContentInformation)
        m_OnlineContentElementList = New List(Of OnlineContentElement)

        'Initialize download date.

        m_DateOfLastContentFileDownload = #1/1/1900#

        'Initialize error message stack.

        m_LastErrorMessage = ""

        'Load initial status parms stored in the registry

        If (LoadStateFromRegistry()) Then
            ' The status only records whether both registry reads succeeded; the content lists are
            ' still empty at this point.
            m_Status = OnlineContentStatusEnum.Processing_StateRestored
        Else
            m_Status = OnlineContentStatusEnum.Error_RegistryNotAvailable
        End If

    End Sub

    ''' <summary>
    ''' This is the polling entry point: each call may start, check or finish a download. It returns
    ''' the class's own list object, so a later parse changes what the caller holds. Callers read
    ''' GetOnlineContentStatus and LastErrorMessage to tell "still working" apart from failure.
    ''' </summary>
    Public Function GetOnlineContentList(Optional forceUpdate As Boolean = False) As List(Of OnlineContentElement)

        DownloadXMLFileIfNecessary(forceUpdate)
        GetOnlineContentList = m_OnlineContentElementList

    End Function

    Public Function GetOnlineContentStatus() As OnlineContentStatusEnum

        GetOnlineContentStatus = m_Status

    End Function

    Public Function GetOnlineContentURL() As String

        ' Serves both as the public landing page and as the link of every version notice.
        GetOnlineContentURL = DEFAULT_ND_ONLINECONTENT_URL_LANDING_STATIC

    End Function

    ''' <summary>
    ''' Opens the first element whose brief or long description equals the name exactly. An empty
    ''' name, or a list that is Nothing, returns True without doing anything; no match returns
    ''' False.
    ''' </summary>
    Public Function VisitOnlineContentByName(ByVal name As String) As Boolean

        Dim returnValue As Boolean
        Dim onlineContentElement As OnlineContentElement
        Dim matchFound As Boolean

        returnValue = True

        If (name <> "" AndAlso m_OnlineContentElementList IsNot Nothing) Then

            'Locate the piece of content.

            matchFound = False
            For Each onlineContentElement In m_OnlineContentElementList
                If (onlineContentElement.m_BriefDescription = name OrElse onlineContentElement.m_LongDescription = name) Then
                    matchFound = True
                    returnValue = VisitOnlineContentElement(onlineContentElement)
                    Exit For
                End If
            Next onlineContentElement

            If (Not matchFound) Then
                returnValue = False
            End If
        End If

        VisitOnlineContentByName = returnValue

    End Function

    Public Function VisitOnlineContentElement(ByVal oce As OnlineContentElement) As Boolean

        Dim returnValue As Boolean

        returnValue = True

        ' Only absolute http or https links are opened. The method returns False when there is no
        ' usable link or the browser launch fails. Otherwise it returns True, unless saving the
        ' visit date to the registry fails.
        If (oce IsNot Nothing AndAlso oce.m_Link <> "" AndAlso IsWebLink(oce.m_Link)) Then

            'Action the launch.

            If (modNDFileSystem.FileSystem_DisplayURLInBrowser(oce.m_Link, True)) Then
                ' The viewed date only moves forward. The new flags on existing elements are not
                ' recomputed until UpdateOnlineContentElementList runs again.
                If (oce.m_OnlineContentDate > m_DateOfLastContentElementViewed) Then
                    m_DateOfLastContentElementViewed = oce.m_OnlineContentDate
                    ' Both dates are written here, so this is also where the current download date
                    ' reaches the registry.
                    returnValue = StoreStateToRegistry()
                End If
            Else
                returnValue = False
            End If

        Else
            returnValue = False
        End If

        VisitOnlineContentElement = returnValue

    End Function

    Public Function LastErrorMessage() As String

        LastErrorMessage = m_LastErrorMessage

    End Function

    'PRIVATE METHODS

    Private Function IsWebLink(ByVal link As String) As Boolean

        ' Relative or unparsable links, and schemes other than http and https, are rejected.
        Dim linkUri As Uri = Nothing

        If (Uri.TryCreate(link, UriKind.Absolute, linkUri)) Then
            Return (linkUri.Scheme = Uri.UriSchemeHttp OrElse linkUri.Scheme = Uri.UriSchemeHttps)
        End If
        Return False

    End Function

    ''' <summary>
    ''' Both values are read from a per-product subkey of the current user's hive, with 1/1/1900
    ''' passed as the default. Any failed read or exception gives False, but a value that was read
    ''' successfully is kept.
    ''' </summary>
    Private Function LoadStateFromRegistry() As Boolean

        Dim returnValue As Boolean
        Dim registry As clsNDRegistry

        returnValue = True

        Try

            'Read the date of last download from the registry.

            registry = New clsNDRegistry()
            If (Not (registry.ReadValue(clsNDRegistry.HKeyFromEnum(REGISTRY_KEY_NDOC), REGISTRY_SUBKEY_NDOC_PRODUCTPREFIX & CStr(m_Context_ProductID), REGISTRY_SUBKEY_NDOC_DATE_DOWNLOAD, m_DateOfLastContentFileDownload, #1/1/1900#, ""))) Then
                returnValue = False
            End If

            'Read the date of last content view from the registry.

            If (Not (registry.ReadValue(clsNDRegistry.HKeyFromEnum(REGISTRY_KEY_NDOC), REGISTRY_SUBKEY_NDOC_PRODUCTPREFIX & CStr(m_Context_ProductID), REGISTRY_SUBKEY_NDOC_DATE_VISITED, m_DateOfLastContentElementViewed, #1/1/1900#, ""))) Then
                returnValue = False
            End If

        Catch ex As Exception

            returnValue = False

        End Try

        LoadStateFromRegistry = returnValue

    End Function

    ''' <summary>
    ''' Writes both dates even when only one has changed. Returns False if either write fails or an
    ''' exception is raised.
    ''' </summary>
    Private Function StoreStateToRegistry() As Boolean

        Dim returnValue As Boolean
        Dim registry As clsNDRegistry

        returnValue = True

        Try

            'Write the date of last download to the registry.

            registry = New clsNDRegistry()
            If (Not (registry.WriteValue(clsNDRegistry.HKeyFromEnum(REGISTRY_KEY_NDOC), REGISTRY_SUBKEY_NDOC_PRODUCTPREFIX & CStr(m_Context_ProductID), REGISTRY_SUBKEY_NDOC_DATE_DOWNLOAD, m_DateOfLastContentFileDownload, ""))) Then
                returnValue = False
            End If

            'Write the date of last content view to the registry.

            If (Not (registry.WriteValue(clsNDRegistry.HKeyFromEnum(REGISTRY_KEY_NDOC), REGISTRY_SUBKEY_NDOC_PRODUCTPREFIX & CStr(m_Context_ProductID), REGISTRY_SUBKEY_NDOC_DATE_VISITED, m_DateOfLastContentElementViewed, ""))) Then
                returnValue = False
            End If

        Catch ex As Exception

            returnValue = False

        End Try

        StoreStateToRegistry = returnValue

    End Function

    ''' <summary>
    ''' Runs one step of a three-state poll keyed on m_DownloadClient. With no client, it starts an
    ''' asynchronous download and returns False. With a finished client, it drops the client and
    ''' parses the file. With a running client, it cancels it once it has run past the timeout;
    ''' otherwise it returns True with an empty message.
    ''' </summary>
    Private Function DownloadXMLFile() As Boolean

        Dim returnValue As Boolean
        returnValue = True

        m_LastErrorMessage = ""

        If (m_DownloadClient Is Nothing) Then

            '  Download file from the server.

            m_DownloadClient = New clsNDWebClient()
            m_Status = OnlineContentStatusEnum.Processing_FileRequested
            m_DownloadClient.DownloadFileAsync(New Uri(m_XMLFile_URL), m_XMLFile_LocalPath)
            ' False here means "not ready yet" rather than failure, and the message carries
            ' progress text.
            returnValue = False
            m_LastErrorMessage = "Requesting news."

        ElseIf (m_DownloadClient.DownloadCompleted) Then

            '  Upon completion, parse the file.

            m_Status = OnlineContentStatusEnum.Processing_FileUpdated
            m_DownloadClient = Nothing
            ' The download date is stamped before parsing, so a file that fails to parse still
            ' counts as fresh for the next hour. During that time, DownloadXMLFileIfNecessary
            ' re-parses the local file instead while the element list is empty.
            m_DateOfLastContentFileDownload = Now
            If (Not (ParseXMLFile())) Then
                returnValue = False
                m_LastErrorMessage = "Parse failed: " & m_LastErrorMessage
            End If

        Else

            '  Check for timeout.

            If (m_DownloadClient.ElapsedTimeInMilliseconds > DOWNLOAD_TIMEOUT_IN_MILLISECONDS) Then
                m_Status = OnlineContentStatusEnum.Error_FileNotAvailable
                m_DownloadClient.CancelAsync()
                m_DownloadClient.Dispose()
                ' Clearing the client lets the next poll that finds the download due start a fresh
                ' request.
                m_DownloadClient = Nothing
                returnValue = False
                m_LastErrorMessage = "News request timed out."
            End If

        End If

        DownloadXMLFile = returnValue

    End Function

    ''' <summary>
    ''' Downloads when forced, when no download date is known, or when the last download is more
    ''' than 60 minutes old. Otherwise it re-parses the local file only if the element list is
    ''' empty. For example, a download 30 minutes ago with 3 elements listed does nothing and
    ''' returns True.
    ''' </summary>
    Private Function DownloadXMLFileIfNecessary(Optional ByVal forceUpdate As Boolean = False) As Boolean

        Dim returnValue As Boolean

        returnValue = True
        m_LastErrorMessage = ""

        ' While a request is in flight the download date is unchanged, so each poll takes this
        ' branch and DownloadXMLFile finds the pending client.
        If (forceUpdate OrElse (m_DateOfLastContentFileDownload = #1/1/1900#) OrElse (Now.Subtract(m_DateOfLastContentFileDownload).TotalMinutes > DOWNLOAD_FREQUENCY_IN_MINUTES)) Then

            '  Download if necessary.

            returnValue = DownloadXMLFile()

        ElseIf (m_OnlineContentElementList.Count = 0) Then

            '  If the file is still current, convert it to a list of releases.

            returnValue = ParseXMLFile()

        End If

        DownloadXMLFileIfNecessary = returnValue

    End Function

    ''' <summary>
    ''' Clears both raw lists, loads the local document, finds the first Product whose ProductID
    ''' equals the context ID and passes it to ParseXMLFile_ProductNode. Only a fully successful
    ''' parse rebuilds the element list. On any failure the element list keeps its previous
    ''' contents, while the status becomes Error_FileInvalid.
    ''' </summary>
    Private Function ParseXMLFile() As Boolean

        Dim returnValue As Boolean
        Dim document As Xml.XmlDocument
        Dim productsNode As Xml.XmlNode
        Dim productNode As Xml.XmlNode
        Dim productNodeCount As Integer
        Dim productNodeIndex As Integer
        Dim productNodeProductID As clsNDLicensing_Enums.RalmeLio
        Dim productNodeFound As Boolean

        returnValue = True

        m_VersionBuildInformationList.Clear()
        m_OnlineContentInformationList.Clear()

        ' Product IDs of zero or below are treated as unset, and no file access is attempted.
        If (m_Context_ProductID <= 0) Then
            returnValue = False
            m_LastErrorMessage = "Context product ID unset."
        ElseIf (modNDFileSystem.FileSystem_FileExists(m_XMLFile_LocalPath, False, MAX_ATTEMPTS_ONEMINUTEMAX, BASEDELAY_IN_SECONDS_ONEMINUTEMAX, True)) Then
            document = New Xml.XmlDocument()
            ' With no resolver, external DTDs and entities referenced by the downloaded file are
            ' not fetched.
            document.XmlResolver = Nothing
            Try
                document.Load(m_XMLFile_LocalPath)
            Catch ex As Exception
                returnValue = False
                m_LastErrorMessage = "Could not read online content file: " & m_XMLFile_LocalPath
            End Try
            If (returnValue) Then

                'Find the appropriate product node.

                productNodeFound = False
                productsNode = XML_GetChildNodeFromDocument(document, NDOC_XML_PRODUCTS)
                If (productsNode IsNot Nothing) Then
                    productNodeCount = XML_GetChildNodeNameCount(productsNode, NDOC_XML_PRODUCT)
                    If (productNodeCount > 0) Then
                        For productNodeIndex = 1 To productNodeCount
                            productNode = XML_GetChildNode(productsNode, NDOC_XML_PRODUCT, productNodeIndex)
                            If (productNode IsNot Nothing) Then
                                productNodeProductID = XML_GetValueAsInteger(productNode, NDOC_XML_PRODUCT_PRODUCTID, 0)
                                If (productNodeProductID = m_Context_ProductID) Then
                                    productNodeFound = True
                                    If (Not (ParseXMLFile_ProductNode(productNode))) Then
                                        returnValue = False
                                        m_LastErrorMessage = "Product information invalid."
                                    End If
                                    ' Only the first matching Product is used, even if parsing it
                                    ' fails.
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If

                ' This message also applies when the Products node is missing or has no Product
                ' children.
                If (Not (productNodeFound)) Then
                    returnValue = False
                    m_LastErrorMessage = "Product ID #" & m_Context_ProductID & " could not be located in " & m_XMLFile_LocalPath
                End If
            End If
        Else
            returnValue = False
            m_LastErrorMessage = "Could not locate online content file: " & m_XMLFile_LocalPath
        End If

        '  Convert to an easier to use format.

        If ((returnValue) AndAlso (Not (UpdateOnlineContentElementList()))) Then
            returnValue = False
            m_LastErrorMessage = "Could not update online content element list."
        End If

        '  Update the status.

        If (returnValue) Then
            m_Status = OnlineContentStatusEnum.ContentReady
        Else
            m_Status = OnlineContentStatusEnum.Error_FileInvalid
        End If

        ParseXMLFile = returnValue

    End Function

    ''' <summary>
    ''' Records one build under the given version and always returns True.
    ''' </summary>
    Private Function ParseXMLFile_BuildNode(ByVal buildNode As Xml.XmlNode, ByVal versionID As Integer) As Boolean

        Dim returnValue As Boolean
        Dim vbi As VersionBuildInformation

        returnValue = True

        vbi = New VersionBuildInformation()
        vbi.m_VersionID = versionID
        vbi.m_BuildID = XML_GetValueAsInteger(buildNode, NDOC_XML_BUILD_BUILDID, 0)
        vbi.m_BetaVersion = XML_GetValueAsInteger(buildNode, NDOC_XML_BUILD_BETAVERSION, 0)
        vbi.m_Date = XML_GetValueAsDate(buildNode, NDOC_XML_BUILD_DATE, True)
        m_VersionBuildInformationList.Add(vbi)

        ParseXMLFile_BuildNode = returnValue
    End Function

    ''' <summary>
    ''' Copies one Content node into the raw list and always returns True.
    ''' </summary>
    Private Function ParseXMLFile_ContentNode(ByVal contentNode As Xml.XmlNode) As Boolean

        Dim returnValue As Boolean
        Dim oci As OnlineContentInformation

        returnValue = True

        oci = New OnlineContentInformation()
        oci.m_Date = XML_GetValueAsDate(contentNode, NDOC_XML_CONTENT_DATE, True)
        oci.m_Link = XML_GetValueAsString(contentNode, NDOC_XML_CONTENT_LINK, "")
        oci.m_ToolTip = XML_GetValueAsString(contentNode, NDOC_XML_CONTENT_TOOLTIP, "")
        oci.m_WebDescription = XML_GetValueAsString(contentNode, NDOC_XML_CONTENT_WEBDESCRIPTION, "")
        m_OnlineContentInformationList.Add(oci)

        ParseXMLFile_ContentNode = returnValue
    End Function

    ''' <summary>
    ''' Reads both sections even if the first one fails, so content may still be collected alongside
    ''' a version failure. A missing or empty InternalVersions or OnlineContent section fails the
    ''' product, and a later error message overwrites an earlier one.
    ''' </summary>
    Private Function ParseXMLFile_ProductNode(ByVal productNode As Xml.XmlNode) As Boolean

        Dim returnValue As Boolean
        Dim versionsNode As Xml.XmlNode
        Dim versionNodeCount As Integer
        Dim versionNodeIndex As Integer
        Dim versionNode As Xml.XmlNode
        Dim contentNode As Xml.XmlNode
        Dim contentNodeCount As Integer
        Dim contentNodeIndex As Integer
        Dim node As Xml.XmlNode

        returnValue = True

        'Read the version section.

        versionsNode = XML_GetChildNode(productNode, NDOC_XML_PRODUCT_INTERNALVERSIONS, 0)
        If (versionsNode IsNot Nothing) Then
            versionNodeCount = XML_GetChildNodeNameCount(versionsNode, NDOC_XML_VERSION)
            If (versionNodeCount > 0) Then
                For versionNodeIndex = 1 To versionNodeCount
                    versionNode = XML_GetChildNode(versionsNode, NDOC_XML_VERSION, versionNodeIndex)
                    ' A failing Version does not stop the loop, and its readable builds are still
                    ' added.
                    If ((versionNode IsNot Nothing) AndAlso (Not (ParseXMLFile_VersionNode(versionNode)))) Then
                        returnValue = False
                        m_LastErrorMessage = "Version information invalid."
                    End If
                Next
            Else
                returnValue = False
                m_LastErrorMessage = "No version information not found in " & m_XMLFile_LocalPath
            End If
        Else
            returnValue = False
            m_LastErrorMessage = "No version information not found in " & m_XMLFile_LocalPath
        End If

        'Read the content nodes.

        node = XML_GetChildNode(productNode, NDOC_XML_PRODUCT_ONLINECONTENT, 0)
        If (node IsNot Nothing) Then
            contentNodeCount = XML_GetChildNodeNameCount(node, NDOC_XML_CONTENT)
            If (contentNodeCount > 0) Then
                For contentNodeIndex = 1 To contentNodeCount
                    contentNode = XML_GetChildNode(node, NDOC_XML_CONTENT, contentNodeIndex)
                    If ((contentNode IsNot Nothing) AndAlso (Not (ParseXMLFile_ContentNode(contentNode)))) Then
                        returnValue = False
                        m_LastErrorMessage = "Content information invalid."
                    End If
                Next
            Else
                returnValue = False
                m_LastErrorMessage = "No version information not found in " & m_XMLFile_LocalPath
            End If
        Else
            returnValue = False
            m_LastErrorMessage = "No version information not found in " & m_XMLFile_LocalPath
        End If

        ParseXMLFile_ProductNode = returnValue

    End Function

    ''' <summary>
    ''' A version with no Build children fails. Its builds all take the version ID read here.
    ''' </summary>
    Private Function ParseXMLFile_VersionNode(ByVal versionNode As Xml.XmlNode) As Boolean

        Dim returnValue As Boolean
        Dim version As Integer
        Dim buildCount As Integer
        Dim buildIndex As Integer
        Dim buildNode As Xml.XmlNode

        returnValue = True

        'Read version number.

        version = XML_GetValueAsInteger(versionNode, NDOC_XML_VERSION_VERSIONID, 0)

        'Read build information.

        buildCount = XML_GetChildNodeNameCount(versionNode, NDOC_XML_BUILD)
        If (buildCount > 0) Then
            For buildIndex = 1 To buildCount
                buildNode = XML_GetChildNode(versionNode, NDOC_XML_BUILD, buildIndex)
                If (buildNode IsNot Nothing) _
                    AndAlso (Not (ParseXMLFile_BuildNode(buildNode, version))) Then
                    returnValue = False
                End If
            Next
        Else
            returnValue = False
        End If

        ParseXMLFile_VersionNode = returnValue

    End Function

    ''' <summary>
    ''' Content elements are added in file order, then each qualifying build is inserted at the
    ''' front. As a result, version notices come first, led by the last qualifying build in the
    ''' file.
    ''' </summary>
    Private Function UpdateOnlineContentElementList() As Boolean

        Dim returnValue As Boolean
        Dim oci As OnlineContentInformation
        Dim vbi As VersionBuildInformation

        returnValue = True

        m_OnlineContentElementList.Clear()

        'Add online content.

        For Each oci In m_OnlineContentInformationList
            m_OnlineContentElementList.Add(New OnlineContentElement(oci, m_DateOfLastContentElementViewed))
        Next

        'Add new versions.

        For Each vbi In m_VersionBuildInformationList

            ' Non-beta builds always pass this check; beta builds pass only when a maintenance end
            ' date is set and already past.
            If (vbi.m_BetaVersion = 0 OrElse (m_Context_EndOfMaintenance > #1/1/1900# AndAlso m_Context_EndOfMaintenance < Now)) Then
                ' A build is newer if it has a higher version, or the same version with a higher
                ' beta number or build ID. For example, when running version 3 build 1234 beta 0,
                ' a version 3 build with ID 1240 qualifies, as does any version 4 build, but
                ' version 2 builds never do.
                If (vbi.m_VersionID > m_Context_InternalVersionID OrElse (vbi.m_VersionID = m_Context_InternalVersionID AndAlso (vbi.m_BetaVersion > m_Context_CurrentBetaVersion OrElse vbi.m_BuildID > m_Context_CurrentBuildID))) Then
                    m_OnlineContentElementList.Insert(0, New OnlineContentElement(vbi, GetOnlineContentURL()))
                End If
            End If
        Next

        UpdateOnlineContentElementList = returnValue

    End Function

End Class
