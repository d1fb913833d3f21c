' Builds a command that sets one DAC channel, identified under Number, to the value given under
' DAC.
Namespace VikingEM
    Public Class SetDAC
        Inherits ComandoGenerico
        ''' <summary>
        ''' DACNumber and ValoreRichiesto both stay 0 when the parameterless constructor is used.
        ''' </summary>
        Public DACNumber As Integer = 0
        Public ValoreRichiesto As Integer = 0

        Public Sub New()
            InternalInitialize()
        End Sub
        Public Sub New(_Number As Integer, _Valore As Integer)
            InternalInitialize()
            DACNumber = _Number
            ValoreRichiesto = _Valore
        End Sub

        Private Sub InternalInitialize()
            JSONString = "{""Command"": ""SetDAC"",<DAC_NUMBER>,<Parameters>,""ID"": <ID>}"
        End Sub

        Public Overrides Function GetTipoComando() As IComando._TipoComando
            Return IComando._TipoComando.SET_DAC
        End Function

        Public Overrides Function GetJSONCommand() As String
            ' Example: New SetDAC(2, 512) yields {"Command": "SetDAC","Number":2,"DAC":512,"ID":
            ' n}, where n is the assigned ID. The template is overwritten, so later calls return
            ' the same text.
            JSONString = JSONString.Replace("<DAC_NUMBER>", """Number"":" & DACNumber.ToString)
            JSONString = JSONString.Replace("<Parameters>", """DAC"":" & Me.ValoreRichiesto.ToString)
            JSONString = JSONString.Replace("<ID>", ID)

            Return JSONString
        End Function
    End Class
End Namespace
