''' <summary>
''' Data access for an Access database of sets, base sequences, targets and their shots, reached
''' through the ACE OLE DB provider at the path given to SetDB, which must be called before any data
''' method. Every public data method opens its own shared-mode connection, builds SQL by
''' concatenation using NormalizeSQL for quoting and NormalizeSQLDouble for number formatting, runs
''' it, and closes the connection in Finally. Errors do not propagate. Reads return Nothing (or -1
''' for the version), writes return False, and the exception message goes into LastError, which
''' shares one lock object with SetDB's write of the path. Shot sequence is kept as a 1-based Order
''' column per target: AddShot assigns it, and MoveShot rewrites it through four private
''' list-reordering helpers.
''' </summary>
Public Class RoboTargetEngineAccess
    Public Const VersioneAdvancedDB As Integer = 1

    Public Const ROBOTARGET_DB As String = "VoyRT.accdb"

    ''' <summary>
    ''' Guards the write of _pathnamedb in SetDB and both accessors of LastError.
    ''' </summary>
    Private _lockobject As New Object             ' per i lock
    Private _lasterror As String                  ' ultimo errore
    ''' <summary>
    ''' Starts as Nothing. In VB, Nothing compares equal to String.Empty, so the check in the
    ''' connection helpers also rejects a path that SetDB never set.
    ''' </summary>
    Private _pathnamedb As String                 ' percorso completo del db (completo di nomedb)

    Public Sub New()
        ' Goes through the property so LastError reads as an empty string rather than Nothing
        ' until the first failure.
        Me.LastError = String.Empty
    End Sub

    ''' <summary>
    ''' Opens a connection on the configured file with the default ACE open mode and hands it back
    ''' through the ByRef argument. On any failure, including an unset path, it stores the message
    ''' in LastError and returns False instead of throwing.
    ''' </summary>
    Private Function connetti(ByRef conn As OleDb.OleDbConnection) As Boolean
        Try
            If _pathnamedb = String.Empty Then Throw New Exception("SetDB setting. Valore non settato.")

            ' User Id admin with an empty password is the default account of an Access file
            ' without user-level security. Open fails unless the ACE 12.0 OLE DB provider is
            ' installed.
            conn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _pathnamedb & ";User Id=admin;Password=;")
            conn.Open()

            Return True
        Catch ex As Exception
            Me.LastError = ex.Message
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Same as connetti, but Mode=Share Deny None lets the file stay open on other connections at
    ''' the same time. Every public data method below connects through this helper.
    ''' </summary>
    Private Function connettishared(ByRef conn As OleDb.OleDbConnection) As Boolean
        Try
            If _pathnamedb = String.Empty Then Throw New Exception("SetDB setting. Valore non settato.")

            conn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _pathnamedb & ";User Id=admin;Password=;Mode=Share Deny None")
            conn.Open()

            Return True
        Catch ex As Exception
            Me.LastError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Called from every Finally below. It accepts a connection left as Nothing when connecting
    ''' failed, and it resets the caller's variable through ByRef. Its own errors only overwrite
    ''' LastError and never change the caller's return value.
    ''' </summary>
    Private Function disconnetti(ByRef conn As OleDb.OleDbConnection) As Boolean
        Try
            If Not IsNothing(conn) Then
                conn.Close()
                conn.Dispose()
                conn = Nothing
            End If
            Return True
        Catch ex As Exception
            Me.LastError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Moves the shot whose UID is GuidRefShot to the front and renumbers Order from 1 (movetype 0
    ''' in MoveShot). With an empty list, resultarray is left as passed. With one item, a blank UID
    ''' or a UID not in the list, resultarray is pointed at destarray and no renumbering happens.
    ''' Example: A(1), B(2), C(3) with C selected gives C=1, A=2, B=3.
    ''' </summary>
    Private Sub getselectedshot_Movezero(ByRef GuidRefShot As String, ByRef destarray As List(Of ShotVO), ByRef resultarray As List(Of ShotVO))
        If destarray.Count = 0 Then Return
        If destarray.Count = 1 Then
            ' Assigning a ByRef parameter makes the caller's variable refer to this same list, so
            ' MoveShot writes the loaded Order values back unchanged.
            resultarray = destarray
            Return
        End If
        If GuidRefShot.Trim = String.Empty Then
            resultarray = destarray
            Return
        End If

        ' The list is cleared before the search. On the not-found path it is replaced by destarray
        ' anyway, so the clear only matters when the shot exists.
        resultarray.Clear()

        '' recupero il numero della riga
        Dim found As Boolean = False
        ' The first pass adds only the selected shot. The second pass appends every other shot in
        ' its existing sequence, which leaves the selected shot at position one.
        For Each shot In destarray
            If shot.UID = GuidRefShot Then
                found = True
                resultarray.Add(shot)
                Exit For
            End If
        Next
        If found = False Then
            resultarray = destarray
            Return
        End If

        For Each shot In destarray
            If Not shot.UID = GuidRefShot Then
                resultarray.Add(shot)
            End If
        Next

        ' Renumbering makes Order 1-based and contiguous, which also closes gaps left by
        ' RemoveShot.
        Dim i As Integer = 1

        For Each shot In resultarray
            shot.Order = i
            i = i + 1
        Next

    End Sub

    ''' <summary>
    ''' Moves the selected shot to the end (movetype 3 in MoveShot): every other shot is copied in
    ''' sequence, the selected one is appended, and all are renumbered. Example: A(1), B(2), C(3)
    ''' with A selected gives B=1, C=2, A=3. The empty, single-item, blank-UID and not-found cases
    ''' behave as in getselectedshot_Movezero.
    ''' </summary>
    Private Sub getselectedshot_Moveone(ByRef GuidRefShot As String, ByRef destarray As List(Of ShotVO), ByRef resultarray As List(Of ShotVO))
        If destarray.Count = 0 Then Return
        If destarray.Count = 1 Then
            resultarray = destarray
            Return
        End If
        If GuidRefShot.Trim = String.Empty Then
            resultarray = destarray
            Return
        End If

        resultarray.Clear()

        '' recupero il numero della riga
        Dim found As Boolean = False
        Dim myshot As ShotVO = Nothing
        For Each shot In destarray
            If shot.UID = GuidRefShot Then
                found = True
                myshot = shot
                Exit For
            End If
        Next
        If found = False Then
            resultarray = destarray
            Return
        End If

        For Each shot In destarray
            If Not shot.UID = GuidRefShot Then
                resultarray.Add(shot)
            End If
        Next

        ' Appending only after the copy loop is what places the selected shot last.
        resultarray.Add(myshot)

        Dim i As Integer = 1

        For Each shot In resultarray
            shot.Order = i
            i = i + 1
        Next

    End Sub

    ''' <summary>
    ''' Moves the selected shot one place earlier (movetype 1). It finds the shot's zero-based
    ''' index, copies the whole list, removes the shot and reinserts it one index lower. Example: A,
    ''' B, C with C selected gives index 2; removal leaves A, B; insertion at 1 gives A, C, B,
    ''' renumbered 1, 2, 3.
    ''' </summary>
    Private Sub getselectedshot_MoveSx(ByRef GuidRefShot As String, ByRef destarray As List(Of ShotVO), ByRef resultarray As List(Of ShotVO))
        If destarray.Count = 0 Then Return
        If destarray.Count = 1 Then
            resultarray = destarray
            Return
        End If
        If GuidRefShot.Trim = String.Empty Then
            resultarray = destarray
            Return
        End If

        resultarray.Clear()

        '' recupero il numero della riga
        Dim xpos As Integer = 0
        ' Zero-based index of the selected shot. It is assigned only when the shot is found and
        ' read only after the not-found return.
        Dim selpos As Integer
        Dim found As Boolean = False
        Dim myshot As ShotVO = Nothing
        For Each shot In destarray
            If shot.UID = GuidRefShot Then
                found = True
                myshot = shot
                selpos = xpos
                Exit For
            End If
            xpos += 1
        Next
        If found = False Then
            resultarray = destarray
            Return
        End If

        For Each shot In destarray
            resultarray.Add(shot)
        Next

        resultarray.RemoveAt(selpos)
        selpos = selpos - 1
        ' Clamp for a shot that is already first: index 0 would become -1, so the shot goes back
        ' in at 0 and the sequence is unchanged.
        If selpos < 0 Then selpos = 0

        resultarray.Insert(selpos, myshot)

        Dim i As Integer = 1

        For Each shot In resultarray
            shot.Order = i
            i = i + 1
        Next

    End Sub

    ''' <summary>
    ''' Moves the selected shot one place later (movetype 2), mirroring getselectedshot_MoveSx.
    ''' Empty, single-item, blank-UID and not-found inputs return the same way.
    ''' </summary>
    Private Sub getselectedshot_MoveDx(ByRef GuidRefShot As String, ByRef destarray As List(Of ShotVO), ByRef resultarray As List(Of ShotVO))
        If destarray.Count = 0 Then Return
        If destarray.Count = 1 Then
            resultarray = destarray
            Return
        End If
        If GuidRefShot.Trim = String.Empty Then
            resultarray = destarray
            Return
        End If

        resultarray.Clear()

        '' recupero il numero della riga
        Dim xpos As Integer = 0
        Dim selpos As Integer
        Dim found As Boolean = False
        Dim myshot As ShotVO = Nothing
        For Each shot In destarray
            If shot.UID = GuidRefShot Then
                found = True
                myshot = shot
                selpos = xpos
                Exit For
            End If
            xpos += 1
        Next
        If found = False Then
            resultarray = destarray
            Return
        End If

        For Each shot In destarray
            resultarray.Add(shot)
        Next

        resultarray.RemoveAt(selpos)
        selpos = selpos + 1
        ' After the removal the list is one shorter, so a target index past its last slot means
        ' the shot was last or second to last, and Add handles both. Example: A, B, C with B
        ' selected gives index 1; removal leaves A, C; index 2 exceeds 1, so B is appended, giving
        ' A, C, B. With C selected the result is A, B, C again.
        If selpos > resultarray.Count - 1 Then
            resultarray.Add(myshot)
        Else
            ' Example: A selected from A, B, C; removal leaves B, C; insertion at 1 gives B, A, C.
            resultarray.Insert(selpos, myshot)
        End If


        Dim i As Integer = 1

        For Each shot In resultarray
            shot.Order = i
            i = i + 1
        Next

    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal by doubling each apostrophe, e.g. it's becomes
    ''' it''s. Callers add the surrounding quotes themselves. A Nothing argument makes Replace
    ''' throw, and the calling method's Catch then reports it.
    ''' </summary>
    Public Function NormalizeSQL(ByVal text As String) As String
        Return text.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Formats with the invariant culture so the SQL always gets a dot as decimal separator. For
    ''' example, 12.5 stays 12.5 even where the current culture would print 12,5 and split the value
    ''' into two tokens. No quotes are added, so the result goes in as a numeric literal.
    ''' </summary>
    Public Function NormalizeSQLDouble(ByVal n As Double) As String
        Return Convert.ToString(n, System.Globalization.CultureInfo.InvariantCulture())
    End Function

    ''' <summary>
    ''' Takes the full path of the database file, not just ROBOTARGET_DB. The value is only stored
    ''' here, so a wrong path shows up later as a connection failure in LastError.
    ''' </summary>
    Public Sub SetDB(ByVal pathNameDB As String)
        SyncLock _lockobject
            _pathnamedb = pathNameDB
        End SyncLock
    End Sub

    ''' <summary>
    ''' Holds the message of the most recent failure on this instance. Successful calls never clear
    ''' it, so it is meaningful only right after a method reports failure.
    ''' </summary>
    Public Property LastError As String
        Get
            SyncLock _lockobject
                Return _lasterror
            End SyncLock
        End Get
        Set(value As String)
            SyncLock _lockobject
                _lasterror = value
            End SyncLock
        End Set
    End Property

    '' versione advanced db
    Public Function GetVersionDataBase() As Integer
        ' Reads Version from the Informations table. If several rows exist, the last one read
        ' wins. -1 comes back both for an empty table and on error; only the error case also sets
        ' LastError.
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Dim version As Integer = -1

        Try
            ' Turning a False from connettishared into an exception sends control to the single
            ' Catch, which stores the same message and returns the failure value. Every method
            ' below follows this pattern.
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)
            sb.Append("select Version from Informations")
            Dim cmd As New OleDb.OleDbCommand(sb.ToString, conn)
            Dim rdr As OleDb.OleDbDataReader = cmd.ExecuteReader
            If rdr.HasRows Then
                While rdr.Read
                    version = rdr.Item("Version")
                End While
            End If
            rdr.Close()
            cmd.Dispose()
            Return version
        Catch ex As Exception
            Me.LastError = ex.Message
            Return -1
        Finally
            disconnetti(conn)
        End Try
    End Function

    ''' <summary>
    ''' Returns sets joined with their per-profile rows. A blank ProfileName lists the rows of every
    ''' profile; otherwise only that profile's rows are returned. Because of the inner join, a set
    ''' without a SetsProfile row never appears. The result is Nothing on error and an empty list
    ''' when nothing matches.
    ''' </summary>
    Public Function GetSetFromProfile(ByVal ProfileName As String) As List(Of SetVO)
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Dim res As New List(Of SetVO)
        Dim itm As SetVO

        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)
            If Trim(ProfileName) = String.Empty Then
                sb.Append("SELECT NVL(SetsProfile.Guid_Set, '') AS Guid_Set, NVL(Sets.Name, '') AS Name, SetsProfile.* FROM Sets INNER JOIN SetsProfile ON Sets.Guid = SetsProfile.Guid_Set")
            Else
                sb.Append("SELECT NVL(SetsProfile.Guid_Set, '') AS Guid_Set, NVL(Sets.Name, '') AS Name, SetsProfile.* FROM Sets INNER JOIN SetsProfile ON Sets.Guid = SetsProfile.Guid_Set WHERE SetsProfile.ProfileName = '" & Me.NormalizeSQL(ProfileName) & "' ")
            End If

            Dim cmd As New OleDb.OleDbCommand(sb.ToString, conn)
            Dim rdr As OleDb.OleDbDataReader = cmd.ExecuteReader
            If rdr.HasRows Then
                While rdr.Read
                    itm = New SetVO

                    ' UID is taken from the Guid column supplied by SetsProfile.*, since Sets.Guid
                    ' is not in the select list.
                    itm.UID = rdr("Guid")
                    itm.Name = rdr("Name")

                    ' ProfileName and Note may be null and map to empty strings. IsDefault and
                    ' Status are assigned without a null check.
                    If rdr.IsDBNull(rdr.GetOrdinal("ProfileName")) Then
                        itm.ProfileName = String.Empty
                    Else
                        itm.ProfileName = rdr("ProfileName")
                    End If

                    itm.IsDefault = rdr("IsDefault")
                    itm.Status = rdr("Status")

                    If rdr.IsDBNull(rdr.GetOrdinal("Note")) Then
                        itm.Note = String.Empty
                    Else
                        itm.Note = rdr("Note")
                    End If

                    res.Add(itm)
                End While
            End If
            rdr.Close()
            cmd.Dispose()
            Return res
        Catch ex As Exception
            Me.LastError = ex.Message
            Return Nothing
        Finally
            disconnetti(conn)
        End Try
    End Function

    ''' <summary>
    ''' Same shape as GetSetFromProfile, but for base sequences: MasterSequences supplies the name
    ''' and BaseSequenceProfile supplies the profile row. A blank ProfileName returns the rows of
    ''' every profile.
    ''' </summary>
    Public Function GetBaseSequenceFromProfile(ByVal ProfileName As String) As List(Of BaseSequenceVO)
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Dim res As New List(Of BaseSequenceVO)
        Dim itm As BaseSequenceVO

        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)
            If Trim(ProfileName) = String.Empty Then
                sb.Append("SELECT NVL(BaseSequenceProfile.Guid_BaseSequence, '') AS Guid_BaseSequence, NVL(MasterSequences.Name, '') AS Name, NVL(BaseSequenceProfile.FileName, '') AS FileName, BaseSequenceProfile.* FROM MasterSequences INNER JOIN BaseSequenceProfile ON MasterSequences.Guid = BaseSequenceProfile.Guid_BaseSequence")
            Else
                sb.Append("SELECT NVL(BaseSequenceProfile.Guid_BaseSequence, '') AS Guid_BaseSequence, NVL(MasterSequences.Name, '') AS Name, NVL(BaseSequenceProfile.FileName, '') AS FileName, BaseSequenceProfile.* FROM MasterSequences INNER JOIN BaseSequenceProfile ON MasterSequences.Guid = BaseSequenceProfile.Guid_BaseSequence WHERE BaseSequenceProfile.ProfileName = '" & Me.NormalizeSQL(ProfileName) & "' ")
            End If

            Dim cmd As New OleDb.OleDbCommand(sb.ToString, conn)
            Dim rdr As OleDb.OleDbDataReader = cmd.ExecuteReader
            If rdr.HasRows Then
                While rdr.Read
                    itm = New BaseSequenceVO

                    ' UID is the profile row's Guid from BaseSequenceProfile.*. UpdateBaseSequence
                    ' and RemoveBaseSequence filter BaseSequenceProfile on this same column.
                    itm.UID = rdr("Guid")
                    itm.Name = rdr("Name")
                    itm.FileName = rdr("FileName")

                    If rdr.IsDBNull(rdr.GetOrdinal("ProfileName")) Then
                        itm.ProfileName = String.Empty
                    Else
                        itm.ProfileName = rdr("ProfileName")
                    End If

                    itm.IsDefault = rdr("IsDefault")

                    itm.Status = rdr("Status")

                    If rdr.IsDBNull(rdr.GetOrdinal("Note")) Then
                        itm.Note = String.Empty
                    Else
                        itm.Note = rdr("Note")
                    End If

                    res.Add(itm)
                End While
            End If
            rdr.Close()
            cmd.Dispose()
            Return res
        Catch ex As Exception
            Me.LastError = ex.Message
            Return Nothing
        Finally
            disconnetti(conn)
        End Try
    End Function

    ''' <summary>
    ''' Lists targets with their set name, profile name and base sequence name, ordered by creation
    ''' time. The left joins keep targets whose related rows are missing, and those names are then
    ''' left at the TargetVO defaults.
    ''' </summary>
    Public Function GetTargetFromSet(ByVal RefGuidSet As String) As List(Of TargetVO)
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Dim res As New List(Of TargetVO)
        Dim itm As TargetVO

        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)
            ' Two columns called Name are selected here. The loop reads them as Name and Name1, so
            ' changing this select list can change which value each label returns.
            sb.Append("SELECT TargetList.*, Sets.Name, BaseSequenceProfile.ProfileName, MasterSequences.Name, * ")
            sb.Append("FROM ((TargetList ")
            sb.Append("LEFT JOIN Sets ON TargetList.RefGuidSet = Sets.Guid) ")
            sb.Append("LEFT JOIN BaseSequenceProfile ON TargetList.RefGuidBaseSequence = BaseSequenceProfile.Guid_BaseSequence) ")
            sb.Append("LEFT JOIN MasterSequences ON BaseSequenceProfile.Guid_BaseSequence = MasterSequences.Guid ")
            If Trim(RefGuidSet) = String.Empty Then
                sb.Append("ORDER BY TargetList.DateCreation")
            Else
                ' Without the WHERE, the query returns targets of every set, including targets
                ' whose set row no longer exists.
                sb.Append("WHERE TargetList.RefGuidSet = '" & Me.NormalizeSQL(RefGuidSet) & "' ORDER BY TargetList.DateCreation")
            End If

            Dim cmd As New OleDb.OleDbCommand(sb.ToString, conn)
            Dim rdr As OleDb.OleDbDataReader = cmd.ExecuteReader
            If rdr.HasRows Then
                While rdr.Read
                    itm = New TargetVO

                    itm.UID = rdr("Guid")
                    itm.RefGuidSet = rdr("RefGuidSet")
                    itm.RefGuidBaseSequence = rdr("RefGuidBaseSequence")
                    itm.TargetName = rdr("TargetName")
                    itm.RAJ2000 = rdr("RAJ2000")
                    itm.DECJ2000 = rdr("DECJ2000")
                    itm.PA = rdr("PA")

                    ' A null creation date becomes Date.MinValue, so the property always holds a
                    ' Date.
                    If rdr.IsDBNull(rdr.GetOrdinal("DateCreation")) Then
                        itm.DateCreation = Date.MinValue
                    Else
                        itm.DateCreation = rdr("DateCreation")
                    End If

                    itm.Status = rdr("Status")
                    itm.StatusOp = rdr("StatusOp")

                    itm.Priority = rdr("Priority")

                    If rdr.IsDBNull(rdr.GetOrdinal("Note")) Then
                        itm.Note = String.Empty
                    Else
                        itm.Note = rdr("Note")
                    End If

                    ' The columns from here on come from the left joins or are optional
                    ' constraints. When a value is null, the property keeps whatever a new
                    ' TargetVO starts with.
                    If Not rdr.IsDBNull(rdr.GetOrdinal("Name")) Then itm.SetName = rdr("Name")

                    If Not rdr.IsDBNull(rdr.GetOrdinal("Name1")) Then
                        itm.BaseSequenceName = rdr("Name1")
                    End If

                    If Not rdr.IsDBNull(rdr.GetOrdinal("ProfileName")) Then
                        itm.ProfileName = rdr("ProfileName")
                    End If

                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_Mask")) Then
                        itm.C_Mask = rdr("C_Mask")
                    End If
                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_AltMin")) Then
                        itm.C_AltMin = rdr("C_AltMin")
                    End If
                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_SqmMin")) Then
                        itm.C_SqmMin = rdr("C_SqmMin")
                    End If
                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_HAStart")) Then
                        itm.C_HAStart = rdr("C_HAStart")
                    End If
                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_HAEnd")) Then
                        itm.C_HAEnd = rdr("C_HAEnd")
                    End If
                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_DateStart")) Then
                        itm.C_DateStart = rdr("C_DateStart")
                    End If

                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_DateEnd")) Then
                        itm.C_DateEnd = rdr("C_DateEnd")
                    End If
                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_TimeStart")) Then
                        itm.C_TimeStart = rdr("C_TimeStart")
                        ' Only the time of day survives, pinned to a fixed day, so two values read
                        ' from different days compare by time alone. For example, 22:15:00 stored
                        ' with any date comes back as 22:15:00 on that fixed day. C_TimeEnd below
                        ' is treated the same way.
                        itm.C_TimeStart = New Date(1970, 1, 1, Hour(itm.C_TimeStart), Minute(itm.C_TimeStart), Second(itm.C_TimeStart))
                    End If
                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_TimeEnd")) Then
                        itm.C_TimeEnd = rdr("C_TimeEnd")
                        itm.C_TimeEnd = New Date(1970, 1, 1, Hour(itm.C_TimeEnd), Minute(itm.C_TimeEnd), Second(itm.C_TimeEnd))
                    End If
                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_MoonDown")) Then
                        itm.C_MoonDown = rdr("C_MoonDown")
                    End If
                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_MoonPhaseMin")) Then
                        itm.C_MoonPhaseMin = rdr("C_MoonPhaseMin")
                    End If
                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_MoonPhaseMax")) Then
                        itm.C_MoonPhaseMax = rdr("C_MoonPhaseMax")
                    End If
                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_MoonDistanceDegree")) Then
                        itm.C_MoonDistanceDegree = rdr("C_MoonDistanceDegree")
                    End If
                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_HFDMeanLimit")) Then
                        itm.C_HFDMeanLimit = rdr("C_HFDMeanLimit")
                    End If
                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_MaxTimeForDay")) Then
                        itm.C_MaxTimeForDay = rdr("C_MaxTimeForDay")
                    End If
                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_AirmassMin")) Then
                        itm.C_AirmassMin = rdr("C_AirmassMin")
                    End If
                    If Not rdr.IsDBNull(rdr.GetOrdinal("C_AirmassMax")) Then
                        itm.C_AirmassMax = rdr("C_AirmassMax")
                    End If

                    res.Add(itm)
                End While
            End If
            rdr.Close()
            cmd.Dispose()
            Return res
        Catch ex As Exception
            Me.LastError = ex.Message
            Return Nothing
        Finally
            disconnetti(conn)
        End Try
    End Function

    ''' <summary>
    ''' Returns the shots of one target sorted by their Order column, as maintained by AddShot and
    ''' MoveShot. A RefGuidTarget that matches nothing yields an empty list.
    ''' </summary>
    Public Function GetShotFromTarget(ByVal RefGuidTarget As String) As List(Of ShotVO)
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Dim res As New List(Of ShotVO)
        Dim itm As ShotVO

        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)
            ' Order is bracketed because ORDER is an SQL keyword.
            sb.Append("SELECT * FROM TargetListShots WHERE RefGuidTarget = '" & Me.NormalizeSQL(RefGuidTarget) & "' ORDER BY TargetListShots.[Order]")

            Dim cmd As New OleDb.OleDbCommand(sb.ToString, conn)
            Dim rdr As OleDb.OleDbDataReader = cmd.ExecuteReader
            If rdr.HasRows Then
                While rdr.Read
                    itm = New ShotVO

                    ' Unlike Note and ProfileName in the other queries, none of these columns is
                    ' checked for null before assignment.
                    itm.UID = rdr("Guid")
                    itm.RefGuidTarget = rdr("RefGuidTarget")
                    itm.Label = rdr("Label")
                    itm.FilterIndex = rdr("FilterIndex")
                    itm.Num = rdr("Num")
                    itm.Bin = rdr("Bin")
                    itm.ReadoutMode = rdr("ReadoutMode")
                    itm.Type = rdr("Type")
                    itm.Speed = rdr("Speed")
                    itm.Gain = rdr("Gain")
                    itm.Offset = rdr("Offset")
                    itm.Exposure = rdr("Exposure")
                    itm.Order = rdr("Order")
                    itm.Done = rdr("Done")
                    itm.Enabled = rdr("Enabled")

                    res.Add(itm)
                End While
            End If
            rdr.Close()
            cmd.Dispose()
            Return res
        Catch ex As Exception
            Me.LastError = ex.Message
            Return Nothing
        Finally
            disconnetti(conn)
        End Try
    End Function

    ''' <summary>
    ''' Changes only Status, IsDefault and Note of the BaseSequenceProfile row whose Guid equals
    ''' dati.UID; FileName, ProfileName and Guid_BaseSequence stay as stored. A UID that matches no
    ''' row still returns True, because the affected-row count is not checked.
    ''' </summary>
    Public Function UpdateBaseSequence(ByRef dati As BaseSequenceVO) As Boolean
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)

            sb.Append("UPDATE BaseSequenceProfile  ")
            sb.Append("SET Status = " & CStr(dati.Status))
            ' Boolean.ToString gives True or False, written unquoted so Access reads it as a
            ' boolean literal.
            sb.Append(", IsDefault = " & dati.IsDefault.ToString())
            sb.Append(", Note = '" & Me.NormalizeSQL(dati.Note) & "'")
            sb.Append(" WHERE Guid = '" & Me.NormalizeSQL(dati.UID) & "'")

            Dim cmd As New OleDb.OleDbCommand(sb.ToString, conn)
            cmd.ExecuteNonQuery()
            cmd.Dispose()

            Return True
        Catch ex As Exception
            Me.LastError = ex.Message
            Return False
        Finally
            disconnetti(conn)
        End Try
    End Function


    ''' <summary>
    ''' Inserts one BaseSequenceProfile row keyed by dati.UID. Any provider error, such as a
    ''' rejected value or constraint, comes back as False with the message in LastError.
    ''' </summary>
    Public Function AddBaseSequence(ByRef dati As BaseSequenceVO) As Boolean
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)

            sb.Clear()
            sb.Append("INSERT INTO BaseSequenceProfile ( ")
            sb.Append("Guid")
            sb.Append(", Guid_BaseSequence")
            sb.Append(", FileName")
            sb.Append(", ProfileName")
            sb.Append(", Status")
            sb.Append(", IsDefault")
            sb.Append(", Note")
            ' Each value below lines up by position with a column named above, so a new column
            ' needs its value added at the same place.
            sb.Append(") VALUES ( ")
            sb.Append("'" & Me.NormalizeSQL(dati.UID) & "'")
            sb.Append(", '" & Me.NormalizeSQL(dati.Name) & "'")
            sb.Append(", '" & Me.NormalizeSQL(dati.FileName) & "'")
            sb.Append(", '" & Me.NormalizeSQL(dati.ProfileName) & "'")
            sb.Append(", " & CStr(dati.Status))
            sb.Append(", " & dati.IsDefault.ToString())
            sb.Append(", '" & Me.NormalizeSQL(dati.Note) & "'")
            sb.Append(")"c)

            Dim cmd As New OleDb.OleDbCommand(sb.ToString, conn)
            cmd.ExecuteNonQuery()
            cmd.Dispose()

            Return True
        Catch ex As Exception
            Me.LastError = ex.Message
            Return False
        Finally
            disconnetti(conn)
        End Try
    End Function

    ''' <summary>
    ''' Deletes a BaseSequenceProfile row only when no TargetList row refers to RefGuid. Otherwise
    ''' nothing is deleted, False is returned and LastError carries the count; for example, three
    ''' referencing targets give a message starting with N. 3.
    ''' </summary>
    Public Function RemoveBaseSequence(ByVal RefGuid As String) As Boolean
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)

            '' controllo integrita referenziale
            sb.Clear()
            sb.Append("SELECT COUNT(*) FROM TargetList WHERE RefGuidBaseSequence = '" & Me.NormalizeSQL(RefGuid) & "'")

            Dim cmd As New OleDb.OleDbCommand(sb.ToString, conn)
            ' ExecuteScalar returns the COUNT as an Object, which is converted implicitly to
            ' Integer here.
            Dim countrest As Integer = cmd.ExecuteScalar
            cmd.Dispose()

            '' non procedo se è violata l'integrità referenziale
            If countrest > 0 Then Throw New Exception("N. " & countrest & " targets trovato. Per eliminare lo scatto prima va eliminato il target.")

            sb.Clear()
            sb.Append("DELETE FROM BaseSequenceProfile WHERE Guid = '" & Me.NormalizeSQL(RefGuid) & "'")

            Dim cmd2 As New OleDb.OleDbCommand(sb.ToString, conn)
            cmd2.ExecuteNonQuery()
            cmd2.Dispose()

            Return True
        Catch ex As Exception
            Me.LastError = ex.Message
            Return False
        Finally
            disconnetti(conn)
        End Try
    End Function

    ''' <summary>
    ''' Changes Name, Status and Note of the Sets row whose Guid equals dati.UID. ProfileName and
    ''' IsDefault are not written, and an unmatched UID still returns True.
    ''' </summary>
    Public Function UpdateSet(ByRef dati As SetVO) As Boolean
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)

            sb.Append("UPDATE Sets  ")
            sb.Append("SET Name = '" & Me.NormalizeSQL(dati.Name) & "'")
            sb.Append(", Status = " & CStr(dati.Status))
            sb.Append(", Note = '" & Me.NormalizeSQL(dati.Note) & "'")
            sb.Append(" WHERE Guid = '" & Me.NormalizeSQL(dati.UID) & "'")

            Dim cmd As New OleDb.OleDbCommand(sb.ToString, conn)
            cmd.ExecuteNonQuery()
            cmd.Dispose()

            Return True
        Catch ex As Exception
            Me.LastError = ex.Message
            Return False
        Finally
            disconnetti(conn)
        End Try
    End Function

    ''' <summary>
    ''' Inserts one Sets row with dati.UID as Guid, storing ProfileName and IsDefault on the set row
    ''' itself. As in the other inserts, values line up with the column list by position.
    ''' </summary>
    Public Function AddSet(ByRef dati As SetVO) As Boolean
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)

            sb.Clear()
            sb.Append("INSERT INTO Sets ( ")
            sb.Append("Guid")
            sb.Append(", Name")
            sb.Append(", ProfileName")
            sb.Append(", Status")
            sb.Append(", IsDefault")
            sb.Append(", Note")
            sb.Append(") VALUES ( ")
            sb.Append("'" & Me.NormalizeSQL(dati.UID) & "'")
            sb.Append(", '" & Me.NormalizeSQL(dati.Name) & "'")
            sb.Append(", '" & Me.NormalizeSQL(dati.ProfileName) & "'")
            sb.Append(", " & CStr(dati.Status))
            sb.Append(", " & dati.IsDefault.ToString())
            sb.Append(", '" & Me.NormalizeSQL(dati.Note) & "'")
            sb.Append(")"c)

            Dim cmd As New OleDb.OleDbCommand(sb.ToString, conn)
            cmd.ExecuteNonQuery()
            cmd.Dispose()

            Return True
        Catch ex As Exception
            Me.LastError = ex.Message
            Return False
        Finally
            disconnetti(conn)
        End Try
    End Function

    ''' <summary>
    ''' Deletes the Sets row by Guid with no count of referencing targets, unlike
    ''' RemoveBaseSequence. Such targets stay in TargetList, and GetTargetFromSet, through its left
    ''' join, returns them without a set name.
    ''' </summary>
    Public Function RemoveSet(ByVal RefGuid As String) As Boolean
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)

            sb.Clear()
            sb.Append("DELETE FROM Sets WHERE Guid = '" & Me.NormalizeSQL(RefGuid) & "'")

            Dim cmd2 As New OleDb.OleDbCommand(sb.ToString, conn)
            cmd2.ExecuteNonQuery()
            cmd2.Dispose()

            Return True
        Catch ex As Exception
            Me.LastError = ex.Message
            Return False
        Finally
            disconnetti(conn)
        End Try
    End Function

    ''' <summary>
    ''' Rewrites every editable column of the TargetList row whose Guid equals dati.UID, including
    ''' all C_ constraint fields. DateCreation is not in the SET list, so the value written by
    ''' AddTarget persists.
    ''' </summary>
    Public Function UpdateTarget(ByRef dati As TargetVO) As Boolean
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)

            sb.Append("UPDATE TargetList  ")
            sb.Append("SET RefGuidSet = '" & Me.NormalizeSQL(dati.RefGuidSet) & "'")
            sb.Append(", RefGuidBaseSequence = '" & Me.NormalizeSQL(dati.RefGuidBaseSequence) & "'")
            sb.Append(", TargetName = '" & Me.NormalizeSQL(dati.TargetName) & "'")
            ' Coordinates and angles go through NormalizeSQLDouble so a culture with comma
            ' decimals cannot break the numeric literal.
            sb.Append(", RAJ2000 = " & Me.NormalizeSQLDouble(dati.RAJ2000))
            sb.Append(", DECJ2000 = " & Me.NormalizeSQLDouble(dati.DECJ2000))
            sb.Append(", PA = " & Me.NormalizeSQLDouble(dati.PA))
            sb.Append(", Status = " & CStr(dati.Status))
            sb.Append(", StatusOp = " & CStr(dati.StatusOp))
            sb.Append(", Priority = " & CStr(dati.Priority))
            sb.Append(", Note = '" & Me.NormalizeSQL(dati.Note) & "'")

            sb.Append(", C_Mask = '" & Me.NormalizeSQL(dati.C_Mask) & "'")
            sb.Append(", C_AltMin = " & Me.NormalizeSQLDouble(dati.C_AltMin))
            sb.Append(", C_SqmMin = " & Me.NormalizeSQLDouble(dati.C_SqmMin))
            sb.Append(", C_HAStart = " & Me.NormalizeSQLDouble(dati.C_HAStart))
            sb.Append(", C_HAEnd = " & Me.NormalizeSQLDouble(dati.C_HAEnd))
            ' Date and time constraints are written as quoted strings, in whatever form
            ' Utility.DateVarie.GetStringaDataRovesciataGiornoOrario returns, and the provider
            ' must be able to read that form as a date.
            sb.Append(", C_DateStart = '" & Utility.DateVarie.GetStringaDataRovesciataGiornoOrario(dati.C_DateStart) & "'")
            sb.Append(", C_DateEnd = '" & Utility.DateVarie.GetStringaDataRovesciataGiornoOrario(dati.C_DateEnd) & "'")
            sb.Append(", C_TimeStart = '" & Utility.DateVarie.GetStringaDataRovesciataGiornoOrario(dati.C_TimeStart) & "'")
            sb.Append(", C_TimeEnd = '" & Utility.DateVarie.GetStringaDataRovesciataGiornoOrario(dati.C_TimeEnd) & "'")
            sb.Append(", C_MoonDown = " & dati.C_MoonDown.ToString())
            sb.Append(", C_MoonPhaseMin = " & dati.C_MoonPhaseMin)
            sb.Append(", C_MoonPhaseMax = " & dati.C_MoonPhaseMax)
            sb.Append(", C_MoonDistanceDegree = " & Me.NormalizeSQLDouble(dati.C_MoonDistanceDegree))
            ' C_HFDMeanLimit alone is sent as an OLE DB parameter. The ? placeholder is
            ' positional, so the name given to AddWithValue is ignored. If more placeholders are
            ' introduced, parameters must be added in the order they appear in the text.
            sb.Append(", C_HFDMeanLimit = ?")
            sb.Append(", C_MaxTimeForDay = " & Me.NormalizeSQLDouble(dati.C_MaxTimeForDay))
            sb.Append(", C_AirmassMin = " & Me.NormalizeSQLDouble(dati.C_AirmassMin))
            sb.Append(", C_AirmassMax = " & Me.NormalizeSQLDouble(dati.C_AirmassMax))

            sb.Append(" WHERE Guid = '" & Me.NormalizeSQL(dati.UID) & "'")

            Dim cmd As New OleDb.OleDbCommand(sb.ToString, conn)
            cmd.Parameters.AddWithValue("@C_HFDMeanLimit", dati.C_HFDMeanLimit)
            cmd.ExecuteNonQuery()
            cmd.Dispose()

            Return True
        Catch ex As Exception
            Me.LastError = ex.Message
            Return False
        Finally
            disconnetti(conn)
        End Try
    End Function


    ''' <summary>
    ''' Inserts a TargetList row keyed by dati.UID with all constraint fields. DateCreation comes
    ''' from the local clock at insert time, not from dati, and GetTargetFromSet sorts targets by
    ''' it.
    ''' </summary>
    Public Function AddTarget(ByRef dati As TargetVO) As Boolean
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)

            sb.Clear()
            sb.Append("INSERT INTO TargetList ( ")
            sb.Append("Guid")
            sb.Append(", RefGuidSet")
            sb.Append(", RefGuidBaseSequence")
            sb.Append(", TargetName")
            sb.Append(", RAJ2000")
            sb.Append(", DECJ2000")
            sb.Append(", PA")
            sb.Append(", Status")
            sb.Append(", StatusOp")
            sb.Append(", [Priority]")
            sb.Append(", Note")
            sb.Append(", DateCreation")
            sb.Append(", C_Mask")
            sb.Append(", C_AltMin")
            sb.Append(", C_SqmMin")
            sb.Append(", C_HAStart")
            sb.Append(", C_HAEnd")
            sb.Append(", C_DateStart")
            sb.Append(", C_DateEnd")
            sb.Append(", C_TimeStart")
            sb.Append(", C_TimeEnd")
            sb.Append(", C_MoonDown")
            sb.Append(", C_MoonPhaseMin")
            sb.Append(", C_MoonPhaseMax")
            sb.Append(", C_MoonDistanceDegree")
            sb.Append(", C_HFDMeanLimit")
            sb.Append(", C_MaxTimeForDay")
            sb.Append(", C_AirmassMin")
            sb.Append(", C_AirmassMax")
            sb.Append(") VALUES ( ")
            sb.Append("'" & Me.NormalizeSQL(dati.UID) & "'")
            sb.Append(", '" & Me.NormalizeSQL(dati.RefGuidSet) & "'")
            sb.Append(", '" & Me.NormalizeSQL(dati.RefGuidBaseSequence) & "'")
            sb.Append(", '" & Me.NormalizeSQL(dati.TargetName) & "'")
            sb.Append(", " & Me.NormalizeSQLDouble(dati.RAJ2000))
            sb.Append(", " & Me.NormalizeSQLDouble(dati.DECJ2000))
            sb.Append(", " & Me.NormalizeSQLDouble(dati.PA))
            sb.Append(", " & CStr(dati.Status))
            sb.Append(", " & CStr(dati.StatusOp))
            sb.Append(", " & CStr(dati.Priority))
            sb.Append(", '" & Me.NormalizeSQL(dati.Note) & "'")


            ' Now fills DateCreation, at the position matching that column in the list after Note.
            sb.Append(", '" & Utility.DateVarie.GetStringaDataRovesciataGiornoOrario(Now) & "'")
            sb.Append(", '" & Me.NormalizeSQL(dati.C_Mask) & "'")
            sb.Append(", " & Me.NormalizeSQLDouble(dati.C_AltMin))
            sb.Append(", " & Me.NormalizeSQLDouble(dati.C_SqmMin))
            sb.Append(", " & Me.NormalizeSQLDouble(dati.C_HAStart))
            sb.Append(", " & Me.NormalizeSQLDouble(dati.C_HAEnd))
            sb.Append(", '" & Utility.DateVarie.GetStringaDataRovesciataGiornoOrario(dati.C_DateStart) & "'")
            sb.Append(", '" & Utility.DateVarie.GetStringaDataRovesciataGiornoOrario(dati.C_DateEnd) & "'")
            sb.Append(", '" & Utility.DateVarie.GetStringaDataRovesciataGiornoOrario(dati.C_TimeStart) & "'")
            sb.Append(", '" & Utility.DateVarie.GetStringaDataRovesciataGiornoOrario(dati.C_TimeEnd) & "'")
            sb.Append(", " & dati.C_MoonDown.ToString())
            sb.Append(", " & dati.C_MoonPhaseMin)
            sb.Append(", " & dati.C_MoonPhaseMax)
            sb.Append(", " & Me.NormalizeSQLDouble(dati.C_MoonDistanceDegree))
            ' Positional placeholder for C_HFDMeanLimit, filled by the parameter added once the
            ' command is built.
            sb.Append(", ?")
            sb.Append(", " & dati.C_MaxTimeForDay)
            sb.Append(", " & Me.NormalizeSQLDouble(dati.C_AirmassMin))
            sb.Append(", " & Me.NormalizeSQLDouble(dati.C_AirmassMax))
            sb.Append(")"c)


            Dim cmd As New OleDb.OleDbCommand(sb.ToString, conn)
            cmd.Parameters.AddWithValue("@C_HFDMeanLimit", dati.C_HFDMeanLimit)
            cmd.ExecuteNonQuery()
            cmd.Dispose()

            Return True
        Catch ex As Exception
            Me.LastError = ex.Message
            Return False
        Finally
            disconnetti(conn)
        End Try
    End Function

    ''' <summary>
    ''' Deletes only the TargetList row. Shots in TargetListShots whose RefGuidTarget points to this
    ''' target are not removed here.
    ''' </summary>
    Public Function RemoveTarget(ByVal RefGuid As String) As Boolean
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)

            sb.Clear()
            sb.Append("DELETE FROM TargetList WHERE Guid = '" & Me.NormalizeSQL(RefGuid) & "'")

            Dim cmd2 As New OleDb.OleDbCommand(sb.ToString, conn)
            cmd2.ExecuteNonQuery()
            cmd2.Dispose()

            Return True
        Catch ex As Exception
            Me.LastError = ex.Message
            Return False
        Finally
            disconnetti(conn)
        End Try
    End Function

    ''' <summary>
    ''' Rewrites a shot's fields by Guid except Order, which in this class only AddShot and MoveShot
    ''' assign, so editing a shot keeps its place in the sequence. An unmatched UID still returns
    ''' True.
    ''' </summary>
    Public Function UpdateShot(ByRef dati As ShotVO) As Boolean
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)

            sb.Append("UPDATE TargetListShots  ")
            sb.Append("SET RefGuidTarget = '" & Me.NormalizeSQL(dati.RefGuidTarget) & "'")
            sb.Append(", Label = '" & Me.NormalizeSQL(dati.Label) & "'")
            ' Integer fields are concatenated directly. Gain, Offset and Exposure go through
            ' NormalizeSQLDouble to get a dot decimal separator.
            sb.Append(", FilterIndex = " & dati.FilterIndex)
            sb.Append(", Num = " & dati.Num)
            sb.Append(", Bin = " & dati.Bin)
            sb.Append(", ReadoutMode = " & dati.ReadoutMode)
            sb.Append(", [Type] = " & dati.Type)
            sb.Append(", Speed = " & dati.Speed)
            sb.Append(", Gain = " & Me.NormalizeSQLDouble(dati.Gain))
            sb.Append(", Offset = " & Me.NormalizeSQLDouble(dati.Offset))
            sb.Append(", Exposure = " & Me.NormalizeSQLDouble(dati.Exposure))
            sb.Append(", Done = " & dati.Done.ToString())
            sb.Append(", Enabled = " & dati.Enabled.ToString())

            sb.Append(" WHERE Guid = '" & Me.NormalizeSQL(dati.UID) & "'")

            Dim cmd As New OleDb.OleDbCommand(sb.ToString, conn)
            cmd.ExecuteNonQuery()
            cmd.Dispose()

            Return True
        Catch ex As Exception
            Me.LastError = ex.Message
            Return False
        Finally
            disconnetti(conn)
        End Try
    End Function

    ''' <summary>
    ''' Appends a shot at the end of its target's sequence. The next Order is computed from the
    ''' database, and any Order already set in dati is ignored.
    ''' </summary>
    Public Function AddShot(ByRef dati As ShotVO) As Boolean
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)

            '' recupero il numero dell'ultima Order
            sb.Clear()
            ' NVL turns the MAX over no rows into 0, so a target's first shot gets Order 1. With
            ' existing orders 1, 2 and 3, the new shot gets 4.
            sb.Append("SELECT NVL(MAX(TargetListShots.[Order]), 0) FROM TargetListShots WHERE TargetListShots.RefGuidTarget = '" & Me.NormalizeSQL(dati.RefGuidTarget) & "'")

            Dim cmd As New OleDb.OleDbCommand(sb.ToString, conn)
            ' Gaps left by RemoveShot are not filled here. For example, orders 1 and 3 give the
            ' new shot 4 until MoveShot renumbers the sequence.
            Dim maxord As Integer = cmd.ExecuteScalar
            cmd.Dispose()
            maxord += 1

            sb.Clear()
            sb.Append("INSERT INTO TargetListShots ( ")
            sb.Append("Guid")
            sb.Append(", RefGuidTarget")
            sb.Append(", Label")
            sb.Append(", FilterIndex")
            sb.Append(", Num")
            sb.Append(", Bin")
            sb.Append(", ReadoutMode")
            sb.Append(", [Type]")
            sb.Append(", Speed")
            sb.Append(", Gain")
            sb.Append(", [Offset]")
            sb.Append(", Exposure")
            sb.Append(", [Order]")
            sb.Append(", Done")
            sb.Append(", Enabled")
            sb.Append(") VALUES ( ")
            sb.Append("'" & Me.NormalizeSQL(dati.UID) & "'")
            sb.Append(", '" & Me.NormalizeSQL(dati.RefGuidTarget) & "'")
            sb.Append(", '" & Me.NormalizeSQL(dati.Label) & "'")
            sb.Append(", " & dati.FilterIndex)
            sb.Append(", " & dati.Num)
            sb.Append(", " & dati.Bin)
            sb.Append(", " & dati.ReadoutMode)
            sb.Append(", " & dati.Type)
            sb.Append(", " & dati.Speed)
            sb.Append(", " & Me.NormalizeSQLDouble(dati.Gain))
            sb.Append(", " & Me.NormalizeSQLDouble(dati.Offset))
            sb.Append(", " & Me.NormalizeSQLDouble(dati.Exposure))
            sb.Append(", " & maxord)
            sb.Append(", " & dati.Done.ToString())
            sb.Append(", " & dati.Enabled.ToString())
            sb.Append(")"c)

            Dim cmd2 As New OleDb.OleDbCommand(sb.ToString, conn)
            cmd2.ExecuteNonQuery()
            cmd2.Dispose()

            Return True
        Catch ex As Exception
            Me.LastError = ex.Message
            Return False
        Finally
            disconnetti(conn)
        End Try
    End Function

    ''' <summary>
    ''' Reorders the shots of the target that owns GuidRefShot. movetype 0 moves the shot first, 1
    ''' one place earlier, 2 one place later, 3 last, and any other value keeps the current
    ''' sequence. The sibling shots are loaded in Order sequence, reordered in memory by the
    ''' getselectedshot_ helpers, and each resulting Order is written back with its own UPDATE.
    ''' </summary>
    Public Function MoveShot(ByVal GuidRefShot As String, ByVal movetype As Integer) As Boolean
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)

            '' recupero le righe associate allo scatto

            sb.Append("SELECT * FROM TargetListShots WHERE TargetListShots.RefGuidTarget IN ( SELECT RefGuidTarget FROM TargetListShots WHERE Guid = '" & Me.NormalizeSQL(GuidRefShot) & "' ) ORDER BY TargetListShots.[Order]")

            ' The query finds the owning target through a subquery on the shot's Guid, so an
            ' unknown GUID yields no rows. Only Guid and Order are loaded, because nothing else is
            ' written back.
            Dim resdati As New List(Of ShotVO)

            Dim itm As ShotVO

            Dim cmd As New OleDb.OleDbCommand(sb.ToString, conn)
            Dim rdr As OleDb.OleDbDataReader = cmd.ExecuteReader
            If rdr.HasRows Then
                While rdr.Read
                    itm = New ShotVO

                    itm.UID = rdr("Guid")
                    itm.Order = rdr("Order")

                    resdati.Add(itm)
                End While
            End If
            rdr.Close()
            cmd.Dispose()

            ' Starts empty and is passed ByRef. The helpers fill it or replace it with resdati;
            ' for an empty resdati they leave it empty, so the update loop does nothing and the
            ' call still returns True.
            Dim resdati2 As New List(Of ShotVO)

            Select Case movetype
                Case 0
                    Me.getselectedshot_Movezero(GuidRefShot, resdati, resdati2)
                Case 1
                    Me.getselectedshot_MoveSx(GuidRefShot, resdati, resdati2)
                Case 2
                    Me.getselectedshot_MoveDx(GuidRefShot, resdati, resdati2)
                Case 3
                    Me.getselectedshot_Moveone(GuidRefShot, resdati, resdati2)
                Case Else
                    ' Unknown movetype: the loaded Order values are written back unchanged.
                    resdati2 = resdati
            End Select

            '' aggiorno le righe
            For Each shot In resdati2
                ' One UPDATE per shot on the same connection, with no transaction around the loop.
                ' A failure midway leaves earlier rows renumbered and later ones not, and the
                ' method returns False.
                sb.Clear()
                sb.Append("UPDATE TargetListShots  ")
                sb.Append("SET [Order] = " & shot.Order)
                sb.Append(" WHERE Guid = '" & Me.NormalizeSQL(shot.UID) & "'")

                cmd = New OleDb.OleDbCommand(sb.ToString, conn)
                cmd.ExecuteNonQuery()
                cmd.Dispose()
            Next

            Return True
        Catch ex As Exception
            Me.LastError = ex.Message
            Return False
        Finally
            disconnetti(conn)
        End Try
    End Function

    ''' <summary>
    ''' Deletes one shot by Guid without renumbering the rest. The gap in Order remains until
    ''' MoveShot rewrites the sequence, and AddShot keeps counting from the highest Order.
    ''' </summary>
    Public Function RemoveShot(ByVal RefGuid As String) As Boolean
        Dim conn As OleDb.OleDbConnection = Nothing

        Dim sb As New Text.StringBuilder
        Try
            If Not connettishared(conn) Then Throw New Exception(Me.LastError)

            sb.Clear()
            sb.Append("DELETE FROM TargetListShots WHERE Guid = '" & Me.NormalizeSQL(RefGuid) & "'")

            Dim cmd2 As New OleDb.OleDbCommand(sb.ToString, conn)
            cmd2.ExecuteNonQuery()
            cmd2.Dispose()

            Return True
        Catch ex As Exception
            Me.LastError = ex.Message
            Return False
        Finally
            disconnetti(conn)
        End Try
    End Function

End Class
