' Builds the client objects the program uses to reach the licensing server: SOAP web service
' proxies and web form call objects, each pointed at a fixed endpoint under one shared base
' address. Each Create method sets the endpoint, then passes the object through a shared proxy
' step. That step reads the connection information made in the constructor and, when the network
' proxy needs authentication, attaches that proxy before the object is handed back. Stored proxy
' credentials are reused by every object an instance creates, and a Create method returns Nothing
' when the proxy step fails.
#Region " Imports "
Imports com.softwarekey.Client
Imports com.softwarekey.Client.Licensing
Imports com.softwarekey.Client.Utils
Imports com.softwarekey.Client.WebService
Imports com.softwarekey.Client.WebService.XmlActivationService
Imports com.softwarekey.Client.WebService.XmlLicenseService
Imports com.softwarekey.Client.WebService.XmlLicenseFileService
Imports com.softwarekey.Client.WebService.XmlNetworkFloatingService
Imports com.softwarekey.Client.Compatibility.ProtectionPLUS4
Imports System.Net
Imports System.Web.Services.Protocols
#End Region

Friend Class clsNDLicensing_WebServiceHelper

    Public Sub New()
        Initialize()
    End Sub

    ''' <summary>
    ''' Runs from the constructor, so ConnectionInformation is set before any other member can use
    ''' it. It is built from the activation service address.
    ''' </summary>
    Private Sub Initialize()
        m_ConnectionInformation = New com.softwarekey.Client.Utils.InternetConnectionInformation(m_XmlActivationServiceUrl)
    End Sub

    Private Function InitializeProxyAuthenticationCredentials() As Boolean

        If m_ProxyAuthenticationCredentials IsNot Nothing Then
            Return True
        End If

        Return ShowProxyAuthenticationCredentialsDialog()

    End Function

    Private Function ShowProxyAuthenticationCredentialsDialog() As Boolean

        Return False

    End Function

    ''' <summary>
    ''' Shared by the four SOAP Create methods. ws is changed only when a proxy comes back, so when
    ''' no proxy authentication is required the object keeps its existing Proxy setting. A False
    ''' from the proxy step passes straight through.
    ''' </summary>
    Private Function InitializeWebServiceObject(ByRef ws As SoapHttpClientProtocol) As Boolean

        Dim p As IWebProxy = Nothing
        If Not InitializeProxyObject(p) Then
            Return False
        End If

        If p IsNot Nothing Then
            ws.Proxy = p
        End If

        Return True

    End Function

    ''' <summary>
    ''' Does the same as InitializeWebServiceObject, but for the WebFormCall-based objects returned
    ''' by the form Create methods.
    ''' </summary>
    Private Function InitializeWebFormCall(ByRef wfc As WebFormCall) As Boolean

        Dim p As IWebProxy = Nothing
        If Not InitializeProxyObject(p) Then
            Return False
        End If

        If p IsNot Nothing Then
            wfc.Proxy = p
        End If

        Return True

    End Function

    ''' <summary>
    ''' Sets proxy to Nothing first, so a True result with no proxy means callers leave their
    ''' objects unchanged. When authentication is required and no credentials are stored, it loops:
    ''' clear the credentials, prompt, put them on the connection's proxy and run a test request,
    ''' repeating until the test succeeds. A False from the prompt returns False at once. With
    ''' credentials already stored, the loop is skipped and the connection's proxy is returned as it
    ''' is.
    ''' </summary>
    Private Function InitializeProxyObject(ByRef proxy As IWebProxy) As Boolean

        proxy = Nothing

        If m_ConnectionInformation.ProxyAuthenticationRequired Then

            If m_ProxyAuthenticationCredentials Is Nothing Then

                Dim testRequestResult As Boolean = False
                Dim showDialogResult As Boolean = True

                Do
                    ' Clearing at the top of each pass means a rejected attempt does not stay
                    ' stored for later Create calls.
                    ResetProxyAuthenticationCredentials()
                    showDialogResult = ShowProxyAuthenticationCredentialsDialog()

                    If Not showDialogResult Then
                        Return False
                    End If

                    m_ConnectionInformation.Proxy.Credentials = m_ProxyAuthenticationCredentials
                    testRequestResult = m_ConnectionInformation.RunTestRequest()
                Loop While Not testRequestResult

            End If

            proxy = m_ConnectionInformation.Proxy

        End If

        Return True

    End Function

    Public ReadOnly Property ConnectionInformation() As InternetConnectionInformation
        Get
            Return m_ConnectionInformation
        End Get
    End Property

    Public ReadOnly Property LastError() As LicenseError
        Get
            Return m_LastError
        End Get
    End Property

    ''' <summary>
    ''' Setting this before a Create call makes InitializeProxyObject skip the prompt loop. The
    ''' value then serves every later object until ResetProxyAuthenticationCredentials clears it.
    ''' </summary>
    Public Property ProxyAuthenticationCredentials() As NetworkCredential
        Get
            Return m_ProxyAuthenticationCredentials
        End Get
        Set(ByVal value As NetworkCredential)
            m_ProxyAuthenticationCredentials = value
        End Set
    End Property

    ''' <summary>
    ''' Shared, so it needs no instance. Process.Start hands the manual request address to the
    ''' operating system, which opens it with its default handler.
    ''' </summary>
    Public Shared Sub OpenManualRequestUrl()
        Process.Start(m_ManualRequestUrl)
    End Sub

    Public Sub ResetProxyAuthenticationCredentials()
        m_ProxyAuthenticationCredentials = Nothing
    End Sub

    ''' <summary>
    ''' The local is typed as SoapHttpClientProtocol so it matches the ByRef parameter of
    ''' InitializeWebServiceObject, and the CType at the end restores the specific type. It returns
    ''' Nothing if the proxy step fails, so callers must check before use. The other three SOAP
    ''' Create methods follow the same pattern.
    ''' </summary>
    Public Function CreateXmlActivationServiceObject() As XmlActivationService

        Dim activateService As SoapHttpClientProtocol = New XmlActivationService
        activateService.Url = m_XmlActivationServiceUrl

        If Not InitializeWebServiceObject(activateService) Then
            Return Nothing
        End If

        Return CType(activateService, XmlActivationService)

    End Function

    Public Function CreateXmlLicenseServiceObject() As XmlLicenseService

        Dim licenseService As SoapHttpClientProtocol = New XmlLicenseService
        licenseService.Url = m_XmlLicenseServiceUrl

        If Not InitializeWebServiceObject(licenseService) Then
            Return Nothing
        End If

        Return CType(licenseService, XmlLicenseService)

    End Function

    Public Function CreateXmlLicenseFileServiceObject() As XmlLicenseFileService

        Dim licenseFileService As SoapHttpClientProtocol = New XmlLicenseFileService
        licenseFileService.Url = m_XmlLicenseFileServiceUrl

        If Not InitializeWebServiceObject(licenseFileService) Then
            Return Nothing
        End If

        Return CType(licenseFileService, XmlLicenseFileService)

    End Function

    Public Function CreateXmlNetworkFloatingServiceObject() As XmlNetworkFloatingService

        Dim networkFloatingService As SoapHttpClientProtocol = New XmlNetworkFloatingService
        networkFloatingService.Url = m_XmlNetworkFloatingServiceUrl

        If Not InitializeWebServiceObject(networkFloatingService) Then
            Return Nothing
        End If

        Return CType(networkFloatingService, XmlNetworkFloatingService)

    End Function

    ''' <summary>
    ''' Counterpart of the SOAP Create methods for web form calls. The endpoint goes into the
    ''' constructor rather than a Url property, and the local is typed as WebFormCall to fit the
    ''' ByRef parameter of InitializeWebFormCall. It returns Nothing when the proxy step fails.
    ''' </summary>
    Public Function CreateGetLicenseStatusObject() As GetLicenseStatus

        Dim getLicenseStatusObj As WebFormCall = New GetLicenseStatus(m_GetLicenseStatusUrl)

        If Not InitializeWebFormCall(getLicenseStatusObj) Then
            Return Nothing
        End If

        Return CType(getLicenseStatusObj, GetLicenseStatus)

    End Function

    ''' <summary>
    ''' Returns the same GetRegData type as CreateGetRegDataObject; only the endpoint passed to the
    ''' constructor differs.
    ''' </summary>
    Public Function CreateGetLicenseInfo1Object() As GetRegData

        Dim getLicenseInfoObj As WebFormCall = New GetRegData(m_GetLicenseInfo1Url)

        If Not InitializeWebFormCall(getLicenseInfoObj) Then
            Return Nothing
        End If

        Return CType(getLicenseInfoObj, GetRegData)

    End Function

    Public Function CreateGetRegDataObject() As GetRegData

        Dim getRegDataObj As WebFormCall = New GetRegData(m_GetRegDataUrl)

        If Not InitializeWebFormCall(getRegDataObj) Then
            Return Nothing
        End If

        Return CType(getRegDataObj, GetRegData)

    End Function

    Public Function CreateGetTcDataObject() As GetTcData

        Dim getTcDataObj As WebFormCall = New GetTcData(m_GetTcDataUrl)

        If Not InitializeWebFormCall(getTcDataObj) Then
            Return Nothing
        End If

        Return CType(getTcDataObj, GetTcData)

    End Function

    Public Function CreatePostEvalDataObject() As PostEvalData

        Dim postEvalDataObj As WebFormCall = New PostEvalData(m_PostEvalDataUrl)

        If Not InitializeWebFormCall(postEvalDataObj) Then
            Return Nothing
        End If

        Return CType(postEvalDataObj, PostEvalData)

    End Function

    Public Function CreatePostRegDataObject() As PostRegData

        Dim postRegDataObj As WebFormCall = New PostRegData(m_PostRegDataUrl)

        If Not InitializeWebFormCall(postRegDataObj) Then
            Return Nothing
        End If

        Return CType(postRegDataObj, PostRegData)

    End Function

