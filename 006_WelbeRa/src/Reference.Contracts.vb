' Declares the WCF data contracts and the service contract for a SOAP service. The enums are
' marked as data contracts, and the DataContractSerializer matches each member on the wire by its
' name. Renaming or removing a member therefore changes the contract, and any numeric value with
' no member name cannot be serialized. Four enums whose names end in RC begin with the same three
' members: Success = 0, InternalError = 1 and ServerPasswordIncorrect = 2. The interface at the
' end lists the operations, each bound to its own SOAP action. Option Strict Off allows implicit
' narrowing conversions and late binding anywhere in this file.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace WelbeRa


''' <summary>
''' RalmeLio has 38 members, numbered 0 through 37 with no gaps, and each carries
''' EnumMemberAttribute. A value outside 0 to 37 has no member name and fails to serialize, so any
''' new member needs both the attribute and a number of its own.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
 System.Runtime.Serialization.DataContractAttribute(Name:="RalmeLio", [Namespace]:="http://gallavan.com/WelbeRa/")>  _
Public Enum RalmeLio
    
    ''' <summary>
    ''' Unset is 0, so any variable or field of this type that is never assigned holds Unset.
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Unset = 0
    
    ''' <summary>
    ''' Unused_1 through Unused_10 give the numbers 1 to 10 member names, so those values still
    ''' serialize. Removing these members would make such values fail on the wire.
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Unused_1 = 1
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Unused_2 = 2
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Unused_3 = 3
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Unused_4 = 4
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Unused_5 = 5
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Unused_6 = 6
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Unused_7 = 7
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Unused_8 = 8
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Unused_9 = 9
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Unused_10 = 10
    
    ''' <summary>
    ''' The explicit numbers, not the order of declaration, set each value, so a member inserted
    ''' here must take a number that no other member uses.
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    CaldeNex = 11
    
    ''' <summary>
    ''' As far as the code goes, members prefixed Legacy_ are ordinary members: they serialize and
    ''' deserialize by name like all the others.
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Legacy_CaldeNexForExcel = 12
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    CustomSolutionWizard = 13
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    TradingSolutions = 14
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    SourceCodeLicense = 15
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Legacy_GeneticServer = 16
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Legacy_GeneticLibrary = 17
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Legacy_InteractiveBook = 18
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Legacy_SafitDataPreprocessor = 19
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    CaldeNexForMATLAB = 20
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Legacy_GoldSupportPlan = 21
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Legacy_PlatinumSupportPlan = 22
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    TS_ExternalIndicatorsSDK = 23
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    TS_AutomationSDK = 24
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Legacy_TS_BowfortFuzzyCandlesticks = 25
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    TS_JurikIndicators = 26
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Legacy_FinancialDataCalculatorBundle = 27
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Trader68 = 28
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    OptiGenLibrary_CPlusPlus = 29
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    OptiGenLibrary_DotNET = 30
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    OptiGenLibrary_COM = 31
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Trader68_VirtualHosting = 32
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Accelerator = 33
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    TS_WavSD = 34
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Infinity = 35
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Infinity_Deployment = 36
    
    ''' <summary>
    ''' MaximumProductID is 37, one above the highest other member, and it serializes like any other
    ''' member. If it is used as a bound, it must stay above any member added later.
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    MaximumProductID = 37
End Enum

''' <summary>
''' Success is 0 here, so a variable of this type that is never assigned reads as success rather
''' than an error. CouldNotIssueEmail is 3 here but 5 and 4 in the next two enums, so these types
''' must not be compared as integers.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
 System.Runtime.Serialization.DataContractAttribute(Name:="SendSupportEmailRC", [Namespace]:="http://gallavan.com/WelbeRa/")>  _
Public Enum SendSupportEmailRC
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Success = 0
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    InternalError = 1
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    ServerPasswordIncorrect = 2
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    CouldNotIssueEmail = 3
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    ToAddressNotValid = 4
End Enum

''' <summary>
''' ParametersInvalid and RegistrationInformationInvalid sit between the shared members and
''' CouldNotIssueEmail, which moves CouldNotIssueEmail to 5.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
 System.Runtime.Serialization.DataContractAttribute(Name:="RequestEvaluationRC", [Namespace]:="http://gallavan.com/WelbeRa/")>  _
Public Enum RequestEvaluationRC
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Success = 0
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    InternalError = 1
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    ServerPasswordIncorrect = 2
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    ParametersInvalid = 3
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    RegistrationInformationInvalid = 4
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    CouldNotIssueEmail = 5
End Enum

''' <summary>
''' After the three shared members come UserNotFound at 3 and CouldNotIssueEmail at 4.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
 System.Runtime.Serialization.DataContractAttribute(Name:="RequestPasswordRC", [Namespace]:="http://gallavan.com/WelbeRa/")>  _
Public Enum RequestPasswordRC
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Success = 0
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    InternalError = 1
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    ServerPasswordIncorrect = 2
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    UserNotFound = 3
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    CouldNotIssueEmail = 4
End Enum

''' <summary>
''' Only the three shared members exist, 0 to 2, so any other number has no name and fails to
''' serialize.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
 System.Runtime.Serialization.DataContractAttribute(Name:="LogFailedProspectRC", [Namespace]:="http://gallavan.com/WelbeRa/")>  _
