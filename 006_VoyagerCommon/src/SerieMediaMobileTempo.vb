''' <summary>
''' Keeps a moving average over the values added within the last TimeFrame, not over a fixed count.
''' Each value is queued with its UTC arrival time. ClearOldValue drops entries from the front once
''' their age reaches TimeFrame and subtracts them from the running sum; it runs before each add and
''' inside IsValidMean. frameValido becomes True the first time any entry ages out, which shows the
''' series has covered a full window. Access to the queue and the sum goes through the LOCK object.
''' </summary>
Public Class SerieMediaMobileTempo
    Public LOCK As New Object
    Public LastValue As Double
    Public LastMean As Double
    Public SommaMessi As Double
    Public Dati As Queue(Of DataDouble)
    Public TimeFrame As TimeSpan
    Private frameValido As Boolean = False

    Public Sub New(ByVal FrameTime As TimeSpan)
        SyncLock LOCK
            LastMean = 0
            SommaMessi = 0
            TimeFrame = FrameTime
            Dati = New Queue(Of DataDouble)
            Dati.Clear()
            frameValido = False
        End SyncLock
    End Sub

    Public Sub Reframe(ByVal FrameTime As TimeSpan)
        SyncLock LOCK
            LastMean = 0
            SommaMessi = 0
            TimeFrame = FrameTime
            Dati.Clear()
            frameValido = False
        End SyncLock
    End Sub

    ''' <summary>
    ''' After old entries are dropped, at least two must still be inside the window.
    ''' </summary>
    Public Function IsValidMean() As Boolean
        SyncLock LOCK
            ClearOldValue()
            Return Dati.Count >= 2
        End SyncLock
    End Function

    Public Function IsValidFrame() As Boolean
        SyncLock LOCK
            Return frameValido
        End SyncLock
    End Function

    Public Sub Clear()
        SyncLock LOCK
            LastMean = 0
            SommaMessi = 0
            Dati.Clear()
            frameValido = False
        End SyncLock
    End Sub

    ''' <summary>
    ''' Entries are queued in arrival order, so the oldest is at the front and the loop can stop at
    ''' the first entry still inside the window. With a 10 s frame, an entry 10 s old or older is
    ''' removed, while one 9.9 s old stops the loop.
    ''' </summary>
    Public Sub ClearOldValue()
        SyncLock LOCK
            While Dati.Count > 0
                Dim t As DateTime = Dati.Peek.Tempo
                If DateTime.UtcNow.Subtract(t).TotalSeconds >= TimeFrame.TotalSeconds Then
                    SommaMessi -= Dati.Dequeue.Valore
                    frameValido = True
                Else
                    Exit While
                End If
            End While
        End SyncLock
    End Sub

    ''' <summary>
    ''' Old entries are dropped even when d is NaN, and a NaN is then discarded so it never enters
    ''' the sum. LastMean is recomputed only here, from the sum over the entries still in the
    ''' window. For example, 4 and 6 inside the window give a mean of 5.
    ''' </summary>
    Public Sub AddValue(ByVal d As Double)
        SyncLock LOCK
            ClearOldValue()
            If Double.IsNaN(d) Then
                Exit Sub
            End If
            Dati.Enqueue(New DataDouble(d, DateTime.UtcNow))
            SommaMessi += d
            LastValue = d
            LastMean = SommaMessi / Dati.Count
        End SyncLock
    End Sub

    Public Function GetMediaMobile() As Double
        Return LastMean
    End Function

    Public Overrides Function ToString() As String
        Dim sb As New Text.StringBuilder
        sb.Append("Frame:" + TimeFrame.TotalSeconds.ToString + "s")
        sb.Append(",EntryInsiemeDati:" & Dati.Count)
        sb.Append(",LastVal:" + LastValue.ToString)
        sb.Append(",MediaFrame:" & Math.Round(LastMean, 2))
        Return sb.ToString
    End Function
    '1.10.3.4	Get Array dati
    Public Function GetArrayDati() As Double()
        SyncLock LOCK
            Dim lista As New List(Of Double)
            Dim e2 As DataDouble() = Dati.ToArray
            For Each valore As DataDouble In e2
                lista.Add(valore.Valore)
            Next
            Return lista.ToArray
        End SyncLock
    End Function

    '1.10.3.5	Get Array fit X
    Public Function GetFitXArray() As Double()
        SyncLock LOCK
            Dim i As Integer
            Dim lista As New List(Of Double)
            i = 1
            Dim e2 As DataDouble() = Dati.ToArray
            For index = 0 To e2.Length - 1
                lista.Add(i)
                i += 1
            Next
            Return lista.ToArray
        End SyncLock
    End Function

    Public Class DataDouble
        Public Valore As Double
        Public Tempo As DateTime

        Sub New(ByVal _valore As Double, ByVal _tempo As DateTime)
            Valore = _valore
            Tempo = _tempo
        End Sub
    End Class

End Class
