<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VBShellDlg
    Inherits System.Windows.Forms.Form

    Friend WithEvents TrainButton As System.Windows.Forms.Button
    Friend WithEvents TestButton As System.Windows.Forms.Button
    Friend WithEvents OutputBox As System.Windows.Forms.TextBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TrainButton = New System.Windows.Forms.Button()
        Me.TestButton = New System.Windows.Forms.Button()
        Me.OutputBox = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        Me.TrainButton.Location = New System.Drawing.Point(12, 12)
        Me.TrainButton.Size = New System.Drawing.Size(90, 25)
        Me.TrainButton.Text = "Train"
        Me.TestButton.Location = New System.Drawing.Point(108, 12)
        Me.TestButton.Size = New System.Drawing.Size(90, 25)
        Me.TestButton.Text = "Test"
        Me.OutputBox.Location = New System.Drawing.Point(12, 45)
        Me.OutputBox.Multiline = True
        Me.OutputBox.ReadOnly = True
        Me.OutputBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.OutputBox.Size = New System.Drawing.Size(360, 200)
        Me.ClientSize = New System.Drawing.Size(384, 257)
        Me.Controls.Add(Me.TrainButton)
        Me.Controls.Add(Me.TestButton)
        Me.Controls.Add(Me.OutputBox)
        Me.Text = "VBShell"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
