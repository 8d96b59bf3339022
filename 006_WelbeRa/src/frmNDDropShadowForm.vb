''' <summary>
''' Base of the borderless dialogs: asks the window system for a drop shadow around the window,
''' which sets it off from the window behind it.
''' </summary>
Public Class frmNDDropShadowForm
    Inherits Form

    Private Const CS_DROPSHADOW As Integer = &H20000

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or CS_DROPSHADOW
            Return cp
        End Get
    End Property

End Class
