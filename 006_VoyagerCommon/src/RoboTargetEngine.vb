
' Reads and writes a SQLite database that holds sets, base sequences, targets and the shots
' belonging to each target. Every public database method opens its own connection through
' ConnectionOpen, builds one or more SQL statements as text, runs them, and closes the connection
' in its Finally block. Failures are not thrown to the caller: the message goes into LastError and
' the method returns Nothing, False or -1. SetDB must be called first, because ConnectionOpen
' refuses to run with no path. Shot order lives in the the_order column: AddShot appends at the
' end, MoveShot reads a target's shots, reorders them with one of the four OrdinaShot helpers and
' writes back numbers 1 to n. The Remove methods finish by calling ClearData, which empties
' several auxiliary tables and deletes shots whose target no longer exists.
Imports VoyagerCommon.Utility.DateVarie
Imports System.Data.SQLite

Public Class RoboTargetEngine
  Public Const VersioneAdvancedDB As Integer = 1
  Public Const ROBOTARGET_DB As String = "VoyRT.db"

  ''' <summary>
  ''' Guards only _nomeDB and _LastError. Database work runs outside this lock, on a connection each
  ''' call opens for itself.
  ''' </summary>
  Private _lock As New Object
  ''' <summary>
  ''' Written only by the constructor and by failure paths, never reset on success. Read it only
  ''' right after a method reports failure. Concurrent failures overwrite each other's message.
  ''' </summary>
  Private _LastError As String
  ''' <summary>
  ''' Database file path set by SetDB and read by ConnectionOpen on every call.
  ''' </summary>
  Private _nomeDB As String


  Public Sub New()
    LastError = String.Empty
  End Sub

#Region "Connessione DB"
  ''' <summary>
  ''' Returns False and records the message instead of throwing. Callers turn that False back into
  ''' an exception carrying LastError, so their own Catch and Finally handle it. ByRef hands the new
  ''' connection back to the caller, who must pass it to ConnectionClose.
  ''' </summary>
  Private Function ConnectionOpen(ByRef conn As SQLite.SQLiteConnection) As Boolean
    Try
      ' An unassigned String is Nothing, and Nothing compares equal to String.Empty in VB, so a
      ' class whose SetDB was never called fails here.
      If _nomeDB = String.Empty Then
        Throw New Exception("Static never initialized. Please call SetDB ...")
      End If
      conn = New SQLite.SQLiteConnection("Data Source=" + _nomeDB & ";Version=3;New=False;Compress=True;")
      conn.Open()
      Return True
    Catch ex As Exception
      LastError = ex.Message
    End Try

    Return False
  End Function

  ''' <summary>
  ''' Accepts Nothing, so a Finally block can call it even when ConnectionOpen failed before
  ''' assigning conn. Setting conn to Nothing through ByRef clears the caller's variable as well.
  ''' </summary>
  Private Function ConnectionClose(ByRef conn As SQLite.SQLiteConnection) As Boolean
    Try
      If Not IsNothing(conn) Then
        conn.Close()
        conn.Dispose()
        conn = Nothing
      End If
      Return True
    Catch ex As Exception
      LastError = ex.Message
    End Try

    Return False
  End Function
#End Region

