' Stand-in for the chart control of System.Windows.Forms.DataVisualization, whose Mono build is not
' implemented (BeginInit, ChartAreas.Add and Series.Add throw). It holds the members GraphRoboFire uses
' and draws each series as a polyline in the chart's client area, scaled to the Y axis limits when they
' are set and to the data otherwise. A change to a series, its points or colour, or an axis limit
' repaints the charts.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartDashStyle
        NotSet
        Solid
    End Enum

    Public Enum SeriesChartType
        Line
        Spline
    End Enum

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public Property BorderlineColor As Color
        Public Property BorderlineDashStyle As ChartDashStyle
        Public ReadOnly Property ChartAreas As New List(Of ChartArea)
        Public ReadOnly Property Legends As New List(Of Legend)
        Public ReadOnly Property Series As New SeriesCollection
        Friend Shared Event Cambiato()

        Public Sub New()
            AddHandler Cambiato, AddressOf Invalidate
        End Sub

        Friend Shared Sub Ridisegna()
            RaiseEvent Cambiato()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            RemoveHandler Cambiato, AddressOf Invalidate
            MyBase.Dispose(disposing)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim punti = Series.SelectMany(Function(s) s.Points).ToList
            If punti.Count = 0 Then Return
            Dim asseY As Axis = If(ChartAreas.Count > 0, ChartAreas(0).AxisY, New Axis)
            Dim x0 As Double = punti.Min(Function(p) p.XValue), x1 As Double = punti.Max(Function(p) p.XValue)
            Dim y0 As Double = If(Double.IsNaN(asseY.Minimum), punti.Min(Function(p) p.YValues(0)), asseY.Minimum)
            Dim y1 As Double = If(Double.IsNaN(asseY.Maximum), punti.Max(Function(p) p.YValues(0)), asseY.Maximum)
            Dim scala = Function(p As DataPoint) New PointF(CSng((p.XValue - x0) / Math.Max(x1 - x0, 1) * (Width - 1)), CSng((1 - (p.YValues(0) - y0) / Math.Max(y1 - y0, 1)) * (Height - 1)))
            e.Graphics.DrawRectangle(New Pen(BorderlineColor), 0, 0, Width - 1, Height - 1)
            For Each s As Series In Series
                If s.Points.Count > 1 Then e.Graphics.DrawLines(New Pen(s.Color), s.Points.Select(scala).ToArray)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' A list whose additions and clearing repaint the charts.
    ''' </summary>
    Public Class ListaGrafico(Of T)
        Inherits Collection(Of T)

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            Chart.Ridisegna()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Chart.Ridisegna()
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ListaGrafico(Of Series)

        Public Overloads Function Add(name As String) As Series
            Dim s As New Series With {.Name = name}
            Add(s)
            Return s
        End Function
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisX2 As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property AxisY2 As New Axis
    End Class

    Public Class Axis
        Public Property LineColor As Color
        Private m_min As Double = Double.NaN, m_max As Double = Double.NaN

        Public Property Minimum As Double
            Get
                Return m_min
            End Get
            Set(value As Double)
                m_min = value
                Chart.Ridisegna()
            End Set
        End Property

        Public Property Maximum As Double
            Get
                Return m_max
            End Get
            Set(value As Double)
                m_max = value
                Chart.Ridisegna()
            End Set
        End Property
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MinorGrid As New Grid
        Public ReadOnly Property MajorTickMark As New Grid
        Public ReadOnly Property MinorTickMark As New Grid
    End Class

    Public Class LabelStyle
        Public Property Enabled As Boolean = True
    End Class

    Public Class Grid
        Public Property LineColor As Color
    End Class

    Public Class Legend
        Public Property Name As String
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartArea As String
        Public Property Legend As String
        Public Property LegendText As String
        Public Property ChartType As SeriesChartType
        Private m_colore As Color = Color.Black

        Public Property Color As Color
            Get
                Return m_colore
            End Get
            Set(value As Color)
                m_colore = value
                Chart.Ridisegna()
            End Set
        End Property
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class DataPointCollection
        Inherits ListaGrafico(Of DataPoint)

        Public Sub AddXY(x As Double, y As Double)
            Add(New DataPoint With {.XValue = x, .YValues = {y}})
        End Sub

        Public Sub DataBindXY(xValues As IEnumerable, yValues As IEnumerable)
            Clear()
            Dim ys = yValues.Cast(Of Object).ToList
            Dim i As Integer = 0
            For Each x As Object In xValues
                AddXY(Convert.ToDouble(x), Convert.ToDouble(ys(i)))
                i += 1
            Next
        End Sub
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

End Namespace
