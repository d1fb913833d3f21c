' Acts as a WCF client for a remote SOAP service. Each request and response wrapper class is an
' unwrapped message contract holding one data-contract Body object, and the Body object carries
' the actual fields. Service1SoapClient offers each operation twice. The Advanced-visibility
' overload takes a wrapper and forwards it over the channel that ClientBase manages. The plain
' overload builds the wrapper and Body from its arguments, sends it through the Service1Soap
' interface, and returns the result field from the reply Body. Calls share no state apart from
' that channel.
Option Strict On
Option Explicit On

Imports System
Imports System.Runtime.Serialization
Imports System.ServiceModel

Namespace Viking.Remoto
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    <System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Partial Public Class GetTrialLicenseExResponse
        
        ''' <summary>
        ''' IsWrapped is false, so this single member is the whole SOAP body, written as an element
        ''' named GetTrialLicenseExResponse. The name and namespace must match the service's reply
        ''' exactly, or the Body is not read.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetTrialLicenseExResponse", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As GetTrialLicenseExResponseBody
        
        ''' <summary>
        ''' Body stays Nothing here. When a reply is read, the serializer fills it in.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Keeps the given Body object by reference. No null check is made.
        ''' </summary>
        Public Sub New(ByVal Body As GetTrialLicenseExResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class GetUpdateRequestBody
        
        ''' <summary>
        ''' With EmitDefaultValue false, a Nothing value is left out of the XML altogether, rather
        ''' than being sent as an empty element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public seriale As String
        
        ''' <summary>
        ''' Used by the serializer. The seriale field stays Nothing until it is set.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' GetUpdate does not use this constructor. It creates the Body empty and assigns seriale
        ''' afterwards.
        ''' </summary>
        Public Sub New(ByVal seriale As String)
            MyBase.New
            Me.seriale = seriale
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    <System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetUpdateResponse
        
        ''' <summary>
        ''' Names the reply body element GetUpdateResponse. GetUpdate reads the GetUpdateResult
        ''' field from it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetUpdateResponse", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As GetUpdateResponseBody
        
        ''' <summary>
        ''' On a received message, Body is left Nothing if the reply has no matching element.
        ''' GetUpdate would then fail when it dereferences Body.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As GetUpdateResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class ModLicenseRequest
        
        ''' <summary>
        ''' On the request side, the body element is named after the operation itself, ModLicense.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="ModLicense", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As ModLicenseRequestBody
        
        ''' <summary>
        ''' Callers building the message by hand must assign Body before sending it.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As ModLicenseRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class ModLicenseRequestBody
        
        ''' <summary>
        ''' Order 0 and 1 fix the element sequence as datiObj then Magic. Swapping the Order values
        ''' changes the wire format the service expects.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public datiObj As String
        
        ''' <summary>
        ''' Like datiObj, Magic is left out of the XML when it is Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Magic As String
        
        ''' <summary>
        ''' Used by ModLicense, which fills both fields after construction.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets both fields in one step. This gives the same result as ModLicense's field-by-field
        ''' assignment.
        ''' </summary>
        Public Sub New(ByVal datiObj As String, ByVal Magic As String)
            MyBase.New
            Me.datiObj = datiObj
            Me.Magic = Magic
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    <System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class ModLicenseResponse
        
        ''' <summary>
        ''' Names the reply body element ModLicenseResponse. ModLicense returns the ModLicenseResult
        ''' field from it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="ModLicenseResponse", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As ModLicenseResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the Body object as given.
        ''' </summary>
        Public Sub New(ByVal Body As ModLicenseResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    <System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class SaveLicenseRequestBody
        
        ''' <summary>
        ''' Uses the same field names and order as ModLicenseRequestBody. It is still a separate
        ''' type, so each operation keeps its own contract.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public datiObj As String
        
        ''' <summary>
        ''' Magic is serialized second and left out when it is Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Magic As String
        
        ''' <summary>
        ''' Used by SaveLicense before it assigns datiObj and Magic.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Fills both fields directly. SaveLicense itself uses the parameterless constructor.
        ''' </summary>
        Public Sub New(ByVal datiObj As String, ByVal Magic As String)
            MyBase.New
            Me.datiObj = datiObj
            Me.Magic = Magic
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    <System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class SaveLicenseResponseBody
        
        ''' <summary>
        ''' If the reply has no result element, this field stays Nothing, and SaveLicense hands
        ''' Nothing straight back to its caller.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public SaveLicenseResult As Result
        
        ''' <summary>
        ''' Used when the reply is read.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a ready-made Result, for example when building a reply by hand.
        ''' </summary>
        Public Sub New(ByVal SaveLicenseResult As Result)
            MyBase.New
            Me.SaveLicenseResult = SaveLicenseResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Partial Public Class Service1SoapClient
        Inherits System.ServiceModel.ClientBase(Of Viking.Remoto.Service1Soap)
        Implements Viking.Remoto.Service1Soap
        
        ''' <summary>
        ''' Uses the endpoint for the Service1Soap contract from the application configuration.
        ''' ClientBase throws if the configuration holds no such endpoint or more than one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Chooses a configured endpoint by its name. This avoids ambiguity when several endpoints
        ''' exist for the contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes binding settings from the named endpoint but replaces its address with the given
        ''' string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but the address is already an EndpointAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file. The caller supplies both the binding and the address.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetTrialLicenseEx(ByVal request As Viking.Remoto.GetTrialLicenseExRequest) As Viking.Remoto.GetTrialLicenseExResponse Implements Viking.Remoto.Service1Soap.GetTrialLicenseEx
            ' ClientBase creates the channel the first time Channel is accessed. Every operation
            ' below goes through this channel.
            Return MyBase.Channel.GetTrialLicenseEx(request)
        End Function
        
        ''' <summary>
        ''' Packs four strings into a new request Body. For example, passing "S", "R", "E" and "M"
        ''' sets Seriale, RagioneSociale, Email and Magic to those values. It then returns only
        ''' GetTrialLicenseExResult from the reply.
        ''' </summary>
        Public Function GetTrialLicenseEx(ByVal Seriale As String, ByVal RagioneSociale As String, ByVal Email As String, ByVal Magic As String) As Result
            Dim inValue As Viking.Remoto.GetTrialLicenseExRequest = New Viking.Remoto.GetTrialLicenseExRequest()
            inValue.Body = New Viking.Remoto.GetTrialLicenseExRequestBody()
            inValue.Body.Seriale = Seriale
            inValue.Body.RagioneSociale = RagioneSociale
            inValue.Body.Email = Email
            inValue.Body.Magic = Magic
            ' Casting Me to Service1Soap sends the call to the member that implements the
            ' interface operation. Both overloads therefore share one transport path.
            Dim retVal As Viking.Remoto.GetTrialLicenseExResponse = CType(Me,Viking.Remoto.Service1Soap).GetTrialLicenseEx(inValue)
            ' If the reply Body is Nothing, this line throws NullReferenceException. It does not
            ' return Nothing.
            Return retVal.Body.GetTrialLicenseExResult
        End Function
        
        ''' <summary>
        ''' This class-level name differs from the interface member name because GetUpdate(String)
        ''' already exists below. Callers reach this member through the interface.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Remoto_Service1Soap_GetUpdate(ByVal request As Viking.Remoto.GetUpdateRequest) As Viking.Remoto.GetUpdateResponse Implements Viking.Remoto.Service1Soap.GetUpdate
            Return MyBase.Channel.GetUpdate(request)
        End Function
        
        ''' <summary>
        ''' The interface cast on the next lines is what routes this call to
        ''' Remoto_Service1Soap_GetUpdate. A direct call to GetUpdate on Me with a request object
        ''' would not reach it.
        ''' </summary>
        Public Function GetUpdate(ByVal seriale As String) As ResultUpdate
            Dim inValue As Viking.Remoto.GetUpdateRequest = New Viking.Remoto.GetUpdateRequest()
            inValue.Body = New Viking.Remoto.GetUpdateRequestBody()
            inValue.Body.seriale = seriale
            ' This goes through Service1Soap.GetUpdate. Under this class's own names, that member
            ' is Remoto_Service1Soap_GetUpdate.
            Dim retVal As Viking.Remoto.GetUpdateResponse = CType(Me,Viking.Remoto.Service1Soap).GetUpdate(inValue)
            Return retVal.Body.GetUpdateResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TestConnectionData(ByVal request As Viking.Remoto.TestConnectionDataRequest) As Viking.Remoto.TestConnectionDataResponse Implements Viking.Remoto.Service1Soap.TestConnectionData
            ' Forwards the wrapper to the channel unchanged.
            Return MyBase.Channel.TestConnectionData(request)
        End Function
        
        ''' <summary>
        ''' Sends a request whose Body has no values assigned and returns the
        ''' TestConnectionDataResult field.
        ''' </summary>
        Public Function TestConnectionData() As ResultGeneric
            Dim inValue As Viking.Remoto.TestConnectionDataRequest = New Viking.Remoto.TestConnectionDataRequest()
            ' Body is still created and attached even though nothing is assigned to it.
            inValue.Body = New Viking.Remoto.TestConnectionDataRequestBody()
            Dim retVal As Viking.Remoto.TestConnectionDataResponse = CType(Me,Viking.Remoto.Service1Soap).TestConnectionData(inValue)
            Return retVal.Body.TestConnectionDataResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetDatiSeriale(ByVal request As Viking.Remoto.GetDatiSerialeRequest) As Viking.Remoto.GetDatiSerialeResponse Implements Viking.Remoto.Service1Soap.GetDatiSeriale
            ' Forwards the wrapper to the channel unchanged.
            Return MyBase.Channel.GetDatiSeriale(request)
        End Function
        
        ''' <summary>
        ''' Sends Seriale and Magic and returns GetDatiSerialeResult as a ResultGeneric.
        ''' </summary>
        Public Function GetDatiSeriale(ByVal Seriale As String, ByVal Magic As String) As ResultGeneric
            Dim inValue As Viking.Remoto.GetDatiSerialeRequest = New Viking.Remoto.GetDatiSerialeRequest()
            inValue.Body = New Viking.Remoto.GetDatiSerialeRequestBody()
            inValue.Body.Seriale = Seriale
            inValue.Body.Magic = Magic
            Dim retVal As Viking.Remoto.GetDatiSerialeResponse = CType(Me,Viking.Remoto.Service1Soap).GetDatiSeriale(inValue)
            Return retVal.Body.GetDatiSerialeResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SaveLicense(ByVal request As Viking.Remoto.SaveLicenseRequest) As Viking.Remoto.SaveLicenseResponse Implements Viking.Remoto.Service1Soap.SaveLicense
            ' Forwards the wrapper to the channel unchanged.
            Return MyBase.Channel.SaveLicense(request)
        End Function
        
        ''' <summary>
        ''' Sends datiObj as an opaque string, with no local check of its content, together with
        ''' Magic.
        ''' </summary>
        Public Function SaveLicense(ByVal datiObj As String, ByVal Magic As String) As Result
            Dim inValue As Viking.Remoto.SaveLicenseRequest = New Viking.Remoto.SaveLicenseRequest()
            inValue.Body = New Viking.Remoto.SaveLicenseRequestBody()
            inValue.Body.datiObj = datiObj
            inValue.Body.Magic = Magic
            Dim retVal As Viking.Remoto.SaveLicenseResponse = CType(Me,Viking.Remoto.Service1Soap).SaveLicense(inValue)
            Return retVal.Body.SaveLicenseResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ModLicense(ByVal request As Viking.Remoto.ModLicenseRequest) As Viking.Remoto.ModLicenseResponse Implements Viking.Remoto.Service1Soap.ModLicense
            ' Forwards the wrapper to the channel unchanged.
            Return MyBase.Channel.ModLicense(request)
        End Function
        
        ''' <summary>
        ''' Works the same way as SaveLicense, using the ModLicense message types and the
        ''' ModLicenseResult field.
        ''' </summary>
        Public Function ModLicense(ByVal datiObj As String, ByVal Magic As String) As Result
            Dim inValue As Viking.Remoto.ModLicenseRequest = New Viking.Remoto.ModLicenseRequest()
            inValue.Body = New Viking.Remoto.ModLicenseRequestBody()
            inValue.Body.datiObj = datiObj
            inValue.Body.Magic = Magic
            Dim retVal As Viking.Remoto.ModLicenseResponse = CType(Me,Viking.Remoto.Service1Soap).ModLicense(inValue)
            Return retVal.Body.ModLicenseResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EliminaLicense(ByVal request As Viking.Remoto.EliminaLicenseRequest) As Viking.Remoto.EliminaLicenseResponse Implements Viking.Remoto.Service1Soap.EliminaLicense
            ' Forwards the wrapper to the channel unchanged.
            Return MyBase.Channel.EliminaLicense(request)
        End Function
        
        ''' <summary>
        ''' Returns a ResultGeneric rather than the Result that the SaveLicense and ModLicense
        ''' overloads return.
        ''' </summary>
        Public Function EliminaLicense(ByVal Seriale As String, ByVal Magic As String) As ResultGeneric
            Dim inValue As Viking.Remoto.EliminaLicenseRequest = New Viking.Remoto.EliminaLicenseRequest()
            inValue.Body = New Viking.Remoto.EliminaLicenseRequestBody()
            inValue.Body.Seriale = Seriale
            inValue.Body.Magic = Magic
            Dim retVal As Viking.Remoto.EliminaLicenseResponse = CType(Me,Viking.Remoto.Service1Soap).EliminaLicense(inValue)
            Return retVal.Body.EliminaLicenseResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetDatiQuery(ByVal request As Viking.Remoto.GetDatiQueryRequest) As Viking.Remoto.GetDatiQueryResponse Implements Viking.Remoto.Service1Soap.GetDatiQuery
            ' Forwards the wrapper to the channel unchanged.
            Return MyBase.Channel.GetDatiQuery(request)
        End Function
        
        ''' <summary>
        ''' Passes the Query text to the service unchanged, along with Magic. The ResultGeneric
        ''' reply is returned as received.
        ''' </summary>
        Public Function GetDatiQuery(ByVal Query As String, ByVal Magic As String) As ResultGeneric
            Dim inValue As Viking.Remoto.GetDatiQueryRequest = New Viking.Remoto.GetDatiQueryRequest()
            inValue.Body = New Viking.Remoto.GetDatiQueryRequestBody()
            inValue.Body.Query = Query
            inValue.Body.Magic = Magic
            Dim retVal As Viking.Remoto.GetDatiQueryResponse = CType(Me,Viking.Remoto.Service1Soap).GetDatiQuery(inValue)
            Return retVal.Body.GetDatiQueryResult
        End Function
    End Class
End Namespace
