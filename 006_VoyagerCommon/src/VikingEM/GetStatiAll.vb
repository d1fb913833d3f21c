' Builds the GetAllState command, a request carrying only its name and the ID assigned by
' ComandoGenerico at construction.
Namespace VikingEM
    Public Class GetStatiAll
        Inherits ComandoGenerico

        Public Sub New()
            InternalInitialize()
        End Sub

        Private Sub InternalInitialize()
            JSONString = "{""Command"": ""GetAllState"",""ID"": <ID>}"
        End Sub

        Public Overrides Function GetTipoComando() As IComando._TipoComando
            Return IComando._TipoComando.GET_ALL_STATE
        End Function

        Public Overrides Function GetJSONCommand() As String
            ' Replacing the placeholder overwrites the stored template, so the ID appears once and
            ' repeated calls return identical text.
            JSONString = JSONString.Replace("<ID>", ID)

            Return JSONString
        End Function
    End Class
End Namespace
