' Reports relay output states as an event. Out is a zero-based Boolean array, and OutNumber sets
' how many entries are reported. Unlike the input events, the output flags go straight into the
' top-level object rather than into a Data object.
Imports System.Text

Namespace VikingEM
    Public Class OutState
        Inherits EventoGenerico
        Public OutNumber As Integer
        Public Out() As Boolean

        Public Sub New()
            JSONString = "{""Event"": ""OutState"",""TimeStamp"": <TIMESTAMP>,""Host"": ""<HOST>"",""Inst"": <INST>, ""OutNumber"": <OUT_NUMBER>,<DATA>}"
        End Sub

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.OUT_STATE
        End Function

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder
            sb.Append("OutState, NumeroTotale: " & OutNumber.ToString & " Data: [")
            For y As Integer = 1 To OutNumber
                If (y > 1) Then
                    sb.Append(","c)
                End If
                ' IIf evaluates both branches and returns Object. The flag for output y, read from
                ' index y-1, picks ON or OFF.
                sb.Append(CStr(y) & "-" & IIf(Out(y - 1), "ON", "OFF"))
            Next
            sb.Append("]"c)
            Return sb.ToString
        End Function

        Public Overrides Function GetJSONEvent() As String
            Dim s As String
            s = MyBase.GetStandardJSONEvent
            s = s.Replace("<OUT_NUMBER>", OutNumber.ToString)

            Dim sb As StringBuilder = New StringBuilder
            For idx As Integer = 1 To OutNumber
                If idx > 1 Then sb.Append(","c)
                ' Example: OutNumber = 2 and Out = {True, False} give "OutNumber": 2,"O1":1,"O2":0
                ' in the final JSON.
                sb.Append("""O" & idx.ToString & """:" & IIf(Out(idx - 1), 1, 0))
            Next
            s = s.Replace("<DATA>", sb.ToString)

            Return s
        End Function
    End Class
End Namespace
