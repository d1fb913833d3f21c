' Models a version event carrying three version strings. It renders them as one text line joined
' by "::" separators, or as JSON. The JSON comes from the base class's standard output, with the
' <v>, <sv> and <mv> slots of this template then filled in turn.
Namespace VikingEM
Public Class Version
    Inherits EventoGenerico

    Public VIKVersion As String
    Public VIKSubver As String
    Public MsgVersion As String

    Sub New()
        MyBase.New()
        Me.JSONString = "{""Event"": ""Version"",""TimeStamp"": <TIMESTAMP>,""Host"": ""<HOST>"",""Inst"": <INST>,""VIKVersion"": ""<v>"",""VIKSubver"": ""<sv>"",""MsgVersion"": ""<mv>""}"
    End Sub

    Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
        Return IEvento._TipoEvento.VERSION
    End Function

    Public Overrides Function ToString() As String
        Dim Builder As New System.Text.StringBuilder
        Builder.Append("Version::Ver=" & Me.VIKVersion)
        Builder.Append("::Subver=" & Me.VIKSubver)
        Builder.Append("::MsgVer=" & Me.MsgVersion)
        Return Builder.ToString
    End Function

    Public Overrides Function GetJSONEvent() As String
        ' The Replace calls run in sequence on each previous result. So if VIKVersion itself
        ' contained "<sv>", the next call would overwrite that text too.
        Return GetStandardJSONEvent.Replace("<v>", Me.VIKVersion).Replace("<sv>", Me.VIKSubver).Replace("<mv>", MsgVersion.ToString)
    End Function

End Class
End Namespace
