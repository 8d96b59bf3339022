''' <summary>
''' Registration for the free trial: the customer's details are stored with
''' SetRegistrationInformation and the trial is requested from the server with RequestEvaluation,
''' which mails the trial password. The caller then opens the password dialog when
''' DisplayPasswordDialogOnExit is set.
''' </summary>
Friend Class frmRegistration

    Private m_Licensing As clsNDLicensing
    Private m_RegistrationInformation As clsNDLicensing_Registration
    Private m_DisplayPasswordDialogOnExit As Boolean = False

    Public Sub New(ByVal licensing As clsNDLicensing)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_Licensing = licensing

    End Sub

    ''' <summary>
    ''' True when the user closed the form wanting to enter the trial password next.
    ''' </summary>
    Public ReadOnly Property DisplayPasswordDialogOnExit() As Boolean
        Get
            Return m_DisplayPasswordDialogOnExit
        End Get
    End Property

    Private Sub frmRegistration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblStartTrial.Text = My.Resources.StartTrial
        lblAlreadyRegistered.Text = My.Resources.AlreadyRegistered

        ' Fills in what is stored already, such as the address frmRerequest has just set.
        m_RegistrationInformation = m_Licensing.GetRegistrationInformation(True)
        txtEmail.Text = m_RegistrationInformation.Email
        txtTitle.Text = m_RegistrationInformation.Title
        txtFirstName.Text = m_RegistrationInformation.FirstName
        txtLastName.Text = m_RegistrationInformation.LastName
        txtCompany.Text = m_RegistrationInformation.Company
        txtTelephone.Text = m_RegistrationInformation.Telephone
        txtCountry.Text = m_RegistrationInformation.Country
        chkUsageMonitoring.Checked = m_RegistrationInformation.Allow_UsageMonitoring
        chkEmails.Checked = m_RegistrationInformation.Allow_Emails

        UpdateRequiredFields()

    End Sub

    ''' <summary>
    ''' Marks the required fields, a valid email address and a last name, and returns whether both
    ''' are filled in. The way to the password is offered while the address is one already confirmed.
    ''' </summary>
    Private Function UpdateRequiredFields() As Boolean

        Dim emailValid As Boolean = IsValidEmailAddress(txtEmail.Text.Trim())
        Dim lastNameValid As Boolean = (txtLastName.Text.Trim() <> "")

        picEmail.Image = If(emailValid, My.Resources.ValidCheckMark, My.Resources.InvalidMark)
        picLastName.Image = If(lastNameValid, My.Resources.ValidCheckMark, My.Resources.InvalidMark)
        lblAlreadyRegistered.Visible = m_Licensing.HaveConfirmedEmailAddress() AndAlso txtEmail.Text.Trim() = m_RegistrationInformation.Email

        Return emailValid AndAlso lastNameValid

    End Function

    Private Sub RequiredField_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged, txtLastName.TextChanged
        UpdateRequiredFields()
    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click

        Dim message As String = ""

        If Not UpdateRequiredFields() Then
            MsgBox(My.Resources.RequiredFields, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Required Fields")
            Exit Sub
        End If

        ' A changed address drops the confirmation and password that belonged to the old one.
        m_Licensing.SetEmailAddress(txtEmail.Text.Trim(), message)
        m_RegistrationInformation = m_Licensing.GetRegistrationInformation(True)
        m_RegistrationInformation.Title = txtTitle.Text.Trim()
        m_RegistrationInformation.FirstName = txtFirstName.Text.Trim()
        m_RegistrationInformation.LastName = txtLastName.Text.Trim()
        m_RegistrationInformation.Company = txtCompany.Text.Trim()
        m_RegistrationInformation.Telephone = txtTelephone.Text.Trim()
        m_RegistrationInformation.Country = txtCountry.Text.Trim()
        m_RegistrationInformation.Allow_UsageMonitoring = chkUsageMonitoring.Checked
        m_RegistrationInformation.Allow_Emails = chkEmails.Checked

        If Not m_Licensing.SetRegistrationInformation(m_RegistrationInformation, message) Then
            MsgBox("The registration information could not be stored." & vbCrLf & vbCrLf & message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Registration Failed")
            Exit Sub
        End If

        ' On a refusal the form stays open with the details kept, so the user can try again.
        If m_Licensing.RequestEvaluation(clsNDLicensing_Enums.RalmeLio.CaldeNex, "", message) Then
            MsgBox("Thank you for registering. Your free trial password has been sent to " & m_RegistrationInformation.Email & "." & vbCrLf & vbCrLf & _
                   "Please enter it in the next window to start your free trial.", MsgBoxStyle.Information, "Registration Completed")
            m_DisplayPasswordDialogOnExit = True
            Close()
        Else
            MsgBox("The free trial could not be requested." & vbCrLf & vbCrLf & message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Registration Failed")
        End If

    End Sub

    Private Sub lblAlreadyRegistered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAlreadyRegistered.Click

        ' The password dialog follows with the confirmed address.
        m_DisplayPasswordDialogOnExit = True
        Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub frmRegistration_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' This works from any control because KeyPreview is on.
        If (e.KeyCode = Keys.Escape) Then Close()
    End Sub

End Class
