Namespace Utility
    ''' <summary>
    ''' FIFO of coded messages shared between threads.
    ''' </summary>
    Public Class CodaMessaggi

        Public Class Messaggio
            Public mCODICE As Long
        End Class

        Private ReadOnly _SyncLock As New Object
        Private ReadOnly _Queue As New Queue(Of Messaggio)

        Public Sub AccodaMessaggio(codice As Long)
            SyncLock _SyncLock
                _Queue.Enqueue(New Messaggio With {.mCODICE = codice})
            End SyncLock
        End Sub

        ''' <summary>
        ''' Nothing when the queue is empty.
        ''' </summary>
        Public Function GetMessaggio() As Messaggio
            SyncLock _SyncLock
                If _Queue.Count = 0 Then Return Nothing
                Return _Queue.Dequeue
            End SyncLock
        End Function

        Public Sub AzzeroCoda()
            SyncLock _SyncLock
                _Queue.Clear()
            End SyncLock
        End Sub

    End Class
End Namespace
