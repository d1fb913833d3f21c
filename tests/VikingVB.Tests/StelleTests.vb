Imports StarManager
Imports VoyagerCommon

Public Class StelleTests

    ''' <summary>
    ''' An image 300 high (400 wide unless told) with a flat sky of 1000 ADU (with a little noise) and round stars.
    ''' </summary>
    Private Shared Function Cielo(stelle As PointF(), Optional larghezza As Integer = 400) As RawImageSTF
        Dim img As New RawImageSTF(larghezza, 300)
        Dim rnd As New Random(7)
        For y As Integer = 0 To img.Height - 1
            For x As Integer = 0 To img.Width - 1
                Dim v As Double = 1000 + rnd.Next(-20, 21)
                For Each s As PointF In stelle
                    v += 20000 * Math.Exp(-((x - s.X) ^ 2 + (y - s.Y) ^ 2) / (2 * 2.0 ^ 2))
                Next
                img.Data(y * img.Width + x) = CSng(Math.Round(v))
            Next
        Next
        img.GetInfo()
        Return img
    End Function

    ''' <summary>
    ''' Runs the star finder's steps on the image, in the order the program runs them.
    ''' </summary>
    Private Shared Function CercaStelle(img As RawImageSTF) As StarEngineSTF
        Dim motore As New StarEngineSTF
        Assert.True(motore.SetImage(img))
        Assert.True(motore.SetBitPerPixel(16))
        Assert.True(motore.GetHistogram, motore.GetLastError)
        Assert.True(motore.SplitImageAreaInSquare)
        Assert.True(motore.CalculateLocalMeanArea)
        Assert.True(motore.MedianFilterArea)
        Assert.True(motore.FindLocalMaximumArea)
        Assert.True(motore.GetCandidateStarsFromMaximumStored, motore.GetLastError)
        motore.MinimizzaRettangoli()
        Assert.True(motore.GetStarsFromCandidate(StarEngineSTF.ORDER_BY_TYPE.DISTANCE), motore.GetLastError)
        Return motore
    End Function

    <Fact>
    Public Sub FindsTheStarsOfAnImage()
        Dim posizioni As PointF() = {New PointF(100, 80), New PointF(250.5, 150), New PointF(320, 220)}
        Dim motore As StarEngineSTF = CercaStelle(Cielo(posizioni))
        Assert.Equal(400 * 300, motore.Hist.Sum)

        Assert.Equal(3, motore.Stelle.Count)
        For Each p As PointF In posizioni
            Assert.Contains(motore.Stelle, Function(s) Math.Abs(s.centroide.X - p.X) < 0.5 AndAlso Math.Abs(s.centroide.Y - p.Y) < 0.5)
        Next
        Assert.True(motore.Stelle(0).DistanzaCentroLastra <= motore.Stelle(1).DistanzaCentroLastra)
        motore.CalcolaHFDMedioStelle()
        Assert.InRange(motore.HFDMedio, 2.0, 8.0)
    End Sub

    <Fact>
    Public Sub StarsOnTheEdgesOfTheAreasAreFoundAndCentred()
        ' Wider than the central 512 px area: the areas start every 96 px from x = 9 and y = 9, so
        ' x = 104 and y = 104 are the last column and row of the first areas.
        Dim posizioni As PointF() = {New PointF(104, 150), New PointF(150, 104), New PointF(600, 150)}
        Dim motore As StarEngineSTF = CercaStelle(Cielo(posizioni, 1200))

        Assert.Equal(3, motore.Stelle.Count)
        ' The centroid takes the star's last column and row too, so a round star is centred on its peak.
        For Each p As PointF In posizioni
            Assert.Contains(motore.Stelle, Function(s) Math.Abs(s.centroide.X - p.X) < 0.02 AndAlso Math.Abs(s.centroide.Y - p.Y) < 0.02)
        Next
    End Sub

    <Fact>
    Public Sub TheChartPlotsAStarProfile()
        Dim img As RawImageSTF = Cielo({New PointF(60, 50)})
        Dim copia As Single() = CType(img.Data.Clone, Single())
        Dim stella As New StarEngineSTF.StelleCandidateObject With {.confini = New Rectangle(55, 45, 11, 11), .centroide = New PointF(60, 50), .Background = 1000, .flux = 12345.4, .HFD = 4.567, .Peak = 21000}
        Using f As New GraphRoboFire
            f.Show()
            Attendi()
            Dim grafico As DataVisualization.Charting.Chart = CType(f.Controls.Find("Chart1", True)(0), DataVisualization.Charting.Chart)
            Dim ridisegni As Integer = 0
            AddHandler grafico.Paint, Sub() ridisegni += 1
            f.PlotChart(New RawImage(img), stella, copia, 65535)
            Attendi()
            Assert.Equal(5, grafico.Series.Count)
            Assert.Equal(28, grafico.Series(0).Points.Count)
            Assert.InRange(grafico.Series(0).Points.Max(Function(p) p.YValues(0)), 20500.0, 21500.0)
            Assert.Equal("12345", f.Controls.Find("LabelFWHMXLabel", True)(0).Text)
            ' The form shows the plotted profile: the chart paints again, and its drawing holds the profile's colour.
            Assert.True(ridisegni > 0)
            Dim disegno As New Bitmap(grafico.Width, grafico.Height)
            grafico.DrawToBitmap(disegno, New Rectangle(Point.Empty, grafico.Size))
            Dim verdi As Integer = 0
            For x As Integer = 0 To disegno.Width - 1
                For y As Integer = 0 To disegno.Height - 1
                    If disegno.GetPixel(x, y).ToArgb = Color.Green.ToArgb Then verdi += 1
                Next
            Next
            Assert.True(verdi > 20, verdi.ToString)
            f.SetTime(1234)
            f.AutorizzaChiusura()
        End Using
    End Sub

    Private Shared Sub Attendi()
        For i As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(30)
        Next
    End Sub

    <Fact>
    Public Sub SmallHelpers()
        ' Distances, position angles and offsets on the sky (RA in hours, Dec in degrees).
        Assert.Equal(90.0, CalcoloDistanzaEQU.EquDist(0, 0, 6, 0), 6)
        Assert.Equal(90.0, CalcoloDistanzaEQU.EquDist(0, 0, 0, 90), 6)
        Assert.Equal(0.0, CalcoloDistanzaEQU.PositionAngle(0, 0, 0, 1), 6)
        Assert.Equal(90.0, CalcoloDistanzaEQU.PositionAngle(0, 0, 0.1, 0), 6)
        Dim o As Double() = CalcoloDistanzaEQU.EquOffset(1, 0, 0, 60)
        Assert.Equal(1.0, o(0), 6)
        Assert.Equal(1.0, o(1), 6)
        Assert.Equal(330.0, CalcoloDistanzaEQU.RangeAngle(-30, 0, 360))

        Dim c As New ConstraintsFacility("")
        c.SetConstraint(ConstraintsFacility.CONST_ENUM.MOON_DOWN)
        c.SetConstraint(ConstraintsFacility.CONST_ENUM.MOON_DOWN)
        c.SetConstraint(ConstraintsFacility.CONST_ENUM.AIRMASS_MAX)
        Assert.Equal("KR", c.Stringa)
        Assert.True(c.IsConstraint(ConstraintsFacility.CONST_ENUM.AIRMASS_MAX))
        c.ResetConstraint(ConstraintsFacility.CONST_ENUM.MOON_DOWN)
        Assert.False(c.IsConstraint(ConstraintsFacility.CONST_ENUM.MOON_DOWN))
        c.Clear()
        Assert.Equal("", c.Stringa)

        Dim m As New SerieMediaMobile(3)
        For Each v As Double In {1, 2, 3, 4}
            m.AddValue(v)
        Next
        Assert.Equal(3.0, m.GetMediaMobile)
        Assert.Equal({2.0, 3.0, 4.0}, m.GetArrayDati)
        Dim t As New SerieMediaMobileTempo(TimeSpan.FromMilliseconds(300))
        t.AddValue(10)
        t.AddValue(20)
        Assert.True(t.IsValidMean)
        Assert.Equal(15.0, t.GetMediaMobile)
        Threading.Thread.Sleep(400)
        t.AddValue(40)
        Assert.Equal(40.0, t.GetMediaMobile)
        Assert.True(t.IsValidFrame)
        Assert.False(t.IsValidMean)

        Dim canaliPwm As New Hashtable From {{1, New PWM("1", "P1", 128)}, {2, New PWM("2", "P2", 0)}}
        Assert.Equal("[1: 128,2: 0]", PWM.ToStringHashTable(canaliPwm, 2))
        Dim canaliDac As New Hashtable From {{1, New DAC("1", "D1", 512)}}
        Assert.Equal("[1:512]", DAC.ToStringHashTable(canaliDac, 1))
        Assert.Equal(CostantiOFFGAIN.GAIN_OFFSET_PRESET + 100000, CostantiOFFGAIN.GAIN_OFFSET_ACTUAL)

        Dim mount As New VirtualMountDataClass With {.RA = 1.5, .DEC = -2, .Pier = "East"}
        Dim copia As VirtualMountDataClass = mount.ClonaDati
        mount.RA = 9
        Assert.Equal(1.5, copia.RA)
        Assert.Equal("East", copia.Pier)

        Dim frame As VoyWebSocketUtil.Message = VoyWebSocketUtil.EncodeMessageText("ciao è", "")
        Assert.Equal(New Byte() {&H81, 7}, frame.RawData.Take(2).ToArray)
        Dim masked As New List(Of Byte) From {&H81, &H80 Or 7, 1, 2, 3, 4}
        masked.AddRange(Text.Encoding.UTF8.GetBytes("ciao è").Select(Function(b, i) CByte(b Xor (i Mod 4 + 1))))
        Dim letto As VoyWebSocketUtil.Message = VoyWebSocketUtil.DecodeMessageText(masked, "")
        Assert.True(letto.IsDecoded)
        Assert.Equal("ciao è", letto.Text)
        Assert.True(VoyWebSocketUtil.DecodeMessageText(New List(Of Byte) From {&H81}, "").IsError)
    End Sub

    <Fact>
    Public Sub BlinkLedFlashesAndGoesOff()
        Dim accesi As New Concurrent.ConcurrentQueue(Of String)
        Dim spento As New Threading.ManualResetEventSlim
        Dim led As New BlinkLed(Sub()
                                    accesi.Enqueue("nero")
                                    spento.Set()
                                End Sub, Sub() accesi.Enqueue("rosso"), Sub() accesi.Enqueue("verde"))
        led.Stato = BlinkLed.STATO_LED_ENUM.VERDE
        Assert.True(spento.Wait(10000))
        Assert.Equal({"verde", "nero"}, accesi)
        Assert.Equal(BlinkLed.STATO_LED_ENUM.SPENTO, led.Stato)
    End Sub

    <Fact>
    Public Sub ObservingConditionsGiveDifferencesAndTrends()
        Dim prima As New ObservingConditionSet(False)
        Dim ora As New ObservingConditionSet(False)
        ora.Condizioni(ObservingConditionSet.HUMIDITY) = 50
        Dim diff As ObservingConditionSet = prima.GetDifference(ora)
        Assert.Equal(ObservingConditionSet.HUMIDITY, Assert.Single(diff.Condizioni).Key)
        prima.Update(ora)
        Assert.Equal(50.0, prima.Condizioni(ObservingConditionSet.HUMIDITY))

        Dim trend As New ObservingConditionSet(False)
        trend.Reframe(30, -5)
        For Each v As Double In {10, 10, 10}
            Dim lettura As New ObservingConditionSet(True)
            lettura.Condizioni.Add(ObservingConditionSet.PRESSURE, v)
            trend.UpdateTrend(lettura)
        Next
        Assert.Equal(ObservingConditionSet.TREND_VALUE.EQUAL, trend.TrendFinale(ObservingConditionSet.PRESSURE))
        For Each v As Double In {20, 40}
            Dim lettura As New ObservingConditionSet(True)
            lettura.Condizioni.Add(ObservingConditionSet.PRESSURE, v)
            trend.UpdateTrend(lettura)
        Next
        Assert.Equal(ObservingConditionSet.TREND_VALUE.UP, trend.TrendFinale(ObservingConditionSet.PRESSURE))
        Assert.Equal(ObservingConditionSet.GetAllConditionsList.Count, 14)
    End Sub

End Class
