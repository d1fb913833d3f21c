' Builds a command that sets every PWM channel to one value, sent under the PWM key together with
' the command ID.
Namespace VikingEM
    Public Class SetAllPWM
        Inherits ComandoGenerico
        ''' <summary>
        ''' Stays 0 when the parameterless constructor is used.
        ''' </summary>
        Public ValoreRichiesto As Integer = 0

        Public Sub New()
            InternalInitialize()
        End Sub
        Public Sub New(_valore As Integer)
            InternalInitialize()
            Me.ValoreRichiesto = _valore
        End Sub

        Private Sub InternalInitialize()
            JSONString = "{""Command"": ""SetAllPWM"",<Parameters>,""ID"": <ID>}"
        End Sub

        Public Overrides Function GetTipoComando() As IComando._TipoComando
            Return IComando._TipoComando.SET_ALL_PWM
        End Function

        Public Overrides Function GetJSONCommand() As String
            ' Both placeholders are replaced in the stored template, so a value changed after the
            ' first call no longer reaches the output.
            JSONString = JSONString.Replace("<Parameters>", """PWM"":" & Me.ValoreRichiesto.ToString)
            JSONString = JSONString.Replace("<ID>", ID)

            Return JSONString
        End Function

    End Class
End Namespace
