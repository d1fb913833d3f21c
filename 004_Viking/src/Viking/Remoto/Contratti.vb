Option Strict On
Option Explicit On

Imports System
Imports System.Runtime.Serialization
Imports System.ServiceModel

' Messages, bodies and results of the Service1Soap contract that the two halves of the reference do not hold.
Namespace Viking.Remoto
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class GetTrialLicenseExRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetTrialLicenseEx", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As GetTrialLicenseExRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As GetTrialLicenseExRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class SaveLicenseRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SaveLicense", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As SaveLicenseRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SaveLicenseRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class SaveLicenseResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SaveLicenseResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As SaveLicenseResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SaveLicenseResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class EliminaLicenseRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="EliminaLicense", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As EliminaLicenseRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As EliminaLicenseRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class GetTrialLicenseExRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public Seriale As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public RagioneSociale As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public Email As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public Magic As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Seriale As String, ByVal RagioneSociale As String, ByVal Email As String, ByVal Magic As String)
            MyBase.New
            Me.Seriale = Seriale
            Me.RagioneSociale = RagioneSociale
            Me.Email = Email
            Me.Magic = Magic
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class GetTrialLicenseExResponseBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetTrialLicenseExResult As Result
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetTrialLicenseExResult As Result)
            MyBase.New
            Me.GetTrialLicenseExResult = GetTrialLicenseExResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class GetUpdateResponseBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetUpdateResult As ResultUpdate
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetUpdateResult As ResultUpdate)
            MyBase.New
            Me.GetUpdateResult = GetUpdateResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class ModLicenseResponseBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public ModLicenseResult As Result
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal ModLicenseResult As Result)
            MyBase.New
            Me.ModLicenseResult = ModLicenseResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class GetDatiSerialeRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public Seriale As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Magic As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Seriale As String, ByVal Magic As String)
            MyBase.New
            Me.Seriale = Seriale
            Me.Magic = Magic
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class GetDatiQueryRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public Query As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Magic As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Query As String, ByVal Magic As String)
            MyBase.New
            Me.Query = Query
            Me.Magic = Magic
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class GetDatiQueryResponseBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetDatiQueryResult As ResultGeneric
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetDatiQueryResult As ResultGeneric)
            MyBase.New
            Me.GetDatiQueryResult = GetDatiQueryResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Result", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class Result
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Esito As RESULT_ENUM
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ResultGeneric", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class ResultGeneric
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Esito As RESULT_GENERIC_ENUM
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ResultUpdate", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class ResultUpdate
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Esito As RESULT_UPDATE_ENUM
    End Class
End Namespace
