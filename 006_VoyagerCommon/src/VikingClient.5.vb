' Handles the traffic this client gets from the device. Decoded push events (digital and analog
' inputs, PWM, DAC, automation outputs, observing conditions, IO configuration, full status) are
' copied into the local buffers under mLock, logged, and raised to listeners. OK responses to
' query commands are accepted only when mStato holds the wait state for that query. An accepted
' response fills the same buffers from the nested table under the "GET_STATO_USCITE_RISPOSTA_OK"
' key, marks the command as done and raises LogData. A response in any other state throws, and the
' catch writes the message and NON_ESEGUITO into PARAM.CR.
Imports System.Threading
Imports System.Net.Sockets
Imports VoyagerCommon.Utility
Imports System.Data.SQLite

Partial Public Class VikingClient
    ''' <summary>
    ''' Every buffer write in this class part happens inside SyncLock on this object, whether it
    ''' comes from an event or a response.
    ''' </summary>
    Dim mLock As Object
    ''' <summary>
    ''' Each response handler below compares this value with one specific wait state and rejects the
    ''' response on any mismatch; nothing here assigns it.
    ''' </summary>
    Private mStato As STATO_LOGICO_CLIENT
    ''' <summary>
    ''' Gates logging only for observing-condition and all-status events; the other handlers log
    ''' every time.
    ''' </summary>
    Dim VERBOSING_MODE As Boolean
    Dim log As Logger
    ''' <summary>
    ''' Copies the first InDigNumber booleans into the 1-based IN_Digitali entries, then raises
    ''' InDigState with the original count and array. For example, n=3 and InDig={True,False,True}
    ''' gives IN_Digitali(1)=ON, (2)=OFF, (3)=ON. If n exceeds the array length, the exception is
    ''' caught after the earlier entries were already written, and no event is raised.
    ''' </summary>
    Private Sub MANAGE_InDigState(ByRef a As MessaggioEX)
        Try
            Dim i As Integer
            Dim b As VikingEM.InDigState = CType(a.Oggetto, VikingEM.DecodeResult).Evento
            ' aggiorno valori nei buffer locali 
            Dim n As Integer = b.InDigNumber
            Dim InDig As Boolean() = b.InDig
            SyncLock mLock
                ' Buffer keys run from 1 to n while the array is 0-based, so entry i reads element
                ' i-1; n=0 leaves the buffer untouched.
                For i = 1 To n
                    Dim t As Boolean = InDig(i - 1)
                    CType(IN_Digitali(i), IngressoDigitale).Valore = IIf(t, IngressoDigitale.STATO.[ON], IngressoDigitale.STATO.[OFF])
                Next
            End SyncLock
            ' loggo e segnalo 
            log.ScrivoLogger(Logger.Livello.INFO, "MANAGE INDIG STATE: " & b.ToString(), "VikingClient", "MANAGE_InDigState")
            ' segnalo a AmbienteClient
            RaiseEvent InDigState(b.InDigNumber, b.InDig)
        Catch ex As Exception
            ' Failures are only logged as CRITICAL and never rethrown, so a bad event does not
            ' stop the caller that dispatches messages.
            log.ScrivoLogger(Logger.Livello.CRITICAL, ex.Message, "VikingClient", "MANAGE_InDigState")
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as the digital handler: InAnaNumber integers are copied without conversion into
    ''' IN_Analogici(1..n), then InAnaState is raised with the decoded values.
    ''' </summary>
    Private Sub MANAGE_InAnaState(ByRef a As MessaggioEX)
        Try
            Dim i As Integer
            Dim b As VikingEM.InAnaState = CType(a.Oggetto, VikingEM.DecodeResult).Evento
            ' aggiorno valori nei buffer locali 
            Dim n As Integer = b.InAnaNumber
            Dim InAna As Integer() = b.InAna
            SyncLock mLock
                For i = 1 To n
                    Dim t As Integer = InAna(i - 1)
                    CType(IN_Analogici(i), IngressoAnalogico).Valore = t
                Next
            End SyncLock
            ' loggo e segnalo 
            log.ScrivoLogger(Logger.Livello.INFO, "MANAGE INANA STATE: " & b.ToString(), "VikingClient", "MANAGE_InAnaState")
            ' segnalo a AmbienteClient
            RaiseEvent InAnaState(b.InAnaNumber, b.InAna)
        Catch ex As Exception
            log.ScrivoLogger(Logger.Livello.CRITICAL, ex.Message, "VikingClient", "MANAGE_InAnaState")
        End Try
    End Sub
    ''' <summary>
    ''' Copies PWMNumber values into Me.PWM(1..n) under the lock, then raises PWMState. PWM(i) is
    ''' the class member, not the type, so it is qualified with Me.
    ''' </summary>
    Private Sub MANAGE_PWMState(ByRef a As MessaggioEX)
        Try
            Dim i As Integer
            Dim b As VikingEM.PWMState = CType(a.Oggetto, VikingEM.DecodeResult).Evento
            ' aggiorno valori nei buffer locali 
            Dim n As Integer = b.PWMNumber
            Dim pw As Integer() = b.PWM
            SyncLock mLock
                For i = 1 To n
                    Dim t As Integer = pw(i - 1)
                    CType(Me.PWM(i), VoyagerCommon.PWM).Valore = t
                Next
            End SyncLock
            ' loggo e segnalo 
            log.ScrivoLogger(Logger.Livello.INFO, "MANAGE PWM STATE: " & b.ToString(), "VikingClient", "MANAGE_PWMState")
            ' segnalo a AmbienteClient
            RaiseEvent PWMState(b.PWMNumber, b.PWM)
        Catch ex As Exception
            log.ScrivoLogger(Logger.Livello.CRITICAL, ex.Message, "VikingClient", "MANAGE_PWMState")
        End Try
    End Sub
    ''' <summary>
    ''' Copies DACNumber values into Me.DAC(1..n) under the lock, then raises DACState with the
    ''' decoded count and array.
    ''' </summary>
    Private Sub MANAGE_DACState(ByRef a As MessaggioEX)
        Try
            Dim i As Integer
            Dim b As VikingEM.DACState = CType(a.Oggetto, VikingEM.DecodeResult).Evento
            ' aggiorno valori nei buffer locali 
            Dim n As Integer = b.DACNumber
            Dim DA As Integer() = b.DAC
            SyncLock mLock
                For i = 1 To n
                    Dim t As Integer = DA(i - 1)
                    CType(Me.DAC(i), VoyagerCommon.DAC).Valore = t
                Next
            End SyncLock
            ' loggo e segnalo 
            log.ScrivoLogger(Logger.Livello.INFO, "MANAGE DAC STATE: " & b.ToString(), "VikingClient", "MANAGE_DACState")
            ' segnalo a AmbienteClient
            RaiseEvent DACState(b.DACNumber, b.DAC)
        Catch ex As Exception
            log.ScrivoLogger(Logger.Livello.CRITICAL, ex.Message, "VikingClient", "MANAGE_DACState")
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other handlers, it indexes the decoded Automa collection with the same 1-based
    ''' key i. It copies only each entry's Valore, so the local AUTOMA objects stay the same
    ''' instances. The log line is built from the local AUTOMA after the update.
    ''' </summary>
    Private Sub MANAGE_AutomaState(ByRef a As MessaggioEX)
        Try
            Dim i As Integer
            Dim b As VikingEM.AutomaState = CType(a.Oggetto, VikingEM.DecodeResult).Evento
            ' aggiorno valori nei buffer locali 
            Dim n As Integer = b.AutomaNumber
            SyncLock mLock
                For i = 1 To n
                    ' A missing key i in either collection gives Nothing, and the CType member
                    ' access then fails into the catch. Entries 1..i-1 stay updated.
                    CType(AUTOMA(i), UscitaAutomazione).Valore = CType(b.Automa(i), UscitaAutomazione).Valore
                Next
            End SyncLock
            ' loggo e segnalo 
            log.ScrivoLogger(Logger.Livello.INFO, "MANAGE AUTOMA STATE [" & n & "]" & UscitaAutomazione.ToStringHashTable(AUTOMA, n), "VikingClient", "MANAGE_AutomaState")
            ' segnalo a AmbienteClient
            RaiseEvent AutomaState(b.AutomaNumber, b.Automa)
        Catch ex As Exception
            log.ScrivoLogger(Logger.Livello.CRITICAL, ex.Message, "VikingClient", "MANAGE_AutomaState")
        End Try
    End Sub
    ''' <summary>
    ''' Keeps no local copy of the conditions; it only forwards b.ObsCond. It logs only when
    ''' VERBOSING_MODE is True.
    ''' </summary>
    Private Sub MANAGE_ObsCondsChanged(ByRef a As MessaggioEX)
        Try
            Dim b As VikingEM.ObservingConditionsChanged = CType(a.Oggetto, VikingEM.DecodeResult).Evento
            If VERBOSING_MODE = True Then
                ' loggo e segnalo 
                log.ScrivoLogger(Logger.Livello.INFO, "RECEIVED OBS CONDITIONS CHANGED: " & b.ToString(), "VikingClient", "MANAGE_ObsCondsChanged")
            End If
            ' segnalo a AmbienteClient
            RaiseEvent ObsCondsChanged(b.ObsCond)
        Catch ex As Exception
            log.ScrivoLogger(Logger.Livello.CRITICAL, ex.Message, "VikingClient", "MANAGE_ObsCondsChanged")
        End Try
    End Sub
    ''' <summary>
    ''' Passes the whole decoded configuration object to listeners unchanged. It always logs at INFO
    ''' level.
    ''' </summary>
    Private Sub MANAGE_IOConfiguration(ByRef a As MessaggioEX)
        Try
            Dim b As VikingEM.VikingIOConfiguration = CType(a.Oggetto, VikingEM.DecodeResult).Evento
            ' loggo e segnalo 
            log.ScrivoLogger(Logger.Livello.INFO, "MANAGE IO CONFIGURATION: " & b.ToString(), "VikingClient", "MANAGE_IOConfiguration")
            ' segnalo a AmbienteClient
            RaiseEvent IOConfiguration(b)
        Catch ex As Exception
            log.ScrivoLogger(Logger.Livello.CRITICAL, ex.Message, "VikingClient", "MANAGE_IOConfiguration")
        End Try
    End Sub
    ''' <summary>
    ''' Forwards the complete status object without touching local buffers. It logs only in verbose
    ''' mode.
    ''' </summary>
    Private Sub MANAGE_AllStatus(ByRef a As MessaggioEX)
        Try
            Dim b As VikingEM.AllStatus = CType(a.Oggetto, VikingEM.DecodeResult).Evento
            If VERBOSING_MODE = True Then
                ' loggo e segnalo 
                log.ScrivoLogger(Logger.Livello.INFO, "RECEIVED ALL STATUS: " & b.ToString(), "VikingClient", "MANAGE_AllStatus")
            End If
            ' segnalo a AmbienteClient
            RaiseEvent AllStatus(b)
        Catch ex As Exception
            log.ScrivoLogger(Logger.Livello.CRITICAL, ex.Message, "VikingClient", "MANAGE_AllStatus")
        End Try
    End Sub

    ''' <summary>
    ''' Accepts the disconnect reply only in DISCONNECT_WAIT. It calls FinishThread before reporting
    ''' ESEGUITO, so an exception from FinishThread also ends up as NON_ESEGUITO with its message.
    ''' </summary>
    Public Sub MANAGE_RispostaOK_Disconnect(ByRef PARAM As CMD_PARAMS_Disconnect, ByRef JSON_HashTable As Hashtable)
        Try
            If mStato = STATO_LOGICO_CLIENT.DISCONNECT_WAIT Then
                ' esco dal thread
                Me.FinishThread()
                PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)

                log.ScrivoLogger(Logger.Livello.INFO, "RECEIVED RESPONSE DISCONNECT => OK", "VikingClient", "MANAGE_RispostaOK_Disconnect")
            Else
                ' The throw is the way a reply in the wrong state is turned into a failed command
                ' result by the catch below.
                Throw New Exception("RECEIVED RESPONSE DISCONNECT when STATO = " & mStato.ToString())
            End If
        Catch ex As Exception
            ' Every failure path, whether a state mismatch, a missing JSON key or a bad cast,
            ' reports through PARAM.CR instead of propagating.
            PARAM.CR.SetMotivo(ex.Message)
            PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
        End Try
    End Sub
    ''' <summary>
    ''' Reads ReleNumber and the Rele list from the reply and maps them onto OUT_Rele(1..n). For
    ''' example, ReleNumber=2 and Rele=[1,0] give OUT_Rele(1)=ON and OUT_Rele(2)=OFF.
    ''' </summary>
    Public Sub MANAGE_RispostaOK_GetStatoUscite(ByRef PARAM As CMD_PARAMS_GetStatoUscite, ByRef JSON_HashTable As Hashtable)
        Try
            Dim i As Integer
            If mStato = STATO_LOGICO_CLIENT.GET_STATO_USCITE_WAIT Then
                Dim NumeroRele As Integer = JSON_HashTable("GET_STATO_USCITE_RISPOSTA_OK")("ReleNumber")
                Dim ListaRele As ArrayList = JSON_HashTable("GET_STATO_USCITE_RISPOSTA_OK")("Rele")
                SyncLock mLock
                    For i = 1 To NumeroRele
                        Dim t As Integer = ListaRele(i - 1)
                        ' Only the value 1 means ON; 0 or any other integer gives OFF.
                        CType(OUT_Rele(i), UscitaRele).Valore = IIf(t = 1, UscitaRele.STATO.[ON], UscitaRele.STATO.[OFF])
                    Next
                End SyncLock
                ' ESEGUITO is set before logging and raising LogData. If either of those throws,
                ' including a LogData handler, the catch then sets NON_ESEGUITO on the same
                ' result.
                PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)
                log.ScrivoLogger(Logger.Livello.INFO, "RECEIVED GET STATO USCITE: ReleNumber [" & NumeroRele & "]" & UscitaRele.ToStringHashTable(OUT_Rele, NumeroRele), "VikingClient", "MANAGE_RispostaOK_GetStatoUscite")
                ' segnalo a AmbienteClient 
                RaiseEvent LogData("RECEIVED GET STATO USCITE NuscNumber [" & NumeroRele & "]" & UscitaRele.ToStringHashTable(OUT_Rele, NumeroRele))
            Else
                Throw New Exception("RECEIVED GET_STATO_USCITE_RISPOSTA_OK when STATO = " & mStato.ToString())
            End If
        Catch ex As Exception
            PARAM.CR.SetMotivo(ex.Message)
            PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
        End Try
    End Sub
    ''' <summary>
    ''' Reads NInDig and the InDigitali list and sets IN_Digitali(1..n). A value of 1 gives ON and
    ''' any other value gives the OFF member used on that line. It then logs and raises LogData with
    ''' the buffer text.
    ''' </summary>
    Public Sub MANAGE_RispostaOK_GetStatoInDigitali(ByRef PARAM As CMD_PARAMS_GetStatoInDigitali, ByRef JSON_HashTable As Hashtable)
        Try
            Dim i As Integer
            If mStato = STATO_LOGICO_CLIENT.GET_STATO_INDIG_WAIT Then
                Dim NInDig As Integer = JSON_HashTable("GET_STATO_USCITE_RISPOSTA_OK")("NInDig")
                Dim ListaInDig As ArrayList = JSON_HashTable("GET_STATO_USCITE_RISPOSTA_OK")("InDigitali")
                SyncLock mLock
                    For i = 1 To NInDig
                        Dim t As Integer = ListaInDig(i - 1)
                        CType(IN_Digitali(i), IngressoDigitale).Valore = IIf(t = 1, IngressoDigitale.STATO.[ON], UscitaRele.STATO.[OFF])
                    Next
                End SyncLock
                PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)
                log.ScrivoLogger(Logger.Livello.INFO, "RECEIVED GET STATO INDIG: NInDig [" & NInDig & "]" & IngressoDigitale.ToStringHashTable(IN_Digitali, NInDig), "VikingClient", "MANAGE_RispostaOK_GetStatoInDigitali")
                ' segnalo a AmbienteClient 
                RaiseEvent LogData("RECEIVED GET STATO INDIG: NInDig [" & NInDig & "]" & IngressoDigitale.ToStringHashTable(IN_Digitali, NInDig))
            Else
                Throw New Exception("RECEIVED GET_STATO_INDIG_RISPOSTA_OK when STATO = " & mStato.ToString())
            End If
        Catch ex As Exception
            PARAM.CR.SetMotivo(ex.Message)
            PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
        End Try
    End Sub
    ''' <summary>
    ''' Reads NInAna and the InAnalogici list and stores each integer in IN_Analogici(1..n)
    ''' unchanged. A list shorter than NInAna fails partway, and the catch reports NON_ESEGUITO.
    ''' </summary>
    Public Sub MANAGE_RispostaOK_GetStatoInAnalogici(ByRef PARAM As CMD_PARAMS_GetStatoInAnalogici, ByRef JSON_HashTable As Hashtable)
        Try
            Dim i As Integer
            If mStato = STATO_LOGICO_CLIENT.GET_STATO_INANA_WAIT Then
                Dim NInAna As Integer = JSON_HashTable("GET_STATO_USCITE_RISPOSTA_OK")("NInAna")
                Dim ListaInAna As ArrayList = JSON_HashTable("GET_STATO_USCITE_RISPOSTA_OK")("InAnalogici")
                SyncLock mLock
                    For i = 1 To NInAna
                        Dim t As Integer = ListaInAna(i - 1)
                        CType(IN_Analogici(i), IngressoAnalogico).Valore = t
                    Next
                End SyncLock
                PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)
                log.ScrivoLogger(Logger.Livello.INFO, "RECEIVED GET STATO INANA: NInAna [" & NInAna & "]" & IngressoAnalogico.ToStringHashTable(IN_Analogici, NInAna), "VikingClient", "MANAGE_RispostaOK_GetStatoInAnalogici")
                ' segnalo a AmbienteClient 
                RaiseEvent LogData("RECEIVED GET STATO INDIG: NInAna [" & NInAna & "]" & IngressoAnalogico.ToStringHashTable(IN_Analogici, NInAna))
            Else
                Throw New Exception("RECEIVED GET_STATO_INANA_RISPOSTA_OK when STATO = " & mStato.ToString())
            End If
        Catch ex As Exception
            PARAM.CR.SetMotivo(ex.Message)
            PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
        End Try
    End Sub
    ''' <summary>
    ''' Only in GET_STATO_PWM_WAIT: it reads NPwm and the Pwm list, then fills Me.PWM(1..n) under
    ''' the lock before marking the command done.
    ''' </summary>
    Public Sub MANAGE_RispostaOK_GetStatoPWM(ByRef PARAM As CMD_PARAMS_GetStatoPWM, ByRef JSON_HashTable As Hashtable)
        Try
            Dim i As Integer
            If mStato = STATO_LOGICO_CLIENT.GET_STATO_PWM_WAIT Then
                Dim NPwm As Integer = JSON_HashTable("GET_STATO_USCITE_RISPOSTA_OK")("NPwm")
                Dim ListaPwm As ArrayList = JSON_HashTable("GET_STATO_USCITE_RISPOSTA_OK")("Pwm")
                SyncLock mLock
                    For i = 1 To NPwm
                        Dim t As Integer = ListaPwm(i - 1)
                        CType(Me.PWM(i), VoyagerCommon.PWM).Valore = t
                    Next
                End SyncLock
                PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)
                log.ScrivoLogger(Logger.Livello.INFO, "RECEIVED GET STATO PWM: NPwm [" & NPwm & "]" & VoyagerCommon.PWM.ToStringHashTable(Me.PWM, NPwm), "VikingClient", "MANAGE_RispostaOK_GetStatoInAnalogici")
                ' segnalo a AmbienteClient 
                RaiseEvent LogData("RECEIVED GET STATO PWM: NPwm [" & NPwm & "]" & VoyagerCommon.PWM.ToStringHashTable(Me.PWM, NPwm))
            Else
                Throw New Exception("RECEIVED GET_STATO_PWM_RISPOSTA_OK when STATO = " & mStato.ToString())
            End If
        Catch ex As Exception
            PARAM.CR.SetMotivo(ex.Message)
            PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the count from NumeroDAC and the values from the DAC list, then fills Me.DAC(1..n).
    ''' The count is held in a variable named NPwm.
    ''' </summary>
    Public Sub MANAGE_RispostaOK_GetStatoDAC(ByRef PARAM As CMD_PARAMS_GetStatoDAC, ByRef JSON_HashTable As Hashtable)
        Try
            Dim i As Integer
            If mStato = STATO_LOGICO_CLIENT.GET_STATO_DAC_WAIT Then
                Dim NPwm As Integer = JSON_HashTable("GET_STATO_USCITE_RISPOSTA_OK")("NumeroDAC")
                Dim ListaDAC As ArrayList = JSON_HashTable("GET_STATO_USCITE_RISPOSTA_OK")("DAC")
                SyncLock mLock
                    For i = 1 To NPwm
                        Dim t As Integer = ListaDAC(i - 1)
                        CType(Me.DAC(i), VoyagerCommon.DAC).Valore = t
                    Next
                End SyncLock
                PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)
                log.ScrivoLogger(Logger.Livello.INFO, "RECEIVED GET STATO DAC: NumeroDAC [" & NPwm & "]" & VoyagerCommon.DAC.ToStringHashTable(Me.DAC, NPwm), "VikingClient", "MANAGE_RispostaOK_GetStatoDAC")
                ' segnalo a AmbienteClient 
                RaiseEvent LogData("RECEIVED GET STATO DAC: NumeroDAC [" & NPwm & "]" & VoyagerCommon.DAC.ToStringHashTable(Me.DAC, NPwm))
            Else
                Throw New Exception("RECEIVED GET_STATO_PWM_RISPOSTA_OK when STATO = " & mStato.ToString())
            End If
        Catch ex As Exception
            PARAM.CR.SetMotivo(ex.Message)
            PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the "stato" string, converts it with ConvertiStatoFromStringToEnum, and hands the
    ''' result to AggiornoStatoLink. No buffer is written here, so mLock is not taken.
    ''' </summary>
    Public Sub MANAGE_RispostaOK_GetStatoLink(ByRef PARAM As CMD_PARAMS_GetStatoLink, ByRef JSON_HashTable As Hashtable)
        Try
            If mStato = STATO_LOGICO_CLIENT.GET_STATO_LINK_WAIT Then
                ' CStr turns a missing "stato" value into an empty string before conversion. What
                ' that string maps to depends on ConvertiStatoFromStringToEnum.
                Dim NewStato As VikingEM.AppState.STATO_ENUM = VikingEM.AppState.ConvertiStatoFromStringToEnum(CStr(JSON_HashTable("GET_STATO_USCITE_RISPOSTA_OK")("stato")))
                ' The link state is updated before ESEGUITO is set, so a failure inside
                ' AggiornoStatoLink reports the command as NON_ESEGUITO.
                AggiornoStatoLink(NewStato)
                PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.ESEGUITO)
                log.ScrivoLogger(Logger.Livello.INFO, "RECEIVED GET STATO LINK: " & NewStato.ToString(), "VikingClient", "MANAGE_RispostaOK_GetStatoLink")
                ' segnalo a AmbienteClient 
                RaiseEvent LogData("RECEIVED GET STATO LINK: " & NewStato.ToString())
            Else
                Throw New Exception("RECEIVED GET STATO LINK_RISPOSTA_OK when STATO = " & mStato.ToString())
            End If
        Catch ex As Exception
            PARAM.CR.SetMotivo(ex.Message)
            PARAM.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
        End Try
    End Sub

End Class
