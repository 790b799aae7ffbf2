<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrChartDetails
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrChartDetails))
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine1 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine2 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine3 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine4 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine5 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim ChartArea6 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine6 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim ChartArea7 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine7 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim ChartArea8 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine8 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim ChartArea9 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine9 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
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
        Dim Series13 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series14 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series15 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series16 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series17 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series18 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim Title2 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim Title3 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim Title4 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim Title5 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim Title6 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim Title7 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim Title8 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim Title9 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Me.TrackPointResolution = New System.Windows.Forms.TrackBar()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadPointsDetail = New System.Windows.Forms.RadioButton()
        Me.RadLinesDetail = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadTimeBased = New System.Windows.Forms.RadioButton()
        Me.RadPointsBased = New System.Windows.Forms.RadioButton()
        Me.Graph = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ToolTipDetails = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.TrackPointResolution, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Graph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'TrackPointResolution
        Me.TrackPointResolution.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackPointResolution.Location = New System.Drawing.Point(-7, 266)
        Me.TrackPointResolution.Maximum = 20
        Me.TrackPointResolution.Minimum = 2
        Me.TrackPointResolution.Name = "TrackPointResolution"
        Me.TrackPointResolution.Size = New System.Drawing.Size(53, 45)
        Me.TrackPointResolution.TabIndex = 34
        Me.TrackPointResolution.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.TrackPointResolution.Value = 5
        'Panel2
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.RadPointsDetail)
        Me.Panel2.Controls.Add(Me.RadLinesDetail)
        Me.Panel2.Location = New System.Drawing.Point(44, 264)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(102, 48)
        Me.Panel2.TabIndex = 33
        'RadPointsDetail
        Me.RadPointsDetail.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadPointsDetail.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadPointsDetail.Image = My.Resources.Icons.Points16_1
        Me.RadPointsDetail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadPointsDetail.Location = New System.Drawing.Point(1, 24)
        Me.RadPointsDetail.Name = "RadPointsDetail"
        Me.RadPointsDetail.Size = New System.Drawing.Size(99, 23)
        Me.RadPointsDetail.TabIndex = 1
        Me.RadPointsDetail.Text = "Points"
        Me.RadPointsDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadPointsDetail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadPointsDetail.UseVisualStyleBackColor = True
        'RadLinesDetail
        Me.RadLinesDetail.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadLinesDetail.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadLinesDetail.Checked = True
        Me.RadLinesDetail.Image = CType(resources.GetObject("RadLinesDetail.Image"), System.Drawing.Image)
        Me.RadLinesDetail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadLinesDetail.Location = New System.Drawing.Point(1, 1)
        Me.RadLinesDetail.Name = "RadLinesDetail"
        Me.RadLinesDetail.Size = New System.Drawing.Size(99, 23)
        Me.RadLinesDetail.TabIndex = 0
        Me.RadLinesDetail.TabStop = True
        Me.RadLinesDetail.Text = "Lines"
        Me.RadLinesDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadLinesDetail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadLinesDetail.UseVisualStyleBackColor = True
        'Panel1
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.RadTimeBased)
        Me.Panel1.Controls.Add(Me.RadPointsBased)
        Me.Panel1.Location = New System.Drawing.Point(147, 264)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(114, 48)
        Me.Panel1.TabIndex = 31
        'RadTimeBased
        Me.RadTimeBased.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadTimeBased.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadTimeBased.Checked = True
        Me.RadTimeBased.Image = My.Resources.Icons.BaseTime16_1
        Me.RadTimeBased.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadTimeBased.Location = New System.Drawing.Point(1, 1)
        Me.RadTimeBased.Name = "RadTimeBased"
        Me.RadTimeBased.Size = New System.Drawing.Size(111, 23)
        Me.RadTimeBased.TabIndex = 0
        Me.RadTimeBased.TabStop = True
        Me.RadTimeBased.Text = "Time based"
        Me.RadTimeBased.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadTimeBased.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadTimeBased.UseVisualStyleBackColor = True
        'RadPointsBased
        Me.RadPointsBased.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadPointsBased.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadPointsBased.Image = My.Resources.Icons.BasePoints16_1
        Me.RadPointsBased.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadPointsBased.Location = New System.Drawing.Point(1, 24)
        Me.RadPointsBased.Name = "RadPointsBased"
        Me.RadPointsBased.Size = New System.Drawing.Size(111, 23)
        Me.RadPointsBased.TabIndex = 1
        Me.RadPointsBased.Text = "Points based"
        Me.RadPointsBased.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadPointsBased.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadPointsBased.UseVisualStyleBackColor = True
        'Graph
        Me.Graph.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ChartArea1.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea1.AxisX.LabelAutoFitStyle = CType(((((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.IncreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep45) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep90), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea1.AxisX.LabelStyle.Enabled = False
        ChartArea1.AxisX.MajorGrid.Enabled = False
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisX.MajorTickMark.Enabled = False
        StripLine1.BackColor = System.Drawing.Color.Red
        StripLine1.IntervalOffset = 4R
        StripLine1.StripWidth = 0.1R
        ChartArea1.AxisX.StripLines.Add(StripLine1)
        ChartArea1.AxisY.InterlacedColor = System.Drawing.Color.White
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.BackColor = System.Drawing.Color.WhiteSmoke
        ChartArea1.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.VerticalCenter
        ChartArea1.InnerPlotPosition.Auto = False
        ChartArea1.InnerPlotPosition.Height = 70.49743!
        ChartArea1.InnerPlotPosition.Width = 75.74697!
        ChartArea1.InnerPlotPosition.X = 20.7915!
        ChartArea1.InnerPlotPosition.Y = 7.91762!
        ChartArea1.Name = "A0"
        ChartArea2.AxisX.LabelAutoFitStyle = CType((((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.IncreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep45) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep90), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea2.AxisX.LabelStyle.Enabled = False
        ChartArea2.AxisX.MajorGrid.Enabled = False
        ChartArea2.AxisX.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea2.AxisX.MajorTickMark.Enabled = False
        ChartArea2.AxisX.MinorGrid.LineColor = System.Drawing.Color.Silver
        StripLine2.BackColor = System.Drawing.Color.Red
        StripLine2.IntervalOffset = 4R
        StripLine2.StripWidth = 0.1R
        ChartArea2.AxisX.StripLines.Add(StripLine2)
        ChartArea2.AxisY.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea2.AxisY.MinorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea2.BackColor = System.Drawing.Color.WhiteSmoke
        ChartArea2.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.VerticalCenter
        ChartArea2.InnerPlotPosition.Auto = False
        ChartArea2.InnerPlotPosition.Height = 70.49743!
        ChartArea2.InnerPlotPosition.Width = 75.74697!
        ChartArea2.InnerPlotPosition.X = 20.7915!
        ChartArea2.InnerPlotPosition.Y = 7.91762!
        ChartArea2.Name = "A1"
        ChartArea3.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea3.AxisX.LabelAutoFitStyle = CType((((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.IncreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep45) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep90), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea3.AxisX.LabelStyle.Enabled = False
        ChartArea3.AxisX.MajorGrid.Enabled = False
        ChartArea3.AxisX.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea3.AxisX.MajorTickMark.Enabled = False
        StripLine3.BackColor = System.Drawing.Color.Red
        StripLine3.IntervalOffset = 4R
        StripLine3.StripWidth = 0.1R
        ChartArea3.AxisX.StripLines.Add(StripLine3)
        ChartArea3.AxisY.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea3.BackColor = System.Drawing.Color.WhiteSmoke
        ChartArea3.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.VerticalCenter
        ChartArea3.InnerPlotPosition.Auto = False
        ChartArea3.InnerPlotPosition.Height = 70.49743!
        ChartArea3.InnerPlotPosition.Width = 75.74697!
        ChartArea3.InnerPlotPosition.X = 20.7915!
        ChartArea3.InnerPlotPosition.Y = 7.91762!
        ChartArea3.Name = "A2"
        ChartArea4.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea4.AxisX.LabelAutoFitStyle = CType((((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.IncreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep45) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep90), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea4.AxisX.LabelStyle.Enabled = False
        ChartArea4.AxisX.MajorGrid.Enabled = False
        ChartArea4.AxisX.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea4.AxisX.MajorTickMark.Enabled = False
        StripLine4.BackColor = System.Drawing.Color.Red
        StripLine4.IntervalOffset = 4R
        StripLine4.StripWidth = 0.1R
        ChartArea4.AxisX.StripLines.Add(StripLine4)
        ChartArea4.AxisY.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea4.BackColor = System.Drawing.Color.WhiteSmoke
        ChartArea4.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.VerticalCenter
        ChartArea4.InnerPlotPosition.Auto = False
        ChartArea4.InnerPlotPosition.Height = 70.49743!
        ChartArea4.InnerPlotPosition.Width = 75.74697!
        ChartArea4.InnerPlotPosition.X = 20.7915!
        ChartArea4.InnerPlotPosition.Y = 7.91762!
        ChartArea4.Name = "A3"
        ChartArea5.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea5.AxisX.LabelAutoFitStyle = CType((((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.IncreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep45) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep90), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea5.AxisX.LabelStyle.Enabled = False
        ChartArea5.AxisX.MajorGrid.Enabled = False
        ChartArea5.AxisX.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea5.AxisX.MajorTickMark.Enabled = False
        StripLine5.BackColor = System.Drawing.Color.Red
        StripLine5.IntervalOffset = 4R
        StripLine5.StripWidth = 0.1R
        ChartArea5.AxisX.StripLines.Add(StripLine5)
        ChartArea5.AxisY.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea5.BackColor = System.Drawing.Color.WhiteSmoke
        ChartArea5.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.VerticalCenter
        ChartArea5.InnerPlotPosition.Auto = False
        ChartArea5.InnerPlotPosition.Height = 70.49743!
        ChartArea5.InnerPlotPosition.Width = 75.74697!
        ChartArea5.InnerPlotPosition.X = 20.7915!
        ChartArea5.InnerPlotPosition.Y = 7.91762!
        ChartArea5.Name = "A4"
        ChartArea6.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea6.AxisX.LabelAutoFitStyle = CType(((((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.IncreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep45) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep90), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea6.AxisX.LabelStyle.Enabled = False
        ChartArea6.AxisX.MajorGrid.Enabled = False
        ChartArea6.AxisX.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea6.AxisX.MajorTickMark.Enabled = False
        StripLine6.BackColor = System.Drawing.Color.Red
        StripLine6.IntervalOffset = 4R
        StripLine6.StripWidth = 0.1R
        ChartArea6.AxisX.StripLines.Add(StripLine6)
        ChartArea6.AxisY.InterlacedColor = System.Drawing.Color.White
        ChartArea6.AxisY.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea6.BackColor = System.Drawing.Color.WhiteSmoke
        ChartArea6.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.VerticalCenter
        ChartArea6.InnerPlotPosition.Auto = False
        ChartArea6.InnerPlotPosition.Height = 70.49743!
        ChartArea6.InnerPlotPosition.Width = 75.74697!
        ChartArea6.InnerPlotPosition.X = 20.7915!
        ChartArea6.InnerPlotPosition.Y = 7.91762!
        ChartArea6.Name = "A5"
        ChartArea7.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea7.AxisX.LabelAutoFitStyle = CType(((((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.IncreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep45) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep90), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea7.AxisX.LabelStyle.Enabled = False
        ChartArea7.AxisX.MajorGrid.Enabled = False
        ChartArea7.AxisX.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea7.AxisX.MajorTickMark.Enabled = False
        StripLine7.BackColor = System.Drawing.Color.Red
        StripLine7.IntervalOffset = 4R
        StripLine7.StripWidth = 0.1R
        ChartArea7.AxisX.StripLines.Add(StripLine7)
        ChartArea7.AxisY.InterlacedColor = System.Drawing.Color.White
        ChartArea7.AxisY.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea7.BackColor = System.Drawing.Color.WhiteSmoke
        ChartArea7.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.VerticalCenter
        ChartArea7.InnerPlotPosition.Auto = False
        ChartArea7.InnerPlotPosition.Height = 70.49743!
        ChartArea7.InnerPlotPosition.Width = 75.74697!
        ChartArea7.InnerPlotPosition.X = 20.7915!
        ChartArea7.InnerPlotPosition.Y = 7.91762!
        ChartArea7.Name = "A6"
        ChartArea8.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea8.AxisX.LabelAutoFitStyle = CType(((((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.IncreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep45) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep90), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea8.AxisX.LabelStyle.Enabled = False
        ChartArea8.AxisX.MajorGrid.Enabled = False
        ChartArea8.AxisX.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea8.AxisX.MajorTickMark.Enabled = False
        StripLine8.BackColor = System.Drawing.Color.Red
        StripLine8.IntervalOffset = 4R
        StripLine8.StripWidth = 0.1R
        ChartArea8.AxisX.StripLines.Add(StripLine8)
        ChartArea8.AxisY.InterlacedColor = System.Drawing.Color.White
        ChartArea8.AxisY.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea8.BackColor = System.Drawing.Color.WhiteSmoke
        ChartArea8.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.VerticalCenter
        ChartArea8.InnerPlotPosition.Auto = False
        ChartArea8.InnerPlotPosition.Height = 70.49743!
        ChartArea8.InnerPlotPosition.Width = 75.74697!
        ChartArea8.InnerPlotPosition.X = 20.7915!
        ChartArea8.InnerPlotPosition.Y = 7.91762!
        ChartArea8.Name = "A7"
        ChartArea9.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea9.AxisX.LabelAutoFitStyle = CType(((((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.IncreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep45) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep90), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea9.AxisX.LabelStyle.Enabled = False
        ChartArea9.AxisX.MajorGrid.Enabled = False
        ChartArea9.AxisX.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea9.AxisX.MajorTickMark.Enabled = False
        StripLine9.BackColor = System.Drawing.Color.Red
        StripLine9.IntervalOffset = 4R
        StripLine9.StripWidth = 0.1R
        ChartArea9.AxisX.StripLines.Add(StripLine9)
        ChartArea9.AxisY.InterlacedColor = System.Drawing.Color.White
        ChartArea9.AxisY.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea9.BackColor = System.Drawing.Color.WhiteSmoke
        ChartArea9.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.VerticalCenter
        ChartArea9.InnerPlotPosition.Auto = False
        ChartArea9.InnerPlotPosition.Height = 70.49743!
        ChartArea9.InnerPlotPosition.Width = 75.74697!
        ChartArea9.InnerPlotPosition.X = 20.7915!
        ChartArea9.InnerPlotPosition.Y = 7.91762!
        ChartArea9.Name = "A8"
        Me.Graph.ChartAreas.Add(ChartArea1)
        Me.Graph.ChartAreas.Add(ChartArea2)
        Me.Graph.ChartAreas.Add(ChartArea3)
        Me.Graph.ChartAreas.Add(ChartArea4)
        Me.Graph.ChartAreas.Add(ChartArea5)
        Me.Graph.ChartAreas.Add(ChartArea6)
        Me.Graph.ChartAreas.Add(ChartArea7)
        Me.Graph.ChartAreas.Add(ChartArea8)
        Me.Graph.ChartAreas.Add(ChartArea9)
        Me.Graph.Location = New System.Drawing.Point(0, 0)
        Me.Graph.Name = "Graph"
        Me.Graph.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.DarkGray, System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.Red, System.Drawing.Color.Lime}
        Series1.BorderWidth = 2
        Series1.ChartArea = "A0"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series1.Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Series1.IsVisibleInLegend = False
        Series1.Name = "A0"
        Series2.BorderWidth = 2
        Series2.ChartArea = "A1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series2.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Series2.IsVisibleInLegend = False
        Series2.Name = "A1"
        Series3.BorderWidth = 2
        Series3.ChartArea = "A2"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series3.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Series3.IsVisibleInLegend = False
        Series3.Name = "A2"
        Series4.BorderWidth = 2
        Series4.ChartArea = "A3"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series4.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(21, Byte), Integer))
        Series4.IsVisibleInLegend = False
        Series4.Name = "A3"
        Series5.BorderWidth = 2
        Series5.ChartArea = "A4"
        Series5.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series5.Color = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(5, Byte), Integer), CType(CType(12, Byte), Integer))
        Series5.IsVisibleInLegend = False
        Series5.Name = "A4"
        Series6.BorderWidth = 2
        Series6.ChartArea = "A5"
        Series6.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series6.Color = System.Drawing.Color.MidnightBlue
        Series6.IsVisibleInLegend = False
        Series6.Name = "A5"
        Series7.BorderWidth = 2
        Series7.ChartArea = "A6"
        Series7.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series7.Color = System.Drawing.Color.Maroon
        Series7.IsVisibleInLegend = False
        Series7.Name = "A6"
        Series8.BorderWidth = 2
        Series8.ChartArea = "A7"
        Series8.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series8.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Series8.IsVisibleInLegend = False
        Series8.Name = "A7"
        Series9.BorderWidth = 2
        Series9.ChartArea = "A8"
        Series9.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series9.Color = System.Drawing.Color.LawnGreen
        Series9.IsVisibleInLegend = False
        Series9.Name = "A8"
        Series10.BorderWidth = 2
        Series10.ChartArea = "A0"
        Series10.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series10.Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Series10.IsVisibleInLegend = False
        Series10.Name = "T0"
        Series11.BorderWidth = 2
        Series11.ChartArea = "A1"
        Series11.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series11.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Series11.IsVisibleInLegend = False
        Series11.Name = "T1"
        Series12.BorderWidth = 2
        Series12.ChartArea = "A2"
        Series12.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series12.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Series12.IsVisibleInLegend = False
        Series12.Name = "T2"
        Series13.BorderWidth = 2
        Series13.ChartArea = "A3"
        Series13.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series13.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(21, Byte), Integer))
        Series13.IsVisibleInLegend = False
        Series13.Name = "T3"
        Series14.BorderWidth = 2
        Series14.ChartArea = "A4"
        Series14.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series14.Color = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(5, Byte), Integer), CType(CType(12, Byte), Integer))
        Series14.IsVisibleInLegend = False
        Series14.Name = "T4"
        Series15.BorderWidth = 2
        Series15.ChartArea = "A5"
        Series15.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series15.Color = System.Drawing.Color.MidnightBlue
        Series15.IsVisibleInLegend = False
        Series15.Name = "T5"
        Series16.BorderWidth = 2
        Series16.ChartArea = "A6"
        Series16.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series16.Color = System.Drawing.Color.Maroon
        Series16.IsVisibleInLegend = False
        Series16.Name = "T6"
        Series17.BorderWidth = 2
        Series17.ChartArea = "A7"
        Series17.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series17.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Series17.IsVisibleInLegend = False
        Series17.Name = "T7"
        Series18.BorderWidth = 2
        Series18.ChartArea = "A8"
        Series18.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series18.Color = System.Drawing.Color.LawnGreen
        Series18.IsVisibleInLegend = False
        Series18.Name = "T8"
        Me.Graph.Series.Add(Series1)
        Me.Graph.Series.Add(Series2)
        Me.Graph.Series.Add(Series3)
        Me.Graph.Series.Add(Series4)
        Me.Graph.Series.Add(Series5)
        Me.Graph.Series.Add(Series6)
        Me.Graph.Series.Add(Series7)
        Me.Graph.Series.Add(Series8)
        Me.Graph.Series.Add(Series9)
        Me.Graph.Series.Add(Series10)
        Me.Graph.Series.Add(Series11)
        Me.Graph.Series.Add(Series12)
        Me.Graph.Series.Add(Series13)
        Me.Graph.Series.Add(Series14)
        Me.Graph.Series.Add(Series15)
        Me.Graph.Series.Add(Series16)
        Me.Graph.Series.Add(Series17)
        Me.Graph.Series.Add(Series18)
        Me.Graph.Size = New System.Drawing.Size(270, 284)
        Me.Graph.TabIndex = 32
        Title1.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Title1.DockedToChartArea = "A0"
        Title1.DockingOffset = -5
        Title1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title1.Name = "A0"
        Title1.Text = "Axis 1"
        Title2.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Title2.DockedToChartArea = "A1"
        Title2.DockingOffset = -5
        Title2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title2.Name = "A1"
        Title2.Text = "Axis 2"
        Title3.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Title3.DockedToChartArea = "A2"
        Title3.DockingOffset = -5
        Title3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title3.Name = "A2"
        Title3.Text = "Axis 3"
        Title4.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Title4.DockedToChartArea = "A3"
        Title4.DockingOffset = -5
        Title4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title4.Name = "A3"
        Title4.Text = "Axis 4"
        Title5.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Title5.DockedToChartArea = "A4"
        Title5.DockingOffset = -5
        Title5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title5.Name = "A4"
        Title5.Text = "Axis 5"
        Title6.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Title6.DockedToChartArea = "A5"
        Title6.DockingOffset = -5
        Title6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title6.Name = "A5"
        Title6.Text = "Axis 6"
        Title7.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Title7.DockedToChartArea = "A6"
        Title7.DockingOffset = -5
        Title7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title7.Name = "A6"
        Title7.Text = "Axis 7"
        Title8.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Title8.DockedToChartArea = "A7"
        Title8.DockingOffset = -5
        Title8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title8.Name = "A7"
        Title8.Text = "Axis 8"
        Title9.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Title9.DockedToChartArea = "A8"
        Title9.DockingOffset = -5
        Title9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title9.Name = "A8"
        Title9.Text = "Axis 9"
        Me.Graph.Titles.Add(Title1)
        Me.Graph.Titles.Add(Title2)
        Me.Graph.Titles.Add(Title3)
        Me.Graph.Titles.Add(Title4)
        Me.Graph.Titles.Add(Title5)
        Me.Graph.Titles.Add(Title6)
        Me.Graph.Titles.Add(Title7)
        Me.Graph.Titles.Add(Title8)
        Me.Graph.Titles.Add(Title9)
        'usrChartDetails
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.TrackPointResolution)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Graph)
        Me.Name = "usrChartDetails"
        Me.Size = New System.Drawing.Size(270, 310)
        CType(Me.TrackPointResolution, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.Graph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TrackPointResolution As System.Windows.Forms.TrackBar
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadPointsDetail As System.Windows.Forms.RadioButton
    Friend WithEvents RadLinesDetail As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadTimeBased As System.Windows.Forms.RadioButton
    Friend WithEvents RadPointsBased As System.Windows.Forms.RadioButton
    Friend WithEvents Graph As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents ToolTipDetails As System.Windows.Forms.ToolTip

End Class
