' Sends request commands to a remote peer over TCP as JSON text, decodes what comes back, and
' times out requests left without an answer. Each sender takes a command message, stores it in
' mLastCommandMessage, stamps its parameters' Executed time, writes the JSON plus a packet
' separator to mStream, and moves mLogicState to a matching *_WAIT state. While a wait state is
' active, sendCommandFunctions calls checkTimeOut, which compares Executed with the parameters'
' timeout. When the limit is reached, both states return to idle and the command's CR is marked
' TIMEOUT. EstraggoJSONData decodes one incoming communication per call and queues events and
' command replies on mCodaMessaggi for handling elsewhere.
Imports System.Drawing
Imports System.Threading
Imports System.Net.Sockets
Imports VoyagerCommon.VikingEM
Imports System.Collections.Concurrent
Imports MathNet.Numerics.RootFinding

Partial Public Class VikingClient


#Region "Eventi"

#End Region

#Region "Attributi"

    ''' <summary>
    ''' Current step of the command state machine; the *_WAIT values mean a request was written and
    ''' its reply is pending, and only those make sendCommandFunctions check for a timeout.
    ''' </summary>
    Private mLogicState As STATO_LOGICO_CLIENT
    ''' <summary>
    ''' Command message most recently started by Connect, Disconnect or a GetStato sender;
    ''' checkTimeOut reads its Oggetto as CMD_PARAMS, so it must hold the parameters of the pending
    ''' request whenever a wait state is set.
    ''' </summary>
    Private mLastCommandMessage As MessaggioEX
    ''' <summary>
    ''' Buffer of received text; EstraggoJSONData takes at most one communication from it per call,
    ''' and Connect clears it before opening a new socket so leftovers from an earlier session are
    ''' not decoded.
    ''' </summary>
    Private mJSON As BufferLanJSON
    ''' <summary>
    ''' Stream of mClient, assigned only when Connect succeeds; every sender writes to it, so a send
    ''' before a successful connect fails inside the sender's Try and goes to its catch.
    ''' </summary>
    Private mStream As NetworkStream
    Private mClient As TcpClient
    ''' <summary>
    ''' Hand-off queue: each decoded event or reply is queued with an action code that tells the
    ''' consumer which kind of update it carries.
    ''' </summary>
    Private mCodaMessaggi As CodaMessaggiEX
    ''' <summary>
    ''' UTC time of the last decoded event or command reply; empty reads, decode errors and
    ''' exceptions leave it unchanged.
    ''' </summary>
    Private mLastPollingTime_atLINK As DateTime
    ''' <summary>
    ''' When True, every transmitted JSON string is also logged at DEBUG level.
    ''' </summary>
    Private mIsDebugging As Boolean
    Private mLogger As Utility.Logger
    ''' <summary>
    ''' Appended to mCLIENT_NAME in log lines padded to six digits with leading zeros, e.g. 42
    ''' becomes "000042".
    ''' </summary>
    Private mThreadNum As Integer


#Region "Event Manager"


#Region "Polling"

    ''' <summary>
    ''' Estrae dal buffer del JSON una richiesta di Comando 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub EstraggoJSONData()
        Dim decoded As VikingEM.DecodeResult
        Dim newPollingString As String

        Try

            ' Reads at most one communication; an empty string means nothing is pending and the
            ' method ends with no effect, so the caller must call it repeatedly to drain the
            ' buffer.
            newPollingString = mJSON.GetNextComunication()
            If newPollingString <> String.Empty Then
                ' Tipo of the decoded result selects the branch; ERRORE is turned into an
                ' exception only so the catch below logs it as CRITICAL, and it never leaves this
                ' method.
                decoded = VikingEventMonitoring.Decode(newPollingString)

                Select Case decoded.Tipo
                    Case DecodeResult.ResultType.ERRORE
                        Throw New Exception("Errore nella decodifica del comando ricevuto: " & decoded.Errore)

                    Case DecodeResult.ResultType.EVENTO
                        ' Every event stamps the link time before dispatch, including kinds that
                        ' fall through to Case Else and are not queued.
                        mLastPollingTime_atLINK = DateTime.UtcNow

                        Select Case decoded.Evento.GetTipoEvento
                            Case IEvento._TipoEvento.POLLING
                                ' Polling is raised synchronously on this thread rather than
                                ' queued, so its handlers finish before the next communication is
                                ' read.
                                RaiseEvent PollingEvent()

                            Case IEvento._TipoEvento.VERSION
                                ' Each state kind maps to its own action code; the whole decoded
                                ' result is queued, not only the event, so the consumer still has
                                ' access to Evento.
                                mCodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.aggiornoVersion, decoded)

                            Case IEvento._TipoEvento.APP_STATE
                                mCodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.aggiornoApp, decoded)

                            Case IEvento._TipoEvento.SHUTDOWN
                                mCodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.aggiornoShutDown, decoded)

                            Case IEvento._TipoEvento.OUT_STATE
                                mCodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.aggiornoOut, decoded)

                            Case IEvento._TipoEvento.INDIG_STATE
                                mCodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.aggiornoInDig, decoded)

                            Case IEvento._TipoEvento.INANA_STATE
                                mCodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.aggiornoInAna, decoded)

                            Case IEvento._TipoEvento.PWM_STATE
                                mCodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.aggiornoPWM, decoded)

                            Case IEvento._TipoEvento.DAC_STATE
                                mCodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.aggiornoDAC, decoded)

                            Case IEvento._TipoEvento.AUTOMA_STATE
                                mCodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.aggiornoAutoDg, decoded)

                            Case IEvento._TipoEvento.OBSCONDS_CHANGED
                                mCodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.aggiornoObsConds, decoded)

                            Case IEvento._TipoEvento.IO_CONFIGURATION
                                mCodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.aggiornoIOConfiguration, decoded)

                            Case IEvento._TipoEvento.ALL_STATUS
                                mCodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.AllStatus, decoded)

                            Case Else
                                ' Unrecognized event kinds are logged as WARNING with the raw text
                                ' and then dropped; nothing is queued for them.
                                mLogger.ScrivoLogger(Utility.Logger.Livello.WARNING, mCLIENT_NAME & mThreadNum.ToString.PadLeft(6, "0") & " Evento " & decoded.Evento.GetTipoEvento.ToString & " in arrivo non gestito: " & newPollingString, mModuleName, "EstraggoJSONData")

                        End Select

                    ' Replies are queued without being matched to mLastCommandMessage here;
                    ' successful and error replies get separate action codes and both stamp the
                    ' link time.
                    Case DecodeResult.ResultType.RISPOSTA_CMD
                        mLastPollingTime_atLINK = DateTime.UtcNow
                        mCodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.rispostaComando, decoded)

                    Case DecodeResult.ResultType.RISPOSTA_CMD_ERRORE
                        mLastPollingTime_atLINK = DateTime.UtcNow
                        mCodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.rispostaComandoErrore, decoded)


                End Select

            Else
                'non ho comandi da gestire
            End If

        Catch ex As Exception
            ' Any failure while reading, decoding or queueing is logged and swallowed, so one bad
            ' packet is lost and the next call continues with the following one.
            mLogger.ScrivoLogger(Utility.Logger.Livello.CRITICAL, ex.Message, mCLIENT_NAME & mThreadNum.ToString.PadLeft(6, "0") & " Errore", "EstraggoJSONData")

        End Try

    End Sub

#End Region

#Region "Azione D'Invio Comando"
    ''' <summary>
    ''' Does nothing unless a reply is awaited; idle, connected and disconnected states skip the
    ''' check. A wait state left out of this list is never checked for a timeout by this method.
    ''' </summary>
    Private Sub sendCommandFunctions()
        Select Case mLogicState
            Case STATO_LOGICO_CLIENT.GET_STATO_LINK_WAIT, STATO_LOGICO_CLIENT.GET_STATO_PWM_WAIT, _
               STATO_LOGICO_CLIENT.GET_STATO_DAC_WAIT, STATO_LOGICO_CLIENT.GET_STATO_USCITE_WAIT, _
               STATO_LOGICO_CLIENT.GET_STATO_INDIG_WAIT, STATO_LOGICO_CLIENT.GET_STATO_INANA_WAIT, _
               STATO_LOGICO_CLIENT.GET_STATI_ALL_WAIT, _
               STATO_LOGICO_CLIENT.SET_CONNECTED_WAIT, _
               STATO_LOGICO_CLIENT.GET_CONNECTED_WAIT, _
               STATO_LOGICO_CLIENT.SET_OUT_WAIT, STATO_LOGICO_CLIENT.SET_ALL_OUT_WAIT, _
               STATO_LOGICO_CLIENT.SET_PWM_WAIT, STATO_LOGICO_CLIENT.SET_ALL_PWM_WAIT, _
               STATO_LOGICO_CLIENT.SET_LINK_WAIT, STATO_LOGICO_CLIENT.SET_AUTOMA_WAIT, _
               STATO_LOGICO_CLIENT.SET_DAC_WAIT, STATO_LOGICO_CLIENT.SET_ALL_DAC_WAIT, _
               STATO_LOGICO_CLIENT.DISCONNECT_WAIT

                ' Called on each pass while waiting, so the timeout is only as precise as the rate
                ' at which sendCommandFunctions is called.
                checkTimeOut()

        End Select

    End Sub

#End Region

#Region "Controlli TimeOut"
    Private Sub checkTimeOut()
        Try

            ' If Oggetto is Nothing or cannot be cast to CMD_PARAMS, the cast throws and is
            ' logged. The state stays unchanged, so the same error repeats on every later call
            ' while waiting.
            Dim CommandParams As CMD_PARAMS = CType(mLastCommandMessage.Oggetto, CMD_PARAMS)

            ' The comparison is inclusive. With Executed at 10:00:00 UTC and TimeoutSecondi 5, a
            ' check at 10:00:05 expires the command, and a check at 10:00:04.9 does not.
            If DateTime.UtcNow.Subtract(CommandParams.Executed).TotalSeconds >= CommandParams.TimeoutSecondi Then
                ' The states are reset before CR is filled, so the next command can start even if
                ' a CR setter throws afterwards.
                ImpostaStatoLogico(STATO_LOGICO_CLIENT.IDLE_STATE)
                ImpostaStatoOperativo(STATO_OPERATIVO_CLIENT.IDLE_ST)
                ' The reason text embeds the configured limit; a TimeoutSecondi of 5 gives "...di
                ' 5 secondi".
                CommandParams.CR.SetMotivo("Scaduto Timeout paramentrico di " & CommandParams.TimeoutSecondi & " secondi")
                CommandParams.CR.SetEsito(CommandResult.ESITO_ENUM.TIMEOUT)
            End If


        Catch ex As Exception
            mLogger.ScrivoLogger(Utility.Logger.Livello.CRITICAL, mCLIENT_NAME & mThreadNum.ToString.PadLeft(6, "0") & " Errore nell'elaborazione della eccezione dello stato logico " & mLogicState.ToString & ":" & ex.Message, mModuleName, "checkTimeOut")

        End Try


    End Sub

#End Region

#Region "Connetti"

    ''' <summary>
    ''' Opens the TCP connection described by the message's CMD_PARAMS_Connessione. Success sets
    ''' CONNECTED_STATE, marks the client connected and raises Connected. Failure records
    ''' NON_ESEGUITO on CR, sets disconnected and idle, and calls FinishThread.
    ''' </summary>
    Private Sub Connect(ByRef msg As MessaggioEX)
        Dim result As Boolean = False
        Dim scanPort As Integer

        Try
            ' Raised before the parameters are checked, so listeners see an attempt even when the
            ' IP turns out to be Nothing.
            RaiseEvent ConnectionTry()

            mLastCommandMessage = msg
            Dim connParams As CMD_PARAMS_Connessione = CType(mLastCommandMessage.Oggetto, CMD_PARAMS_Connessione)

            'deve esistere
            If IsNothing(connParams.IP) Then
                ' This throws to the outer catch, which resets states and calls FinishThread but,
                ' unlike the failed-connection branch, writes nothing to CR.
                Throw New Exception("IP non può essere nullo nè vuoto")
            End If

            ' Cleared before the socket opens, so nothing received on a previous connection is
            ' decoded as part of the new one.
            mJSON.ClearBuffer()

            ' The loop runs from Porta to Porta, so exactly one port is tried. A wider upper bound
            ' would try consecutive ports and stop at the first one that accepts.
            For scanPort = connParams.Porta To connParams.Porta

                Try
                    mLogger.ScrivoLogger(Utility.Logger.Livello.INFO, mCLIENT_NAME & mThreadNum.ToString.PadLeft(6, "0") & " Connessione al server: " & connParams.IP & " Porta: " & scanPort, mModuleName, "Connect")

                    ' This TcpClient constructor resolves the host and connects synchronously,
                    ' blocking until the peer accepts or the attempt fails; GetStream is reached
                    ' only after a successful connect.
                    mClient = New TcpClient(connParams.IP, scanPort)
                    mStream = mClient.GetStream

                    result = True
                    mLogger.ScrivoLogger(Utility.Logger.Livello.INFO, mCLIENT_NAME & mThreadNum.ToString.PadLeft(6, "0") & " Tentativo di connessione al server avvenuto con successo. Server: " & connParams.IP & " Porta: " & scanPort, mModuleName, "Connect")
                    Exit For

                Catch ex As Exception
                    mLogger.ScrivoLogger(Utility.Logger.Livello.WARNING, mCLIENT_NAME & mThreadNum.ToString.PadLeft(6, "0") & " Connessione al server: " & connParams.IP & " Porta: " & scanPort & " fallita con seguente errore: " & ex.Message, mModuleName, "Connect")
                    ' A failed port leaves mClient Nothing and result False, so after the loop the
                    ' failure branch runs unless a later port succeeds.
                    mClient = Nothing
                    result = False

                End Try
            Next

            ' result is True only if some port reached the Exit For after both the connect and
            ' GetStream succeeded.
            If result Then
                'imposto lo stato della macchina operativa
                ImpostaStatoLogico(STATO_LOGICO_CLIENT.CONNECTED_STATE)
                SetConnesso(True)

                RaiseEvent Connected()


            Else
                ' CR carries the outcome back to whoever issued the command, since Connect itself
                ' returns nothing.
                connParams.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                connParams.CR.SetMotivo("Connessione al server fallita")

                ImpostaStatoLogico(STATO_LOGICO_CLIENT.DISCONNECTED_STATE)
                ImpostaStatoOperativo(STATO_OPERATIVO_CLIENT.IDLE_ST)
                SetConnesso(False)
                ' Same cleanup order as the outer catch: states first, then connection flag, then
                ' FinishThread.
                FinishThread()

            End If

        Catch ex As Exception
            mLogger.ScrivoLogger(Utility.Logger.Livello.CRITICAL, ex.Message, mCLIENT_NAME & mThreadNum.ToString.PadLeft(6, "0") & " Errore", "Connect")
            SetConnesso(False)

            ImpostaStatoLogico(STATO_LOGICO_CLIENT.DISCONNECTED_STATE)
            ImpostaStatoOperativo(STATO_OPERATIVO_CLIENT.IDLE_ST)
            FinishThread()

        End Try

    End Sub