#Region "Funzioni di ordinamento"
  ''' <summary>
  ''' Moves the shot whose UID is uidda to the front, keeps the others in their existing relative
  ''' order, then renumbers Order from 1. For example, A,B,C with uidda = C becomes C,A,B with
  ''' orders 1,2,3. On an empty list listtoreturn is left as the caller passed it. With one item, a
  ''' blank UID or a UID not found, listtoreturn is pointed at listda itself and Order is not
  ''' renumbered. Order is written onto the same ShotVO objects that listda holds.
  ''' </summary>
  Private Sub OrdinaShot_In0(ByRef uidda As String, ByRef listda As List(Of ShotVO), ByRef listtoreturn As List(Of ShotVO))
    Dim xcoun As Integer
    Dim found As Boolean = False

    If listda.Count = 0 Then Return
    If listda.Count = 1 Then
      listtoreturn = listda
      Return
    End If

    If uidda.Trim = String.Empty Then
      listtoreturn = listda
      Return
    End If

    ' The clear happens before the search. On the not-found path the cleared list is simply
    ' replaced by listda, so nothing is lost.
    listtoreturn.Clear()
    For Each ss As ShotVO In listda
      If ss.UID = uidda Then
        found = True
        listtoreturn.Add(ss)
        Exit For
      End If
    Next
    If Not found Then
      listtoreturn = listda
      Return
    End If

    ' Second pass adds every other shot after the chosen one. Duplicate UIDs equal to uidda would
    ' all be skipped here, leaving only the first match.
    For Each ss As ShotVO In listda
      If ss.UID <> uidda Then listtoreturn.Add(ss)
    Next

    ' Renumbering ignores the stored values, so gaps such as 1,3,7 left by deleted shots become
    ' 1,2,3.
    xcoun = 1
    For Each ss In listtoreturn
      ss.Order = xcoun
      xcoun += 1
    Next

  End Sub

  ''' <summary>
  ''' Same early exits as OrdinaShot_In0, but the chosen shot is moved to the end. A,B,C with uidda
  ''' = A becomes B,C,A with orders 1,2,3.
  ''' </summary>
  Private Sub OrdinaShot_InFormToModel(ByRef uidda As String, ByRef listda As List(Of ShotVO), ByRef listtoreturn As List(Of ShotVO))
    Dim xcoun As Integer
    Dim found As Boolean = False
    Dim shotprec As ShotVO = Nothing


    If listda.Count = 0 Then Return
    If listda.Count = 1 Then
      listtoreturn = listda
      Return
    End If

    If uidda.Trim = String.Empty Then
      listtoreturn = listda
      Return
    End If

    listtoreturn.Clear()
    For Each ss As ShotVO In listda
      If ss.UID = uidda Then
        found = True
        shotprec = ss
        Exit For
      End If
    Next
    If Not found Then
      listtoreturn = listda
      Return
    End If

    For Each ss As ShotVO In listda
      If ss.UID <> uidda Then listtoreturn.Add(ss)
    Next


    ' Appended only after all the others, which is what places it last.
    listtoreturn.Add(shotprec)

    xcoun = 1
    For Each ss In listtoreturn
      ss.Order = xcoun
      xcoun += 1
    Next

  End Sub

  ''' <summary>
  ''' Moves the chosen shot one position earlier, swapping it with its predecessor. A,B,C with uidda
  ''' = C has index 2; removing it leaves A,B; inserting at index 1 gives A,C,B. A shot already
  ''' first stays first, because the index is clamped to 0.
  ''' </summary>
  Private Sub OrdinaShot_InModelToForm(ByRef uidda As String, ByRef listda As List(Of ShotVO), ByRef listtoreturn As List(Of ShotVO))
    Dim xcoun As Integer
    Dim found As Boolean = False
    Dim shotprec As ShotVO = Nothing
    Dim idx As Integer
    Dim idxsave As Integer


    If listda.Count = 0 Then Return
    If listda.Count = 1 Then
      listtoreturn = listda
      Return
    End If

    If uidda.Trim = String.Empty Then
      listtoreturn = listda
      Return
    End If

    listtoreturn.Clear()
    idx = 0
    ' idx counts positions in listda, so idxsave is the shot's 0-based index, which is valid in
    ' listtoreturn once the full copy below is made.
    For Each ss As ShotVO In listda
      If ss.UID = uidda Then
        found = True
        shotprec = ss
        idxsave = idx
        Exit For
      End If
      idx += 1
    Next
    If Not found Then
      listtoreturn = listda
      Return
    End If

    For Each ss As ShotVO In listda
      listtoreturn.Add(ss)
    Next

    ' Removal comes before insertion, so the target index is computed against the shortened list.
    listtoreturn.RemoveAt(idxsave)

    idxsave = idxsave - 1
    If idxsave < 0 Then idxsave = 0

    listtoreturn.Insert(idxsave, shotprec)

    xcoun = 1
    For Each ss In listtoreturn
      ss.Order = xcoun
      xcoun += 1
    Next

  End Sub

  ''' <summary>
  ''' Moves the chosen shot one position later. A,B,C with uidda = A has index 0; removing it leaves
  ''' B,C; inserting at index 1 gives B,A,C. With uidda = C, index 3 exceeds the last index 1 of
  ''' A,B, so it is appended and the order stays A,B,C.
  ''' </summary>
  Private Sub OrdinaShot_OutModelToForm(ByRef uidda As String, ByRef listda As List(Of ShotVO), ByRef listtoreturn As List(Of ShotVO))
    Dim xcoun As Integer
    Dim found As Boolean = False
    Dim shotprec As ShotVO = Nothing
    Dim idx As Integer
    Dim idxsave As Integer


    If listda.Count = 0 Then Return
    If listda.Count = 1 Then
      listtoreturn = listda
      Return
    End If

    If uidda.Trim = String.Empty Then
      listtoreturn = listda
      Return
    End If

    listtoreturn.Clear()
    idx = 0
    For Each ss As ShotVO In listda
      If ss.UID = uidda Then
        found = True
        shotprec = ss
        idxsave = idx
        Exit For
      End If
      idx += 1
    Next
    If Not found Then
      listtoreturn = listda
      Return
    End If

    For Each ss As ShotVO In listda
      listtoreturn.Add(ss)
    Next

    listtoreturn.RemoveAt(idxsave)

    idxsave = idxsave + 1
    ' After RemoveAt the list holds n-1 items. An index past the end is appended rather than
    ' inserted, which keeps the last shot last.
    If idxsave > listtoreturn.Count - 1 Then
      listtoreturn.Add(shotprec)
    Else
      listtoreturn.Insert(idxsave, shotprec)
    End If

    xcoun = 1
    For Each ss In listtoreturn
      ss.Order = xcoun
      xcoun += 1
    Next

  End Sub
#End Region

  ''' <summary>
  ''' Doubles single quotes so the text can sit inside a '...' SQL literal. For example, O'Brien
  ''' becomes O''Brien. A Nothing argument throws NullReferenceException, which the calling method
  ''' catches into LastError.
  ''' </summary>
  Public Function NormalizeSQL(ByVal text As String) As String
    Return text.Replace("'", "''")
  End Function

  ''' <summary>
  ''' Formats with the invariant culture so the decimal separator is always a dot. For example, 12.5
  ''' stays "12.5" instead of "12,5", which in a comma-separated VALUES or SET list would read as
  ''' two values.
  ''' </summary>
  Public Function NormalizeSQLDouble(ByVal n As Double) As String
    Return Convert.ToString(n, System.Globalization.CultureInfo.InvariantCulture)
  End Function

  ''' <summary>
  ''' Only stores the path. Nothing is opened or checked until the next database call.
  ''' </summary>
  Public Sub SetDB(ByVal pathNameDB As String)
    SyncLock _lock
      _nomeDB = pathNameDB
    End SyncLock
  End Sub

  ''' <summary>
  ''' Locked on both get and set, so a reader never sees a half-assigned reference. It is still one
  ''' shared slot for every method and thread.
  ''' </summary>
  Public Property LastError As String
    Get
      SyncLock _lock
        Return _LastError
      End SyncLock
    End Get
    Set(value As String)
      SyncLock _lock
        _LastError = value
      End SyncLock
    End Set
  End Property

  ''' <summary>
  ''' Returns the vers value of the first Version row. It returns -1 when the table is empty, and
  ''' also -1 on any error, so the two cases look the same to the caller.
  ''' </summary>
  Public Function GetVersionDataBase() As Integer
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim sqliteReader As SQLiteDataReader
    Dim sb As New System.Text.StringBuilder
    Dim command As SQLiteCommand
    Dim rit As Integer = -1

    Try

      ' Rethrowing sends the ConnectionOpen message through the common Catch, which stores it
      ' again, and through Finally, which closes the connection.
      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If


      sb.Append("SELECT vers FROM Version LIMIT 1")

      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      sqliteReader = command.ExecuteReader()
      If sqliteReader.HasRows Then
        Do While sqliteReader.Read()
          rit = CType(sqliteReader("vers"), Integer)
        Loop
      End If
      sqliteReader.Close()
      command.Dispose()

      Return rit
    Catch ex As Exception
      LastError = ex.Message
    Finally
      ConnectionClose(conn)
    End Try

    Return -1
  End Function

