' Keeps the latest reading of each named observing condition in Condizioni, with NaN meaning no
' reading, and classifies each condition's recent slope as down, flat or up. Update copies new
' readings in, and GetDifference reports which readings changed between two sets. UpdateTrend
' feeds each reading into a time-windowed series and fits a straight line to it to set TrendFinale
' and TrendValidFrame. Every instance method locks lockObj. ResetConditions rebuilds the fixed key
' list and drops all trend state, and Reframe changes the window and flat-angle threshold and then
' resets.
Imports MathNet.Numerics

Public Class ObservingConditionSet
    Implements ICloneable

    '''<summary>Humidity</summary>
    Public Const HUMIDITY As String = "Humidity"
    '''<summary>Temperature</summary>
    Public Const TEMPERATURE As String = "Temperature"
    '''<summary>DewPoint</summary>
    Public Const DEW_POINT As String = "DewPoint"
    '''<summary>AveragePeriod</summary>
    Public Const AVERAGE_PERIOD As String = "AveragePeriod"
    '''<summary>CloudCover</summary>
    Public Const CLOUD_COVER As String = "CloudCover"
    '''<summary>Pressure</summary>
    Public Const PRESSURE As String = "Pressure"
    '''<summary>RainRate</summary>
    Public Const RAIN_RATE As String = "RainRate"
    '''<summary>SkyBrightness</summary>
    Public Const SKY_BRIGHTNESS As String = "SkyBrightness"
    '''<summary>SkyQuality</summary>
    Public Const SKY_QUALITY As String = "SkyQuality"
    '''<summary>SkyTemperature</summary>
    Public Const SKY_TEMPERATURE As String = "SkyTemperature"
    '''<summary>StarFWHM</summary>
    Public Const STAR_FWHM As String = "StarFWHM"
    '''<summary>WindDirection</summary>
    Public Const WIND_DIRECTION As String = "WindDirection"
    '''<summary>WindGust</summary>
    Public Const WIND_GUST As String = "WindGust"
    '''<summary>WindSpeed</summary>
    Public Const WIND_SPEED As String = "WindSpeed"
    ''' <summary>
    ''' Valore trend
    ''' </summary>
    ''' <remarks></remarks>
    Enum TREND_VALUE
        ''' <summary>
        ''' INVALID is zero, the enum default, and is the value each condition's TrendFinale starts
        ''' with until its series first reports a valid mean.
        ''' </summary>
        INVALID = 0
        DOWN = 1
        EQUAL = 2
        UP = 3
    End Enum

    ''' <summary>
    ''' Angolo oltre cui diventa uno trend
    ''' </summary>
    ''' <remarks></remarks>
    Public Const TREND_EQUAL_GRADI As Double = 2.1

    ''' <summary>
    ''' Lock sulle variabili condivise
    ''' </summary>
    ''' <remarks></remarks>
    Dim lockObj As New Object
    ''' <summary>
    ''' Periodo ridefinito
    ''' </summary>
    ''' <remarks></remarks>
    Dim RedefinedPeriod As TimeSpan = New TimeSpan(0, 0, 30)

    ''' <summary>
    ''' Angolo nel trend a partire dal quale lo considero qualcosa diverso dal piatto
    ''' </summary>
    ''' <remarks></remarks>
    Dim RedefinedEqualAngle As Double = TREND_EQUAL_GRADI

    ''' <summary>
    ''' Dizionario dell'ultimo valore misurato
    ''' </summary>
    ''' <remarks></remarks>
    Public Condizioni As New Dictionary(Of String, Double)

    ''' <summary>
    ''' Trend nel singolo periodo
    ''' </summary>
    ''' <remarks></remarks>
    Public Trend As New Dictionary(Of String, SerieMediaMobileTempo)
    ''' <summary>
    ''' Trend finale
    ''' </summary>
    ''' <remarks></remarks>
    Public TrendFinale As New Dictionary(Of String, TREND_VALUE)
    ''' <summary>
    ''' Indica che il trend è valido nel frame corrente
    ''' </summary>
    Public TrendValidFrame As New Dictionary(Of String, Boolean)

    ''' <summary>
    ''' Dati CumulativeStatistics gli dice che gli aggregati globali li ha ripuliti
    ''' </summary>
    ''' <remarks></remarks>
    Public LastDataRead As DateTime = DateTime.MinValue

    ''' <summary>
    ''' Passing True leaves Condizioni empty; GetDifference and Clone use this to build sets they
    ''' fill themselves. This constructor keeps the defaults of a 30-second window and a 2.1-degree
    ''' flat band.
    ''' </summary>
    Public Sub New(IsEmpty As Boolean)
        SyncLock lockObj
            If Not IsEmpty Then ResetConditions()
        End SyncLock
    End Sub

    ''' <summary>
    ''' The angle is stored as an absolute value, so the flat band is always symmetric: passing -3
    ''' gives the band from -3 to 3 degrees.
    ''' </summary>
    Public Sub New(IsEmpty As Boolean, RangeTime As TimeSpan, TrendEqualGradi As Double)
        SyncLock lockObj
            If Not IsEmpty Then ResetConditions()
            RedefinedPeriod = RangeTime
            RedefinedEqualAngle = Math.Abs(TrendEqualGradi)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Builds a throwaway full set so the returned names always match exactly the keys
    ''' ResetConditions adds, then sorts them alphabetically.
    ''' </summary>
    Public Shared Function GetAllConditionsList() As List(Of String)
        Dim Conditions As New ObservingConditionSet(False)
        GetAllConditionsList = New List(Of String)
        For Each condition As String In Conditions.Condizioni.Keys
            GetAllConditionsList.Add(condition)
        Next
        GetAllConditionsList.Sort()
    End Function

    ''' <summary>
    ''' Modifico le costanti di riferimento
    ''' </summary>
    ''' <param name="numsec"></param>
    ''' <param name="angleEqual"></param>
    ''' <remarks></remarks>
    Public Sub Reframe(numsec As Integer, angleEqual As Double)
        SyncLock lockObj
            ' numsec is read as seconds, so 90 gives a 90-second window.
            RedefinedPeriod = New TimeSpan(0, 0, numsec)
            RedefinedEqualAngle = Math.Abs(angleEqual)
        End SyncLock
        ' Resetting clears Trend, so each series is rebuilt with the new period on the next
        ' UpdateTrend. A series created earlier would keep its old period.
        ResetConditions()
    End Sub

    ''' <summary>
    ''' Rimuove una condizione dalla lista di controllo
    ''' </summary>
    ''' <param name="cond"></param>
    ''' <remarks></remarks>
    Public Sub RemoveCondition(cond As String)
        SyncLock lockObj
            ' After removal, Update and GetDifference ignore this key until ResetConditions adds
            ' it back. UpdateTrend still tracks it, because that method walks the incoming set's
            ' keys.
            If Condizioni.ContainsKey(cond) Then Condizioni.Remove(cond)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Adds all fourteen known keys with NaN, which marks a condition as not yet read.
    ''' </summary>
    Public Sub ResetConditions()
        SyncLock lockObj
            Condizioni.Clear()
            Trend.Clear()
            TrendFinale.Clear()
            TrendValidFrame.Clear()
            Condizioni.Add(HUMIDITY, Double.NaN)
            Condizioni.Add(TEMPERATURE, Double.NaN)
            Condizioni.Add(DEW_POINT, Double.NaN)
            Condizioni.Add(AVERAGE_PERIOD, Double.NaN)
            Condizioni.Add(CLOUD_COVER, Double.NaN)
            Condizioni.Add(PRESSURE, Double.NaN)
            Condizioni.Add(RAIN_RATE, Double.NaN)
            Condizioni.Add(SKY_BRIGHTNESS, Double.NaN)
            Condizioni.Add(SKY_QUALITY, Double.NaN)
            Condizioni.Add(SKY_TEMPERATURE, Double.NaN)
            Condizioni.Add(STAR_FWHM, Double.NaN)
            Condizioni.Add(WIND_DIRECTION, Double.NaN)
            Condizioni.Add(WIND_GUST, Double.NaN)
            Condizioni.Add(WIND_SPEED, Double.NaN)
        End SyncLock
    End Sub

    ''' <summary>
    ''' The result holds only keys present in both sets whose values differ, and it carries the
    ''' value from actual. Keys that are only in actual are ignored. Only this instance's lock is
    ''' taken, not actual's.
    ''' </summary>
    Public Function GetDifference(ByRef actual As ObservingConditionSet) As ObservingConditionSet
        SyncLock lockObj
            GetDifference = New ObservingConditionSet(True)
            For Each chiave As String In actual.Condizioni.Keys
                If Condizioni.ContainsKey(chiave) = True Then
                    ' This guard is needed because NaN <> NaN is True: without it, every pair of
                    ' unread values would be reported. If only one side is NaN, the pair is
                    ' reported, so 12.5 changing to NaN yields NaN.
                    If Double.IsNaN(Condizioni.Item(chiave)) = False OrElse Double.IsNaN(actual.Condizioni.Item(chiave)) = False Then
                        If Condizioni.Item(chiave) <> actual.Condizioni.Item(chiave) Then
                            GetDifference.Condizioni.Add(chiave, actual.Condizioni.Item(chiave))
                        End If
                    End If
                End If
            Next
        End SyncLock
    End Function

    Public Sub Update(ByRef actual As ObservingConditionSet)
        SyncLock lockObj
            For Each chiave As String In actual.Condizioni.Keys
                ' Only existing keys are overwritten, and NaN is copied like any value, so a
                ' missing reading replaces the stored one.
                If Condizioni.ContainsKey(chiave) Then Condizioni.Item(chiave) = actual.Condizioni.Item(chiave)
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Aggiorna il tempo del'ultima refresh di aggregati
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateLastTime()
        SyncLock lockObj
            LastDataRead = DateTime.UtcNow
        End SyncLock
    End Sub

    ''' <summary>
    ''' Aggiorna il trend di ciascun parametro
    ''' </summary>
    ''' <param name="actual"></param>
    ''' <remarks></remarks>
    Public Sub UpdateTrend(ByRef actual As ObservingConditionSet)
        SyncLock lockObj
            For Each chiave As String In actual.Condizioni.Keys
                ' Each series is created on first sight of its key, using the period in force at
                ' that moment.
                If Trend.ContainsKey(chiave) = False Then Trend.Add(chiave, New SerieMediaMobileTempo(RedefinedPeriod))
                If TrendFinale.ContainsKey(chiave) = False Then TrendFinale.Add(chiave, TREND_VALUE.INVALID)
                If TrendValidFrame.ContainsKey(chiave) = False Then TrendValidFrame.Add(chiave, False)
                ' A NaN reading adds nothing, so the series keeps its earlier samples while the
                ' trend below is still re-evaluated.
                If Double.IsNaN(actual.Condizioni.Item(chiave)) = False Then
                    Trend.Item(chiave).AddValue(actual.Condizioni.Item(chiave))
                End If
                ' Until the series reports a valid mean, TrendFinale keeps its previous value and
                ' TrendValidFrame is left unchanged.
                If Trend.Item(chiave).IsValidMean Then
                    Dim x As Double() = Trend.Item(chiave).GetFitXArray
                    Dim y As Double() = Trend.Item(chiave).GetArrayDati
                    ' Fit.Line does a least-squares fit and returns a tuple of intercept and
                    ' slope, so Item2 is the slope against the series' x values.
                    Dim p As Tuple(Of Double, Double) = Fit.Line(x, y)
                    Dim b As Double = p.Item2
                    ' Converts the slope to an angle in degrees between -90 and 90. A slope of
                    ' 0.05 gives about 2.86 degrees, which is UP at the default 2.1. A slope of
                    ' 0.03 gives about 1.72 degrees, which is EQUAL. The result depends on the
                    ' units of the x and y arrays.
                    Dim sen As Double = Math.Atan(b) * (180 / Math.PI)
                    If sen <= RedefinedEqualAngle And sen >= -RedefinedEqualAngle Then
                        TrendFinale.Item(chiave) = TREND_VALUE.EQUAL
                    Else
                        If sen > RedefinedEqualAngle Then
                            TrendFinale.Item(chiave) = TREND_VALUE.UP
                        Else
                            If sen < -RedefinedEqualAngle Then
                                TrendFinale.Item(chiave) = TREND_VALUE.DOWN
                            Else
                                ' This branch is reached only when sen is NaN, since every
                                ' comparison with NaN is False.
                                TrendFinale.Item(chiave) = TREND_VALUE.INVALID
                            End If
                        End If
                    End If
                    'aggiorna il flag di validità
                    TrendValidFrame.Item(chiave) = Trend.Item(chiave).IsValidFrame
                End If
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Produces one "key: value" line per condition, joined with CRLF, in the dictionary's key
    ''' order. Each number, including NaN, is formatted by Double.ToString.
    ''' </summary>
    Public Overrides Function ToString() As String
        SyncLock lockObj
            Dim string_primarray As New System.Text.StringBuilder
            For Each chiave As String In Condizioni.Keys
                If string_primarray.Length > 0 Then
                    string_primarray.Append(vbCrLf)
                End If
                string_primarray.Append(chiave & ": " & Condizioni.Item(chiave).ToString)

            Next
            Return string_primarray.ToString
        End SyncLock
    End Function

    ''' <summary>
    ''' Copies the readings, trend classifications, validity flags and LastDataRead, but not the
    ''' Trend series, period or angle. The clone therefore has the default 30-second window and
    ''' 2.1-degree band, and its trends start fresh. Keys removed here stay removed in the clone.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        SyncLock lockObj
            Dim cloned As New ObservingConditionSet(True)
            For Each chiave As String In Condizioni.Keys
                cloned.Condizioni.Add(chiave, Condizioni.Item(chiave))
            Next
            For Each chiave As String In TrendFinale.Keys
                cloned.TrendFinale.Add(chiave, TrendFinale.Item(chiave))
            Next
            For Each chiave As String In TrendValidFrame.Keys
                cloned.TrendValidFrame.Add(chiave, TrendValidFrame.Item(chiave))
            Next
            cloned.LastDataRead = LastDataRead
            Return cloned
        End SyncLock
    End Function
End Class
