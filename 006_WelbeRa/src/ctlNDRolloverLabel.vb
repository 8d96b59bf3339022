''' <summary>
''' A label that can show ForeColorRollover while the pointer is over it, when
''' ChangeColorOnRollover is set, and its own ForeColor again when the pointer leaves.
''' </summary>
Public Class ctlNDRolloverLabel
    Inherits Label

    Private m_ChangeColorOnRollover As Boolean = False
    Private m_ForeColorRollover As Color = SystemColors.HotTrack
    Private m_ForeColorNormal As Color = Color.Empty

    Public Property ChangeColorOnRollover() As Boolean
        Get
            Return m_ChangeColorOnRollover
        End Get
        Set(ByVal value As Boolean)
            m_ChangeColorOnRollover = value
        End Set
    End Property

    Public Property ForeColorRollover() As Color
        Get
            Return m_ForeColorRollover
        End Get
        Set(ByVal value As Color)
            m_ForeColorRollover = value
        End Set
    End Property

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        If m_ChangeColorOnRollover AndAlso m_ForeColorNormal = Color.Empty Then
            m_ForeColorNormal = ForeColor
            ForeColor = m_ForeColorRollover
        End If
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        If m_ForeColorNormal <> Color.Empty Then
            ForeColor = m_ForeColorNormal
            m_ForeColorNormal = Color.Empty
        End If
        MyBase.OnMouseLeave(e)
    End Sub

End Class
