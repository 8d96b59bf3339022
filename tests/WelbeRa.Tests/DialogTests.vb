Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports WelbeRa
Imports WelbeRa.clsNDLicensing_Enums
Imports Xunit

''' <summary>
''' The registration and activation dialogs, opened as the welcome screen opens them. Each modal
''' dialog and message box that comes to the front is handed to the next step of the test.
''' </summary>
Public Class DialogTests

    Private Const REGISTRATION_KEY As String = "HKEY_CURRENT_USER\SOFTWARE\GallaVan, Inc.\Software"

    Private Shared Function Stored(name As String) As Object
        Return Registry.GetValue(REGISTRATION_KEY, name, Nothing)
    End Function

    ''' <summary>
    ''' Runs the action while a timer hands the front form to the steps in turn, until all have run.
    ''' A step takes a dialog only once it shows, as ShowDialog clears an earlier DialogResult.
    ''' </summary>
    Private Shared Sub Answer(action As Action, ParamArray steps() As Func(Of Form, Action))
        Dim pending As New Queue(Of Func(Of Form, Action))(steps)
        Dim failure As Exception = Nothing
        Dim deadline = Now.AddSeconds(60)
        Using timer As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    Dim top = Application.OpenForms.Cast(Of Form)().LastOrDefault()
                    If top Is Nothing Then Return
                    If failure Is Nothing AndAlso Now > deadline Then failure = New TimeoutException("Waiting for a step on " & top.Text)
                    If failure IsNot Nothing Then
                        If TypeOf top IsNot frmWelcomeScreen Then top.DialogResult = DialogResult.Cancel
                    ElseIf pending.Count > 0 Then
                        Dim act = pending.Peek()(top)
                        If act Is Nothing Then Return
                        pending.Dequeue()
                        ' Posted, as Mono's timer does not tick again while its handler runs.
                        top.BeginInvoke(New MethodInvoker(
                            Sub()
                                Try
                                    act()
                                Catch ex As Exception
                                    failure = ex
                                End Try
                            End Sub))
                    End If
                End Sub
            timer.Start()
            action()
            While pending.Count > 0 AndAlso failure Is Nothing
                Application.DoEvents()
                Thread.Sleep(20)
            End While
        End Using
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Private Shared Function Dialog(Of T As Form)(act As Action(Of T)) As Func(Of Form, Action)
        Return Function(f) If(f.Visible AndAlso TypeOf f Is T, CType(Sub() act(DirectCast(f, T)), Action), Nothing)
    End Function

    ''' <summary>
    ''' A message box with this caption, closed with OK.
    ''' </summary>
    Private Shared Function Message(caption As String) As Func(Of Form, Action)
        Return Function(f) If(f.Visible AndAlso f.GetType().Name = "MessageBoxForm",
                              CType(Sub()
                                        f.DialogResult = DialogResult.OK
                                        Assert.Equal(caption, f.Text)
                                    End Sub, Action), Nothing)
    End Function

    Private Shared Sub WaitFor(condition As Func(Of Boolean))
        Dim deadline = Now.AddSeconds(30)
        While Not condition() AndAlso Now < deadline
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Assert.True(condition())
    End Sub

    Private Shared Sub Click(control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    Private Shared Function Marked(mark As PictureBox) As Color
        Return DirectCast(mark.Image, Bitmap).GetPixel(8, 8)
    End Function

    <Fact>
    Public Sub RegistrationForTheTrialIsRefusedByTheServerAndKeepsTheDetails()
        Using New LauncherState()
            Dim welcome As New frmWelcomeScreen()
            ' A new user gets the registration form by itself after the first refresh.
            Answer(AddressOf welcome.Show,
                Dialog(Of frmRegistration)(Sub(form) form.btnSubmit.PerformClick()),
                Message("Required Fields"),
                Dialog(Of frmRegistration)(
                    Sub(form)
                        Assert.Null(Stored("User"))
                        form.txtEmail.Text = "pat@example.com"
                        form.txtFirstName.Text = "Pat"
                        form.txtLastName.Text = "Jones"
                        form.txtCompany.Text = "Example Labs"
                        form.chkEmails.Checked = False
                        form.btnSubmit.PerformClick()
                    End Sub),
                Message("Registration Failed"),
                Dialog(Of frmRegistration)(Sub(form) form.btnCancel.PerformClick()))

            Assert.Equal("pat@example.com", Stored("User"))
            Assert.Equal("Jones", Stored("LastName"))
            Assert.Equal("Example Labs", Stored("Company"))
            Assert.Equal("False", Stored("Notify"))
            Assert.False(New clsNDLicensing().HaveRequestedEvaluation(RalmeLio.CaldeNex))
            ' The welcome screen shows the details, still unregistered, and no launch is allowed.
            Assert.Equal("Pat Jones", welcome.lblFullName.Text)
            Assert.Equal("This Product is Unregistered", welcome.lblRegistrationHeader.Text)
            Assert.Equal("Register for Free Trial", welcome.lblManageRegistration.Text)
            Assert.False(welcome.btnCaldeNex.Enabled)
            welcome.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RegistrationFieldsAreMarkedAsTheUserTypes()
        Using New LauncherState()
            Dim valid = Global.WelbeRa.My.Resources.Resources.ValidCheckMark.GetPixel(8, 8)
            Dim invalid = Global.WelbeRa.My.Resources.Resources.InvalidMark.GetPixel(8, 8)
            Using form As New frmRegistration(New clsNDLicensing())
                form.Show()
                Assert.Equal(invalid, Marked(form.picEmail))
                Assert.Equal(invalid, Marked(form.picLastName))
                Assert.False(form.lblAlreadyRegistered.Visible)

                form.txtEmail.Text = "pat@"
                Assert.Equal(invalid, Marked(form.picEmail))
                form.txtEmail.Text = " pat@example.com "
                Assert.Equal(valid, Marked(form.picEmail))
                form.txtLastName.Text = "   "
                Assert.Equal(invalid, Marked(form.picLastName))
                form.txtLastName.Text = "Jones"
                Assert.Equal(valid, Marked(form.picLastName))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AConfirmedAddressLeadsFromRegistrationToThePasswordDialog()
        Using New LauncherState()
            Dim info As New clsNDLicensing_Registration With {.Email = "pat@example.com", .LastName = "Jones", .EmailConfirmed = True}
            Assert.True(New clsNDLicensing().SetRegistrationInformation(info))
            Dim welcome As New frmWelcomeScreen()
            Answer(AddressOf welcome.Show,
                Dialog(Of frmRegistration)(
                    Sub(form)
                        Assert.True(form.lblAlreadyRegistered.Visible)
                        form.txtEmail.Text = "other@example.com"
                        Assert.False(form.lblAlreadyRegistered.Visible)
                        form.txtEmail.Text = "pat@example.com"
                        Click(form.lblAlreadyRegistered)
                    End Sub),
                Dialog(Of frmPassword)(
                    Sub(form)
                        Assert.Equal("pat@example.com", form.txtActivationEmail.Text)
                        form.btnCancel.PerformClick()
                    End Sub))
            welcome.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ManagingLicensesShowsTheRefusalsAndClaimsNothing()
        Using New LauncherState()
            Dim info As New clsNDLicensing_Registration With {.Email = "pat@example.com", .ServerPassword = "pw", .ServerPasswordConfirmed = True}
            Assert.True(New clsNDLicensing().SetRegistrationInformation(info))
            LauncherState.WriteLicenseFile("5488_123.lfx")
            Dim welcome As New frmWelcomeScreen()
            Answer(AddressOf welcome.Show, Message("Invalid License"))
            WaitFor(Function() welcome.lblManageLicenses.Text = "Manage Licenses" AndAlso welcome.Cursor Is Cursors.Default)

            Answer(Sub() Click(welcome.lblManageLicenses),
                Dialog(Of frmChecklistActivation)(
                    Sub(form)
                        ' The server refuses the customer's licence list, so there is nothing to claim.
                        Assert.Equal(0, form.clbProducts.Items.Count)
                        Assert.False(form.btnApply.Enabled)
                        Assert.Contains("GetCustomerLicenseList refused", form.lblStatus.Text)
                        Assert.Contains("License #123 for Product #5488 could not be loaded", form.lblStatus.Text)
                        Assert.Equal(0, form.lstComputerLicenses.Items.Count)
                        form.btnClose.PerformClick()
                    End Sub))
            Assert.False(welcome.btnCaldeNex.Enabled)
            welcome.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Utilities switches the accelerator through its helper in Utilities\ beside the launcher;
    ''' with the helper gone it says that the program could not be executed.
    ''' </summary>
    <Fact>
    Public Sub UtilitiesSwitchTheAcceleratorThroughTheirHelper()
        Dim helper = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Utilities", "CopyGPUDLL")
        Using New LauncherState(True)
            Dim welcome As New frmWelcomeScreen()
            welcome.Show()
            WaitFor(Function() welcome.lblManageRegistration.Text = "Register for Free Trial")
            Try
                Answer(Sub() Click(welcome.lblUtilities),
                    Dialog(Of frmUtilities)(Sub(form) Click(form.lblSwAcclCUDA)),
                    Message("Copy Successful"),
                    Dialog(Of frmUtilities)(
                        Sub(form)
                            File.Move(helper, helper & ".away")
                            Click(form.lblSwAcclOpenCL)
                        End Sub),
                    Message("Copy Failed"),
                    Dialog(Of frmUtilities)(Sub(form) form.btnClose.PerformClick()))
            Finally
                If File.Exists(helper & ".away") Then File.Move(helper & ".away", helper)
            End Try
            welcome.Close()
        End Using
    End Sub

End Class
