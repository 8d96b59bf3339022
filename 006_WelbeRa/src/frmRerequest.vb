''' <summary>
''' Borderless dialog with no control box, so OK and Escape are the only ways to close it.
''' m_Licensing must be passed to the constructor, because Load reads from it.
''' </summary>
Friend Class frmRerequest
    Inherits frmNDDropShadowForm

#Region " Private Member Variables "


    '******************************************************************
    ''' <summary>
    ''' The clsNDLicensing object passed in from the main launcher form.
    ''' </summary>
    '******************************************************************
    Private m_Licensing As clsNDLicensing

    '******************************************************************
    ''' <summary>
    ''' The registration information from the registration.txt file.
    ''' </summary>
    '******************************************************************
    Private m_RegistrationInformation As clsNDLicensing_Registration

#End Region

#Region " Friend Subs "

    '******************************************************************
    ''' <summary>
    ''' All we need is a clsNDLicensing object.
    ''' </summary>
    '******************************************************************
    Public Sub New(ByRef licensing As clsNDLicensing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.m_Licensing = licensing
    End Sub

#End Region

#Region " Form Control Events "

    '******************************************************************
    ''' <summary>
    ''' Prepopulate the email address in the email address text box.
    ''' </summary>
    '******************************************************************
    Private Sub frmRerequest_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'Populate the registration information
        Me.m_RegistrationInformation = Me.m_Licensing.GetRegistrationInformation(True)

        'Set the email field to the email from the registration file
        Me.txtEmailAddress.Text = Me.m_RegistrationInformation.Email
    End Sub

    '******************************************************************
    ''' <summary>
    ''' Exit the form if escape is pressed.
    ''' </summary>
    '******************************************************************
    Private Sub frmRerequest_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' KeyPreview is on, so Escape reaches this handler even while a control has focus. It
        ' closes without acting on any choice.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    '******************************************************************
    ''' <summary>
    ''' Create and show a frmRegistration form if requested.
    ''' </summary>
    '******************************************************************
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        ' The three radio buttons share grpRerequest, so only one is checked. rdoEmailFound is
        ' checked by default, and that choice only closes the form.
        If Me.rdoResubmit.Checked Then
            ' The address is stored before frmRegistration is created so that form picks it up.
            ' ShowDialog blocks, so this form closes only after registration ends.
            Dim registrationForm As frmRegistration

            'Set the email address into the registration information
            Call m_Licensing.SetEmailAddress(Me.txtEmailAddress.Text, "")

            'Setup the new registration form
            registrationForm = New frmRegistration(m_Licensing)

            'Show the registration form
            registrationForm.ShowDialog()
        ElseIf Me.rdoWebForm.Checked Then
            modNDFileSystem.FileSystem_DisplayURLInBrowser("http://www.vendor.example/CustomerServer/Register.aspx", True)
        End If

        'Finished, close the form.
        Me.Close()
    End Sub

#End Region

End Class
