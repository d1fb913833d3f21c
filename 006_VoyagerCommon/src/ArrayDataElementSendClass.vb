''' <summary>
''' Holds a thread-safe snapshot of device state: rotator connection, angle and motion; CCD
''' connection, temperature and power; focuser connection, position, motion, temperature and last
''' HFD; plus an integer status. Every property reads and writes through one shared lock object, so
''' values from several threads never tear. ClonaDati takes that same lock for the whole copy, so no
''' setter can run partway through and the clone matches one moment in time. Doubles start at
''' sentinel values rather than zero, so a reader can tell "never set" apart from a real reading of
''' 0.
''' </summary>
Public Class ArrayDataElementSendClass

    ''' <summary>
    ''' Sentinel for a double reading that is unknown or failed; the rotator angle and the CCD
    ''' values start here.
    ''' </summary>
    Public Const ERROR_VALUE As Double = 1000.0
    ''' <summary>
    ''' Sentinel for a reading that is switched off rather than in error; only the last HFD starts
    ''' with it.
    ''' </summary>
    Public Const OFF_VALUE As Double = -1000.0
    ''' <summary>
    ''' Integer sentinel for the focuser position, whose type is Integer and cannot hold
    ''' ERROR_VALUE.
    ''' </summary>
    Public Const FOC_ERROR_VALUE As Integer = -1000000

    ''' <summary>
    ''' Signature matches ClonaDati, so a caller can pass that method around as a callback that
    ''' yields a fresh copy.
    ''' </summary>
    Public Delegate Function CloneData_Delegate() As ArrayDataElementSendClass
    ''' <summary>
    ''' Single lock shared by every property and by ClonaDati; Monitor locks are re-entrant, so
    ''' ClonaDati can call the locked getters while it already holds it.
    ''' </summary>
    Private _SyncLock As New Object

    'ROTATOR
    Private _ROT_IsConnected As Boolean = False
    Private _ROT_PA As Double = ERROR_VALUE
    Private _ROT_IsRotating As Boolean = False

    'CCD
    Private _CCD_IsConnected As Boolean = False
    Private _CCD_Temperatura As Double = ERROR_VALUE
    Private _CCD_Power As Double = ERROR_VALUE

    ' FOCUSER
    Private _FOC_IsConnected As Boolean = False
    ''' <summary>
    ''' Holds the integer sentinel until a real position is written.
    ''' </summary>
    Private _FOC_Position As Integer = FOC_ERROR_VALUE
    Private _FOC_IsMoving As Boolean = False
    ''' <summary>
    ''' Starts at the same number as FOC_ERROR_VALUE, stored here as a Double.
    ''' </summary>
    Private _FOC_Temperature As Double = -1000000
    ''' <summary>
    ''' Starts "off" rather than "error", unlike the other double fields.
    ''' </summary>
    Private _FOC_LastHFD As Double = OFF_VALUE

    ''' <summary>
    ''' Default status code when nothing has set it.
    ''' </summary>
    Private _VOY_Status As Integer = 506

#Region "Property"

    '#Rotator Properties
    Property ROT_IsConnected() As Boolean
        Get
            ' Each getter and setter locks on its own, so one property access is atomic; a read of
            ' several properties in a row can still mix values written at different times, which
            ' is why ClonaDati exists.
            SyncLock _SyncLock
                Return Me._ROT_IsConnected
            End SyncLock
        End Get
        Set(ByVal value As Boolean)
            SyncLock _SyncLock
                Me._ROT_IsConnected = value
            End SyncLock
        End Set
    End Property

    Property ROT_PA() As Double
        Get
            SyncLock _SyncLock
                Return Me._ROT_PA
            End SyncLock
        End Get
        Set(ByVal value As Double)
            SyncLock _SyncLock
                Me._ROT_PA = value
            End SyncLock
        End Set
    End Property

    Property ROT_IsRotating() As Boolean
        Get
            SyncLock _SyncLock
                Return Me._ROT_IsRotating
            End SyncLock
        End Get
        Set(ByVal value As Boolean)
            SyncLock _SyncLock
                Me._ROT_IsRotating = value
            End SyncLock
        End Set
    End Property


    '#CCD Proprerties 
    Property CCD_IsConnected() As Boolean
        Get
            SyncLock _SyncLock
                Return Me._CCD_IsConnected
            End SyncLock
        End Get
        Set(ByVal value As Boolean)
            SyncLock _SyncLock
                Me._CCD_IsConnected = value
            End SyncLock
        End Set
    End Property

    Property CCD_Temperatura() As Double
        Get
            SyncLock _SyncLock
                Return Me._CCD_Temperatura
            End SyncLock
        End Get
        Set(ByVal value As Double)
            SyncLock _SyncLock
                Me._CCD_Temperatura = value
            End SyncLock
        End Set
    End Property

    Property CCD_Power() As Double
        Get
            SyncLock _SyncLock
                Return Me._CCD_Power
            End SyncLock
        End Get
        Set(ByVal value As Double)
            SyncLock _SyncLock
                Me._CCD_Power = value
            End SyncLock
        End Set
    End Property

    '#Focuser Properties
    Property FOC_IsConnected() As Boolean
        Get
            SyncLock _SyncLock
                Return Me._FOC_IsConnected
            End SyncLock
        End Get
        Set(ByVal value As Boolean)
            SyncLock _SyncLock
                Me._FOC_IsConnected = value
            End SyncLock
        End Set
    End Property

    Property FOC_Position() As Integer
        Get
            SyncLock _SyncLock
                Return Me._FOC_Position
            End SyncLock
        End Get
        Set(ByVal value As Integer)
            SyncLock _SyncLock
                Me._FOC_Position = value
            End SyncLock
        End Set
    End Property

    Property FOC_IsMoving() As Boolean
        Get
            SyncLock _SyncLock
                Return Me._FOC_IsMoving
            End SyncLock
        End Get
        Set(ByVal value As Boolean)
            SyncLock _SyncLock
                Me._FOC_IsMoving = value
            End SyncLock
        End Set
    End Property


    Property FOC_Temperature() As Double
        Get
            SyncLock _SyncLock
                Return Me._FOC_Temperature
            End SyncLock
        End Get
        Set(ByVal value As Double)
            SyncLock _SyncLock
                Me._FOC_Temperature = value
            End SyncLock
        End Set
    End Property

    Property FOC_LastHFD() As Double
        Get
            SyncLock _SyncLock
                Return Me._FOC_LastHFD
            End SyncLock
        End Get
        Set(ByVal value As Double)
            SyncLock _SyncLock
                Me._FOC_LastHFD = value
            End SyncLock
        End Set
    End Property

    Property VOY_Status() As Integer
        Get
            SyncLock _SyncLock
                Return Me._VOY_Status
            End SyncLock
        End Get
        Set(ByVal value As Integer)
            SyncLock _SyncLock
                Me._VOY_Status = value
            End SyncLock
        End Set
    End Property

#End Region

    Public Function ClonaDati() As VoyagerCommon.ArrayDataElementSendClass
        SyncLock _SyncLock
            ' The getters on Me re-enter the held lock, and the setters on the new object use that
            ' object's own lock; every field is a value type, so the copy shares no state with the
            ' source.
            Return New ArrayDataElementSendClass With { _
                     .ROT_IsConnected = Me.ROT_IsConnected, _
                     .ROT_PA = Me.ROT_PA, _
                     .ROT_IsRotating = Me.ROT_IsRotating, _
                     .CCD_IsConnected = Me.CCD_IsConnected, _
                     .CCD_Temperatura = Me.CCD_Temperatura, _
                     .CCD_Power = Me.CCD_Power, _
                     .FOC_IsConnected = Me.FOC_IsConnected, _
                     .FOC_Position = Me.FOC_Position, _
                     .FOC_IsMoving = Me.FOC_IsMoving, _
                     .FOC_Temperature = Me.FOC_Temperature, _
                     .FOC_LastHFD = Me.FOC_LastHFD, _
                     .VOY_Status = Me.VOY_Status _
                    }
        End SyncLock
    End Function

End Class
