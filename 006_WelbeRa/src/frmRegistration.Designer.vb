<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegistration
    Inherits frmNDDropShadowForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegistration))
        Me.lblRegister = New System.Windows.Forms.Label()
        Me.lblStartTrial = New System.Windows.Forms.Label()
        Me.grpRegistration = New ctlNDImageGroup()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.lblLastName = New System.Windows.Forms.Label()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.lblTelephone = New System.Windows.Forms.Label()
        Me.txtTelephone = New System.Windows.Forms.TextBox()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.picEmail = New System.Windows.Forms.PictureBox()
        Me.picLastName = New System.Windows.Forms.PictureBox()
        Me.grpOptions = New ctlNDImageGroup()
        Me.chkUsageMonitoring = New System.Windows.Forms.CheckBox()
        Me.chkEmails = New System.Windows.Forms.CheckBox()
        Me.lblAlreadyRegistered = New ctlNDRolloverLabel()
        Me.btnSubmit = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpRegistration.SuspendLayout()
        CType(Me.picEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLastName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblRegister
        '
        Me.lblRegister.AutoSize = True
        Me.lblRegister.BackColor = System.Drawing.Color.Transparent
        Me.lblRegister.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegister.Location = New System.Drawing.Point(12, 10)
        Me.lblRegister.Name = "lblRegister"
        Me.lblRegister.Size = New System.Drawing.Size(218, 25)
        Me.lblRegister.TabIndex = 0
        Me.lblRegister.Text = "Register for Free Trial"
        '
        'lblStartTrial
        '
        Me.lblStartTrial.BackColor = System.Drawing.Color.Transparent
        Me.lblStartTrial.ForeColor = System.Drawing.Color.DimGray
        Me.lblStartTrial.Location = New System.Drawing.Point(14, 40)
        Me.lblStartTrial.Name = "lblStartTrial"
        Me.lblStartTrial.Size = New System.Drawing.Size(426, 34)
        Me.lblStartTrial.TabIndex = 1
        '
        'grpRegistration
        '
        Me.grpRegistration.BackgroundImage = Global.WelbeRa.My.Resources.Resources.RegPanel
        Me.grpRegistration.Controls.Add(Me.lblEmail)
        Me.grpRegistration.Controls.Add(Me.txtEmail)
        Me.grpRegistration.Controls.Add(Me.lblTitle)
        Me.grpRegistration.Controls.Add(Me.txtTitle)
        Me.grpRegistration.Controls.Add(Me.lblFirstName)
        Me.grpRegistration.Controls.Add(Me.txtFirstName)
        Me.grpRegistration.Controls.Add(Me.lblLastName)
        Me.grpRegistration.Controls.Add(Me.txtLastName)
        Me.grpRegistration.Controls.Add(Me.lblCompany)
        Me.grpRegistration.Controls.Add(Me.txtCompany)
        Me.grpRegistration.Controls.Add(Me.lblTelephone)
        Me.grpRegistration.Controls.Add(Me.txtTelephone)
        Me.grpRegistration.Controls.Add(Me.lblCountry)
        Me.grpRegistration.Controls.Add(Me.txtCountry)
        Me.grpRegistration.Controls.Add(Me.picEmail)
        Me.grpRegistration.Controls.Add(Me.picLastName)
        Me.grpRegistration.Location = New System.Drawing.Point(17, 80)
        Me.grpRegistration.Name = "grpRegistration"
        Me.grpRegistration.Size = New System.Drawing.Size(420, 241)
        Me.grpRegistration.TabIndex = 2
        Me.grpRegistration.TabStop = False
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblEmail.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.Location = New System.Drawing.Point(18, 18)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(84, 15)
        Me.lblEmail.TabIndex = 30
        Me.lblEmail.Text = "Email Address:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(120, 16)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(253, 22)
        Me.txtEmail.TabIndex = 10
        '
        'picEmail
        '
        Me.picEmail.BackColor = System.Drawing.Color.Transparent
        Me.picEmail.Location = New System.Drawing.Point(381, 19)
        Me.picEmail.Name = "picEmail"
        Me.picEmail.Size = New System.Drawing.Size(16, 16)
        Me.picEmail.TabIndex = 50
        Me.picEmail.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(18, 48)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(84, 15)
        Me.lblTitle.TabIndex = 31
        Me.lblTitle.Text = "Title:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(120, 46)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(253, 22)
        Me.txtTitle.TabIndex = 11
        '
        'lblFirstName
        '
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.BackColor = System.Drawing.Color.Transparent
        Me.lblFirstName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstName.Location = New System.Drawing.Point(18, 78)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(84, 15)
        Me.lblFirstName.TabIndex = 32
        Me.lblFirstName.Text = "First Name:"
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(120, 76)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(253, 22)
        Me.txtFirstName.TabIndex = 12
        '
        'lblLastName
        '
        Me.lblLastName.AutoSize = True
        Me.lblLastName.BackColor = System.Drawing.Color.Transparent
        Me.lblLastName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastName.Location = New System.Drawing.Point(18, 108)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(84, 15)
        Me.lblLastName.TabIndex = 33
        Me.lblLastName.Text = "Last Name:"
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(120, 106)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(253, 22)
        Me.txtLastName.TabIndex = 13
        '
        'picLastName
        '
        Me.picLastName.BackColor = System.Drawing.Color.Transparent
        Me.picLastName.Location = New System.Drawing.Point(381, 109)
        Me.picLastName.Name = "picLastName"
        Me.picLastName.Size = New System.Drawing.Size(16, 16)
        Me.picLastName.TabIndex = 53
        Me.picLastName.TabStop = False
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.BackColor = System.Drawing.Color.Transparent
        Me.lblCompany.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompany.Location = New System.Drawing.Point(18, 138)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(84, 15)
        Me.lblCompany.TabIndex = 34
        Me.lblCompany.Text = "Company:"
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(120, 136)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(253, 22)
        Me.txtCompany.TabIndex = 14
        '
        'lblTelephone
        '
        Me.lblTelephone.AutoSize = True
        Me.lblTelephone.BackColor = System.Drawing.Color.Transparent
        Me.lblTelephone.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTelephone.Location = New System.Drawing.Point(18, 168)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Size = New System.Drawing.Size(84, 15)
        Me.lblTelephone.TabIndex = 35
        Me.lblTelephone.Text = "Telephone:"
        '
        'txtTelephone
        '
        Me.txtTelephone.Location = New System.Drawing.Point(120, 166)
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(253, 22)
        Me.txtTelephone.TabIndex = 15
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.BackColor = System.Drawing.Color.Transparent
        Me.lblCountry.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.Location = New System.Drawing.Point(18, 198)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(84, 15)
        Me.lblCountry.TabIndex = 36
        Me.lblCountry.Text = "Country:"
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(120, 196)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(253, 22)
        Me.txtCountry.TabIndex = 16
        '
        'grpOptions
        '
        Me.grpOptions.BackgroundImage = Global.WelbeRa.My.Resources.Resources.smallPanelEdit
        Me.grpOptions.Controls.Add(Me.chkUsageMonitoring)
        Me.grpOptions.Controls.Add(Me.chkEmails)
        Me.grpOptions.Controls.Add(Me.lblAlreadyRegistered)
        Me.grpOptions.Location = New System.Drawing.Point(17, 327)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(420, 120)
        Me.grpOptions.TabIndex = 3
        Me.grpOptions.TabStop = False
        '
        'chkUsageMonitoring
        '
        Me.chkUsageMonitoring.AutoSize = True
        Me.chkUsageMonitoring.BackColor = System.Drawing.Color.Transparent
        Me.chkUsageMonitoring.Location = New System.Drawing.Point(18, 12)
        Me.chkUsageMonitoring.Name = "chkUsageMonitoring"
        Me.chkUsageMonitoring.Size = New System.Drawing.Size(330, 17)
        Me.chkUsageMonitoring.TabIndex = 17
        Me.chkUsageMonitoring.Text = "Send anonymous usage information to help improve CaldeNex."
        Me.chkUsageMonitoring.UseVisualStyleBackColor = False
        '
        'chkEmails
        '
        Me.chkEmails.AutoSize = True
        Me.chkEmails.BackColor = System.Drawing.Color.Transparent
        Me.chkEmails.Location = New System.Drawing.Point(18, 36)
        Me.chkEmails.Name = "chkEmails"
        Me.chkEmails.Size = New System.Drawing.Size(300, 17)
        Me.chkEmails.TabIndex = 18
        Me.chkEmails.Text = "Email me about product updates and offers."
        Me.chkEmails.UseVisualStyleBackColor = False
        '
        'lblAlreadyRegistered
        '
        Me.lblAlreadyRegistered.BackColor = System.Drawing.Color.Transparent
        Me.lblAlreadyRegistered.ChangeColorOnRollover = True
        Me.lblAlreadyRegistered.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAlreadyRegistered.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAlreadyRegistered.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblAlreadyRegistered.Location = New System.Drawing.Point(15, 64)
        Me.lblAlreadyRegistered.Name = "lblAlreadyRegistered"
        Me.lblAlreadyRegistered.Size = New System.Drawing.Size(390, 48)
        Me.lblAlreadyRegistered.TabIndex = 19
        '
        'btnSubmit
        '
        Me.btnSubmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSubmit.Location = New System.Drawing.Point(286, 455)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(75, 23)
        Me.btnSubmit.TabIndex = 20
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(367, 455)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmRegistration
        '
        Me.AcceptButton = Me.btnSubmit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(454, 490)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpOptions)
        Me.Controls.Add(Me.grpRegistration)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblStartTrial)
        Me.Controls.Add(Me.lblRegister)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegistration"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registration Form"
        Me.grpRegistration.ResumeLayout(False)
        Me.grpRegistration.PerformLayout()
        CType(Me.picEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLastName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRegister As System.Windows.Forms.Label
    Friend WithEvents lblStartTrial As System.Windows.Forms.Label
    Friend WithEvents grpRegistration As ctlNDImageGroup
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents lblTelephone As System.Windows.Forms.Label
    Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents picEmail As System.Windows.Forms.PictureBox
    Friend WithEvents picLastName As System.Windows.Forms.PictureBox
    Friend WithEvents grpOptions As ctlNDImageGroup
    Friend WithEvents chkUsageMonitoring As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmails As System.Windows.Forms.CheckBox
    Friend WithEvents lblAlreadyRegistered As ctlNDRolloverLabel
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
