Imports System.Text
Public Class VoyWebSocketUtil

    ''' <summary>
    ''' Message carries one WebSocket frame: the header fields parsed from or written to the first
    ''' bytes, the payload, and an outcome (IsError, IsDecoded, LastError) that both functions fill
    ''' in instead of letting exceptions escape. Only the encoder fills ListaByte and RawData with
    ''' the serialized frame.
    ''' </summary>
    Class Message
        Public RawData() As Byte

        Public FIN As Byte
        Public RSV1 As Byte
        Public RSV2 As Byte
        Public RSV3 As Byte
        Public OPCODE As MSG_TYPE

        ''' <summary>
        ''' Values match the 4-bit opcode in the low nibble of the first frame byte, so any masked
        ''' nibble from 0 to 15 casts to a named member.
        ''' </summary>
        Enum MSG_TYPE As Integer
            CONTINUE_FRAME = 0
            TEXT = 1
            BINARY = 2
            RESERVED3 = 3
            RESERVED4 = 4
            RESERVED5 = 5
            RESERVED6 = 6
            RESERVED7 = 7
            CLOSE = 8
            PING = 9
            PONG = 10
            FUTURE11 = 11
            FUTURE12 = 12
            FUTURE13 = 13
            FUTURE14 = 14
            FUTURE15 = 15
        End Enum


        Public IsMask As Boolean
        ''' <summary>
        ''' PayloadLen is the 7-bit length field (0 to 127). The values 126 and 127 are markers
        ''' meaning the real length is in ExtendedPayloadLen, and IsExtendedPayload is set whenever
        ''' that happens.
        ''' </summary>
        Public PayloadLen As Integer
        Public IsExtendedPayload As Boolean
        Public ExtendedPayloadLen As Integer
        ''' <summary>
        ''' Four-byte masking key: payload byte i is XORed with MASK(i Mod 4), so applying it twice
        ''' restores the original bytes.
        ''' </summary>
        Public MASK() As Byte
        Public PayloadData() As Byte
        Public Text As String
        Public ListaByte As List(Of Byte)
        Public IsError As Boolean = False
        Public IsDecoded As Boolean = False
        Public LastError As String = String.Empty
    End Class


    ''' <summary>
    ''' Parses one frame that begins at index 0 of dati and ignores any bytes after its declared
    ''' payload. Any exception, including an index past the end of a short buffer, is caught and
    ''' returned as IsError with LastError set, so callers must test IsError rather than use a Try
    ''' block.
    ''' </summary>
    Shared Function DecodeMessageText(ByRef dati As List(Of Byte), key As String) As Message
        Dim risp As New Message
        Dim cont_byte As Int64
        Dim byteoffset = 0
        Dim idx_byte As Integer
        Dim count_byte As Integer
        Try

            If dati.Count < 2 Then
                Throw New Exception(u.df(-164563054))
            End If

            'estraggo FIN, RSV 1,2,3 e Opcode
            risp.FIN = (dati(0) And 128) >> 7
            risp.RSV1 = (dati(0) And 64) >> 6
            risp.RSV2 = (dati(0) And 32) >> 5
            risp.RSV3 = (dati(0) And 16) >> 4
            ' The first byte is split by mask and shift. For example, 0x81 (129) gives FIN 1, all
            ' RSV bits 0 and OPCODE 1 (TEXT).
            risp.OPCODE = (dati(0) And 15)

            ' TEXT and CLOSE go on to length and payload parsing. PING and PONG return success at
            ' once. Every other opcode throws, so it ends up as an error result.
            Select Case risp.OPCODE

                Case Message.MSG_TYPE.CONTINUE_FRAME 'CONTINUE_FRAME = 0x0,
                    Throw New Exception(u.df(-164563058) & risp.OPCODE.ToString() & u.df(-164591383))
                ' The TEXT case is empty, and Visual Basic cases do not fall through, so the
                ' BINARY Throw below does not apply to TEXT.
                Case Message.MSG_TYPE.TEXT 'TEXT = 0x1,
                Case Message.MSG_TYPE.BINARY 'BINARY = 0x2,
                    Throw New Exception(u.df(-164563058) & risp.OPCODE.ToString() & u.df(-164591383))
                Case Message.MSG_TYPE.RESERVED3 'RESERVED3 = 0x3,
                    Throw New Exception(u.df(-164563058) & risp.OPCODE.ToString() & u.df(-164591383))
                Case Message.MSG_TYPE.RESERVED4 'RESERVED4 = 0x4,
                    Throw New Exception(u.df(-164563058) & risp.OPCODE.ToString() & u.df(-164591383))
                Case Message.MSG_TYPE.RESERVED5 'RESERVED5 = 0x5,
                    Throw New Exception(u.df(-164563058) & risp.OPCODE.ToString() & u.df(-164591383))
                Case Message.MSG_TYPE.RESERVED6 'RESERVED6 = 0x6,
                    Throw New Exception(u.df(-164563058) & risp.OPCODE.ToString() & u.df(-164591383))
                Case Message.MSG_TYPE.RESERVED7 'RESERVED7 = 0x7,
                    Throw New Exception(u.df(-164563058) & risp.OPCODE.ToString() & u.df(-164591383))
                Case Message.MSG_TYPE.CLOSE 'CLOSE = 0x8,
                    ' CLOSE continues like TEXT, so a close frame's body, including its status
                    ' bytes, lands in PayloadData and Text.
                    risp.LastError = String.Empty
                Case Message.MSG_TYPE.PING 'PING = 0x9,
                    risp.LastError = String.Empty
                    ' Returning here skips the second header byte, so IsMask, PayloadLen, MASK and
                    ' PayloadData keep their defaults for ping and pong frames.
                    risp.IsDecoded = True
                    risp.IsError = False
                    Return risp
                Case Message.MSG_TYPE.PONG 'PONG = 0xA,
                    risp.LastError = String.Empty
                    risp.IsDecoded = True
                    risp.IsError = False
                    Return risp
                Case Message.MSG_TYPE.FUTURE11 'FUTURE11 = 0xB,
                    Throw New Exception(u.df(-164563058) & risp.OPCODE.ToString() & u.df(-164591383))
                Case Message.MSG_TYPE.FUTURE12 'FUTURE12 = 0xC,
                    Throw New Exception(u.df(-164563058) & risp.OPCODE.ToString() & u.df(-164591383))
                Case Message.MSG_TYPE.FUTURE13 'FUTURE13 = 0xD,
                    Throw New Exception(u.df(-164563058) & risp.OPCODE.ToString() & u.df(-164591383))
                Case Message.MSG_TYPE.FUTURE14 'FUTURE14 = 0xE,
                    Throw New Exception(u.df(-164563058) & risp.OPCODE.ToString() & u.df(-164591383))
                Case Message.MSG_TYPE.FUTURE15 'FUTURE15 = 0xF
                    Throw New Exception(u.df(-164563058) & risp.OPCODE.ToString() & u.df(-164591383))

            End Select

            ' byte 2
            risp.IsMask = IIf(dati(1) And 128, True, False)
            ' The second byte holds the mask flag in its top bit and the length in its low seven
            ' bits. For example, 0x85 means masked with 5 payload bytes.
            risp.PayloadLen = dati(1) And 127

            If risp.PayloadLen <= 125 Then
                byteoffset = 2
                risp.IsExtendedPayload = False

            ElseIf risp.PayloadLen = 126 Then
                'This 16-bit unsigned integer MUST be in network byte order
                count_byte = 0
                ' Big-endian 16-bit length: dati(2)=0x01 and dati(3)=0x2C give 256+44=300, and the
                ' header so far is 4 bytes.
                count_byte += dati(2) * 256I
                count_byte += CInt(dati(3))
                byteoffset = 4
                risp.ExtendedPayloadLen = count_byte
                risp.IsExtendedPayload = True

            ElseIf risp.PayloadLen = 127 Then
                'This 64-bit unsigned integer MUST be in network byte order.
                cont_byte = 0
                ' Eight big-endian bytes, most significant first, each weighted by a power of 256,
                ' giving a 10-byte header. Assigning the sum to the Integer field throws on values
                ' above Integer.MaxValue, and the Catch turns that into an error result.
                cont_byte += dati(2) * 72057594037927936UL
                cont_byte += dati(3) * 281474976710656UL
                cont_byte += dati(4) * 1099511627776UL
                cont_byte += dati(5) * 4294967296UL
                cont_byte += dati(6) * 16777216UL
                cont_byte += dati(7) * 65536I
                cont_byte += dati(8) * 256I
                cont_byte += dati(9)
                byteoffset = 10
                risp.ExtendedPayloadLen = cont_byte
                risp.IsExtendedPayload = True

            Else
                Throw New Exception(u.df(-164562986) & risp.PayloadLen.ToString() & u.df(-164591383))
            End If

            'mask
            If risp.IsMask Then
                ' The key sits right after the length field, at offset 2, 4 or 10, and the payload
                ' starts 4 bytes further on.
                risp.MASK = New Byte() {dati(byteoffset), dati(byteoffset + 1), dati(byteoffset + 2), dati(byteoffset + 3)}
                byteoffset += 4
            End If
            'payload
            Dim unmasked_data As New List(Of Byte)
            ' The bound uses the extended length when present. With the key {1,2,3,4}, payload
            ' byte 5 is XORed with MASK(1). A buffer shorter than the declared length throws and
            ' becomes an error result.
            For idx_byte = 0 To IIf(risp.IsExtendedPayload, risp.ExtendedPayloadLen, risp.PayloadLen) - 1
                unmasked_data.Add(dati(byteoffset + idx_byte) Xor risp.MASK(idx_byte Mod 4))
            Next
            'memorizzo ed esplodo il payload
            risp.PayloadData = unmasked_data.ToArray
            ' Text is decoded as UTF-8 for CLOSE too, so it then includes the status-code bytes.
            risp.Text = System.Text.Encoding.UTF8.GetString(risp.PayloadData)

            risp.LastError = String.Empty
            risp.IsDecoded = True
            risp.IsError = False
            Return risp
        Catch ex As Exception
            risp.LastError = ex.Message
            risp.IsDecoded = False
            risp.IsError = True
            Return risp
        End Try

    End Function

    ''' <summary>
    ''' Builds one final TEXT frame from testo: it fixes the header fields, chooses the length
    ''' encoding, builds the payload, then serializes the header, the key when IsMask is set, and
    ''' the payload into ListaByte and RawData. Errors are reported the same way as in
    ''' DecodeMessageText.
    ''' </summary>
    Shared Function EncodeMessageText(testo As String, key As String) As Message
        Dim risp As New Message
        Try
            risp.FIN = 1
            risp.RSV1 = 0
            risp.RSV2 = 0
            risp.RSV3 = 0
            risp.OPCODE = Message.MSG_TYPE.TEXT
            ' The seed takes only the low 16 bits of the tick count. Next(1, 255) yields 1 to 254,
            ' so no key byte is 0 or 255.
            Dim generatorService = New Random(CInt(DateTime.Now.Ticks And 65535L))
            ' With IsMask False, the key generated below stays in MASK but is neither XORed into
            ' the payload nor written to the frame, and the mask bit of the second byte stays 0.
            risp.IsMask = False
            risp.MASK = New Byte() {&H3B, &HFB, &H43, &HD3}

            risp.MASK(0) = generatorService.Next(1, 255)
            risp.MASK(1) = generatorService.Next(1, 255)
            risp.MASK(2) = generatorService.Next(1, 255)
            risp.MASK(3) = generatorService.Next(1, 255)

            ' The length is counted in UTF-8 bytes, not characters: "è" counts as 2. Up to 125
            ' bytes go directly in the 7-bit field, up to 65535 use marker 126 with 2 length
            ' bytes, and anything larger uses 127 with 8 bytes.
            Dim lunghezza_byte As Integer = System.Text.Encoding.UTF8.GetByteCount(testo)
            If lunghezza_byte <= 125 Then
                risp.IsExtendedPayload = False
                risp.PayloadLen = lunghezza_byte
            ElseIf lunghezza_byte <= 65535 Then
                'PayloadLen == 126
                risp.IsExtendedPayload = True
                risp.PayloadLen = 126
                risp.ExtendedPayloadLen = lunghezza_byte
            Else
                'PayloadLen == 127
                risp.IsExtendedPayload = True
                risp.PayloadLen = 127
                risp.ExtendedPayloadLen = lunghezza_byte
            End If
            Dim data = System.Text.Encoding.UTF8.GetBytes(testo)
            'Payload, eventualmente mascherato
            Dim masked_data As New List(Of Byte)
            Dim idx_byte As Integer
            Dim cur_byte As Byte
            ' The bound equals the UTF-8 byte count from above, which matches data's length, so
            ' every encoded byte is copied once.
            For idx_byte = 0 To IIf(risp.IsExtendedPayload, risp.ExtendedPayloadLen, risp.PayloadLen) - 1
                cur_byte = data(idx_byte)
                If risp.IsMask Then
                    cur_byte = cur_byte Xor risp.MASK(idx_byte Mod 4)
                End If
                masked_data.Add(cur_byte)
            Next
            risp.PayloadData = masked_data.ToArray
            risp.Text = testo
            Dim dati As New List(Of Byte)
            Dim byte_singolo As Byte = 0
            ' The header fields are Bytes, so If tests them as nonzero. Here the first byte always
            ' comes out as 128+1 = 129 (0x81).
            If risp.FIN Then byte_singolo = byte_singolo + 128
            If risp.RSV1 Then byte_singolo = byte_singolo + 64
            If risp.RSV2 Then byte_singolo = byte_singolo + 32
            If risp.RSV3 Then byte_singolo = byte_singolo + 16
            byte_singolo = byte_singolo + CInt(risp.OPCODE)
            dati.Add(byte_singolo)
            'seconda parte------------------
            byte_singolo = 0
            ' The mask bit is added first and the length field second. A 300-byte payload gives
            ' 126 (0x7E) followed by two length bytes.
            byte_singolo = byte_singolo + IIf(risp.IsMask, 128, 0)
            If risp.PayloadLen <= 125 Then
                byte_singolo = byte_singolo + CInt(risp.PayloadLen)
                dati.Add(byte_singolo)
            ElseIf risp.PayloadLen = 126 Then
                byte_singolo = byte_singolo + 126
                dati.Add(byte_singolo)
                'questo in 2 bytes
                Dim digit As String = Hex(risp.ExtendedPayloadLen)
                digit = digit.PadLeft(4, "0")
                For contapiu = 0 To 1
                    Dim sotto_digit = digit.Substring(contapiu * 2, 2)
                    dati.Add(Convert.ToByte(sotto_digit, 16))
                Next
            Else
                'payloaddata 127
                byte_singolo = byte_singolo + 127
                dati.Add(byte_singolo)
                'questo in 8 bytes
                Dim digit As String = Hex(risp.ExtendedPayloadLen)
                ' The same with 16 digits for 8 bytes: 70000 becomes "0000000000011170", which
                ' gives 00 00 00 00 00 01 11 70.
                digit = digit.PadLeft(16, "0")
                For contapiu = 0 To 7
                    Dim sotto_digit = digit.Substring(contapiu * 2, 2)
                    dati.Add(Convert.ToByte(sotto_digit, 16))
                Next
            End If

            'MASK
            If risp.IsMask Then
                For contapiu = 0 To 3
                    dati.Add(risp.MASK(contapiu))
                Next
            End If
            'payload
            dati.AddRange(risp.PayloadData)
            ' ListaByte and RawData hold the same bytes, header then payload, ready to send as one
            ' frame.
            risp.ListaByte = dati
            risp.RawData = dati.ToArray

            risp.LastError = String.Empty
            risp.IsDecoded = True
            risp.IsError = False
            Return risp
        Catch ex As Exception
            risp.LastError = ex.Message
            risp.IsDecoded = False
            risp.IsError = True
            Return risp
        End Try
    End Function

End Class
