''' <summary>
''' Holds one user's registration details (email, server password, name, contact fields and two
''' opt-in flags) and moves them between memory and three stores: the current user's registry, an
''' XML element, and a standalone XML file. The file routines build on the XML routines: loading
''' parses the file, finds the "Customer" node and hands it to LoadRegistrationInformationFromXML,
''' while storing fills a new "Customer" element through StoreRegistrationInformationToXML and saves
''' it. In the registry the password goes into a single token: one confirmation prefix character
''' followed by the encrypted password. Each load or store method reports success as a Boolean and
''' fills an optional ByRef error message rather than throwing.
''' </summary>
Friend Class clsNDLicensing_Registration
    'registry info
    Public Const REGISTRY_KEY_LICENSING = clsNDRegistry.RegistryKeyEnum.CurrentUser
    ''' <summary>
    ''' Every registry value below is read and written under this subkey of the current user's hive;
    ''' the value names in the following constants sit side by side inside it.
    ''' </summary>
    Public Const REGISTRY_SUBKEY_LICENSING = "SOFTWARE\GallaVan, Inc.\Software"
    'string values
    Public Const REGISTRY_SUBKEY_LICENSING_EMAIL = "User"
    ''' <summary>
    ''' Value name for the combined password token: TOKEN_PREFIX_CONFIRMED or
    ''' TOKEN_PREFIX_NOTCONFIRMED followed by the output of Encrypt, so the stored text is always
    ''' one character longer than the encrypted password.
    ''' </summary>
    Public Const REGISTRY_SUBKEY_LICENSING_SERVERPASSWORD_ENCRYPTED = "Token"
    Public Const REGISTRY_SUBKEY_LICENSING_COMPANY = "Company"
    Public Const REGISTRY_SUBKEY_LICENSING_TITLE = "Title"
    Public Const REGISTRY_SUBKEY_LICENSING_FIRSTNAME = "FirstName"
    Public Const REGISTRY_SUBKEY_LICENSING_LASTNAME = "LastName"
    Public Const REGISTRY_SUBKEY_LICENSING_TELEPHONE = "Telephone"
    Public Const REGISTRY_SUBKEY_LICENSING_COUNTRY = "Country"

    'boolean values
    Public Const REGISTRY_SUBKEY_LICENSING_EMAILCONFIRMED = "Confirmed"

    'optin
    Public Const REGISTRY_SUBKEY_LICENSING_OPTIN_MONITORING = "Usage"
    Public Const REGISTRY_SUBKEY_LICENSING_OPTIN_EMAILS = "Notify"

    ''' <summary>
    ''' Single-character prefixes recording whether the server password was confirmed; the registry
    ''' loader checks only the first character against the confirmed prefix, so any other first
    ''' character reads as not confirmed.
    ''' </summary>
    Public Const TOKEN_PREFIX_CONFIRMED = "C"
    Public Const TOKEN_PREFIX_NOTCONFIRMED = "N"


    'file info
    Public Const REGISTRATION_COMMON_FILENAME = "Registration.xml"
    ''' <summary>
    ''' Key passed to Encrypt and Decrypt for both the registry token and the encrypted XML
    ''' password, so both sides must use this same constant.
    ''' </summary>
    Public Const ENCRYPTIONKEY_PASSWORD = "Register"

    'xml tags
    Public Const SOLO_XML_EMAIL = "Email"
    ''' <summary>
    ''' Element names shared by the XML load and store methods; each field is stored as a child
    ''' value of the customer node under its tag.
    ''' </summary>
    Public Const SOLO_XML_PASSWORD = "Password"
    Public Const SOLO_XML_COMPANY = "CompanyName"
    Public Const SOLO_XML_FIRSTNAME = "FirstName"
    Public Const SOLO_XML_LASTNAME = "LastName"
    Public Const SOLO_XML_TELEPHONE = "Phone"
    Public Const SOLO_XML_COUNTRY = "Country"
    Public Const SOLO_XML_OPTIN_EMAILS = "OfferProduct"

    ''' <summary>
    ''' These two tags are written and read only when includeNonSoloFields is True; otherwise Title
    ''' and the monitoring opt-in are left out of the XML and left unchanged on load.
    ''' </summary>
    Public Const ND_XML_TITLE = "Title"
    Public Const ND_XML_OPTIN_MONITORING = "Usage"

    ''' <summary>
    ''' Backing fields start out empty by Clear; the two password fields are set together by the
    ''' registry and XML loaders.
    ''' </summary>
    Private m_Email As String
    Private m_EmailConfirmed As Boolean
    Private m_ServerPassword As String
    Private m_ServerPasswordConfirmed As Boolean

    Private m_Company As String
    Private m_Title As String
    Private m_FirstName As String
    Private m_LastName As String

    Private m_Telephone As String
    Private m_Country As String
    Private m_Allow_Emails As Boolean
    Private m_Allow_UsageMonitoring As Boolean

    ''' <summary>
    ''' Starts from the same defaults Clear sets, so a new instance has empty strings and both
    ''' opt-ins switched on.
    ''' </summary>
    Public Sub New()
        Me.Clear()
    End Sub

    ''' <summary>
    ''' Resets every field; a caller can reuse an instance before loading from another store so no
    ''' field from an earlier load survives a partial read.
    ''' </summary>
    Public Sub Clear()
        m_Email = ""
        m_EmailConfirmed = False
        m_ServerPassword = ""
        m_ServerPasswordConfirmed = False

        m_Company = ""
        m_Title = ""
        m_FirstName = ""
        m_LastName = ""

        m_Telephone = ""
        m_Country = ""

        ' Opt-ins default to True, so a record that is never loaded counts as agreeing to emails
        ' and usage monitoring.
        m_Allow_Emails = True
        m_Allow_UsageMonitoring = True
    End Sub

    Public Property Allow_Emails As Boolean
        Get
            Allow_Emails = m_Allow_Emails
        End Get
        Set(value As Boolean)
            m_Allow_Emails = value
        End Set
    End Property

    Public Property Allow_UsageMonitoring As Boolean
        Get
            Allow_UsageMonitoring = m_Allow_UsageMonitoring
        End Get
        Set(value As Boolean)
            m_Allow_UsageMonitoring = value
        End Set
    End Property

    Public Property Company As String
        Get
            Company = m_Company
        End Get
        Set(value As String)
            m_Company = value
        End Set
    End Property
    Public Property Country As String
        Get
            Country = m_Country
        End Get
        Set(value As String)
            m_Country = value
        End Set
    End Property

    ''' <summary>
    ''' Joins Title, FirstName and LastName with single spaces, skipping any that are Nothing or
    ''' empty so no leading or doubled spaces appear; for example Title "Dr", FirstName "" and
    ''' LastName "Lee" give "Dr Lee", and all three empty give "".
    ''' </summary>
    Public ReadOnly Property DisplayName As String
        Get
            Dim strDisplayName As String = ""
            If (Not m_Title Is Nothing) AndAlso (Not m_Title = "") Then strDisplayName = m_Title
            If (Not m_FirstName Is Nothing) AndAlso (Not m_FirstName = "") Then
                If (Not strDisplayName = "") Then strDisplayName &= " "
                strDisplayName &= m_FirstName
            End If
            If (Not m_LastName Is Nothing) AndAlso (Not m_LastName = "") Then
                If (Not strDisplayName = "") Then strDisplayName &= " "
                strDisplayName &= m_LastName
            End If
            DisplayName = strDisplayName
        End Get
    End Property

    Public Property Email As String
        Get
            Email = m_Email
        End Get
        Set(value As String)
            m_Email = value
        End Set
    End Property

    Public Property EmailConfirmed As Boolean
        Get
            EmailConfirmed = m_EmailConfirmed
        End Get
        Set(value As Boolean)
            m_EmailConfirmed = value
        End Set
    End Property

    Public Property FirstName As String
        Get
            FirstName = m_FirstName
        End Get
        Set(value As String)
            m_FirstName = value
        End Set
    End Property

    ''' <summary>
    ''' True only when both Email and LastName are non-empty; in Visual Basic a Nothing string
    ''' compares equal to "", so a field never set also fails the check.
    ''' </summary>
    Public ReadOnly Property IsValid As Boolean
        Get
            Dim bIsValid As Integer
            If (m_Email = "") OrElse (m_LastName = "") Then
                bIsValid = 0
            Else
                bIsValid = 1
            End If
            ' The Integer 0 or 1 converts implicitly to False or True on return.
            IsValid = bIsValid
        End Get
    End Property

    Public Property LastName As String
        Get
            LastName = m_LastName
        End Get
        Set(value As String)
            m_LastName = value
        End Set
    End Property

    Public ReadOnly Property LogEntry As String
        Get
            Dim strLogEntry As String
            Try
                strLogEntry = """" & m_Email & """"
                strLogEntry += ",""" & m_Company & """"
                strLogEntry += ",""" & m_Title & """"
                strLogEntry += ",""" & m_FirstName & """"
                strLogEntry += ",""" & m_LastName & """"
                strLogEntry += ",""" & m_Country & """"
                strLogEntry += "," & IIf(m_Allow_Emails, "T", "F")
                strLogEntry += "," & IIf(m_Allow_UsageMonitoring, "T", "F")
            Catch ex As Exception
                ' Any exception during concatenation is turned into the returned text instead of
                ' propagating, so a caller writing a log always gets a string.
                strLogEntry = "Ex:" & ex.Message
            End Try
            LogEntry = strLogEntry
        End Get
    End Property

    Public Property ServerPassword As String
        Get
            ServerPassword = m_ServerPassword
        End Get
        Set(value As String)
            m_ServerPassword = value
        End Set
    End Property

    Public Property ServerPasswordConfirmed As Boolean
        Get
            ServerPasswordConfirmed = m_ServerPasswordConfirmed
        End Get
        Set(value As Boolean)
            m_ServerPasswordConfirmed = value
        End Set
    End Property

    Public Property Telephone As String
        Get
            Telephone = m_Telephone
        End Get
        Set(value As String)
            m_Telephone = value
        End Set
    End Property

    Public Property Title As String
        Get
            ' Returns "" when the stored title is Nothing, so callers of Title never receive
            ' Nothing even after a registry or XML load left the field unset.
            Title = If(m_Title Is Nothing, "", m_Title)
        End Get
        Set(value As String)
            m_Title = value
        End Set
    End Property

#Region "registry"
    ''' <summary>
    ''' Reads each value in a fixed order, missing strings defaulting to "" and flags to False; the
    ''' ElseIf chain stops at the first failed read, so fields before it keep the values just read
    ''' and fields after it keep their previous contents, and errorMessage carries the failing
    ''' read's text.
    ''' </summary>
    Public Function LoadRegistrationInformationFromRegistry(Optional ByRef errorMessage As String = "") As Boolean

        Dim bSuccess As Boolean
        Dim strEncryptedServerPassword As String
        Dim registry As clsNDRegistry

        bSuccess = True
        errorMessage = ""

        registry = New clsNDRegistry
        strEncryptedServerPassword = ""

        ' Each read writes straight into the ByRef backing field, so a successful read replaces
        ' the in-memory value immediately.
        If Not registry.ReadValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_EMAIL, m_Email, "", errorMessage) Then
            bSuccess = False
        ElseIf Not registry.ReadValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_SERVERPASSWORD_ENCRYPTED, strEncryptedServerPassword, "", errorMessage) Then
            bSuccess = False

        ElseIf Not registry.ReadValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_COMPANY, m_Company, "", errorMessage) Then
            bSuccess = False
        ElseIf Not registry.ReadValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.ND_XML_TITLE, m_Title, "", errorMessage) Then
            bSuccess = False
        ElseIf Not registry.ReadValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_FIRSTNAME, m_FirstName, "", errorMessage) Then
            bSuccess = False
        ElseIf Not registry.ReadValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_LASTNAME, m_LastName, "", errorMessage) Then
            bSuccess = False

        ElseIf Not registry.ReadValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_TELEPHONE, m_Telephone, "", errorMessage) Then
            bSuccess = False
        ElseIf Not registry.ReadValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_COUNTRY, m_Country, "", errorMessage) Then
            bSuccess = False

        ElseIf Not registry.ReadValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_EMAILCONFIRMED, m_EmailConfirmed, False, errorMessage) Then
            bSuccess = False

        ElseIf Not registry.ReadValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_OPTIN_MONITORING, m_Allow_UsageMonitoring, False, errorMessage) Then
            bSuccess = False
        ElseIf Not registry.ReadValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_OPTIN_EMAILS, m_Allow_Emails, False, errorMessage) Then
            bSuccess = False
        End If

        ' The token is decoded only when every read succeeded and it has at least two characters:
        ' one prefix plus encrypted text. A token of "N" alone or an empty token leaves no
        ' password; for a token "C" followed by encrypted text, the password is marked confirmed
        ' and the text after the first character is decrypted.
        If bSuccess AndAlso (Not strEncryptedServerPassword Is Nothing) AndAlso (Not strEncryptedServerPassword.Length <= 1) Then
            m_ServerPasswordConfirmed = (strEncryptedServerPassword.Substring(0, 1) = TOKEN_PREFIX_CONFIRMED)
            m_ServerPassword = Decrypt(strEncryptedServerPassword.Substring(1), ENCRYPTIONKEY_PASSWORD)
        Else
            ' On any failure, or with no usable token, the password and its confirmation flag are
            ' cleared rather than left from a previous load.
            m_ServerPassword = ""
            m_ServerPasswordConfirmed = False
        End If

        LoadRegistrationInformationFromRegistry = bSuccess
    End Function

    ''' <summary>
    ''' Writes the same set of values the loader reads, stopping at the first failed write; values
    ''' already written stay in the registry, so a failure can leave a mix of new and old values.
    ''' </summary>
    Public Function StoreRegistrationInformationToRegistry(Optional ByRef errorMessage As String = "") As Boolean
        Dim bSuccess As Boolean
        Dim strTempEncodedLicenseID As String
        Dim registry As clsNDRegistry

        bSuccess = True
        errorMessage = ""

        registry = New clsNDRegistry()
        strTempEncodedLicenseID = ""

        ' An empty password is stored as an empty token with no prefix, which the loader reads
        ' back as no password and not confirmed.
        If Not m_ServerPassword = "" Then
            ' The password is encrypted first and the one-character prefix is added in front,
            ' matching the loader, which strips the first character before decrypting.
            strTempEncodedLicenseID = Encrypt(m_ServerPassword, ENCRYPTIONKEY_PASSWORD)
            If m_ServerPasswordConfirmed Then
                strTempEncodedLicenseID = TOKEN_PREFIX_CONFIRMED & strTempEncodedLicenseID
            Else
                strTempEncodedLicenseID = TOKEN_PREFIX_NOTCONFIRMED & strTempEncodedLicenseID
            End If
        Else
            strTempEncodedLicenseID = ""
        End If

        If Not registry.WriteValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_EMAIL, m_Email, errorMessage) Then
            bSuccess = False

        ElseIf Not registry.WriteValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_SERVERPASSWORD_ENCRYPTED, strTempEncodedLicenseID, errorMessage) Then
            bSuccess = False
        ElseIf Not registry.WriteValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_COMPANY, m_Company, errorMessage) Then
            bSuccess = False
        ElseIf Not registry.WriteValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_TITLE, m_Title, errorMessage) Then
            bSuccess = False
        ElseIf Not registry.WriteValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_FIRSTNAME, m_FirstName, errorMessage) Then
            bSuccess = False
        ElseIf Not registry.WriteValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_LASTNAME, m_LastName, errorMessage) Then
            bSuccess = False

        ElseIf Not registry.WriteValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_TELEPHONE, m_Telephone, errorMessage) Then
            bSuccess = False
        ElseIf Not registry.WriteValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_COUNTRY, m_Country, errorMessage) Then
            bSuccess = False

        ElseIf Not registry.WriteValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_EMAILCONFIRMED, m_EmailConfirmed, errorMessage) Then
            bSuccess = False

        ElseIf Not registry.WriteValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.ND_XML_OPTIN_MONITORING, m_Allow_UsageMonitoring, errorMessage) Then
            bSuccess = False
        ElseIf Not registry.WriteValue(clsNDRegistry.HKeyFromEnum(clsNDRegistry.RegistryKeyEnum.CurrentUser), clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING, clsNDLicensing_Registration.REGISTRY_SUBKEY_LICENSING_OPTIN_EMAILS, m_Allow_Emails, errorMessage) Then
            bSuccess = False

        End If
        StoreRegistrationInformationToRegistry = bSuccess
    End Function
#End Region

#Region "common file"
    ''' <summary>
    ''' Loads the details from a standalone XML file's "Customer" node; if the file is not found
    ''' nothing is read and the method still returns True with every field unchanged.
    ''' </summary>
    Public Function LoadRegistrationInformationFromFile(filePath As String, Optional ByRef errorMessage As String = "") As Boolean
        Dim bSuccess As Boolean
        Dim registrationDocument As Xml.XmlDocument
        Dim customerNode As Xml.XmlNode

        bSuccess = True
        errorMessage = ""
        If FileSystem_FileExists(filePath, False, 10, 1.0F, True) Then
            registrationDocument = New Xml.XmlDocument
            Try
                ' A parse or read failure is caught here and reported through errorMessage, so bad
                ' XML never raises to the caller.
                registrationDocument.Load(filePath)
            Catch ex As Exception
                bSuccess = False
                errorMessage = "Could not read common file: " & filePath
            End Try
            If bSuccess Then
                customerNode = XML_GetChildNode(registrationDocument, "Customer", 0)
                If Not customerNode Is Nothing Then
                    ' Flags passed: keep an email already set, load the password from the node
                    ' without requiring it to match the current one (the node's password becomes
                    ' the server password and is marked confirmed), no decryption, and include
                    ' Title and the monitoring opt-in.
                    If Not Me.LoadRegistrationInformationFromXML(customerNode, True, False, False, False, True) Then
                        bSuccess = False
                        errorMessage = "Could not load XML."
                    End If
                Else
                    bSuccess = False
                    errorMessage = "Customer node not found."
                End If
            End If
        End If

        LoadRegistrationInformationFromFile = bSuccess
    End Function

    ''' <summary>
    ''' Writes the details to a new XML document whose root is a "Customer" element, including Title
    ''' and monitoring, with the password encrypted; XmlDocument.Save writes the file at filePath,
    ''' replacing its contents if it exists.
    ''' </summary>
    Public Function StoreRegistrationInformationToFile(filePath As String, Optional ByRef errorMessage As String = "") As Boolean

        Dim bSuccess As Boolean
        Dim registrationDocument As Xml.XmlDocument
        Dim customerNode As Xml.XmlElement

        bSuccess = True
        errorMessage = ""
        registrationDocument = New Xml.XmlDocument
        Try
            customerNode = registrationDocument.CreateElement("Customer")
            If Not customerNode Is Nothing Then
                ' Fields are added to the element before it is attached as the document root, so
                ' the document is saved only once every value is in place.
                If Me.StoreRegistrationInformationToXML(registrationDocument, customerNode, True, True) Then
                    Try
                        registrationDocument.AppendChild(customerNode)
                        registrationDocument.Save(filePath)
                    Catch ex As Exception
                        bSuccess = False
                        errorMessage = "Could not write common file: " & filePath
                    End Try
                Else
                    bSuccess = False
                    errorMessage = "Could not create XML."
                End If
            Else
                bSuccess = False
                errorMessage = "Could not create customer node."
            End If
        Catch ex As Exception
            bSuccess = False
            errorMessage = "Could not read common file: " & filePath
        End Try

        StoreRegistrationInformationToFile = bSuccess
    End Function
