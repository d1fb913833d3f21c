' Queues RoboTarget, RoboClip and target-search requests for sending, with one public method per
' request type, all following the same steps. Under LockComandi each method accepts the request
' only while StatoLogico is IDLE. It then wraps the command's JSON, ID, caller timeout, result
' holder and the command itself in a matching CMD_PARAMS record, registers that record in
' PoolComandi under the command ID, and hands it to CodaComandi with the matching
' AZIONE_MESSAGGIO_ENUM value. The caller learns the outcome twice: through the Boolean return and
' through Esito on the ByRef CommandResult, which is INOLTRATO with True, or NON_INOLTRATO with
' False plus a reason in Motivo. Nothing here waits for a reply; the timeout is only recorded.
Imports System.Data.SQLite
Imports System.Net.Sockets
Imports System.Security.Cryptography

Partial Public Class VoyagerClient
#Region "Dichiarazioni"
#End Region

	''' <summary>
	''' Accepts a base-sequence removal request for sending. True means only that the request was
	''' registered and queued, not that it was sent or answered. cmd is taken ByRef but never
	''' reassigned, so the caller's variable still refers to the same command afterwards.
	''' </summary>
	Public Function SEND_COMMAND_RemoteRoboTargetRemoveBaseSequence(ByRef cmd As VoyagerEM.RemoteRoboTargetRemoveBaseSequence, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
		' The state check, the insert into PoolComandi and the enqueue all happen inside one lock, so no
		' other SEND_COMMAND call in this class can run between them.
		SyncLock LockComandi
			' Any other state refuses the command without touching PoolComandi or CodaComandi, so a refused command
			' leaves nothing registered or queued.
			If StatoLogico = STATO_LOGICO_CLIENT.IDLE Then
				'ok posso mandare un comando
				_cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

				' A fresh record is created on every call, so each queued message carries its own
				' set of fields even when the same cmd is passed twice.
				Dim cmdItem As VoyagerClient.CMD_PARAMS_RemoteRoboTargetRemoveBaseSequence
				cmdItem = New CMD_PARAMS_RemoteRoboTargetRemoveBaseSequence
				' The JSON text is produced once, at queue time, so later changes to cmd do not
				' alter the string stored here; the CMD field below still gives access to the
				' command itself.
				cmdItem.JSON_String = cmd.GetJSONCommand()
				' The ID is copied into the record and is also the PoolComandi key, so the pooled
				' entry and the queued record carry the same value.
				cmdItem.ID = cmd.ID
				' The timeout is stored unchanged with no range check, so 0 or a negative number
				' is recorded as given; passing 30 simply leaves TimeoutSecondi = 30 in the
				' record.
				cmdItem.TimeoutSecondi = _timeoutSecondi
				' The record carries the caller's result holder and the command alongside the
				' JSON, so whatever handles the pooled entry has both without a second lookup.
				cmdItem.CR = _cr
				cmdItem.CMD = cmd
				'===================================
				PoolComandi.InsertCommand(cmd.ID, cmdItem)
				'===================================
				'adesso mandare il messaggio
				CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetRemoveBaseSequence, cmdItem)
				'===================================
			Else
				'errore non posso inviare il messaggio
				_cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
				' Every method in this file uses the same StringTable key, so each refusal reports
				' the same reason text whichever request was refused.
				_cr.Motivo = StringTable.Decode(-164564963)
				' Returning from inside SyncLock still releases LockComandi; Esito and Motivo are
				' already set on the ByRef result before False is returned.
				Return False
			End If
		End SyncLock
		' Reached only from the IDLE branch. StatoLogico is only read in this file, never changed,
		' so two calls in a row while the client stays IDLE both register and queue their
		' commands.
		Return True
	End Function
	''' <summary>
	''' Queues a set-update request with the same steps as the base-sequence removal above: the IDLE
	''' check under LockComandi, a CMD_PARAMS_RemoteRoboTargetUpdateSet record, a PoolComandi insert
	''' keyed by cmd.ID, then the enqueue with the matching action.
	''' </summary>
	Public Function SEND_COMMAND_RemoteRoboTargetUpdateSet(ByRef cmd As VoyagerEM.RemoteRoboTargetUpdateSet, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
		SyncLock LockComandi
			If StatoLogico = STATO_LOGICO_CLIENT.IDLE Then
				'ok posso mandare un comando
				_cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

				Dim cmdItem As VoyagerClient.CMD_PARAMS_RemoteRoboTargetUpdateSet
				cmdItem = New CMD_PARAMS_RemoteRoboTargetUpdateSet
				cmdItem.JSON_String = cmd.GetJSONCommand()
				cmdItem.ID = cmd.ID
				cmdItem.TimeoutSecondi = _timeoutSecondi
				cmdItem.CR = _cr
				cmdItem.CMD = cmd
				'===================================
				PoolComandi.InsertCommand(cmd.ID, cmdItem)
				'===================================
				'adesso mandare il messaggio
				CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetUpdateSet, cmdItem)
				'===================================
			Else
				'errore non posso inviare il messaggio
				_cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
				' A refusal leaves PoolComandi and CodaComandi untouched, so nothing needs undoing
				' before the same command is offered again.
				_cr.Motivo = StringTable.Decode(-164564963)
				Return False
			End If
		End SyncLock
		Return True
	End Function
	''' <summary>
	''' Queues a set-add request. Because the state check and the enqueue share LockComandi, this
	''' call cannot interleave with another SEND_COMMAND method of this file; it waits for the lock
	''' instead of failing.
	''' </summary>
	Public Function SEND_COMMAND_RemoteRoboTargetAddSet(ByRef cmd As VoyagerEM.RemoteRoboTargetAddSet, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
		SyncLock LockComandi
			If StatoLogico = STATO_LOGICO_CLIENT.IDLE Then
				'ok posso mandare un comando
				_cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

				Dim cmdItem As VoyagerClient.CMD_PARAMS_RemoteRoboTargetAddSet
				cmdItem = New CMD_PARAMS_RemoteRoboTargetAddSet
				cmdItem.JSON_String = cmd.GetJSONCommand()
				cmdItem.ID = cmd.ID
				cmdItem.TimeoutSecondi = _timeoutSecondi
				cmdItem.CR = _cr
				cmdItem.CMD = cmd
				'===================================
				PoolComandi.InsertCommand(cmd.ID, cmdItem)
				'===================================
				'adesso mandare il messaggio
				CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetAddSet, cmdItem)
				'===================================
			Else
				'errore non posso inviare il messaggio
				_cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
				_cr.Motivo = StringTable.Decode(-164564963)
				Return False
			End If
		End SyncLock
		Return True
	End Function
	''' <summary>
	''' Queues a set-removal request. Only IDLE allows queuing; any other value of StatoLogico takes
	''' the refusal branch with NON_INOLTRATO and False.
	''' </summary>
	Public Function SEND_COMMAND_RemoteRoboTargetRemoveSet(ByRef cmd As VoyagerEM.RemoteRoboTargetRemoveSet, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
		SyncLock LockComandi
			If StatoLogico = STATO_LOGICO_CLIENT.IDLE Then
				'ok posso mandare un comando
				_cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

				Dim cmdItem As VoyagerClient.CMD_PARAMS_RemoteRoboTargetRemoveSet
				cmdItem = New CMD_PARAMS_RemoteRoboTargetRemoveSet
				cmdItem.JSON_String = cmd.GetJSONCommand()
				cmdItem.ID = cmd.ID
				cmdItem.TimeoutSecondi = _timeoutSecondi
				cmdItem.CR = _cr
				cmdItem.CMD = cmd
				'===================================
				PoolComandi.InsertCommand(cmd.ID, cmdItem)
				'===================================
				'adesso mandare il messaggio
				CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetRemoveSet, cmdItem)
				'===================================
			Else
				'errore non posso inviare il messaggio
				_cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
				_cr.Motivo = StringTable.Decode(-164564963)
				Return False
			End If
		End SyncLock
		Return True
	End Function
	''' <summary>
	''' Queues a target-update request. Esito is set to INOLTRATO before the record is built, so it
	''' already reads INOLTRATO while GetJSONCommand and InsertCommand run.
	''' </summary>
	Public Function SEND_COMMAND_RemoteRoboTargetUpdateTarget(ByRef cmd As VoyagerEM.RemoteRoboTargetUpdateTarget, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
		SyncLock LockComandi
			If StatoLogico = STATO_LOGICO_CLIENT.IDLE Then
				'ok posso mandare un comando
				_cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

				Dim cmdItem As VoyagerClient.CMD_PARAMS_RemoteRoboTargetUpdateTarget
				cmdItem = New CMD_PARAMS_RemoteRoboTargetUpdateTarget
				cmdItem.JSON_String = cmd.GetJSONCommand()
				cmdItem.ID = cmd.ID
				cmdItem.TimeoutSecondi = _timeoutSecondi
				cmdItem.CR = _cr
				cmdItem.CMD = cmd
				'===================================
				PoolComandi.InsertCommand(cmd.ID, cmdItem)
				'===================================
				'adesso mandare il messaggio
				CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetUpdateTarget, cmdItem)
				'===================================
			Else
				'errore non posso inviare il messaggio
				_cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
				_cr.Motivo = StringTable.Decode(-164564963)
				Return False
			End If
		End SyncLock
		Return True
	End Function
	''' <summary>
	''' Queues a target-add request. The pool key comes straight from cmd.ID, so two commands
	''' sharing an ID would use the same PoolComandi key.
	''' </summary>
	Public Function SEND_COMMAND_RemoteRoboTargetAddTarget(ByRef cmd As VoyagerEM.RemoteRoboTargetAddTarget, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
		SyncLock LockComandi
			If StatoLogico = STATO_LOGICO_CLIENT.IDLE Then
				'ok posso mandare un comando
				_cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

				Dim cmdItem As VoyagerClient.CMD_PARAMS_RemoteRoboTargetAddTarget
				cmdItem = New CMD_PARAMS_RemoteRoboTargetAddTarget
				cmdItem.JSON_String = cmd.GetJSONCommand()
				cmdItem.ID = cmd.ID
				cmdItem.TimeoutSecondi = _timeoutSecondi
				cmdItem.CR = _cr
				cmdItem.CMD = cmd
				'===================================
				PoolComandi.InsertCommand(cmd.ID, cmdItem)
				'===================================
				'adesso mandare il messaggio
				CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetAddTarget, cmdItem)
				'===================================
			Else
				'errore non posso inviare il messaggio
				_cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
				_cr.Motivo = StringTable.Decode(-164564963)
				Return False
			End If
		End SyncLock
		Return True
	End Function
	''' <summary>
	''' Queues a target search, the one request here outside the RoboTarget and RoboClip groups,
	''' using the same IDLE-gated register-then-enqueue steps.
	''' </summary>
	Public Function SEND_COMMAND_RemoteSearchTarget(ByRef cmd As VoyagerEM.RemoteSearchTarget, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
		SyncLock LockComandi
			If StatoLogico = STATO_LOGICO_CLIENT.IDLE Then
				'ok posso mandare un comando
				_cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

				Dim cmdItem As VoyagerClient.CMD_PARAMS_RemoteSearchTarget
				cmdItem = New CMD_PARAMS_RemoteSearchTarget
				cmdItem.JSON_String = cmd.GetJSONCommand()
				cmdItem.ID = cmd.ID
				cmdItem.TimeoutSecondi = _timeoutSecondi
				cmdItem.CR = _cr
				cmdItem.CMD = cmd
				'===================================
				PoolComandi.InsertCommand(cmd.ID, cmdItem)
				'===================================
				'adesso mandare il messaggio
				CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteSearchTarget, cmdItem)
				'===================================
			Else
				'errore non posso inviare il messaggio
				_cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
				_cr.Motivo = StringTable.Decode(-164564963)
				Return False
			End If
		End SyncLock
		Return True
	End Function
	''' <summary>
	''' Queues a target-removal request. InsertCommand runs before AccodaMessaggio, so the pool
	''' entry for cmd.ID already exists when the record is placed on CodaComandi.
	''' </summary>
	Public Function SEND_COMMAND_RemoteRoboTargetRemoveTarget(ByRef cmd As VoyagerEM.RemoteRoboTargetRemoveTarget, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
		SyncLock LockComandi
			If StatoLogico = STATO_LOGICO_CLIENT.IDLE Then
				'ok posso mandare un comando
				_cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

				Dim cmdItem As VoyagerClient.CMD_PARAMS_RemoteRoboTargetRemoveTarget
				cmdItem = New CMD_PARAMS_RemoteRoboTargetRemoveTarget
				cmdItem.JSON_String = cmd.GetJSONCommand()
				cmdItem.ID = cmd.ID
				cmdItem.TimeoutSecondi = _timeoutSecondi
				cmdItem.CR = _cr
				cmdItem.CMD = cmd
				'===================================
				PoolComandi.InsertCommand(cmd.ID, cmdItem)
				'===================================
				'adesso mandare il messaggio
				CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetRemoveTarget, cmdItem)
				'===================================
			Else
				'errore non posso inviare il messaggio
				_cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
				_cr.Motivo = StringTable.Decode(-164564963)
				Return False
			End If
		End SyncLock
		Return True
	End Function
	''' <summary>
	''' Queues a request for shot configuration data. Although it reads rather than changes data, it
	''' goes through the same IDLE gate and pool registration as the modifying requests.
	''' </summary>
	Public Function SEND_COMMAND_RemoteRoboTargetGetConfigDataShot(ByRef cmd As VoyagerEM.RemoteRoboTargetGetConfigDataShot, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
		SyncLock LockComandi
			If StatoLogico = STATO_LOGICO_CLIENT.IDLE Then
				'ok posso mandare un comando
				_cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

				Dim cmdItem As VoyagerClient.CMD_PARAMS_RemoteRoboTargetGetConfigDataShot
				cmdItem = New CMD_PARAMS_RemoteRoboTargetGetConfigDataShot
				cmdItem.JSON_String = cmd.GetJSONCommand()
				cmdItem.ID = cmd.ID
				cmdItem.TimeoutSecondi = _timeoutSecondi
				cmdItem.CR = _cr
				cmdItem.CMD = cmd
				'===================================
				PoolComandi.InsertCommand(cmd.ID, cmdItem)
				'===================================
				'adesso mandare il messaggio
				CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetGetConfigDataShot, cmdItem)
				'===================================
			Else
				'errore non posso inviare il messaggio
				_cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
				_cr.Motivo = StringTable.Decode(-164564963)
				Return False
			End If
		End SyncLock
		Return True
	End Function
	''' <summary>
	''' Queues a shot-update request. The returned Boolean always matches _cr.Esito: True with
	''' INOLTRATO, False with NON_INOLTRATO.
	''' </summary>
	Public Function SEND_COMMAND_RemoteRoboTargetUpdateShot(ByRef cmd As VoyagerEM.RemoteRoboTargetUpdateShot, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
		SyncLock LockComandi
			If StatoLogico = STATO_LOGICO_CLIENT.IDLE Then
				'ok posso mandare un comando
				_cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

				Dim cmdItem As VoyagerClient.CMD_PARAMS_RemoteRoboTargetUpdateShot
				cmdItem = New CMD_PARAMS_RemoteRoboTargetUpdateShot
				cmdItem.JSON_String = cmd.GetJSONCommand()
				cmdItem.ID = cmd.ID
				cmdItem.TimeoutSecondi = _timeoutSecondi
				cmdItem.CR = _cr
				cmdItem.CMD = cmd
				'===================================
				PoolComandi.InsertCommand(cmd.ID, cmdItem)
				'===================================
				'adesso mandare il messaggio
				CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetUpdateShot, cmdItem)
				'===================================
			Else
				'errore non posso inviare il messaggio
				_cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
				_cr.Motivo = StringTable.Decode(-164564963)
				Return False
			End If
		End SyncLock
		Return True
	End Function
	''' <summary>
	''' Queues a shot-add request. _timeoutSecondi is not checked or used here beyond being stored
	''' in the record.
	''' </summary>
	Public Function SEND_COMMAND_RemoteRoboTargetAddShot(ByRef cmd As VoyagerEM.RemoteRoboTargetAddShot, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
		SyncLock LockComandi
			If StatoLogico = STATO_LOGICO_CLIENT.IDLE Then
				'ok posso mandare un comando
				_cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

				Dim cmdItem As VoyagerClient.CMD_PARAMS_RemoteRoboTargetAddShot
				cmdItem = New CMD_PARAMS_RemoteRoboTargetAddShot
				cmdItem.JSON_String = cmd.GetJSONCommand()
				cmdItem.ID = cmd.ID
				cmdItem.TimeoutSecondi = _timeoutSecondi
				cmdItem.CR = _cr
				cmdItem.CMD = cmd
				'===================================
				PoolComandi.InsertCommand(cmd.ID, cmdItem)
				'===================================
				'adesso mandare il messaggio
				CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetAddShot, cmdItem)
				'===================================
			Else
				'errore non posso inviare il messaggio
				_cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
				_cr.Motivo = StringTable.Decode(-164564963)
				Return False
			End If
		End SyncLock
		Return True
	End Function
	''' <summary>
	''' Queues a shot-move request. Like every method here, it pairs its own CMD_PARAMS record type
	''' with the action value of the same name.
	''' </summary>
	Public Function SEND_COMMAND_RemoteRoboTargetMoveShot(ByRef cmd As VoyagerEM.RemoteRoboTargetMoveShot, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
		SyncLock LockComandi
			If StatoLogico = STATO_LOGICO_CLIENT.IDLE Then
				'ok posso mandare un comando
				_cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

				Dim cmdItem As VoyagerClient.CMD_PARAMS_RemoteRoboTargetMoveShot
				cmdItem = New CMD_PARAMS_RemoteRoboTargetMoveShot
				cmdItem.JSON_String = cmd.GetJSONCommand()
				cmdItem.ID = cmd.ID
				cmdItem.TimeoutSecondi = _timeoutSecondi
				cmdItem.CR = _cr
				cmdItem.CMD = cmd
				'===================================
				PoolComandi.InsertCommand(cmd.ID, cmdItem)
				'===================================
				'adesso mandare il messaggio
				CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetMoveShot, cmdItem)
				'===================================
			Else
				'errore non posso inviare il messaggio
				_cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
				_cr.Motivo = StringTable.Decode(-164564963)
				Return False
			End If
		End SyncLock
		Return True
	End Function
	''' <summary>
	''' Queues a shot-removal request. Motivo is written only on refusal; on acceptance it keeps
	''' whatever the caller passed in.
	''' </summary>
	Public Function SEND_COMMAND_RemoteRoboTargetRemoveShot(ByRef cmd As VoyagerEM.RemoteRoboTargetRemoveShot, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
		SyncLock LockComandi
			If StatoLogico = STATO_LOGICO_CLIENT.IDLE Then
				'ok posso mandare un comando
				_cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

				Dim cmdItem As VoyagerClient.CMD_PARAMS_RemoteRoboTargetRemoveShot
				cmdItem = New CMD_PARAMS_RemoteRoboTargetRemoveShot
				cmdItem.JSON_String = cmd.GetJSONCommand()
				cmdItem.ID = cmd.ID
				cmdItem.TimeoutSecondi = _timeoutSecondi
				cmdItem.CR = _cr
				cmdItem.CMD = cmd
				'===================================
				PoolComandi.InsertCommand(cmd.ID, cmdItem)
				'===================================
				'adesso mandare il messaggio
				CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboTargetRemoveShot, cmdItem)
				'===================================
			Else
				'errore non posso inviare il messaggio
				_cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
				_cr.Motivo = StringTable.Decode(-164564963)
				Return False
			End If
		End SyncLock
		Return True
	End Function
	''' <summary>
	''' Queues a RoboClip target-list request. The three RoboClip methods differ from the RoboTarget
	''' ones only in the record type and action value they use.
	''' </summary>
	Public Function SEND_COMMAND_RemoteRoboClipGetTargetList(ByRef cmd As VoyagerEM.RemoteRoboClipGetTargetList, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
		SyncLock LockComandi
			If StatoLogico = STATO_LOGICO_CLIENT.IDLE Then
				'ok posso mandare un comando
				_cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

				Dim cmdItem As VoyagerClient.CMD_PARAMS_RemoteRoboClipGetTargetList
				cmdItem = New CMD_PARAMS_RemoteRoboClipGetTargetList
				cmdItem.JSON_String = cmd.GetJSONCommand()
				cmdItem.ID = cmd.ID
				cmdItem.TimeoutSecondi = _timeoutSecondi
				cmdItem.CR = _cr
				cmdItem.CMD = cmd
				'===================================
				PoolComandi.InsertCommand(cmd.ID, cmdItem)
				'===================================
				'adesso mandare il messaggio
				CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboClipGetTargetList, cmdItem)
				'===================================
			Else
				'errore non posso inviare il messaggio
				_cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
				_cr.Motivo = StringTable.Decode(-164564963)
				Return False
			End If
		End SyncLock
		Return True
	End Function
	''' <summary>
	''' Queues a RoboClip target-update request. The lock covers the check, record build, pool
	''' insert and enqueue, and is released before the final True is returned.
	''' </summary>
	Public Function SEND_COMMAND_RemoteRoboClipUpdateTarget(ByRef cmd As VoyagerEM.RemoteRoboClipUpdateTarget, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
		SyncLock LockComandi
			If StatoLogico = STATO_LOGICO_CLIENT.IDLE Then
				'ok posso mandare un comando
				_cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

				Dim cmdItem As VoyagerClient.CMD_PARAMS_RemoteRoboClipUpdateTarget
				cmdItem = New CMD_PARAMS_RemoteRoboClipUpdateTarget
				cmdItem.JSON_String = cmd.GetJSONCommand()
				cmdItem.ID = cmd.ID
				cmdItem.TimeoutSecondi = _timeoutSecondi
				cmdItem.CR = _cr
				cmdItem.CMD = cmd
				'===================================
				PoolComandi.InsertCommand(cmd.ID, cmdItem)
				'===================================
				'adesso mandare il messaggio
				CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboClipUpdateTarget, cmdItem)
				'===================================
			Else
				'errore non posso inviare il messaggio
				_cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
				_cr.Motivo = StringTable.Decode(-164564963)
				Return False
			End If
		End SyncLock
		Return True
	End Function
	''' <summary>
	''' Queues a RoboClip target-removal request with the same IDLE requirement and the same refusal
	''' reason as the other methods.
	''' </summary>
	Public Function SEND_COMMAND_RemoteRoboClipRemoveTarget(ByRef cmd As VoyagerEM.RemoteRoboClipRemoveTarget, ByVal _timeoutSecondi As Integer, ByRef _cr As CommandResult) As Boolean
		SyncLock LockComandi
			If StatoLogico = STATO_LOGICO_CLIENT.IDLE Then
				'ok posso mandare un comando
				_cr.Esito = CommandResult.ESITO_ENUM.INOLTRATO

				Dim cmdItem As VoyagerClient.CMD_PARAMS_RemoteRoboClipRemoveTarget
				cmdItem = New CMD_PARAMS_RemoteRoboClipRemoveTarget
				cmdItem.JSON_String = cmd.GetJSONCommand()
				cmdItem.ID = cmd.ID
				cmdItem.TimeoutSecondi = _timeoutSecondi
				cmdItem.CR = _cr
				cmdItem.CMD = cmd
				'===================================
				PoolComandi.InsertCommand(cmd.ID, cmdItem)
				'===================================
				'adesso mandare il messaggio
				CodaComandi.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.SEND_COMMAND_RemoteRoboClipRemoveTarget, cmdItem)
				'===================================
			Else
				'errore non posso inviare il messaggio
				_cr.Esito = CommandResult.ESITO_ENUM.NON_INOLTRATO
				_cr.Motivo = StringTable.Decode(-164564963)
				Return False
			End If
		End SyncLock
		' By the time True is returned, the record sits both in PoolComandi and in CodaComandi.
		Return True
	End Function
End Class
