Imports Microsoft.Win32

Friend Class clsNDRegistry
    Private Const REGISTRY_STARTUP_SUBKEY = "Software\Microsoft\Windows\CurrentVersion\Run"

    Public Enum RegistryKeyEnum
        ClassesRoot
        CurrentConfig
        CurrentUser
        LocalMachine
        Users
    End Enum

    Public ReadOnly Property HKeyLocalMachine() As RegistryKey
        Get
            Return Registry.LocalMachine
        End Get
    End Property

    Public ReadOnly Property HkeyClassesRoot() As RegistryKey
        Get
            Return Registry.ClassesRoot
        End Get
    End Property

    Public ReadOnly Property HKeyCurrentUser() As RegistryKey
        Get
            Return Registry.CurrentUser
        End Get
    End Property

    Public ReadOnly Property HKeyUsers() As RegistryKey
        Get
            Return Registry.Users
        End Get
    End Property

    Public ReadOnly Property HKeyCurrentConfig() As RegistryKey
        Get
            Return Registry.CurrentConfig
        End Get
    End Property

    Public Shared Function HKeyFromEnum(ByVal enumValue As RegistryKeyEnum) As RegistryKey
        Dim regKey As RegistryKey
        Select Case enumValue
            Case RegistryKeyEnum.ClassesRoot
                regKey = Registry.ClassesRoot
            Case RegistryKeyEnum.CurrentConfig
                regKey = Registry.CurrentConfig
            Case RegistryKeyEnum.CurrentUser
                regKey = Registry.CurrentUser
            Case RegistryKeyEnum.LocalMachine
                regKey = Registry.LocalMachine
            Case RegistryKeyEnum.Users
                regKey = Registry.Users
            Case Else
                regKey = Nothing
        End Select
        Return regKey
    End Function

    Public Function WriteValue(ByVal parentKey As RegistryKey, ByVal subKey As String, ByVal valueName As String, ByVal value As Object, _
                               Optional ByRef errorMessage As String = "") As Boolean
        Dim noErrors As Boolean
        Dim subKeyData As RegistryKey
        noErrors = True
        errorMessage = ""
        If parentKey Is Nothing Then
            noErrors = False
            errorMessage = "ParentKey not set for " & subKey & "." & valueName
        Else
            If value Is Nothing Then
                noErrors = False
                errorMessage = "Value is not set for " & parentKey.ToString & "." & subKey & "." & valueName
            Else
                subKeyData = Nothing
                Try
                    subKeyData = parentKey.OpenSubKey(subKey, True)
                Catch regEx As Exception
                    errorMessage = "OpenSubKey failed: " & regEx.Message
                End Try
                If subKeyData Is Nothing Then
                    Try
                        subKeyData = parentKey.CreateSubKey(subKey)
                    Catch regEx As Exception
                        noErrors = False
                        If errorMessage <> "" Then
                            errorMessage = errorMessage & ", "
                        End If
                        errorMessage = errorMessage & "CreateSubKey failed: " & regEx.Message
                    End Try
                End If
                If Not subKeyData Is Nothing Then
                    Try
                        subKeyData.SetValue(valueName, value)
                    Catch regEx As Exception
                        noErrors = False
                        If errorMessage <> "" Then
                            errorMessage = errorMessage & ", "
                        End If
                        errorMessage = errorMessage & "SetValue failed: " & regEx.Message
                    End Try
                End If
                If Not noErrors Then
                    errorMessage = parentKey.ToString & "." & subKey & "." & valueName & "=" & value.ToString & ": " & errorMessage
                End If
            End If
        End If
        Return noErrors
    End Function

    Public Function ReadValue(ByVal parentKey As RegistryKey, ByVal subKey As String, ByVal valueName As String, ByRef value As Object, _
                              Optional ByVal valueIfMissing As Object = Nothing, Optional ByRef errorMessage As String = "") As Boolean
        Dim noErrors As Boolean
        Dim subKeyData As RegistryKey
        noErrors = True
        subKeyData = Nothing
        value = valueIfMissing
        errorMessage = ""
        If parentKey Is Nothing Then
            noErrors = False
            errorMessage = "ParentKey not set for " & subKey & "." & valueName
        Else
            Try
                subKeyData = parentKey.OpenSubKey(subKey, False)
                If subKeyData Is Nothing Then
                    noErrors = False
                    errorMessage = "OpenSubKey returned nothing."
                Else
                    Try
                        value = subKeyData.GetValue(valueName)
                        If value Is Nothing Then
                            value = valueIfMissing
                        End If
                    Catch regEx As Exception
                        noErrors = False
                        errorMessage = "GetValue failed: " & regEx.Message
                    End Try
                End If
            Catch regEx As Exception
                noErrors = False
                errorMessage = "OpenSubKey failed: " & regEx.Message
            End Try
            If Not noErrors Then
                errorMessage = parentKey.ToString & "." & subKey & "." & valueName & ": " & errorMessage
            End If
        End If
        Return noErrors
    End Function

    Public Function DeleteValue(ByVal ParentKey As RegistryKey, ByVal SubKey As String, ByVal ValueName As String) As Boolean
        Try
            Dim regKey As RegistryKey = ParentKey.OpenSubKey(SubKey, True)
            If Not regKey Is Nothing Then
                regKey.DeleteValue(ValueName)
                Return True
            End If
            Return False
        Catch regEx As Exception
            Return False
        End Try
    End Function

    Public Function DeleteSubKey(ByVal ParentKey As RegistryKey, ByVal SubKey As String) As Boolean
        Try
            ParentKey.DeleteSubKey(SubKey, False)
            Return True
        Catch regEx As Exception
            Return False
        End Try
    End Function

    Public Function CreateSubKey(ByVal ParentKey As RegistryKey, ByVal SubKey As String) As Boolean
        Try
            ParentKey.CreateSubKey(SubKey)
            Return True
        Catch regEx As Exception
            Return False
        End Try
    End Function

    Public Function GetAllSubKeys(ByVal ParentKey As RegistryKey, ByVal SubKey As String, ByRef strSubKeys() As String) As Boolean
        Try
            Dim regKey As RegistryKey = ParentKey.OpenSubKey(SubKey)
            If Not regKey Is Nothing Then
                strSubKeys = regKey.GetSubKeyNames
                Return True
            End If
            Return False
        Catch regEx As Exception
            Return False
        End Try
    End Function

    Public Function InstallStartupProgram(ByVal registryStartupName As String, ByVal startupPath As String) As Boolean
        Dim noErrors As Boolean
        noErrors = True
        If Not IsInstalledAsStartupItem(registryStartupName, startupPath) Then
            noErrors = WriteValue(Registry.LocalMachine, REGISTRY_STARTUP_SUBKEY, registryStartupName, startupPath)
        End If
        Return noErrors
    End Function

    Public Function IsInstalledAsStartupItem(ByVal registryStartupName As String, ByVal startupPath As String) As Boolean
        Dim registryData As Object
        registryData = ""
        If ReadValue(Registry.LocalMachine, REGISTRY_STARTUP_SUBKEY, registryStartupName, registryData, "") Then
            Return (registryData = startupPath)
        End If
        Return False
    End Function

    Public Function RemoveStartupProgram(ByVal registryStartupName As String, ByVal startupPath As String) As Boolean
        Dim noErrors As Boolean
        noErrors = True
        If IsInstalledAsStartupItem(registryStartupName, startupPath) Then
            noErrors = DeleteValue(Registry.LocalMachine, REGISTRY_STARTUP_SUBKEY, registryStartupName)
        End If
        Return noErrors
    End Function
End Class
