' Builds the GetInAnaState command, a request for analog input readings that carries only its name
' and the instance's ID.
Namespace VikingEM
    Public Class GetStatoInAnalogici
        Inherits ComandoGenerico
        Public Sub New()
            InternalInitialize()
        End Sub

        Private Sub InternalInitialize()
            JSONString = "{""Command"": ""GetInAnaState"",""ID"": <ID>}"
        End Sub
        Public Overrides Function GetTipoComando() As IComando._TipoComando
            Return IComando._TipoComando.GET_IN_ANA_STATE
        End Function

        Public Overrides Function GetJSONCommand() As String
            ' Overwrites the template in place, so calling this again returns the same
            ' already-filled text.
            JSONString = JSONString.Replace("<ID>", ID)

            Return JSONString
        End Function
    End Class
End Namespace
