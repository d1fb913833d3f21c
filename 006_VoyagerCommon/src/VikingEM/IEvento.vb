' Declares the contract for VikingEM events: each reports its kind from _TipoEvento, fills a
' caller-supplied Hashtable with standard data and renders itself as JSON.
Namespace VikingEM
	Public Interface IEvento
		Enum _TipoEvento
			SCONOSCIUTO = 0
			VERSION = 1
			APP_STATE = 2
			POLLING = 3 ' Messaggio periodico
			SHUTDOWN = 4
			OUT_STATE = 5
			INDIG_STATE = 6
			INANA_STATE = 7
			PWM_STATE = 8
			AUTOMA_STATE = 9
			USER_EVENT = 10
			OBSCONDS_CHANGED = 11
			DAC_STATE = 12
			IO_CONFIGURATION = 13
			ALL_STATUS = 14
		End Enum

		Function GetTipoEvento() As _TipoEvento

		Sub GetStandardData(ByRef HT As System.Collections.Hashtable)

		Function GetJSONEvent() As String
	End Interface

End Namespace
