Namespace VoyagerEM
    Public Interface IEvento
        ''' <summary>
        ''' Shares member names with VikingEM.IEvento._TipoEvento but not numbers: POLLING is 2 and
        ''' SHUTDOWN 3 here, 3 and 4 there.
        ''' </summary>
        Enum _TipoEvento
            SCONOSCIUTO = 0
            VERSION = 1
            POLLING = 2
            SHUTDOWN = 3
            VIRTUAL_MOUNT_DATA = 4
            ARRAY_ELEMENT_DATA = 5
            REMOTE_ACTION_RESULT = 6
            SIGNAL = 7
            NEW_FIT_READY = 8
            NEW_JPG_READY = 9
            CONTROL_DATA = 10
            SHOT_RUNNING = 11
            LOG_EVENT = 12
            AUTOFOCUS_RESULT = 13
            PROFILE_CHANGED = 14
            VIKING_MANAGED = 15 ' Viene ricevuto da voyager in momento in cui un dispositivo VIKING viene integrato come oggetto Viking Manage (modalità dynamic, pool)
            VIKING_DISCONNECTED = 16 ' le misure segnalano la disconnessione del viking
            EMERGENCY_DISTRIBUITED_STATUS = 17
        End Enum

        Function GetTipoEvento() As _TipoEvento

        ''' <summary>
        ''' ByRef allows replacing the caller's Hashtable, not only filling it.
        ''' </summary>
        Sub GetStandardData(ByRef HT As System.Collections.Hashtable)

        Function GetJSONEvent() As String

    End Interface

End Namespace
