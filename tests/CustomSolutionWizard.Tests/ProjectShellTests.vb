Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit
Imports CaldeNexHost
Imports Wizard = CustomSolutionWizard.CustomSolutionWizard

' The wizard's forms share the host stand-in's licence answers, the registry and Application.Exit.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Finish for each project type, run through the form from its first tab on a sample breadboard of
''' the host stand-in (licensed for learning by the test's own call), and the launch after it.
''' </summary>
Public Class ProjectShellTests

    Private Shared ReadOnly Root As String = FindRoot()
    Private ReadOnly messages As New List(Of String)

    Private Shared Function FindRoot() As String
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        While Not Directory.Exists(Path.Combine(folder, "stubs", "VisualCpp"))
            folder = Path.GetDirectoryName(folder.TrimEnd("/"c))
        End While
        ' The Visual Studio, Excel and MATLAB stand-ins' keys, as .ci/run writes them.
        Process.Start("sh", Path.Combine(folder, "stubs", "VisualCpp", "setup-registry.sh")).WaitForExit()
        Return folder
    End Function

    Private Shared Function Find(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Starts the wizard with the project folder saved in the user's options, opens the sample,
    ''' clicks Next, picks the project type, sets Launch and clicks Finish. Message boxes are
    ''' answered with their default button and their texts kept.
    ''' </summary>
    Private Function Finish(radio As String, sample As String, launch As Boolean, ByRef folder As String) As Wizard
        Assert.NotNull(Root)
        folder = Path.Combine(Path.GetTempPath(), "csw-shell-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        If Environ("SystemRoot") = "" Then Environment.SetEnvironmentVariable("SystemRoot", folder)
        Registry.CurrentUser.CreateSubKey("SOFTWARE\GallaVan\UserOptions").SetValue("CSWProjectPath", folder)
        HostApplication.CustomSolutionEvaluationModeAnswer = False
        HostApplication.CustomSolutionLearningModeAnswer = True
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, AddressOf AnswerMessageBoxes
        answer.Start()
        Dim form As New Wizard()
        form.Show()
        Find(Of RadioButton)(form, "OpenExistingBreadboardRadio").Checked = True
        form.BBPathName = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Samples", sample & ".nsb")
        form.BBName = sample & ".nsb"
        Find(Of Button)(form, "NextButton").PerformClick()
        Application.DoEvents()
        Find(Of RadioButton)(form, radio).Checked = True
        Find(Of CheckBox)(form, "LaunchProjectCheck").Checked = launch
        Find(Of Button)(form, "FinishButton").PerformClick()
        answer.Stop()
        Assert.Equal("DLL creation succeeded!", Find(Of Label)(form, "StatusText").Text)
        Assert.True(File.Exists(Path.Combine(folder, sample & ".dll")))
        Assert.True(File.Exists(Path.Combine(folder, sample & ".nsw")))
        Return form
    End Function

    Private Sub AnswerMessageBoxes(sender As Object, e As EventArgs)
        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
            messages.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(box)))
            box.Close()
        Next
    End Sub

    Private Shared Function Local(folder As String, fileName As String) As String
        Return Path.Combine(folder, fileName.Replace("\"c, "/"c))
    End Function

    ''' <summary>
    ''' The project each type leaves: its files, every file that its project names, and a line
    ''' that the wizard wrote into one of them ({0} is the project folder).
    ''' </summary>
    <Theory>
    <InlineData("VisualBasicRadio", "VB14Shell.sln VB14Shell.vbproj InputData.txt DesiredData.txt", "Globals.vb", "Public Const DLL_PATH_NAME As String = ""{0}\Learning.dll""")>
    <InlineData("CSharpRadio", "CSharp14Shell.sln CSharp14Shell.csproj InputData.txt DesiredData.txt", "CSharpGlobalConstants.cs", "public const string BreadboardName = ""Learning"";")>
    <InlineData("VisualCPPRadio", "VCPP14Shell.sln VCPP14Shell.vcxproj InputData.txt DesiredData.txt", "Globals.h", "#define DLL_PATH_NAME ""{0}\\Learning.dll""")>
    <InlineData("NSForMatlabRadio", "InputData.txt DesiredData.txt", "NSForMatlabShell.m", "mynet.dllPath = '{0}\Learning.dll';")>
    <InlineData("TradingSolutionsRadio", "", "Learning.dll", "network.cpp")>
    Public Sub Finish_LeavesTheProjectOfEachType(radio As String, files As String, written As String, line As String)
        Dim folder As String = Nothing
        Dim form As Wizard = Finish(radio, "Learning", False, folder)
        Assert.Empty(messages)
        Dim named As New List(Of String)(files.Split({" "c}, StringSplitOptions.RemoveEmptyEntries))
        For Each project In named.Where(Function(f) f.EndsWith("proj")).ToList()
            For Each m As Match In Regex.Matches(File.ReadAllText(Local(folder, project)), "<(?:Compile|EmbeddedResource|None|Cl\w+|ResourceCompile|Image) Include=""([^""]+)""|<HintPath>([^<]+)<")
                named.Add(m.Groups(1).Value & m.Groups(2).Value)
            Next
        Next
        For Each fileName In named
            Assert.True(File.Exists(Local(folder, fileName)), fileName & " is missing")
        Next
        Assert.Contains(String.Format(line, folder), File.ReadAllText(Local(folder, written)))
        ' TradingSolutions takes no best weights and no exemplar files.
        Assert.Equal(radio <> "TradingSolutionsRadio", File.Exists(Path.Combine(folder, "BestWeights.nsw")))
        Assert.Equal(radio <> "TradingSolutionsRadio", File.Exists(Path.Combine(folder, "InputData.txt")))
        ' Without Launch, the second Finish just closes the wizard.
        Find(Of Button)(form, "FinishButton").PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <Theory>
    <InlineData("Learning", "[Sheet Introduction] [Sheet Input] [Sheet Desired] [Module Globals]", "RECALL_ONLY_NETWORK As Boolean = False")>
    <InlineData("Recall", "[Sheet Introduction_] [Sheet Input] [Module Globals]", "RECALL_ONLY_NETWORK As Boolean = True")>
    Public Sub Excel_LeavesTheWorkbookWithItsDataAndTheGlobalsModule(sample As String, parts As String, recallOnly As String)
        Dim folder As String = Nothing
        Dim form As Wizard = Finish("ExcelRadio", sample, False, folder)
        Assert.Single(messages)
        Dim workbook As String = File.ReadAllText(Path.Combine(folder, "MSExcel16Shell.xls")).Replace(vbCr, "")
        Assert.Equal(parts, String.Join(" ", workbook.Split(ChrW(10)).Where(Function(l) l.StartsWith("["))))
        Assert.Contains("[Sheet Input]" & vbLf & "Ch1" & vbTab & "Ch2" & vbLf & "0" & vbTab & "0" & vbLf, workbook)
        Assert.Contains("Public Const DLL_NAME As String = """ & sample & ".dll""", workbook)
        Assert.Contains(recallOnly, workbook)
        For Each temporary In {"Globals.bas", "InputData.txt", "DesiredData.txt"}
            Assert.False(File.Exists(Path.Combine(folder, temporary)), temporary & " was left")
        Next
        form.Dispose()
    End Sub

    <Fact>
    Public Sub SecondFinish_WithLaunch_StartsTheHostProgramOnTheProject()
        Dim folder As String = Nothing
        Dim form As Wizard = Finish("NSForMatlabRadio", "Learning", True, folder)
        Dim log As String = Path.Combine(folder, "launch.log")
        Environment.SetEnvironmentVariable("HOST_STANDIN_LOG", log)
        Find(Of Button)(form, "FinishButton").PerformClick()
        Environment.SetEnvironmentVariable("HOST_STANDIN_LOG", Nothing)
        Dim waited As Integer = 0
        While Not File.Exists(log) AndAlso waited < 10000
            Threading.Thread.Sleep(100)
            waited += 100
        End While
        Assert.Equal("MATLAB /r cd('" & folder & "');NSForMatlabShell", File.ReadAllText(log).Trim())
    End Sub

End Class
