Imports System.Text

Namespace VikingEM
    ''' <summary>
    ''' DAC values event. DAC is zero-based while labels and keys start at 1, so it needs at least
    ''' DACNumber items.
    ''' </summary>
    Public Class DACState
        Inherits EventoGenerico
        Public DACNumber As Integer
        Public DAC() As Integer

        Public Sub New()
            ' GetJSONEvent fills only <PWM_NUMBER> and <DATA> itself, so that pair must stay in
            ' this template. In DACState these are <DAC_NUMBER> and <DATA>, with no space before
            ' the DACNumber key.
            JSONString = "{""Event"": ""DACState"",""TimeStamp"": <TIMESTAMP>,""Host"": ""<HOST>"", ""Inst"": <INST>,""DACNumber"": <DAC_NUMBER>, ""Data"": {<DATA>}}"
        End Sub

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.DAC_STATE
        End Function

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder
            sb.Append("DACstate, NumeroTotale: " & DACNumber.ToString)
            ' Example: DACNumber 2 and DAC {10, 20} give "DACstate, NumeroTotale: 2, 1-10, 2-20".
            For y As Integer = 1 To DACNumber
                sb.Append(", " & y & "-" & DAC(y - 1).ToString)
            Next

            Return sb.ToString
        End Function

        Public Overrides Function GetJSONEvent() As String
            Dim s As String
            ' Starts from the base result, which must still hold the <DAC_NUMBER> and <DATA>
            ' markers, because String.Replace silently does nothing when a marker is absent.
            s = MyBase.GetStandardJSONEvent
            s = s.Replace("<DAC_NUMBER>", DACNumber.ToString)

            Dim sb As StringBuilder = New StringBuilder
            ' Example: DACNumber 2 and DAC {10, 20} give "D1":10,"D2":20, so Data becomes
            ' {"D1":10,"D2":20}. DACNumber 0 skips the loop and leaves Data as {}.
            For idx As Integer = 1 To DACNumber
                ' The comma goes only before the second and later pairs, so the object never gets
                ' a trailing comma that JSON forbids.
                If idx > 1 Then sb.Append(","c)
                sb.Append("""D" & idx.ToString & """:" & DAC(idx - 1).ToString)
            Next
            s = s.Replace("<DATA>", sb.ToString)

            Return s
        End Function
    End Class

End Namespace
