<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicenseFolderCreator
    Inherits System.Windows.Forms.Form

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
        Me.lblCreatingFolder = New System.Windows.Forms.Label()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.lblRequirementText = New System.Windows.Forms.Label()
        Me.lblErrorStatus = New System.Windows.Forms.Label()
        Me.lblLicensePathFolder = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblCreatingFolder
        '
        Me.lblCreatingFolder.AutoSize = True
        Me.lblCreatingFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreatingFolder.Location = New System.Drawing.Point(12, 9)
        Me.lblCreatingFolder.Name = "lblCreatingFolder"
        Me.lblCreatingFolder.Size = New System.Drawing.Size(311, 20)
        Me.lblCreatingFolder.TabIndex = 0
        Me.lblCreatingFolder.Text = "Creating GallaVan License Folder..."
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.Location = New System.Drawing.Point(347, 107)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 1
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        Me.OKButton.Visible = False
        '
        'lblRequirementText
        '
        Me.lblRequirementText.AutoSize = True
        Me.lblRequirementText.Location = New System.Drawing.Point(13, 38)
        Me.lblRequirementText.Name = "lblRequirementText"
        Me.lblRequirementText.Size = New System.Drawing.Size(393, 13)
        Me.lblRequirementText.TabIndex = 2
        Me.lblRequirementText.Text = "GallaVan products require a common folder writable from all user accounts."
        Me.lblRequirementText.Visible = False
        '
        'lblErrorStatus
        '
        Me.lblErrorStatus.AutoSize = True
        Me.lblErrorStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblErrorStatus.Location = New System.Drawing.Point(13, 79)
        Me.lblErrorStatus.Name = "lblErrorStatus"
        Me.lblErrorStatus.Size = New System.Drawing.Size(268, 13)
        Me.lblErrorStatus.TabIndex = 3
        Me.lblErrorStatus.Text = "could not be created, please contact technical support."
        Me.lblErrorStatus.Visible = False
        '
        'lblLicensePathFolder
        '
        Me.lblLicensePathFolder.AutoSize = True
        Me.lblLicensePathFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLicensePathFolder.Location = New System.Drawing.Point(13, 59)
        Me.lblLicensePathFolder.Name = "lblLicensePathFolder"
        Me.lblLicensePathFolder.Size = New System.Drawing.Size(217, 13)
        Me.lblLicensePathFolder.TabIndex = 4
        Me.lblLicensePathFolder.Text = "C:\Program Data\GallaVan\Licenses"
        Me.lblLicensePathFolder.Visible = False
        '
        'frmLicenseFolderCreator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 142)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblLicensePathFolder)
        Me.Controls.Add(Me.lblErrorStatus)
        Me.Controls.Add(Me.lblRequirementText)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.lblCreatingFolder)
        Me.Name = "frmLicenseFolderCreator"
        Me.Text = "ND License Folder Creator"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCreatingFolder As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents lblRequirementText As System.Windows.Forms.Label
    Friend WithEvents lblErrorStatus As System.Windows.Forms.Label
    Friend WithEvents lblLicensePathFolder As System.Windows.Forms.Label

End Class
