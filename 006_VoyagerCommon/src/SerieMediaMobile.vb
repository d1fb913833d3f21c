''' <summary>
''' Keeps a moving average over the last Frame values added. AddValue queues each value in Dati and
''' keeps a running sum, dropping the oldest value once Frame values are held, so each add costs the
''' same. Members that touch the queue or counters take the LOCK object first, and IsValidMean tells
''' whether the window is full. GetArrayDati returns a snapshot of the window, and GetFitXArray
''' gives the matching positions, counted from 1.
''' </summary>
Public Class SerieMediaMobile
    Public LOCK As New Object
    Public LastValue As Double
    Public LastMean As Double
    Public Messi As Integer
    Public SommaMessi As Double
    Public Frame As Integer
    Public Dati As Queue(Of Double)

    Public Sub New(ByVal FrameLenght As Integer)
        SyncLock LOCK
            LastMean = 0
            Messi = 0
            SommaMessi = 0
            Frame = FrameLenght
            Dati = New Queue(Of Double)
            Dati.Clear()
        End SyncLock
    End Sub

    Public Sub Reframe(ByVal FrameLenght As Integer)
        SyncLock LOCK
            LastMean = 0
            Messi = 0
            SommaMessi = 0
            Frame = FrameLenght
            Dati.Clear()
        End SyncLock
    End Sub

    Public Function IsValidMean() As Boolean
        SyncLock LOCK
            Return Messi = Frame
        End SyncLock
    End Function

    Public Sub Clear()
        SyncLock LOCK
            LastMean = 0
            Messi = 0
            SommaMessi = 0
            Dati.Clear()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Worked example with Frame 3: adding 2, 4 and 6 gives a sum of 12 and a mean of 4. Adding 8
    ''' pushes Messi to 4, which is clamped back to 3 while 2 is dequeued, so the sum becomes 18 and
    ''' the mean 6.
    ''' </summary>
    Public Sub AddValue(ByVal d As Double)
        SyncLock LOCK
            Messi += 1
            If Messi > Frame Then
                Messi = Frame
                SommaMessi -= Dati.Dequeue
            End If
            SommaMessi += d
            LastValue = d
            Dati.Enqueue(d)
            LastMean = SommaMessi / Messi
        End SyncLock
    End Sub

    Public Function GetMediaMobile() As Double
        Return LastMean
    End Function

    Public Overrides Function ToString() As String
        Dim sb As New Text.StringBuilder
        sb.Append("Frame:" & Frame)
        sb.Append(",Frame:" + Frame.ToString + "/" & Messi)
        sb.Append(",LastVal:" + LastValue.ToString)
        sb.Append(",MediaFrame:" + Frame.ToString + "/" & Math.Round(LastMean, 2))
        Return sb.ToString
    End Function

    '1.4.3	Get Array dati
    Public Function GetArrayDati() As Double()
        SyncLock LOCK
            Return Dati.ToArray
        End SyncLock
    End Function

    '1.4.4	Get Array fit X
    Public Function GetFitXArray() As Double()
        Dim app() As Double = GetArrayDati()
        ' The snapshot is used only for its length and is overwritten with 1 to n. For example,
        ' three stored values give 1, 2, 3.
        For index = 1 To app.Length
            app(index - 1) = index
        Next
        Return app
    End Function
End Class
