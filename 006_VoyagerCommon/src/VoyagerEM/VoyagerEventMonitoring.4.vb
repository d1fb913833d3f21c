' Turns a JSON message that has already been parsed into a Hashtable into a DecodeResult that
' carries a typed command object. JSON_DECODE reads the command name from the top-level table and
' picks the matching command class in one large Select Case. It then copies the shared envelope
' data (original text, table, reply id) into the result and fills the command from a nested
' parameter table. Numbers and flags go through Integer.Parse or Convert, mostly with
' InvariantCulture, and other values are assigned as they stand. Every failure, including an
' unrecognised command, is caught and returned as a DecodeResult of type ERRORE rather than
' thrown, so callers have to check Tipo before they use Comando.
Imports System.Net.Sockets
Imports System.threading

Namespace VoyagerEM
Partial Public Class VoyagerEventMonitoring


    ''' <summary>
    ''' The result depends only on ht and originalJSON, and this method writes to neither of them.
    ''' ht is expected to hold the command name, a reply id and, for most commands, a nested table
    ''' of parameters. originalJSON is never parsed here: it is only stored in the result and placed
    ''' into the error text for unknown commands.
    ''' </summary>
    Private Shared Function JSON_DECODE(ByRef ht As Hashtable, ByVal originalJSON As String) As DecodeResult

        ' Everything runs inside this Try, including the first lookup. A null ht, a missing key, a
        ' failed number parse and an invalid cast all end in the Catch at the bottom and come back
        ' as an ERRORE result instead of an exception.
        Try

            ' The command name is read from the top level of the table. Assigning the Object entry
            ' to a String relies on implicit conversion, so a non-string value is either converted
            ' or raises InvalidCastException, and the outer Catch turns that into an error result.
            Dim com As String = ht(u.df(-164561051))

            ' The Case expressions are evaluated top to bottom until one equals com, so a command
            ' listed near the end calls u.df once for every Case before it. Reordering cases
            ' changes only that cost, not which branch runs, as long as no two Case values are
            ' equal; if two were equal, the first one would win.
            Select Case com
                ' Every branch follows the same pattern: create the result and the command, fill
                ' the envelope fields, parse the reply id, copy the parameters, attach the command
                ' and return. The envelope has to be filled in each branch because the error path
                ' at the bottom sets only Errore, Comando, Tipo and JsonData.
                Case u.df(-164594834)

                    Dim rs As New DecodeResult()
                    Dim c As New AuthenticateUserBase
                    ' On every success path Errore is set to String.Empty rather than left as
                    ' Nothing. Together with Tipo COMANDO, this separates a decoded command from
                    ' the error result, which carries the exception message instead.
                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    ' JSON_HT holds the same Hashtable reference that was passed in, not a copy.
                    ' Later changes to the caller's table are therefore visible through the
                    ' result, and code reading extra keys from JSON_HT sees the table exactly as
                    ' it was decoded.
                    rs.JSON_HT = ht
                    ' The reply id is parsed with Integer.Parse from the raw table entry. If the
                    ' entry is missing, Nothing reaches Parse and it throws, so even a command
                    ' with no parameters becomes an error result. The text "42" gives 42, while
                    ' the text "42.0" or a number beyond Integer range throws.
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    ' Parameters live in a nested table under key u.df(-164563912), and indexing
                    ' it twice is late-bound. If that entry is missing or cannot be indexed, the
                    ' lookup throws and the whole decode becomes an error result. UniqueID and
                    ' Base are copied without any conversion.
                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.Base = ht(u.df(-164563912))(u.df(-164596766))

                    rs.Comando = c

                    Return rs


                ' The envelope is the same as in the case above. Only the second credential
                ' differs: the ticket is read from its own key in place of the base value, and it
                ' is copied as stored.
                Case u.df(-164594811)

                    Dim rs As New DecodeResult()
                    Dim c As New AuthenticateUserTicket
                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.Ticket = ht(u.df(-164563912))(u.df(-164596759))

                    rs.Comando = c

                    Return rs

                ' The MAC entry is copied exactly as it appears in the table. No format check
                ' happens here, so a malformed or missing value passes through and only a later
                ' consumer can reject it.
                Case u.df(-164594778)

                    Dim rs As New DecodeResult()
                    Dim c As New AuthenticateArrayElement
                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.MAC = ht(u.df(-164563912))(u.df(-164525030))

                    rs.Comando = c

                    Return rs

                ' CommandType goes through Integer.Parse without a culture argument. For unsigned
                ' digit strings this gives the same number as an invariant parse, so "3" becomes 3
                ' on any locale, whereas "3.0" or an empty entry throws and rejects the command.
                Case u.df(-164594751)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteMountFastCommand
                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.CommandType = Integer.Parse(ht(u.df(-164563912))(u.df(-164525056)))

                    rs.Comando = c

                    Return rs


                ' Four values are read in order, and the first one that fails aborts the case. For
                ' example, a missing brightness entry makes Integer.Parse throw after UniqueID,
                ' CommandType and FlatDeviceIndex are already set. The partly filled command is
                ' then discarded, and the error result is returned instead.
                Case u.df(-164594718)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteFlatDeviceCMD

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.CommandType = Integer.Parse(ht(u.df(-164563912))(u.df(-164525056)))
                    c.FlatDeviceIndex = Integer.Parse(ht(u.df(-164563912))(u.df(-164525002)))
                    c.Brightness = Integer.Parse(ht(u.df(-164563912))(u.df(-164525016)))


                    rs.Comando = c

                    Return rs

                ' Two text parameters are read: the script file and a start node UID, both copied
                ' as stored. The case below reads the same script-file key but no start node.
                Case u.df(-164596712)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteDragScript

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.DragScriptFile = ht(u.df(-164563912))(u.df(-164524967))
                    c.StartNodeUID = ht(u.df(-164563912))(u.df(-164524942))

                    rs.Comando = c

                    Return rs

                ' This case shares the script-file key with the case above and reads nothing else
                ' beyond the UniqueID. A message that also carries a start node decodes here
                ' without error, because that extra entry is simply ignored.
                Case u.df(-164596685)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteDragScriptSelfContained

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.DragScriptFile = ht(u.df(-164563912))(u.df(-164524967))

                    rs.Comando = c

                    Return rs

                ' StartFlag is parsed as an integer from its text form. A JSON true or false in
                ' that entry converts to the text "True" or "False", which Integer.Parse rejects,
                ' so the flag has to arrive as digits such as "0" or "1".
                Case u.df(-164596649)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteSequence

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.SequenceFile = ht(u.df(-164563912))(u.df(-164524959))
                    c.StartFlag = Integer.Parse(ht(u.df(-164563912))(u.df(-164524908)))

                    rs.Comando = c

                    Return rs

                Case u.df(-164596664)

                    Dim rs As New DecodeResult()
                    Dim c As New RemotePrecisePointTarget

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    ' Convert.ToBoolean with InvariantCulture accepts a boxed Boolean, a number
                    ' (where nonzero means True), or the strings "True" and "False" in any letter
                    ' case. A string such as "1" or "yes" throws FormatException, which turns the
                    ' decode into an error result. A missing entry gives False.
                    c.IsText = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524924)), System.Globalization.CultureInfo.InvariantCulture)
                    ' InvariantCulture fixes the decimal point. The string "83.63" reads as 83.63
                    ' on every machine, while "83,63" is taken with the comma as a group separator
                    ' and reads as 8363, silently and without an error.
                    c.RA = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164595469)), System.Globalization.CultureInfo.InvariantCulture)
                    c.DEC = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164595464)), System.Globalization.CultureInfo.InvariantCulture)
                    c.RATEXT = ht(u.df(-164563912))(u.df(-164524879))
                    c.DECTEXT = ht(u.df(-164563912))(u.df(-164524894))

                    rs.Comando = c

                    Return rs

                ' This case extends the precise-point case above with position-angle options. Its
                ' first five parameter reads repeat those of that case with the same keys, so a
                ' change to how coordinates are decoded has to be made in both places.
                Case u.df(-164596629)

                    Dim rs As New DecodeResult()
                    Dim c As New RemotePrecisePointTargetAndPA

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.IsText = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524924)), System.Globalization.CultureInfo.InvariantCulture)
                    c.RA = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164595469)), System.Globalization.CultureInfo.InvariantCulture)
                    c.DEC = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164595464)), System.Globalization.CultureInfo.InvariantCulture)
                    c.RATEXT = ht(u.df(-164563912))(u.df(-164524879))
                    c.DECTEXT = ht(u.df(-164563912))(u.df(-164524894))
                    ' PA and PATollerance are doubles parsed with InvariantCulture. A missing
                    ' entry yields 0 rather than an error, so an absent tolerance cannot be told
                    ' apart from an explicit zero tolerance once decoded.
                    c.PA = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587862)), System.Globalization.CultureInfo.InvariantCulture)
                    c.PATollerance = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164524884)), System.Globalization.CultureInfo.InvariantCulture)
                    ' The two flags that follow default to False when their entries are absent,
                    ' because Convert.ToBoolean maps Nothing to False instead of throwing.
                    c.IsSkyPA = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524861)), System.Globalization.CultureInfo.InvariantCulture)
                    c.MantainImageOrientation = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524851)), System.Globalization.CultureInfo.InvariantCulture)

                    rs.Comando = c

                    Return rs

                ' Like the Disconnect and GetArrayElementData cases below, Abort reads no
                ' UniqueID. It does read the IsHalt flag, so unlike those two it still needs the
                ' nested parameter table: without it, the late-bound lookup throws and the message
                ' decodes as an error.
                Case u.df(-164573432)

                    Dim rs As New DecodeResult()
                    Dim c As New Abort

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.IsHalt = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524817)), System.Globalization.CultureInfo.InvariantCulture)

                    rs.Comando = c

                    Return rs

                ' No parameters are read at all. This command decodes successfully from a message
                ' that has only the command name and the reply id, with no nested table.
                Case u.df(-164562156)

                    Dim rs As New DecodeResult()
                    Dim c As New Disconnect

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    rs.Comando = c

                    Return rs

                ' This works the same as Disconnect: only the envelope is filled, and the command
                ' object keeps whatever default field values its constructor gives it.
                Case u.df(-164564729)

                    Dim rs As New DecodeResult()
                    Dim c As New GetArrayElementData

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    rs.Comando = c

                    Return rs

                ' This is the largest single-level case. Exposure, binning, ROI, filter, speed,
                ' readout and save options are read unconditionally, and then gain and offset are
                ' read optionally. Any one of the unconditional Integer.Parse calls failing
                ' rejects the whole shot.
                Case u.df(-164596593)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteCameraShot

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    ' Exposure is a double parsed with InvariantCulture, so a fractional value
                    ' such as "0.5" is kept as 0.5. The binning on the next line is parsed as an
                    ' integer and has to be whole digits; "2" is accepted and "2.0" throws.
                    c.Exposure = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164594026)), System.Globalization.CultureInfo.InvariantCulture)
                    c.Bin = Integer.Parse(ht(u.df(-164563912))(u.df(-164595198)))
                    ' The ROI values are read even when IsROI is False. Because ROI_X, ROI_Y,
                    ' ROI_DX and ROI_DY each go through Integer.Parse, all four have to be present
                    ' as digits, so a shot without a region still has to send numbers in those
                    ' entries.
                    c.IsROI = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524776)), System.Globalization.CultureInfo.InvariantCulture)
                    c.ROIType = Integer.Parse(ht(u.df(-164563912))(u.df(-164524796)), System.Globalization.CultureInfo.InvariantCulture)
                    c.ROI_X = Integer.Parse(ht(u.df(-164563912))(u.df(-164524746)), System.Globalization.CultureInfo.InvariantCulture)
                    c.ROI_Y = Integer.Parse(ht(u.df(-164563912))(u.df(-164524739)), System.Globalization.CultureInfo.InvariantCulture)
                    c.ROI_DX = Integer.Parse(ht(u.df(-164563912))(u.df(-164524760)), System.Globalization.CultureInfo.InvariantCulture)
                    c.ROI_DY = Integer.Parse(ht(u.df(-164563912))(u.df(-164524716)), System.Globalization.CultureInfo.InvariantCulture)
                    c.FilterIndex = Integer.Parse(ht(u.df(-164563912))(u.df(-164594974)), System.Globalization.CultureInfo.InvariantCulture)
                    ' ExpTipo is the only integer in this case parsed without InvariantCulture.
                    ' For unsigned digits the result is the same as for the invariant parses
                    ' around it.
                    c.ExpTipo = Integer.Parse(ht(u.df(-164563912))(u.df(-164524736)))
                    c.SpeedIndex = Integer.Parse(ht(u.df(-164563912))(u.df(-164524685)), System.Globalization.CultureInfo.InvariantCulture)
                    c.ReadoutModeIndex = Integer.Parse(ht(u.df(-164563912))(u.df(-164524704)), System.Globalization.CultureInfo.InvariantCulture)
                    c.IsSaveFile = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524649)), System.Globalization.CultureInfo.InvariantCulture)
                    ' The file name is copied as stored. This code does not compare it with
                    ' IsSaveFile, so it is carried on the command whether or not saving is
                    ' requested.
                    c.FITFileName = ht(u.df(-164563912))(u.df(-164524668))

                    ' The parameter table is cast to Hashtable so that ContainsKey can test for
                    ' the optional entries. A parameter object of another type throws
                    ' InvalidCastException here, after all the fields above are already set, and
                    ' the decode becomes an error result.
                    Dim paramsHT As Hashtable = ht(u.df(-164563912))
                    ' Gain is optional, and its presence is checked with ContainsKey. A key that
                    ' is present with a null value still reaches Integer.Parse and throws, whereas
                    ' an absent key takes the branch that stores the marker value.
                    If paramsHT.ContainsKey(u.df(-164524614)) Then
                        c.Gain = Integer.Parse(ht(u.df(-164563912))(u.df(-164524614)), System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        ' Integer.MinValue (-2147483648) is the marker for an absent gain. It is
                        ' kept distinct from 0, which a sender can supply explicitly as a real
                        ' value.
                        c.Gain = Integer.MinValue
                    End If
                    ' Offset follows the same optional pattern with the same marker, and the two
                    ' checks are independent. A message carrying gain "120" but no offset yields
                    ' Gain 120 and Offset Integer.MinValue.
                    If paramsHT.ContainsKey(u.df(-164524639)) Then
                        c.Offset = Integer.Parse(ht(u.df(-164563912))(u.df(-164524639)), System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        c.Offset = Integer.MinValue
                    End If

                    rs.Comando = c

                    Return rs


                ' The command carries nothing but the UniqueID, and that id is still read from the
                ' nested table, so the table has to exist even though no other parameter is used.
                Case u.df(-164596570)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteActionAbort

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    rs.Comando = c

                    Return rs

                ' TimeoutConnect has to be integer digits. A fractional text such as "30.5" throws
                ' FormatException and rejects the command, while "30" gives 30.
                Case u.df(-164596514)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteSetupConnect

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.TimeoutConnect = Integer.Parse(ht(u.df(-164563912))(u.df(-164524590)))

                    rs.Comando = c

                    Return rs

                ' This mirrors the connect case above, with its own timeout key. The same
                ' integer-only rule applies to TimeoutDisconnect.
                Case u.df(-164596489)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteSetupDisconnect

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.TimeoutDisconnect = Integer.Parse(ht(u.df(-164563912))(u.df(-164524601)))

                    rs.Comando = c

                    Return rs

                ' A rotator move reads a PA as a double, then a wait flag and a wait duration. The
                ' duration is parsed even when IsWaitAfter is False, so it has to be present as
                ' digits in every message of this type.
                Case u.df(-164596461)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRotatorMoveTo

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.PA = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587862)), System.Globalization.CultureInfo.InvariantCulture)
                    c.IsWaitAfter = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524545)), System.Globalization.CultureInfo.InvariantCulture)
                    c.WaitAfterSeconds = Integer.Parse(ht(u.df(-164563912))(u.df(-164524563)))

                    rs.Comando = c

                    Return rs

                ' The rotator sync case reads a PA and a reset flag. Both tolerate a missing
                ' entry, becoming 0 and False, because they go through Convert rather than
                ' Integer.Parse.
                Case u.df(-164596471)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRotatorSync

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.PA = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587862)), System.Globalization.CultureInfo.InvariantCulture)
                    c.IsReset = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524540)), System.Globalization.CultureInfo.InvariantCulture)

                    rs.Comando = c

                    Return rs

                ' In a focuser move, NewPosition, MoveDirection, BLCompVersus and BLCompStep all
                ' go through Integer.Parse and are therefore required. The three booleans default
                ' to False when they are missing.
                Case u.df(-164596447)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteFocuserMoveTo

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    ' NewPosition is read even when IsAbsoluteMove is False, so a relative move
                    ' still needs a position entry in integer form.
                    c.IsAbsoluteMove = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524490)), System.Globalization.CultureInfo.InvariantCulture)
                    c.NewPosition = Integer.Parse(ht(u.df(-164563912))(u.df(-164524501)))
                    ' MoveDirection, BLCompVersus and BLCompStep are parsed without a culture
                    ' argument. For unsigned digits, as in the other cases, the result matches an
                    ' invariant parse.
                    c.MoveDirection = Integer.Parse(ht(u.df(-164563912))(u.df(-164524455)))
                    c.IsBLCompensation = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524467)), System.Globalization.CultureInfo.InvariantCulture)
                    c.BLCompVersus = Integer.Parse(ht(u.df(-164563912))(u.df(-164524444)))
                    c.BLCompStep = Integer.Parse(ht(u.df(-164563912))(u.df(-164524389)))
                    c.IsFinalPositionCheck = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524408)), System.Globalization.CultureInfo.InvariantCulture)

                    rs.Comando = c

                    Return rs

                ' Cooling reads four mode flags, a target temperature and an async flag. The flags
                ' are read independently, so nothing here stops several of them being True at
                ' once, and a missing temperature becomes 0.0.
                Case u.df(-164596385)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteCooling

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.IsSetPoint = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524377)), System.Globalization.CultureInfo.InvariantCulture)
                    c.IsCoolDown = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524332)), System.Globalization.CultureInfo.InvariantCulture)
                    c.IsWarmup = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524347)), System.Globalization.CultureInfo.InvariantCulture)
                    c.IsCoolerOFF = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524300)), System.Globalization.CultureInfo.InvariantCulture)
                    ' Under invariant parsing, a temperature such as "-10.5" keeps its sign and
                    ' fraction. The text "-10,5" would instead read as -105, because the comma
                    ' counts as a group separator.
                    c.Temperature = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164586646)), System.Globalization.CultureInfo.InvariantCulture)
                    c.IsAsync = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524310)), System.Globalization.CultureInfo.InvariantCulture)

                    rs.Comando = c
                    Return rs

                ' This case reads the local-field and async flags, a filter index, two WDMaxHFD
                ' limits each with its own flag, a retry flag, the previous focuser position and a
                ' star name. The limits are doubles and the index and position are integers.
                Case u.df(-164596365)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteFocus

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.IsRoboFireLocalField = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524268)), System.Globalization.CultureInfo.InvariantCulture)
                    c.IsAsyncMode = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524237)), System.Globalization.CultureInfo.InvariantCulture)

                    ' filtroFuocoIndex and PreviousPosition are the only Integer.Parse calls in
                    ' this case, so they are the only entries whose absence fails the decode. The
                    ' two limit values are doubles that default to 0 when missing.
                    c.filtroFuocoIndex = Integer.Parse(ht(u.df(-164563912))(u.df(-164524255)))
                    c.IsWDMaxHFDVariation = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524200)), System.Globalization.CultureInfo.InvariantCulture)
                    c.WDMaxHFDLimitVariation = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164524170)), System.Globalization.CultureInfo.InvariantCulture)

                    c.IsWDMaxHFD = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524141)), System.Globalization.CultureInfo.InvariantCulture)
                    c.WDMaxHFDLimit = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164524160)), System.Globalization.CultureInfo.InvariantCulture)
                    c.IsRetryFocusOnWD = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524108)), System.Globalization.CultureInfo.InvariantCulture)
                    c.PreviousPosition = Integer.Parse(ht(u.df(-164563912))(u.df(-164524113)))
                    c.IsRetryFocusOnWD = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524108)), System.Globalization.CultureInfo.InvariantCulture)
                    ' StarName is copied as stored. An empty name passes through unchanged, and a
                    ' missing one becomes Nothing.
                    c.StarName = ht(u.df(-164563912))(u.df(-164524090))

                    rs.Comando = c

                    Return rs

                ' This extended focus variant adds a FocusMode integer and star coordinates as
                ' strings. It reads its shared fields (filter index, WDMaxHFD limit, retry flag,
                ' previous position) from the same keys as the case above.
                Case u.df(-164596383)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteFocusEx

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    ' FocusMode and filtroFuocoIndex are both required integers. A message that
                    ' omits either one decodes as an error, even if every other field is valid.
                    c.FocusMode = Integer.Parse(ht(u.df(-164563912))(u.df(-164524047)))
                    c.filtroFuocoIndex = Integer.Parse(ht(u.df(-164563912))(u.df(-164524255)))

                    c.IsWDMaxHFD = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524141)), System.Globalization.CultureInfo.InvariantCulture)
                    c.WDMaxHFDLimit = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164524160)), System.Globalization.CultureInfo.InvariantCulture)
                    c.IsRetryFocusOnWD = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524108)), System.Globalization.CultureInfo.InvariantCulture)
                    c.PreviousPosition = Integer.Parse(ht(u.df(-164563912))(u.df(-164524113)))

                    ' The star coordinates stay as text here. Any conversion to numbers happens
                    ' outside this method, so a malformed coordinate is not detected during
                    ' decoding.
                    c.StarRAJ2000Str = ht(u.df(-164563912))(u.df(-164524063))
                    c.StarDECJ2000Str = ht(u.df(-164563912))(u.df(-164526054))

                    ' IsGoBack and IsOnlyPointingStar default to False when absent, since
                    ' Convert.ToBoolean maps Nothing to False.
                    c.IsGoBack = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164526068)), System.Globalization.CultureInfo.InvariantCulture)
                    c.IsOnlyPointingStar = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164526017)), System.Globalization.CultureInfo.InvariantCulture)

                    rs.Comando = c

                    Return rs
                ' The payload is stored still encoded and is not validated here, so bad base64
                ' does not cause a decode error. RemoteConfigurationFile is copied as stored, and
                ' IsOnlyForRemote defaults to False.
                Case u.df(-164596331)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteFlat

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.IsOnlyForRemote = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164525996)), System.Globalization.CultureInfo.InvariantCulture)
                    c.RemoteConfigurationFile = ht(u.df(-164563912))(u.df(-164526002))
                    c.DataBase64 = ht(u.df(-164563912))(u.df(-164525976))

                    rs.Comando = c

                    Return rs

                ' This and several following cases are queries that carry nothing but the
                ' UniqueID. They still need the nested table, because the id is read from it.
                Case u.df(-164596342)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteGetFilterConfiguration

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    rs.Comando = c

                    Return rs

                Case u.df(-164596311)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteGetVoyagerProfiles

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    rs.Comando = c

                    Return rs


                ' The ProfileName is copied as stored, so its case and spacing reach the command
                ' unchanged.
                Case u.df(-164596280)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetGetSet

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.ProfileName = ht(u.df(-164563912))(u.df(-164525927))

                    rs.Comando = c

                    Return rs

                ' This has the same single-field shape as the set query above and uses the same
                ' profile key.
                Case u.df(-164596251)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetGetBaseSequence

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.ProfileName = ht(u.df(-164563912))(u.df(-164525927))

                    rs.Comando = c

                    Return rs

                ' Targets are requested by the set's GUID. It is read from the key that the set
                ' update and set remove cases further down also use.
                Case u.df(-164596209)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetGetTarget

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.RefGuidSet = ht(u.df(-164563912))(u.df(-164525937))

                    rs.Comando = c

                    Return rs

                ' Shots are requested by target GUID. The same key supplies the target UID in the
                ' target update case and the GUID in the target remove case.
                Case u.df(-164596177)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetGetShot

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.RefGuidTarget = ht(u.df(-164563912))(u.df(-164525892))

                    rs.Comando = c

                    Return rs

                ' This is another id-only query. Its decoding is the same as the filter and
                ' profile queries above; only the command class differs.
                Case u.df(-164596151)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteGetSpeedConfiguration

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    rs.Comando = c

                    Return rs

                Case u.df(-164596113)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteGetReadoutConfiguration

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    rs.Comando = c

                    Return rs

                Case u.df(-164596045)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteGetCCDConfiguration

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    rs.Comando = c

                    Return rs

                ' FilterIndex uses the same key as in the camera-shot case and has to be integer
                ' digits. "3" selects 3, while a missing entry throws.
                Case u.df(-164596013)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteFilterChangeTo

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.FilterIndex = Integer.Parse(ht(u.df(-164563912))(u.df(-164594974)), System.Globalization.CultureInfo.InvariantCulture)

                    rs.Comando = c

                    Return rs

                ' This query reads only the UniqueID. The current filter is not part of the
                ' message.
                Case u.df(-164596018)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteFilterGetActual

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    rs.Comando = c

                    Return rs

                ' The focuser offset reuses the key read as the optional Offset in the camera-shot
                ' case, but here it is required. A missing entry throws instead of falling back to
                ' Integer.MinValue.
                Case u.df(-164595990)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteFocuserOffset

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    ' The backlash fields after the offset use the same keys and the same parsing
                    ' as in the focuser move case, so both cases reject the same malformed values.
                    c.Offset = Integer.Parse(ht(u.df(-164563912))(u.df(-164524639)))
                    c.IsBLCompensation = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524467)), System.Globalization.CultureInfo.InvariantCulture)
                    c.BLCompVersus = Integer.Parse(ht(u.df(-164563912))(u.df(-164524444)))
                    c.BLCompStep = Integer.Parse(ht(u.df(-164563912))(u.df(-164524389)))
                    c.IsFinalPositionCheck = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164524408)), System.Globalization.CultureInfo.InvariantCulture)

                    rs.Comando = c

                    Return rs

                ' The directory path is copied without checks. The directory is not created during
                ' decoding.
                Case u.df(-164595968)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteCreateDir

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.Dir = ht(u.df(-164563912))(u.df(-164525872))

                    rs.Comando = c

                    Return rs

                Case u.df(-164595910)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteGetCCDTemperature

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    rs.Comando = c

                    Return rs

                ' For the external-run command, the file name and arguments are taken as stored.
                ' The timeout has to be integer digits, so "1500" gives 1500 while "1.5e3" throws,
                ' and the two flags default to False.
                Case u.df(-164595884)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRunExternal

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.FileName = ht(u.df(-164563912))(u.df(-164525858))
                    c.Arguments = ht(u.df(-164563912))(u.df(-164525879))
                    c.TimeoutMilliseconds = Integer.Parse(ht(u.df(-164563912))(u.df(-164525831)))
                    c.WaitFinish = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164525801)), System.Globalization.CultureInfo.InvariantCulture)
                    c.TryKillOnTimeout = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164525820)), System.Globalization.CultureInfo.InvariantCulture)

                    rs.Comando = c

                    Return rs



                ' IsBlind and IsSync both default to False when absent. No other parameter is read
                ' for this command.
                Case u.df(-164595892)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteSolveActualPosition

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.IsBlind = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164525761)), System.Globalization.CultureInfo.InvariantCulture)
                    c.IsSync = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164525783)), System.Globalization.CultureInfo.InvariantCulture)

                    rs.Comando = c

                    Return rs

                ' This case shares the file-name key with the external-run case and the IsBlind
                ' key with the case above.
                Case u.df(-164595860)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteSolveFITFile

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.FileName = ht(u.df(-164563912))(u.df(-164525858))
                    c.IsBlind = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164525761)), System.Globalization.CultureInfo.InvariantCulture)

                    rs.Comando = c

                    Return rs


                ' Two size-info queries follow with identical decoding; only the command class
                ' differs.
                Case u.df(-164595835)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteGetCCDSizeinfo

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    rs.Comando = c

                    Return rs


                Case u.df(-164595808)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteGetCCDSizeInfoEx

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    rs.Comando = c

                    Return rs

                ' The IsOn key is also read by the next on/off commands below. A missing entry
                ' turns the switch off, because it becomes False.
                Case u.df(-164595747)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteSetDashboardMode

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.IsOn = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164525734)), System.Globalization.CultureInfo.InvariantCulture)

                    rs.Comando = c

                    Return rs

                ' Only the UniqueID is read. A message carrying an IsOn entry for this command
                ' decodes without error, and that entry is ignored.
                Case u.df(-164595714)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteSetEmergencyDistMode

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    rs.Comando = c

                    Return rs

                ' ClientNum has to be integer digits. The same key is read by the four device
                ' commands near the end of the Select.
                Case u.df(-164597729)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteSetVikingDataSend

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.IsOn = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164525734)), System.Globalization.CultureInfo.InvariantCulture)
                    ' A missing ClientNum throws even though IsOn above tolerates absence, so this
                    ' is the field that decides whether an incomplete message decodes.
                    c.ClientNum = Integer.Parse(ht(u.df(-164563912))(u.df(-164594863)))

                    rs.Comando = c

                    Return rs

                Case u.df(-164597703)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteGetListAvalaibleSequence

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    rs.Comando = c

                    Return rs

                Case u.df(-164597694)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteGetListAvalaibleDragScript

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    rs.Comando = c

                    Return rs

                ' Level is parsed with InvariantCulture, so "2" gives 2. IsOn defaults to False
                ' when absent.
                Case u.df(-164597659)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteSetLogEvent

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.IsOn = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164525734)), System.Globalization.CultureInfo.InvariantCulture)
                    c.Level = Integer.Parse(ht(u.df(-164563912))(u.df(-164525759)), System.Globalization.CultureInfo.InvariantCulture)

                    rs.Comando = c

                    Return rs


                ' Name is copied as stored, and SearchType has to be an integer. A search with an
                ' empty name therefore decodes, as long as the type is present.
                Case u.df(-164597603)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteSearchTarget

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.Name = ht(u.df(-164563912))(u.df(-164525747))
                    c.SearchType = Integer.Parse(ht(u.df(-164563912))(u.df(-164525704)), System.Globalization.CultureInfo.InvariantCulture)

                    rs.Comando = c

                    Return rs

                ' This query carries only the UniqueID.
                Case u.df(-164597574)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteGetEnvironmentData

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    rs.Comando = c

                    Return rs


                ' A base sequence is updated by its GUID. IsDefault defaults to False, Status has
                ' to be integer digits, and Note is copied as stored.
                Case u.df(-164597547)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetUpdateBaseSequence

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.RefGuidBaseSequence = ht(u.df(-164563912))(u.df(-164525719))
                    c.IsDefault = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164525689)), System.Globalization.CultureInfo.InvariantCulture)
                    c.Status = Integer.Parse(ht(u.df(-164563912))(u.df(-164586891)), System.Globalization.CultureInfo.InvariantCulture)
                    c.Note = ht(u.df(-164563912))(u.df(-164525641))

                    rs.Comando = c

                    Return rs

                ' This uses the same profile key as the earlier profile-scoped queries.
                Case u.df(-164597534)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetGetSequenceListByProfile

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.ProfileName = ht(u.df(-164563912))(u.df(-164525927))

                    rs.Comando = c

                    Return rs

                ' A base sequence is added by building a BaseSequenceVO from the parameters. Its
                ' UID comes from a key distinct from the RefGuidBaseSequence key that the update
                ' and remove cases use.
                Case u.df(-164597491)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetAddBaseSequence

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    ' The BaseSequenceVO is created only after the UniqueID lookup has succeeded,
                    ' so a message without a parameter table fails before any value object exists.
                    Dim vo As New BaseSequenceVO
                    vo.UID = ht(u.df(-164563912))(u.df(-164525662))
                    vo.Name = ht(u.df(-164563912))(u.df(-164525747))
                    vo.FileName = ht(u.df(-164563912))(u.df(-164525747))
                    vo.ProfileName = ht(u.df(-164563912))(u.df(-164525927))
                    vo.IsDefault = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164525689)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Status = Integer.Parse(ht(u.df(-164563912))(u.df(-164586891)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Note = ht(u.df(-164563912))(u.df(-164525641))
                    ' The value object is attached only after every field has parsed. If Status
                    ' fails, neither vo nor c reaches the result.
                    c.VO = vo

                    rs.Comando = c

                    Return rs

                Case u.df(-164597417)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetRemoveBaseSequence

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.RefGuidBaseSequence = ht(u.df(-164563912))(u.df(-164525719))

                    rs.Comando = c

                    Return rs

                ' A set update carries the set GUID and its fields directly on the command, while
                ' the add case below wraps its fields in a SetVO.
                Case u.df(-164597380)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetUpdateSet

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.RefGuidSet = ht(u.df(-164563912))(u.df(-164525937))
                    c.Name = ht(u.df(-164563912))(u.df(-164525747))
                    c.Status = Integer.Parse(ht(u.df(-164563912))(u.df(-164586891)), System.Globalization.CultureInfo.InvariantCulture)
                    c.Note = ht(u.df(-164563912))(u.df(-164525641))
                    rs.Comando = c

                    Return rs

                Case u.df(-164597348)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetAddSet

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    ' SetVO takes its UID from the same key as the base-sequence add case. Status
                    ' has to be integer digits, and IsDefault defaults to False.
                    Dim vo As New SetVO
                    vo.UID = ht(u.df(-164563912))(u.df(-164525662))
                    vo.Name = ht(u.df(-164563912))(u.df(-164525747))
                    vo.ProfileName = ht(u.df(-164563912))(u.df(-164525927))
                    vo.IsDefault = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164525689)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Status = Integer.Parse(ht(u.df(-164563912))(u.df(-164586891)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Note = ht(u.df(-164563912))(u.df(-164525641))
                    c.VO = vo

                    rs.Comando = c

                    Return rs

                ' The set is removed by its GUID only, read from the same key as the set query and
                ' the set update.
                Case u.df(-164597319)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetRemoveSet

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.RefGuidSet = ht(u.df(-164563912))(u.df(-164525937))

                    rs.Comando = c

                    Return rs

                ' A target update builds a full TargetVO. Every entry read through Integer.Parse
                ' has to be present as digits, while the doubles and booleans fall back to 0 and
                ' False, and strings are copied as stored.
                Case u.df(-164597287)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetUpdateTarget

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    Dim vo As New TargetVO
                    ' The UID comes from the key that the shot query uses for RefGuidTarget. The
                    ' add case below reads the new UID from a different key.
                    vo.UID = ht(u.df(-164563912))(u.df(-164525892))
                    vo.RefGuidSet = ht(u.df(-164563912))(u.df(-164525937))
                    vo.RefGuidBaseSequence = ht(u.df(-164563912))(u.df(-164525719))
                    vo.TargetName = ht(u.df(-164563912))(u.df(-164525655))
                    vo.RAJ2000 = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587895)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.DECJ2000 = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587845)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.PA = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587862)), System.Globalization.CultureInfo.InvariantCulture)

                    ' Dates and times are passed to EpochToDateTime as raw entries. How missing or
                    ' non-numeric input is handled is up to that helper, and any exception it
                    ' raises ends in the error result.
                    vo.DateCreation = Renrotro.Parser.JSON.EpochToDateTime(ht(u.df(-164563912))(u.df(-164525602)))
                    vo.Status = Integer.Parse(ht(u.df(-164563912))(u.df(-164586891)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.StatusOp = Integer.Parse(ht(u.df(-164563912))(u.df(-164525619)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Note = ht(u.df(-164563912))(u.df(-164525641))
                    vo.Priority = Integer.Parse(ht(u.df(-164563912))(u.df(-164525572)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_ID = ht(u.df(-164563912))(u.df(-164525585))
                    vo.C_Mask = ht(u.df(-164563912))(u.df(-164525542))
                    vo.C_AltMin = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164525561)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_SqmMin = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164525514)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_HAStart = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164525535)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_HAEnd = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164525487)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_DateStart = Renrotro.Parser.JSON.EpochToDateTime(ht(u.df(-164563912))(u.df(-164525501)))
                    vo.C_DateEnd = Renrotro.Parser.JSON.EpochToDateTime(ht(u.df(-164563912))(u.df(-164525455)))
                    vo.C_TimeStart = Renrotro.Parser.JSON.EpochToDateTime(ht(u.df(-164563912))(u.df(-164525471)))
                    vo.C_TimeEnd = Renrotro.Parser.JSON.EpochToDateTime(ht(u.df(-164563912))(u.df(-164525417)))
                    vo.C_MoonDown = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164525433)), System.Globalization.CultureInfo.InvariantCulture)
                    ' Moon phase limits, maximum time per day and the airmass limits are integers
                    ' parsed with InvariantCulture. A fractional airmass such as "1.5" therefore
                    ' throws FormatException instead of being rounded.
                    vo.C_MoonPhaseMin = Integer.Parse(ht(u.df(-164563912))(u.df(-164525388)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_MoonPhaseMax = Integer.Parse(ht(u.df(-164563912))(u.df(-164525399)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_MoonDistanceDegree = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164525374)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_HFDMeanLimit = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164525319)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_MaxTimeForDay = Integer.Parse(ht(u.df(-164563912))(u.df(-164525294)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_AirmassMin = Integer.Parse(ht(u.df(-164563912))(u.df(-164525308)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_AirmassMax = Integer.Parse(ht(u.df(-164563912))(u.df(-164525253)), System.Globalization.CultureInfo.InvariantCulture)
                    ' The TargetVO is attached only once every field above has parsed, so a single
                    ' bad constraint value leaves the command empty and the result an error.
                    c.VO = vo

                    rs.Comando = c

                    Return rs

                ' A target add reads the same fields as a target update, except for the UID key.
                ' When a field is added to one of the two cases, the other list has to be kept in
                ' step.
                Case u.df(-164597252)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetAddTarget

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    Dim vo As New TargetVO
                    ' The new target's UID is read from a key separate from the one the update
                    ' case uses for an existing target.
                    vo.UID = ht(u.df(-164563912))(u.df(-164525266))
                    vo.RefGuidSet = ht(u.df(-164563912))(u.df(-164525937))
                    vo.RefGuidBaseSequence = ht(u.df(-164563912))(u.df(-164525719))
                    vo.TargetName = ht(u.df(-164563912))(u.df(-164525655))
                    vo.RAJ2000 = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587895)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.DECJ2000 = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587845)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.PA = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587862)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.DateCreation = Renrotro.Parser.JSON.EpochToDateTime(ht(u.df(-164563912))(u.df(-164525602)))
                    vo.Status = Integer.Parse(ht(u.df(-164563912))(u.df(-164586891)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.StatusOp = Integer.Parse(ht(u.df(-164563912))(u.df(-164525619)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Note = ht(u.df(-164563912))(u.df(-164525641))
                    vo.Priority = Integer.Parse(ht(u.df(-164563912))(u.df(-164525572)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_ID = ht(u.df(-164563912))(u.df(-164525585))
                    vo.C_Mask = ht(u.df(-164563912))(u.df(-164525542))
                    vo.C_AltMin = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164525561)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_SqmMin = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164525514)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_HAStart = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164525535)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_HAEnd = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164525487)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_DateStart = Renrotro.Parser.JSON.EpochToDateTime(ht(u.df(-164563912))(u.df(-164525501)))
                    vo.C_DateEnd = Renrotro.Parser.JSON.EpochToDateTime(ht(u.df(-164563912))(u.df(-164525455)))
                    vo.C_TimeStart = Renrotro.Parser.JSON.EpochToDateTime(ht(u.df(-164563912))(u.df(-164525471)))
                    vo.C_TimeEnd = Renrotro.Parser.JSON.EpochToDateTime(ht(u.df(-164563912))(u.df(-164525417)))
                    vo.C_MoonDown = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164525433)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_MoonPhaseMin = Integer.Parse(ht(u.df(-164563912))(u.df(-164525388)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_MoonPhaseMax = Integer.Parse(ht(u.df(-164563912))(u.df(-164525399)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_MoonDistanceDegree = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164525374)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_HFDMeanLimit = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164525319)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_MaxTimeForDay = Integer.Parse(ht(u.df(-164563912))(u.df(-164525294)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_AirmassMin = Integer.Parse(ht(u.df(-164563912))(u.df(-164525308)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.C_AirmassMax = Integer.Parse(ht(u.df(-164563912))(u.df(-164525253)), System.Globalization.CultureInfo.InvariantCulture)

                    c.VO = vo

                    rs.Comando = c

                    Return rs

                ' The target is removed by its GUID, read from the same key as RefGuidTarget in
                ' the shot query.
                Case u.df(-164597220)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetRemoveTarget

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.RefGuidTarget = ht(u.df(-164563912))(u.df(-164525892))

                    rs.Comando = c

                    Return rs

                ' Shot configuration data is requested per profile, using the common profile key.
                Case u.df(-164597213)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetGetConfigDataShot

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.ProfileName = ht(u.df(-164563912))(u.df(-164525927))

                    rs.Comando = c

                    Return rs

                ' A shot update fills a ShotVO. Gain and Offset here are doubles, unlike the
                ' optional integers in the camera-shot case, and a missing one becomes 0 rather
                ' than Integer.MinValue.
                Case u.df(-164597173)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetUpdateShot

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    Dim vo As New ShotVO
                    ' The UID comes from the key that the move and remove cases read as
                    ' RefGuidShot. The add case uses another key.
                    vo.UID = ht(u.df(-164563912))(u.df(-164525217))
                    vo.RefGuidTarget = ht(u.df(-164563912))(u.df(-164525892))
                    vo.Label = ht(u.df(-164563912))(u.df(-164525235))
                    ' FilterIndex is assigned without an explicit parse. Any conversion follows
                    ' the implicit Visual Basic conversion to the field's declared type, so a
                    ' value that cannot be converted throws InvalidCastException rather than
                    ' FormatException.
                    vo.FilterIndex = ht(u.df(-164563912))(u.df(-164594974))
                    vo.Num = Integer.Parse(ht(u.df(-164563912))(u.df(-164525191)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Bin = Integer.Parse(ht(u.df(-164563912))(u.df(-164595198)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.ReadoutMode = Integer.Parse(ht(u.df(-164563912))(u.df(-164525209)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Type = Integer.Parse(ht(u.df(-164563912))(u.df(-164594095)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Speed = Integer.Parse(ht(u.df(-164563912))(u.df(-164525163)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Gain = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164524614)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Offset = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164524639)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Exposure = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164525183)), System.Globalization.CultureInfo.InvariantCulture)
                    ' Order has to be integer digits. Done and Enabled default to False when
                    ' absent.
                    vo.Order = Integer.Parse(ht(u.df(-164563912))(u.df(-164525136)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Done = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164595100)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Enabled = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164525124)), System.Globalization.CultureInfo.InvariantCulture)
                    c.VO = vo

                    rs.Comando = c

                    Return rs

                ' A shot add matches the update case above field by field and differs only in the
                ' key used for the UID.
                Case u.df(-164597144)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetAddShot

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    Dim vo As New ShotVO
                    ' The new shot's UID is read from its own key, so a client adding a shot
                    ' supplies the identifier itself.
                    vo.UID = ht(u.df(-164563912))(u.df(-164525138))
                    vo.RefGuidTarget = ht(u.df(-164563912))(u.df(-164525892))
                    vo.Label = ht(u.df(-164563912))(u.df(-164525235))
                    vo.FilterIndex = ht(u.df(-164563912))(u.df(-164594974))
                    vo.Num = Integer.Parse(ht(u.df(-164563912))(u.df(-164525191)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Bin = Integer.Parse(ht(u.df(-164563912))(u.df(-164595198)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.ReadoutMode = Integer.Parse(ht(u.df(-164563912))(u.df(-164525209)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Type = Integer.Parse(ht(u.df(-164563912))(u.df(-164594095)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Speed = Integer.Parse(ht(u.df(-164563912))(u.df(-164525163)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Gain = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164524614)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Offset = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164524639)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Exposure = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164525183)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Order = Integer.Parse(ht(u.df(-164563912))(u.df(-164525136)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Done = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164595100)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Enabled = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164525124)), System.Globalization.CultureInfo.InvariantCulture)
                    c.VO = vo

                    rs.Comando = c

                    Return rs

                ' Move takes the shot GUID and a MoveType assigned without parsing, so MoveType
                ' reaches the command in whatever form the table holds it.
                Case u.df(-164597110)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetMoveShot

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.RefGuidShot = ht(u.df(-164563912))(u.df(-164525217))
                    c.MoveType = ht(u.df(-164563912))(u.df(-164525095))

                    rs.Comando = c

                    Return rs

                ' The shot is removed by the GUID under the same key that the move case reads.
                Case u.df(-164597083)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboTargetRemoveShot

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.RefGuidShot = ht(u.df(-164563912))(u.df(-164525217))

                    rs.Comando = c

                    Return rs

                ' This target-list query has three filter strings copied as stored and an Order
                ' parsed without a culture. Order has to be integer digits even when the filters
                ' are empty.
                Case u.df(-164597046)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboClipGetTargetList

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))

                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))
                    c.FilterName = ht(u.df(-164563912))(u.df(-164525112))
                    c.FilterGroup = ht(u.df(-164563912))(u.df(-164525063))
                    c.FilterNote = ht(u.df(-164563912))(u.df(-164525073))
                    ' The filters are copied without conversion, so a missing filter becomes
                    ' Nothing, while a missing Order throws and rejects the query.
                    c.Order = Integer.Parse(ht(u.df(-164563912))(u.df(-164525136)))
                    rs.Comando = c

                    Return rs

                ' A clip target is updated here. The core fields are read as in the other target
                ' cases, then the mosaic and geometry values are read in two guarded blocks so
                ' that messages without them still decode.
                Case u.df(-164597016)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboClipUpdateTarget

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))
                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    Dim vo As New RoboClipVO
                    ' The UID is read from the same key as in the target update case.
                    vo.UID = ht(u.df(-164563912))(u.df(-164525892))
                    vo.Target = ht(u.df(-164563912))(u.df(-164525655))
                    vo.RAJ2000 = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587895)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.DECJ2000 = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587845)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.PA = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587862)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Gruppo = ht(u.df(-164563912))(u.df(-164527076))
                    vo.Note = ht(u.df(-164563912))(u.df(-164525641))


                    ' This inner Try catches its own failures, so the outer Catch never sees them.
                    ' A missing FCOL or FROW, or an unparseable value here, yields defaults
                    ' instead of an error result.
                    Try

                        vo.IsMosaic = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164587787)), System.Globalization.CultureInfo.InvariantCulture)
                        vo.FCOL = Integer.Parse(ht(u.df(-164563912))(u.df(-164587757)), System.Globalization.CultureInfo.InvariantCulture)
                        vo.FROW = Integer.Parse(ht(u.df(-164563912))(u.df(-164587804)), System.Globalization.CultureInfo.InvariantCulture)
                        vo.TILES = ht(u.df(-164563912))(u.df(-164587746))

                    Catch ex As Exception
                        ' The fallback applies to all four fields together, including any assigned
                        ' before the failure. For example, a message with IsMosaic true but no
                        ' FCOL ends with IsMosaic False and a 1 by 1 grid.
                        vo.IsMosaic = False
                        vo.FCOL = 1
                        vo.FROW = 1
                        vo.TILES = String.Empty
                    End Try

                    ' The geometry values are read in a second guarded block. Each one is assigned
                    ' in order, so on failure the fields before the failing one keep their parsed
                    ' values, and the Catch then sets the four mosaic fields to the defaults used
                    ' above.
                    Try

                        vo.angleAdj = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164587766)), System.Globalization.CultureInfo.InvariantCulture)
                        vo.overlap = Integer.Parse(ht(u.df(-164563912))(u.df(-164587723)), System.Globalization.CultureInfo.InvariantCulture)
                        vo.DX = Integer.Parse(ht(u.df(-164563912))(u.df(-164587737)), System.Globalization.CultureInfo.InvariantCulture)
                        vo.DY = Integer.Parse(ht(u.df(-164563912))(u.df(-164587732)), System.Globalization.CultureInfo.InvariantCulture)
                        vo.PixelSize = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587691)), System.Globalization.CultureInfo.InvariantCulture)
                        vo.Focallen = Integer.Parse(ht(u.df(-164563912))(u.df(-164587707)), System.Globalization.CultureInfo.InvariantCulture)

                    Catch ex As Exception
                        vo.IsMosaic = False
                        vo.FCOL = 1
                        vo.FROW = 1
                        vo.TILES = String.Empty
                    End Try


                    ' The value object is attached only after both guarded blocks finish. The
                    ' optional reads cannot stop the command from being returned, while the core
                    ' fields above still can.
                    c.VO = vo

                    rs.Comando = c

                    Return rs

                ' The clip target is removed by its GUID, read from the same key as in the target
                ' remove case.
                Case u.df(-164596983)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboClipRemoveTarget

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))
                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    c.RefGuidTarget = ht(u.df(-164563912))(u.df(-164525892))

                    rs.Comando = c

                    Return rs

                ' A clip add follows the update case, with the UID read from the key that the
                ' target add case uses for new target UIDs.
                Case u.df(-164596946)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteRoboClipAddTarget

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))
                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    Dim vo As New RoboClipVO
                    vo.UID = ht(u.df(-164563912))(u.df(-164525266))
                    vo.Target = ht(u.df(-164563912))(u.df(-164525655))
                    vo.RAJ2000 = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587895)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.DECJ2000 = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587845)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.PA = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587862)), System.Globalization.CultureInfo.InvariantCulture)
                    vo.Gruppo = ht(u.df(-164563912))(u.df(-164527076))
                    vo.Note = ht(u.df(-164563912))(u.df(-164525641))

                    ' This is the same tolerant mosaic read as in the update case. A message
                    ' without mosaic entries decodes as IsMosaic False, FCOL 1, FROW 1 and an
                    ' empty TILES, because the missing FCOL makes Integer.Parse throw into the
                    ' Catch.
                    Try
                        vo.IsMosaic = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164587787)), System.Globalization.CultureInfo.InvariantCulture)
                        vo.FCOL = Integer.Parse(ht(u.df(-164563912))(u.df(-164587757)), System.Globalization.CultureInfo.InvariantCulture)
                        vo.FROW = Integer.Parse(ht(u.df(-164563912))(u.df(-164587804)), System.Globalization.CultureInfo.InvariantCulture)
                        vo.TILES = ht(u.df(-164563912))(u.df(-164587746))
                    Catch ex As Exception
                        vo.IsMosaic = False
                        vo.FCOL = 1
                        vo.FROW = 1
                        vo.TILES = String.Empty
                    End Try

                    ' This is the same tolerant geometry read as in the update case, with the same
                    ' Catch defaults.
                    Try
                        vo.angleAdj = Convert.ToBoolean(ht(u.df(-164563912))(u.df(-164587766)), System.Globalization.CultureInfo.InvariantCulture)
                        vo.overlap = Integer.Parse(ht(u.df(-164563912))(u.df(-164587723)), System.Globalization.CultureInfo.InvariantCulture)
                        vo.DX = Integer.Parse(ht(u.df(-164563912))(u.df(-164587737)), System.Globalization.CultureInfo.InvariantCulture)
                        vo.DY = Integer.Parse(ht(u.df(-164563912))(u.df(-164587732)), System.Globalization.CultureInfo.InvariantCulture)
                        vo.PixelSize = Convert.ToDouble(ht(u.df(-164563912))(u.df(-164587691)), System.Globalization.CultureInfo.InvariantCulture)
                        vo.Focallen = Integer.Parse(ht(u.df(-164563912))(u.df(-164587707)), System.Globalization.CultureInfo.InvariantCulture)

                    Catch ex As Exception
                        vo.IsMosaic = False
                        vo.FCOL = 1
                        vo.FROW = 1
                        vo.TILES = String.Empty
                    End Try


                    c.VO = vo

                    rs.Comando = c

                    Return rs

                ' Only the UniqueID and filtroFuocoIndex are read. The index uses the same key as
                ' in both focus cases and has to be integer digits.
                Case u.df(-164596920)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteFocusInject

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))
                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    c.filtroFuocoIndex = Integer.Parse(ht(u.df(-164563912))(u.df(-164524255)))
                    rs.Comando = c

                    Return rs

                ' The profile file name is copied as stored and is not checked during decoding.
                Case u.df(-164596896)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteSetProfile

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))
                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    c.FileName = ht(u.df(-164563912))(u.df(-164525858))
                    rs.Comando = c

                    Return rs

                ' The client and output numbers are integers. The requested state is passed raw to
                ' UscitaRele.ParseStato, which decides which inputs it accepts, and anything it
                ' throws ends in the error result.
                Case u.df(-164596837)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteVikingSetOut

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))
                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    c.ClientNum = Integer.Parse(ht(u.df(-164563912))(u.df(-164594863)))
                    c.OutNumber = Integer.Parse(ht(u.df(-164563912))(u.df(-164570967)))
                    c.StatoRichiesto = UscitaRele.ParseStato(ht(u.df(-164563912))(u.df(-164562748)))

                    rs.Comando = c

                    Return rs
                ' The PWM and DAC cases share the value key. The client number, the channel number
                ' and the value all have to be integer digits, so "50" gives 50 while "50.0"
                ' throws.
                Case u.df(-164596816)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteVikingSetPWM

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))
                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    c.ClientNum = Integer.Parse(ht(u.df(-164563912))(u.df(-164594863)))
                    c.PWMNumber = Integer.Parse(ht(u.df(-164563912))(u.df(-164570281)))
                    c.ValoreRichiesto = Integer.Parse(ht(u.df(-164563912))(u.df(-164563931)))

                    rs.Comando = c

                    Return rs

                ' This has the same layout as the PWM case, with the DAC channel key in place of
                ' the PWM one.
                Case u.df(-164596823)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteVikingSetDAC

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))
                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    c.ClientNum = Integer.Parse(ht(u.df(-164563912))(u.df(-164594863)))
                    c.DACNumber = Integer.Parse(ht(u.df(-164563912))(u.df(-164570119)))
                    c.ValoreRichiesto = Integer.Parse(ht(u.df(-164563912))(u.df(-164563931)))

                    rs.Comando = c

                    Return rs

                ' This uses the same keys as the earlier output case, but the state is parsed by
                ' UscitaAutomazione.ParseStato instead, so the accepted state values follow that
                ' type.
                Case u.df(-164596794)

                    Dim rs As New DecodeResult()
                    Dim c As New RemoteVikingSetAutoma

                    rs.Errore = String.Empty
                    rs.Tipo = DecodeResult.ResultType.COMANDO
                    rs.JsonData = originalJSON
                    rs.JSON_HT = ht
                    rs.IDRisposta = Integer.Parse(ht(u.df(-164562271)))
                    c.UniqueID = ht(u.df(-164563912))(u.df(-164595324))

                    c.ClientNum = Integer.Parse(ht(u.df(-164563912))(u.df(-164594863)))
                    c.OutNumber = Integer.Parse(ht(u.df(-164563912))(u.df(-164570967)))
                    c.StatoRichiesto = UscitaAutomazione.ParseStato(ht(u.df(-164563912))(u.df(-164562748)))

                    rs.Comando = c

                    Return rs

                ' An unknown command does not escape as an exception. The Throw below lands in the
                ' enclosing Catch, and Errore then holds the message built around originalJSON,
                ' while JSON_HT and IDRisposta are left unset.
                Case Else
                    'NON RICONOSCIUTA GENERO ECCEZIONE
                    Throw New Exception(u.df(-164563887) & originalJSON & u.df(-164569654))

            End Select

        Catch ex As Exception
            'ALTRIMENTI RITONRO ECCEZIONE
            Return New DecodeResult With {.Errore = ex.Message, .Comando = Nothing, .Tipo = DecodeResult.ResultType.ERRORE, .JsonData = originalJSON}

        End Try

    End Function

 End Class
    
End Namespace
