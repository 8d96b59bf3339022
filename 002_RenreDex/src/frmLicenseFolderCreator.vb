Imports System.IO
Imports System.Security.Principal

Public Class frmLicenseFolderCreator


    Private Sub frmLicenseFolderCreator_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'This form is loaded as part of the application launch, it will ensure that the license folder exists and uses proper permissions before exiting.

        Dim licensePath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        licensePath = Path.Combine(licensePath, "GallaVan")
        licensePath = Path.Combine(licensePath, "Licenses")
        ' This replaces the designer's placeholder text with the real path, so a failure message
        ' shows the actual folder.
        lblLicensePathFolder.Text = licensePath


        ' Closing the form on success ends the application because it is the main form. On failure
        ' the form stays open until OK is pressed.
        If FileSystem_FolderExists(licensePath, True) Then


            'Attempt to grant permissions while hiding the UI.
            If FileSystem_GrantPermissions(licensePath) Then
                'Close the hidden app.
                Me.Close()
            Else
                'Show a failure message.
                lblErrorStatus.Text = "could not be set with proper permissions, please contact technical support."
                lblErrorStatus.Visible = True
                lblLicensePathFolder.Visible = True
                lblRequirementText.Visible = True
                OKButton.Visible = True

            End If
        Else
            'Show a failure message.
            lblErrorStatus.Text = "could not be created, please contact technical support."
            lblErrorStatus.Visible = True
            lblLicensePathFolder.Visible = True
            lblRequirementText.Visible = True
            OKButton.Visible = True
        End If
    End Sub

