''' <summary>
''' Flashes an indicator through three callbacks supplied by the caller, for off, red and green, so
''' it does not depend on any control. Setting Stato to red or green calls that colour's callback at
''' once and starts a 100 ms timer. When the timer fires, Elapsed sets the state back to off, which
''' stops the timer and calls the off callback. Each red or green assignment therefore gives one
''' short pulse.
''' </summary>
Public Class BlinkLed

    '#costanti
    Public Enum STATO_LED_ENUM
        SPENTO
        ROSSO
        VERDE
    End Enum

    Private _StatoLed As STATO_LED_ENUM = STATO_LED_ENUM.SPENTO
    Private _SyncLock As New Object
    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread, so the handler must take the
    ''' same lock as the property.
    ''' </summary>
    Private WithEvents ledTimer As System.Timers.Timer
    'Callback indipendente dalla struttura
    Public Delegate Sub SetStatoLED()
    Private SetLEDNERO As SetStatoLED
    Private SetRRFandRS232 As SetStatoLED
    Private SetLEDVERDE As SetStatoLED

    ''' <summary>
    ''' The parameters come as off, red, green, but are stored in a different order; SetRRFandRS232
    ''' is the red callback.
    ''' </summary>
    Public Sub New(ByVal _LedNero As SetStatoLED, _
                   ByVal _LedRosso As SetStatoLED, _
                   ByVal _LedVerde As SetStatoLED)
        ledTimer = New System.Timers.Timer
        ledTimer.Enabled = False

        SetRRFandRS232 = _LedRosso
        SetLEDNERO = _LedNero
        SetLEDVERDE = _LedVerde
    End Sub


    Public Property Stato() As STATO_LED_ENUM
        Get
            SyncLock _SyncLock
                Return Me._StatoLed
            End SyncLock
        End Get
        Set(ByVal value As STATO_LED_ENUM)
            SyncLock _SyncLock
                Me._StatoLed = value
                ' The interval is set after Enabled; the timer always runs 100 ms, so a repeated
                ' red or green assignment restarts the pulse.
                Select Case Me._StatoLed
                    Case STATO_LED_ENUM.SPENTO
                        Me.ledTimer.Enabled = False
                    Case STATO_LED_ENUM.ROSSO, STATO_LED_ENUM.VERDE
                        Me.ledTimer.Enabled = True
                        Me.ledTimer.Interval = 100
                End Select
                ' Called inside the lock so the callback always matches the state just stored.
                Me.DoBlink()
            End SyncLock
        End Set
    End Property


    Private Sub DoBlink()
        ' Any exception thrown by a callback is swallowed, so a failing indicator never reaches
        ' the code that set Stato.
        Try
            SyncLock _SyncLock
                Select Case Me._StatoLed
                    Case STATO_LED_ENUM.SPENTO
                        Me.SetLEDNERO.Invoke()
                    Case STATO_LED_ENUM.ROSSO
                        Me.SetRRFandRS232.Invoke()
                    Case STATO_LED_ENUM.VERDE
                        Me.SetLEDVERDE.Invoke()
                End Select
            End SyncLock
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ledTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles ledTimer.Elapsed
        SyncLock _SyncLock
            ' Going through the property rather than the field also disables the timer, so it
            ' fires once per pulse even though AutoReset is on by default.
            Me.Stato = STATO_LED_ENUM.SPENTO
        End SyncLock
    End Sub
End Class
