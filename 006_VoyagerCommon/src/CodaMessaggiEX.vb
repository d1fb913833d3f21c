''' <summary>
''' A FIFO queue of MessaggioEX guarded by one lock. AccodaMessaggio wraps an action and an optional
''' object into a new message, enqueues it and returns the message's GUID_ID. GetMessaggio removes
''' the oldest message. When an enqueue fails, its exception text is kept for GetLastError.
''' </summary>
Public Class CodaMessaggiEX
    Private _SyncLock As New Object
    Private _Queue As Queue(Of MessaggioEX)
    Private _LastError As String

    Public Sub New()
        _Queue = New Queue(Of MessaggioEX)
    End Sub

    ReadOnly Property IsEmpty As Boolean
        Get
            SyncLock _SyncLock
                Return (Me._Queue.Count = 0)
            End SyncLock
        End Get
    End Property

    Public Function AccodaMessaggio(ByVal _AzioneMessaggio As MessaggioEX.AZIONE_MESSAGGIO_ENUM, Optional ByRef _Oggetto As Object = Nothing) As System.Guid
        Try
            SyncLock Me._SyncLock
                Dim msg As New MessaggioEX
                msg.AzioneMessaggio = _AzioneMessaggio
                ' The ByRef object is stored as a reference only; a later change to that reference
                ' by the caller does not reach the queued message.
                msg.Oggetto = _Oggetto
                Me._Queue.Enqueue(msg)
                Return msg.GUID_ID
            End SyncLock
        Catch ex As Exception
            _LastError = ex.Message
            ' On failure Nothing becomes the empty Guid, which callers can test for.
            Return Nothing
        End Try
    End Function

    Public Sub AzzeroCoda()
        SyncLock Me._SyncLock
            Try
                Me._Queue.Clear()
            Catch ex As Exception

            End Try
        End SyncLock
    End Sub

    ReadOnly Property GetLastError As String
        Get
            Return Me._LastError
        End Get
    End Property

    Public Function GetMessaggio() As MessaggioEX
        Try
            SyncLock Me._SyncLock
                ' Dequeue on an empty queue throws; the Catch turns that into Nothing, so callers
                ' should check IsEmpty or test for Nothing.
                Return _Queue.Dequeue
            End SyncLock
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Overrides Function ToString() As String
        Dim out As New System.Text.StringBuilder
        Dim index As Integer = 1
        SyncLock Me._SyncLock
            ' Messages are listed oldest first, numbered from 1, with the lock held so the queue
            ' cannot change mid-walk.
            For Each item As MessaggioEX In Me._Queue
                out.AppendLine(u.df(-164591412) & index & u.df(-164591363) & item.ToString & u.df(-164591383))
                index += 1
            Next
        End SyncLock
        Return out.ToString
    End Function

End Class
