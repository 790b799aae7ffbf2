<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrChartWithZoom
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine1 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series7 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series8 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series9 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series10 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series11 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series12 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine3 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim StripLine2 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim Series13 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series14 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series15 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series16 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series17 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series18 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series19 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series20 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series21 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series22 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series23 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series24 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series25 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series26 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series27 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series28 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series29 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series30 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrChartWithZoom))
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine4 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim Series31 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series32 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.ZoomGraph = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Graph = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.RadTimeBasedMainGraph = New System.Windows.Forms.RadioButton()
        Me.RadPointBasedMainGraph = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RadPoints = New System.Windows.Forms.RadioButton()
        Me.RadLines = New System.Windows.Forms.RadioButton()
        Me.ChkDisplayLimits = New System.Windows.Forms.CheckBox()
        Me.ChkDisplayY0Line = New System.Windows.Forms.CheckBox()
        Me.labPointInfo = New System.Windows.Forms.Label()
        Me.ToolTipZoom = New System.Windows.Forms.ToolTip(Me.components)
        Me.ChkAutoZoom = New System.Windows.Forms.CheckBox()
        Me.ChkDetailsOnGraph = New System.Windows.Forms.CheckBox()
        Me.GraphExtra = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.SplitContainerGraphs = New System.Windows.Forms.SplitContainer()
        Me.CboExtraPointData = New System.Windows.Forms.ComboBox()
        Me.LabParameter = New System.Windows.Forms.Label()
        CType(Me.ZoomGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Graph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.GraphExtra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerGraphs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerGraphs.Panel1.SuspendLayout()
        Me.SplitContainerGraphs.Panel2.SuspendLayout()
        Me.SplitContainerGraphs.SuspendLayout()
        Me.SuspendLayout()
        '
        'ZoomGraph
        '
        Me.ZoomGraph.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ChartArea1.AlignWithChartArea = "ChartZoom"
        ChartArea1.AxisX.LabelStyle.Enabled = False
        ChartArea1.AxisX.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisX.MajorGrid.Enabled = False
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisX.MajorTickMark.Enabled = False
        StripLine1.BackColor = System.Drawing.Color.Gray
        StripLine1.IntervalOffset = 2.0R
        StripLine1.StripWidth = 0.05R
        ChartArea1.AxisX.StripLines.Add(StripLine1)
        ChartArea1.AxisY.LabelStyle.Enabled = False
        ChartArea1.AxisY.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisY.MajorGrid.Enabled = False
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisY.MajorTickMark.Enabled = False
        ChartArea1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        ChartArea1.BorderColor = System.Drawing.Color.Silver
        ChartArea1.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea1.CursorX.SelectionColor = System.Drawing.SystemColors.Highlight
        ChartArea1.CursorX.SelectionEnd = 5.0R
        ChartArea1.CursorX.SelectionStart = 3.0R
        ChartArea1.CursorY.SelectionColor = System.Drawing.Color.White
        ChartArea1.InnerPlotPosition.Auto = False
        ChartArea1.InnerPlotPosition.Height = 100.0!
        ChartArea1.InnerPlotPosition.Width = 95.0!
        ChartArea1.InnerPlotPosition.X = 5.0!
        ChartArea1.IsSameFontSizeForAllAxes = True
        ChartArea1.Name = "ChartZoom"
        Me.ZoomGraph.ChartAreas.Add(ChartArea1)
        Me.ZoomGraph.Location = New System.Drawing.Point(1, 316)
        Me.ZoomGraph.Name = "ZoomGraph"
        Me.ZoomGraph.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.DarkGray, System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.Red, System.Drawing.Color.Lime}
        Series1.ChartArea = "ChartZoom"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series1.Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Series1.IsVisibleInLegend = False
        Series1.Name = "ZA0"
        Series2.ChartArea = "ChartZoom"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series2.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Series2.IsVisibleInLegend = False
        Series2.Name = "ZA1"
        Series3.ChartArea = "ChartZoom"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series3.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Series3.IsVisibleInLegend = False
        Series3.Name = "ZA2"
        Series4.ChartArea = "ChartZoom"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series4.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(21, Byte), Integer))
        Series4.IsVisibleInLegend = False
        Series4.Name = "ZA3"
        Series5.ChartArea = "ChartZoom"
        Series5.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series5.Color = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(5, Byte), Integer), CType(CType(12, Byte), Integer))
        Series5.IsVisibleInLegend = False
        Series5.Name = "ZA4"
        Series6.ChartArea = "ChartZoom"
        Series6.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series6.Color = System.Drawing.Color.MidnightBlue
        Series6.IsVisibleInLegend = False
        Series6.Name = "ZA5"
        Series7.ChartArea = "ChartZoom"
        Series7.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series7.Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Series7.Enabled = False
        Series7.IsVisibleInLegend = False
        Series7.Name = "ZT0"
        Series8.ChartArea = "ChartZoom"
        Series8.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series8.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Series8.Enabled = False
        Series8.IsVisibleInLegend = False
        Series8.Name = "ZT1"
        Series9.ChartArea = "ChartZoom"
        Series9.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series9.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Series9.Enabled = False
        Series9.IsVisibleInLegend = False
        Series9.Name = "ZT2"
        Series10.ChartArea = "ChartZoom"
        Series10.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series10.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(21, Byte), Integer))
        Series10.Enabled = False
        Series10.IsVisibleInLegend = False
        Series10.Name = "ZT3"
        Series11.ChartArea = "ChartZoom"
        Series11.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series11.Color = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(5, Byte), Integer), CType(CType(12, Byte), Integer))
        Series11.Enabled = False
        Series11.IsVisibleInLegend = False
        Series11.Name = "ZT4"
        Series12.ChartArea = "ChartZoom"
        Series12.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series12.Color = System.Drawing.Color.MidnightBlue
        Series12.Enabled = False
        Series12.IsVisibleInLegend = False
        Series12.Name = "ZT5"
        Me.ZoomGraph.Series.Add(Series1)
        Me.ZoomGraph.Series.Add(Series2)
        Me.ZoomGraph.Series.Add(Series3)
        Me.ZoomGraph.Series.Add(Series4)
        Me.ZoomGraph.Series.Add(Series5)
        Me.ZoomGraph.Series.Add(Series6)
        Me.ZoomGraph.Series.Add(Series7)
        Me.ZoomGraph.Series.Add(Series8)
        Me.ZoomGraph.Series.Add(Series9)
        Me.ZoomGraph.Series.Add(Series10)
        Me.ZoomGraph.Series.Add(Series11)
        Me.ZoomGraph.Series.Add(Series12)
        Me.ZoomGraph.Size = New System.Drawing.Size(688, 46)
        Me.ZoomGraph.TabIndex = 1
        '
        'Graph
        '
        ChartArea2.AxisX.LabelAutoFitStyle = CType(((((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.IncreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep45) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep90), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea2.AxisX.LineColor = System.Drawing.Color.Silver
        ChartArea2.AxisX.MajorGrid.Enabled = False
        ChartArea2.AxisX.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea2.AxisX.ScaleBreakStyle.LineColor = System.Drawing.Color.Gray
        StripLine3.BackColor = System.Drawing.Color.Gray
        StripLine3.IntervalOffset = 2.0R
        StripLine3.StripWidth = 0.05R
        ChartArea2.AxisX.StripLines.Add(StripLine3)
        ChartArea2.AxisX.TitleAlignment = System.Drawing.StringAlignment.Far
        ChartArea2.AxisX2.LineColor = System.Drawing.Color.Gray
        ChartArea2.AxisX2.MajorGrid.Enabled = False
        ChartArea2.AxisX2.MajorGrid.LineColor = System.Drawing.Color.Gray
        ChartArea2.AxisX2.ScaleBreakStyle.LineColor = System.Drawing.Color.Gray
        ChartArea2.AxisY.InterlacedColor = System.Drawing.Color.White
        ChartArea2.AxisY.LineColor = System.Drawing.Color.Silver
        ChartArea2.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightGray
        ChartArea2.AxisY.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        StripLine2.BackColor = System.Drawing.Color.Black
        StripLine2.StripWidth = 0.05R
        ChartArea2.AxisY.StripLines.Add(StripLine2)
        ChartArea2.AxisY.Title = "Axis value"
        ChartArea2.AxisY2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea2.AxisY2.LabelStyle.Enabled = False
        ChartArea2.AxisY2.LineColor = System.Drawing.Color.Silver
        ChartArea2.AxisY2.MajorGrid.Enabled = False
        ChartArea2.AxisY2.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea2.AxisY2.MajorTickMark.LineColor = System.Drawing.Color.Silver
        ChartArea2.AxisY2.MinorTickMark.Enabled = True
        ChartArea2.AxisY2.MinorTickMark.LineColor = System.Drawing.Color.Silver
        ChartArea2.BackColor = System.Drawing.Color.WhiteSmoke
        ChartArea2.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.LeftRight
        ChartArea2.BorderColor = System.Drawing.Color.DarkGray
        ChartArea2.InnerPlotPosition.Auto = False
        ChartArea2.InnerPlotPosition.Height = 89.0!
        ChartArea2.InnerPlotPosition.Width = 95.0!
        ChartArea2.InnerPlotPosition.X = 5.0!
        ChartArea2.InnerPlotPosition.Y = 2.0!
        ChartArea2.Name = "ChartPoints"
        Me.Graph.ChartAreas.Add(ChartArea2)
        Me.Graph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Graph.Location = New System.Drawing.Point(0, 0)
        Me.Graph.Name = "Graph"
        Me.Graph.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.DarkGray, System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.Red, System.Drawing.Color.Lime}
        Series13.BorderWidth = 2
        Series13.ChartArea = "ChartPoints"
        Series13.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series13.Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Series13.IsVisibleInLegend = False
        Series13.Name = "A0"
        Series14.BorderWidth = 2
        Series14.ChartArea = "ChartPoints"
        Series14.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series14.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Series14.IsVisibleInLegend = False
        Series14.Name = "A1"
        Series15.BorderWidth = 2
        Series15.ChartArea = "ChartPoints"
        Series15.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series15.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Series15.IsVisibleInLegend = False
        Series15.Name = "A2"
        Series16.BorderWidth = 2
        Series16.ChartArea = "ChartPoints"
        Series16.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series16.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(21, Byte), Integer))
        Series16.IsVisibleInLegend = False
        Series16.Name = "A3"
        Series17.BorderWidth = 2
        Series17.ChartArea = "ChartPoints"
        Series17.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series17.Color = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(5, Byte), Integer), CType(CType(12, Byte), Integer))
        Series17.IsVisibleInLegend = False
        Series17.Name = "A4"
        Series18.BorderWidth = 2
        Series18.ChartArea = "ChartPoints"
        Series18.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series18.Color = System.Drawing.Color.MidnightBlue
        Series18.IsVisibleInLegend = False
        Series18.Name = "A5"
        Series19.BorderWidth = 2
        Series19.ChartArea = "ChartPoints"
        Series19.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series19.Color = System.Drawing.Color.Maroon
        Series19.IsVisibleInLegend = False
        Series19.Name = "A6"
        Series20.BorderWidth = 2
        Series20.ChartArea = "ChartPoints"
        Series20.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series20.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Series20.IsVisibleInLegend = False
        Series20.Name = "A7"
        Series21.BorderWidth = 2
        Series21.ChartArea = "ChartPoints"
        Series21.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series21.Color = System.Drawing.Color.LawnGreen
        Series21.IsVisibleInLegend = False
        Series21.Name = "A8"
        Series22.BorderWidth = 2
        Series22.ChartArea = "ChartPoints"
        Series22.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series22.Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Series22.Enabled = False
        Series22.IsVisibleInLegend = False
        Series22.Name = "T0"
        Series23.BorderWidth = 2
        Series23.ChartArea = "ChartPoints"
        Series23.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series23.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Series23.Enabled = False
        Series23.IsVisibleInLegend = False
        Series23.Name = "T1"
        Series24.BorderWidth = 2
        Series24.ChartArea = "ChartPoints"
        Series24.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series24.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Series24.Enabled = False
        Series24.IsVisibleInLegend = False
        Series24.Name = "T2"
        Series25.BorderWidth = 2
        Series25.ChartArea = "ChartPoints"
        Series25.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series25.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(21, Byte), Integer))
        Series25.Enabled = False
        Series25.IsVisibleInLegend = False
        Series25.Name = "T3"
        Series26.BorderWidth = 2
        Series26.ChartArea = "ChartPoints"
        Series26.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series26.Color = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(5, Byte), Integer), CType(CType(12, Byte), Integer))
        Series26.Enabled = False
        Series26.IsVisibleInLegend = False
        Series26.Name = "T4"
        Series27.BorderWidth = 2
        Series27.ChartArea = "ChartPoints"
        Series27.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series27.Color = System.Drawing.Color.MidnightBlue
        Series27.Enabled = False
        Series27.IsVisibleInLegend = False
        Series27.Name = "T5"
        Series28.BorderWidth = 2
        Series28.ChartArea = "ChartPoints"
        Series28.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series28.Color = System.Drawing.Color.Maroon
        Series28.Enabled = False
        Series28.IsVisibleInLegend = False
        Series28.Name = "T6"
        Series29.BorderWidth = 2
        Series29.ChartArea = "ChartPoints"
        Series29.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series29.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Series29.Enabled = False
        Series29.IsVisibleInLegend = False
        Series29.Name = "T7"
        Series30.BorderWidth = 2
        Series30.ChartArea = "ChartPoints"
        Series30.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series30.Color = System.Drawing.Color.LawnGreen
        Series30.Enabled = False
        Series30.IsVisibleInLegend = False
        Series30.Name = "T8"
        Me.Graph.Series.Add(Series13)
        Me.Graph.Series.Add(Series14)
        Me.Graph.Series.Add(Series15)
        Me.Graph.Series.Add(Series16)
        Me.Graph.Series.Add(Series17)
        Me.Graph.Series.Add(Series18)
        Me.Graph.Series.Add(Series19)
        Me.Graph.Series.Add(Series20)
        Me.Graph.Series.Add(Series21)
        Me.Graph.Series.Add(Series22)
        Me.Graph.Series.Add(Series23)
        Me.Graph.Series.Add(Series24)
        Me.Graph.Series.Add(Series25)
        Me.Graph.Series.Add(Series26)
        Me.Graph.Series.Add(Series27)
        Me.Graph.Series.Add(Series28)
        Me.Graph.Series.Add(Series29)
        Me.Graph.Series.Add(Series30)
        Me.Graph.Size = New System.Drawing.Size(687, 222)
        Me.Graph.TabIndex = 3
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.RadTimeBasedMainGraph)
        Me.Panel4.Controls.Add(Me.RadPointBasedMainGraph)
        Me.Panel4.Location = New System.Drawing.Point(574, 363)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(114, 48)
        Me.Panel4.TabIndex = 25
        '
        'RadTimeBasedMainGraph
        '
        Me.RadTimeBasedMainGraph.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadTimeBasedMainGraph.Image = CType(resources.GetObject("RadTimeBasedMainGraph.Image"), System.Drawing.Image)
        Me.RadTimeBasedMainGraph.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadTimeBasedMainGraph.Location = New System.Drawing.Point(1, 1)
        Me.RadTimeBasedMainGraph.Name = "RadTimeBasedMainGraph"
        Me.RadTimeBasedMainGraph.Size = New System.Drawing.Size(111, 23)
        Me.RadTimeBasedMainGraph.TabIndex = 0
        Me.RadTimeBasedMainGraph.Text = "Time based"
        Me.RadTimeBasedMainGraph.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadTimeBasedMainGraph.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadTimeBasedMainGraph.UseVisualStyleBackColor = True
        '
        'RadPointBasedMainGraph
        '
        Me.RadPointBasedMainGraph.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadPointBasedMainGraph.Checked = True
        Me.RadPointBasedMainGraph.Image = My.Resources.Icons.BasePoints16_1
        Me.RadPointBasedMainGraph.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadPointBasedMainGraph.Location = New System.Drawing.Point(1, 24)
        Me.RadPointBasedMainGraph.Name = "RadPointBasedMainGraph"
        Me.RadPointBasedMainGraph.Size = New System.Drawing.Size(111, 23)
        Me.RadPointBasedMainGraph.TabIndex = 1
        Me.RadPointBasedMainGraph.TabStop = True
        Me.RadPointBasedMainGraph.Text = "Points based"
        Me.RadPointBasedMainGraph.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadPointBasedMainGraph.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadPointBasedMainGraph.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.RadPoints)
        Me.Panel3.Controls.Add(Me.RadLines)
        Me.Panel3.Location = New System.Drawing.Point(473, 363)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(102, 48)
        Me.Panel3.TabIndex = 24
        '
        'RadPoints
        '
        Me.RadPoints.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadPoints.Image = My.Resources.Icons.Points16_1
        Me.RadPoints.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadPoints.Location = New System.Drawing.Point(1, 24)
        Me.RadPoints.Name = "RadPoints"
        Me.RadPoints.Size = New System.Drawing.Size(99, 23)
        Me.RadPoints.TabIndex = 1
        Me.RadPoints.Text = "Points"
        Me.RadPoints.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadPoints.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadPoints.UseVisualStyleBackColor = True
        '
        'RadLines
        '
        Me.RadLines.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadLines.Checked = True
        Me.RadLines.Image = My.Resources.Icons.Lines16_2
        Me.RadLines.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadLines.Location = New System.Drawing.Point(1, 1)
        Me.RadLines.Name = "RadLines"
        Me.RadLines.Size = New System.Drawing.Size(99, 23)
        Me.RadLines.TabIndex = 0
        Me.RadLines.TabStop = True
        Me.RadLines.Text = "Lines"
        Me.RadLines.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadLines.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadLines.UseVisualStyleBackColor = True
        '
        'ChkDisplayLimits
        '
        Me.ChkDisplayLimits.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkDisplayLimits.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkDisplayLimits.Location = New System.Drawing.Point(264, 390)
        Me.ChkDisplayLimits.Name = "ChkDisplayLimits"
        Me.ChkDisplayLimits.Size = New System.Drawing.Size(204, 17)
        Me.ChkDisplayLimits.TabIndex = 27
        Me.ChkDisplayLimits.Text = "Display axis limits"
        Me.ChkDisplayLimits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkDisplayLimits.UseVisualStyleBackColor = True
        '
        'ChkDisplayY0Line
        '
        Me.ChkDisplayY0Line.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkDisplayY0Line.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkDisplayY0Line.Location = New System.Drawing.Point(264, 368)
        Me.ChkDisplayY0Line.Name = "ChkDisplayY0Line"
        Me.ChkDisplayY0Line.Size = New System.Drawing.Size(204, 17)
        Me.ChkDisplayY0Line.TabIndex = 26
        Me.ChkDisplayY0Line.Text = "Display 0 degree line"
        Me.ChkDisplayY0Line.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkDisplayY0Line.UseVisualStyleBackColor = True
        '
        'labPointInfo
        '
        Me.labPointInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labPointInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPointInfo.Location = New System.Drawing.Point(74, -1)
        Me.labPointInfo.Name = "labPointInfo"
        Me.labPointInfo.Size = New System.Drawing.Size(598, 13)
        Me.labPointInfo.TabIndex = 28
        Me.labPointInfo.Text = "..."
        Me.labPointInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChkAutoZoom
        '
        Me.ChkAutoZoom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkAutoZoom.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAutoZoom.Location = New System.Drawing.Point(112, 386)
        Me.ChkAutoZoom.Name = "ChkAutoZoom"
        Me.ChkAutoZoom.Size = New System.Drawing.Size(136, 17)
        Me.ChkAutoZoom.TabIndex = 29
        Me.ChkAutoZoom.Text = "Automatic Zoom"
        Me.ChkAutoZoom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAutoZoom.UseVisualStyleBackColor = True
        Me.ChkAutoZoom.Visible = False
        '
        'ChkDetailsOnGraph
        '
        Me.ChkDetailsOnGraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkDetailsOnGraph.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkDetailsOnGraph.Location = New System.Drawing.Point(112, 370)
        Me.ChkDetailsOnGraph.Name = "ChkDetailsOnGraph"
        Me.ChkDetailsOnGraph.Size = New System.Drawing.Size(136, 17)
        Me.ChkDetailsOnGraph.TabIndex = 30
        Me.ChkDetailsOnGraph.Text = "Details"
        Me.ChkDetailsOnGraph.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkDetailsOnGraph.UseVisualStyleBackColor = True
        Me.ChkDetailsOnGraph.Visible = False
        '
        'GraphExtra
        '
        ChartArea3.AxisX.LabelAutoFitStyle = CType(((((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.IncreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep45) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep90), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea3.AxisX.LineColor = System.Drawing.Color.Silver
        ChartArea3.AxisX.MajorGrid.Enabled = False
        ChartArea3.AxisX.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea3.AxisX.ScaleBreakStyle.LineColor = System.Drawing.Color.Gray
        StripLine4.BackColor = System.Drawing.Color.Gray
        StripLine4.IntervalOffset = 2.0R
        StripLine4.StripWidth = 0.05R
        ChartArea3.AxisX.StripLines.Add(StripLine4)
        ChartArea3.AxisX.TitleAlignment = System.Drawing.StringAlignment.Far
        ChartArea3.AxisX2.LineColor = System.Drawing.Color.Gray
        ChartArea3.AxisX2.MajorGrid.Enabled = False
        ChartArea3.AxisX2.MajorGrid.LineColor = System.Drawing.Color.Gray
        ChartArea3.AxisX2.ScaleBreakStyle.LineColor = System.Drawing.Color.Gray
        ChartArea3.AxisY.InterlacedColor = System.Drawing.Color.White
        ChartArea3.AxisY.LineColor = System.Drawing.Color.Silver
        ChartArea3.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightGray
        ChartArea3.AxisY.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea3.AxisY2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea3.AxisY2.LabelStyle.Enabled = False
        ChartArea3.AxisY2.LineColor = System.Drawing.Color.Silver
        ChartArea3.AxisY2.MajorGrid.Enabled = False
        ChartArea3.AxisY2.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea3.AxisY2.MajorTickMark.LineColor = System.Drawing.Color.Silver
        ChartArea3.AxisY2.MinorTickMark.LineColor = System.Drawing.Color.Silver
        ChartArea3.BackColor = System.Drawing.Color.WhiteSmoke
        ChartArea3.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.LeftRight
        ChartArea3.BorderColor = System.Drawing.Color.DarkGray
        ChartArea3.InnerPlotPosition.Auto = False
        ChartArea3.InnerPlotPosition.Height = 89.0!
        ChartArea3.InnerPlotPosition.Width = 95.0!
        ChartArea3.InnerPlotPosition.X = 5.0!
        ChartArea3.InnerPlotPosition.Y = 2.0!
        ChartArea3.Name = "ChartPoints"
        Me.GraphExtra.ChartAreas.Add(ChartArea3)
        Me.GraphExtra.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GraphExtra.Location = New System.Drawing.Point(0, 0)
        Me.GraphExtra.Name = "GraphExtra"
        Me.GraphExtra.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.DarkGray, System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.Red, System.Drawing.Color.Lime}
        Series31.BorderWidth = 2
        Series31.ChartArea = "ChartPoints"
        Series31.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series31.Color = System.Drawing.Color.Blue
        Series31.IsVisibleInLegend = False
        Series31.Name = "P0"
        Series32.BorderWidth = 2
        Series32.ChartArea = "ChartPoints"
        Series32.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series32.Color = System.Drawing.Color.Blue
        Series32.IsVisibleInLegend = False
        Series32.Name = "T0"
        Me.GraphExtra.Series.Add(Series31)
        Me.GraphExtra.Series.Add(Series32)
        Me.GraphExtra.Size = New System.Drawing.Size(687, 82)
        Me.GraphExtra.TabIndex = 31
        '
        'SplitContainerGraphs
        '
        Me.SplitContainerGraphs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainerGraphs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SplitContainerGraphs.Location = New System.Drawing.Point(2, 7)
        Me.SplitContainerGraphs.Name = "SplitContainerGraphs"
        Me.SplitContainerGraphs.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerGraphs.Panel1
        '
        Me.SplitContainerGraphs.Panel1.Controls.Add(Me.Graph)
        Me.SplitContainerGraphs.Panel1MinSize = 50
        '
        'SplitContainerGraphs.Panel2
        '
        Me.SplitContainerGraphs.Panel2.Controls.Add(Me.GraphExtra)
        Me.SplitContainerGraphs.Panel2MinSize = 50
        Me.SplitContainerGraphs.Size = New System.Drawing.Size(687, 308)
        Me.SplitContainerGraphs.SplitterDistance = 222
        Me.SplitContainerGraphs.TabIndex = 32
        '
        'CboExtraPointData
        '
        Me.CboExtraPointData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CboExtraPointData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboExtraPointData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboExtraPointData.FormattingEnabled = True
        Me.CboExtraPointData.Location = New System.Drawing.Point(3, 383)
        Me.CboExtraPointData.Name = "CboExtraPointData"
        Me.CboExtraPointData.Size = New System.Drawing.Size(161, 24)
        Me.CboExtraPointData.TabIndex = 33
        '
        'LabParameter
        '
        Me.LabParameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabParameter.Location = New System.Drawing.Point(3, 365)
        Me.LabParameter.Name = "LabParameter"
        Me.LabParameter.Size = New System.Drawing.Size(161, 17)
        Me.LabParameter.TabIndex = 34
        Me.LabParameter.Text = "Parameter to display"
        Me.LabParameter.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'usrChartWithZoom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.CboExtraPointData)
        Me.Controls.Add(Me.LabParameter)
        Me.Controls.Add(Me.labPointInfo)
        Me.Controls.Add(Me.SplitContainerGraphs)
        Me.Controls.Add(Me.ChkDisplayLimits)
        Me.Controls.Add(Me.ChkDisplayY0Line)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.ZoomGraph)
        Me.Controls.Add(Me.ChkAutoZoom)
        Me.Controls.Add(Me.ChkDetailsOnGraph)
        Me.Name = "usrChartWithZoom"
        Me.Size = New System.Drawing.Size(694, 409)
        CType(Me.ZoomGraph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Graph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.GraphExtra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerGraphs.Panel1.ResumeLayout(False)
        Me.SplitContainerGraphs.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerGraphs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerGraphs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ZoomGraph As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Graph As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents RadTimeBasedMainGraph As System.Windows.Forms.RadioButton
    Friend WithEvents RadPointBasedMainGraph As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents RadPoints As System.Windows.Forms.RadioButton
    Friend WithEvents RadLines As System.Windows.Forms.RadioButton
    Friend WithEvents ChkDisplayLimits As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDisplayY0Line As System.Windows.Forms.CheckBox
    Friend WithEvents labPointInfo As System.Windows.Forms.Label
    Friend WithEvents ToolTipZoom As System.Windows.Forms.ToolTip
    Friend WithEvents ChkAutoZoom As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDetailsOnGraph As System.Windows.Forms.CheckBox
    Friend WithEvents GraphExtra As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents SplitContainerGraphs As System.Windows.Forms.SplitContainer
    Friend WithEvents CboExtraPointData As System.Windows.Forms.ComboBox
    Friend WithEvents LabParameter As System.Windows.Forms.Label

End Class