#Region " Data members "

    ''' <summary>
    ''' Replaced in Initialize, so this Nothing is never seen by the other members.
    ''' </summary>
    Private m_ConnectionInformation As InternetConnectionInformation = Nothing
    ''' <summary>
    ''' Nothing means no credentials are stored, which makes InitializeProxyObject prompt when the
    ''' proxy demands authentication.
    ''' </summary>
    Private m_ProxyAuthenticationCredentials As NetworkCredential = Nothing
    Private m_LastError As LicenseError = New LicenseError

    ' -----------------
    ' -- NDLicensing --
    ' -----------------
    Private Const URL_SOLO_SERVER As String = "https://www.gallavan.net/solo/"
    ''' <summary>
    ''' Every endpoint here is built from URL_SOLO_SERVER at compile time, so changing that one
    ''' constant moves all of them together.
    ''' </summary>
    Private Const m_ManualRequestUrl As String = URL_SOLO_SERVER & "customers/ManualRequest.aspx"

    Private Const m_XmlActivationServiceUrl As String = URL_SOLO_SERVER & "webservices/XmlActivationService.asmx"
    Private Const m_XmlLicenseServiceUrl As String = URL_SOLO_SERVER & "webservices/XmlLicenseService.asmx"
    Private Const m_XmlLicenseFileServiceUrl As String = URL_SOLO_SERVER & "webservices/XmlLicenseFileService.asmx"
    Private Const m_XmlNetworkFloatingServiceUrl As String = URL_SOLO_SERVER & "webservices/XmlNetworkFloatingService.asmx"

    Private Const m_PostEvalDataUrl As String = URL_SOLO_SERVER & "products/trialsignup.asp"

    Private Const m_GetLicenseInfo1Url As String = URL_SOLO_SERVER & "customers/getlicenseinfo1.asp"
    Private Const m_GetLicenseStatusUrl As String = URL_SOLO_SERVER & "customers/getlicensestatus.asp"
    Private Const m_GetRegDataUrl As String = URL_SOLO_SERVER & "customers/getregdata.asp"
    Private Const m_GetTcDataUrl As String = URL_SOLO_SERVER & "unlock/getcode.asp"

    Private Const m_PostRegDataUrl As String = URL_SOLO_SERVER & "postings/postregdata.asp"

#End Region

End Class
