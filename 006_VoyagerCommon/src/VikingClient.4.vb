Imports StarMessage
Imports JSONLeo
Imports VoyagerCommon.VikingEM
Imports System.Text
Imports System.Net.Sockets
Imports System.Threading
Imports VoyagerCommon.Utility

Partial Public Class VikingClient

#Region "EVENTI/CALLBACK"

#Region "EV/CB Version"
#End Region
#Region "EV/CB APP_STATE"
#End Region
#Region "EV/CB OUT-STATE"
#End Region
#Region "EV/CB SHUTDOWN"
#End Region
#Region "EV/CB LINKED - UNLINKED"
#End Region

#End Region

#Region "CAMPI"
    ''' <summary>
    ''' The command awaiting a reply. It is set by every M_Exec_* method and cleared when a matching
    ''' reply is handled.
    ''' </summary>
    Dim msgEX As MessaggioEX
    ''' <summary>
    ''' Each command is written as one ASCII buffer ending with MessagePacket.SeparazioneSTR.
    ''' </summary>
    Dim NetStream As NetworkStream
    ''' <summary>
    ''' The last received version, replaced by every version event.
    ''' </summary>
    Dim myVersion As VikingEM.Version
    ''' <summary>
    ''' When set, the full JSON of each sent command is logged at DEBUG.
    ''' </summary>
    Dim LogVerbose As Boolean
    ''' <summary>
    ''' Class logger
    ''' </summary>
    ''' <remarks></remarks>
    Dim _Logger As Logger
    ''' <summary>
    ''' Oggetto di lock per l'accesso a OUT_Rele
    ''' </summary>
    ''' <remarks></remarks>
    Dim _LockOutRele As Object
    ''' <summary>
    ''' Stato logico corrente del client
    ''' </summary>
    ''' <remarks></remarks>
    Dim _StatoLogico As STATO_LOGICO_CLIENT

#End Region

#Region "INVIO COMANDI SINGOLI"

    ''' <summary>
    ''' Esegue Comando set_out, valorizza campi nell'oggetto e lo invia.
    ''' Valorizza MyStatoComando.Result a seconda dell'esito dell'invio.
    ''' Aggiorna lo stato logico del client.
    ''' </summary>
    ''' <param name="com">MessaggioEX deve contenere un oggetto CMD_PARAMS_SetOut</param>
    ''' <remarks></remarks>
    Private Sub M_Exec_SetOut(ByRef com As MessaggioEX)
        Dim OggettoComando As CMD_PARAMS_SetOut = Nothing
        Try
            ' msgEX becomes the single pending command that replies are matched against by ID.
            msgEX = com
            ' If com.Oggetto is not a CMD_PARAMS_SetOut the cast throws, OggettoComando stays
            ' Nothing, and no result is written to the command.
            OggettoComando = msgEX.Oggetto

            ' Stamped in UTC before the write, so it records the send attempt even when the write
            ' then fails.
            OggettoComando.Executed = DateTime.UtcNow
            ' ASCII encoding turns any non-ASCII character in the JSON into '?'. The separator
            ' marks the end of the message for the receiver.
            Dim M() As Byte = System.Text.Encoding.ASCII.GetBytes(OggettoComando.JSON_String & MessagePacket.SeparazioneSTR)
            NetStream.Write(M, 0, M.Length)
            NetStream.Flush()
            _Logger.ScrivoLogger(Logger.Livello.INFO, "SET_OUT: <" & OggettoComando.NumeroUscita.ToString & "> : <" & OggettoComando.Stato.ToString & ">", "VikingClient", "M_Exec_SetOut")
            ' The WAIT state is set only after Write and Flush return, so a failed send never
            ' leaves the client waiting for a reply. M_Manage_RispostaOK dispatches the reply on
            ' this state.
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.SET_OUT_WAIT)
            If LogVerbose Then
                _Logger.ScrivoLogger(Logger.Livello.DEBUG, "TX: " & OggettoComando.JSON_String, "VikingClient", "M_Exec_SetOut")
            End If
        Catch ex As Exception
            _Logger.ScrivoLogger(Logger.Livello.CRITICAL, "M_Exec_SetOut: " & ex.Message, "VikingClient", "M_Exec_SetOut")
            If Not IsNothing(OggettoComando) Then
                OggettoComando.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                OggettoComando.CR.SetMotivo(ex.Message)
            End If
            ' After a failed send the client returns to free and operational, so the next command
            ' can be issued.
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.LIBERO)
            M_ChangeStatoOperativo(STATO_OPERATIVO_CLIENT.Client_Operativo)
        End Try
    End Sub


    ''' <summary>
    ''' Esegue Comando set_all_out, valorizza campi nell'oggetto e lo invia.
    ''' Valorizza MyStatoComando.Result a seconda dell'esito dell'invio.
    ''' Aggiorna lo stato logico del client.
    ''' </summary>
    ''' <param name="com">MessaggioEX deve contenere un oggetto CMD_PARAMS_SetAllOut</param>
    ''' <remarks></remarks>
    Private Sub M_Exec_SetAllOut(ByRef com As MessaggioEX)
        ' Same sequence as M_Exec_SetOut: stamp, write with separator, then enter SET_ALL_OUT_WAIT
        ' only if the write succeeded.
        Dim OggettoComando As CMD_PARAMS_SetAllOut = Nothing
        Try
            msgEX = com
            OggettoComando = msgEX.Oggetto

            OggettoComando.Executed = DateTime.UtcNow
            Dim M() As Byte = System.Text.Encoding.ASCII.GetBytes(OggettoComando.JSON_String & MessagePacket.SeparazioneSTR)
            NetStream.Write(M, 0, M.Length)
            NetStream.Flush()
            _Logger.ScrivoLogger(Logger.Livello.INFO, "SET_ALL_OUT: <" & OggettoComando.Stato.ToString & ">", "VikingClient", "M_Exec_SetAllOut")
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.SET_ALL_OUT_WAIT)
            If LogVerbose Then
                _Logger.ScrivoLogger(Logger.Livello.DEBUG, "TX: " & OggettoComando.JSON_String, "VikingClient", "M_Exec_SetAllOut")
            End If
        Catch ex As Exception
            _Logger.ScrivoLogger(Logger.Livello.CRITICAL, "M_Exec_SetAllOut: " & ex.Message, "VikingClient", "M_Exec_SetAllOut")
            If Not IsNothing(OggettoComando) Then
                OggettoComando.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                OggettoComando.CR.SetMotivo(ex.Message)
            End If
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.LIBERO)
            M_ChangeStatoOperativo(STATO_OPERATIVO_CLIENT.Client_Operativo)
        End Try
    End Sub

    ''' <summary>
    ''' Esegue Comando set_pwm, valorizza campi nell'oggetto e lo invia.
    ''' Valorizza MyStatoComando.Result a seconda dell'esito dell'invio.
    ''' Aggiorna lo stato logico del client.
    ''' </summary>
    ''' <param name="com">MessaggioEX deve contenere un oggetto CMD_PARAMS_SetPWM</param>
    ''' <remarks></remarks>
    Private Sub M_Exec_SetPWM(ByRef com As MessaggioEX)
        ' Same sequence as M_Exec_SetOut. The reply is dispatched by SET_PWM_WAIT.
        Dim OggettoComando As CMD_PARAMS_SetPWM = Nothing
        Try
            msgEX = com
            OggettoComando = msgEX.Oggetto

            OggettoComando.Executed = DateTime.UtcNow
            Dim M() As Byte = System.Text.Encoding.ASCII.GetBytes(OggettoComando.JSON_String & MessagePacket.SeparazioneSTR)
            NetStream.Write(M, 0, M.Length)
            NetStream.Flush()
            _Logger.ScrivoLogger(Logger.Livello.INFO, "SET_PWM: <" & OggettoComando.Numero.ToString & "> : <" & OggettoComando.Valore.ToString & ">", "VikingClient", "M_Exec_SetPWM")
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.SET_PWM_WAIT)
            If LogVerbose Then
                _Logger.ScrivoLogger(Logger.Livello.DEBUG, "TX: " & OggettoComando.JSON_String, "VikingClient", "M_Exec_SetPWM")
            End If
        Catch ex As Exception
            _Logger.ScrivoLogger(Logger.Livello.CRITICAL, "M_Exec_SetPWM: " & ex.Message, "VikingClient", "M_Exec_SetPWM")
            If Not IsNothing(OggettoComando) Then
                OggettoComando.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                OggettoComando.CR.SetMotivo(ex.Message)
            End If
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.LIBERO)
            M_ChangeStatoOperativo(STATO_OPERATIVO_CLIENT.Client_Operativo)
        End Try
    End Sub

    ''' <summary>
    ''' Esegue Comando set_all_pwm, valorizza campi nell'oggetto e lo invia.
    ''' Valorizza MyStatoComando.Result a seconda dell'esito dell'invio.
    ''' Aggiorna lo stato logico del client.
    ''' </summary>
    ''' <param name="com">MessaggioEX deve contenere un oggetto CMD_PARAMS_SetAllPWM</param>
    ''' <remarks></remarks>
    Private Sub M_Exec_SetAllPWM(ByRef com As MessaggioEX)
        ' Same sequence as M_Exec_SetOut. The reply is dispatched by SET_ALL_PWM_WAIT.
        Dim OggettoComando As CMD_PARAMS_SetAllPWM = Nothing
        Try
            msgEX = com
            OggettoComando = msgEX.Oggetto

            OggettoComando.Executed = DateTime.UtcNow
            Dim M() As Byte = System.Text.Encoding.ASCII.GetBytes(OggettoComando.JSON_String & MessagePacket.SeparazioneSTR)
            NetStream.Write(M, 0, M.Length)
            NetStream.Flush()
            _Logger.ScrivoLogger(Logger.Livello.INFO, "SET_ALL_PWM: <" & OggettoComando.Valore.ToString & ">", "VikingClient", "M_Exec_SetAllPWM")
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.SET_ALL_PWM_WAIT)
            If LogVerbose Then
                _Logger.ScrivoLogger(Logger.Livello.DEBUG, "TX: " & OggettoComando.JSON_String, "VikingClient", "M_Exec_SetAllPWM")
            End If
        Catch ex As Exception
            _Logger.ScrivoLogger(Logger.Livello.CRITICAL, "M_Exec_SetAllPWM: " & ex.Message, "VikingClient", "M_Exec_SetAllPWM")
            If Not IsNothing(OggettoComando) Then
                OggettoComando.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                OggettoComando.CR.SetMotivo(ex.Message)
            End If
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.LIBERO)
            M_ChangeStatoOperativo(STATO_OPERATIVO_CLIENT.Client_Operativo)
        End Try
    End Sub

    ''' <summary>
    ''' Esegue Comando set_DAC, valorizza campi nell'oggetto e lo invia.
    ''' Valorizza MyStatoComando.Result a seconda dell'esito dell'invio.
    ''' Aggiorna lo stato logico del client.
    ''' </summary>
    ''' <param name="com">MessaggioEX deve contenere un oggetto CMD_PARAMS_SetDAC</param>
    ''' <remarks></remarks>
    Private Sub M_Exec_SetDAC(ByRef com As MessaggioEX)
        ' Same sequence as M_Exec_SetOut. The reply is dispatched by SET_DAC_WAIT.
        Dim OggettoComando As CMD_PARAMS_SetDAC = Nothing
        Try
            msgEX = com
            OggettoComando = msgEX.Oggetto

            OggettoComando.Executed = DateTime.UtcNow
            Dim M() As Byte = System.Text.Encoding.ASCII.GetBytes(OggettoComando.JSON_String & MessagePacket.SeparazioneSTR)
            NetStream.Write(M, 0, M.Length)
            NetStream.Flush()
            _Logger.ScrivoLogger(Logger.Livello.INFO, "SET_DAC: <" & OggettoComando.Numero.ToString & "> : <" & OggettoComando.Valore.ToString & ">", "VikingClient", "M_Exec_SetDAC")
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.SET_DAC_WAIT)
            If LogVerbose Then
                _Logger.ScrivoLogger(Logger.Livello.DEBUG, "TX: " & OggettoComando.JSON_String, "VikingClient", "M_Exec_SetDAC")
            End If
        Catch ex As Exception
            _Logger.ScrivoLogger(Logger.Livello.CRITICAL, "M_Exec_SetDAC: " & ex.Message, "VikingClient", "M_Exec_SetDAC")
            If Not IsNothing(OggettoComando) Then
                OggettoComando.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                OggettoComando.CR.SetMotivo(ex.Message)
            End If
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.LIBERO)
            M_ChangeStatoOperativo(STATO_OPERATIVO_CLIENT.Client_Operativo)
        End Try
    End Sub

    ''' <summary>
    ''' Esegue Comando set_all_dac, valorizza campi nell'oggetto e lo invia.
    ''' Valorizza MyStatoComando.Result a seconda dell'esito dell'invio.
    ''' Aggiorna lo stato logico del client.
    ''' </summary>
    ''' <param name="com">MessaggioEX deve contenere un oggetto CMD_PARAMS_SetAllDAC</param>
    ''' <remarks></remarks>
    Private Sub M_Exec_SetAllDAC(ByRef com As MessaggioEX)
        ' Same sequence as M_Exec_SetOut. The reply is dispatched by SET_ALL_DAC_WAIT.
        Dim OggettoComando As CMD_PARAMS_SetAllDAC = Nothing
        Try
            msgEX = com
            OggettoComando = msgEX.Oggetto

            OggettoComando.Executed = DateTime.UtcNow
            Dim M() As Byte = System.Text.Encoding.ASCII.GetBytes(OggettoComando.JSON_String & MessagePacket.SeparazioneSTR)
            NetStream.Write(M, 0, M.Length)
            NetStream.Flush()
            _Logger.ScrivoLogger(Logger.Livello.INFO, "SET_ALL_DAC: <" & OggettoComando.Valore.ToString & ">", "VikingClient", "M_Exec_SetAllDAC")
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.SET_ALL_DAC_WAIT)
            If LogVerbose Then
                _Logger.ScrivoLogger(Logger.Livello.DEBUG, "TX: " & OggettoComando.JSON_String, "VikingClient", "M_Exec_SetAllDAC")
            End If
        Catch ex As Exception
            _Logger.ScrivoLogger(Logger.Livello.CRITICAL, "M_Exec_SetAllDAC: " & ex.Message, "VikingClient", "M_Exec_SetAllDAC")
            If Not IsNothing(OggettoComando) Then
                OggettoComando.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                OggettoComando.CR.SetMotivo(ex.Message)
            End If
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.LIBERO)
            M_ChangeStatoOperativo(STATO_OPERATIVO_CLIENT.Client_Operativo)
        End Try
    End Sub

    ''' <summary>
    ''' Esegue Comando set_link, valorizza campi nell'oggetto e lo invia.
    ''' Valorizza MyStatoComando.Result a seconda dell'esito dell'invio.
    ''' Aggiorna lo stato logico del client.
    ''' </summary>
    ''' <param name="com">MessaggioEX deve contenere un oggetto SetLink</param>
    ''' <remarks></remarks>
    Private Sub M_Exec_SetLink(ByRef com As MessaggioEX)
        ' Same sequence as M_Exec_SetOut. The reply is dispatched by SET_LINK_WAIT.
        Dim OggettoComando As CMD_PARAMS_SetLink = Nothing
        Try
            msgEX = com
            OggettoComando = msgEX.Oggetto

            OggettoComando.Executed = DateTime.UtcNow
            Dim M() As Byte = System.Text.Encoding.ASCII.GetBytes(OggettoComando.JSON_String & MessagePacket.SeparazioneSTR)
            NetStream.Write(M, 0, M.Length)
            NetStream.Flush()
            _Logger.ScrivoLogger(Logger.Livello.INFO, "SET_LINK: <" & OggettoComando.Valore.ToString & ">", "VikingClient", "M_Exec_SetLink")
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.SET_LINK_WAIT)
            If LogVerbose Then
                _Logger.ScrivoLogger(Logger.Livello.DEBUG, "TX: " & OggettoComando.JSON_String, "VikingClient", "M_Exec_SetLink")
            End If
        Catch ex As Exception
            _Logger.ScrivoLogger(Logger.Livello.CRITICAL, "M_Exec_SetLink: " & ex.Message, "VikingClient", "M_Exec_SetLink")
            If Not IsNothing(OggettoComando) Then
                OggettoComando.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                OggettoComando.CR.SetMotivo(ex.Message)
            End If
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.LIBERO)
            M_ChangeStatoOperativo(STATO_OPERATIVO_CLIENT.Client_Operativo)
        End Try
    End Sub

    ''' <summary>
    ''' Esegue Comando set_automa - invia comando e aggiorna lo stato del client(logico ed operativo)
    ''' </summary>
    ''' <param name="com">MessaggioEX deve contenere un oggetto CMD_PARAMS_SetAutoma</param>
    ''' <remarks></remarks>
    Private Sub M_Exec_SetAutoma(ByRef com As MessaggioEX)
        ' Same sequence as M_Exec_SetOut. The reply is dispatched by SET_AUTOMA_WAIT.
        Dim OggettoComando As CMD_PARAMS_SetAutoma = Nothing
        Try
            msgEX = com
            OggettoComando = msgEX.Oggetto

            OggettoComando.Executed = DateTime.UtcNow
            Dim M() As Byte = System.Text.Encoding.ASCII.GetBytes(OggettoComando.JSON_String & MessagePacket.SeparazioneSTR)
            NetStream.Write(M, 0, M.Length)
            NetStream.Flush()
            _Logger.ScrivoLogger(Logger.Livello.INFO, "SET_AUTOMA: <" & OggettoComando.NumeroUscita.ToString & "> : <" & OggettoComando.Stato.ToString & ">", "VikingClient", "M_Exec_SetAutoma")
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.SET_AUTOMA_WAIT)
            If LogVerbose Then
                _Logger.ScrivoLogger(Logger.Livello.DEBUG, "TX: " & OggettoComando.JSON_String, "VikingClient", "M_Exec_SetAutoma")
            End If
        Catch ex As Exception
            _Logger.ScrivoLogger(Logger.Livello.CRITICAL, "M_Exec_SetAutoma: " & ex.Message, "VikingClient", "M_Exec_SetAutoma")
            If Not IsNothing(OggettoComando) Then
                OggettoComando.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                OggettoComando.CR.SetMotivo(ex.Message)
            End If
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.LIBERO)
            M_ChangeStatoOperativo(STATO_OPERATIVO_CLIENT.Client_Operativo)
        End Try
    End Sub

#End Region

#Region "DATA_READY risposte server"
    ''' <summary>
    ''' Messaggio contenente una risposta positiva ad un comando.
    ''' Si verifica che esista un comando in attesa con lo stesso ID,
    ''' si gestisce la risposta in base allo stato logico corrente
    ''' e si riporta il client in stato libero ed operativo.
    ''' </summary>
    ''' <param name="a"></param>
    ''' <remarks></remarks>
    Private Sub M_Manage_RispostaOK(ByRef a As MessaggioEX)
        Dim OggettoComando As ICMD_PARAMS
        Dim Risposta As VikingEM.DecodeResult = Nothing
        Try
            Risposta = a.Oggetto
            ' msgEX is the only command in flight. A reply that arrives when nothing is pending,
            ' or whose ID differs from the pending command, is only logged. The state and the
            ' pending command are left unchanged.
            If IsNothing(msgEX) Then
                Throw New Exception("Risposta ricevuta senza comando in attesa: " & Risposta.JsonData)
            End If
            OggettoComando = msgEX.Oggetto
            If OggettoComando.GetID() <> Risposta.IDRisposta Then
                Throw New Exception("ID risposta <" & Risposta.IDRisposta.ToString & "> diverso da ID comando <" & OggettoComando.GetID() & ">: " & Risposta.JsonData)
            End If
            ' gestione della risposta in base allo stato logico
            Select Case _StatoLogico
                Case STATO_LOGICO_CLIENT.DISCONNECT_WAIT
                    MANAGE_RispostaOK_Disconnect(OggettoComando, Risposta.JSON_HT)
                Case STATO_LOGICO_CLIENT.GET_STATO_USCITE_WAIT
                    MANAGE_RispostaOK_GetStatoUscite(OggettoComando, Risposta.JSON_HT)
                Case STATO_LOGICO_CLIENT.GET_STATO_INDIG_WAIT
                    MANAGE_RispostaOK_GetStatoInDigitali(OggettoComando, Risposta.JSON_HT)
                Case STATO_LOGICO_CLIENT.GET_STATO_INANA_WAIT
                    MANAGE_RispostaOK_GetStatoInAnalogici(OggettoComando, Risposta.JSON_HT)
                Case STATO_LOGICO_CLIENT.GET_STATO_PWM_WAIT
                    MANAGE_RispostaOK_GetStatoPWM(OggettoComando, Risposta.JSON_HT)
                Case STATO_LOGICO_CLIENT.GET_STATO_DAC_WAIT
                    MANAGE_RispostaOK_GetStatoDAC(OggettoComando, Risposta.JSON_HT)
                Case STATO_LOGICO_CLIENT.GET_STATO_LINK_WAIT
                    MANAGE_RispostaOK_GetStatoLink(OggettoComando, Risposta.JSON_HT)
                Case STATO_LOGICO_CLIENT.GET_STATI_ALL_WAIT
                    MANAGE_RispostaOK_GetStatiAll(OggettoComando, Risposta.JSON_HT)
                Case STATO_LOGICO_CLIENT.SET_OUT_WAIT
                    MANAGE_RispostaOK_SetOut(OggettoComando, Risposta.JSON_HT)
                Case STATO_LOGICO_CLIENT.SET_ALL_OUT_WAIT
                    MANAGE_RispostaOK_SetAllOut(OggettoComando, Risposta.JSON_HT)
                Case STATO_LOGICO_CLIENT.SET_PWM_WAIT
                    MANAGE_RispostaOK_SetPWM(OggettoComando, Risposta.JSON_HT)
                Case STATO_LOGICO_CLIENT.SET_ALL_PWM_WAIT
                    MANAGE_RispostaOK_SetAllPWM(OggettoComando, Risposta.JSON_HT)
                Case STATO_LOGICO_CLIENT.SET_DAC_WAIT
                    MANAGE_RispostaOK_SetDAC(OggettoComando, Risposta.JSON_HT)
                Case STATO_LOGICO_CLIENT.SET_ALL_DAC_WAIT
                    MANAGE_RispostaOK_SetAllDAC(OggettoComando, Risposta.JSON_HT)
                Case STATO_LOGICO_CLIENT.SET_LINK_WAIT
                    MANAGE_RispostaOK_SetLink(OggettoComando, Risposta.JSON_HT)
                Case STATO_LOGICO_CLIENT.SET_AUTOMA_WAIT
                    MANAGE_RispostaOK_SetAutoma(OggettoComando, Risposta.JSON_HT)
                ' In the SEND states, and in any state not listed, the reply gets no specific
                ' handling but still completes the pending command below.
                Case STATO_LOGICO_CLIENT.GET_STATO_USCITE_SEND
                Case STATO_LOGICO_CLIENT.GET_STATO_INDIG_SEND
                Case STATO_LOGICO_CLIENT.GET_STATO_INANA_SEND
                Case STATO_LOGICO_CLIENT.GET_STATO_PWM_SEND
                Case STATO_LOGICO_CLIENT.GET_STATO_DAC_SEND
                Case STATO_LOGICO_CLIENT.GET_STATO_LINK_SEND
                Case STATO_LOGICO_CLIENT.GET_STATI_ALL_SEND
                Case STATO_LOGICO_CLIENT.SET_ALL_OUT_SEND
                Case STATO_LOGICO_CLIENT.SET_PWM_SEND
                Case STATO_LOGICO_CLIENT.SET_ALL_PWM_SEND
                Case STATO_LOGICO_CLIENT.SET_LINK_SEND
                Case STATO_LOGICO_CLIENT.SET_AUTOMA_SEND
                Case STATO_LOGICO_CLIENT.SET_DAC_SEND
                Case STATO_LOGICO_CLIENT.SET_ALL_DAC_SEND
            End Select
            ' comando concluso, il client torna libero
            msgEX = Nothing
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.LIBERO)
            M_ChangeStatoOperativo(STATO_OPERATIVO_CLIENT.Client_Operativo)
        Catch ex As Exception
            _Logger.ScrivoLogger(Logger.Livello.CRITICAL, "Gestione risposta: " & ex.Message, "VikingClient", "M_Manage_RispostaOK")
        End Try
    End Sub

    ''' <summary>
    ''' Messaggio contenente una risposta di errore ad un comando.
    ''' Si verifica che esista un comando in attesa con lo stesso ID,
    ''' si valorizza l'esito del comando come non eseguito con il motivo ricevuto
    ''' e si riporta il client in stato libero ed operativo.
    ''' </summary>
    ''' <param name="a"></param>
    ''' <remarks></remarks>
    Private Sub M_Manage_RispostaErrore(ByRef a As MessaggioEX)
        Dim Risposta As VikingEM.DecodeResult = Nothing
        Try
            Risposta = a.Oggetto
            If IsNothing(msgEX) Then
                Throw New Exception("Risposta ricevuta senza comando in attesa: " & Risposta.JsonData)
            End If
            Dim OggettoComando As ICMD_PARAMS = msgEX.Oggetto
            If OggettoComando.GetID() <> Risposta.IDRisposta Then
                Throw New Exception("ID risposta <" & Risposta.IDRisposta.ToString & "> diverso da ID comando <" & OggettoComando.GetID() & ">: " & Risposta.JsonData)
            End If
            ' esito negativo con il motivo indicato dal server
            Dim Esito As CommandResult = OggettoComando.GetCR()
            Esito.SetMotivo(Risposta.Errore)
            Esito.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
            msgEX = Nothing
            M_ChangeStatoLogico(STATO_LOGICO_CLIENT.LIBERO)
            M_ChangeStatoOperativo(STATO_OPERATIVO_CLIENT.Client_Operativo)
        Catch ex As Exception
            _Logger.ScrivoLogger(Logger.Livello.CRITICAL, "Gestione risposta: " & ex.Message, "VikingClient", "M_Manage_RispostaErrore")
        End Try
    End Sub

#End Region

#Region "DATA_READY eventi server"
    ''' <summary>
    ''' messaggio contenente un evento, si estrae l'evento
    ''' dal messaggio json decodificato e si valorizzano i campi.
    ''' Inoltre si solleva l'evento verso la interfaccia
    ''' ed infine, trattandosi della risposta al connect effettuato,
    ''' si aggiorna lo stato logico IDLE, e si relazione ad 
    ''' esito del connect.
    ''' *******************************
    ''' </summary>
    ''' <param name="a"></param>
    ''' <remarks></remarks>
    Private Sub M_Manage_Version_ev(ByRef a As MessaggioEX)
        Try
            ' si estrae l'evento
            Dim OggettoDecodificato As VikingEM.DecodeResult = a.Oggetto
            Dim EventoVersion As VikingEM.Version = OggettoDecodificato.Evento
            '' aggiorno campi
            myVersion = EventoVersion
            ' si aggiorna lo stato logico da avvio inattivo ad IDLE
            If GetStatoLogico() = STATO_LOGICO_CLIENT.WAIT_VERSION Then
                M_ChangeStatoLogico(STATO_LOGICO_CLIENT.IDLE)
            End If
            ' raise evento
            _Logger.ScrivoLogger(Logger.Livello.INFO, "VERSION_EVENT: " & EventoVersion.ToString, "VikingClient", "M_Manage_Version_ev")
            ' Handlers run synchronously on this thread. An exception from a handler is caught
            ' below and logged.
            RaiseEvent VersionEvent(EventoVersion.VIKVersion, EventoVersion.VIKSubver, EventoVersion.MsgVersion)
        Catch ex As Exception
            _Logger.ScrivoLogger(Logger.Livello.CRITICAL, ex.Message, "VikingClient", "M_Manage_Version_ev")
        End Try
    End Sub
    ''' <summary>
    ''' messaggio contenente un evento, si estrae l'evento
    ''' dal messaggio json decodificato e si valorizzano i campi.
    ''' Inoltre si solleva l'evento verso la interfaccia
    ''' ed infine, trattandosi della risposta al connect effettuato,
    ''' si aggiorna lo stato logico, e si relazione ad 
    ''' esito del connect.
    ''' *******************************
    ''' </summary>
    ''' <param name="a"></param>
    ''' <remarks></remarks>
    Private Sub M_Manage_AppState_ev(ByRef a As MessaggioEX)
        Try
            ' si estrae l'evento
            Dim OggettoDecodificato As VikingEM.DecodeResult = a.Oggetto
            Dim Evento_app_state As VikingEM.AppState = OggettoDecodificato.Evento
            ' ultimo stato noto del nv
            Dim ultimo_stato_server As VikingEM.AppState.STATO_ENUM = GetStatoServer()
            ' si aggiorna il campo stato server
            M_ChangeStatoServer(Evento_app_state.State)
            ' raise evento
            If Evento_app_state.State = VikingEM.AppState.STATO_ENUM.LINKED Then
                RaiseEvent Linked()
            Else
                RaiseEvent Unlinked()
            End If
            ' si verifica se era connect_wait -> SI
            If GetStatoLogico() = STATO_LOGICO_CLIENT.WAIT_APP_STATE Then
                ' si aggiorna lo stato comando.
                M_ChangeStatoLogico(STATO_LOGICO_CLIENT.LIBERO)
                M_ChangeStatoOperativo(STATO_OPERATIVO_CLIENT.Client_Operativo)
                ' verifica esito in base a risposta
                ' nota, se ci si trova in questo stato siamo
                ' in risposta quindi l'esito è positivo.
                Dim Oggetto_CMD As CMD_PARAMS_Connessione = msgEX.Oggetto
                Oggetto_CMD.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)
                ' pulisce eventuale messaggio di errore
                Oggetto_CMD.CR.SetMotivo(String.Empty)
            End If
            ' logga rx messaggio
            _Logger.ScrivoLogger(Logger.Livello.INFO, "APP_STATE_EVENT: " & Evento_app_state.ToString, "VikingClient", "M_Manage_AppState_ev")
            RaiseEvent AppStateEvent(Evento_app_state.State.ToString)
        Catch ex As Exception
            _Logger.ScrivoLogger(Logger.Livello.CRITICAL, ex.Message, "VikingClient", "M_Manage_AppState_ev")
        End Try
    End Sub
    ''' <summary>
    ''' Messaggio contenente un OutState, si presume 
    ''' che il client sia connesso con un server nv a sua volta collegato 
    ''' ad un controllo vik. Si estrae l'evento e si valorizzano i campi dell'array di rele
    ''' e si solleva l'evento esterno.
    ''' </summary>
    ''' <param name="a"></param>
    ''' <remarks></remarks>
    Private Sub M_Manage_OutState_ev(ByRef a As MessaggioEX)
        Try
            Dim i As Integer
            ' si estrae l'evento
            Dim OggettoDecodificato As VikingEM.DecodeResult = a.Oggetto
            Dim EventoOutState As VikingEM.OutState = OggettoDecodificato.Evento

            Dim EventoOutNumber As Integer = EventoOutState.OutNumber
            Dim EventoOutArray() As Boolean = EventoOutState.Out

            'lock collection with SyncLock
            SyncLock _LockOutRele
                ' si populata OUT_Rele
                For i = 1 To EventoOutNumber
                    ' temp On/Off di uscita
                    Dim TmpOn As Boolean
                    ' OUT_Rele keys are 1-based output numbers while the Out array is 0-based, so
                    ' output i reads element i-1. Example: OutNumber 3 with Out {True, False,
                    ' True} sets outputs 1 and 3 ON and output 2 OFF.
                    TmpOn = EventoOutArray(i - 1)
                    ' si valorizza lo stato in OUT_Rele
                    CType(OUT_Rele(i), UscitaRele).Valore = IIf(TmpOn, UscitaRele.STATO.ON, UscitaRele.STATO.OFF)
                Next
                '' si esce dalla region in lock
                '' ed a questo punto la hashtable è stata completamente aggiornata 
            End SyncLock
            ' schedula log
            _Logger.ScrivoLogger(Logger.Livello.INFO, "OUT_STATE_EVENT: <" & EventoOutNumber & "> [" & UscitaRele.ToStringHashTable(OUT_Rele, EventoOutNumber), "VikingClient", "M_Manage_OutState_ev")

            ' si solleva l'evento esterno
            RaiseEvent OutState(EventoOutState.OutNumber, EventoOutState.Out)
        Catch ex As Exception
            _Logger.ScrivoLogger(Logger.Livello.CRITICAL, ex.Message, "VikingClient", "M_Manage_OutState_ev")
        End Try
    End Sub
    ''' <summary>
    ''' Messaggio contenente un comando ShutDown, si tratta di un messaggio 
    ''' comunicato dal server al client. Si provvede a comunicare l'evento all'interfaccia grafica
    ''' tuttavia il comando va se possibile ignorato.
    ''' ***************************************************************************************
    ''' all'atto della ricezione di questo messaggio nello 
    ''' stato operativo connesso il client termina l'elaborazione verso il server nv.
    ''' </summary>
    ''' <param name="a"></param>
    ''' <remarks></remarks>
    Private Sub M_Manage_ShutDown_ev(ByRef a As MessaggioEX)
        Try
            ' si estrae l'evento
            Dim OggettoDecodificato As VikingEM.DecodeResult = a.Oggetto
            Dim EventoShut As VikingEM.ShutDown = OggettoDecodificato.Evento
            ' raise evento                      
            _Logger.ScrivoLogger(Logger.Livello.INFO, "SERVER_SHUTDOWN_EVENT: " & EventoShut.ToString, "VikingClient", "M_Manage_ShutDown_ev")
            RaiseEvent ServerShutDown()
            ' termino il thread
            FinishThread()
        Catch ex As Exception
            _Logger.ScrivoLogger(Logger.Livello.CRITICAL, ex.Message, "VikingClient", "M_Manage_ShutDown_ev")
        End Try
    End Sub

#End Region

End Class
