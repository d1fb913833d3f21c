' Builds the GetLinkState command, a request for the link state that carries only its name and the
' instance's ID.
Namespace VikingEM
    Public Class GetStatoLink
        Inherits ComandoGenerico
        Public Sub New()
            InternalInitialize()
        End Sub

        Private Sub InternalInitialize()
            JSONString = "{""Command"": ""GetLinkState"",""ID"": <ID>}"
        End Sub

        Public Overrides Function GetTipoComando() As IComando._TipoComando
            Return IComando._TipoComando.GET_LINK_STATE
        End Function

        Public Overrides Function GetJSONCommand() As String
            ' Overwrites the template in place, so calling this again returns the same
            ' already-filled text.
            JSONString = JSONString.Replace("<ID>", ID)

            Return JSONString
        End Function
    End Class
End Namespace
