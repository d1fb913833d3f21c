' Builds folder and file names for saved images from a text pattern, replacing fixed placeholder
' tokens with values from a dictionary of acquisition parameters. GetContainer splits a
' backslash-separated pattern into folder segments and a final file name. It then resolves each
' segment on its own through GetNomeFileFITSicuro, which substitutes the tokens in a fixed order
' and then strips characters not allowed in file names through FiltraNomePerFile. Shared helpers
' supply default patterns, a sorted list of the available tokens with descriptions, and a demo
' dictionary for previews. An instance also keeps a small two-column DataSet of name/description
' rows.
Imports System.IO
Imports System.Text
Imports VoyagerCommon.Utility


''' <summary>
''' Instance members manage the name/description DataSet. Shared members do the pattern work and
''' need no instance.
''' </summary>
Public Class FilePatternHelper

    ''' <summary>
    ''' Owns the single "Anagrafica" table built in the constructor. It can be swapped through DS,
    ''' and AddNewRow then needs a table with that name in the new DataSet.
    ''' </summary>
    Private _ds As DataSet = Nothing
    ''' <summary>
    ''' Exposed only through DM; nothing else in this class reads it.
    ''' </summary>
    Private _defaultValue As String = "Anagrafica"

    ''' <summary>
    ''' Creates the "Anagrafica" table with two non-unique, writable string columns, "Name" then
    ''' "Descrizione". AddNewRow fills columns by index, so this column order must be kept.
    ''' </summary>
    Public Sub New()
        Dim dt1 As New DataTable("Anagrafica")
        Dim dc As DataColumn

        dc = New DataColumn
        dc.DataType = GetType(System.String)
        dc.ColumnName = "Name"
        dc.AutoIncrement = False
        dc.Caption = "Nome"
        dc.ReadOnly = False
        dc.Unique = False
        ' Add the column to the table.
        dt1.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = GetType(System.String)
        dc.ColumnName = "Descrizione"
        dc.AutoIncrement = False
        dc.Caption = "Description"
        dc.ReadOnly = False
        dc.Unique = False
        ' Add the column to the table.
        dt1.Columns.Add(dc)

        ' Wraps the table in a new DataSet so that DS and Count can reach it.
        _ds = New DataSet
        _ds.Tables.Add(dt1)

    End Sub

#Region "Public Method"

    ''' <summary>
    ''' Adds one row by column position: index 0 gets the name and index 1 the description.
    ''' Duplicates are accepted because neither column is unique.
    ''' </summary>
    Public Sub AddNewRow(_Name As String, _Descrizione As String)

        Dim dr As DataRow
        ' Looks up the table by name. Count looks it up by index 0, so the two agree only while
        ' "Anagrafica" is the first table.
        dr = _ds.Tables("Anagrafica").NewRow()
        dr(0) = _Name
        dr(1) = _Descrizione
        DS.Tables("Anagrafica").Rows.Add(dr)

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Replacing the DataSet replaces what AddNewRow and Count work on. Setting Nothing makes both
    ''' throw on their next call.
    ''' </summary>
    Public Property DS() As DataSet
        Get
            Return _ds
        End Get
        Set(ByVal value As DataSet)
            _ds = value
        End Set
    End Property

    Public Property DM() As String
        Get
            Return _defaultValue
        End Get
        Set(ByVal value As String)
            _defaultValue = value
        End Set
    End Property

    ''' <summary>
    ''' Counts rows of the first table in the current DataSet, whatever its name.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return _ds.Tables(0).Rows.Count
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Returns True and sets _nomeFiltrato when something usable remains after cleaning. For
    ''' Nothing or empty input it returns False and leaves _nomeFiltrato untouched. If every
    ''' character is stripped, it sets _nomeFiltrato to empty and returns False.
    ''' </summary>
    Public Shared Function FiltraNomePerFile(_nomeOriginale As String, ByRef _nomeFiltrato As String) As Boolean
        Dim flag As Boolean = False
        If String.IsNullOrEmpty(_nomeOriginale) Then
            flag = False
        Else
            _nomeOriginale = LTrim(_nomeOriginale)
            _nomeOriginale = RTrim(_nomeOriginale)
            Dim c As Char
            ' The explicit list includes both slash characters. Any folder separator left in a
            ' pattern is therefore deleted here, which is why GetContainer splits on backslashes
            ' before resolving each part.
            Dim IllegalChars As String = "\/:*?" & """" & "<>|"
            Dim sb As StringBuilder = New StringBuilder
            Dim arrayChar() As Char = _nomeOriginale.ToCharArray
            For Each c In arrayChar
                ' A character is kept only if it is in neither the platform's invalid file-name
                ' set nor the explicit list. For example, "M 13: test?" becomes "M 13 test".
                If Not System.IO.Path.GetInvalidFileNameChars().Contains(c) And Not IllegalChars.Contains(c) Then
                    sb.Append(c)
                End If
            Next
            ' Trims again because removing characters can expose new leading or trailing spaces,
            ' as in " :x" which becomes "x".
            _nomeFiltrato = Trim(sb.ToString())
            If String.IsNullOrEmpty(_nomeFiltrato) Then
                flag = False
            Else
                flag = True
            End If
        End If
        Return flag
    End Function

    ''' <summary>
    ''' Default pattern with one folder level (the project) and a file name of underscore-joined
    ''' tokens that ends with the stacking count and type. Resolved by GetContainer into one folder
    ''' plus a file name.
    ''' </summary>
    Public Shared Function GetDefaultPatternStringCMOS() As String
        Dim sb As StringBuilder = New StringBuilder("PROJ")
        sb.Append("\"c)
        sb.Append("PROJ")
        sb.Append("_"c)
        sb.Append("SESSN")
        sb.Append("_"c)
        sb.Append("OBJECT")
        sb.Append("_"c)
        sb.Append("SKYMODE")
        sb.Append("_"c)
        sb.Append("FILTNAME")
        sb.Append("_"c)
        sb.Append("EXPOSITURE")
        sb.Append("_"c)
        sb.Append("NOFFSETS")
        sb.Append("_"c)
        sb.Append("DATEOBS")
        sb.Append("_"c)
        sb.Append("STACKING")
        sb.Append("_"c)
        sb.Append("TYPESTAC")

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Same file name as the CMOS default, but placed under three folder levels: project, the
    ''' custom_path1 date and the target. For example, "ISS\&lt;date&gt;\M13\..." with the demo
    ''' values.
    ''' </summary>
    Public Shared Function GetDefaultPatternStringCMOSAdvanced() As String
        Dim sb As StringBuilder = New StringBuilder("PROJ")
        sb.Append("\"c)
        sb.Append("custom_path1")
        sb.Append("\"c)
        sb.Append("OBJECT")
        sb.Append("\"c)
        sb.Append("PROJ")
        sb.Append("_"c)
        sb.Append("SESSN")
        sb.Append("_"c)
        sb.Append("OBJECT")
        sb.Append("_"c)
        sb.Append("SKYMODE")
        sb.Append("_"c)
        sb.Append("FILTNAME")
        sb.Append("_"c)
        sb.Append("EXPOSITURE")
        sb.Append("_"c)
        sb.Append("NOFFSETS")
        sb.Append("_"c)
        sb.Append("DATEOBS")
        sb.Append("_"c)
        sb.Append("STACKING")
        sb.Append("_"c)
        sb.Append("TYPESTAC")

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Like the CMOS default, but with right ascension and declination in place of the stacking
    ''' count.
    ''' </summary>
    Public Shared Function GetDefaultPatternStringCCD() As String
        Dim sb As StringBuilder = New StringBuilder("PROJ")
        sb.Append("\"c)
        sb.Append("PROJ")
        sb.Append("_"c)
        sb.Append("SESSN")
        sb.Append("_"c)
        sb.Append("OBJECT")
        sb.Append("_"c)
        sb.Append("SKYMODE")
        sb.Append("_"c)
        sb.Append("FILTNAME")
        sb.Append("_"c)
        sb.Append("EXPOSITURE")
        sb.Append("_"c)
        sb.Append("NOFFSETS")
        sb.Append("_"c)
        sb.Append("DATEOBS")
        sb.Append("_"c)
        sb.Append("RA")
        sb.Append("_"c)
        sb.Append("DEC")
        sb.Append("_"c)
        sb.Append("TYPESTAC")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' CCD file name under the same three folder levels as the advanced CMOS pattern.
    ''' </summary>
    Public Shared Function GetDefaultPatternStringCCDAdvanced() As String
        Dim sb As StringBuilder = New StringBuilder("PROJ")
        sb.Append("\"c)
        sb.Append("custom_path1")
        sb.Append("\"c)
        sb.Append("OBJECT")
        sb.Append("\"c)
        sb.Append("PROJ")
        sb.Append("_"c)
        sb.Append("SESSN")
        sb.Append("_"c)
        sb.Append("OBJECT")
        sb.Append("_"c)
        sb.Append("SKYMODE")
        sb.Append("_"c)
        sb.Append("FILTNAME")
        sb.Append("_"c)
        sb.Append("EXPOSITURE")
        sb.Append("_"c)
        sb.Append("NOFFSETS")
        sb.Append("_"c)
        sb.Append("DATEOBS")
        sb.Append("_"c)
        sb.Append("RA")
        sb.Append("_"c)
        sb.Append("DEC")
        sb.Append("_"c)
        sb.Append("TYPESTAC")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Sample values for every token that GetNomeFileFITSicuro resolves, for previewing a pattern.
    ''' Each value's type must survive the CType conversion used for its key there: strings for text
    ''' tokens, numbers for counts and measures, and Date for DATEOBS and the custom_path keys.
    ''' </summary>
    Public Shared Function GetPreviewDemoDictionary() As Dictionary(Of String, Object)

        Dim m_emptydictionary As New Dictionary(Of String, Object)
        m_emptydictionary.Add("PROJ", "ISS")
        m_emptydictionary.Add("SESSN", "DemoSession")
        m_emptydictionary.Add("OBJECT", "M13")
        m_emptydictionary.Add("SKYMODE", "Dark")
        ' Resolved with 4 decimals, so the preview shows a short decimal exposure instead of the
        ' full double.
        m_emptydictionary.Add("EXPOSITURE", 0.000125)
        m_emptydictionary.Add("TOFF", 1)
        m_emptydictionary.Add("FILTNAME", "Blue")
        m_emptydictionary.Add("STACKING", 1)
        m_emptydictionary.Add("NOFFSETS", 23)
        m_emptydictionary.Add("DATEOBS", Now)
        m_emptydictionary.Add("NLIGHTS", 154)
        m_emptydictionary.Add("NDARKS", 50)
        m_emptydictionary.Add("SETPOINT", 123.45)
        m_emptydictionary.Add("TYPESTAC", "Sum")
        m_emptydictionary.Add("ALTITUDE", 30187)
        m_emptydictionary.Add("DEC_RAD", 92.73)


        'CUSTOM
        m_emptydictionary.Add("custom_path1", Now)
        m_emptydictionary.Add("custom_path2", Now)
        m_emptydictionary.Add("custom_path3", Now)
        m_emptydictionary.Add("custom_path4", Now)


        m_emptydictionary.Add("RA", "Q222B")
        m_emptydictionary.Add("DEC", "N334A")
        m_emptydictionary.Add("ITERAZIO", 2)
        m_emptydictionary.Add("PROGRESSIV", 3)
        m_emptydictionary.Add("MASTERDF", 122)

        Return m_emptydictionary
    End Function

    ''' <summary>
    ''' Lists each token with a description for selection lists. The result is sorted by Name with
    ''' the default string comparer, so the order of the Add calls below does not affect what
    ''' callers see.
    ''' </summary>
    Public Shared Function GetListaPatternAll() As List(Of FilePatternVO)

        Dim listaOut As New List(Of FilePatternVO)

        'PROJECT
        listaOut.Add(New FilePatternVO("PROJ", "Project name [P1]"))
        listaOut.Add(New FilePatternVO("SESSN", "Session name [P3]"))
        listaOut.Add(New FilePatternVO("OBJECT", "Target name [P4]"))
        listaOut.Add(New FilePatternVO("SKYMODE", "Sky mode [P5]"))

        'CAMERA
        listaOut.Add(New FilePatternVO("EXPOSITURE", "Exposing time [C]"))
        listaOut.Add(New FilePatternVO("TOFF", "Progressive moving target count [C]"))
        listaOut.Add(New FilePatternVO("FILTNAME", "Filter name [C]"))
        listaOut.Add(New FilePatternVO("STACKING", "Stacking count [C]"))
        listaOut.Add(New FilePatternVO("NOFFSETS", "Dithering samples [C]"))
        listaOut.Add(New FilePatternVO("DATEOBS", "Acquire Date\Time (moving) [C]"))
        listaOut.Add(New FilePatternVO("NLIGHTS", "Light frame count [C]"))

        ''-20141216: Parametro deprecato: da eliminare in futuro.
        listaOut.Add(New FilePatternVO("NDARKS", "[deprecated]Dark frames count [C]"))
        ''--

        listaOut.Add(New FilePatternVO("SETPOINT", "Ccd temperature [C]"))
        listaOut.Add(New FilePatternVO("TYPESTAC", "Stacking type [C]"))
        listaOut.Add(New FilePatternVO("ALTITUDE", "Target elevation [A]"))
        listaOut.Add(New FilePatternVO("DEC_RAD", "Radial distance on DEC axe (arcsec) [A]"))

        'CUSTOM
        listaOut.Add(New FilePatternVO("custom_path1", "Percorso custom 1 [C]"))
        listaOut.Add(New FilePatternVO("custom_path2", "Percorso custom 2 [C]"))
        listaOut.Add(New FilePatternVO("custom_path3", "Percorso custom 3 [C]"))

        listaOut.Add(New FilePatternVO("RA", "Right Ascension [F]"))
        listaOut.Add(New FilePatternVO("DEC", "Declination [F]"))

        listaOut.Add(New FilePatternVO("custom_path4", "Percorso custom 4 [C]"))

        listaOut.Add(New FilePatternVO("ITERAZIO", "Progressive number (autostart) [A]"))
        listaOut.Add(New FilePatternVO("PROGRESSIV", "Progressive number for file only."))
        listaOut.Add(New FilePatternVO("MASTERDF", "Addon component ID [A]"))

        ' The sort runs on the key, not the description, so related tokens from different groups
        ' can end up interleaved.
        Return listaOut.OrderBy(Of String)(Function(x As FilePatternVO) x.Name).ToList

    End Function

    ''' <summary>
    ''' Compone il nome del file sostituendo nel pattern i parametri forniti nel dizionario.
    ''' Restituisce una stringa vuota se l'operazione riesce, altrimenti il messaggio d'errore.
    ''' </summary>
    ''' <param name="pattern"></param>
    ''' <param name="d"></param>
    ''' <param name="Nome"></param>
    ''' <param name="IsArray">Abilita supporto a IMAGEARRAY</param>
    ''' <returns></returns>
    Public Shared Function GetNomeFileFITSicuro(ByVal pattern As String, ByRef d As Dictionary(Of String, Object), ByRef Nome As String, ByVal IsArray As Boolean) As String
        ' Holds the method's result: empty on success, otherwise "ERR: " plus the message.
        Dim outError As String
        Try

            'Inizializzo i Placer
            If pattern.Trim.Length = 0 Then Throw New Exception("Pattern vuoto.")
            If IsNothing(d) Then Throw New Exception("Parametri nulli.")
            ' An empty dictionary is rejected even if the pattern has no tokens, so a fixed
            ' pattern still needs at least one entry.
            If d.Count = 0 Then Throw New Exception("Nessun parametro in lista.")

            'ImageArray parameter filter (v. 1.5.8)
            If Not IsArray Then
                'find first slash character
                'replace all this data to nearest slash
                pattern = Replace(pattern, "(IMAGEARRAY)" & "\", String.Empty)
            End If
            '\end

            'PROJECT
            Dim valore_Stringa_1 As String
            ' Text tokens follow one scheme. If the key is missing, the token is erased. If it is
            ' present, the trimmed value is substituted, and a blank value is replaced either by a
            ' fixed fallback word or by nothing, depending on the token. A Nothing value makes
            ' Trim throw, which is reported as an error.
            If d.ContainsKey("PROJ") Then
                valore_Stringa_1 = CType(d("PROJ"), String)
                valore_Stringa_1 = valore_Stringa_1.Trim
                If valore_Stringa_1 <> String.Empty Then
                    pattern = Replace(pattern, "PROJ", valore_Stringa_1)
                Else
                    ' A blank project name becomes the literal "PROJECT", so a folder named after
                    ' the project never resolves to empty.
                    pattern = Replace(pattern, "PROJ", "PROJECT")
                End If

            Else
                pattern = Replace(pattern, "PROJ", String.Empty)
            End If

            Dim valore_Stringa_2 As String
            If d.ContainsKey("SESSN") Then
                valore_Stringa_2 = CType(d("SESSN"), String)
                valore_Stringa_2 = valore_Stringa_2.Trim
                If valore_Stringa_2 <> String.Empty Then
                    pattern = Replace(pattern, "SESSN", valore_Stringa_2)
                Else
                    pattern = Replace(pattern, "SESSN", "SESSION")
                End If

            Else
                pattern = Replace(pattern, "SESSN", String.Empty)
            End If

            Dim valore_Stringa_3 As String
            If d.ContainsKey("OBJECT") Then
                valore_Stringa_3 = CType(d("OBJECT"), String)
                valore_Stringa_3 = valore_Stringa_3.Trim
                If valore_Stringa_3 <> String.Empty Then
                    pattern = Replace(pattern, "OBJECT", valore_Stringa_3)
                Else
                    pattern = Replace(pattern, "OBJECT", String.Empty)
                End If
            Else
                pattern = Replace(pattern, "OBJECT", String.Empty)
            End If

            Dim valore_Stringa_4 As String
            If d.ContainsKey("SKYMODE") Then
                valore_Stringa_4 = CType(d("SKYMODE"), String)
                valore_Stringa_4 = valore_Stringa_4.Trim
                If valore_Stringa_4 <> String.Empty Then
                    pattern = Replace(pattern, "SKYMODE", valore_Stringa_4)
                Else
                    pattern = Replace(pattern, "SKYMODE", String.Empty)
                End If
            Else
                pattern = Replace(pattern, "SKYMODE", String.Empty)
            End If

            'CAMERA
            Dim valore_Double_1 As Double
            ' A value of exactly Double.MaxValue or Double.MinValue is written as "xxxx". Other
            ' values are rounded to 4 decimals and any comma is turned into "x". For example,
            ' 12.34567 becomes 12.3457, which prints as "12,3457" in a comma culture and ends up
            ' as "12x3457".
            If d.ContainsKey("EXPOSITURE") Then
                valore_Double_1 = CType(d("EXPOSITURE"), Double)
                If valore_Double_1 <> Double.MaxValue And valore_Double_1 <> Double.MinValue Then
                    pattern = Replace(pattern, "EXPOSITURE", Replace(Math.Round(valore_Double_1, 4).ToString, ",", "x"))
                Else
                    pattern = Replace(pattern, "EXPOSITURE", "xxxx")
                End If

            Else
                pattern = Replace(pattern, "EXPOSITURE", String.Empty)
            End If

            Dim valore_Int_1 As Integer
            If d.ContainsKey("TOFF") Then
                valore_Int_1 = CType(d("TOFF"), Integer)
                ' Written without padding, so 1 gives "1" and 12 gives "12".
                pattern = Replace(pattern, "TOFF", valore_Int_1.ToString)
            Else
                pattern = Replace(pattern, "TOFF", String.Empty)
            End If

            Dim valore_Stringa_5 As String
            If d.ContainsKey("FILTNAME") Then
                valore_Stringa_5 = CType(d("FILTNAME"), String)
                valore_Stringa_5 = valore_Stringa_5.Trim
                If valore_Stringa_5 <> String.Empty Then
                    pattern = Replace(pattern, "FILTNAME", valore_Stringa_5)
                Else
                    pattern = Replace(pattern, "FILTNAME", "FILTERNAME")
                End If
            Else
                pattern = Replace(pattern, "FILTNAME", String.Empty)
            End If

            Dim valore_Stringa_9 As String
            If d.ContainsKey("STACKING") Then
                ' CType to String also accepts numbers, so the demo's integer 1 becomes "1".
                valore_Stringa_9 = CType(d("STACKING"), String)
                valore_Stringa_9 = valore_Stringa_9.Trim
                If valore_Stringa_9 <> String.Empty Then
                    pattern = Replace(pattern, "STACKING", valore_Stringa_9)
                Else
                    pattern = Replace(pattern, "STACKING", "STACK")
                End If
            Else
                pattern = Replace(pattern, "STACKING", String.Empty)
            End If

            Dim valore_Int_2 As Integer
            If d.ContainsKey("NOFFSETS") Then
                valore_Int_2 = CType(d("NOFFSETS"), Integer)
                ' Padded to four digits: 23 becomes "0023". A value with more than four digits
                ' keeps all of them.
                pattern = Replace(pattern, "NOFFSETS", valore_Int_2.ToString.PadLeft(4, "0"c))
            Else
                pattern = Replace(pattern, "NOFFSETS", String.Empty)
            End If

            Dim valore_Int_7 As Integer
            If d.ContainsKey("ITERAZIO") Then
                valore_Int_7 = CType(d("ITERAZIO"), Integer)
                ' Padded to two digits, so iteration 2 becomes "02".
                pattern = Replace(pattern, "ITERAZIO", valore_Int_7.ToString.PadLeft(2, "0"c))
            Else
                pattern = Replace(pattern, "ITERAZIO", String.Empty)
            End If

            Dim valore_Int_4 As Integer
            If d.ContainsKey("PROGRESSIV") Then
                valore_Int_4 = CType(d("PROGRESSIV"), Integer)
                pattern = Replace(pattern, "PROGRESSIV", valore_Int_4.ToString.PadLeft(4, "0"c))
            Else
                pattern = Replace(pattern, "PROGRESSIV", String.Empty)
            End If

            Dim valore_Int_3 As Integer
            If d.ContainsKey("MASTERDF") Then
                valore_Int_3 = CType(d("MASTERDF"), Integer)
                pattern = Replace(pattern, "MASTERDF", valore_Int_3.ToString.PadLeft(4, "0"c))
            Else
                pattern = Replace(pattern, "MASTERDF", String.Empty)
            End If


            Dim valore_Data As Date
            ' A minimum or maximum Date stands for "not set" and is replaced with the current time
            ' before formatting. A key that holds something other than a Date makes CType throw,
            ' and that is reported as an error.
            If d.ContainsKey("DATEOBS") Then
                valore_Data = CType(d("DATEOBS"), Date)
                If IsNothing(valore_Data) Then valore_Data = Now
                If valore_Data = Date.MinValue Then valore_Data = Now
                If valore_Data = Date.MaxValue Then valore_Data = Now
                pattern = Replace(pattern, "DATEOBS", DateVarie.GetStringaDataRovesciataGiornoOrarioMillisecondi_PerFile(valore_Data))
            Else
                pattern = Replace(pattern, "DATEOBS", String.Empty)
            End If

            Dim valore_Int_5 As Integer
            If d.ContainsKey("NLIGHTS") Then
                valore_Int_5 = CType(d("NLIGHTS"), Integer)
                ' Integer.MaxValue and Integer.MinValue stand for "not available". They erase the
                ' token instead of printing the extreme value; other values print without padding.
                If valore_Int_5 <> Integer.MaxValue And valore_Int_5 <> Integer.MinValue Then
                    pattern = Replace(pattern, "NLIGHTS", valore_Int_5.ToString)
                Else
                    pattern = Replace(pattern, "NLIGHTS", String.Empty)
                End If
            Else
                pattern = Replace(pattern, "NLIGHTS", String.Empty)
            End If

            Dim valore_Int_6 As Integer
            If d.ContainsKey("NDARKS") Then
                valore_Int_6 = CType(d("NDARKS"), Integer)
                If valore_Int_6 <> Integer.MaxValue And valore_Int_6 <> Integer.MinValue Then
                    pattern = Replace(pattern, "NDARKS", valore_Int_6.ToString)
                Else
                    pattern = Replace(pattern, "NDARKS", String.Empty)
                End If
            Else
                pattern = Replace(pattern, "NDARKS", String.Empty)
            End If

            Dim valore_Double_2 As Double
            If d.ContainsKey("SETPOINT") Then
                valore_Double_2 = CType(d("SETPOINT"), Double)
                If valore_Double_2 <> Double.MaxValue And valore_Double_2 <> Double.MinValue Then
                    ' Rounded to 2 decimals with the same comma-to-"x" swap as the exposure, so
                    ' 123.456 becomes 123.46, shown as "123x46" in a comma culture.
                    pattern = Replace(pattern, "SETPOINT", Replace(Math.Round(valore_Double_2, 2).ToString, ",", "x"))
                Else
                    pattern = Replace(pattern, "SETPOINT", String.Empty)
                End If
            Else
                pattern = Replace(pattern, "SETPOINT", String.Empty)
            End If

            Dim valore_Stringa_6 As String
            If d.ContainsKey("TYPESTAC") Then
                valore_Stringa_6 = CType(d("TYPESTAC"), String)
                valore_Stringa_6 = valore_Stringa_6.Trim
                If valore_Stringa_6 <> String.Empty Then
                    pattern = Replace(pattern, "TYPESTAC", valore_Stringa_6)
                Else
                    pattern = Replace(pattern, "TYPESTAC", String.Empty)
                End If
            Else
                pattern = Replace(pattern, "TYPESTAC", String.Empty)
            End If

            Dim valore_Int_8 As Integer
            If d.ContainsKey("ALTITUDE") Then
                valore_Int_8 = CType(d("ALTITUDE"), Integer)
                If valore_Int_8 <> Integer.MaxValue And valore_Int_8 <> Integer.MinValue Then
                    pattern = Replace(pattern, "ALTITUDE", valore_Int_8.ToString)
                Else
                    pattern = Replace(pattern, "ALTITUDE", String.Empty)
                End If
            Else
                pattern = Replace(pattern, "ALTITUDE", String.Empty)
            End If

            Dim valore_Double_3 As Double
            If d.ContainsKey("DEC_RAD") Then
                valore_Double_3 = CType(d("DEC_RAD"), Double)
                If valore_Double_3 <> Double.MaxValue And valore_Double_3 <> Double.MinValue Then
                    ' Rounded to 1 decimal: 92.73 becomes 92.7. This token is replaced before
                    ' "DEC", because a later "DEC" replacement would otherwise consume the start
                    ' of "DEC_RAD".
                    pattern = Replace(pattern, "DEC_RAD", Replace(Math.Round(valore_Double_3, 1).ToString, ",", "x"))
                Else
                    pattern = Replace(pattern, "DEC_RAD", String.Empty)
                End If
            Else
                pattern = Replace(pattern, "DEC_RAD", String.Empty)
            End If

            Dim valore_Data_2 As Date
            ' Any time up to and including hour 8 is dated to the previous day, so a run that
            ' continues past midnight stays in one dated folder. For example, 03:00 uses the
            ' previous calendar day, while 09:00 uses the same day.
            If d.ContainsKey("custom_path1") Then
                valore_Data_2 = CType(d("custom_path1"), Date)
                If IsNothing(valore_Data_2) Then valore_Data_2 = Now
                If valore_Data_2 = Date.MinValue Then valore_Data_2 = Now
                If valore_Data_2 = Date.MaxValue Then valore_Data_2 = Now
                Dim str1 As String
                str1 = String.Empty
                If valore_Data_2.Hour <= 8 Then
                    str1 = DateVarie.GetStringaDataRovesciataGiorno_MYSQL(valore_Data_2.Subtract(New TimeSpan(1, 0, 0, 0)))
                Else
                    str1 = DateVarie.GetStringaDataRovesciataGiorno_MYSQL(valore_Data_2)
                End If
                pattern = Replace(pattern, "custom_path1", str1)
            Else
                pattern = Replace(pattern, "custom_path1", String.Empty)
            End If

            Dim valore_Data_3 As Date
            If d.ContainsKey("custom_path2") Then
                valore_Data_3 = CType(d("custom_path2"), Date)
                If IsNothing(valore_Data_3) Then valore_Data_3 = Now
                If valore_Data_3 = Date.MinValue Then valore_Data_3 = Now
                If valore_Data_3 = Date.MaxValue Then valore_Data_3 = Now
                ' Same date format as custom_path1, but without the early-morning shift to the
                ' previous day.
                pattern = Replace(pattern, "custom_path2", DateVarie.GetStringaDataRovesciataGiorno_MYSQL(valore_Data_3))
            Else
                pattern = Replace(pattern, "custom_path2", String.Empty)
            End If

            Dim valore_Data_4 As Date
            If d.ContainsKey("custom_path3") Then
                valore_Data_4 = CType(d("custom_path3"), Date)
                If IsNothing(valore_Data_4) Then valore_Data_4 = Now
                If valore_Data_4 = Date.MinValue Then valore_Data_4 = Now
                If valore_Data_4 = Date.MaxValue Then valore_Data_4 = Now
                pattern = Replace(pattern, "custom_path3", DateVarie.GetStringaDataRovesciataGiornoOrarioPatternFile(valore_Data_4))
            Else
                pattern = Replace(pattern, "custom_path3", String.Empty)
            End If

            Dim valore_Stringa_7 As String
            If d.ContainsKey("RA") Then
                valore_Stringa_7 = CType(d("RA"), String)
                valore_Stringa_7 = valore_Stringa_7.Trim
                If valore_Stringa_7 <> String.Empty Then
                    ' "RA" occurs inside the word "(IMAGEARRAY)", so it is replaced only in the
                    ' text outside that marker to keep the marker intact.
                    pattern = ReplaceFuoriImageArray(pattern, "RA", valore_Stringa_7)
                Else
                    pattern = ReplaceFuoriImageArray(pattern, "RA", String.Empty)
                End If
            Else
                pattern = ReplaceFuoriImageArray(pattern, "RA", String.Empty)
            End If

            Dim valore_Stringa_8 As String
            If d.ContainsKey("DEC") Then
                valore_Stringa_8 = CType(d("DEC"), String)
                valore_Stringa_8 = valore_Stringa_8.Trim
                If valore_Stringa_8 <> String.Empty Then
                    ' Safe to run as a plain replace only because DEC_RAD has already been
                    ' resolved above.
                    pattern = Replace(pattern, "DEC", valore_Stringa_8)
                Else
                    pattern = Replace(pattern, "DEC", String.Empty)
                End If
            Else
                pattern = Replace(pattern, "DEC", String.Empty)
            End If

            Dim valore_Data_5 As Date
            If d.ContainsKey("custom_path4") Then
                valore_Data_5 = CType(d("custom_path4"), Date)
                If IsNothing(valore_Data_5) Then valore_Data_5 = Now
                If valore_Data_5 = Date.MinValue Then valore_Data_5 = Now
                If valore_Data_5 = Date.MaxValue Then valore_Data_5 = Now
                pattern = Replace(pattern, "custom_path4", DateVarie.GetStringaOrarioPatternFile(valore_Data_5))
            Else
                pattern = Replace(pattern, "custom_path4", String.Empty)
            End If


            ' Cleaning runs on the fully substituted text. A pattern whose tokens all resolve to
            ' empty, or to invalid characters only, is rejected here.
            If Not FiltraNomePerFile(pattern, Nome) Then Throw New Exception("Il pattern fornisce un nome non valido.")

            outError = String.Empty
        Catch ex As Exception
            ' On any failure the output name is cleared, so callers never receive a partly built
            ' name together with an error.
            Nome = String.Empty
            outError = "ERR: " & ex.Message
        End Try
        Return outError

    End Function

    ''' <summary>
    ''' Splits on the marker, replaces within each piece and rejoins with the same marker. The
    ''' marker text is preserved exactly while every occurrence outside it is replaced. Text without
    ''' the marker is treated as one piece.
    ''' </summary>
    Private Shared Function ReplaceFuoriImageArray(testo As String, segnaposto As String, valore As String) As String
        Dim parti() As String = testo.Split(New String() {"(IMAGEARRAY)"}, StringSplitOptions.None)
        For k As Integer = 0 To parti.Length - 1
            parti(k) = parti(k).Replace(segnaposto, valore)
        Next
        Return String.Join("(IMAGEARRAY)", parti)
    End Function

    ''' <summary>
    ''' Result of GetContainer. CartelleRaw holds the unresolved folder segments, Cartelle the
    ''' resolved folder names in the same order, and NomeFile the resolved file name.
    ''' </summary>
    Public Class Container

        Public Cartelle As New List(Of String)
        Public CartelleRaw As New List(Of String)
        Public NomeFile As String = String.Empty
        ''' <summary>
        ''' Appends the resolved folders to basedir with backslashes. For example, "D:\Img" with
        ''' folders "ISS" and "M13" gives "D:\Img\ISS\M13". With no folders, basedir is returned
        ''' unchanged.
        ''' </summary>
        Public Function GetJoinDir(ByVal basedir As String) As String
            Dim outFolder As String = basedir
            Dim path As String
            path = String.Join("\", Cartelle)
            If path <> String.Empty Then outFolder = outFolder & "\" & path
            Return outFolder
        End Function
    End Class

    ''' <summary>
    ''' Returns empty on success with dati filled, or "ERR: ..." with dati set to Nothing. dati is
    ''' always replaced, so a Container passed in by the caller is not reused.
    ''' </summary>
    Public Shared Function GetContainer(ByVal pattern As String, ByRef d As Dictionary(Of String, Object), ByRef dati As Container, ByVal IsArray As Boolean) As String
        Dim outError As String
        Try
            'inizializzo per sicurezza
            Dim d1 As String = String.Empty
            Dim risp As String = String.Empty

            'DEVO ISTANZIARE un nuovo Container nel richiamante
            dati = New Container

            'Inizializzo i Placer
            If pattern.Trim.Length = 0 Then Throw New Exception("Pattern vuoto.")
            If IsNothing(d) Then Throw New Exception("Parametri nulli.")
            If d.Count = 0 Then Throw New Exception("Nessun parametro in lista.")



            'ImageArray parameter filter (v. 1.5.8)
            If Not IsArray Then
                'find first slash character
                'replace all this data to nearest slash
                pattern = Replace(pattern, "(IMAGEARRAY)" & "\", String.Empty)
            End If
            '\end

            pattern = Replace(pattern, "\\", "\")
            Dim arrayPath() As String
            Dim imax As Integer = 0
            Dim i As Integer = 0
            ' The last piece is the file name and every earlier piece is a folder. For example,
            ' "PROJ\PROJ_SESSN" gives one raw folder "PROJ" and the file pattern "PROJ_SESSN". A
            ' pattern without backslashes gives only a file name.
            arrayPath = Split(pattern, "\")
            imax = arrayPath.Length
            For i = 1 To imax
                If i = arrayPath.Length Then
                    dati.NomeFile = arrayPath(i - 1).Trim
                Else
                    dati.CartelleRaw.Add(Trim(arrayPath(i - 1)))
                End If
            Next

            ' Each folder is resolved on its own, because FiltraNomePerFile would strip
            ' backslashes from a full path. An empty segment, such as one from a leading
            ' backslash, fails as an empty pattern and aborts the whole call.
            For Each c As String In dati.CartelleRaw
                d1 = String.Empty
                ' IsArray is passed on, so a remaining "(IMAGEARRAY)" segment is resolved like any
                ' other folder text.
                risp = GetNomeFileFITSicuro(c, d, d1, IsArray)
                If risp <> String.Empty Then Throw New Exception("Parametri errati: " & risp)
                dati.Cartelle.Add(d1)
            Next

            d1 = String.Empty
            ' The file name goes through the same token substitution and cleaning as the folders.
            ' An error here is prefixed differently from a folder error.
            risp = GetNomeFileFITSicuro(dati.NomeFile, d, d1, IsArray)
            If risp <> String.Empty Then Throw New Exception("Nome file errato: " & risp)
            dati.NomeFile = d1

            outError = String.Empty
        Catch ex As Exception
            dati = Nothing
            outError = "ERR: " & ex.Message
        End Try
        Return outError
    End Function

    ''' <summary>
    ''' Joins folders and file with forward slashes for display, for example "ISS/M13/file". A
    ''' Nothing container gives a fixed message and any exception gives a fixed placeholder path, so
    ''' the caller always gets a string.
    ''' </summary>
    Public Shared Function GetPreviewFromContainer(ByRef c As Container) As String
        Dim out As String
        Try

            If IsNothing(c) Then Return "Nessuna cartella riconosciuta."

            Dim sb As New System.Text.StringBuilder
            For Each s As String In c.Cartelle
                sb.Append(s & "/")
            Next
            sb.Append(c.NomeFile)

            out = sb.ToString
        Catch ex As Exception
            out = "/error.fit"
        End Try
        Return out
    End Function

End Class
