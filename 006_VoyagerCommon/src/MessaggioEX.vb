' Defines plain data records passed between parts of the program: a log-style text record, a
' message envelope tagged with an action code and carrying any object, and records for analog and
' digital input channels. MessaggioEX stamps each new instance with a fresh Guid and the local
' time, and its ToString joins these with the action name and the payload's own text. The input
' classes offer shared helpers that render a Hashtable of inputs, or a Boolean array, as a compact
' "[1:x,2:y]" string. These helpers expect keys numbered from 1, and they catch any failure and
' return an "Exception:" text instead of throwing.
Imports System.Text
Imports VoyagerCommon.Utility

Public Class MessaggiInfo

    Public Testo As String = String.Empty
    Public Tipo As Utility.Logger.Livello = Utility.Logger.Livello.INFO
    Public Modulo As String
    Public Funzione As String
    Public KeySend As String

    ''' <summary>
    ''' The defaults declared on Testo and Tipo are always overwritten, because this is the only
    ''' constructor and it assigns all five fields.
    ''' </summary>
    Sub New(_testo As String, _tipo As Utility.Logger.Livello, _Modulo As String, _Funzione As String, _KeySend As String)
        Testo = _testo
        Tipo = _tipo
        Modulo = _Modulo
        Funzione = _Funzione
        KeySend = _KeySend

    End Sub

End Class

