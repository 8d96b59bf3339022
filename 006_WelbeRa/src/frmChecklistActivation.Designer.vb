<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChecklistActivation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChecklistActivation))
        Me.lblManageLicenses = New System.Windows.Forms.Label()
        Me.grpActivation = New ctlNDImageGroup()
        Me.lblProducts = New System.Windows.Forms.Label()
        Me.clbProducts = New System.Windows.Forms.CheckedListBox()
        Me.lblComputerLicenses = New System.Windows.Forms.Label()
        Me.lstComputerLicenses = New System.Windows.Forms.ListBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.grpActivation.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblManageLicenses
        '
        Me.lblManageLicenses.AutoSize = True
        Me.lblManageLicenses.BackColor = System.Drawing.Color.Transparent
        Me.lblManageLicenses.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblManageLicenses.Location = New System.Drawing.Point(12, 10)
        Me.lblManageLicenses.Name = "lblManageLicenses"
        Me.lblManageLicenses.Size = New System.Drawing.Size(163, 25)
        Me.lblManageLicenses.TabIndex = 0
        Me.lblManageLicenses.Text = "Manage Licenses"
        '
        'grpActivation
        '
        Me.grpActivation.BackgroundImage = Global.WelbeRa.My.Resources.Resources.largePanelEdit
        Me.grpActivation.Controls.Add(Me.lblProducts)
        Me.grpActivation.Controls.Add(Me.clbProducts)
        Me.grpActivation.Controls.Add(Me.lblComputerLicenses)
        Me.grpActivation.Controls.Add(Me.lstComputerLicenses)
        Me.grpActivation.Controls.Add(Me.lblStatus)
        Me.grpActivation.Location = New System.Drawing.Point(17, 38)
        Me.grpActivation.Name = "grpActivation"
        Me.grpActivation.Size = New System.Drawing.Size(420, 360)
        Me.grpActivation.TabIndex = 1
        Me.grpActivation.TabStop = False
        '
        'lblProducts
        '
        Me.lblProducts.AutoSize = True
        Me.lblProducts.BackColor = System.Drawing.Color.Transparent
        Me.lblProducts.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProducts.Location = New System.Drawing.Point(9, 10)
        Me.lblProducts.Name = "lblProducts"
        Me.lblProducts.Size = New System.Drawing.Size(290, 15)
        Me.lblProducts.TabIndex = 10
        Me.lblProducts.Text = "Select which licenses to activate on this computer."
        '
        'clbProducts
        '
        Me.clbProducts.CheckOnClick = True
        Me.clbProducts.Location = New System.Drawing.Point(12, 30)
        Me.clbProducts.Name = "clbProducts"
        Me.clbProducts.Size = New System.Drawing.Size(396, 139)
        Me.clbProducts.TabIndex = 2
        '
        'lblComputerLicenses
        '
        Me.lblComputerLicenses.AutoSize = True
        Me.lblComputerLicenses.BackColor = System.Drawing.Color.Transparent
        Me.lblComputerLicenses.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComputerLicenses.Location = New System.Drawing.Point(9, 178)
        Me.lblComputerLicenses.Name = "lblComputerLicenses"
        Me.lblComputerLicenses.Size = New System.Drawing.Size(160, 15)
        Me.lblComputerLicenses.TabIndex = 11
        Me.lblComputerLicenses.Text = "Licenses on this computer:"
        '
        'lstComputerLicenses
        '
        Me.lstComputerLicenses.Location = New System.Drawing.Point(12, 198)
        Me.lstComputerLicenses.Name = "lstComputerLicenses"
        Me.lstComputerLicenses.Size = New System.Drawing.Size(396, 69)
        Me.lstComputerLicenses.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.ForeColor = System.Drawing.Color.Firebrick
        Me.lblStatus.Location = New System.Drawing.Point(9, 274)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(402, 80)
        Me.lblStatus.TabIndex = 12
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.Location = New System.Drawing.Point(286, 405)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 4
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(367, 405)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmChecklistActivation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(454, 440)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpActivation)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblManageLicenses)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChecklistActivation"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "License Activation"
        Me.grpActivation.ResumeLayout(False)
        Me.grpActivation.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblManageLicenses As System.Windows.Forms.Label
    Friend WithEvents grpActivation As ctlNDImageGroup
    Friend WithEvents lblProducts As System.Windows.Forms.Label
    Friend WithEvents clbProducts As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblComputerLicenses As System.Windows.Forms.Label
    Friend WithEvents lstComputerLicenses As System.Windows.Forms.ListBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
