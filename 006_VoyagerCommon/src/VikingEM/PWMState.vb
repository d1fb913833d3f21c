Imports System.Text

Namespace VikingEM
    ''' <summary>
    ''' PWM values event. PWM is zero-based while labels and keys start at 1, so it needs at least
    ''' PWMNumber items.
    ''' </summary>
    Public Class PWMState
        Inherits EventoGenerico
        Public PWMNumber As Integer
        Public PWM() As Integer

        Public Sub New()
            ' GetJSONEvent fills only <PWM_NUMBER> and <DATA> itself, so that pair must stay in
            ' this template.
            JSONString = "{""Event"": ""PWMState"",""TimeStamp"": <TIMESTAMP>,""Host"": ""<HOST>"", ""Inst"": <INST>, ""PWMNumber"": <PWM_NUMBER>, ""Data"": {<DATA>}}"
        End Sub

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.PWM_STATE
        End Function

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder
            sb.Append("PWMstate, NumeroTotale: " & PWMNumber.ToString)
            ' Example: PWMNumber 2 and PWM {0, 255} give "PWMstate, NumeroTotale: 2, 1-0, 2-255".
            For y As Integer = 1 To PWMNumber
                sb.Append(", " & y & "-" & PWM(y - 1).ToString)
            Next

            Return sb.ToString
        End Function

        Public Overrides Function GetJSONEvent() As String
            Dim s As String
            ' Starts from the base result, which must still hold the <PWM_NUMBER> and <DATA>
            ' markers, because String.Replace silently does nothing when a marker is absent.
            s = MyBase.GetStandardJSONEvent
            s = s.Replace("<PWM_NUMBER>", PWMNumber.ToString)

            Dim sb As StringBuilder = New StringBuilder
            ' Example: PWMNumber 2 and PWM {0, 255} give "P1":0,"P2":255, so Data becomes
            ' {"P1":0,"P2":255}. PWMNumber 0 skips the loop and leaves Data as {}.
            For idx As Integer = 1 To PWMNumber
                ' The comma goes only before the second and later pairs, so the object never gets
                ' a trailing comma that JSON forbids.
                If idx > 1 Then sb.Append(","c)
                sb.Append("""P" & idx.ToString & """:" & PWM(idx - 1).ToString)
            Next
            s = s.Replace("<DATA>", sb.ToString)

            Return s
        End Function
    End Class

End Namespace
