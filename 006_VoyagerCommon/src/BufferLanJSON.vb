''' <summary>
''' Rebuilds whole records from text that arrives in arbitrary chunks. Add appends each chunk to a
''' pending buffer and splits it on a separator from u.df. Every complete, non-empty piece goes into
''' a FIFO queue, and the unfinished tail stays buffered. GetNextComunication hands out one record
''' at a time, or an empty string when none is ready.
''' </summary>
Public Class BufferLanJSON

    Private _SyncLock As New Object
    Private _String As Text.StringBuilder

    Private _queue As Queue(Of String)

    Public Sub New()
        Me._SyncLock = New Object
        _SyncLock = New Object
        _queue = New Queue(Of String)
        _String = New Text.StringBuilder
    End Sub

    Public Sub ClearBuffer()
        SyncLock Me._SyncLock
            Me._String.Length = 0
            Me._queue.Clear()
        End SyncLock
    End Sub

    Public Sub Add(ByVal data As String)
        Try
            ' Empty chunks are ignored; a Nothing chunk throws here and is swallowed by the Catch.
            If data.Length = 0 Then Exit Sub
            SyncLock Me._SyncLock
                Dim rows() As String
                Me._String.Append(data)
                ' With separator S, a buffer "aSbSc" gives rows a, b, c: a and b are queued and c
                ' stays as the unfinished tail; a buffer ending in S leaves an empty tail.
                rows = Split(Me._String.ToString, u.df(-164591417))
                If rows.Length > 1 Then
                    For i As Integer = 1 To rows.Length - 1
                        ' Consecutive separators produce empty rows, which are dropped rather than
                        ' queued.
                        If rows(i - 1) <> String.Empty Then
                            _queue.Enqueue(rows(i - 1))
                        End If
                    Next
                    Me._String.Length = 0
                    Me._String.Append(rows(rows.Length - 1))
                End If
            End SyncLock
        Catch ex As Exception

        End Try
    End Sub


    Public Function GetNextComunication() As String
        Try
            SyncLock Me._SyncLock
                If (_queue.Count > 0) Then
                    Return _queue.Dequeue
                End If
            End SyncLock
            ' An empty string means "no complete record yet", so a caller cannot tell that apart
            ' from an empty record; empty records are never queued anyway.
            Return String.Empty
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function


End Class
