''' <summary>
''' A utilities dialog that runs maintenance actions on request: registering a COM library at two
''' system locations, launching helper programs that switch the GPU provider or the library bit
''' level, and clearing stored registration data. The licensing object handed to the constructor is
''' the state shared across handlers, and both load and the clear-registration click check it for
''' Nothing and for existing registration before acting. Helper programs are found relative to the
''' application's local path, and each click handler passes a fixed argument to a function that runs
''' the program and reports the outcome in a message box. Options whose prerequisites are missing
''' are hidden at load.
''' </summary>
Friend Class frmUtilities : Inherits frmNDDropShadowForm
    ''' <summary>
    ''' May be Nothing; every use below checks for that before calling into it.
    ''' </summary>
    Private m_Licensing As clsNDLicensing
    Private m_RegistrationInformation As clsNDLicensing_Registration

    ''' <summary>
    ''' Relative to the application's local folder and joined to it with
    ''' FileSystem_PathNameOfFileInFolder before being run or checked.
    ''' </summary>
    Private Const PROGRAM_COPYGPU As String = "Utilities\CopyGPUDLL"
    Private Const PROGRAM_COPYBITLEVEL As String = "Utilities\Copy32-64CSWFiles.exe"
    Private Const PROGRAM_BITLEVEL_SOURCE As String = "Utilities\"
    Private Const PROGRAM_BITLEVEL_CODEGEN As String = "CodeGen"

    ''' <summary>
    ''' Written with drive C:; the register handler swaps in the SystemDrive value before use. The
    ''' second path is the folder where 64-bit Windows keeps 32-bit binaries.
    ''' </summary>
    Private Const LIBRARY_PATH_NATIVEBITDEPTH As String = "C:\Windows\System32\CaldeNexOL7.dll"
    Private Const LIBRARY_PATH_32BITON64BIT As String = "C:\Windows\SysWow64\CaldeNexOL7.dll"

    ''' <summary>
    ''' The licensing reference is kept, so clearing registration here acts on the caller's object.
    ''' </summary>
    Public Sub New(ByRef licensing As clsNDLicensing)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_Licensing = licensing
    End Sub

    Private Sub frmUtilities_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Check if bit mode copy file exists, if not, disable bit level options
        If modNDFileSystem.FileSystem_FileExists(modNDFileSystem.FileSystem_PathNameOfFileInFolder(modNDFileSystem.FileSystem_LocalPath(True), PROGRAM_COPYBITLEVEL), False, MAX_ATTEMPTS_ONEMINUTEMAX, BASEDELAY_IN_SECONDS_ONEMINUTEMAX, True) = False Then
            Me.lblSw32Lib.Visible = False
            Me.lblSw64Lib.Visible = False
        End If

        'Hide registration clear if no registration information
        If m_Licensing Is Nothing OrElse m_Licensing.HaveRegistrationInformation(True) = False Then
            Me.lblClearRegistration.Visible = False
        End If
    End Sub

    Private Sub frmUtilities_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnClose_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.MouseEnter
        Me.Cursor = Cursors.Hand
        btnClose.ForeColor = Color.DarkRed
        Me.lblCloseTxt.Visible = True
    End Sub
    ''' <summary>
    ''' Restores exactly what MouseEnter changed; the two handlers must be kept in step.
    ''' </summary>
    Private Sub btnClose_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.MouseLeave
        Me.Cursor = Cursors.Default
        btnClose.ForeColor = SystemColors.ControlDark
        Me.lblCloseTxt.Visible = False
    End Sub

    Private Sub lblClearRegistration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClearRegistration.Click
        ' Registration is checked again because it may have changed since load.
        If m_Licensing IsNot Nothing AndAlso m_Licensing.HaveRegistrationInformation(True) = True Then
            'Clear confirmation
            If MsgBox("Would you like to clear your registration information?" & vbCrLf & vbCrLf & "You should only do this if your licenses are not working.", MsgBoxStyle.YesNo, "Clear Registration?") = MsgBoxResult.Yes Then
                m_Licensing.ClearEvaluation(clsNDLicensing_Enums.RalmeLio.CaldeNex, "")
                m_Licensing.ClearRegistrationFromRegistry()
                ' Hiding the label after a confirmed clear stops the user from clearing a second
                ' time.
                Me.lblClearRegistration.Visible = False
            End If
        End If
    End Sub
    Private Sub lblRegNS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRegNS.Click
        'have to register differnt object based on type of system
        Dim nativePath As String = LIBRARY_PATH_NATIVEBITDEPTH
        Dim path32On64 As String = LIBRARY_PATH_32BITON64BIT

        'Get the hard coded paths and swap with drive letter of env variable SystemDrive
        Dim systemDrive As String = Environment.GetEnvironmentVariable("SystemDrive")
        ' ToUpper makes the test case-insensitive. Only the leading "C:" of each path is replaced,
        ' e.g. "D:\Windows\System32\CaldeNexOL7.dll".
        If systemDrive.ToUpper <> "C:" Then
            nativePath = nativePath.Replace("C:", systemDrive)
            path32On64 = path32On64.Replace("C:", systemDrive)
        End If

        ' regExists records whether any DLL file was found. Both success flags start True, so a
        ' missing file is not a failure; only a found file whose registration fails sets its flag
        ' to False. Example: only the native DLL exists and registers, so regExists is True, both
        ' flags stay True, and the success message shows.
        Dim regExists As Boolean = False
        Dim nativeErr As String = ""
        Dim bit32Err As String = ""
        Dim nativeReg As Boolean = True
        Dim bit32Reg As Boolean = True


        If modNDFileSystem.FileSystem_FileExists(nativePath, False, MAX_ATTEMPTS_ONEMINUTEMAX, BASEDELAY_IN_SECONDS_ONEMINUTEMAX, True) Then
            regExists = True
            ' The native copy is registered with the last flag False and the 32-bit copy with it
            ' True.
            If modNDFileSystem.FileSystem_RegisterDLL(nativePath, nativeErr, True, False) = False Then
                nativeReg = False
                If nativeErr <> "" Then nativeErr = "Native: " & nativeErr
            End If
        End If
        ' The 32-bit copy is tried only when both it and the regsvr program from
        ' FileSystem_RegsvrPath exist; if either is missing this branch is skipped with no
        ' message.
        If modNDFileSystem.FileSystem_FileExists(path32On64, False, MAX_ATTEMPTS_ONEMINUTEMAX, BASEDELAY_IN_SECONDS_ONEMINUTEMAX, True) AndAlso modNDFileSystem.FileSystem_FileExists(modNDFileSystem.FileSystem_RegsvrPath(True), False, MAX_ATTEMPTS_ONEMINUTEMAX, BASEDELAY_IN_SECONDS_ONEMINUTEMAX, True) Then
            regExists = True
            If modNDFileSystem.FileSystem_RegisterDLL(path32On64, bit32Err, True, True) = False Then
                bit32Reg = False
                If bit32Err <> "" Then
                    bit32Err = "32-Bit: " & bit32Err
                    ' Errors are gathered in nativeErr so one message can show both, one per line,
                    ' such as "Native: ..." followed by "32-Bit: ...".
                    If nativeErr <> "" Then nativeErr &= vbCrLf
                    nativeErr &= bit32Err
                End If
            End If
        End If

        ' Not-found is tested first, then any failure, and only then success.
        If regExists = False Then
            MsgBox("CaldeNex Object Library DLLs not found in:" & vbCrLf & nativePath & vbCrLf & path32On64 & vbCrLf & vbCrLf & "Please reinstall the software or contact technical support.", MsgBoxStyle.Exclamation, "COM Object Not Found")
        ElseIf nativeReg = False OrElse bit32Reg = False Then
            MsgBox("CaldeNex Object Library registration failed." & vbCrLf & nativeErr & vbCrLf & vbCrLf & "Please reinstall the software or contact technical support.", MsgBoxStyle.Exclamation, "Error Registering COM Objects")
        Else
            MsgBox("CaldeNex Object Library registration successful.", MsgBoxStyle.Information, "Registration Successful")
        End If
    End Sub

    Private Sub lblSwAcclCUDA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSwAcclCUDA.Click
        SwitchGPUProvider("CUDA")
    End Sub

    Private Sub lblSwAcclOpenCL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSwAcclOpenCL.Click
        SwitchGPUProvider("OpenCL")
    End Sub

    Private Sub lblSw32Lib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSw32Lib.Click
        ' The text "32" or "64" is passed to the helper program as its argument and repeated in
        ' the result message.
        CopyBitLevelLibraries("32")
    End Sub

    Private Sub lblSw64Lib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSw64Lib.Click
        CopyBitLevelLibraries("64")
    End Sub

    Private Function CopyBitLevelLibraries(ByVal bitName As String) As Boolean
        Dim errOut As String = ""
        ' Success depends only on the result of FileSystem_ExecuteCommand; errOut is filled but
        ' not shown here, whereas SwitchGPUProvider includes it in its failure message.
        Dim success As Boolean = modNDFileSystem.FileSystem_ExecuteCommand(modNDFileSystem.FileSystem_PathNameOfFileInFolder(modNDFileSystem.FileSystem_LocalPath(True), PROGRAM_COPYBITLEVEL), bitName, errOut, True, False)
        If success = False Then
            MsgBox("The program to change the library bit level could not be executed.", MsgBoxStyle.Exclamation, "Copy Failed")
        Else
            MsgBox("CaldeNex support has been changed to " & bitName & ".", MsgBoxStyle.Information, "Copy Successful")
        End If
        Return success
    End Function

    Private Function SwitchGPUProvider(ByVal providerName As String) As Boolean
        Dim errOut As String = ""
        ' The provider name is passed unchanged as the helper's argument.
        Dim success As Boolean = modNDFileSystem.FileSystem_ExecuteCommand(modNDFileSystem.FileSystem_PathNameOfFileInFolder(modNDFileSystem.FileSystem_LocalPath(True), PROGRAM_COPYGPU), providerName, errOut, True, False)
        If success = False Then
            MsgBox("The program to change the support could not be executed: " & vbCrLf & vbCrLf & errOut, MsgBoxStyle.Exclamation, "Copy Failed")
        Else
            MsgBox("CaldeNex Accelerator support has been changed to " & providerName & ".", MsgBoxStyle.Information, "Copy Successful")
        End If
        Return success
    End Function
End Class
