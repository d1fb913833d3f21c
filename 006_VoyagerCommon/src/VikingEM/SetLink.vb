' Builds a command that asks for a change of link state, sending the requested AppState value
' under State by its enum name.
Namespace VikingEM
    Public Class SetLink
        Inherits ComandoGenerico

        ''' <summary>
        ''' Defaults to LINKED. The name written, LINKED or UNLINKED, is the same text that
        ''' AppState.ConvertiStatoFromStringToEnum accepts.
        ''' </summary>
        Public Valore As AppState.STATO_ENUM = AppState.STATO_ENUM.LINKED

        Public Sub New()
            InternalInitialize()
        End Sub
        Public Sub New(_valore As AppState.STATO_ENUM)
            InternalInitialize()
            Valore = _valore
        End Sub

        Private Sub InternalInitialize()
            JSONString = "{""Command"": ""SetLink"",<Parameters>,""ID"": <ID>}"
        End Sub

        Public Overrides Function GetTipoComando() As IComando._TipoComando
            Return IComando._TipoComando.SET_LINK
        End Function

        Public Overrides Function GetJSONCommand() As String
            ' Overwrites the stored template, so changing Valore after the first call has no
            ' effect on the output.
            JSONString = JSONString.Replace("<Parameters>", """State"": """ & Valore.ToString & """")
            JSONString = JSONString.Replace("<ID>", ID)

            Return JSONString
        End Function
    End Class
End Namespace
