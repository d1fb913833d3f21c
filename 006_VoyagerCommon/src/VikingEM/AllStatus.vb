' Builds an all-status event that reports a link state plus a count and a data fragment for each
' of six groups: outputs, digital inputs, analog inputs, PWM, DAC and automation. The constructor
' stores a JSON template with placeholders. GetJSONEvent first lets the base class fill the
' timestamp, host and instance, then replaces each group placeholder with that group's count and
' data. ToString gives a readable one-line summary of the same fields.
Imports System.Text

Namespace VikingEM
    Public Class AllStatus
        Inherits EventoGenerico
        Public Link As String
        Public Out As Integer
        Public DigIn As Integer
        Public AnaIn As Integer
        Public PWM As Integer
        Public DAC As Integer
        Public Automa As Integer
        ''' <summary>
        ''' Each *Data field is pasted verbatim between a brace that GetJSONEvent opens and one that
        ''' the template closes, so it must hold only the inner key-value pairs of a JSON object,
        ''' such as "O1":1,"O2":0, without braces.
        ''' </summary>
        Public OutData As String
        Public DigInData As String
        Public AnaInData As String
        Public PWMData As String
        Public DACData As String
        Public AutomaData As String
        Public RawString As String

        Public Sub New()
            JSONString = "{""Event"": ""AllStatus"",""TimeStamp"": <TIMESTAMP>,""Host"": ""<HOST>"", ""Inst"": <INST>, "
            JSONString &= "<LINK>,"
            ' Each group placeholder is followed here by a closing brace, and the matching opening
            ' brace comes from the replacement text in GetJSONEvent, so the template and those
            ' replacements must be changed together.
            JSONString &= "<OUT_NUMBER>},"
            JSONString &= "<DIGIN_NUMBER>},"
            JSONString &= "<ANAIN_NUMBER>},"
            JSONString &= "<PWM_NUMBER>},"
            JSONString &= "<DAC_NUMBER>},"
            JSONString &= "<AUTOMA_NUMBER>}"
            JSONString &= "}"
        End Sub

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.ALL_STATUS
        End Function

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder
            sb.Append("LINK: " & Link)
            sb.Append(", Out=" & Out.ToString & " [" & OutData)
            sb.Append(", DigIn=" & DigIn.ToString & " [" & DigInData)
            sb.Append(", AnaIn=" & AnaIn.ToString & " [" & AnaInData)
            sb.Append(", PWM=" & Me.PWM.ToString & " [" & PWMData)
            sb.Append(", DAC=" & Me.DAC.ToString & " [" & DACData)
            sb.Append(", Automa=" & Automa.ToString & " [" & AutomaData)
            Return sb.ToString
        End Function
        Public Overrides Function GetJSONEvent() As String
            Dim s As String
            s = MyBase.GetStandardJSONEvent
            s = s.Replace("<LINK>", """Link"": """ & Link & """")
            ' Example: Out = 2 and OutData = "O1":1,"O2":0 give "Out": 2,"OutData":{"O1":1,"O2":0}
            ' once the template's closing brace follows.
            s = s.Replace("<OUT_NUMBER>", """Out"": " & Out.ToString & ",""OutData"":{" & OutData)
            s = s.Replace("<DIGIN_NUMBER>", """DigIn"": " & DigIn.ToString & ",""DigInData"":{" & DigInData)
            s = s.Replace("<ANAIN_NUMBER>", """AnaIn"": " & AnaIn.ToString & ",""AnaInData"":{" & AnaInData)
            s = s.Replace("<PWM_NUMBER>", """PWM"":" & Me.PWM.ToString & ",""PWMData"":{" & PWMData)
            s = s.Replace("<DAC_NUMBER>", """DAC"":" & Me.DAC.ToString & ",""DACData"":{" & DACData)
            s = s.Replace("<AUTOMA_NUMBER>", """Automa"":" & Automa.ToString & ",""AutomaData"":{" & AutomaData)
            Return s
        End Function

    End Class
End Namespace
