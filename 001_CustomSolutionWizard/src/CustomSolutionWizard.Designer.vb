Partial Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomSolutionWizard))
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.BreadboardTabPage = New System.Windows.Forms.TabPage()
        Me.BreadboardNameLabel = New System.Windows.Forms.Label()
        Me.ChooseBreadboardFileButton = New System.Windows.Forms.Button()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.NDModeCheck = New System.Windows.Forms.CheckBox()
        Me.OpenExistingBreadboardRadio = New System.Windows.Forms.RadioButton()
        Me.UseActiveBreadboardRadio = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ProjectTabPage = New System.Windows.Forms.TabPage()
        Me.EnableGPUCheckBox = New System.Windows.Forms.CheckBox()
        Me.ProjectDirectoryLabel = New System.Windows.Forms.Label()
        Me.ProjectDirectoryButton = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LaunchProjectCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CSharpRadio = New System.Windows.Forms.RadioButton()
        Me.NoneProjectTypeRadio = New System.Windows.Forms.RadioButton()
        Me.NSForMatlabRadio = New System.Windows.Forms.RadioButton()
        Me.TradingSolutionsRadio = New System.Windows.Forms.RadioButton()
        Me.AccessRadio = New System.Windows.Forms.RadioButton()
        Me.ExcelRadio = New System.Windows.Forms.RadioButton()
        Me.VisualCPPRadio = New System.Windows.Forms.RadioButton()
        Me.VisualBasicRadio = New System.Windows.Forms.RadioButton()
        Me.BackButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.FinishButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.StatusText = New System.Windows.Forms.Label()
        Me.TabControl.SuspendLayout()
        Me.BreadboardTabPage.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ProjectTabPage.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.BreadboardTabPage)
        Me.TabControl.Controls.Add(Me.ProjectTabPage)
        Me.TabControl.Location = New System.Drawing.Point(2, 2)
        Me.TabControl.Margin = New System.Windows.Forms.Padding(2)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(450, 281)
        Me.TabControl.TabIndex = 13
        '
        'BreadboardTabPage
        '
        Me.BreadboardTabPage.Controls.Add(Me.BreadboardNameLabel)
        Me.BreadboardTabPage.Controls.Add(Me.ChooseBreadboardFileButton)
        Me.BreadboardTabPage.Controls.Add(Me.PasswordLabel)
        Me.BreadboardTabPage.Controls.Add(Me.PasswordTextBox)
        Me.BreadboardTabPage.Controls.Add(Me.NDModeCheck)
        Me.BreadboardTabPage.Controls.Add(Me.OpenExistingBreadboardRadio)
        Me.BreadboardTabPage.Controls.Add(Me.UseActiveBreadboardRadio)
        Me.BreadboardTabPage.Controls.Add(Me.Label2)
        Me.BreadboardTabPage.Controls.Add(Me.Label1)
        Me.BreadboardTabPage.Controls.Add(Me.PictureBox1)
        Me.BreadboardTabPage.Location = New System.Drawing.Point(4, 22)
        Me.BreadboardTabPage.Margin = New System.Windows.Forms.Padding(2)
        Me.BreadboardTabPage.Name = "BreadboardTabPage"
        Me.BreadboardTabPage.Padding = New System.Windows.Forms.Padding(2)
        Me.BreadboardTabPage.Size = New System.Drawing.Size(442, 255)
        Me.BreadboardTabPage.TabIndex = 0
        Me.BreadboardTabPage.Text = "Breadboard"
        Me.BreadboardTabPage.UseVisualStyleBackColor = True
        '
        'BreadboardNameLabel
        '
        Me.BreadboardNameLabel.AutoSize = True
        Me.BreadboardNameLabel.Location = New System.Drawing.Point(155, 189)
        Me.BreadboardNameLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.BreadboardNameLabel.Name = "BreadboardNameLabel"
        Me.BreadboardNameLabel.Size = New System.Drawing.Size(0, 13)
        Me.BreadboardNameLabel.TabIndex = 19
        '
        'ChooseBreadboardFileButton
        '
        Me.ChooseBreadboardFileButton.Location = New System.Drawing.Point(86, 185)
        Me.ChooseBreadboardFileButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ChooseBreadboardFileButton.Name = "ChooseBreadboardFileButton"
        Me.ChooseBreadboardFileButton.Size = New System.Drawing.Size(56, 19)
        Me.ChooseBreadboardFileButton.TabIndex = 18
        Me.ChooseBreadboardFileButton.Text = "Browse..."
        Me.ChooseBreadboardFileButton.UseVisualStyleBackColor = True
        '
        'PasswordLabel
        '
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.Location = New System.Drawing.Point(263, 213)
        Me.PasswordLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PasswordLabel.Name = "PasswordLabel"
        Me.PasswordLabel.Size = New System.Drawing.Size(56, 13)
        Me.PasswordLabel.TabIndex = 17
        Me.PasswordLabel.Text = "Password:"
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.Location = New System.Drawing.Point(319, 210)
        Me.PasswordTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.Size = New System.Drawing.Size(76, 20)
        Me.PasswordTextBox.TabIndex = 16
        '
        'NDModeCheck
        '
        Me.NDModeCheck.AutoSize = True
        Me.NDModeCheck.Location = New System.Drawing.Point(69, 212)
        Me.NDModeCheck.Margin = New System.Windows.Forms.Padding(2)
        Me.NDModeCheck.Name = "NDModeCheck"
        Me.NDModeCheck.Size = New System.Drawing.Size(132, 17)
        Me.NDModeCheck.TabIndex = 15
        Me.NDModeCheck.Text = "Create Adjustable DLL"
        Me.NDModeCheck.UseVisualStyleBackColor = True
        '
        'OpenExistingBreadboardRadio
        '
        Me.OpenExistingBreadboardRadio.AutoSize = True
        Me.OpenExistingBreadboardRadio.Location = New System.Drawing.Point(69, 159)
        Me.OpenExistingBreadboardRadio.Margin = New System.Windows.Forms.Padding(2)
        Me.OpenExistingBreadboardRadio.Name = "OpenExistingBreadboardRadio"
        Me.OpenExistingBreadboardRadio.Size = New System.Drawing.Size(238, 17)
        Me.OpenExistingBreadboardRadio.TabIndex = 14
        Me.OpenExistingBreadboardRadio.Text = "Open an Existing CaldeNex Breadboard"
        Me.OpenExistingBreadboardRadio.UseVisualStyleBackColor = True
        '
        'UseActiveBreadboardRadio
        '
        Me.UseActiveBreadboardRadio.AutoSize = True
        Me.UseActiveBreadboardRadio.Checked = True
        Me.UseActiveBreadboardRadio.Location = New System.Drawing.Point(69, 128)
        Me.UseActiveBreadboardRadio.Margin = New System.Windows.Forms.Padding(2)
        Me.UseActiveBreadboardRadio.Name = "UseActiveBreadboardRadio"
        Me.UseActiveBreadboardRadio.Size = New System.Drawing.Size(228, 17)
        Me.UseActiveBreadboardRadio.TabIndex = 13
        Me.UseActiveBreadboardRadio.TabStop = True
        Me.UseActiveBreadboardRadio.Text = "Use the Active CaldeNex Breadboard"
        Me.UseActiveBreadboardRadio.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(112, 67)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(308, 40)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Choose whether to use the active CaldeNex breadboard or to open an existing " & _
            "breadboard."
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(112, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(308, 69)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(4, 5)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(104, 102)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'ProjectTabPage
        '
        Me.ProjectTabPage.Controls.Add(Me.EnableGPUCheckBox)
        Me.ProjectTabPage.Controls.Add(Me.ProjectDirectoryLabel)
        Me.ProjectTabPage.Controls.Add(Me.ProjectDirectoryButton)
        Me.ProjectTabPage.Controls.Add(Me.Label4)
        Me.ProjectTabPage.Controls.Add(Me.Label3)
        Me.ProjectTabPage.Controls.Add(Me.LaunchProjectCheck)
        Me.ProjectTabPage.Controls.Add(Me.GroupBox1)
        Me.ProjectTabPage.Location = New System.Drawing.Point(4, 22)
        Me.ProjectTabPage.Margin = New System.Windows.Forms.Padding(2)
        Me.ProjectTabPage.Name = "ProjectTabPage"
        Me.ProjectTabPage.Padding = New System.Windows.Forms.Padding(2)
        Me.ProjectTabPage.Size = New System.Drawing.Size(442, 255)
        Me.ProjectTabPage.TabIndex = 1
        Me.ProjectTabPage.Text = "Project"
        Me.ProjectTabPage.UseVisualStyleBackColor = True
        '
        'EnableGPUCheckBox
        '
        Me.EnableGPUCheckBox.AutoSize = True
        Me.EnableGPUCheckBox.Location = New System.Drawing.Point(190, 169)
        Me.EnableGPUCheckBox.Margin = New System.Windows.Forms.Padding(2)
        Me.EnableGPUCheckBox.Name = "EnableGPUCheckBox"
        Me.EnableGPUCheckBox.Size = New System.Drawing.Size(205, 17)
        Me.EnableGPUCheckBox.TabIndex = 6
        Me.EnableGPUCheckBox.Text = "Enable GPU / Multi-CPU Acceleration"
        Me.EnableGPUCheckBox.UseVisualStyleBackColor = True
        '
        'ProjectDirectoryLabel
        '
        Me.ProjectDirectoryLabel.Location = New System.Drawing.Point(110, 225)
        Me.ProjectDirectoryLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ProjectDirectoryLabel.Name = "ProjectDirectoryLabel"
        Me.ProjectDirectoryLabel.Size = New System.Drawing.Size(325, 29)
        Me.ProjectDirectoryLabel.TabIndex = 5
        Me.ProjectDirectoryLabel.Text = "C:\Temp\This is a test for a really long path name will it fit or will it get clip" & _
            "ped off"
        '
        'ProjectDirectoryButton
        '
        Me.ProjectDirectoryButton.Location = New System.Drawing.Point(4, 221)
        Me.ProjectDirectoryButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ProjectDirectoryButton.Name = "ProjectDirectoryButton"
        Me.ProjectDirectoryButton.Size = New System.Drawing.Size(100, 19)
        Me.ProjectDirectoryButton.TabIndex = 4
        Me.ProjectDirectoryButton.Text = "Project Directory:"
        Me.ProjectDirectoryButton.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(188, 101)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(251, 64)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Choose the type of project shell you would like the wizard to create and the direc" & _
            "tory to place the files, or choose ""None"" if you do not want the wizard to creat" & _
            "e a project shell."
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(185, 12)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(256, 124)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'LaunchProjectCheck
        '
        Me.LaunchProjectCheck.AutoSize = True
        Me.LaunchProjectCheck.Location = New System.Drawing.Point(190, 197)
        Me.LaunchProjectCheck.Margin = New System.Windows.Forms.Padding(2)
        Me.LaunchProjectCheck.Name = "LaunchProjectCheck"
        Me.LaunchProjectCheck.Size = New System.Drawing.Size(197, 17)
        Me.LaunchProjectCheck.TabIndex = 1
        Me.LaunchProjectCheck.Text = "Launch project after DLL generation"
        Me.LaunchProjectCheck.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CSharpRadio)
        Me.GroupBox1.Controls.Add(Me.NoneProjectTypeRadio)
        Me.GroupBox1.Controls.Add(Me.NSForMatlabRadio)
        Me.GroupBox1.Controls.Add(Me.TradingSolutionsRadio)
        Me.GroupBox1.Controls.Add(Me.AccessRadio)
        Me.GroupBox1.Controls.Add(Me.ExcelRadio)
        Me.GroupBox1.Controls.Add(Me.VisualCPPRadio)
        Me.GroupBox1.Controls.Add(Me.VisualBasicRadio)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 5)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(176, 212)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Project Types"
        '
        'CSharpRadio
        '
        Me.CSharpRadio.AutoSize = True
        Me.CSharpRadio.Location = New System.Drawing.Point(14, 72)
        Me.CSharpRadio.Margin = New System.Windows.Forms.Padding(2)
        Me.CSharpRadio.Name = "CSharpRadio"
        Me.CSharpRadio.Size = New System.Drawing.Size(70, 17)
        Me.CSharpRadio.TabIndex = 7
        Me.CSharpRadio.Text = "Visual C#"
        Me.CSharpRadio.UseVisualStyleBackColor = True
        '
        'NoneProjectTypeRadio
        '
        Me.NoneProjectTypeRadio.AutoSize = True
        Me.NoneProjectTypeRadio.Checked = True
        Me.NoneProjectTypeRadio.Location = New System.Drawing.Point(14, 185)
        Me.NoneProjectTypeRadio.Margin = New System.Windows.Forms.Padding(2)
        Me.NoneProjectTypeRadio.Name = "NoneProjectTypeRadio"
        Me.NoneProjectTypeRadio.Size = New System.Drawing.Size(51, 17)
        Me.NoneProjectTypeRadio.TabIndex = 6
        Me.NoneProjectTypeRadio.TabStop = True
        Me.NoneProjectTypeRadio.Text = "None"
        Me.NoneProjectTypeRadio.UseVisualStyleBackColor = True
        '
        'NSForMatlabRadio
        '
        Me.NSForMatlabRadio.AutoSize = True
        Me.NSForMatlabRadio.Location = New System.Drawing.Point(14, 150)
        Me.NSForMatlabRadio.Margin = New System.Windows.Forms.Padding(2)
        Me.NSForMatlabRadio.Name = "NSForMatlabRadio"
        Me.NSForMatlabRadio.Size = New System.Drawing.Size(158, 17)
        Me.NSForMatlabRadio.TabIndex = 5
        Me.NSForMatlabRadio.Text = "CaldeNex for MATLAB"
        Me.NSForMatlabRadio.UseVisualStyleBackColor = True
        '
        'TradingSolutionsRadio
        '
        Me.TradingSolutionsRadio.AutoSize = True
        Me.TradingSolutionsRadio.Location = New System.Drawing.Point(14, 124)
        Me.TradingSolutionsRadio.Margin = New System.Windows.Forms.Padding(2)
        Me.TradingSolutionsRadio.Name = "TradingSolutionsRadio"
        Me.TradingSolutionsRadio.Size = New System.Drawing.Size(104, 17)
        Me.TradingSolutionsRadio.TabIndex = 4
        Me.TradingSolutionsRadio.Text = "TradingSolutions"
        Me.TradingSolutionsRadio.UseVisualStyleBackColor = True
        '
        'AccessRadio
        '
        Me.AccessRadio.AutoSize = True
        Me.AccessRadio.Location = New System.Drawing.Point(112, 44)
        Me.AccessRadio.Margin = New System.Windows.Forms.Padding(2)
        Me.AccessRadio.Name = "AccessRadio"
        Me.AccessRadio.Size = New System.Drawing.Size(60, 17)
        Me.AccessRadio.TabIndex = 3
        Me.AccessRadio.Text = "Access"
        Me.AccessRadio.UseVisualStyleBackColor = True
        Me.AccessRadio.Visible = False
        '
        'ExcelRadio
        '
        Me.ExcelRadio.AutoSize = True
        Me.ExcelRadio.Location = New System.Drawing.Point(14, 98)
        Me.ExcelRadio.Margin = New System.Windows.Forms.Padding(2)
        Me.ExcelRadio.Name = "ExcelRadio"
        Me.ExcelRadio.Size = New System.Drawing.Size(51, 17)
        Me.ExcelRadio.TabIndex = 2
        Me.ExcelRadio.Text = "Excel"
        Me.ExcelRadio.UseVisualStyleBackColor = True
        '
        'VisualCPPRadio
        '
        Me.VisualCPPRadio.AutoSize = True
        Me.VisualCPPRadio.Location = New System.Drawing.Point(14, 46)
        Me.VisualCPPRadio.Margin = New System.Windows.Forms.Padding(2)
        Me.VisualCPPRadio.Name = "VisualCPPRadio"
        Me.VisualCPPRadio.Size = New System.Drawing.Size(75, 17)
        Me.VisualCPPRadio.TabIndex = 1
        Me.VisualCPPRadio.Text = "Visual C++"
        Me.VisualCPPRadio.UseVisualStyleBackColor = True
        '
        'VisualBasicRadio
        '
        Me.VisualBasicRadio.AutoSize = True
        Me.VisualBasicRadio.Location = New System.Drawing.Point(14, 20)
        Me.VisualBasicRadio.Margin = New System.Windows.Forms.Padding(2)
        Me.VisualBasicRadio.Name = "VisualBasicRadio"
        Me.VisualBasicRadio.Size = New System.Drawing.Size(82, 17)
        Me.VisualBasicRadio.TabIndex = 0
        Me.VisualBasicRadio.Text = "Visual Basic"
        Me.VisualBasicRadio.UseVisualStyleBackColor = True
        '
        'BackButton
        '
        Me.BackButton.Location = New System.Drawing.Point(255, 291)
        Me.BackButton.Margin = New System.Windows.Forms.Padding(2)
        Me.BackButton.Name = "BackButton"
        Me.BackButton.Size = New System.Drawing.Size(56, 19)
        Me.BackButton.TabIndex = 32
        Me.BackButton.Text = "< Back"
        Me.BackButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(316, 291)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(2)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(56, 19)
        Me.NextButton.TabIndex = 31
        Me.NextButton.Text = "Next >"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'FinishButton
        '
        Me.FinishButton.Location = New System.Drawing.Point(376, 291)
        Me.FinishButton.Margin = New System.Windows.Forms.Padding(2)
        Me.FinishButton.Name = "FinishButton"
        Me.FinishButton.Size = New System.Drawing.Size(56, 19)
        Me.FinishButton.TabIndex = 30
        Me.FinishButton.Text = "Finish"
        Me.FinishButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.Location = New System.Drawing.Point(97, 291)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(2)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(56, 19)
        Me.CancelButton.TabIndex = 29
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'HelpButton
        '
        Me.HelpButton.Location = New System.Drawing.Point(14, 291)
        Me.HelpButton.Margin = New System.Windows.Forms.Padding(2)
        Me.HelpButton.Name = "HelpButton"
        Me.HelpButton.Size = New System.Drawing.Size(56, 19)
        Me.HelpButton.TabIndex = 28
        Me.HelpButton.Text = "Help"
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'StatusText
        '
        Me.StatusText.Location = New System.Drawing.Point(11, 314)
        Me.StatusText.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.StatusText.Name = "StatusText"
        Me.StatusText.Size = New System.Drawing.Size(422, 19)
        Me.StatusText.TabIndex = 33
        '
        'CustomSolutionWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(448, 338)
        Me.Controls.Add(Me.StatusText)
        Me.Controls.Add(Me.BackButton)
        Me.Controls.Add(Me.NextButton)
        Me.Controls.Add(Me.FinishButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.HelpButton)
        Me.Controls.Add(Me.TabControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "CustomSolutionWizard"
        Me.Text = APPLICATION_NAME
        Me.TabControl.ResumeLayout(False)
        Me.BreadboardTabPage.ResumeLayout(False)
        Me.BreadboardTabPage.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ProjectTabPage.ResumeLayout(False)
        Me.ProjectTabPage.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents BreadboardTabPage As System.Windows.Forms.TabPage
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NDModeCheck As System.Windows.Forms.CheckBox
End Class