#Region "SetDB"
  ''' <summary>
  ''' A blank or whitespace ProfileName returns every set; otherwise only that profile's sets. Both
  ''' are sorted by name, case-insensitively. It returns an empty list when nothing matches and
  ''' Nothing on error, so callers must tell the two apart.
  ''' </summary>
  Public Function GetSetFromProfile(ByVal ProfileName As String) As List(Of SetVO)
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim sb As New System.Text.StringBuilder
    Dim Data As New List(Of SetVO)
    Dim tmp As SetVO
    Dim sqliteReader As SQLiteDataReader
    Dim command As SQLiteCommand

    Try


      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If

      If Trim(ProfileName) = String.Empty Then
        sb.Append("SELECT RefGuid, Name, ProfileName, IsDefault, Status, Note FROM DBSet ORDER BY Name COLLATE NOCASE ASC")
      Else
        sb.Append("SELECT RefGuid, Name, ProfileName, IsDefault, Status, Note FROM DBSet WHERE ProfileName='" & NormalizeSQL(ProfileName) & "' ORDER BY Name COLLATE NOCASE ASC")
      End If


      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      sqliteReader = command.ExecuteReader()

      If sqliteReader.HasRows Then
        Do While sqliteReader.Read()
          tmp = New SetVO
          tmp.UID = CType(sqliteReader("RefGuid"), String)
          tmp.Name = CType(sqliteReader("Name"), String)
          ' ProfileName and Note may be NULL and become empty strings. RefGuid, Name, IsDefault
          ' and Status are cast directly, so a NULL in any of them throws InvalidCastException and
          ' the whole call returns Nothing.
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("ProfileName")) Then
            tmp.ProfileName = String.Empty
          Else
            tmp.ProfileName = CType(sqliteReader("ProfileName"), String)
          End If
          tmp.IsDefault = CType(sqliteReader("IsDefault"), Boolean)
          ' Status is cast straight to SetVO.STATUS_ENUM, the same type the Add and Update methods
          ' append as a number.
          tmp.Status = CType(sqliteReader("Status"), SetVO.STATUS_ENUM)
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("Note")) Then
            tmp.Note = String.Empty
          Else
            tmp.Note = CType(sqliteReader("Note"), String)
          End If

          Data.Add(tmp)
        Loop
      End If
      sqliteReader.Close()
      command.Dispose()

      Return Data
    Catch ex As Exception
      LastError = ex.Message
      Return Nothing
    Finally
      ConnectionClose(conn)
    End Try

  End Function

  ''' <summary>
  ''' Same filtering, sorting, NULL rules and return conventions as GetSetFromProfile, over
  ''' DBBaseSequence. FileName is read as well and, like Name, must not be NULL.
  ''' </summary>
  Public Function GetBaseSequenceFromProfile(ByVal ProfileName As String) As List(Of BaseSequenceVO)
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim sb As New System.Text.StringBuilder
    Dim Data As New List(Of BaseSequenceVO)
    Dim tmp As BaseSequenceVO
    Dim sqliteReader As SQLiteDataReader
    Dim command As SQLiteCommand

    Try


      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If

      If Trim(ProfileName) = String.Empty Then
        sb.Append("SELECT RefGuid, Name, FileName, ProfileName, IsDefault, Status, Note FROM DBBaseSequence ORDER BY Name COLLATE NOCASE ASC")
      Else
        sb.Append("SELECT RefGuid, Name, FileName, ProfileName, IsDefault, Status, Note FROM DBBaseSequence WHERE ProfileName='" & NormalizeSQL(ProfileName) & "' ORDER BY Name COLLATE NOCASE ASC")
      End If


      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      sqliteReader = command.ExecuteReader()

      If sqliteReader.HasRows Then
        Do While sqliteReader.Read()
          tmp = New BaseSequenceVO
          tmp.UID = CType(sqliteReader("RefGuid"), String)
          tmp.Name = CType(sqliteReader("Name"), String)
          tmp.FileName = CType(sqliteReader("FileName"), String)
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("ProfileName")) Then
            tmp.ProfileName = String.Empty
          Else
            tmp.ProfileName = CType(sqliteReader("ProfileName"), String)
          End If
          tmp.IsDefault = CType(sqliteReader("IsDefault"), Boolean)
          tmp.Status = CType(sqliteReader("Status"), BaseSequenceVO.STATUS_ENUM)
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("Note")) Then
            tmp.Note = String.Empty
          Else
            tmp.Note = CType(sqliteReader("Note"), String)
          End If

          Data.Add(tmp)
        Loop
      End If
      sqliteReader.Close()
      command.Dispose()

      Return Data
    Catch ex As Exception
      LastError = ex.Message
      Return Nothing
    Finally
      ConnectionClose(conn)
    End Try

  End Function


  ''' <summary>
  ''' Lists targets, optionally limited to one set. A blank RefGuidSet returns all targets, sorted
  ''' case-insensitively by TargetName. Returns Nothing on error and an empty list when nothing
  ''' matches.
  ''' </summary>
  Public Function GetTargetFromSet(ByVal RefGuidSet As String) As List(Of TargetVO)
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim sb As New System.Text.StringBuilder
    Dim Data As New List(Of TargetVO)
    Dim tmp As TargetVO
    Dim sqliteReader As SQLiteDataReader
    Dim command As SQLiteCommand


    Try


      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If

      ' Status, Note and Name each appear twice in this column list, and the reads below look
      ' them up by name, so the base sequence's Name is read under its own alias. Reordering or
      ' renaming these columns can change which table a field is read from.
      sb.Append("SELECT DBTarget.RefGuid,DBTarget.RefGuidSet,DBTarget.RefGuidBaseSequence,DBTarget.TargetName,DBTarget.RAJ2000,DBTarget.DECJ2000,DBTarget.PA," _
                & "DBTarget.Status,DBTarget.StatusOp,DBTarget.Priority,DBTarget.Note,DBTarget.DateCreation,DBTarget.C_Mask,DBTarget.C_AltMin,")
      sb.Append("DBTarget.C_SqmMin,DBTarget.C_HAStart,DBTarget.C_HAEnd,DBTarget.C_DateStart,DBTarget.C_DateEnd,DBTarget.C_TimeStart,DBTarget.C_TimeEnd,")
      sb.Append("DBTarget.C_MoonDown,DBTarget.C_MoonPhaseMin,DBTarget.C_MoonPhaseMax,DBTarget.C_MoonDistanceDegree,DBTarget.C_HFDMeanLimit," _
                & "DBTarget.C_MaxTimeForDay,DBTarget.C_AirmassMin, DBTarget.C_AirmassMax,DBSet.Status,DBSet.Note,DBSet.Name,DBBaseSequence.Name AS BaseSequenceName,DBBaseSequence.ProfileName ")
      ' LEFT JOINs keep targets whose set or base sequence row is missing; for those, SetName,
      ' BaseSequenceName and ProfileName stay at the TargetVO defaults.
      sb.Append("FROM DBTarget LEFT JOIN DBSet ON DBTarget.RefGuidSet = DBSet.RefGuid ")
      sb.Append("LEFT JOIN DBBaseSequence ON DBTarget.RefGuidBaseSequence = DBBaseSequence.RefGuid ")

      ' The WHERE clause must follow the joins, which is why it is appended only after the FROM
      ' text ends with a space.
      If Trim(RefGuidSet) = String.Empty Then
        sb.Append("ORDER BY DBTarget.TargetName COLLATE NOCASE ASC")
      Else
        sb.Append("WHERE DBTarget.RefGuidSet='" & NormalizeSQL(RefGuidSet) & "' ORDER BY DBTarget.TargetName COLLATE NOCASE ASC")
      End If

      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      sqliteReader = command.ExecuteReader()




      If sqliteReader.HasRows Then
        Do While sqliteReader.Read()
          tmp = New TargetVO
          tmp.UID = CType(sqliteReader("RefGuid"), String)
          tmp.RefGuidSet = CType(sqliteReader("RefGuidSet"), String)
          tmp.RefGuidBaseSequence = CType(sqliteReader("RefGuidBaseSequence"), String)
          tmp.TargetName = CType(sqliteReader("TargetName"), String)
          tmp.RAJ2000 = CType(sqliteReader("RAJ2000"), Double)
          tmp.DECJ2000 = CType(sqliteReader("DECJ2000"), Double)
          tmp.PA = CType(sqliteReader("PA"), Double)
          ' A NULL creation date is reported as Date.MinValue.
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("DateCreation")) Then
            tmp.DateCreation = Date.MinValue
          Else
            ' The value goes through text and Convert.ToDateTime, which parses using the current
            ' culture, so it depends on the string form the database returns.
            tmp.DateCreation = Convert.ToDateTime((CType(sqliteReader("DateCreation"), Object)).ToString())
          End If
          tmp.Status = CType(sqliteReader("Status"), TargetVO.STATUS_ENUM)
          tmp.StatusOp = CType(sqliteReader("StatusOp"), TargetVO.STATUSOP_ENUM)
          tmp.Priority = CType(sqliteReader("Priority"), TargetVO.PRIORITY_ENUM)
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("Note")) Then
            tmp.Note = String.Empty
          Else
            tmp.Note = CType(sqliteReader("Note"), String)
          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("Name")) = False Then
            tmp.SetName = CType(sqliteReader("Name"), String)
          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("BaseSequenceName")) = False Then
            tmp.BaseSequenceName = CType(sqliteReader("BaseSequenceName"), String)
          End If
          ' This ProfileName comes from DBBaseSequence, since DBSet.ProfileName is not selected. A
          ' target with no matching base sequence therefore has no profile name here.
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("ProfileName")) = False Then
            tmp.ProfileName = CType(sqliteReader("ProfileName"), String)
          End If
          ' Every C_ condition below is optional: a NULL column skips the assignment and leaves
          ' the TargetVO default in place.
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_Mask")) = False Then
            tmp.C_Mask = CType(sqliteReader("C_Mask"), String)
          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_AltMin")) = False Then
            tmp.C_AltMin = CType(sqliteReader("C_AltMin"), Double)
          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_SqmMin")) = False Then
            tmp.C_SqmMin = CType(sqliteReader("C_SqmMin"), Double)
          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_HAStart")) = False Then
            tmp.C_HAStart = CType(sqliteReader("C_HAStart"), Double)
          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_HAEnd")) = False Then
            tmp.C_HAEnd = CType(sqliteReader("C_HAEnd"), Double)
          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_DateStart")) = False Then
            tmp.C_DateStart = CType(sqliteReader("C_DateStart"), Date)
          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_DateEnd")) = False Then
            tmp.C_DateEnd = CType(sqliteReader("C_DateEnd"), Date)
          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_TimeStart")) = False Then
            tmp.C_TimeStart = CType(sqliteReader("C_TimeStart"), Date)
            ' Only hour, minute and second are kept, placed on the fixed day built here.
            ' Time-of-day values from different rows then compare by clock time alone.
            tmp.C_TimeStart = New DateTime(1970, 1, 1, Hour(tmp.C_TimeStart), Minute(tmp.C_TimeStart), Second(tmp.C_TimeStart))

          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_TimeEnd")) = False Then
            tmp.C_TimeEnd = CType(sqliteReader("C_TimeEnd"), Date)
            tmp.C_TimeEnd = New DateTime(1970, 1, 1, Hour(tmp.C_TimeEnd), Minute(tmp.C_TimeEnd), Second(tmp.C_TimeEnd))

          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_MoonDown")) = False Then
            tmp.C_MoonDown = CType(sqliteReader("C_MoonDown"), Boolean)
          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_MoonPhaseMin")) = False Then
            tmp.C_MoonPhaseMin = CType(sqliteReader("C_MoonPhaseMin"), Integer)
          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_MoonPhaseMax")) = False Then
            tmp.C_MoonPhaseMax = CType(sqliteReader("C_MoonPhaseMax"), Integer)
          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_MoonDistanceDegree")) = False Then
            tmp.C_MoonDistanceDegree = CType(sqliteReader("C_MoonDistanceDegree"), Double)
          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_HFDMeanLimit")) = False Then
            tmp.C_HFDMeanLimit = CType(sqliteReader("C_HFDMeanLimit"), Double)
          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_MaxTimeForDay")) = False Then
            tmp.C_MaxTimeForDay = CType(sqliteReader("C_MaxTimeForDay"), Integer)
          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_AirmassMin")) = False Then
            tmp.C_AirmassMin = CType(sqliteReader("C_AirmassMin"), Double)
          End If
          If sqliteReader.IsDBNull(sqliteReader.GetOrdinal("C_AirmassMax")) = False Then
            tmp.C_AirmassMax = CType(sqliteReader("C_AirmassMax"), Double)
          End If


          Data.Add(tmp)
        Loop
      End If
      sqliteReader.Close()
      command.Dispose()

      Return Data
    Catch ex As Exception
      LastError = ex.Message
      Return Nothing
    Finally
      ConnectionClose(conn)
    End Try

  End Function

  ''' <summary>
  ''' Shots are returned sorted by the_order. No column is checked for NULL, so a NULL anywhere
  ''' makes the call fail and return Nothing.
  ''' </summary>
  Public Function GetShotFromTarget(ByVal RefGuidTarget As String) As List(Of ShotVO)
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim sb As New System.Text.StringBuilder
    Dim Data As New List(Of ShotVO)
    Dim tmp As ShotVO
    Dim sqliteReader As SQLiteDataReader
    Dim command As SQLiteCommand

    Try

      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If

      sb.Append("SELECT RefGuid, RefGuidTarget, Label, FilterIndex, Num, Bin, ReadoutMode, Type, Speed, Gain,Offset, Exposure, the_order, Done, Enabled  FROM DBShot WHERE RefGuidTarget='" & NormalizeSQL(RefGuidTarget) & "' ORDER BY the_order")


      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      sqliteReader = command.ExecuteReader()

      If sqliteReader.HasRows Then
        Do While sqliteReader.Read()
          tmp = New ShotVO
          tmp.UID = CType(sqliteReader("RefGuid"), String)
          tmp.RefGuidTarget = CType(sqliteReader("RefGuidTarget"), String)
          tmp.Label = CType(sqliteReader("Label"), String)
          tmp.FilterIndex = CType(sqliteReader("FilterIndex"), Integer)
          tmp.Num = CType(sqliteReader("Num"), Integer)
          tmp.Bin = CType(sqliteReader("Bin"), Integer)
          tmp.ReadoutMode = CType(sqliteReader("ReadoutMode"), Integer)
          tmp.Type = CType(sqliteReader("Type"), Integer)
          tmp.Speed = CType(sqliteReader("Speed"), Integer)
          tmp.Gain = CType(sqliteReader("Gain"), Integer)
          tmp.Offset = CType(sqliteReader("Offset"), Integer)
          tmp.Exposure = CType(sqliteReader("Exposure"), Double)
          ' Order is taken as stored and may contain gaps until MoveShot renumbers the target's
          ' shots.
          tmp.Order = CType(sqliteReader("the_order"), Integer)
          tmp.Done = CType(sqliteReader("Done"), Boolean)
          tmp.Enabled = CType(sqliteReader("Enabled"), Boolean)
          Data.Add(tmp)
        Loop
      End If
      sqliteReader.Close()
      command.Dispose()

      Return Data
    Catch ex As Exception
      LastError = ex.Message
      Return Nothing
    Finally
      ConnectionClose(conn)
    End Try
  End Function


