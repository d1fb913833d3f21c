' Defines the client-side events and the command methods of VikingClient. Each command method
' checks two state fields, StatoOperativo and StatoLogico, while holding LockStato, and refuses
' the request through the CommandResult if they do not allow it. On acceptance, it sets
' StatoLogico to a value for that command and StatoOperativo to BUSY. It then builds a parameter
' object with the timeout, the CommandResult and, for most commands, the command's ID and JSON
' text, and appends it to CodaComandi under a matching action code. Connecting needs StatoLogico
' to be NONE; every other command needs it to be IDLE, so a connection must come first.
Imports VoyagerCommon.VoyagerAPI

Partial Public Class VikingClient


#Region "EVENTI DA LATO CLIENT (XNET, JNET, ...)"
    ''' <summary>
    ''' Client-side notifications for subscribers. Each event has its own delegate type, so handler
    ''' signatures differ from event to event.
    ''' </summary>
    Public Event Connected As ConnectedEventHandler
    Public Event ConnectionTry As ConnectionTryEventHandler
    Public Event Linked As LinkedEventHandler
    Public Event Unlinked As UnlinkedEventHandler
    Public Event AutomaState As AutomaStateEventHandler
    Public Event ObsCondsChanged As ObsCondsChangedEventHandler

    ''' <summary>
    ''' These two events sit apart from the connection and state events above and are declared with
    ''' their own delegate types.
    ''' </summary>
    Public Event IOConfiguration As IOConfigurationEventHandler
    Public Event AllStatus As AllStatusEventHandler

#End Region