Public Class MessaggioEX

    'messaggi come contenitore di informazioni passate ad ogni evento in raise

    Public Enum AZIONE_MESSAGGIO_ENUM
        ''' <summary>
        ''' Only VUOTO has an explicit value. Every later member takes the previous value plus one
        ''' in declaration order, so inserting or removing a member shifts the number of every
        ''' member after it. That matters wherever these values are stored or exchanged as numbers.
        ''' </summary>
        VUOTO = 0
        '*************inizio eventi dal deliveryserver********
        'evento da viking
        VIKING_CONNECT

        VIKING_JSON_EVENT_VERSION
        VIKING_JSON_EVENT_APP_STATE
        VIKING_JSON_EVENT_POLLING
        VIKING_JSON_EVENT_SERVER_SHUTDOWN
        VIKING_JSON_EVENT_OUT_STATE
        VIKING_JSON_EVENT_INDIG_STATE
        VIKING_JSON_EVENT_INANA_STATE
        VIKING_JSON_EVENT_PWM_STATE
        VIKING_JSON_EVENT_AUTOMA_STATE 'automa
        VIKING_JSON_EVENT_OBSCONDS_CHANGED 'meteo e nuvolosita
        VIKING_JSON_EVENT_DAC_STATE 'segnale da ministro rad-link
        VIKING_JSON_EVENT_IO_CONFIGURATION
        VIKING_JSON_EVENT_ALL_STATUS


        VIKING_JSON_CMD_DISCONNECT
        VIKING_JSON_CMD_GET_STATO_USCITE
        VIKING_JSON_CMD_GET_STATO_IN_DIGITALI
        VIKING_JSON_CMD_GET_STATO_IN_ANALOGICI
        VIKING_JSON_CMD_GET_STATO_PWM
        VIKING_JSON_CMD_GET_STATO_DAC
        VIKING_JSON_CMD_GET_STATO_LINK
        VIKING_JSON_CMD_GET_STATI_ALL

        'comandi sul viking
        VIKING_JSON_CMD_SET_OUT
        VIKING_JSON_CMD_SET_ALL_OUT
        VIKING_JSON_CMD_SET_PWM
        VIKING_JSON_CMD_SET_ALL_PWM
        VIKING_JSON_CMD_SET_DAC
        VIKING_JSON_CMD_SET_ALL_DAC
        VIKING_JSON_CMD_SET_LINK
        VIKING_JSON_CMD_SET_AUTOMA
        VIKING_JSON_CMD_SET_CONNECTED
        VIKING_JSON_CMD_GET_CONNECTED
        'risposte ad un server
        VIKING_JSON_CMD_RESPONSE_OK
        VIKING_JSON_CMD_RESPONSE_ERROR
        '*************fine eventi dal deliveryserver********
        '*************inizio eventi dal data providers (dataprovide.dll)********


        'evento da server casa vicino
        VOYAGER_CONNECT
        ' eventi dal server
        VOYAGER_JSON_EVENT_VERSION
        VOYAGER_JSON_EVENT_SERVER_SHUTDOWN
        VOYAGER_JSON_EVENT_VIRTUAL_MOUNT_DATA
        VOYAGER_JSON_EVENT_ARRAY_ELEMENT_DATA
        VOYAGER_JSON_EVENT_REMOTE_ACTION_RESULT
        VOYAGER_JSON_EVENT_SIGNAL
        VOYAGER_JSON_EVENT_NEW_FIT_READY
        VOYAGER_JSON_EVENT_NEW_JPG_READY
        VOYAGER_JSON_EVENT_CONTROL_DATA
        VOYAGER_JSON_EVENT_SHOT_RUNNING
        VOYAGER_JSON_EVENT_LOG_EVENT
        VOYAGER_JSON_EVENT_EMERGENCY_DIST_STATUS


        ' eventi verso il server
        VOYAGER_JSON_SEND_EVENT_VIRTUAL_MOUNT_DATA

        'comandi verso il server
        VOYAGER_JSON_CMD_DISCONNECT
        VOYAGER_JSON_CMD_GET_ARRAY_ELEMENT_DATA
        VOYAGER_JSON_CMD_REMOTE_CAMERA_SHOT
        VOYAGER_JSON_CMD_REMOTE_ACTION_ABORT
        VOYAGER_JSON_CMD_REMOTE_SETUP_CONNECT
        VOYAGER_JSON_CMD_REMOTE_SETUP_DISCONNECT
        VOYAGER_JSON_CMD_REMOTE_ROTATOR_MOVETO
        VOYAGER_JSON_CMD_REMOTE_ROTATOR_SYNC
        VOYAGER_JSON_CMD_REMOTE_FOCUSER_MOVETO
        VOYAGER_JSON_CMD_REMOTE_COOLING
        VOYAGER_JSON_CMD_REMOTE_FOCUS
        VOYAGER_JSON_CMD_REMOTE_FOCUS_EX
        VOYAGER_JSON_CMD_REMOTE_FOCUS_INJECT
        VOYAGER_JSON_CMD_REMOTE_FLAT
        VOYAGER_JSON_CMD_REMOTE_GET_FILTER_CONFIGURATION
        VOYAGER_JSON_CMD_REMOTE_GET_SPEED_CONFIGURATION
        VOYAGER_JSON_CMD_REMOTE_GET_READOUT_CONFIGURATION
        VOYAGER_JSON_CMD_REMOTE_FILTER_CHANGE_TO
        VOYAGER_JSON_CMD_REMOTE_FILTER_GET_ACTUAL
        VOYAGER_JSON_CMD_REMOTE_FOCUSER_OFFSET
        VOYAGER_JSON_CMD_REMOTE_CREATE_DIR
        VOYAGER_JSON_CMD_REMOTE_GET_CCD_TEMPERATURE
        VOYAGER_JSON_CMD_REMOTE_RUN_EXTERNAL
        VOYAGER_JSON_CMD_REMOTE_SOLVE_ACTUAL_POSITION
        VOYAGER_JSON_CMD_REMOTE_SOLVE_FITFILE
        VOYAGER_JSON_CMD_REMOTE_GET_CCD_SIZEINFO
        VOYAGER_JSON_CMD_REMOTE_SET_DASHBOARD_MODE
        VOYAGER_JSON_CMD_REMOTE_GET_LIST_SEQUENCE
        VOYAGER_JSON_CMD_REMOTE_SET_LOG_EVENT
        VOYAGER_JSON_CMD_REMOTE_SEARCH_TARGET
        VOYAGER_JSON_CMD_REMOTE_GET_ENVIRONMENT_DATA
        'nuova versione file di comando (ver 2.0)
        VOYAGER_JSON_CMD_ABORT
        VOYAGER_JSON_CMD_REMOTE_PRECISE_POINT_TARGET
        VOYAGER_JSON_CMD_REMOTE_PRECISE_POINT_TARGET_PA
        VOYAGER_JSON_CMD_REMOTE_GET_LIST_DRAGSCRIPT
        VOYAGER_JSON_CMD_REMOTE_SEQUENCE
        VOYAGER_JSON_CMD_REMOTE_DRAGSCRIPT
        VOYAGER_JSON_CMD_REMOTE_DRAGSCRIPT_SELF_CONTAINED
        VOYAGER_JSON_CMD_REMOTE_MOUNT_FASTCMD
        VOYAGER_JSON_CMD_REMOTE_GET_VOYAGER_PROFILES
        'robotic target
        VOYAGER_JSON_CMD_REMOTE_DRAGSCRIPT_SELFCONTAINED
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_GET_SET
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_GET_BASE_SEQUENCE
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_GET_TARGET
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_GET_SHOT
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_UPDATE_BASE_SEQUENCE
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_GETSEQ_BYPROFILE
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_ADD_BASE_SEQUENCE
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_REMOVE_BASE_SEQUENCE
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_UPDATE_SET
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_ADD_SET
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_REMOVE_SET
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_UPDATE_TARGET
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_ADD_TARGET
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_REMOVE_TARGET
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_GET_CONFIG_DATA_SHOT
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_UPDATE_SHOT
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_ADD_SHOT
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_MOVE_SHOT
        VOYAGER_JSON_CMD_REMOTE_ROBOTARGET_REMOVE_SHOT
        VOYAGER_JSON_CMD_REMOTE_GET_CCD_SIZEINFO_EX
        VOYAGER_JSON_CMD_REMOTE_ROBOCLIP_GET_TARGET_LIST
        VOYAGER_JSON_CMD_REMOTE_ROBOCLIP_UPDATE_TARGET
        VOYAGER_JSON_CMD_REMOTE_ROBOCLIP_REMOVE_TARGET
        VOYAGER_JSON_CMD_REMOTE_ROBOCLIP_ADD_TARGET
        VOYAGER_JSON_CMD_REMOTE_SET_PROFILE
        VOYAGER_JSON_CMD_AUTHENTICATE_ARRAY_ELEMENT
        VOYAGER_JSON_CMD_REMOTE_GET_CCD_CONFIGURATION
        VOYAGER_JSON_CMD_REMOTE_SET_VIKING_DATA_SEND
        VOYAGER_JSON_CMD_REMOTE_FLAT_DEVICE_CMD
        VOYAGER_JSON_CMD_REMOTE_SET_EMERGENCY_MODE
        VOYAGER_JSON_CMD_AUTHENTICATE_USER_TICKET
        VOYAGER_JSON_CMD_AUTHENTICATE_USER_BASE

        'eventi scatenati da comandi remoti
        VOYAGER_JSON_CMD_REMOTE_VIKING_SET_OUT
        VOYAGER_JSON_CMD_REMOTE_VIKING_SET_PWM
        VOYAGER_JSON_CMD_REMOTE_VIKING_SET_DAC
        VOYAGER_JSON_CMD_REMOTE_VIKING_SET_AUTOMA


        'risposte ad un server
        VOYAGER_JSON_CMD_RESPONSE_OK
        VOYAGER_JSON_CMD_RESPONSE_ERROR
        'risposte in ricezione
        VOYAGER_JSON_CMD_RESPONSE_AUTH
        VOYAGER_JSON_CMD_RESPONSE_AUTH_USER


    End Enum

    ''' <summary>
    ''' These initializers run once per instance, so each message gets its own Guid and the local
    ''' time of its creation, not the time it is handled.
    ''' </summary>
    Public GUID_ID As Guid = Guid.NewGuid   'id messaggio
    Public TimeStamp As DateTime = DateTime.Now 'data e ora del messaggio
    Public AzioneMessaggio As AZIONE_MESSAGGIO_ENUM = AZIONE_MESSAGGIO_ENUM.VUOTO 'tipo di messaggio
    Public Oggetto As Object = Nothing  'oggetto contenuto nel messaggio

    ''' <summary>
    ''' Builds a single diagnostic line from id, timestamp, action name and, when present, the
    ''' payload's own ToString text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim s_ritorno As New StringBuilder
        'id e data
        s_ritorno.Append("GUID: " + GUID_ID.ToString)
        s_ritorno.Append("   Timestamp " + VoyagerCommon.Utility.DateVarie.GetStringaDataGiornoOrarioMillesimi(TimeStamp))
        s_ritorno.Append("   AzioneMessagio: " + AzioneMessaggio.ToString)
        ' A message without a payload prints no Oggetto part; skipping it avoids calling ToString
        ' on Nothing.
        If Not IsNothing(Oggetto) Then
            s_ritorno.Append("   Oggetto: " + Oggetto.ToString)
        End If
        Return s_ritorno.ToString
    End Function

