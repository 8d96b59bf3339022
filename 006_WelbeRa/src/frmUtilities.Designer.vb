<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUtilities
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUtilities))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblCloseTxt = New System.Windows.Forms.Label()
        Me.grpUtilities = New ctlNDImageGroup()
        Me.lblSw64Lib = New ctlNDRolloverLabel()
        Me.lblSw32Lib = New ctlNDRolloverLabel()
        Me.lblSwAcclOpenCL = New ctlNDRolloverLabel()
        Me.lblSwAcclCUDA = New ctlNDRolloverLabel()
        Me.lblRegNS = New ctlNDRolloverLabel()
        Me.lblClearRegistration = New ctlNDRolloverLabel()
        Me.grpUtilities.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 25)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Utilities"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.White
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnClose.Location = New System.Drawing.Point(421, 278)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(22, 22)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "X"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lblCloseTxt
        '
        Me.lblCloseTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCloseTxt.AutoSize = True
        Me.lblCloseTxt.BackColor = System.Drawing.Color.White
        Me.lblCloseTxt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCloseTxt.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCloseTxt.ForeColor = System.Drawing.Color.DarkRed
        Me.lblCloseTxt.Location = New System.Drawing.Point(390, 284)
        Me.lblCloseTxt.Name = "lblCloseTxt"
        Me.lblCloseTxt.Size = New System.Drawing.Size(35, 13)
        Me.lblCloseTxt.TabIndex = 40
        Me.lblCloseTxt.Text = "Close"
        Me.lblCloseTxt.Visible = False
        '
        'grpUtilities
        '
        Me.grpUtilities.BackgroundImage = Global.WelbeRa.My.Resources.Resources.midPanelEdit
        Me.grpUtilities.Controls.Add(Me.lblClearRegistration)
        Me.grpUtilities.Controls.Add(Me.lblSw64Lib)
        Me.grpUtilities.Controls.Add(Me.lblSw32Lib)
        Me.grpUtilities.Controls.Add(Me.lblSwAcclOpenCL)
        Me.grpUtilities.Controls.Add(Me.lblSwAcclCUDA)
        Me.grpUtilities.Controls.Add(Me.lblRegNS)
        Me.grpUtilities.Location = New System.Drawing.Point(12, 36)
        Me.grpUtilities.Name = "grpUtilities"
        Me.grpUtilities.Size = New System.Drawing.Size(423, 240)
        Me.grpUtilities.TabIndex = 46
        Me.grpUtilities.TabStop = False
        '
        'lblSw64Lib
        '
        Me.lblSw64Lib.AutoSize = True
        Me.lblSw64Lib.BackColor = System.Drawing.Color.Transparent
        Me.lblSw64Lib.ChangeColorOnRollover = True
        Me.lblSw64Lib.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSw64Lib.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSw64Lib.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblSw64Lib.Location = New System.Drawing.Point(20, 124)
        Me.lblSw64Lib.Name = "lblSw64Lib"
        Me.lblSw64Lib.Size = New System.Drawing.Size(152, 17)
        Me.lblSw64Lib.TabIndex = 50
        Me.lblSw64Lib.Text = "Switch to 64-bit Libraries"
        '
        'lblSw32Lib
        '
        Me.lblSw32Lib.AutoSize = True
        Me.lblSw32Lib.BackColor = System.Drawing.Color.Transparent
        Me.lblSw32Lib.ChangeColorOnRollover = True
        Me.lblSw32Lib.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSw32Lib.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSw32Lib.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblSw32Lib.Location = New System.Drawing.Point(20, 97)
        Me.lblSw32Lib.Name = "lblSw32Lib"
        Me.lblSw32Lib.Size = New System.Drawing.Size(152, 17)
        Me.lblSw32Lib.TabIndex = 49
        Me.lblSw32Lib.Text = "Switch to 32-bit Libraries"
        '
        'lblSwAcclOpenCL
        '
        Me.lblSwAcclOpenCL.AutoSize = True
        Me.lblSwAcclOpenCL.BackColor = System.Drawing.Color.Transparent
        Me.lblSwAcclOpenCL.ChangeColorOnRollover = True
        Me.lblSwAcclOpenCL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSwAcclOpenCL.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSwAcclOpenCL.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblSwAcclOpenCL.Location = New System.Drawing.Point(20, 70)
        Me.lblSwAcclOpenCL.Name = "lblSwAcclOpenCL"
        Me.lblSwAcclOpenCL.Size = New System.Drawing.Size(180, 17)
        Me.lblSwAcclOpenCL.TabIndex = 48
        Me.lblSwAcclOpenCL.Text = "Switch Accelerator to OpenCL"
        '
        'lblSwAcclCUDA
        '
        Me.lblSwAcclCUDA.AutoSize = True
        Me.lblSwAcclCUDA.BackColor = System.Drawing.Color.Transparent
        Me.lblSwAcclCUDA.ChangeColorOnRollover = True
        Me.lblSwAcclCUDA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSwAcclCUDA.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSwAcclCUDA.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblSwAcclCUDA.Location = New System.Drawing.Point(20, 43)
        Me.lblSwAcclCUDA.Name = "lblSwAcclCUDA"
        Me.lblSwAcclCUDA.Size = New System.Drawing.Size(168, 17)
        Me.lblSwAcclCUDA.TabIndex = 47
        Me.lblSwAcclCUDA.Text = "Switch Accelerator to CUDA"
        '
        'lblRegNS
        '
        Me.lblRegNS.AutoSize = True
        Me.lblRegNS.BackColor = System.Drawing.Color.Transparent
        Me.lblRegNS.ChangeColorOnRollover = True
        Me.lblRegNS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRegNS.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegNS.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblRegNS.Location = New System.Drawing.Point(20, 16)
        Me.lblRegNS.Name = "lblRegNS"
        Me.lblRegNS.Size = New System.Drawing.Size(153, 17)
        Me.lblRegNS.TabIndex = 46
        Me.lblRegNS.Text = "Register NS COM Object"
        '
        'lblClearRegistration
        '
        Me.lblClearRegistration.AutoSize = True
        Me.lblClearRegistration.BackColor = System.Drawing.Color.Transparent
        Me.lblClearRegistration.ChangeColorOnRollover = True
        Me.lblClearRegistration.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClearRegistration.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClearRegistration.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblClearRegistration.Location = New System.Drawing.Point(20, 151)
        Me.lblClearRegistration.Name = "lblClearRegistration"
        Me.lblClearRegistration.Size = New System.Drawing.Size(112, 17)
        Me.lblClearRegistration.TabIndex = 51
        Me.lblClearRegistration.Text = "Clear Registration"
        '
        'frmUtilities
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(452, 309)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpUtilities)
        Me.Controls.Add(Me.lblCloseTxt)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUtilities"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.grpUtilities.ResumeLayout(False)
        Me.grpUtilities.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblCloseTxt As System.Windows.Forms.Label
    Friend WithEvents grpUtilities As ctlNDImageGroup
    Friend WithEvents lblRegNS As ctlNDRolloverLabel
    Friend WithEvents lblSwAcclCUDA As ctlNDRolloverLabel
    Friend WithEvents lblSwAcclOpenCL As ctlNDRolloverLabel
    Friend WithEvents lblSw32Lib As ctlNDRolloverLabel
    Friend WithEvents lblSw64Lib As ctlNDRolloverLabel
    Friend WithEvents lblClearRegistration As ctlNDRolloverLabel
End Class
