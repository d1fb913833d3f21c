' Builds the Automa command, which sets one automation output to a state. The output index goes
' under the Outnumber key and the state under State as its enum name.
Namespace VikingEM
    Public Class SetAutoma
        Inherits ComandoGenerico
        ''' <summary>
        ''' OutNumber and StatoRichiesto default to 0 and UNDEF when the parameterless constructor
        ''' is used.
        ''' </summary>
        Public OutNumber As Integer = 0
        Public StatoRichiesto As UscitaAutomazione.STATO = UscitaAutomazione.STATO.UNDEF

        Public Sub New()
            InternalInitialize()
        End Sub
        Public Sub New(_OutNumber As Integer, _Stato As UscitaAutomazione.STATO)
            InternalInitialize()
            OutNumber = _OutNumber
            StatoRichiesto = _Stato
        End Sub

        Private Sub InternalInitialize()
            JSONString = "{""Command"": ""Automa"",<Parameters>,<STATO>,""ID"": <ID>}"
        End Sub

        Public Overrides Function GetTipoComando() As IComando._TipoComando
            Return IComando._TipoComando.SET_AUTOMA
        End Function

        Public Overrides Function GetJSONCommand() As String
            JSONString = JSONString.Replace("<Parameters>", """Outnumber"":" & OutNumber.ToString)
            JSONString = JSONString.Replace("<STATO>", """State"": """ & StatoRichiesto.ToString & """")
            ' Each replacement overwrites the stored template, so the result is fixed after the
            ' first call. Example: output 3 set to OPEN gives "Outnumber":3,"State": "OPEN".
            JSONString = JSONString.Replace("<ID>", ID)

            Return JSONString
        End Function
    End Class
End Namespace
