' Client-side WCF proxy for the WelbeRa SOAP service. It consists of unwrapped message contracts
' that each carry one data-contract body, plus a client class that sends them. Most operations on
' WelbeRaSoapClient appear twice. One overload passes a request message object straight to the
' channel. The other takes plain parameters, fills a new body, routes through the WelbeRaSoap
' interface to that first overload, and returns only the reply body's result field. GetServerTime
' has no wrapper and calls the channel directly. SendSupportEmail also returns an error text
' through a ByRef argument.
Option Strict On
Option Explicit On

Namespace WelbeRa



''' <summary>
''' With IsWrapped set to false, no wrapper element is added around the message, so the Body field
''' is written directly as the SOAP body element named in its MessageBodyMember attribute.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
Public Class RequestPasswordEmailResponse
    
    ''' <summary>
    ''' Order 0 because this is the only body member; the element name and namespace must match what
    ''' the service's reply contains.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Name:="RequestPasswordEmailResponse", [Namespace]:="http://gallavan.com/WelbeRa/", Order:=0)>  _
    Public Body As WelbeRa.RequestPasswordEmailResponseBody
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal Body As WelbeRa.RequestPasswordEmailResponseBody)
        MyBase.New
        Me.Body = Body
    End Sub
End Class

''' <summary>
''' Data contract for the reply's content, serialized as the child elements of the
''' RequestPasswordEmailResponse body element.
''' </summary>
<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://gallavan.com/WelbeRa/"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
Public Class RequestPasswordEmailResponseBody
    
    ''' <summary>
    ''' This member has no EmitDefaultValue:=false, so the result code is written even when it holds
    ''' its type's default value.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
    Public RequestPasswordEmailResult As RequestPasswordRC
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal RequestPasswordEmailResult As RequestPasswordRC)
        MyBase.New
        Me.RequestPasswordEmailResult = RequestPasswordEmailResult
    End Sub
End Class

''' <summary>
''' Request message for SendSupportEmail; unwrapped, so the single Body field becomes the
''' SendSupportEmail body element.
''' </summary>
<System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
Public Class SendSupportEmailRequest
    
    <System.ServiceModel.MessageBodyMemberAttribute(Name:="SendSupportEmail", [Namespace]:="http://gallavan.com/WelbeRa/", Order:=0)>  _
    Public Body As WelbeRa.SendSupportEmailRequestBody
    
    ''' <summary>
    ''' The flat SendSupportEmail overload in the client uses this constructor and assigns Body
    ''' right afterwards.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal Body As WelbeRa.SendSupportEmailRequestBody)
        MyBase.New
        Me.Body = Body
    End Sub
End Class

