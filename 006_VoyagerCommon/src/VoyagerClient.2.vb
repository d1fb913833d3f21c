Option Explicit On
Option Infer Off

Imports StarManager
Imports VoyagerCommon.VoyagerEM

Partial Public Class VoyagerClient
    ''' <summary>
    ''' Lock for every SEND_COMMAND_ method. The Idle check, the pool insert and the queue insert
    ''' for one command all run under it as a single step, so two callers cannot interleave. It must
    ''' be assigned before any call, because SyncLock on Nothing throws.
    ''' </summary>
    Private LockComandi As Object
    ''' <summary>
    ''' Only the Idle value lets a command through. Any other state makes every method here return
    ''' False without touching PoolComandi or CodaComandi.
    ''' </summary>
    Private StatoLogico As STATO_LOGICO_CLIENT

    '########### GESTIONE COMANDI IN CODA
    Private CodaComandi As CodaMessaggiEX

    '##################### POOL COMANDI
    Private PoolComandi As CommandPool

#Region "Queue Command"

    ''' <summary>
    ''' inizia l'autenticazione mediante array
    ''' </summary>
    Public Function SEND_COMMAND_AutenticateArrayElement(ByVal _MAC As String, _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        ' The whole body runs under LockComandi, including building the JSON text, so a slow GetJSONCommand
        ' holds up every other SEND_COMMAND_ caller.
        SyncLock LockComandi
            ' On rejection nothing is added to the pool or the queue. _cr gets Non_inoltrato with
            ' the busy reason, and the caller gets False.
            If StatoLogico <> STATO_LOGICO_CLIENT.Idle Then
                _cr.Esito = CommandResult.ESITO_ENUM.Non_inoltrato
                _cr.Motivo = VN_COMMAND_ERRORCLIENTBUSY
                Return False
            End If

            ' Esito is written before the pool and queue steps. The method returns True only after
            ' both of those calls have returned.
            _cr.Esito = CommandResult.ESITO_ENUM.Inoltrato

            ' Unlike the methods that receive a ready cmd, this one builds the command from _MAC,
            ' so its ID is created here.
            Dim cmd As VoyagerEM.AuthenticateArrayElement = New VoyagerEM.AuthenticateArrayElement(_MAC)
            Dim arg As New CMD_PARAMS_AuthenticateArrayElement
            ' The text in JSON_String is fixed at this point. Later changes to the command object
            ' do not alter the string already stored in arg.
            arg.JSON_String = cmd.GetJSONCommand
            ' The same cmd.ID is used for arg.ID and as the key of the pool entry, so the two
            ' always agree.
            arg.ID = cmd.ID
            ' The timeout is stored as given. Zero or negative values are not checked here.
            arg.TimeoutSecondi = _timeoutSecondi
            ' arg.CR keeps the caller's result holder together with the command and its
            ' parameters.
            arg.CR = _cr
            ' The command goes into pool PoolComandi first and queue CodaComandi second. Whatever takes it from CodaComandi
            ' can then find it in PoolComandi under cmd.ID. Swapping the two could expose a queued command
            ' whose ID is not yet in the pool to a consumer that does not take LockComandi.
            arg.CMD = cmd

            'inserisce nel pool il comando
            PoolComandi.InsertCommand(cmd.ID, arg)

            'inserisce nella coda il comando 
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.dv, arg)

            ' True means the command was registered and queued, not that the server received or
            ' answered it.
            Return True
        End SyncLock
    End Function

    ''' <summary>
    ''' invia il comando di impostazione della modalità di emergenza
    ''' </summary>
    Public Function SEND_COMMAND_RemoteSetEmergencyDistMode(ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockComandi
            If StatoLogico <> STATO_LOGICO_CLIENT.Idle Then
                _cr.Esito = CommandResult.ESITO_ENUM.Non_inoltrato
                _cr.Motivo = VN_COMMAND_ERRORCLIENTBUSY
                Return False
            End If

            _cr.Esito = CommandResult.ESITO_ENUM.Inoltrato

            ' This command is built with no arguments, so its own ID is the only value that ties
            ' it to the pool entry.
            Dim cmd As VoyagerEM.RemoteSetEmergencyDistMode = New VoyagerEM.RemoteSetEmergencyDistMode()
            Dim arg As New CMD_PARAMS_RemoteSetEmergencyDistMode
            arg.JSON_String = cmd.GetJSONCommand
            arg.ID = cmd.ID
            arg.TimeoutSecondi = _timeoutSecondi
            arg.CR = _cr
            arg.CMD = cmd

            'inserisce nel pool il comando
            PoolComandi.InsertCommand(cmd.ID, arg)

            'inserisce nella coda il comando 
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.ec, arg)

            Return True
        End SyncLock
    End Function

    ''' <summary>
    ''' invia i dati base per l'autenticazione utente
    ''' </summary>
    Public Function SEND_COMMAND_AutenticateUserBase(ByVal _BaseData As String, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockComandi
            If StatoLogico <> STATO_LOGICO_CLIENT.Idle Then
                _cr.Esito = CommandResult.ESITO_ENUM.Non_inoltrato
                _cr.Motivo = VN_COMMAND_ERRORCLIENTBUSY
                Return False
            End If

            _cr.Esito = CommandResult.ESITO_ENUM.Inoltrato

            ' This command is built from _BaseData here, the same way the array authentication
            ' command is built from _MAC.
            Dim cmd As New VoyagerEM.AuthenticateUserBase(_BaseData)
            Dim arg As New CMD_PARAMS_AuthenticateBase

            arg.JSON_String = cmd.GetJSONCommand
            arg.ID = cmd.ID
            arg.TimeoutSecondi = _timeoutSecondi
            arg.CR = _cr
            arg.CMD = cmd

            'inserisce nel pool il comando
            PoolComandi.InsertCommand(cmd.ID, arg)

            'inserisce nella coda il comando 
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.au, arg)

            Return True
        End SyncLock
    End Function


    ''' <summary>
    ''' invia un comando al server. se la connessione è attiva invia il comando e attende
    ''' </summary>
    ''' <param name="cmd">comando da inviare</param>
    ''' <param name="_timeoutSecondi">tempo di attesa prima del timeout del comando</param>
    Public Function SEND_COMMAND_RemoteCameraShot(ByRef cmd As RemoteCameraShot, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        ' cmd is passed ByRef but this method never assigns it. The caller's variable keeps
        ' pointing to what it passed in.
        SyncLock LockComandi

            ' The busy check is identical in every method below. A change to the rule must be
            ' repeated in each of them.
            If StatoLogico <> STATO_LOGICO_CLIENT.Idle Then
                _cr.Esito = CommandResult.ESITO_ENUM.Non_inoltrato
                _cr.Motivo = VN_COMMAND_ERRORCLIENTBUSY
                Return False
            End If

            _cr.Esito = CommandResult.ESITO_ENUM.Inoltrato

            ' From here on, each method follows the same pattern. Only the CMD_PARAMS_ type and
            ' the AZIONE_MESSAGGIO_ENUM member differ, and nothing in this file checks that the
            ' two match.
            Dim arg As New CMD_PARAMS_RemoteCameraShot
            ' cmd is not checked before use. A fault while building the JSON text leaves the pool
            ' and queue untouched, but _cr already reads Inoltrato.
            arg.JSON_String = cmd.GetJSONCommand
            arg.ID = cmd.ID
            arg.TimeoutSecondi = _timeoutSecondi
            arg.CR = _cr
            ' arg.CMD keeps the command object itself next to its JSON text, so both travel
            ' through the pool and the queue.
            arg.CMD = cmd

            'inserisce nel pool il comando
            PoolComandi.InsertCommand(cmd.ID, arg)

            'inserisce nella coda il comando 
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.LS, arg)

            Return True
        End SyncLock
    End Function
    ''' <summary>
    ''' invia un comando al server. se la connessione è attiva invia il comando e attende
    ''' </summary>
    ''' <param name="cmd">comando da inviare</param>
    ''' <param name="_timeoutSecondi">tempo di attesa prima del timeout del comando</param>
    Public Function SEND_COMMAND_RemoteActionAbort(ByRef cmd As RemoteActionAbort, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockComandi

            If StatoLogico <> STATO_LOGICO_CLIENT.Idle Then
                _cr.Esito = CommandResult.ESITO_ENUM.Non_inoltrato
                _cr.Motivo = VN_COMMAND_ERRORCLIENTBUSY
                Return False
            End If

            _cr.Esito = CommandResult.ESITO_ENUM.Inoltrato

            Dim arg As New CMD_PARAMS_RemoteActionAbort
            arg.JSON_String = cmd.GetJSONCommand
            arg.ID = cmd.ID
            arg.TimeoutSecondi = _timeoutSecondi
            arg.CR = _cr
            arg.CMD = cmd

            'inserisce nel pool il comando
            PoolComandi.InsertCommand(cmd.ID, arg)

            'inserisce nella coda il comando 
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.LX, arg)

            Return True
        End SyncLock
    End Function

    ''' <summary>
    ''' invia un comando al server. se la connessione è attiva invia il comando e attende
    ''' </summary>
    ''' <param name="cmd">comando da inviare</param>
    ''' <param name="_timeoutSecondi">tempo di attesa prima del timeout del comando</param>
    Public Function SEND_COMMAND_RemoteSetupConnect(ByRef cmd As RemoteSetupConnect, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        ' Connect and disconnect pass the same Idle gate as every other command, so neither can be
        ' queued while the client is in another state.
        SyncLock LockComandi

            If StatoLogico <> STATO_LOGICO_CLIENT.Idle Then
                _cr.Esito = CommandResult.ESITO_ENUM.Non_inoltrato
                _cr.Motivo = VN_COMMAND_ERRORCLIENTBUSY
                Return False
            End If

            _cr.Esito = CommandResult.ESITO_ENUM.Inoltrato

            Dim arg As New CMD_PARAMS_RemoteSetupConnect
            arg.JSON_String = cmd.GetJSONCommand
            arg.ID = cmd.ID
            arg.TimeoutSecondi = _timeoutSecondi
            arg.CR = _cr
            arg.CMD = cmd

            'inserisce nel pool il comando
            PoolComandi.InsertCommand(cmd.ID, arg)

            'inserisce nella coda il comando 
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SC, arg)

            Return True
        End SyncLock
    End Function

    ''' <summary>
    ''' invia un comando al server. se la connessione è attiva invia il comando e attende
    ''' </summary>
    ''' <param name="cmd">comando da inviare</param>
    ''' <param name="_timeoutSecondi">tempo di attesa prima del timeout del comando</param>
    Public Function SEND_COMMAND_RemoteSetupDisconnect(ByRef cmd As RemoteSetupDisconnect, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockComandi

            If StatoLogico <> STATO_LOGICO_CLIENT.Idle Then
                _cr.Esito = CommandResult.ESITO_ENUM.Non_inoltrato
                _cr.Motivo = VN_COMMAND_ERRORCLIENTBUSY
                Return False
            End If

            _cr.Esito = CommandResult.ESITO_ENUM.Inoltrato

            Dim arg As New CMD_PARAMS_RemoteSetupDisconnect
            arg.JSON_String = cmd.GetJSONCommand
            arg.ID = cmd.ID
            arg.TimeoutSecondi = _timeoutSecondi
            arg.CR = _cr
            arg.CMD = cmd

            'inserisce nel pool il comando
            PoolComandi.InsertCommand(cmd.ID, arg)

            'inserisce nella coda il comando 
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SD, arg)

            Return True
        End SyncLock
    End Function

    ''' <summary>
    ''' invia un comando al server. se la connessione è attiva invia il comando e attende
    ''' </summary>
    ''' <param name="cmd">comando da inviare</param>
    ''' <param name="_timeoutSecondi">tempo di attesa prima del timeout del comando</param>
    Public Function SEND_COMMAND_RemoteRotatorMoveTo(ByRef cmd As RemoteRotatorMoveTo, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        ' Rotator move and sync use separate message kinds, RI and RS, though their parameter
        ' handling is identical.
        SyncLock LockComandi

            If StatoLogico <> STATO_LOGICO_CLIENT.Idle Then
                _cr.Esito = CommandResult.ESITO_ENUM.Non_inoltrato
                _cr.Motivo = VN_COMMAND_ERRORCLIENTBUSY
                Return False
            End If

            _cr.Esito = CommandResult.ESITO_ENUM.Inoltrato

            Dim arg As New CMD_PARAMS_RemoteRotatorMoveTo
            arg.JSON_String = cmd.GetJSONCommand
            arg.ID = cmd.ID
            arg.TimeoutSecondi = _timeoutSecondi
            arg.CR = _cr
            arg.CMD = cmd

            'inserisce nel pool il comando
            PoolComandi.InsertCommand(cmd.ID, arg)

            'inserisce nella coda il comando 
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.RI, arg)

            Return True
        End SyncLock
    End Function

    ''' <summary>
    ''' invia un comando al server. se la connessione è attiva invia il comando e attende
    ''' </summary>
    ''' <param name="cmd">comando da inviare</param>
    ''' <param name="_timeoutSecondi">tempo di attesa prima del timeout del comando</param>
    Public Function SEND_COMMAND_RemoteRotatorSync(ByRef cmd As RemoteRotatorSync, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockComandi

            If StatoLogico <> STATO_LOGICO_CLIENT.Idle Then
                _cr.Esito = CommandResult.ESITO_ENUM.Non_inoltrato
                _cr.Motivo = VN_COMMAND_ERRORCLIENTBUSY
                Return False
            End If

            _cr.Esito = CommandResult.ESITO_ENUM.Inoltrato

            Dim arg As New CMD_PARAMS_RemoteRotatorSync
            arg.JSON_String = cmd.GetJSONCommand
            arg.ID = cmd.ID
            arg.TimeoutSecondi = _timeoutSecondi
            arg.CR = _cr
            arg.CMD = cmd

            'inserisce nel pool il comando
            PoolComandi.InsertCommand(cmd.ID, arg)

            'inserisce nella coda il comando 
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.RS, arg)

            Return True
        End SyncLock
    End Function


    ''' <summary>
    ''' invia un comando al server. se la connessione è attiva invia il comando e attende
    ''' </summary>
    ''' <param name="cmd">comando da inviare</param>
    ''' <param name="_timeoutSecondi">tempo di attesa prima del timeout del comando</param>
    Public Function SEND_COMMAND_RemoteFocuserMoveTo(ByRef cmd As RemoteFocuserMoveTo, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockComandi

            If StatoLogico <> STATO_LOGICO_CLIENT.Idle Then
                _cr.Esito = CommandResult.ESITO_ENUM.Non_inoltrato
                _cr.Motivo = VN_COMMAND_ERRORCLIENTBUSY
                Return False
            End If

            _cr.Esito = CommandResult.ESITO_ENUM.Inoltrato

            Dim arg As New CMD_PARAMS_RemoteFocuserMoveTo
            arg.JSON_String = cmd.GetJSONCommand
            arg.ID = cmd.ID
            arg.TimeoutSecondi = _timeoutSecondi
            arg.CR = _cr
            arg.CMD = cmd

            'inserisce nel pool il comando
            PoolComandi.InsertCommand(cmd.ID, arg)

            'inserisce nella coda il comando 
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.FO, arg)

            Return True
        End SyncLock
    End Function

    ''' <summary>
    ''' invia un comando al server. se la connessione è attiva invia il comando e attende
    ''' </summary>
    ''' <param name="cmd">comando da inviare</param>
    ''' <param name="_timeoutSecondi">tempo di attesa prima del timeout del comando</param>
    Public Function SEND_COMMAND_RemoteCooling(ByRef cmd As RemoteCooling, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        ' The cooling command uses message kind il. Because of the order above, the pool entry for
        ' its ID already exists by the time it is queued.
        SyncLock LockComandi

            If StatoLogico <> STATO_LOGICO_CLIENT.Idle Then
                _cr.Esito = CommandResult.ESITO_ENUM.Non_inoltrato
                _cr.Motivo = VN_COMMAND_ERRORCLIENTBUSY
                Return False
            End If

            _cr.Esito = CommandResult.ESITO_ENUM.Inoltrato

            Dim arg As New CMD_PARAMS_RemoteCooling
            arg.JSON_String = cmd.GetJSONCommand
            arg.ID = cmd.ID
            arg.TimeoutSecondi = _timeoutSecondi
            arg.CR = _cr
            arg.CMD = cmd

            'inserisce nel pool il comando
            PoolComandi.InsertCommand(cmd.ID, arg)

            'inserisce nella coda il comando 
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.il, arg)

            Return True
        End SyncLock
    End Function
    ''' <summary>
    ''' invia un comando al server. se la connessione è attiva invia il comando e attende
    ''' </summary>
    ''' <param name="cmd">comando da inviare</param>
    ''' <param name="_timeoutSecondi">tempo di attesa prima del timeout del comando</param>
    Public Function SEND_COMMAND_RemoteFocus(ByRef cmd As RemoteFocus, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockComandi

            If StatoLogico <> STATO_LOGICO_CLIENT.Idle Then
                _cr.Esito = CommandResult.ESITO_ENUM.Non_inoltrato
                _cr.Motivo = VN_COMMAND_ERRORCLIENTBUSY
                Return False
            End If

            _cr.Esito = CommandResult.ESITO_ENUM.Inoltrato

            Dim arg As New CMD_PARAMS_RemoteFocus
            arg.JSON_String = cmd.GetJSONCommand
            arg.ID = cmd.ID
            arg.TimeoutSecondi = _timeoutSecondi
            arg.CR = _cr
            arg.CMD = cmd

            'inserisce nel pool il comando
            PoolComandi.InsertCommand(cmd.ID, arg)

            'inserisce nella coda il comando 
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.LZ, arg)

            Return True
        End SyncLock
    End Function
    ''' <summary>
    ''' invia un comando al server. se la connessione è attiva invia il comando e attende
    ''' </summary>
    ''' <param name="cmd">comando da inviare</param>
    ''' <param name="_timeoutSecondi">tempo di attesa prima del timeout del comando</param>
    Public Function SEND_COMMAND_RemoteFlat(ByRef cmd As RemoteFlat, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockComandi

            If StatoLogico <> STATO_LOGICO_CLIENT.Idle Then
                _cr.Esito = CommandResult.ESITO_ENUM.Non_inoltrato
                _cr.Motivo = VN_COMMAND_ERRORCLIENTBUSY
                Return False
            End If

            _cr.Esito = CommandResult.ESITO_ENUM.Inoltrato

            Dim arg As New CMD_PARAMS_RemoteFlat
            arg.JSON_String = cmd.GetJSONCommand
            arg.ID = cmd.ID
            arg.TimeoutSecondi = _timeoutSecondi
            arg.CR = _cr
            arg.CMD = cmd

            'inserisce nel pool il comando
            PoolComandi.InsertCommand(cmd.ID, arg)

            'inserisce nella coda il comando 
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.FL, arg)

            Return True
        End SyncLock
    End Function

    ''' <summary>
    ''' invia un comando al server. se la connessione è attiva invia il comando e attende
    ''' </summary>
    ''' <param name="cmd">comando da inviare</param>
    ''' <param name="_timeoutSecondi">tempo di attesa prima del timeout del comando</param>
    Public Function SEND_COMMAND_RemoteGetFilterConfiguration(ByRef cmd As RemoteGetFilterConfiguration, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        ' The three configuration queries below differ only in their parameter type and in the
        ' message kinds FC, FW and FR. A query is also rejected when the client is not Idle.
        SyncLock LockComandi

            If StatoLogico <> STATO_LOGICO_CLIENT.Idle Then
                _cr.Esito = CommandResult.ESITO_ENUM.Non_inoltrato
                _cr.Motivo = VN_COMMAND_ERRORCLIENTBUSY
                Return False
            End If

            _cr.Esito = CommandResult.ESITO_ENUM.Inoltrato

            Dim arg As New CMD_PARAMS_RemoteGetFilterConfiguration
            arg.JSON_String = cmd.GetJSONCommand
            arg.ID = cmd.ID
            arg.TimeoutSecondi = _timeoutSecondi
            arg.CR = _cr
            arg.CMD = cmd

            'inserisce nel pool il comando
            PoolComandi.InsertCommand(cmd.ID, arg)

            'inserisce nella coda il comando 
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.FC, arg)

            Return True
        End SyncLock
    End Function

    ''' <summary>
    ''' invia un comando al server. se la connessione è attiva invia il comando e attende
    ''' </summary>
    ''' <param name="cmd">comando da inviare</param>
    ''' <param name="_timeoutSecondi">tempo di attesa prima del timeout del comando</param>
    Public Function SEND_COMMAND_RemoteGetSpeedConfiguration(ByRef cmd As RemoteGetSpeedConfiguration, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockComandi

            If StatoLogico <> STATO_LOGICO_CLIENT.Idle Then
                _cr.Esito = CommandResult.ESITO_ENUM.Non_inoltrato
                _cr.Motivo = VN_COMMAND_ERRORCLIENTBUSY
                Return False
            End If

            _cr.Esito = CommandResult.ESITO_ENUM.Inoltrato

            Dim arg As New CMD_PARAMS_RemoteGetSpeedConfiguration
            arg.JSON_String = cmd.GetJSONCommand
            arg.ID = cmd.ID
            arg.TimeoutSecondi = _timeoutSecondi
            arg.CR = _cr
            arg.CMD = cmd

            'inserisce nel pool il comando
            PoolComandi.InsertCommand(cmd.ID, arg)

            'inserisce nella coda il comando 
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.FW, arg)

            Return True
        End SyncLock
    End Function

    ''' <summary>
    ''' invia un comando al server. se la connessione è attiva invia il comando e attende
    ''' </summary>
    ''' <param name="cmd">comando da inviare</param>
    ''' <param name="_timeoutSecondi">tempo di attesa prima del timeout del comando</param>
    Public Function SEND_COMMAND_RemoteGetReadoutConfiguration(ByRef cmd As RemoteGetReadoutConfiguration, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        SyncLock LockComandi

            If StatoLogico <> STATO_LOGICO_CLIENT.Idle Then
                _cr.Esito = CommandResult.ESITO_ENUM.Non_inoltrato
                _cr.Motivo = VN_COMMAND_ERRORCLIENTBUSY
                Return False
            End If

            _cr.Esito = CommandResult.ESITO_ENUM.Inoltrato

            Dim arg As New CMD_PARAMS_RemoteGetReadoutConfiguration
            arg.JSON_String = cmd.GetJSONCommand
            arg.ID = cmd.ID
            arg.TimeoutSecondi = _timeoutSecondi
            arg.CR = _cr
            arg.CMD = cmd

            'inserisce nel pool il comando
            PoolComandi.InsertCommand(cmd.ID, arg)

            'inserisce nella coda il comando 
            CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.FR, arg)

            Return True
        End SyncLock
    End Function

#End Region


End Class
