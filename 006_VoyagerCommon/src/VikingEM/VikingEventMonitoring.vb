' Turns a JSON packet string into a DecodeResult describing an event, a reply to a command, or a
' command. Decode parses the text with the imported JSON parser and requires a Hashtable at the
' top level. It then routes the packet, by which of three keys it contains, to DecodeEvento,
' DecodeComando or DecodeStatoViking. Each of these builds a typed object from that same Hashtable
' and returns it together with the original string. Exceptions raised in any of them, or in Decode
' itself, are caught and returned as a result of type ERRORE carrying the exception message, so
' callers check Tipo instead of catching.
Imports Renrotro.Parser

Namespace VikingEM
    Public Class VikingEventMonitoring

        ''' <summary>
        ''' Entry point that returns a DecodeResult instead of letting an exception escape. The
        ''' routing keys are tested in a fixed order. A packet carrying more than one of them is
        ''' therefore treated first as an event, then as a command reply, and only last as a
        ''' command.
        ''' </summary>
        Public Shared Function Decode(ByVal JSONString As String) As DecodeResult

            Dim r As DecodeResult

            Try

                Dim err As Boolean
                ' A top-level value that is Nothing or is not a Hashtable is rejected by the next
                ' two checks. The thrown message includes the raw text, and that message ends up
                ' in Errore.
                Dim A As Object = JSON.JsonDecode(JSONString, err)

                If (IsNothing(A)) Then Throw New Exception("Decodifica DataPacket JSON Vikung - Formato non valido: " + JSONString)
                If Not (TypeOf (A) Is Hashtable) Then Throw New Exception("Decodifica DataPacket JSON Viking - A non è una Hash Table: " + JSONString)

                Dim jObj As Hashtable = CType(A, Hashtable)

                ' Only the presence of each key is tested here. The value stored under the key is
                ' interpreted by the decoder that gets chosen.
                If (jObj.ContainsKey(df(-164567888))) Then

                    ' EVENTO
                    r = DecodeEvento(jObj, JSONString) 'Decodifica Evento o risposta

                ElseIf (jObj.ContainsKey(df(-164561029))) Then

                    '  COMANDO
                    r = DecodeComando(jObj, JSONString) 'Decodifica comando

                ElseIf (jObj.ContainsKey(df(-164561051))) Then

                    '  STATO VIKING
                    r = DecodeStatoViking(jObj, JSONString)

                Else
                    Throw New Exception("Decodifica DataPacket JSON Viking - E' un DataPicket ma non riesco a capire che cos'è: " + JSONString)
                End If

            Catch ex As Exception
                ' The exception message becomes Errore and the raw input is kept in JsonData,
                ' while Evento stays Nothing.
                r = New DecodeResult() With {.Errore = ex.Message, .Evento = Nothing, .Tipo = DecodeResult.ResultType.ERRORE, .JsonData = JSONString}
            End Try


            Return r

        End Function


        ''' <summary>
        ''' Builds an event object for a packet whose event-type value selects one Case. Every
        ''' branch first calls GetStandardData on the same Hashtable and then reads its own fields.
        ''' It returns a result of type EVENTO with an empty Errore and the raw string.
        ''' </summary>
        Private Shared Function DecodeEvento(ByRef JObj As Hashtable, ByVal JSONString As String) As DecodeResult

            Try

                ' Decode routes here only when this key exists. Its value picks the branch below,
                ' and a value that matches no Case ends in Case Else.
                Dim TipoEvento As String = JObj.Item(df(-164567888))

                Select Case TipoEvento

                    Case df(-164560962) 'Version
                        Dim dres As New DecodeResult

                        Dim E As New Version

                        E.GetStandardData(JObj)

                        ' Values from the Hashtable are assigned through late binding. A value of
                        ' an incompatible type raises a cast exception, which turns the whole
                        ' packet into an ERRORE result. A missing key yields Nothing, which
                        ' becomes the target type's default instead of failing.
                        E.VIKVersion = JObj.Item(df(-164562762))
                        E.VIKSubver = JObj.Item(df(-164562777))
                        E.MsgVersion = JObj.Item(df(-164562729))

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.EVENTO
                        dres.Evento = E
                        dres.JsonData = JSONString

                        Return dres

                    Case df(-164560984) 'Application State
                        Dim dres As New DecodeResult

                        Dim E As New AppState

                        E.GetStandardData(JObj)

                        ' The state arrives as text and is mapped to an enum by
                        ' AppState.ConvertiStatoFromStringToEnum. The SetLink command below uses
                        ' the same converter.
                        E.State = AppState.ConvertiStatoFromStringToEnum(JObj.Item(df(-164562748)))

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.EVENTO
                        dres.Evento = E
                        dres.JsonData = JSONString

                        Return dres

                    Case df(-164560933) 'Polling
                        Dim dres As New DecodeResult

                        Dim E As New Polling

                        ' Polling, like ShutDown below, reads nothing beyond what GetStandardData
                        ' reads.
                        E.GetStandardData(JObj)


                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.EVENTO
                        dres.Evento = E
                        dres.JsonData = JSONString

                        Return dres


                    Case df(-164560955) 'ShutDown 
                        Dim dres As New DecodeResult

                        Dim E As New ShutDown

                        E.GetStandardData(JObj)

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.EVENTO
                        dres.Evento = E
                        dres.JsonData = JSONString

                        Return dres

                    Case df(-164560908) 'OutState
                        Dim dres As New DecodeResult

                        Dim E As New OutState

                        E.GetStandardData(JObj)

                        With (E)

                            ' OutNumber is read first because it both sizes the array and bounds
                            ' the loop.
                            .OutNumber = JObj.Item(df(-164570967))
                            ' Bound check: each output has its own key in this same Hashtable, so
                            ' a count larger than the table's total entry count cannot be
                            ' satisfied. For example, OutNumber 8 in a packet with 6 keys throws,
                            ' while 8 with 12 keys passes even if some per-output keys are absent.
                            If (.OutNumber > JObj.Count) Then Throw New Exception("Decodifica DataPacket JSON Viking - Numero elementi non valido: " + JSONString)
                            ' ReDim takes the upper bound, not the length: OutNumber slots are 0
                            ' to OutNumber - 1.
                            ReDim .Out(.OutNumber - 1)

                            ' JSON keys are numbered from 1 (the prefix followed by 1, 2, ...)
                            ' while the array starts at 0, hence idx - 1. A slot is True only when
                            ' its value equals the single compared value; any other value gives
                            ' False.
                            For idx As Integer = 1 To .OutNumber
                                .Out(idx - 1) = IIf(JObj.Item(df(-164562704) & idx) = df(-164587488), True, False)
                            Next

                        End With

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.EVENTO
                        dres.Evento = E
                        dres.JsonData = JSONString

                        Return dres

                    Case df(-164560921) 'InDigState
                        Dim dres As New DecodeResult

                        Dim E As New InDigState

                        E.GetStandardData(JObj)

                        With (E)

                            .InDigNumber = JObj.Item(df(-164570726))
                            If (.InDigNumber > JObj.Count) Then Throw New Exception("Decodifica DataPacket JSON Viking - Numero elementi non valido: " + JSONString)
                            ' Same upper-bound rule as the outputs: InDigNumber slots.
                            ReDim .InDig(.InDigNumber - 1)

                            ' Same mapping from 1-based keys to 0-based slots as for the outputs,
                            ' with the same True/False rule.
                            For idx As Integer = 1 To .InDigNumber
                                .InDig(idx - 1) = IIf(JObj.Item(df(-164562690) & idx) = df(-164587488), True, False)
                            Next

                        End With

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.EVENTO
                        dres.Evento = E
                        dres.JsonData = JSONString

                        Return dres

                    Case df(-164562924) 'InAnaState

                        Dim dres As New DecodeResult

                        Dim E As New InAnaState

                        E.GetStandardData(JObj)

                        With (E)

                            .InAnaNumber = JObj.Item(df(-164570508))
                            If (.InAnaNumber > JObj.Count) Then Throw New Exception("Decodifica DataPacket JSON Viking - Numero elementi non valido: " + JSONString)
                            ' The array gets InAnaNumber slots. Values are stored as read from
                            ' the JSON, with no conversion here.
                            ReDim .InAna(.InAnaNumber - 1)

                            For idx As Integer = 1 To .InAnaNumber
                                .InAna(idx - 1) = JObj.Item(df(-164562710) & idx)
                            Next

                        End With

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.EVENTO
                        dres.Evento = E
                        dres.JsonData = JSONString

                        Return dres

                    Case df(-164562939) 'PWM State
                        Dim dres As New DecodeResult

                        Dim E As New PWMState

                        E.GetStandardData(JObj)

                        With (E)

                            ' PWM and DAC states follow the analog pattern: read the count, check
                            ' the bound, then copy raw values from keys numbered from 1 into slots
                            ' numbered from 0.
                            .PWMNumber = JObj.Item(df(-164570281))
                            If (.PWMNumber > JObj.Count) Then Throw New Exception("Decodifica DataPacket JSON Viking - Numero elementi non valido: " + JSONString)
                            ' The array gets PWMNumber slots, indices 0 to PWMNumber - 1.
                            ReDim .PWM(.PWMNumber - 1)

                            For idx As Integer = 1 To .PWMNumber
                                .PWM(idx - 1) = JObj.Item(df(-164570297) & idx)
                            Next

                        End With

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.EVENTO
                        dres.Evento = E
                        dres.JsonData = JSONString

                        Return dres

                    Case df(-164562892) 'DAC State 
                        Dim dres As New DecodeResult

                        Dim E As New DACState

                        E.GetStandardData(JObj)

                        With (E)

                            .DACNumber = JObj.Item(df(-164570119))
                            If (.DACNumber > JObj.Count) Then Throw New Exception("Decodifica DataPacket JSON Viking - Numero elementi non valido: " + JSONString)
                            ' The array gets DACNumber slots, indices 0 to DACNumber - 1.
                            ReDim .DAC(.DACNumber - 1)

                            For idx As Integer = 1 To .DACNumber
                                .DAC(idx - 1) = JObj.Item(df(-164570135) & idx)
                            Next

                        End With

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.EVENTO
                        dres.Evento = E
                        dres.JsonData = JSONString

                        Return dres


                    Case df(-164562905) 'AutomaState
                        Dim dres As New DecodeResult

                        Dim E As New AutomaState

                        E.GetStandardData(JObj)

                        With (E)

                            ' Automation state reads the same count key and the same per-item key
                            ' prefix as OutState. The two events differ only in the event-type
                            ' value and in the shape of the stored result.
                            .AutomaNumber = JObj.Item(df(-164570967))
                            If (.AutomaNumber > JObj.Count) Then Throw New Exception("Decodifica DataPacket JSON Viking - Numero elementi non valido: " + JSONString)

                            ' Unlike the array-based states, the result is a Hashtable keyed by
                            ' the Integer index starting at 1. So the first entry is looked up
                            ' with key 1, not 0.
                            .Automa = New Hashtable

                            For idx As Integer = 1 To .AutomaNumber
                                ' Each UscitaAutomazione receives the index, the index as text,
                                ' and the raw value. Because idx strictly increases, Hashtable.Add
                                ' never meets a duplicate key here.
                                Dim c As New UscitaAutomazione(idx, idx.ToString, JObj.Item(df(-164562704) & idx))

                                .Automa.Add(idx, c)

                            Next

                        End With

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.EVENTO
                        dres.Evento = E
                        dres.JsonData = JSONString

                        Return dres

                    Case df(-164562859) 'User Event
                        Dim dres As New DecodeResult

                        Dim E As New UserEvent

                        E.GetStandardData(JObj)

                        With E

                            ' Only the event code is read beyond the standard fields.
                            .CodeEvent = JObj.Item(df(-164562666))

                        End With


                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.EVENTO
                        dres.Evento = E
                        dres.JsonData = JSONString

                        Return dres

                    Case df(-164562875) 'Observing condition changed

                        Dim dres As New DecodeResult

                        Dim E As New ObservingConditionsChanged

                        E.GetStandardData(JObj)

                        With (E)

                            ' ObsChangedNum is stored as given and is not compared with the length
                            ' of the condition list read below.
                            .ObsChangedNum = JObj.Item(df(-164562682))

                            .ObsCond = New ObservingConditionSet(True)

                            ' The conditions come as an array that is cast to ArrayList. If the
                            ' key is missing, v is Nothing and the For Each throws, which ends in
                            ' an ERRORE result. An element that is not a Hashtable fails the cast
                            ' in the loop the same way.
                            Dim v As ArrayList = JObj.Item(df(-164562630))

                            For Each h As Hashtable In v

                                ' Each element adds one pair to Condizioni, taken from two fixed
                                ' keys of that element.
                                .ObsCond.Condizioni.Add(h.Item(df(-164562652)), h.Item(df(-164562605)))

                            Next

                        End With

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.EVENTO
                        dres.Evento = E
                        dres.JsonData = JSONString

                        Return dres

                    Case df(-164562838) 'VIKING_IO_CONFIGURATION


                        Dim dres As New DecodeResult

                        Dim E As New VikingIOConfiguration

                        E.GetStandardData(JObj)

                        With (E)

                            ' The configuration has six sections: outputs, digital inputs, analog
                            ' inputs, PWM, DAC and automation. Each is decoded the same way: parse
                            ' the count, and only when it is positive read the array of
                            ' per-channel objects into the matching list.
                            .Conf = New VikingIOConfigurationData

                            '///////////////////////////
                            ' Out
                            '///////////////////////////

                            .Conf.Out = Integer.Parse(JObj.Item(df(-164570919)), Globalization.CultureInfo.InvariantCulture)

                            ' The count only gates the read; the number of list entries comes from
                            ' the array length. So a count of 3 with a 2-element array yields 2
                            ' entries without error. A count of 0 or less skips the array even
                            ' when it is present.
                            If (.Conf.Out > 0) Then

                                Dim a As ArrayList = JObj.Item(df(-164562593))

                                For Each h As Hashtable In a

                                    Dim n As New VikingIOConfigurationData.ConfigObject

                                    ' Numeric and boolean conversions here use the invariant
                                    ' culture, so the result does not depend on the machine's
                                    ' regional settings. Integer.Parse of a missing value throws
                                    ' and fails the whole packet. Convert.ToBoolean of a missing
                                    ' value gives False, but of unparsable text it throws.
                                    n.Index = Integer.Parse(h.Item(df(-164562615)), Globalization.CultureInfo.InvariantCulture)
                                    n.Description = h.Item(df(-164591682))
                                    n.Hide = Convert.ToBoolean(h.Item(df(-164562571)), Globalization.CultureInfo.InvariantCulture)

                                    .Conf.OutConf.Add(n)

                                Next

                            End If

                            '///////////////////////////
                            ' Digital IN
                            '///////////////////////////

                            .Conf.DigIn = Integer.Parse(JObj.Item(df(-164562592)), Globalization.CultureInfo.InvariantCulture)

                            If (.Conf.DigIn > 0) Then

                                Dim a As ArrayList = JObj.Item(df(-164562580))

                                For Each h As Hashtable In a

                                    Dim n As New VikingIOConfigurationData.ConfigObject

                                    n.Index = Integer.Parse(h.Item(df(-164562615)), Globalization.CultureInfo.InvariantCulture)
                                    n.Description = h.Item(df(-164591682))
                                    n.Hide = Convert.ToBoolean(h.Item(df(-164562571)), Globalization.CultureInfo.InvariantCulture)

                                    .Conf.DigInConf.Add(n)

                                Next

                            End If


                            '///////////////////////////
                            ' Analog IN
                            '///////////////////////////


                            .Conf.AnaIn = Integer.Parse(JObj.Item(df(-164562532)), Globalization.CultureInfo.InvariantCulture)
                            ' The analog maximum is parsed outside the If, so it is required even
                            ' when there are no analog inputs. A missing value makes Integer.Parse
                            ' throw and the event becomes an ERRORE result.
                            .Conf.AnaInMaxValue = Integer.Parse(JObj.Item(df(-164562552)), Globalization.CultureInfo.InvariantCulture)


                            If (.Conf.AnaIn > 0) Then

                                Dim a As ArrayList = JObj.Item(df(-164562500))

                                For Each h As Hashtable In a

                                    Dim n As New VikingIOConfigurationData.ConfigObject

                                    n.Index = Integer.Parse(h.Item(df(-164562615)), Globalization.CultureInfo.InvariantCulture)
                                    n.Description = h.Item(df(-164591682))
                                    n.Hide = Convert.ToBoolean(h.Item(df(-164562571)), Globalization.CultureInfo.InvariantCulture)

                                    ' PHY
                                    Try
                                        ' The physical-unit fields are optional: the empty Catch
                                        ' swallows any conversion failure, and the entry is still
                                        ' added. The assignments run in order, so fields set
                                        ' before a failure keep their values. For example, an
                                        ' unparsable scale factor leaves PHY and PHYLabel filled
                                        ' but never assigns the scale or the null value.
                                        n.PHY = Convert.ToBoolean(h.Item(df(-164562516)), Globalization.CultureInfo.InvariantCulture)
                                        n.PHYLabel = h.Item(df(-164562470))
                                        n.PHYFactorScale = Convert.ToDouble(h.Item(df(-164562491)), Globalization.CultureInfo.InvariantCulture)
                                        n.PHYNullValue = Convert.ToDouble(h.Item(df(-164562434)), Globalization.CultureInfo.InvariantCulture)
                                    Catch
                                    End Try

                                    .Conf.AnaInConf.Add(n)

                                Next

                            End If

                            '///////////////////////////
                            ' PWM Out
                            '///////////////////////////

                            .Conf.PWM = Integer.Parse(JObj.Item(df(-164570297)), Globalization.CultureInfo.InvariantCulture)

                            If (.Conf.PWM > 0) Then

                                Dim a As ArrayList = JObj.Item(df(-164562451))

                                For Each h As Hashtable In a

                                    Dim n As New VikingIOConfigurationData.ConfigObject

                                    n.Index = Integer.Parse(h.Item(df(-164562615)), Globalization.CultureInfo.InvariantCulture)
                                    n.Description = h.Item(df(-164591682))
                                    n.Hide = Convert.ToBoolean(h.Item(df(-164562571)), Globalization.CultureInfo.InvariantCulture)


                                    .Conf.PWMConf.Add(n)

                                Next

                            End If


                            '///////////////////////////
                            ' DAC Out
                            '///////////////////////////


                            .Conf.DAC = Integer.Parse(JObj.Item(df(-164570135)), Globalization.CultureInfo.InvariantCulture)
                            ' As with analog inputs, the DAC maximum is parsed unconditionally,
                            ' before the count is checked.
                            .Conf.DACMaxValue = Integer.Parse(JObj.Item(df(-164562401)), Globalization.CultureInfo.InvariantCulture)

                            If (.Conf.DAC > 0) Then

                                Dim a As ArrayList = JObj.Item(df(-164562419))

                                For Each h As Hashtable In a

                                    Dim n As New VikingIOConfigurationData.ConfigObject

                                    n.Index = Integer.Parse(h.Item(df(-164562615)), Globalization.CultureInfo.InvariantCulture)
                                    n.Description = h.Item(df(-164591682))
                                    n.Hide = Convert.ToBoolean(h.Item(df(-164562571)), Globalization.CultureInfo.InvariantCulture)


                                    .Conf.DACConf.Add(n)

                                Next

                            End If

                            '///////////////////////////
                            ' Automa
                            '///////////////////////////


                            .Conf.Automa = Integer.Parse(JObj.Item(df(-164562369)), Globalization.CultureInfo.InvariantCulture)

                            ' Automation entries use the same three ConfigObject fields as
                            ' outputs, without the PHY block.
                            If (.Conf.Automa > 0) Then

                                Dim a As ArrayList = JObj.Item(df(-164562392))

                                For Each h As Hashtable In a

                                    Dim n As New VikingIOConfigurationData.ConfigObject

                                    n.Index = Integer.Parse(h.Item(df(-164562615)), Globalization.CultureInfo.InvariantCulture)
                                    n.Description = h.Item(df(-164591682))
                                    n.Hide = Convert.ToBoolean(h.Item(df(-164562571)), Globalization.CultureInfo.InvariantCulture)


                                    .Conf.AutomaConf.Add(n)

                                Next

                            End If

                        End With

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.EVENTO
                        dres.Evento = E
                        dres.JsonData = JSONString

                        Return dres

                    Case df(-164562810) 'All status

                        Dim dres As New DecodeResult

                        Dim E As New AllStatus

                        E.GetStandardData(JObj)

                        With (E)

                            ' Link is read as a single value. The full raw text is stored on the
                            ' event itself as well as in the result's JsonData.
                            .Link = JObj.Item(df(-164562343))
                            .RawString = JSONString

                        End With

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.EVENTO
                        dres.Evento = E
                        dres.JsonData = JSONString

                        Return dres

                    Case Else
                        ' An unknown event type becomes, through the Catch below, an ERRORE result
                        ' whose message embeds the raw packet.
                        Throw New Exception(df(-164562364) + JSONString + df(-164569654))
                End Select

            Catch ex As Exception
                ' Any exception from any branch, including late-bound conversions, is turned into
                ' an ERRORE result here. As a result, Decode's own Catch is never reached for
                ' failures while decoding an event.
                Return New DecodeResult() With {.Errore = ex.Message, .Evento = Nothing, .Tipo = DecodeResult.ResultType.ERRORE, .JsonData = JSONString}

            End Try


        End Function

        ''' <summary>
        ''' Handles replies to commands. The routing value must equal one expected value. Then the
        ''' presence of a success key or an error key, checked in that order, decides between
        ''' RISPOSTA_CMD and RISPOSTA_CMD_ERRORE. Both carry the whole Hashtable in JSON_HT and the
        ''' integer id parsed from the packet in IDRisposta.
        ''' </summary>
        Private Shared Function DecodeComando(ByRef JObj As Hashtable, ByVal JSONString As String) As DecodeResult

            Try

                ' Any routing value other than the single expected one is rejected before the
                ' reply is inspected.
                If CStr(JObj.Item(df(-164561029))) <> df(-164562326) Then Throw New Exception(df(-164562288) + JSONString + df(-164569654))

                ' When a packet holds both keys, the success key wins because it is tested first.
                ' In the error case the message comes from a field nested inside the error object,
                ' read through late-bound indexing. IDRisposta is parsed without a culture,
                ' meaning the current one, unlike the invariant parsing of the IO configuration. A
                ' missing id throws and the reply becomes an ERRORE result.
                If (JObj.ContainsKey(df(-164570948))) Then
                    ' E' la risposta ad un comando

                    Return New DecodeResult() With {.Errore = String.Empty, .Tipo = DecodeResult.ResultType.RISPOSTA_CMD, .JsonData = JSONString, .JSON_HT = JObj, .IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))}

                ElseIf (JObj.ContainsKey(df(-164562258))) Then
                    ' E' la risposta ad un comando ma è un errore

                    Return New DecodeResult() With {.Errore = JObj.Item(df(-164562258))(df(-164562214)), .Tipo = DecodeResult.ResultType.RISPOSTA_CMD_ERRORE, .JsonData = JSONString, .JSON_HT = JObj, .IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))}

                Else
                    ' A reply with neither key is reported as an ERRORE result.
                    Throw New Exception(df(-164562236) + JSONString + df(-164569654))

                End If

            Catch ex As Exception
                ' An ERRORE result from here sets no IDRisposta or JSON_HT, only the message and
                ' the raw text.
                Return New DecodeResult() With {.Errore = ex.Message, .Evento = Nothing, .Tipo = DecodeResult.ResultType.ERRORE, .JsonData = JSONString}
            End Try

        End Function


        ''' <summary>
        ''' Decodes an incoming command. Every recognised value yields a result of type COMANDO with
        ''' the matching command object, the whole Hashtable in JSON_HT and the packet id in
        ''' IDRisposta. Commands without parameters need only the id. The Set commands also read
        ''' their parameters from a nested object stored under one shared key.
        ''' </summary>
        Private Shared Function DecodeStatoViking(ByRef JObj As Hashtable, ByVal JSONString As String) As DecodeResult

            Try

                ' Decode routes here only when this key is present. A value with no matching Case
                ' falls to Case Else.
                Dim TipoComando As String = JObj.Item(df(-164561051))

                Select Case TipoComando

                    Case df(-164562156) 'Disconnect

                        Dim dres As New DecodeResult

                        Dim C As New Disconnect
                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.COMANDO
                        dres.JsonData = JSONString
                        dres.JSON_HT = JObj
                        ' The id is parsed after the other fields are set. If parsing fails, the
                        ' partly filled dres is discarded and the Catch returns a fresh ERRORE
                        ' result.
                        dres.IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))
                        dres.Comando = C

                        Return dres

                    Case df(-164562171) 'GetStatoUscite

                        Dim dres As New DecodeResult

                        Dim C As New GetStatoUscite
                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.COMANDO
                        dres.JsonData = JSONString
                        dres.JSON_HT = JObj
                        dres.IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))
                        dres.Comando = C

                        Return dres

                    Case df(-164562119) 'GetStatoInDigitali
                        Dim dres As New DecodeResult

                        Dim C As New GetStatoInDigitali
                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.COMANDO
                        dres.JsonData = JSONString
                        dres.JSON_HT = JObj
                        dres.IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))
                        dres.Comando = C

                        Return dres

                    Case df(-164562096) 'GetStatoInAnalogici
                        Dim dres As New DecodeResult

                        Dim C As New GetStatoInAnalogici
                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.COMANDO
                        dres.JsonData = JSONString
                        dres.JSON_HT = JObj
                        dres.IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))
                        dres.Comando = C

                        Return dres


                    Case df(-164562101) 'GetStatoPWM
                        Dim dres As New DecodeResult

                        Dim C As New GetStatoPWM
                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.COMANDO
                        dres.JsonData = JSONString
                        dres.JSON_HT = JObj
                        dres.IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))
                        dres.Comando = C

                        Return dres

                    Case df(-164562049) 'GetStatoDAC
                        Dim dres As New DecodeResult

                        Dim C As New GetStatoDAC
                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.COMANDO
                        dres.JsonData = JSONString
                        dres.JSON_HT = JObj
                        dres.IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))
                        dres.Comando = C

                        Return dres

                    Case df(-164562029) 'GetStatoLink
                        Dim dres As New DecodeResult

                        Dim C As New GetStatoLink
                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.COMANDO
                        dres.JsonData = JSONString
                        dres.JSON_HT = JObj
                        dres.IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))
                        dres.Comando = C

                        Return dres

                    Case df(-164562044) 'GetAllStates
                        Dim dres As New DecodeResult

                        Dim C As New GetStatiAll
                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.COMANDO
                        dres.JsonData = JSONString
                        dres.JSON_HT = JObj
                        dres.IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))
                        dres.Comando = C

                        Return dres


                    Case df(-164561992) 'SetOut
                        Dim dres As New DecodeResult
                        Dim c As New SetOut

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.COMANDO
                        dres.JsonData = JSONString
                        dres.JSON_HT = JObj
                        dres.IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))

                        ' Parameters are read by late-bound indexing into the nested parameter
                        ' object. If that object is missing, the indexing throws and the command
                        ' becomes an ERRORE result. The output number is not range-checked here.
                        c.OutNumber = Integer.Parse(JObj.Item(df(-164563912))(df(-164570967)))
                        ' The requested state text is converted by UscitaRele.ParseStato.
                        ' SetAutoma reads the same nested key but converts it with
                        ' UscitaAutomazione.ParseStato instead.
                        c.StatoRichiesto = UscitaRele.ParseStato(JObj.Item(df(-164563912))(df(-164562748)))

                        dres.Comando = c

                        Return dres

                    Case df(-164562006) 'SetAllOut
                        Dim dres As New DecodeResult
                        Dim c As New SetAllOut

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.COMANDO
                        dres.JsonData = JSONString
                        dres.JSON_HT = JObj
                        dres.IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))

                        ' SetAllOut reads only the state, not an output number.
                        c.StatoRichiesto = UscitaRele.ParseStato(JObj.Item(df(-164563912))(df(-164562748)))

                        dres.Comando = c

                        Return dres


                    Case df(-164561960) 'SET PWM

                        Dim dres As New DecodeResult
                        Dim c As New SetPWM

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.COMANDO
                        dres.JsonData = JSONString
                        dres.JSON_HT = JObj
                        dres.IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))

                        ' The channel number and the value are both parsed as integers in the
                        ' current culture. The value key is shared by SetAllPWM, SetLink, SetDAC
                        ' and SetAllDAC.
                        c.PWMNumber = Integer.Parse(JObj.Item(df(-164563912))(df(-164570281)))
                        c.ValoreRichiesto = Integer.Parse(JObj.Item(df(-164563912))(df(-164563931)))

                        dres.Comando = c

                        Return dres

                    Case df(-164561974) 'SET ALL PWM
                        Dim dres As New DecodeResult
                        Dim c As New SetAllPWM

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.COMANDO
                        dres.JsonData = JSONString
                        dres.JSON_HT = JObj
                        dres.IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))

                        c.ValoreRichiesto = Integer.Parse(JObj.Item(df(-164563912))(df(-164563931)))

                        dres.Comando = c

                        Return dres

                    Case df(-164561928) 'SET [INCOMELINK]
                        Dim dres As New DecodeResult
                        Dim c As New SetLink

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.COMANDO
                        dres.JsonData = JSONString
                        dres.JSON_HT = JObj
                        dres.IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))

                        ' The link value is converted by AppState.ConvertiStatoFromStringToEnum
                        ' rather than parsed as a number.
                        c.Valore = AppState.ConvertiStatoFromStringToEnum(JObj.Item(df(-164563912))(df(-164563931)))

                        dres.Comando = c

                        Return dres


                    Case df(-164561941) 'SetAutoma
                        Dim dres As New DecodeResult
                        Dim c As New SetAutoma

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.COMANDO
                        dres.JsonData = JSONString
                        dres.JSON_HT = JObj
                        dres.IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))

                        ' SetAutoma reads the output number under the same nested key as SetOut.
                        c.OutNumber = Integer.Parse(JObj.Item(df(-164563912))(df(-164570967)))
                        c.StatoRichiesto = UscitaAutomazione.ParseStato(JObj.Item(df(-164563912))(df(-164562748)))

                        dres.Comando = c

                        Return dres

                    Case df(-164563944) 'SetDAC
                        Dim dres As New DecodeResult
                        Dim c As New SetDAC

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.COMANDO
                        dres.JsonData = JSONString
                        dres.JSON_HT = JObj
                        dres.IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))

                        c.DACNumber = Integer.Parse(JObj.Item(df(-164563912))(df(-164570119)))
                        c.ValoreRichiesto = Integer.Parse(JObj.Item(df(-164563912))(df(-164563931)))

                        dres.Comando = c

                        Return dres


                    Case df(-164563958) 'SetAllDAC
                        Dim dres As New DecodeResult
                        Dim c As New SetAllDAC

                        dres.Errore = String.Empty
                        dres.Tipo = DecodeResult.ResultType.COMANDO
                        dres.JsonData = JSONString
                        dres.JSON_HT = JObj
                        dres.IDRisposta = Integer.Parse(JObj.Item(df(-164562271)))

                        c.ValoreRichiesto = Integer.Parse(JObj.Item(df(-164563912))(df(-164563931)))

                        dres.Comando = c

                        Return dres

                    Case Else
                        ' An unknown command value ends as an ERRORE result with the raw packet in
                        ' the message.
                        Throw New Exception(df(-164563887) + JSONString + df(-164569654))

                End Select


            Catch ex As Exception
                ' Failure results here set Comando, rather than Evento, to Nothing. IDRisposta is
                ' left unset even when the id itself was readable.
                Return New DecodeResult() With {.Errore = ex.Message, .Comando = Nothing, .Tipo = DecodeResult.ResultType.ERRORE, .JsonData = JSONString}
            End Try


        End Function


    End Class


End Namespace
