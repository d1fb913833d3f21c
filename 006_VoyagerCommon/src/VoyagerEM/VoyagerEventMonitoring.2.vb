' Turns one already-parsed monitoring message, held in a Hashtable, into a typed event object
' wrapped in a DecodeResult. Decode reads the type value from the table and selects the matching
' case. That case builds the event object, calls its GetStandardData with the same table, then
' copies the type-specific fields using culture-invariant conversions. Every path returns a
' DecodeResult that carries the raw JSON text. A success sets Tipo to EVENTO with an empty Errore,
' while any exception, including the one thrown for an unknown type, becomes an ERRORE result with
' the exception message and no event.
Imports System.Globalization
Imports System.Net.Sockets
Imports System.Runtime.Serialization.Formatters.Binary
Imports VoyagerCommon.VoyagerEM.VoyagerEventMonitoring
Imports VoyagerCommon.VoyagerEM.Eventi
Imports System.Drawing
Namespace VoyagerEM
Partial Public Class VoyagerEventMonitoring


    ''' <summary>
    ''' Analisi dell'oggetto JSON
    ''' </summary>
    ''' <param name="_json">hashtable dei dati</param>
    ''' <param name="pObj">oggetto json</param>
    ''' <returns>risultato dell'analisi</returns>
    Private Shared Function Decode(ByRef _json As Hashtable, pObj As String) As DecodeResult
        ' Everything below runs inside one Try, so any failure ends in the single Catch at the
        ' bottom and comes back as an ERRORE result rather than reaching the caller. Failures
        ' include a required value that is absent or unparsable, a failed cast, or the throw in
        ' Case Else.
        Try
            ' Table values come back as Object and are converted to each member's type by late
            ' binding. A Hashtable returns Nothing for an absent key rather than throwing.
            Dim tipoevento As String = _json.Item(u.df(-164567888))


            ' Every case follows the same order: create a fresh DecodeResult and event object,
            ' call GetStandardData, read the type-specific values, then set Errore empty, Tipo
            ' EVENTO, Evento and JsonData.
            Select Case tipoevento
                Case u.df(-164594382)
                    Dim d As New DecodeResult

                    Dim o As New LogEvent
                    With o
                        ' GetStandardData receives the same table before any type-specific value
                        ' is read; every case calls it first.
                        o.GetStandardData(_json)
                        ' An absent key yields Nothing instead of an exception, so this fallback
                        ' only replaces a stored value that cannot be converted to the Text
                        ' property.
                        Try
                            .Text = _json.Item(u.df(-164594153))
                        Catch
                            .Text = u.df(-164594174)
                        End Try

                        .TimeInfo = Renrotro.Parser.JSON.EpochToDateTime(_json.Item(u.df(-164594138)))

                        ' Integer.Parse with the invariant culture accepts integer text such as
                        ' "2". An absent value or text like "2.0" throws, and the whole message
                        ' becomes an error result.
                        .Type = Integer.Parse(_json.Item(u.df(-164594095)), CultureInfo.InvariantCulture)
                    End With

                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d
                Case u.df(-164594371)
                    Dim d As New DecodeResult

                    Dim o As New ShotRunning
                    With o
                        o.GetStandardData(_json)
                        Try
                            .FileName = _json.Item(u.df(-164594084))
                        Catch
                            .FileName = u.df(-164594101)
                        End Try
                        .Exposure = Convert.ToDouble(_json.Item(u.df(-164594026)), CultureInfo.InvariantCulture)
                        .Elapsed = Convert.ToDouble(_json.Item(u.df(-164594019)), CultureInfo.InvariantCulture)
                        ' ElapsedPerc and Status use Integer.Parse, so "45" gives 45, but a
                        ' fractional "45.5" throws and rejects the whole ShotRunning message,
                        ' unlike the Double fields above.
                        .ElapsedPerc = Integer.Parse(_json.Item(u.df(-164594033)), CultureInfo.InvariantCulture)
                        .Status = Integer.Parse(_json.Item(u.df(-164586891)), CultureInfo.InvariantCulture)

                    End With

                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d
                Case u.df(-164564675)
                    Dim d As New DecodeResult

                    ' The object is created inside With d, but its members are reached through o
                    ' and through the nested With on Dati.
                    Dim o As ControlData
                    With d
                        o = New ControlData
                        o.GetStandardData(_json)
                        o.Dati = New ControlDataClass
                        ' Dati is cast to ControlDataClass so the nested With can reach its
                        ' members. Every value read here without a ContainsKey test is required,
                        ' and any failed conversion rejects the message.
                        With CType(o.Dati, ControlDataClass)
                            .TI = _json.Item(u.df(-164593987))
                            .VOYAGER_Status = Integer.Parse(_json.Item(u.df(-164594006)), CultureInfo.InvariantCulture)
                            .VOYAGER_IsConnessoSetup = Convert.ToBoolean(_json.Item(u.df(-164593964)), CultureInfo.InvariantCulture)
                            .CCD_IsConnesso = Convert.ToBoolean(_json.Item(u.df(-164593980)), CultureInfo.InvariantCulture)
                            .CCD_Temperature = Convert.ToDouble(_json.Item(u.df(-164593930)), CultureInfo.InvariantCulture)
                            .CCD_Power = Convert.ToDouble(_json.Item(u.df(-164593952)), CultureInfo.InvariantCulture)
                            .CCD_SetPoint = Convert.ToDouble(_json.Item(u.df(-164593939)), CultureInfo.InvariantCulture)
                            .CCD_CoolerOn = Convert.ToBoolean(_json.Item(u.df(-164593889)), CultureInfo.InvariantCulture)
                            .CCD_CoolerStatus = Integer.Parse(_json.Item(u.df(-164593911)), CultureInfo.InvariantCulture)
                            .MOUNT_IsConnesso = Convert.ToBoolean(_json.Item(u.df(-164593861)), CultureInfo.InvariantCulture)
                            .MOUNT_IsParked = Convert.ToBoolean(_json.Item(u.df(-164593883)), CultureInfo.InvariantCulture)
                            ' The mount coordinates and the later azimuth, altitude, pier and flip
                            ' values are assigned as stored, without explicit parsing, so late
                            ' binding converts them to the property types.
                            .MOUNT_RA = _json.Item(u.df(-164593833))
                            .MOUNT_DEC = _json.Item(u.df(-164593853))
                            ' The J2000 coordinates are optional: when a key is absent the
                            ' property becomes String.Empty rather than Nothing.
                            If _json.ContainsKey(u.df(-164593844)) Then
                                .MOUNT_RAJ2000 = _json.Item(u.df(-164593844))
                            Else
                                .MOUNT_RAJ2000 = String.Empty

                            End If
                            If _json.ContainsKey(u.df(-164593795)) Then
                                .MOUNT_DECJ2000 = _json.Item(u.df(-164593795))
                            Else
                                .MOUNT_DECJ2000 = String.Empty
                            End If
                            .MOUNT_Azimuth = _json.Item(u.df(-164593773))
                            .MOUNT_Altitude = _json.Item(u.df(-164593761))
                            .MOUNT_Pier = _json.Item(u.df(-164593784))
                            .MOUNT_TimeToFlip = _json.Item(u.df(-164593734))
                            .MOUNT_FlipStatus = Integer.Parse(_json.Item(u.df(-164593755)), CultureInfo.InvariantCulture)
                            .MOUNT_IsTracking = Convert.ToBoolean(_json.Item(u.df(-164593708)), CultureInfo.InvariantCulture)
                            .MOUNT_IsSlewing = Convert.ToBoolean(_json.Item(u.df(-164593721)), CultureInfo.InvariantCulture)
                            .AF_IsConnesso = Convert.ToBoolean(_json.Item(u.df(-164593679)), CultureInfo.InvariantCulture)
                            .AF_Temperatura = Convert.ToDouble(_json.Item(u.df(-164593694)), CultureInfo.InvariantCulture)
                            .AF_Posizione = Integer.Parse(_json.Item(u.df(-164593681)), CultureInfo.InvariantCulture)
                            .BARRA_Totale = Integer.Parse(_json.Item(u.df(-164595685)), CultureInfo.InvariantCulture)
                            .BARRA_Parziale = Integer.Parse(_json.Item(u.df(-164595708)), CultureInfo.InvariantCulture)
                            .GUIDE_IsConnesso = Convert.ToBoolean(_json.Item(u.df(-164595658)), CultureInfo.InvariantCulture)
                            .GUIDE_Status = Integer.Parse(_json.Item(u.df(-164595674)), CultureInfo.InvariantCulture)
                            .GUIDE_DitheringStatus = Integer.Parse(_json.Item(u.df(-164595626)), CultureInfo.InvariantCulture)
                            .GUIDE_ErroreX = Convert.ToDouble(_json.Item(u.df(-164595647)), CultureInfo.InvariantCulture)
                            .GUIDE_ErroreY = Convert.ToDouble(_json.Item(u.df(-164595598)), CultureInfo.InvariantCulture)
                            .PLANET_IsConnesso = Convert.ToBoolean(_json.Item(u.df(-164595585)), CultureInfo.InvariantCulture)
                            .PSOLVE_IsConnesso = Convert.ToBoolean(_json.Item(u.df(-164595607)), CultureInfo.InvariantCulture)
                            ' The rotator values are optional too. Absent booleans default to
                            ' False, and absent angles to 123456789.0, the same constant for both
                            ' PA and SKYPA.
                            If _json.ContainsKey(u.df(-164595558)) Then
                                .ROTATORE_Connesso = Convert.ToBoolean(_json.Item(u.df(-164595558)), CultureInfo.InvariantCulture)
                            Else
                                .ROTATORE_Connesso = False
                            End If
                            If _json.ContainsKey(u.df(-164595580)) Then
                                .ROTATORE_PA = Convert.ToDouble(_json.Item(u.df(-164595580)), CultureInfo.InvariantCulture)
                            Else
                                .ROTATORE_PA = 123456789.0
                            End If
                            If _json.ContainsKey(u.df(-164595536)) Then
                                .ROTATORE_SKYPA = Convert.ToDouble(_json.Item(u.df(-164595536)), CultureInfo.InvariantCulture)
                            Else
                                .ROTATORE_SKYPA = 123456789.0
                            End If
                            If _json.ContainsKey(u.df(-164595549)) Then
                                .ROTATORE_IsRotating = Convert.ToBoolean(_json.Item(u.df(-164595549)), CultureInfo.InvariantCulture)
                            Else
                                .ROTATORE_IsRotating = False
                            End If
                        End With
                    End With


                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d
                Case u.df(-164560962)
                    Dim d As New DecodeResult

                    Dim o As New Version
                    With o
                        o.GetStandardData(_json)
                        ' The three version values are copied as stored, with no parsing, so this
                        ' case fails only if GetStandardData or the type conversion does.
                        .VOYVersion = _json.Item(u.df(-164595502))
                        .VOYSubver = _json.Item(u.df(-164595517))
                        .MsgVersion = _json.Item(u.df(-164562729))
                    End With

                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d
                Case u.df(-164560933)
                    Dim d As New DecodeResult

                    Dim o As New Polling
                    With o
                        ' Polling needs no keys beyond those GetStandardData reads.
                        o.GetStandardData(_json)

                    End With

                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d

                Case u.df(-164560955)
                    Dim d As New DecodeResult

                    Dim o As New ShutDown
                    With o
                        ' ShutDown, like Polling, reads nothing beyond GetStandardData.
                        o.GetStandardData(_json)

                    End With
                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d
                Case u.df(-164564756)
                    Dim d As New DecodeResult

                    Dim o As New VirtualMountData
                    With o
                        o.GetStandardData(_json)
                        ' VMD is created fresh before the nested With and cast so its members can
                        ' be set. Pier and FlipTime are copied as stored, while the other six
                        ' values are converted.
                        .VMD = New VirtualMountDataClass
                        With CType(.VMD, VirtualMountDataClass)
                            .RA = Convert.ToDouble(_json.Item(u.df(-164595469)), CultureInfo.InvariantCulture)
                            .DEC = Convert.ToDouble(_json.Item(u.df(-164595464)), CultureInfo.InvariantCulture)
                            .IsConnected = Convert.ToBoolean(_json.Item(u.df(-164595482)), CultureInfo.InvariantCulture)
                            .LST = Convert.ToDouble(_json.Item(u.df(-164595436)), CultureInfo.InvariantCulture)
                            .AZ = Convert.ToDouble(_json.Item(u.df(-164595454)), CultureInfo.InvariantCulture)
                            .ALT = Convert.ToDouble(_json.Item(u.df(-164595445)), CultureInfo.InvariantCulture)
                            .Pier = _json.Item(u.df(-164595407))
                            .FlipTime = _json.Item(u.df(-164595396))

                        End With

                    End With
                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d
                Case u.df(-164564747)
                    Dim d As New DecodeResult

                    Dim o As New ArrayElementData
                    With o
                        o.GetStandardData(_json)
                        .Dati = New ArrayDataElementSendClass
                        With CType(.Dati, ArrayDataElementSendClass)
                            .ROT_IsConnected = Convert.ToBoolean(_json.Item(u.df(-164595558)), CultureInfo.InvariantCulture)
                            .ROT_PA = Convert.ToDouble(_json.Item(u.df(-164595416)), CultureInfo.InvariantCulture)
                            .ROT_IsRotating = Convert.ToBoolean(_json.Item(u.df(-164595372)), CultureInfo.InvariantCulture)
                            .CCD_IsConnected = Convert.ToBoolean(_json.Item(u.df(-164593980)), CultureInfo.InvariantCulture)
                            .CCD_Temperatura = Convert.ToDouble(_json.Item(u.df(-164593930)), CultureInfo.InvariantCulture)
                            .CCD_Power = Convert.ToDouble(_json.Item(u.df(-164593952)), CultureInfo.InvariantCulture)
                            .FOC_IsConnected = Convert.ToBoolean(_json.Item(u.df(-164595391)), CultureInfo.InvariantCulture)
                            .FOC_Position = Convert.ToInt32(_json.Item(u.df(-164595341)), CultureInfo.InvariantCulture)
                            .FOC_IsMoving = Convert.ToBoolean(_json.Item(u.df(-164595332)), CultureInfo.InvariantCulture)
                            .FOC_Temperature = Convert.ToDouble(_json.Item(u.df(-164595351)), CultureInfo.InvariantCulture)
                            .FOC_LastHFD = Convert.ToDouble(_json.Item(u.df(-164595301)), CultureInfo.InvariantCulture)
                        End With
                    End With

                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d
                Case u.df(-164594349)
                    Dim d As New DecodeResult

                    Dim o As New RemoteActionResult
                    With o
                        o.GetStandardData(_json)

                        .UID = _json.Item(u.df(-164595324))
                        ' Convert.ToInt32 turns an absent value into 0 instead of throwing as
                        ' Integer.Parse would.
                        .RisultatoAzioneIntero = Convert.ToInt32(_json.Item(u.df(-164595278)), CultureInfo.InvariantCulture)
                        Try
                            .Motivo = _json.Item(u.df(-164595292))

                        Catch
                            ' The fallback for Motivo is the same value used for a file name that
                            ' cannot be read in ShotRunning, NewFITReady and NewJPGReady.
                            .Motivo = u.df(-164594101)
                        End Try

                        ' The nested object is cast to Hashtable. An absent key leaves Nothing,
                        ' while a stored value of another type makes the cast throw and the
                        ' message an error result.
                        .ParametriRitornoOUT = CType(_json.Item(u.df(-164595247)), Hashtable)


                    End With

                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d
                Case u.df(-164594360)
                    Dim d As New DecodeResult

                    Dim o As New Signal
                    With o
                        o.GetStandardData(_json)
                        ' CType converts through late binding, so either a stored number or
                        ' numeric text works, and an absent value gives 0.
                        .Code = CType(_json.Item(u.df(-164595264)), Integer)
                    End With

                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d
                Case u.df(-164594315)

                    Dim d As New DecodeResult
                    Dim o As New NewFITReady
                    With o
                        o.GetStandardData(_json)
                        ' TypeImage reads the same key as LogEvent's Type, but through
                        ' Convert.ToInt32, so absence gives 0 rather than an error.
                        .TypeImage = Convert.ToInt32(_json.Item(u.df(-164594095)), CultureInfo.InvariantCulture)
                        Try
                            .FileName = _json.Item(u.df(-164594084))

                        Catch
                            .FileName = u.df(-164594101)

                        End Try

                        ' Both properties share one Try. If the first assignment succeeds and the
                        ' second fails, the Catch still resets both to String.Empty, so they end
                        ' up either both read or both empty.
                        Try
                            .VoyagerTypeImage = _json.Item(u.df(-164595249))
                            .SequenceTarget = _json.Item(u.df(-164595207))

                        Catch
                            .VoyagerTypeImage = String.Empty
                            .SequenceTarget = String.Empty
                        End Try

                    End With
                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d
                Case u.df(-164594325)
                    Dim d As New DecodeResult
                    Dim o As New NewJPGReady
                    With o
                        o.GetStandardData(_json)
                        Try
                            .FileName = _json.Item(u.df(-164594084))

                        Catch
                            .FileName = u.df(-164594101)
                        End Try
                        ' Each Try with an empty Catch is an independent group. A failure keeps
                        ' the fields assigned before it, leaves the rest of its group unassigned,
                        ' and lets the later groups run, so the event is still returned as EVENTO.
                        Try
                            .SequenceTarget = _json.Item(u.df(-164595223))
                            .TimeInfo = Renrotro.Parser.JSON.EpochToDateTime(_json.Item(u.df(-164594138)))
                            .Exposure = Convert.ToDouble(_json.Item(u.df(-164594026)), CultureInfo.InvariantCulture)
                            ' Bin and the pixel dimensions use Integer.Parse without a culture
                            ' argument, so they follow the current culture, unlike the other
                            ' numeric values in this case.
                            .Bin = Integer.Parse(_json.Item(u.df(-164595198)))
                            .Filter = _json.Item(u.df(-164595192))
                            .HFD = Convert.ToDouble(_json.Item(u.df(-164587031)), CultureInfo.InvariantCulture)
                            .StarIndex = Convert.ToDouble(_json.Item(u.df(-164595147)), CultureInfo.InvariantCulture)
                        Catch
                        End Try
                        Try
                            .PixelDimX = Integer.Parse(_json.Item(u.df(-164595163)))
                            .PixelDimY = Integer.Parse(_json.Item(u.df(-164595115)))


                        Catch

                        End Try
                        ' An image payload that cannot be read leaves Base64Data as String.Empty,
                        ' never an error.
                        Try
                            .Base64Data = _json.Item(u.df(-164595131))
                        Catch
                            .Base64Data = String.Empty
                        End Try
                    End With
                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d
                Case u.df(-164594279)
                    Dim d As New DecodeResult

                    Dim o As New AutoFocusResult
                    With o
                        o.GetStandardData(_json)
                        ' None of the main AutoFocusResult values is guarded, so any conversion
                        ' failure among them rejects the whole message.
                        .IsEmpty = Convert.ToBoolean(_json.Item(u.df(-164595078)), CultureInfo.InvariantCulture)

                        .Done = Convert.ToBoolean(_json.Item(u.df(-164595100)), CultureInfo.InvariantCulture)
                        .Position = Integer.Parse(_json.Item(u.df(-164595053)), CultureInfo.InvariantCulture)
                        .HFD = Convert.ToDouble(_json.Item(u.df(-164587031)), CultureInfo.InvariantCulture)
                        ' Point is the System.Drawing structure, imported at the top of the file.
                        .StarPosition = New Point
                        ' The star position is a nested object. Its value is indexed late-bound by
                        ' a second key for X and another for Y, and each coordinate is parsed as
                        ' an integer, for example "512" gives 512. If the nested object is absent,
                        ' indexing Nothing throws.
                        .StarPosition.X = Integer.Parse(_json.Item(u.df(-164595070))(u.df(-164595023)), CultureInfo.InvariantCulture)
                        .StarPosition.Y = Integer.Parse(_json.Item(u.df(-164595070))(u.df(-164595015)), CultureInfo.InvariantCulture)

                        .DoneTime = Renrotro.Parser.JSON.EpochToDateTime(_json.Item(u.df(-164567876)))
                        ' Duration is cast directly, so the stored value must already convert to
                        ' TimeSpan or the cast throws and the message becomes an error.
                        .Duration = CType(_json.Item(u.df(-164595039)), TimeSpan)
                        .FocusTemp = Convert.ToDouble(_json.Item(u.df(-164594992)), CultureInfo.InvariantCulture)
                        .PercDev = Convert.ToDouble(_json.Item(u.df(-164595008)), CultureInfo.InvariantCulture)
                        .LastError = _json.Item(u.df(-164594958))
                        ' FilterIndex becomes -1 when its key is absent; otherwise it is the
                        ' parsed integer, for example "2" gives 2.
                        If _json.ContainsKey(u.df(-164594974)) Then
                            .FilterIndex = Integer.Parse(_json.Item(u.df(-164594974)), CultureInfo.InvariantCulture)

                        Else
                            .FilterIndex = -1
                        End If
                        ' An absent filter colour falls back to a fixed value instead of Nothing.
                        If _json.ContainsKey(u.df(-164594928)) Then
                            .FilterColor = _json.Item(u.df(-164594928))

                        Else
                            .FilterColor = u.df(-164594938)
                        End If
                    End With
                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d
                Case u.df(-164594253)
                    Dim d As New DecodeResult

                    Dim o As New ProfileChanged
                    With o
                        o.GetStandardData(_json)
                        ' NewProfile is copied as stored, with no check or parsing.
                        .NewProfile = _json.Item(u.df(-164594896))

                    End With

                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d
                Case u.df(-164594268)
                    Dim d As New DecodeResult

                    Dim o As New VikingManaged
                    With o
                        o.GetStandardData(_json)
                        .IsManaged = Convert.ToBoolean(_json.Item(u.df(-164594911)), CultureInfo.InvariantCulture)
                        ' ClientNum is read from the same key in VikingManaged and
                        ' VikingDisconnected, and must parse as an integer in both.
                        .ClientNum = Integer.Parse(_json.Item(u.df(-164594863)), CultureInfo.InvariantCulture)
                    End With

                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d
                Case u.df(-164594216)
                    Dim d As New DecodeResult

                    Dim o As New VikingDisconnected
                    With o
                        o.GetStandardData(_json)

                        .ClientNum = Integer.Parse(_json.Item(u.df(-164594863)), CultureInfo.InvariantCulture)
                    End With

                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d
                Case u.df(-164594191)
                    Dim d As New DecodeResult

                    Dim o As New EmergencyDistribuitedStatus
                    With o
                        o.GetStandardData(_json)

                        ' EMStatus is required and must be integer text, or the message becomes an
                        ' error result.
                        .EMStatus = Integer.Parse(_json.Item(u.df(-164594879)), CultureInfo.InvariantCulture)
                    End With


                    d.Errore = String.Empty
                    d.Tipo = d.ResultType.EVENTO
                    d.Evento = o
                    d.JsonData = pObj
                    Decode = d


                ' An unknown type is not returned directly. The message built around the raw text
                ' is thrown and caught below, so it reaches the caller through the same ERRORE
                ' path as parse failures.
                Case Else
                    Throw New Exception(u.df(-164562364) & pObj & u.df(-164569654))
            End Select


        Catch ex As Exception
            ' An error result always carries the raw JSON and a Nothing Evento, so callers must
            ' check Tipo before using Evento. Errore holds the exception text, for example the one
            ' Integer.Parse raises for an absent value.
            Dim dr As New DecodeResult

            dr.Errore = ex.Message
            dr.Evento = Nothing
            dr.Tipo = dr.ResultType.ERRORE
            dr.JsonData = pObj

            Decode = dr

        End Try

    End Function
End Class
End Namespace
