Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports CaldeNexHost
Imports Microsoft.Win32
Imports Xunit
Imports Wizard = CustomSolutionWizard.CustomSolutionWizard

''' <summary>
''' Runs the wizard's jobs through its form, started and clicked as the program and its user do,
''' with the host stand-in's licence answers set by each test. Message boxes and file dialogs are
''' answered by a timer, and the messages shown are kept.
''' </summary>
Public Class WizardJobsTests
    Implements IDisposable

    Private ReadOnly messages As New List(Of String)
    Private ReadOnly answers As New Queue(Of DialogResult)
    Private ReadOnly timer As New Timer With {.Interval = 50}
    Private ReadOnly project As String = NewFolder()
    Private fileToOpen As String
    Private host As Process

    Public Sub New()
        ' The setup of .ci/run and the README: the Visual Studio 14 keys pointing at the Visual C++
        ' stand-in, and the system folder that getSystemPath falls back on.
        Run("sh", """" & Stubs("VisualCpp/setup-registry.sh") & """").WaitForExit()
        Environment.SetEnvironmentVariable("SystemRoot", "/usr/bin")
        ' The host's state file (its active breadboard) stays with this test and its host process.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", NewFolder())
        Licence(False, True, 0)
        Registry.CurrentUser.CreateSubKey("Software\GallaVan\UserOptions").SetValue("CSWProjectPath", project)
        AddHandler timer.Tick, AddressOf AnswerDialogs
        timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Dispose()
        Next
        If host IsNot Nothing AndAlso Not host.HasExited Then host.Kill()
        ' The process's breadboard goes with the test.
        Call New HostApplication().closeBreadboard()
        Licence(True, False, 0)
    End Sub

    Private Shared Sub Licence(evaluation As Boolean, learning As Boolean, level As Short)
        HostApplication.CustomSolutionEvaluationModeAnswer = evaluation
        HostApplication.CustomSolutionLearningModeAnswer = learning
        HostApplication.CustomSolutionLevelAnswer = level
    End Sub

    Private Shared Function Stubs(name As String) As String
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not Directory.Exists(Path.Combine(dir.FullName, "stubs"))
            dir = dir.Parent
        End While
        Return Path.Combine(dir.FullName, "stubs", name)
    End Function

    Private Shared Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "csw-jobs-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Private Shared Function Run(fileName As String, arguments As String) As Process
        Return Process.Start(New ProcessStartInfo(fileName, arguments) With {.UseShellExecute = False})
    End Function

    Private Shared Function Sample(name As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Samples", name & ".nsb")
    End Function

    ''' <summary>A copy of the learning sample with its text changed.</summary>
    Private Shared Function Altered(change As Func(Of String, String)) As String
        Dim fileName As String = Path.Combine(NewFolder(), "Variant.nsb")
        File.WriteAllText(fileName, change(File.ReadAllText(Sample("Learning"))))
        Return fileName
    End Function

    Private Shared Function Find(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Sub Click(form As Form, name As String)
        Find(Of Button)(form, name).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Starts the wizard as its start does, and activates it as a window manager would.</summary>
    Private Shared Function Start() As Wizard
        Dim form As New Wizard()
        form.Show()
        GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {EventArgs.Empty})
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>Breadboard tab with a file chosen through Browse, then Next.</summary>
    Private Function OpenAndNext(form As Wizard, breadboard As String) As Boolean
        Find(Of RadioButton)(form, "OpenExistingBreadboardRadio").Checked = True
        fileToOpen = breadboard
        Click(form, "ChooseBreadboardFileButton")
        Click(form, "NextButton")
        Return Find(Of TabControl)(form, "TabControl").SelectedTab.Name = "ProjectTabPage"
    End Function

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
            Dim controls As New List(Of Control)
            Dim pending As New Stack(Of Control)({dialog})
            While pending.Count > 0
                Dim c As Control = pending.Pop()
                controls.Add(c)
                For Each child As Control In c.Controls
                    pending.Push(child)
                Next
            End While
            Dim button = Function(text As String) controls.OfType(Of Button)().First(Function(b) b.Text = text)
            If dialog.GetType().Name = "MessageBoxForm" Then
                messages.Add(CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)))
                dialog.DialogResult = If(answers.Count > 0, answers.Dequeue(), DialogResult.OK)
            ElseIf dialog.Text = "Open" Then
                controls.First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso DirectCast(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = fileToOpen
                button("Open").PerformClick()
            Else
                ' The folder dialog: the user's own folder.
                Dim tree As TreeView = controls.OfType(Of TreeView)().First()
                tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Personal")
                button("OK").PerformClick()
            End If
        Next
    End Sub

    <Fact>
    Public Sub LicenceGate_InEvaluationModeTheWizardShowsItsMessageAndCloses()
        Licence(True, True, 9)
        Dim form As Wizard = Start()
        Assert.Equal({"The Custom Solution Wizard is disabled in Evaluation mode"}, messages)
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub BreadboardTab_UsesTheActiveBreadboardOfTheRunningHost()
        ' Started through a shell as a user starts it, and looked up only once it has gone on as
        ' CaldeNex: Mono keeps the name that a process had when this process first saw it.
        Dim starter As Process = Process.Start(New ProcessStartInfo("sh", "-c ""mono '" & Stubs("CaldeNex/bin/Debug/net48/CaldeNex.exe") & "' '" & Sample("Learning") & "' >/dev/null 2>&1 & echo $!""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim hostId As Integer = CInt(starter.StandardOutput.ReadLine())
        Dim deadline As Date = Now.AddSeconds(60)
        While Not File.Exists(HostApplication.StateFile) AndAlso Now < deadline
            Threading.Thread.Sleep(200)
        End While
        host = Process.GetProcessById(hostId)
        Dim form As Wizard = Start()
        Assert.True(Find(Of RadioButton)(form, "UseActiveBreadboardRadio").Checked)
        Assert.False(Find(Of Button)(form, "ChooseBreadboardFileButton").Enabled)
        Click(form, "NextButton")
        Assert.Equal("ProjectTabPage", Find(Of TabControl)(form, "TabControl").SelectedTab.Name)
        Assert.Equal("Learning.", form.BBName)
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub BreadboardTab_OpensAnExistingBreadboardChosenWithBrowse()
        Dim form As Wizard = Start()
        Assert.True(OpenAndNext(form, Sample("Recall")))
        Assert.Equal("Recall.", form.BBName)
        Assert.Equal(Sample("Recall"), form.BBPathName)
        ' Back returns to the breadboard tab, whose Enter sets it up again.
        Click(form, "BackButton")
        Assert.Equal("BreadboardTabPage", Find(Of TabControl)(form, "TabControl").SelectedTab.Name)
        Assert.False(Find(Of Button)(form, "FinishButton").Enabled)
    End Sub

    <Fact>
    Public Sub BreadboardTab_AnAdjustableDllNeedsAPasswordOfSixCharacters()
        Licence(False, True, 8)
        Dim form As Wizard = Start()
        Dim check As CheckBox = Find(Of CheckBox)(form, "NDModeCheck")
        Dim password As TextBox = Find(Of TextBox)(form, "PasswordTextBox")
        Assert.True(check.Visible)
        Assert.False(password.Enabled)
        check.Checked = True
        Assert.True(password.Enabled)
        password.Text = "abc12"
        Assert.False(OpenAndNext(form, Sample("Learning")))
        Assert.Equal({"You must enter a password with a minimum length of 6 characters in order to create an adjustable DLL."}, messages)
        password.Text = "abc123"
        Click(form, "NextButton")
        Assert.Equal("ProjectTabPage", Find(Of TabControl)(form, "TabControl").SelectedTab.Name)
        Assert.Equal("abc123", form.g_Password)
    End Sub

    <Fact>
    Public Sub Next_ChecksTheBreadboard()
        ' Without outputAxon the wizard stays on the breadboard tab without a message.
        Assert.False(OpenAndNext(Start(), Altered(Function(t) t.Replace("outputAxon", "lastAxon"))))
        Assert.Empty(messages)
        ' Two controls: the first one found is the breadboard's control.
        Dim form As Wizard = Start()
        Assert.True(OpenAndNext(form, Altered(Function(t) t & vbLf & "[control2]" & vbLf & "kind = StaticControl Control Engine" & vbLf)))
        Assert.Equal("control", form.ControlName)
        ' Two criteria.
        Assert.False(OpenAndNext(Start(), Altered(Function(t) t & vbLf & "[criterion2]" & vbLf & "kind = L2Criterion Criterion Axon Soma Engine" & vbLf)))
        Assert.Equal({"Invalid CaldeNex breadboard.  The Custom Solution Wizard requires that a breadboard chosen for DLL generation contain at most one Error Criteria component.  Please remove all or all but one of the Error Criteria components from the current breadboard or choose another breadboard."}, messages)
    End Sub

    <Fact>
    Public Sub ProjectTab_FindsTheToolsAndKeepsTheChosenFolder()
        Dim form As Wizard = Start()
        Assert.True(OpenAndNext(form, Sample("Learning")))
        Assert.Equal("Visual C++ 14 (VS 2015)", Find(Of RadioButton)(form, "VisualCPPRadio").Text)
        Assert.Equal(project, Find(Of Label)(form, "ProjectDirectoryLabel").Text)
        Assert.True(Find(Of Button)(form, "FinishButton").Enabled)
        Dim launch As CheckBox = Find(Of CheckBox)(form, "LaunchProjectCheck")
        Find(Of RadioButton)(form, "VisualCPPRadio").Checked = True
        Assert.True(launch.Enabled And launch.Checked)
        Find(Of RadioButton)(form, "NoneProjectTypeRadio").Checked = True
        Assert.False(launch.Enabled Or launch.Checked)
        ' The folder chosen in the folder dialog becomes the project folder of the next start.
        Dim chosen As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        Click(form, "ProjectDirectoryButton")
        Assert.Equal(chosen, Find(Of Label)(form, "ProjectDirectoryLabel").Text)
        form.Close()
        Assert.Equal(chosen, Find(Of Label)(Start(), "ProjectDirectoryLabel").Text)
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Finish_BuildsTheDll(leaveSourceCode As Boolean)
        Dim form As Wizard = Start()
        ' What the argument word LeaveSourceCode sets at the start in learning mode.
        form.g_LeaveSourceCode = leaveSourceCode
        Assert.True(OpenAndNext(form, Sample("Learning")))
        Click(form, "FinishButton")
        Assert.Equal("DLL creation succeeded!", Find(Of Label)(form, "StatusText").Text)
        Assert.Equal("Close", Find(Of Button)(form, "FinishButton").Text)
        Assert.Contains("learn.cpp", File.ReadAllText(Path.Combine(project, "Learning.dll")))
        Assert.True(File.Exists(Path.Combine(project, "Learning.nsw")))
        For Each source As String In {"Learning.cpp", "recall.cpp", "recall.h", "learn.cpp", "learn.h"}
            Assert.Equal(leaveSourceCode, File.Exists(Path.Combine(project, source)))
        Next
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub Finish_WithoutVisualCppReportsIt()
        ' The wizard reads the Wow6432Node key first: there it finds no Visual C++ folder.
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Wow6432Node\Microsoft\VisualStudio\14.0\Setup\VC")
        Try
            key.SetValue("ProductDir", "")
            Dim form As Wizard = Start()
            Assert.True(OpenAndNext(form, Sample("Recall")))
            Click(form, "FinishButton")
            Assert.Equal("Error compiling DLL -- Visual C++ not found.", Find(Of Label)(form, "StatusText").Text)
            Assert.False(File.Exists(Path.Combine(project, "Recall.dll")))
        Finally
            key.Close()
            Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Wow6432Node\Microsoft\VisualStudio\14.0\Setup\VC")
        End Try
    End Sub

    <Fact>
    Public Sub MakeDLL_StopsWhenACodeGenFileIsMissing()
        Dim form As Wizard = Start()
        Assert.True(OpenAndNext(form, Sample("Recall")))
        Dim header As String = Path.Combine(form.NSApp.pathFromNS("CodeGen"), "msvc140.h")
        File.Move(header, header & ".away")
        Try
            Click(form, "FinishButton")
        Finally
            File.Move(header & ".away", header)
        End Try
        Assert.StartsWith("The msvc140.lib and msvc140.h files could not be found in the directory: ", messages.Single())
        Assert.Equal("DLL creation failed!", Find(Of Label)(form, "StatusText").Text)
    End Sub

    <Fact>
    Public Sub CancelClosesAndHelpLeavesTheWizardOpen()
        Dim form As Wizard = Start()
        Assert.True(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CustomSolutionWizard.chm")))
        Click(form, "HelpButton")
        Assert.False(form.IsDisposed)
        Click(form, "CancelButton")
        Assert.True(form.IsDisposed)
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub ArgumentWords_DemoModeClosesAtOnce_NDModeNeedsLearningMode()
        ' The stand-in's own licence answers hold in a new process: learning mode is off.
        Dim exe As String = """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CustomSolutionWizard.exe") & """"
        Dim demo As Process = Run("mono", exe & " DemoMode")
        Dim nd As Process = Run("mono", exe & " NDMode")
        Try
            Assert.True(demo.WaitForExit(60000))
            ' NDMode stays behind its "Unauthorized" message.
            Assert.False(nd.WaitForExit(5000))
        Finally
            If Not nd.HasExited Then nd.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub CheckDataFlows_FailsForAnAxonThatCannotFire()
        Dim form As Wizard = Start()
        form.NSBB = form.NSApp.openBreadboard(Altered(Function(t) t.Replace("[hiddenAxon]", "[hiddenAxon]" & vbLf & "fireNext = FALSE")))
        Assert.False(form.CheckDataFlows())
        form.NSBB = form.NSApp.openBreadboard(Sample("Learning"))
        Assert.True(form.CheckDataFlows())
    End Sub

    <Fact>
    Public Sub CheckBB_ComponentRules()
        Dim form As Wizard = Start()
        form.NSBB = form.NSApp.openBreadboard(Altered(Function(t) t.Replace("StaticControl", "Static")))
        Assert.False(form.CheckBB())
        Assert.StartsWith("Invalid CaldeNex breadboard.  The Custom Solution Wizard requires that a breadboard chosen for DLL generation contain a Control component.", messages.Last())
        ' Iterative prediction on a dynamic control: declining stops, accepting turns it off.
        Dim dynamic As String = Altered(Function(t) t.Replace("StaticControl Control", "DynamicControl StaticControl Control").Replace("epochs = 1000", "epochs = 1000" & vbLf & "enableIP = TRUE"))
        form.NSBB = form.NSApp.openBreadboard(dynamic)
        form.ControlName = "control"
        answers.Enqueue(DialogResult.No)
        Assert.False(form.CheckBB())
        answers.Enqueue(DialogResult.Yes)
        Assert.True(form.CheckBB())
        Assert.False(CBool(form.NSBB.send("control.enableIP()")))
        Assert.Equal("Variant.", form.BBName)
    End Sub

End Class
