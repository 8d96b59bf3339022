''' <summary>
''' A dialog that registers a free trial from an email and password through the licensing object
''' given to its constructor, or, when built for reset, accepts an access code that clears
''' evaluation status. On load it fetches registration details once, fills the fields and sets
''' focus, and each text change re-evaluates which buttons are enabled or visible. The activate
''' handler tries the reset path first, then refuses if a trial is still running, and otherwise
''' submits the login details and closes. The licensing object must be set before Load, since Load
''' and every handler use it.
''' </summary>
Friend Class frmPassword


    Private m_Licensing As clsNDLicensing
    Private m_RegistrationInformation As clsNDLicensing_Registration
    ''' <summary>
    ''' In reset mode the stored password is not prefilled, forgot-password and rerequest stay off,
    ''' and Activate first tries the clear-evaluation path.
    ''' </summary>
    Private m_ForReset As Boolean

    Public Sub New(ByRef licensing As clsNDLicensing, Optional ByVal forReset As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_Licensing = licensing
        m_ForReset = forReset

    End Sub

    Private Sub frmPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Fetched once here; UpdateDisplay copies from this cached object, so later refreshes
        ' reuse these values rather than reloading them.
        m_RegistrationInformation = m_Licensing.GetRegistrationInformation(True)

        UpdateDisplay()

    End Sub

    Private Sub UpdateButtons()

        ' Activate needs both fields non-empty and an email accepted by IsValidEmailAddress; an
        ' accepted email with an empty password keeps it disabled.
        btnActivate.Enabled = (Not txtActivationEmail.Text = "") AndAlso (Not txtPassword.Text = "") AndAlso (IsValidEmailAddress(txtActivationEmail.Text))
        btnForgotPassword.Enabled = (Not txtActivationEmail.Text = "") AndAlso IsValidEmailAddress(txtActivationEmail.Text) AndAlso (Not m_ForReset)
        ' Shown only when an evaluation was requested before, and never in reset mode.
        btnRerequestTrial.Visible = (m_Licensing.HaveRequestedEvaluation(clsNDLicensing_Enums.RalmeLio.CaldeNex, "")) AndAlso (Not m_ForReset)

    End Sub

    Private Sub UpdateDisplay()

        txtActivationEmail.Text = m_RegistrationInformation.Email
        If (Not m_ForReset) Then
            txtPassword.Text = m_RegistrationInformation.ServerPassword
        End If

        ' Focus goes to the first field still needing input: the email if empty, otherwise the
        ' password.
        If txtActivationEmail.Text = "" Then
            ActiveControl = txtActivationEmail
        Else
            ActiveControl = txtPassword
        End If

        ' Called directly because assigning unchanged text raises no TextChanged, which would
        ' leave button state stale.
        UpdateButtons()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Close()

    End Sub

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click

        Dim message As String = ""

        ' A code that fails this check does not close the form; it falls through to normal
        ' activation below.
        If m_ForReset Then
            If m_Licensing.IsValidEvaluationAccessCode(txtPassword.Text, clsNDLicensing_Enums.RalmeLio.CaldeNex, "", "987654321", False, "") Then

                Dim result As MsgBoxResult = MsgBox("Clearing evaluation status." & vbCrLf & vbCrLf & "Would you like to clear user registration information, as well?", MsgBoxStyle.YesNoCancel, "Clear Registration?")

                ' Cancel clears nothing but still closes; No clears only the evaluation; Yes also
                ' removes registration from the registry.
                If result <> MsgBoxResult.Cancel Then
                    m_Licensing.ClearEvaluation(clsNDLicensing_Enums.RalmeLio.CaldeNex, "")
                    If result = MsgBoxResult.Yes Then
                        m_Licensing.ClearRegistrationFromRegistry()
                    End If
                End If

                Close()
                Exit Sub
            End If
        End If

        ' A valid code with days left, such as 5, shows this message and keeps the form open; at 0
        ' days activation proceeds.
        If m_Licensing.IsValidEvaluationAccessCode(txtPassword.Text, clsNDLicensing_Enums.RalmeLio.CaldeNex, "", "", True, "") AndAlso (m_Licensing.EvaluationDaysRemaining(clsNDLicensing_Enums.RalmeLio.CaldeNex, "") > 0) Then
            MsgBox("The free trial has already been started on this machine.", MsgBoxStyle.Information, "Free Trial Already Started")
            Exit Sub
        End If

        ' Any text left in message by the licensing call is appended to the failure dialog.
        If Not m_Licensing.SetLoginInformation(txtActivationEmail.Text, txtPassword.Text, clsNDLicensing_Enums.RalmeLio.CaldeNex, "", message) Then
            MsgBox("The licensing system could not process the free trial password." & vbCrLf & vbCrLf & message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Activation Failed")
        Else
            ' The thank-you appears only when no product activation is available; otherwise the
            ' form closes without a message.
            If Not m_Licensing.HaveProductActivationAvailable(clsNDLicensing_Enums.RalmeLio.CaldeNex, "", False, False) Then
                MsgBox("Thank you for registering your free trial." & vbCrLf & vbCrLf & "Please select from the options for Getting Started.", MsgBoxStyle.Information, "Activation Completed")
            End If
        End If

        ' Reached after both failed and successful submission, so the form closes either way.
        Close()

    End Sub

    Private Sub frmPassword_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If (e.KeyCode = Keys.Escape) Then Close()
    End Sub

    Private Sub txtActivationEmail_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtActivationEmail.TextChanged
        UpdateButtons()
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        UpdateButtons()
    End Sub

    Private Sub btnRerequestTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRerequestTrial.Click

        Dim form As New frmRerequest(m_Licensing)
        form.ShowDialog()

        ' Refreshes fields from the cached registration information and recomputes buttons after
        ' the dialog closes.
        UpdateDisplay()

    End Sub

    Private Sub btnForgotPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForgotPassword.Click
        Dim reason As String = ""
        ' The result and reason from setting the address are not consulted before the password
        ' request is sent.
        m_Licensing.SetEmailAddress(txtActivationEmail.Text, reason)
        If m_Licensing.RequestPasswordEmail() Then
            MsgBox("An email with your password has been sent. Please check your inbox.", MsgBoxStyle.Information, "Password Requested")
        Else
            MsgBox("The password associated with purchases for this email address could not be located or sent. Please check the email address. If it appears correct, contact GallaVan support.", MsgBoxStyle.Exclamation, "Password Request Failed")
        End If
    End Sub

End Class
