' Sets up a client object that mirrors a remote device's inputs and outputs. The constructor
' creates a JSON buffer and an unconnected TcpClient, and stores the debug flags and logger. It
' then fills six Hashtables of I/O objects, keyed from 1 upward, each labelled from the shared
' DuplexDictionary.StDict. Last, it starts the ThreadManagement thread, so the client is already
' running by the time New returns. Events declared here are how results reach the parent, and the
' public tables expose the mirrored resources directly.
Imports System.Threading

Imports System.Net.Sockets
Imports System.Net.Mail
Imports VoyagerCommon.VikingEM
Imports VoyagerCommon.Utility

Partial Public Class VikingClient

#Region "DICHIARAZIONE DEGLI EVENTI"
    ' ----------------------------------------------------------------------------------
    ' EVENTI GESTITI VERSO IL PARENT
    ' ----------------------------------------------------------------------------------
    Public Event ConnectionLostEvent As ConnectionLostEventEventHandler
    ''' <summary>
    ''' Version and application-state notifications; their argument types come from the handler
    ''' delegates.
    ''' </summary>
    Public Event VersionEvent As VersionEventEventHandler
    Public Event AppStateEvent As AppStateEventEventHandler
    ''' <summary>
    ''' One event per resource family, matching the six Hashtables filled in the constructor.
    ''' </summary>
    Public Event OutState As OutStateEventHandler
    Public Event InDigState As InDigStateEventHandler
    Public Event InAnaState As InAnaStateEventHandler
    Public Event PWMState As PWMStateEventHandler
    Public Event DACState As DACStateEventHandler

    ''' <summary>
    ''' Polling and disconnect notifications are kept separate from ConnectionLostEvent, so a parent
    ''' must subscribe to each one it cares about.
    ''' </summary>
    Public Event PollingEvent As PollingEventEventHandler
    Public Event Disconnect As DisconnectEventHandler
    'Applicativo
    Public Event ServerShutDown As ServerShutDownEventHandler
    ''' <summary>
    ''' LogData lets the parent receive log text, alongside the Logger passed to the constructor.
    ''' </summary>
    Public Event LogData As LogDataEventHandler

    Public Event ClientTerminate As ClientTerminateEventHandler
    ' ----------------------------------------------------------------------------------


#End Region


#Region "CAMPI PRIVATI"

    ''' <summary>
    ''' Two plain object instances created once per client, holding no data of their own.
    ''' </summary>
    Private TokenCS As New Object
    Private TokenStato As New Object


    ''' <summary>
    ''' The client starts logically DISCONNESSO and operationally IDLE, whatever happens in the
    ''' constructor.
    ''' </summary>
    Private mStatoLogico As STATO_LOGICO_CLIENT = STATO_LOGICO_CLIENT.DISCONNESSO
    Private mStatoOperativo As STATO_OPERATIVO_CLIENT = STATO_OPERATIVO_CLIENT.IDLE

    Private mAnomaliaErrore As String
    ''' <summary>
    ''' Starts True and is set True again in the constructor just before the worker thread starts.
    ''' </summary>
    Private m_InEsecuzione As Boolean = True
    Private mThreadMan As Thread
    Private m_bConnected As Boolean = False
    'STRUTTURE DI AUSILIO

    Private currmess As MessaggioEX
    ''' <summary>
    ''' Created in the constructor, so it is never Nothing once New has returned.
    ''' </summary>
    Private MyBufferLAN As BufferLanJSON
    ' Socket
    Private mStreamDiRete As NetworkStream
    ''' <summary>
    ''' Created unconnected in the constructor, so mStreamDiRete stays Nothing until a connection is
    ''' made elsewhere.
    ''' </summary>
    Private mSocket As TcpClient
    'Versione della applicazione server
    Private mVersion As VikingEM.Version
    'Stato della applicazion
    Private mAppState As AppState.STATO_ENUM = AppState.STATO_ENUM.UNLINKED
    ' Coda di messaggi EX
    Private mCodaRisposte As New CodaMessaggiEX
    ''' <summary>
    ''' DateTime.MinValue means no ping, poll or received data has been recorded yet; elapsed time
    ''' measured from it is very large.
    ''' </summary>
    Private mLastPing As DateTime = DateTime.MinValue
    Private mLastPollingTime As DateTime = DateTime.MinValue
    Private mLastDataReceivedFromClient As DateTime = DateTime.MinValue
    ''' <summary>
    ''' Holds a readable server name, left Nothing here.
    ''' </summary>
    Private mServerFriendly As String
    Private mIsDebug As Boolean = False
    Private mIsDebugPoll As Boolean = False
    Private mLog As Logger
    ''' <summary>
    ''' Starts at zero for each new client instance.
    ''' </summary>
    Private mContatore As Integer = 0

#End Region

#Region "IL MIO STATO"

    ''' <summary>
    ''' Public and writable, separate from the private m_bConnected flag, so the two can differ.
    ''' </summary>
    Public IsLowLevelConnected As Boolean = False