#Region "COMANDI"

    ''' <summary>
    ''' Lock for reading the last error text in UltimoErrore. It is separate from LockStato, which guards the command
    ''' states.
    ''' </summary>
    Private LockErrore As Object
    ''' <summary>
    ''' Reads UltimoErrore while holding LockErrore, so it cannot interleave with code that holds
    ''' the same lock. The String field holds Nothing until something assigns it, so callers should
    ''' allow for a Nothing result.
    ''' </summary>
    Public Function GetLastError() As String
        SyncLock LockErrore
            Return UltimoErrore
        End SyncLock
    End Function

    ''' <summary>
    ''' Guards StatoLogico and StatoOperativo. CanAcceptCommand and every SEND_COMMAND method take
    ''' this lock, so a state check and the state change that follows it cannot be split by another
    ''' thread using these methods.
    ''' </summary>
    Private LockStato As Object
    ''' <summary>
    ''' True only when the operational state StatoOperativo is NONE. The logical state StatoLogico is not checked, so
    ''' True does not guarantee a command will be accepted: connecting also needs StatoLogico to be NONE, and
    ''' every other command needs it to be IDLE.
    ''' </summary>
    Public Function CanAcceptCommand() As Boolean
        SyncLock LockStato
            ' The double negative reduces to StatoOperativo = NONE. For example, BUSY gives False
            ' and NONE gives True.
            Return (Not (Me.StatoOperativo <> STATO_OPERATIVO_CLIENT.NONE))
        End SyncLock
    End Function

    ''' <summary>
    ''' Records which command is in progress. Connecting requires NONE. Every other command requires
    ''' IDLE and replaces it with its own value, such as SETOUT or GETSTATIALL, so only one such
    ''' command can be outstanding at a time.
    ''' </summary>
    Private StatoLogico As STATO_LOGICO_CLIENT

    ''' <summary>
    ''' Set to BUSY by every accepted command. No method here sets it back, and until it is NONE
    ''' again, every SEND_COMMAND method refuses with the Occupato reason.
    ''' </summary>
    Private StatoOperativo As STATO_OPERATIVO_CLIENT
    Private UltimoErrore As String
    ''' <summary>
    ''' Receives each accepted command as an action code plus a parameter object. Enqueueing happens
    ''' inside LockStato, so queue order matches the order in which commands passed their checks.
    ''' </summary>
    Private CodaComandi As VoyagerCommon.CodaMessaggiEX

    ''' <summary>
    ''' Queues a connection request. It is refused with Esito NON_INOLTRATO and a reason in Motivo
    ''' when StatoOperativo is not NONE or StatoLogico is not NONE. A True result means the request was queued, not that
    ''' the connection succeeded.
    ''' </summary>
    Public Function SEND_COMMAND_Connessione(_IP As String, _Porta As Integer, _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockStato
            ' The operational check runs first, so a busy client reports its state name even if
            ' StatoLogico is also wrong. For example, with StatoOperativo = BUSY, Motivo becomes
            ' "CLIENT BUSY - Occupato".
            If (Me.StatoOperativo <> STATO_OPERATIVO_CLIENT.NONE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT " + Me.StatoOperativo.ToString + " - Occupato"
                Return False
            End If
            ' Connection is allowed only from StatoLogico NONE. A client already at IDLE, or at
            ' any command state, is refused with the queue-length text instead.
            If (Me.StatoLogico <> STATO_LOGICO_CLIENT.NONE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT - Impossibile inviare un comando con QUEUE_LUNGHEZZA<>0"
                Return False
            End If
            ' Connecting is the only command that calls SetConnesso. It passes False before either
            ' state is changed.
            Me.SetConnesso(False)
            ' The logical state is set before the operational one. Both changes happen inside
            ' LockStato, so other locked callers see them together.
            Me.SET_STATO(STATO_LOGICO_CLIENT.CONNECTING)
            Me.SET_STATO(STATO_OPERATIVO_CLIENT.BUSY)
            ' Esito is written before _cr is stored in the parameter object, so the stored
            ' CommandResult already carries INOLTRATO when it is queued.
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            ' The connect parameters carry IP, port and timeout but no command ID, JSON text or
            ' CMD object, unlike every other command in this region.
            Dim m_Connect As New CMD_PARAMS_Connessione
            m_Connect.IP = _IP
            m_Connect.Porta = _Porta
            m_Connect.TimeoutSecondi = _timeoutSecondi
            m_Connect.CR = _cr
            ' Returns True right after enqueueing. The connection outcome is not known at this
            ' point.
            Me.CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.CMD_CONNECT, m_Connect)
            Return True
        End SyncLock
    End Function

    ''' <summary>
    ''' Queues a disconnect. It is accepted only when StatoOperativo is NONE and StatoLogico is IDLE. A refusal leaves
    ''' both states unchanged and returns False. The check and the state change run together under
    ''' LockStato, so two callers of the locked commands cannot both pass the checks.
    ''' </summary>
    Public Function SEND_COMMAND_Disconnessione(_timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockStato
            If (Me.StatoOperativo <> STATO_OPERATIVO_CLIENT.NONE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT " + Me.StatoOperativo.ToString + " - Occupato"
                Return False
            End If
            ' Refused unless StatoLogico is IDLE. The Motivo text speaks of queue length, but the test is
            ' on StatoLogico.
            If (Me.StatoLogico <> STATO_LOGICO_CLIENT.IDLE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT - Impossibile inviare un comando con QUEUE_LUNGHEZZA<>0"
                Return False
            End If
            ' DISCONNECTING replaces IDLE, so any further command is refused until StatoLogico is
            ' set back elsewhere.
            Me.SET_STATO(STATO_LOGICO_CLIENT.DISCONNECTING)
            Me.SET_STATO(STATO_OPERATIVO_CLIENT.BUSY)
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            ' A new Disconnect object is created on each call. Its ID and its JSON text are both
            ' read from this same instance, so the queued ID matches the serialized command.
            Dim Cmd As New VoyagerCommon.VikingEM.Disconnect
            Dim m_Disconnect As New CMD_PARAMS_Disconnect
            ' The JSON text is produced once, at queue time, and stored alongside the command
            ' object itself.
            m_Disconnect.JSON_String = Cmd.GetJSONCommand
            m_Disconnect.ID = Cmd.ID
            m_Disconnect.TimeoutSecondi = _timeoutSecondi
            m_Disconnect.CR = _cr
            m_Disconnect.CMD = Cmd
            ' The action code and the parameter type are chosen separately in each method. A new
            ' command must pair them consistently, as CMD_DISCONNECT is paired with
            ' CMD_PARAMS_Disconnect here.
            Me.CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.CMD_DISCONNECT, m_Disconnect)
            Return True
        End SyncLock
    End Function
    ''' <summary>
    ''' Queues a read of the output states. It has the same guards and state sequence as
    ''' SEND_COMMAND_Disconnessione, with StatoLogico set to GETSTATOUSCITE.
    ''' </summary>
    Public Function SEND_COMMAND_GetStatoUscite(_timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockStato
            If (Me.StatoOperativo <> STATO_OPERATIVO_CLIENT.NONE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT " + Me.StatoOperativo.ToString + " - Occupato"
                Return False
            End If
            If (Me.StatoLogico <> STATO_LOGICO_CLIENT.IDLE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT - Impossibile inviare un comando con QUEUE_LUNGHEZZA<>0"
                Return False
            End If
            ' Only the StatoLogico value, the VikingEM command class, the parameter class and the
            ' action code differ from the disconnect path.
            Me.SET_STATO(STATO_LOGICO_CLIENT.GETSTATOUSCITE)
            Me.SET_STATO(STATO_OPERATIVO_CLIENT.BUSY)
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim Cmd As New VoyagerCommon.VikingEM.GetStatoUscite
            Dim m_GetStatoUscite As New CMD_PARAMS_GetStatoUscite
            m_GetStatoUscite.JSON_String = Cmd.GetJSONCommand
            m_GetStatoUscite.ID = Cmd.ID
            m_GetStatoUscite.TimeoutSecondi = _timeoutSecondi
            m_GetStatoUscite.CR = _cr
            m_GetStatoUscite.CMD = Cmd
            ' As in the other query commands, the parameter object stores both the JSON string and
            ' the Cmd object it came from.
            Me.CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.CMD_GET_STATOUSCITE, m_GetStatoUscite)
            Return True
        End SyncLock
    End Function
    ''' <summary>
    ''' Queues a read of the digital inputs. The guards are the same, with StatoLogico set to
    ''' GETSTATOINDIGITALI.
    ''' </summary>
    Public Function SEND_COMMAND_GetStatoInDigitali(_timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockStato
            If (Me.StatoOperativo <> STATO_OPERATIVO_CLIENT.NONE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT " + Me.StatoOperativo.ToString + " - Occupato"
                Return False
            End If
            If (Me.StatoLogico <> STATO_LOGICO_CLIENT.IDLE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT - Impossibile inviare un comando con QUEUE_LUNGHEZZA<>0"
                Return False
            End If
            ' GETSTATOINDIGITALI marks this query as outstanding until StatoLogico returns to
            ' IDLE.
            Me.SET_STATO(STATO_LOGICO_CLIENT.GETSTATOINDIGITALI)
            Me.SET_STATO(STATO_OPERATIVO_CLIENT.BUSY)
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim Cmd As New VoyagerCommon.VikingEM.GetStatoInDigitali
            Dim m_GetStatoInDigitali As New CMD_PARAMS_GetStatoInDigitali
            m_GetStatoInDigitali.JSON_String = Cmd.GetJSONCommand
            m_GetStatoInDigitali.ID = Cmd.ID
            m_GetStatoInDigitali.TimeoutSecondi = _timeoutSecondi
            m_GetStatoInDigitali.CR = _cr
            m_GetStatoInDigitali.CMD = Cmd
            Me.CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.CMD_GET_STATOINDIGITALI, m_GetStatoInDigitali)
            Return True
        End SyncLock
    End Function
    ''' <summary>
    ''' Queues a read of the analog inputs. The guards are the same, with StatoLogico set to
    ''' GETSTATOINANALOGICI.
    ''' </summary>
    Public Function SEND_COMMAND_GetStatoInAnalogici(_timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockStato
            If (Me.StatoOperativo <> STATO_OPERATIVO_CLIENT.NONE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT " + Me.StatoOperativo.ToString + " - Occupato"
                Return False
            End If
            If (Me.StatoLogico <> STATO_LOGICO_CLIENT.IDLE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT - Impossibile inviare un comando con QUEUE_LUNGHEZZA<>0"
                Return False
            End If
            ' GETSTATOINANALOGICI blocks other commands in the same way as the other query states.
            Me.SET_STATO(STATO_LOGICO_CLIENT.GETSTATOINANALOGICI)
            Me.SET_STATO(STATO_OPERATIVO_CLIENT.BUSY)
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim Cmd As New VoyagerCommon.VikingEM.GetStatoInAnalogici
            Dim m_GetStatoInAnalogici As New CMD_PARAMS_GetStatoInAnalogici
            m_GetStatoInAnalogici.JSON_String = Cmd.GetJSONCommand
            m_GetStatoInAnalogici.ID = Cmd.ID
            m_GetStatoInAnalogici.TimeoutSecondi = _timeoutSecondi
            m_GetStatoInAnalogici.CR = _cr
            m_GetStatoInAnalogici.CMD = Cmd
            Me.CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.CMD_GET_STATOINANALOGICI, m_GetStatoInAnalogici)
            Return True
        End SyncLock
    End Function
    ''' <summary>
    ''' Queues a read of the PWM state. The guards are the same, with StatoLogico set to GETSTATOPWM.
    ''' </summary>
    Public Function SEND_COMMAND_GetStatoPWM(_timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockStato
            If (Me.StatoOperativo <> STATO_OPERATIVO_CLIENT.NONE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT " + Me.StatoOperativo.ToString + " - Occupato"
                Return False
            End If
            If (Me.StatoLogico <> STATO_LOGICO_CLIENT.IDLE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT - Impossibile inviare un comando con QUEUE_LUNGHEZZA<>0"
                Return False
            End If
            ' The PWM query follows the identical refuse, set-state, build and enqueue sequence.
            Me.SET_STATO(STATO_LOGICO_CLIENT.GETSTATOPWM)
            Me.SET_STATO(STATO_OPERATIVO_CLIENT.BUSY)
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim Cmd As New VoyagerCommon.VikingEM.GetStatoPWM
            Dim m_GetStatoPWM As New CMD_PARAMS_GetStatoPWM
            m_GetStatoPWM.JSON_String = Cmd.GetJSONCommand
            m_GetStatoPWM.ID = Cmd.ID
            m_GetStatoPWM.TimeoutSecondi = _timeoutSecondi
            m_GetStatoPWM.CR = _cr
            m_GetStatoPWM.CMD = Cmd
            Me.CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.CMD_GET_STATOPWM, m_GetStatoPWM)
            Return True
        End SyncLock
    End Function
    ''' <summary>
    ''' Queues a read of the link state. The guards are the same, with StatoLogico set to GETSTATOLINK.
    ''' </summary>
    Public Function SEND_COMMAND_GetStatoLink(_timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockStato
            If (Me.StatoOperativo <> STATO_OPERATIVO_CLIENT.NONE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT " + Me.StatoOperativo.ToString + " - Occupato"
                Return False
            End If
            If (Me.StatoLogico <> STATO_LOGICO_CLIENT.IDLE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT - Impossibile inviare un comando con QUEUE_LUNGHEZZA<>0"
                Return False
            End If
            ' GETSTATOLINK is set before the command object is built, still under the lock.
            Me.SET_STATO(STATO_LOGICO_CLIENT.GETSTATOLINK)
            Me.SET_STATO(STATO_OPERATIVO_CLIENT.BUSY)
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim Cmd As New VoyagerCommon.VikingEM.GetStatoLink
            Dim m_GetStatoLink As New CMD_PARAMS_GetStatoLink
            m_GetStatoLink.JSON_String = Cmd.GetJSONCommand
            m_GetStatoLink.ID = Cmd.ID
            m_GetStatoLink.TimeoutSecondi = _timeoutSecondi
            m_GetStatoLink.CR = _cr
            m_GetStatoLink.CMD = Cmd
            Me.CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.CMD_GET_STATOLINK, m_GetStatoLink)
            Return True
        End SyncLock
    End Function
    ''' <summary>
    ''' Queues a single request for all states. The guards are the same, with StatoLogico set to GETSTATIALL.
    ''' </summary>
    Public Function SEND_COMMAND_GetStatiAll(_timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockStato
            If (Me.StatoOperativo <> STATO_OPERATIVO_CLIENT.NONE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT " + Me.StatoOperativo.ToString + " - Occupato"
                Return False
            End If
            If (Me.StatoLogico <> STATO_LOGICO_CLIENT.IDLE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT - Impossibile inviare un comando con QUEUE_LUNGHEZZA<>0"
                Return False
            End If
            ' One request covers all states, instead of separate per-category queries, each of
            ' which would need the client to return to IDLE in between.
            Me.SET_STATO(STATO_LOGICO_CLIENT.GETSTATIALL)
            Me.SET_STATO(STATO_OPERATIVO_CLIENT.BUSY)
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim Cmd As New VoyagerCommon.VikingEM.GetStatiAll
            Dim m_GetStatiAll As New CMD_PARAMS_GetStatiAll
            m_GetStatiAll.JSON_String = Cmd.GetJSONCommand
            m_GetStatiAll.ID = Cmd.ID
            m_GetStatiAll.TimeoutSecondi = _timeoutSecondi
            m_GetStatiAll.CR = _cr
            m_GetStatiAll.CMD = Cmd
            Me.CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.CMD_GET_STATIALL, m_GetStatiAll)
            Return True
        End SyncLock
    End Function
    ''' <summary>
    ''' Queues setting the single relay output NumeroUscita to stato, with the same guards and with
    ''' StatoLogico set to SETOUT. NumeroUscita is not range-checked here; it is passed unchanged to
    ''' both the SetOut command and the parameter object.
    ''' </summary>
    Public Function SEND_COMMAND_SetOut(NumeroUscita As Integer, stato As UscitaRele.STATO, _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockStato
            If (Me.StatoOperativo <> STATO_OPERATIVO_CLIENT.NONE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT " + Me.StatoOperativo.ToString + " - Occupato"
                Return False
            End If
            If (Me.StatoLogico <> STATO_LOGICO_CLIENT.IDLE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT - Impossibile inviare un comando con QUEUE_LUNGHEZZA<>0"
                Return False
            End If
            Me.SET_STATO(STATO_LOGICO_CLIENT.SETOUT)
            Me.SET_STATO(STATO_OPERATIVO_CLIENT.BUSY)
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            ' The output number and state go into the command constructor, so the JSON read below
            ' reflects them.
            Dim Cmd As New VoyagerCommon.VikingEM.SetOut(NumeroUscita, stato)
            Dim m_SetOut As New CMD_PARAMS_SetOut
            ' NumeroUscita and Stato are kept in the parameters as well as inside Cmd.
            m_SetOut.NumeroUscita = NumeroUscita
            m_SetOut.Stato = stato
            m_SetOut.ID = Cmd.ID
            m_SetOut.TimeoutSecondi = _timeoutSecondi
            m_SetOut.CR = _cr
            m_SetOut.CMD = Cmd
            ' The JSON is read last here, after the other fields. It still comes from the Cmd
            ' built above, so the order of these assignments does not change its content.
            m_SetOut.JSON_String = Cmd.GetJSONCommand
            Me.CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.CMD_SET_OUT, m_SetOut)
            Return True
        End SyncLock
    End Function
    ''' <summary>
    ''' Queues switching every relay output to the same stato. The guards are the same, with StatoLogico set
    ''' to SETALLOUT.
    ''' </summary>
    Public Function SEND_COMMAND_SetAllOut(stato As UscitaRele.STATO, _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockStato
            If (Me.StatoOperativo <> STATO_OPERATIVO_CLIENT.NONE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT " + Me.StatoOperativo.ToString + " - Occupato"
                Return False
            End If
            If (Me.StatoLogico <> STATO_LOGICO_CLIENT.IDLE) Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "CLIENT - Impossibile inviare un comando con QUEUE_LUNGHEZZA<>0"
                Return False
            End If
            Me.SET_STATO(STATO_LOGICO_CLIENT.SETALLOUT)
            Me.SET_STATO(STATO_OPERATIVO_CLIENT.BUSY)
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            ' Unlike SetOut, the command takes only stato, with no output number, since it targets
            ' every relay output.
            Dim Cmd As New VoyagerCommon.VikingEM.SetAllOut(stato)
            Dim m_SetAllOut As New CMD_PARAMS_SetAllOut
            m_SetAllOut.Stato = stato
            m_SetAllOut.ID = Cmd.ID
            m_SetAllOut.TimeoutSecondi = _timeoutSecondi
            m_SetAllOut.CR = _cr
            m_SetAllOut.CMD = Cmd
            ' As with SetOut, the serialized text comes from the Cmd built with stato, so it
            ' matches m_SetAllOut.Stato.
            m_SetAllOut.JSON_String = Cmd.GetJSONCommand
            ' Enqueued under CMD_SET_ALLOUT while LockStato is still held, which keeps the state
            ' change and the queue entry together.
            Me.CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.CMD_SET_ALLOUT, m_SetAllOut)
            Return True
        End SyncLock
    End Function

#End Region


End Class
