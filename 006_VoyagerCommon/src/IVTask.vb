Public Interface IVTask
	''' <summary>
	''' Stored as Byte. No member has value 3, so RUNNING (2) is followed directly by OK (4).
	''' </summary>
	Enum VTASK_STATO_ENUM As Byte
		NEED_INIT = 0 ' l'oggetto è stato creato ma non è ancora pronto, per via di una configurazione parziale o inesistente
		READY = 1 ' è pronto per partire, la configurazione è completa e l'init funziona
		RUNNING = 2
		OK = 4 ' il task è stato completato con successo
		FINISHED_ERROR = 5 ' il task è finito con errore, vedi lo stato di errore

		ABORTING = 6
		ABORTED = 7 ' il task è stato forzatamente fermato

		TIMEOUT = 8
	End Enum

	''' <summary>
	''' Codes come in bands: 10000 viewer, 15000 ROBOCLIP, 20000 VOYAGER, 30000 RoboTarget
	''' lookups, 31000 RoboTarget edits, 35000 FLI. 30004 is unused.
	''' </summary>
	Enum VTASK_TIPO_ENUM
		NULL = 0
		TEMPLATE = 1
		GET_RENTER_DATA = 2 ' OK
		GET_RENTER_IMAGES = 3 ' OK
		GET_RENTER_TELESCOPE_LIST = 4 ' OK
		GET_TELESCOPE_IMAGES = 5 ' OK
		GET_TELESCOPE_SEQUENCEPLANS = 6
		MANAGE_PLAN_SEQUENCE = 7


		VIEWER_LOADIMAGE = 10000
		VIEWER_VOYAGER = 10001

		ROBOCLIP_IMPORT = 15000 ' Funzione di gestione dell'evento periodico di sistema, importa i target eseguiti o eseguibili
		ROBOCLIP_GET_TARGET = 15001
		ROBOCLIP_UPDATE_TARGET = 15002
		ROBOCLIP_REMOVE_TARGET = 15003
		ROBOCLIP_ADD_TARGET = 15004

		VOYAGER_JPG_DISPATCH = 20000
		VOYAGER_SERVICE = 20001

		ROBOTARGET_GET_PROFILE = 30000
		ROBOTARGET_GET_SET_LIST = 30001
		ROBOTARGET_GET_TARGET_LIST = 30002
		ROBOTARGET_GET_SHOT_LIST = 30003
		ROBOTARGET_GET_PROFILE_CHILD = 30005 'NEW
		ROBOTAREGT_GET_SEQLIST_BYPROFILE = 30006
		ROBOTARGET_FIND_BY_SIMBAD = 30007
		ROBOTARGET_FIND_BY_VOYAGER = 30008

		ROBOTARGET_ADD_BASESEQUENCE = 31000
		ROBOTARGET_UPDATE_BASESEQUENCE = 31001
		ROBOTARGET_REMOVE_BASESEQUENCE = 31002
		ROBOTARGET_UPDATE_SET = 31003
		ROBOTARGET_ADD_SET = 31004
		ROBOTARGET_REMOVE_SET = 31005
		ROBOTARGET_UPDATE_TARGET = 31006
		ROBOTARGET_ADD_TARGET = 31007
		ROBOTARGET_REMOVE_TARGET = 31008

		ROBOTARGET_UPDATE_SHOT = 31009
		ROBOTARGET_ADD_SHOT = 31010
		ROBOTARGET_MOVE_SHOT = 31011
		ROBOTARGET_REMOVE_SHOT = 31012

		FLI_SHOT = 35000
	End Enum


	Function GetStatoVTask() As VTASK_STATO_ENUM
	Sub SetStatoVTask(stato As VTASK_STATO_ENUM)
	Function GetTipo() As VTASK_TIPO_ENUM

	''' <summary>
	''' By the state comments, READY needs a complete configuration and a working Init; until
	''' then the task is NEED_INIT.
	''' </summary>
	Function Init(parent As IntPtr, data As Object) As Boolean
	Function Run() As Boolean
	Sub Abort()
	Sub Abort(Motivo As String, finalStatus As VTASK_STATO_ENUM)
	Sub OnAbortDo()
	Sub AbortSilent()
	Function IsRunning() As Boolean
	Function IsFinished() As Boolean

	Function GetLastError() As String

	Function GetName() As String

	Function IsTimeoutRunning() As Boolean
	Sub RunTimeout(seconds As Integer) ' timeout decretato
	Sub RunTimeoutDefault() ' timeout calcolato del task stesso
	Sub ResetTimeout()
	Function CheckTimeoutExpired() As Boolean
	Sub StartTimer() ' Start Timer 
	Sub StopTimer() ' Stop Timer
	Sub ComputeTimer()
	Function PartialTimer() As Double
	Function PartialTimerSpan() As TimeSpan
	Function GetTempoEsecuzioneValue() As TimeSpan
	Function GetTempoEsecuzioneString() As String
	Function IsDataNull() As Boolean
	Function GetTimeoutValue() As Integer
	Function GetUniqueID() As String
	Sub SetUniqueID(UID As String)
	Sub PreCreateUniqueID()

	Function GetCodaMessaggi() As Utility.CodaMessaggi
End Interface