#End Region

#Region "LISTE A SERVIZIO DELLE SPECIALIZZAZIONI"

    'LISTA DI INGRESSI DIGITALI
    Public IN_Digitali As New Hashtable
    'LISTA DI INGRESSI ANALOGICI 
    Public IN_Analogici As New Hashtable
    'LISTA DI TUTTE LE USCITE
    Public OUT_Rele As New Hashtable
    'LISTA DI PWM-TARATURE 
    Public PWM As New Hashtable
    'LISTA DI ALTRE USCITE
    Public AUTOMA As New Hashtable
    'LISTA DI USCITE DAC
    Public DAC As New Hashtable

#End Region

    ''' <summary>
    ''' The logger is taken ByRef, but only the reference is stored. Reassigning mLog later does not
    ''' change the caller's variable.
    ''' </summary>
    Public Sub New(ByVal IsDebug As Boolean, ByVal IsDebugPoll As Boolean, ByRef _Log As Logger)
        MyBase.New()

        ' Buffer and socket are created before the thread starts, so the thread never finds them
        ' as Nothing.
        MyBufferLAN = New BufferLanJSON
        mSocket = New TcpClient

        ' mIsDebug and mIsDebugPoll are fixed per instance, because they are set only here.
        mIsDebug = IsDebug
        mIsDebugPoll = IsDebugPoll

        mLog = _Log

        ' Inizializzo liste delle risorse
        IN_Digitali.Add(1, New IngressoDigitale(1, DuplexDictionary.StDict.Item(1), IngressoDigitale.STATO.UNDEF, 0))
        ' Sixteen digital inputs, keys 1 to 16, take StDict labels 1 to 16 and start in UNDEF with
        ' a value of 0.
        IN_Digitali.Add(2, New IngressoDigitale(2, DuplexDictionary.StDict.Item(2), IngressoDigitale.STATO.UNDEF, 0))
        IN_Digitali.Add(3, New IngressoDigitale(3, DuplexDictionary.StDict.Item(3), IngressoDigitale.STATO.UNDEF, 0))
        IN_Digitali.Add(4, New IngressoDigitale(4, DuplexDictionary.StDict.Item(4), IngressoDigitale.STATO.UNDEF, 0))
        IN_Digitali.Add(5, New IngressoDigitale(5, DuplexDictionary.StDict.Item(5), IngressoDigitale.STATO.UNDEF, 0))
        IN_Digitali.Add(6, New IngressoDigitale(6, DuplexDictionary.StDict.Item(6), IngressoDigitale.STATO.UNDEF, 0))
        IN_Digitali.Add(7, New IngressoDigitale(7, DuplexDictionary.StDict.Item(7), IngressoDigitale.STATO.UNDEF, 0))
        IN_Digitali.Add(8, New IngressoDigitale(8, DuplexDictionary.StDict.Item(8), IngressoDigitale.STATO.UNDEF, 0))
        IN_Digitali.Add(9, New IngressoDigitale(9, DuplexDictionary.StDict.Item(9), IngressoDigitale.STATO.UNDEF, 0))
        IN_Digitali.Add(10, New IngressoDigitale(10, DuplexDictionary.StDict.Item(10), IngressoDigitale.STATO.UNDEF, 0))
        IN_Digitali.Add(11, New IngressoDigitale(11, DuplexDictionary.StDict.Item(11), IngressoDigitale.STATO.UNDEF, 0))
        IN_Digitali.Add(12, New IngressoDigitale(12, DuplexDictionary.StDict.Item(12), IngressoDigitale.STATO.UNDEF, 0))
        IN_Digitali.Add(13, New IngressoDigitale(13, DuplexDictionary.StDict.Item(13), IngressoDigitale.STATO.UNDEF, 0))
        IN_Digitali.Add(14, New IngressoDigitale(14, DuplexDictionary.StDict.Item(14), IngressoDigitale.STATO.UNDEF, 0))
        IN_Digitali.Add(15, New IngressoDigitale(15, DuplexDictionary.StDict.Item(15), IngressoDigitale.STATO.UNDEF, 0))
        IN_Digitali.Add(16, New IngressoDigitale(16, DuplexDictionary.StDict.Item(16), IngressoDigitale.STATO.UNDEF, 0))

        ' Twelve analog inputs, keys 1 to 12, take StDict labels 17 to 28. So key k uses label k +
        ' 16, for example key 3 uses label 19. Each starts at -1.
        IN_Analogici.Add(1, New IngressoAnalogico(1, DuplexDictionary.StDict.Item(17), -1))
        IN_Analogici.Add(2, New IngressoAnalogico(2, DuplexDictionary.StDict.Item(18), -1))
        IN_Analogici.Add(3, New IngressoAnalogico(3, DuplexDictionary.StDict.Item(19), -1))
        IN_Analogici.Add(4, New IngressoAnalogico(4, DuplexDictionary.StDict.Item(20), -1))
        IN_Analogici.Add(5, New IngressoAnalogico(5, DuplexDictionary.StDict.Item(21), -1))
        IN_Analogici.Add(6, New IngressoAnalogico(6, DuplexDictionary.StDict.Item(22), -1))
        IN_Analogici.Add(7, New IngressoAnalogico(7, DuplexDictionary.StDict.Item(23), -1))
        IN_Analogici.Add(8, New IngressoAnalogico(8, DuplexDictionary.StDict.Item(24), -1))
        IN_Analogici.Add(9, New IngressoAnalogico(9, DuplexDictionary.StDict.Item(25), -1))
        IN_Analogici.Add(10, New IngressoAnalogico(10, DuplexDictionary.StDict.Item(26), -1))
        IN_Analogici.Add(11, New IngressoAnalogico(11, DuplexDictionary.StDict.Item(27), -1))
        IN_Analogici.Add(12, New IngressoAnalogico(12, DuplexDictionary.StDict.Item(28), -1))

        ' Sixteen relay outputs, keys 1 to 16, use labels 29 to 44, that is key + 28, and start
        ' UNDEF.
        OUT_Rele.Add(1, New UscitaRele(1, DuplexDictionary.StDict.Item(29), UscitaRele.STATO.UNDEF))
        OUT_Rele.Add(2, New UscitaRele(2, DuplexDictionary.StDict.Item(30), UscitaRele.STATO.UNDEF))
        OUT_Rele.Add(3, New UscitaRele(3, DuplexDictionary.StDict.Item(31), UscitaRele.STATO.UNDEF))
        OUT_Rele.Add(4, New UscitaRele(4, DuplexDictionary.StDict.Item(32), UscitaRele.STATO.UNDEF))
        OUT_Rele.Add(5, New UscitaRele(5, DuplexDictionary.StDict.Item(33), UscitaRele.STATO.UNDEF))
        OUT_Rele.Add(6, New UscitaRele(6, DuplexDictionary.StDict.Item(34), UscitaRele.STATO.UNDEF))
        OUT_Rele.Add(7, New UscitaRele(7, DuplexDictionary.StDict.Item(35), UscitaRele.STATO.UNDEF))
        OUT_Rele.Add(8, New UscitaRele(8, DuplexDictionary.StDict.Item(36), UscitaRele.STATO.UNDEF))
        OUT_Rele.Add(9, New UscitaRele(9, DuplexDictionary.StDict.Item(37), UscitaRele.STATO.UNDEF))
        OUT_Rele.Add(10, New UscitaRele(10, DuplexDictionary.StDict.Item(38), UscitaRele.STATO.UNDEF))
        OUT_Rele.Add(11, New UscitaRele(11, DuplexDictionary.StDict.Item(39), UscitaRele.STATO.UNDEF))
        OUT_Rele.Add(12, New UscitaRele(12, DuplexDictionary.StDict.Item(40), UscitaRele.STATO.UNDEF))
        OUT_Rele.Add(13, New UscitaRele(13, DuplexDictionary.StDict.Item(41), UscitaRele.STATO.UNDEF))
        OUT_Rele.Add(14, New UscitaRele(14, DuplexDictionary.StDict.Item(42), UscitaRele.STATO.UNDEF))
        OUT_Rele.Add(15, New UscitaRele(15, DuplexDictionary.StDict.Item(43), UscitaRele.STATO.UNDEF))
        OUT_Rele.Add(16, New UscitaRele(16, DuplexDictionary.StDict.Item(44), UscitaRele.STATO.UNDEF))

        ' Six PWM entries use labels 45 to 50 and start at -1. Labels 51 to 54 are skipped here
        ' and used by AUTOMA below.
        PWM.Add(1, New Classi.PWM(1, DuplexDictionary.StDict.Item(45), -1))
        PWM.Add(2, New Classi.PWM(2, DuplexDictionary.StDict.Item(46), -1))
        PWM.Add(3, New Classi.PWM(3, DuplexDictionary.StDict.Item(47), -1))
        PWM.Add(4, New Classi.PWM(4, DuplexDictionary.StDict.Item(48), -1))
        PWM.Add(5, New Classi.PWM(5, DuplexDictionary.StDict.Item(49), -1))
        PWM.Add(6, New Classi.PWM(6, DuplexDictionary.StDict.Item(50), -1))

        ' Eight DAC outputs use labels 55 to 62, that is key + 54, and start at -1. Filling DAC
        ' before AUTOMA does not change any label, because each index is written out explicitly.
        Me.DAC.Add(1, New Classi.DAC(1, DuplexDictionary.StDict.Item(55), -1))
        Me.DAC.Add(2, New Classi.DAC(2, DuplexDictionary.StDict.Item(56), -1))
        Me.DAC.Add(3, New Classi.DAC(3, DuplexDictionary.StDict.Item(57), -1))
        Me.DAC.Add(4, New Classi.DAC(4, DuplexDictionary.StDict.Item(58), -1))
        Me.DAC.Add(5, New Classi.DAC(5, DuplexDictionary.StDict.Item(59), -1))
        Me.DAC.Add(6, New Classi.DAC(6, DuplexDictionary.StDict.Item(60), -1))
        Me.DAC.Add(7, New Classi.DAC(7, DuplexDictionary.StDict.Item(61), -1))
        Me.DAC.Add(8, New Classi.DAC(8, DuplexDictionary.StDict.Item(62), -1))

        ' Four automation outputs use labels 51 to 54 and start UNDEF. Across all six tables
        ' labels 1 to 62 are each used exactly once. A missing label in StDict or a repeated key
        ' would throw here, before the thread is started.
        AUTOMA.Add(1, New UscitaAutomazione(1, DuplexDictionary.StDict.Item(51), UscitaAutomazione.STATO.UNDEF))
        AUTOMA.Add(2, New UscitaAutomazione(2, DuplexDictionary.StDict.Item(52), UscitaAutomazione.STATO.UNDEF))
        AUTOMA.Add(3, New UscitaAutomazione(3, DuplexDictionary.StDict.Item(53), UscitaAutomazione.STATO.UNDEF))
        AUTOMA.Add(4, New UscitaAutomazione(4, DuplexDictionary.StDict.Item(54), UscitaAutomazione.STATO.UNDEF))

        ' Set immediately before Start, so the flag already holds True when the new thread begins.
        m_InEsecuzione = True

        ' Lancio il thread di gestione della rete
        'Controllo della condizione di ricezione e gestione dei messaggi
        mThreadMan = New Thread(AddressOf ThreadManagement)
        ' The thread starts inside the constructor, so the caller attaches any event handlers only
        ' after it is already running. Its IsBackground is left at the default of False, so this
        ' foreground thread keeps the process alive until it ends.
        mThreadMan.Start()

    End Sub


End Class
