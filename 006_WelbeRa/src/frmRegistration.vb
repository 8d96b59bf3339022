''' <summary>
''' Registration for the free trial. Only a first form for now: it holds the licensing object it
''' works through and tells its caller whether the password dialog should follow.
''' </summary>
Friend Class frmRegistration
    Inherits frmNDDropShadowForm

    Private m_Licensing As clsNDLicensing
    Private m_DisplayPasswordDialogOnExit As Boolean = False
    Friend WithEvents lblTitle As Label
    Friend WithEvents btnCancel As Button

    Public Sub New(ByVal licensing As clsNDLicensing)
        m_Licensing = licensing

        lblTitle = New Label With {.AutoSize = True, .Location = New Point(12, 10), .Text = "Register for Free Trial", _
            .Font = New Font("Segoe UI Semibold", 14.25!, FontStyle.Regular, GraphicsUnit.Point)}
        btnCancel = New Button With {.Location = New Point(367, 285), .Size = New Size(75, 23), .Text = "Cancel"}
        BackColor = Color.White
        ClientSize = New Size(454, 320)
        Controls.Add(lblTitle)
        Controls.Add(btnCancel)
        CancelButton = btnCancel
        FormBorderStyle = FormBorderStyle.None
        KeyPreview = True
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        Text = "Registration Form"
    End Sub

    ''' <summary>
    ''' True when the user closed the form wanting to enter the trial password next.
    ''' </summary>
    Public ReadOnly Property DisplayPasswordDialogOnExit() As Boolean
        Get
            Return m_DisplayPasswordDialogOnExit
        End Get
    End Property

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class
