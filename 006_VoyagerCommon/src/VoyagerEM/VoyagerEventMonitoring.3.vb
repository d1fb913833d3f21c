' Classifies a JSON message, already parsed into a hashtable, as a DecodeResult. It first checks a
' validity field, then the first matching key among four selects a command reply, an error reply,
' an authentication reply or a user/password authentication reply. Every failure is caught and
' returned as an ERRORE result.
Namespace VoyagerEM

    Partial Public Class VoyagerEventMonitoring

        Private Shared Function decodifica_risposta(ByRef ht As Hashtable, json_str As String) As DecodeResult
            Try
                Dim dr As DecodeResult

                ' L'evento è valido?
                If CStr(ht(u.df(-164561029))) <> u.df(-164562326) Then
                    ' Throwing sends invalid events to the same Catch that builds error results.
                    Throw New Exception(u.df(-164562288) & json_str & u.df(-164569654))
                End If

                ' Key order matters: a message holding several of these keys takes the first
                ' branch that matches.
                If ht.ContainsKey(u.df(-164570948)) Then ' Risposta a comando
                    dr = New DecodeResult
                    dr.Errore = String.Empty
                    dr.Tipo = DecodeResult.ResultType.RISPOSTA_CMD
                    dr.JsonData = json_str
                    dr.JSON_HT = ht
                    ' Integer.Parse throws if the ID value is absent or not numeric, and the Catch
                    ' then turns the reply into an ERRORE result.
                    dr.IDRisposta = Integer.Parse(ht(u.df(-164562271)))
                    Return dr
                ElseIf ht.ContainsKey(u.df(-164562258)) Then ' Risposta a comando con errore
                    dr = New DecodeResult
                    ' The error value is indexed again, so it must be a nested collection, or the
                    ' Catch reports that failure instead.
                    dr.Errore = ht(u.df(-164562258))(u.df(-164562214))
                    dr.Tipo = DecodeResult.ResultType.RISPOSTA_CMD_ERRORE
                    dr.JsonData = json_str
                    dr.JSON_HT = ht
                    dr.IDRisposta = Integer.Parse(ht(u.df(-164562271)))
                    Return dr
                ElseIf ht.ContainsKey(u.df(-164594832)) Then ' Risposta a comando di autenticazione
                    dr = New DecodeResult
                    dr.Errore = String.Empty
                    dr.Tipo = DecodeResult.ResultType.RISPOSTA_AUTH
                    dr.JsonData = json_str
                    dr.JSON_HT = ht
                    dr.IDRisposta = Integer.Parse(ht(u.df(-164562271)))
                    dr.Auth = ht(u.df(-164594832))
                    Return dr
                ElseIf ht.ContainsKey(u.df(-164594817)) Then ' Risposta a comando di autenticazione user/password
                    dr = New DecodeResult
                    dr.Errore = String.Empty
                    dr.Tipo = DecodeResult.ResultType.RISPOSTA_AUTH_USER
                    dr.JsonData = json_str
                    dr.JSON_HT = ht
                    dr.IDRisposta = Integer.Parse(ht(u.df(-164562271)))
                    dr.AuthUser = ht(u.df(-164594817))
                    Return dr
                Else
                    Throw New Exception(u.df(-164562236) & json_str & u.df(-164569654))
                End If

            Catch ex As Exception
                Dim dr As New DecodeResult
                dr.Errore = ex.Message
                ' Error results leave JSON_HT and IDRisposta unset, so callers should check Tipo
                ' before reading them.
                dr.Evento = Nothing
                dr.Tipo = DecodeResult.ResultType.ERRORE
                dr.JsonData = json_str
                Return dr
            End Try
        End Function

    End Class

End Namespace
