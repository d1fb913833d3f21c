' Builds a command that sets one PWM channel, identified under PWMNumber, to the value given under
' PWM.
Namespace VikingEM
    Public Class SetPWM
        Inherits ComandoGenerico
        ''' <summary>
        ''' PWMNumber and ValoreRichiesto both stay 0 when the parameterless constructor is used.
        ''' </summary>
        Public PWMNumber As Integer = 0
        Public ValoreRichiesto As Integer = 0

        Public Sub New()
            InternalInitialize()
        End Sub
        Public Sub New(_Number As Integer, _Valore As Integer)
            InternalInitialize()
            PWMNumber = _Number
            ValoreRichiesto = _Valore
        End Sub

        Private Sub InternalInitialize()
            JSONString = "{""Command"": ""SetPWM"",<PWM_NUMBER>,<Parameters>,""ID"": <ID>}"
        End Sub

        Public Overrides Function GetTipoComando() As IComando._TipoComando
            Return IComando._TipoComando.SET_PWM
        End Function

        Public Overrides Function GetJSONCommand() As String
            ' Example: New SetPWM(1, 75) yields {"Command": "SetPWM","PWMNumber":1,"PWM":75,"ID":
            ' n}. The template is overwritten, so later calls return the same text.
            JSONString = JSONString.Replace("<PWM_NUMBER>", """PWMNumber"":" & PWMNumber.ToString)
            JSONString = JSONString.Replace("<Parameters>", """PWM"":" & Me.ValoreRichiesto.ToString)
            JSONString = JSONString.Replace("<ID>", ID)

            Return JSONString
        End Function
    End Class
End Namespace
