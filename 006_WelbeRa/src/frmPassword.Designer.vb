<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPassword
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPassword))
        Me.lblFreeTrial = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtActivationEmail = New System.Windows.Forms.TextBox()
        Me.lblActivationEmail = New System.Windows.Forms.Label()
        Me.btnRerequestTrial = New System.Windows.Forms.Button()
        Me.btnActivate = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnForgotPassword = New System.Windows.Forms.Button()
        Me.grpPassword = New ctlNDImageGroup()
        Me.lblInformation = New System.Windows.Forms.Label()
        Me.grpPassword.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFreeTrial
        '
        Me.lblFreeTrial.AutoSize = True
        Me.lblFreeTrial.BackColor = System.Drawing.Color.Transparent
        Me.lblFreeTrial.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFreeTrial.Location = New System.Drawing.Point(12, 10)
        Me.lblFreeTrial.Name = "lblFreeTrial"
        Me.lblFreeTrial.Size = New System.Drawing.Size(257, 25)
        Me.lblFreeTrial.TabIndex = 0
        Me.lblFreeTrial.Text = "Activate License or Free Trial"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(130, 67)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.txtPassword.Size = New System.Drawing.Size(253, 22)
        Me.txtPassword.TabIndex = 51
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblPassword.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.Location = New System.Drawing.Point(29, 69)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(60, 15)
        Me.lblPassword.TabIndex = 53
        Me.lblPassword.Text = "Password:"
        '
        'txtActivationEmail
        '
        Me.txtActivationEmail.Location = New System.Drawing.Point(130, 39)
        Me.txtActivationEmail.Name = "txtActivationEmail"
        Me.txtActivationEmail.Size = New System.Drawing.Size(253, 22)
        Me.txtActivationEmail.TabIndex = 50
        '
        'lblActivationEmail
        '
        Me.lblActivationEmail.AutoSize = True
        Me.lblActivationEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblActivationEmail.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivationEmail.Location = New System.Drawing.Point(29, 41)
        Me.lblActivationEmail.Name = "lblActivationEmail"
        Me.lblActivationEmail.Size = New System.Drawing.Size(84, 15)
        Me.lblActivationEmail.TabIndex = 52
        Me.lblActivationEmail.Text = "Email Address:"
        '
        'btnRerequestTrial
        '
        Me.btnRerequestTrial.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRerequestTrial.Location = New System.Drawing.Point(12, 285)
        Me.btnRerequestTrial.Name = "btnRerequestTrial"
        Me.btnRerequestTrial.Size = New System.Drawing.Size(123, 23)
        Me.btnRerequestTrial.TabIndex = 56
        Me.btnRerequestTrial.Text = "Re-request Free Trial"
        Me.btnRerequestTrial.UseVisualStyleBackColor = True
        '
        'btnActivate
        '
        Me.btnActivate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnActivate.Location = New System.Drawing.Point(286, 285)
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.Size = New System.Drawing.Size(75, 23)
        Me.btnActivate.TabIndex = 54
        Me.btnActivate.Text = "Activate"
        Me.btnActivate.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(367, 285)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 55
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnForgotPassword
        '
        Me.btnForgotPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnForgotPassword.Enabled = False
        Me.btnForgotPassword.Location = New System.Drawing.Point(141, 285)
        Me.btnForgotPassword.Name = "btnForgotPassword"
        Me.btnForgotPassword.Size = New System.Drawing.Size(123, 23)
        Me.btnForgotPassword.TabIndex = 57
        Me.btnForgotPassword.Text = "Forgot Password"
        Me.btnForgotPassword.UseVisualStyleBackColor = True
        Me.btnForgotPassword.Visible = False
        '
        'grpPassword
        '
        Me.grpPassword.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPassword.BackgroundImage = Global.WelbeRa.My.Resources.Resources.midPanelEdit
        Me.grpPassword.Controls.Add(Me.lblInformation)
        Me.grpPassword.Controls.Add(Me.lblActivationEmail)
        Me.grpPassword.Controls.Add(Me.txtActivationEmail)
        Me.grpPassword.Controls.Add(Me.lblPassword)
        Me.grpPassword.Controls.Add(Me.txtPassword)
        Me.grpPassword.Location = New System.Drawing.Point(17, 38)
        Me.grpPassword.Name = "grpPassword"
        Me.grpPassword.Size = New System.Drawing.Size(420, 241)
        Me.grpPassword.TabIndex = 96
        Me.grpPassword.TabStop = False
        '
        'lblInformation
        '
        Me.lblInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInformation.BackColor = System.Drawing.Color.Transparent
        Me.lblInformation.ForeColor = System.Drawing.Color.DimGray
        Me.lblInformation.Location = New System.Drawing.Point(6, 125)
        Me.lblInformation.Name = "lblInformation"
        Me.lblInformation.Size = New System.Drawing.Size(408, 113)
        Me.lblInformation.TabIndex = 92
        Me.lblInformation.Text = resources.GetString("lblInformation.Text")
        '
        'frmPassword
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(454, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpPassword)
        Me.Controls.Add(Me.btnForgotPassword)
        Me.Controls.Add(Me.btnActivate)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnRerequestTrial)
        Me.Controls.Add(Me.lblFreeTrial)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPassword"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registration Form"
        Me.grpPassword.ResumeLayout(False)
        Me.grpPassword.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFreeTrial As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtActivationEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblActivationEmail As System.Windows.Forms.Label
    Friend WithEvents btnRerequestTrial As System.Windows.Forms.Button
    Friend WithEvents btnActivate As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnForgotPassword As System.Windows.Forms.Button
    Friend WithEvents grpPassword As ctlNDImageGroup
    Friend WithEvents lblInformation As System.Windows.Forms.Label
End Class