''' <summary>
''' Every member here is marked EmitDefaultValue:=false, and the Order values 0 to 6 fix the element
''' sequence the service receives.
''' </summary>
<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://gallavan.com/WelbeRa/"),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class SendSupportEmailRequestBody
    
    ''' <summary>
    ''' EmitDefaultValue:=false means a field left as Nothing is omitted from the message; an empty
    ''' string "" is not the default, so it is still sent as an empty element.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
    Public serverPassword As String
    
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
    Public fromEmailAddress As String
    
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
    Public toEmailAddress As String
    
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
    Public subject As String
    
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
    Public body As String
    
    ''' <summary>
    ''' Nothing leaves the element out entirely, whereas an empty array is not the default and is
    ''' sent as an empty element.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=5)>  _
    Public fileAttachmentArray() As FileAttachment
    
    ''' <summary>
    ''' errorMessage travels in both directions: the client copies the caller's ByRef value here and
    ''' later reads the reply's errorMessage back.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=6)>  _
    Public errorMessage As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Each argument is assigned unchanged in the same order as the fields; the constructor does no
    ''' validation or null handling.
    ''' </summary>
    Public Sub New(ByVal serverPassword As String, ByVal fromEmailAddress As String, ByVal toEmailAddress As String, ByVal subject As String, ByVal body As String, ByVal fileAttachmentArray() As FileAttachment, ByVal errorMessage As String)
        MyBase.New
        Me.serverPassword = serverPassword
        Me.fromEmailAddress = fromEmailAddress
        Me.toEmailAddress = toEmailAddress
        Me.subject = subject
        Me.body = body
        Me.fileAttachmentArray = fileAttachmentArray
        Me.errorMessage = errorMessage
    End Sub
End Class

''' <summary>
''' Unwrapped reply message for SendSupportEmail; its Body field is the SendSupportEmailResponse
''' element.
''' </summary>
<System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
Public Class SendSupportEmailResponse
    
    <System.ServiceModel.MessageBodyMemberAttribute(Name:="SendSupportEmailResponse", [Namespace]:="http://gallavan.com/WelbeRa/", Order:=0)>  _
    Public Body As WelbeRa.SendSupportEmailResponseBody
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal Body As WelbeRa.SendSupportEmailResponseBody)
        MyBase.New
        Me.Body = Body
    End Sub
End Class

<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://gallavan.com/WelbeRa/"),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
Public Class SendSupportEmailResponseBody
    
    ''' <summary>
    ''' Written even at its default value, because EmitDefaultValue:=false is not set on this
    ''' member.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
    Public SendSupportEmailResult As SendSupportEmailRC
    
    ''' <summary>
    ''' When the reply has no errorMessage element, this field stays Nothing, and the client passes
    ''' that back through its ByRef argument.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
    Public errorMessage As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal SendSupportEmailResult As SendSupportEmailRC, ByVal errorMessage As String)
        MyBase.New
        Me.SendSupportEmailResult = SendSupportEmailResult
        Me.errorMessage = errorMessage
    End Sub
End Class

''' <summary>
''' ClientBase supplies endpoint handling and the Channel property; each contract method forwards to
''' MyBase.Channel, and the flat overloads are conveniences built on top of those methods.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
Public Class WelbeRaSoapClient
    Inherits System.ServiceModel.ClientBase(Of WelbeRa.WelbeRaSoap)
    Implements WelbeRa.WelbeRaSoap
    
    ''' <summary>
    ''' Reads the endpoint from the application configuration. Construction throws if the config
    ''' holds no client endpoint for the WelbeRaSoap contract, or more than one.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Selects a named client endpoint from configuration, which is needed when the config holds
    ''' more than one endpoint for this contract.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String)
        MyBase.New(endpointConfigurationName)
    End Sub
    
    ''' <summary>
    ''' Takes the binding and behaviors from the named config endpoint but replaces its address with
    ''' remoteAddress.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub
    
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub
    
    ''' <summary>
    ''' Needs no configuration entry, because both binding and address are supplied in code.
    ''' </summary>
    Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(binding, remoteAddress)
    End Sub
    
    ''' <summary>
    ''' This method implements the contract: the request object goes over the channel as-is, and
    ''' SOAP faults or communication failures surface as exceptions from this call.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function GetCustomerLicenseList(ByVal request As WelbeRa.GetCustomerLicenseListRequest) As WelbeRa.GetCustomerLicenseListResponse Implements WelbeRa.WelbeRaSoap.GetCustomerLicenseList
        Return MyBase.Channel.GetCustomerLicenseList(request)
    End Function
    
    ''' <summary>
    ''' Packs three strings into a new request body, sends it, and returns only the reply body's
    ''' XmlElement result, discarding the response wrapper.
    ''' </summary>
    Public Function GetCustomerLicenseList(ByVal serverPassword As String, ByVal customerEmail As String, ByVal customerPassword As String) As System.Xml.XmlElement
        Dim inValue As WelbeRa.GetCustomerLicenseListRequest = New WelbeRa.GetCustomerLicenseListRequest()
        inValue.Body = New WelbeRa.GetCustomerLicenseListRequestBody()
        inValue.Body.serverPassword = serverPassword
        inValue.Body.customerEmail = customerEmail
        inValue.Body.customerPassword = customerPassword
        ' The cast to WelbeRaSoap sends the call to the interface implementation, which is the
        ' request-object overload above, rather than back into this overload.
        Dim retVal As WelbeRa.GetCustomerLicenseListResponse = CType(Me,WelbeRa.WelbeRaSoap).GetCustomerLicenseList(inValue)
        Return retVal.Body.GetCustomerLicenseListResult
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function GetCustomerRecord(ByVal request As WelbeRa.GetCustomerRecordRequest) As WelbeRa.GetCustomerRecordResponse Implements WelbeRa.WelbeRaSoap.GetCustomerRecord
        Return MyBase.Channel.GetCustomerRecord(request)
    End Function
    
    ''' <summary>
    ''' Follows the same pattern with two strings; the XmlElement returned is the reply body's
    ''' GetCustomerRecordResult.
    ''' </summary>
    Public Function GetCustomerRecord(ByVal serverPassword As String, ByVal email As String) As System.Xml.XmlElement
        Dim inValue As WelbeRa.GetCustomerRecordRequest = New WelbeRa.GetCustomerRecordRequest()
        inValue.Body = New WelbeRa.GetCustomerRecordRequestBody()
        inValue.Body.serverPassword = serverPassword
        inValue.Body.email = email
        Dim retVal As WelbeRa.GetCustomerRecordResponse = CType(Me,WelbeRa.WelbeRaSoap).GetCustomerRecord(inValue)
        Return retVal.Body.GetCustomerRecordResult
    End Function
    
    ''' <summary>
    ''' The contract method takes no arguments, so no request or response wrapper types exist and
    ''' the Date comes straight from the channel.
    ''' </summary>
    Public Function GetServerTime() As Date Implements WelbeRa.WelbeRaSoap.GetServerTime
        Return MyBase.Channel.GetServerTime
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function LogFailedProspect(ByVal request As WelbeRa.LogFailedProspectRequest) As WelbeRa.LogFailedProspectResponse Implements WelbeRa.WelbeRaSoap.LogFailedProspect
        Return MyBase.Channel.LogFailedProspect(request)
    End Function
    
    ''' <summary>
    ''' Copies all seven arguments into the body field by field, then returns the reply body's
    ''' LogFailedProspectResult.
    ''' </summary>
    Public Function LogFailedProspect(ByVal serverPassword As String, ByVal prospectState As WelbeRa.FailedProspectStateFlags, ByVal productID As WelbeRa.RalmeLio, ByVal productVersion As String, ByVal machineSerialNumber As String, ByVal machineBitDepth As Integer, ByVal emailAddress As String) As WelbeRa.LogFailedProspectRC
        Dim inValue As WelbeRa.LogFailedProspectRequest = New WelbeRa.LogFailedProspectRequest()
        inValue.Body = New WelbeRa.LogFailedProspectRequestBody()
        inValue.Body.serverPassword = serverPassword
        inValue.Body.prospectState = prospectState
        inValue.Body.productID = productID
        inValue.Body.productVersion = productVersion
        inValue.Body.machineSerialNumber = machineSerialNumber
        inValue.Body.machineBitDepth = machineBitDepth
        inValue.Body.emailAddress = emailAddress
        Dim retVal As WelbeRa.LogFailedProspectResponse = CType(Me,WelbeRa.WelbeRaSoap).LogFailedProspect(inValue)
        Return retVal.Body.LogFailedProspectResult
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function RequestEvaluation(ByVal request As WelbeRa.RequestEvaluationRequest) As WelbeRa.RequestEvaluationResponse Implements WelbeRa.WelbeRaSoap.RequestEvaluation
        Return MyBase.Channel.RequestEvaluation(request)
    End Function
    
    ''' <summary>
    ''' registrationInformationXML is sent as an XmlElement node inside the body; the product and
    ''' machine fields match those of LogFailedProspect.
    ''' </summary>
    Public Function RequestEvaluation(ByVal serverPassword As String, ByVal registrationInformationXML As System.Xml.XmlElement, ByVal productID As WelbeRa.RalmeLio, ByVal productVersion As String, ByVal machineSerialNumber As String, ByVal machineBitDepth As Integer) As WelbeRa.RequestEvaluationRC
        Dim inValue As WelbeRa.RequestEvaluationRequest = New WelbeRa.RequestEvaluationRequest()
        inValue.Body = New WelbeRa.RequestEvaluationRequestBody()
        inValue.Body.serverPassword = serverPassword
        inValue.Body.registrationInformationXML = registrationInformationXML
        inValue.Body.productID = productID
        inValue.Body.productVersion = productVersion
        inValue.Body.machineSerialNumber = machineSerialNumber
        inValue.Body.machineBitDepth = machineBitDepth
        Dim retVal As WelbeRa.RequestEvaluationResponse = CType(Me,WelbeRa.WelbeRaSoap).RequestEvaluation(inValue)
        Return retVal.Body.RequestEvaluationResult
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function RequestPasswordEmail(ByVal request As WelbeRa.RequestPasswordEmailRequest) As WelbeRa.RequestPasswordEmailResponse Implements WelbeRa.WelbeRaSoap.RequestPasswordEmail
        Return MyBase.Channel.RequestPasswordEmail(request)
    End Function
    
    ''' <summary>
    ''' Returns the RequestPasswordRC stored in
    ''' RequestPasswordEmailResponseBody.RequestPasswordEmailResult of the reply.
    ''' </summary>
    Public Function RequestPasswordEmail(ByVal serverPassword As String, ByVal emailAddress As String) As WelbeRa.RequestPasswordRC
        Dim inValue As WelbeRa.RequestPasswordEmailRequest = New WelbeRa.RequestPasswordEmailRequest()
        inValue.Body = New WelbeRa.RequestPasswordEmailRequestBody()
        inValue.Body.serverPassword = serverPassword
        inValue.Body.emailAddress = emailAddress
        Dim retVal As WelbeRa.RequestPasswordEmailResponse = CType(Me,WelbeRa.WelbeRaSoap).RequestPasswordEmail(inValue)
        Return retVal.Body.RequestPasswordEmailResult
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function SendSupportEmail(ByVal request As WelbeRa.SendSupportEmailRequest) As WelbeRa.SendSupportEmailResponse Implements WelbeRa.WelbeRaSoap.SendSupportEmail
        Return MyBase.Channel.SendSupportEmail(request)
    End Function
    
    ''' <summary>
    ''' errorMessage is ByRef: its incoming value is sent with the request, then replaced by the
    ''' reply's value. For example, if a caller passes "x" and the reply omits errorMessage, the
    ''' variable ends up as Nothing.
    ''' </summary>
    Public Function SendSupportEmail(ByVal serverPassword As String, ByVal fromEmailAddress As String, ByVal toEmailAddress As String, ByVal subject As String, ByVal body As String, ByVal fileAttachmentArray() As WelbeRa.FileAttachment, ByRef errorMessage As String) As WelbeRa.SendSupportEmailRC
        Dim inValue As WelbeRa.SendSupportEmailRequest = New WelbeRa.SendSupportEmailRequest()
        inValue.Body = New WelbeRa.SendSupportEmailRequestBody()
        inValue.Body.serverPassword = serverPassword
        inValue.Body.fromEmailAddress = fromEmailAddress
        inValue.Body.toEmailAddress = toEmailAddress
        inValue.Body.subject = subject
        inValue.Body.body = body
        inValue.Body.fileAttachmentArray = fileAttachmentArray
        inValue.Body.errorMessage = errorMessage
        Dim retVal As WelbeRa.SendSupportEmailResponse = CType(Me,WelbeRa.WelbeRaSoap).SendSupportEmail(inValue)
        ' The assignment is unconditional, so the caller's variable never keeps the value that was
        ' sent, even when the reply carries Nothing.
        errorMessage = retVal.Body.errorMessage
        ' The result code comes back as the return value, separate from the error text written to
        ' the ByRef argument.
        Return retVal.Body.SendSupportEmailResult
    End Function
End Class
End Namespace
