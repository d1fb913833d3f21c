' Reports analog input readings as an event. InAna is a zero-based array, while inputs are
' numbered from 1 in the output, so ToString and GetJSONEvent both read element n-1 for input n.
' InAnaNumber sets how many inputs are written and must not exceed the array length.
Imports System.Text

Namespace VikingEM
    Public Class InAnaState
        Inherits EventoGenerico
        Public InAnaNumber As Integer
        Public InAna() As Integer

        Public Sub New()
            JSONString = "{""Event"": ""InAnaState"",""TimeStamp"": <TIMESTAMP>,""Host"": ""<HOST>"", ""Inst"": <INST>,""InAnaNumber"": <INANA_NUMBER>, ""Data"": {<DATA>}}"
        End Sub

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.INANA_STATE
        End Function

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder
            sb.Append("InAnagState, NumeroTotale: " & InAnaNumber.ToString)
            For y As Integer = 1 To InAnaNumber
                sb.Append(", " & y & "-" & InAna(y - 1).ToString)
            Next

            Return sb.ToString
        End Function

        Public Overrides Function GetJSONEvent() As String
            Dim s As String
            s = MyBase.GetStandardJSONEvent
            s = s.Replace("<INANA_NUMBER>", InAnaNumber.ToString)

            Dim sb As StringBuilder = New StringBuilder
            For idx As Integer = 1 To InAnaNumber
                If idx > 1 Then sb.Append(","c)
                ' Example: InAnaNumber = 2 and InAna = {10, 20} give Data {"In1":10,"In2":20}.
                ' InAnaNumber = 0 gives {}.
                sb.Append("""In" & idx.ToString & """:" & InAna(idx - 1).ToString)
            Next
            s = s.Replace("<DATA>", sb.ToString)

            Return s
        End Function
    End Class

End Namespace
