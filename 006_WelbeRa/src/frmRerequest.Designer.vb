<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRerequest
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRerequest))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.grpRerequest = New ctlNDImageGroup()
        Me.lblIntroduction = New System.Windows.Forms.Label()
        Me.rdoWebForm = New System.Windows.Forms.RadioButton()
        Me.rdoEmailFound = New System.Windows.Forms.RadioButton()
        Me.txtEmailAddress = New System.Windows.Forms.TextBox()
        Me.rdoResubmit = New System.Windows.Forms.RadioButton()
        Me.lblInformation = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpRerequest.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(365, 274)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'grpRerequest
        '
        Me.grpRerequest.BackgroundImage = Global.WelbeRa.My.Resources.Resources.midPanelEdit
        Me.grpRerequest.Controls.Add(Me.lblIntroduction)
        Me.grpRerequest.Controls.Add(Me.rdoWebForm)
        Me.grpRerequest.Controls.Add(Me.rdoEmailFound)
        Me.grpRerequest.Controls.Add(Me.txtEmailAddress)
        Me.grpRerequest.Controls.Add(Me.rdoResubmit)
        Me.grpRerequest.Controls.Add(Me.lblInformation)
        Me.grpRerequest.Location = New System.Drawing.Point(12, 36)
        Me.grpRerequest.Name = "grpRerequest"
        Me.grpRerequest.Size = New System.Drawing.Size(428, 232)
        Me.grpRerequest.TabIndex = 2
        Me.grpRerequest.TabStop = False
        '
        'lblIntroduction
        '
        Me.lblIntroduction.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIntroduction.BackColor = System.Drawing.Color.Transparent
        Me.lblIntroduction.ForeColor = System.Drawing.Color.Black
        Me.lblIntroduction.Location = New System.Drawing.Point(6, 16)
        Me.lblIntroduction.Name = "lblIntroduction"
        Me.lblIntroduction.Size = New System.Drawing.Size(416, 42)
        Me.lblIntroduction.TabIndex = 4
        Me.lblIntroduction.Text = "After you requested your free trial, you should have received an email within a f" & _
            "ew minutes sent to the following address with your trial password."
        '
        'rdoWebForm
        '
        Me.rdoWebForm.AutoSize = True
        Me.rdoWebForm.BackColor = System.Drawing.Color.Transparent
        Me.rdoWebForm.Location = New System.Drawing.Point(12, 195)
        Me.rdoWebForm.Name = "rdoWebForm"
        Me.rdoWebForm.Size = New System.Drawing.Size(320, 17)
        Me.rdoWebForm.TabIndex = 3
        Me.rdoWebForm.Text = "Please display a web form to obtain an alternate trial password."
        Me.rdoWebForm.UseVisualStyleBackColor = False
        '
        'rdoEmailFound
        '
        Me.rdoEmailFound.AutoSize = True
        Me.rdoEmailFound.BackColor = System.Drawing.Color.Transparent
        Me.rdoEmailFound.Checked = True
        Me.rdoEmailFound.Location = New System.Drawing.Point(12, 149)
        Me.rdoEmailFound.Name = "rdoEmailFound"
        Me.rdoEmailFound.Size = New System.Drawing.Size(381, 17)
        Me.rdoEmailFound.TabIndex = 1
        Me.rdoEmailFound.TabStop = True
        Me.rdoEmailFound.Text = "My email address is correct, I found the email in my junk folder or elsewhere."
        Me.rdoEmailFound.UseVisualStyleBackColor = False
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailAddress.Location = New System.Drawing.Point(6, 61)
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(416, 20)
        Me.txtEmailAddress.TabIndex = 5
        '
        'rdoResubmit
        '
        Me.rdoResubmit.AutoSize = True
        Me.rdoResubmit.BackColor = System.Drawing.Color.Transparent
        Me.rdoResubmit.Location = New System.Drawing.Point(12, 172)
        Me.rdoResubmit.Name = "rdoResubmit"
        Me.rdoResubmit.Size = New System.Drawing.Size(312, 17)
        Me.rdoResubmit.TabIndex = 2
        Me.rdoResubmit.Text = "I need to resubmit my request with an updated email address."
        Me.rdoResubmit.UseVisualStyleBackColor = False
        '
        'lblInformation
        '
        Me.lblInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInformation.BackColor = System.Drawing.Color.Transparent
        Me.lblInformation.ForeColor = System.Drawing.Color.Black
        Me.lblInformation.Location = New System.Drawing.Point(9, 92)
        Me.lblInformation.Name = "lblInformation"
        Me.lblInformation.Size = New System.Drawing.Size(413, 58)
        Me.lblInformation.TabIndex = 0
        Me.lblInformation.Text = resources.GetString("lblInformation.Text")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(263, 25)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Free Trial Email Not Received"
        '
        'frmRerequest
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(452, 309)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpRerequest)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRerequest"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.grpRerequest.ResumeLayout(False)
        Me.grpRerequest.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpRerequest As ctlNDImageGroup
    Friend WithEvents lblIntroduction As System.Windows.Forms.Label
    Friend WithEvents rdoWebForm As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEmailFound As System.Windows.Forms.RadioButton
    Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents rdoResubmit As System.Windows.Forms.RadioButton
    Friend WithEvents lblInformation As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
