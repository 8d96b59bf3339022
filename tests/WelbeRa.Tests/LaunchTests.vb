Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports WelbeRa
Imports Xunit

Public Class LaunchTests

    ''' <summary>The processes that this test process has started, by id, with their command lines.</summary>
    Private Shared Function Children() As Dictionary(Of Integer, String)
        Dim result As New Dictionary(Of Integer, String)
        Dim self = Process.GetCurrentProcess().Id.ToString()
        For Each folder In Directory.GetDirectories("/proc")
            Dim id As Integer
            Try
                If Integer.TryParse(Path.GetFileName(folder), id) AndAlso File.ReadAllText(Path.Combine(folder, "stat")).Split(")"c).Last().Split(" "c)(2) = self Then
                    result(id) = File.ReadAllText(Path.Combine(folder, "cmdline")).Replace(ChrW(0), " ").Replace("\", "/")
                End If
            Catch ex As IOException
                ' Ended meanwhile.
            End Try
        Next
        Return result
    End Function

    ''' <summary>Waits for a new child process whose command line holds the given path.</summary>
    Private Shared Function Child(before As IEnumerable(Of Integer), program As String) As Integer
        Dim started As KeyValuePair(Of Integer, String) = Nothing
        Dim deadline = Now.AddSeconds(10)
        While started.Key = 0 AndAlso Now < deadline
            started = Children().FirstOrDefault(Function(c) Not before.Contains(c.Key) AndAlso c.Value.Contains(program))
        End While
        Assert.NotEqual(0, started.Key)
        Return started.Key
    End Function

    Private Shared Sub EndChild(id As Integer)
        Try
            Process.GetProcessById(id).Kill()
        Catch ex As SystemException
            ' It has already ended, as the Excel host does once it has listed the add-in.
        End Try
    End Sub

    ''' <summary>The launcher as a new user starts it, after its first refresh.</summary>
    Private Shared Function Started() As frmWelcomeScreen
        Dim form As New frmWelcomeScreen()
        form.Show()
        Dim deadline = Now.AddSeconds(20)
        While form.lblManageRegistration.Text <> "Register for Free Trial" AndAlso Now < deadline
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Return form
    End Function

    Private Shared Sub Click(form As frmWelcomeScreen, button As String)
        GetType(frmWelcomeScreen).GetMethod(button & "_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' With no licence the refresh leaves the tile disabled; behind that check its handler is called
    ''' directly. It starts its program from the launcher's folder and closes the launcher.
    ''' </summary>
    <Theory>
    <InlineData("btnNS4XL", "/Excel/NSForExcel.exe")>
    <InlineData("btnCaldeNex", "/CaldeNex.exe")>
    <InlineData("btnNeuralExpert", "/Wizards/NeuralExpert/NeuralExpert.exe")>
    <InlineData("btnNeuralBuilder", "/Wizards/NeuralBuilder/NeuralBuilder.exe")>
    Public Sub LaunchTileStartsItsProgramAndClosesTheLauncher(tile As String, program As String)
        Using New LauncherState(True)
            Dim form = Started()
            Assert.False(CType(GetType(frmWelcomeScreen).GetProperty(tile, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), Button).Enabled)
            Dim before = Children().Keys

            Click(form, tile)

            Assert.True(form.IsDisposed)
            Dim id = Child(before, "/net48" & program)
            ' The program runs from its own folder: the host stand-in, which needs the library
            ' beside it, is still up a moment later.
            If tile = "btnCaldeNex" Then
                Thread.Sleep(1500)
                Assert.False(Process.GetProcessById(id).HasExited)
            End If
            EndChild(id)
        End Using
    End Sub

    ''' <summary>
    ''' Infinity is not gated. With its program path in the settings it starts that program (any
    ''' installed program serves here) and closes; without, it opens the product page and stays.
    ''' </summary>
    <Fact>
    Public Sub InfinityStartsTheProgramOfItsSettingElseOpensTheProductPage()
        Dim program = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Wizards", "NeuralExpert", "NeuralExpert.exe")
        Using New LauncherState(True)
            SaveSetting("NSInfinity", "Settings", "Application Path", program)
            Try
                Dim form = Started()
                Assert.Equal("Launch" & vbNewLine & "CaldeNex" & vbNewLine & "Infinity", form.btnInfinity.Text)
                Dim before = Children().Keys
                Click(form, "btnInfinity")
                Assert.True(form.IsDisposed)
                EndChild(Child(before, program))
            Finally
                DeleteSetting("NSInfinity")
            End Try

            StartBrowserLog()
            Dim page = Started()
            Assert.Equal("Learn About" & vbNewLine & "CaldeNex" & vbNewLine & "Infinity", page.btnInfinity.Text)
            Click(page, "btnInfinity")
            Assert.Equal({frmWelcomeScreen.URL_NSINFINITY}, OpenedAddresses())
            Assert.False(page.IsDisposed)
            page.Close()
        End Using
    End Sub

    ''' <summary>Help, Online Tutorials and Technical Support open their pages in the browser.</summary>
    <Fact>
    Public Sub TechnicalSupportOpensItsPageInTheBrowser()
        Using New LauncherState(True)
            StartBrowserLog()
            Dim form = Started()
            Click(form, "lblTechSupport")
            Assert.Equal({frmWelcomeScreen.URL_SUPPORT}, OpenedAddresses())
            form.Close()
        End Using
    End Sub

End Class
