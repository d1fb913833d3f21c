' Parses a JSON message into a Hashtable and hands it to a builder chosen by which event key it
' contains. Keys are tested in a fixed order, so a message holding several goes to the first
' match. Any failure comes back as an ERRORE result instead of an exception.
Imports Renrotro.Parser

Namespace VoyagerEM

    Partial Public Class VoyagerEventMonitoring

        Public Const PORTA_SERVER_VOYAGER As Integer = 5950

        Public Shared Function Decode(ByVal JSONString As String) As DecodeResult

            Try

                Dim ObjJson As Object
                Dim Contenuto As Hashtable
                Dim Errore As Boolean = False

                ObjJson = JSON.JsonDecode(JSONString, Errore)
                If IsNothing(ObjJson) Then
                    Throw New Exception("DeSerializeObj failed: " & JSONString)
                End If

                ' Only a Hashtable result is accepted; any other parsed type counts as unknown.
                If Not TypeOf ObjJson Is Hashtable Then
                    Throw New Exception("Unknown Obj: " & JSONString)
                End If

                Contenuto = ObjJson

                If Contenuto.ContainsKey("ChangeVdrStateEvent") Then

                    Return BuildEventoVdrState(Contenuto, JSONString)

                ElseIf Contenuto.ContainsKey("NewDdrPositionEvent") Then

                    Return BuildEventoPosition(Contenuto, JSONString)

                ElseIf Contenuto.ContainsKey("ActionEvent") Then

                    Return BuildEventoAction(Contenuto, JSONString)

                Else

                    Throw New Exception("Obj unknown: " & JSONString)

                End If

            Catch ex As Exception

                ' This also catches exceptions from the builders, so callers check Tipo; the raw
                ' JSON is kept alongside the message.
                Return New DecodeResult With {.Errore = ex.Message, .Evento = Nothing, .Tipo = DecodeResult.ResultType.ERRORE, .JsonData = JSONString}

            End Try

        End Function

    End Class

End Namespace
