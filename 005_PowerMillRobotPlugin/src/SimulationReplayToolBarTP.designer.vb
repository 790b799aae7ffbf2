<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SimulationReplayToolBarTP
    Inherits System.Windows.Forms.UserControl

    'UserControl1 remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SimulationReplayToolBarTP))
        Me.LabInformation = New System.Windows.Forms.Label()
        Me.TrackSimulation = New System.Windows.Forms.TrackBar()
        Me.ChkLoop = New System.Windows.Forms.CheckBox()
        Me.PnlAdvanced = New System.Windows.Forms.Panel()
        Me.PicCollisionModel = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PicAxisLimitReachedModel = New System.Windows.Forms.PictureBox()
        Me.PicStatusCollisions = New System.Windows.Forms.PictureBox()
        Me.LabCollisions = New System.Windows.Forms.Label()
        Me.PicStatusLimit = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PicStatusAlign = New System.Windows.Forms.PictureBox()
        Me.PicStatusElbow = New System.Windows.Forms.PictureBox()
        Me.PicStatusWrist = New System.Windows.Forms.PictureBox()
        Me.PicSlide = New System.Windows.Forms.PictureBox()
        Me.PicSingularityAlignmentModel = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PicSingularityElbowModel = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PicSingularityWristModel = New System.Windows.Forms.PictureBox()
        Me.PicLineSingularityWrist = New System.Windows.Forms.PictureBox()
        Me.LabAxisLimits = New System.Windows.Forms.Label()
        Me.LabAlignmentSingularity = New System.Windows.Forms.Label()
        Me.LabElbowSingularity = New System.Windows.Forms.Label()
        Me.LabWristSingularity = New System.Windows.Forms.Label()
        Me.TrackSpeed = New System.Windows.Forms.TrackBar()
        Me.LabStatus = New System.Windows.Forms.Label()
        Me.PnlSafety = New System.Windows.Forms.Panel()
        Me.PicSafety = New System.Windows.Forms.PictureBox()
        Me.PicLineSafety = New System.Windows.Forms.PictureBox()
        Me.PicSlideSafety = New System.Windows.Forms.PictureBox()
        Me.PicSafetyModel = New System.Windows.Forms.PictureBox()
        Me.LabWarning = New System.Windows.Forms.Label()
        Me.MenuSimulations = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuLoadFileSelector = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripOpen = New PowerMillRobotPlugin.ToolStripEx()
        Me.TSOpenAndPlaySimulation = New System.Windows.Forms.ToolStripButton()
        Me.TSNCProgramSimulation = New PowerMillRobotPlugin.ToolStripEx()
        Me.TSSimulationStart = New System.Windows.Forms.ToolStripButton()
        Me.TSSimulationPlay = New System.Windows.Forms.ToolStripButton()
        Me.TSSimulationStop = New System.Windows.Forms.ToolStripButton()
        CType(Me.TrackSimulation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlAdvanced.SuspendLayout()
        CType(Me.PicCollisionModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicAxisLimitReachedModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicStatusCollisions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicStatusLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicStatusAlign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicStatusElbow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicStatusWrist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSlide, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSingularityAlignmentModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSingularityElbowModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSingularityWristModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLineSingularityWrist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlSafety.SuspendLayout()
        CType(Me.PicSafety, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLineSafety, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSlideSafety, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSafetyModel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuSimulations.SuspendLayout()
        Me.ToolStripOpen.SuspendLayout()
        Me.TSNCProgramSimulation.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabInformation
        '
        Me.LabInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabInformation.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.LabInformation.Location = New System.Drawing.Point(167, 134)
        Me.LabInformation.Name = "LabInformation"
        Me.LabInformation.Size = New System.Drawing.Size(275, 13)
        Me.LabInformation.TabIndex = 14
        Me.LabInformation.Text = "..."
        '
        'TrackSimulation
        '
        Me.TrackSimulation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackSimulation.AutoSize = False
        Me.TrackSimulation.BackColor = System.Drawing.Color.White
        Me.TrackSimulation.Enabled = False
        Me.TrackSimulation.LargeChange = 10
        Me.TrackSimulation.Location = New System.Drawing.Point(154, 2)
        Me.TrackSimulation.Maximum = 100
        Me.TrackSimulation.Name = "TrackSimulation"
        Me.TrackSimulation.Size = New System.Drawing.Size(399, 42)
        Me.TrackSimulation.TabIndex = 4
        Me.TrackSimulation.TickFrequency = 20
        Me.TrackSimulation.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'ChkLoop
        '
        Me.ChkLoop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkLoop.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkLoop.Location = New System.Drawing.Point(429, 131)
        Me.ChkLoop.Name = "ChkLoop"
        Me.ChkLoop.Size = New System.Drawing.Size(117, 17)
        Me.ChkLoop.TabIndex = 5
        Me.ChkLoop.Text = "Loop"
        Me.ChkLoop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkLoop.UseVisualStyleBackColor = True
        '
        'PnlAdvanced
        '
        Me.PnlAdvanced.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlAdvanced.Controls.Add(Me.PicCollisionModel)
        Me.PnlAdvanced.Controls.Add(Me.PictureBox1)
        Me.PnlAdvanced.Controls.Add(Me.PicAxisLimitReachedModel)
        Me.PnlAdvanced.Controls.Add(Me.PicStatusCollisions)
        Me.PnlAdvanced.Controls.Add(Me.LabCollisions)
        Me.PnlAdvanced.Controls.Add(Me.PicStatusLimit)
        Me.PnlAdvanced.Controls.Add(Me.PictureBox3)
        Me.PnlAdvanced.Controls.Add(Me.PicStatusAlign)
        Me.PnlAdvanced.Controls.Add(Me.PicStatusElbow)
        Me.PnlAdvanced.Controls.Add(Me.PicStatusWrist)
        Me.PnlAdvanced.Controls.Add(Me.PicSlide)
        Me.PnlAdvanced.Controls.Add(Me.PicSingularityAlignmentModel)
        Me.PnlAdvanced.Controls.Add(Me.PictureBox4)
        Me.PnlAdvanced.Controls.Add(Me.PicSingularityElbowModel)
        Me.PnlAdvanced.Controls.Add(Me.PictureBox2)
        Me.PnlAdvanced.Controls.Add(Me.PicSingularityWristModel)
        Me.PnlAdvanced.Controls.Add(Me.PicLineSingularityWrist)
        Me.PnlAdvanced.Controls.Add(Me.LabAxisLimits)
        Me.PnlAdvanced.Controls.Add(Me.LabAlignmentSingularity)
        Me.PnlAdvanced.Controls.Add(Me.LabElbowSingularity)
        Me.PnlAdvanced.Controls.Add(Me.LabWristSingularity)
        Me.PnlAdvanced.Location = New System.Drawing.Point(0, 62)
        Me.PnlAdvanced.Name = "PnlAdvanced"
        Me.PnlAdvanced.Size = New System.Drawing.Size(549, 68)
        Me.PnlAdvanced.TabIndex = 17
        Me.PnlAdvanced.Visible = False
        '
        'PicCollisionModel
        '
        Me.PicCollisionModel.BackColor = System.Drawing.Color.Crimson
        Me.PicCollisionModel.Location = New System.Drawing.Point(29, 58)
        Me.PicCollisionModel.Name = "PicCollisionModel"
        Me.PicCollisionModel.Size = New System.Drawing.Size(6, 5)
        Me.PicCollisionModel.TabIndex = 100
        Me.PicCollisionModel.TabStop = False
        Me.PicCollisionModel.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox1.Location = New System.Drawing.Point(168, 60)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(371, 1)
        Me.PictureBox1.TabIndex = 99
        Me.PictureBox1.TabStop = False
        '
        'PicAxisLimitReachedModel
        '
        Me.PicAxisLimitReachedModel.BackColor = System.Drawing.Color.DarkOrange
        Me.PicAxisLimitReachedModel.Location = New System.Drawing.Point(29, 45)
        Me.PicAxisLimitReachedModel.Name = "PicAxisLimitReachedModel"
        Me.PicAxisLimitReachedModel.Size = New System.Drawing.Size(6, 5)
        Me.PicAxisLimitReachedModel.TabIndex = 32
        Me.PicAxisLimitReachedModel.TabStop = False
        Me.PicAxisLimitReachedModel.Visible = False
        '
        'PicStatusCollisions
        '
        Me.PicStatusCollisions.BackColor = System.Drawing.Color.Transparent
        Me.PicStatusCollisions.Image = CType(resources.GetObject("PicStatusCollisions.Image"), System.Drawing.Image)
        Me.PicStatusCollisions.Location = New System.Drawing.Point(149, 54)
        Me.PicStatusCollisions.Name = "PicStatusCollisions"
        Me.PicStatusCollisions.Size = New System.Drawing.Size(12, 12)
        Me.PicStatusCollisions.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicStatusCollisions.TabIndex = 98
        Me.PicStatusCollisions.TabStop = False
        '
        'LabCollisions
        '
        Me.LabCollisions.ForeColor = System.Drawing.Color.DimGray
        Me.LabCollisions.Location = New System.Drawing.Point(2, 53)
        Me.LabCollisions.Name = "LabCollisions"
        Me.LabCollisions.Size = New System.Drawing.Size(146, 13)
        Me.LabCollisions.TabIndex = 97
        Me.LabCollisions.Text = "Collisions"
        Me.LabCollisions.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PicStatusLimit
        '
        Me.PicStatusLimit.BackColor = System.Drawing.Color.Transparent
        Me.PicStatusLimit.Image = CType(resources.GetObject("PicStatusLimit.Image"), System.Drawing.Image)
        Me.PicStatusLimit.Location = New System.Drawing.Point(149, 41)
        Me.PicStatusLimit.Name = "PicStatusLimit"
        Me.PicStatusLimit.Size = New System.Drawing.Size(12, 12)
        Me.PicStatusLimit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicStatusLimit.TabIndex = 31
        Me.PicStatusLimit.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox3.Location = New System.Drawing.Point(168, 47)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(371, 1)
        Me.PictureBox3.TabIndex = 29
        Me.PictureBox3.TabStop = False
        '
        'PicStatusAlign
        '
        Me.PicStatusAlign.BackColor = System.Drawing.Color.Transparent
        Me.PicStatusAlign.Image = CType(resources.GetObject("PicStatusAlign.Image"), System.Drawing.Image)
        Me.PicStatusAlign.Location = New System.Drawing.Point(149, 28)
        Me.PicStatusAlign.Name = "PicStatusAlign"
        Me.PicStatusAlign.Size = New System.Drawing.Size(12, 12)
        Me.PicStatusAlign.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicStatusAlign.TabIndex = 27
        Me.PicStatusAlign.TabStop = False
        '
        'PicStatusElbow
        '
        Me.PicStatusElbow.BackColor = System.Drawing.Color.Transparent
        Me.PicStatusElbow.Image = CType(resources.GetObject("PicStatusElbow.Image"), System.Drawing.Image)
        Me.PicStatusElbow.Location = New System.Drawing.Point(149, 15)
        Me.PicStatusElbow.Name = "PicStatusElbow"
        Me.PicStatusElbow.Size = New System.Drawing.Size(12, 12)
        Me.PicStatusElbow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicStatusElbow.TabIndex = 26
        Me.PicStatusElbow.TabStop = False
        '
        'PicStatusWrist
        '
        Me.PicStatusWrist.BackColor = System.Drawing.Color.Transparent
        Me.PicStatusWrist.Image = CType(resources.GetObject("PicStatusWrist.Image"), System.Drawing.Image)
        Me.PicStatusWrist.Location = New System.Drawing.Point(149, 2)
        Me.PicStatusWrist.Name = "PicStatusWrist"
        Me.PicStatusWrist.Size = New System.Drawing.Size(12, 12)
        Me.PicStatusWrist.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicStatusWrist.TabIndex = 25
        Me.PicStatusWrist.TabStop = False
        '
        'PicSlide
        '
        Me.PicSlide.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.PicSlide.BackColor = System.Drawing.Color.LightGray
        Me.PicSlide.Location = New System.Drawing.Point(167, -7)
        Me.PicSlide.Name = "PicSlide"
        Me.PicSlide.Size = New System.Drawing.Size(1, 79)
        Me.PicSlide.TabIndex = 24
        Me.PicSlide.TabStop = False
        '
        'PicSingularityAlignmentModel
        '
        Me.PicSingularityAlignmentModel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PicSingularityAlignmentModel.Location = New System.Drawing.Point(29, 32)
        Me.PicSingularityAlignmentModel.Name = "PicSingularityAlignmentModel"
        Me.PicSingularityAlignmentModel.Size = New System.Drawing.Size(6, 5)
        Me.PicSingularityAlignmentModel.TabIndex = 22
        Me.PicSingularityAlignmentModel.TabStop = False
        Me.PicSingularityAlignmentModel.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox4.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox4.Location = New System.Drawing.Point(168, 34)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(371, 1)
        Me.PictureBox4.TabIndex = 21
        Me.PictureBox4.TabStop = False
        '
        'PicSingularityElbowModel
        '
        Me.PicSingularityElbowModel.BackColor = System.Drawing.Color.Blue
        Me.PicSingularityElbowModel.Location = New System.Drawing.Point(29, 19)
        Me.PicSingularityElbowModel.Name = "PicSingularityElbowModel"
        Me.PicSingularityElbowModel.Size = New System.Drawing.Size(6, 5)
        Me.PicSingularityElbowModel.TabIndex = 19
        Me.PicSingularityElbowModel.TabStop = False
        Me.PicSingularityElbowModel.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox2.Location = New System.Drawing.Point(168, 21)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(371, 1)
        Me.PictureBox2.TabIndex = 18
        Me.PictureBox2.TabStop = False
        '
        'PicSingularityWristModel
        '
        Me.PicSingularityWristModel.BackColor = System.Drawing.Color.Red
        Me.PicSingularityWristModel.Location = New System.Drawing.Point(29, 6)
        Me.PicSingularityWristModel.Name = "PicSingularityWristModel"
        Me.PicSingularityWristModel.Size = New System.Drawing.Size(6, 5)
        Me.PicSingularityWristModel.TabIndex = 16
        Me.PicSingularityWristModel.TabStop = False
        Me.PicSingularityWristModel.Visible = False
        '
        'PicLineSingularityWrist
        '
        Me.PicLineSingularityWrist.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicLineSingularityWrist.BackColor = System.Drawing.Color.Gainsboro
        Me.PicLineSingularityWrist.Location = New System.Drawing.Point(168, 8)
        Me.PicLineSingularityWrist.Name = "PicLineSingularityWrist"
        Me.PicLineSingularityWrist.Size = New System.Drawing.Size(371, 1)
        Me.PicLineSingularityWrist.TabIndex = 15
        Me.PicLineSingularityWrist.TabStop = False
        '
        'LabAxisLimits
        '
        Me.LabAxisLimits.ForeColor = System.Drawing.Color.DimGray
        Me.LabAxisLimits.Location = New System.Drawing.Point(2, 40)
        Me.LabAxisLimits.Name = "LabAxisLimits"
        Me.LabAxisLimits.Size = New System.Drawing.Size(146, 13)
        Me.LabAxisLimits.TabIndex = 30
        Me.LabAxisLimits.Text = "Axis limit reached"
        Me.LabAxisLimits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabAlignmentSingularity
        '
        Me.LabAlignmentSingularity.ForeColor = System.Drawing.Color.DimGray
        Me.LabAlignmentSingularity.Location = New System.Drawing.Point(2, 27)
        Me.LabAlignmentSingularity.Name = "LabAlignmentSingularity"
        Me.LabAlignmentSingularity.Size = New System.Drawing.Size(146, 13)
        Me.LabAlignmentSingularity.TabIndex = 23
        Me.LabAlignmentSingularity.Text = "Alignment Singularity"
        Me.LabAlignmentSingularity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabElbowSingularity
        '
        Me.LabElbowSingularity.ForeColor = System.Drawing.Color.DimGray
        Me.LabElbowSingularity.Location = New System.Drawing.Point(2, 14)
        Me.LabElbowSingularity.Name = "LabElbowSingularity"
        Me.LabElbowSingularity.Size = New System.Drawing.Size(146, 13)
        Me.LabElbowSingularity.TabIndex = 20
        Me.LabElbowSingularity.Text = "Elbow Singularity"
        Me.LabElbowSingularity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabWristSingularity
        '
        Me.LabWristSingularity.ForeColor = System.Drawing.Color.DimGray
        Me.LabWristSingularity.Location = New System.Drawing.Point(2, 1)
        Me.LabWristSingularity.Name = "LabWristSingularity"
        Me.LabWristSingularity.Size = New System.Drawing.Size(146, 13)
        Me.LabWristSingularity.TabIndex = 17
        Me.LabWristSingularity.Text = "Wrist Singularity"
        Me.LabWristSingularity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TrackSpeed
        '
        Me.TrackSpeed.Location = New System.Drawing.Point(53, -7)
        Me.TrackSpeed.Maximum = 100
        Me.TrackSpeed.Name = "TrackSpeed"
        Me.TrackSpeed.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackSpeed.Size = New System.Drawing.Size(45, 52)
        Me.TrackSpeed.SmallChange = 10
        Me.TrackSpeed.TabIndex = 18
        Me.TrackSpeed.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackSpeed.Value = 100
        '
        'LabStatus
        '
        Me.LabStatus.ForeColor = System.Drawing.Color.DimGray
        Me.LabStatus.Location = New System.Drawing.Point(2, 1)
        Me.LabStatus.Name = "LabStatus"
        Me.LabStatus.Size = New System.Drawing.Size(146, 13)
        Me.LabStatus.TabIndex = 31
        Me.LabStatus.Text = "Simulation status"
        Me.LabStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PnlSafety
        '
        Me.PnlSafety.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlSafety.Controls.Add(Me.PicSafety)
        Me.PnlSafety.Controls.Add(Me.PicLineSafety)
        Me.PnlSafety.Controls.Add(Me.PicSlideSafety)
        Me.PnlSafety.Controls.Add(Me.PicSafetyModel)
        Me.PnlSafety.Controls.Add(Me.LabStatus)
        Me.PnlSafety.Location = New System.Drawing.Point(0, 43)
        Me.PnlSafety.Name = "PnlSafety"
        Me.PnlSafety.Size = New System.Drawing.Size(549, 15)
        Me.PnlSafety.TabIndex = 35
        '
        'PicSafety
        '
        Me.PicSafety.BackColor = System.Drawing.Color.Transparent
        Me.PicSafety.Image = CType(resources.GetObject("PicSafety.Image"), System.Drawing.Image)
        Me.PicSafety.Location = New System.Drawing.Point(149, 2)
        Me.PicSafety.Name = "PicSafety"
        Me.PicSafety.Size = New System.Drawing.Size(12, 12)
        Me.PicSafety.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSafety.TabIndex = 34
        Me.PicSafety.TabStop = False
        '
        'PicLineSafety
        '
        Me.PicLineSafety.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicLineSafety.BackColor = System.Drawing.Color.Gainsboro
        Me.PicLineSafety.Location = New System.Drawing.Point(168, 8)
        Me.PicLineSafety.Name = "PicLineSafety"
        Me.PicLineSafety.Size = New System.Drawing.Size(371, 1)
        Me.PicLineSafety.TabIndex = 29
        Me.PicLineSafety.TabStop = False
        '
        'PicSlideSafety
        '
        Me.PicSlideSafety.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.PicSlideSafety.BackColor = System.Drawing.Color.LightGray
        Me.PicSlideSafety.Location = New System.Drawing.Point(167, -2)
        Me.PicSlideSafety.Name = "PicSlideSafety"
        Me.PicSlideSafety.Size = New System.Drawing.Size(1, 19)
        Me.PicSlideSafety.TabIndex = 33
        Me.PicSlideSafety.TabStop = False
        '
        'PicSafetyModel
        '
        Me.PicSafetyModel.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(1, Byte), Integer))
        Me.PicSafetyModel.Location = New System.Drawing.Point(29, 6)
        Me.PicSafetyModel.Name = "PicSafetyModel"
        Me.PicSafetyModel.Size = New System.Drawing.Size(6, 5)
        Me.PicSafetyModel.TabIndex = 30
        Me.PicSafetyModel.TabStop = False
        Me.PicSafetyModel.Visible = False
        '
        'LabWarning
        '
        Me.LabWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabWarning.ForeColor = System.Drawing.Color.Red
        Me.LabWarning.Location = New System.Drawing.Point(371, 10)
        Me.LabWarning.Name = "LabWarning"
        Me.LabWarning.Size = New System.Drawing.Size(67, 21)
        Me.LabWarning.TabIndex = 86
        Me.LabWarning.Text = "Warning"
        Me.LabWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabWarning.Visible = False
        '
        'MenuSimulations
        '
        Me.MenuSimulations.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuLoadFileSelector, Me.ToolStripSeparator1})
        Me.MenuSimulations.Name = "MenuSimulations"
        Me.MenuSimulations.Size = New System.Drawing.Size(188, 32)
        '
        'MenuLoadFileSelector
        '
        Me.MenuLoadFileSelector.Image = My.Resources.resIcon.Open24_1
        Me.MenuLoadFileSelector.Name = "MenuLoadFileSelector"
        Me.MenuLoadFileSelector.Size = New System.Drawing.Size(187, 22)
        Me.MenuLoadFileSelector.Text = "Load simulation file..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(184, 6)
        '
        'ToolStripOpen
        '
        Me.ToolStripOpen.AutoSize = False
        Me.ToolStripOpen.BackColor = System.Drawing.Color.White
        Me.ToolStripOpen.CanOverflow = False
        Me.ToolStripOpen.ClickThrough = True
        Me.ToolStripOpen.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripOpen.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripOpen.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStripOpen.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSOpenAndPlaySimulation})
        Me.ToolStripOpen.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStripOpen.Location = New System.Drawing.Point(2, 2)
        Me.ToolStripOpen.Name = "ToolStripOpen"
        Me.ToolStripOpen.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStripOpen.Size = New System.Drawing.Size(40, 40)
        Me.ToolStripOpen.TabIndex = 96
        '
        'TSOpenAndPlaySimulation
        '
        Me.TSOpenAndPlaySimulation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSOpenAndPlaySimulation.Enabled = False
        Me.TSOpenAndPlaySimulation.Image = My.Resources.resIcon.Replay32_2
        Me.TSOpenAndPlaySimulation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSOpenAndPlaySimulation.Name = "TSOpenAndPlaySimulation"
        Me.TSOpenAndPlaySimulation.Size = New System.Drawing.Size(36, 37)
        '
        'TSNCProgramSimulation
        '
        Me.TSNCProgramSimulation.AutoSize = False
        Me.TSNCProgramSimulation.BackColor = System.Drawing.Color.White
        Me.TSNCProgramSimulation.CanOverflow = False
        Me.TSNCProgramSimulation.ClickThrough = True
        Me.TSNCProgramSimulation.Dock = System.Windows.Forms.DockStyle.None
        Me.TSNCProgramSimulation.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TSNCProgramSimulation.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.TSNCProgramSimulation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSSimulationStart, Me.TSSimulationPlay, Me.TSSimulationStop})
        Me.TSNCProgramSimulation.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.TSNCProgramSimulation.Location = New System.Drawing.Point(81, 2)
        Me.TSNCProgramSimulation.Name = "TSNCProgramSimulation"
        Me.TSNCProgramSimulation.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TSNCProgramSimulation.Size = New System.Drawing.Size(73, 40)
        Me.TSNCProgramSimulation.TabIndex = 94
        '
        'TSSimulationStart
        '
        Me.TSSimulationStart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSSimulationStart.Image = My.Resources.resIcon.Back32_4
        Me.TSSimulationStart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSSimulationStart.Name = "TSSimulationStart"
        Me.TSSimulationStart.Size = New System.Drawing.Size(36, 37)
        '
        'TSSimulationPlay
        '
        Me.TSSimulationPlay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSSimulationPlay.Image = My.Resources.resIcon.Play32_4
        Me.TSSimulationPlay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSSimulationPlay.Name = "TSSimulationPlay"
        Me.TSSimulationPlay.Size = New System.Drawing.Size(36, 37)
        '
        'TSSimulationStop
        '
        Me.TSSimulationStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSSimulationStop.Image = My.Resources.resIcon.Pause32_4
        Me.TSSimulationStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSSimulationStop.Name = "TSSimulationStop"
        Me.TSSimulationStop.Size = New System.Drawing.Size(36, 37)
        Me.TSSimulationStop.Visible = False
        '
        'SimulationReplayToolBarTP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.PnlAdvanced)
        Me.Controls.Add(Me.ToolStripOpen)
        Me.Controls.Add(Me.LabWarning)
        Me.Controls.Add(Me.PnlSafety)
        Me.Controls.Add(Me.LabInformation)
        Me.Controls.Add(Me.ChkLoop)
        Me.Controls.Add(Me.TrackSimulation)
        Me.Controls.Add(Me.TSNCProgramSimulation)
        Me.Controls.Add(Me.TrackSpeed)
        Me.Name = "SimulationReplayToolBarTP"
        Me.Size = New System.Drawing.Size(549, 148)
        CType(Me.TrackSimulation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlAdvanced.ResumeLayout(False)
        CType(Me.PicCollisionModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicAxisLimitReachedModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicStatusCollisions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicStatusLimit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicStatusAlign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicStatusElbow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicStatusWrist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSlide, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSingularityAlignmentModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSingularityElbowModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSingularityWristModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLineSingularityWrist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlSafety.ResumeLayout(False)
        CType(Me.PicSafety, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLineSafety, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSlideSafety, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSafetyModel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuSimulations.ResumeLayout(False)
        Me.ToolStripOpen.ResumeLayout(False)
        Me.ToolStripOpen.PerformLayout()
        Me.TSNCProgramSimulation.ResumeLayout(False)
        Me.TSNCProgramSimulation.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabInformation As System.Windows.Forms.Label
    Friend WithEvents TrackSimulation As System.Windows.Forms.TrackBar
    Friend WithEvents ChkLoop As System.Windows.Forms.CheckBox
    Friend WithEvents PicLineSingularityWrist As System.Windows.Forms.PictureBox
    Friend WithEvents PicSingularityWristModel As System.Windows.Forms.PictureBox
    Friend WithEvents PnlAdvanced As System.Windows.Forms.Panel
    Friend WithEvents LabAlignmentSingularity As System.Windows.Forms.Label
    Friend WithEvents PicSingularityAlignmentModel As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents LabElbowSingularity As System.Windows.Forms.Label
    Friend WithEvents PicSingularityElbowModel As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents LabWristSingularity As System.Windows.Forms.Label
    Friend WithEvents PicSlide As System.Windows.Forms.PictureBox
    Friend WithEvents PicStatusWrist As System.Windows.Forms.PictureBox
    Friend WithEvents PicStatusAlign As System.Windows.Forms.PictureBox
    Friend WithEvents PicStatusElbow As System.Windows.Forms.PictureBox
    Friend WithEvents PicStatusLimit As System.Windows.Forms.PictureBox
    Friend WithEvents LabAxisLimits As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PicAxisLimitReachedModel As System.Windows.Forms.PictureBox
    Friend WithEvents TrackSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents PicSafety As System.Windows.Forms.PictureBox
    Friend WithEvents PicSlideSafety As System.Windows.Forms.PictureBox
    Friend WithEvents PicSafetyModel As System.Windows.Forms.PictureBox
    Friend WithEvents PicLineSafety As System.Windows.Forms.PictureBox
    Friend WithEvents LabStatus As System.Windows.Forms.Label
    Friend WithEvents PnlSafety As System.Windows.Forms.Panel
    Friend WithEvents LabWarning As System.Windows.Forms.Label
    Friend WithEvents TSNCProgramSimulation As PowerMillRobotPlugin.ToolStripEx
    Friend WithEvents TSSimulationStart As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSSimulationPlay As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSSimulationStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripOpen As PowerMillRobotPlugin.ToolStripEx
    Friend WithEvents TSOpenAndPlaySimulation As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuSimulations As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuLoadFileSelector As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicStatusCollisions As System.Windows.Forms.PictureBox
    Friend WithEvents LabCollisions As System.Windows.Forms.Label
    Friend WithEvents PicCollisionModel As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
