''' <summary>
''' Activation and management of this computer's licences. Only a first form for now: it holds
''' the licensing object it works through.
''' </summary>
Friend Class frmChecklistActivation
    Inherits frmNDDropShadowForm

    Private m_Licensing As clsNDLicensing
    Friend WithEvents lblTitle As Label
    Friend WithEvents btnClose As Button

    Public Sub New(ByVal licensing As clsNDLicensing)
        m_Licensing = licensing

        lblTitle = New Label With {.AutoSize = True, .Location = New Point(12, 10), .Text = "Manage Licenses", _
            .Font = New Font("Segoe UI Semibold", 14.25!, FontStyle.Regular, GraphicsUnit.Point)}
        btnClose = New Button With {.Location = New Point(367, 285), .Size = New Size(75, 23), .Text = "Close"}
        BackColor = Color.White
        ClientSize = New Size(454, 320)
        Controls.Add(lblTitle)
        Controls.Add(btnClose)
        CancelButton = btnClose
        FormBorderStyle = FormBorderStyle.None
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        Text = "License Activation"
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