End Class

Public Class IngressoAnalogico

    Public Nome As String = "-"
    ''' <summary>
    ''' Marks a channel whose value has not been set; Valore starts with it until the constructor
    ''' assigns a real reading.
    ''' </summary>
    Public Const VALORE_INDEFINITO As Integer = -1
    Public Valore As Integer = VALORE_INDEFINITO
    Public Numero As Integer = 0
    Public PHY As Boolean = False
    Public PHYLabel As String = String.Empty
    Public PHYFactorScale As Double = 1
    Public PHYNullValue As Double = 0


    ''' <summary>
    ''' _numero is a String assigned to an Integer field, so it relies on implicit conversion. Text
    ''' that is not a number raises an InvalidCastException here.
    ''' </summary>
    Sub New(_numero As String, _nome As String, _valore As Integer)
        Numero = _numero
        Valore = _valore
        Nome = _nome
    End Sub

    ''' <summary>
    ''' Sets the four PHY fields together, so callers should pass all of them each time rather than
    ''' relying on earlier values.
    ''' </summary>
    Public Sub SetPHY(_PHY As Boolean, _PHYLabel As String, _PHYFactorScale As Double, _PHYNullValue As Double)
        PHY = _PHY
        PHYLabel = _PHYLabel
        PHYFactorScale = _PHYFactorScale
        PHYNullValue = _PHYNullValue
    End Sub

    ''' <summary>
    ''' Looks up keys 1 to num as Integer and prints each channel's Valore. If num exceeds the entry
    ''' count, it is clamped and a warning prefix is added. For example, num 5 with three entries
    ''' gives "[Incoerent size:1:v1,2:v2,3:v3]", and num 0 gives "[]".
    ''' </summary>
    Public Shared Function ToStringHashTable(ByRef HT As Hashtable, num As Integer) As String

        Dim ris As String

        Try
            Dim s As New System.Text.StringBuilder
            s.Append("[")
            If num > HT.Count Then
                num = HT.Count
                s.Append("Incoerent size:")
            End If
            For i As Integer = 1 To num
                If i > 1 Then
                    s.Append(",")
                End If
                ' A key that is absent, or stored with a different type such as Long, makes Item
                ' return Nothing. Reading Valore then throws, and the whole result becomes the
                ' exception text.
                Dim din As IngressoAnalogico = HT.Item(i)
                s.Append(i.ToString + ":" + din.Valore.ToString)
            Next
            s.Append("]")
            ris = s.ToString

        Catch ex As Exception
            ' The failure text ends with a line break, unlike the bracketed text returned on
            ' success.
            ris = "Exception:" + ex.Message + Environment.NewLine
        End Try

        Return ris

    End Function

End Class

Public Class IngressoDigitale

    ''' <summary>
    ''' Backed by a Byte, with UNDEF 0, OFF 1 and ON 2. The brackets let the keyword-like names OFF
    ''' and ON serve as members.
    ''' </summary>
    Enum STATO As Byte
        UNDEF
        [OFF]
        [ON]
    End Enum

    Public Nome As String = "-"
    Public Valore As STATO = STATO.UNDEF
    Public Numero As Integer = 0
    Public Count As Integer = 0


    ''' <summary>
    ''' As with the analog input, _numero is converted from String to Integer and fails on
    ''' non-numeric text.
    ''' </summary>
    Sub New(_numero As String, _nome As String, _valore As STATO, _count As Integer)
        Numero = _numero
        Valore = _valore
        Nome = _nome
        Count = _count
    End Sub

    ''' <summary>
    ''' Same walk and size clamp as the analog version, but prints the state name, for example
    ''' "[1:ON,2:UNDEF,3:OFF]".
    ''' </summary>
    Public Shared Function ToStringHashTable(ByRef HT As Hashtable, num As Integer) As String

        Dim ris As String

        Try
            Dim s As New System.Text.StringBuilder
            s.Append("[")
            If num > HT.Count Then
                num = HT.Count
                s.Append("Incoerent size:")
            End If
            For i As Integer = 1 To num
                If i > 1 Then
                    s.Append(",")
                End If
                Dim din As IngressoDigitale = HT.Item(i)
                s.Append(i.ToString + ":" + din.Valore.ToString)
            Next
            s.Append("]")
            ris = s.ToString

        Catch ex As Exception
            ris = "Exception:" + ex.Message + Environment.NewLine
        End Try

        Return ris

    End Function

    ''' <summary>
    ''' Label i reads element i - 1, so labels start at 1 while the array starts at 0. For example,
    ''' {True, False} with num 2 gives "[1:ON,2:OFF]". A False element prints OFF, so this form
    ''' never shows UNDEF.
    ''' </summary>
    Public Shared Function ToStringFromBooleanArray(num As Integer, ByRef HT() As Boolean) As String

        Dim ris As String

        Try
            Dim s As New System.Text.StringBuilder
            s.Append("[")

            ' There is no clamp here. A num greater than the array length raises
            ' IndexOutOfRangeException, which the Catch turns into the exception text, and a
            ' Nothing array fails the same way.
            For i As Integer = 1 To num
                If i > 1 Then
                    s.Append(",")
                End If
                If HT(i - 1) = True Then
                    s.Append(i.ToString + ":" + STATO.ON.ToString)
                Else
                    s.Append(i.ToString + ":" + STATO.OFF.ToString)
                End If

            Next
            s.Append("]")
            ris = s.ToString

        Catch ex As Exception
            ris = "Exception:" + ex.Message + Environment.NewLine
        End Try

        Return ris

    End Function

End Class