#End Region

#Region "Disconnetti"

    ''' <summary>
    ''' Sends the disconnect request and waits for the reply in DISCONNECT_WAIT; this method does
    ''' not close mClient or mStream.
    ''' </summary>
    Private Sub Disconnect(ByRef msg As MessaggioEX)
        Dim connParams As CMD_PARAMS_Disconnect = Nothing

        Try
            mLastCommandMessage = msg
            connParams = CType(mLastCommandMessage.Oggetto, CMD_PARAMS_Disconnect)

            ' Executed is stamped before the write, so checkTimeOut measures from the moment of
            ' sending. If the write fails, the catch sets idle, so this stamp is never checked for
            ' a timeout.
            connParams.Executed = DateTime.UtcNow

            ' Each packet is the JSON text followed by EM_ESCAPES._PACKET_SEPARATOR, encoded as
            ' ASCII; ASCIIEncoding replaces characters outside ASCII with '?'.
            Dim resultMessage As Byte() = System.Text.Encoding.ASCII.GetBytes(connParams.JSON_String & EM_ESCAPES._PACKET_SEPARATOR)
            mStream.Write(resultMessage, 0, resultMessage.Length)
            mStream.Flush()

            mLogger.ScrivoLogger(Utility.Logger.Livello.INFO, mCLIENT_NAME & mThreadNum.ToString.PadLeft(6, "0") & " Inviata richiesta DISCONNETTI: ", mModuleName, "Disconnect")

            ' The wait state is set only after Write and Flush succeed; a throwing write leads to
            ' IDLE instead, and no timeout is ever checked for that command.
            ImpostaStatoLogico(STATO_LOGICO_CLIENT.DISCONNECT_WAIT)

            If mIsDebugging Then
                mLogger.ScrivoLogger(Utility.Logger.Livello.DEBUG, mCLIENT_NAME & mThreadNum.ToString.PadLeft(6, "0") & " Tx: " & connParams.JSON_String, mModuleName, "Disconnect")

            End If

        Catch ex As Exception
            mLogger.ScrivoLogger(Utility.Logger.Livello.CRITICAL, mCLIENT_NAME & mThreadNum.ToString.PadLeft(6, "0") & " Errore nell'invio della richiesta DISCONNETTI: " & ex.Message, mModuleName, "Disconnect")

            ' connParams is still Nothing when the cast itself failed, and then only the log line
            ' and state reset happen.
            If Not IsNothing(connParams) Then
                connParams.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                connParams.CR.SetMotivo(ex.Message)
            End If

            ImpostaStatoLogico(STATO_LOGICO_CLIENT.IDLE_STATE)
            ImpostaStatoOperativo(STATO_OPERATIVO_CLIENT.IDLE_ST)

        End Try

    End Sub

