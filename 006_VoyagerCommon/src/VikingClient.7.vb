' Declares the shared building blocks of the VikingClient partial class: a command-result record,
' the client's state enumerations and the delegate signatures for its event queue. CommandResult
' holds a command's outcome, reason, wait category and UTC start time, and callers can test that
' start time against a seconds limit for timeouts. The logical state enumeration lists connection
' phases, then a SEND and WAIT pair for each request, so a request is sent before its reply is
' awaited.
Imports System.Threading
Imports VoyagerCommon.VikingEM
Imports System.Text

Partial Public Class VikingClient

	
#Region "CLASSI PER IMPLEMENTARE I COMANDI"

    ''' <summary>
    ''' Implementers supply an integer id and the CommandResult that records how their command
    ''' ended.
    ''' </summary>
    Public Interface ICMD_PARAMS
        Function GetID() As Integer
        Function GetCR() As VikingClient.CommandResult
    End Interface

	''' <summary>
	''' A new result starts as NON_INOLTRATO with an empty reason and UNKNOW wait type, and its
	''' clock starts at construction.
	''' </summary>
	Public Class CommandResult
		Enum ESITO_ENUM As Byte
			NON_INOLTRATO
			INOLTRATO
			ESEGUITO
			NON_ESEGUITO
			TIMEOUT
			ABORTED_CLIENT
            ABORTED_ERROR
		End Enum

		Enum WAIT_ENUM As Integer
			UNKNOW
			CONNECT
			DISCONNECT
			LINK
			UNLINK
			OUT
			PWM
			ALL_STATE
			INANA_STATE
			AUTOMA
			DAC
		End Enum

		''' <summary>
		''' Lock object for SetMotivo and SetEsito; the fields are public, so a direct assignment is
		''' not taken under this lock.
		''' </summary>
		Dim pb As New Object
		Public Esito As ESITO_ENUM = ESITO_ENUM.NON_INOLTRATO
		Public Motivo As String = String.Empty
		Public WaitType As WAIT_ENUM = WAIT_ENUM.UNKNOW
		''' <summary>
		''' Taken in UTC, so elapsed-time checks are not shifted by local time-zone or
		''' daylight-saving changes.
		''' </summary>
		Public TimeStart As DateTime = DateTime.UtcNow

		Public Sub SetMotivo(ByVal _motivo As String)
			SyncLock pb
				Motivo = _motivo
			End SyncLock
		End Sub
		Public Sub SetEsito(ByVal _esito As ESITO_ENUM)
			SyncLock pb
				Esito = _esito
			End SyncLock
		End Sub
		''' <summary>
		''' Reads the fields without the lock; an example output is "Esito:ESEGUITO Motivo:" when no
		''' reason was set.
		''' </summary>
		Public Overrides Function ToString() As String
			Dim SB As New StringBuilder
			SB.Append("Esito:" & Esito.ToString & " Motivo:" & Motivo)
			Return SB.ToString
		End Function

		''' <summary>
		''' True once at least tempos seconds have passed since TimeStart, e.g. started 10.2 s ago
		''' with tempos 10 gives True; a tempos of 0 or less is True at once.
		''' </summary>
		Function IsElapseThisSeconds(ByVal tempos As Integer) As Boolean
			If DateTime.UtcNow.Subtract(TimeStart).TotalSeconds >= tempos Then
				Return True
			End If
			Return False
		End Function

	End Class

#End Region

