' Turns typed Voyager command objects into queued requests without waiting for any reply. Each
' public method checks the client's logical state and fills the caller's CommandResult. It then
' builds a command-specific params object, registers it under the command's ID in PoolComandi and
' posts it on CodaComandi with the matching action value. Every method holds LockComandi around
' the state check and both writes, so for holders of that lock, checking and registering form a
' single step. The methods share StatoLogico, PoolComandi, CodaComandi and LockComandi with the
' rest of the class, and the caller gets True or False at once.
Partial Public Class VoyagerClient


    ''' <summary>
    ''' Queues the command only when StatoLogico is IDLE. True means it was registered and queued, not that
    ''' the server ran it: no reply is awaited here, and the outcome is read later through the
    ''' CommandResult. _cr must not be Nothing, since both paths write to it first. cmd must not be
    ''' Nothing once the IDLE check passes.
    ''' </summary>
    Public Function SEND_COMMAND_RemoteFilterChangeTo(ByRef cmd As VoyagerEM.RemoteFilterChangeTo, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        ' The state check, the insert into PoolComandi and the enqueue on CodaComandi share one lock. Two callers
        ' holding LockComandi therefore cannot both pass the IDLE check and interleave their inserts.
        SyncLock (Me.LockComandi)
            ' Every state other than IDLE is refused the same way, with no distinction between
            ' them. StatoLogico is read while LockComandi is held, but whether its writers take
            ' the same lock is decided elsewhere in the class.
            If StatoLogico <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                ' Each method in this file calls u.df with the same argument here, so every
                ' refusal carries the same Motivo text whichever command was refused.
                _cr.Motivo = u.df(-164564963)
                Return False
            End If
            ' On the accepted path only Esito is written; Motivo keeps whatever value the caller's
            ' _cr already held.
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim cmd_params As New CMD_PARAMS_RemoteFilterChangeTo
            ' The JSON is produced once, here, while the lock is held, and stored with the params.
            ' Because this runs before InsertCommand, an exception from GetJSONCommand leaves
            ' PoolComandi and CodaComandi untouched and releases the lock as it propagates out of
            ' the SyncLock block.
            cmd_params.JSON_String = cmd.GetJSONCommand()
            cmd_params.ID = cmd.ID
            cmd_params.TimeoutSecondi = _timeoutSecondi
            ' CR and CMD link the queued params back to the caller's result and command objects,
            ' so whoever later takes the params from the pool or queue reaches both through it.
            cmd_params.CR = _cr
            cmd_params.CMD = cmd
            ' Insertion comes before the enqueue, so the ID is already registered in PoolComandi when the
            ' message becomes available on CodaComandi. Reversing the two would open a window where the
            ' message exists without its entry.
            Me.PoolComandi.InsertCommand(cmd.ID, cmd_params)
            ' The enqueue also happens inside the lock, so two concurrent senders reach
            ' CodaComandi in the same order in which their entries went into PoolComandi.
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteFilterChangeTo, cmd_params)
        End SyncLock
        ' True is returned after End SyncLock, so the lock is already free when the caller sees
        ' it. The refusal path returns False from inside the block, and SyncLock releases the lock
        ' on that exit too.
        Return (True)
    End Function
    ''' <summary>
    ''' The method name reads GetActualFilter, but the command type, params class and action value
    ''' all read FilterGetActual, so search for both forms when tracing it. The rules are the same
    ''' as for the filter change: refused unless IDLE, otherwise registered and queued under cmd.ID.
    ''' </summary>
    Public Function SEND_COMMAND_RemoteGetActualFilter(ByRef cmd As VoyagerEM.RemoteFilterGetActual, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        ' Takes the same LockComandi as every other sender here, so this command cannot slip
        ' between another sender's state check and its writes.
        SyncLock (Me.LockComandi)
            If StatoLogico <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = u.df(-164564963)
                Return False
            End If
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim cmd_params As New CMD_PARAMS_RemoteFilterGetActual
            cmd_params.JSON_String = cmd.GetJSONCommand()
            cmd_params.ID = cmd.ID
            cmd_params.TimeoutSecondi = _timeoutSecondi
            cmd_params.CR = _cr
            cmd_params.CMD = cmd
            ' The pool key and cmd_params.ID both come from cmd.ID, so a lookup in PoolComandi by
            ' that ID finds this params object.
            Me.PoolComandi.InsertCommand(cmd.ID, cmd_params)
            ' The action value names the same command as CMD_PARAMS_RemoteFilterGetActual; the
            ' consumer of CodaComandi pairs them.
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteFilterGetActual, cmd_params)
        End SyncLock
        Return (True)
    End Function
    ''' <summary>
    ''' Same rule as the filter change: refused unless StatoLogico is IDLE, otherwise registered in PoolComandi under
    ''' cmd.ID and queued on CodaComandi.
    ''' </summary>
    Public Function SEND_COMMAND_RemoteFocuserOffset(ByRef cmd As VoyagerEM.RemoteFocuserOffset, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock (Me.LockComandi)
            If StatoLogico <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = u.df(-164564963)
                Return False
            End If
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            ' Between these methods only the params class and the action value change. The five
            ' field assignments that follow are the same in each one.
            Dim cmd_params As New CMD_PARAMS_RemoteFocuserOffset
            cmd_params.JSON_String = cmd.GetJSONCommand()
            cmd_params.ID = cmd.ID
            ' The timeout is stored as given, with no range check. Zero or negative values reach
            ' the consumer unchanged, and how they are treated is decided there.
            cmd_params.TimeoutSecondi = _timeoutSecondi
            cmd_params.CR = _cr
            cmd_params.CMD = cmd
            Me.PoolComandi.InsertCommand(cmd.ID, cmd_params)
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteFocuserOffset, cmd_params)
        End SyncLock
        Return (True)
    End Function
    ''' <summary>
    ''' Queued on the same path as the others. The directory request is not inspected here: cmd is
    ''' only serialized and stored.
    ''' </summary>
    Public Function SEND_COMMAND_RemoteCreateDir(ByRef cmd As VoyagerEM.RemoteCreateDir, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock (Me.LockComandi)
            If StatoLogico <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = u.df(-164564963)
                Return False
            End If
            ' Esito is marked INOLTRATO before the params are built, in the same order as every
            ' other method in this file.
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim cmd_params As New CMD_PARAMS_RemoteCreateDir
            cmd_params.JSON_String = cmd.GetJSONCommand()
            cmd_params.ID = cmd.ID
            cmd_params.TimeoutSecondi = _timeoutSecondi
            cmd_params.CR = _cr
            cmd_params.CMD = cmd
            Me.PoolComandi.InsertCommand(cmd.ID, cmd_params)
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteCreateDir, cmd_params)
        End SyncLock
        Return (True)
    End Function
    ''' <summary>
    ''' Same pattern. A refusal leaves PoolComandi and CodaComandi untouched and returns False with NON_INOLTRATO in
    ''' _cr.
    ''' </summary>
    Public Function SEND_COMMAND_RemoteGetCCDTemperature(ByRef cmd As VoyagerEM.RemoteGetCCDTemperature, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock (Me.LockComandi)
            If StatoLogico <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = u.df(-164564963)
                Return False
            End If
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            ' A fresh params object is created on every call, so two accepted calls never share
            ' one, even with the same cmd.
            Dim cmd_params As New CMD_PARAMS_RemoteGetCCDTemperature
            cmd_params.JSON_String = cmd.GetJSONCommand()
            cmd_params.ID = cmd.ID
            cmd_params.TimeoutSecondi = _timeoutSecondi
            cmd_params.CR = _cr
            cmd_params.CMD = cmd
            Me.PoolComandi.InsertCommand(cmd.ID, cmd_params)
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteGetCCDTemperature, cmd_params)
        End SyncLock
        Return (True)
    End Function
    ''' <summary>
    ''' The external run request is not validated here. Whatever GetJSONCommand returns is what gets
    ''' stored and queued.
    ''' </summary>
    Public Function SEND_COMMAND_RemoteRunExternal(ByRef cmd As VoyagerEM.RemoteRunExternal, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock (Me.LockComandi)
            If StatoLogico <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = u.df(-164564963)
                Return False
            End If
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim cmd_params As New CMD_PARAMS_RemoteRunExternal
            cmd_params.JSON_String = cmd.GetJSONCommand()
            cmd_params.ID = cmd.ID
            cmd_params.TimeoutSecondi = _timeoutSecondi
            ' The result object stored here is the one the caller passed ByRef. The method never
            ' replaces it, so the caller's variable still refers to the same object afterwards.
            cmd_params.CR = _cr
            cmd_params.CMD = cmd
            Me.PoolComandi.InsertCommand(cmd.ID, cmd_params)
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRunExternal, cmd_params)
        End SyncLock
        Return (True)
    End Function
    ''' <summary>
    ''' Same IDLE rule and registration as the commands above. The script content travels only
    ''' inside JSON_String and CMD.
    ''' </summary>
    Public Function SEND_COMMAND_RemoteDragScriptSelfContained(ByRef cmd As VoyagerEM.RemoteDragScriptSelfContained, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock (Me.LockComandi)
            If StatoLogico <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = u.df(-164564963)
                Return False
            End If
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim cmd_params As New CMD_PARAMS_RemoteDragScriptSelfContained
            cmd_params.JSON_String = cmd.GetJSONCommand()
            cmd_params.ID = cmd.ID
            cmd_params.TimeoutSecondi = _timeoutSecondi
            cmd_params.CR = _cr
            cmd_params.CMD = cmd
            ' Registration precedes the enqueue here as everywhere else in this file, so the ID is
            ' in PoolComandi when the message appears.
            Me.PoolComandi.InsertCommand(cmd.ID, cmd_params)
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteDragScriptSelfContained, cmd_params)
        End SyncLock
        Return (True)
    End Function
    ''' <summary>
    ''' Same pattern: refused with NON_INOLTRATO unless IDLE, otherwise registered under cmd.ID and
    ''' queued with the FlatDeviceCMD action.
    ''' </summary>
    Public Function SEND_COMMAND_RemoteFlatDeviceCMD(ByRef cmd As VoyagerEM.RemoteFlatDeviceCMD, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock (Me.LockComandi)
            If StatoLogico <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = u.df(-164564963)
                Return False
            End If
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim cmd_params As New CMD_PARAMS_RemoteFlatDeviceCMD
            cmd_params.JSON_String = cmd.GetJSONCommand()
            cmd_params.ID = cmd.ID
            cmd_params.TimeoutSecondi = _timeoutSecondi
            cmd_params.CR = _cr
            cmd_params.CMD = cmd
            ' If cmd.ID is already in PoolComandi, the outcome is left to InsertCommand. This
            ' method neither checks for it nor reacts to it.
            Me.PoolComandi.InsertCommand(cmd.ID, cmd_params)
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteFlatDeviceCMD, cmd_params)
        End SyncLock
        Return (True)
    End Function
    ''' <summary>
    ''' Same pattern. Being a read-style request earns no exemption from the IDLE rule: it is
    ''' refused in any other state like the rest.
    ''' </summary>
    Public Function SEND_COMMAND_RemoteGetVoyagerProfiles(ByRef cmd As VoyagerEM.RemoteGetVoyagerProfiles, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock (Me.LockComandi)
            If StatoLogico <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = u.df(-164564963)
                Return False
            End If
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim cmd_params As New CMD_PARAMS_RemoteGetVoyagerProfiles
            cmd_params.JSON_String = cmd.GetJSONCommand()
            cmd_params.ID = cmd.ID
            cmd_params.TimeoutSecondi = _timeoutSecondi
            cmd_params.CR = _cr
            ' cmd is passed ByRef but never reassigned, so the caller's variable is unchanged when
            ' the method returns.
            cmd_params.CMD = cmd
            Me.PoolComandi.InsertCommand(cmd.ID, cmd_params)
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteGetVoyagerProfiles, cmd_params)
        End SyncLock
        Return (True)
    End Function
    ''' <summary>
    ''' The RoboTarget methods below all follow the same pattern. Each one's message action must
    ''' match its params class, or the consumer of CodaComandi will receive the wrong action for the data.
    ''' </summary>
    Public Function SEND_COMMAND_RemoteRoboTargetGetSet(ByRef cmd As VoyagerEM.RemoteRoboTargetGetSet, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock (Me.LockComandi)
            If StatoLogico <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = u.df(-164564963)
                Return False
            End If
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim cmd_params As New CMD_PARAMS_RemoteRoboTargetGetSet
            cmd_params.JSON_String = cmd.GetJSONCommand()
            cmd_params.ID = cmd.ID
            cmd_params.TimeoutSecondi = _timeoutSecondi
            cmd_params.CR = _cr
            cmd_params.CMD = cmd
            ' Registered under cmd.ID before the RoboTargetGetSet message is posted, so the
            ' consumer can find the entry as soon as it reads the message.
            Me.PoolComandi.InsertCommand(cmd.ID, cmd_params)
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetGetSet, cmd_params)
        End SyncLock
        Return (True)
    End Function
    ''' <summary>
    ''' Same pattern. This method differs from its neighbours only in the command type, the params
    ''' class and the action value.
    ''' </summary>
    Public Function SEND_COMMAND_RemoteRoboTargetGetBaseSequence(ByRef cmd As VoyagerEM.RemoteRoboTargetGetBaseSequence, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock (Me.LockComandi)
            If StatoLogico <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = u.df(-164564963)
                Return False
            End If
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim cmd_params As New CMD_PARAMS_RemoteRoboTargetGetBaseSequence
            cmd_params.JSON_String = cmd.GetJSONCommand()
            cmd_params.ID = cmd.ID
            cmd_params.TimeoutSecondi = _timeoutSecondi
            cmd_params.CR = _cr
            cmd_params.CMD = cmd
            ' The pool entry and the queued message are the same cmd_params instance, so the
            ' consumer and a lookup by ID work on one object.
            Me.PoolComandi.InsertCommand(cmd.ID, cmd_params)
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetGetBaseSequence, cmd_params)
        End SyncLock
        Return (True)
    End Function
    ''' <summary>
    ''' Same pattern. Refused unless IDLE; otherwise registered and queued under cmd.ID with the
    ''' RoboTargetGetTarget action.
    ''' </summary>
    Public Function SEND_COMMAND_RemoteRoboTargetGetTarget(ByRef cmd As VoyagerEM.RemoteRoboTargetGetTarget, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock (Me.LockComandi)
            If StatoLogico <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = u.df(-164564963)
                Return False
            End If
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim cmd_params As New CMD_PARAMS_RemoteRoboTargetGetTarget
            cmd_params.JSON_String = cmd.GetJSONCommand()
            cmd_params.ID = cmd.ID
            ' As in every method here, TimeoutSecondi is carried as data only; nothing in this
            ' method starts or measures a timeout.
            cmd_params.TimeoutSecondi = _timeoutSecondi
            cmd_params.CR = _cr
            cmd_params.CMD = cmd
            Me.PoolComandi.InsertCommand(cmd.ID, cmd_params)
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetGetTarget, cmd_params)
        End SyncLock
        Return (True)
    End Function
    ''' <summary>
    ''' Same pattern. Returns as soon as the message is queued, without waiting for any reply.
    ''' </summary>
    Public Function SEND_COMMAND_RemoteRoboTargetGetShot(ByRef cmd As VoyagerEM.RemoteRoboTargetGetShot, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock (Me.LockComandi)
            If StatoLogico <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = u.df(-164564963)
                Return False
            End If
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim cmd_params As New CMD_PARAMS_RemoteRoboTargetGetShot
            cmd_params.JSON_String = cmd.GetJSONCommand()
            cmd_params.ID = cmd.ID
            cmd_params.TimeoutSecondi = _timeoutSecondi
            cmd_params.CR = _cr
            cmd_params.CMD = cmd
            Me.PoolComandi.InsertCommand(cmd.ID, cmd_params)
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetGetShot, cmd_params)
        End SyncLock
        Return (True)
    End Function
    ''' <summary>
    ''' Same pattern for updating a base sequence. The update contents are carried only in
    ''' JSON_String and CMD and are not checked here.
    ''' </summary>
    Public Function SEND_COMMAND_RemoteRoboTargetUpdateBaseSequence(ByRef cmd As VoyagerEM.RemoteRoboTargetUpdateBaseSequence, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock (Me.LockComandi)
            If StatoLogico <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = u.df(-164564963)
                Return False
            End If
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            Dim cmd_params As New CMD_PARAMS_RemoteRoboTargetUpdateBaseSequence
            cmd_params.JSON_String = cmd.GetJSONCommand()
            cmd_params.ID = cmd.ID
            cmd_params.TimeoutSecondi = _timeoutSecondi
            ' The caller's _cr is the same object that now sits in the pool entry and the queued
            ' params, so anything written to it later reaches the caller.
            cmd_params.CR = _cr
            cmd_params.CMD = cmd
            Me.PoolComandi.InsertCommand(cmd.ID, cmd_params)
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetUpdateBaseSequence, cmd_params)
        End SyncLock
        Return (True)
    End Function
    ''' <summary>
    ''' Same pattern, refused unless StatoLogico is IDLE.
    ''' </summary>
    Public Function SEND_COMMAND_RemoteRoboTargetGetSequenceListByProfile(ByRef cmd As VoyagerEM.RemoteRoboTargetGetSequenceListByProfile, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock (Me.LockComandi)
            If StatoLogico <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = u.df(-164564963)
                Return False
            End If
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            ' Each RoboTarget method uses its own params class, even though all of them carry the
            ' same five fields.
            Dim cmd_params As New CMD_PARAMS_RemoteRoboTargetGetSequenceListByProfile
            cmd_params.JSON_String = cmd.GetJSONCommand()
            cmd_params.ID = cmd.ID
            cmd_params.TimeoutSecondi = _timeoutSecondi
            cmd_params.CR = _cr
            cmd_params.CMD = cmd
            Me.PoolComandi.InsertCommand(cmd.ID, cmd_params)
            ' The action value must stay paired with
            ' CMD_PARAMS_RemoteRoboTargetGetSequenceListByProfile for the consumer to read the
            ' params correctly.
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetGetSequenceListByProfile, cmd_params)
        End SyncLock
        Return (True)
    End Function
    ''' <summary>
    ''' Same pattern. Sending two commands with the same ID would insert the same key into PoolComandi twice;
    ''' how PoolComandi handles that is decided there, not here.
    ''' </summary>
    Public Function SEND_COMMAND_RemoteRoboTargetAddBaseSequence(ByRef cmd As VoyagerEM.RemoteRoboTargetAddBaseSequence, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock (Me.LockComandi)
            If StatoLogico <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = u.df(-164564963)
                Return False
            End If
            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO
            ' Same pattern as the other senders. Only the params class and action value identify
            ' this command as an add.
            Dim cmd_params As New CMD_PARAMS_RemoteRoboTargetAddBaseSequence
            cmd_params.JSON_String = cmd.GetJSONCommand()
            cmd_params.ID = cmd.ID
            cmd_params.TimeoutSecondi = _timeoutSecondi
            cmd_params.CR = _cr
            cmd_params.CMD = cmd
            ' The message is posted while LockComandi is still held, so no other sender can
            ' register or queue between this method's insert and its enqueue.
            Me.PoolComandi.InsertCommand(cmd.ID, cmd_params)
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetAddBaseSequence, cmd_params)
        End SyncLock
        Return (True)
    End Function

End Class
