Option Strict On
Option Explicit On


Namespace Viking.Remoto
    
    ''' <summary>
    ''' Request parameters for EliminaLicense. Because EmitDefaultValue is false on both members, a
    ''' field left as Nothing is left out of the XML entirely rather than being sent as a nil
    ''' element.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class EliminaLicenseRequestBody
        
        ''' <summary>
        ''' Order fixes the element sequence on the wire, so Seriale (0) is written before Magic
        ''' (1). Renumbering or renaming either member changes the XML and will no longer line up
        ''' with the service's schema.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public Seriale As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Magic As String
        
        ''' <summary>
        ''' The serializer needs this parameterless constructor. It leaves both fields Nothing, so
        ''' both elements would be omitted.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The parameters have the same names as the fields, so Me. is required to assign the
        ''' fields rather than the parameters themselves.
        ''' </summary>
        Public Sub New(ByVal Seriale As String, ByVal Magic As String)
            MyBase.New
            Me.Seriale = Seriale
            Me.Magic = Magic
        End Sub
    End Class
    
    '''<summary>
    '''Messaggio restituito da: EliminaLicense.
    '''</summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class EliminaLicenseResponse
        
        ''' <summary>
        ''' With IsWrapped set to false, no wrapper element surrounds the body. The element named
        ''' EliminaLicenseResponse in the tempuri namespace is matched directly against this member,
        ''' so Name and Namespace must equal what the service sends.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="EliminaLicenseResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Viking.Remoto.EliminaLicenseResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The result sits one level down: Body.EliminaLicenseResult holds the ResultGeneric.
        ''' </summary>
        Public Sub New(ByVal Body As Viking.Remoto.EliminaLicenseResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Data contract for the reply payload. If the reply has no EliminaLicenseResult element, the
    ''' field keeps its default of Nothing, so callers should check it before use.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class EliminaLicenseResponseBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public EliminaLicenseResult As Viking.Remoto.ResultGeneric
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal EliminaLicenseResult As Viking.Remoto.ResultGeneric)
            MyBase.New
            Me.EliminaLicenseResult = EliminaLicenseResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Outgoing message for GetDatiQuery. Its body element takes the operation name, and the
    ''' parameters come from GetDatiQueryRequestBody.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetDatiQueryRequest
        
        ''' <summary>
        ''' Element name GetDatiQuery with no wrapper; this name identifies the operation payload
        ''' inside the SOAP body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetDatiQuery", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Viking.Remoto.GetDatiQueryRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As Viking.Remoto.GetDatiQueryRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    '''<summary>
    '''Messaggio restituito da: GetDatiQuery.
    '''</summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetDatiQueryResponse
        
        ''' <summary>
        ''' Reply element named GetDatiQueryResponse. Its content is deserialized into
        ''' GetDatiQueryResponseBody.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetDatiQueryResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Viking.Remoto.GetDatiQueryResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As Viking.Remoto.GetDatiQueryResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Outgoing message for GetDatiSeriale. It follows the same unwrapped pattern as the other
    ''' requests.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetDatiSerialeRequest
        
        ''' <summary>
        ''' The serialized element name is GetDatiSeriale in the tempuri namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetDatiSeriale", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Viking.Remoto.GetDatiSerialeRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As Viking.Remoto.GetDatiSerialeRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    '''<summary>
    '''Messaggio restituito da: GetDatiSeriale.
    '''</summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetDatiSerialeResponse
        
        ''' <summary>
        ''' The reply's GetDatiSerialeResponse element fills Body, and the result itself is found at
        ''' Body.GetDatiSerialeResult.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetDatiSerialeResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Viking.Remoto.GetDatiSerialeResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As Viking.Remoto.GetDatiSerialeResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply payload for GetDatiSeriale. Like the EliminaLicense body, it carries one
    ''' ResultGeneric.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetDatiSerialeResponseBody
        
        ''' <summary>
        ''' EmitDefaultValue false omits the element when the value is Nothing. On reading, a
        ''' missing element leaves this field as Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetDatiSerialeResult As Viking.Remoto.ResultGeneric
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetDatiSerialeResult As Viking.Remoto.ResultGeneric)
            MyBase.New
            Me.GetDatiSerialeResult = GetDatiSerialeResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Outgoing message for GetUpdate. The caller builds a GetUpdateRequestBody and passes it to
    ''' the constructor below.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetUpdateRequest
        
        ''' <summary>
        ''' Serialized as the GetUpdate element, unwrapped, at Order 0; this is the only body member
        ''' of the message.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetUpdate", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Viking.Remoto.GetUpdateRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As Viking.Remoto.GetUpdateRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
End Namespace
