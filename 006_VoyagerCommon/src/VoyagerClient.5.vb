' Reads JSON messages from a TCP connection to a server, decodes them, and routes each result.
' Polling events are raised directly, while other events and command or authentication responses
' go onto CodaMessaggi, tagged with an action code. The i_ESEGUI_* handlers each take a
' MessaggioEX, stamp its parameter object's Executed time, write its JSON plus CRLF in ASCII to
' the NetworkStream and trace it. If any step fails, they mark the CommandResult NON_ESEGUITO and
' set the client state to IDLE. The connection handler assigns the client and stream that the
' other handlers write to, so it must succeed before they can send. GestisciMessaggiPoll uses
' CLIENT_STATE to decide whether to check command timeouts or issue idle-time requests.
Imports System.Net.Sockets
Imports VoyagerCommon.Utility
Imports VoyagerCommon.VoyagerEM

Partial Public Class VoyagerClient

    ''' <summary>
    ''' PollingEvent is raised synchronously from EstraggoJSONData on the thread that decodes input.
    ''' ConnectionTry, Connected and Disconnect are raised from the connection handler, and
    ''' Disconnect is also raised on its exception path.
    ''' </summary>
    Public Event PollingEvent As PollingEventEventHandler
    Public Event Disconnect As DisconnectEventHandler
    Public Event Connected As ConnectedEventHandler
    Public Event ConnectionTry As ConnectionTryEventHandler

    ''' <summary>
    ''' Logical client state shared by the poll routine and every send handler: a send failure sets
    ''' IDLE, a sent disconnect sets DISCONNECT_WAIT, and the connection handler sets CONNECTED or
    ''' DISCONNECTED.
    ''' </summary>
    Private CLIENT_STATE As VoyagerClient.STATO_LOGICO_CLIENT
    ''' <summary>
    ''' Source of incoming JSON blocks; it is cleared before each connection attempt so data left
    ''' from a previous session is not decoded.
    ''' </summary>
    Private BufferLan As BufferLanJSON
    ''' <summary>
    ''' Write target for every send handler; it is obtained from the TcpClient in
    ''' i_ESEGUI_CONNESSIONE.
    ''' </summary>
    Private stream As NetworkStream
    Private client As TcpClient
    ''' <summary>
    ''' Queue that receives every decoded result except polling, UNDEFINED, ERRORE and unhandled
    ''' events, each tagged with the action that should process it.
    ''' </summary>
    Private CodaMessaggi As CodaMessaggiEX
    ''' <summary>
    ''' UTC time of the last decoded event or response, updated for every EVENTO and response type,
    ''' including polling and unhandled event types.
    ''' </summary>
    Private last_evento As DateTime
    Private MAINLOGGER As Logger
    Private TRACELOGGER As Logger
    ''' <summary>
    ''' Pending commands; timeouts are checked only in the authentication and disconnect wait
    ''' states, while OptimizePool runs on every poll call.
    ''' </summary>
    Private CMD_POOL As VoyagerClient.CommandPool
    ''' <summary>
    ''' Integer compared against TRACE_MODE values; it controls which received and sent messages
    ''' reach TRACELOGGER.
    ''' </summary>
    Private TraceModalita As Integer

    ''' <summary>
    ''' Handles one communication per call: an empty string means nothing is pending and the call
    ''' returns at once. Every exception is caught and logged as CRITICAL and never reaches the
    ''' caller, so the message that caused it is dropped. This includes the exception thrown for an
    ''' ERRORE result.
    ''' </summary>
    Public Sub EstraggoJSONData()

        Dim result As DecodeResult
        Dim bufferjson As String

        ' Defaults to True, so any trace mode other than NO_TRACE and REMOVE_STATUS_TRACE logs
        ' every received message.
        Dim trace_comando As Boolean = True

        Try

            bufferjson = Me.BufferLan.GetNextComunication

            If bufferjson <> String.Empty Then

                result = VoyagerEventMonitoring.Decode(bufferjson)

                ' UNDEFINED results are not traced, and the dispatch below has no case for them,
                ' so they are ignored without any log entry.
                If result.Tipo <> DecodeResult.ResultType.UNDEFINED Then

                    Select Case Me.TraceModalita

                        Case TRACE_MODE.NO_TRACE

                            trace_comando = False

                        ' The status filter is a plain substring match on the exact text
                        ' "Event":"NAME" with no spaces, so a message formatted as "Event":
                        ' "FOCUSER" would still be traced. For example, {"Event":"ROTATOR",...} is
                        ' skipped, while {"Event":"SHUTDOWN",...} is logged.
                        Case TRACE_MODE.REMOVE_STATUS_TRACE

                            If bufferjson.Contains("""Event"":""CCD_TEMPERATURE""") Then
                                trace_comando = False
                            End If

                            If bufferjson.Contains("""Event"":""FILTERWHEEL""") Then
                                trace_comando = False
                            End If

                            If bufferjson.Contains("""Event"":""FILTERWHEEL""") Then
                                trace_comando = False
                            End If


                            If bufferjson.Contains("""Event"":""ROTATOR""") Then
                                trace_comando = False
                            End If

                            If bufferjson.Contains("""Event"":""FOCUSER""") Then
                                trace_comando = False
                            End If

                            If bufferjson.Contains("""Event"":""MOON_STATUS""") Then
                                trace_comando = False
                            End If

                            If bufferjson.Contains("""Event"":""LIFTER""") Then
                                trace_comando = False
                            End If

                            If bufferjson.Contains("""Event"":""EMERGENCY_DISTRIBUITED_STATUS""") Then
                                trace_comando = False
                            End If

                    End Select

                    If trace_comando = True Then
                        ' Received data is logged under the TX_SOCKET category, while sent data in
                        ' TraceSendData uses FUNZIONI.
                        Me.TRACELOGGER.ScrivoLogger(Logger.Livello.INFO, Me.prefix() & "RECEIVE: " & bufferjson, MODULE_NAME, Utility.TX_SOCKET)
                    End If

                End If

                Select Case result.Tipo

                    Case DecodeResult.ResultType.ERRORE
                        ' Throwing here sends the decoder's error text to the outer catch, which
                        ' logs it as CRITICAL; nothing is queued for this message.
                        Throw New Exception("Errore inaspettato" & result.Errore)

                    Case DecodeResult.ResultType.EVENTO

                        ' The timestamp is set before the event type is examined, so even polling
                        ' and unknown event types count as traffic.
                        Me.last_evento = DateTime.UtcNow

                        Select Case result.Evento.GetTipoEvento

                            Case IEvento._TipoEvento.POLLING
                                ' Polling is the only event that is not queued: handlers run
                                ' immediately, before EstraggoJSONData returns.
                                RaiseEvent PollingEvent()
                            Case IEvento._TipoEvento.VERSION
                                Me.CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.EVENTO_VERSION, result)
                            Case IEvento._TipoEvento.SHUTDOWN
                                Me.CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.EVENTO_SHUTDOWN, result)
                            Case IEvento._TipoEvento.ARRAY_ELEMENT_DATA
                                Me.CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.EVENTO_XML, result)
                            Case IEvento._TipoEvento.REMOTE_ACTION_RESULT
                                Me.CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.EVENTO_REMOTE_ACTION_RESULT, result)
                            Case IEvento._TipoEvento.SIGNAL
                                Me.CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.EVENTO_SIGNAL, result)
                            Case IEvento._TipoEvento.NEW_FIT_READY
                                Me.CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.EVENTO_NEW_FIT_READY, result)
                            Case IEvento._TipoEvento.NEW_JPG_READY
                                Me.CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.EVENTO_JPG_READY, result)
                            Case IEvento._TipoEvento.CONTROL_DATA
                                Me.CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.EVENTO_CONTROL_DATA, result)
                            Case IEvento._TipoEvento.SHOT_RUNNING
                                Me.CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.EVENTO_SHOT_RUNNING, result)
                            Case IEvento._TipoEvento.EMERGENCY_DISTRIBUITED_STATUS
                                Me.CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.EVENTO_EMERGENCY_DISTRIBUITED_STATUS, result)
                            Case IEvento._TipoEvento.LOG_EVENT
                                Me.CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.EVENTO_LOG_EVENT, result)
                            Case Else
                                ' An unknown event type is logged as a WARNING with the raw JSON
                                ' and is not queued.
                                Me.MAINLOGGER.ScrivoLogger(Logger.Livello.WARNING, Me.prefix & "RECEIVE: Evento non gestito " & result.Evento.GetTipoEvento.ToString & ":" & bufferjson, MODULE_NAME, Utility.TX_SOCKET)
                        End Select

                    ' Each of the four response kinds refreshes last_evento and is queued under
                    ' its own action, so command, authentication, user authentication and command
                    ' error responses are processed separately.
                    Case DecodeResult.ResultType.RISPOSTA_CMD

                        Me.last_evento = DateTime.UtcNow

                        Me.CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.ELABORA_RISPOSTA_COMANDO, result)
                    Case DecodeResult.ResultType.RISPOSTA_AUTH

                        Me.last_evento = DateTime.UtcNow

                        Me.CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.ELABORA_RISPOSTA_AUTHENTICATE, result)
                    Case DecodeResult.ResultType.RISPOSTA_AUTH_USER

                        Me.last_evento = DateTime.UtcNow

                        Me.CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.ELABORA_RISPOSTA_AUTHENTICATE_USER, result)
                    Case DecodeResult.ResultType.RISPOSTA_CMD_ERRORE

                        Me.last_evento = DateTime.UtcNow

                        Me.CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.ELABORA_RISPOSTA_COMANDO_ERR, result)


                End Select
            End If


        Catch ex As Exception
            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.CRITICAL, Me.prefix & ex.Message, MODULE_NAME, Utility.TX_SOCKET)
        End Try

    End Sub

    ''' <summary>
    ''' Applies the same trace modes to outgoing JSON. NO_TRACE logs nothing, REMOVE_STATUS_TRACE
    ''' drops the listed status commands, and any other mode logs everything.
    ''' </summary>
    Public Sub TraceSendData(ByVal dati As String)

        If Me.TraceModalita <> TRACE_MODE.NO_TRACE Then

            If Me.TraceModalita = TRACE_MODE.REMOVE_STATUS_TRACE Then
                ' The match uses the exact text "Command":"NAME". This send filter lists five
                ' names, while MOON_STATUS and EMERGENCY_DISTRIBUITED_STATUS appear only in the
                ' receive filter. A matching command takes the empty branch and is not logged.
                If dati.Contains("""Command"":""CCD_TEMPERATURE""") OrElse _
                    dati.Contains("""Command"":""FILTERWHEEL""") OrElse _
                    dati.Contains("""Command"":""ROTATOR""") OrElse _
                    dati.Contains("""Command"":""FOCUSER""") OrElse _
                    dati.Contains("""Command"":""LIFTER""") Then

                Else
                    Me.TRACELOGGER.ScrivoLogger(Logger.Livello.INFO, Me.prefix & "SEND: " & dati, MODULE_NAME, Utility.FUNZIONI)
                End If

            Else
                Me.TRACELOGGER.ScrivoLogger(Logger.Livello.INFO, Me.prefix & "SEND: " & dati, MODULE_NAME, Utility.FUNZIONI)
            End If

        End If

    End Sub

    ''' <summary>
    ''' The two Select blocks read CLIENT_STATE separately, so a state change made while timeouts
    ''' are handled is seen by the second block in the same call.
    ''' </summary>
    Private Sub GestisciMessaggiPoll()

        Select Case Me.CLIENT_STATE

            ' Timeout checking happens only while waiting for an authentication or disconnect
            ' reply; states such as CONNECTED and IDLE skip it.
            Case VoyagerClient.STATO_LOGICO_CLIENT.AUTHENTICATE_WAIT, VoyagerClient.STATO_LOGICO_CLIENT.AUTHENTICATEUSER_WAIT

                Me.GestisciTimeoutComandi()

            Case VoyagerClient.STATO_LOGICO_CLIENT.DISCONNECT_WAIT

                Me.GestisciTimeoutComandi()

        End Select

        Select Case Me.CLIENT_STATE

            Case VoyagerClient.STATO_LOGICO_CLIENT.IDLE

                ' In IDLE both requests are attempted on every call, in this order: virtual mount
                ' data first, then the array element data request.
                Me.TestSendVirtualMountData()
                Me.TestSendCMDGetArrayElementData()

        End Select

        ' Runs in every state, after the state-specific work.
        Me.CMD_POOL.OptimizePool()

    End Sub

    ''' <summary>
    ''' Keeps a failure in CheckTimeout from leaving GestisciMessaggiPoll, so OptimizePool still
    ''' runs; the log entry includes the current state.
    ''' </summary>
    Private Sub GestisciTimeoutComandi()

        Try
            Me.CMD_POOL.CheckTimeout()
        Catch ex As Exception
            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.CRITICAL, Me.prefix & "Stato: " & Me.CLIENT_STATE.ToString & " - " & ex.Message, MODULE_NAME, Utility.TX_SOCKET)
        End Try

    End Sub

    ''' <summary>
    ''' ConnectionTry is raised before any validation, so listeners see the attempt even when it
    ''' fails at once. Any failure outside the per-port try leads to DISCONNECTED and a Disconnect
    ''' event, including a null IP or an Oggetto that cannot be converted to CMD_PARAMS_Connessione.
    ''' </summary>
    Private Sub i_ESEGUI_CONNESSIONE(ByRef a As MessaggioEX)

        Dim params As CMD_PARAMS_Connessione
        Dim esito As Boolean = False

        Try

            RaiseEvent ConnectionTry()

            params = a.Oggetto

            If IsNothing(params.IP) Then
                Throw New Exception("IP null")
            End If

            ' Clearing before the connect keeps bytes from an earlier session from being decoded
            ' as replies on the new connection.
            Me.BufferLan.ClearBuffer()


            params.Executed = DateTime.UtcNow

            ' The range starts and ends at params.Porta, so exactly one attempt is made; Exit For
            ' leaves after success, and a failed attempt leaves esito False.
            For i As Integer = params.Porta To params.Porta

                Try
                    Me.MAINLOGGER.ScrivoLogger(Logger.Livello.INFO, Me.prefix & "Eseguo la connessione verso " & params.IP & ":" & i, MODULE_NAME, Utility.TX_SOCKET)
                    ' This TcpClient constructor connects synchronously and throws on failure,
                    ' which the inner catch turns into a WARNING.
                    Me.client = New TcpClient(params.IP, i)
                    Me.stream = Me.client.GetStream()
                    esito = True
                    Me.MAINLOGGER.ScrivoLogger(Logger.Livello.INFO, Me.prefix & "Connessione eseguita verso " & params.IP & ":" & i, MODULE_NAME, Utility.TX_SOCKET)
                    Exit For
                Catch ex As Exception
                    Me.MAINLOGGER.ScrivoLogger(Logger.Livello.WARNING, Me.prefix & "Errore connessione verso " & params.IP & ":" & i & ":" & ex.Message, MODULE_NAME, Utility.TX_SOCKET)
                    ' Resetting client after a failed attempt leaves no partly built client in the
                    ' field.
                    Me.client = Nothing
                    esito = False
                End Try

            Next

            ' On success the state becomes CONNECTED, the connected flag is set and Connected is
            ' raised. On failure the command result records NON_ESEGUITO with a reason, the state
            ' becomes DISCONNECTED and Disconnect is raised.
            If esito = True Then
                Call Me.SetLogicalClientState(VoyagerClient.STATO_LOGICO_CLIENT.CONNECTED)
                Me.SetConnesso(True)

                RaiseEvent Connected()

            Else
                params.CR.SetEsito(VoyagerClient.CommandResult.ESITO_ENUM.NON_ESEGUITO)
                params.CR.SetMotivo("connessione non riuscita")
                Call Me.SetLogicalClientState(VoyagerClient.STATO_LOGICO_CLIENT.DISCONNECTED)
                Me.SetConnesso(False)

                RaiseEvent Disconnect()

            End If


        Catch ex As Exception
            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.CRITICAL, Me.prefix & ex.Message, MODULE_NAME, Utility.TX_SOCKET)
            Me.SetConnesso(False)
            Call Me.SetLogicalClientState(VoyagerClient.STATO_LOGICO_CLIENT.DISCONNECTED)

            RaiseEvent Disconnect()
        End Try

    End Sub

    ''' <summary>
    ''' Sends the disconnect request and moves to DISCONNECT_WAIT, where the poll routine checks
    ''' command timeouts; the socket is not closed here. On failure the state returns to IDLE rather
    ''' than DISCONNECTED.
    ''' </summary>
    Private Sub i_ESEGUI_DISCONNESSIONE(ByRef a As MessaggioEX)

        ' Initialising params to Nothing lets the catch block tell whether the conversion from
        ' a.Oggetto succeeded before it updates the command result.
        Dim params As CMD_PARAMS_Disconnect = Nothing

        Try
            params = a.Oggetto

            params.Executed = DateTime.UtcNow

            ' ASCII encoding replaces any character outside 0–127 with '?', so "é" in the JSON is
            ' sent as "?". The appended CRLF ends the message on the wire.
            Dim data As Byte() = System.Text.Encoding.ASCII.GetBytes(params.JSON_String & vbCrLf)

            Me.stream.Write(data, 0, data.Length)
            Me.stream.Flush()


            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.INFO, Me.prefix & "Eseguo la disconnessione", MODULE_NAME, Utility.TX_SOCKET)

            ' Tracing follows the write, so only data that was written and flushed without an
            ' exception appears in the trace.
            Me.TraceSendData(params.JSON_String)

            ' DISCONNECT_WAIT is set only after the write succeeds.
            Me.SetLogicalClientState(VoyagerClient.STATO_LOGICO_CLIENT.DISCONNECT_WAIT)

        Catch ex As Exception
            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.CRITICAL, Me.prefix & "Errore esegui disconnessione:" & ex.Message, MODULE_NAME, Utility.TX_SOCKET)
            If IsNothing(params) = False Then
                params.CR.SetEsito(VoyagerClient.CommandResult.ESITO_ENUM.NON_ESEGUITO)
                params.CR.SetMotivo(ex.Message)
            End If
            Me.SetLogicalClientState(VoyagerClient.STATO_LOGICO_CLIENT.IDLE)
        End Try

    End Sub

    ''' <summary>
    ''' Sends the array element data request without setting IsConAzione or UIDAzione, and does not
    ''' change the state on success.
    ''' </summary>
    Private Sub i_ESEGUI_GETARRAYELEMENTDATA(ByRef a As MessaggioEX)

        Dim params As CMD_PARAMS_GetArrayElementData = Nothing

        Try
            params = a.Oggetto

            params.Executed = DateTime.UtcNow

            Dim data As Byte() = System.Text.Encoding.ASCII.GetBytes(params.JSON_String & vbCrLf)

            Me.stream.Write(data, 0, data.Length)
            Me.stream.Flush()

            Me.TraceSendData(params.JSON_String)
        Catch ex As Exception
            ' Failures are logged under COMANDI_ESEGUITI, the same category as the camera shot and
            ' abort handlers.
            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.CRITICAL, Me.prefix & "Errore GetArrayElementData:" & ex.Message, MODULE_NAME, Utility.COMANDI_ESEGUITI)
            If IsNothing(params) = False Then
                params.CR.SetEsito(VoyagerClient.CommandResult.ESITO_ENUM.NON_ESEGUITO)
                params.CR.SetMotivo(ex.Message)
            End If
            Me.SetLogicalClientState(VoyagerClient.STATO_LOGICO_CLIENT.IDLE)
        End Try

    End Sub

    ''' <summary>
    ''' Marks the command result as tied to an action identified by the command's UniqueID, then
    ''' sends the shot request.
    ''' </summary>
    Private Sub i_ESEGUI_REMOTECAMERASHOT(ByRef a As MessaggioEX)

        Dim params As CMD_PARAMS_RemoteCameraShot = Nothing

        Try
            params = a.Oggetto
            params.Executed = DateTime.UtcNow

            ' These fields are set before the write, so the result carries the action id even if
            ' the write then fails and NON_ESEGUITO is recorded.
            params.CR.IsConAzione = True
            params.CR.UIDAzione = params.CMD.UniqueID

            Dim data As Byte() = System.Text.Encoding.ASCII.GetBytes(params.JSON_String & vbCrLf)

            Me.stream.Write(data, 0, data.Length)
            Me.stream.Flush()

            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.INFO, Me.prefix & "Avviata la ripresa: " & params.CR.UIDAzione & ",in attesa di acquisizione informazioni", MODULE_NAME, Utility.COMANDI_ESEGUITI)

            Me.TraceSendData(params.JSON_String)
        Catch ex As Exception
            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.CRITICAL, Me.prefix & "Errore REMOTECAMERASHOT:" & ex.Message, MODULE_NAME, Utility.COMANDI_ESEGUITI)
            If IsNothing(params) = False Then
                params.CR.SetEsito(VoyagerClient.CommandResult.ESITO_ENUM.NON_ESEGUITO)
                params.CR.SetMotivo(ex.Message)
            End If
            Me.SetLogicalClientState(VoyagerClient.STATO_LOGICO_CLIENT.IDLE)
        End Try

    End Sub

    ''' <summary>
    ''' Sends the abort request as is; unlike the shot handler, it does not set IsConAzione or
    ''' UIDAzione on the command result.
    ''' </summary>
    Private Sub i_ESEGUI_REMOTEACTIONABORT(ByRef a As MessaggioEX)
        Dim params As CMD_PARAMS_RemoteActionAbort = Nothing

        Try
            params = a.Oggetto

            params.Executed = DateTime.UtcNow

            Dim data As Byte() = System.Text.Encoding.ASCII.GetBytes(params.JSON_String & vbCrLf)

            Me.stream.Write(data, 0, data.Length)
            Me.stream.Flush()


            ' This INFO entry is written only after the request has been flushed.
            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.INFO, Me.prefix & "Interrompo acquisizione", MODULE_NAME, Utility.COMANDI_ESEGUITI)

            Me.TraceSendData(params.JSON_String)
        Catch ex As Exception
            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.CRITICAL, Me.prefix & "Errore REMOTEACTIONABORT:" & ex.Message, MODULE_NAME, Utility.COMANDI_ESEGUITI)
            If IsNothing(params) = False Then
                params.CR.SetEsito(VoyagerClient.CommandResult.ESITO_ENUM.NON_ESEGUITO)
                params.CR.SetMotivo(ex.Message)
            End If
            Me.SetLogicalClientState(VoyagerClient.STATO_LOGICO_CLIENT.IDLE)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the camera shot pattern: the action id comes from CMD.UniqueID, then the write, an
    ''' INFO entry and the trace follow. Its log entries use the SYNC category.
    ''' </summary>
    Private Sub i_ESEGUI_REMOTESETUPCONNECT(ByRef a As MessaggioEX)
        Dim params As CMD_PARAMS_RemoteSetupConnect = Nothing

        Try

            params = a.Oggetto
            params.Executed = DateTime.UtcNow

            ' The action fields are filled in before the stream is touched, so a failure still
            ' leaves the id on the result.
            params.CR.IsConAzione = True
            params.CR.UIDAzione = params.CMD.UniqueID

            Dim data As Byte() = System.Text.Encoding.ASCII.GetBytes(params.JSON_String & vbCrLf)

            Me.stream.Write(data, 0, data.Length)
            Me.stream.Flush()

            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.INFO, Me.prefix & "Avviata la connessione: " & params.CR.UIDAzione & ",in attesa di acquisizione informazioni", MODULE_NAME, Utility.SYNC)

            Me.TraceSendData(params.JSON_String)
        Catch ex As Exception
            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.CRITICAL, Me.prefix & "Errore REMOTEFOCUSERCONNECT:" & ex.Message, MODULE_NAME, Utility.SYNC)
            If IsNothing(params) = False Then
                params.CR.SetEsito(VoyagerClient.CommandResult.ESITO_ENUM.NON_ESEGUITO)
                params.CR.SetMotivo(ex.Message)
            End If
            Me.SetLogicalClientState(VoyagerClient.STATO_LOGICO_CLIENT.IDLE)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the setup connect handler, with the disconnect parameter type; entries are
    ''' logged under SYNC.
    ''' </summary>
    Private Sub i_ESEGUI_REMOTESETUPDISCONNECT(ByRef a As MessaggioEX)
        Dim params As CMD_PARAMS_RemoteSetupDisconnect = Nothing

        Try

            params = a.Oggetto
            params.Executed = DateTime.UtcNow

            ' The action id is taken from the command before sending, as in the other action-based
            ' handlers.
            params.CR.IsConAzione = True
            params.CR.UIDAzione = params.CMD.UniqueID

            Dim data As Byte() = System.Text.Encoding.ASCII.GetBytes(params.JSON_String & vbCrLf)

            Me.stream.Write(data, 0, data.Length)
            Me.stream.Flush()

            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.INFO, Me.prefix & "Avviata la connessione: " & params.CR.UIDAzione & ",in attesa di acquisizione informazioni", MODULE_NAME, Utility.SYNC)

            Me.TraceSendData(params.JSON_String)
        Catch ex As Exception
            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.CRITICAL, Me.prefix & "Errore REMOTEFOCUSERDISCONNECT:" & ex.Message, MODULE_NAME, Utility.SYNC)
            If IsNothing(params) = False Then
                params.CR.SetEsito(VoyagerClient.CommandResult.ESITO_ENUM.NON_ESEGUITO)
                params.CR.SetMotivo(ex.Message)
            End If
            Me.SetLogicalClientState(VoyagerClient.STATO_LOGICO_CLIENT.IDLE)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the rotator move request as an action-based command whose id is CMD.UniqueID; a failed
    ''' write marks it NON_ESEGUITO and sets IDLE.
    ''' </summary>
    Private Sub i_ESEGUI_REMOTEROTATORMOVETO(ByRef a As MessaggioEX)

        Dim params As CMD_PARAMS_RemoteRotatorMoveTo = Nothing

        Try

            params = a.Oggetto
            params.Executed = DateTime.UtcNow

            ' The action fields are set before the write, so a failed send still records which
            ' action was attempted.
            params.CR.IsConAzione = True
            params.CR.UIDAzione = params.CMD.UniqueID

            Dim data As Byte() = System.Text.Encoding.ASCII.GetBytes(params.JSON_String & vbCrLf)

            Me.stream.Write(data, 0, data.Length)
            Me.stream.Flush()

            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.INFO, Me.prefix & "Avviato il movimento sincrono: " & params.CR.UIDAzione & ",in attesa di acquisizione informazioni", MODULE_NAME, Utility.SYNC)

            Me.TraceSendData(params.JSON_String)

        Catch ex As Exception
            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.CRITICAL, Me.prefix & "Errore ROTATORMOVETO:" & ex.Message, MODULE_NAME, Utility.SYNC)
            If IsNothing(params) = False Then
                params.CR.SetEsito(VoyagerClient.CommandResult.ESITO_ENUM.NON_ESEGUITO)
                params.CR.SetMotivo(ex.Message)
            End If
            Me.SetLogicalClientState(VoyagerClient.STATO_LOGICO_CLIENT.IDLE)
        End Try

    End Sub

    ''' <summary>
    ''' Sends the rotator sync request with the same action-based steps; success leaves CLIENT_STATE
    ''' unchanged.
    ''' </summary>
    Private Sub i_ESEGUI_REMOTEROTATORSYNC(ByRef a As MessaggioEX)
        Dim params As CMD_PARAMS_RemoteRotatorSync = Nothing

        Try

            params = a.Oggetto
            params.Executed = DateTime.UtcNow

            ' The UIDAzione value is copied from the command's UniqueID before any data is
            ' written.
            params.CR.IsConAzione = True
            params.CR.UIDAzione = params.CMD.UniqueID

            Dim data As Byte() = System.Text.Encoding.ASCII.GetBytes(params.JSON_String & vbCrLf)

            Me.stream.Write(data, 0, data.Length)
            Me.stream.Flush()

            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.INFO, Me.prefix & "Avviata la sincronizzazione: " & params.CR.UIDAzione & ",in attesa di acquisizione informazioni", MODULE_NAME, Utility.SYNC)

            Me.TraceSendData(params.JSON_String)
        Catch ex As Exception
            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.CRITICAL, Me.prefix & "Errore ROTATORSYNC:" & ex.Message, MODULE_NAME, Utility.SYNC)
            If IsNothing(params) = False Then
                params.CR.SetEsito(VoyagerClient.CommandResult.ESITO_ENUM.NON_ESEGUITO)
                params.CR.SetMotivo(ex.Message)
            End If
            Me.SetLogicalClientState(VoyagerClient.STATO_LOGICO_CLIENT.IDLE)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the focuser move request as an action-based command; the steps and SYNC log category
    ''' match the rotator move handler.
    ''' </summary>
    Private Sub i_ESEGUI_REMOTEFOCUSERMOVETO(ByRef a As MessaggioEX)

        Dim params As CMD_PARAMS_RemoteFocuserMoveTo = Nothing

        Try

            params = a.Oggetto
            params.Executed = DateTime.UtcNow

            ' As in the other movement handlers, the action id is set before the write.
            params.CR.IsConAzione = True
            params.CR.UIDAzione = params.CMD.UniqueID

            Dim data As Byte() = System.Text.Encoding.ASCII.GetBytes(params.JSON_String & vbCrLf)

            Me.stream.Write(data, 0, data.Length)
            Me.stream.Flush()

            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.INFO, Me.prefix & "Avviato il movimento sincrono: " & params.CR.UIDAzione & ",in attesa di acquisizione informazioni", MODULE_NAME, Utility.SYNC)

            Me.TraceSendData(params.JSON_String)
        Catch ex As Exception
            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.CRITICAL, Me.prefix & "Errore FOCUSERMOVETO:" & ex.Message, MODULE_NAME, Utility.SYNC)
            If IsNothing(params) = False Then
                params.CR.SetEsito(VoyagerClient.CommandResult.ESITO_ENUM.NON_ESEGUITO)
                params.CR.SetMotivo(ex.Message)
            End If
            Me.SetLogicalClientState(VoyagerClient.STATO_LOGICO_CLIENT.IDLE)
        End Try

    End Sub

    ''' <summary>
    ''' Sends the cooling request with the action-based steps, logging under SYNC; a failure marks
    ''' it NON_ESEGUITO and sets IDLE.
    ''' </summary>
    Private Sub i_ESEGUI_REMOTECOOLING(ByRef a As MessaggioEX)
        Dim params As CMD_PARAMS_RemoteCooling = Nothing

        Try

            params = a.Oggetto
            params.Executed = DateTime.UtcNow

            ' The action fields are filled before the write, so a failure still leaves the id on
            ' the result.
            params.CR.IsConAzione = True
            params.CR.UIDAzione = params.CMD.UniqueID

            Dim data As Byte() = System.Text.Encoding.ASCII.GetBytes(params.JSON_String & vbCrLf)

            Me.stream.Write(data, 0, data.Length)
            Me.stream.Flush()

            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.INFO, Me.prefix & "Avviata la connessione: " & params.CR.UIDAzione & ",in attesa di acquisizione informazioni", MODULE_NAME, Utility.SYNC)

            Me.TraceSendData(params.JSON_String)
        Catch ex As Exception
            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.CRITICAL, Me.prefix & "Errore REMOTECOOLING:" & ex.Message, MODULE_NAME, Utility.SYNC)
            If IsNothing(params) = False Then
                params.CR.SetEsito(VoyagerClient.CommandResult.ESITO_ENUM.NON_ESEGUITO)
                params.CR.SetMotivo(ex.Message)
            End If
            Me.SetLogicalClientState(VoyagerClient.STATO_LOGICO_CLIENT.IDLE)
        End Try

    End Sub

    ''' <summary>
    ''' Sends the autofocus request as an action-based command; a failure marks it NON_ESEGUITO and
    ''' sets IDLE, like the other send handlers.
    ''' </summary>
    Private Sub i_ESEGUI_REMOTEFOCUS(ByRef a As MessaggioEX)

        Dim params As CMD_PARAMS_RemoteFocus = Nothing

        Try

            params = a.Oggetto
            params.Executed = DateTime.UtcNow

            ' The action id comes from CMD.UniqueID and is set before sending.
            params.CR.IsConAzione = True
            params.CR.UIDAzione = params.CMD.UniqueID

            Dim data As Byte() = System.Text.Encoding.ASCII.GetBytes(params.JSON_String & vbCrLf)

            Me.stream.Write(data, 0, data.Length)
            Me.stream.Flush()

            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.INFO, Me.prefix & "Avviata la messa a fuoco automatica: " & params.CR.UIDAzione & ",in attesa di acquisizione informazioni", MODULE_NAME, Utility.SYNC)

            ' Tracing runs last, after the INFO log entry, and is subject to the trace mode filter
            ' in TraceSendData.
            Me.TraceSendData(params.JSON_String)
        Catch ex As Exception
            Me.MAINLOGGER.ScrivoLogger(Logger.Livello.CRITICAL, Me.prefix & "Errore REMOTEFOCUS:" & ex.Message, MODULE_NAME, Utility.SYNC)
            If IsNothing(params) = False Then
                params.CR.SetEsito(VoyagerClient.CommandResult.ESITO_ENUM.NON_ESEGUITO)
                params.CR.SetMotivo(ex.Message)
            End If
            Me.SetLogicalClientState(VoyagerClient.STATO_LOGICO_CLIENT.IDLE)
        End Try

    End Sub

End Class
