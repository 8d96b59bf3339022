' Decides what the user may run for each product by combining three sources: licence files on
' disk, the customer's licence list from the registration web service, and time-limited
' evaluations kept as encrypted timestamps in the current user's registry. Registration details
' are loaded lazily, from the registry first and then from a shared XML file, into one shared
' record that most methods check before doing anything else. UpdateLicenseList rebuilds the
' on-disk licence list, and UpdateProductList rebuilds the server product list on top of it. Each
' list is guarded by its own single-count semaphore, and activation levels per product and
' activation counts per licence are cached for five minutes. The date #12/30/1899# means "no date"
' throughout, and methods that claim, release or change evaluation state clear the
' activation-level cache so the next query recomputes it.
#Region "Imports"

Imports System.Globalization
Imports System.IO
Imports System.Threading

#End Region

Friend Class clsNDLicensing

#Region "Constants"

    ''' <summary>
    ''' Length of an evaluation in days; EvaluationDaysRemaining subtracts the days elapsed since
    ''' the stored start time from this value.
    ''' </summary>
    Public Const EVALUATION_PERIOD_DAYS As Integer = 14
    Public Const EVALUATION_ACCESSCODEVALIDITY_DAYS As Integer = 7
    ''' <summary>
    ''' Evaluation timestamps, the last-server-time pair and the temporary serial number all live
    ''' under this hive and the subkey below it, so they are kept separately for each Windows user.
    ''' </summary>
    Public Const REGISTRY_KEY_EVALUATION As clsNDRegistry.RegistryKeyEnum = clsNDRegistry.RegistryKeyEnum.CurrentUser
    Public Const REGISTRY_SUBKEY_EVALUATION As String = "SOFTWARE\GallaVan, Inc.\Software"
    ''' <summary>
    ''' Evaluation start values are named by appending the product number, an underscore and the
    ''' major version; product 7 at version 3.2 uses MUTEX_7_3. Each major version therefore gets
    ''' its own evaluation.
    ''' </summary>
    Public Const REGISTRY_SUBKEY_EVALUATION_NEWUSER_STARTTIME_PREFIX As String = "MUTEX_"
    ''' <summary>
    ''' Last successful server time, with the local clock at that same moment in the next value;
    ''' GetServerTime uses this pair to estimate server time while offline.
    ''' </summary>
    Public Const REGISTRY_SUBKEY_EVALUATION_LASTSERVER_SERVERTIME As String = "Token2"
    Public Const REGISTRY_SUBKEY_EVALUATION_LASTSERVER_LOCALTIME As String = "Token3"
    ''' <summary>
    ''' Registry value that keeps a generated serial number when no machine serial can be read, so
    ''' the same value is reused on later runs.
    ''' </summary>
    Public Const REGISTRY_SUBKEY_EVALUATION_TEMP_SERIALNUMBER As String = "Serial"
    Public Const REGISTRY_SUBKEY_NSLEVEL As String = "SOFTWARE\GallaVan, Inc.\Software"
    ''' <summary>
    ''' Registry value holding the encrypted product-level string written by
    ''' StoreNSLevelsToRegistry.
    ''' </summary>
    Public Const REGISTRY_SUBKEY_NSLEVEL_VALUE As String = "Handshake"
    ''' <summary>
    ''' Key passed to modNDEncryption for every timestamp written by SetSecureTime and read by
    ''' GetSecureTime; both directions must use the same key for stored times to read back.
    ''' </summary>
    Public Const ENCRYPTIONKEY_EVALUATION As String = "<EVALUATION_ENCRYPTION_KEY>"

    ''' <summary>
    ''' Encrypted with the key below by NDServerPassword and passed to the WelbeRa service calls
    ''' that take a password argument.
    ''' </summary>
    Private Const SERVER_PASSWORD As String = "<SERVER_PASSWORD>"
    Private Const SERVER_ENCRYPTION_KEY As String = "<SERVER_ENCRYPTION_KEY>"

    ''' <summary>
    ''' A character's position in this string is its digit value, a=0 through j=9;
    ''' ExtractBaseNumberFromAccessCode reads access codes with it.
    ''' </summary>
    Private Const ACCESSCODE_BASIS_CHARACTERS As String = "abcdefghij"

    Public Const EMAIL_SUPPORT_DEFAULT_ADDRESS As String = "support@licensing.example"
    Public Const EMAIL_SUPPORT_DEFUALT_SUBJECT As String = "Support Email"

    ''' <summary>
    ''' Element names read from each License node of the customer licence list that
    ''' UpdateProductList receives from the server.
    ''' </summary>
    Public Const SOLO_XML_LICENSE As String = "License"
    Public Const SOLO_XML_LICENSE_LICENSEID As String = "LicenseID"
    Public Const SOLO_XML_LICENSE_STATUS As String = "Status"
    Public Const SOLO_XML_LICENSE_EXPIRATIONDATE As String = "ExpirationDate"
    Public Const SOLO_XML_LICENSE_QUANTITY As String = "Quantity"
    Public Const SOLO_XML_LICENSE_PRODUCTID As String = "ProductID"
    Public Const SOLO_XML_LICENSE_PRODUCTOPTIONID As String = "ProdOptionID"
    Public Const SOLO_XML_LICENSE_PRODUCTNAME As String = "ProductName"
    Public Const SOLO_XML_LICENSE_OPTIONNAME As String = "OptionName"

#End Region

#Region "Member Variables"

    ''' <summary>
    ''' Shared registration record, Nothing until first loaded. GetRegistrationInformation hands out
    ''' this same instance, so changes a caller makes are seen here.
    ''' </summary>
    Private m_RegistrationInformation As clsNDLicensing_Registration
    ''' <summary>
    ''' Products built by UpdateProductList from the server's licence list. The list object is
    ''' cleared and refilled in place, so references returned by GetCustomerProductList see later
    ''' refreshes.
    ''' </summary>
    Private m_CustomerProductList As List(Of NDProductListElement)
    ''' <summary>
    ''' Single-count semaphores are not reentrant, so a method holding one must not call another
    ''' that waits on the same one, or it blocks forever. UpdateProductList takes this one and then
    ''' the licence-list one; that order must be kept wherever both are held.
    ''' </summary>
    Private m_Semaphore_ProductList As Semaphore = New Semaphore(1, 1)
    ''' <summary>
    ''' Licence files found on disk by UpdateLicenseList, one loaded object per .lfx file.
    ''' </summary>
    Private m_ComputerLicenseList As List(Of clsNDLicensing_License)
    Private m_Semaphore_LicenseList As Semaphore = New Semaphore(1, 1)
    ''' <summary>
    ''' Space-separated error text from the last UpdateProductList run, empty when it reported no
    ''' problems; the next field holds the same for UpdateLicenseList.
    ''' </summary>
    Private m_CustomerProductListError As String
    Private m_ComputerLicenseListError As String
    ''' <summary>
    ''' Per-product cache for GetProductActivationLevel. Entries older than
    ''' ACTIVATIONLEVELELEMENT_REFRESHTIME_MINUTES, or made for another build date or version, are
    ''' recomputed.
    ''' </summary>
    Private m_ActivationLevelDictionary As Dictionary(Of RalmeLio, ActivationLevelElement) = New Dictionary(Of RalmeLio, ActivationLevelElement)
    ''' <summary>
    ''' Per-licence activation counts from the licence server, keyed by licence ID and reused for
    ''' LICENSEINFO_REFRESHTIME_MINUTES.
    ''' </summary>
    Private m_LicenseInfoDictionary As Dictionary(Of Integer, LicenseInfoElement) = New Dictionary(Of Integer, LicenseInfoElement)
    ''' <summary>
    ''' Slowest measured step so far and its label. The value only ever grows, is never reset, and
    ''' is reported by LongestSegmentReport.
    ''' </summary>
    Private m_LongestSegmentSeconds As Double = 0
    Private m_LongestSegment As String = ""
    ''' <summary>
    ''' Passed to every clsNDLicensing_Configuration this class creates.
    ''' </summary>
    Private m_NDMode As Boolean = False
    ''' <summary>
    ''' True when the registration record came from the shared XML file rather than the registry; a
    ''' successful registry load sets it back to False.
    ''' </summary>
    Private m_RegistrationInformationLoadedFromCommonFile As Boolean = False

