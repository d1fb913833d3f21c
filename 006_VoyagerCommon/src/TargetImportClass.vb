' Reads target lists from files or pasted text in several delimited layouts and fills a
' caller-supplied list with one record per row. Each record holds a name, RA and Dec, an optional
' position angle and an Order number. Every import method follows the same path: reset LastError,
' replace the ByRef list, split the text into lines, skip header and blank lines, and parse each
' remaining line inside its own Try, so a bad row only raises an error count. The list is then
' sorted on Order through one of the private comparers, and the return value sums up the run.
' LastError is shared by all methods and reset by each call, so it must be read before the next
' import.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Public Class TargetImportClass

    ''' <summary>
    ''' Holds the message of the exception that made the last import return ERRORE, and is empty
    ''' after any call that did not return ERRORE. One instance keeps only the latest failure.
    ''' </summary>
    Public LastError As String

    ''' <summary>
    ''' ERRORE means the read failed or no row parsed. OK means every non-header, non-blank row
    ''' parsed. SOME means at least one row parsed and at least one did not. EMPTY means the split
    ''' gave no lines at all.
    ''' </summary>
    Public Enum RESULT_IMPORT
        ERRORE
        OK
        SOME
        EMPTY
    End Enum

    ''' <summary>
    ''' One target as read from text. The importers store RAString and DECString with every '.' or
    ''' ',' already swapped for the current culture's decimal separator, and they sort the list on
    ''' Order.
    ''' </summary>
    Public Class ResearchTargetInfo
        Public RAString As String ' Ascension Retta Stringa
        Public DECString As String ' Declinaizone Stringa
        Public TargetName As String 'ID, Nome Target
        Public PA As Double '  postion angle
        Public Order As Int32

    End Class

    ''' <summary>
    ''' Same target with RA and Dec already parsed to numbers. Only ImportVoyagerMosaicFromClipboard
    ''' fills it, and it reads the values with the invariant culture.
    ''' </summary>
    Public Class ResearchTargetInfoDouble
        Public RA As Double ' Ascension Retta
        Public DEC As Double ' Declinaizone
        Public TargetName As String ' Id, Nome Target
        Public PA As Double '  postion angle
        Public Order As Int32

    End Class

    ''' <summary>
    ''' Text target plus a group and a free note, filled by
    ''' ImportAstroplannerTelnotorFromCSVFileRoboClip. That importer never sets PA, so PA keeps its
    ''' default of 0.
    ''' </summary>
    Public Class ResearchTargetInfoEX
        Public RAString As String ' Ascension Retta Stringa
        Public DECString As String ' Declinaizone Stringa
        Public TargetName As String ' Id, Nome Target
        Public PA As Double '  postion angle
        Public Order As Int32
        Public Note As String
        Public Gruppo As String

    End Class

    ''' <summary>
    ''' Reads a ';' file with columns ID;RA;Dec;PA and an optional ORDER, and returns the rows
    ''' sorted ascending by Order. A row needs at least four fields, and its PA must parse as an
    ''' invariant-culture number, so '.' is the PA decimal mark. Rows that fail are counted and left
    ''' out.
    ''' </summary>
    Public Function ImportResearchTargetListFromCSVFile(filename As String, ByRef listaDati As List(Of ResearchTargetInfo)) As RESULT_IMPORT
        Try
            ' VB names are case-insensitive, so this is the LastError field. Clearing it first
            ' means a stale message never survives a later successful call.
            lastError = ""
            ' The caller's list is replaced, not appended to. If the file read below throws, the
            ' caller is left holding this new empty list.
            listaDati = New List(Of ResearchTargetInfo)
            ' Splits on the two-character CR LF sequence as a whole. An empty file gives one empty
            ' line, which is skipped as blank, so the call ends in ERRORE with LastError "EMPTY
            ' LIST".
            Dim righe() As String = ReadAllText(filename).Split({vbCrLf}, StringSplitOptions.None)
            Dim righeErrate As Int32 = 0
            Dim osservazioniOK As Int32 = 0
            Dim currentLine As String
            Dim totaleRighe As Int32 = righe.Length
            ' Both '.' and ',' in the coordinate text are mapped to this separator, so "12,5" and
            ' "12.5" become the same string. Under a culture whose separator is ',', both become
            ' "12,5".
            Dim decSeparator As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            ' Counts the rows added so far, starting at 1. It stands in for Order when a row has
            ' no usable ORDER column.
            Dim contatore As Int32 = 1
            For Each currentLine In righe
                Try

                    ' The header is matched against the whole line, case-insensitively, so
                    ' "id;ra;dec;pa;order" is skipped. A header with extra spaces or columns is
                    ' not matched; it goes on to parsing, fails at the PA field and counts as a
                    ' bad row.
                    If currentLine.ToUpper = "ID;RA;Dec;PA;ORDER".ToUpper Then ' Note:don t import header
                        totaleRighe -= 1
                        Continue For
                    End If
                    If currentLine.Trim = String.Empty Then
                        totaleRighe -= 1
                        Continue For
                    End If
                    ' Fields are split on every ';' with no quoting, so a name that contains ';'
                    ' shifts all later columns.
                    Dim elem() As String = currentLine.Split(";")
                    Dim datoAggiunto As ResearchTargetInfo = New ResearchTargetInfo()
                    ' The earlier fields are set before PA is parsed. If elem(3) is missing or not
                    ' a number, the exception skips the Add below, so a half-filled record never
                    ' reaches the list.
                    datoAggiunto.TargetName = elem(0)
                    datoAggiunto.RAString = elem(1).Replace(".", decSeparator).Replace(",", decSeparator)
                    datoAggiunto.DECString = elem(2).Replace(".", decSeparator).Replace(",", decSeparator)
                    datoAggiunto.PA = Convert.ToDouble(elem(3), System.Globalization.CultureInfo.InvariantCulture)
                    Try
                        ' The string is converted to Int32 implicitly. A missing fifth field or a
                        ' non-numeric one throws here and falls back to contatore; for example,
                        ' the third good row with no ORDER gets 3. A file that mixes given and
                        ' missing orders can therefore produce equal Order values.
                        datoAggiunto.Order = elem(4)
                    Catch ex As Exception
                        datoAggiunto.Order = contatore
                    End Try

                    listaDati.Add(datoAggiunto)
                    osservazioniOK += 1
                    ' Incremented after the Add, so contatore advances only on rows that reached
                    ' the list, including rows whose Order came from the file.
                    contatore += 1
                Catch ex As Exception
                    ' Any failure in this row, from a short line to a bad PA, is counted here, and
                    ' the loop moves on to the next line.
                    righeErrate += 1
                End Try
            Next
            ' List.Sort is not stable, so rows that share an Order may come out in either relative
            ' order.
            listaDati.Sort(New ResearchTargetInfoComparer)
            ' The checks run in this order: EMPTY first, then no parsed rows, then SOME if any row
            ' failed.
            If righe.Length = 0 Then Return RESULT_IMPORT.EMPTY
            ' Throwing here reuses the outer Catch. When every line was a header, blank or bad,
            ' the caller sees ERRORE with LastError "EMPTY LIST" rather than EMPTY.
            If osservazioniOK = 0 Then Throw New Exception("EMPTY LIST")
            If righeErrate > 0 Then Return RESULT_IMPORT.SOME
            Return RESULT_IMPORT.OK
        Catch ex As Exception
            lastError = ex.Message
            Return RESULT_IMPORT.ERRORE
        End Try

    End Function

    ''' <summary>
    ''' Reads a ';' file with ID;RA;Dec;ORDER and returns the rows sorted from the highest Order to
    ''' the lowest. PA is not read and stays 0.
    ''' </summary>
    Public Function ImportResearchTargetListFromCSVFileRoboClip(filename As String, ByRef listaDati As List(Of ResearchTargetInfo)) As RESULT_IMPORT
        Try
            lastError = ""
            listaDati = New List(Of ResearchTargetInfo)
            Dim righe() As String = ReadAllText(filename).Split({vbCrLf}, StringSplitOptions.None)
            Dim righeErrate As Int32 = 0
            Dim osservazioniOK As Int32 = 0
            Dim currentLine As String
            Dim totaleRighe As Int32 = righe.Length
            Dim decSeparator As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            For Each currentLine In righe
                Try

                    ' This is an exact, case-insensitive match on the four-column header only. The
                    ' five-column header of the method above is not recognised; it fails at ORDER
                    ' and counts as a bad row.
                    If currentLine.ToUpper = "ID;RA;Dec;ORDER".ToUpper Then ' Note:don t import header
                        totaleRighe -= 1
                        Continue For
                    End If
                    If currentLine.Trim = String.Empty Then
                        totaleRighe -= 1
                        Continue For
                    End If
                    Dim elem() As String = currentLine.Split(";")
                    Dim datoAggiunto As ResearchTargetInfo = New ResearchTargetInfo()
                    datoAggiunto.TargetName = elem(0)
                    datoAggiunto.RAString = elem(1).Replace(".", decSeparator).Replace(",", decSeparator)
                    datoAggiunto.DECString = elem(2).Replace(".", decSeparator).Replace(",", decSeparator)
                    ' Implicit String-to-Int32 conversion with no fallback, unlike the first
                    ' importer. A missing or non-numeric fourth field makes the whole row bad.
                    datoAggiunto.Order = elem(3)

                    listaDati.Add(datoAggiunto)
                    osservazioniOK += 1
                Catch ex As Exception
                    righeErrate += 1
                End Try
            Next
            ' Sorts in descending order: Orders 3, 1, 2 in the file come out as 3, 2, 1.
            listaDati.Sort(New ResearchTargetInfoComparerInverted)
            If righe.Length = 0 Then Return RESULT_IMPORT.EMPTY
            If osservazioniOK = 0 Then Throw New Exception("EMPTY LIST")
            If righeErrate > 0 Then Return RESULT_IMPORT.SOME
            Return RESULT_IMPORT.OK
        Catch ex As Exception
            lastError = ex.Message
            Return RESULT_IMPORT.ERRORE
        End Try

    End Function

    ''' <summary>
    ''' Splits one row on ';' but treats text inside double quotes as a single field, so '"a;b";c;'
    ''' gives "a;b" and "c". Every ',' is first turned into '.'. Quote characters are dropped, and
    ''' only text followed by a ';' is returned: in 'x;y' the y is lost. If anything throws, an
    ''' empty array comes back; the caller's elem(0) then fails and the row counts as bad.
    ''' </summary>
    Private Function splitTelescopiusRows(ByVal a As String) As String()
        Try
            a = a.Replace(",", ".").Trim
            Dim elements As List(Of String) = New List(Of String)
            Dim oneChar As Char
            Dim currStack As List(Of Char) = New List(Of Char)
            ' In state 0, characters are copied and a ';' ends the field. State 1 is inside
            ' quotes: ';' is kept as text, and the next quote returns to state 0.
            Dim stato As Int32 = 0 '0 init/looking for ; , 1 looking for another "
            For idx As Int32 = 1 To a.Length ' sarebbe length ma ci sta giusto fino al (n-1)+1 stanti le SUBSTRING CHE PARTONO DA 1
                oneChar = a.Substring(idx - 1, 1)
                Select Case stato
                    Case 0
                        Select Case oneChar
                            Case ";"
                                ' currStack holds the characters of the field being read, and is
                                ' flushed into elements only at a ';' outside quotes.
                                elements.Add(New String(currStack.ToArray))
                                currStack.Clear()
                            ' Chr(34) is the double quote. It is not stored, so '"M 31";' yields M
                            ' 31.
                            Case Chr(34)
                                stato = 1
                            Case Else
                                currStack.Add(oneChar)
                        End Select
                    Case 1
                        ' Inside quotes, a ';' is data, not a separator.
                        If oneChar = ";" Then
                            currStack.Add(oneChar)
                        ElseIf oneChar = Chr(34) Then 'deve essere la fine di una stringa
                            stato = 0
                        Else
                            currStack.Add(oneChar)
                        End If
                End Select
            Next
            Return elements.ToArray
        Catch ex As Exception
            Return New String() {}
        End Try
    End Function


    ''' <summary>
    ''' Reads a ';' export whose quoted fields may hold ';'. The name comes from the first column,
    ''' and RA and Dec from the sixth and seventh, so a row needs at least seven ';'-terminated
    ''' fields. PA is set to 0.
    ''' </summary>
    Public Function ImportTelescopiusTargetListFromCSVFile(filename As String, ByRef listaDati As List(Of ResearchTargetInfo)) As RESULT_IMPORT
        Try
            lastError = ""
            listaDati = New List(Of ResearchTargetInfo)
            Dim righe() As String = ReadAllText(filename).Split(vbCrLf)
            Dim righeErrate As Int32 = 0
            Dim osservazioniOK As Int32 = 0
            Dim currentLine As String
            Dim totaleRighe As Int32 = righe.Length
            Dim decSeparator As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

            For Each currentLine In righe
                Try

                    ' The header is found by substring rather than by whole-line match, so any
                    ' line holding these column names in this sequence is skipped, whatever else
                    ' it contains.
                    If currentLine.ToUpper.Contains("Nome;H.;M;S".ToUpper) Then ' Note:don t import header
                        totaleRighe -= 1
                        Continue For
                    End If
                    If currentLine.Trim = String.Empty Then
                        totaleRighe -= 1
                        Continue For
                    End If
                    Dim elem() As String = splitTelescopiusRows(currentLine)
                    Dim datoAggiunto As ResearchTargetInfo = New ResearchTargetInfo()
                    ' Only the name is trimmed; the coordinate text keeps any spaces around it.
                    datoAggiunto.TargetName = elem(0).Trim
                    datoAggiunto.RAString = elem(5).Replace(".", decSeparator).Replace(",", decSeparator)
                    datoAggiunto.DECString = elem(6).Replace(".", decSeparator).Replace(",", decSeparator)
                    ' osservazioniOK has not been incremented yet, so the first good row gets
                    ' Order 1, the second 2, and so on. Bad rows take no number, and the ascending
                    ' sort keeps file order.
                    datoAggiunto.Order = osservazioniOK + 1
                    datoAggiunto.PA = 0
                    listaDati.Add(datoAggiunto)
                    osservazioniOK += 1
                Catch ex As Exception
                    righeErrate += 1
                End Try
            Next
            listaDati.Sort(New ResearchTargetInfoComparer)
            If righe.Length = 0 Then Return RESULT_IMPORT.EMPTY
            If osservazioniOK = 0 Then Throw New Exception("EMPTY LIST")
            If righeErrate > 0 Then Return RESULT_IMPORT.SOME
            Return RESULT_IMPORT.OK
        Catch ex As Exception
            lastError = ex.Message
            Return RESULT_IMPORT.ERRORE
        End Try
    End Function

    ''' <summary>
    ''' Parses pasted text made of comma-separated Name,RA,Dec,Pos.An. rows. Each field is trimmed,
    ''' and Order follows the paste order.
    ''' </summary>
    Public Function ImportTelescopiusPanelsFromClipboard(DatiTxt As String, ByRef listaDati As List(Of ResearchTargetInfo)) As RESULT_IMPORT
        Try
            lastError = ""
            listaDati = New List(Of ResearchTargetInfo)
            Dim righe() As String = DatiTxt.Split(vbCrLf)
            Dim righeErrate As Int32 = 0
            Dim osservazioniOK As Int32 = 0
            Dim currentLine As String
            Dim totaleRighe As Int32 = righe.Length
            Dim decSeparator As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

            For Each currentLine In righe
                Try

                    If currentLine.ToUpper.Contains("Name,RA,Dec,Pos.An.".ToUpper) Then ' Note:don t import header
                        totaleRighe -= 1
                        Continue For
                    End If
                    If currentLine.Trim = String.Empty Then
                        totaleRighe -= 1
                        Continue For
                    End If
                    ' The row is cut on every ','. No field can then contain a comma, so '.' is
                    ' the only decimal mark a value can carry.
                    Dim elem() As String = Split(currentLine, ",")
                    Dim datoAggiunto As ResearchTargetInfo = New ResearchTargetInfo()
                    ' A row with fewer than four fields throws at elem(3) below, after the other
                    ' fields are set. It is counted as bad and never added.
                    datoAggiunto.TargetName = elem(0).Trim

                    datoAggiunto.RAString = elem(1).Replace(".", decSeparator).Replace(",", decSeparator).Trim
                    datoAggiunto.DECString = elem(2).Replace(".", decSeparator).Replace(",", decSeparator).Trim
                    datoAggiunto.Order = osservazioniOK + 1
                    ' The '.' becomes the current culture's decimal separator before CDbl, as RA
                    ' and Dec above, so "12.5" gives 12.5 under any culture.
                    datoAggiunto.PA = CDbl(elem(3).Replace(".", decSeparator).Trim)
                    listaDati.Add(datoAggiunto)
                    osservazioniOK += 1
                Catch ex As Exception
                    righeErrate += 1
                End Try
            Next
            listaDati.Sort(New ResearchTargetInfoComparer)
            If righe.Length = 0 Then Return RESULT_IMPORT.EMPTY
            If osservazioniOK = 0 Then Throw New Exception("EMPTY LIST")
            If righeErrate > 0 Then Return RESULT_IMPORT.SOME
            Return RESULT_IMPORT.OK
        Catch ex As Exception
            lastError = ex.Message
            Return RESULT_IMPORT.ERRORE
        End Try
    End Function

    ''' <summary>
    ''' Parses pasted tab-separated rows. RA and Dec come from the fifth and sixth columns, PA is 0
    ''' and Order follows paste order. Any line containing "SESSION NAME" is treated as the header
    ''' and skipped.
    ''' </summary>
    Public Function ImportTSXMosaicFromClipboard(DatiTxt As String, ByRef listaDati As List(Of ResearchTargetInfo)) As RESULT_IMPORT
        Try
            lastError = ""
            listaDati = New List(Of ResearchTargetInfo)
            Dim righe() As String = DatiTxt.Split(vbCrLf)
            Dim righeErrate As Int32 = 0
            Dim osservazioniOK As Int32 = 0
            Dim currentLine As String
            Dim totaleRighe As Int32 = righe.Length
            Dim decSeparator As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

            For Each currentLine In righe
                Try

                    If currentLine.ToUpper.Contains("SESSION NAME".ToUpper) Then ' Note:don t import header
                        totaleRighe -= 1
                        Continue For
                    End If
                    If currentLine.Trim = String.Empty Then
                        totaleRighe -= 1
                        Continue For
                    End If
                    Dim elem() As String = Split(currentLine, vbTab)
                    Dim datoAggiunto As ResearchTargetInfo = New ResearchTargetInfo()
                    ' The third and fourth columns are joined with nothing between them, so "M31"
                    ' and " P1" give "M31P1".
                    datoAggiunto.TargetName = elem(2).Trim & elem(3).Trim


                    datoAggiunto.RAString = elem(4).Replace(".", decSeparator).Replace(",", decSeparator).Trim
                    datoAggiunto.DECString = elem(5).Replace(".", decSeparator).Replace(",", decSeparator).Trim
                    datoAggiunto.Order = osservazioniOK + 1
                    datoAggiunto.PA = 0
                    listaDati.Add(datoAggiunto)
                    osservazioniOK += 1
                Catch ex As Exception
                    righeErrate += 1
                End Try
            Next
            listaDati.Sort(New ResearchTargetInfoComparer)
            If righe.Length = 0 Then Return RESULT_IMPORT.EMPTY
            If osservazioniOK = 0 Then Throw New Exception("EMPTY LIST")
            If righeErrate > 0 Then Return RESULT_IMPORT.SOME
            Return RESULT_IMPORT.OK
        Catch ex As Exception
            lastError = ex.Message
            Return RESULT_IMPORT.ERRORE
        End Try
    End Function

    ''' <summary>
    ''' Reads a comma-separated file laid out as NAME,RA,Dec,PA with possible further columns. The
    ''' header is any line containing "NAME,RA,DEC,PA," in any case. Order follows file order.
    ''' </summary>
    Public Function ImportCDCMosaicFromCDCCFile(filename As String, ByRef listaDati As List(Of ResearchTargetInfo)) As RESULT_IMPORT
        Try
            lastError = ""
            listaDati = New List(Of ResearchTargetInfo)
            Dim righe() As String = ReadAllText(filename).Split(vbCrLf)
            Dim righeErrate As Int32 = 0
            Dim osservazioniOK As Int32 = 0
            Dim currentLine As String
            Dim totaleRighe As Int32 = righe.Length
            Dim decSeparator As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

            For Each currentLine In righe
                Try

                    If currentLine.ToUpper.Contains("NAME,RA,Dec,PA,".ToUpper) Then ' Note:don t import header
                        totaleRighe -= 1
                        Continue For
                    End If
                    If currentLine.Trim = String.Empty Then
                        totaleRighe -= 1
                        Continue For
                    End If
                    Dim elem() As String = Split(currentLine, ",")
                    Dim datoAggiunto As ResearchTargetInfo = New ResearchTargetInfo()
                    datoAggiunto.TargetName = elem(0).Trim
                    datoAggiunto.RAString = elem(1).Replace(".", decSeparator).Replace(",", decSeparator)
                    datoAggiunto.DECString = elem(2).Replace(".", decSeparator).Replace(",", decSeparator)
                    datoAggiunto.Order = osservazioniOK + 1
                    ' CDbl parses with the current culture, which is why the separator swap comes
                    ' first. A blank or textual PA throws, and the row counts as bad.
                    datoAggiunto.PA = CDbl(elem(3).Replace(".", decSeparator).Replace(",", decSeparator).Trim)
                    listaDati.Add(datoAggiunto)
                    osservazioniOK += 1
                Catch ex As Exception
                    righeErrate += 1
                End Try
            Next
            listaDati.Sort(New ResearchTargetInfoComparer)
            If righe.Length = 0 Then Return RESULT_IMPORT.EMPTY
            If osservazioniOK = 0 Then Throw New Exception("EMPTY LIST")
            If righeErrate > 0 Then Return RESULT_IMPORT.SOME
            Return RESULT_IMPORT.OK
        Catch ex As Exception
            lastError = ex.Message
            Return RESULT_IMPORT.ERRORE
        End Try

    End Function

    ''' <summary>
    ''' Reads a ';' file with ID;RA;Dec;GROUP;Note into ResearchTargetInfoEX records, keeping the
    ''' group and note as plain text. All five fields are required, and the ascending sort on Order
    ''' keeps file order.
    ''' </summary>
    Public Function ImportAstroplannerTelnotorFromCSVFileRoboClip(filename As String, ByRef listaDati As List(Of ResearchTargetInfoEX)) As RESULT_IMPORT
        Try
            lastError = ""
            listaDati = New List(Of ResearchTargetInfoEX)
            Dim righe() As String = ReadAllText(filename).Split({vbCrLf}, StringSplitOptions.None)
            Dim righeErrate As Int32 = 0
            Dim osservazioniOK As Int32 = 0
            Dim currentLine As String
            Dim totaleRighe As Int32 = righe.Length
            Dim decSeparator As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Dim contatore As Int32 = 1
            For Each currentLine In righe
                Try

                    ' Whole-line, case-insensitive header match, as in the first importer.
                    If currentLine.ToUpper = "ID;RA;Dec;GROUP;Note".ToUpper Then ' Note:don t import header
                        totaleRighe -= 1
                        Continue For
                    End If
                    If currentLine.Trim = String.Empty Then
                        totaleRighe -= 1
                        Continue For
                    End If
                    Dim elem() As String = currentLine.Split(";")
                    Dim datoAggiunto As ResearchTargetInfoEX = New ResearchTargetInfoEX()
                    datoAggiunto.TargetName = elem(0)
                    datoAggiunto.RAString = elem(1).Replace(".", decSeparator).Replace(",", decSeparator)
                    datoAggiunto.DECString = elem(2).Replace(".", decSeparator).Replace(",", decSeparator)

                    ' Order is set before elem(3) and elem(4) are read. A short row throws
                    ' afterwards, is not added and does not advance contatore, so the Orders stay
                    ' gapless.
                    datoAggiunto.Order = contatore
                    datoAggiunto.Gruppo = elem(3)
                    datoAggiunto.Note = elem(4)
                    listaDati.Add(datoAggiunto)
                    osservazioniOK += 1
                    contatore += 1
                Catch ex As Exception
                    righeErrate += 1
                End Try
            Next
            listaDati.Sort(New ResearchTargetInfoEXComparer)
            If righe.Length = 0 Then Return RESULT_IMPORT.EMPTY
            If osservazioniOK = 0 Then Throw New Exception("EMPTY LIST")
            If righeErrate > 0 Then Return RESULT_IMPORT.SOME
            Return RESULT_IMPORT.OK
        Catch ex As Exception
            lastError = ex.Message
            Return RESULT_IMPORT.ERRORE
        End Try
    End Function

    ''' <summary>
    ''' Parses pasted ';' rows of name, RA, Dec and PA. All three numbers are read with the
    ''' invariant culture, so they must use '.' as the decimal mark whatever the user's settings.
    ''' Order follows paste order.
    ''' </summary>
    Public Function ImportVoyagerMosaicFromClipboard(DatiTxt As String, ByRef listaDati As List(Of ResearchTargetInfoDouble)) As RESULT_IMPORT
        Try
            lastError = ""
            listaDati = New List(Of ResearchTargetInfoDouble)
            Dim righe() As String = DatiTxt.Split(vbCrLf)
            Dim righeErrate As Int32 = 0
            Dim osservazioniOK As Int32 = 0
            Dim currentLine As String
            Dim totaleRighe As Int32 = righe.Length
            Dim decSeparator As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

            For Each currentLine In righe
                Try

                    ' Any line without a ';' is skipped as a header. Blank lines and plain-text
                    ' titles therefore never reach the parser or the error count.
                    If Not currentLine.Contains(";") Then ' Note:don t import header
                        totaleRighe -= 1
                        Continue For
                    End If
                    If currentLine.Trim = String.Empty Then
                        totaleRighe -= 1
                        Continue For
                    End If
                    Dim elem() As String = Split(currentLine, ";")
                    Dim datoAggiunto As ResearchTargetInfoDouble = New ResearchTargetInfoDouble()
                    datoAggiunto.TargetName = elem(0).Trim


                    ' A value such as "10.5" reads as 10.5 on every machine. Text, an empty field
                    ' or a missing column throws, and the row is counted as bad.
                    datoAggiunto.RA = Convert.ToDouble(elem(1), System.Globalization.CultureInfo.InvariantCulture)
                    datoAggiunto.DEC = Convert.ToDouble(elem(2), System.Globalization.CultureInfo.InvariantCulture)
                    datoAggiunto.Order = osservazioniOK + 1
                    datoAggiunto.PA = Convert.ToDouble(elem(3), System.Globalization.CultureInfo.InvariantCulture)
                    listaDati.Add(datoAggiunto)
                    osservazioniOK += 1
                Catch ex As Exception
                    righeErrate += 1
                End Try
            Next
            ' Orders are assigned 1..n in paste order, so the ascending sort keeps the pasted order.
            listaDati.Sort(New ResearchTargetInfoDoubleComparer)
            If righe.Length = 0 Then Return RESULT_IMPORT.EMPTY
            If osservazioniOK = 0 Then Throw New Exception("EMPTY LIST")
            If righeErrate > 0 Then Return RESULT_IMPORT.SOME
            Return RESULT_IMPORT.OK
        Catch ex As Exception
            lastError = ex.Message
            Return RESULT_IMPORT.ERRORE
        End Try
    End Function

    ''' <summary>
    ''' Orders records ascending by Order, with Nothing placed before any record.
    ''' </summary>
    Private Class ResearchTargetInfoComparer
        Implements IComparer(Of ResearchTargetInfo)

        Public Function Compare(ByVal a As ResearchTargetInfo, ByVal b As ResearchTargetInfo) As Integer Implements IComparer(Of ResearchTargetInfo).Compare
            ''' The result is a 32-bit signed integer indicating the relative order of the comparands.
            ''' The return value has these meanings: 
            ''' Less than zero 	        x is less than y.
            ''' Zero 	                x equals y.
            ''' Greater than zero 	    x is greater than y. 
            If IsNothing(a) And IsNothing(b) Then
                ' Two Nothing entries compare equal. Below, a lone Nothing always sorts before a
                ' record.
                Return 0
            ElseIf IsNothing(a) Then
                Return -1
            ElseIf IsNothing(b) Then
                Return 1

            ElseIf a.Order > b.Order Then
                ' Orders are compared with > and < rather than by subtraction, so extreme Int32
                ' values cannot overflow the result.
                Return 1
            ElseIf a.Order < b.Order Then
                Return -1

            Else
                Return 0
            End If
        End Function
    End Class

    ''' <summary>
    ''' Applies the same ascending-by-Order rule to ResearchTargetInfoEX, for the group-and-note
    ''' importer.
    ''' </summary>
    Private Class ResearchTargetInfoEXComparer
        Implements IComparer(Of ResearchTargetInfoEX)

        Public Function Compare(ByVal a As ResearchTargetInfoEX, ByVal b As ResearchTargetInfoEX) As Integer Implements IComparer(Of ResearchTargetInfoEX).Compare
            ''' The result is a 32-bit signed integer indicating the relative order of the comparands.
            ''' The return value has these meanings: 
            ''' Less than zero 	        x is less than y.
            ''' Zero 	                x equals y.
            ''' Greater than zero 	    x is greater than y. 
            If IsNothing(a) And IsNothing(b) Then
                Return 0
            ElseIf IsNothing(a) Then
                Return -1
            ElseIf IsNothing(b) Then
                Return 1

            ElseIf a.Order > b.Order Then
                Return 1
            ElseIf a.Order < b.Order Then
                Return -1

            Else
                Return 0
            End If
        End Function
    End Class

    ''' <summary>
    ''' Sorts ResearchTargetInfoEX in descending Order. Nothing still sorts first, because only the
    ''' Order branches are reversed.
    ''' </summary>
    Private Class ResearchTargetInfoEXComparerInverted
        Implements IComparer(Of ResearchTargetInfoEX)

        Public Function Compare(ByVal a As ResearchTargetInfoEX, ByVal b As ResearchTargetInfoEX) As Integer Implements IComparer(Of ResearchTargetInfoEX).Compare
            ''' The result is a 32-bit signed integer indicating the relative order of the comparands.
            ''' The return value has these meanings: 
            ''' Less than zero 	        x is less than y.
            ''' Zero 	                x equals y.
            ''' Greater than zero 	    x is greater than y. 
            If IsNothing(a) And IsNothing(b) Then
                Return 0
            ElseIf IsNothing(a) Then
                Return -1
            ElseIf IsNothing(b) Then
                Return 1

            ElseIf a.Order < b.Order Then
                ' When a has the smaller Order this returns 1, so a goes after b: Orders 1, 5, 3
                ' sort to 5, 3, 1.
                Return 1
            ElseIf a.Order > b.Order Then
                Return -1

            Else
                Return 0
            End If
        End Function
    End Class

    ''' <summary>
    ''' Sorts ascending by Order. Nothing sorts first.
    ''' </summary>
    Private Class ResearchTargetInfoDoubleComparer
        Implements IComparer(Of ResearchTargetInfoDouble)

        Public Function Compare(ByVal a As ResearchTargetInfoDouble, ByVal b As ResearchTargetInfoDouble) As Integer Implements IComparer(Of ResearchTargetInfoDouble).Compare
            ''' The result is a 32-bit signed integer indicating the relative order of the comparands.
            ''' The return value has these meanings: 
            ''' Less than zero 	        x is less than y.
            ''' Zero 	                x equals y.
            ''' Greater than zero 	    x is greater than y. 
            If IsNothing(a) And IsNothing(b) Then
                Return 0
            ElseIf IsNothing(a) Then
                Return -1
            ElseIf IsNothing(b) Then
                Return 1

            ElseIf a.Order > b.Order Then
                ' Equal Orders return 0, so the unstable List.Sort may swap such records.
                Return 1
            ElseIf a.Order < b.Order Then
                Return -1

            Else
                Return 0
            End If
        End Function
    End Class

    ''' <summary>
    ''' Sorts ResearchTargetInfo in descending Order for the ORDER-required import, so the highest
    ''' Order comes first. Nothing sorts first, as in the ascending comparer.
    ''' </summary>
    Private Class ResearchTargetInfoComparerInverted
        Implements IComparer(Of ResearchTargetInfo)

        Public Function Compare(ByVal a As ResearchTargetInfo, ByVal b As ResearchTargetInfo) As Integer Implements IComparer(Of ResearchTargetInfo).Compare
            ''' The result is a 32-bit signed integer indicating the relative order of the comparands.
            ''' The return value has these meanings: 
            ''' Less than zero 	        x is less than y.
            ''' Zero 	                x equals y.
            ''' Greater than zero 	    x is greater than y. 
            If IsNothing(a) And IsNothing(b) Then
                Return 0
            ElseIf IsNothing(a) Then
                Return -1
            ElseIf IsNothing(b) Then
                Return 1

            ElseIf a.Order < b.Order Then
                ' The branches are reversed here: a.Order 2 against b.Order 7 returns 1, which
                ' places a after b.
                Return 1
            ElseIf a.Order > b.Order Then
                Return -1

            Else
                Return 0
            End If
        End Function
    End Class
End Class
