' Reads from a SQLite database file whose path is set by SetDB: the schema version from the
' Version table and the Done value of one shot from ShotData. Each query opens its own connection
' through ConnectDB and closes it through DisconnectDB in a Finally block, so no connection
' outlives a call. Errors are caught rather than thrown to callers; the message goes to LastError
' and the query returns -1. SetDB must point to an existing file first, because the connection
' will not create a missing database.
Imports System.Data.SQLite
Imports System.Threading
Public Class RoboDataEngine
    Public Const VersioneDB As Integer = 1
    Public Const ROBODATA_DB As String = "VoyData.db"

    ''' <summary>
    ''' Serializes access to the path set in SetDB and to LastError.
    ''' </summary>
    Private _lockobj As Object = New Object

    Private _LastError As String
    Private _FileDBSQLite As String
    Private _basedir As String

    Sub New()
        LastError = String.Empty
    End Sub

    Private Function ConnectDB(ByRef conx As SQLiteConnection) As Boolean
        Try
            ' VB treats Nothing as equal to an empty string, so a path that SetDB never set also
            ' fails here, leaving "bad DB" in LastError.
            If _FileDBSQLite = String.Empty Then
                Throw New Exception("bad DB")
            End If
            ' FailIfMissing=True makes Open throw when the file does not exist, instead of
            ' creating an empty database.
            conx = New SQLiteConnection("DATA SOURCE =" & _FileDBSQLite & ";Version=3;New=False;Compress=True;BinaryGUID=True;FailIfMissing=True;")
            conx.Open()
            Return True
        Catch ex As Exception
            LastError = ex.Message
            Return False
        End Try
    End Function

    Private Function DisconnectDB(ByRef conx As SQLiteConnection) As Boolean
        Try
            ' When ConnectDB has failed, the connection is Nothing, so this returns True without
            ' doing anything; ByRef lets it clear the caller's variable.
            If Not IsNothing(conx) Then
                conx.Close()
                conx.Dispose()
                conx = Nothing
            End If
            Return True
        Catch ex As Exception
            LastError = ex.Message
            Return False
        End Try
    End Function

    Function NormalizeSQL(text As String) As String
        ' Doubles single quotes for use inside an SQL string literal, so it's becomes it''s.
        Return text.Replace("'", "''")
    End Function

    Function NormalizeSQLDouble(n As Double) As String
        Return Convert.ToString(n, System.Globalization.CultureInfo.InvariantCulture) 'come separatore dei decimali vuole il . altrimenti non funziona
    End Function

    Sub SetDB(pathNameDB As String)
        SyncLock _lockobj
            _FileDBSQLite = pathNameDB
        End SyncLock ' Thread is released.
    End Sub

    Property LastError() As String
        Get
            SyncLock _lockobj
                Return _LastError
            End SyncLock ' Thread is released.
        End Get
        Set(ByVal Value As String)

            SyncLock _lockobj
                _LastError = Value
            End SyncLock ' Thread is released.

        End Set
    End Property

    Function GetVersionDataBase() As Integer
        Dim conx As System.Data.SQLite.SQLiteConnection = Nothing
        Dim stSQL As New System.Text.StringBuilder
        Dim version As Integer = -1
        Try
            If ConnectDB(conx) Then
            Else
                Throw New Exception(LastError)
            End If


            stSQL.Append("SELECT VersioneDB FROM Version;")

            Dim cmd As SQLiteCommand
            cmd = New SQLiteCommand(stSQL.ToString, conx)
            Dim rdr As SQLiteDataReader = cmd.ExecuteReader

            If rdr.HasRows Then

                While rdr.Read

                    ' If the Version table holds several rows, the last one read wins; if it holds
                    ' none, version stays -1.
                    version = rdr("VersioneDB")

                End While
            End If

            rdr.Close()
            cmd.Dispose()

            Return version

        Catch ex As Exception
            LastError = ex.Message
            Return -1
        Finally
            DisconnectDB(conx)
        End Try
    End Function

    Function GetDone(_GuidShot As String, _GuidInstance As String, _GuidSequence As String) As Integer
        Dim conx As System.Data.SQLite.SQLiteConnection = Nothing
        Dim stSQL As New System.Text.StringBuilder
        Dim Done As Integer = 0
        Try
            ' A Nothing, empty or blank shot id returns 0 before any connection is opened, the
            ' same value as a shot with no matching row.
            If IsNothing(_GuidShot) Then Return 0
            If _GuidShot = String.Empty Then Return 0
            If _GuidShot.Trim = String.Empty Then Return 0

            If ConnectDB(conx) Then
            Else
                Throw New Exception(LastError)
            End If


            stSQL.Append("SELECT Done FROM ShotData DS ")

            stSQL.Append(" WHERE  DS.GuidShot = @GuidShot")
            stSQL.Append(" AND  DS.GuidSequence = @GuidSequence")
            stSQL.Append(" AND  DS.GuidInstance = @GuidInstance")

            Dim cmd As SQLiteCommand
            cmd = New SQLiteCommand(stSQL.ToString, conx)
            cmd.Parameters.AddWithValue("@GuidShot", _GuidShot)
            cmd.Parameters.AddWithValue("@GuidSequence", _GuidSequence)
            cmd.Parameters.AddWithValue("@GuidInstance", _GuidInstance)
            Dim rdr As SQLiteDataReader = cmd.ExecuteReader

            If rdr.HasRows Then

                While rdr.Read

                    ' If more than one row matches, the last Done value read is returned.
                    Done = rdr("Done")

                End While
            End If

            rdr.Close()
            cmd.Dispose()

            Return Done

        Catch ex As Exception
            LastError = ex.Message
            ' Returning -1 on error keeps failure apart from the 0 returned for no match or a
            ' blank id.
            Return -1
        Finally
            DisconnectDB(conx)
        End Try
    End Function


    Function UpdateDataBase(FromVersion As Integer) As Boolean
        Return True
    End Function


End Class
