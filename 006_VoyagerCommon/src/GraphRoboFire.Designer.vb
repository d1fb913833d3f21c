<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphRoboFire
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GraphRoboFire))
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.pictureSelect = New System.Windows.Forms.PictureBox()
        Me.LabelVarStellaFWHMX = New System.Windows.Forms.Label()
        Me.LabelVarStellaFWHMY = New System.Windows.Forms.Label()
        Me.LabelVarStellaDropoff = New System.Windows.Forms.Label()
        Me.LabelFluxLabel = New System.Windows.Forms.Label()
        Me.LabelFWHMXLabel = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelElapsedTime = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Chart1
        '
        Me.Chart1.BorderlineColor = System.Drawing.Color.LightGray
        Me.Chart1.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea1.AxisX.LabelStyle.Enabled = False
        ChartArea1.AxisX.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisX.MajorTickMark.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisX.MinorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisX.MinorTickMark.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisX2.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisY.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisY.MajorTickMark.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisY.MinorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisY.MinorTickMark.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisY2.LineColor = System.Drawing.Color.Silver
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(1, 1)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.LegendText = "Fondo"
        Series1.Name = "Series1"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(516, 218)
        Me.Chart1.TabIndex = 0
        Me.Chart1.Text = "Chart1"
        '
        'pictureSelect
        '
        Me.pictureSelect.Location = New System.Drawing.Point(398, 147)
        Me.pictureSelect.Name = "pictureSelect"
        Me.pictureSelect.Size = New System.Drawing.Size(93, 62)
        Me.pictureSelect.TabIndex = 1
        Me.pictureSelect.TabStop = False
        '
        'LabelVarStellaFWHMX
        '
        Me.LabelVarStellaFWHMX.BackColor = System.Drawing.Color.LightGray
        Me.LabelVarStellaFWHMX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelVarStellaFWHMX.Location = New System.Drawing.Point(398, 89)
        Me.LabelVarStellaFWHMX.Name = "LabelVarStellaFWHMX"
        Me.LabelVarStellaFWHMX.Size = New System.Drawing.Size(36, 18)
        Me.LabelVarStellaFWHMX.TabIndex = 2
        Me.LabelVarStellaFWHMX.Text = "Stella"
        Me.LabelVarStellaFWHMX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelVarStellaFWHMY
        '
        Me.LabelVarStellaFWHMY.BackColor = System.Drawing.Color.LightGray
        Me.LabelVarStellaFWHMY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelVarStellaFWHMY.Location = New System.Drawing.Point(433, 89)
        Me.LabelVarStellaFWHMY.Name = "LabelVarStellaFWHMY"
        Me.LabelVarStellaFWHMY.Size = New System.Drawing.Size(58, 18)
        Me.LabelVarStellaFWHMY.TabIndex = 3
        Me.LabelVarStellaFWHMY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelVarStellaDropoff
        '
        Me.LabelVarStellaDropoff.BackColor = System.Drawing.Color.LightGray
        Me.LabelVarStellaDropoff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelVarStellaDropoff.Location = New System.Drawing.Point(433, 108)
        Me.LabelVarStellaDropoff.Name = "LabelVarStellaDropoff"
        Me.LabelVarStellaDropoff.Size = New System.Drawing.Size(58, 18)
        Me.LabelVarStellaDropoff.TabIndex = 5
        Me.LabelVarStellaDropoff.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelFluxLabel
        '
        Me.LabelFluxLabel.BackColor = System.Drawing.Color.LightGray
        Me.LabelFluxLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelFluxLabel.Location = New System.Drawing.Point(398, 108)
        Me.LabelFluxLabel.Name = "LabelFluxLabel"
        Me.LabelFluxLabel.Size = New System.Drawing.Size(36, 18)
        Me.LabelFluxLabel.TabIndex = 4
        Me.LabelFluxLabel.Text = "Peak"
        Me.LabelFluxLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelFWHMXLabel
        '
        Me.LabelFWHMXLabel.BackColor = System.Drawing.Color.LightGray
        Me.LabelFWHMXLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelFWHMXLabel.Location = New System.Drawing.Point(398, 127)
        Me.LabelFWHMXLabel.Name = "LabelFWHMXLabel"
        Me.LabelFWHMXLabel.Size = New System.Drawing.Size(93, 18)
        Me.LabelFWHMXLabel.TabIndex = 9
        Me.LabelFWHMXLabel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatus, Me.LabelElapsedTime})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 222)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(518, 22)
        Me.ToolStrip1.SizingGrip = False
        Me.ToolStrip1.TabIndex = 10
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripStatus
        '
        Me.ToolStripStatus.Name = "ToolStripStatus"
        Me.ToolStripStatus.Size = New System.Drawing.Size(445, 17)
        Me.ToolStripStatus.Spring = True
        Me.ToolStripStatus.Text = "Ready"
        Me.ToolStripStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelElapsedTime
        '
        Me.LabelElapsedTime.Name = "LabelElapsedTime"
        Me.LabelElapsedTime.Size = New System.Drawing.Size(27, 17)
        Me.LabelElapsedTime.Text = "Time"
        '
        'GraphRoboFire
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(518, 244)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.LabelFWHMXLabel)
        Me.Controls.Add(Me.LabelVarStellaDropoff)
        Me.Controls.Add(Me.LabelFluxLabel)
        Me.Controls.Add(Me.LabelVarStellaFWHMY)
        Me.Controls.Add(Me.LabelVarStellaFWHMX)
        Me.Controls.Add(Me.pictureSelect)
        Me.Controls.Add(Me.Chart1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "GraphRoboFire"
        Me.Text = "GraphRoboFire"
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents pictureSelect As System.Windows.Forms.PictureBox
    Friend WithEvents LabelVarStellaFWHMX As System.Windows.Forms.Label
    Friend WithEvents LabelVarStellaFWHMY As System.Windows.Forms.Label
    Friend WithEvents LabelVarStellaDropoff As System.Windows.Forms.Label
    Friend WithEvents LabelFluxLabel As System.Windows.Forms.Label
    Friend WithEvents LabelFWHMXLabel As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LabelElapsedTime As System.Windows.Forms.ToolStripStatusLabel

End Class