Public Enum LogFailedProspectRC
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Success = 0
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    InternalError = 1
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    ServerPasswordIncorrect = 2
End Enum

''' <summary>
''' The named members sit at 1, 2, 4, 8, 16 and 32, one bit each, and every value from 0 to 63 has a
''' member. Any OR of the named bits therefore has a name for the serializer, even though the enum
''' has no FlagsAttribute. For example, Launched Or RequestedRegistration is 1 Or 4 = 5, which
''' serializes as _5. A seventh bit at 64 would need members up to 127.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
 System.Runtime.Serialization.DataContractAttribute(Name:="FailedProspectStateFlags", [Namespace]:="http://gallavan.com/WelbeRa/")>  _
Public Enum FailedProspectStateFlags
    
    ''' <summary>
    ''' None is 0, meaning no bits are set; it is also the default value.
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    None = 0
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    Launched = 1
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    ViewedRegistrationForm = 2
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _3 = 3
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    RequestedRegistration = 4
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _5 = 5
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _6 = 6
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _7 = 7
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    RegisteredSoftware = 8
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _9 = 9
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _10 = 10
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _11 = 11
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _12 = 12
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _13 = 13
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _14 = 14
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _15 = 15
    
    ''' <summary>
    ''' Test this bit with (value And AccessedExternalContent) &lt;&gt; 0. For example, 18 is 16 +
    ''' 2, so it holds this bit and ViewedRegistrationForm.
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    AccessedExternalContent = 16
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _17 = 17
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _18 = 18
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _19 = 19
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _20 = 20
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _21 = 21
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _22 = 22
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _23 = 23
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _24 = 24
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _25 = 25
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _26 = 26
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _27 = 27
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _28 = 28
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _29 = 29
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _30 = 30
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _31 = 31
    
    ''' <summary>
    ''' 32 is the highest single bit, and the last member, 63, is all six named bits set together.
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    AccessedProgramWithoutRegistration = 32
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _33 = 33
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _34 = 34
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _35 = 35
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _36 = 36
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _37 = 37
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _38 = 38
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _39 = 39
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _40 = 40
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _41 = 41
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _42 = 42
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _43 = 43
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _44 = 44
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _45 = 45
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _46 = 46
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _47 = 47
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _48 = 48
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _49 = 49
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _50 = 50
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _51 = 51
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _52 = 52
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _53 = 53
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _54 = 54
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _55 = 55
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _56 = 56
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _57 = 57
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _58 = 58
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _59 = 59
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _60 = 60
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _61 = 61
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _62 = 62
    
    <System.Runtime.Serialization.EnumMemberAttribute()>  _
    _63 = 63
    
End Enum

''' <summary>
''' A client endpoint in the application configuration must name its contract as
''' "WelbeRa.WelbeRaSoap", the ConfigurationName here, for WCF to bind this interface. Every
''' operation declares its own Action URI.
''' </summary>
<System.ServiceModel.ServiceContractAttribute([Namespace]:="http://gallavan.com/WelbeRa/", ConfigurationName:="WelbeRa.WelbeRaSoap"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
Public Interface WelbeRaSoap
    
    ''' <summary>
    ''' Each operation except GetServerTime takes a single request object and returns a single
    ''' response object. The Action string is sent as the SOAP action of the request, and the
    ''' service uses it to select the operation, so it must match the service's string exactly.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://gallavan.com/WelbeRa/GetCustomerLicenseList", ReplyAction:="*")>  _
    Function GetCustomerLicenseList(ByVal request As WelbeRa.GetCustomerLicenseListRequest) As WelbeRa.GetCustomerLicenseListResponse
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://gallavan.com/WelbeRa/GetCustomerRecord", ReplyAction:="*")>  _
    Function GetCustomerRecord(ByVal request As WelbeRa.GetCustomerRecordRequest) As WelbeRa.GetCustomerRecordResponse
    
    ''' <summary>
    ''' GetServerTime takes no argument and returns a Date directly instead of a response object.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://gallavan.com/WelbeRa/GetServerTime", ReplyAction:="*")>  _
    Function GetServerTime() As Date
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://gallavan.com/WelbeRa/LogFailedProspect", ReplyAction:="*")>  _
    Function LogFailedProspect(ByVal request As WelbeRa.LogFailedProspectRequest) As WelbeRa.LogFailedProspectResponse
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://gallavan.com/WelbeRa/RequestEvaluation", ReplyAction:="*")>  _
    Function RequestEvaluation(ByVal request As WelbeRa.RequestEvaluationRequest) As WelbeRa.RequestEvaluationResponse
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://gallavan.com/WelbeRa/RequestPasswordEmail", ReplyAction:="*")>  _
    Function RequestPasswordEmail(ByVal request As WelbeRa.RequestPasswordEmailRequest) As WelbeRa.RequestPasswordEmailResponse
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://gallavan.com/WelbeRa/SendSupportEmail", ReplyAction:="*")>  _
    Function SendSupportEmail(ByVal request As WelbeRa.SendSupportEmailRequest) As WelbeRa.SendSupportEmailResponse
End Interface
End Namespace
