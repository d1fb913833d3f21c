''' <summary>
''' Holds one snapshot of observatory status (camera, mount, focuser, guider, rotator, plate
''' solving, planetarium, sequence timing and a progress bar) as public fields, with two sentinel
''' constants marking a missing or switched-off reading. ControlDataSet owns a single instance and
''' guards it with one private lock. Each InjectData_ method maps the caller's own sentinels
''' (Double.MaxValue, Double.MinValue, -32768, 32767, Int32.MaxValue) to those constants, rounds,
''' and writes a group of fields under the lock. Readers call GetCloneDati, which copies every field
''' under the same lock, so a copy never mixes values from before and after one Inject call.
''' ToString turns a copy into one log line.
''' </summary>
Public Class ControlDataClass
    Implements ICloneable

    ''' <summary>
    ''' Sentinel for a reading that is missing; ToString prints NO VALUE instead of the number for
    ''' the camera fields.
    ''' </summary>
    Public Const ERROR_VALUE As Double = 123456789.0
    ''' <summary>
    ''' Sentinel for a device value that is switched off; ToString prints OFF for camera power and
    ''' setpoint.
    ''' </summary>
    Public Const OFF_VALUE As Double = -123456789.0

    'voyager in generale
    'ciclo main-no-main
    Public TI As String = String.Empty 'registro la versione python  Voyager_70 / Voyager_72
    ''' <summary>
    ''' Starts at 4 until InjectData_VOYAGER_Stato overwrites it.
    ''' </summary>
    Public VOYAGER_Status As Int32 = 4
    Public VOYAGER_IsConnessoSetup As Boolean = False 'non c'entra con la connessione tra croce e Voyager
    'CCD
    Public CCD_IsConnesso As Boolean = False
    ''' <summary>
    ''' Temperature and power start as missing and the setpoint starts as off, so a fresh snapshot
    ''' prints NO VALUE, NO VALUE and OFF.
    ''' </summary>
    Public CCD_Temperature As Double = ERROR_VALUE
    Public CCD_Power As Double = ERROR_VALUE
    Public CCD_SetPoint As Double = OFF_VALUE
    Public CCD_CoolerOn As Boolean = False
    Public CCD_CoolerStatus As Int32 = 1
    'MOUNT
    Public MOUNT_IsConnesso As Boolean = False
    ''' <summary>
    ''' Mount positions are kept as the strings received and are never parsed here.
    ''' </summary>
    Public MOUNT_RA As String = String.Empty
    Public MOUNT_DEC As String = String.Empty
    Public MOUNT_RAJ2000 As String = String.Empty
    Public MOUNT_DECJ2000 As String = String.Empty
    Public MOUNT_IsParked As Boolean = False
    Public MOUNT_Altitude As String = String.Empty
    Public MOUNT_Azimuth As String = String.Empty
    Public MOUNT_Pier As String = String.Empty
    Public MOUNT_TimeToFlip As String = String.Empty
    Public MOUNT_FlipStatus As Int32 = 5
    Public MOUNT_IsTracking As Boolean = False
    Public MOUNT_IsSlewing As Boolean = False
    'AF
    Public AF_IsConnesso As Boolean = False
    Public AF_Temperatura As Double = ERROR_VALUE
    ''' <summary>
    ''' The Double sentinel is narrowed to Int32 on assignment; it fits, so the field holds
    ''' 123456789.
    ''' </summary>
    Public AF_Posizione As Int32 = ERROR_VALUE
    'BARRA (totale e progress)
    Public BARRA_Totale As Int32 = 0
    Public BARRA_Parziale As Int32 = 0
    'GUIDE
    Public GUIDE_IsConnesso As Boolean = False
    Public GUIDE_Status As Int32 = 0
    Public GUIDE_DitheringStatus As Int32 = 0
    ''' <summary>
    ''' Guide errors start at 0.0 rather than a sentinel and are stored unrounded.
    ''' </summary>
    Public GUIDE_ErroreX As Double = 0.0
    Public GUIDE_ErroreY As Double = 0.0
    'PLANETARIUM
    Public PLANET_IsConnesso As Boolean = False
    'PLATE-SOLVING
    Public PSOLVE_IsConnesso As Boolean = False
    'SEQUENCE
    Public SEQUENCE_Name As String = String.Empty
    ''' <summary>
    ''' Sequence timing is stored as text exactly as passed to InjectData_SEQUENCE_Timing.
    ''' </summary>
    Public SEQUENCE_Start As String = String.Empty
    Public SEQUENCE_End As String = String.Empty
    Public SEQUENCE_Remain As String = String.Empty
    Public RUNNING_SequenceFileName As String = String.Empty
    Public RUNNING_DragScriptFileName As String = String.Empty
    'ROTATORE
    Public ROTATORE_Connesso As Boolean = False
    ''' <summary>
    ''' Rotator angles start as missing and are rounded to two decimals when injected.
    ''' </summary>
    Public ROTATORE_PA As Double = ERROR_VALUE
    Public ROTATORE_SKYPA As Double = ERROR_VALUE
    Public ROTATORE_IsRotating As Boolean = False

#Region "metodi pubblici"

    '***** INTERFACCIA ICloneable
    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' Copies every field one by one, so a new field must be added here as well, or clones will
        ' carry its default. Strings are immutable, so sharing their references keeps the copy
        ' independent of later writes to the original.
        Return New ControlDataClass() With {
                     .TI = Me.TI,
                     .VOYAGER_Status = Me.VOYAGER_Status,
                     .VOYAGER_IsConnessoSetup = Me.VOYAGER_IsConnessoSetup,
                     .CCD_IsConnesso = Me.CCD_IsConnesso,
                     .CCD_Temperature = Me.CCD_Temperature,
                     .CCD_Power = Me.CCD_Power,
                     .CCD_SetPoint = Me.CCD_SetPoint,
                     .CCD_CoolerOn = Me.CCD_CoolerOn,
                     .CCD_CoolerStatus = Me.CCD_CoolerStatus,
                     .MOUNT_IsConnesso = Me.MOUNT_IsConnesso,
                     .MOUNT_RA = Me.MOUNT_RA,
                     .MOUNT_DEC = Me.MOUNT_DEC,
                     .MOUNT_RAJ2000 = Me.MOUNT_RAJ2000,
                     .MOUNT_DECJ2000 = Me.MOUNT_DECJ2000,
                     .MOUNT_IsParked = Me.MOUNT_IsParked,
                     .MOUNT_Altitude = Me.MOUNT_Altitude,
                     .MOUNT_Azimuth = Me.MOUNT_Azimuth,
                     .MOUNT_Pier = Me.MOUNT_Pier,
                     .MOUNT_TimeToFlip = Me.MOUNT_TimeToFlip,
                     .MOUNT_FlipStatus = Me.MOUNT_FlipStatus,
                     .MOUNT_IsTracking = Me.MOUNT_IsTracking,
                     .MOUNT_IsSlewing = Me.MOUNT_IsSlewing,
                     .AF_IsConnesso = Me.AF_IsConnesso,
                     .AF_Temperatura = Me.AF_Temperatura,
                     .AF_Posizione = Me.AF_Posizione,
                     .BARRA_Parziale = Me.BARRA_Parziale,
                     .BARRA_Totale = Me.BARRA_Totale,
                     .GUIDE_IsConnesso = Me.GUIDE_IsConnesso,
                     .GUIDE_Status = Me.GUIDE_Status,
                     .GUIDE_DitheringStatus = Me.GUIDE_DitheringStatus,
                     .GUIDE_ErroreX = Me.GUIDE_ErroreX,
                     .GUIDE_ErroreY = Me.GUIDE_ErroreY,
                     .PLANET_IsConnesso = Me.PLANET_IsConnesso,
                     .PSOLVE_IsConnesso = Me.PSOLVE_IsConnesso,
                     .SEQUENCE_Name = Me.SEQUENCE_Name,
                     .SEQUENCE_Start = Me.SEQUENCE_Start,
                     .SEQUENCE_End = Me.SEQUENCE_End,
                     .SEQUENCE_Remain = Me.SEQUENCE_Remain,
                     .RUNNING_SequenceFileName = Me.RUNNING_SequenceFileName,
                     .RUNNING_DragScriptFileName = Me.RUNNING_DragScriptFileName,
                     .ROTATORE_Connesso = Me.ROTATORE_Connesso,
                     .ROTATORE_PA = Me.ROTATORE_PA,
                     .ROTATORE_SKYPA = Me.ROTATORE_SKYPA,
                     .ROTATORE_IsRotating = Me.ROTATORE_IsRotating}
    End Function

    ''' <summary>
    ''' Builds one line of "name: value" pairs joined by " - ". TI and the BARRA fields are not
    ''' included. Numbers are formatted with the current culture.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim sb As New System.Text.StringBuilder
        'VOYAGER
        sb.Append("VOYAGER_Status: " + Me.VOYAGER_Status.ToString())
        sb.Append(" - VOYAGER_IsConnessoSetup: " + Me.VOYAGER_IsConnessoSetup.ToString())
        'CCD
        sb.Append(" - CCD_IsConnesso: " + Me.CCD_IsConnesso.ToString())
        ' Only the missing sentinel is checked for temperature, e.g. 25.36 prints as 25.4.
        If Me.CCD_Temperature = ERROR_VALUE Then
            sb.Append(" - CCD_Temperature: NO VALUE")
        Else
            sb.Append(" - CCD_Temperature: " & Math.Round(Me.CCD_Temperature, 1))
        End If
        ' Power checks both sentinels and prints whole numbers; Math.Round rounds halves to even,
        ' so 56.5 prints 56 and 57.5 prints 58.
        If Me.CCD_Power = ERROR_VALUE Then
            sb.Append(" - CCD_Power: NO VALUE")
        ElseIf Me.CCD_Power = OFF_VALUE Then
            sb.Append(" - CCD_Power: OFF")
        Else
            sb.Append(" - CCD_Power: " & Math.Round(Me.CCD_Power, 0))
        End If
        ' Setpoint uses the same two sentinels as power but keeps one decimal.
        If Me.CCD_SetPoint = ERROR_VALUE Then
            sb.Append(" - CCD_SetPoint: NO VALUE")
        ElseIf Me.CCD_SetPoint = OFF_VALUE Then
            sb.Append(" - CCD_SetPoint: OFF")
        Else
            sb.Append(" - CCD_SetPoint: " & Math.Round(Me.CCD_SetPoint, 1))
        End If
        sb.Append(" - CCD_CoolerOn: " + Me.CCD_CoolerOn.ToString())
        sb.Append(" - CCD_CoolerStatus: " & Me.CCD_CoolerStatus)
        'MOUNT
        sb.Append(" - MOUNT_IsConnesso: " + Me.MOUNT_IsConnesso.ToString())
        sb.Append(" - MOUNT_RA: " + Me.MOUNT_RA)
        sb.Append(" - MOUNT_DEC: " + Me.MOUNT_DEC)
        sb.Append(" - MOUNT_RAJ2000: " + Me.MOUNT_RAJ2000)
        sb.Append(" - MOUNT_DECJ2000: " + Me.MOUNT_DECJ2000)
        sb.Append(" - MOUNT_Azimuth: " + Me.MOUNT_Azimuth)
        sb.Append(" - MOUNT_Altitude: " + Me.MOUNT_Altitude)
        sb.Append(" - MOUNT_Pier: " + Me.MOUNT_Pier)
        sb.Append(" - MOUNT_TimeToFlip: " + Me.MOUNT_TimeToFlip)
        sb.Append(" - MOUNT_IsParked: " & Me.MOUNT_IsParked)
        sb.Append(" - MOUNT_FlipStatus: " & Me.MOUNT_FlipStatus)
        sb.Append(" - MOUNT_IsTracking: " & Me.MOUNT_IsTracking)
        sb.Append(" - MOUNT_IsSlewing: " & Me.MOUNT_IsSlewing)
        'AF
        sb.Append(" - AF_IsConnesso: " & Me.AF_IsConnesso)
        ' Focuser values are printed raw, so a missing position shows as 123456789.
        sb.Append(" - AF_Posizione: " & Me.AF_Posizione)
        sb.Append(" - AF_Temperatura: " & Me.AF_Temperatura)
        'GUIDE
        sb.Append(" - GUIDE_IsConnesso: " + Me.GUIDE_IsConnesso.ToString())
        sb.Append(" - GUIDE_Status: " + Me.GUIDE_Status.ToString())
        sb.Append(" - GUIDE_DitheringStatus: " + Me.GUIDE_DitheringStatus.ToString())
        sb.Append(" - GUIDE_ErroreX: " + Me.GUIDE_ErroreX.ToString())
        sb.Append(" - GUIDE_ErroreY: " + Me.GUIDE_ErroreY.ToString())
        'PLANET
        sb.Append(" - PLANET_IsConnesso: " + Me.PLANET_IsConnesso.ToString())
        sb.Append(" - PSOLVE_IsConnesso: " + Me.PSOLVE_IsConnesso.ToString())
        'SEQUENCE
        sb.Append(" - SEQUENCE_Name: " + Me.SEQUENCE_Name)
        sb.Append(" - SEQUENCE_Start: " + Me.SEQUENCE_Start)
        sb.Append(" - SEQUENCE_Remain: " + Me.SEQUENCE_Remain)
        sb.Append(" - SEQUENCE_End: " + Me.SEQUENCE_End)
        sb.Append(" - RUNNING_SequenceFileName: " + Me.RUNNING_SequenceFileName)
        sb.Append(" - RUNNING_DragScriptFileName: " + Me.RUNNING_DragScriptFileName)
        'ROTATORE
        sb.Append(" - ROTATORE_Connesso: " + Me.ROTATORE_Connesso.ToString())
        ' Rotator angles are printed raw, so a missing value shows as 123456789.
        sb.Append(" - ROTATORE_PA: " + Me.ROTATORE_PA.ToString())
        sb.Append(" - ROTATORE_SKYPA: " + Me.ROTATORE_SKYPA.ToString())
        sb.Append(" - ROTATORE_IsRotating: " + Me.ROTATORE_IsRotating.ToString())


        Return sb.ToString
    End Function

#End Region

End Class


''' <summary>
''' Owns the shared ControlDataClass and makes every update and snapshot go through one private lock
''' object.
''' </summary>
Public Class ControlDataSet

    'variabile privata per sincronizzazione multithread
    Private sync As New Object

    ''' <summary>
    ''' The lock covers only the methods of this class; code that touches Dati directly is outside
    ''' it.
    ''' </summary>
    Public Dati As New ControlDataClass

    'metodi pubblici
    Public Function GetCloneDati() As ControlDataClass
        SyncLock sync
            ' Cloning inside the lock gives callers a private copy they can read without holding
            ' the lock.
            Return CType(Dati.Clone, ControlDataClass)
        End SyncLock
    End Function

    Public Sub InjectData_VOYAGER_Stato(ByVal _stato As Int32)
        SyncLock sync
            Dati.VOYAGER_Status = _stato
        End SyncLock
    End Sub
    Public Sub InjectData_SETUP_Connesso(ByVal IsConnesso As Boolean)
        SyncLock sync
            Dati.VOYAGER_IsConnessoSetup = IsConnesso
        End SyncLock
    End Sub


    Public Sub InjectData_CCD_Connesso(ByVal IsConnesso As Boolean)
        SyncLock sync
            Dati.CCD_IsConnesso = IsConnesso
        End SyncLock
    End Sub
    ''' <summary>
    ''' Camera readings arrive with their own sentinels and are converted before storing, e.g. power
    ''' 32767 becomes 123456789 and setpoint Double.MinValue becomes -123456789.
    ''' </summary>
    Public Sub InjectData_CCD_Dati(ByVal _temperatura As Double, ByVal _power As Double, ByVal _setpoint As Double, ByVal _coolerOn As Boolean, ByVal _coolerStatus As Int32)
        SyncLock sync
            'se non c'è il valore della Temperatura allora richiamo l'errore
            If _temperatura = Double.MaxValue Then
                ' Double.MaxValue from the source means no temperature; temperature has no off
                ' state.
                _temperatura = ControlDataClass.ERROR_VALUE
            End If
            'se il valore è OFF (-32768) allora richiamo OFF
            'se non c'è il valore del Power (32767) allora richiamo l'errore
            If _power = -32768 Then
                ' Power -32768 means the cooler power is off.
                _power = ControlDataClass.OFF_VALUE
            End If
            If _power = 32767 Then
                ' Power 32767 means no power reading.
                _power = ControlDataClass.ERROR_VALUE
            End If
            'se il valore è OFF allora richiamo OFF:                          MIN
            'se non c'è il valore del SetPoint allora richiamo l'errore:       MAX
            If _setpoint = Double.MinValue Then
                ' Setpoint Double.MinValue means off and Double.MaxValue means missing.
                _setpoint = ControlDataClass.OFF_VALUE
            End If
            If _setpoint = Double.MaxValue Then
                _setpoint = ControlDataClass.ERROR_VALUE
            End If

            ' Rounding happens after the sentinel mapping; both sentinels are whole numbers, so
            ' they pass through unchanged, while -9.96 becomes -10.0.
            Dati.CCD_Temperature = Math.Round(_temperatura, 1)
            Dati.CCD_Power = Math.Round(_power, 0)
            Dati.CCD_SetPoint = Math.Round(_setpoint, 1)
            Dati.CCD_CoolerOn = _coolerOn
            Dati.CCD_CoolerStatus = _coolerStatus
        End SyncLock
    End Sub

    Public Sub InjectData_MOUNT_Connesso(ByVal IsConnesso As Boolean)
        SyncLock sync
            Dati.MOUNT_IsConnesso = IsConnesso
        End SyncLock
    End Sub
    ''' <summary>
    ''' All nine mount values are replaced together under one lock; pier and flip data arrive
    ''' separately through InjectData_MOUNT_DatiPier.
    ''' </summary>
    Public Sub InjectData_MOUNT_Dati(ByVal _RA As String, ByVal _DEC As String,
                                     ByVal _RAJ2000 As String, ByVal _DECJ2000 As String,
                                     ByVal _Azimuth As String, ByVal _Altitude As String,
                                      ByVal _IsParked As Boolean, ByVal _IsTracking As Boolean, ByVal _IsSlewing As Boolean)
        SyncLock sync
            Dati.MOUNT_RA = _RA
            Dati.MOUNT_DEC = _DEC
            Dati.MOUNT_RAJ2000 = _RAJ2000
            Dati.MOUNT_DECJ2000 = _DECJ2000
            Dati.MOUNT_Azimuth = _Azimuth
            Dati.MOUNT_Altitude = _Altitude
            Dati.MOUNT_IsParked = _IsParked
            Dati.MOUNT_IsTracking = _IsTracking
            Dati.MOUNT_IsSlewing = _IsSlewing
        End SyncLock
    End Sub
    Public Sub InjectData_MOUNT_DatiPier(ByVal _Pier As String, ByVal _TimeToFlip As String, ByVal _FlipStatus As Int32)
        SyncLock sync
            Dati.MOUNT_Pier = _Pier
            Dati.MOUNT_TimeToFlip = _TimeToFlip
            Dati.MOUNT_FlipStatus = _FlipStatus
        End SyncLock
    End Sub

    Public Sub InjectData_AF_Connesso(ByVal IsConnesso As Boolean)
        SyncLock sync
            Dati.AF_IsConnesso = IsConnesso
        End SyncLock
    End Sub
    Public Sub InjectData_AF_Dati(ByVal _temperatura As Double, ByVal _posizione As Int32)
        SyncLock sync
            ' The focuser marks a missing temperature with Double.MinValue, unlike the camera,
            ' which uses Double.MaxValue.
            If _temperatura = Double.MinValue Then
                _temperatura = ControlDataClass.ERROR_VALUE
            End If
            If _posizione = Int32.MaxValue Then
                ' Int32.MaxValue means no position; the sentinel is narrowed to the Int32
                ' 123456789.
                _posizione = ControlDataClass.ERROR_VALUE
            End If
            Dati.AF_Temperatura = Math.Round(_temperatura, 1)
            Dati.AF_Posizione = _posizione
        End SyncLock
    End Sub

    Public Sub InjectData_BARRA_Dati(ByVal _Totale As Int32, ByVal _Parziale As Int32)
        SyncLock sync
            ' Clamps progress to the total, e.g. total 10 and partial 12 store 10 and 10. Negative
            ' values are not checked.
            If _Parziale > _Totale Then _Parziale = _Totale
            Dati.BARRA_Totale = _Totale
            Dati.BARRA_Parziale = _Parziale
        End SyncLock
    End Sub

    Public Sub InjectData_PLANETARIUM_Connesso(ByVal IsConnesso As Boolean)
        SyncLock sync
            Dati.PLANET_IsConnesso = IsConnesso
        End SyncLock
    End Sub

    Public Sub InjectData_PLATESOLVE_Connesso(ByVal IsConnesso As Boolean)
        SyncLock sync
            Dati.PSOLVE_IsConnesso = IsConnesso
        End SyncLock
    End Sub

    Public Sub InjectData_ROTATOR_Connesso(ByVal IsConnesso As Boolean)
        SyncLock sync
            Dati.ROTATORE_Connesso = IsConnesso
        End SyncLock
    End Sub
    ''' <summary>
    ''' Both angles treat Double.MaxValue as missing; other values keep two decimals, e.g. 181.237
    ''' becomes 181.24.
    ''' </summary>
    Public Sub InjectData_ROTATOR_Dati(ByVal _rotatorPA As Double, ByVal _SkyPA As Double, ByVal _IsRotating As Boolean)
        SyncLock sync
            'se non c'è il valore della RotatorPA allora richiamo l'errore
            If _rotatorPA = Double.MaxValue Then
                _rotatorPA = ControlDataClass.ERROR_VALUE
            End If
            'se non c'è il valore della SkyPA allora richiamo l'errore
            If _SkyPA = Double.MaxValue Then
                _SkyPA = ControlDataClass.ERROR_VALUE
            End If

            Dati.ROTATORE_PA = Math.Round(_rotatorPA, 2)
            Dati.ROTATORE_SKYPA = Math.Round(_SkyPA, 2)
            Dati.ROTATORE_IsRotating = _IsRotating
        End SyncLock
    End Sub

    Public Sub InjectData_GUIDE_Connesso(ByVal IsConnesso As Boolean)
        SyncLock sync
            Dati.GUIDE_IsConnesso = IsConnesso
        End SyncLock
    End Sub
    Public Sub InjectData_GUIDE_Dati(ByVal _Status As Int32, ByVal _DitherStatus As Int32)
        SyncLock sync
            Dati.GUIDE_Status = _Status
            Dati.GUIDE_DitheringStatus = _DitherStatus
        End SyncLock
    End Sub
    ''' <summary>
    ''' Guide error components are stored as given, with no rounding or sentinel mapping.
    ''' </summary>
    Public Sub InjectData_GUIDE_ErroreGuida(ByVal _X As Double, ByVal _Y As Double)
        SyncLock sync
            Dati.GUIDE_ErroreX = _X
            Dati.GUIDE_ErroreY = _Y
        End SyncLock
    End Sub

    ''' <summary>
    ''' The four timing strings are replaced together, so a snapshot never pairs one sequence's name
    ''' with another's times.
    ''' </summary>
    Public Sub InjectData_SEQUENCE_Timing(ByVal _name As String, ByVal _start As String, ByVal _remain As String, ByVal _end As String)
        SyncLock sync
            Dati.SEQUENCE_Name = _name
            Dati.SEQUENCE_Start = _start
            Dati.SEQUENCE_Remain = _remain
            Dati.SEQUENCE_End = _end
        End SyncLock
    End Sub
    Public Sub InjectData_RUNNING_SequenceFileName(ByVal _filename As String)
        SyncLock sync
            Dati.RUNNING_SequenceFileName = _filename
        End SyncLock
    End Sub
    Public Sub InjectData_RUNNING_DragScriptFileName(ByVal _filename As String)
        SyncLock sync
            Dati.RUNNING_DragScriptFileName = _filename
        End SyncLock
    End Sub

End Class
