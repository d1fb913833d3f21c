' Reports digital input states as an event. InDig is a zero-based Boolean array, and InDigNumber
' says how many entries to show. ToString labels each input ON or OFF, and GetJSONEvent writes it
' as 1 or 0 under keys numbered from 1.
Imports System.Text

Namespace VikingEM
    Public Class InDigState
        Inherits EventoGenerico
        Public InDigNumber As Integer
        Public InDig() As Boolean

        Public Sub New()
            JSONString = "{""Event"": ""InDigState"",""TimeStamp"": <TIMESTAMP>,""Host"": ""<HOST>"", ""Inst"": <INST>, ""InDigNumber"": <INDIG_NUMBER>, ""Data"": {<DATA>}}"
        End Sub

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.INDIG_STATE
        End Function

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder
            sb.Append("InDigState, NumeroTotale: " & InDigNumber.ToString)
            For y As Integer = 1 To InDigNumber
                sb.Append(", " & y & "-" & IIf(InDig(y - 1), "ON", "OFF"))
            Next

            Return sb.ToString
        End Function

        Public Overrides Function GetJSONEvent() As String
            Dim s As String
            s = MyBase.GetStandardJSONEvent
            s = s.Replace("<INDIG_NUMBER>", InDigNumber.ToString)

            Dim sb As StringBuilder = New StringBuilder
            For idx As Integer = 1 To InDigNumber
                If idx > 1 Then sb.Append(","c)
                ' Example: InDigNumber = 3 and InDig = {True, False, True} give Data
                ' {"In1":1,"In2":0,"In3":1}. An array shorter than InDigNumber raises an index
                ' error.
                sb.Append("""In" & idx.ToString & """:" & IIf(InDig(idx - 1), 1, 0))
            Next
            s = s.Replace("<DATA>", sb.ToString)

            Return s
        End Function
    End Class

End Namespace
