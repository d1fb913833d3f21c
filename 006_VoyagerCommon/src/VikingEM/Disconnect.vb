' Builds the Disconnect command, whose JSON carries only the command name and the ID assigned by
' ComandoGenerico.
Namespace VikingEM
    Public Class Disconnect
        Inherits ComandoGenerico

        Public Sub New()
            InternalInitialize()
        End Sub

        Private Sub InternalInitialize()
            JSONString = "{""Command"": ""Disconnect"",""ID"": <ID>}"
        End Sub

        Public Overrides Function GetTipoComando() As IComando._TipoComando
            Return IComando._TipoComando.DISCONNECT
        End Function

        Public Overrides Function GetJSONCommand() As String
            ' The placeholder is replaced in the stored template itself, so the ID is fixed at the
            ' first call and later calls return the same text.
            JSONString = JSONString.Replace("<ID>", ID)

            Return JSONString
        End Function

    End Class
End Namespace
