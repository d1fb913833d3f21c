' Handles the successful replies to commands the client has sent, and defines the parameter
' objects that carry each command. Each reply handler first checks that MioStato holds the waiting
' state for its own command. On a match it marks the command's CommandResult as executed, writes
' an INFO log line and raises LogData. Otherwise it throws, and its own Catch stores the message
' and marks the result as not executed. The get-all handler also copies the reply's application
' state and five value lists into the relay, digital input, analog input, PWM and DAC collections
' under the SincroDati lock.
Imports System.Data.SQLite
Imports System.Text

Imports System.Net.Sockets

Imports Libreria
Imports VoyagerCommon.Utility
Imports VoyagerCommon.VikingEM

Partial Public Class VikingClient

    ''' <summary>
    ''' Lock object for every SyncLock in the get-all handler. It must be assigned before a get-all
    ''' reply arrives, because SyncLock on Nothing throws.
    ''' </summary>
    Private SincroDati As Object
    ''' <summary>
    ''' Logical client state. A reply handler accepts its reply only when this equals that handler's
    ''' WAIT value, and it puts the current value in the error text otherwise.
    ''' </summary>
    Private MioStato As STATO_LOGICO_CLIENT
    ''' <summary>
    ''' Receives the INFO line that each handler writes after a successful reply.
    ''' </summary>
    Private MioLogger As Logger


    'GET_STATI_ALL
    '--------------------------------------------------------------------------------
    Public Sub MANAGE_RispostaOK_GetStatiAll(ByRef PARAM As CMD_PARAMS_GetStatiAll, ByRef JSON_HashTable As Hashtable)
        ' Any failure below is reported through PARAM.CR, not thrown to the caller: a wrong state,
        ' a missing entry, a failed cast or a short list.
        Try
            ' The reply is processed only while the client waits for get-all; in any other state
            ' the Else branch rejects it.
            If (MioStato = STATO_LOGICO_CLIENT.GET_STATI_ALL_WAIT) Then

                ' The new application state is parsed and applied before any value list is read.
                ' If a later list is missing or short, the state change has already happened when
                ' the Catch marks the command as not executed.
                Dim s_stato_new As AppState.STATO_ENUM = VoyagerCommon.VikingEM.AppState.ConvertiStatoFromStringToEnum(CStr(JSON_HashTable("")("")))
                Me.AggiornaStato(s_stato_new)

                Dim i As Integer

                ' The count and the list are read as separate entries, and the loop trusts the
                ' count. A count larger than the list raises an index error, which is caught below
                ' after the earlier items have already been written.
                Dim numero As Integer = CInt(JSON_HashTable("")(""))
                Dim arrayValori As ArrayList = CType(JSON_HashTable("")(""), ArrayList)

                ' Each group is updated under its own lock, not under one lock for the whole
                ' reply. Another thread that takes SincroDati between two groups can see new relay
                ' values next to old input values.
                SyncLock Me.SincroDati
                    ' Collection keys start at 1 and the list starts at 0, hence i - 1. A count of
                    ' 0 skips the loop and leaves the relays unchanged.
                    For i = 1 To numero
                        Dim valore As Integer = CInt(arrayValori(i - 1))
                        ' Only the value 1 maps to ON; for example, 0 and 2 both give OFF.
                        CType(OUT_Rele(i), UscitaRele).Valore = IIf((valore = 1), UscitaRele.STATO.ON, UscitaRele.STATO.OFF)
                    Next
                End SyncLock

                Dim j As Integer

                ' Digital inputs follow the same count-then-list pattern as the relays, with j as
                ' the 1-based key and j - 1 as the list index.
                Dim numero_inDigitali As Integer = CInt(JSON_HashTable("")(""))
                Dim arrayValori_inDigitali As ArrayList = CType(JSON_HashTable("")(""), ArrayList)

                SyncLock Me.SincroDati
                    For j = 1 To numero_inDigitali
                        Dim valore As Integer = CInt(arrayValori_inDigitali(j - 1))
                        CType(IN_Digitali(j), IngressoDigitale).Valore = IIf((valore = 1), IngressoDigitale.STATO.ON, UscitaRele.STATO.OFF)
                    Next
                End SyncLock

                Dim k As Integer

                ' Analog values are copied as plain integers, with no ON/OFF mapping. CInt fails
                ' on an item that is not numeric, and this stops the update partway through the
                ' group.
                Dim numero_inAnalogici As Integer = CInt(JSON_HashTable("")(""))
                Dim arrayValori_inAnalogici As ArrayList = CType(JSON_HashTable("")(""), ArrayList)

                SyncLock Me.SincroDati
                    For k = 1 To numero_inAnalogici
                        Dim valore As Integer = CInt(arrayValori_inAnalogici(k - 1))
                        CType(IN_Analogici(k), IngressoAnalogico).Valore = valore
                    Next
                End SyncLock

                Dim a As Integer

                ' The PWM and DAC groups repeat the same pattern. They write through Me.PWM and
                ' Me.DAC, and cast to the VoyagerCommon types that share those names.
                Dim numero_PWMs As Integer = CInt(JSON_HashTable("")(""))
                Dim arrayValori_PWMs As ArrayList = CType(JSON_HashTable("")(""), ArrayList)

                SyncLock Me.SincroDati
                    For a = 1 To numero_PWMs
                        Dim valore As Integer = CInt(arrayValori_PWMs(a - 1))
                        CType(Me.PWM(a), VoyagerCommon.PWM).Valore = valore
                    Next
                End SyncLock

                Dim b As Integer

                Dim numero_DACs As Integer = CInt(JSON_HashTable("")(""))
                Dim arrayValori_DACs As ArrayList = CType(JSON_HashTable("")(""), ArrayList)

                SyncLock Me.SincroDati
                    For b = 1 To numero_DACs
                        Dim valore As Integer = CInt(arrayValori_DACs(b - 1))
                        CType(Me.DAC(b), VoyagerCommon.DAC).Valore = valore
                    Next
                End SyncLock

                'INIZIO PROCESSAZIONE STATO CLIENT
                PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)
                '--------------------------------------------------------------------------------
                Dim sb As StringBuilder = New StringBuilder()
                ' The summary starts with the new state. Then, for each group, it adds the count
                ' and the text that the type's ToStringHashTable builds from the collection and
                ' that same count.
                sb.Append(s_stato_new.ToString)
                sb.Append(" OUT: " & numero & " {" & UscitaRele.ToStringHashTable(Me.OUT_Rele, numero))
                sb.Append(" INDIG: " & numero_inDigitali & " {" & IngressoDigitale.ToStringHashTable(Me.IN_Digitali, numero_inDigitali))
                sb.Append(" INANAL: " & numero_inAnalogici & " {" & IngressoAnalogico.ToStringHashTable(Me.IN_Analogici, numero_inAnalogici))
                sb.Append(" PWM: " & numero_PWMs & " {" & VoyagerCommon.PWM.ToStringHashTable(Me.PWM, numero_PWMs))
                sb.Append(" DAC: " & numero_DACs & " {" & VoyagerCommon.DAC.ToStringHashTable(Me.DAC, numero_DACs))

                'LOG SCRIVI
                MioLogger.ScrivoLogger(Logger.Livello.INFO, "getstatiall ok --> " & sb.ToString(), "VikingClient", "MANAGE_RispostaOK_GetStatiAll")
                '--------------------------------------------------------------------------------
                'FINE PROCESSAZIONE STATO CLIENT

                'SENDER DATA
                RaiseEvent LogData("getstatiall ok --> " & sb.ToString())

            Else
                ' Thrown only to reach the Catch below. Its message, including the current
                ' MioStato, becomes the result's reason.
                Throw New Exception("getstatiall ok --> stato sbagliato: comando arrivato quando il client è in stato: " & Me.MioStato.ToString)
            End If

        Catch ex As Exception
            ' The reason is stored first, then the outcome is forced to NON_ESEGUITO, whatever
            ' outcome was set before.
            PARAM.CR.SetMotivo(ex.Message)
            PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
        End Try
    End Sub

    'SET_OUT
    '--------------------------------------------------------------------------------
    Public Sub MANAGE_RispostaOK_SetOut(ByRef PARAM As CMD_PARAMS_SetOut, ByRef JSON_HashTable As Hashtable)
        Try
            ' This reply carries nothing the handler reads. JSON_HashTable is ignored, and only
            ' the state check decides the outcome.
            If (MioStato = STATO_LOGICO_CLIENT.SET_OUT_WAIT) Then

                'INIZIO PROCESSAZIONE STATO CLIENT
                PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)
                '--------------------------------------------------------------------------------
                'LOG SCRIVI
                MioLogger.ScrivoLogger(Logger.Livello.INFO, "setout ok", "VikingClient", "MANAGE_RispostaOK_SetOut")
                '--------------------------------------------------------------------------------
                'FINE PROCESSAZIONE STATO CLIENT

                'SENDER DATA
                RaiseEvent LogData("setout ok")

            Else
                ' Caught a few lines below and turned into a NON_ESEGUITO result with this text as
                ' the reason.
                Throw New Exception("setout ok --> stato sbagliato: comando arrivato quando il client è in stato: " & Me.MioStato.ToString)
            End If

        Catch ex As Exception
            PARAM.CR.SetMotivo(ex.Message)
            PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
        End Try
    End Sub

    'SET_ALL_OUT
    '--------------------------------------------------------------------------------
    Public Sub MANAGE_RispostaOK_SetAllOut(ByRef PARAM As CMD_PARAMS_SetAllOut, ByRef JSON_HashTable As Hashtable)
        Try
            ' Same confirmation pattern as SetOut, keyed on SET_ALL_OUT_WAIT. No local relay value
            ' is changed from the reply.
            If (MioStato = STATO_LOGICO_CLIENT.SET_ALL_OUT_WAIT) Then

                'INIZIO PROCESSAZIONE STATO CLIENT
                PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)
                '--------------------------------------------------------------------------------
                'LOG SCRIVI
                MioLogger.ScrivoLogger(Logger.Livello.INFO, "setallout ok", "VikingClient", "MANAGE_RispostaOK_SetAllOut")
                '--------------------------------------------------------------------------------
                'FINE PROCESSAZIONE STATO CLIENT

                'SENDER DATA
                RaiseEvent LogData("setallout ok")

            Else
                ' The rejection message names the current state so the logged reason shows where
                ' the client stood.
                Throw New Exception("setallout ok --> stato sbagliato: comando arrivato quando il client è in stato: " & Me.MioStato.ToString)
            End If

        Catch ex As Exception
            PARAM.CR.SetMotivo(ex.Message)
            PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
        End Try
    End Sub

    'SET_PWM
    '--------------------------------------------------------------------------------
    Public Sub MANAGE_RispostaOK_SetPWM(ByRef PARAM As CMD_PARAMS_SetPWM, ByRef JSON_HashTable As Hashtable)
        Try
            ' Only confirms the single PWM command. The local PWM collection is refreshed only by
            ' the get-all handler above.
            If (MioStato = STATO_LOGICO_CLIENT.SET_PWM_WAIT) Then

                'INIZIO PROCESSAZIONE STATO CLIENT
                PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)
                '--------------------------------------------------------------------------------
                'LOG SCRIVI
                MioLogger.ScrivoLogger(Logger.Livello.INFO, "setpwm ok", "VikingClient", "MANAGE_RispostaOK_SetPWM")
                '--------------------------------------------------------------------------------
                'FINE PROCESSAZIONE STATO CLIENT

                'SENDER DATA
                RaiseEvent LogData("setpwm ok")

            Else
                Throw New Exception("setpwm ok --> stato sbagliato: comando arrivato quando il client è in stato: " & Me.MioStato.ToString)
            End If

        Catch ex As Exception
            PARAM.CR.SetMotivo(ex.Message)
            PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
        End Try
    End Sub

    'SET_ALL_PWM
    '--------------------------------------------------------------------------------
    Public Sub MANAGE_RispostaOK_SetAllPWM(ByRef PARAM As CMD_PARAMS_SetAllPWM, ByRef JSON_HashTable As Hashtable)
        Try
            ' The outcome depends only on MioStato matching SET_ALL_PWM_WAIT; the reply body is
            ' not inspected.
            If (MioStato = STATO_LOGICO_CLIENT.SET_ALL_PWM_WAIT) Then

                'INIZIO PROCESSAZIONE STATO CLIENT
                PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)
                '--------------------------------------------------------------------------------
                'LOG SCRIVI
                MioLogger.ScrivoLogger(Logger.Livello.INFO, "setallpwm ok", "VikingClient", "MANAGE_RispostaOK_SetAllPWM")
                '--------------------------------------------------------------------------------
                'FINE PROCESSAZIONE STATO CLIENT

                'SENDER DATA
                RaiseEvent LogData("setallpwm ok")

            Else
                Throw New Exception("setallpwm ok --> stato sbagliato: comando arrivato quando il client è in stato: " & Me.MioStato.ToString)
            End If

        Catch ex As Exception
            PARAM.CR.SetMotivo(ex.Message)
            PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
        End Try
    End Sub

    'SET_DAC
    '--------------------------------------------------------------------------------
    Public Sub MANAGE_RispostaOK_SetDAC(ByRef PARAM As CMD_PARAMS_SetDAC, ByRef JSON_HashTable As Hashtable)
        Try
            ' The DAC reply is confirmed without reading any value back. Local DAC values change
            ' only when a get-all reply is parsed.
            If (MioStato = STATO_LOGICO_CLIENT.SET_DAC_WAIT) Then

                'INIZIO PROCESSAZIONE STATO CLIENT
                PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)
                '--------------------------------------------------------------------------------
                'LOG SCRIVI
                MioLogger.ScrivoLogger(Logger.Livello.INFO, "setdac ok", "VikingClient", "MANAGE_RispostaOK_SetDAC")
                '--------------------------------------------------------------------------------
                'FINE PROCESSAZIONE STATO CLIENT

                'SENDER DATA
                RaiseEvent LogData("setdac ok")

            Else
                Throw New Exception("setdac ok --> stato sbagliato: comando arrivato quando il client è in stato: " & Me.MioStato.ToString)
            End If

        Catch ex As Exception
            PARAM.CR.SetMotivo(ex.Message)
            PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
        End Try
    End Sub

    'SET_ALL_DAC
    '--------------------------------------------------------------------------------
    Public Sub MANAGE_RispostaOK_SetAllDAC(ByRef PARAM As CMD_PARAMS_SetAllDAC, ByRef JSON_HashTable As Hashtable)
        Try
            ' Set-all DAC confirmation, gated on SET_ALL_DAC_WAIT like its single-channel
            ' counterpart.
            If (MioStato = STATO_LOGICO_CLIENT.SET_ALL_DAC_WAIT) Then

                'INIZIO PROCESSAZIONE STATO CLIENT
                PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)
                '--------------------------------------------------------------------------------
                'LOG SCRIVI
                MioLogger.ScrivoLogger(Logger.Livello.INFO, "setalldac ok", "VikingClient", "MANAGE_RispostaOK_SetAllDAC")
                '--------------------------------------------------------------------------------
                'FINE PROCESSAZIONE STATO CLIENT

                'SENDER DATA
                RaiseEvent LogData("setalldac ok")

            Else
                Throw New Exception("setalldac ok --> stato sbagliato: comando arrivato quando il client è in stato: " & Me.MioStato.ToString)
            End If

        Catch ex As Exception
            PARAM.CR.SetMotivo(ex.Message)
            PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
        End Try
    End Sub

    'SET_LINK
    '--------------------------------------------------------------------------------
    Public Sub MANAGE_RispostaOK_SetLink(ByRef PARAM As CMD_PARAMS_SetLink, ByRef JSON_HashTable As Hashtable)
        Try
            ' Although SetLink carries an AppState value, this handler does not call
            ' AggiornaStato. Among these handlers, only the get-all reply updates the application
            ' state.
            If (MioStato = STATO_LOGICO_CLIENT.SET_LINK_WAIT) Then

                'INIZIO PROCESSAZIONE STATO CLIENT
                PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)
                '--------------------------------------------------------------------------------
                'LOG SCRIVI
                MioLogger.ScrivoLogger(Logger.Livello.INFO, "setlink ok", "VikingClient", "MANAGE_RispostaOK_SetLink")
                '--------------------------------------------------------------------------------
                'FINE PROCESSAZIONE STATO CLIENT

                'SENDER DATA
                RaiseEvent LogData("setlink ok")

            Else
                Throw New Exception("setlink ok --> stato sbagliato: comando arrivato quando il client è in stato: " & Me.MioStato.ToString)
            End If

        Catch ex As Exception
            PARAM.CR.SetMotivo(ex.Message)
            PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
        End Try
    End Sub

    'SET_AUTOMA
    '--------------------------------------------------------------------------------
    Public Sub MANAGE_RispostaOK_SetAutoma(ByRef PARAM As CMD_PARAMS_SetAutoma, ByRef JSON_HashTable As Hashtable)
        Try
            ' Automation confirmations follow the same pattern; neither the output number nor the
            ' state sent with the command is checked against the reply.
            If (MioStato = STATO_LOGICO_CLIENT.SET_AUTOMA_WAIT) Then

                'INIZIO PROCESSAZIONE STATO CLIENT
                PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)
                '--------------------------------------------------------------------------------
                'LOG SCRIVI
                MioLogger.ScrivoLogger(Logger.Livello.INFO, "setautoma ok", "VikingClient", "MANAGE_RispostaOK_SetAutoma")
                '--------------------------------------------------------------------------------
                'FINE PROCESSAZIONE STATO CLIENT

                'SENDER DATA
                RaiseEvent LogData("setautoma ok")

            Else
                Throw New Exception("setautoma ok --> stato sbagliato: comando arrivato quando il client è in stato: " & Me.MioStato.ToString)
            End If

        Catch ex As Exception
            PARAM.CR.SetMotivo(ex.Message)
            PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
        End Try
    End Sub

    ''' <summary>
    ''' Abstract base for command parameters. GetID and GetCR let callers handle any command through
    ''' ICMD_PARAMS without knowing its concrete type.
    ''' </summary>
    Public MustInherit Class CMD_PARAMS
        Implements ICMD_PARAMS

        Public TimeoutSecondi As Integer
        Public CR As CommandResult
        ''' <summary>
        ''' Defaults to DateTime.MinValue, the earliest DateTime, until a caller assigns it.
        ''' </summary>
        Public Executed As DateTime = DateTime.MinValue
        Public ID As Integer
        ''' <summary>
        ''' Included first in every subclass's ToString text.
        ''' </summary>
        Public JSON_String As String

        Public Function GetID() As Integer Implements ICMD_PARAMS.GetID
            Return ID
        End Function

        Public Function GetCR() As CommandResult Implements ICMD_PARAMS.GetCR
            Return CR
        End Function
    End Class

    ''' <summary>
    ''' Does not inherit CMD_PARAMS, so it is not an ICMD_PARAMS. It declares its own TimeoutSecondi
    ''' and CR and has no ID or JSON text.
    ''' </summary>
    Public Class CMD_PARAMS_Connessione
        Public IP As String
        Public Porta As Integer
        Public TimeoutSecondi As Integer
        Public CR As CommandResult

        ''' <summary>
        ''' Appends IP, port and timeout in that order, with no separator between them.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & IP)
            sb.Append("" & Porta)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

    Public Class CMD_PARAMS_Disconnect
        Inherits CMD_PARAMS

        ''' <summary>
        ''' Each subclass below pairs the shared fields with one field typed as the matching
        ''' VikingEM command.
        ''' </summary>
        Public CMD As VikingEM.Disconnect

        ''' <summary>
        ''' Like every ToString below, this concatenates the JSON text, the ID and the timeout with
        ''' no separator. For example, ID 12 and timeout 5 appear as 125 directly after the JSON.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & JSON_String)
            sb.Append("" & ID)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

    Public Class CMD_PARAMS_GetStatiAll
        Inherits CMD_PARAMS

        ''' <summary>
        ''' The get-all command needs no extra field, so the reply handler gets every value it
        ''' stores from the reply itself.
        ''' </summary>
        Public CMD As VikingEM.GetStatiAll

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & JSON_String)
            sb.Append("" & ID)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

    Public Class CMD_PARAMS_GetStatoDAC
        Inherits CMD_PARAMS

        ''' <summary>
        ''' Query commands such as this one add only the command field to the base.
        ''' </summary>
        Public CMD As VikingEM.GetStatoDAC

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & JSON_String)
            sb.Append("" & ID)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

    Public Class CMD_PARAMS_GetStatoInAnalogici
        Inherits CMD_PARAMS

        Public CMD As VikingEM.GetStatoInAnalogici

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & JSON_String)
            sb.Append("" & ID)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

    Public Class CMD_PARAMS_GetStatoInDigitali
        Inherits CMD_PARAMS

        Public CMD As VikingEM.GetStatoInDigitali

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & JSON_String)
            sb.Append("" & ID)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

    Public Class CMD_PARAMS_GetStatoLink
        Inherits CMD_PARAMS

        Public CMD As VikingEM.GetStatoLink

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & JSON_String)
            sb.Append("" & ID)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

    Public Class CMD_PARAMS_GetStatoPWM
        Inherits CMD_PARAMS

        Public CMD As VikingEM.GetStatoPWM

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & JSON_String)
            sb.Append("" & ID)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

    Public Class CMD_PARAMS_GetStatoUscite
        Inherits CMD_PARAMS

        Public CMD As VikingEM.GetStatoUscite

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & JSON_String)
            sb.Append("" & ID)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

    Public Class CMD_PARAMS_SetAllDAC
        Inherits CMD_PARAMS

        ''' <summary>
        ''' Single value for the set-all DAC command, placed between the ID and the timeout in
        ''' ToString.
        ''' </summary>
        Public Valore As Integer
        Public CMD As VikingEM.SetAllDAC

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & JSON_String)
            sb.Append("" & ID)
            sb.Append("" & Valore.ToString)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

    Public Class CMD_PARAMS_SetAllOut
        Inherits CMD_PARAMS

        ''' <summary>
        ''' Relay state for the set-all-outputs command, written with the enum's name in ToString.
        ''' </summary>
        Public Stato As UscitaRele.STATO
        Public CMD As VikingEM.SetAllOut

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & JSON_String)
            sb.Append("" & ID)
            sb.Append("" & Stato.ToString)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

    Public Class CMD_PARAMS_SetAllPWM
        Inherits CMD_PARAMS

        ''' <summary>
        ''' PWM value for the set-all command; it has no channel number, unlike CMD_PARAMS_SetPWM.
        ''' </summary>
        Public Valore As Integer
        Public CMD As VikingEM.SetAllPWM

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & JSON_String)
            sb.Append("" & ID)
            sb.Append("" & Valore.ToString)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

    Public Class CMD_PARAMS_SetAutoma
        Inherits CMD_PARAMS

        ''' <summary>
        ''' Output number followed by the state, with the state typed as the automation output enum,
        ''' not the relay enum used by SetOut.
        ''' </summary>
        Public NumeroUscita As Integer
        Public Stato As UscitaAutomazione.STATO
        Public CMD As VikingEM.SetAutoma

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & JSON_String)
            sb.Append("" & ID)
            sb.Append("" & NumeroUscita.ToString)
            sb.Append("" & Stato.ToString)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

    Public Class CMD_PARAMS_SetDAC
        Inherits CMD_PARAMS

        ''' <summary>
        ''' Channel number and value are stored separately and appear in that order in ToString.
        ''' </summary>
        Public Numero As Integer
        Public Valore As Integer
        Public CMD As VikingEM.SetDAC

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & JSON_String)
            sb.Append("" & ID)
            sb.Append("" & Numero.ToString)
            sb.Append("" & Valore.ToString)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

    Public Class CMD_PARAMS_SetLink
        Inherits CMD_PARAMS

        ''' <summary>
        ''' An AppState value, the same enum the get-all reply parses its state into.
        ''' </summary>
        Public Valore As VikingEM.AppState.STATO_ENUM
        Public CMD As VikingEM.SetLink

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & JSON_String)
            sb.Append("" & ID)
            sb.Append("" & Valore.ToString)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

    Public Class CMD_PARAMS_SetOut
        Inherits CMD_PARAMS

        ''' <summary>
        ''' Output number and relay state for the single-output command.
        ''' </summary>
        Public NumeroUscita As Integer
        Public Stato As UscitaRele.STATO
        Public CMD As VikingEM.SetOut

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & JSON_String)
            sb.Append("" & ID)
            sb.Append("" & NumeroUscita.ToString)
            sb.Append("" & Stato.ToString)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

    Public Class CMD_PARAMS_SetPWM
        Inherits CMD_PARAMS

        Public Numero As Integer
        Public Valore As Integer
        Public CMD As VikingEM.SetPWM

        ''' <summary>
        ''' Numero and Valore are appended next to each other with no separator, so channel 2 with
        ''' value 50 reads as 250 between the ID and the timeout.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder()
            sb.Append("" & JSON_String)
            sb.Append("" & ID)
            sb.Append("" & Numero.ToString)
            sb.Append("" & Valore.ToString)
            sb.Append("" & TimeoutSecondi)
            Return sb.ToString()
        End Function
    End Class

End Class
