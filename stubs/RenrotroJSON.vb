' Stand-in for the outside JSON library Renrotro.Parser.JSON, which is not available here.
' It hands the parsing on to Newtonsoft.Json and gives back the shapes the callers cast to:
' Hashtable for objects, ArrayList for arrays, Double for numbers.
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace Global.Renrotro.Parser
    Public Class JSON

        Private Shared ReadOnly Epoch As New DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)

        ''' <summary>
        ''' Nothing, with errore set to True, when the text is not JSON.
        ''' </summary>
        Public Shared Function JsonDecode(json As String, ByRef errore As Boolean) As Object
            Try
                errore = False
                Using r As New JsonTextReader(New IO.StringReader(json)) With {.DateParseHandling = DateParseHandling.None}
                    Dim t As JToken = JToken.ReadFrom(r)
                    If r.Read() Then Throw New JsonReaderException("Additional text after the JSON value")
                    Return Converti(t)
                End Using
            Catch ex As Exception
                errore = True
                Return Nothing
            End Try
        End Function

        Private Shared Function Converti(t As JToken) As Object
            Select Case t.Type
                Case JTokenType.Object
                    Dim ht As New Hashtable
                    For Each p As JProperty In CType(t, JObject).Properties
                        ht(p.Name) = Converti(p.Value)
                    Next
                    Return ht
                Case JTokenType.Array
                    Dim al As New ArrayList
                    For Each item As JToken In t
                        al.Add(Converti(item))
                    Next
                    Return al
                Case JTokenType.Integer, JTokenType.Float
                    Return t.Value(Of Double)()
                Case JTokenType.Null
                    Return Nothing
                Case JTokenType.Boolean
                    Return t.Value(Of Boolean)()
                Case Else
                    Return t.ToString()
            End Select
        End Function

        ''' <summary>
        ''' Milliseconds since 1970-01-01 UTC to local time.
        ''' </summary>
        Public Shared Function EpochToDateTime(ms As Object) As DateTime
            Return Epoch.AddMilliseconds(Convert.ToDouble(ms, Globalization.CultureInfo.InvariantCulture)).ToLocalTime
        End Function

        Public Shared Function DateTimeToEpoch(d As DateTime) As Double
            Return (d.ToUniversalTime - Epoch).TotalMilliseconds
        End Function

        ''' <summary>
        ''' Appends s escaped for a JSON string, without the surrounding quotes.
        ''' </summary>
        Public Shared Sub EncodeStringa(s As String, sb As StringBuilder)
            Dim q As String = JsonConvert.ToString(s)
            sb.Append(q.Substring(1, q.Length - 2))
        End Sub

    End Class
End Namespace