#Region "DBBaseSequence"
  ''' <summary>
  ''' Writes only Status, IsDefault and Note; Name, FileName and ProfileName cannot be changed
  ''' through this method. The affected row count is ignored, so an unknown UID still returns True.
  ''' </summary>
  Public Function UpdateBaseSequence(ByRef dati As BaseSequenceVO) As Boolean
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim command As SQLiteCommand
    Dim sb As New System.Text.StringBuilder


    Try
      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If

      sb.Append("UPDATE DBBaseSequence SET ")
      sb.Append("Status=" & dati.Status)
      ' IsDefault is written as the unquoted word True or False. The readers cast the stored value
      ' back with CType to Boolean.
      sb.Append(",IsDefault=" & dati.IsDefault.ToString)
      sb.Append(",Note='" & NormalizeSQL(dati.Note) & "'")
      sb.Append(" WHERE  RefGuid='" & NormalizeSQL(dati.UID) & "'")


      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.ExecuteNonQuery()
      command.Dispose()


      Return True
    Catch ex As Exception
      LastError = ex.Message
      Return False
    Finally
      ConnectionClose(conn)
    End Try

  End Function

  ''' <summary>
  ''' The caller supplies UID; this method neither generates nor checks it before the insert.
  ''' </summary>
  Public Function AddBaseSequence(ByRef dati As BaseSequenceVO) As Boolean
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim command As SQLiteCommand
    Dim sb As New System.Text.StringBuilder


    Try
      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If


      sb.Clear()
      sb.Append("INSERT INTO DBBaseSequence ")
      sb.Append("(RefGuid,")
      sb.Append("Name,")
      sb.Append("FileName,")
      sb.Append("ProfileName,")
      sb.Append("Status,")
      sb.Append("IsDefault,")
      sb.Append("Note")
      sb.Append(") VALUES (")
      sb.Append("'" & NormalizeSQL(dati.UID) & "'")
      sb.Append(",'" & NormalizeSQL(dati.Name) & "'")
      sb.Append(",'" & NormalizeSQL(dati.FileName) & "'")
      sb.Append(",'" & NormalizeSQL(dati.ProfileName) & "'")
      sb.Append("," & dati.Status)
      sb.Append("," & dati.IsDefault.ToString)
      sb.Append(",'" & NormalizeSQL(dati.Note) & "'")
      sb.Append(")"c)




      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.ExecuteNonQuery()
      command.Dispose()


      Return True
    Catch ex As Exception
      LastError = ex.Message
      Return False
    Finally
      ConnectionClose(conn)
    End Try

  End Function


  ''' <summary>
  ''' Refuses to delete while any target still references the base sequence, and reports how many in
  ''' LastError. The count and the delete are separate statements on the same connection.
  ''' </summary>
  Public Function RemoveBaseSequence(ByVal RefGuid As String) As Boolean
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim command As SQLiteCommand
    Dim sb As New System.Text.StringBuilder


    Try
      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If

      sb.Clear()
      sb.Append("SELECT COUNT(*) FROM DBTarget WHERE RefGuidBaseSequence='" & NormalizeSQL(RefGuid) & "'")

      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      Dim nrecord As Integer = CInt(command.ExecuteScalar())
      command.Dispose()


      ' Throwing here, instead of returning, lets the common Catch store the message and Finally
      ' close the connection.
      If nrecord > 0 Then
        Throw New Exception("Not possible delete this record because there are " & nrecord & " Target linked to this BaseBaseSequence.")
      End If


      sb.Clear()
      sb.Append("DELETE FROM DBBaseSequence WHERE RefGuid='" & NormalizeSQL(RefGuid) & "'")

      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.ExecuteNonQuery()
      command.Dispose()


      Return True
    Catch ex As Exception
      LastError = ex.Message
      Return False
    Finally
      ConnectionClose(conn)
      ' ClearData runs after this connection closes, whether the delete succeeded, failed or was
      ' refused. If ClearData fails as well, its message replaces the one stored above.
      ClearData()
    End Try

  End Function
#End Region

#Region "DBSet"
  ''' <summary>
  ''' Writes Name, Status and Note; ProfileName and IsDefault are left untouched. An unknown UID
  ''' still returns True.
  ''' </summary>
  Public Function UpdateSet(ByRef dati As SetVO) As Boolean
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim command As SQLiteCommand
    Dim sb As New System.Text.StringBuilder


    Try
      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If

      sb.Append("UPDATE DBSet SET ")
      sb.Append("Name='" & NormalizeSQL(dati.Name) & "'")
      sb.Append(",Status=" & dati.Status)
      sb.Append(",Note='" & NormalizeSQL(dati.Note) & "'")
      sb.Append(" WHERE  RefGuid='" & NormalizeSQL(dati.UID) & "'")


      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.ExecuteNonQuery()
      command.Dispose()


      Return True
    Catch ex As Exception
      LastError = ex.Message
      Return False
    Finally
      ConnectionClose(conn)
    End Try

  End Function

  ''' <summary>
  ''' Same pattern as AddBaseSequence without FileName; UID is supplied by the caller.
  ''' </summary>
  Public Function AddSet(ByRef dati As SetVO) As Boolean
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim command As SQLiteCommand
    Dim sb As New System.Text.StringBuilder


    Try
      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If

      sb.Clear()
      sb.Append("INSERT INTO DBSet ")
      sb.Append("(RefGuid,")
      sb.Append("Name,")
      sb.Append("ProfileName,")
      sb.Append("Status,")
      sb.Append("IsDefault,")
      sb.Append("Note")
      sb.Append(") VALUES (")
      sb.Append("'" & NormalizeSQL(dati.UID) & "'")
      sb.Append(",'" & NormalizeSQL(dati.Name) & "'")
      sb.Append(",'" & NormalizeSQL(dati.ProfileName) & "'")
      sb.Append("," & dati.Status)
      sb.Append("," & dati.IsDefault.ToString)
      sb.Append(",'" & NormalizeSQL(dati.Note) & "'")
      sb.Append(")"c)




      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.ExecuteNonQuery()
      command.Dispose()


      Return True
    Catch ex As Exception
      LastError = ex.Message
      Return False
    Finally
      ConnectionClose(conn)
    End Try

  End Function


  ''' <summary>
  ''' Unlike RemoveBaseSequence, this does not check for linked targets. Those targets keep their
  ''' RefGuidSet and still appear in GetTargetFromSet through the LEFT JOIN, with no set name.
  ''' ClearData's orphan cleanup covers shots only, not targets.
  ''' </summary>
  Public Function RemoveSet(ByVal RefGuid As String) As Boolean
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim command As SQLiteCommand
    Dim sb As New System.Text.StringBuilder


    Try
      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If


      sb.Clear()
      sb.Append("DELETE FROM DBSet WHERE RefGuid='" & NormalizeSQL(RefGuid) & "'")

      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.ExecuteNonQuery()
      command.Dispose()


      Return True
    Catch ex As Exception
      LastError = ex.Message
      Return False
    Finally
      ConnectionClose(conn)
      ClearData()
    End Try

  End Function
#End Region

#Region "DBTarget"
  ''' <summary>
  ''' Rewrites every target column except RefGuid and DateCreation, so the creation time set by
  ''' AddTarget is kept. An unknown UID still returns True.
  ''' </summary>
  Public Function UpdateTarget(ByRef dati As TargetVO) As Boolean
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim command As SQLiteCommand
    Dim sb As New System.Text.StringBuilder


    Try
      If ConnectionOpen(conn) = False Then Throw New Exception(LastError)


      sb.Append("UPDATE DBTarget SET ")
      sb.Append("RefGuidSet='" & NormalizeSQL(dati.RefGuidSet) & "'")
      sb.Append(",RefGuidBaseSequence='" & NormalizeSQL(dati.RefGuidBaseSequence) & "'")
      sb.Append(",TargetName='" & NormalizeSQL(dati.TargetName) & "'")
      sb.Append(",RAJ2000=" & NormalizeSQLDouble(dati.RAJ2000))
      sb.Append(",DECJ2000=" & NormalizeSQLDouble(dati.DECJ2000))
      sb.Append(",PA=" & NormalizeSQLDouble(dati.PA))
      sb.Append(",Status=" & dati.Status)
      sb.Append(",StatusOp=" & dati.StatusOp)
      sb.Append(",Priority=" & dati.Priority)
      sb.Append(",Note='" & NormalizeSQL(dati.Note) & "'")
      sb.Append(",C_Mask='" & NormalizeSQL(dati.C_Mask) & "'")
      sb.Append(",C_AltMin=" & NormalizeSQLDouble(dati.C_AltMin))
      sb.Append(",C_SqmMin=" & NormalizeSQLDouble(dati.C_SqmMin))
      sb.Append(",C_HAStart=" & NormalizeSQLDouble(dati.C_HAStart))
      sb.Append(",C_HAEnd=" & NormalizeSQLDouble(dati.C_HAEnd))
      ' Dates and times are stored as text produced by GetStringaDataRovesciataGiornoOrarioSQLite
      ' from the imported DateVarie module. GetTargetFromSet reads C_TimeStart and C_TimeEnd back
      ' and keeps only their time of day.
      sb.Append(",C_DateStart='" & GetStringaDataRovesciataGiornoOrarioSQLite(dati.C_DateStart) & "'")
      sb.Append(",C_DateEnd='" & GetStringaDataRovesciataGiornoOrarioSQLite(dati.C_DateEnd) & "'")
      sb.Append(",C_TimeStart='" & GetStringaDataRovesciataGiornoOrarioSQLite(dati.C_TimeStart) & "'")
      sb.Append(",C_TimeEnd='" & GetStringaDataRovesciataGiornoOrarioSQLite(dati.C_TimeEnd) & "'")
      sb.Append(",C_MoonDown=" & dati.C_MoonDown.ToString)
      sb.Append(",C_MoonPhaseMin=" & dati.C_MoonPhaseMin)
      sb.Append(",C_MoonPhaseMax=" & dati.C_MoonPhaseMax)
      sb.Append(",C_MoonDistanceDegree=" & NormalizeSQLDouble(dati.C_MoonDistanceDegree))
      ' This one value is bound as a named parameter instead of inlined. The command must get
      ' @C_HFDMeanLimit added before it executes, or the statement is missing a value.
      sb.Append(",C_HFDMeanLimit=@C_HFDMeanLimit")
      ' C_MaxTimeForDay is an integer and produces plain digits here. AddTarget appends it
      ' directly and writes the same text.
      sb.Append(",C_MaxTimeForDay=" & NormalizeSQLDouble(dati.C_MaxTimeForDay))
      sb.Append(",C_AirmassMin=" & NormalizeSQLDouble(dati.C_AirmassMin))
      sb.Append(",C_AirmassMax=" & NormalizeSQLDouble(dati.C_AirmassMax))

      sb.Append(" WHERE  RefGuid='" & NormalizeSQL(dati.UID) & "'")


      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.Parameters.AddWithValue("@C_HFDMeanLimit", dati.C_HFDMeanLimit)
      command.ExecuteNonQuery()
      command.Dispose()


      Return True
    Catch ex As Exception
      LastError = ex.Message
      Return False
    Finally
      ConnectionClose(conn)
    End Try

  End Function

  ''' <summary>
  ''' DateCreation is always set to the current local time, and any value already in dati is
  ''' ignored. As in UpdateTarget, C_HFDMeanLimit goes through a parameter and everything else is
  ''' inlined text.
  ''' </summary>
  Public Function AddTarget(ByRef dati As TargetVO) As Boolean
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim command As SQLiteCommand
    Dim sb As New System.Text.StringBuilder


    Try
      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If


      sb.Clear()
      sb.Append("INSERT INTO DBTarget ")
      sb.Append("(RefGuid,")
      sb.Append("RefGuidSet,")
      sb.Append("RefGuidBaseSequence,")
      sb.Append("TargetName,")
      sb.Append("RAJ2000,")
      sb.Append("DECJ2000,")
      sb.Append("PA,")
      sb.Append("Status,")
      sb.Append("StatusOp,")
      sb.Append("Priority,")
      sb.Append("Note,")
      sb.Append("DateCreation,")
      sb.Append("C_Mask,")
      sb.Append("C_AltMin,")
      sb.Append("C_SqmMin,")
      sb.Append("C_HAStart,")
      sb.Append("C_HAEnd,")
      sb.Append("C_DateStart,")
      sb.Append("C_DateEnd,")
      sb.Append("C_TimeStart,")
      sb.Append("C_TimeEnd,")
      sb.Append("C_MoonDown,")
      sb.Append("C_MoonPhaseMin,")
      sb.Append("C_MoonPhaseMax,")
      sb.Append("C_MoonDistanceDegree,")
      sb.Append("C_HFDMeanLimit,")
      sb.Append("C_MaxTimeForDay,")
      sb.Append("C_AirmassMin,")
      sb.Append("C_AirmassMax")
      sb.Append(") VALUES (")
      sb.Append("'" & NormalizeSQL(dati.UID) & "'")
      sb.Append(",'" & NormalizeSQL(dati.RefGuidSet) & "'")
      sb.Append(",'" & NormalizeSQL(dati.RefGuidBaseSequence) & "'")
      sb.Append(",'" & NormalizeSQL(dati.TargetName) & "'")
      sb.Append("," & NormalizeSQLDouble(dati.RAJ2000))
      sb.Append("," & NormalizeSQLDouble(dati.DECJ2000))
      sb.Append("," & NormalizeSQLDouble(dati.PA))
      sb.Append("," & dati.Status)
      sb.Append("," & dati.StatusOp)
      sb.Append("," & dati.Priority)
      sb.Append(",'" & NormalizeSQL(dati.Note) & "'")
      sb.Append(",'" & GetStringaDataRovesciataGiornoOrarioSQLite(Now) & "'")
      sb.Append(",'" & NormalizeSQL(dati.C_Mask) & "'")
      sb.Append("," & NormalizeSQLDouble(dati.C_AltMin))
      sb.Append("," & NormalizeSQLDouble(dati.C_SqmMin))
      sb.Append("," & NormalizeSQLDouble(dati.C_HAStart))
      sb.Append("," & NormalizeSQLDouble(dati.C_HAEnd))
      sb.Append(",'" & GetStringaDataRovesciataGiornoOrarioSQLite(dati.C_DateStart) & "'")
      sb.Append(",'" & GetStringaDataRovesciataGiornoOrarioSQLite(dati.C_DateEnd) & "'")
      sb.Append(",'" & GetStringaDataRovesciataGiornoOrarioSQLite(dati.C_TimeStart) & "'")
      sb.Append(",'" & GetStringaDataRovesciataGiornoOrarioSQLite(dati.C_TimeEnd) & "'")
      sb.Append("," & dati.C_MoonDown.ToString)
      sb.Append("," & dati.C_MoonPhaseMin)
      sb.Append("," & dati.C_MoonPhaseMax)
      sb.Append("," & NormalizeSQLDouble(dati.C_MoonDistanceDegree))
      sb.Append(",@C_HFDMeanLimit")
      sb.Append("," & dati.C_MaxTimeForDay)
      sb.Append("," & NormalizeSQLDouble(dati.C_AirmassMin))
      sb.Append("," & NormalizeSQLDouble(dati.C_AirmassMax))

      sb.Append(")"c)


      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.Parameters.AddWithValue("@C_HFDMeanLimit", dati.C_HFDMeanLimit)
      command.ExecuteNonQuery()
      command.Dispose()


      Return True
    Catch ex As Exception
      LastError = ex.Message
      Return False
    Finally
      ConnectionClose(conn)
    End Try

  End Function

  ''' <summary>
  ''' Deletes only the target row. Its shots are removed afterwards by the orphan step of ClearData
  ''' in Finally.
  ''' </summary>
  Public Function RemoveTarget(ByVal RefGuid As String) As Boolean
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim command As SQLiteCommand
    Dim sb As New System.Text.StringBuilder


    Try
      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If


      sb.Clear()
      sb.Append("DELETE FROM DBTarget WHERE RefGuid='" & NormalizeSQL(RefGuid) & "'")

      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.ExecuteNonQuery()
      command.Dispose()


      Return True
    Catch ex As Exception
      LastError = ex.Message
      Return False
    Finally
      ConnectionClose(conn)
      ClearData()
    End Try

  End Function

