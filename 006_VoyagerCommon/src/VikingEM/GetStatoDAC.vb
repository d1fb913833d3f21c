' Builds the GetDACState command, a request whose JSON holds just the command name and the
' instance's ID.
Namespace VikingEM
    Public Class GetStatoDAC
        Inherits ComandoGenerico

        Public Sub New()
            InternalInitialize()
        End Sub

        Private Sub InternalInitialize()
            JSONString = "{""Command"": ""GetDACState"",""ID"": <ID>}"
        End Sub

        Public Overrides Function GetTipoComando() As IComando._TipoComando
            Return IComando._TipoComando.GET_DAC_STATE
        End Function

        Public Overrides Function GetJSONCommand() As String
            ' The stored template is overwritten by this replacement, so after the first call the
            ' text no longer changes.
            JSONString = JSONString.Replace("<ID>", ID)

            Return JSONString
        End Function

    End Class
End Namespace
