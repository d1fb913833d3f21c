''' <summary>
''' Builds and holds an in-memory DataSet with one table, also named RoboClip, limited to six
''' columns: the target name, the J2000 coordinates as numbers, PA, and the same coordinates as text
''' in RA and DEC. The constructor defines the columns, AddNewRow appends a row by column position,
''' DS exposes or replaces the DataSet, and Count reads the row total of its first table.
''' </summary>
Public Class RoboClipTilesHelper
    Private _DS As DataSet = Nothing
    ''' <summary>
    ''' Only stored and returned through DM; it is not tied to the table name.
    ''' </summary>
    Private _DM As String = "RoboClip" 'DATAMEMBER sarà il nome della tabella che contiene i dati definita qui sotto

    Sub New()
        'inizializzazione dei dati

        Dim mdt As DataTable
        Dim mco As DataColumn
        mdt = New DataTable("RoboClip")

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

        ' PA is a Double column even though AddNewRow takes it as a String, so the row converts
        ' the text when it is assigned.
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

        _DS = New DataSet
        _DS.Tables.Add(mdt)

    End Sub

    ''' <summary>
    ''' Writes to columns 0 to 5 by index, so the text coordinates passed as the fourth and fifth
    ''' parameters land in RA and DEC at indices 4 and 5; changing the column order in the
    ''' constructor moves them.
    ''' </summary>
    Sub AddNewRow(ByVal _Target As String _
                  , ByVal _RAJ2000 As Double _
                  , ByVal _DECJ2000 As Double _
                  , ByVal _RAJ2000Text As String _
                  , ByVal _DECJ2000Text As String _
                  , ByVal _PA As String _
                  )
        Dim bb As DataRow

        bb = _DS.Tables("RoboClip").NewRow

        bb.Item(0) = _Target
        bb.Item(1) = _RAJ2000
        bb.Item(2) = _DECJ2000
        bb.Item(3) = _PA
        bb.Item(4) = _RAJ2000Text
        bb.Item(5) = _DECJ2000Text

        DS.Tables("RoboClip").Rows.Add(bb)

    End Sub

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
    ''' Reads Tables(0) by position, which is the RoboClip table unless DS has been replaced.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return _DS.Tables(0).Rows.Count
        End Get
    End Property

End Class