#Region "File System Functions"

    Function FileSystem_EveryoneGroup() As String
        'This function wraps this unique security ID: S-1-1-0, which represents the "Everyone" group. Returns a string with this account, such as "Everyone"
        'The function fallback in case of an error returns "Everyone".

        Try
            ' Translating the SID gives the group's name as Windows knows it locally, so the
            ' icacls grant still matches on systems where "Everyone" is named differently.
            Return New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing).Translate(GetType(NTAccount)).ToString
        Catch ex As Exception
            'Case of an error or situation in which there is no everyone group such as Windows Server workgroup
            Return ("Everyone")
        End Try

    End Function


    Function FileSystem_ExecuteCommand(ByVal fileName As String, ByVal arguments As String, Optional ByRef errorMessage As String = "", Optional ByVal runAsAdministrator As Boolean = False, Optional checkNonZeroExitCode As Boolean = False) As Boolean
        'The FileSystem_ExecuteCommand method attempts to run an application as designated by the fileName (usually currently a .exe file) and arguments.
        'The method optionally runs the program using administrative privileges in UAC-enabled systems and optionally catches a non-zero exit code after the program completes.
        'Ultimately the function returns a boolean value of True on success and False if there was a failure or error condition.
        'Recommended use to gain administrative permissions is when external Windows executables are trying to alter the Windows security model on Windows 7 and above systems.

        Dim exitCode As Integer
        Dim result As Boolean = True
        ' The ByRef message is reset first, so a caller's old text never survives a successful
        ' run.
        errorMessage = ""

        Try
            Dim startInfo As New System.Diagnostics.ProcessStartInfo()
            startInfo.FileName = fileName
            If runAsAdministrator Then
                ' The "runas" verb only works through the shell, so UseShellExecute must stay True
                ' on this branch.
                startInfo.Verb = "runas"
                'Otherwise the privilege escalation will fail.
                startInfo.UseShellExecute = True
                startInfo.CreateNoWindow = False
                startInfo.WindowStyle = ProcessWindowStyle.Hidden
            Else
                startInfo.UseShellExecute = False
                startInfo.CreateNoWindow = True
            End If
            startInfo.Arguments = arguments
            Dim proc As System.Diagnostics.Process = Process.Start(startInfo)
            proc.WaitForExit()
            ' After WaitForExit HasExited is True, so -1 remains only if the process never ran to
            ' an exit code.
            exitCode = -1
            If proc.HasExited Then
                exitCode = proc.ExitCode
            End If
            proc.Dispose()
            If checkNonZeroExitCode AndAlso exitCode <> 0 Then
                result = False
                errorMessage = "Failed executing " & fileName & " " & arguments & ": RC=" & exitCode
            End If
        Catch ex As Exception
            result = False
            errorMessage = "Exception executing " & fileName & " " & arguments & ": " & ex.Message
        End Try
        Return result

    End Function


    Function FileSystem_FolderExists(ByVal folderPath As String, Optional ByVal createIfNotFound As Boolean = False) As Boolean
        'This function will check that a folder exists, checking for Exceptions such as the application not having "list" permissions to the requested path and its parents.
        'If the folder does not exist, it can optionally create it if the parent folder is accessible and return that value through the boolean return type, true for found and false for not found.


        Dim result As Boolean = False
        Dim errorMessage As String
        Dim parentPath As String

        ' An empty path returns False without touching the file system. This also guards the
        ' Substring call below, which would fail on length zero.
        If folderPath <> "" Then
            If folderPath.Substring(folderPath.Length - 1) = Path.DirectorySeparatorChar Then
                'Remove trailing slash if passed.
                folderPath = folderPath.Substring(0, folderPath.Length - 1)
            End If
            'From this point we always require a full path.

            errorMessage = ""
            parentPath = ""
            Try
                ' An exception here leaves result False, so the folder is then treated as missing
                ' and creation is attempted.
                result = Directory.Exists(folderPath)
            Catch ex As Exception
                errorMessage = "Exception during Directory.Exists: " & ex.Message
            End Try
            If result = False AndAlso createIfNotFound Then
                ' The parent keeps its trailing separator, which the recursive call strips:
                ' "C:\ProgramData\GallaVan\Licenses" checks "C:\ProgramData\GallaVan\". A path with no
                ' separator gives LastIndexOf -1, so the parent is "" and the recursion stops with
                ' False.
                If parentPath = "" Then parentPath = folderPath.Substring(0, folderPath.LastIndexOf(Path.DirectorySeparatorChar) + 1)
                If FileSystem_FolderExists(parentPath, True) Then
                    Try
                        Directory.CreateDirectory(folderPath)
                        result = True
                    Catch ex As Exception
                        errorMessage = "Exception during create directory: " & ex.Message
                    End Try
                Else
                    errorMessage = "Could not access parent directory."
                End If
            End If
        End If

        Return result

    End Function


    Public Function FileSystem_GrantPermissions(ByVal pathName As String, Optional ByVal group As String = "", Optional ByVal permission As String = "M", Optional ByVal forceAdministratorModeOnFail As Boolean = False) As Boolean
        'This method will grant the specified group (by default the "Everyone" group) access rights for either Read, "R"; Write, "W"; or Modifying the folder and everything inside it, "M"
        'The optional parameters have default values which are initialized below and used by the method.

        Dim result As Boolean = True
        Try


            ' No create flag here, so the folder must already exist or the result is False.
            If FileSystem_FolderExists(pathName) Then

                If group = "" Then
                    'Set the default language neutral group by using a unique security ID: S-1-1-0, which represents the "Everyone" group.
                    group = FileSystem_EveryoneGroup()
                End If

                'Attempt to set permissions in a way compatible with all versions of Windows starting with Windows XP
                result = FileSystem_ExecuteCommand("icacls", """" & pathName & """ /grant """ & group & ":(OI)(CI)" & permission & """", , False, True)
                ' The elevated retry happens only after the unelevated run fails or returns a
                ' non-zero code. It triggers a UAC prompt, and declining it makes Process.Start
                ' throw, which returns False.
                If Not result Then
                    'Try again with administrator privileges.
                    result = FileSystem_ExecuteCommand("icacls", """" & pathName & """ /grant """ & group & ":(OI)(CI)" & permission & """", , True, True)
                End If

            Else
                'The folder was not found and attempts to create the folder failed.
                result = False
            End If


        Catch ex As Exception
            result = False
        End Try
        Return result

    End Function


#End Region

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
