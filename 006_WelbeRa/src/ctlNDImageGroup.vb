''' <summary>
''' A container for a group of controls that draws its BackgroundImage over its whole area, with
''' no border and no caption.
''' </summary>
Public Class ctlNDImageGroup
    Inherits Panel

    Public Sub New()
        BackgroundImageLayout = ImageLayout.Stretch
    End Sub

End Class
