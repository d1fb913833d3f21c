' Shows the analysis of one star in a window: a horizontal brightness profile through the star's
' centroid row, with background, centroid and boundary markers; the flux, HFD and peak values; and
' a grey panel where the image is fitted to the panel height and the centroid is marked with a red
' cross. PlotChart reads the profile from a pixel array itself, while PlotChartData receives the
' profile and star values already computed. Both rebuild the same five chart series and replace
' the shared snapshot bitmap shown in pictureSelect. ClearChart empties that state, the status and
' time methods update the toolstrip, and closing only hides the window until AutorizzaChiusura has
' been called.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class GraphRoboFire

    ''' <summary>
    ''' Command identifiers, numbered from 0 (PREPARE_FORM) to 4 (SHOW_IDLE) in declaration order.
    ''' </summary>
    Public Enum ROBOFIRE_COMMAND_ENUM As Integer
        PREPARE_FORM
        SET_STATUS
        SET_TIME
        PLOT_CHART_DATA
        SHOW_IDLE
    End Enum
    Public Const WM_USER_ROBOFIRE_FORM_CMD As Int32 = &HFF7D
    ''' <summary>
    ''' Bitmap shown in pictureSelect; each plot disposes the previous one before creating a new
    ''' one, and ClearChart repaints it grey in place.
    ''' </summary>
    Private snapshot As Bitmap

    ''' <summary>
    ''' Public Win32 declarations from user32 for showing a window by handle and bringing it to the
    ''' foreground.
    ''' </summary>
    Public Declare Function ShowWindow Lib "user32" (ByVal handle As IntPtr, ByVal nCmdShow As Integer) As Integer

    Public Declare Function SetForegroundWindow Lib "user32" (ByVal handle As IntPtr) As Integer

    ''' <summary>
    ''' Stays False until AutorizzaChiusura, so a user close only hides the form and its chart state
    ''' survives.
    ''' </summary>
    Private _allowClose As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Removes all series and empties the three value labels. The snapshot is cleared to grey
    ''' rather than disposed, so the picture box keeps a valid image; before the first plot the
    ''' picture is left alone.
    ''' </summary>
    Public Sub ClearChart()
        Chart1.Series.Clear()
        LabelVarStellaFWHMY.Text = String.Empty
        LabelFWHMXLabel.Text = String.Empty
        LabelVarStellaDropoff.Text = String.Empty
        If Not IsNothing(snapshot) Then
            Dim g As Graphics = Graphics.FromImage(snapshot)
            g.Clear(Color.LightGray)
            g.Dispose()
            pictureSelect.Refresh()
        End If
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Samples the image row at the rounded centroid Y over a window 2.5 times the star's boundary
    ''' width, centred on the centroid X. mImgCopy is read row-major, so pixel (x, y) is at y *
    ''' img.Width + x. Columns outside the image take the star's background value, but the row
    ''' itself must lie inside the image. When stella is Nothing the chart is only cleared.
    ''' </summary>
    Public Sub PlotChart(ByRef img As StarManager.RawImage, ByRef stella As StarEngineSTF.StelleCandidateObject, ByRef mImgCopy() As Single, ByRef maxADU As Integer)
        Chart1.Series.Clear()
        If Not IsNothing(stella) Then
            ' Assigning to Integer rounds: a boundary width of 8 gives 20 samples, and with
            ' centroid X 100 the window starts at X1 = 90 and covers 90 to 109.
            Dim larghezzaGraph As Integer = stella.confini.Width * 2.5
            Dim X1 As Integer = stella.centroide.X - larghezzaGraph / 2
            Dim Y1 As Integer = stella.centroide.Y
            Dim scalingFactor As Double
            Dim XImg As Integer
            Dim listaX As New List(Of Integer)
            Dim listaY As New List(Of Integer)
            For index As Integer = 0 To larghezzaGraph - 1
                XImg = X1 + index
                ' Out-of-range columns keep their X position but plot flat at background, so the
                ' curve width stays constant near the image edges.
                If XImg < 0 Then
                    listaX.Add(XImg)
                    listaY.Add(stella.Background)
                ElseIf XImg >= img.Width Then
                    listaX.Add(XImg)
                    listaY.Add(stella.Background)
                Else
                    listaX.Add(XImg)
                    listaY.Add(CInt(mImgCopy(Y1 * img.Width + XImg)))
                End If
            Next

            Chart1.Series.Add("Curva")
            Chart1.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Spline
            Chart1.Series(0).Points.DataBindXY(listaX.ToArray, listaY.ToArray)
            ' Pads the Y axis by 1% on each side, floored at 0: samples from 1000 to 5000 give an
            ' axis from 990 to 5050. A window of zero samples leaves listaY empty, and Min throws.
            Chart1.ChartAreas(0).AxisY.Minimum = Math.Max(0, listaY.Min * 0.99)
            Chart1.ChartAreas(0).AxisY.Maximum = listaY.Max * 1.01
            Chart1.Series(0).Color = Color.Green

            ' The background line spans the sampled window. The next three series are vertical
            ' lines from maxADU down to 0, at the centroid and at the left and right boundaries.
            Chart1.Series.Add("Fondo")
            Chart1.Series(1).Points.AddXY(X1, stella.Background)
            Chart1.Series(1).Points.AddXY(X1 + larghezzaGraph, stella.Background)
            Chart1.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Line
            Chart1.Series(1).Color = Color.Orange

            Chart1.Series.Add("CentroCoordinateX")
            Chart1.Series(2).Points.AddXY(stella.centroide.X, maxADU)
            Chart1.Series(2).Points.AddXY(stella.centroide.X, 0)
            Chart1.Series(2).ChartType = DataVisualization.Charting.SeriesChartType.Line
            Chart1.Series(2).Color = Color.Red

            Chart1.Series.Add("BordoSX")
            Chart1.Series(3).Points.AddXY(stella.confini.Left, maxADU)
            Chart1.Series(3).Points.AddXY(stella.confini.Left, 0)
            Chart1.Series(3).ChartType = DataVisualization.Charting.SeriesChartType.Line
            Chart1.Series(3).Color = Color.Blue

            Chart1.Series.Add("BordoDX")
            Chart1.Series(4).Points.AddXY(stella.confini.Right, maxADU)
            Chart1.Series(4).Points.AddXY(stella.confini.Right, 0)
            Chart1.Series(4).ChartType = DataVisualization.Charting.SeriesChartType.Line
            Chart1.Series(4).Color = Color.Blue

            ' Flux is shown in whole units and HFD to two decimals.
            LabelFWHMXLabel.Text = CStr(Math.Round(stella.flux, 0))
            LabelVarStellaFWHMY.Text = CStr(Math.Round(stella.HFD, 2))
            LabelVarStellaDropoff.Text = stella.Peak

            'disegna centroide
            Dim dimensioneScalaFoto As New PointF(CSng(pictureSelect.Width / 2), CSng(pictureSelect.Height / 2))
            ' Width the image would have if fitted to the panel height; the red rectangle is that
            ' width, centred horizontally. For a 4000x3000 image in a 200x150 panel this is 200,
            ' giving a rectangle at X 0 that is 199 wide and 149 high.
            scalingFactor = img.Width / img.Height * pictureSelect.Height
            Dim rettangoloSelezioneScalato As New Rectangle(dimensioneScalaFoto.X - scalingFactor / 2, 0, scalingFactor - 1, pictureSelect.Height - 1)

            Dim X, Y, ratio As Double

            X = stella.centroide.X
            Y = stella.centroide.Y
            ' A single ratio for both axes keeps the image aspect. With the numbers above, ratio
            ' is 149/3000, and a centroid at (2000, 1500) maps to about (99.3, 74.5).
            ratio = rettangoloSelezioneScalato.Height / img.Height
            Dim pointCentroide As New PointF(CSng(rettangoloSelezioneScalato.Left + X * ratio), CSng(rettangoloSelezioneScalato.Top + Y * ratio))

            ' The previous snapshot is released before a new one sized to the panel replaces it,
            ' so repeated plots do not accumulate bitmaps.
            If Not IsNothing(snapshot) Then snapshot.Dispose()
            snapshot = New Bitmap(pictureSelect.Width, pictureSelect.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
            Dim g As Graphics = Graphics.FromImage(snapshot)
            g.Clear(Color.LightGray)
            g.DrawRectangle(Pens.Gray, 0, 0, pictureSelect.Width - 1, pictureSelect.Height - 1)
            g.DrawRectangle(Pens.Red, rettangoloSelezioneScalato)
            Dim firstVline, secondVline As PointF
            firstVline = New PointF(pointCentroide.X, pointCentroide.Y - 4)
            secondVline = New PointF(pointCentroide.X, pointCentroide.Y + 4)
            Dim firstHline, secondHline As PointF
            ' Cross arms extend 4 pixels each way. The horizontal endpoints go through Point, so
            ' they are rounded to whole pixels, while the vertical ones keep fractions.
            firstHline = New Point(pointCentroide.X - 4, pointCentroide.Y)
            secondHline = New Point(pointCentroide.X + 4, pointCentroide.Y)
            g.DrawLine(Pens.Red, firstVline, secondVline)
            g.DrawLine(Pens.Red, firstHline, secondHline)
            g.Dispose()
            pictureSelect.Image = snapshot
        End If

    End Sub

    ''' <summary>
    ''' Same effect as ClearChart.
    ''' </summary>
    Public Sub Inizializza()
        Me.ClearChart()
    End Sub


    Public Sub AutorizzaChiusura()
        _allowClose = True
    End Sub


    ''' <summary>
    ''' Cancelling the close and hiding instead keeps the form instance and its controls alive for
    ''' later plots. Once _allowClose is set, the close proceeds normally.
    ''' </summary>
    Private Sub GraphRoboFire_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If _allowClose Then
            e.Cancel = False
        Else
            Me.Hide()
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Shows a wait cursor with the message; SetStatusIdle restores the default cursor. Refresh
    ''' repaints the toolstrip at once, and any exception while updating is swallowed, so status
    ''' updates never interrupt the caller.
    ''' </summary>
    Public Sub SetStatus(testo As String)
        Try
            Me.Cursor = Cursors.WaitCursor
            ToolStripStatus.Text = testo
            ToolStrip1.Refresh()
        Catch
        End Try
    End Sub

    Public Sub SetStatusIdle()
        Try
            Me.Cursor = Cursors.Default
            ToolStripStatus.Text = "Ready"
            ToolStrip1.Refresh()
        Catch
        End Try
    End Sub

    Public Sub SetTime(millsec As Long)
        Try
            ' Milliseconds become seconds with two decimals, formatted with the current culture:
            ' 1500 gives 1.5s.
            LabelElapsedTime.Text = CStr(Math.Round(millsec / 1000, 2)) & "s"
            ToolStrip1.Refresh()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Restores the placeholder text shown before any timing.
    ''' </summary>
    Public Sub ClearTime()
        Try
            LabelElapsedTime.Text = "Elapsed"
            ToolStrip1.Refresh()
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Same drawing as PlotChart, but the profile points, window ends and star values arrive
    ''' precomputed, so no pixel array is needed. puntiX and puntiY are paired by index for the
    ''' spline, and an empty puntiY makes Min throw. XStart and XEnd set only the ends of the
    ''' background line.
    ''' </summary>
    Public Sub PlotChartData(imgWidth As Integer, imgHeight As Integer, ByRef puntiX As List(Of Integer), ByRef puntiY As List(Of Integer),
                             XStart As Integer, XEnd As Integer,
                             CentroideX As Double, CentroideY As Double, confineLeft As Integer,
                             confineRight As Integer, background As Double, maxADU As Integer,
                             flux As Double, HFD As Double, Peak As Double)
        Chart1.Series.Clear()
        Chart1.Series.Add("Curva")
        Chart1.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        Chart1.Series(0).Points.DataBindXY(puntiX.ToArray, puntiY.ToArray)
        Chart1.ChartAreas(0).AxisY.Minimum = Math.Max(0, puntiY.Min * 0.99)
        Chart1.ChartAreas(0).AxisY.Maximum = puntiY.Max * 1.01
        Chart1.Series(0).Color = Color.Green

        Chart1.Series.Add("Fondo")
        Chart1.Series(1).Points.AddXY(XStart, background)
        Chart1.Series(1).Points.AddXY(XEnd, background)
        Chart1.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Line
        Chart1.Series(1).Color = Color.Orange

        Chart1.Series.Add("CentroCoordinateX")
        Chart1.Series(2).Points.AddXY(CentroideX, maxADU)
        Chart1.Series(2).Points.AddXY(CentroideX, 0)
        Chart1.Series(2).ChartType = DataVisualization.Charting.SeriesChartType.Line
        Chart1.Series(2).Color = Color.Red

        Chart1.Series.Add("BordoSX")
        Chart1.Series(3).Points.AddXY(confineLeft, maxADU)
        Chart1.Series(3).Points.AddXY(confineLeft, 0)
        Chart1.Series(3).ChartType = DataVisualization.Charting.SeriesChartType.Line
        Chart1.Series(3).Color = Color.Blue

        Chart1.Series.Add("BordoDX")
        Chart1.Series(4).Points.AddXY(confineRight, maxADU)
        Chart1.Series(4).Points.AddXY(confineRight, 0)
        Chart1.Series(4).ChartType = DataVisualization.Charting.SeriesChartType.Line
        Chart1.Series(4).Color = Color.Blue

        LabelFWHMXLabel.Text = CStr(Math.Round(flux, 0))
        LabelVarStellaFWHMY.Text = CStr(Math.Round(HFD, 2))
        ' Peak is converted implicitly to text with the current culture, without the rounding
        ' applied to flux and HFD.
        LabelVarStellaDropoff.Text = Peak

        'disegna centroide
        Dim dimensioneScalaFoto As New PointF(CSng(pictureSelect.Width / 2), CSng(pictureSelect.Height / 2))
        Dim scalingFactor As Double

        ' For a wide image the rectangle can exceed the panel: a 6000x2000 image in a 200x150
        ' panel gives a width of 450, so the rectangle starts at X -125 and is clipped on both
        ' sides.
        scalingFactor = imgWidth / imgHeight * pictureSelect.Height
        Dim rettangoloSelezioneScalato As New Rectangle(dimensioneScalaFoto.X - scalingFactor / 2, 0, scalingFactor - 1, pictureSelect.Height - 1)

        Dim X, Y, ratio As Double

        X = CentroideX
        Y = CentroideY
        ratio = rettangoloSelezioneScalato.Height / imgHeight
        Dim pointCentroide As New PointF(CSng(rettangoloSelezioneScalato.Left + X * ratio), CSng(rettangoloSelezioneScalato.Top + Y * ratio))

        If Not IsNothing(snapshot) Then snapshot.Dispose()
        snapshot = New Bitmap(pictureSelect.Width, pictureSelect.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Dim g As Graphics = Graphics.FromImage(snapshot)
        g.Clear(Color.LightGray)
        g.DrawRectangle(Pens.Gray, 0, 0, pictureSelect.Width - 1, pictureSelect.Height - 1)
        g.DrawRectangle(Pens.Red, rettangoloSelezioneScalato)
        Dim firstVline, secondVline As PointF
        firstVline = New PointF(pointCentroide.X, pointCentroide.Y - 4)
        secondVline = New PointF(pointCentroide.X, pointCentroide.Y + 4)
        Dim firstHline, secondHline As PointF
        firstHline = New Point(pointCentroide.X - 4, pointCentroide.Y)
        secondHline = New Point(pointCentroide.X + 4, pointCentroide.Y)
        g.DrawLine(Pens.Red, firstVline, secondVline)
        g.DrawLine(Pens.Red, firstHline, secondHline)
        g.Dispose()
        pictureSelect.Image = snapshot
    End Sub
End Class
