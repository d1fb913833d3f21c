' Sends RoboTarget, RoboClip, search and authentication-element command objects by writing their
' JSON text to sp, with one private routine per parameter type. Each routine takes the parameter
' object out of the MessaggioEX it receives and stamps Executed. All but SendEvent27 also tie CR
' to the command's UniqueID, and all of this happens before any byte is written. The JSON with EOM
' appended is encoded as ASCII, written and flushed, then logged at INFO and passed to
' TraceSendData. Any exception on that path logs at CRITICAL, marks CR as NON_ESEGUITO with the
' exception message when the object was obtained, and calls SetStatoLogicoTo with
' ST_ERR_READ_WRITE.
Imports System
Imports System.Data.SqlClient
Imports System.Net.Sockets
Imports System.Text
Imports VoyagerCommon.Utility
Partial Public Class VoyagerClient
    ''' <summary>
    ''' Writes a CMD_PARAMS_RemoteRoboTargetAddBaseSequence and records on its CR that it was sent.
    ''' Every other routine in this class repeats these steps with only the declared type and log
    ''' text changed, so a change to the sequence here usually has to be repeated in each of them.
    ''' </summary>
    Private Sub SendEvent(ByRef a As MessaggioEX)
        ' Declared outside the Try and set to Nothing so the Catch block can tell whether the
        ' parameter object was obtained before the failure.
        Dim c As CMD_PARAMS_RemoteRoboTargetAddBaseSequence = Nothing
        Try
            ' Implicit conversion from a.Oggetto. If it holds an object of another type this
            ' throws and c stays Nothing, so in the Catch block only the log entry and the state
            ' change run.
            c = a.Oggetto
            ' Stamped before the write, so the time is set even when Write or Flush later throws.
            ' UtcNow keeps the value independent of the local time zone.
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            ' Copied before sending, so CR carries the command's UniqueID, which is also the
            ' identifier written in the log line below, whether or not the write succeeds.
            c.CR.UIDAzione = c.CMD.UniqueID

            ' EOM is concatenated before encoding so it goes out in the same buffer and the same
            ' Write call as the JSON. ASCII encoding replaces each character outside 0-127 with
            ' '?', so a JSON string containing 'é' sends that character as the single byte 63.
            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            ' The whole buffer is written from offset 0 in one call. For example, 40 JSON
            ' characters give a count of 40 plus the length of EOM.
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            ' Flush is called right after the write, so a failure while flushing also reaches the
            ' Catch block before any Sent entry is logged.
            sp.Flush()
            ' Logged only after Write and Flush both returned without an exception, so a Sent
            ' entry means both calls completed.
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent RemoteRoboTargetAddBaseSequence: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent")
            ' TraceSendData receives the JSON without EOM, unlike the bytes actually written.
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            ' ex.Message is logged at CRITICAL whichever step threw, including the conversion of
            ' a.Oggetto.
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent")
            ' The guard is needed because the failure may have come from the assignment to c, in
            ' which case there is no CR to update.
            If Not IsNothing(c) Then
                ' Result and reason are both set on CR, so the object itself shows that it was not
                ' executed and why.
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            ' Runs on every failure, with or without c, so any exception in this routine moves the
            ' client to ST_ERR_READ_WRITE.
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as SendEvent, for a CMD_PARAMS_RemoteRoboTargetRemoveBaseSequence. If the
    ''' conversion from a.Oggetto fails, the Catch path again leaves CR untouched.
    ''' </summary>
    Private Sub SendEvent1(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteRoboTargetRemoveBaseSequence = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            ' Set before the write so UIDAzione holds the UniqueID even if Write or Flush throws.
            c.CR.UIDAzione = c.CMD.UniqueID

            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_RemoteRoboTargetRemoveBaseSequence: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent1")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent1")
            If Not IsNothing(c) Then
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            ' Reached for conversion failures as well as write failures, not only for errors on
            ' sp.
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetUpdateSet in the same order: stamp, link CR, encode,
    ''' write, flush, log, trace.
    ''' </summary>
    Private Sub SendEvent10(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteRoboTargetUpdateSet = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            c.CR.UIDAzione = c.CMD.UniqueID

            ' As in SendEvent, the ASCII buffer includes EOM, so its length is the JSON length
            ' plus the length of EOM.
            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_RemoteRoboTargetUpdateSet: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent10")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent10")
            If Not IsNothing(c) Then
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetAddSet. Only the declared type of c and the log text
    ''' differ from SendEvent.
    ''' </summary>
    Private Sub SendEvent11(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteRoboTargetAddSet = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            c.CR.UIDAzione = c.CMD.UniqueID

            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_RemoteRoboTargetAddSet: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent11")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            ' Failures follow the common path: a CRITICAL log entry, NON_ESEGUITO with the message
            ' when c exists, then ST_ERR_READ_WRITE.
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent11")
            If Not IsNothing(c) Then
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetRemoveSet. Executed and the CR fields are set before any
    ''' byte is written.
    ''' </summary>
    Private Sub SendEvent12(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteRoboTargetRemoveSet = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            c.CR.UIDAzione = c.CMD.UniqueID

            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_RemoteRoboTargetRemoveSet: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent12")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent12")
            If Not IsNothing(c) Then
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            ' Comes after CR is updated, so the command's failure is already recorded by the time
            ' the client state changes.
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetUpdateTarget by the common sequence.
    ''' </summary>
    Private Sub SendEvent13(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteRoboTargetUpdateTarget = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            c.CR.UIDAzione = c.CMD.UniqueID

            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            ' The entry carries UIDAzione, which equals c.CMD.UniqueID, so a sent line can be
            ' matched to the command object.
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_RemoteRoboTargetUpdateTarget: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent13")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent13")
            If Not IsNothing(c) Then
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetAddTarget by the common sequence.
    ''' </summary>
    Private Sub SendEvent14(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteRoboTargetAddTarget = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            ' Needed before the write for the same reason as in SendEvent: CR must carry the
            ' UniqueID even if sending fails.
            c.CR.UIDAzione = c.CMD.UniqueID

            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_RemoteRoboTargetAddTarget: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent14")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent14")
            If Not IsNothing(c) Then
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub

    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteSearchTarget with the same steps. Its log calls pass SendEvent141
    ''' as the method argument.
    ''' </summary>
    Private Sub SendEvent141(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteSearchTarget = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            c.CR.UIDAzione = c.CMD.UniqueID

            ' Encoded the same way, so any non-ASCII character in the search JSON goes out as '?'.
            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_RemoteRoboTargetAddTarget: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent141")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent141")
            If Not IsNothing(c) Then
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetRemoveTarget by the common sequence.
    ''' </summary>
    Private Sub SendEvent15(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteRoboTargetRemoveTarget = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            c.CR.UIDAzione = c.CMD.UniqueID

            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_RemoteRoboTargetRemoveTarget: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent15")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent15")
            If Not IsNothing(c) Then
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            ' Any exception, including one from the Write call, ends in ST_ERR_READ_WRITE.
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetGetConfigDataShot by the common sequence.
    ''' </summary>
    Private Sub SendEvent16(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteRoboTargetGetConfigDataShot = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            c.CR.UIDAzione = c.CMD.UniqueID

            ' JSON and EOM again travel as one ASCII buffer in a single Write call.
            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_RemoteRoboTargetGetConfigDataShot: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent16")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent16")
            If Not IsNothing(c) Then
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetUpdateShot by the common sequence.
    ''' </summary>
    Private Sub SendEvent17(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteRoboTargetUpdateShot = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            c.CR.UIDAzione = c.CMD.UniqueID

            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_RemoteRoboTargetUpdateShot: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent17")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent17")
            ' Skipped when a.Oggetto could not be converted, because then there is no CR to mark.
            If Not IsNothing(c) Then
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetAddShot. It stamps and links CR before writing, like the
    ''' others.
    ''' </summary>
    Private Sub SendEvent2(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteRoboTargetAddShot = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            c.CR.UIDAzione = c.CMD.UniqueID

            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_RemoteRoboTargetAddShot: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent14")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent14")
            If Not IsNothing(c) Then
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetMoveShot by the common sequence.
    ''' </summary>
    Private Sub SendEvent21(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteRoboTargetMoveShot = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            c.CR.UIDAzione = c.CMD.UniqueID

            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            ' The count passed is the full buffer length, so the JSON and EOM go to sp in a single
            ' call.
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_RemoteRoboTargetMoveShot: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent14")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent14")
            If Not IsNothing(c) Then
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetRemoveShot by the common sequence.
    ''' </summary>
    Private Sub SendEvent22(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteRoboTargetRemoveShot = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            c.CR.UIDAzione = c.CMD.UniqueID

            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_RemoteRoboTargetRemoveShot: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent15")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent15")
            If Not IsNothing(c) Then
                ' NON_ESEGUITO is recorded together with the exception text, so the reason stays
                ' with the shot-removal command.
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboClipGetTargetList by the common sequence.
    ''' </summary>
    Private Sub SendEvent23(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteRoboClipGetTargetList = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            c.CR.UIDAzione = c.CMD.UniqueID

            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            ' Logged after the flush, so this line appears only when sending did not throw.
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_RemoteRoboClipGetTargetList: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent23")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent23")
            If Not IsNothing(c) Then
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboClipUpdateTarget by the common sequence.
    ''' </summary>
    Private Sub SendEvent24(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteRoboClipUpdateTarget = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            c.CR.UIDAzione = c.CMD.UniqueID

            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_RemoteRoboClipUpdateTarget: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent24")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent24")
            If Not IsNothing(c) Then
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboClipRemoveTarget by the common sequence.
    ''' </summary>
    Private Sub SendEvent25(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteRoboClipRemoveTarget = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            c.CR.UIDAzione = c.CMD.UniqueID

            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_RemoteRoboClipRemoveTarget: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent25")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent25")
            If Not IsNothing(c) Then
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            ' The same client state is set as for every other command here, so callers cannot tell
            ' from the state alone which send failed.
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboClipAddTarget by the common sequence.
    ''' </summary>
    Private Sub SendEvent26(ByRef a As MessaggioEX)
        Dim c As CMD_PARAMS_RemoteRoboClipAddTarget = Nothing
        Try
            c = a.Oggetto
            c.Executed = Date.UtcNow
            c.CR.IsConAzione = True

            c.CR.UIDAzione = c.CMD.UniqueID

            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(c.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            ' The entry still ends with UIDAzione, the command's UniqueID copied above.
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent SendEvent26: " + c.CR.UIDAzione + EOM, LOGFILE, "SendEvent26")
            TraceSendData(c.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent26")
            If Not IsNothing(c) Then
                c.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                c.CR.SetMotivo(ex.Message)
            End If
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_AuthenticateArrayElement. Unlike the other routines it sets only Executed
    ''' before writing. IsConAzione and UIDAzione on CR are not touched, and the Sent log line
    ''' carries no identifier.
    ''' </summary>
    Private Sub SendEvent27(ByRef a As MessaggioEX)
        ' Named b rather than c but used the same way. It is still Nothing in the Catch block if
        ' the conversion from a.Oggetto throws.
        Dim b As CMD_PARAMS_AuthenticateArrayElement = Nothing
        Try

            b = a.Oggetto

            b.Executed = Date.UtcNow

            ' Encoded and written as elsewhere: the JSON plus EOM as one ASCII buffer, written
            ' from offset 0 and then flushed.
            Dim myWriteBuffer As Byte() = Encoding.ASCII.GetBytes(b.JSON_String + EOM)
            sp.Write(myWriteBuffer, 0, myWriteBuffer.Length)
            sp.Flush()
            sw.ScrivoLogger(Logger.Livello.INFO, GetLogPrefix() + "Sent CMD_PARAMS_AuthenticateArrayElement" + EOM, LOGFILE, "SendEvent27")
            TraceSendData(b.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Logger.Livello.CRITICAL, GetLogPrefix() + "Errore: " + ex.Message, LOGFILE, "SendEvent27")
            ' CR is still marked on failure even though it was never linked to a UniqueID here, so
            ' the reason is recorded on the element object itself.
            If Not IsNothing(b) Then
                b.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                b.CR.SetMotivo(ex.Message)
            End If
            ' A failed write of an authentication element also moves the client to
            ' ST_ERR_READ_WRITE.
            SetStatoLogicoTo(STATO_LOGICO_CLIENT.ST_ERR_READ_WRITE)
        End Try
    End Sub


End Class