#Region "STATO"
    ''' <summary>
    ''' After IDLE, the states from DISCONNECT_SEND onward come in SEND/WAIT pairs for each request.
    ''' </summary>
    Enum STATO_LOGICO_CLIENT As Byte
        DISCONNESSO
        IN_CONNESSIONE
        WAIT_VERSION
        WAIT_APP_STATE
        DEAD
        IDLE
        DISCONNECT_SEND
        DISCONNECT_WAIT
        GET_STATO_USCITE_SEND
        GET_STATO_USCITE_WAIT
        GET_STATO_INDIG_SEND
        GET_STATO_INDIG_WAIT
        GET_STATO_INANA_SEND
        GET_STATO_INANA_WAIT
        GET_STATO_PWM_SEND
        GET_STATO_PWM_WAIT
        GET_STATO_DAC_SEND
        GET_STATO_DAC_WAIT
        GET_STATO_LINK_SEND
        GET_STATO_LINK_WAIT
        GET_STATI_ALL_SEND
        GET_STATI_ALL_WAIT

        SET_CONNECTED_SEND
        SET_CONNECTED_WAIT

        GET_CONNECTED_SEND
        GET_CONNECTED_WAIT

        SET_OUT_SEND
        SET_OUT_WAIT

        SET_ALL_OUT_SEND
        SET_ALL_OUT_WAIT

        SET_PWM_SEND
        SET_PWM_WAIT

        SET_ALL_PWM_SEND
        SET_ALL_PWM_WAIT

        SET_LINK_SEND
        SET_LINK_WAIT

        SET_AUTOMA_SEND
        SET_AUTOMA_WAIT

        SET_DAC_SEND
        SET_DAC_WAIT

        SET_ALL_DAC_SEND
        SET_ALL_DAC_WAIT

    End Enum

    ''' <summary>
    ''' Coarse view beside the logical state: either ready for a command or busy with one.
    ''' </summary>
    Enum STATO_OPERATIVO_CLIENT As Byte
        IDLE 'Pronto a ricevere comandi
        CMD_RUNNING 'In esecuzione di un comando
    End Enum

#End Region

#Region "EVENTI PER LA EVENT QUEUE"


    Public Delegate Sub ConnectionTryEventHandler()
    Public Delegate Sub ConnectionLostEventEventHandler(ByVal Reason As String)
    Public Delegate Sub ConnectedEventHandler()
    Public Delegate Sub VersionEventEventHandler(ByVal Versione As String, ByVal SubVersione As String, ByVal MessageVer As Integer)
    Public Delegate Sub AppStateEventEventHandler(ByVal stato As String)
    Public Delegate Sub PollingEventEventHandler()
    
    ''' <summary>
    ''' ByRef lets a handler replace the caller's configuration object, not just change its
    ''' contents.
    ''' </summary>
    Public Delegate Sub IOConfigurationEventHandler(ByRef eventoConf As VoyagerCommon.VikingEM.VikingIOConfiguration)
    
    Public Delegate Sub AllStatusEventHandler(ByRef eventoStatus As VoyagerCommon.VikingEM.AllStatus)
    
    Public Delegate Sub DisconnectEventHandler()
    Public Delegate Sub LinkedEventHandler()
    Public Delegate Sub UnlinkedEventHandler()
    ''' <summary>
    ''' Each state handler gets a count followed by the matching array of values.
    ''' </summary>
    Public Delegate Sub OutStateEventHandler(ByVal OutNumber As Integer, ByRef Out() As Boolean)
    Public Delegate Sub PWMStateEventHandler(ByVal PWMNumber As Integer, ByRef PWM() As Integer)
    Public Delegate Sub InDigStateEventHandler(ByVal InDigNumber As Integer, ByRef InDig() As Boolean)
    Public Delegate Sub InAnaStateEventHandler(ByVal InAnaNumber As Integer, ByRef InAna() As Integer)
    Public Delegate Sub AutomaStateEventHandler(ByVal AutomaNumber As Integer, ByRef Automa As Hashtable)
    Public Delegate Sub DACStateEventHandler(ByVal DACNumber As Integer, ByRef DAC() As Integer)

    Public Delegate Sub ObsCondsChangedEventHandler(ByRef ObsConds As ObservingConditionSet)
    
    Public Delegate Sub ClientTerminateEventHandler()
    Public Delegate Sub ServerShutDownEventHandler()
    Public Delegate Sub LogDataEventHandler(ByVal testo As String)

#End Region

End Class
