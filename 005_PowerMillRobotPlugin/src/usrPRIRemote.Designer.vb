Partial Class usrPRIRemote
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrPRIRemote))
        Me.TabPageTools = New System.Windows.Forms.TabPage()
        Me.ButBatchSimulate = New System.Windows.Forms.Button()
        Me.ButNCFileImport = New System.Windows.Forms.Button()
        Me.ButSimulationSafety = New System.Windows.Forms.Button()
        Me.ButShowRemote = New System.Windows.Forms.Button()
        Me.ButEditToolpathNumPoints = New System.Windows.Forms.Button()
        Me.ButEditOrientationVectors = New System.Windows.Forms.Button()
        Me.ButUnitConverter = New System.Windows.Forms.Button()
        Me.ButTeachLearn = New System.Windows.Forms.Button()
        Me.ButSaveCurrentPosition = New System.Windows.Forms.Button()
        Me.ButOpenExistingPosition = New System.Windows.Forms.Button()
        Me.ButTraceLimitsReset = New System.Windows.Forms.Button()
        Me.ImageList16 = New System.Windows.Forms.ImageList(Me.components)
        Me.PnlSimulation = New System.Windows.Forms.Panel()
        Me.RobotAxisE7 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisE8 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisE9 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisE10 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisE11 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisE12 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisA1 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisA2 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisA3 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisA4 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisA5 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisA6 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisE1 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisE2 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisE3 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisE4 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisE5 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.RobotAxisE6 = New PowerMillRobotPlugin.RobotAxisControl()
        Me.TabControlOptions = New System.Windows.Forms.TabControl()
        Me.TabPageToolControl = New System.Windows.Forms.TabPage()
        Me.ChkWristSingularityAvoidance = New System.Windows.Forms.CheckBox()
        Me.TabControlConstraint = New System.Windows.Forms.TabControl()
        Me.TabPageXAxis = New System.Windows.Forms.TabPage()
        Me.PnlToolControl = New System.Windows.Forms.Panel()
        Me.LabTolerance = New System.Windows.Forms.Label()
        Me.ChkAutomaticSingularityAvoidance = New System.Windows.Forms.CheckBox()
        Me.CboToolpathMachineSpace = New System.Windows.Forms.ComboBox()
        Me.ButToolWpOrientationVector = New System.Windows.Forms.Button()
        Me.TxtToolWpYawAngle = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolWpAxisK = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolWpAxisI = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolWpAxisJ = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabCtrlToolWpVect = New System.Windows.Forms.Label()
        Me.LabToolWpAngle = New System.Windows.Forms.Label()
        Me.LabToolWpAxisI = New System.Windows.Forms.Label()
        Me.LabToolWpAxisJ = New System.Windows.Forms.Label()
        Me.LabToolWpAxisK = New System.Windows.Forms.Label()
        Me.ButToolWpFollow = New System.Windows.Forms.Button()
        Me.ButToolWpVector = New System.Windows.Forms.Button()
        Me.ButToolWpFree = New System.Windows.Forms.Button()
        Me.LabAuxVarTolValue = New System.Windows.Forms.Label()
        Me.TrackAuxVarTol = New System.Windows.Forms.TrackBar()
        Me.TabPageZAxis = New System.Windows.Forms.TabPage()
        Me.PnlToolAxisZ = New System.Windows.Forms.Panel()
        Me.ButToolAxisFree = New System.Windows.Forms.Button()
        Me.RadXY = New System.Windows.Forms.RadioButton()
        Me.TxtToolAxisAxisJ = New PowerMillRobotPlugin.TextBoxEx()
        Me.RadYZ = New System.Windows.Forms.RadioButton()
        Me.TxtToolAxisAxisI = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabCtrlToolAxisVect = New System.Windows.Forms.Label()
        Me.RadZX = New System.Windows.Forms.RadioButton()
        Me.TxtToolAxisAxisK = New PowerMillRobotPlugin.TextBoxEx()
        Me.ButToolAxisVector = New System.Windows.Forms.Button()
        Me.LabToolAxisAxisI = New System.Windows.Forms.Label()
        Me.RadOther = New System.Windows.Forms.RadioButton()
        Me.ButToolAxisPlane = New System.Windows.Forms.Button()
        Me.LabToolAxisAxisK = New System.Windows.Forms.Label()
        Me.LabToolAxisAxisJ = New System.Windows.Forms.Label()
        Me.LabCtrlToolAxisPlane = New System.Windows.Forms.Label()
        Me.TabPageJog = New System.Windows.Forms.TabPage()
        Me.ButTeachPendant = New System.Windows.Forms.Button()
        Me.ButFlipWrist = New System.Windows.Forms.Button()
        Me.ChkJogLockExternalAxes = New System.Windows.Forms.CheckBox()
        Me.PnlJOG = New System.Windows.Forms.Panel()
        Me.TxtJogIncrement = New PowerMillRobotPlugin.TextBoxEx()
        Me.ButJogZPos = New System.Windows.Forms.Button()
        Me.ButJogZNeg = New System.Windows.Forms.Button()
        Me.ButJogXPos = New System.Windows.Forms.Button()
        Me.ButJogYPos = New System.Windows.Forms.Button()
        Me.ButJogYNeg = New System.Windows.Forms.Button()
        Me.ButJogXNeg = New System.Windows.Forms.Button()
        Me.ButJogRZNeg = New System.Windows.Forms.Button()
        Me.ButJogRZPos = New System.Windows.Forms.Button()
        Me.LabJogIncrement = New System.Windows.Forms.Label()
        Me.MenuToolControl = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSMGetVectorInformationFromCurrentRobotPosition = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabTraceAxisLimits = New System.Windows.Forms.Label()
        Me.LabGraphicsLock = New System.Windows.Forms.Label()
        Me.ImageListConstraint = New System.Windows.Forms.ImageList(Me.components)
        Me.LabWarning = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TxtRobotCurrentConfig = New PowerMillRobotPlugin.TextBoxEx()
        Me.OnOffGraphicsLock = New PowerMillRobotPlugin.OnOffButton()
        Me.OnOffTraceAxisLimits = New PowerMillRobotPlugin.OnOffButton()
        Me.PicSingularityState = New System.Windows.Forms.PictureBox()
        Me.ButOpenAndPlaySimulation = New System.Windows.Forms.Button()
        Me.ButBackToPreviousStart = New System.Windows.Forms.Button()
        Me.ButPlayFast = New System.Windows.Forms.Button()
        Me.ButRecordPreviousMoves = New System.Windows.Forms.Button()
        Me.ButGoToHomeRobot = New System.Windows.Forms.Button()
        Me.ButSimulationAttach = New System.Windows.Forms.Button()
        Me.ButPlay = New System.Windows.Forms.Button()
        Me.TabPageTools.SuspendLayout()
        Me.PnlSimulation.SuspendLayout()
        Me.TabControlOptions.SuspendLayout()
        Me.TabPageToolControl.SuspendLayout()
        Me.TabControlConstraint.SuspendLayout()
        Me.TabPageXAxis.SuspendLayout()
        Me.PnlToolControl.SuspendLayout()
        CType(Me.TrackAuxVarTol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageZAxis.SuspendLayout()
        Me.PnlToolAxisZ.SuspendLayout()
        Me.TabPageJog.SuspendLayout()
        Me.PnlJOG.SuspendLayout()
        Me.MenuToolControl.SuspendLayout()
        CType(Me.PicSingularityState, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabPageTools
        '
        Me.TabPageTools.Controls.Add(Me.ButBatchSimulate)
        Me.TabPageTools.Controls.Add(Me.ButNCFileImport)
        Me.TabPageTools.Controls.Add(Me.ButSimulationSafety)
        Me.TabPageTools.Controls.Add(Me.ButShowRemote)
        Me.TabPageTools.Controls.Add(Me.ButEditToolpathNumPoints)
        Me.TabPageTools.Controls.Add(Me.ButEditOrientationVectors)
        Me.TabPageTools.Controls.Add(Me.ButUnitConverter)
        Me.TabPageTools.Controls.Add(Me.ButTeachLearn)
        Me.TabPageTools.Controls.Add(Me.ButSaveCurrentPosition)
        Me.TabPageTools.Controls.Add(Me.ButOpenExistingPosition)
        Me.TabPageTools.Controls.Add(Me.ButTraceLimitsReset)
        Me.TabPageTools.ImageIndex = 7
        Me.TabPageTools.Location = New System.Drawing.Point(4, 42)
        Me.TabPageTools.Name = "TabPageTools"
        Me.TabPageTools.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageTools.Size = New System.Drawing.Size(290, 207)
        Me.TabPageTools.TabIndex = 4
        Me.TabPageTools.Text = "Tools (long translation)"
        Me.TabPageTools.UseVisualStyleBackColor = True
        '
        'ButBatchSimulate
        '
        Me.ButBatchSimulate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButBatchSimulate.Image = My.Resources.resIcon.BatchSimulate32_1
        Me.ButBatchSimulate.Location = New System.Drawing.Point(3, 3)
        Me.ButBatchSimulate.Name = "ButBatchSimulate"
        Me.ButBatchSimulate.Size = New System.Drawing.Size(40, 40)
        Me.ButBatchSimulate.TabIndex = 91
        Me.ButBatchSimulate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButBatchSimulate.UseVisualStyleBackColor = True
        '
        'ButNCFileImport
        '
        Me.ButNCFileImport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButNCFileImport.Image = My.Resources.resIcon.TapeFileImport32_1
        Me.ButNCFileImport.Location = New System.Drawing.Point(44, 3)
        Me.ButNCFileImport.Name = "ButNCFileImport"
        Me.ButNCFileImport.Size = New System.Drawing.Size(40, 40)
        Me.ButNCFileImport.TabIndex = 14
        Me.ButNCFileImport.UseVisualStyleBackColor = True
        '
        'ButSimulationSafety
        '
        Me.ButSimulationSafety.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButSimulationSafety.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButSimulationSafety.Image = My.Resources.resIcon.SimulationSafety32_1
        Me.ButSimulationSafety.Location = New System.Drawing.Point(247, 3)
        Me.ButSimulationSafety.Name = "ButSimulationSafety"
        Me.ButSimulationSafety.Size = New System.Drawing.Size(40, 40)
        Me.ButSimulationSafety.TabIndex = 90
        Me.ButSimulationSafety.UseVisualStyleBackColor = True
        '
        'ButShowRemote
        '
        Me.ButShowRemote.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButShowRemote.Image = CType(resources.GetObject("ButShowRemote.Image"), System.Drawing.Image)
        Me.ButShowRemote.Location = New System.Drawing.Point(3, 126)
        Me.ButShowRemote.Name = "ButShowRemote"
        Me.ButShowRemote.Size = New System.Drawing.Size(40, 40)
        Me.ButShowRemote.TabIndex = 11
        Me.ButShowRemote.UseVisualStyleBackColor = True
        Me.ButShowRemote.Visible = False
        '
        'ButEditToolpathNumPoints
        '
        Me.ButEditToolpathNumPoints.Enabled = False
        Me.ButEditToolpathNumPoints.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButEditToolpathNumPoints.Image = My.Resources.resIcon.NumPoints32_1
        Me.ButEditToolpathNumPoints.Location = New System.Drawing.Point(44, 44)
        Me.ButEditToolpathNumPoints.Name = "ButEditToolpathNumPoints"
        Me.ButEditToolpathNumPoints.Size = New System.Drawing.Size(40, 40)
        Me.ButEditToolpathNumPoints.TabIndex = 4
        Me.ButEditToolpathNumPoints.UseVisualStyleBackColor = True
        '
        'ButEditOrientationVectors
        '
        Me.ButEditOrientationVectors.Enabled = False
        Me.ButEditOrientationVectors.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButEditOrientationVectors.Image = My.Resources.resIcon.EditOrientationVectors32_1
        Me.ButEditOrientationVectors.Location = New System.Drawing.Point(3, 44)
        Me.ButEditOrientationVectors.Name = "ButEditOrientationVectors"
        Me.ButEditOrientationVectors.Size = New System.Drawing.Size(40, 40)
        Me.ButEditOrientationVectors.TabIndex = 0
        Me.ButEditOrientationVectors.UseVisualStyleBackColor = True
        '
        'ButUnitConverter
        '
        Me.ButUnitConverter.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButUnitConverter.Image = My.Resources.resIcon.SpeedUnit32_1
        Me.ButUnitConverter.Location = New System.Drawing.Point(85, 3)
        Me.ButUnitConverter.Name = "ButUnitConverter"
        Me.ButUnitConverter.Size = New System.Drawing.Size(40, 40)
        Me.ButUnitConverter.TabIndex = 1
        Me.ButUnitConverter.UseVisualStyleBackColor = True
        '
        'ButTeachLearn
        '
        Me.ButTeachLearn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButTeachLearn.Image = My.Resources.resIcon.AddTeachPoint32_1
        Me.ButTeachLearn.Location = New System.Drawing.Point(85, 126)
        Me.ButTeachLearn.Name = "ButTeachLearn"
        Me.ButTeachLearn.Size = New System.Drawing.Size(40, 40)
        Me.ButTeachLearn.TabIndex = 2
        Me.ButTeachLearn.UseVisualStyleBackColor = True
        Me.ButTeachLearn.Visible = False
        '
        'ButSaveCurrentPosition
        '
        Me.ButSaveCurrentPosition.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButSaveCurrentPosition.Image = My.Resources.resIcon.SavePosition32_2
        Me.ButSaveCurrentPosition.Location = New System.Drawing.Point(3, 85)
        Me.ButSaveCurrentPosition.Name = "ButSaveCurrentPosition"
        Me.ButSaveCurrentPosition.Size = New System.Drawing.Size(40, 40)
        Me.ButSaveCurrentPosition.TabIndex = 9
        Me.ButSaveCurrentPosition.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButSaveCurrentPosition.UseVisualStyleBackColor = True
        '
        'ButOpenExistingPosition
        '
        Me.ButOpenExistingPosition.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButOpenExistingPosition.Image = My.Resources.resIcon.LoadPosition32_2
        Me.ButOpenExistingPosition.Location = New System.Drawing.Point(44, 85)
        Me.ButOpenExistingPosition.Name = "ButOpenExistingPosition"
        Me.ButOpenExistingPosition.Size = New System.Drawing.Size(40, 40)
        Me.ButOpenExistingPosition.TabIndex = 10
        Me.ButOpenExistingPosition.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButOpenExistingPosition.UseVisualStyleBackColor = True
        '
        'ButTraceLimitsReset
        '
        Me.ButTraceLimitsReset.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButTraceLimitsReset.Image = My.Resources.resIcon.TraceLimitsReset32_3
        Me.ButTraceLimitsReset.Location = New System.Drawing.Point(44, 126)
        Me.ButTraceLimitsReset.Name = "ButTraceLimitsReset"
        Me.ButTraceLimitsReset.Size = New System.Drawing.Size(40, 40)
        Me.ButTraceLimitsReset.TabIndex = 3
        Me.ButTraceLimitsReset.UseVisualStyleBackColor = True
        Me.ButTraceLimitsReset.Visible = False
        '
        'ImageList16
        '
        Me.ImageList16.ImageStream = CType(resources.GetObject("ImageList16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList16.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList16.Images.SetKeyName(0, "Blue.png")
        Me.ImageList16.Images.SetKeyName(1, "DarkBlue.png")
        Me.ImageList16.Images.SetKeyName(2, "green.png")
        Me.ImageList16.Images.SetKeyName(3, "orange.png")
        Me.ImageList16.Images.SetKeyName(4, "red.png")
        Me.ImageList16.Images.SetKeyName(5, "Yellow.png")
        Me.ImageList16.Images.SetKeyName(6, "Grey.png")
        Me.ImageList16.Images.SetKeyName(7, "Config.png")
        Me.ImageList16.Images.SetKeyName(8, "ArrowRed.png")
        Me.ImageList16.Images.SetKeyName(9, "Valid.png")
        Me.ImageList16.Images.SetKeyName(10, "Play.png")
        Me.ImageList16.Images.SetKeyName(11, "Refresh.png")
        Me.ImageList16.Images.SetKeyName(12, "Move.png")
        Me.ImageList16.Images.SetKeyName(13, "Rotate.png")
        Me.ImageList16.Images.SetKeyName(14, "Wkp.png")
        Me.ImageList16.Images.SetKeyName(15, "Save.png")
        Me.ImageList16.Images.SetKeyName(16, "Warning.png")
        Me.ImageList16.Images.SetKeyName(17, "Play16_1.png")
        Me.ImageList16.Images.SetKeyName(18, "UserParam.png")
        Me.ImageList16.Images.SetKeyName(19, "TeachPendant32_2.png")
        Me.ImageList16.Images.SetKeyName(20, "PMOriVect16x16_1.png")
        Me.ImageList16.Images.SetKeyName(21, "PMToolAxis16x16_1.png")
        '
        'PnlSimulation
        '
        Me.PnlSimulation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisE7)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisE8)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisE9)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisE10)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisE11)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisE12)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisA1)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisA2)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisA3)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisA4)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisA5)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisA6)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisE1)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisE2)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisE3)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisE4)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisE5)
        Me.PnlSimulation.Controls.Add(Me.RobotAxisE6)
        Me.PnlSimulation.Location = New System.Drawing.Point(3, 94)
        Me.PnlSimulation.Name = "PnlSimulation"
        Me.PnlSimulation.Size = New System.Drawing.Size(296, 268)
        Me.PnlSimulation.TabIndex = 9
        '
        'RobotAxisE7
        '
        Me.RobotAxisE7.Address = ""
        Me.RobotAxisE7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisE7.AxisName = "E7"
        Me.RobotAxisE7.BackColor = System.Drawing.Color.White
        Me.RobotAxisE7.EnableDynamicLimits = False
        Me.RobotAxisE7.Joint = RobotSimulationLibrary.Enumerators.Joint.E7
        Me.RobotAxisE7.Location = New System.Drawing.Point(0, 518)
        Me.RobotAxisE7.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisE7.Maximum = 100
        Me.RobotAxisE7.Minimum = -100
        Me.RobotAxisE7.Name = "RobotAxisE7"
        Me.RobotAxisE7.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisE7.RangeMax = 0.0R
        Me.RobotAxisE7.RangeMin = 0.0R
        Me.RobotAxisE7.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisE7.TabIndex = 15
        '
        'RobotAxisE8
        '
        Me.RobotAxisE8.Address = ""
        Me.RobotAxisE8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisE8.AxisName = "E8"
        Me.RobotAxisE8.BackColor = System.Drawing.Color.White
        Me.RobotAxisE8.EnableDynamicLimits = False
        Me.RobotAxisE8.Joint = RobotSimulationLibrary.Enumerators.Joint.E8
        Me.RobotAxisE8.Location = New System.Drawing.Point(0, 561)
        Me.RobotAxisE8.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisE8.Maximum = 100
        Me.RobotAxisE8.Minimum = -100
        Me.RobotAxisE8.Name = "RobotAxisE8"
        Me.RobotAxisE8.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisE8.RangeMax = 0.0R
        Me.RobotAxisE8.RangeMin = 0.0R
        Me.RobotAxisE8.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisE8.TabIndex = 14
        '
        'RobotAxisE9
        '
        Me.RobotAxisE9.Address = ""
        Me.RobotAxisE9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisE9.AxisName = "E9"
        Me.RobotAxisE9.BackColor = System.Drawing.Color.White
        Me.RobotAxisE9.EnableDynamicLimits = False
        Me.RobotAxisE9.Joint = RobotSimulationLibrary.Enumerators.Joint.E9
        Me.RobotAxisE9.Location = New System.Drawing.Point(0, 604)
        Me.RobotAxisE9.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisE9.Maximum = 100
        Me.RobotAxisE9.Minimum = -100
        Me.RobotAxisE9.Name = "RobotAxisE9"
        Me.RobotAxisE9.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisE9.RangeMax = 0.0R
        Me.RobotAxisE9.RangeMin = 0.0R
        Me.RobotAxisE9.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisE9.TabIndex = 10
        '
        'RobotAxisE10
        '
        Me.RobotAxisE10.Address = ""
        Me.RobotAxisE10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisE10.AxisName = "E10"
        Me.RobotAxisE10.BackColor = System.Drawing.Color.White
        Me.RobotAxisE10.EnableDynamicLimits = False
        Me.RobotAxisE10.Joint = RobotSimulationLibrary.Enumerators.Joint.E10
        Me.RobotAxisE10.Location = New System.Drawing.Point(0, 647)
        Me.RobotAxisE10.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisE10.Maximum = 100
        Me.RobotAxisE10.Minimum = -100
        Me.RobotAxisE10.Name = "RobotAxisE10"
        Me.RobotAxisE10.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisE10.RangeMax = 0.0R
        Me.RobotAxisE10.RangeMin = 0.0R
        Me.RobotAxisE10.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisE10.TabIndex = 12
        '
        'RobotAxisE11
        '
        Me.RobotAxisE11.Address = ""
        Me.RobotAxisE11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisE11.AxisName = "E11"
        Me.RobotAxisE11.BackColor = System.Drawing.Color.White
        Me.RobotAxisE11.EnableDynamicLimits = False
        Me.RobotAxisE11.Joint = RobotSimulationLibrary.Enumerators.Joint.E11
        Me.RobotAxisE11.Location = New System.Drawing.Point(0, 690)
        Me.RobotAxisE11.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisE11.Maximum = 100
        Me.RobotAxisE11.Minimum = -100
        Me.RobotAxisE11.Name = "RobotAxisE11"
        Me.RobotAxisE11.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisE11.RangeMax = 0.0R
        Me.RobotAxisE11.RangeMin = 0.0R
        Me.RobotAxisE11.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisE11.TabIndex = 13
        '
        'RobotAxisE12
        '
        Me.RobotAxisE12.Address = ""
        Me.RobotAxisE12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisE12.AxisName = "E12"
        Me.RobotAxisE12.BackColor = System.Drawing.Color.White
        Me.RobotAxisE12.EnableDynamicLimits = False
        Me.RobotAxisE12.Joint = RobotSimulationLibrary.Enumerators.Joint.E12
        Me.RobotAxisE12.Location = New System.Drawing.Point(0, 733)
        Me.RobotAxisE12.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisE12.Maximum = 100
        Me.RobotAxisE12.Minimum = -100
        Me.RobotAxisE12.Name = "RobotAxisE12"
        Me.RobotAxisE12.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisE12.RangeMax = 0.0R
        Me.RobotAxisE12.RangeMin = 0.0R
        Me.RobotAxisE12.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisE12.TabIndex = 11
        '
        'RobotAxisA1
        '
        Me.RobotAxisA1.Address = ""
        Me.RobotAxisA1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisA1.AxisName = "A"
        Me.RobotAxisA1.BackColor = System.Drawing.Color.White
        Me.RobotAxisA1.EnableDynamicLimits = False
        Me.RobotAxisA1.Joint = RobotSimulationLibrary.Enumerators.Joint.A1
        Me.RobotAxisA1.Location = New System.Drawing.Point(1, 2)
        Me.RobotAxisA1.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisA1.Maximum = 100
        Me.RobotAxisA1.Minimum = -100
        Me.RobotAxisA1.Name = "RobotAxisA1"
        Me.RobotAxisA1.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisA1.RangeMax = 0.0R
        Me.RobotAxisA1.RangeMin = 0.0R
        Me.RobotAxisA1.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisA1.TabIndex = 0
        '
        'RobotAxisA2
        '
        Me.RobotAxisA2.Address = ""
        Me.RobotAxisA2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisA2.AxisName = "B"
        Me.RobotAxisA2.BackColor = System.Drawing.Color.White
        Me.RobotAxisA2.EnableDynamicLimits = False
        Me.RobotAxisA2.Joint = RobotSimulationLibrary.Enumerators.Joint.A2
        Me.RobotAxisA2.Location = New System.Drawing.Point(1, 45)
        Me.RobotAxisA2.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisA2.Maximum = 100
        Me.RobotAxisA2.Minimum = -100
        Me.RobotAxisA2.Name = "RobotAxisA2"
        Me.RobotAxisA2.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisA2.RangeMax = 0.0R
        Me.RobotAxisA2.RangeMin = 0.0R
        Me.RobotAxisA2.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisA2.TabIndex = 1
        '
        'RobotAxisA3
        '
        Me.RobotAxisA3.Address = ""
        Me.RobotAxisA3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisA3.AxisName = "C"
        Me.RobotAxisA3.BackColor = System.Drawing.Color.White
        Me.RobotAxisA3.EnableDynamicLimits = False
        Me.RobotAxisA3.Joint = RobotSimulationLibrary.Enumerators.Joint.A3
        Me.RobotAxisA3.Location = New System.Drawing.Point(1, 88)
        Me.RobotAxisA3.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisA3.Maximum = 100
        Me.RobotAxisA3.Minimum = -100
        Me.RobotAxisA3.Name = "RobotAxisA3"
        Me.RobotAxisA3.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisA3.RangeMax = 0.0R
        Me.RobotAxisA3.RangeMin = 0.0R
        Me.RobotAxisA3.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisA3.TabIndex = 2
        '
        'RobotAxisA4
        '
        Me.RobotAxisA4.Address = ""
        Me.RobotAxisA4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisA4.AxisName = "D"
        Me.RobotAxisA4.BackColor = System.Drawing.Color.White
        Me.RobotAxisA4.EnableDynamicLimits = False
        Me.RobotAxisA4.Joint = RobotSimulationLibrary.Enumerators.Joint.A4
        Me.RobotAxisA4.Location = New System.Drawing.Point(1, 131)
        Me.RobotAxisA4.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisA4.Maximum = 100
        Me.RobotAxisA4.Minimum = -100
        Me.RobotAxisA4.Name = "RobotAxisA4"
        Me.RobotAxisA4.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisA4.RangeMax = 0.0R
        Me.RobotAxisA4.RangeMin = 0.0R
        Me.RobotAxisA4.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisA4.TabIndex = 3
        '
        'RobotAxisA5
        '
        Me.RobotAxisA5.Address = ""
        Me.RobotAxisA5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisA5.AxisName = "E"
        Me.RobotAxisA5.BackColor = System.Drawing.Color.White
        Me.RobotAxisA5.EnableDynamicLimits = False
        Me.RobotAxisA5.Joint = RobotSimulationLibrary.Enumerators.Joint.A5
        Me.RobotAxisA5.Location = New System.Drawing.Point(1, 174)
        Me.RobotAxisA5.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisA5.Maximum = 100
        Me.RobotAxisA5.Minimum = -100
        Me.RobotAxisA5.Name = "RobotAxisA5"
        Me.RobotAxisA5.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisA5.RangeMax = 0.0R
        Me.RobotAxisA5.RangeMin = 0.0R
        Me.RobotAxisA5.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisA5.TabIndex = 4
        '
        'RobotAxisA6
        '
        Me.RobotAxisA6.Address = ""
        Me.RobotAxisA6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisA6.AxisName = "F"
        Me.RobotAxisA6.BackColor = System.Drawing.Color.White
        Me.RobotAxisA6.EnableDynamicLimits = False
        Me.RobotAxisA6.Joint = RobotSimulationLibrary.Enumerators.Joint.A6
        Me.RobotAxisA6.Location = New System.Drawing.Point(1, 217)
        Me.RobotAxisA6.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisA6.Maximum = 100
        Me.RobotAxisA6.Minimum = -100
        Me.RobotAxisA6.Name = "RobotAxisA6"
        Me.RobotAxisA6.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisA6.RangeMax = 0.0R
        Me.RobotAxisA6.RangeMin = 0.0R
        Me.RobotAxisA6.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisA6.TabIndex = 5
        '
        'RobotAxisE1
        '
        Me.RobotAxisE1.Address = ""
        Me.RobotAxisE1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisE1.AxisName = "E1"
        Me.RobotAxisE1.BackColor = System.Drawing.Color.White
        Me.RobotAxisE1.EnableDynamicLimits = False
        Me.RobotAxisE1.Joint = RobotSimulationLibrary.Enumerators.Joint.E1
        Me.RobotAxisE1.Location = New System.Drawing.Point(1, 260)
        Me.RobotAxisE1.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisE1.Maximum = 100
        Me.RobotAxisE1.Minimum = -100
        Me.RobotAxisE1.Name = "RobotAxisE1"
        Me.RobotAxisE1.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisE1.RangeMax = 0.0R
        Me.RobotAxisE1.RangeMin = 0.0R
        Me.RobotAxisE1.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisE1.TabIndex = 9
        '
        'RobotAxisE2
        '
        Me.RobotAxisE2.Address = ""
        Me.RobotAxisE2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisE2.AxisName = "E2"
        Me.RobotAxisE2.BackColor = System.Drawing.Color.White
        Me.RobotAxisE2.EnableDynamicLimits = False
        Me.RobotAxisE2.Joint = RobotSimulationLibrary.Enumerators.Joint.E2
        Me.RobotAxisE2.Location = New System.Drawing.Point(1, 303)
        Me.RobotAxisE2.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisE2.Maximum = 100
        Me.RobotAxisE2.Minimum = -100
        Me.RobotAxisE2.Name = "RobotAxisE2"
        Me.RobotAxisE2.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisE2.RangeMax = 0.0R
        Me.RobotAxisE2.RangeMin = 0.0R
        Me.RobotAxisE2.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisE2.TabIndex = 7
        '
        'RobotAxisE3
        '
        Me.RobotAxisE3.Address = ""
        Me.RobotAxisE3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisE3.AxisName = "E3"
        Me.RobotAxisE3.BackColor = System.Drawing.Color.White
        Me.RobotAxisE3.EnableDynamicLimits = False
        Me.RobotAxisE3.Joint = RobotSimulationLibrary.Enumerators.Joint.E3
        Me.RobotAxisE3.Location = New System.Drawing.Point(1, 346)
        Me.RobotAxisE3.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisE3.Maximum = 100
        Me.RobotAxisE3.Minimum = -100
        Me.RobotAxisE3.Name = "RobotAxisE3"
        Me.RobotAxisE3.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisE3.RangeMax = 0.0R
        Me.RobotAxisE3.RangeMin = 0.0R
        Me.RobotAxisE3.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisE3.TabIndex = 0
        '
        'RobotAxisE4
        '
        Me.RobotAxisE4.Address = ""
        Me.RobotAxisE4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisE4.AxisName = "E4"
        Me.RobotAxisE4.BackColor = System.Drawing.Color.White
        Me.RobotAxisE4.EnableDynamicLimits = False
        Me.RobotAxisE4.Joint = RobotSimulationLibrary.Enumerators.Joint.E4
        Me.RobotAxisE4.Location = New System.Drawing.Point(1, 389)
        Me.RobotAxisE4.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisE4.Maximum = 100
        Me.RobotAxisE4.Minimum = -100
        Me.RobotAxisE4.Name = "RobotAxisE4"
        Me.RobotAxisE4.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisE4.RangeMax = 0.0R
        Me.RobotAxisE4.RangeMin = 0.0R
        Me.RobotAxisE4.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisE4.TabIndex = 5
        '
        'RobotAxisE5
        '
        Me.RobotAxisE5.Address = ""
        Me.RobotAxisE5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisE5.AxisName = "E5"
        Me.RobotAxisE5.BackColor = System.Drawing.Color.White
        Me.RobotAxisE5.EnableDynamicLimits = False
        Me.RobotAxisE5.Joint = RobotSimulationLibrary.Enumerators.Joint.E5
        Me.RobotAxisE5.Location = New System.Drawing.Point(1, 432)
        Me.RobotAxisE5.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisE5.Maximum = 100
        Me.RobotAxisE5.Minimum = -100
        Me.RobotAxisE5.Name = "RobotAxisE5"
        Me.RobotAxisE5.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisE5.RangeMax = 0.0R
        Me.RobotAxisE5.RangeMin = 0.0R
        Me.RobotAxisE5.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisE5.TabIndex = 1
        '
        'RobotAxisE6
        '
        Me.RobotAxisE6.Address = ""
        Me.RobotAxisE6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RobotAxisE6.AxisName = "E6"
        Me.RobotAxisE6.BackColor = System.Drawing.Color.White
        Me.RobotAxisE6.EnableDynamicLimits = False
        Me.RobotAxisE6.Joint = RobotSimulationLibrary.Enumerators.Joint.E6
        Me.RobotAxisE6.Location = New System.Drawing.Point(1, 475)
        Me.RobotAxisE6.Margin = New System.Windows.Forms.Padding(4)
        Me.RobotAxisE6.Maximum = 100
        Me.RobotAxisE6.Minimum = -100
        Me.RobotAxisE6.Name = "RobotAxisE6"
        Me.RobotAxisE6.Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
        Me.RobotAxisE6.RangeMax = 0.0R
        Me.RobotAxisE6.RangeMin = 0.0R
        Me.RobotAxisE6.Size = New System.Drawing.Size(293, 45)
        Me.RobotAxisE6.TabIndex = 2
        '
        'TabControlOptions
        '
        Me.TabControlOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlOptions.Controls.Add(Me.TabPageToolControl)
        Me.TabControlOptions.Controls.Add(Me.TabPageTools)
        Me.TabControlOptions.Controls.Add(Me.TabPageJog)
        Me.TabControlOptions.ImageList = Me.ImageList16
        Me.TabControlOptions.Location = New System.Drawing.Point(2, 386)
        Me.TabControlOptions.Multiline = True
        Me.TabControlOptions.Name = "TabControlOptions"
        Me.TabControlOptions.SelectedIndex = 0
        Me.TabControlOptions.Size = New System.Drawing.Size(298, 253)
        Me.TabControlOptions.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControlOptions.TabIndex = 11
        '
        'TabPageToolControl
        '
        Me.TabPageToolControl.Controls.Add(Me.ChkWristSingularityAvoidance)
        Me.TabPageToolControl.Controls.Add(Me.TabControlConstraint)
        Me.TabPageToolControl.ImageIndex = 14
        Me.TabPageToolControl.Location = New System.Drawing.Point(4, 42)
        Me.TabPageToolControl.Name = "TabPageToolControl"
        Me.TabPageToolControl.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageToolControl.Size = New System.Drawing.Size(290, 207)
        Me.TabPageToolControl.TabIndex = 0
        Me.TabPageToolControl.Text = "Tool control (long translation)"
        Me.TabPageToolControl.UseVisualStyleBackColor = True
        '
        'ChkWristSingularityAvoidance
        '
        Me.ChkWristSingularityAvoidance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkWristSingularityAvoidance.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkWristSingularityAvoidance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkWristSingularityAvoidance.Location = New System.Drawing.Point(6, 189)
        Me.ChkWristSingularityAvoidance.Name = "ChkWristSingularityAvoidance"
        Me.ChkWristSingularityAvoidance.Size = New System.Drawing.Size(281, 18)
        Me.ChkWristSingularityAvoidance.TabIndex = 37
        Me.ChkWristSingularityAvoidance.Text = "Wrist singularity avoidance"
        Me.ChkWristSingularityAvoidance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkWristSingularityAvoidance.UseVisualStyleBackColor = True
        '
        'TabControlConstraint
        '
        Me.TabControlConstraint.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlConstraint.Controls.Add(Me.TabPageXAxis)
        Me.TabControlConstraint.Controls.Add(Me.TabPageZAxis)
        Me.TabControlConstraint.ImageList = Me.ImageList16
        Me.TabControlConstraint.Location = New System.Drawing.Point(2, 0)
        Me.TabControlConstraint.Multiline = True
        Me.TabControlConstraint.Name = "TabControlConstraint"
        Me.TabControlConstraint.SelectedIndex = 0
        Me.TabControlConstraint.Size = New System.Drawing.Size(286, 188)
        Me.TabControlConstraint.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControlConstraint.TabIndex = 32
        '
        'TabPageXAxis
        '
        Me.TabPageXAxis.Controls.Add(Me.PnlToolControl)
        Me.TabPageXAxis.ImageIndex = 20
        Me.TabPageXAxis.Location = New System.Drawing.Point(4, 23)
        Me.TabPageXAxis.Name = "TabPageXAxis"
        Me.TabPageXAxis.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageXAxis.Size = New System.Drawing.Size(278, 161)
        Me.TabPageXAxis.TabIndex = 0
        Me.TabPageXAxis.Text = "Orientation vector"
        Me.TabPageXAxis.UseVisualStyleBackColor = True
        '
        'PnlToolControl
        '
        Me.PnlToolControl.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PnlToolControl.Controls.Add(Me.LabTolerance)
        Me.PnlToolControl.Controls.Add(Me.ChkAutomaticSingularityAvoidance)
        Me.PnlToolControl.Controls.Add(Me.CboToolpathMachineSpace)
        Me.PnlToolControl.Controls.Add(Me.ButToolWpOrientationVector)
        Me.PnlToolControl.Controls.Add(Me.TxtToolWpYawAngle)
        Me.PnlToolControl.Controls.Add(Me.TxtToolWpAxisK)
        Me.PnlToolControl.Controls.Add(Me.TxtToolWpAxisI)
        Me.PnlToolControl.Controls.Add(Me.TxtToolWpAxisJ)
        Me.PnlToolControl.Controls.Add(Me.LabCtrlToolWpVect)
        Me.PnlToolControl.Controls.Add(Me.LabToolWpAngle)
        Me.PnlToolControl.Controls.Add(Me.LabToolWpAxisI)
        Me.PnlToolControl.Controls.Add(Me.LabToolWpAxisJ)
        Me.PnlToolControl.Controls.Add(Me.LabToolWpAxisK)
        Me.PnlToolControl.Controls.Add(Me.ButToolWpFollow)
        Me.PnlToolControl.Controls.Add(Me.ButToolWpVector)
        Me.PnlToolControl.Controls.Add(Me.ButToolWpFree)
        Me.PnlToolControl.Controls.Add(Me.LabAuxVarTolValue)
        Me.PnlToolControl.Controls.Add(Me.TrackAuxVarTol)
        Me.PnlToolControl.Location = New System.Drawing.Point(-2, -19)
        Me.PnlToolControl.Name = "PnlToolControl"
        Me.PnlToolControl.Size = New System.Drawing.Size(282, 199)
        Me.PnlToolControl.TabIndex = 31
        '
        'LabTolerance
        '
        Me.LabTolerance.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabTolerance.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTolerance.Location = New System.Drawing.Point(3, 139)
        Me.LabTolerance.Name = "LabTolerance"
        Me.LabTolerance.Size = New System.Drawing.Size(93, 20)
        Me.LabTolerance.TabIndex = 34
        Me.LabTolerance.Text = "Tolerance"
        Me.LabTolerance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChkAutomaticSingularityAvoidance
        '
        Me.ChkAutomaticSingularityAvoidance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkAutomaticSingularityAvoidance.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAutomaticSingularityAvoidance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkAutomaticSingularityAvoidance.Location = New System.Drawing.Point(3, 165)
        Me.ChkAutomaticSingularityAvoidance.Name = "ChkAutomaticSingularityAvoidance"
        Me.ChkAutomaticSingularityAvoidance.Size = New System.Drawing.Size(260, 18)
        Me.ChkAutomaticSingularityAvoidance.TabIndex = 36
        Me.ChkAutomaticSingularityAvoidance.Text = "Automatic singularity avoidance"
        Me.ChkAutomaticSingularityAvoidance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAutomaticSingularityAvoidance.UseVisualStyleBackColor = True
        '
        'CboToolpathMachineSpace
        '
        Me.CboToolpathMachineSpace.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CboToolpathMachineSpace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboToolpathMachineSpace.Enabled = False
        Me.CboToolpathMachineSpace.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboToolpathMachineSpace.FormattingEnabled = True
        Me.CboToolpathMachineSpace.Items.AddRange(New Object() {"Machine Tool Space", "Toolpath Space"})
        Me.CboToolpathMachineSpace.Location = New System.Drawing.Point(20, 71)
        Me.CboToolpathMachineSpace.Name = "CboToolpathMachineSpace"
        Me.CboToolpathMachineSpace.Size = New System.Drawing.Size(242, 24)
        Me.CboToolpathMachineSpace.TabIndex = 31
        '
        'ButToolWpOrientationVector
        '
        Me.ButToolWpOrientationVector.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ButToolWpOrientationVector.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolWpOrientationVector.Image = My.Resources.resIcon.OrientationVector32x40OFF_2
        Me.ButToolWpOrientationVector.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButToolWpOrientationVector.Location = New System.Drawing.Point(89, 19)
        Me.ButToolWpOrientationVector.Name = "ButToolWpOrientationVector"
        Me.ButToolWpOrientationVector.Size = New System.Drawing.Size(49, 49)
        Me.ButToolWpOrientationVector.TabIndex = 1
        Me.ButToolWpOrientationVector.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButToolWpOrientationVector.UseVisualStyleBackColor = True
        '
        'TxtToolWpYawAngle
        '
        Me.TxtToolWpYawAngle.AllowSpace = False
        Me.TxtToolWpYawAngle.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TxtToolWpYawAngle.EvaluateExpression = True
        Me.TxtToolWpYawAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolWpYawAngle.IsNumericalOnly = True
        Me.TxtToolWpYawAngle.Location = New System.Drawing.Point(219, 121)
        Me.TxtToolWpYawAngle.Name = "TxtToolWpYawAngle"
        Me.TxtToolWpYawAngle.Size = New System.Drawing.Size(43, 20)
        Me.TxtToolWpYawAngle.TabIndex = 11
        Me.TxtToolWpYawAngle.Text = "0"
        Me.TxtToolWpYawAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolWpAxisK
        '
        Me.TxtToolWpAxisK.AllowSpace = False
        Me.TxtToolWpAxisK.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TxtToolWpAxisK.EvaluateExpression = True
        Me.TxtToolWpAxisK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolWpAxisK.IsNumericalOnly = True
        Me.TxtToolWpAxisK.Location = New System.Drawing.Point(219, 97)
        Me.TxtToolWpAxisK.Name = "TxtToolWpAxisK"
        Me.TxtToolWpAxisK.Size = New System.Drawing.Size(43, 20)
        Me.TxtToolWpAxisK.TabIndex = 10
        Me.TxtToolWpAxisK.Text = "0"
        Me.TxtToolWpAxisK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolWpAxisI
        '
        Me.TxtToolWpAxisI.AllowSpace = False
        Me.TxtToolWpAxisI.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TxtToolWpAxisI.EvaluateExpression = True
        Me.TxtToolWpAxisI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolWpAxisI.IsNumericalOnly = True
        Me.TxtToolWpAxisI.Location = New System.Drawing.Point(90, 97)
        Me.TxtToolWpAxisI.Name = "TxtToolWpAxisI"
        Me.TxtToolWpAxisI.Size = New System.Drawing.Size(43, 20)
        Me.TxtToolWpAxisI.TabIndex = 6
        Me.TxtToolWpAxisI.Text = "1"
        Me.TxtToolWpAxisI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolWpAxisJ
        '
        Me.TxtToolWpAxisJ.AllowSpace = False
        Me.TxtToolWpAxisJ.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TxtToolWpAxisJ.EvaluateExpression = True
        Me.TxtToolWpAxisJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolWpAxisJ.IsNumericalOnly = True
        Me.TxtToolWpAxisJ.Location = New System.Drawing.Point(155, 97)
        Me.TxtToolWpAxisJ.Name = "TxtToolWpAxisJ"
        Me.TxtToolWpAxisJ.Size = New System.Drawing.Size(43, 20)
        Me.TxtToolWpAxisJ.TabIndex = 8
        Me.TxtToolWpAxisJ.Text = "0"
        Me.TxtToolWpAxisJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabCtrlToolWpVect
        '
        Me.LabCtrlToolWpVect.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabCtrlToolWpVect.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCtrlToolWpVect.Location = New System.Drawing.Point(4, 97)
        Me.LabCtrlToolWpVect.Name = "LabCtrlToolWpVect"
        Me.LabCtrlToolWpVect.Size = New System.Drawing.Size(67, 20)
        Me.LabCtrlToolWpVect.TabIndex = 4
        Me.LabCtrlToolWpVect.Text = "Vector"
        Me.LabCtrlToolWpVect.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabToolWpAngle
        '
        Me.LabToolWpAngle.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabToolWpAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolWpAngle.Location = New System.Drawing.Point(118, 121)
        Me.LabToolWpAngle.Name = "LabToolWpAngle"
        Me.LabToolWpAngle.Size = New System.Drawing.Size(99, 20)
        Me.LabToolWpAngle.TabIndex = 15
        Me.LabToolWpAngle.Text = "Angle"
        Me.LabToolWpAngle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabToolWpAxisI
        '
        Me.LabToolWpAxisI.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabToolWpAxisI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolWpAxisI.Location = New System.Drawing.Point(70, 97)
        Me.LabToolWpAxisI.Name = "LabToolWpAxisI"
        Me.LabToolWpAxisI.Size = New System.Drawing.Size(18, 20)
        Me.LabToolWpAxisI.TabIndex = 5
        Me.LabToolWpAxisI.Text = "I"
        Me.LabToolWpAxisI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabToolWpAxisJ
        '
        Me.LabToolWpAxisJ.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabToolWpAxisJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolWpAxisJ.Location = New System.Drawing.Point(135, 97)
        Me.LabToolWpAxisJ.Name = "LabToolWpAxisJ"
        Me.LabToolWpAxisJ.Size = New System.Drawing.Size(18, 20)
        Me.LabToolWpAxisJ.TabIndex = 7
        Me.LabToolWpAxisJ.Text = "J"
        Me.LabToolWpAxisJ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabToolWpAxisK
        '
        Me.LabToolWpAxisK.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabToolWpAxisK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolWpAxisK.Location = New System.Drawing.Point(199, 97)
        Me.LabToolWpAxisK.Name = "LabToolWpAxisK"
        Me.LabToolWpAxisK.Size = New System.Drawing.Size(18, 20)
        Me.LabToolWpAxisK.TabIndex = 9
        Me.LabToolWpAxisK.Text = "K"
        Me.LabToolWpAxisK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButToolWpFollow
        '
        Me.ButToolWpFollow.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ButToolWpFollow.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolWpFollow.Image = My.Resources.resIcon.Follow32x40OFF_2
        Me.ButToolWpFollow.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButToolWpFollow.Location = New System.Drawing.Point(195, 19)
        Me.ButToolWpFollow.Name = "ButToolWpFollow"
        Me.ButToolWpFollow.Size = New System.Drawing.Size(49, 49)
        Me.ButToolWpFollow.TabIndex = 3
        Me.ButToolWpFollow.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButToolWpFollow.UseVisualStyleBackColor = True
        '
        'ButToolWpVector
        '
        Me.ButToolWpVector.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ButToolWpVector.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolWpVector.Image = My.Resources.resIcon.Vector32x40OFF_2
        Me.ButToolWpVector.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButToolWpVector.Location = New System.Drawing.Point(142, 19)
        Me.ButToolWpVector.Name = "ButToolWpVector"
        Me.ButToolWpVector.Size = New System.Drawing.Size(49, 49)
        Me.ButToolWpVector.TabIndex = 2
        Me.ButToolWpVector.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButToolWpVector.UseVisualStyleBackColor = True
        '
        'ButToolWpFree
        '
        Me.ButToolWpFree.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ButToolWpFree.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolWpFree.Image = CType(resources.GetObject("ButToolWpFree.Image"), System.Drawing.Image)
        Me.ButToolWpFree.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButToolWpFree.Location = New System.Drawing.Point(36, 19)
        Me.ButToolWpFree.Name = "ButToolWpFree"
        Me.ButToolWpFree.Size = New System.Drawing.Size(49, 49)
        Me.ButToolWpFree.TabIndex = 0
        Me.ButToolWpFree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButToolWpFree.UseVisualStyleBackColor = True
        '
        'LabAuxVarTolValue
        '
        Me.LabAuxVarTolValue.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabAuxVarTolValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAuxVarTolValue.Location = New System.Drawing.Point(252, 141)
        Me.LabAuxVarTolValue.Name = "LabAuxVarTolValue"
        Me.LabAuxVarTolValue.Size = New System.Drawing.Size(29, 20)
        Me.LabAuxVarTolValue.TabIndex = 35
        Me.LabAuxVarTolValue.Text = "0°"
        Me.LabAuxVarTolValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TrackAuxVarTol
        '
        Me.TrackAuxVarTol.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TrackAuxVarTol.AutoSize = False
        Me.TrackAuxVarTol.BackColor = System.Drawing.Color.White
        Me.TrackAuxVarTol.Location = New System.Drawing.Point(92, 143)
        Me.TrackAuxVarTol.Maximum = 90
        Me.TrackAuxVarTol.Name = "TrackAuxVarTol"
        Me.TrackAuxVarTol.Size = New System.Drawing.Size(164, 24)
        Me.TrackAuxVarTol.TabIndex = 32
        Me.TrackAuxVarTol.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'TabPageZAxis
        '
        Me.TabPageZAxis.Controls.Add(Me.PnlToolAxisZ)
        Me.TabPageZAxis.ImageIndex = 21
        Me.TabPageZAxis.Location = New System.Drawing.Point(4, 23)
        Me.TabPageZAxis.Name = "TabPageZAxis"
        Me.TabPageZAxis.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageZAxis.Size = New System.Drawing.Size(278, 161)
        Me.TabPageZAxis.TabIndex = 4
        Me.TabPageZAxis.Text = "Tool axis"
        Me.TabPageZAxis.UseVisualStyleBackColor = True
        '
        'PnlToolAxisZ
        '
        Me.PnlToolAxisZ.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PnlToolAxisZ.Controls.Add(Me.ButToolAxisFree)
        Me.PnlToolAxisZ.Controls.Add(Me.RadXY)
        Me.PnlToolAxisZ.Controls.Add(Me.TxtToolAxisAxisJ)
        Me.PnlToolAxisZ.Controls.Add(Me.RadYZ)
        Me.PnlToolAxisZ.Controls.Add(Me.TxtToolAxisAxisI)
        Me.PnlToolAxisZ.Controls.Add(Me.LabCtrlToolAxisVect)
        Me.PnlToolAxisZ.Controls.Add(Me.RadZX)
        Me.PnlToolAxisZ.Controls.Add(Me.TxtToolAxisAxisK)
        Me.PnlToolAxisZ.Controls.Add(Me.ButToolAxisVector)
        Me.PnlToolAxisZ.Controls.Add(Me.LabToolAxisAxisI)
        Me.PnlToolAxisZ.Controls.Add(Me.RadOther)
        Me.PnlToolAxisZ.Controls.Add(Me.ButToolAxisPlane)
        Me.PnlToolAxisZ.Controls.Add(Me.LabToolAxisAxisK)
        Me.PnlToolAxisZ.Controls.Add(Me.LabToolAxisAxisJ)
        Me.PnlToolAxisZ.Controls.Add(Me.LabCtrlToolAxisPlane)
        Me.PnlToolAxisZ.Location = New System.Drawing.Point(-2, -19)
        Me.PnlToolAxisZ.Name = "PnlToolAxisZ"
        Me.PnlToolAxisZ.Size = New System.Drawing.Size(280, 199)
        Me.PnlToolAxisZ.TabIndex = 32
        '
        'ButToolAxisFree
        '
        Me.ButToolAxisFree.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolAxisFree.Image = CType(resources.GetObject("ButToolAxisFree.Image"), System.Drawing.Image)
        Me.ButToolAxisFree.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButToolAxisFree.Location = New System.Drawing.Point(63, 13)
        Me.ButToolAxisFree.Name = "ButToolAxisFree"
        Me.ButToolAxisFree.Size = New System.Drawing.Size(49, 49)
        Me.ButToolAxisFree.TabIndex = 11
        Me.ButToolAxisFree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButToolAxisFree.UseVisualStyleBackColor = True
        '
        'RadXY
        '
        Me.RadXY.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadXY.Checked = True
        Me.RadXY.Enabled = False
        Me.RadXY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadXY.ForeColor = System.Drawing.Color.Black
        Me.RadXY.Location = New System.Drawing.Point(87, 73)
        Me.RadXY.Name = "RadXY"
        Me.RadXY.Size = New System.Drawing.Size(28, 30)
        Me.RadXY.TabIndex = 23
        Me.RadXY.TabStop = True
        Me.RadXY.Text = "XY"
        Me.RadXY.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadXY.UseVisualStyleBackColor = True
        '
        'TxtToolAxisAxisJ
        '
        Me.TxtToolAxisAxisJ.AllowSpace = False
        Me.TxtToolAxisAxisJ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtToolAxisAxisJ.Enabled = False
        Me.TxtToolAxisAxisJ.EvaluateExpression = True
        Me.TxtToolAxisAxisJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolAxisAxisJ.IsNumericalOnly = True
        Me.TxtToolAxisAxisJ.Location = New System.Drawing.Point(153, 119)
        Me.TxtToolAxisAxisJ.Name = "TxtToolAxisAxisJ"
        Me.TxtToolAxisAxisJ.Size = New System.Drawing.Size(43, 20)
        Me.TxtToolAxisAxisJ.TabIndex = 18
        Me.TxtToolAxisAxisJ.Text = "0"
        Me.TxtToolAxisAxisJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RadYZ
        '
        Me.RadYZ.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadYZ.Enabled = False
        Me.RadYZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadYZ.ForeColor = System.Drawing.Color.Black
        Me.RadYZ.Location = New System.Drawing.Point(121, 73)
        Me.RadYZ.Name = "RadYZ"
        Me.RadYZ.Size = New System.Drawing.Size(28, 30)
        Me.RadYZ.TabIndex = 24
        Me.RadYZ.Text = "YZ"
        Me.RadYZ.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadYZ.UseVisualStyleBackColor = True
        '
        'TxtToolAxisAxisI
        '
        Me.TxtToolAxisAxisI.AllowSpace = False
        Me.TxtToolAxisAxisI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtToolAxisAxisI.Enabled = False
        Me.TxtToolAxisAxisI.EvaluateExpression = True
        Me.TxtToolAxisAxisI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolAxisAxisI.IsNumericalOnly = True
        Me.TxtToolAxisAxisI.Location = New System.Drawing.Point(88, 119)
        Me.TxtToolAxisAxisI.Name = "TxtToolAxisAxisI"
        Me.TxtToolAxisAxisI.Size = New System.Drawing.Size(43, 20)
        Me.TxtToolAxisAxisI.TabIndex = 16
        Me.TxtToolAxisAxisI.Text = "0"
        Me.TxtToolAxisAxisI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabCtrlToolAxisVect
        '
        Me.LabCtrlToolAxisVect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabCtrlToolAxisVect.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCtrlToolAxisVect.Location = New System.Drawing.Point(4, 119)
        Me.LabCtrlToolAxisVect.Name = "LabCtrlToolAxisVect"
        Me.LabCtrlToolAxisVect.Size = New System.Drawing.Size(65, 20)
        Me.LabCtrlToolAxisVect.TabIndex = 14
        Me.LabCtrlToolAxisVect.Text = "Vector"
        Me.LabCtrlToolAxisVect.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadZX
        '
        Me.RadZX.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadZX.Enabled = False
        Me.RadZX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadZX.ForeColor = System.Drawing.Color.Black
        Me.RadZX.Location = New System.Drawing.Point(155, 73)
        Me.RadZX.Name = "RadZX"
        Me.RadZX.Size = New System.Drawing.Size(28, 30)
        Me.RadZX.TabIndex = 25
        Me.RadZX.Text = "ZX"
        Me.RadZX.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadZX.UseVisualStyleBackColor = True
        '
        'TxtToolAxisAxisK
        '
        Me.TxtToolAxisAxisK.AllowSpace = False
        Me.TxtToolAxisAxisK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtToolAxisAxisK.Enabled = False
        Me.TxtToolAxisAxisK.EvaluateExpression = True
        Me.TxtToolAxisAxisK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolAxisAxisK.IsNumericalOnly = True
        Me.TxtToolAxisAxisK.Location = New System.Drawing.Point(217, 119)
        Me.TxtToolAxisAxisK.Name = "TxtToolAxisAxisK"
        Me.TxtToolAxisAxisK.Size = New System.Drawing.Size(43, 20)
        Me.TxtToolAxisAxisK.TabIndex = 20
        Me.TxtToolAxisAxisK.Text = "1"
        Me.TxtToolAxisAxisK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ButToolAxisVector
        '
        Me.ButToolAxisVector.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolAxisVector.Image = My.Resources.resIcon.Vector32x40OFF_2
        Me.ButToolAxisVector.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButToolAxisVector.Location = New System.Drawing.Point(116, 13)
        Me.ButToolAxisVector.Name = "ButToolAxisVector"
        Me.ButToolAxisVector.Size = New System.Drawing.Size(49, 49)
        Me.ButToolAxisVector.TabIndex = 13
        Me.ButToolAxisVector.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButToolAxisVector.UseVisualStyleBackColor = True
        '
        'LabToolAxisAxisI
        '
        Me.LabToolAxisAxisI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabToolAxisAxisI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolAxisAxisI.Location = New System.Drawing.Point(68, 119)
        Me.LabToolAxisAxisI.Name = "LabToolAxisAxisI"
        Me.LabToolAxisAxisI.Size = New System.Drawing.Size(18, 20)
        Me.LabToolAxisAxisI.TabIndex = 15
        Me.LabToolAxisAxisI.Text = "I"
        Me.LabToolAxisAxisI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadOther
        '
        Me.RadOther.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadOther.Enabled = False
        Me.RadOther.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadOther.ForeColor = System.Drawing.Color.Black
        Me.RadOther.Location = New System.Drawing.Point(189, 74)
        Me.RadOther.Name = "RadOther"
        Me.RadOther.Size = New System.Drawing.Size(60, 30)
        Me.RadOther.TabIndex = 26
        Me.RadOther.Text = "Other"
        Me.RadOther.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadOther.UseVisualStyleBackColor = True
        '
        'ButToolAxisPlane
        '
        Me.ButToolAxisPlane.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolAxisPlane.Image = My.Resources.resIcon.ToolAxisPlane32x40OFF_1
        Me.ButToolAxisPlane.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButToolAxisPlane.Location = New System.Drawing.Point(169, 13)
        Me.ButToolAxisPlane.Name = "ButToolAxisPlane"
        Me.ButToolAxisPlane.Size = New System.Drawing.Size(49, 49)
        Me.ButToolAxisPlane.TabIndex = 12
        Me.ButToolAxisPlane.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButToolAxisPlane.UseVisualStyleBackColor = True
        '
        'LabToolAxisAxisK
        '
        Me.LabToolAxisAxisK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabToolAxisAxisK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolAxisAxisK.Location = New System.Drawing.Point(197, 119)
        Me.LabToolAxisAxisK.Name = "LabToolAxisAxisK"
        Me.LabToolAxisAxisK.Size = New System.Drawing.Size(18, 20)
        Me.LabToolAxisAxisK.TabIndex = 19
        Me.LabToolAxisAxisK.Text = "K"
        Me.LabToolAxisAxisK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabToolAxisAxisJ
        '
        Me.LabToolAxisAxisJ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabToolAxisAxisJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolAxisAxisJ.Location = New System.Drawing.Point(133, 119)
        Me.LabToolAxisAxisJ.Name = "LabToolAxisAxisJ"
        Me.LabToolAxisAxisJ.Size = New System.Drawing.Size(18, 20)
        Me.LabToolAxisAxisJ.TabIndex = 17
        Me.LabToolAxisAxisJ.Text = "J"
        Me.LabToolAxisAxisJ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabCtrlToolAxisPlane
        '
        Me.LabCtrlToolAxisPlane.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabCtrlToolAxisPlane.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCtrlToolAxisPlane.Location = New System.Drawing.Point(4, 74)
        Me.LabCtrlToolAxisPlane.Name = "LabCtrlToolAxisPlane"
        Me.LabCtrlToolAxisPlane.Size = New System.Drawing.Size(65, 30)
        Me.LabCtrlToolAxisPlane.TabIndex = 22
        Me.LabCtrlToolAxisPlane.Text = "Plane"
        Me.LabCtrlToolAxisPlane.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPageJog
        '
        Me.TabPageJog.Controls.Add(Me.ButTeachPendant)
        Me.TabPageJog.Controls.Add(Me.ButFlipWrist)
        Me.TabPageJog.Controls.Add(Me.ChkJogLockExternalAxes)
        Me.TabPageJog.Controls.Add(Me.PnlJOG)
        Me.TabPageJog.ImageIndex = 12
        Me.TabPageJog.Location = New System.Drawing.Point(4, 42)
        Me.TabPageJog.Name = "TabPageJog"
        Me.TabPageJog.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageJog.Size = New System.Drawing.Size(290, 207)
        Me.TabPageJog.TabIndex = 5
        Me.TabPageJog.Text = "Moves (long translation)"
        Me.TabPageJog.UseVisualStyleBackColor = True
        '
        'ButTeachPendant
        '
        Me.ButTeachPendant.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButTeachPendant.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButTeachPendant.Image = My.Resources.resIcon.TeachPendant32_2
        Me.ButTeachPendant.Location = New System.Drawing.Point(242, 5)
        Me.ButTeachPendant.Name = "ButTeachPendant"
        Me.ButTeachPendant.Size = New System.Drawing.Size(44, 44)
        Me.ButTeachPendant.TabIndex = 82
        Me.ButTeachPendant.UseVisualStyleBackColor = True
        '
        'ButFlipWrist
        '
        Me.ButFlipWrist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButFlipWrist.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButFlipWrist.Image = My.Resources.resIcon.FlipHead32_2
        Me.ButFlipWrist.Location = New System.Drawing.Point(242, 51)
        Me.ButFlipWrist.Name = "ButFlipWrist"
        Me.ButFlipWrist.Size = New System.Drawing.Size(44, 44)
        Me.ButFlipWrist.TabIndex = 29
        Me.ButFlipWrist.UseVisualStyleBackColor = True
        '
        'ChkJogLockExternalAxes
        '
        Me.ChkJogLockExternalAxes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkJogLockExternalAxes.Checked = True
        Me.ChkJogLockExternalAxes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkJogLockExternalAxes.Location = New System.Drawing.Point(0, 192)
        Me.ChkJogLockExternalAxes.Name = "ChkJogLockExternalAxes"
        Me.ChkJogLockExternalAxes.Size = New System.Drawing.Size(277, 17)
        Me.ChkJogLockExternalAxes.TabIndex = 36
        Me.ChkJogLockExternalAxes.Text = "Lock external axes while jogging"
        Me.ChkJogLockExternalAxes.UseVisualStyleBackColor = True
        '
        'PnlJOG
        '
        Me.PnlJOG.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PnlJOG.Controls.Add(Me.TxtJogIncrement)
        Me.PnlJOG.Controls.Add(Me.ButJogZPos)
        Me.PnlJOG.Controls.Add(Me.ButJogZNeg)
        Me.PnlJOG.Controls.Add(Me.ButJogXPos)
        Me.PnlJOG.Controls.Add(Me.ButJogYPos)
        Me.PnlJOG.Controls.Add(Me.ButJogYNeg)
        Me.PnlJOG.Controls.Add(Me.ButJogXNeg)
        Me.PnlJOG.Controls.Add(Me.ButJogRZNeg)
        Me.PnlJOG.Controls.Add(Me.ButJogRZPos)
        Me.PnlJOG.Controls.Add(Me.LabJogIncrement)
        Me.PnlJOG.Location = New System.Drawing.Point(1, 23)
        Me.PnlJOG.Name = "PnlJOG"
        Me.PnlJOG.Size = New System.Drawing.Size(265, 145)
        Me.PnlJOG.TabIndex = 35
        '
        'TxtJogIncrement
        '
        Me.TxtJogIncrement.AllowSpace = False
        Me.TxtJogIncrement.EvaluateExpression = True
        Me.TxtJogIncrement.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtJogIncrement.IsNumericalOnly = True
        Me.TxtJogIncrement.Location = New System.Drawing.Point(169, 120)
        Me.TxtJogIncrement.Name = "TxtJogIncrement"
        Me.TxtJogIncrement.Size = New System.Drawing.Size(48, 22)
        Me.TxtJogIncrement.TabIndex = 40
        Me.TxtJogIncrement.Text = "5"
        Me.TxtJogIncrement.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ButJogZPos
        '
        Me.ButJogZPos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButJogZPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButJogZPos.Image = CType(resources.GetObject("ButJogZPos.Image"), System.Drawing.Image)
        Me.ButJogZPos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButJogZPos.Location = New System.Drawing.Point(107, 16)
        Me.ButJogZPos.Name = "ButJogZPos"
        Me.ButJogZPos.Size = New System.Drawing.Size(48, 48)
        Me.ButJogZPos.TabIndex = 38
        Me.ButJogZPos.Text = "Z+"
        Me.ButJogZPos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButJogZPos.UseVisualStyleBackColor = True
        '
        'ButJogZNeg
        '
        Me.ButJogZNeg.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButJogZNeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButJogZNeg.Image = CType(resources.GetObject("ButJogZNeg.Image"), System.Drawing.Image)
        Me.ButJogZNeg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButJogZNeg.Location = New System.Drawing.Point(107, 66)
        Me.ButJogZNeg.Name = "ButJogZNeg"
        Me.ButJogZNeg.Size = New System.Drawing.Size(48, 48)
        Me.ButJogZNeg.TabIndex = 39
        Me.ButJogZNeg.Text = "Z-"
        Me.ButJogZNeg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButJogZNeg.UseVisualStyleBackColor = True
        '
        'ButJogXPos
        '
        Me.ButJogXPos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButJogXPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButJogXPos.Image = My.Resources.resIcon.MovPos24_1
        Me.ButJogXPos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButJogXPos.Location = New System.Drawing.Point(7, 16)
        Me.ButJogXPos.Name = "ButJogXPos"
        Me.ButJogXPos.Size = New System.Drawing.Size(48, 48)
        Me.ButJogXPos.TabIndex = 34
        Me.ButJogXPos.Text = "X+"
        Me.ButJogXPos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButJogXPos.UseVisualStyleBackColor = True
        '
        'ButJogYPos
        '
        Me.ButJogYPos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButJogYPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButJogYPos.Image = CType(resources.GetObject("ButJogYPos.Image"), System.Drawing.Image)
        Me.ButJogYPos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButJogYPos.Location = New System.Drawing.Point(57, 16)
        Me.ButJogYPos.Name = "ButJogYPos"
        Me.ButJogYPos.Size = New System.Drawing.Size(48, 48)
        Me.ButJogYPos.TabIndex = 36
        Me.ButJogYPos.Text = "Y+"
        Me.ButJogYPos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButJogYPos.UseVisualStyleBackColor = True
        '
        'ButJogYNeg
        '
        Me.ButJogYNeg.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButJogYNeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButJogYNeg.Image = CType(resources.GetObject("ButJogYNeg.Image"), System.Drawing.Image)
        Me.ButJogYNeg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButJogYNeg.Location = New System.Drawing.Point(57, 66)
        Me.ButJogYNeg.Name = "ButJogYNeg"
        Me.ButJogYNeg.Size = New System.Drawing.Size(48, 48)
        Me.ButJogYNeg.TabIndex = 37
        Me.ButJogYNeg.Text = "Y-"
        Me.ButJogYNeg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButJogYNeg.UseVisualStyleBackColor = True
        '
        'ButJogXNeg
        '
        Me.ButJogXNeg.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButJogXNeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButJogXNeg.Image = My.Resources.resIcon.MovNeg24_1
        Me.ButJogXNeg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButJogXNeg.Location = New System.Drawing.Point(7, 66)
        Me.ButJogXNeg.Name = "ButJogXNeg"
        Me.ButJogXNeg.Size = New System.Drawing.Size(48, 48)
        Me.ButJogXNeg.TabIndex = 35
        Me.ButJogXNeg.Text = "X-"
        Me.ButJogXNeg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButJogXNeg.UseVisualStyleBackColor = True
        '
        'ButJogRZNeg
        '
        Me.ButJogRZNeg.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButJogRZNeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButJogRZNeg.Image = CType(resources.GetObject("ButJogRZNeg.Image"), System.Drawing.Image)
        Me.ButJogRZNeg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButJogRZNeg.Location = New System.Drawing.Point(169, 16)
        Me.ButJogRZNeg.Name = "ButJogRZNeg"
        Me.ButJogRZNeg.Size = New System.Drawing.Size(48, 48)
        Me.ButJogRZNeg.TabIndex = 29
        Me.ButJogRZNeg.Text = "RZ+"
        Me.ButJogRZNeg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButJogRZNeg.UseVisualStyleBackColor = True
        '
        'ButJogRZPos
        '
        Me.ButJogRZPos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButJogRZPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButJogRZPos.Image = My.Resources.resIcon.RotNeg24_1
        Me.ButJogRZPos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButJogRZPos.Location = New System.Drawing.Point(169, 66)
        Me.ButJogRZPos.Name = "ButJogRZPos"
        Me.ButJogRZPos.Size = New System.Drawing.Size(48, 48)
        Me.ButJogRZPos.TabIndex = 30
        Me.ButJogRZPos.Text = "RZ-"
        Me.ButJogRZPos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButJogRZPos.UseVisualStyleBackColor = True
        '
        'LabJogIncrement
        '
        Me.LabJogIncrement.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabJogIncrement.Location = New System.Drawing.Point(14, 120)
        Me.LabJogIncrement.Name = "LabJogIncrement"
        Me.LabJogIncrement.Size = New System.Drawing.Size(155, 22)
        Me.LabJogIncrement.TabIndex = 41
        Me.LabJogIncrement.Text = "Increment"
        Me.LabJogIncrement.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MenuToolControl
        '
        Me.MenuToolControl.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMGetVectorInformationFromCurrentRobotPosition})
        Me.MenuToolControl.Name = "MenuToolControl"
        Me.MenuToolControl.Size = New System.Drawing.Size(285, 26)
        '
        'TSMGetVectorInformationFromCurrentRobotPosition
        '
        Me.TSMGetVectorInformationFromCurrentRobotPosition.Image = My.Resources.resIcon.GetCurrentOVPosition32_1
        Me.TSMGetVectorInformationFromCurrentRobotPosition.Name = "TSMGetVectorInformationFromCurrentRobotPosition"
        Me.TSMGetVectorInformationFromCurrentRobotPosition.Size = New System.Drawing.Size(284, 22)
        Me.TSMGetVectorInformationFromCurrentRobotPosition.Text = "Load vector from current robot position"
        '
        'LabTraceAxisLimits
        '
        Me.LabTraceAxisLimits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabTraceAxisLimits.Location = New System.Drawing.Point(89, 71)
        Me.LabTraceAxisLimits.Name = "LabTraceAxisLimits"
        Me.LabTraceAxisLimits.Size = New System.Drawing.Size(165, 20)
        Me.LabTraceAxisLimits.TabIndex = 79
        Me.LabTraceAxisLimits.Text = "Trace axis limits"
        Me.LabTraceAxisLimits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabGraphicsLock
        '
        Me.LabGraphicsLock.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabGraphicsLock.Location = New System.Drawing.Point(89, 49)
        Me.LabGraphicsLock.Name = "LabGraphicsLock"
        Me.LabGraphicsLock.Size = New System.Drawing.Size(165, 20)
        Me.LabGraphicsLock.TabIndex = 82
        Me.LabGraphicsLock.Text = "Enable graphics"
        Me.LabGraphicsLock.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ImageListConstraint
        '
        Me.ImageListConstraint.ImageStream = CType(resources.GetObject("ImageListConstraint.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListConstraint.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListConstraint.Images.SetKeyName(0, "None32.png")
        Me.ImageListConstraint.Images.SetKeyName(1, "Free32.png")
        Me.ImageListConstraint.Images.SetKeyName(2, "Fixed32.png")
        Me.ImageListConstraint.Images.SetKeyName(3, "Tangent32.png")
        Me.ImageListConstraint.Images.SetKeyName(4, "Point32.png")
        Me.ImageListConstraint.Images.SetKeyName(5, "Plane32.png")
        Me.ImageListConstraint.Images.SetKeyName(6, "Point32Grey.png")
        '
        'LabWarning
        '
        Me.LabWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabWarning.ForeColor = System.Drawing.Color.Red
        Me.LabWarning.Location = New System.Drawing.Point(140, 13)
        Me.LabWarning.Name = "LabWarning"
        Me.LabWarning.Size = New System.Drawing.Size(67, 21)
        Me.LabWarning.TabIndex = 85
        Me.LabWarning.Text = "Warning"
        Me.LabWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabWarning.Visible = False
        '
        'TxtRobotCurrentConfig
        '
        Me.TxtRobotCurrentConfig.AllowSpace = False
        Me.TxtRobotCurrentConfig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRobotCurrentConfig.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtRobotCurrentConfig.EvaluateExpression = False
        Me.TxtRobotCurrentConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRobotCurrentConfig.IsNumericalOnly = False
        Me.TxtRobotCurrentConfig.Location = New System.Drawing.Point(3, 365)
        Me.TxtRobotCurrentConfig.Name = "TxtRobotCurrentConfig"
        Me.TxtRobotCurrentConfig.ReadOnly = True
        Me.TxtRobotCurrentConfig.Size = New System.Drawing.Size(274, 20)
        Me.TxtRobotCurrentConfig.TabIndex = 10
        Me.TxtRobotCurrentConfig.Text = ",,,"
        Me.TxtRobotCurrentConfig.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'OnOffGraphicsLock
        '
        Me.OnOffGraphicsLock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OnOffGraphicsLock.Checked = True
        Me.OnOffGraphicsLock.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OnOffGraphicsLock.FontSize = 8
        Me.OnOffGraphicsLock.Location = New System.Drawing.Point(256, 49)
        Me.OnOffGraphicsLock.Margin = New System.Windows.Forms.Padding(2)
        Me.OnOffGraphicsLock.MaximumSize = New System.Drawing.Size(48, 24)
        Me.OnOffGraphicsLock.Name = "OnOffGraphicsLock"
        Me.OnOffGraphicsLock.Size = New System.Drawing.Size(40, 20)
        Me.OnOffGraphicsLock.TabIndex = 7
        '
        'OnOffTraceAxisLimits
        '
        Me.OnOffTraceAxisLimits.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OnOffTraceAxisLimits.Checked = False
        Me.OnOffTraceAxisLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OnOffTraceAxisLimits.FontSize = 8
        Me.OnOffTraceAxisLimits.Location = New System.Drawing.Point(256, 71)
        Me.OnOffTraceAxisLimits.Margin = New System.Windows.Forms.Padding(2)
        Me.OnOffTraceAxisLimits.MaximumSize = New System.Drawing.Size(48, 24)
        Me.OnOffTraceAxisLimits.Name = "OnOffTraceAxisLimits"
        Me.OnOffTraceAxisLimits.Size = New System.Drawing.Size(40, 20)
        Me.OnOffTraceAxisLimits.TabIndex = 8
        '
        'PicSingularityState
        '
        Me.PicSingularityState.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicSingularityState.Image = My.Resources.resIcon.Warning32_2
        Me.PicSingularityState.Location = New System.Drawing.Point(279, 365)
        Me.PicSingularityState.Name = "PicSingularityState"
        Me.PicSingularityState.Size = New System.Drawing.Size(20, 20)
        Me.PicSingularityState.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSingularityState.TabIndex = 87
        Me.PicSingularityState.TabStop = False
        '
        'ButOpenAndPlaySimulation
        '
        Me.ButOpenAndPlaySimulation.Enabled = False
        Me.ButOpenAndPlaySimulation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButOpenAndPlaySimulation.Image = My.Resources.resIcon.Replay32_2
        Me.ButOpenAndPlaySimulation.Location = New System.Drawing.Point(45, 51)
        Me.ButOpenAndPlaySimulation.Name = "ButOpenAndPlaySimulation"
        Me.ButOpenAndPlaySimulation.Size = New System.Drawing.Size(40, 40)
        Me.ButOpenAndPlaySimulation.TabIndex = 6
        Me.ButOpenAndPlaySimulation.UseVisualStyleBackColor = True
        '
        'ButBackToPreviousStart
        '
        Me.ButBackToPreviousStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButBackToPreviousStart.Enabled = False
        Me.ButBackToPreviousStart.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButBackToPreviousStart.Image = My.Resources.resIcon.Undo32_1
        Me.ButBackToPreviousStart.Location = New System.Drawing.Point(214, 4)
        Me.ButBackToPreviousStart.Name = "ButBackToPreviousStart"
        Me.ButBackToPreviousStart.Size = New System.Drawing.Size(40, 40)
        Me.ButBackToPreviousStart.TabIndex = 3
        Me.ButBackToPreviousStart.UseVisualStyleBackColor = True
        '
        'ButPlayFast
        '
        Me.ButPlayFast.Enabled = False
        Me.ButPlayFast.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButPlayFast.Image = My.Resources.resIcon.PlayFast32_1
        Me.ButPlayFast.Location = New System.Drawing.Point(87, 4)
        Me.ButPlayFast.Name = "ButPlayFast"
        Me.ButPlayFast.Size = New System.Drawing.Size(40, 40)
        Me.ButPlayFast.TabIndex = 2
        Me.ButPlayFast.UseVisualStyleBackColor = True
        '
        'ButRecordPreviousMoves
        '
        Me.ButRecordPreviousMoves.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButRecordPreviousMoves.Enabled = False
        Me.ButRecordPreviousMoves.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButRecordPreviousMoves.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButRecordPreviousMoves.Image = My.Resources.resIcon.SavePrevious32_1
        Me.ButRecordPreviousMoves.Location = New System.Drawing.Point(256, 4)
        Me.ButRecordPreviousMoves.Name = "ButRecordPreviousMoves"
        Me.ButRecordPreviousMoves.Size = New System.Drawing.Size(40, 40)
        Me.ButRecordPreviousMoves.TabIndex = 4
        Me.ButRecordPreviousMoves.UseVisualStyleBackColor = True
        '
        'ButGoToHomeRobot
        '
        Me.ButGoToHomeRobot.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButGoToHomeRobot.Image = My.Resources.resIcon.Home_3
        Me.ButGoToHomeRobot.Location = New System.Drawing.Point(3, 51)
        Me.ButGoToHomeRobot.Name = "ButGoToHomeRobot"
        Me.ButGoToHomeRobot.Size = New System.Drawing.Size(40, 40)
        Me.ButGoToHomeRobot.TabIndex = 5
        Me.ButGoToHomeRobot.UseVisualStyleBackColor = True
        '
        'ButSimulationAttach
        '
        Me.ButSimulationAttach.Enabled = False
        Me.ButSimulationAttach.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButSimulationAttach.Image = My.Resources.resIcon.BackWarning32_1
        Me.ButSimulationAttach.Location = New System.Drawing.Point(3, 4)
        Me.ButSimulationAttach.Name = "ButSimulationAttach"
        Me.ButSimulationAttach.Size = New System.Drawing.Size(40, 40)
        Me.ButSimulationAttach.TabIndex = 0
        Me.ButSimulationAttach.UseVisualStyleBackColor = True
        '
        'ButPlay
        '
        Me.ButPlay.Enabled = False
        Me.ButPlay.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButPlay.Image = My.Resources.resIcon.Play32_2
        Me.ButPlay.Location = New System.Drawing.Point(45, 4)
        Me.ButPlay.Name = "ButPlay"
        Me.ButPlay.Size = New System.Drawing.Size(40, 40)
        Me.ButPlay.TabIndex = 1
        Me.ButPlay.UseVisualStyleBackColor = True
        '
        'usrPRIRemote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.PicSingularityState)
        Me.Controls.Add(Me.TxtRobotCurrentConfig)
        Me.Controls.Add(Me.ButOpenAndPlaySimulation)
        Me.Controls.Add(Me.ButBackToPreviousStart)
        Me.Controls.Add(Me.ButPlayFast)
        Me.Controls.Add(Me.OnOffGraphicsLock)
        Me.Controls.Add(Me.ButRecordPreviousMoves)
        Me.Controls.Add(Me.ButGoToHomeRobot)
        Me.Controls.Add(Me.PnlSimulation)
        Me.Controls.Add(Me.OnOffTraceAxisLimits)
        Me.Controls.Add(Me.TabControlOptions)
        Me.Controls.Add(Me.LabTraceAxisLimits)
        Me.Controls.Add(Me.ButSimulationAttach)
        Me.Controls.Add(Me.LabWarning)
        Me.Controls.Add(Me.ButPlay)
        Me.Controls.Add(Me.LabGraphicsLock)
        Me.Name = "usrPRIRemote"
        Me.Size = New System.Drawing.Size(300, 640)
        Me.TabPageTools.ResumeLayout(False)
        Me.PnlSimulation.ResumeLayout(False)
        Me.TabControlOptions.ResumeLayout(False)
        Me.TabPageToolControl.ResumeLayout(False)
        Me.TabControlConstraint.ResumeLayout(False)
        Me.TabPageXAxis.ResumeLayout(False)
        Me.PnlToolControl.ResumeLayout(False)
        Me.PnlToolControl.PerformLayout()
        CType(Me.TrackAuxVarTol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageZAxis.ResumeLayout(False)
        Me.PnlToolAxisZ.ResumeLayout(False)
        Me.PnlToolAxisZ.PerformLayout()
        Me.TabPageJog.ResumeLayout(False)
        Me.PnlJOG.ResumeLayout(False)
        Me.PnlJOG.PerformLayout()
        Me.MenuToolControl.ResumeLayout(False)
        CType(Me.PicSingularityState, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
