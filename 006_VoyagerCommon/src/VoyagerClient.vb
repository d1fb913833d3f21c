' Lets callers queue protocol commands for a background worker thread and expose results through
' events and a shared last-error string. The constructor stores the loggers and the interval and
' timeout settings, then starts the thread running ThreadFunction. Each SEND_COMMAND_ method
' checks the logical client state and builds a parameter object holding the command's JSON, ID,
' timeout and the caller's CommandResult. It files that object in CMDPool under an ID and enqueues
' it in _CodaMessaggi with the matching action. A True return with Esito INOLTRATO means only that
' the command was queued.
Imports System.Net.Sockets
Imports VoyagerCommon.VoyagerEM
Imports VoyagerCommon.Utility
Imports VoyagerCommon.MathHelper
Imports VirtualMountDataClass
Partial Public Class VoyagerClient


#Region "EVENTI implementazione"

    Event VersionEvent(ByVal _Version As VoyagerEM.Version)
    Event ConnectionLostEvent()
    Event ServerShutDown()
    Event LogData(ByVal d As LogParams)

    Event ClientTerminate()

    Event ArrayElementData(ByVal apparati() As EM_DiscoveryApparatoMV2)

    Event Signal(ByVal toSend As String)

    Event NewFITReady()
    Event NewJPGReady()

    Event ControlData(ByVal e As EM_GetControlData)

    Event ShotRunning()

    Event LogEvent(ByVal s As String)


    Event EmergencyDistribuitedStatus(ByVal s As STATO_EMERGENZA_DISTRIBUITA)

#End Region


    ''' <summary>
    ''' Guards LastError, so GetLastError always reads it under this lock.
    ''' </summary>
    Dim myLockLastError As Object = New Object()
    Dim LastError As String

    Function GetLastError() As String
        SyncLock myLockLastError
            Return LastError
        End SyncLock
    End Function

#Region "THREAD APPLICATIVO"


    ''' <summary>
    ''' Pads the worker thread's managed ID to five digits, so thread 12 gives "[00012] ".
    ''' </summary>
    Private Function GetLogMsgPrefix() As String
        Return "[" & Me.thd.ManagedThreadId.ToString.PadLeft(5, "0"c) & "] "
    End Function

    ''' <summary>
    ''' Makes the state check and the queueing one step in SEND_COMMAND_Disconnessione and
    ''' SEND_COMMAND_GetArrayElementData, so two callers cannot both pass the IDLE check.
    ''' </summary>
    Dim myLockCommand As Object = New Object()


    ''' <summary>
    ''' Starts as DISCONNESSO, the only state in which SEND_COMMAND_Connessione accepts a request.
    ''' </summary>
    Dim _clientLogicalState As STATO_LOGICO_CLIENT = STATO_LOGICO_CLIENT.DISCONNESSO

    Dim ClientAlive As Boolean = True
    Dim thd As Threading.Thread
    Private KillRequested As Boolean = False

    Private bufferJSON As BufferLanJSON

    Private writer As NetworkStream   'writer for sending and receiving data

    Private Socket As TcpClient

    Private CMDPool As CommandPool

    Private _CodaMessaggi As New CodaMessaggiEX

    Private tPingPong As Date = Date.MinValue
    Private tDiscoverApparati As Date = Date.MinValue
    Private TOpDisplay As Date = Date.MinValue

    Private ErrorHandling As String


    Private _logger As Logger
    Private _loggerProtocollo As Logger

    Private _Version As VoyagerEM.Version

    Private _fileProtocolLevel As Integer = 0


    Private serverVersion As Integer = 0


    ''' <summary>
    ''' Assigns every field before thd.Start, so ThreadFunction starts with the loggers, callback,
    ''' intervals and timeout already set. A new instance starts its thread at once, with no
    ''' separate start call.
    ''' </summary>
    Public Sub New(ByRef _Log As Logger, ByRef _LogProtocollo As Logger, fileProtocolLevel As Integer, ByRef _CallBackVMD As VirtualMountDataClass.VMD_CloneData_Delegate, _VMDInterval As Integer, _InternalCMDTimeoutSeconds As Integer, _ARDInterval As Integer)

        'istanzia le strutture client instanziabili staticamente

        bufferJSON = New BufferLanJSON

        Socket = New TcpClient


        _logger = _Log
        _loggerProtocollo = _LogProtocollo

        CMDPool = New CommandPool

        cmdCallBackDelegate = _CallBackVMD
        MsVMDRequestInterval = _VMDInterval

        CmdInternalTimeout = _InternalCMDTimeoutSeconds

        msARDRequestInterval = _ARDInterval

        _fileProtocolLevel = fileProtocolLevel

        ClientAlive = True

        thd = New Threading.Thread(AddressOf ThreadFunction)


        thd.Start()

    End Sub