#End Region

    ''' <summary>
    ''' Serial used when neither a machine serial nor a temporary serial is available, and as the
    ''' alternative serial when IsValidEvaluationAccessCode retries a code as machine-free.
    ''' </summary>
    Private Const MACHINEFREE_SERIALNUMBER As String = "123456789"
    ''' <summary>
    ''' Second alternative serial; SetLoginInformation tries a code against it after both the
    ''' machine-specific check and the machine-free check have failed.
    ''' </summary>
    Public Const MACHINEFREE_SERIALNUMBER_EXTENSION As String = "987654321"

    ''' <summary>
    ''' Lifetime in minutes of an ActivationLevelElement cache entry.
    ''' </summary>
    Private Const ACTIVATIONLEVELELEMENT_REFRESHTIME_MINUTES As Integer = 5

    Private Const LICENSEINFO_REFRESHTIME_MINUTES As Integer = 5

    ''' <summary>
    ''' Stored as the evaluation start to mean "requested but not yet started". Because it is
    ''' earlier than the base date, GetEvaluationStartTime recognises it and reports the request
    ''' flag instead of a date.
    ''' </summary>
    Private Const EVALUATION_REQUESTED_FLAGDATE As Date = #1/1/1890#

    ''' <summary>
    ''' Nothing is loaded here; registration, licence and product data are fetched on first use by
    ''' the methods that need them.
    ''' </summary>
    Public Sub New(Optional ByVal inNDMode As Boolean = False)

        m_RegistrationInformation = Nothing
        m_CustomerProductList = Nothing
        m_ComputerLicenseList = Nothing
        m_CustomerProductListError = ""
        m_ComputerLicenseListError = ""
        m_NDMode = inNDMode

    End Sub

    ''' <summary>
    ''' The base date marks "no override": any other value is returned unchanged. Otherwise the last
    ''' write time of the running assembly's file serves as the build date.
    ''' </summary>
    Public Function ApplicationBuildDate(
                Optional ByVal overrideProductDate As DateTime = #12/30/1899#) _
            As DateTime

        Dim lastWriteTime As DateTime

        If overrideProductDate = #12/30/1899# Then
            Dim assemblyPath As String = System.Reflection.Assembly.GetExecutingAssembly.Location
            lastWriteTime = FileSystem_GetLastWriteTime(assemblyPath, False, 10, 1.0F, True)
        Else
            lastWriteTime = overrideProductDate
        End If

        Return lastWriteTime

    End Function

    ''' <summary>
    ''' An empty override falls back to the application's product version, so callers can always
    ''' pass an empty string to mean "this build".
    ''' </summary>
    Public Function ApplicationVersion(Optional ByVal overrideProductVersion As String = "") _
            As String

        ApplicationVersion = overrideProductVersion

        If ApplicationVersion = "" Then
            ApplicationVersion = Application.ProductVersion
        End If

    End Function

    ''' <summary>
    ''' Always returns True. Emptying the cache makes the next GetProductActivationLevel call
    ''' recompute every product from licences and evaluations.
    ''' </summary>
    Public Function ClearActivationLevelCache() As Boolean

        ClearActivationLevelCache = True
        m_ActivationLevelDictionary.Clear()

    End Function

    ''' <summary>
    ''' Works out the level in stages: a fresh matching cache entry; otherwise the licence files for
    ''' this product; then accumulated licence-list errors; then, for two products only, the
    ''' evaluation state. The outcome is cached, including Unset. licensesClaimed counts the valid,
    ''' in-maintenance licences at the chosen level.
    ''' </summary>
    Public Function GetProductActivationLevel(ByVal productID As RalmeLio _
            , Optional ByVal overrideProductDate As DateTime = #12/30/1899# _
            , Optional ByVal overrideProductVersion As String = "" _
            , Optional ByRef errorMessage As String = "" _
            , Optional ByRef licensesClaimed As Integer = 0) _
            As NDProductLevel

        GetProductActivationLevel = NDProductLevel.Unset
        errorMessage = ""
        licensesClaimed = 0

        ' Both overrides are replaced by their effective values first, so the cache compares the
        ' real build date and version rather than the marker values.
        Try
            'Set default values
            overrideProductDate = ApplicationBuildDate(overrideProductDate)
            overrideProductVersion = ApplicationVersion(overrideProductVersion)

            'Check cached as appropriate
            If m_ActivationLevelDictionary IsNot Nothing AndAlso m_ActivationLevelDictionary.ContainsKey(productID) Then

                'Cache entry found
                Dim ale As ActivationLevelElement = m_ActivationLevelDictionary.Item(productID)

                ' A cache hit is used only if it is younger than five minutes and was made for the
                ' same version and build date. A cached Unset or Invalid still falls through to
                ' the live check below, because that check runs for exactly those two values.
                If ale.m_UpdateUTCTime <> #12/30/1899# Then
                    'Cached has valid refresh time
                    If DateTime.UtcNow.Subtract(ale.m_UpdateUTCTime).TotalMinutes < ACTIVATIONLEVELELEMENT_REFRESHTIME_MINUTES Then
                        'Cache time still valid
                        If ale.m_ProductVersion = overrideProductVersion _
                        AndAlso ale.m_ProductDate = overrideProductDate Then
                            'Version and build date match
                            GetProductActivationLevel = ale.m_ProductActivationLevel
                            licensesClaimed = ale.m_LicensesClaimed
                        End If
                    End If
                End If

            End If

            'Actively determine if unset or invalid
            If GetProductActivationLevel = NDProductLevel.Unset OrElse GetProductActivationLevel = NDProductLevel.Invalid Then

                'Check registration information
                If HaveRegistrationInformation(True) Then

                    'Make sure license list is populated
                    If m_ComputerLicenseList Is Nothing OrElse m_ComputerLicenseList.Count = 0 Then
                        ' The list is read from disk only when it is empty; a non-empty list from
                        ' an earlier call is reused. UpdateLicenseList takes the licence semaphore
                        ' itself, so it must run before the WaitOne below.
                        UpdateLicenseList()
                    End If

                    'Look for levels
                    If m_ComputerLicenseList IsNot Nothing Then
                        ' The first valid, in-maintenance licence fixes the level, and later ones
                        ' at the same level add to licensesClaimed; licences at other levels are
                        ' ignored. An out-of-maintenance licence sets OutsideOfMaintenance, which
                        ' blocks later valid ones. An invalid licence file sets Invalid over
                        ' anything before it. Example: licences at levels A, A, B in that order
                        ' give A with two claimed.
                        If m_Semaphore_LicenseList.WaitOne Then
                            Try
                                'Look through for highest level
                                For Each cll As clsNDLicensing_License In m_ComputerLicenseList
                                    Dim licProductID As RalmeLio = RalmeLio.Unset
                                    Dim licLevel As NDProductLevel = NDProductLevel.Unset

                                    ' RalmeLioAndLevel reports the product and level a licence
                                    ' grants through its ByRef arguments; licences for other
                                    ' products are skipped.
                                    If cll.RalmeLioAndLevel(licProductID, licLevel) AndAlso licProductID = productID Then
                                        'Valid license for product - check expiration

                                        If cll.Validate Then

                                            ' The effective build date, not the current time, is
                                            ' passed to DateIsOutOfMaintenance here;
                                            ' GetComputerLicenseNameList passes server time
                                            ' instead.
                                            If cll.DateIsOutOfMaintenance(overrideProductDate) Then
                                                GetProductActivationLevel = NDProductLevel.OutsideOfMaintenance
                                                errorMessage = "License expired on " & cll.EffectiveEndDate
                                            ElseIf GetProductActivationLevel = NDProductLevel.Unset _
                                            OrElse GetProductActivationLevel = licLevel Then
                                                GetProductActivationLevel = licLevel
                                                licensesClaimed += 1
                                            End If

                                        Else
                                            'Invalid license file
                                            GetProductActivationLevel = NDProductLevel.Invalid
                                            errorMessage = "License file not valid: #" & cll.LastError.ErrorNumber & " - " & cll.LastError.ErrorString
                                        End If

                                    End If

                                Next
                            Catch ex As Exception
                                ' An exception inside the loop marks the product Invalid. The
                                ' Finally block still releases the semaphore, so later callers are
                                ' not blocked.
                                GetProductActivationLevel = NDProductLevel.Invalid
                                errorMessage = "Exception reading license: " & ex.Message
                            Finally
                                m_Semaphore_LicenseList.Release()
                            End Try

                        End If
                    End If

                End If

                'No level - Check accumulated license list errors
                If GetProductActivationLevel = NDProductLevel.Unset _
                OrElse GetProductActivationLevel = NDProductLevel.Invalid Then
                    ' A failure loading any licence file, for any product, turns a missing level
                    ' into Invalid and appends that failure's text to the message.
                    If m_ComputerLicenseListError <> "" Then
                        GetProductActivationLevel = NDProductLevel.Invalid
                        errorMessage &= m_ComputerLicenseListError
                    End If
                End If

                'Check evaluation if appropriate
                If GetProductActivationLevel = NDProductLevel.Unset Then

                    ' Evaluation is considered only for these two products, and only when the
                    ' customer's server product list has no entry for the product.
                    ' HaveProductActivationAvailable refreshes that list, which contacts the
                    ' server.
                    If productID = RalmeLio.CaldeNex _
                    OrElse productID = RalmeLio.Infinity Then
                        'Evaluation only for NS and Infinity for now
                        If Not HaveProductActivationAvailable(productID, overrideProductVersion) Then

                            'No activation available - check evaluation
                            Dim evalDaysRemaining As Integer = EvaluationDaysRemaining(productID, overrideProductVersion)
                            ' EvaluationDaysRemaining returns -1 when no evaluation has started or
                            ' one was only requested, which leaves the level Unset rather than
                            ' expired.
                            If evalDaysRemaining > 0 Then
                                GetProductActivationLevel = NDProductLevel.Evaluation
                            ElseIf evalDaysRemaining = 0 Then
                                GetProductActivationLevel = NDProductLevel.EvaluationExpired
                            End If
                        End If

                    End If
                End If

                'Set dictionary, replacing existing as appropriate
                If m_ActivationLevelDictionary Is Nothing Then
                    m_ActivationLevelDictionary = New Dictionary(Of RalmeLio, ActivationLevelElement)
                End If
                ' The entry is replaced rather than updated, so the new one gets a fresh timestamp
                ' from the ActivationLevelElement constructor.
                If m_ActivationLevelDictionary.ContainsKey(productID) Then
                    m_ActivationLevelDictionary.Remove(productID)
                End If
                m_ActivationLevelDictionary.Add(productID, New ActivationLevelElement(GetProductActivationLevel, overrideProductDate, overrideProductVersion, licensesClaimed))

            End If

        Catch ex As Exception
            'Set failure and return to caller
            GetProductActivationLevel = NDProductLevel.ServerNotAvailable
            ' Any unexpected failure outside the licence loop is reported as ServerNotAvailable,
            ' not Invalid.
            errorMessage = "Exception determining level: " & ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Returns the effective end date of the last valid licence file for the product. The base date
    ''' is returned when registration with a confirmed server password is missing or no licence
    ''' matches; errors in the loop are swallowed. The timings feed LongestSegmentReport.
    ''' </summary>
    Public Function GetProductEffectiveEndDate(ByVal productID As RalmeLio _
        , Optional ByVal overrideProductDate As DateTime = #12/30/1899# _
        , Optional ByVal overrideProductVersion As String = "") _
        As DateTime

        'Starts invalid
        GetProductEffectiveEndDate = #12/30/1899#

        'Update with instrumentation/watchpoints
        Dim msStart As DateTime = DateTime.UtcNow

        'Gotta have registration information
        If HaveRegistrationInformation(True) Then
            ' msStart was taken before the registration check, so this first timing measures how
            ' long that check took.
            Dim segmentSeconds As Double = DateTime.UtcNow.Subtract(msStart).TotalSeconds
            If segmentSeconds > m_LongestSegmentSeconds Then
                m_LongestSegmentSeconds = segmentSeconds
                m_LongestSegment = "GetProductEffectiveEndDate:HaveRegistrationInformation"
            End If

            'Set default values
            overrideProductDate = ApplicationBuildDate(overrideProductDate)
            overrideProductVersion = ApplicationVersion(overrideProductVersion)

            'Update License List as appropriate
            If m_ComputerLicenseList Is Nothing OrElse m_ComputerLicenseList.Count = 0 Then
                UpdateLicenseList()
            End If

            If m_ComputerLicenseList IsNot Nothing Then
                'Update with instrumentation/watchpoints
                msStart = DateTime.UtcNow

                'Lock to look for level
                If m_Semaphore_LicenseList.WaitOne Then

                    Try
                        'Update with instrumentation/watchpoints
                        segmentSeconds = DateTime.UtcNow.Subtract(msStart).TotalSeconds
                        If segmentSeconds > m_LongestSegmentSeconds Then
                            m_LongestSegmentSeconds = segmentSeconds
                            m_LongestSegment = "GetProductEffectiveEndDate:WaitOne"
                        End If

                        'Look through for matching license
                        For Each cll As clsNDLicensing_License In m_ComputerLicenseList
                            Dim licProductID As RalmeLio = RalmeLio.Unset
                            Dim licLevel As NDProductLevel = NDProductLevel.Unset

                            'Valid license for product
                            If cll.RalmeLioAndLevel(licProductID, licLevel) _
                            AndAlso licProductID = productID _
                            AndAlso cll.Validate Then

                                ' There is no Exit For, so a later matching licence overwrites an
                                ' earlier one; with several licences, the last in list order wins.
                                GetProductEffectiveEndDate = cll.EffectiveEndDate

                            End If

                        Next
                    Catch ex As Exception
                        'Ignore error
                    Finally
                        m_Semaphore_LicenseList.Release()
                    End Try

                End If
            End If

        End If

    End Function

    ''' <summary>
    ''' Returns a level used as a yes/no: Evaluation means a new licence may be claimed, and Unset
    ''' means a valid licence already covers this SOLO product. The first valid licence for the
    ''' product decides. Only a requested Infinity_AgentNew option that matches that licence's
    ''' option still allows another claim. Missing registration, no list or any error leave the
    ''' default Evaluation.
    ''' </summary>
    Public Function CanClaimNewLicenseForSOLOProductID(ByVal soloProductID As SOLOProductID _
        , ByVal soloProductOptionID As SOLOProductOptionID) _
        As NDProductLevel

        CanClaimNewLicenseForSOLOProductID = NDProductLevel.Evaluation

        Try

            'Gotta have registration information
            If HaveRegistrationInformation(True) Then

                'Update License List as appropriate
                If m_ComputerLicenseList Is Nothing OrElse m_ComputerLicenseList.Count = 0 Then
                    UpdateLicenseList()
                End If

                If m_ComputerLicenseList IsNot Nothing Then

                    'Lock to look for level
                    If m_Semaphore_LicenseList.WaitOne Then

                        Try

                            'Look through for existing license
                            For Each cll As clsNDLicensing_License In m_ComputerLicenseList

                                If cll.SOLOProductID = soloProductID _
                                    AndAlso cll.Validate Then
                                    'Valid license for product
                                    If cll.SOLOProductOptionID = soloProductOptionID _
                                    AndAlso soloProductOptionID = clsNDLicensing_Enums.SOLOProductOptionID.Infinity_AgentNew Then
                                        'Product allows further installations
                                        CanClaimNewLicenseForSOLOProductID = NDProductLevel.Evaluation
                                    Else
                                        'Detected valid license
                                        CanClaimNewLicenseForSOLOProductID = NDProductLevel.Unset
                                    End If
                                    'Always exit, regardless of outcome
                                    Exit For
                                End If

                            Next
                        Catch ex As Exception
                            'Ignore error
                        Finally
                            m_Semaphore_LicenseList.Release()
                        End Try

                    End If
                End If

            End If

        Catch ex As Exception
            'Ignore error
        End Try

    End Function

    ''' <summary>
    ''' True when the server's customer product list has any entry for the product, whether or not
    ''' it is held locally. The list is refreshed from the server on every call. The version
    ''' argument is only defaulted and does not affect the search, and haveLicenseListError is not
    ''' assigned here.
    ''' </summary>
    Public Function HaveProductActivationAvailable(ByVal productID As RalmeLio _
        , Optional ByVal overrideProductVersion As String = "" _
        , Optional ByRef haveProductListError As Boolean = False _
        , Optional ByRef haveLicenseListError As Boolean = False) _
        As Boolean

        'Assume not available
        HaveProductActivationAvailable = False

        overrideProductVersion = ApplicationVersion(overrideProductVersion)

        Dim npl As List(Of NDProductListElement) = GetCustomerProductList(haveProductListError, "")
        If npl IsNot Nothing Then

            'Look for product
            For Each npe As NDProductListElement In npl
                If npe.m_RalmeLio = productID Then
                    HaveProductActivationAvailable = True
                    Exit For
                End If
            Next
        End If

    End Function

    ''' <summary>
    ''' Example output: "UpdateProductList:GetCustomerLicenseList took 2.3 seconds", with one
    ''' decimal formatted in the current culture. The result is empty until some timed step has
    ''' taken measurable time.
    ''' </summary>
    Public Function LongestSegmentReport() As String

        'Assume none
        LongestSegmentReport = ""

        'Report the longest segment, if any
        If m_LongestSegmentSeconds > 0 Then
            LongestSegmentReport = m_LongestSegment & " took " & m_LongestSegmentSeconds.ToString("F1") & " seconds"
        End If

    End Function

    ''' <summary>
    ''' Storing a blank record also rewrites the shared file through
    ''' StoreRegistrationInformationToRegistry, so the file is removed afterwards to leave no
    ''' customer record. The return value reflects only the store.
    ''' </summary>
    Public Function ClearRegistrationFromRegistry() As Boolean

        'Store empty registration information
        ClearRegistrationFromRegistry = SetRegistrationInformation(New clsNDLicensing_Registration, "")

        'Attempt to delete the file, removing any customer record
        If FileSystem_FileExists(RegistrationCommonFilePath(), False, 10, 1.0F, True) Then
            FileSystem_RemoveFile(RegistrationCommonFilePath(), "", False)
        End If

    End Function

    ''' <summary>
    ''' Runs the lazy load first. With createEmptyRecordIfNotFound, a blank record is created and
    ''' kept when nothing is stored. The shared instance is returned, not a copy.
    ''' </summary>
    Public Function GetRegistrationInformation(Optional ByVal createEmptyRecordIfNotFound As Boolean = False) _
            As clsNDLicensing_Registration

        Call LoadRegistrationInformationIfNotLoaded(createEmptyRecordIfNotFound)

        'Return copy of reference
        GetRegistrationInformation = m_RegistrationInformation

    End Function

    ''' <summary>
    ''' Loads registration if needed; False when there is no record or no email.
    ''' </summary>
    Public Function HaveConfirmedEmailAddress() As Boolean

        HaveConfirmedEmailAddress = (HaveRegistrationInformation() AndAlso m_RegistrationInformation.EmailConfirmed)

    End Function

    ''' <summary>
    ''' Registration counts only when it loads and has a non-empty email. With checkServerPassword,
    ''' the server password must also be confirmed; SetLoginInformation sets that flag after a
    ''' successful server load.
    ''' </summary>
    Public Function HaveRegistrationInformation(Optional ByVal checkServerPassword As Boolean = False) _
        As Boolean

        Return (LoadRegistrationInformationIfNotLoaded() _
                AndAlso m_RegistrationInformation.Email <> "" _
                AndAlso (Not checkServerPassword OrElse m_RegistrationInformation.ServerPasswordConfirmed))

    End Function

    ''' <summary>
    ''' Passes False so a locally approximated time is not accepted: the result is True only when
    ''' the web service returns a real time. Each call makes a server request.
    ''' </summary>
    Public Shared Function NDServerAvailable() As Boolean

        'Use time to test since that determination is required frequently
        Return (GetServerTime(False) <> #12/30/1899#)

    End Function

    ''' <summary>
    ''' Shared registration file in the licence directory. It is read as a fallback when the
    ''' registry has no record, and rewritten after each successful registry store.
    ''' </summary>
    Public Function RegistrationCommonFilePath() As String
        RegistrationCommonFilePath = Path.Combine(clsNDLicensing_Configuration.LicenseDirectory, "Registration.xml")
    End Function

    Public Function SetEmailAddress(ByVal email As String _
        , Optional ByRef errorMessage As String = "") _
        As Boolean

        'Assume success until failure is detected
        SetEmailAddress = True
        errorMessage = ""

        ' True creates an empty record if none exists, so a first-time email can be stored.
        If LoadRegistrationInformationIfNotLoaded(True, errorMessage) Then

            'Store in local memory - if changed
            If email <> m_RegistrationInformation.Email Then
                ' Changing the email clears both confirmations and stores the record. Setting the
                ' same email again returns True without writing anything.
                m_RegistrationInformation.Email = email
                m_RegistrationInformation.EmailConfirmed = False
                m_RegistrationInformation.ServerPasswordConfirmed = False

                SetEmailAddress = StoreRegistrationInformationToRegistry(errorMessage)
            End If

        Else
            SetEmailAddress = False
            errorMessage = "Could not load registry information: " & errorMessage
        End If

    End Function

    ''' <summary>
    ''' Saves the email and password, then tries to confirm them against the customer record on the
    ''' server. If the server does not confirm them, the password is tried as an evaluation access
    ''' code for the product: first against this machine's serial, with the machine-free serial as
    ''' fallback, then against the alternate machine-free serial. A valid code starts the
    ''' evaluation; otherwise the call fails.
    ''' </summary>
    Public Function SetLoginInformation(ByVal email As String _
        , ByVal password As String _
        , Optional ByVal productID As RalmeLio = RalmeLio.Unset _
        , Optional ByVal overrideProductVersion As String = "" _
        , Optional ByRef errorMessage As String = "") _
        As Boolean

        'Assume success until failure is detected
        SetLoginInformation = True
        errorMessage = ""

        If LoadRegistrationInformationIfNotLoaded(True, errorMessage) Then

            'Store in local memory
            m_RegistrationInformation.Email = email
            m_RegistrationInformation.ServerPassword = password

            'Store to permanent storage
            If StoreRegistrationInformationToRegistry(errorMessage) Then

                ' The new values were stored before this server check, so they persist even when
                ' the server is unreachable. On a successful load, both flags are confirmed, the
                ' record is stored again, and the activation cache is cleared so licence levels
                ' are recomputed.
                If LoadRegistrationInformationFromServer(True) Then

                    'Mark account info confirmed since it was just loaded from the server.
                    m_RegistrationInformation.EmailConfirmed = True
                    m_RegistrationInformation.ServerPasswordConfirmed = True
                    'Update registration file
                    StoreRegistrationInformationToRegistry(errorMessage)

                    'Force recaching of activation level
                    ClearActivationLevelCache()

                Else
                    'Failed to load from server - check for access code

                    'Not registered at server, mark registration failed
                    m_RegistrationInformation.ServerPasswordConfirmed = False

                    'Will assume to be standard access code, but could be machine free.

                    Dim mfErrorMessage As String = ""
                    ' The access-code path needs a product; with Unset, the call goes straight to
                    ' the final Else. True as the fifth argument lets IsValidEvaluationAccessCode
                    ' also try the machine-free serial.
                    If productID > RalmeLio.Unset _
                    AndAlso IsValidEvaluationAccessCode(password, productID, overrideProductVersion, "", True, errorMessage) Then

                        'Email confirmed since access code matched
                        m_RegistrationInformation.EmailConfirmed = True
                        StoreRegistrationInformationToRegistry(errorMessage)

                        ' False for allowResetPreviousEvaluation: a code accepted here cannot
                        ' restart an evaluation that has already begun.
                        If Not HandleEvaluationAccessCode(password, productID, overrideProductVersion, "", False, errorMessage) Then
                            SetLoginInformation = False
                            errorMessage = "Could not process access code: " & errorMessage
                        End If

                    ElseIf productID > RalmeLio.Unset _
                    AndAlso IsValidEvaluationAccessCode(password, productID, overrideProductVersion, MACHINEFREE_SERIALNUMBER_EXTENSION, False, mfErrorMessage) Then

                        ' This alternate-serial path passes True, so a valid code resets an
                        ' evaluation that has already started. Its errors are kept in
                        ' mfErrorMessage so they do not overwrite the first attempt's message.
                        If Not HandleEvaluationAccessCode(password, productID, overrideProductVersion, MACHINEFREE_SERIALNUMBER_EXTENSION, True, mfErrorMessage) Then
                            SetLoginInformation = False
                            errorMessage = "Could not process access code (MF): " & mfErrorMessage
                        End If

                    Else
                        ' Keeps the message from the first access-code check when it set one;
                        ' "Invalid password." is used only when no message was set.
                        SetLoginInformation = False
                        If errorMessage = "" Then
                            errorMessage = "Invalid password."
                        End If
                    End If

                End If

            Else
                SetLoginInformation = False
                If errorMessage = "" Then
                    errorMessage = "Could not store information in registry."
                End If

            End If

        Else
            SetLoginInformation = False
            If errorMessage = "" Then
                errorMessage = "Could not load information from registry."
            End If
        End If

    End Function

    ''' <summary>
    ''' Replaces the shared record with the caller's object, without copying it, and persists it to
    ''' the registry and the shared file.
    ''' </summary>
    Public Function SetRegistrationInformation(ByVal info As clsNDLicensing_Registration _
        , Optional ByRef errorMessage As String = "") _
        As Boolean

        'Assume success until failure is detected
        SetRegistrationInformation = True

        'Store on object
        m_RegistrationInformation = info

        'Store in registry
        If Not StoreRegistrationInformationToRegistry(errorMessage) Then
            SetRegistrationInformation = False
        End If

    End Function

    ''' <summary>
    ''' Writes an encrypted snapshot of the current activation level for five products. The plain
    ''' text is the current OLE date as a whole number followed by a product,level pair per product,
    ''' e.g. "N,p1,l1,p2,l2,...". Each level comes from GetProductActivationLevel, which may use the
    ''' cache or contact the server.
    ''' </summary>
    Public Function StoreNSLevelsToRegistry() As Boolean

        'Assume success until failure is detected
        StoreNSLevelsToRegistry = True

        Try

            'Array of products to store
            Dim pids() As RalmeLio = New RalmeLio() {RalmeLio.CaldeNex _
                , RalmeLio.Accelerator _
                , RalmeLio.CustomSolutionWizard _
                , RalmeLio.SourceCodeLicense _
                , RalmeLio.Infinity}


            'Build string for all levels
            Dim levelString As String = CInt(Now.ToOADate()).ToString
            For Each pid As RalmeLio In pids
                levelString &= "," & CInt(pid).ToString & "," & CInt(GetProductActivationLevel(pid)).ToString
            Next

            'Encrypt string
            Dim encodedString As String = NSEncrypt(levelString)

            'Write string to registry
            Dim errorMessage As String = ""
            Dim rk As clsNDRegistry = New clsNDRegistry
            ' The encrypted text is written to the current user's hive; the write result is kept
            ' unless the decrypt check below fails.
            StoreNSLevelsToRegistry = rk.WriteValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser) _
                , REGISTRY_SUBKEY_NSLEVEL _
                , REGISTRY_SUBKEY_NSLEVEL_VALUE _
                , encodedString _
                , errorMessage)

            'Ensure encode and decode works the same way
            If NSDecrypt(encodedString) <> levelString Then
                ' Round-trip check: if decrypting does not give back the plain text, the call
                ' reports failure even though the value was already written.
                StoreNSLevelsToRegistry = False
            End If

        Catch ex As Exception
            'Ignore error
            StoreNSLevelsToRegistry = False
        End Try

    End Function

    ''' <summary>
    ''' Removes the stored start or request flag for the product's major version, so a new
    ''' evaluation can be requested. Fails without touching the registry when the product is Unset
    ''' or the version has no numeric major part. The activation cache is cleared in every case.
    ''' </summary>
    Public Function ClearEvaluation(ByVal productID As RalmeLio _
        , Optional ByVal overrideProductVersion As String = "") _
        As Boolean

        ClearEvaluation = True

        Dim majorVersion As Integer

        'Default product and version as appropriate
        overrideProductVersion = ApplicationVersion(overrideProductVersion)
        majorVersion = GetMajorVersion(overrideProductVersion)

        'Clear evaluation elements as appropriate
        If ClearEvaluation _
        AndAlso productID > RalmeLio.Unset _
        AndAlso majorVersion > -1 Then
            ClearEvaluation = ClearSecureTime(clsNDRegistry.HKeyFromEnum(REGISTRY_KEY_EVALUATION) _
                    , REGISTRY_SUBKEY_EVALUATION _
                    , REGISTRY_SUBKEY_EVALUATION_NEWUSER_STARTTIME_PREFIX & CStr(productID) & "_" & CStr(majorVersion))
        Else
            ClearEvaluation = False
        End If

        'Force recaching of activation level
        ClearActivationLevelCache()

    End Function

    ''' <summary>
    ''' Refreshes the record from the server first, then clears the confirmed flag and stores the
    ''' record. If the server load fails, nothing is changed and False is returned.
    ''' </summary>
    Public Function ClearLicenseServerPasswordConfirmed() As Boolean

        'Assume success until failure is detected
        ClearLicenseServerPasswordConfirmed = True

        If LoadRegistrationInformationFromServer(True) Then
            m_RegistrationInformation.ServerPasswordConfirmed = False
            StoreRegistrationInformationToRegistry()
        Else
            ClearLicenseServerPasswordConfirmed = False
        End If

    End Function

    ''' <summary>
    ''' Returns whole days left; 0 once expired or when no server time is available; -1 when nothing
    ''' is stored or only a request flag is present. Example: a start 3.4 days before server time
    ''' gives CInt(14 - 3.4) = CInt(10.6) = 11. The variable evaluationStartTime receives the
    ''' request flag, not a time.
    ''' </summary>
    Public Function EvaluationDaysRemaining(ByVal productID As RalmeLio _
        , Optional ByVal overrideProductVersion As String = "") _
        As Integer

        'Default to failure
        EvaluationDaysRemaining = 0

        'Still requires valid date.
        Dim evaluationStartTime As Boolean = False
        Dim evaluationStart As DateTime = GetEvaluationStartTime(productID _
            , overrideProductVersion _
            , evaluationStartTime)
        If Not evaluationStartTime _
        AndAlso evaluationStart > #12/30/1899# Then

            ' Server time falls back to the offline approximation, so an evaluation keeps counting
            ' down without a connection once a server time has been recorded.
            Dim serverTime As DateTime = GetServerTime()

            'Only calculate if server time is available
            If serverTime <> #12/30/1899# Then
                ' CInt rounds halves to even, so 10.5 days left reports 10 and 11.5 reports 12.
                EvaluationDaysRemaining = CInt(EVALUATION_PERIOD_DAYS - serverTime.Subtract(evaluationStart).TotalDays)
                If EvaluationDaysRemaining < 0 Then
                    EvaluationDaysRemaining = 0
                End If
            End If

        Else
            EvaluationDaysRemaining = -1
        End If

    End Function

    ''' <summary>
    ''' Reads the code as a decimal number spelled with the letters a to j, with the first character
    ''' as the units digit. For "bcd": d gives 3, then 3*10+2=32 for c, then 32*10+1=321 for b. Any
    ''' other character, including capitals and digits, gives -1; an empty code gives 0.
    ''' </summary>
    Protected Function ExtractBaseNumberFromAccessCode(ByVal accessCode As String) As Integer

        Dim accessBase As Integer = 0

        'Check for successful convert to integers
        If accessCode <> "" Then

            'Extract basis
            For i As Integer = accessCode.Length - 1 To 0 Step -1
                Dim index As Integer = ACCESSCODE_BASIS_CHARACTERS.IndexOf(accessCode(i))
                If index >= 0 Then
                    accessBase = accessBase * 10 + index
                Else
                    accessBase = -1
                    Exit For
                End If
            Next
        End If

        Return accessBase

    End Function

    ''' <summary>
    ''' Reads the encrypted start for this product and major version. A stored date before the base
    ''' date (the request flag date) comes back as the base date with dateIsRequestFlag set True.
    ''' Nothing stored, an unreadable value, an Unset product or a non-numeric version all return
    ''' the base date and leave the flag unchanged.
    ''' </summary>
    Public Function GetEvaluationStartTime(ByVal productID As RalmeLio _
        , Optional ByVal overrideProductVersion As String = "" _
        , Optional ByRef dateIsRequestFlag As Boolean = False) _
        As DateTime

        Dim evalStart As DateTime = #12/30/1899#

        ' GetMajorVersion defaults an empty version to the application version.
        Dim majorVersion As Integer = GetMajorVersion(overrideProductVersion)

        If productID > RalmeLio.Unset _
        AndAlso majorVersion > -1 Then

            'Read stored start time
            evalStart = GetSecureTime(clsNDRegistry.HKeyFromEnum(REGISTRY_KEY_EVALUATION) _
                , REGISTRY_SUBKEY_EVALUATION _
                , REGISTRY_SUBKEY_EVALUATION_NEWUSER_STARTTIME_PREFIX & CStr(productID) & "_" & CStr(majorVersion))

            'Dates before the base date mark a requested evaluation
            If evalStart < #12/30/1899# Then
                evalStart = #12/30/1899#
                dateIsRequestFlag = True
            End If
        End If

        Return evalStart

    End Function

    ''' <summary>
    ''' Starts the evaluation clock for a valid access code. The start is set to the current server
    ''' time when no evaluation has started, when only a request flag is stored, or when the caller
    ''' allows a reset; otherwise the call fails, naming the earlier start. The code is validated
    ''' with the machine-free fallback enabled.
    ''' </summary>
    Protected Function HandleEvaluationAccessCode(ByVal accessCode As String _
        , ByVal productID As Integer _
        , Optional ByVal overrideProductVersion As String = "" _
        , Optional ByVal overideMachineSerialNumber As String = "" _
        , Optional ByVal allowResetPreviousEvaluation As Boolean = False _
        , Optional ByRef errorMessage As String = "") _
        As Boolean

        HandleEvaluationAccessCode = True
        errorMessage = ""

        'Verify access code is valid for this application/machine/date
        If IsValidEvaluationAccessCode(accessCode _
            , productID _
            , overrideProductVersion _
            , overideMachineSerialNumber _
            , True _
            , errorMessage) Then

            'Has evaluation code been entered before?
            Dim evalRequested As Boolean = False
            Dim evaluationStartTime As DateTime = GetEvaluationStartTime(CType(productID, RalmeLio) _
                , overrideProductVersion _
                , evalRequested)
            If allowResetPreviousEvaluation _
            OrElse evaluationStartTime = #12/30/1899# _
            OrElse evalRequested Then

                'Set the evaluation start time in the registry
                If Not SetEvaluationStartTime(CType(productID, RalmeLio) _
                    , overrideProductVersion _
                    , #12/30/1899#) Then

                    ' Passing the base date above makes SetEvaluationStartTime use the current
                    ' server time, possibly approximated; it fails when no time is available.
                    HandleEvaluationAccessCode = False
                    errorMessage = "Set evaluation start time failed."
                End If

                'Force recaching of activation level
                ClearActivationLevelCache()

            Else
                'No - error
                HandleEvaluationAccessCode = False
                errorMessage = "Evaluation previously started: " & FormatDateTime(evaluationStartTime, DateFormat.GeneralDate)
            End If

        Else
            'Access code is invalid
            HandleEvaluationAccessCode = False
            If errorMessage = "" Then
                errorMessage = "Access code not valid."
            End If
        End If

    End Function

    ''' <summary>
    ''' True once an evaluation has been requested or started for the product's major version.
    ''' </summary>
    Public Function HaveRequestedEvaluation(ByVal productID As RalmeLio _
        , Optional ByVal overrideProductVersion As String = "") _
        As Boolean

        Dim entered As Boolean = False
        Dim estDT As DateTime = GetEvaluationStartTime(productID, overrideProductVersion, entered)

        Return ((estDT <> #12/30/1899#) OrElse entered)

    End Function

    ''' <summary>
    ''' Decodes the code against the first six digits of a serial number. It is accepted when it
    ''' names this product and a request date that is no later than today's server date and at most
    ''' seven days old. Example: serial prefix 123456 and code value 1347501 give 1347501-123456 =
    ''' 1224045, so CInt(12.24045) = product 12; the remainder 24045 gives year 2000+24, day 45.
    ''' </summary>
    Public Function IsValidEvaluationAccessCode(ByVal accessCode As String _
        , ByVal productID As Integer _
        , Optional ByVal overrideProductVersion As String = "" _
        , Optional ByVal overideMachineSerialNumber As String = "" _
        , Optional ByVal testNonMachineSpecificOnFail As Boolean = True _
        , Optional ByRef errorMessage As String = "") _
        As Boolean

        'Assume failure unless valid
        IsValidEvaluationAccessCode = False
        errorMessage = ""

        Dim dateDecoded As Boolean = False
        Dim estDT As DateTime
        Dim accessBase As Integer
        Dim accessDaysFromNDFiscalBase As Integer
        Dim accessDateCode As Integer
        Dim accessNumberOfDaysIntoYear As Integer
        Dim accessYear As Integer
        Dim accessProductID As Integer

        'Make sure access is set
        If accessCode <> "" Then

            'Default to app version and serial number as appropriate
            overrideProductVersion = ApplicationVersion(overrideProductVersion)
            ' With no serial given, the machine serial is used; when the machine has none, a
            ' temporary one is generated and stored.
            If overideMachineSerialNumber = "" Then
                overideMachineSerialNumber = GetSerialNumber(True)
            End If

            'Use the first 6 digits of the serial number as base
            If overideMachineSerialNumber.Length >= 6 Then
                ' The six-character prefix must be numeric: CInt raises an exception otherwise,
                ' and this method does not catch it.
                Dim snBase As Integer = CInt(overideMachineSerialNumber.Substring(0, 6))

                'Convert to numbers
                accessBase = ExtractBaseNumberFromAccessCode(accessCode)
                ' Subtracting the serial prefix ties a code to one machine: the same code yields a
                ' different product and date on a different serial.
                accessDaysFromNDFiscalBase = accessBase - snBase

                'Extract product and request date
                accessProductID = CInt(accessDaysFromNDFiscalBase / 100000)
                accessDateCode = accessDaysFromNDFiscalBase Mod 100000
                accessYear = CInt(accessDateCode / 1000 + 2000)
                accessNumberOfDaysIntoYear = accessDateCode Mod 1000

                'Request date is the nth day of the year
                estDT = New DateTime(accessYear, 1, 1).AddDays(accessNumberOfDaysIntoYear - 1)

                ' Day n is 1 January plus n-1 days. On a product mismatch, decoded products 11 and
                ' 35 report a password for the wrong product. Any other mismatch sets dateDecoded,
                ' so if the machine-free retry also fails, that retry's message is reported
                ' instead.
                If accessProductID <> productID Then
                    If accessProductID = 11 OrElse accessProductID = 35 Then
                        errorMessage = "Password for incorrect product."
                    Else
                        errorMessage = "Invalid password."
                        'Could be machine-free - which the caller will test.
                        dateDecoded = True
                    End If

                Else

                    ' With a matching product, the date is checked against server time, which may
                    ' be the offline approximation; when no time can be had, the code is refused.
                    If GetServerTime() <= #12/30/1899# Then
                        errorMessage = "Date could not be validated."
                    Else
                        If estDT > GetServerTime.Date Then
                            errorMessage = "Invalid request date."
                        Else
                            ' The seven-day window is fixed here: a request date from today back
                            ' to seven days ago passes, and eight days ago gives "Password
                            ' expired."
                            If GetServerTime.Date.Subtract(estDT).TotalDays > 7 Then
                                errorMessage = "Password expired."
                            Else
                                IsValidEvaluationAccessCode = True
                            End If
                        End If
                    End If

                End If

            End If
        Else
            errorMessage = "Evaluation code not set."
        End If

        'Try for a machine-free code, as appropriate
        If Not IsValidEvaluationAccessCode Then

            ' The retry passes False for the fallback flag and is skipped when the serial is
            ' already the machine-free one, so the recursion goes at most one level deep.
            If testNonMachineSpecificOnFail _
            AndAlso overideMachineSerialNumber <> MACHINEFREE_SERIALNUMBER Then

                Dim accessErrorMessage As String = """"
                If IsValidEvaluationAccessCode(accessCode _
                    , productID _
                    , overrideProductVersion _
                    , MACHINEFREE_SERIALNUMBER _
                    , False _
                    , accessErrorMessage) Then

                    IsValidEvaluationAccessCode = True
                    errorMessage = ""

                ElseIf dateDecoded Then
                    'Access code appears to be correct version, but is an invalid access code
                    errorMessage = accessErrorMessage
                End If

            End If
        End If

    End Function

    ''' <summary>
    ''' Sends failure flags to the server only when at least one is set; with None, it returns True
    ''' without making a request.
    ''' </summary>
    Public Function LogFailedProspect(ByVal productID As RalmeLio _
        , ByVal prospectFlags As WelbeRa.FailedProspectStateFlags _
        , Optional ByVal overrideProductVersion As String = "" _
        , Optional ByRef errorMessage As String = "") _
        As Boolean

        'Assume success until failure
        LogFailedProspect = True
        errorMessage = ""

        If prospectFlags <> WelbeRa.FailedProspectStateFlags.None Then
            LogFailedProspect = LogFailedProspectOnServer(productID _
                , prospectFlags _
                , overrideProductVersion _
                , errorMessage)
        End If

    End Function

    ''' <summary>
    ''' Refuses when a real start date is already stored. Otherwise it asks the server to grant an
    ''' evaluation and, on success, stores the request flag date so that a later access code can
    ''' start the clock. A stored request flag alone does not block a repeat request.
    ''' </summary>
    Public Function RequestEvaluation(ByVal productID As RalmeLio _
        , Optional ByVal overrideProductVersion As String = "" _
        , Optional ByRef errorMessage As String = "") _
        As Boolean

        'Assume success until failure is detected
        Dim result As Boolean = True
        errorMessage = ""

        'Determine if evaluation was already started
        Dim evalStartFlag As Boolean = False
        Dim evalStartDate As DateTime = GetEvaluationStartTime(productID, overrideProductVersion, evalStartFlag)

        If evalStartDate > #12/30/1899# _
        AndAlso Not evalStartFlag Then

            'Only allow the evaluation the first time it is requested
            result = False
            errorMessage = "Free trial already started (" & evalStartDate.Date & ")."

        ElseIf RequestEvaluationFromServer(productID, overrideProductVersion, errorMessage) Then

            'Store flag date to mark the evaluation as requested
            If Not SetEvaluationStartTime(productID, overrideProductVersion, EVALUATION_REQUESTED_FLAGDATE) Then
                result = False
                errorMessage = "Could not store evaluation start time with flag."
            End If

        Else
            'Request failed
            result = False
            If errorMessage = "" Then
                errorMessage = "Unknown reason."
            End If
        End If

        'Return result
        RequestEvaluation = result

    End Function

    ''' <summary>
    ''' Requires only a loaded record with an email, not a confirmed server password, unlike the
    ''' licence calls. Any exception counts as failure.
    ''' </summary>
    Public Function RequestPasswordEmail() As Boolean

        'Assume success until failed
        RequestPasswordEmail = True

        Try
            If HaveRegistrationInformation(False) AndAlso m_RegistrationInformation.Email <> "" Then

                Dim wsp As WelbeRa.WelbeRaSoapClient
                Dim rpr As WelbeRa.RequestPasswordRC

                'Create the web service
                wsp = New WelbeRa.WelbeRaSoapClient

                'Submit request
                rpr = wsp.RequestPasswordEmail(NDServerPassword, m_RegistrationInformation.Email)

                'Interpret results
                RequestPasswordEmail = (rpr = WelbeRa.RequestPasswordRC.Success)
            Else
                'Fail if no registration information
                RequestPasswordEmail = False
            End If

        Catch ex As Exception
            'Failure
            RequestPasswordEmail = False
        End Try

    End Function

    ''' <summary>
    ''' Writes the start time for the product's major version. Passing the base date means "now, by
    ''' server time"; an explicit date such as the request flag date is stored as given. Fails when
    ''' no server time is available, the product is Unset, or the version has no numeric major part.
    ''' </summary>
    Protected Function SetEvaluationStartTime(ByVal productID As RalmeLio _
        , Optional ByVal overrideProductVersion As String = "" _
        , Optional ByVal overrideStartTime As DateTime = #12/30/1899#) _
        As Boolean

        SetEvaluationStartTime = True

        Dim majorVersion As Integer

        'Default overridable elements
        overrideProductVersion = ApplicationVersion(overrideProductVersion)

        If overrideStartTime = #12/30/1899# Then
            overrideStartTime = GetServerTime()
            If overrideStartTime = #12/30/1899# Then
                SetEvaluationStartTime = False
            End If
        End If

        majorVersion = GetMajorVersion(overrideProductVersion)

        If SetEvaluationStartTime _
        AndAlso productID > RalmeLio.Unset _
        AndAlso majorVersion > -1 Then
            'Valid product and version
            SetEvaluationStartTime = SetSecureTime(clsNDRegistry.HKeyFromEnum(REGISTRY_KEY_EVALUATION) _
                    , REGISTRY_SUBKEY_EVALUATION _
                    , REGISTRY_SUBKEY_EVALUATION_NEWUSER_STARTTIME_PREFIX & CStr(productID) & "_" & CStr(majorVersion) _
                    , overrideStartTime)
        Else
            'Invalid product and/or version
            SetEvaluationStartTime = False
        End If

    End Function

    ''' <summary>
    ''' Activates one licence online for this computer. The licence ID is mapped to its SOLO product
    ''' and option through the customer product list, and CanClaimNewLicenseForSOLOProductID is
    ''' consulted before claiming. The licence object is created for that product and named after
    ''' the computer. The activation cache is cleared whatever the outcome.
    ''' </summary>
    Public Function ClaimLicenseID(ByVal licenseID As Integer _
        , Optional ByRef errorMessage As String = "") _
        As Boolean

        'Assume success unless failure is detected
        ClaimLicenseID = True

        If Me.HaveRegistrationInformation(True) Then

            'Determine the product for the license
            Dim productID As SOLOProductID
            Dim productOptionID As SOLOProductOptionID = SOLOProductOptionID.Unset
            ' SoloProductIDForLicenseID builds the product list only if it has never been built,
            ' so a licence added on the server since the last refresh maps to Unset here.
            productID = SoloProductIDForLicenseID(licenseID, productOptionID)

            If productID <> SOLOProductID.Unset Then

                If Not CanClaimNewLicenseForSOLOProductID(productID, productOptionID) Then
                    'Already have activation for this group of products, exit immediately
                    ClaimLicenseID = False
                    errorMessage = "Already have license for product group."

                Else

                    'Create configuration and license objects for the product
                    Dim configuration As New clsNDLicensing_Configuration(productID, m_NDMode)
                    Dim licenseInfinity As New clsNDLicensing_License(configuration)

                    'Identify the installation by computer name
                    licenseInfinity.InstallationName = FileSystem_GetComputerName

                    ' Activation sends the customer's stored server password with the licence ID.
                    ClaimLicenseID = licenseInfinity.ActivateOnline(licenseID, m_RegistrationInformation.ServerPassword)

                    'Report failure if online activation fails
                    If Not ClaimLicenseID Then
                        ClaimLicenseID = False
                        errorMessage = "Online activation failed: " & licenseInfinity.LastError.ToString
                    End If

                End If

            Else
                ClaimLicenseID = False
                errorMessage = "Could not determine product ID for license."
            End If

        Else
            ClaimLicenseID = False
            errorMessage = "Registration information not available."
        End If

        'Make sure cache is cleared regardless of claim results
        ClearActivationLevelCache()

    End Function

    ''' <summary>
    ''' Claims the first of the product's licences that has activations left, asking the server for
    ''' each count. A count that cannot be determined stops the search with an error; licences with
    ''' zero left are skipped. When no licence has activations, the result is "No activations
    ''' remain".
    ''' </summary>
    Public Function ClaimLicenseIDForProduct(ByRef product As NDProductListElement _
        , Optional ByRef errorMessage As String = "") _
        As Boolean

        'Assume success until failure is detected
        ClaimLicenseIDForProduct = True

        'Case 1:  Already have a license
        If Not CanClaimNewLicenseForSOLOProductID(product.m_SoloProductID, product.m_SoloProductOptionID) Then
            errorMessage = "Product already licensed for this computer." & vbCrLf & vbCrLf & _
                "To change between levels, release the other license first."
            ClaimLicenseIDForProduct = False

            'Case 2:  Licenses available for product
        ElseIf product.m_LicenseIDList.Count > 0 Then

            'Assume failure until a license with activations is found
            Dim sucess As Boolean = False

            For Each licenseID As Integer In product.m_LicenseIDList

                'Confirm there are activations left for this license
                Dim activationsLeft As Integer = GetActivationsLeftForLicenseID(licenseID, True)

                If activationsLeft = -1 Then
                    errorMessage = "Could not determine activations left for license #" & licenseID
                    ClaimLicenseIDForProduct = False
                    Exit For

                ElseIf activationsLeft > 0 Then

                    'Detected activations available for license - if this fails, return error and quit
                    sucess = True

                    ' sucess was set before this claim, so a failed claim keeps its own message
                    ' instead of being replaced by "No activations remain". After a successful
                    ' claim, the count is fetched again so the cache reflects the used activation.
                    If Not ClaimLicenseID(licenseID, errorMessage) Then
                        errorMessage = "Claim license failed: " & errorMessage
                        ClaimLicenseIDForProduct = False
                        Exit For
                    Else
                        'Claim worked - update cache without skipping
                        GetActivationsLeftForLicenseID(licenseID, True)
                        Exit For
                    End If

                End If
            Next

            'Check for failure due to inability to find licenses with activations available
            If Not sucess Then
                errorMessage = "No activations remain for product."
                ClaimLicenseIDForProduct = False
            End If

        Else
            'Case 3:  No activation available
            errorMessage = "No licenses available for product."
            ClaimLicenseIDForProduct = False
        End If

    End Function

    ''' <summary>
    ''' Returns the licence server's remaining activations for a licence, or -1 on failure. A cached
    ''' count younger than five minutes is used unless forceUpdate is set; skipUpdate returns the
    ''' cached count or -1 without contacting the server. Successful lookups replace the cache
    ''' entry. Registration must already be loaded, because this method does not load it.
    ''' </summary>
    Public Function GetActivationsLeftForLicenseID(ByVal licenseID As Integer _
        , Optional ByVal forceUpdate As Boolean = False _
        , Optional ByVal skipUpdate As Boolean = False _
        , Optional ByRef errorMessage As String = "") _
        As Integer

        'Assume failure until no failure is detected
        GetActivationsLeftForLicenseID = -1
        Try

            errorMessage = ""

            'Make sure registration information is available
            If m_RegistrationInformation IsNot Nothing Then

                'Look value up in dictionary as appropriate
                Dim lie As LicenseInfoElement = Nothing
                If m_LicenseInfoDictionary.ContainsKey(licenseID) Then

                    'Cache entry found
                    lie = m_LicenseInfoDictionary.Item(licenseID)

                    If lie.m_UpdateUTCTime <> #12/30/1899# Then
                        'Cached has valid refresh time
                        If DateTime.UtcNow.Subtract(lie.m_UpdateUTCTime).TotalMinutes < LICENSEINFO_REFRESHTIME_MINUTES Then
                            'Cache time still valid
                            GetActivationsLeftForLicenseID = lie.m_UnlocksLeft
                        End If
                    End If

                End If

                If Not skipUpdate Then
                    'Look up server value as appropriate
                    If GetActivationsLeftForLicenseID = -1 OrElse forceUpdate Then
                        ' The cached element, even when stale, is passed ByRef so the call refills
                        ' it in place; with no cache entry, the call creates a new one.
                        If SOLOServer_GetLicenseInfo1(licenseID, m_RegistrationInformation.ServerPassword, lie, errorMessage) Then

                            'Success
                            GetActivationsLeftForLicenseID = lie.m_UnlocksLeft

                            'Set cache - remove entry if already in the dictionary
                            If m_LicenseInfoDictionary.ContainsKey(licenseID) Then
                                m_LicenseInfoDictionary.Remove(licenseID)
                            End If
                            m_LicenseInfoDictionary.Add(licenseID, lie)

                        Else
                            'Failure
                            GetActivationsLeftForLicenseID = -1
                        End If
                    End If
                End If

            Else
                errorMessage = "Registration information not set."
            End If

        Catch ex As Exception

            'Leave at failure
            GetActivationsLeftForLicenseID = -1
            errorMessage = "Exception (GAL): " & ex.Message

        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the licence list from disk, then gives a display name per licence file with
    ''' "(Invalid License Err #n)" or "(Maintenance Expired)" appended. With primaryProductIDGroup
    ''' set, the list is built in three passes: that group, then licences with no group, then other
    ''' groups, so the primary group comes first. With Unset, there is one pass in list order.
    ''' </summary>
    Public Function GetComputerLicenseNameList(Optional ByRef haveLicenseListError As Boolean = False _
            , Optional ByRef licenseListError As String = "" _
            , Optional ByVal primaryProductIDGroup As RalmeLio = RalmeLio.Unset) _
            As List(Of String)

        GetComputerLicenseNameList = New List(Of String)

        'Get details on the licenses to use
        UpdateLicenseList()

        If m_ComputerLicenseList IsNot Nothing Then

            'Lock to look for level
            If m_Semaphore_LicenseList.WaitOne Then

                Try

                    'Get all levels
                    Dim maxIndex As Integer = 1
                    If primaryProductIDGroup <> RalmeLio.Unset Then
                        maxIndex = 3
                    End If

                    For index As Integer = 1 To maxIndex

                        For Each cll As clsNDLicensing_License In m_ComputerLicenseList

                            Dim productID As RalmeLio = RalmeLio.Unset
                            Dim level As NDProductLevel = NDProductLevel.Unset
                            cll.RalmeLioAndLevel(productID, level)

                            If primaryProductIDGroup = RalmeLio.Unset _
                            OrElse (index = 1 AndAlso RalmeLioGroupForRalmeLio(productID) = primaryProductIDGroup) _
                            OrElse (index = 2 AndAlso RalmeLioGroupForRalmeLio(productID) = RalmeLio.Unset) _
                            OrElse (index = 3 AndAlso RalmeLioGroupForRalmeLio(productID) <> primaryProductIDGroup _
                                    AndAlso RalmeLioGroupForRalmeLio(productID) <> RalmeLio.Unset) Then

                                'Add name with license state
                                Dim pil As String = NameForProductIDAndLevel(productID, level)
                                If Not cll.Validate Then
                                    pil &= " (Invalid License Err #" & cll.LastError.ErrorNumber & ")"
                                Else
                                    ' Maintenance is judged against server time here, fetched per
                                    ' licence and possibly approximated, unlike
                                    ' GetProductActivationLevel, which uses the build date.
                                    If cll.DateIsOutOfMaintenance(GetServerTime) Then
                                        pil &= " (Maintenance Expired)"
                                    End If
                                End If

                                GetComputerLicenseNameList.Add(pil)

                            End If

                        Next

                    Next

                    'Set error info using final status
                    haveLicenseListError = (m_ComputerLicenseListError <> "")
                    licenseListError = m_ComputerLicenseListError
                Catch ex As Exception
                    haveLicenseListError = True
                    licenseListError = "Exception (GCLNL): " & ex.Message
                Finally
                    m_Semaphore_LicenseList.Release()
                End Try

            Else
                haveLicenseListError = True
                licenseListError = "Could not get license list semaphore."
            End If
        Else
            haveLicenseListError = True
            licenseListError = "License list not available: " & m_ComputerLicenseListError
        End If

    End Function

    ''' <summary>
    ''' Same three-pass grouping as GetComputerLicenseNameList, but over the server product list,
    ''' keeping only products with at least one licence held on this computer. Refreshing the
    ''' product list contacts the server and also rereads the licence files.
    ''' </summary>
    Public Function GetComputerProductNameList(Optional ByRef haveProductListError As Boolean = False _
            , Optional ByRef productListError As String = "" _
            , Optional ByVal primaryProductIDGroup As RalmeLio = RalmeLio.Unset) _
            As List(Of String)

        GetComputerProductNameList = New List(Of String)

        'Get details on the product to use
        UpdateProductList()

        If m_CustomerProductList IsNot Nothing Then

            'Lock to look for level
            If m_Semaphore_ProductList.WaitOne Then

                Try

                    'Get all levels
                    Dim maxIndex As Integer = 1
                    If primaryProductIDGroup <> RalmeLio.Unset Then
                        maxIndex = 3
                    End If

                    For index As Integer = 1 To maxIndex

                        For Each npe As NDProductListElement In m_CustomerProductList
                            If npe.HeldLocally Then
                                'Only include licenses held locally
                                If primaryProductIDGroup = RalmeLio.Unset _
                                    OrElse (index = 1 AndAlso npe.RalmeLioGroup = primaryProductIDGroup) _
                                    OrElse (index = 2 AndAlso npe.RalmeLioGroup = RalmeLio.Unset) _
                                    OrElse (index = 3 AndAlso npe.RalmeLioGroup <> primaryProductIDGroup _
                                            AndAlso npe.RalmeLioGroup <> RalmeLio.Unset) Then

                                    ' False leaves out the remaining-activations count.
                                    Dim pal As String = npe.Description(False)

                                    'Add after description as appropriate
                                    If npe.m_IsOutOfMaintenance Then
                                        pal &= " (Maintenance Expired)"
                                    End If

                                    GetComputerProductNameList.Add(pal)

                                End If
                            End If
                        Next

                    Next

                    'Set error info using final status
                    haveProductListError = (m_CustomerProductListError <> "")
                    productListError = m_CustomerProductListError
                Catch ex As Exception
                    haveProductListError = True
                    productListError = "Exception (GCPNL): " & ex.Message
                Finally
                    m_Semaphore_ProductList.Release()
                End Try

            Else
                haveProductListError = True
                productListError = "Could not get product list semaphore."
            End If
        Else
            haveProductListError = True
            productListError = "Product list not available."
        End If

    End Function

    ''' <summary>
    ''' Refreshes and returns the shared list itself; the next refresh clears and refills that same
    ''' object. With getActivationsLeft True, uncached counts are fetched from the licence server;
    ''' otherwise only cached counts are used.
    ''' </summary>
    Public Function GetCustomerProductList(Optional ByRef haveProductListError As Boolean = False _
            , Optional ByRef productListError As String = "", Optional ByVal getActivationsLeft As Boolean = False) _
            As List(Of NDProductListElement)

        'Get details on the product to use
        UpdateProductList(getActivationsLeft)

        GetCustomerProductList = m_CustomerProductList

        haveProductListError = (m_CustomerProductListError <> "")
        productListError = m_CustomerProductListError

    End Function

    ''' <summary>
    ''' Only IDs above Unset and below 37 are looked up; any other ID returns False.
    ''' </summary>
    Public Function ProductRequiresLicenseAcceptance(ByVal productID As RalmeLio) _
            As Boolean

        'Assume no
        ProductRequiresLicenseAcceptance = False

        If productID > RalmeLio.Unset AndAlso productID < 37 Then
            ProductRequiresLicenseAcceptance = (RalmeLioEnumRequiresExternalLicenseFromProductID(productID) <> (RalmeLio.Unset))
        End If

    End Function

    ''' <summary>
    ''' Rereads the licence files, finds the one with this licence ID and deactivates it online. A
    ''' missing licence gives "License not found."; the activation cache is cleared in every case.
    ''' </summary>
    Public Function ReleaseLicenseID(ByVal licenseID As Integer _
        , Optional ByRef errorMessage As String = "") _
        As Boolean

        'Assume success unless failure is detected
        ReleaseLicenseID = True
        errorMessage = ""

        'Force a "clean" cache
        UpdateLicenseList()

        'Look through computer license list for license ID
        Dim foundLicenseID As Boolean = False
        If m_ComputerLicenseList IsNot Nothing Then
            If m_Semaphore_LicenseList.WaitOne Then
                Try
                    For Each cll As clsNDLicensing_License In m_ComputerLicenseList
                        If cll.LicenseID = licenseID Then
                            'Found the appropriate license ID
                            foundLicenseID = True

                            ' On success the activation count is fetched again from the server.
                            ' That happens while the licence semaphore is held, which works
                            ' because GetActivationsLeftForLicenseID takes neither semaphore.
                            If cll.DeactivateOnline Then
                                'Update cache
                                GetActivationsLeftForLicenseID(licenseID, True)
                            Else
                                ReleaseLicenseID = False
                                errorMessage = "Online deactivation failed for license #" & licenseID & ": " & cll.LastError.ToString & " (" & cll.LastError.ErrorNumber & ")"
                            End If

                            Exit For
                        End If

                    Next
                Catch ex As Exception
                    ReleaseLicenseID = False
                    errorMessage = "Exception (RLID): " & ex.Message
                Finally
                    m_Semaphore_LicenseList.Release()
                End Try

            Else
                ReleaseLicenseID = False
                errorMessage = "Could not get license list semaphore."
            End If

        Else
            ReleaseLicenseID = False
            errorMessage = "License list not available."
        End If

        If ReleaseLicenseID AndAlso Not foundLicenseID Then
            ReleaseLicenseID = False
            errorMessage = "License not found."
        End If

        'Make sure cache is cleared regardless of release results
        ClearActivationLevelCache()

    End Function

    ''' <summary>
    ''' Finds the first local licence whose SOLO option matches the product and releases it through
    ''' ReleaseLicenseID. That call is made only after the semaphore here is released, because
    ''' ReleaseLicenseID waits on it again and the semaphore is not reentrant.
    ''' </summary>
    Public Function ReleaseLicenseIDForProduct(ByRef product As NDProductListElement _
        , Optional ByRef errorMessage As String = "") _
        As Boolean

        'Assume success unless failure is detected
        ReleaseLicenseIDForProduct = True

        Dim productLicenseID As Integer = 0

        'Force a "clean" cache
        UpdateLicenseList()

        If m_ComputerLicenseList IsNot Nothing Then
            If m_Semaphore_LicenseList.WaitOne Then
                Try
                    'Look for product
                    For Each cll As clsNDLicensing_License In m_ComputerLicenseList
                        If cll.SOLOProductOptionID = product.m_SoloProductOptionID Then
                            productLicenseID = cll.LicenseID
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                    ReleaseLicenseIDForProduct = False
                    errorMessage = "Exception (RLIDFP): " & ex.Message
                Finally
                    m_Semaphore_LicenseList.Release()
                End Try

            Else
                ReleaseLicenseIDForProduct = False
                errorMessage = "Could not get license list semaphore."
            End If

        Else
            ReleaseLicenseIDForProduct = False
            errorMessage = "License list not available."
        End If

        'Force a release call
        If productLicenseID > 0 Then
            ' An earlier failure such as a semaphore timeout leaves productLicenseID at 0 and
            ' keeps its message, because "not found" is set only while the result is still True.
            If Not ReleaseLicenseID(productLicenseID, errorMessage) Then
                errorMessage = "Release license failed: " & errorMessage
                ReleaseLicenseIDForProduct = False
            End If
        ElseIf ReleaseLicenseIDForProduct Then
            ReleaseLicenseIDForProduct = False
            errorMessage = "License not found for product."
        End If

        'Make sure cache is cleared regardless of release results
        ClearActivationLevelCache()

    End Function

    ''' <summary>
    ''' Maps a licence ID to its SOLO product and option by searching each product entry's licence
    ''' IDs. The list is built only when it has never been built, so this reads whatever the last
    ''' refresh left; Unset means not found or no list.
    ''' </summary>
    Private Function SoloProductIDForLicenseID(ByVal licenseID As Integer _
        , Optional ByRef productOptionID As SOLOProductOptionID = SOLOProductOptionID.Unset) _
        As SOLOProductID

        SoloProductIDForLicenseID = SOLOProductID.Unset
        productOptionID = SOLOProductOptionID.Unset

        'Get details on the product to use
        If m_CustomerProductList Is Nothing Then
            'Generating the product list also causes the local license list to be populated
            UpdateProductList()
        End If

        If m_CustomerProductList IsNot Nothing Then

            'Lock to look for product
            If m_Semaphore_ProductList.WaitOne Then

                Try

                    For Each npe As NDProductListElement In m_CustomerProductList
                        If npe.IncludesLicenseID(licenseID) Then
                            SoloProductIDForLicenseID = npe.m_SoloProductID
                            productOptionID = npe.m_SoloProductOptionID
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                    'Forget it - already failed
                Finally
                    m_Semaphore_ProductList.Release()
                End Try

            End If
        End If

    End Function

    ''' <summary>
    ''' Deletes one stored timestamp value; an empty subkey or value name, a failed delete or any
    ''' exception give False.
    ''' </summary>
    Protected Shared Function ClearSecureTime(ByVal parentKey As Microsoft.Win32.RegistryKey, _
                                                ByVal subkey As String, _
                                                ByVal valueName As String) As Boolean

        'Assume success until failure is detected
        ClearSecureTime = True

        Try
            'Makes sure values have been passed.
            If subkey <> "" AndAlso valueName <> "" Then

                'Delete value from registry
                Dim rk As New clsNDRegistry
                ClearSecureTime = rk.DeleteValue(parentKey, subkey, valueName)

            Else
                ClearSecureTime = False
            End If

        Catch ex As Exception
            ClearSecureTime = False
        End Try

    End Function

    ''' <summary>
    ''' Reads an encrypted timestamp and parses it with the invariant "u" pattern that SetSecureTime
    ''' writes. A missing value, a decryption problem or a parse failure leave the base date, which
    ''' callers treat as "nothing stored".
    ''' </summary>
    Protected Shared Function GetSecureTime(ByVal parentKey As Microsoft.Win32.RegistryKey, _
                                                ByVal subkey As String, _
                                                ByVal valueName As String) As DateTime

        'Assume failure until success
        GetSecureTime = #12/30/1899#

        Try
            'Makes sure values have been passed.
            If subkey <> "" AndAlso valueName <> "" Then

                'Read encrypted value from registry
                Dim rk As New clsNDRegistry
                Dim cs As String = ""
                rk.ReadValue(parentKey, subkey, valueName, cs, "", "")

                If cs <> "" Then
                    'Decrypt date
                    Dim dt As String = modNDEncryption.Decrypt(cs, ENCRYPTIONKEY_EVALUATION)

                    'Convert from universal format
                    GetSecureTime = DateTime.ParseExact(dt, "u", System.Globalization.CultureInfo.InvariantCulture)
                End If

            End If

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Stores a timestamp as invariant "u" text encrypted with the evaluation key, so it reads back
    ''' the same whatever the user's culture. Empty names or any exception give False.
    ''' </summary>
    Protected Shared Function SetSecureTime(ByVal parentKey As Microsoft.Win32.RegistryKey _
        , ByVal subkey As String _
        , ByVal valueName As String _
        , ByVal dateValue As DateTime) _
        As Boolean

        'Assume success until failure is detected
        SetSecureTime = True

        Try
            'Makes sure values have been passed.
            If subkey <> "" AndAlso valueName <> "" Then

                Dim rk As New clsNDRegistry

                'Convert date to universal format
                Dim ConvertedDateTime As String = dateValue.ToString("u", System.Globalization.CultureInfo.InvariantCulture)

                'Save date and time into registry.
                Dim encryptedString As String = modNDEncryption.Encrypt(ConvertedDateTime, ENCRYPTIONKEY_EVALUATION)
                SetSecureTime = rk.WriteValue(parentKey, subkey, valueName, encryptedString, "")

            Else
                SetSecureTime = False
            End If

        Catch ex As Exception
            SetSecureTime = False
        End Try

    End Function

    ''' <summary>
    ''' Takes the text before the first dot: "3.2.1" gives 3, "10" gives 10, and "beta" gives -1. An
    ''' empty argument uses the application version.
    ''' </summary>
    Public Function GetMajorVersion(Optional ByVal overrideProductVersion As String = "") As Integer

        'Default to current if none is supplied
        overrideProductVersion = ApplicationVersion(overrideProductVersion)

        Dim versionBits() As String = Split(overrideProductVersion, ".")
        GetMajorVersion = -1
        If Not Integer.TryParse(versionBits(0), NumberStyles.Any, CultureInfo.InvariantCulture, GetMajorVersion) Then
            GetMajorVersion = -1
        End If

    End Function

    ''' <summary>
    ''' Loads the record once per instance: from the registry first, otherwise from the shared file,
    ''' noting that source. While a record is held, later calls do nothing. Returns whether a record
    ''' is now present.
    ''' </summary>
    Protected Function LoadRegistrationInformationIfNotLoaded(Optional ByVal createEmptyRecordIfNotFound As Boolean = False _
        , Optional ByRef errorMessage As String = "") _
        As Boolean

        'Try loading from registry if not yet loaded
        If m_RegistrationInformation Is Nothing Then
            ' LoadRegistrationInformationFromRegistry sets the record to Nothing on failure, so
            ' the file loader in the Else starts from a fresh object. After a registry load, the
            ' server refresh result is ignored, so the registry copy stays usable offline; the
            ' shared file is then rewritten.
            If LoadRegistrationInformationFromRegistry(errorMessage) AndAlso m_RegistrationInformation IsNot Nothing Then
                'Attempt to synchronize to server
                LoadRegistrationInformationFromServer(True)
                StoreRegistrationInformationFromCommonFile()
            Else
                'Could not load from registry - so try common file
                If LoadRegistrationInformationFromCommonFile() Then
                    'Loaded from common file - record this fact
                    m_RegistrationInformationLoadedFromCommonFile = True
                End If
            End If
        End If

        'Create object if not found as desired by caller
        If createEmptyRecordIfNotFound AndAlso m_RegistrationInformation Is Nothing Then
            m_RegistrationInformation = New clsNDLicensing_Registration
        End If

        LoadRegistrationInformationIfNotLoaded = (m_RegistrationInformation IsNot Nothing)

    End Function

    ''' <summary>
    ''' A record that loads without an email is treated as not found and discarded.
    ''' </summary>
    Protected Function LoadRegistrationInformationFromCommonFile(Optional ByRef errorMessage As String = "") _
        As Boolean

        'Make sure object exists
        If m_RegistrationInformation Is Nothing Then
            m_RegistrationInformation = New clsNDLicensing_Registration
        End If

        'Perform load, convert non-load to nothing
        If Not m_RegistrationInformation.LoadRegistrationInformationFromFile(RegistrationCommonFilePath(), errorMessage) _
        OrElse m_RegistrationInformation.Email = "" Then
            m_RegistrationInformation = Nothing
        End If

        'Set return value for function
        LoadRegistrationInformationFromCommonFile = (m_RegistrationInformation IsNot Nothing)

    End Function

    ''' <summary>
    ''' A record that loads without an email is discarded; a successful load also clears the
    ''' shared-file marker.
    ''' </summary>
    Protected Function LoadRegistrationInformationFromRegistry(Optional ByRef errorMessage As String = "") _
        As Boolean

        'Make sure object exists
        If m_RegistrationInformation Is Nothing Then
            m_RegistrationInformation = New clsNDLicensing_Registration
        End If

        'Perform load, convert non-load to nothing
        If Not m_RegistrationInformation.LoadRegistrationInformationFromRegistry(errorMessage) _
        OrElse m_RegistrationInformation.Email = "" Then
            m_RegistrationInformation = Nothing
        Else
            'Record fact that information load completed from registry
            m_RegistrationInformationLoadedFromCommonFile = False
        End If

        'Set return value for function
        LoadRegistrationInformationFromRegistry = (m_RegistrationInformation IsNot Nothing)

    End Function

    ''' <summary>
    ''' Writes the record to the shared registration file; fails with a message when no record is
    ''' loaded.
    ''' </summary>
    Protected Function StoreRegistrationInformationFromCommonFile(Optional ByRef errorMessage As String = "") _
        As Boolean

        StoreRegistrationInformationFromCommonFile = True

        If m_RegistrationInformation IsNot Nothing Then
            StoreRegistrationInformationFromCommonFile = m_RegistrationInformation.StoreRegistrationInformationToFile(RegistrationCommonFilePath, errorMessage)
        Else
            StoreRegistrationInformationFromCommonFile = False
            errorMessage = "Registration information not available."
        End If

    End Function

    ''' <summary>
    ''' Writes to the registry and, only when that succeeds, to the shared file. A failure writing
    ''' the file is not reported.
    ''' </summary>
    Protected Function StoreRegistrationInformationToRegistry(Optional ByRef errorMessage As String = "") _
        As Boolean

        StoreRegistrationInformationToRegistry = True

        Dim rk As New clsNDRegistry

        If m_RegistrationInformation IsNot Nothing Then

            'Save to registry
            StoreRegistrationInformationToRegistry = m_RegistrationInformation.StoreRegistrationInformationToRegistry(errorMessage)

            If StoreRegistrationInformationToRegistry Then
                'Successful store to registry - write to common file
                Call StoreRegistrationInformationFromCommonFile()
            End If

        Else
            'Store failed - object not available
            StoreRegistrationInformationToRegistry = False
            errorMessage = "Registration information not available."
        End If

    End Function

    ''' <summary>
    ''' Returns the server's time and records it, together with the local clock at that moment, as
    ''' encrypted values. When the server cannot be reached and allowLocalApproximation is True, it
    ''' adds the last recorded server-minus-local offset to the local time. Example: server 12:00
    ''' recorded at local 10:00 gives +2 hours, so local 15:00 returns 17:00. Otherwise it returns
    ''' the base date.
    ''' </summary>
    Protected Shared Function GetServerTime(Optional ByVal allowLocalApproximation As Boolean = True) As DateTime

        'Assume failure until success
        GetServerTime = #12/30/1899#

        Try

            'Attempt to retrieve server value
            Dim wsp As WelbeRa.WelbeRaSoapClient
            wsp = New WelbeRa.WelbeRaSoapClient
            GetServerTime = wsp.GetServerTime

            'Store last valid server value
            If GetServerTime <> #12/30/1899# Then
                ' The local time is written only after the server time is stored, so a failed
                ' server write leaves the previous pair intact.
                If SetSecureTime(clsNDRegistry.HKeyFromEnum(REGISTRY_KEY_EVALUATION) _
                            , REGISTRY_SUBKEY_EVALUATION _
                            , REGISTRY_SUBKEY_EVALUATION_LASTSERVER_SERVERTIME _
                            , GetServerTime) Then
                    'Store corresponding local value
                    SetSecureTime(clsNDRegistry.HKeyFromEnum(REGISTRY_KEY_EVALUATION) _
                            , REGISTRY_SUBKEY_EVALUATION _
                            , REGISTRY_SUBKEY_EVALUATION_LASTSERVER_LOCALTIME _
                            , Now)
                End If
            End If

        Catch ex As Exception
        End Try

        'Provide "best known time" as appropriate (i.e. offline or server failure)
        If GetServerTime = #12/30/1899# Then
            'Are we approximating the server time?
            If allowLocalApproximation Then
                'Last server timestamp
                Dim lastServerTime As DateTime = GetSecureTime(clsNDRegistry.HKeyFromEnum(REGISTRY_KEY_EVALUATION) _
                    , REGISTRY_SUBKEY_EVALUATION _
                    , REGISTRY_SUBKEY_EVALUATION_LASTSERVER_SERVERTIME)

                'Last local timestamp
                Dim lastLocalTime As DateTime = GetSecureTime(clsNDRegistry.HKeyFromEnum(REGISTRY_KEY_EVALUATION) _
                    , REGISTRY_SUBKEY_EVALUATION _
                    , REGISTRY_SUBKEY_EVALUATION_LASTSERVER_LOCALTIME)

                'Make sure elements are valid before use
                If lastServerTime <> #12/30/1899# _
                AndAlso lastLocalTime <> #12/30/1899# Then
                    'Approximate server time from former local and server times
                    If lastLocalTime <= Now.AddHours(1) Then
                        ' The recorded local time must be no more than an hour after the current
                        ' clock; if the clock now reads earlier than that, no approximation is
                        ' returned.
                        Return Now.AddHours(lastServerTime.Subtract(lastLocalTime).TotalHours)
                    End If
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Fetches the customer record for the stored email and loads its "Customer" child into the
    ''' shared record; the flags choose what LoadRegistrationInformationFromXML may overwrite. False
    ''' when no email is stored, the server returns nothing, the load fails or an exception occurs.
    ''' </summary>
    Protected Function LoadRegistrationInformationFromServer(Optional ByVal excludeEmailIfSet As Boolean = True _
        , Optional ByVal excludeLoadPassword As Boolean = True _
        , Optional ByVal onlyLoadOnPasswordMatch As Boolean = True _
        , Optional ByVal decryptPassword As Boolean = False _
        , Optional ByVal includeNonSoloFields As Boolean = False) _
        As Boolean

        'Assume success unless failure is detected
        LoadRegistrationInformationFromServer = True

        If m_RegistrationInformation IsNot Nothing _
            AndAlso m_RegistrationInformation.Email <> "" Then

            Try

                'Grab XML from server
                Dim wsp As WelbeRa.WelbeRaSoapClient
                Dim xmlNode As System.Xml.XmlNode
                wsp = New WelbeRa.WelbeRaSoapClient
                xmlNode = wsp.GetCustomerRecord(NDServerPassword, m_RegistrationInformation.Email)

                'If successful, then load explicitly into class
                If xmlNode IsNot Nothing Then
                    Dim xmlCustomer As System.Xml.XmlNode

                    'Find child
                    xmlCustomer = XML_GetChildNode(xmlNode, "Customer", 0)

                    If m_RegistrationInformation.LoadRegistrationInformationFromXML(xmlCustomer _
                        , excludeEmailIfSet _
                        , excludeLoadPassword _
                        , onlyLoadOnPasswordMatch _
                        , decryptPassword _
                        , includeNonSoloFields) Then

                        'Load succeeded
                    Else
                        'Load failed
                        LoadRegistrationInformationFromServer = False
                    End If
                Else
                    'No record returned from server
                    LoadRegistrationInformationFromServer = False

                End If

            Catch ex As Exception
                'Fail
                LoadRegistrationInformationFromServer = False
            End Try
        Else
            'No registration information to look up
            LoadRegistrationInformationFromServer = False
        End If

    End Function

    ''' <summary>
    ''' Reports a failed prospect with the product, version, serial, operating-system bitness and
    ''' the stored email, if a record is already loaded; this method does not load one. On a
    ''' non-success code, the message lists the parameters sent.
    ''' </summary>
    Protected Function LogFailedProspectOnServer(ByVal productID As RalmeLio _
        , ByVal prospectFlags As WelbeRa.FailedProspectStateFlags _
        , Optional ByVal overrideProductVersion As String = "" _
        , Optional ByRef errorMessage As String = "") _
        As Boolean

        'Default to success until failure
        LogFailedProspectOnServer = True

        'Default application and version
        overrideProductVersion = ApplicationVersion(overrideProductVersion)

        'Load 32/64 bit flag
        Dim os As Int32 = 32
        ' Reports the operating system's bitness, not the process's.
        If System.Environment.Is64BitOperatingSystem Then
            os = 64
        End If

        'Load email
        Dim logeMail As String = ""
        If m_RegistrationInformation IsNot Nothing Then
            logeMail = m_RegistrationInformation.Email
        End If

        Try
            Dim wsp As WelbeRa.WelbeRaSoapClient
            Dim rce As WelbeRa.LogFailedProspectRC

            wsp = New WelbeRa.WelbeRaSoapClient

            rce = wsp.LogFailedProspect(NDServerPassword _
                , prospectFlags _
                , CType(productID, WelbeRa.RalmeLio) _
                , overrideProductVersion _
                , GetSerialNumber(True) _
                , os _
                , logeMail)

            If rce <> WelbeRa.LogFailedProspectRC.Success Then
                LogFailedProspectOnServer = False
                errorMessage = "Request failed with RC=" & CInt(rce) & vbCrLf _
                    & vbCrLf & "Parms: " & productID & "," & overrideProductVersion & "," & GetSerialNumber(True) & "," & os & vbCrLf

            End If

        Catch ex As Exception
            'If process fails, assume rejection.
            LogFailedProspectOnServer = False
            errorMessage = "Could not connect to registration server: " & vbCrLf & vbCrLf & ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Encrypted afresh on every call; the web service receives only the encrypted form.
    ''' </summary>
    Protected Function NDServerPassword() As String
        Return modNDEncryption.Encrypt(SERVER_PASSWORD, SERVER_ENCRYPTION_KEY)
    End Function

    ''' <summary>
    ''' Sends the customer record as a "Customer" XML element, with the product, version, serial and
    ''' operating-system bitness, to ask for an evaluation. Needs registration with an email but not
    ''' a confirmed server password.
    ''' </summary>
    Protected Function RequestEvaluationFromServer(ByVal productID As RalmeLio _
        , Optional ByVal overrideProductVersion As String = "" _
        , Optional ByRef errorMessage As String = "") _
        As Boolean

        'Set default for function as success until failure is detected
        RequestEvaluationFromServer = True
        errorMessage = ""

        If HaveRegistrationInformation() Then

            Dim xmlElement As System.Xml.XmlElement
            Dim xmlDocument As System.Xml.XmlDocument
            Dim i32or64 As Int32
            Dim rer As WelbeRa.RequestEvaluationRC
            Dim wsp As WelbeRa.WelbeRaSoapClient

            Try
                'Create XML element for data
                xmlDocument = New System.Xml.XmlDocument
                xmlElement = xmlDocument.CreateElement("Customer")
                ' The element is attached to the document only when
                ' StoreRegistrationInformationToXML succeeds; otherwise the request is not sent.
                If m_RegistrationInformation.StoreRegistrationInformationToXML(xmlDocument, xmlElement, True, True) Then
                    xmlDocument.AppendChild(xmlElement)
                Else
                    RequestEvaluationFromServer = False
                    errorMessage = "Could not store registration information."
                End If

                If RequestEvaluationFromServer Then

                    overrideProductVersion = ApplicationVersion(overrideProductVersion)

                    'Determine OS flag
                    i32or64 = 32
                    If System.Environment.Is64BitOperatingSystem Then
                        i32or64 = 64
                    End If

                    'Request evaluation
                    Try
                        wsp = New WelbeRa.WelbeRaSoapClient
                        rer = wsp.RequestEvaluation(NDServerPassword _
                            , xmlElement _
                            , CType(productID, WelbeRa.RalmeLio) _
                            , overrideProductVersion _
                            , GetSerialNumber(True) _
                            , i32or64)

                        If rer <> WelbeRa.RequestEvaluationRC.Success Then
                            RequestEvaluationFromServer = False
                            errorMessage = "Request failed with RC=" & CInt(rer) & vbCrLf _
                                & vbCrLf & "Parms: " & productID & "," & overrideProductVersion & "," & GetSerialNumber(True) & "," & i32or64 & vbCrLf _
                                & "Node: " & xmlElement.InnerXml

                        End If

                    Catch ex As Exception
                        'If process fails, assume rejection.
                        RequestEvaluationFromServer = False
                        errorMessage = "Could not connect to the registration server. Please verify no firewalls are blocking access of this program to the Internet: " & vbCrLf & vbCrLf & ex.Message
                    End Try

                End If

            Catch ex As Exception
                'Fail
                RequestEvaluationFromServer = False
                errorMessage = "Exception (REFS): " & ex.Message
            End Try
        End If

    End Function

    ''' <summary>
    ''' Sends a support email through the web service. The sender is the default support address
    ''' unless the user's email is confirmed, and attachments are converted with AsFileAttachment.
    ''' An empty recipient fails before any call is made.
    ''' </summary>
    Public Function SendSupportEmail(ByVal body As String _
        , Optional ByVal fileAttachmentList As List(Of SupportFileAttachment) = Nothing _
        , Optional ByVal toEmailAddress As String = EMAIL_SUPPORT_DEFAULT_ADDRESS _
        , Optional ByVal subject As String = EMAIL_SUPPORT_DEFUALT_SUBJECT _
        , Optional ByRef errorMessage As String = "") _
        As Boolean

        'Assume successful
        SendSupportEmail = True
        errorMessage = ""

        'Set default from address to support email
        Dim fromEmailAddress As String = EMAIL_SUPPORT_DEFAULT_ADDRESS

        'Replace the default address with user's email address if they have a confirmed one
        If LoadRegistrationInformationIfNotLoaded() _
                AndAlso (m_RegistrationInformation IsNot Nothing) _
                AndAlso (m_RegistrationInformation.Email <> "") Then
            If m_RegistrationInformation.EmailConfirmed Then
                fromEmailAddress = m_RegistrationInformation.Email
            End If
        End If

        If toEmailAddress = "" Then
            'No recipient address - return error
            SendSupportEmail = False
            errorMessage = "To Email Address unset."
        Else

            Try
                'Set up attachments as appropriate
                Dim wsfa() As WelbeRa.FileAttachment
                ' With no attachments, the service receives Nothing rather than an empty array.
                If fileAttachmentList IsNot Nothing AndAlso fileAttachmentList.Count > 0 Then
                    ReDim wsfa(fileAttachmentList.Count - 1)

                    Dim index As Integer = 0
                    For Each fa As SupportFileAttachment In fileAttachmentList
                        wsfa(index) = fa.AsFileAttachment
                        index += 1
                    Next
                Else
                    wsfa = Nothing
                End If

                'Send email
                Dim wsp As WelbeRa.WelbeRaSoapClient
                Dim sser As WelbeRa.SendSupportEmailRC

                wsp = New WelbeRa.WelbeRaSoapClient

                ' errorMessage is passed to the service ByRef, then replaced with the return-code
                ' text on any non-success result.
                sser = wsp.SendSupportEmail(NDServerPassword _
                    , fromEmailAddress _
                    , toEmailAddress _
                    , subject _
                    , body _
                    , wsfa _
                    , errorMessage)

                If sser <> WelbeRa.SendSupportEmailRC.Success Then
                    SendSupportEmail = False
                    errorMessage = "Email failed with RC=" & CInt(sser)
                End If

            Catch ex As Exception
                SendSupportEmail = False
                errorMessage = "Could not connect to the registration server. Please verify no firewalls are blocking access of this program to the Internet: " & vbCrLf & vbCrLf & ex.Message
            End Try

        End If

    End Function

    ''' <summary>
    ''' Rebuilds the licence list from the *.lfx files in the licence directory while holding the
    ''' licence semaphore. Each file name must yield a SOLO product, and each file that loads is
    ''' added. Failures are collected as space-separated messages and make the result False, but the
    ''' remaining files are still read. A missing directory leaves an empty list and returns True.
    ''' </summary>
    Protected Function UpdateLicenseList() As Boolean

        'Start watchpoint timer
        Dim msStart As DateTime = DateTime.UtcNow

        'Assume success until failure is detected
        UpdateLicenseList = True
        m_ComputerLicenseListError = ""

        'Create a new license list
        If m_Semaphore_LicenseList.WaitOne Then
            Dim loopIndex As String = "init"
            Try
                Dim segmentSeconds As Double

                'Watchpoints
                segmentSeconds = DateTime.UtcNow.Subtract(msStart).TotalSeconds
                If segmentSeconds > m_LongestSegmentSeconds Then
                    m_LongestSegmentSeconds = segmentSeconds
                    m_LongestSegment = "UpdateLicenseList:WaitOne"
                End If

                'Clear or create new list
                loopIndex = "CLL Clear"
                If m_ComputerLicenseList IsNot Nothing Then
                    ' Cleared in place rather than replaced, so every holder of the list reference
                    ' sees the rebuilt contents.
                    m_ComputerLicenseList.Clear()
                Else
                    m_ComputerLicenseList = New List(Of clsNDLicensing_License)
                End If

                'Skip if there is no license directory
                loopIndex = "Folder Exists"
                msStart = DateTime.UtcNow
                If FileSystem_FolderExists(clsNDLicensing_Configuration.LicenseDirectory, False, False, 10, 1.0F, True) Then

                    'Watchpoints
                    segmentSeconds = DateTime.UtcNow.Subtract(msStart).TotalSeconds
                    If segmentSeconds > m_LongestSegmentSeconds Then
                        m_LongestSegmentSeconds = segmentSeconds
                        m_LongestSegment = "UpdateLicenseList:FolderExists"
                    End If

                    'Create a directory object and create list of license files
                    'license files are like "{product#}_{licenseID}.lfx"
                    loopIndex = "DirInfo"
                    msStart = DateTime.UtcNow
                    Dim di As DirectoryInfo = New DirectoryInfo(clsNDLicensing_Configuration.LicenseDirectory)

                    'Watchpoints
                    segmentSeconds = DateTime.UtcNow.Subtract(msStart).TotalSeconds
                    If segmentSeconds > m_LongestSegmentSeconds Then
                        m_LongestSegmentSeconds = segmentSeconds
                        m_LongestSegment = "UpdateLicenseList:DirectoryInfo"
                    End If

                    'Loop through list of files
                    loopIndex = "FileLoop"
                    msStart = DateTime.UtcNow
                    ' Only files ending in .lfx are considered, in the order the directory listing
                    ' returns them.
                    For Each fi As FileInfo In di.GetFiles("*.lfx")
                        loopIndex = "Extract " & fi.Name

                        'Extract license ID and product ID
                        Dim licenseID As Integer = clsNDLicensing_Configuration.ExtractLicenseIDFromLicenseFileName(fi.Name)
                        Dim productID As SOLOProductID = clsNDLicensing_Configuration.ExtractSoloProductIDFromLicenseFileName(fi.Name)

                        If productID <> SOLOProductID.Unset Then

                            'Load license file into memory as object.
                            loopIndex = "New Conf"
                            Dim ndlicensingConfiguration As New clsNDLicensing_Configuration(productID, m_NDMode)

                            loopIndex = "New Lic"
                            Dim licenseInfinity As New clsNDLicensing_License(ndlicensingConfiguration)

                            loopIndex = "LoadLF"
                            If licenseInfinity.LoadLicenseFile(fi.FullName) Then
                                'Load succeeded
                                m_ComputerLicenseList.Add(licenseInfinity)
                            Else
                                'Load failed
                                UpdateLicenseList = False
                                If m_ComputerLicenseListError <> "" Then
                                    m_ComputerLicenseListError &= " "
                                End If
                                m_ComputerLicenseListError = m_ComputerLicenseListError & "License #" & licenseID & " for Product #" & CInt(productID) & " could not be loaded: " & licenseInfinity.LastError.ErrorString & " (" & licenseInfinity.LastError.ErrorNumber & ")"

                            End If

                        Else
                            UpdateLicenseList = False
                            If m_ComputerLicenseListError <> "" Then
                                m_ComputerLicenseListError &= " "
                            End If
                            m_ComputerLicenseListError = m_ComputerLicenseListError & "Unexpected license file '" & fi.Name & "'"
                        End If

                    Next

                    'Watchpoints
                    segmentSeconds = DateTime.UtcNow.Subtract(msStart).TotalSeconds
                    If segmentSeconds > m_LongestSegmentSeconds Then
                        m_LongestSegmentSeconds = segmentSeconds
                        m_LongestSegment = "UpdateLicenseList:Process File List"
                    End If

                End If
            Catch ex As Exception
                UpdateLicenseList = False
                m_ComputerLicenseListError = "Exception (ULL): " & ex.Message
            Finally
                m_Semaphore_LicenseList.Release()
            End Try

        Else
            UpdateLicenseList = False
            m_ComputerLicenseListError = "Could not obtain update semaphore."
        End If

    End Function

    ''' <summary>
    ''' Rebuilds the product list from the server's licence list. Licence files are reread first,
    ''' before the product lock is taken. Each server licence is mapped to a product and level, its
    ''' activation count looked up, and merged into one entry per product and level along with
    ''' local-holding and maintenance state. Per-licence errors are collected and reported together.
    ''' </summary>
    Protected Function UpdateProductList(Optional ByVal getActivationsLeft As Boolean = False) _
        As Boolean

        'Watchpoint start time
        Dim msStart As DateTime

        'Assume success until failure is detected
        UpdateProductList = True
        m_CustomerProductListError = ""

        'Get updates for license lists
        Dim licenseUpdateResult As Boolean = UpdateLicenseList()
        msStart = DateTime.UtcNow

        'Create a new product list
        If m_Semaphore_ProductList.WaitOne Then
            Dim loopIndex As String = "init"
            Try

                'Variables used in loop
                Dim segmentSeconds As Double
                Dim xmlNode As System.Xml.XmlNode
                Dim wsp As WelbeRa.WelbeRaSoapClient
                Dim licenseNodeCount As Integer
                Dim licenseNodeIndex As Integer
                Dim xmlLicense As System.Xml.XmlNode
                Dim xmlLicenseID As Integer
                Dim xmlExpirationDate As DateTime
                Dim xmlQuantity As Integer
                Dim licenseSoloProductID As SOLOProductID
                Dim licenseSoloProductOptionID As SOLOProductOptionID
                Dim licenseRalmeLio As RalmeLio
                Dim licenseNDProductLevel As NDProductLevel
                Dim activationsLeft As Integer
                Dim haveLocalLicense As Boolean
                Dim licenseError As String
                Dim licenseOutOfMaintenance As Boolean

                'Watchpoints
                segmentSeconds = DateTime.UtcNow.Subtract(msStart).TotalSeconds
                If segmentSeconds > m_LongestSegmentSeconds Then
                    m_LongestSegmentSeconds = segmentSeconds
                    m_LongestSegment = "UpdateProductList:WaitOne"
                End If

                'Clear or create new list
                loopIndex = "CPL Clear"
                If m_CustomerProductList IsNot Nothing Then
                    m_CustomerProductList.Clear()
                Else
                    m_CustomerProductList = New List(Of NDProductListElement)
                End If

                loopIndex = "HRI"
                msStart = DateTime.UtcNow
                ' Requires a confirmed server password, since the server call sends the stored
                ' email and password.
                If HaveRegistrationInformation(True) Then
                    Try

                        'Watchpoints
                        segmentSeconds = DateTime.UtcNow.Subtract(msStart).TotalSeconds
                        If segmentSeconds > m_LongestSegmentSeconds Then
                            m_LongestSegmentSeconds = segmentSeconds
                            m_LongestSegment = "UpdateProductList:HaveRegistrationInformation"
                        End If

                        'Grab XML licensing data from server
                        loopIndex = "GCLL"
                        msStart = DateTime.UtcNow
                        wsp = New WelbeRa.WelbeRaSoapClient
                        xmlNode = wsp.GetCustomerLicenseList(NDServerPassword, m_RegistrationInformation.Email, m_RegistrationInformation.ServerPassword)
                        segmentSeconds = DateTime.UtcNow.Subtract(msStart).TotalSeconds
                        If segmentSeconds > m_LongestSegmentSeconds Then
                            m_LongestSegmentSeconds = segmentSeconds
                            m_LongestSegment = "UpdateProductList:GetCustomerLicenseList"
                        End If

                        ' A response of Nothing leaves the list empty without recording an error.
                        If xmlNode IsNot Nothing Then

                            'Loop through nodes
                            loopIndex = "Parse"
                            licenseNodeCount = XML_GetChildNodeNameCount(xmlNode, SOLO_XML_LICENSE)

                            If licenseNodeCount > 0 Then

                                'Watchpoint for instrumentation
                                msStart = DateTime.UtcNow

                                For licenseNodeIndex = 1 To licenseNodeCount

                                    'Load individual license data for this element
                                    loopIndex = "Parse " & licenseNodeIndex

                                    xmlLicense = XML_GetChildNode(xmlNode, SOLO_XML_LICENSE, licenseNodeIndex)

                                    If xmlLicense IsNot Nothing Then
                                        'Parse license from server, whether or not held locally

                                        'Extract SOLO data
                                        xmlLicenseID = XML_GetValueAsInteger(xmlLicense, SOLO_XML_LICENSE_LICENSEID, 0)
                                        xmlExpirationDate = XML_GetValueAsDate(xmlLicense, SOLO_XML_LICENSE_EXPIRATIONDATE, True)
                                        xmlQuantity = XML_GetValueAsInteger(xmlLicense, SOLO_XML_LICENSE_QUANTITY, 0)
                                        licenseSoloProductID = XML_GetValueAsInteger(xmlLicense, SOLO_XML_LICENSE_PRODUCTID, 0)
                                        licenseSoloProductOptionID = XML_GetValueAsInteger(xmlLicense, SOLO_XML_LICENSE_PRODUCTOPTIONID, 0)

                                        loopIndex = "SPOID"
                                        'Convert to RalmeLio and NDProductLevel
                                        licenseRalmeLio = RalmeLio.Unset
                                        licenseNDProductLevel = NDProductLevel.Unset
                                        ' A licence whose option cannot be converted is recorded
                                        ' as an error; one that converts to an Unset product is
                                        ' skipped without a message.
                                        If SoloProductOptionIDToRalmeLioAndLevel(licenseSoloProductOptionID, licenseRalmeLio, licenseNDProductLevel) Then

                                            If licenseRalmeLio <> RalmeLio.Unset Then

                                                'Get activations left
                                                loopIndex = "GALFLID"
                                                licenseError = ""
                                                ' skipUpdate is the inverse of getActivationsLeft:
                                                ' without it, only cached counts are used and
                                                ' uncached ones stay -1. Those -1 values are summed
                                                ' into the entry, so an entry can carry a negative
                                                ' count, which Description then leaves out.
                                                activationsLeft = GetActivationsLeftForLicenseID(xmlLicenseID, False, Not getActivationsLeft, licenseError)

                                                'Handle activations that could not be determined
                                                If activationsLeft = -1 Then
                                                    ' When counts were requested, a count that cannot be
                                                    ' determined is reported and replaced by zero before
                                                    ' it is summed.
                                                    If getActivationsLeft Then
                                                        'Mark as failure
                                                        UpdateProductList = False
                                                        If m_CustomerProductListError <> "" Then
                                                            m_CustomerProductListError &= " "
                                                        End If
                                                        m_CustomerProductListError = m_CustomerProductListError _
                                                                & "License " & xmlLicenseID _
                                                                & ": activations could not be determined: " & licenseError
                                                        'Use zero activations
                                                        activationsLeft = 0
                                                    End If
                                                End If

                                                'Check whether there is a local license for this product
                                                loopIndex = "Local"
                                                haveLocalLicense = False
                                                licenseError = ""
                                                licenseOutOfMaintenance = False

                                                ' Nested lock order here is product list then
                                                ' licence list; no method in this class takes them
                                                ' in the other order.
                                                If m_Semaphore_LicenseList.WaitOne Then
                                                    Try
                                                        For Each cll As clsNDLicensing_License In m_ComputerLicenseList
                                                            If cll.LicenseID = xmlLicenseID Then
                                                                haveLocalLicense = True
                                                                ' GetServerTime is called for each matching licence
                                                                ' and may contact the server each time.
                                                                If cll.DateIsOutOfMaintenance(GetServerTime) Then
                                                                    licenseOutOfMaintenance = True
                                                                End If
                                                                If Not cll.Validate Then
                                                                    licenseError = cll.LastError.ErrorString & " (" & cll.LastError.ErrorNumber & ")"
                                                                End If
                                                            End If
                                                        Next
                                                    Catch ex As Exception
                                                        'Forget about installed flag
                                                    Finally
                                                        m_Semaphore_LicenseList.Release()
                                                    End Try

                                                End If

                                                'Update product list with this information
                                                loopIndex = "UpdatePL"
                                                Dim mldr As Boolean = False
                                                ' Merges by product and level: activations are
                                                ' summed, each locally held licence adds one to the
                                                ' held count, and the last held licence's error
                                                ' replaces any earlier one. SOLO IDs and the
                                                ' expiration date come from the first licence, which
                                                ' created the entry.
                                                For Each cln As NDProductListElement In m_CustomerProductList
                                                    If cln.m_RalmeLio = licenseRalmeLio _
                                                    AndAlso cln.m_NDProductLevel = licenseNDProductLevel Then
                                                        cln.m_ActivationsLeft += activationsLeft
                                                        If haveLocalLicense Then
                                                            cln.m_ActivationsHeldLocally += 1
                                                            If licenseOutOfMaintenance Then
                                                                cln.m_IsOutOfMaintenance = True
                                                            End If
                                                            cln.m_LicenseError = licenseError
                                                        End If
                                                        cln.m_LicenseIDList.Add(xmlLicenseID)
                                                        mldr = True
                                                    End If
                                                Next

                                                'Create and add if not found
                                                If Not mldr Then
                                                    Dim cln As New NDProductListElement
                                                    cln.m_RalmeLio = licenseRalmeLio
                                                    cln.m_NDProductLevel = licenseNDProductLevel
                                                    cln.m_SoloProductID = licenseSoloProductID
                                                    cln.m_SoloProductOptionID = licenseSoloProductOptionID
                                                    cln.m_ActivationsLeft = activationsLeft
                                                    cln.m_ExpirationDate = xmlExpirationDate
                                                    If haveLocalLicense Then
                                                        cln.m_ActivationsHeldLocally = 1
                                                        If licenseOutOfMaintenance Then
                                                            cln.m_IsOutOfMaintenance = True
                                                        End If
                                                        cln.m_LicenseError = licenseError
                                                    End If
                                                    cln.m_LicenseIDList.Add(xmlLicenseID)
                                                    m_CustomerProductList.Add(cln)
                                                End If

                                                'Record license error if detected
                                                If licenseError <> "" Then
                                                    If m_CustomerProductListError <> "" Then
                                                        m_CustomerProductListError &= " "
                                                    End If
                                                    m_CustomerProductListError = m_CustomerProductListError _
                                                            & "License # " & xmlLicenseID & " for Product #" & CInt(licenseSoloProductID) _
                                                            & " license error: " & licenseError

                                                End If

                                            End If

                                        Else
                                            'Failed ID conversion
                                            UpdateProductList = False
                                            If m_CustomerProductListError <> "" Then
                                                m_CustomerProductListError &= " "
                                            End If
                                            m_CustomerProductListError = m_CustomerProductListError _
                                                    & "License # " & xmlLicenseID & " for Product #" & CInt(licenseSoloProductID) _
                                                    & " could not be resolved."
                                        End If

                                    Else
                                        'Failed read - continue with other licenses
                                        UpdateProductList = False
                                        If m_CustomerProductListError <> "" Then
                                            m_CustomerProductListError &= " "
                                        End If
                                        m_CustomerProductListError = m_CustomerProductListError & "License #" & licenseNodeIndex & " XML could not be read."
                                    End If

                                Next

                                'Watchpoint for instrumentation
                                segmentSeconds = DateTime.UtcNow.Subtract(msStart).TotalSeconds
                                If segmentSeconds > m_LongestSegmentSeconds Then
                                    m_LongestSegmentSeconds = segmentSeconds
                                    m_LongestSegment = "UpdateProductList:Process " & licenseNodeCount & " licenses"
                                End If

                            End If

                            ' Licence-file errors are passed on only when the product list itself
                            ' recorded none.
                            If m_CustomerProductListError = "" _
                            AndAlso m_ComputerLicenseListError <> "" Then
                                'Forward any license list errors
                                m_CustomerProductListError = m_ComputerLicenseListError
                            End If

                        End If

                    Catch ex As Exception
                        'Error - look at error string to get details
                        UpdateProductList = False
                        ' loopIndex names the step that was running, to locate where the failure
                        ' happened.
                        m_CustomerProductListError = "Exception (UPLi): " & ex.Message & " - " & loopIndex
                    End Try
                Else
                    UpdateProductList = False
                    If m_CustomerProductListError <> "" Then
                        m_CustomerProductListError &= " "
                    End If
                    m_CustomerProductListError &= "Registration information not found."
                End If

            Catch ex As Exception
                'Error - look at error string to get details
                UpdateProductList = False
                m_CustomerProductListError = "Exception (UPLx): " & ex.Message & " - " & loopIndex
            Finally
                m_Semaphore_ProductList.Release()
            End Try
        Else
            UpdateProductList = False
            m_CustomerProductListError = "Could not get product list update semaphore."
        End If

        ' A licence-file read failure turns an otherwise successful run into failure and replaces
        ' the error text.
        If UpdateProductList _
        AndAlso Not licenseUpdateResult Then
            UpdateProductList = False
            m_CustomerProductListError = "Could not read licenses: " & m_ComputerLicenseListError
        End If

    End Function

    ''' <summary>
    ''' Queries the licence server for one licence through an adapter created by
    ''' clsNDLicensing_WebServiceHelper. On success, the result fills licenseInfo, creating it when
    ''' it is Nothing. A parse error in the user-defined fields makes the call fail even though
    ''' licenseInfo was filled. A web call failure reports the client error code, any exception
    ''' message and the proxy-authentication flag.
    ''' </summary>
    Private Function SOLOServer_GetLicenseInfo1(ByVal licenseID As Integer _
        , ByVal password As String _
        , ByRef licenseInfo As LicenseInfoElement _
        , Optional ByRef errorMessage As String = "") _
        As Boolean

        'Assume success until failure is detected
        SOLOServer_GetLicenseInfo1 = True
        errorMessage = ""

        Dim loopIndex As String = "init"
        Try
            loopIndex = "new WSH"
            Dim getLicenseInfoAdapter As com.softwarekey.Client.Compatibility.ProtectionPLUS4.GetRegData
            Dim wsh As New clsNDLicensing_WebServiceHelper
            loopIndex = "Create GRD"
            getLicenseInfoAdapter = wsh.CreateGetLicenseInfo1Object

            If getLicenseInfoAdapter IsNot Nothing Then
                loopIndex = "Init GRD"
                getLicenseInfoAdapter.LicenseID = licenseID
                getLicenseInfoAdapter.Password = password
                If getLicenseInfoAdapter.CallWebForm Then
                    If licenseInfo Is Nothing Then
                        loopIndex = "New LIE"
                        'Get new local object
                        licenseInfo = New LicenseInfoElement(getLicenseInfoAdapter)
                    Else
                        loopIndex = "Set LIE"
                        'Fill existing local object
                        licenseInfo.SetFromRegData(getLicenseInfoAdapter)
                    End If
                    If licenseInfo.m_ParseError <> "" Then
                        SOLOServer_GetLicenseInfo1 = False
                        errorMessage = "GRD Error: " & licenseInfo.m_ParseError
                    End If
                Else
                    loopIndex = "Set Error"
                    SOLOServer_GetLicenseInfo1 = False
                    errorMessage = "GRD.CWF Error: #" & getLicenseInfoAdapter.AutomationClientErrorCode
                    If getLicenseInfoAdapter.LastException IsNot Nothing Then
                        errorMessage &= ", " & getLicenseInfoAdapter.LastException.Message
                    End If
                    If getLicenseInfoAdapter.ProxyAuthenticationRequired Then
                        errorMessage &= ", ProxyAuthenticationRequired"
                    End If
                End If
            Else

                'Failed to create
                SOLOServer_GetLicenseInfo1 = False
                errorMessage = "Could not create GetLicenseInfo1 object."
            End If

        Catch ex As Exception

            SOLOServer_GetLicenseInfo1 = False
            errorMessage = "GRD Exception: " & ex.Message & " during " & loopIndex

        End Try

    End Function

    ''' <summary>
    ''' Returns the machine serial when the registry value and the first line of a system file
    ''' agree. Otherwise, with useTempValueOnNotFound, it returns a generated serial kept in the
    ''' current user's registry, or the machine-free serial if that cannot be stored. Without the
    ''' flag, it returns an empty string when no machine serial is found.
    ''' </summary>
    Public Function GetSerialNumber(Optional ByVal useTempValueOnNotFound As Boolean = False) As String

        'Get path
        Dim sp As String = Environment.SystemDirectory
        Dim strIDString As String = ""
        Dim MSVCTSCPFilePath As String = sp & "\MSVCTSCP.DLL"

        'Gets unique ID from registry
        Dim rk As New clsNDRegistry
        'Default
        Dim strKeyPath As String = "Software\\Microsoft\\Shared\\System"
        ' In a 64-bit process, the 32-bit registry view and the SysWOW64 file path are read
        ' instead.
        If Environment.Is64BitProcess Then
            strKeyPath = "Software\\Wow6432Node\\Microsoft\\Shared\\System"
            MSVCTSCPFilePath = MSVCTSCPFilePath.Replace("system32", "SysWOW64")

        End If

        'Reads the registry key for the UUID.
        Dim UUID As String = ""
        Dim SerialID As String = ""

        If rk.ReadValue(rk.HKeyLocalMachine, strKeyPath, "NSID", UUID, "", "") _
        AndAlso UUID <> "" Then

            'Get file path and read for serial number
            Try
                Dim objReader As New System.IO.StreamReader(MSVCTSCPFilePath)

                Dim strFileContent As String = ""
                strFileContent = objReader.ReadLine
                objReader.Close()

                'Only accepts 13 character string of the text file
                If strFileContent.Length = 13 Then

                    'Adjust the file's characters to build the serial number
                    For i As Integer = 0 To 12
                        ' Each of the 13 characters in the file line is shifted up by 10 character
                        ' codes to form the candidate serial.
                        strIDString = strIDString & Chr(Asc(strFileContent(i)) + 10)
                    Next

                    If strIDString.Length = 13 Then

                        'Decode the registry value for comparison
                        Dim strIDStringDecoded As String = ""
                        For i As Integer = 0 To 12
                            ' Each registry character is shifted down by one, adding 10 when the
                            ' result falls below character code 48. The decoded text must equal
                            ' the candidate for the serial to be accepted. A registry value
                            ' shorter than 13 characters throws, is caught below, and gives no
                            ' serial.
                            Dim temp As Integer = Asc(UUID(i)) - 1

                            If temp < 48 Then
                                temp = temp + 10
                            End If

                            strIDStringDecoded = strIDStringDecoded & Chr(temp)
                        Next

                        If strIDStringDecoded = strIDString Then
                            'Registry value and file value match - serial number is valid
                            SerialID = strIDString

                        End If


                    End If

                End If

            Catch
                'No serial number found
                SerialID = ""
            End Try

        End If

        If SerialID = "" Then
            'Only set key on request
            If useTempValueOnNotFound Then

                'Nothing found - return or set as necessary
                Dim errorMessage As String = ""
                rk = New clsNDRegistry
                If Not rk.ReadValue(clsNDRegistry.HKeyFromEnum(REGISTRY_KEY_EVALUATION) _
                    , REGISTRY_SUBKEY_EVALUATION _
                    , REGISTRY_SUBKEY_EVALUATION_TEMP_SERIALNUMBER _
                    , SerialID _
                    , "" _
                    , errorMessage) _
                OrElse SerialID = "" Then

                    'Build new serial ID
                    Dim dch As DateTime = Now
                    ' Thirteen digits: minute (2), hour (2), day of year (3), year (4) and "99".
                    ' Example: 14:05 on day 45 of year 2024 gives "0514045202499".
                    ' IsValidEvaluationAccessCode then uses its first six digits, here 051404.
                    SerialID = dch.Minute.ToString("D2") & dch.Hour.ToString("D2") & dch.DayOfYear.ToString("D3") & dch.Year.ToString("D4") & "99"

                    'Write to registry
                    If Not rk.WriteValue(clsNDRegistry.HKeyFromEnum(REGISTRY_KEY_EVALUATION) _
                        , REGISTRY_SUBKEY_EVALUATION _
                        , REGISTRY_SUBKEY_EVALUATION_TEMP_SERIALNUMBER _
                        , SerialID _
                        , errorMessage) Then

                        SerialID = ""
                    End If
                End If

                If SerialID = "" Then
                    SerialID = MACHINEFREE_SERIALNUMBER
                End If
            End If
        End If

        'Returns the serial number
        GetSerialNumber = SerialID

    End Function

#Region "Supporting Classes"

    ''' <summary>
    ''' Cache entry for one product's level. The timestamp is taken at construction, so replacing an
    ''' entry restarts its five-minute lifetime.
    ''' </summary>
    Private Class ActivationLevelElement
        Public m_ProductActivationLevel As NDProductLevel
        Public m_UpdateUTCTime As DateTime
        Public m_ProductDate As DateTime
        Public m_ProductVersion As String
        Public m_LicensesClaimed As Integer

        Public Sub New(ByVal level As NDProductLevel _
                       , ByVal productDate As DateTime _
                       , ByVal productVersion As String _
                       , ByVal licensesClaimed As Integer)

            m_ProductActivationLevel = level
            m_UpdateUTCTime = DateTime.UtcNow
            m_ProductDate = productDate
            m_ProductVersion = productVersion
            m_LicensesClaimed = licensesClaimed

        End Sub
    End Class

    ''' <summary>
    ''' Activation data for one licence returned by the licence server; the licence-specific values
    ''' arrive in the user-defined strings.
    ''' </summary>
    Private Class LicenseInfoElement
        Public m_CompanyName As String
        Public m_ContactName As String
        Public m_Email As String
        Public m_Phone As String
        Public m_DownloadUntil As DateTime
        Public m_UnlocksLeft As Integer
        Public m_DateEntered As DateTime
        Public m_SoloProductID As SOLOProductID
        Public m_SoloProductOptionID As SOLOProductOptionID
        Public m_UpdateUTCTime As DateTime
        Public m_ParseError As String

        Public Sub New()
            Call Clear()
        End Sub

        Public Sub New(ByVal regData As com.softwarekey.Client.Compatibility.ProtectionPLUS4.GetRegData)
            Call SetFromRegData(regData)
        End Sub

        Public Sub Clear()
            m_CompanyName = ""
            m_ContactName = ""
            m_Email = ""
            m_Phone = ""
            m_DownloadUntil = #12/30/1899#
            m_UnlocksLeft = 0
            m_DateEntered = #12/30/1899#
            m_SoloProductID = SOLOProductID.Unset
            m_SoloProductOptionID = SOLOProductOptionID.Unset
            m_UpdateUTCTime = #12/30/1899#
            m_ParseError = ""
        End Sub

        ''' <summary>
        ''' Copies the contact fields and parses user-defined strings 1 to 5 as download-until date,
        ''' activations left, entry date, SOLO product and SOLO option. Each parse failure sets a
        ''' fallback (the base date, -1 or Unset) and appends a tag plus the raw text to
        ''' m_ParseError, which SOLOServer_GetLicenseInfo1 treats as failure. The update time is set
        ''' only when the whole copy finishes.
        ''' </summary>
        Public Function SetFromRegData(ByVal regData As com.softwarekey.Client.Compatibility.ProtectionPLUS4.GetRegData) As Boolean

            SetFromRegData = True

            Try

                m_CompanyName = regData.CompanyName
                m_ContactName = regData.ContactName
                m_Email = regData.Email
                m_Phone = regData.Phone
                Try
                    m_DownloadUntil = Convert.ToDateTime(regData.UserDefinedString1, CultureInfo.InvariantCulture)

                Catch ex As Exception
                    m_DownloadUntil = #12/30/1899#
                    m_ParseError &= " UDS1:" & regData.UserDefinedString1
                End Try
                If Not Integer.TryParse(regData.UserDefinedString2, NumberStyles.Any, CultureInfo.InvariantCulture, m_UnlocksLeft) Then
                    m_UnlocksLeft = -1
                    m_ParseError &= " UDS2:" & regData.UserDefinedString2
                End If
                Try
                    m_DateEntered = Convert.ToDateTime(regData.UserDefinedString3, CultureInfo.InvariantCulture)

                Catch ex As Exception
                    m_DateEntered = #12/30/1899#
                    m_ParseError &= " UDS3:" & regData.UserDefinedString3
                End Try
                If Not Integer.TryParse(regData.UserDefinedString4, NumberStyles.Any, CultureInfo.InvariantCulture, m_SoloProductID) Then
                    m_SoloProductID = SOLOProductID.Unset
                    m_ParseError &= " UDS4:" & regData.UserDefinedString4
                End If
                If Not Integer.TryParse(regData.UserDefinedString5, NumberStyles.Any, CultureInfo.InvariantCulture, m_SoloProductOptionID) Then
                    m_SoloProductOptionID = SOLOProductOptionID.Unset
                    m_ParseError &= " UDS5:" & regData.UserDefinedString5
                End If
                m_UpdateUTCTime = DateTime.UtcNow

            Catch ex As Exception
                SetFromRegData = False
                m_ParseError &= " Ex: " & ex.Message
            End Try

        End Function

    End Class

    ''' <summary>
    ''' A product available to the customer, with its licenses and activations.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NDProductListElement
        Public m_RalmeLio As clsNDLicensing_Enums.RalmeLio
        Public m_NDProductLevel As clsNDLicensing_Enums.NDProductLevel
        Public m_SoloProductID As SOLOProductID
        Public m_SoloProductOptionID As SOLOProductOptionID
        ''' <summary>
        ''' Sum of remaining activations over all licences merged into this entry; -1 values are
        ''' added in when counts were not fetched.
        ''' </summary>
        Public m_ActivationsLeft As Integer
        ''' <summary>
        ''' Number of this entry's licences that have a licence file on this computer.
        ''' </summary>
        Public m_ActivationsHeldLocally As Integer
        Public m_LicenseIDList As List(Of Integer)
        Public m_ExpirationDate As DateTime
        Public m_IsOutOfMaintenance As Boolean
        Public m_LicenseError As String

        Public Sub New()
            Call Clear()
        End Sub

        Public Sub Clear()
            m_RalmeLio = clsNDLicensing_Enums.RalmeLio.Unset
            m_NDProductLevel = clsNDLicensing_Enums.NDProductLevel.Unset
            m_SoloProductID = SOLOProductID.Unset
            m_SoloProductOptionID = SOLOProductOptionID.Unset
            m_ActivationsLeft = 0
            m_ActivationsHeldLocally = 0
            m_LicenseIDList = New List(Of Integer)
            m_ExpirationDate = #12/30/1899#
            m_IsOutOfMaintenance = False
            m_LicenseError = ""
        End Sub

        ''' <summary>
        ''' True only for the Infinity_AgentNew option, the same option that
        ''' CanClaimNewLicenseForSOLOProductID lets be claimed again.
        ''' </summary>
        Public Function AllowsMultipleActivations() As Boolean
            AllowsMultipleActivations = (m_SoloProductOptionID = SOLOProductOptionID.Infinity_AgentNew)
        End Function

        ''' <summary>
        ''' Builds the display text: the product-and-level name, pluralised with a count when more
        ''' than one is held, then any licence error, then the remaining count when requested and
        ''' not negative. Example: for a name "Name" with 2 held and 3 left, it gives "2 Names (3
        ''' remaining)".
        ''' </summary>
        Public Function Description(Optional ByVal includeRemaining As Boolean = True) As String

            'Compose product/number held
            Description = NameForProductIDAndLevel(m_RalmeLio, m_NDProductLevel)

            If m_ActivationsHeldLocally > 1 Then
                'More than one held locally - pluralize
                Description = m_ActivationsHeldLocally & " " & Description & "s"
            End If
            If m_LicenseError <> "" Then
                Description &= " " & m_LicenseError
            End If

            If includeRemaining AndAlso m_ActivationsLeft >= 0 Then
                Description &= " (" & m_ActivationsLeft & " remaining)"
            End If

        End Function

        Public Function HeldLocally() As Boolean
            HeldLocally = (m_ActivationsHeldLocally > 0)
        End Function

        Public Function IncludesLicenseID(ByVal licenseID As Integer) As Boolean
            IncludesLicenseID = False
            For Each li As Integer In m_LicenseIDList
                If li = licenseID Then
                    IncludesLicenseID = True
                    Exit For
                End If
            Next
        End Function

        ''' <summary>
        ''' Held plus remaining; 1 held and 2 left gives 3.
        ''' </summary>
        Public Function MaximumActivationsAvailableLocally() As Integer
            Return m_ActivationsHeldLocally + m_ActivationsLeft
        End Function

        ''' <summary>
        ''' Returns the RalmeLio for this instance.
        ''' </summary>
        ''' <returns>RalmeLio for this instance.</returns>
        ''' <remarks></remarks>
        Public Function RalmeLio() As clsNDLicensing_Enums.RalmeLio
            ' Derived from the SOLO option ID through RalmeLioAndLevel rather than read from
            ' m_RalmeLio; the conversion's success flag is ignored.
            Dim productID As clsNDLicensing_Enums.RalmeLio
            Dim productLevel As clsNDLicensing_Enums.NDProductLevel = clsNDLicensing_Enums.NDProductLevel.Unset
            RalmeLioAndLevel(productID, productLevel)
            Return productID
        End Function

        ''' <summary>
        ''' Returns the RalmeLioGroup for this instance of NDProductListElement.
        ''' </summary>
        ''' <returns>RalmeLio group for this instance.</returns>
        ''' <remarks></remarks>
        Public Function RalmeLioGroup() As clsNDLicensing_Enums.RalmeLio
            ' Group of the product derived from the SOLO option; the three-pass name lists use it
            ' to order entries.
            Return RalmeLioGroupForRalmeLio(RalmeLio())
        End Function

        Public Function RalmeLioAndLevel(ByRef productID As clsNDLicensing_Enums.RalmeLio _
            , Optional ByRef productLevel As clsNDLicensing_Enums.NDProductLevel = clsNDLicensing_Enums.NDProductLevel.Unset) _
            As Boolean

            RalmeLioAndLevel = SoloProductOptionIDToRalmeLioAndLevel(m_SoloProductOptionID, productID, productLevel)

        End Function

    End Class

    ''' <summary>
    ''' Support email attachment, built from a file or set through its properties, and converted to
    ''' the web service type by AsFileAttachment.
    ''' </summary>
    Public Class SupportFileAttachment

        Private m_Name As String
        Private m_MediaType As String
        Private m_Data As Byte()

        Public Sub New()
            Call Clear()
        End Sub

        ''' <summary>
        ''' Reads the whole file into memory. On failure, the object is cleared and the original
        ''' exception is rethrown to the caller.
        ''' </summary>
        Public Sub New(ByVal filePath As String)
            Call Clear()

            Try
                m_Name = Path.GetFileName(filePath)
                m_Data = File.ReadAllBytes(filePath)
            Catch ex As Exception
                'Pass read failure on to the caller
                Call Clear()
                Throw
            End Try
        End Sub

        Public Sub Clear()
            m_Name = ""
            m_MediaType = ""
            ' New Byte(0) creates a one-element array, so a cleared attachment holds a single zero
            ' byte rather than no data.
            m_Data = New Byte(0) {}
        End Sub

        Public Property Data() As Byte()
            Get
                Return m_Data
            End Get
            Set(ByVal value As Byte())
                m_Data = value
            End Set
        End Property

        Public Property MediaType() As String
            Get
                Return m_MediaType
            End Get
            Set(ByVal value As String)
                m_MediaType = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
            End Set
        End Property

        ''' <summary>
        ''' Copies only the name and data; the media type is not passed to the service object.
        ''' Returns Nothing if building it fails.
        ''' </summary>
        Public Function AsFileAttachment() As WelbeRa.FileAttachment
            Try
                AsFileAttachment = New WelbeRa.FileAttachment
                AsFileAttachment.Name = m_Name
                AsFileAttachment.Data = m_Data
            Catch ex As Exception
                AsFileAttachment = Nothing
            End Try
        End Function

    End Class
#End Region

End Class