#End Region


    ''' <summary>
    ''' Requests the output states using the same sequence as Disconnect: stamp, write, flush, log,
    ''' then GET_STATO_USCITE_WAIT.
    ''' </summary>
    Private Sub GetStatoUscite(ByRef msg As MessaggioEX)
        Dim connParams As CMD_PARAMS_GetStatoUscite = Nothing

        Try
            mLastCommandMessage = msg
            connParams = CType(mLastCommandMessage.Oggetto, CMD_PARAMS_GetStatoUscite)

            connParams.Executed = DateTime.UtcNow

            Dim resultMessage As Byte() = System.Text.Encoding.ASCII.GetBytes(connParams.JSON_String & EM_ESCAPES._PACKET_SEPARATOR)
            mStream.Write(resultMessage, 0, resultMessage.Length)
            mStream.Flush()

            ' Unlike Connect and Disconnect, these log lines carry no client name or thread number
            ' prefix.
            mLogger.ScrivoLogger(Utility.Logger.Livello.INFO, "Inviata richiesta getStatoUscite", mModuleName, "GetStatoUscite")

            ImpostaStatoLogico(STATO_LOGICO_CLIENT.GET_STATO_USCITE_WAIT)

            If mIsDebugging Then
                mLogger.ScrivoLogger(Utility.Logger.Livello.DEBUG, "Tx: " & connParams.JSON_String, mModuleName, "GetStatoUscite")

            End If

        Catch ex As Exception
            mLogger.ScrivoLogger(Utility.Logger.Livello.CRITICAL, "Errore nell'invio della richiesta getStatoUscite: " & ex.Message, mModuleName, "GetStatoUscite")

            ' On a failed send, CR gets NON_ESEGUITO with the exception text, and the client goes
            ' back to idle without waiting.
            If Not IsNothing(connParams) Then
                connParams.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                connParams.CR.SetMotivo(ex.Message)
            End If

            ImpostaStatoLogico(STATO_LOGICO_CLIENT.IDLE_STATE)
            ImpostaStatoOperativo(STATO_OPERATIVO_CLIENT.IDLE_ST)

        End Try

    End Sub

    ''' <summary>
    ''' Requests the digital input states; the pending request is tracked in GET_STATO_INDIG_WAIT
    ''' until its timeout or until another command replaces mLastCommandMessage.
    ''' </summary>
    Private Sub GetStatoInDigitali(ByRef msg As MessaggioEX)
        Dim connParams As CMD_PARAMS_GetStatoInDigitali = Nothing

        Try
            mLastCommandMessage = msg
            connParams = CType(mLastCommandMessage.Oggetto, CMD_PARAMS_GetStatoInDigitali)

            ' Stamped before the write so the timeout counts from the send, as in the other
            ' senders.
            connParams.Executed = DateTime.UtcNow

            Dim resultMessage As Byte() = System.Text.Encoding.ASCII.GetBytes(connParams.JSON_String & EM_ESCAPES._PACKET_SEPARATOR)
            mStream.Write(resultMessage, 0, resultMessage.Length)
            mStream.Flush()

            mLogger.ScrivoLogger(Utility.Logger.Livello.INFO, "Inviata richiesta getStatoInDigitali", mModuleName, "GetStatoInDigitali")

            ' Set only after a successful flush, so checkTimeOut never runs for a request that was
            ' not written.
            ImpostaStatoLogico(STATO_LOGICO_CLIENT.GET_STATO_INDIG_WAIT)

            If mIsDebugging Then
                mLogger.ScrivoLogger(Utility.Logger.Livello.DEBUG, "Tx: " & connParams.JSON_String, mModuleName, "GetStatoInDigitali")

            End If

        Catch ex As Exception
            mLogger.ScrivoLogger(Utility.Logger.Livello.CRITICAL, "Errore nell'invio della richiesta getStatoInDigitali: " & ex.Message, mModuleName, "GetStatoInDigitali")

            If Not IsNothing(connParams) Then
                connParams.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                connParams.CR.SetMotivo(ex.Message)
            End If

            ImpostaStatoLogico(STATO_LOGICO_CLIENT.IDLE_STATE)
            ImpostaStatoOperativo(STATO_OPERATIVO_CLIENT.IDLE_ST)

        End Try

    End Sub


    ''' <summary>
    ''' Requests the analog input states and waits in GET_STATO_INANA_WAIT; the expected reply comes
    ''' back through EstraggoJSONData as a queued rispostaComando or rispostaComandoErrore.
    ''' </summary>
    Private Sub GetStatoInAnalogici(ByRef msg As MessaggioEX)
        Dim connParams As CMD_PARAMS_GetStatoInAnalogici = Nothing

        Try
            mLastCommandMessage = msg
            connParams = CType(mLastCommandMessage.Oggetto, CMD_PARAMS_GetStatoInAnalogici)

            connParams.Executed = DateTime.UtcNow

            Dim resultMessage As Byte() = System.Text.Encoding.ASCII.GetBytes(connParams.JSON_String & EM_ESCAPES._PACKET_SEPARATOR)
            mStream.Write(resultMessage, 0, resultMessage.Length)
            mStream.Flush()

            mLogger.ScrivoLogger(Utility.Logger.Livello.INFO, "Inviata richiesta getStatoInAnalogici", mModuleName, "GetStatoInAnalogici")

            ImpostaStatoLogico(STATO_LOGICO_CLIENT.GET_STATO_INANA_WAIT)

            If mIsDebugging Then
                mLogger.ScrivoLogger(Utility.Logger.Livello.DEBUG, "Tx: " & connParams.JSON_String, mModuleName, "GetStatoInAnalogici")

            End If

        Catch ex As Exception
            mLogger.ScrivoLogger(Utility.Logger.Livello.CRITICAL, "Errore nell'invio della richiesta getStatoInAnalogici: " & ex.Message, mModuleName, "GetStatoInAnalogici")

            ' A failed cast leaves connParams Nothing, so only the log entry and the state reset
            ' remain.
            If Not IsNothing(connParams) Then
                connParams.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                connParams.CR.SetMotivo(ex.Message)
            End If

            ImpostaStatoLogico(STATO_LOGICO_CLIENT.IDLE_STATE)
            ImpostaStatoOperativo(STATO_OPERATIVO_CLIENT.IDLE_ST)

        End Try

    End Sub

    ''' <summary>
    ''' Requests the PWM states; same send sequence, waiting in GET_STATO_PWM_WAIT.
    ''' </summary>
    Private Sub GetStatoPWM(ByRef msg As MessaggioEX)
        Dim connParams As CMD_PARAMS_GetStatoPWM = Nothing

        Try
            mLastCommandMessage = msg
            connParams = CType(mLastCommandMessage.Oggetto, CMD_PARAMS_GetStatoPWM)

            connParams.Executed = DateTime.UtcNow

            ' The separator is appended here, not inside JSON_String, so the text stored in the
            ' parameters stays free of framing.
            Dim resultMessage As Byte() = System.Text.Encoding.ASCII.GetBytes(connParams.JSON_String & EM_ESCAPES._PACKET_SEPARATOR)
            mStream.Write(resultMessage, 0, resultMessage.Length)
            mStream.Flush()

            mLogger.ScrivoLogger(Utility.Logger.Livello.INFO, "Inviata richiesta getStatoPWM", mModuleName, "GetStatoPWM")

            ImpostaStatoLogico(STATO_LOGICO_CLIENT.GET_STATO_PWM_WAIT)

            If mIsDebugging Then
                mLogger.ScrivoLogger(Utility.Logger.Livello.DEBUG, "Tx: " & connParams.JSON_String, mModuleName, "GetStatoPWM")

            End If

        Catch ex As Exception
            mLogger.ScrivoLogger(Utility.Logger.Livello.CRITICAL, "Errore nell'invio della richiesta getStatoPWM: " & ex.Message, mModuleName, "GetStatoPWM")

            If Not IsNothing(connParams) Then
                connParams.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                connParams.CR.SetMotivo(ex.Message)
            End If

            ImpostaStatoLogico(STATO_LOGICO_CLIENT.IDLE_STATE)
            ImpostaStatoOperativo(STATO_OPERATIVO_CLIENT.IDLE_ST)

        End Try

    End Sub

    ''' <summary>
    ''' Requests the DAC states; same send sequence, waiting in GET_STATO_DAC_WAIT.
    ''' </summary>
    Private Sub GetStatoDAC(ByRef msg As MessaggioEX)
        Dim connParams As CMD_PARAMS_GetStatoDAC = Nothing

        Try
            mLastCommandMessage = msg
            connParams = CType(mLastCommandMessage.Oggetto, CMD_PARAMS_GetStatoDAC)

            connParams.Executed = DateTime.UtcNow

            Dim resultMessage As Byte() = System.Text.Encoding.ASCII.GetBytes(connParams.JSON_String & EM_ESCAPES._PACKET_SEPARATOR)
            mStream.Write(resultMessage, 0, resultMessage.Length)
            mStream.Flush()

            mLogger.ScrivoLogger(Utility.Logger.Livello.INFO, "Inviata richiesta getStatoDAC", mModuleName, "GetStatoDAC")

            ' This wait state is listed in sendCommandFunctions, so the request is subject to
            ' TimeoutSecondi.
            ImpostaStatoLogico(STATO_LOGICO_CLIENT.GET_STATO_DAC_WAIT)

            If mIsDebugging Then
                mLogger.ScrivoLogger(Utility.Logger.Livello.DEBUG, "Tx: " & connParams.JSON_String, mModuleName, "GetStatoDAC")

            End If

        Catch ex As Exception
            mLogger.ScrivoLogger(Utility.Logger.Livello.CRITICAL, "Errore nell'invio della richiesta getStatoDAC: " & ex.Message, mModuleName, "GetStatoDAC")

            If Not IsNothing(connParams) Then
                connParams.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                connParams.CR.SetMotivo(ex.Message)
            End If

            ImpostaStatoLogico(STATO_LOGICO_CLIENT.IDLE_STATE)
            ImpostaStatoOperativo(STATO_OPERATIVO_CLIENT.IDLE_ST)

        End Try

    End Sub


    ''' <summary>
    ''' Requests the link state; same send sequence, waiting in GET_STATO_LINK_WAIT.
    ''' </summary>
    Private Sub GetStatoLink(ByRef msg As MessaggioEX)
        Dim connParams As CMD_PARAMS_GetStatoLink = Nothing

        Try
            mLastCommandMessage = msg
            connParams = CType(mLastCommandMessage.Oggetto, CMD_PARAMS_GetStatoLink)

            connParams.Executed = DateTime.UtcNow

            Dim resultMessage As Byte() = System.Text.Encoding.ASCII.GetBytes(connParams.JSON_String & EM_ESCAPES._PACKET_SEPARATOR)
            mStream.Write(resultMessage, 0, resultMessage.Length)
            mStream.Flush()

            mLogger.ScrivoLogger(Utility.Logger.Livello.INFO, "Inviata richiesta getStatoLink", mModuleName, "GetStatoLink")

            ' Overwriting mLogicState here replaces any earlier wait, so only the latest request's
            ' timeout is tracked.
            ImpostaStatoLogico(STATO_LOGICO_CLIENT.GET_STATO_LINK_WAIT)

            If mIsDebugging Then
                mLogger.ScrivoLogger(Utility.Logger.Livello.DEBUG, "Tx: " & connParams.JSON_String, mModuleName, "GetStatoLink")

            End If

        Catch ex As Exception
            mLogger.ScrivoLogger(Utility.Logger.Livello.CRITICAL, "Errore nell'invio della richiesta getStatoLink: " & ex.Message, mModuleName, "GetStatoLink")

            If Not IsNothing(connParams) Then
                connParams.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                connParams.CR.SetMotivo(ex.Message)
            End If

            ImpostaStatoLogico(STATO_LOGICO_CLIENT.IDLE_STATE)
            ImpostaStatoOperativo(STATO_OPERATIVO_CLIENT.IDLE_ST)

        End Try

    End Sub

    ''' <summary>
    ''' Requests all states in one command and waits in GET_STATI_ALL_WAIT. An incoming ALL_STATUS
    ''' event is queued by EstraggoJSONData as AllStatus, separately from the reply to this command.
    ''' </summary>
    Private Sub GetStatiAll(ByRef msg As MessaggioEX)
        Dim connParams As CMD_PARAMS_GetStatiAll = Nothing

        Try
            mLastCommandMessage = msg
            connParams = CType(mLastCommandMessage.Oggetto, CMD_PARAMS_GetStatiAll)

            connParams.Executed = DateTime.UtcNow

            Dim resultMessage As Byte() = System.Text.Encoding.ASCII.GetBytes(connParams.JSON_String & EM_ESCAPES._PACKET_SEPARATOR)
            mStream.Write(resultMessage, 0, resultMessage.Length)
            mStream.Flush()

            mLogger.ScrivoLogger(Utility.Logger.Livello.INFO, "Inviata richiesta GetStatiAll", mModuleName, "GetStatiAll")

            ImpostaStatoLogico(STATO_LOGICO_CLIENT.GET_STATI_ALL_WAIT)

            If mIsDebugging Then
                mLogger.ScrivoLogger(Utility.Logger.Livello.DEBUG, "Tx: " & connParams.JSON_String, mModuleName, "GetStatiAll")

            End If

        Catch ex As Exception
            ' The failure path matches the other senders: log at CRITICAL, record NON_ESEGUITO and
            ' the reason on CR when the parameters were cast, then reset both states to idle.
            mLogger.ScrivoLogger(Utility.Logger.Livello.CRITICAL, "Errore nell'invio della richiesta GetStatiAll: " & ex.Message, mModuleName, "GetStatiAll")

            If Not IsNothing(connParams) Then
                connParams.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                connParams.CR.SetMotivo(ex.Message)
            End If

            ImpostaStatoLogico(STATO_LOGICO_CLIENT.IDLE_STATE)
            ImpostaStatoOperativo(STATO_OPERATIVO_CLIENT.IDLE_ST)

        End Try

    End Sub

#End Region

#End Region


End Class
