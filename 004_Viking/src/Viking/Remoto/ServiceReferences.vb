' Defines the client-side WCF contract for a SOAP service: the Service1Soap interface lists its
' operations, each taking one request message and returning one response message. For
' TestConnectionData, the request and response classes are unwrapped message contracts whose
' single Body member becomes the SOAP body element. The body classes are data contracts, written
' by the default DataContractSerializer because the interface asks for no other serializer. The
' three result enums are also data contracts, so the service sees their member names, and those
' names must stay aligned with the service. The only state here lives in the public fields.
Option Strict On
Option Explicit On


Namespace Viking.Remoto
    
    ''' <summary>
    ''' IsWrapped False means no operation wrapper element is added, so the Body member's own
    ''' TestConnectionData element is the root of the SOAP body; EditorBrowsable Advanced hides the
    ''' class from default IntelliSense lists.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class TestConnectionDataRequest
        
        ''' <summary>
        ''' The element name and namespace set here are what the service matches the request
        ''' against; Order 0 puts it first, and as the only body member it is the whole payload.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="TestConnectionData", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As TestConnectionDataRequestBody
        
        ''' <summary>
        ''' Leaves Body as Nothing until a caller assigns it.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the given body reference as is; passing Nothing gives the same state as the
        ''' parameterless constructor.
        ''' </summary>
        Public Sub New(ByVal Body As TestConnectionDataRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Has no data members, so it serializes as an empty TestConnectionData element: the operation
    ''' sends no arguments.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class TestConnectionDataRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' Unwrapped reply whose single Body member is read from a TestConnectionDataResponse element
    ''' in the SOAP body.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class TestConnectionDataResponse
        
        ''' <summary>
        ''' The name and namespace must match the element the service returns, or the reply cannot
        ''' be read into Body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="TestConnectionDataResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As TestConnectionDataResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As TestConnectionDataResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class TestConnectionDataResponseBody
        
        ''' <summary>
        ''' EmitDefaultValue False leaves the element out when the result is Nothing, and an absent
        ''' element reads back as Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)>  _
        Public TestConnectionDataResult As ResultGeneric
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the only data member in one step.
        ''' </summary>
        Public Sub New(ByVal TestConnectionDataResult As ResultGeneric)
            MyBase.New
            Me.TestConnectionDataResult = TestConnectionDataResult
        End Sub
    End Class
    
    ''' <summary>
    ''' EnumMember makes each value travel by member name, so renaming a member breaks exchange with
    ''' the service, while the integers matter only locally; UNDEFINED is 0, so it is what an unset
    ''' field holds.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RESULT_ENUM", [Namespace]:="http://tempuri.org/")>  _
    Public Enum RESULT_ENUM As Integer
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        UNDEFINED = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        OK = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        OK_EXISTS = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        OK_EXPIRED = 3
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        OK_LICENSED = 4
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ERROR_DATA = 5
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ERROR_LICENSE = 6
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ERROR_MAGIC = 7
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ERROR_DB = 8
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ERROR_METHOD = 9
    End Enum
    
    ''' <summary>
    ''' Narrower result set that shares the names UNDEFINED, OK, ERROR_DB and ERROR_METHOD with
    ''' RESULT_ENUM but not their numbers: ERROR_DB is 2 here against 8 there, so casting one enum
    ''' to the other by integer confuses the codes.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="RESULT_GENERIC_ENUM", [Namespace]:="http://tempuri.org/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Enum RESULT_GENERIC_ENUM As Integer
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        UNDEFINED = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        OK = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ERROR_DB = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ERROR_METHOD = 3
    End Enum
    
    ''' <summary>
    ''' Holds RESULT_ENUM's names without the OK_EXISTS, OK_EXPIRED and OK_LICENSED variants,
    ''' renumbered to stay consecutive: ERROR_DATA is 2 here against 5 in RESULT_ENUM, and
    ''' ERROR_METHOD is 6 against 9.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RESULT_UPDATE_ENUM", [Namespace]:="http://tempuri.org/")>  _
    Public Enum RESULT_UPDATE_ENUM As Integer
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        UNDEFINED = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        OK = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ERROR_DATA = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ERROR_LICENSE = 3
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ERROR_MAGIC = 4
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ERROR_DB = 5
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ERROR_METHOD = 6
    End Enum
    
    ''' <summary>
    ''' ConfigurationName must match the contract named on the client endpoint in the application
    ''' configuration.
    ''' </summary>
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="Remoto.Service1Soap"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Interface Service1Soap
        
        ''' <summary>
        ''' Action is the header the service dispatches on, so it must match the server's operation
        ''' exactly; ReplyAction "*" makes the client accept a reply carrying any action header.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetTrialLicenseEx", ReplyAction:="*")>  _
        Function GetTrialLicenseEx(ByVal request As GetTrialLicenseExRequest) As GetTrialLicenseExResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetUpdate", ReplyAction:="*")>  _
        Function GetUpdate(ByVal request As GetUpdateRequest) As GetUpdateResponse
        
        ''' <summary>
        ''' Sends the empty body defined above and returns the ResultGeneric carried in the response
        ''' body, which is Nothing when the service omits it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/TestConnectionData", ReplyAction:="*")>  _
        Function TestConnectionData(ByVal request As TestConnectionDataRequest) As TestConnectionDataResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDatiSeriale", ReplyAction:="*")>  _
        Function GetDatiSeriale(ByVal request As GetDatiSerialeRequest) As GetDatiSerialeResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SaveLicense", ReplyAction:="*")>  _
        Function SaveLicense(ByVal request As SaveLicenseRequest) As SaveLicenseResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ModLicense", ReplyAction:="*")>  _
        Function ModLicense(ByVal request As ModLicenseRequest) As ModLicenseResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/EliminaLicense", ReplyAction:="*")>  _
        Function EliminaLicense(ByVal request As EliminaLicenseRequest) As EliminaLicenseResponse
        
        ''' <summary>
        ''' Nothing in the interface ties the operations to each other or fixes an order of calls;
        ''' each is a separate request and reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDatiQuery", ReplyAction:="*")>  _
        Function GetDatiQuery(ByVal request As GetDatiQueryRequest) As GetDatiQueryResponse
    End Interface
    
End Namespace
