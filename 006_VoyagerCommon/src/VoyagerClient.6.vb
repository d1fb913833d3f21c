' Sends remote commands over a shared NetworkStream, with one private method per command type and
' the same steps in each. Each method takes its command from m.Oggetto and stamps it with the UTC
' execution time. It then copies the command's UniqueID into CR.UIDAzione and writes the command's
' JSON_String plus an "<EOF>" marker to sp as ASCII bytes, then flushes. After a successful write
' it logs the UID at INFO level through sw and passes the JSON to TraceSendData. On any exception
' it logs at CRITICAL level, marks the command NON_ESEGUITO with the exception text if the command
' was obtained, and sets the shared STATOLOGICOCLIENT to FERMO.
Imports VoyagerCommon.SupportClass
Imports System.Net.Sockets
Imports System.Text
Imports System.Windows.Forms.DataVisualization.Charting
Imports VoyagerCommon.Utility
Imports VoyagerCommon.Utility.Logger
Imports JSONLeo
Partial Public Class VoyagerClient

    ''' <summary>
    ''' NetworkStream that every method in this file writes to. All commands go into this one
    ''' stream, so the only thing separating them is the "&lt;EOF&gt;" marker each method appends.
    ''' It must be open before any send method runs; otherwise Write throws, the command ends as
    ''' NON_ESEGUITO and STATOLOGICOCLIENT becomes FERMO.
    ''' </summary>
    Dim sp As NetworkStream
    ''' <summary>
    ''' Logger used both for the INFO line after a send and for the CRITICAL line in each Catch.
    ''' Because it is also called inside the Catch, it must be set before any send method runs;
    ''' otherwise the failure handling throws a new exception before the command is marked.
    ''' </summary>
    Dim sw As Logger

    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteFlat command and returns nothing. Its only effects are the bytes
    ''' written to sp, the fields set on the command object and, on failure, the change to
    ''' STATOLOGICOCLIENT.
    ''' </summary>
    Private Sub CMDRemoteFlatDeviceConnect(ByRef m As MessaggioEX)
        ' Starts as Nothing so the Catch can tell whether the failure happened before the command
        ' was taken from m.Oggetto.
        Dim CMD As CMD_PARAMS_RemoteFlat = Nothing
        Try
            ' If m.Oggetto holds something that cannot be converted to CMD_PARAMS_RemoteFlat, this
            ' line throws. CMD then stays Nothing, and the Catch only logs and sets
            ' STATOLOGICOCLIENT.
            CMD = m.Oggetto
            ' Stamped before the write, so a command that fails to send still carries the time of
            ' the attempt.
            CMD.Executed = DateTime.UtcNow
            ' IsConAzione and UIDAzione are set before sending, so CR names the command's UniqueID
            ' whatever the outcome. The INFO log below reads UIDAzione back from here.
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            ' Encoding.ASCII turns every character above 127 into a '?' byte, so any non-ASCII
            ' text in JSON_String is altered on the wire. The byte count equals the character
            ' count: a 40-character JSON plus the 5-character marker gives a 45-byte array.
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            ' Writes the whole array from offset 0. A closed or broken stream throws here, and the
            ' Catch turns that into NON_ESEGUITO.
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            ' Reached only after Write and Flush succeed, so an INFO SEND COMMAND line means the
            ' bytes were handed to the stream. The line records the StR_PortNumber() text and the
            ' UID, not the JSON. Its tag is
            ' StR_VoyagerMetaDataManager_WriteCRdeviceConnectQuery_1.
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_VoyagerMetaDataManager_WriteCRdeviceConnectQuery_1)
            ' This call and the log above are both inside the Try. An exception from either one
            ' also runs the Catch, marking the command NON_ESEGUITO even though its bytes were
            ' already written.
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            ' Logged first, so the failure is recorded even when CMD is Nothing.
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_VoyagerMetaDataManager_WriteCRdeviceConnectQuery_1)
            ' Guards the case where m.Oggetto could not be converted; without this check the Catch
            ' would throw a NullReferenceException of its own.
            If IsNothing(CMD) = False Then
                ' SetEsito and SetMotivo store the outcome and the exception message on the
                ' command, so whoever holds it can read why it was not sent.
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            ' Changes the client-wide STATOLOGICOCLIENT, not just this command, and does so even
            ' after a failed conversion. Every send method in this file makes the same assignment,
            ' and nothing here sets it back.
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteGetFilterConfiguration command using the steps of
    ''' CMDRemoteFlatDeviceConnect. Both its INFO and CRITICAL lines carry the
    ''' StR_CMDRemoteFilterConfiguration tag.
    ''' </summary>
    Private Sub CMDRemoteFilterConfiguration(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteGetFilterConfiguration = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_CMDRemoteFilterConfiguration)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_CMDRemoteFilterConfiguration)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub

    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteGetSpeedConfiguration command. Moving the write ahead of the
    ''' assignments would leave UIDAzione unset on a command whose write failed.
    ''' </summary>
    Private Sub CMDRemoteSpeedConfiguration(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteGetSpeedConfiguration = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            ' The appended marker is the only boundary between this command and the next one on
            ' sp; a stream write has no message boundaries of its own.
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_CMDRemoteSpeedConfiguration)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_CMDRemoteSpeedConfiguration)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub

    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteGetReadoutConfiguration command. The Try also covers the conversion
    ''' from m.Oggetto, so a payload of the wrong type is handled the same way as a send failure.
    ''' </summary>
    Private Sub CMDRemoteReadoutConfiguration(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteGetReadoutConfiguration = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_CMDRemoteReadoutConfiguration)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_CMDRemoteReadoutConfiguration)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub


    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteFilterChangeTo command. Any parameters travel only inside
    ''' JSON_String; apart from CMD.UniqueID, this method reads no other field of the command.
    ''' </summary>
    Private Sub CMDRemoteFilterChangeTo(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteFilterChangeTo = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_CMDRemoteFilterChangeTo)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_CMDRemoteFilterChangeTo)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteFilterGetActual command. The method returns right after the write
    ''' and never reads from sp.
    ''' </summary>
    Private Sub CMDRemoteFilterGetActual(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteFilterGetActual = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_CMDRemoteFilterGetActual)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_CMDRemoteFilterGetActual)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub

    ''' <summary>
    ''' Converts m.Oggetto to CMD_PARAMS_RemoteFocuserOffset, a type name that differs from this
    ''' method's name. m.Oggetto must hold that type, or the Catch runs with CMD still Nothing.
    ''' </summary>
    Private Sub CMDRemoteFocuserAdjust(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteFocuserOffset = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_CMDRemoteFocuserAdjust)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_CMDRemoteFocuserAdjust)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub

    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteCreateDir command. It tags its log lines with the literal
    ''' "CMD_REMOTE_CREATE_DIR", while the other methods use a StR_ value.
    ''' </summary>
    Private Sub CMDRemoteCreateDir(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteCreateDir = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, "CMD_REMOTE_CREATE_DIR")
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, "CMD_REMOTE_CREATE_DIR")
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub


    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteGetCCDTemperature command. Its INFO and CRITICAL lines share the
    ''' tag StR_VoyagerMetaDataManager_WriteCRRemoteGetCCDTemperature_1.
    ''' </summary>
    Private Sub CMDRemoteGetCCDTemperature(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteGetCCDTemperature = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_VoyagerMetaDataManager_WriteCRRemoteGetCCDTemperature_1)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_VoyagerMetaDataManager_WriteCRRemoteGetCCDTemperature_1)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub


    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRunExternal command without checking JSON_String. In VB, &amp;
    ''' treats Nothing as an empty string, so an empty or Nothing JSON still sends the bare 5-byte
    ''' "&lt;EOF&gt;" marker.
    ''' </summary>
    Private Sub CMDRemoteRunExternal(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteRunExternal = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_RemoteRunExternal)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_RemoteRunExternal)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub

    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteFlatDeviceCMD command. A failure here leaves STATOLOGICOCLIENT at
    ''' FERMO for later commands as well, since nothing in this file resets it.
    ''' </summary>
    Private Sub CMDRemoteFlatDeviceCMD(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteFlatDeviceCMD = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_CMDRemoteFlatDeviceCMD)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_CMDRemoteFlatDeviceCMD)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteDragScriptSelfContained command. The whole payload goes out in one
    ''' Write followed by the marker, so a 10,000-character JSON becomes a 10,005-byte array.
    ''' </summary>
    Private Sub CMDRemoteDragScriptSelfContained(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteDragScriptSelfContained = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_CMDRemoteDragScriptSelfContained)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_CMDRemoteDragScriptSelfContained)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub

    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteGetVoyagerProfiles command. Executed takes DateTime.UtcNow, so the
    ''' stamp is in UTC whatever the machine's time zone.
    ''' </summary>
    Private Sub CMDRemoteGetVoyagerProfiles(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteGetVoyagerProfiles = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_CMDRemoteGetVoyagerProfiles)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_CMDRemoteGetVoyagerProfiles)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub


    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetGetSet command. This method and the RoboTarget methods
    ''' below differ only in the payload type and the StR_ tag passed to the logger.
    ''' </summary>
    Private Sub CMDRemoteRoboTargetGetSet(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteRoboTargetGetSet = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_CMDRemoteRoboTargetGetSet)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_CMDRemoteRoboTargetGetSet)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub

    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetGetBaseSequence command. The CRITICAL line and SetMotivo
    ''' both keep only ex.Message from the exception.
    ''' </summary>
    Private Sub CMDRemoteRoboTargetGetBaseSequence(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteRoboTargetGetBaseSequence = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_CMDRemoteRoboTargetGetBaseSequence)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_CMDRemoteRoboTargetGetBaseSequence)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetGetTarget command. The log line shows CMD.CMD.UniqueID as
    ''' copied into UIDAzione, so log entries and CR can be matched on that value.
    ''' </summary>
    Private Sub CMDRemoteRoboTargetGetTarget(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteRoboTargetGetTarget = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_CMDRemoteRoboTargetGetTarget)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_CMDRemoteRoboTargetGetTarget)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub

    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetGetShot command. m is only read, so the caller's
    ''' reference is unchanged even though it is passed ByRef.
    ''' </summary>
    Private Sub CMDRemoteRoboTargetGetShot(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteRoboTargetGetShot = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_CMDRemoteRoboTargetGetShot)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_CMDRemoteRoboTargetGetShot)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetUpdateBaseSequence command. An update goes out the same
    ''' way as the reads, with no extra check before the write.
    ''' </summary>
    Private Sub CMDRemoteRoboTargetUpdateBaseSequence(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteRoboTargetUpdateBaseSequence = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_CMDRemoteRoboTargetUpdateBaseSequence)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_CMDRemoteRoboTargetUpdateBaseSequence)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub
    ''' <summary>
    ''' Sends a CMD_PARAMS_RemoteRoboTargetGetSequenceListByProfile command, with the same success
    ''' and failure paths as the other send methods here.
    ''' </summary>
    Private Sub CMDRemoteRoboTargetGetSequenceListByProfile(ByRef m As MessaggioEX)
        Dim CMD As CMD_PARAMS_RemoteRoboTargetGetSequenceListByProfile = Nothing
        Try
            CMD = m.Oggetto
            CMD.Executed = DateTime.UtcNow
            CMD.CR.IsConAzione = True
            CMD.CR.UIDAzione = CMD.CMD.UniqueID
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(CMD.JSON_String & "<EOF>")
            Me.sp.Write(sendBytes, 0, sendBytes.Length)
            sp.Flush()
            sw.ScrivoLogger(Livello.INFO, StR_PortNumber() & ">SEND COMMAND:" & CMD.CR.UIDAzione & "<EOF>", VOYAGERMCC_DHC, StR_CMDRemoteRoboTargetGetSequenceListByProfile)
            TraceSendData(CMD.JSON_String)
        Catch ex As Exception
            sw.ScrivoLogger(Livello.CRITICAL, StR_PortNumber() & ">EXCEPTION: " & ex.Message, VOYAGERMCC_DHC, StR_CMDRemoteRoboTargetGetSequenceListByProfile)
            If IsNothing(CMD) = False Then
                CMD.CR.SetEsito(CommandResult.ESITO_ENUM.NON_ESEGUITO)
                CMD.CR.SetMotivo(ex.Message)
            End If
            STATOLOGICOCLIENT = STATO_LOGICO_CLIENT.FERMO
        End Try
    End Sub


End Class
