' Stands in for the Add-in Express framework (namespace AddinExpress.MSO), which no registry
' serves: only the members that the add-in calls. The host that loads an add-in module hands it
' its application through OnConnection and raises the buttons' events when they are clicked.
' Each command bar and ribbon control adds itself to the container it is created in.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Public Enum ADXOfficeHostApp
    ohaExcel
End Enum

<Flags>
Public Enum ADXRibbons As Long
    None = 0
End Enum

Public Enum ADXRibbonXControlSize
    Regular
    Large
End Enum

' The ribbon control that the host passes to a click handler.
Public Interface IRibbonControl
End Interface

Public Class ADXAddinModule
    Inherits Component

    Private Shared current As ADXAddinModule

    Public Sub New()
        current = Me
    End Sub

    Public Shared ReadOnly Property CurrentInstance As ADXAddinModule
        Get
            Return current
        End Get
    End Property

    Public ReadOnly Property HostApplication As Object
    Public Property AddinName As String
    Public Property RegisterForAllUsers As Boolean
    Public Property SupportedApps As ADXOfficeHostApp

    ' Called by the host when it loads the module.
    Public Sub OnConnection(ByVal application As Object)
        _HostApplication = application
    End Sub

    ' The container that holds the module's command bars and ribbon tabs.
    Public Overridable Function GetContainer() As IContainer
        Return Nothing
    End Function

    ' The host here keeps no command bars of its own, so nothing is left to remove.
    Public Overridable Sub UninstallControls()
    End Sub

    ' There is no COM registry here: registering and unregistering have nothing to do.
    Public Shared Sub ADXRegister(ByVal t As Type)
    End Sub

    Public Shared Sub ADXUnregister(ByVal t As Type)
    End Sub

End Class

Public Class ADXCommandBar
    Inherits Component

    Public Sub New(ByVal container As IContainer)
        container.Add(Me)
    End Sub

    Public Property CommandBarName As String
    Public Property CommandBarTag As String
    Public Property SupportedApps As ADXOfficeHostApp
    Public Property UpdateCounter As Integer
    Public ReadOnly Property Controls As New List(Of ADXCommandBarControl)

End Class

Public MustInherit Class ADXCommandBarControl
    Inherits Component

    Protected Sub New(ByVal container As IContainer)
        container.Add(Me)
    End Sub

    Public Property Caption As String
    Public Property ControlTag As String
    Public Property UpdateCounter As Integer

End Class

Public Class ADXCommandBarPopup
    Inherits ADXCommandBarControl

    Public Sub New(ByVal container As IContainer)
        MyBase.New(container)
    End Sub

    Public ReadOnly Property Controls As New List(Of ADXCommandBarControl)

End Class

Public Class ADXCommandBarButton
    Inherits ADXCommandBarControl

    Public Event Click(ByVal sender As Object)

    Public Sub New(ByVal container As IContainer)
        MyBase.New(container)
    End Sub

    Public Property ImageTransparentColor As Color

    ' Called by the host when the user clicks the button.
    Public Sub PerformClick()
        RaiseEvent Click(Me)
    End Sub

End Class

Public MustInherit Class ADXRibbonControl
    Inherits Component

    Protected Sub New(ByVal container As IContainer)
        container.Add(Me)
    End Sub

    Public Property Caption As String
    Public Property Id As String
    Public Property Ribbons As ADXRibbons

End Class

Public Class ADXRibbonTab
    Inherits ADXRibbonControl

    Public Sub New(ByVal container As IContainer)
        MyBase.New(container)
    End Sub

    Public ReadOnly Property Controls As New List(Of ADXRibbonControl)

End Class

Public Class ADXRibbonGroup
    Inherits ADXRibbonControl

    Public Sub New(ByVal container As IContainer)
        MyBase.New(container)
    End Sub

    Public Property ImageTransparentColor As Color
    Public ReadOnly Property Controls As New List(Of ADXRibbonControl)

End Class

Public Class ADXRibbonMenu
    Inherits ADXRibbonControl

    Public Sub New(ByVal container As IContainer)
        MyBase.New(container)
    End Sub

    Public Property Image As Integer
    Public Property ImageList As ImageList
    Public Property ImageTransparentColor As Color
    Public Property Size As ADXRibbonXControlSize
    Public ReadOnly Property Controls As New List(Of ADXRibbonControl)

End Class

Public Class ADXRibbonMenuSeparator
    Inherits ADXRibbonControl

    Public Sub New(ByVal container As IContainer)
        MyBase.New(container)
    End Sub

End Class

Public Class ADXRibbonButton
    Inherits ADXRibbonControl

    Public Event OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean)

    Public Sub New(ByVal container As IContainer)
        MyBase.New(container)
    End Sub

    Public Property Image As Integer
    Public Property ImageList As ImageList
    Public Property ImageTransparentColor As Color
    Public Property Size As ADXRibbonXControlSize

    ' Called by the host when the user clicks the button; a plain button is never pressed.
    Public Sub PerformClick()
        RaiseEvent OnClick(Me, Nothing, False)
    End Sub

End Class