#End Region

#Region "DBShot"


  ''' <summary>
  ''' Leaves the_order untouched; shot order changes go through MoveShot. Gain and Offset pass
  ''' through NormalizeSQLDouble, which for whole numbers yields plain digits.
  ''' </summary>
  Public Function UpdateShot(ByRef dati As ShotVO) As Boolean
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim command As SQLiteCommand
    Dim sb As New System.Text.StringBuilder


    Try
      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If

      sb.Append("UPDATE DBShot SET ")
      sb.Append("RefGuidTarget='" & NormalizeSQL(dati.RefGuidTarget) & "'")
      sb.Append(",Label='" & NormalizeSQL(dati.Label) & "'")
      sb.Append(",FilterIndex=" & dati.FilterIndex)
      sb.Append(",Num=" & dati.Num)
      sb.Append(",Bin=" & dati.Bin)
      sb.Append(",ReadoutMode=" & dati.ReadoutMode)
      sb.Append(",Type=" & dati.Type)
      sb.Append(",Speed=" & dati.Speed)
      sb.Append(",Gain=" & NormalizeSQLDouble(dati.Gain))
      sb.Append(",Offset=" & NormalizeSQLDouble(dati.Offset))
      sb.Append(",Exposure=" & NormalizeSQLDouble(dati.Exposure))
      sb.Append(",Done=" & dati.Done.ToString)
      sb.Append(",Enabled=" & dati.Enabled.ToString)

      sb.Append(" WHERE  RefGuid='" & NormalizeSQL(dati.UID) & "'")


      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.ExecuteNonQuery()
      command.Dispose()


      Return True
    Catch ex As Exception
      LastError = ex.Message
      Return False
    Finally
      ConnectionClose(conn)
    End Try

  End Function

  ''' <summary>
  ''' Places the new shot after the target's current last one and ignores dati.Order. For example,
  ''' existing orders 1,2,5 give 6, and a target with no shots gives 1, because IFNULL turns the
  ''' NULL maximum into 0.
  ''' </summary>
  Public Function AddShot(ByRef dati As ShotVO) As Boolean
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim command As SQLiteCommand
    Dim sb As New System.Text.StringBuilder
    Dim me_order As Integer

    Try
      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If

      sb.Clear()
      ' The maximum is read in a separate statement before the insert, on this same connection.
      sb.Append("SELECT IFNULL(MAX(the_order),0) FROM DBShot WHERE RefGuidTarget='" & NormalizeSQL(dati.RefGuidTarget) & "'")

      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      me_order = CInt(command.ExecuteScalar())
      command.Dispose()

      me_order = me_order + 1

      sb.Clear()
      sb.Append("INSERT INTO DBShot ")
      sb.Append("(RefGuid,")
      sb.Append("RefGuidTarget,")
      sb.Append("Label,")
      sb.Append("FilterIndex,")
      sb.Append("Num,")
      sb.Append("Bin,")

      sb.Append("ReadoutMode,")
      sb.Append("Type,")

      sb.Append("Speed,")
      sb.Append("Gain,")
      sb.Append("Offset,")
      sb.Append("Exposure,")

      sb.Append("the_order,")
      sb.Append("Done,")
      sb.Append("Enabled")

      sb.Append(") VALUES (")
      sb.Append("'" & NormalizeSQL(dati.UID) & "'")
      sb.Append(",'" & NormalizeSQL(dati.RefGuidTarget) & "'")
      sb.Append(",'" & NormalizeSQL(dati.Label) & "'")
      sb.Append("," & dati.FilterIndex)
      sb.Append("," & dati.Num)
      sb.Append("," & dati.Bin)

      sb.Append("," & dati.ReadoutMode)
      sb.Append("," & dati.Type)

      sb.Append("," & dati.Speed)
      sb.Append("," & NormalizeSQLDouble(dati.Gain))
      sb.Append("," & NormalizeSQLDouble(dati.Offset))
      sb.Append("," & NormalizeSQLDouble(dati.Exposure))


      sb.Append("," & me_order)
      sb.Append("," & dati.Done.ToString)
      sb.Append("," & dati.Enabled.ToString)


      sb.Append(")"c)


      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.ExecuteNonQuery()
      command.Dispose()


      Return True
    Catch ex As Exception
      LastError = ex.Message
      Return False
    Finally
      ConnectionClose(conn)
    End Try

  End Function

  ''' <summary>
  ''' Loads every shot of the same target as GuidRefShot, reorders them and writes each order back.
  ''' movetype 0 moves the shot first, 1 one place earlier, 2 one place later, 3 last; any other
  ''' value rewrites the current orders unchanged. An unknown GuidRefShot makes the subquery yield
  ''' NULL, so no rows load, nothing is written and True is returned.
  ''' </summary>
  Public Function MoveShot(ByVal GuidRefShot As String, ByVal movetype As Integer) As Boolean
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim sb As New System.Text.StringBuilder
    Dim command As SQLiteCommand
    Dim sqliteReader As SQLiteDataReader
    Dim tmpdata As ShotVO

    Try

      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If

      '-- estraggo ordine corrente
      sb.Append("SELECT RefGuid,the_order FROM DBShot WHERE RefGuidTarget=(SELECT RefGuidTarget FROM DBShot WHERE RefGuid='" & NormalizeSQL(GuidRefShot) & "') ORDER BY the_order")

      ' Only UID and Order are filled in; the helpers need nothing else.
      Dim data_old As New List(Of ShotVO)
      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      sqliteReader = command.ExecuteReader()
      If sqliteReader.HasRows Then
        Do While sqliteReader.Read()
          tmpdata = New ShotVO
          tmpdata.UID = CType(sqliteReader("RefGuid"), String)
          tmpdata.Order = CType(sqliteReader("the_order"), Integer)
          data_old.Add(tmpdata)
        Loop
      End If
      sqliteReader.Close()
      command.Dispose()

      ' The helpers take this list ByRef and may replace it with data_old itself on their early
      ' exits. The loop below then rewrites the orders exactly as they were loaded.
      Dim data_new As New List(Of ShotVO)
      Select Case movetype
        Case 0
          OrdinaShot_In0(GuidRefShot, data_old, data_new)
        Case 1
          OrdinaShot_InModelToForm(GuidRefShot, data_old, data_new)
        Case 2
          OrdinaShot_OutModelToForm(GuidRefShot, data_old, data_new)
        Case 3
          OrdinaShot_InFormToModel(GuidRefShot, data_old, data_new)
        Case Else
          '-- No Move
          data_new = data_old
      End Select

      '-- Salvo nuovo ordine
      For Each tmp As ShotVO In data_new
        sb.Clear()
        sb.Append("UPDATE DBShot SET ")
        sb.Append("the_order=" & tmp.Order)
        sb.Append(" WHERE  RefGuid='" & NormalizeSQL(tmp.UID) & "'")

        command = New SQLite.SQLiteCommand(sb.ToString, conn)
        command.ExecuteNonQuery()
        command.Dispose()
      Next


      Return True
    Catch ex As Exception
      LastError = ex.Message
      Return False
    Finally
      ConnectionClose(conn)
    End Try
  End Function

  ''' <summary>
  ''' Remaining shots keep their stored orders, with a gap where this one was, until the next
  ''' MoveShot renumbers them.
  ''' </summary>
  Public Function RemoveShot(ByVal RefGuid As String) As Boolean
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim command As SQLiteCommand
    Dim sb As New System.Text.StringBuilder


    Try
      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If


      sb.Clear()
      sb.Append("DELETE FROM DBShot WHERE RefGuid='" & NormalizeSQL(RefGuid) & "'")

      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.ExecuteNonQuery()
      command.Dispose()


      Return True
    Catch ex As Exception
      LastError = ex.Message
      Return False
    Finally
      ConnectionClose(conn)
      ' ClearData runs in Finally, so it runs even when the delete failed.
      ClearData()
    End Try

  End Function


  ''' <summary>
  ''' Declared without a return type, so it returns the Boolean boxed as Object. The first five
  ''' statements empty their tables entirely; the last deletes only shots whose RefGuidTarget
  ''' matches no target. Each delete is separate, so a failure leaves the earlier ones done.
  ''' </summary>
  Public Function ClearData()
    Dim conn As SQLite.SQLiteConnection = Nothing
    Dim command As SQLiteCommand
    Dim sb As New System.Text.StringBuilder


    Try
      If ConnectionOpen(conn) = False Then
        Throw New Exception(LastError)
      End If

      sb.Clear()
      sb.Append("DELETE FROM Logger")
      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.ExecuteNonQuery()
      command.Dispose()

      sb.Clear()
      sb.Append("DELETE FROM DBTempCSV")
      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.ExecuteNonQuery()
      command.Dispose()


      sb.Clear()
      sb.Append("DELETE FROM Note")
      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.ExecuteNonQuery()
      command.Dispose()

      sb.Clear()
      sb.Append("DELETE FROM DBArgosArt")
      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.ExecuteNonQuery()
      command.Dispose()

      sb.Clear()
      sb.Append("DELETE FROM DBArgosVelocityArt")
      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.ExecuteNonQuery()
      command.Dispose()

      sb.Clear()
      ' This is what removes a deleted target's shots after RemoveTarget, since RemoveTarget
      ' deletes only the DBTarget row.
      sb.Append("DELETE FROM DBShot WHERE RefGuidTarget NOT IN (SELECT RefGuid FROM DBTarget)")
      command = New SQLite.SQLiteCommand(sb.ToString, conn)
      command.ExecuteNonQuery()
      command.Dispose()


      Return True
    Catch ex As Exception
      LastError = ex.Message
      Return False
    Finally
      ConnectionClose(conn)
    End Try

  End Function

#End Region

#End Region


End Class
