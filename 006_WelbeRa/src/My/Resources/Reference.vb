' Supplies the program's embedded strings and bitmaps through one lazily created ResourceManager,
' and defines the data and message types for a SOAP service's operations. Every resource property
' reads through the shared ResourceManager property, using the optional culture held by the
' module. Each service operation has a request message that wraps a body of ordered data members,
' and a response message that wraps a body holding the result. A caller fills a body, wraps it in
' its request message, and reads the result from the body of the matching response. FileAttachment
' is a serializable data contract that raises PropertyChanged whenever one of its three values is
' replaced.
Imports System.Runtime.Serialization

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        ''' <summary>
        ''' Cache for the manager. It stays Nothing until the ResourceManager property is first
        ''' read, and every lookup property below reuses it after that.
        ''' </summary>
        Private resourceMan As Global.System.Resources.ResourceManager

        ''' <summary>
        ''' Culture override for every lookup below. While it is Nothing, ResourceManager uses the
        ''' current thread's CurrentUICulture.
        ''' </summary>
        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                ' Creates the manager on first access only, so all later reads return the same
                ' instance.
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    ' The manager searches for resources under the base name "Resources" in the
                    ' assembly that contains this module. A missing resource set does not fail
                    ' here; it fails later, when a lookup first runs.
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                ' Returns the cached instance, which is the same object on every call after the
                ' first.
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                ' Returns Nothing unless a caller has set a culture, which means the thread's UI
                ' culture decides each lookup.
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                ' The new value takes effect on the next lookup of any property. Strings or
                ' bitmaps already returned are not reloaded.
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property AlreadyRegistered() As String
            Get
                ' GetString walks the culture fallback chain. For example, with fr-CA it tries
                ' fr-CA, then fr, then the neutral resources, and it returns Nothing if none of
                ' them holds the key.
                Return ResourceManager.GetString("AlreadyRegistered", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property classicnsHead() As System.Drawing.Bitmap
            Get
                ' GetObject returns an untyped Object, so CType converts it. A missing resource
                ' gives Nothing, which converts to Nothing. A resource of any other type makes
                ' CType throw InvalidCastException.
                Dim obj As Object = ResourceManager.GetObject("classicnsHead", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property classicnsHover() As System.Drawing.Bitmap
            Get
                ' Follows the same path as the bitmap property above: a keyed GetObject under the
                ' current culture setting, then a cast that passes Nothing through.
                Dim obj As Object = ResourceManager.GetObject("classicnsHover", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property classicnsHoverEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("classicnsHoverEdit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property classicnsUp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("classicnsUp", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property classicnsUpEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("classicnsUpEdit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property contentBG() As System.Drawing.Bitmap
            Get
                ' The string key must match the resource entry exactly. A misspelled key produces
                ' no compile error; it only yields Nothing at run time.
                Dim obj As Object = ResourceManager.GetObject("contentBG", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property contentBGAlert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("contentBGAlert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property contentBGAlertEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("contentBGAlertEdit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property contentBGEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("contentBGEdit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property InvalidMark() As System.Drawing.Bitmap
            Get
                ' Callers that draw this image should allow for Nothing when the entry is absent
                ' from the resolved culture and the neutral resources.
                Dim obj As Object = ResourceManager.GetObject("InvalidMark", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property largePanelEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("largePanelEdit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property midPanelEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("midPanelEdit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ns4xlEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ns4xlEdit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ns4xlHover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ns4xlHover", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ns4xlHoverEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ns4xlHoverEdit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ns4xlUp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ns4xlUp", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nsinfEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nsinfEdit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nsinfHover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nsinfHover", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nsinfHoverEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nsinfHoverEdit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nsinfUp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nsinfUp", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nsLauncherHeader() As System.Drawing.Bitmap
            Get
                ' The keys here and in the next two properties differ only by suffix, and each one
                ' resolves to its own separate entry.
                Dim obj As Object = ResourceManager.GetObject("nsLauncherHeader", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nsLauncherHeader_1000() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nsLauncherHeader_1000", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nsLauncherHeader_1200() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nsLauncherHeader_1200", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RegPanel() As System.Drawing.Bitmap
            Get
                ' Goes through the shared manager, so a culture set through Culture also applies
                ' to this image.
                Dim obj As Object = ResourceManager.GetObject("RegPanel", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property RequiredFields() As String
            Get
                ' Returns the localized text for this key, or Nothing when no culture in the
                ' fallback chain defines it.
                Return ResourceManager.GetString("RequiredFields", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property smallPanelEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smallPanelEdit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property StartTrial() As String
            Get
                ' Looked up on each read rather than stored, so a change to Culture applies the
                ' next time this property is read.
                Return ResourceManager.GetString("StartTrial", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property UtilitiesPanel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UtilitiesPanel", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ValidCheckMark() As System.Drawing.Bitmap
            Get
                ' Uses the same GetObject and cast pattern as the other bitmap properties. Only
                ' the key string differs.
                Dim obj As Object = ResourceManager.GetObject("ValidCheckMark", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

Namespace WelbeRa

''' <summary>
''' Marked both as a data contract and as Serializable, so it can travel through
''' DataContractSerializer and through binary serialization. The contract name is fixed as
''' FileAttachment, so renaming the class does not change the XML.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 System.Runtime.Serialization.DataContractAttribute(Name:="FileAttachment", [Namespace]:="http://gallavan.com/WelbeRa/"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class FileAttachment
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Excluded from binary serialization. Unknown XML elements are kept only across data contract
    ''' round trips, through the ExtensionData property.
    ''' </summary>
    <System.NonSerializedAttribute()> _
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

    ''' <summary>
    ''' OptionalField lets binary deserialization accept a stream that lacks this field; the field
    ''' then stays Nothing instead of causing an error. The same holds for the two fields below.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private DataField() As Byte

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private MediaTypeField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private NameField As String

    ''' <summary>
    ''' Hidden from property grids. On a data contract read, DataContractSerializer stores here any
    ''' elements it does not recognise, and it writes them back out on the next write, so those
    ''' elements survive a round trip through this class.
    ''' </summary>
    <Global.System.ComponentModel.BrowsableAttribute(False)> _
    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
            Me.extensionDataField = value
        End Set
    End Property

    ''' <summary>
    ''' With EmitDefaultValue set to False, a Nothing array is left out of the XML entirely. An
    ''' empty array is not Nothing, so it is still written.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False)> _
    Public Property Data() As Byte()
        Get
            Return Me.DataField
        End Get
        Set(ByVal value() As Byte)
            ' The check compares references, not contents. Assigning the same array again raises
            ' no event, and changing bytes inside the current array raises none either.
            If (Object.ReferenceEquals(Me.DataField, value) <> True) Then
                Me.DataField = value
                Me.RaisePropertyChanged("Data")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Left out of the XML when Nothing, as with Data.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False)> _
    Public Property MediaType() As String
        Get
            Return Me.MediaTypeField
        End Get
        Set(ByVal value As String)
            ' Strings are compared by identity here. A different string instance with equal text,
            ' such as a newly built "image/png" replacing an earlier "image/png", still counts as
            ' a change and raises the event.
            If (Object.ReferenceEquals(Me.MediaTypeField, value) <> True) Then
                Me.MediaTypeField = value
                Me.RaisePropertyChanged("MediaType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Serialized under the member name Name and left out of the XML when Nothing.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False)> _
    Public Property Name() As String
        Get
            Return Me.NameField
        End Get
        Set(ByVal value As String)
            ' Uses the same identity test as MediaType, so the event fires only when a different
            ' string instance is assigned.
            If (Object.ReferenceEquals(Me.NameField, value) <> True) Then
                Me.NameField = value
                Me.RaisePropertyChanged("Name")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Carries the property name supplied by RaisePropertyChanged. Subscribers can use it to tell
    ''' which of the three values was replaced.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called by each setter only after its field has been updated, so handlers that read the
    ''' property see the new value.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' When no handler is attached, RaiseEvent does nothing, so setters are free to call this
        ' without any subscribers.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Request message for the customer licence list operation. With IsWrapped set to False, there is
''' no extra wrapper element, and the body member itself becomes the SOAP body content.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.ServiceModel.MessageContractAttribute(IsWrapped:=false)> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class GetCustomerLicenseListRequest
    
    ''' <summary>
    ''' Written as the element GetCustomerLicenseList in the service namespace. That element name
    ''' and namespace must match what the service expects.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetCustomerLicenseList", [Namespace]:="http://gallavan.com/WelbeRa/", Order:=0)> _
    Public Body As GetCustomerLicenseListRequestBody
    
    ''' <summary>
    ''' A parameterless constructor for serialization. Body stays Nothing until it is assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Only stores the reference it is given. No checks are made, so passing Nothing leaves the
    ''' message without a body.
    ''' </summary>
    Public Sub New(ByVal Body As GetCustomerLicenseListRequestBody)
        MyBase.New
        Me.Body = Body
    End Sub
End Class

''' <summary>
''' Fields are serialized as elements in the Order values below: serverPassword, then customerEmail,
''' then customerPassword.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://gallavan.com/WelbeRa/")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class GetCustomerLicenseListRequestBody
    
    ''' <summary>
    ''' With EmitDefaultValue set to False, a Nothing value is left out of the XML. Each of the
    ''' three string fields in this class is left out the same way when Nothing.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)> _
    Public serverPassword As String
    
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)> _
    Public customerEmail As String
    
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)> _
    Public customerPassword As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' The arguments are assigned in the same order as the serialized elements. Nothing is trimmed
    ''' or validated before sending.
    ''' </summary>
    Public Sub New(ByVal serverPassword As String, ByVal customerEmail As String, ByVal customerPassword As String)
        MyBase.New
        Me.serverPassword = serverPassword
        Me.customerEmail = customerEmail
        Me.customerPassword = customerPassword
    End Sub
End Class

''' <summary>
''' Response message for the licence list call. It is unwrapped in the same way as its request.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.ServiceModel.MessageContractAttribute(IsWrapped:=false)> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class GetCustomerLicenseListResponse
    
    ''' <summary>
    ''' The body element is expected to be named GetCustomerLicenseListResponse in the same
    ''' namespace as the request.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetCustomerLicenseListResponse", [Namespace]:="http://gallavan.com/WelbeRa/", Order:=0)> _
    Public Body As GetCustomerLicenseListResponseBody
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal Body As GetCustomerLicenseListResponseBody)
        MyBase.New
        Me.Body = Body
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://gallavan.com/WelbeRa/")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class GetCustomerLicenseListResponseBody
    
    ''' <summary>
    ''' The result stays a raw XmlElement, so the caller has to read its child nodes itself. It is
    ''' Nothing if the reply leaves the element out.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)> _
    Public GetCustomerLicenseListResult As System.Xml.XmlElement
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal GetCustomerLicenseListResult As System.Xml.XmlElement)
        MyBase.New
        Me.GetCustomerLicenseListResult = GetCustomerLicenseListResult
    End Sub
End Class

''' <summary>
''' Request message for fetching one customer record. The body member is placed directly in the SOAP
''' body.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.ServiceModel.MessageContractAttribute(IsWrapped:=false)> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class GetCustomerRecordRequest
    
    ''' <summary>
    ''' Written as the element GetCustomerRecord in the service namespace.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetCustomerRecord", [Namespace]:="http://gallavan.com/WelbeRa/", Order:=0)> _
    Public Body As GetCustomerRecordRequestBody
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal Body As GetCustomerRecordRequestBody)
        MyBase.New
        Me.Body = Body
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://gallavan.com/WelbeRa/")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class GetCustomerRecordRequestBody
    
    ''' <summary>
    ''' Serialized first, ahead of email, because of the Order values.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)> _
    Public serverPassword As String
    
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)> _
    Public email As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Copies both strings as given, with no validation.
    ''' </summary>
    Public Sub New(ByVal serverPassword As String, ByVal email As String)
        MyBase.New
        Me.serverPassword = serverPassword
        Me.email = email
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.ServiceModel.MessageContractAttribute(IsWrapped:=false)> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class GetCustomerRecordResponse
    
    ''' <summary>
    ''' Read from the GetCustomerRecordResponse element of the reply.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetCustomerRecordResponse", [Namespace]:="http://gallavan.com/WelbeRa/", Order:=0)> _
    Public Body As GetCustomerRecordResponseBody
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal Body As GetCustomerRecordResponseBody)
        MyBase.New
        Me.Body = Body
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://gallavan.com/WelbeRa/")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class GetCustomerRecordResponseBody
    
    ''' <summary>
    ''' Holds the record as untyped XML. Parsing it is up to the caller, and it is Nothing when the
    ''' element is absent.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)> _
    Public GetCustomerRecordResult As System.Xml.XmlElement
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal GetCustomerRecordResult As System.Xml.XmlElement)
        MyBase.New
        Me.GetCustomerRecordResult = GetCustomerRecordResult
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.ServiceModel.MessageContractAttribute(IsWrapped:=false)> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class LogFailedProspectRequest
    
    ''' <summary>
    ''' Written as the element LogFailedProspect in the service namespace.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Name:="LogFailedProspect", [Namespace]:="http://gallavan.com/WelbeRa/", Order:=0)> _
    Public Body As LogFailedProspectRequestBody
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal Body As LogFailedProspectRequestBody)
        MyBase.New
        Me.Body = Body
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://gallavan.com/WelbeRa/")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class LogFailedProspectRequestBody
    
    ''' <summary>
    ''' Only the string fields of this class use EmitDefaultValue False. The typed and Integer
    ''' fields below are always written.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)> _
    Public serverPassword As String
    
    ''' <summary>
    ''' No EmitDefaultValue setting, so a value is sent even when it is the default for
    ''' FailedProspectStateFlags.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=1)> _
    Public prospectState As FailedProspectStateFlags
    
    ''' <summary>
    ''' Always serialized, as element number 2, as a RalmeLio value.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=2)> _
    Public productID As RalmeLio
    
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)> _
    Public productVersion As String
    
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)> _
    Public machineSerialNumber As String
    
    ''' <summary>
    ''' Always written, so a value of 0 still appears in the XML instead of being left out.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=5)> _
    Public machineBitDepth As Integer
    
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=6)> _
    Public emailAddress As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Takes the seven values in the same order as their Order numbers and stores each one as
    ''' given.
    ''' </summary>
    Public Sub New(ByVal serverPassword As String, ByVal prospectState As FailedProspectStateFlags, ByVal productID As RalmeLio, ByVal productVersion As String, ByVal machineSerialNumber As String, ByVal machineBitDepth As Integer, ByVal emailAddress As String)
        MyBase.New
        Me.serverPassword = serverPassword
        Me.prospectState = prospectState
        Me.productID = productID
        Me.productVersion = productVersion
        Me.machineSerialNumber = machineSerialNumber
        Me.machineBitDepth = machineBitDepth
        Me.emailAddress = emailAddress
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.ServiceModel.MessageContractAttribute(IsWrapped:=false)> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class LogFailedProspectResponse
    
    ''' <summary>
    ''' Read from the LogFailedProspectResponse element.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Name:="LogFailedProspectResponse", [Namespace]:="http://gallavan.com/WelbeRa/", Order:=0)> _
    Public Body As LogFailedProspectResponseBody
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal Body As LogFailedProspectResponseBody)
        MyBase.New
        Me.Body = Body
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://gallavan.com/WelbeRa/")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class LogFailedProspectResponseBody
    
    ''' <summary>
    ''' Always deserialized into a LogFailedProspectRC. If the reply leaves the element out, the
    ''' field keeps its default value.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=0)> _
    Public LogFailedProspectResult As LogFailedProspectRC
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal LogFailedProspectResult As LogFailedProspectRC)
        MyBase.New
        Me.LogFailedProspectResult = LogFailedProspectResult
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.ServiceModel.MessageContractAttribute(IsWrapped:=false)> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class RequestEvaluationRequest
    
    ''' <summary>
    ''' Written as the element RequestEvaluation in the service namespace.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Name:="RequestEvaluation", [Namespace]:="http://gallavan.com/WelbeRa/", Order:=0)> _
    Public Body As RequestEvaluationRequestBody
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal Body As RequestEvaluationRequestBody)
        MyBase.New
        Me.Body = Body
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://gallavan.com/WelbeRa/")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class RequestEvaluationRequestBody
    
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)> _
    Public serverPassword As String
    
    ''' <summary>
    ''' The registration details travel as an XmlElement. The caller builds that XML, and it is left
    ''' out of the message when Nothing.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)> _
    Public registrationInformationXML As System.Xml.XmlElement
    
    ''' <summary>
    ''' Always written, with no EmitDefaultValue setting. The same is true of machineBitDepth.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=2)> _
    Public productID As RalmeLio
    
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)> _
    Public productVersion As String
    
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)> _
    Public machineSerialNumber As String
    
    <System.Runtime.Serialization.DataMemberAttribute(Order:=5)> _
    Public machineBitDepth As Integer
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Copies six values in serialization order. The registration XML is stored by reference, so
    ''' later changes to that element before the call are sent.
    ''' </summary>
    Public Sub New(ByVal serverPassword As String, ByVal registrationInformationXML As System.Xml.XmlElement, ByVal productID As RalmeLio, ByVal productVersion As String, ByVal machineSerialNumber As String, ByVal machineBitDepth As Integer)
        MyBase.New
        Me.serverPassword = serverPassword
        Me.registrationInformationXML = registrationInformationXML
        Me.productID = productID
        Me.productVersion = productVersion
        Me.machineSerialNumber = machineSerialNumber
        Me.machineBitDepth = machineBitDepth
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.ServiceModel.MessageContractAttribute(IsWrapped:=false)> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class RequestEvaluationResponse
    
    ''' <summary>
    ''' Read from the RequestEvaluationResponse element.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Name:="RequestEvaluationResponse", [Namespace]:="http://gallavan.com/WelbeRa/", Order:=0)> _
    Public Body As RequestEvaluationResponseBody
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal Body As RequestEvaluationResponseBody)
        MyBase.New
        Me.Body = Body
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://gallavan.com/WelbeRa/")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class RequestEvaluationResponseBody
    
    ''' <summary>
    ''' Holds a RequestEvaluationRC, which is always deserialized. It keeps its default value when
    ''' the element is absent.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=0)> _
    Public RequestEvaluationResult As RequestEvaluationRC
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal RequestEvaluationResult As RequestEvaluationRC)
        MyBase.New
        Me.RequestEvaluationResult = RequestEvaluationResult
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.ServiceModel.MessageContractAttribute(IsWrapped:=false)> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class RequestPasswordEmailRequest
    
    ''' <summary>
    ''' Written as the element RequestPasswordEmail in the service namespace.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Name:="RequestPasswordEmail", [Namespace]:="http://gallavan.com/WelbeRa/", Order:=0)> _
    Public Body As RequestPasswordEmailRequestBody
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal Body As RequestPasswordEmailRequestBody)
        MyBase.New
        Me.Body = Body
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://gallavan.com/WelbeRa/")> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Class RequestPasswordEmailRequestBody
    
    ''' <summary>
    ''' The two string fields go out in Order 0 and then 1, and each is left out when Nothing.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)> _
    Public serverPassword As String
    
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)> _
    Public emailAddress As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Stores both arguments unchanged. The email address is not checked for format before the
    ''' message is sent.
    ''' </summary>
    Public Sub New(ByVal serverPassword As String, ByVal emailAddress As String)
        MyBase.New
        Me.serverPassword = serverPassword
        Me.emailAddress = emailAddress
    End Sub
End Class
End Namespace
