''' <summary>
''' Builds and holds an in-memory DataSet with a single table named RoboClip, whose nineteen columns
''' describe one target: its name, the J2000 coordinates as numbers and as text, PA, group, note,
''' UID, the mosaic layout fields, PixelSize and Focallen. The constructor defines the columns in a
''' fixed order. AddNewRow appends one row by writing each value to a column position. DS exposes
''' the DataSet so callers can read or replace it, and Count reports the rows of its first table.
''' Any DataSet assigned through DS must contain a table named RoboClip with the same layout, or
''' AddNewRow fails.
''' </summary>
Public Class RoboClipHelper
    ''' <summary>
    ''' Backs the DS property, so a DataSet assigned from outside is the one AddNewRow and Count
    ''' then work on.
    ''' </summary>
    Private _DS As DataSet = Nothing
    ''' <summary>
    ''' Only stored and returned through DM; nothing in this class reads it, and changing it does
    ''' not rename the table.
    ''' </summary>
    Private _DM As String = "RoboClip" 'DATAMEMBER sarà il nome della tabella che contiene i dati definita qui sotto

    Sub New()
        'inizializzazione dei dati

        Dim mdt As DataTable
        Dim mco As DataColumn
        ' AddNewRow finds the table by this name, so the name here and the lookups there must stay
        ' the same.
        mdt = New DataTable("RoboClip")

        ' AddNewRow fills columns by index, so inserting, removing or moving a column here shifts
        ' every later value into the wrong column.
        mco = New DataColumn()
        mco.DataType = GetType(String)
        mco.ColumnName = "Target"
        mco.AutoIncrement = False
        mco.Caption = "Target"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        mco = New DataColumn()
        mco.DataType = GetType(Double)
        mco.ColumnName = "RAJ2000"
        mco.AutoIncrement = False
        mco.Caption = "RAJ2000"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        mco = New DataColumn()
        mco.DataType = GetType(Double)
        mco.ColumnName = "DECJ2000"
        mco.AutoIncrement = False
        mco.Caption = "DECJ2000"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        ' PA is a Double column while AddNewRow receives it as a String, so the row converts the
        ' text when it is assigned, and text that is not a number makes that assignment throw.
        mco = New DataColumn()
        mco.DataType = GetType(Double)
        mco.ColumnName = "PA"
        mco.AutoIncrement = False
        mco.Caption = "PA"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        mco = New DataColumn()
        mco.DataType = GetType(String)
        mco.ColumnName = "Gruppo"
        mco.AutoIncrement = False
        mco.Caption = "Gruppo"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        mco = New DataColumn()
        mco.DataType = GetType(String)
        mco.ColumnName = "Note"
        mco.AutoIncrement = False
        mco.Caption = "Note"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        mco = New DataColumn()
        mco.DataType = GetType(String)
        mco.ColumnName = "UID"
        mco.AutoIncrement = False
        mco.Caption = "UID"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        ' RA and DEC hold the coordinates as text, alongside the numeric RAJ2000 and DECJ2000
        ' columns.
        mco = New DataColumn()
        mco.DataType = GetType(String)
        mco.ColumnName = "RA"
        mco.AutoIncrement = False
        mco.Caption = "RA"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        mco = New DataColumn()
        mco.DataType = GetType(String)
        mco.ColumnName = "DEC"
        mco.AutoIncrement = False
        mco.Caption = "DEC"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        mco = New DataColumn()
        mco.DataType = GetType(Boolean)
        mco.ColumnName = "IsMosaic"
        mco.AutoIncrement = False
        mco.Caption = "IsMosaic"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        mco = New DataColumn()
        mco.DataType = GetType(Integer)
        mco.ColumnName = "FCOL"
        mco.AutoIncrement = False
        mco.Caption = "FCOL"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        mco = New DataColumn()
        mco.DataType = GetType(Integer)
        mco.ColumnName = "FROW"
        mco.AutoIncrement = False
        mco.Caption = "FROW"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        mco = New DataColumn()
        mco.DataType = GetType(String)
        mco.ColumnName = "TILES"
        mco.AutoIncrement = False
        mco.Caption = "TILES"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        mco = New DataColumn()
        mco.DataType = GetType(Boolean)
        mco.ColumnName = "angleAdj"
        mco.AutoIncrement = False
        mco.Caption = "angleAdj"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        mco = New DataColumn()
        mco.DataType = GetType(Integer)
        mco.ColumnName = "overlap"
        mco.AutoIncrement = False
        mco.Caption = "overlap"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        mco = New DataColumn()
        mco.DataType = GetType(Integer)
        mco.ColumnName = "DX"
        mco.AutoIncrement = False
        mco.Caption = "DX"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        mco = New DataColumn()
        mco.DataType = GetType(Integer)
        mco.ColumnName = "DY"
        mco.AutoIncrement = False
        mco.Caption = "DY"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        mco = New DataColumn()
        mco.DataType = GetType(Double)
        mco.ColumnName = "PixelSize"
        mco.AutoIncrement = False
        mco.Caption = "PixelSize"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)

        mco = New DataColumn()
        mco.DataType = GetType(Integer)
        mco.ColumnName = "Focallen"
        mco.AutoIncrement = False
        mco.Caption = "Focallen"
        mco.ReadOnly = False
        mco.Unique = False
        'aggiungo la colonna
        mdt.Columns.Add(mco)


        ' The table is reachable through DS only once it has been added to this new DataSet.
        _DS = New DataSet
        _DS.Tables.Add(mdt)

    End Sub

    ''' <summary>
    ''' Appends one row to the RoboClip table; the parameter order differs from the column order, so
    ''' the index mapping below, not the parameter list, decides where each value lands.
    ''' </summary>
    Sub AddNewRow(ByVal _Target As String _
                  , ByVal _RAJ2000 As Double _
                  , ByVal _DECJ2000 As Double _
                  , ByVal _RAJ2000Text As String _
                  , ByVal _DECJ2000Text As String _
                  , ByVal _PA As String _
                  , ByVal _Gruppo As String _
                  , ByVal _Note As String _
                  , ByVal _Guid As String _
                  , ByVal _IsMosaic As Boolean _
                  , ByVal _FCOL As Integer _
                  , ByVal _FROW As Integer _
                  , ByVal _TILES As String _
                  , ByVal _angleAdj As Boolean _
                  , ByVal _overlap As Integer _
                  , ByVal _DX As Integer _
                  , ByVal _DY As Integer _
                  , ByVal _PixelSize As Double _
                  , ByVal _Focallen As Integer _
                  )
        Dim bb As DataRow

        ' NewRow only builds a row with this table's schema and does not add it; if DS was
        ' replaced with a DataSet lacking a RoboClip table, this lookup returns Nothing and the
        ' call throws.
        bb = _DS.Tables("RoboClip").NewRow

        bb.Item(0) = _Target
        bb.Item(1) = _RAJ2000
        bb.Item(2) = _DECJ2000
        ' Example: passing "12.5" stores 12.5 in the Double PA column.
        bb.Item(3) = _PA
        bb.Item(4) = _Gruppo
        bb.Item(5) = _Note
        ' The _Guid argument fills the UID column.
        bb.Item(6) = _Guid
        ' Indices 7 and 8 are RA and DEC, so the text coordinates go after UID even though they
        ' are the fourth and fifth parameters.
        bb.Item(7) = _RAJ2000Text
        bb.Item(8) = _DECJ2000Text
        bb.Item(9) = _IsMosaic
        bb.Item(10) = _FCOL
        bb.Item(11) = _FROW
        bb.Item(12) = _TILES
        bb.Item(13) = _angleAdj
        bb.Item(14) = _overlap
        bb.Item(15) = _DX
        bb.Item(16) = _DY
        bb.Item(17) = _PixelSize
        bb.Item(18) = _Focallen

        ' The DS property returns the same _DS field used above, so the row is added to the table
        ' that created it.
        DS.Tables("RoboClip").Rows.Add(bb)

    End Sub

    ''' <summary>
    ''' Setting DS replaces the whole DataSet, and this class no longer reaches the old table or its
    ''' rows.
    ''' </summary>
    Public Property DS() As DataSet
        Get
            Return _DS
        End Get
        Set(ByVal value As DataSet)
            _DS = value
        End Set
    End Property


    Public Property DM() As String
        Get
            Return _DM
        End Get
        Set(ByVal value As String)
            _DM = value
        End Set
    End Property

    ''' <summary>
    ''' Counts rows in the first table by position rather than by the RoboClip name; for a fresh
    ''' instance this gives 0 before any AddNewRow and 1 after one call.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return _DS.Tables(0).Rows.Count
        End Get
    End Property

End Class
