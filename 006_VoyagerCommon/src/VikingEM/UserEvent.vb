' Models a user event that carries one code string. It renders the event as a short text line or
' as JSON, filling the template's <code> slot in the standard JSON that the base class produces.
Namespace VikingEM
Public Class UserEvent
    Inherits EventoGenerico

    Public CodeEvent As String

    Sub New()
        MyBase.New()
        ' The <TIMESTAMP>, <HOST> and <INST> slots are not filled in this class; only <code> is,
        ' in GetJSONEvent.
        Me.JSONString = "{""Event"": ""UserEvent"",""TimeStamp"": <TIMESTAMP>,""Host"": ""<HOST>"",""Inst"": <INST>,""Code"": ""<code>""}"
    End Sub

    Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
        Return IEvento._TipoEvento.USER_EVENT
    End Function

    Public Overrides Function ToString() As String
        Dim Builder As New System.Text.StringBuilder
        Builder.Append("UserEvent::Code=" & CodeEvent)
        Return Builder.ToString
    End Function

    Public Overrides Function GetJSONEvent() As String
        Return GetStandardJSONEvent.Replace("<code>", Me.CodeEvent)
    End Function

End Class
End Namespace
