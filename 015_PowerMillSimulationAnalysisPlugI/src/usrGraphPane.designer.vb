<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrGraphPane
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrGraphPane))
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerGraphAndDetails = New System.Windows.Forms.SplitContainer()
        Me.ButShowDetails = New System.Windows.Forms.Button()
        Me.ChartWithZoom = New PowerMillSimulationAnalysisPlugIn.usrChartWithZoom()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.BoxPointInfo = New System.Windows.Forms.GroupBox()
        Me.TxtMinTimeBetweenPoints = New System.Windows.Forms.TextBox()
        Me.LabMinTimeBetweenPointsUnit = New System.Windows.Forms.Label()
        Me.LabMinTimeBetweenPoints = New System.Windows.Forms.Label()
        Me.ChartDetails = New PowerMillSimulationAnalysisPlugIn.usrChartDetails()
        Me.PicAxisLimitReachedModel = New System.Windows.Forms.PictureBox()
        Me.ButSimulationStart = New System.Windows.Forms.Button()
        Me.ButSimulationStop = New System.Windows.Forms.Button()
        Me.PicStatusLimit = New System.Windows.Forms.PictureBox()
        Me.LabAxisLimits = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.TrackSpeed = New System.Windows.Forms.TrackBar()
        Me.PicSlide = New System.Windows.Forms.PictureBox()
        Me.TrackSimulation = New System.Windows.Forms.TrackBar()
        Me.ButSimulationPlay = New System.Windows.Forms.Button()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.TSInfo = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        CType(Me.SplitContainerGraphAndDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerGraphAndDetails.Panel1.SuspendLayout()
        Me.SplitContainerGraphAndDetails.Panel2.SuspendLayout()
        Me.SplitContainerGraphAndDetails.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.BoxPointInfo.SuspendLayout()
        CType(Me.PicAxisLimitReachedModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicStatusLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSlide, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackSimulation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainerMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerMain.IsSplitterFixed = True
        Me.SplitContainerMain.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        Me.SplitContainerMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.SplitContainerGraphAndDetails)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PicAxisLimitReachedModel)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.ButSimulationStart)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.ButSimulationStop)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PicStatusLimit)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.LabAxisLimits)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PictureBox3)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.TrackSpeed)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PicSlide)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.TrackSimulation)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.ButSimulationPlay)
        Me.SplitContainerMain.Panel2MinSize = 60
        Me.SplitContainerMain.Size = New System.Drawing.Size(866, 460)
        Me.SplitContainerMain.SplitterDistance = 392
        Me.SplitContainerMain.TabIndex = 0
        '
        'SplitContainerGraphAndDetails
        '
        Me.SplitContainerGraphAndDetails.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SplitContainerGraphAndDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerGraphAndDetails.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerGraphAndDetails.Name = "SplitContainerGraphAndDetails"
        '
        'SplitContainerGraphAndDetails.Panel1
        '
        Me.SplitContainerGraphAndDetails.Panel1.Controls.Add(Me.ButShowDetails)
        Me.SplitContainerGraphAndDetails.Panel1.Controls.Add(Me.ChartWithZoom)
        Me.SplitContainerGraphAndDetails.Panel1MinSize = 540
        '
        'SplitContainerGraphAndDetails.Panel2
        '
        Me.SplitContainerGraphAndDetails.Panel2.BackColor = System.Drawing.Color.White
        Me.SplitContainerGraphAndDetails.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainerGraphAndDetails.Panel2MinSize = 270
        Me.SplitContainerGraphAndDetails.Size = New System.Drawing.Size(866, 392)
        Me.SplitContainerGraphAndDetails.SplitterDistance = 548
        Me.SplitContainerGraphAndDetails.SplitterWidth = 1
        Me.SplitContainerGraphAndDetails.TabIndex = 1
        '
        'ButShowDetails
        '
        Me.ButShowDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButShowDetails.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ButShowDetails.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButShowDetails.Location = New System.Drawing.Point(534, 139)
        Me.ButShowDetails.Name = "ButShowDetails"
        Me.ButShowDetails.Size = New System.Drawing.Size(13, 91)
        Me.ButShowDetails.TabIndex = 31
        Me.ButShowDetails.Text = ">"
        Me.ButShowDetails.UseVisualStyleBackColor = False
        '
        'ChartWithZoom
        '
        Me.ChartWithZoom.BackColor = System.Drawing.Color.White
        Me.ChartWithZoom.CurrentPointPosition = 0R
        Me.ChartWithZoom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartWithZoom.Location = New System.Drawing.Point(0, 0)
        Me.ChartWithZoom.Name = "ChartWithZoom"
        Me.ChartWithZoom.Size = New System.Drawing.Size(548, 392)
        Me.ChartWithZoom.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.BoxPointInfo)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ChartDetails)
        Me.SplitContainer1.Size = New System.Drawing.Size(317, 392)
        Me.SplitContainer1.SplitterDistance = 42
        Me.SplitContainer1.TabIndex = 31
        '
        'BoxPointInfo
        '
        Me.BoxPointInfo.Controls.Add(Me.TxtMinTimeBetweenPoints)
        Me.BoxPointInfo.Controls.Add(Me.LabMinTimeBetweenPointsUnit)
        Me.BoxPointInfo.Controls.Add(Me.LabMinTimeBetweenPoints)
        Me.BoxPointInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BoxPointInfo.Location = New System.Drawing.Point(0, 0)
        Me.BoxPointInfo.Name = "BoxPointInfo"
        Me.BoxPointInfo.Size = New System.Drawing.Size(317, 42)
        Me.BoxPointInfo.TabIndex = 29
        Me.BoxPointInfo.TabStop = False
        Me.BoxPointInfo.Text = "Information"
        '
        'TxtMinTimeBetweenPoints
        '
        Me.TxtMinTimeBetweenPoints.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtMinTimeBetweenPoints.BackColor = System.Drawing.Color.White
        Me.TxtMinTimeBetweenPoints.Location = New System.Drawing.Point(196, 15)
        Me.TxtMinTimeBetweenPoints.Name = "TxtMinTimeBetweenPoints"
        Me.TxtMinTimeBetweenPoints.ReadOnly = True
        Me.TxtMinTimeBetweenPoints.Size = New System.Drawing.Size(60, 20)
        Me.TxtMinTimeBetweenPoints.TabIndex = 1
        Me.TxtMinTimeBetweenPoints.Text = "?"
        Me.TxtMinTimeBetweenPoints.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabMinTimeBetweenPointsUnit
        '
        Me.LabMinTimeBetweenPointsUnit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabMinTimeBetweenPointsUnit.Location = New System.Drawing.Point(258, 16)
        Me.LabMinTimeBetweenPointsUnit.Name = "LabMinTimeBetweenPointsUnit"
        Me.LabMinTimeBetweenPointsUnit.Size = New System.Drawing.Size(55, 19)
        Me.LabMinTimeBetweenPointsUnit.TabIndex = 0
        Me.LabMinTimeBetweenPointsUnit.Text = "Seconds"
        Me.LabMinTimeBetweenPointsUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabMinTimeBetweenPoints
        '
        Me.LabMinTimeBetweenPoints.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabMinTimeBetweenPoints.Location = New System.Drawing.Point(4, 15)
        Me.LabMinTimeBetweenPoints.Name = "LabMinTimeBetweenPoints"
        Me.LabMinTimeBetweenPoints.Size = New System.Drawing.Size(190, 20)
        Me.LabMinTimeBetweenPoints.TabIndex = 0
        Me.LabMinTimeBetweenPoints.Text = "Minimum time between 2 points"
        Me.LabMinTimeBetweenPoints.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChartDetails
        '
        Me.ChartDetails.BackColor = System.Drawing.Color.White
        Me.ChartDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartDetails.Location = New System.Drawing.Point(0, 0)
        Me.ChartDetails.Name = "ChartDetails"
        Me.ChartDetails.Size = New System.Drawing.Size(317, 346)
        Me.ChartDetails.TabIndex = 30
        '
        'PicAxisLimitReachedModel
        '
        Me.PicAxisLimitReachedModel.BackColor = System.Drawing.Color.DarkOrange
        Me.PicAxisLimitReachedModel.Location = New System.Drawing.Point(145, 49)
        Me.PicAxisLimitReachedModel.Name = "PicAxisLimitReachedModel"
        Me.PicAxisLimitReachedModel.Size = New System.Drawing.Size(6, 5)
        Me.PicAxisLimitReachedModel.TabIndex = 33
        Me.PicAxisLimitReachedModel.TabStop = False
        Me.PicAxisLimitReachedModel.Visible = False
        '
        'ButSimulationStart
        '
        Me.ButSimulationStart.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButSimulationStart.Image = My.Resources.Icons.Back32_4
        Me.ButSimulationStart.Location = New System.Drawing.Point(25, 2)
        Me.ButSimulationStart.Name = "ButSimulationStart"
        Me.ButSimulationStart.Size = New System.Drawing.Size(40, 40)
        Me.ButSimulationStart.TabIndex = 19
        Me.ButSimulationStart.UseVisualStyleBackColor = True
        '
        'ButSimulationStop
        '
        Me.ButSimulationStop.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButSimulationStop.Image = My.Resources.Icons.Pause32_4
        Me.ButSimulationStop.Location = New System.Drawing.Point(113, 2)
        Me.ButSimulationStop.Name = "ButSimulationStop"
        Me.ButSimulationStop.Size = New System.Drawing.Size(40, 40)
        Me.ButSimulationStop.TabIndex = 21
        Me.ButSimulationStop.UseVisualStyleBackColor = True
        '
        'PicStatusLimit
        '
        Me.PicStatusLimit.BackColor = System.Drawing.Color.Transparent
        Me.PicStatusLimit.Image = CType(resources.GetObject("PicStatusLimit.Image"), System.Drawing.Image)
        Me.PicStatusLimit.Location = New System.Drawing.Point(152, 45)
        Me.PicStatusLimit.Name = "PicStatusLimit"
        Me.PicStatusLimit.Size = New System.Drawing.Size(12, 12)
        Me.PicStatusLimit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicStatusLimit.TabIndex = 31
        Me.PicStatusLimit.TabStop = False
        '
        'LabAxisLimits
        '
        Me.LabAxisLimits.ForeColor = System.Drawing.Color.DimGray
        Me.LabAxisLimits.Location = New System.Drawing.Point(1, 45)
        Me.LabAxisLimits.Name = "LabAxisLimits"
        Me.LabAxisLimits.Size = New System.Drawing.Size(148, 13)
        Me.LabAxisLimits.TabIndex = 30
        Me.LabAxisLimits.Text = "Axis limit reached"
        Me.LabAxisLimits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox3.Location = New System.Drawing.Point(169, 51)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(681, 1)
        Me.PictureBox3.TabIndex = 29
        Me.PictureBox3.TabStop = False
        '
        'TrackSpeed
        '
        Me.TrackSpeed.Location = New System.Drawing.Point(1, -6)
        Me.TrackSpeed.Maximum = 100
        Me.TrackSpeed.Name = "TrackSpeed"
        Me.TrackSpeed.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackSpeed.Size = New System.Drawing.Size(45, 57)
        Me.TrackSpeed.SmallChange = 10
        Me.TrackSpeed.TabIndex = 23
        Me.TrackSpeed.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackSpeed.Value = 100
        '
        'PicSlide
        '
        Me.PicSlide.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.PicSlide.BackColor = System.Drawing.Color.LightGray
        Me.PicSlide.Location = New System.Drawing.Point(192, 36)
        Me.PicSlide.Name = "PicSlide"
        Me.PicSlide.Size = New System.Drawing.Size(1, 27)
        Me.PicSlide.TabIndex = 24
        Me.PicSlide.TabStop = False
        '
        'TrackSimulation
        '
        Me.TrackSimulation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackSimulation.AutoSize = False
        Me.TrackSimulation.BackColor = System.Drawing.Color.White
        Me.TrackSimulation.LargeChange = 10
        Me.TrackSimulation.Location = New System.Drawing.Point(156, 2)
        Me.TrackSimulation.Maximum = 100
        Me.TrackSimulation.Name = "TrackSimulation"
        Me.TrackSimulation.Size = New System.Drawing.Size(707, 40)
        Me.TrackSimulation.TabIndex = 22
        Me.TrackSimulation.TickFrequency = 20
        Me.TrackSimulation.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.TrackSimulation.Value = 1
        '
        'ButSimulationPlay
        '
        Me.ButSimulationPlay.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButSimulationPlay.Image = CType(resources.GetObject("ButSimulationPlay.Image"), System.Drawing.Image)
        Me.ButSimulationPlay.Location = New System.Drawing.Point(69, 2)
        Me.ButSimulationPlay.Name = "ButSimulationPlay"
        Me.ButSimulationPlay.Size = New System.Drawing.Size(40, 40)
        Me.ButSimulationPlay.TabIndex = 20
        Me.ButSimulationPlay.UseVisualStyleBackColor = True
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSInfo})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 463)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(866, 22)
        Me.StatusStrip.TabIndex = 1
        Me.StatusStrip.Text = "..."
        '
        'TSInfo
        '
        Me.TSInfo.BackColor = System.Drawing.Color.Transparent
        Me.TSInfo.Name = "TSInfo"
        Me.TSInfo.Size = New System.Drawing.Size(16, 17)
        Me.TSInfo.Text = "..."
        '
        'usrGraphPane
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Name = "usrGraphPane"
        Me.Size = New System.Drawing.Size(866, 485)
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.PerformLayout()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        Me.SplitContainerGraphAndDetails.Panel1.ResumeLayout(False)
        Me.SplitContainerGraphAndDetails.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerGraphAndDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerGraphAndDetails.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.BoxPointInfo.ResumeLayout(False)
        Me.BoxPointInfo.PerformLayout()
        CType(Me.PicAxisLimitReachedModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicStatusLimit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSlide, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackSimulation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainerMain As System.Windows.Forms.SplitContainer
    Friend WithEvents ButSimulationStop As System.Windows.Forms.Button
    Friend WithEvents ButSimulationStart As System.Windows.Forms.Button
    Friend WithEvents ButSimulationPlay As System.Windows.Forms.Button
    Friend WithEvents TrackSimulation As System.Windows.Forms.TrackBar
    Friend WithEvents TrackSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents PicStatusLimit As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PicSlide As System.Windows.Forms.PictureBox
    Friend WithEvents LabAxisLimits As System.Windows.Forms.Label
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ChartWithZoom As PowerMillSimulationAnalysisPlugIn.usrChartWithZoom
    Friend WithEvents SplitContainerGraphAndDetails As System.Windows.Forms.SplitContainer
    Friend WithEvents BoxPointInfo As System.Windows.Forms.GroupBox
    Friend WithEvents TxtMinTimeBetweenPoints As System.Windows.Forms.TextBox
    Friend WithEvents LabMinTimeBetweenPointsUnit As System.Windows.Forms.Label
    Friend WithEvents LabMinTimeBetweenPoints As System.Windows.Forms.Label
    Friend WithEvents ChartDetails As PowerMillSimulationAnalysisPlugIn.usrChartDetails
    Friend WithEvents PicAxisLimitReachedModel As System.Windows.Forms.PictureBox
    Friend WithEvents ButShowDetails As System.Windows.Forms.Button
    Friend WithEvents TSInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer

End Class