#End Region

#Region "POLLING"
    Private TimeLastNoVMDstart As Date = Date.MinValue

    Private lastTimeVMDST_EVENTRequest As Date = Date.MinValue


    Private ShotFittizioPoolingAttivo As Boolean = False

    Private cmdCallBackDelegate As VirtualMountDataClass.VMD_CloneData_Delegate = Nothing
    Private MsVMDRequestInterval As Integer
    Private CmdInternalTimeout As Integer
    Private msARDRequestInterval As Integer

#End Region

#Region "SEND COMMAND ASYNC"

#Region "Connessione"


    ''' <summary>
    ''' Accepts only when DISCONNESSO. It clears the connected flag and moves to CONNESSIONE before
    ''' queueing, so a second call in a row is refused with "Client Not Disconnected".
    ''' </summary>
    Function SEND_COMMAND_Connessione(ByVal _IP As String, _Porta As Integer, _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
        If _clientLogicalState <> STATO_LOGICO_CLIENT.DISCONNESSO Then
            _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
            _cr.Motivo = "Client Not Disconnected"
            Return False
        End If

        SetConnesso(False)
        SetClientState(STATO_LOGICO_CLIENT.CONNESSIONE)

        _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

        ' The Dummy command only supplies the JSON string and the CMD reference; the connection
        ' target travels in IP and Porta.
        Dim cmd As New Dummy
        Dim params As New CMD_PARAMS_Connessione
        params.IP = _IP
        params.Porta = _Porta

        params.JSON_String = cmd.GetJSONCommand()
        ' Connection requests use the fixed ID 0 for both the parameters and the CMDPool key, not
        ' a command's own ID.
        params.ID = 0
        params.TimeoutSecondi = _timeoutSecondi
        params.CR = _cr

        params.CMD = cmd

        CMDPool.InsertCommand(0, params)

        Me._CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.TENTATIVO_CONNESSIONE, params)


        Return True

    End Function

#End Region

#Region "Disconnessione"
    ''' <summary>
    ''' Accepted only from IDLE. The state becomes DISCONNESSIONE inside the lock, so a later call,
    ''' such as GetArrayElementData, is refused until the state changes again.
    ''' </summary>
    Function SEND_COMMAND_Disconnessione(ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean

        SyncLock myLockCommand
            If _clientLogicalState <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "ILLEGAL STATE"
                Return False
            End If

            SetClientState(STATO_LOGICO_CLIENT.DISCONNESSIONE)

            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

            Dim cmdd As New VoyagerEM.Disconnect
            Dim pd As New CMD_PARAMS_Disconnect
            pd.JSON_String = cmdd.GetJSONCommand()
            pd.ID = cmdd.ID
            pd.TimeoutSecondi = _timeoutSecondi
            pd.CR = _cr
            pd.CMD = cmdd
            ' The pool key and pd.ID are both cmdd.ID, so the entry is filed under the same ID as
            ' the command.
            CMDPool.InsertCommand(cmdd.ID, pd)
            Me._CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.REQUEST_DISCONNESSIONE, pd)
        End SyncLock
        Return True
    End Function

#End Region

#Region "GetArrayElementData"
    ''' <summary>
    ''' Like disconnection, it needs IDLE, but it leaves the state unchanged, so further requests
    ''' can be queued while it is pending.
    ''' </summary>
    Function SEND_COMMAND_GetArrayElementData(ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean

        SyncLock myLockCommand
            If _clientLogicalState <> STATO_LOGICO_CLIENT.IDLE Then
                _cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
                _cr.Motivo = "ILLEGAL STATE"
                Return False
            End If

            _cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

            Dim cmdd As New VoyagerEM.GetArrayElementData
            Dim pd As New CMD_PARAMS_GetArrayElementData
            pd.JSON_String = cmdd.GetJSONCommand()
            pd.ID = cmdd.ID
            pd.TimeoutSecondi = _timeoutSecondi
            pd.CR = _cr
            pd.CMD = cmdd
            CMDPool.InsertCommand(cmdd.ID, pd)
            Me._CodaMessaggi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.GET_ARRAY_ELEMENT_DATA, pd)
        End SyncLock
        Return True
    End Function

#End Region

#End Region

End Class
