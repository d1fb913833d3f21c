' Builds a polling event that carries only the shared header fields, so GetJSONEvent needs nothing
' beyond the base class's placeholder filling.
Namespace VikingEM
    Public Class Polling
        Inherits EventoGenerico

        Public Sub New()
            JSONString = "{""Event"": ""Polling"",""TimeStamp"": <TIMESTAMP>,""Host"": ""<HOST>"",""Inst"": <INST>}"
        End Sub

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.POLLING
        End Function

        Public Overrides Function GetJSONEvent() As String
            Return MyBase.GetStandardJSONEvent()
        End Function

    End Class
End Namespace
