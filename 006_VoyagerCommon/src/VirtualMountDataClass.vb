''' <summary>
''' Holds one set of mount values: RA, DEC, the connection flag, LST, AZ, ALT, and Pier and FlipTime
''' as text, starting at zero, False and empty strings. Every getter and setter takes a lock on the
''' private TSync object, so a single read or write never overlaps another one on the same instance.
''' Reading two properties one after the other takes two separate locks, and another thread can
''' change values in between. ClonaDati avoids that by holding TSync while it builds a new instance
''' from all eight values. The property getters it calls lock TSync again, which works because a
''' Monitor lock is re-entrant for the thread that already holds it, and setters on other threads
''' wait until the copy is done. The copy gets its own TSync, and VMD_CloneData_Delegate has the
''' same signature as ClonaDati.
''' </summary>
Public Class VirtualMountDataClass
    Private TSync As New Object

    Private _RA As Double = 0
    Private _DEC As Double = 0
    Private _IsConnected As Boolean = False
    Private _LST As Double = 0
    Private _AZ As Double = 0
    Private _ALT As Double = 0
    Private _Pier As String = ""
    Private _FlipTime As String = ""

    Public Delegate Function VMD_CloneData_Delegate() As VirtualMountDataClass

    Public Property RA() As Double
        Get
            SyncLock TSync
                Return _RA
            End SyncLock
        End Get
        Set(ByVal value As Double)
            SyncLock TSync
                _RA = value
            End SyncLock
        End Set
    End Property

    Public Property DEC() As Double
        Get
            SyncLock TSync
                Return _DEC
            End SyncLock
        End Get
        Set(ByVal value As Double)
            SyncLock TSync
                _DEC = value
            End SyncLock
        End Set
    End Property


    Public Property IsConnected() As Boolean
        Get
            SyncLock TSync
                Return _IsConnected
            End SyncLock
        End Get
        Set(ByVal value As Boolean)
            SyncLock TSync
                _IsConnected = value
            End SyncLock
        End Set
    End Property

    Public Property LST() As Double
        Get
            SyncLock TSync
                Return _LST
            End SyncLock
        End Get
        Set(ByVal value As Double)
            SyncLock TSync
                _LST = value
            End SyncLock
        End Set
    End Property

    Public Property AZ() As Double
        Get
            SyncLock TSync
                Return _AZ
            End SyncLock
        End Get
        Set(ByVal value As Double)
            SyncLock TSync
                _AZ = value
            End SyncLock
        End Set
    End Property

    Public Property ALT() As Double
        Get
            SyncLock TSync
                Return _ALT
            End SyncLock
        End Get
        Set(ByVal value As Double)
            SyncLock TSync
                _ALT = value
            End SyncLock
        End Set
    End Property


    Public Property Pier() As String
        Get
            SyncLock TSync
                Return _Pier
            End SyncLock
        End Get
        Set(ByVal value As String)
            SyncLock TSync
                _Pier = value
            End SyncLock
        End Set
    End Property


    Public Property FlipTime() As String
        Get
            SyncLock TSync
                Return _FlipTime
            End SyncLock
        End Get
        Set(ByVal value As String)
            SyncLock TSync
                _FlipTime = value
            End SyncLock
        End Set
    End Property

    Public Function ClonaDati() As VirtualMountDataClass
        SyncLock TSync
            Return New VirtualMountDataClass() With {.DEC = Me.DEC, .RA = Me.RA, .IsConnected = Me.IsConnected, .LST = Me.LST, .AZ = Me.AZ, .ALT = Me.ALT, .Pier = Me.Pier, .FlipTime = Me.FlipTime}
        End SyncLock
    End Function

End Class
