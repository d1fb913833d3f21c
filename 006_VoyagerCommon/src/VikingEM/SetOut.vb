' Builds the SetOut command, which drives one relay output to a state. The index goes under
' Outnumber and the UscitaRele.STATO name under State.
Namespace VikingEM
    Public Class SetOut
        Inherits ComandoGenerico
        ''' <summary>
        ''' OutNumber and StatoRichiesto default to 0 and UNDEF when the parameterless constructor
        ''' is used.
        ''' </summary>
        Public OutNumber As Integer = 0
        Public StatoRichiesto As UscitaRele.STATO = UscitaRele.STATO.UNDEF

        Public Sub New()
            InternalInitialize()
        End Sub
        Public Sub New(_OutNumber As Integer, _Stato As UscitaRele.STATO)
            InternalInitialize()
            OutNumber = _OutNumber
            StatoRichiesto = _Stato
        End Sub

        Private Sub InternalInitialize()
            JSONString = "{""Command"": ""SetOut"",<Parameters>,<STATO>,""ID"": <ID>}"
        End Sub

        Public Overrides Function GetTipoComando() As IComando._TipoComando
            Return IComando._TipoComando.SET_OUT
        End Function

        Public Overrides Function GetJSONCommand() As String
            JSONString = JSONString.Replace("<Parameters>", """Outnumber"":" & OutNumber.ToString)
            JSONString = JSONString.Replace("<STATO>", """State"": """ & StatoRichiesto.ToString & """")
            ' Example: New SetOut(4, s) yields "Outnumber":4,"State": "<name of s>". Placeholders
            ' are overwritten, so the text is fixed after the first call.
            JSONString = JSONString.Replace("<ID>", ID)

            Return JSONString
        End Function
    End Class
End Namespace
