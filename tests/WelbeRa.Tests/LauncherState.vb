Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Gives each test the state of a new user: no launcher values under HKCU\SOFTWARE\GallaVan, Inc.
''' and no licence or registration files in the licence folder. What was there is put back after
''' the test.
''' </summary>
Public Class LauncherState
    Implements IDisposable

    Private Shared ReadOnly Keys() As String = {"SOFTWARE\GallaVan, Inc.\Software", "SOFTWARE\GallaVan, Inc.\UserOptions"}
    Private ReadOnly m_Values As New Dictionary(Of String, Dictionary(Of String, Object))
    Private ReadOnly m_Backup As String = Path.Combine(Path.GetTempPath(), "welbera-tests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_Cancel As New Windows.Forms.Timer With {.Interval = 100}

    Public Shared ReadOnly Property LicenseFolder As String
        Get
            Return clsNDLicensing_Configuration.LicenseDirectory
        End Get
    End Property

    ''' <param name="cancelRegistrationPrompt">Cancels the registration form that the launcher
    ''' opens by itself for a new user, as that user would, for tests that don't answer it.</param>
    Public Sub New(Optional cancelRegistrationPrompt As Boolean = False)
        If cancelRegistrationPrompt Then
            AddHandler m_Cancel.Tick, Sub() Windows.Forms.Application.OpenForms.OfType(Of frmRegistration)().FirstOrDefault(Function(f) f.Visible)?.Close()
            m_Cancel.Start()
        End If
        For Each name In Keys
            Using key = Registry.CurrentUser.OpenSubKey(name)
                If key IsNot Nothing Then
                    m_Values(name) = key.GetValueNames().ToDictionary(Function(v) v, Function(v) key.GetValue(v))
                End If
            End Using
            Registry.CurrentUser.DeleteSubKeyTree(name, False)
        Next
        Directory.CreateDirectory(m_Backup)
        MoveFiles(LicenseFolder, m_Backup)
    End Sub

    Private Shared Sub MoveFiles(fromFolder As String, toFolder As String)
        If Not Directory.Exists(fromFolder) Then Return
        For Each file In Directory.GetFiles(fromFolder, "*.lfx").Concat(Directory.GetFiles(fromFolder, "Registration.xml"))
            IO.File.Move(file, Path.Combine(toFolder, Path.GetFileName(file)))
        Next
    End Sub

    Public Shared Sub WriteLicenseFile(name As String)
        Directory.CreateDirectory(LicenseFolder)
        IO.File.WriteAllText(Path.Combine(LicenseFolder, name), "any content")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Cancel.Dispose()
        For Each name In Keys
            Registry.CurrentUser.DeleteSubKeyTree(name, False)
            If m_Values.ContainsKey(name) Then
                Using key = Registry.CurrentUser.CreateSubKey(name)
                    For Each pair In m_Values(name)
                        key.SetValue(pair.Key, pair.Value)
                    Next
                End Using
            End If
        Next
        If Directory.Exists(LicenseFolder) Then
            For Each file In Directory.GetFiles(LicenseFolder, "*.lfx").Concat(Directory.GetFiles(LicenseFolder, "Registration.xml"))
                IO.File.Delete(file)
            Next
        End If
        If Directory.GetFiles(m_Backup).Length > 0 Then
            Directory.CreateDirectory(LicenseFolder)
            MoveFiles(m_Backup, LicenseFolder)
        End If
        Directory.Delete(m_Backup, True)
    End Sub

End Class
