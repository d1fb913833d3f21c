' Reports the state of each automation output as an event. Automa holds one UscitaAutomazione per
' output, keyed by the Integer indexes 1 to AutomaNumber. ToString and GetJSONEvent both walk
' those indexes in order: the first produces readable labels, the second a Data object keyed by
' index.
Imports System.Text

Namespace VikingEM
    Public Class AutomaState
        Inherits EventoGenerico
        Public AutomaNumber As Integer
        ''' <summary>
        ''' Keys must be boxed Integer values from 1 to AutomaNumber. A missing key, or a key of
        ''' another type, makes the lookup return Nothing, and reading Valore then throws.
        ''' </summary>
        Public Automa As Hashtable

        Public Sub New()
            JSONString = "{""Event"": ""AutomaState"",""TimeStamp"": <TIMESTAMP>,""Host"": ""<HOST>"", ""Inst"": <INST>, ""AutomaNumber"": <AUTOMA_NUMBER>, ""Data"": {<DATA>}}"
        End Sub

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.AUTOMA_STATE
        End Function

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder
            sb.Append("Automa, NumeroTotale: " & AutomaNumber.ToString & " Data: [")

            Dim uscita As UscitaAutomazione

            For i As Integer = 1 To AutomaNumber
                If (i > 1) Then
                    sb.Append(","c)
                End If

                uscita = CType(Automa(i), UscitaAutomazione)

                ' Any value other than CLOSE, OPEN or STOP is printed as UNDEF.
                Select Case uscita.Valore
                    Case UscitaAutomazione.STATO.CLOSE
                        sb.Append(CStr(i) & "-CLOSE")
                    Case UscitaAutomazione.STATO.OPEN
                        sb.Append(CStr(i) & "-OPEN")
                    Case UscitaAutomazione.STATO.STOP
                        sb.Append(CStr(i) & "-STOP")
                    Case Else
                        sb.Append(CStr(i) & "-UNDEF")
                End Select
            Next
            sb.Append("]"c)

            Return sb.ToString
        End Function

        Public Overrides Function GetJSONEvent() As String
            Dim s As String
            s = MyBase.GetStandardJSONEvent
            s = s.Replace("<AUTOMA_NUMBER>", AutomaNumber.ToString)

            Dim sb As StringBuilder = New StringBuilder
            Dim uscita As UscitaAutomazione

            For i As Integer = 1 To AutomaNumber
                uscita = CType(Automa(i), UscitaAutomazione)
                If i > 1 Then sb.Append(","c)
                ' Writes the state's numeric value, not its name. With AutomaNumber = 2 the Data
                ' part becomes "1":a,"2":b, where a and b are the two states cast to Integer.
                ' AutomaNumber = 0 leaves Data as {}.
                sb.Append("""" & i.ToString & """:" & CInt(uscita.Valore))
            Next

            s = s.Replace("<DATA>", sb.ToString)

            Return s
        End Function
    End Class
End Namespace
