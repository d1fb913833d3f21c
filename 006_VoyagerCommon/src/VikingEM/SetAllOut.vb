' Builds a command that drives every relay output to one state, sent as the name of the
' UscitaRele.STATO value.
Namespace VikingEM
    Public Class SetAllOut
        Inherits ComandoGenerico
        ''' <summary>
        ''' Defaults to UNDEF when no state is passed to the constructor, and that name is then what
        ''' gets sent.
        ''' </summary>
        Public StatoRichiesto As UscitaRele.STATO = UscitaRele.STATO.UNDEF

        Public Sub New()
            InternalInitialize()
        End Sub
        Public Sub New(_Stato As UscitaRele.STATO)
            InternalInitialize()
            StatoRichiesto = _Stato
        End Sub

        Private Sub InternalInitialize()
            JSONString = "{""Command"": ""SetAllOut"",<STATO>,""ID"": <ID>}"
        End Sub

        Public Overrides Function GetTipoComando() As IComando._TipoComando
            Return IComando._TipoComando.SET_ALL_OUT
        End Function

        Public Overrides Function GetJSONCommand() As String
            ' Enum names are written as JSON strings, such as "State": "UNDEF" for the default.
            ' Overwriting the template fixes the text after the first call.
            JSONString = JSONString.Replace("<STATO>", """State"": """ & StatoRichiesto.ToString & """")
            JSONString = JSONString.Replace("<ID>", ID)

            Return JSONString
        End Function
    End Class
End Namespace