#End Region

#Region "XML"
    ''' <summary>
    ''' Copies fields from a customer node into this instance after an optional password gate;
    ''' missing elements give "" for strings, True for the email opt-in and False for monitoring. A
    ''' Nothing node returns False with no field changed.
    ''' </summary>
    Public Function LoadRegistrationInformationFromXML(customerNode As System.Xml.XmlNode, Optional excludeEmailIfSet As Boolean = True, Optional excludeLoadPassword As Boolean = True, Optional onlyLoadOnPasswordMatch As Boolean = True, Optional decryptPassword As Boolean = False, Optional includeNonSoloFields As Boolean = False) As Boolean
        Dim bSuccess As Boolean
        Dim strXmlPassword As String

        bSuccess = True

        If Not customerNode Is Nothing Then
            ' The node's password is read before any other field because the match test below
            ' decides whether anything else is loaded.
            strXmlPassword = XML_GetValueAsString(customerNode, SOLO_XML_PASSWORD, "")
            If decryptPassword Then strXmlPassword = Decrypt(strXmlPassword, ENCRYPTIONKEY_PASSWORD)

            ' With onlyLoadOnPasswordMatch, a node whose password differs from the current server
            ' password loads nothing, clears the confirmation flag and returns False; a match
            ' keeps the current password and loads the rest. excludeLoadPassword is consulted only
            ' when matching is off.
            If onlyLoadOnPasswordMatch Then
                If Not strXmlPassword = m_ServerPassword Then
                    bSuccess = False
                    m_ServerPasswordConfirmed = False
                End If
            ElseIf Not excludeLoadPassword Then
                ' Taking the password from the node also marks it confirmed, replacing whatever
                ' confirmation state was loaded earlier.
                m_ServerPassword = strXmlPassword
                m_ServerPasswordConfirmed = True
            End If

            If (bSuccess) Then
                ' An email already held is kept when excludeEmailIfSet is True; the node's email
                ' is used only when none is set or the flag is False.
                If (m_Email = "") OrElse Not excludeEmailIfSet Then
                    m_Email = XML_GetValueAsString(customerNode, SOLO_XML_EMAIL, "")
                End If

                ' These fields are overwritten unconditionally, so an element absent from the node
                ' blanks the existing value rather than keeping it.
                m_Company = XML_GetValueAsString(customerNode, SOLO_XML_COMPANY, "")
                m_Telephone = XML_GetValueAsString(customerNode, SOLO_XML_TELEPHONE, "")
                m_Country = XML_GetValueAsString(customerNode, SOLO_XML_COUNTRY, "")

                m_FirstName = XML_GetValueAsString(customerNode, SOLO_XML_FIRSTNAME, "")
                m_LastName = XML_GetValueAsString(customerNode, SOLO_XML_LASTNAME, "")

                m_Allow_Emails = XML_GetValueAsBoolean(customerNode, SOLO_XML_OPTIN_EMAILS, True)

                ' Title and monitoring change only with includeNonSoloFields; otherwise they keep
                ' their current values.
                If includeNonSoloFields Then
                    m_Title = XML_GetValueAsString(customerNode, ND_XML_TITLE, "")
                    m_Allow_UsageMonitoring = XML_GetValueAsBoolean(customerNode, ND_XML_OPTIN_MONITORING, False)
                End If
            End If
        Else
            bSuccess = False
        End If
        LoadRegistrationInformationFromXML = bSuccess
    End Function

    ''' <summary>
    ''' Writes every field as a child value of customerNode using xmlDocument to create nodes;
    ''' returns False and writes nothing if either argument is Nothing. The caller attaches the node
    ''' to the document afterwards.
    ''' </summary>
    Public Function StoreRegistrationInformationToXML(ByRef xmlDocument As System.Xml.XmlDocument, ByRef customerNode As System.Xml.XmlNode, Optional includeNonSoloFields As Boolean = False, Optional encryptPassword As Boolean = False) As Boolean
        Dim bSuccess As Boolean

        bSuccess = True
        If (Not xmlDocument Is Nothing AndAlso Not customerNode Is Nothing) Then
            XML_SetValue(xmlDocument, customerNode, SOLO_XML_EMAIL, m_Email)
            ' With encryptPassword the node receives the Encrypt output under the shared key;
            ' otherwise the password is written as plain text.
            If encryptPassword Then
                XML_SetValue(xmlDocument, customerNode, SOLO_XML_PASSWORD, Encrypt(m_ServerPassword, ENCRYPTIONKEY_PASSWORD))
            Else
                XML_SetValue(xmlDocument, customerNode, SOLO_XML_PASSWORD, m_ServerPassword)
            End If
            XML_SetValue(xmlDocument, customerNode, SOLO_XML_COMPANY, m_Company)
            XML_SetValue(xmlDocument, customerNode, SOLO_XML_TELEPHONE, m_Telephone)
            XML_SetValue(xmlDocument, customerNode, SOLO_XML_COUNTRY, m_Country)

            XML_SetValue(xmlDocument, customerNode, SOLO_XML_FIRSTNAME, m_FirstName)
            XML_SetValue(xmlDocument, customerNode, SOLO_XML_LASTNAME, m_LastName)

            XML_SetValue(xmlDocument, customerNode, SOLO_XML_OPTIN_EMAILS, m_Allow_Emails)

            ' Title and the monitoring opt-in are written only on request, matching the
            ' includeNonSoloFields switch in the loader.
            If includeNonSoloFields Then
                XML_SetValue(xmlDocument, customerNode, ND_XML_TITLE, m_Title)
                XML_SetValue(xmlDocument, customerNode, ND_XML_OPTIN_MONITORING, m_Allow_UsageMonitoring)
            End If
        Else
            bSuccess = False
        End If
        StoreRegistrationInformationToXML = bSuccess
    End Function
#End Region

End Class
