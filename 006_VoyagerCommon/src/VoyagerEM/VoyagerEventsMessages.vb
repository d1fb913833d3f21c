' Builds the event messages and three relay-board commands as classes that fill text templates
' with their own public fields. Each event class inherits EventoGenerico: its constructor assigns
' JSONString, GetTipoEvento reports its IEvento kind, ToString gives a readable log line, and
' GetJSONEvent takes the base class's standard JSON text and replaces bracketed tokens with field
' values. Each command class inherits ComandoGenerico and builds its text in GetJSONCommand by
' replacing tokens in JSONString itself. Numbers go through InvariantCulture, so the decimal
' separator is always a dot whatever the machine's locale. Callers must set the public fields
' before asking for JSON.
Imports System.Text
Imports System.Globalization

Namespace VoyagerEM 'VoyagerEventsMessages

#Region "EVENTI WCF FROM VOYAGER SERVER" 'EVENTI DEL SERVER TCP/IP


    ''' <summary>
    ''' Evento anche di sistema, non viene caricato nella collezione eventi
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Signal
        Inherits EventoGenerico

        ''' <summary>
        ''' Integer carried in the JSON as the [CODICE] value; it normally holds a SIGNAL_EVENT
        ''' member, but any integer is accepted and sent unchanged.
        ''' </summary>
        Public Code As Integer

        ''' <summary>
        ''' The numeric values travel as plain integers, so renumbering a member changes what
        ''' receivers see. Values are grouped by the process named in the comments, no member has
        ''' the value 17, and the STATUS_ members start at 500 so they stay apart from the RUN_
        ''' codes.
        ''' </summary>
        Public Enum SIGNAL_EVENT
            FOCUS_ERROR = 1

            'NODO Voyager.exe
            RUN_CLEAR = 2

            'NODO SCArray.exe
            RUN_SCARRAY_FOCUS_ALL = 3
            RUN_PRECISE_POINTING = 4
            RUN_FOCUS = 5
            RUN_SCARRAY_AUTOFLAT = 6
            RUN_SCARRAY_AUTOFOCUS = 7
            RUN_SCARRAY_CONNECT_ALL = 8
            RUN_SCARRAY_DISCONNECT_ALL = 9
            RUN_SCARRAY_FILTERS_CHANGE = 10
            RUN_SCARRAY_FILTERS_GET_ACTUAL = 11
            RUN_SCARRAY_FOCUSERS_MOVE = 12
            RUN_SCARRAY_FOCUSERS_OFFSET = 13
            RUN_SCARRAY_ROTATORS_MOVE = 14

            'NODO SSS.exe
            RUN_SETUP_CONNECT = 15
            RUN_SETUP_DISCONNECT = 16

            'NODO Voyager.exe
            RUN_CAMERA_SHOT = 18
            RUN_COOLING = 19
            RUN_FOCUSER_MOVE_TO = 20
            RUN_FOCUSER_OFFSET = 21
            RUN_ROTATOR_GOTO = 22
            RUN_FLAT = 23
            RUN_FILTER_CHANGE_TO = 24
            RUN_PLATE_SOLVING_ACTUAL_LOCATION = 25
            RUN_SCARRAY_SEQUENCE = 26

            'AGGIORNAMENTO 1.5
            RUN_SCARRAY_CREATE_DIR = 27
            RUN_SCARRAY_COOLING = 28
            RUN_SCARRAY_GET_TEMPS = 29
            RUN_SCARRAY_CAMERA_SHOT = 30

            'AGGIORNAMENTO 1.6
            RUN_TELESCOPE_GOTO = 31
            RUN_RUN_EXTERNAL = 32
            RUN_SCARRAY_FOCUS_LOCALFIELD_ALL = 33
            RUN_SCARRAY_AUTOFOCUS_LOCALFIELD = 34
            RUN_ROTATOR_SYNC = 35
            RUN_PRECISE_ROTATE_SKYPA = 36
            RUN_SCARRAY_NODE_EXEC_DS = 37 'NODO ESECUTIVO CIELO DEGLI SPECCHI SPEC

            'AGGIUNTA FRONTEND
            STATUS_ERROR = 500
            STATUS_IDLE = 501
            STATUS_RUN = 502
            STATUS_STOPPED = 503
            STATUS_UNDEFINED = 504
            STATUS_WARNING = 505
            STATUS_UNKNOW = 506
        End Enum

        Public Sub New()
            JSONString =
                ""
        End Sub

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.SIGNAL
        End Function

        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder()
            sb.Append("Code: " & Code)
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Code is converted with InvariantCulture, so a value of 502 becomes the text 502 in place
        ''' of [CODICE].
        ''' </summary>
        Public Overrides Function GetJSONEvent() As String
            Return GetStandardJSONEvent().Replace("[CODICE]", Convert.ToString(Code, CultureInfo.InvariantCulture))
        End Function

    End Class

    ''' <summary>
    ''' Reports the managed state and client number of a relay board as an event.
    ''' </summary>
    Public Class VikingManaged
        Inherits EventoGenerico

        ''' <summary>
        ''' Expected to hold TRUE or FALSE; GetJSONEvent lowercases it, so TRUE becomes true. A
        ''' Nothing value throws when that call runs.
        ''' </summary>
        Public IsManaged As String 'TRUE o FALSE
        Public ClientNum As Integer

        Public Sub New()
            JSONString =
                ""
            JSONString += ""
            JSONString += ""
            JSONString += ""
        End Sub

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.VIKING_MANAGED
        End Function

        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder()
            sb.Append("IsManaged: " & IsManaged)
            sb.Append(", ClientNum: " & ClientNum)
            Return sb.ToString()
        End Function

        Public Overrides Function GetJSONEvent() As String
            ' Both tokens are replaced in one chain; ClientNum 3 becomes 3, with no locale
            ' grouping.
            Return GetStandardJSONEvent().Replace("[IS_MANAGED]", IsManaged.ToString().ToLower()).Replace("[CLIENT_NUMBER]", Convert.ToString(ClientNum, CultureInfo.InvariantCulture))
        End Function
    End Class

    ''' <summary>
    ''' Carries only the number of the client that disconnected.
    ''' </summary>
    Public Class VikingDisconnected
        Inherits EventoGenerico
        Public ClientNum As Integer

        Public Sub New()
            JSONString =
                ""
            JSONString += ""
            JSONString += ""
        End Sub

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.VIKING_DISCONNECTED
        End Function

        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder()
            sb.Append("ClientNum: " & ClientNum)
            Return sb.ToString()
        End Function

        Public Overrides Function GetJSONEvent() As String
            Return GetStandardJSONEvent().Replace("[CLIENT_NUMBER]", Convert.ToString(ClientNum, CultureInfo.InvariantCulture))
        End Function
    End Class

    ''' <summary>
    ''' Wraps a VirtualMountDataClass snapshot; every member of VMD is read when the event is logged
    ''' or serialised.
    ''' </summary>
    Public Class VirtualMountData
        Inherits EventoGenerico
        ''' <summary>
        ''' Must be assigned before ToString or GetJSONEvent is called; both read its members
        ''' without a Nothing check and would throw a NullReferenceException.
        ''' </summary>
        Public VMD As VirtualMountDataClass

        Public Sub New()
            JSONString =
                ""
        End Sub

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.VIRTUAL_MOUNT_DATA
        End Function

        ''' <summary>
        ''' Uses plain string concatenation, so the numbers here follow the current culture; under a
        ''' comma locale RA 12.5 prints as 12,5, unlike the JSON form.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder()
            sb.Append("RA: " & VMD.RA)
            sb.Append(", DEC: " & VMD.DEC)
            sb.Append(", LST: " & VMD.LST)
            sb.Append(", AZ: " & VMD.AZ)
            sb.Append(", ALT: " & VMD.ALT)
            sb.Append(", PIER: " & VMD.Pier)
            sb.Append(", FLIP: " & VMD.FlipTime)
            sb.Append(", IS_CONNECTED: " & VMD.IsConnected.ToString())
            Return sb.ToString()
        End Function

        Public Overrides Function GetJSONEvent() As String
            ' RA, DEC, LST, AZ and ALT are written with InvariantCulture, so 12.5 stays 12.5.
            ' IS_CONNECTED is lowercased to true or false, and Pier and FlipTime are inserted as
            ' they are.
            Return GetStandardJSONEvent().Replace("[RA]", Convert.ToString(VMD.RA, CultureInfo.InvariantCulture)).
                Replace("[DEC]", Convert.ToString(VMD.DEC, CultureInfo.InvariantCulture)).
                Replace("[IS_CONNECTED]", VMD.IsConnected.ToString().ToLower()).
                Replace("[LST]", Convert.ToString(VMD.LST, CultureInfo.InvariantCulture)).
                Replace("[AZ]", Convert.ToString(VMD.AZ, CultureInfo.InvariantCulture)).
                Replace("[ALT]", Convert.ToString(VMD.ALT, CultureInfo.InvariantCulture)).
                Replace("[PIER]", VMD.Pier).
                Replace("[FLIP]", VMD.FlipTime)
        End Function
    End Class

    ''' <summary>
    ''' Sends the program version, its sub-version and the messaging version as text.
    ''' </summary>
    Public Class Version
        Inherits EventoGenerico

        Public VOYVersion As String
        Public VOYSubver As String
        Public MsgVersion As String

        Public Sub New()
            JSONString =
                ""
        End Sub

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.VERSION
        End Function

        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder()
            sb.Append("VOYAGER_VER: " & VOYVersion)
            sb.Append(", VOYAGER_SUB_VER: " & VOYSubver)
            sb.Append(", MESSAGING_VER: " & MsgVersion)

            Return sb.ToString()
        End Function

        Public Overrides Function GetJSONEvent() As String
            ' String.Replace with a Nothing replacement removes the token, so a missing VOYVersion
            ' or VOYSubver leaves an empty value. MsgVersion.ToString() throws instead if
            ' MsgVersion is Nothing.
            Return GetStandardJSONEvent().Replace("[VOYAGER_VER]", VOYVersion).
                                          Replace("[VOYAGER_SUB_VER]", VOYSubver).
                                          Replace("[MESSAGING_VER]", MsgVersion.ToString())
        End Function
    End Class

    ''' <summary>
    ''' Adds no fields; the standard JSON text is sent unchanged apart from what the base class
    ''' fills in.
    ''' </summary>
    Public Class ShutDown
        Inherits EventoGenerico

        Public Sub New()
            JSONString =
                ""
        End Sub

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.SHUTDOWN
        End Function

        Public Overrides Function GetJSONEvent() As String
            Return GetStandardJSONEvent()
        End Function
    End Class

    ''' <summary>
    ''' Reports the progress of a single exposure: file, exposure length, time elapsed, percentage
    ''' and a status code.
    ''' </summary>
    Public Class ShotRunning
        Inherits EventoGenerico

        Public Enum SHOT_RUNNING_STATUS
            IDLE = 0
            EXPOSE = 1
            DOWNLOAD = 2
            WAIT_JPG = 3
            ERRORE = 4
        End Enum

        ''' <summary>
        ''' Must not be Nothing when GetJSONEvent runs, because Path.GetFileName would return
        ''' Nothing and the following Replace call would throw.
        ''' </summary>
        Public FileName As String
        Public Exposure As Double
        Public Elapsed As Double
        Public ElapsedPerc As Integer
        ''' <summary>
        ''' Holds a SHOT_RUNNING_STATUS value as an Integer, so it is sent as a number such as 1 for
        ''' EXPOSE.
        ''' </summary>
        Public Status As Integer

        Public Sub New()
            JSONString =
                ""
            JSONString += ""
            JSONString += ""
            JSONString += ""
            JSONString += ""
            JSONString += ""
        End Sub

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.SHOT_RUNNING
        End Function

        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder()
            sb.Append("FileName: " & FileName)
            sb.Append(", Exposure: " & Exposure.ToString())
            sb.Append(", Elapsed: " & Elapsed.ToString())
            sb.Append(", ElapsedPerc: " & ElapsedPerc.ToString())
            sb.Append(", Status: " & Status.ToString())
            Return sb.ToString()
        End Function

        Public Overrides Function GetJSONEvent() As String
            Return GetStandardJSONEvent().
                Replace("[FILENAME]", System.IO.Path.GetFileName(FileName).Replace("\", "\\").Replace("""", "")).
                Replace("[EXPOSURE]", Convert.ToString(Exposure, CultureInfo.InvariantCulture)).
                Replace("[ELAPSED]", Convert.ToString(Elapsed, CultureInfo.InvariantCulture)).
                Replace("[ELAPSED_PERC]", Convert.ToString(ElapsedPerc, CultureInfo.InvariantCulture)).
                Replace("[STATUS]", Convert.ToString(Status, CultureInfo.InvariantCulture))
        End Function
    End Class

    ''' <summary>
    ''' Command that asks a relay board, chosen by ClientNum, to set DAC output DACNumber to
    ''' ValoreRichiesto.
    ''' </summary>
    Public Class RemoteVikingSetDAC
        Inherits ComandoGenerico
        Public UniqueID As String = String.Empty
        Public DACNumber As Integer = 0
        Public ValoreRichiesto As Integer = 0
        Public ClientNum As Integer = 1

        Public Sub New()
            JSONString =
                ""
        End Sub

        Public Overrides Function GetTipoComando() As IComando._TipoComando
            Return IComando._TipoComando.REMOTE_VIKING_SET_DAC
        End Function

        Public Overrides Function GetJSONCommand() As String
            ' Each Replace writes back into JSONString, so the tokens are used up on the first
            ' call. Set every field before calling, because a later call returns the text built
            ' the first time.
            JSONString = JSONString.Replace("[UNIQUE_ID]", """" + UniqueID + """")
            ' The replacement text puts a colon and a double quote before the number, so the
            ' template is expected to hold [CLIENT_NUMBER] right after its key.
            JSONString = JSONString.Replace("[CLIENT_NUMBER]", ":""" + Convert.ToString(ClientNum, CultureInfo.InvariantCulture))
            JSONString = JSONString.Replace("[DAC_NUMBER]", "" + DACNumber.ToString)
            JSONString = JSONString.Replace("[VALUE]", "" + ValoreRichiesto.ToString)
            ' [ID] is replaced last with the ID from the base class. It does not collide with
            ' [UNIQUE_ID], whose text does not contain the [ID] sequence.
            JSONString = JSONString.Replace("[ID]", CStr(ID))

            Return JSONString
        End Function
    End Class

    ''' <summary>
    ''' Same layout as the DAC command, but it targets PWM channel PWMNumber and fills [PWM_NUMBER]
    ''' instead.
    ''' </summary>
    Public Class RemoteVikingSetPWM
        Inherits ComandoGenerico
        Public UniqueID As String = String.Empty
        Public PWMNumber As Integer = 0
        Public ValoreRichiesto As Integer = 0
        Public ClientNum As Integer = 1

        Public Sub New()
            JSONString =
                ""
        End Sub

        Public Overrides Function GetTipoComando() As IComando._TipoComando
            Return IComando._TipoComando.REMOTE_VIKING_SET_PWM
        End Function

        Public Overrides Function GetJSONCommand() As String
            ' Replaces tokens in JSONString in place like the DAC command, so this method gives
            ' fresh values only on its first call.
            JSONString = JSONString.Replace("[UNIQUE_ID]", """" + UniqueID + """")
            JSONString = JSONString.Replace("[CLIENT_NUMBER]", ":""" + Convert.ToString(ClientNum, CultureInfo.InvariantCulture))
            JSONString = JSONString.Replace("[PWM_NUMBER]", "" + PWMNumber.ToString)
            JSONString = JSONString.Replace("[VALUE]", "" + ValoreRichiesto.ToString)
            JSONString = JSONString.Replace("[ID]", CStr(ID))

            Return JSONString
        End Function
    End Class

    ''' <summary>
    ''' Sets relay output OutNumber of the board chosen by ClientNum to one of the UscitaRele.STATO
    ''' states.
    ''' </summary>
    Public Class RemoteVikingSetOut
        Inherits ComandoGenerico
        'SWITCH_NET_REMOTE_VIKING_SET_{RELE}_{ON,OFF,STEADY,BLINKSTOP,BLINK1,BLINK2,BLINK3,BLINK4}:{NOME_VIKING}
        Public UniqueID As String = String.Empty
        Public OutNumber As Integer = 0
        ''' <summary>
        ''' Defaults to UNDEF, so the command carries UNDEF unless a state is assigned before
        ''' GetJSONCommand.
        ''' </summary>
        Public StatoRichiesto As UscitaRele.STATO = UscitaRele.STATO.UNDEF
        Public ClientNum As Integer = 1

        Public Sub New()
            JSONString =
                ""
        End Sub

        Public Overrides Function GetTipoComando() As IComando._TipoComando
            Return IComando._TipoComando.REMOTE_VIKING_SET_OUT
        End Function

        Public Overrides Function GetJSONCommand() As String

            JSONString = JSONString.Replace("[UNIQUE_ID]", """" + UniqueID + """")
            JSONString = JSONString.Replace("[CLIENT_NUMBER]", ":""" + Convert.ToString(ClientNum, CultureInfo.InvariantCulture))
            JSONString = JSONString.Replace("[OUT_NUMBER]", "" + OutNumber.ToString)
            ' The enum member name, not its number, is quoted into the JSON, so a state of UNDEF
            ' gives "UNDEF".
            JSONString = JSONString.Replace("[STATE]", """" + StatoRichiesto.ToString + """")
            ' This and the earlier replacements change JSONString itself, so build the command
            ' once after setting OutNumber and StatoRichiesto.
            JSONString = JSONString.Replace("[ID]", CStr(ID))

            Return JSONString
        End Function
    End Class


#End Region

End Namespace
