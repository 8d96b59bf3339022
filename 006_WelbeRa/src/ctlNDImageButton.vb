''' <summary>
''' A button that shows BackgroundRolloverImage instead of its BackgroundImage while the pointer
''' is over it.
''' </summary>
Public Class ctlNDImageButton
    Inherits Button

    Private m_BackgroundRolloverImage As Image = Nothing
    Private m_BackgroundImageNormal As Image = Nothing

    Public Property BackgroundRolloverImage() As Image
        Get
            Return m_BackgroundRolloverImage
        End Get
        Set(ByVal value As Image)
            m_BackgroundRolloverImage = value
        End Set
    End Property

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        If m_BackgroundRolloverImage IsNot Nothing AndAlso m_BackgroundImageNormal Is Nothing Then
            m_BackgroundImageNormal = BackgroundImage
            BackgroundImage = m_BackgroundRolloverImage
        End If
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        If m_BackgroundImageNormal IsNot Nothing Then
            BackgroundImage = m_BackgroundImageNormal
            m_BackgroundImageNormal = Nothing
        End If
        MyBase.OnMouseLeave(e)
    End Sub

End Class
