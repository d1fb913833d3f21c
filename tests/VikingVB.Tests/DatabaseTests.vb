Imports System.Data.SQLite
Imports System.IO
Imports VoyagerCommon

Public Class DatabaseTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath, "db" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Cartella)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SQLiteConnection.ClearAllPools()
        Directory.Delete(Cartella, True)
    End Sub

    ''' <summary>
    ''' A new database made from the schema that ships with the program.
    ''' </summary>
    Private Function NuovoDB(schema As String) As String
        Dim file As String = Path.Combine(Cartella, Path.ChangeExtension(schema, ".db"))
        Using conn As New SQLiteConnection("Data Source=" & file)
            conn.Open()
            Using cmd As New SQLiteCommand(IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Schema", schema)), conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Return file
    End Function

    Private Function Motore() As RoboTargetEngine
        Dim e As New RoboTargetEngine
        e.SetDB(NuovoDB("VoyRT.sql"))
        Return e
    End Function

    Private Shared Function Target(uid As String, nome As String) As TargetVO
        Return New TargetVO With {.UID = uid, .RefGuidSet = "S1", .RefGuidBaseSequence = "B1", .TargetName = nome, .RAJ2000 = 10.5, .DECJ2000 = -20.25, .PA = 33,
            .Status = TargetVO.STATUS_ENUM.DISABLED, .StatusOp = TargetVO.STATUSOP_ENUM.RUNNING, .Priority = TargetVO.PRIORITY_ENUM.HIGH, .Note = "it's",
            .C_Mask = "ABC", .C_AltMin = 30, .C_SqmMin = 19.5, .C_HAStart = -2, .C_HAEnd = 3, .C_DateStart = New Date(2024, 1, 2), .C_DateEnd = New Date(2024, 12, 31, 23, 59, 0),
            .C_TimeStart = New Date(1970, 1, 1, 21, 30, 0), .C_TimeEnd = New Date(1970, 1, 1, 4, 15, 0), .C_MoonDown = True, .C_MoonPhaseMin = 5, .C_MoonPhaseMax = 60,
            .C_MoonDistanceDegree = 45, .C_HFDMeanLimit = 3.5, .C_MaxTimeForDay = 120, .C_AirmassMin = 1.1, .C_AirmassMax = 2.2}
    End Function

    Private Shared Function Shot(uid As String, target As String, label As String) As ShotVO
        Return New ShotVO With {.UID = uid, .RefGuidTarget = target, .Label = label, .FilterIndex = 2, .Num = 10, .Bin = 2, .ReadoutMode = 1, .Type = 1, .Speed = 3,
            .Gain = 100, .Offset = 50, .Exposure = 300.5, .Done = False, .Enabled = True}
    End Function

    <Fact>
    Public Sub AddsAndReadsBackEveryField()
        Dim e As RoboTargetEngine = Motore()
        Assert.True(e.AddBaseSequence(New BaseSequenceVO With {.UID = "B1", .Name = "Sequenza", .FileName = "seq.s2q", .ProfileName = "P", .IsDefault = True, .Note = "n"}), e.LastError)
        Assert.True(e.AddSet(New SetVO With {.UID = "S1", .Name = "Set uno", .ProfileName = "P", .Status = SetVO.STATUS_ENUM.DISABLED, .Note = "note"}), e.LastError)
        Assert.True(e.AddTarget(Target("T1", "M31")), e.LastError)
        Assert.True(e.AddTarget(Target("T2", "M42")), e.LastError)
        Assert.True(e.AddShot(Shot("H1", "T1", "Lum")), e.LastError)
        Assert.True(e.AddShot(Shot("H2", "T1", "Red")), e.LastError)

        Dim b As BaseSequenceVO = Assert.Single(e.GetBaseSequenceFromProfile("P"))
        Assert.Equal({"B1", "Sequenza", "seq.s2q", "P", "n"}, {b.UID, b.Name, b.FileName, b.ProfileName, b.Note})
        Assert.True(b.IsDefault)
        Dim s As SetVO = Assert.Single(e.GetSetFromProfile("P"))
        Assert.Equal({"S1", "Set uno", "note"}, {s.UID, s.Name, s.Note})
        Assert.Equal(SetVO.STATUS_ENUM.DISABLED, s.Status)
        Assert.Empty(e.GetSetFromProfile("altro"))

        Dim targets As List(Of TargetVO) = e.GetTargetFromSet("S1")
        Assert.Equal({"M31", "M42"}, targets.Select(Function(t) t.TargetName))
        Dim t1 As TargetVO = targets(0), atteso As TargetVO = Target("T1", "M31")
        For Each campo As Reflection.FieldInfo In GetType(TargetVO).GetFields
            If campo.Name = "DateCreation" OrElse campo.Name = "SetName" OrElse campo.Name = "BaseSequenceName" OrElse campo.Name = "ProfileName" Then Continue For
            Assert.True(Equals(campo.GetValue(atteso), campo.GetValue(t1)), campo.Name & ": " & campo.GetValue(t1)?.ToString)
        Next
        Assert.Equal("Set uno", t1.SetName)
        Assert.Equal("Sequenza", t1.BaseSequenceName)
        Assert.Equal("P", t1.ProfileName)
        Assert.True(Math.Abs((Now - t1.DateCreation).TotalMinutes) < 5)

        Dim shots As List(Of ShotVO) = e.GetShotFromTarget("T1")
        Assert.Equal({"Lum", "Red"}, shots.Select(Function(h) h.Label))
        Dim h1 As ShotVO = shots(0)
        Assert.Equal({2, 10, 2, 1, 1, 3, 100, 50, 1}, {h1.FilterIndex, h1.Num, h1.Bin, h1.ReadoutMode, h1.Type, h1.Speed, h1.Gain, h1.Offset, h1.Order})
        Assert.Equal(300.5, h1.Exposure)
        Assert.Equal(2, shots(1).Order)
        Assert.Equal(1, e.GetVersionDataBase)
    End Sub

    <Fact>
    Public Sub UpdatesMovesAndRemoves()
        Dim e As RoboTargetEngine = Motore()
        e.AddBaseSequence(New BaseSequenceVO With {.UID = "B1", .Name = "Seq", .FileName = "f", .ProfileName = "P"})
        e.AddSet(New SetVO With {.UID = "S1", .Name = "Set", .ProfileName = "P"})
        e.AddTarget(Target("T1", "M31"))
        For Each n As String In {"A", "B", "C"}
            e.AddShot(Shot(n, "T1", n))
        Next

        Assert.True(e.UpdateSet(New SetVO With {.UID = "S1", .Name = "Nuovo", .Note = "x"}))
        Assert.Equal("Nuovo", e.GetSetFromProfile("P")(0).Name)
        Dim t As TargetVO = Target("T1", "M33")
        t.C_HFDMeanLimit = 4.25
        t.RAJ2000 = 1.5
        Assert.True(e.UpdateTarget(t), e.LastError)
        Dim letto As TargetVO = e.GetTargetFromSet("S1")(0)
        Assert.Equal({"M33"}, {letto.TargetName})
        Assert.Equal({4.25, 1.5}, {letto.C_HFDMeanLimit, letto.RAJ2000})
        Dim h As ShotVO = Shot("B", "T1", "Blu")
        h.Num = 7
        h.Done = True
        Assert.True(e.UpdateShot(h))
        Dim b As ShotVO = e.GetShotFromTarget("T1")(1)
        Assert.Equal("Blu", b.Label)
        Assert.Equal(7, b.Num)
        Assert.True(b.Done)

        Assert.True(e.MoveShot("C", 0))
        Assert.Equal({"C", "A", "B"}, e.GetShotFromTarget("T1").Select(Function(x) x.UID))
        Assert.True(e.MoveShot("C", 3))
        Assert.Equal({"A", "B", "C"}, e.GetShotFromTarget("T1").Select(Function(x) x.UID))

        Assert.True(e.RemoveShot("A"))
        Assert.Equal({"B", "C"}, e.GetShotFromTarget("T1").Select(Function(x) x.UID))
        Assert.False(e.RemoveBaseSequence("B1"))
        Assert.Contains("linked", e.LastError)
        Assert.True(e.RemoveTarget("T1"))
        Assert.Empty(e.GetTargetFromSet("S1"))
        Assert.Empty(e.GetShotFromTarget("T1"))
        Assert.True(e.RemoveSet("S1"))
        Assert.Empty(e.GetSetFromProfile(""))
        Assert.True(e.RemoveBaseSequence("B1"))
        Assert.Empty(e.GetBaseSequenceFromProfile(""))
    End Sub

    <Fact>
    Public Sub ClearDataEmptiesItsTablesAndOrphanShots()
        Dim e As RoboTargetEngine = Motore()
        Dim file As String = Path.Combine(Cartella, "VoyRT.db")
        e.AddShot(Shot("X", "nessuno", "orfano"))
        Using conn As New SQLiteConnection("Data Source=" & file)
            conn.Open()
            Using cmd As New SQLiteCommand("INSERT INTO Logger DEFAULT VALUES; INSERT INTO Note DEFAULT VALUES;", conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Assert.True(CBool(e.ClearData))
        Using conn As New SQLiteConnection("Data Source=" & file)
            conn.Open()
            Using cmd As New SQLiteCommand("SELECT (SELECT COUNT(*) FROM Logger) + (SELECT COUNT(*) FROM Note) + (SELECT COUNT(*) FROM DBShot)", conn)
                Assert.Equal(0L, cmd.ExecuteScalar)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ShotDataIsReadBack()
        Dim d As New RoboDataEngine
        Dim file As String = NuovoDB("VoyData.sql")
        d.SetDB(file)
        Using conn As New SQLiteConnection("Data Source=" & file)
            conn.Open()
            Using cmd As New SQLiteCommand("INSERT INTO ShotData (GuidShot, GuidSequence, GuidInstance, Done) VALUES ('s', 'q', 'i', 3)", conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Assert.Equal(3, d.GetDone("s", "i", "q"))
        Assert.Equal(0, d.GetDone("s", "altra", "q"))
        Assert.Equal(1, d.GetVersionDataBase)
        Assert.True(d.UpdateDataBase(1))
    End Sub

    <Fact>
    Public Sub AMissingOrWrongDatabaseGivesTheEnginesOwnError()
        Dim e As New RoboTargetEngine
        e.SetDB(Path.Combine(Cartella, "vuoto.db"))
        Assert.Null(e.GetSetFromProfile(""))
        Assert.False(String.IsNullOrEmpty(e.LastError))
        Assert.False(e.AddSet(New SetVO With {.UID = "S"}))
        Assert.Equal(-1, e.GetVersionDataBase)

        Dim d As New RoboDataEngine
        d.SetDB(Path.Combine(Cartella, "manca.db"))
        Assert.Equal(-1, d.GetDone("s", "i", "q"))
        Assert.Equal(-1, d.GetVersionDataBase)
        Assert.False(String.IsNullOrEmpty(d.LastError))
        Assert.False(File.Exists(Path.Combine(Cartella, "manca.db")))
    End Sub

    <Fact>
    Public Sub RoboClipListsCountTheirRows()
        Dim c As New RoboClipHelper
        c.AddNewRow("M31", 10.68, 41.27, "00 42 44", "+41 16 09", "12.5", "G", "n", "u1", False, 1, 1, "", False, 0, 0, 0, 3.76, 800)
        c.AddNewRow("M31", 10.68, 41.27, "00 42 44", "+41 16 09", "0", "G", "n", "u2", True, 2, 2, "1;2", True, 10, 100, 100, 3.76, 800)
        Assert.Equal(2, c.Count)
        Assert.Equal(12.5, c.DS.Tables("RoboClip").Rows(0)("PA"))
        Dim tiles As New RoboClipTilesHelper
        tiles.AddNewRow("T1", 1, 2, "a", "b", "3")
        Assert.Equal(1, tiles.Count)
        Assert.Throws(Of ArgumentException)(Sub() tiles.AddNewRow("T2", 1, 2, "a", "b", "non numero"))
        Assert.Equal(1, tiles.Count)
    End Sub

End Class
