Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeNodeDirectories As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Directories", 1, 1)
        Dim TreeNodeAutomation As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Automation", 2, 2)
        Dim TreeNodeAnalysis As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Analysis", 0, 0)
        Dim TreeNodeSimulation As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Simulation", 3, 3)
        Dim TreeNodeSingularity As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Singularity avoidance", 7, 7)
        Dim TreeNodeDisplay As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Display", 6, 6)
        Dim TreeNodeTeachPendant As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Virtual teach pendant", 4, 4)
        Dim TreeNodeMiscellaneous As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Miscellaneous", 5, 5)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.RadDirProject = New System.Windows.Forms.RadioButton
        Me.ButAccept = New System.Windows.Forms.Button
        Me.ButDirUserLib = New System.Windows.Forms.Button
        Me.RadDirUserLib = New System.Windows.Forms.RadioButton
        Me.BoxAxisTol = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.TxtAxisLimitTolLinear = New PowerMillRobotPlugin.TextBoxEx
        Me.LabAxisLimitTolLinear = New System.Windows.Forms.Label
        Me.ChkUseLimitsFromMTDFile = New System.Windows.Forms.CheckBox
        Me.TxtAxisLimitTolRotary = New PowerMillRobotPlugin.TextBoxEx
        Me.LabAxisLimitTolRotary = New System.Windows.Forms.Label
        Me.BoxSingularityTol = New System.Windows.Forms.GroupBox
        Me.TxtWristAngleTol = New PowerMillRobotPlugin.TextBoxEx
        Me.TxtAlignAngleDist = New PowerMillRobotPlugin.TextBoxEx
        Me.TxtAlignAngleTol = New PowerMillRobotPlugin.TextBoxEx
        Me.LabAlignAngleDist = New System.Windows.Forms.Label
        Me.TxtElbowAngleTol = New PowerMillRobotPlugin.TextBoxEx
        Me.LabAlignAngleTol = New System.Windows.Forms.Label
        Me.LabWristAngleTol = New System.Windows.Forms.Label
        Me.LabElbowAngleTol = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.ChkUpdateVectorConstraintOnJog = New System.Windows.Forms.CheckBox
        Me.BoxSaveSimuSettings = New System.Windows.Forms.GroupBox
        Me.RadSaveSimuSettingsNever = New System.Windows.Forms.RadioButton
        Me.ChkSaveSimulationOnlyAfterRecording = New System.Windows.Forms.CheckBox
        Me.RadSaveSimuSettingsAsk = New System.Windows.Forms.RadioButton
        Me.RadLoadSimuSettingsNever = New System.Windows.Forms.RadioButton
        Me.RadSaveSimuSettingsAlways = New System.Windows.Forms.RadioButton
        Me.RadLoadSimuSettingsAlways = New System.Windows.Forms.RadioButton
        Me.RadLoadSimuSettingsAsk = New System.Windows.Forms.RadioButton
        Me.BoxLoadSimuSettings = New System.Windows.Forms.GroupBox
        Me.LabLoadToolpathSimulationMaxFileSize = New System.Windows.Forms.Label
        Me.TxtLoadToolpathSimulationMaxFileSize = New PowerMillRobotPlugin.TextBoxEx
        Me.ChkLoadToolpathSimulationMaxFileSize = New System.Windows.Forms.CheckBox
        Me.ChkLoadToolpathSimulation = New System.Windows.Forms.CheckBox
        Me.ChkLoadCellOrigin = New System.Windows.Forms.CheckBox
        Me.ButOpenConfigDir = New System.Windows.Forms.Button
        Me.ChkLockExternalAttachStart = New System.Windows.Forms.CheckBox
        Me.ButCancel = New System.Windows.Forms.Button
        Me.TreeViewOptions = New System.Windows.Forms.TreeView
        Me.ImageListTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.PnlLibrary = New System.Windows.Forms.Panel
        Me.BoxLibraryDir = New System.Windows.Forms.GroupBox
        Me.TxtDirUserLib = New PowerMillRobotPlugin.TextBoxEx
        Me.BoxOutPutDir = New System.Windows.Forms.GroupBox
        Me.RadOutputDirProject = New System.Windows.Forms.RadioButton
        Me.RadOutputDirUserDefined = New System.Windows.Forms.RadioButton
        Me.TxtOutputDirUserDefined = New System.Windows.Forms.TextBox
        Me.ButOutputDirUserDefined = New System.Windows.Forms.Button
        Me.PnlAutomation = New System.Windows.Forms.Panel
        Me.PnlAnalysis = New System.Windows.Forms.Panel
        Me.ChkAutomaticallyLoadInGraphPlugin = New System.Windows.Forms.CheckBox
        Me.PnlPostProcessor = New System.Windows.Forms.Panel
        Me.PnlMisc = New System.Windows.Forms.Panel
        Me.BoxTCPTrace = New System.Windows.Forms.GroupBox
        Me.BoxTraceSpace = New System.Windows.Forms.GroupBox
        Me.RadTraceAutomatic = New System.Windows.Forms.RadioButton
        Me.RadTraceModel = New System.Windows.Forms.RadioButton
        Me.RadTraceMachine = New System.Windows.Forms.RadioButton
        Me.BoxToolTipTraceColour = New System.Windows.Forms.GroupBox
        Me.RadColour11 = New System.Windows.Forms.RadioButton
        Me.RadColour8 = New System.Windows.Forms.RadioButton
        Me.RadColour7 = New System.Windows.Forms.RadioButton
        Me.RadColour15 = New System.Windows.Forms.RadioButton
        Me.RadColour6 = New System.Windows.Forms.RadioButton
        Me.RadColour14 = New System.Windows.Forms.RadioButton
        Me.RadColour5 = New System.Windows.Forms.RadioButton
        Me.RadColour13 = New System.Windows.Forms.RadioButton
        Me.RadColour4 = New System.Windows.Forms.RadioButton
        Me.RadColour12 = New System.Windows.Forms.RadioButton
        Me.RadColour3 = New System.Windows.Forms.RadioButton
        Me.RadColour9 = New System.Windows.Forms.RadioButton
        Me.RadColour10 = New System.Windows.Forms.RadioButton
        Me.RadColour1 = New System.Windows.Forms.RadioButton
        Me.RadColour2 = New System.Windows.Forms.RadioButton
        Me.ChkTCPTrace = New System.Windows.Forms.CheckBox
        Me.PicTitle = New System.Windows.Forms.PictureBox
        Me.ButHelp = New System.Windows.Forms.Button
        Me.PnlSimulation = New System.Windows.Forms.Panel
        Me.PnlTabControl = New System.Windows.Forms.Panel
        Me.TabControlMain = New System.Windows.Forms.TabControl
        Me.TabPageDirectories = New System.Windows.Forms.TabPage
        Me.ChkDisplayStandardRobotLibrary = New System.Windows.Forms.CheckBox
        Me.TabPageAutomation = New System.Windows.Forms.TabPage
        Me.ChkUpdateOrientationVectorOnJog = New System.Windows.Forms.CheckBox
        Me.GrpSaveOrientationVectors = New System.Windows.Forms.GroupBox
        Me.RadSaveOrientationVectorsNever = New System.Windows.Forms.RadioButton
        Me.RadSaveOrientationVectorsAsk = New System.Windows.Forms.RadioButton
        Me.RadSaveOrientationVectorsAlways = New System.Windows.Forms.RadioButton
        Me.TabPageAnalysis = New System.Windows.Forms.TabPage
        Me.TabPageSimulation = New System.Windows.Forms.TabPage
        Me.GrpLinkMoveSimulation = New System.Windows.Forms.GroupBox
        Me.TxtSimulationTransitionsAngularTolerance = New PowerMillRobotPlugin.TextBoxEx
        Me.LabSimulationTransitionsAngularTolerance = New System.Windows.Forms.Label
        Me.LabSimulationTransitionsLinearTolerance = New System.Windows.Forms.Label
        Me.TxtSimulationTransitionsLinearTolerance = New PowerMillRobotPlugin.TextBoxEx
        Me.LabSimulationTransitionsLinearToleranceUnit = New System.Windows.Forms.Label
        Me.LabSimulationTransitionsAngularToleranceUnit = New System.Windows.Forms.Label
        Me.BoxCollisionChecking = New System.Windows.Forms.GroupBox
        Me.RadCollisionCurrent = New System.Windows.Forms.RadioButton
        Me.RadCollisionOFF = New System.Windows.Forms.RadioButton
        Me.RadCollisionOn = New System.Windows.Forms.RadioButton
        Me.TabPageSingularity = New System.Windows.Forms.TabPage
        Me.LabSingularityAvoidanceAngle = New System.Windows.Forms.Label
        Me.GrpSingularityAvoidance = New System.Windows.Forms.GroupBox
        Me.TxtSingularityAvoidanceMaxStep = New PowerMillRobotPlugin.TextBoxEx
        Me.LabSingularityAvoidanceMaxStep = New System.Windows.Forms.Label
        Me.TxtSingularityAvoidanceStep = New PowerMillRobotPlugin.TextBoxEx
        Me.LabSingularityAvoidanceStep = New System.Windows.Forms.Label
        Me.LabSingularityAvoidanceDistDegree = New System.Windows.Forms.Label
        Me.TxtSingularityAvoidanceDistDegree = New PowerMillRobotPlugin.TextBoxEx
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.LabLimitForWristSinglarityAvoidanceUnit = New System.Windows.Forms.Label
        Me.TxtSingularityAvoidanceAngle = New PowerMillRobotPlugin.TextBoxEx
        Me.TabPageDisplay = New System.Windows.Forms.TabPage
        Me.GrpDatabaseDisplay = New System.Windows.Forms.GroupBox
        Me.ChkDisplayToolLengthAndDiameterInToolDatabase = New System.Windows.Forms.CheckBox
        Me.TxtNumberOfToolsInDatabase = New PowerMillRobotPlugin.TextBoxEx
        Me.LabNumberOfToolsInDatabase = New System.Windows.Forms.Label
        Me.TxtNumberOfFixtureOffsetsInDatabase = New PowerMillRobotPlugin.TextBoxEx
        Me.LabNumberOfFixtureOffsetsInDatabase = New System.Windows.Forms.Label
        Me.BoxAxisNameDisplay = New System.Windows.Forms.GroupBox
        Me.RadAxisDisplayRobot = New System.Windows.Forms.RadioButton
        Me.RadAxisDisplayAE = New System.Windows.Forms.RadioButton
        Me.RadAxisDisplayMTD = New System.Windows.Forms.RadioButton
        Me.TabPageTeachPendant = New System.Windows.Forms.TabPage
        Me.ChkSpaceballEnabled = New System.Windows.Forms.CheckBox
        Me.BoxJogSpeed = New System.Windows.Forms.GroupBox
        Me.RadJogHomeSpeed5 = New System.Windows.Forms.RadioButton
        Me.RadJogHomeSpeed4 = New System.Windows.Forms.RadioButton
        Me.RadJogHomeSpeed3 = New System.Windows.Forms.RadioButton
        Me.RadJogHomeSpeed2 = New System.Windows.Forms.RadioButton
        Me.RadJogHomeSpeed1 = New System.Windows.Forms.RadioButton
        Me.LabJogHome = New System.Windows.Forms.Label
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.TxtSmoothLin1 = New PowerMillRobotPlugin.TextBoxEx
        Me.TxtSmoothLin5 = New PowerMillRobotPlugin.TextBoxEx
        Me.TxtSmoothLin4 = New PowerMillRobotPlugin.TextBoxEx
        Me.TxtSmoothLin3 = New PowerMillRobotPlugin.TextBoxEx
        Me.LabLinearisation = New System.Windows.Forms.Label
        Me.TxtSmoothLin2 = New PowerMillRobotPlugin.TextBoxEx
        Me.ButLoadDefaultJogSpeed = New System.Windows.Forms.Button
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.TxtRot1 = New PowerMillRobotPlugin.TextBoxEx
        Me.TxtLin1 = New PowerMillRobotPlugin.TextBoxEx
        Me.TxtRot5 = New PowerMillRobotPlugin.TextBoxEx
        Me.TxtLin5 = New PowerMillRobotPlugin.TextBoxEx
        Me.TxtRot4 = New PowerMillRobotPlugin.TextBoxEx
        Me.TxtLin4 = New PowerMillRobotPlugin.TextBoxEx
        Me.TxtRot3 = New PowerMillRobotPlugin.TextBoxEx
        Me.TxtLin3 = New PowerMillRobotPlugin.TextBoxEx
        Me.LabRotaryJogSpeed = New System.Windows.Forms.Label
        Me.LabLinearJogSpeed = New System.Windows.Forms.Label
        Me.TxtRot2 = New PowerMillRobotPlugin.TextBoxEx
        Me.LabSpeed = New System.Windows.Forms.Label
        Me.TxtLin2 = New PowerMillRobotPlugin.TextBoxEx
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GrpRotaryConvention = New System.Windows.Forms.GroupBox
        Me.RadRotaryRobot = New System.Windows.Forms.RadioButton
        Me.RadRotaryEuler = New System.Windows.Forms.RadioButton
        Me.TabPageMiscallaneous = New System.Windows.Forms.TabPage
        Me.ButAbout = New System.Windows.Forms.Button
        Me.BoxAxisTol.SuspendLayout()
        Me.BoxSingularityTol.SuspendLayout()
        Me.BoxSaveSimuSettings.SuspendLayout()
        Me.BoxLoadSimuSettings.SuspendLayout()
        Me.BoxLibraryDir.SuspendLayout()
        Me.BoxOutPutDir.SuspendLayout()
        Me.BoxTCPTrace.SuspendLayout()
        Me.BoxTraceSpace.SuspendLayout()
        Me.BoxToolTipTraceColour.SuspendLayout()
        CType(Me.PicTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlTabControl.SuspendLayout()
        Me.TabControlMain.SuspendLayout()
        Me.TabPageDirectories.SuspendLayout()
        Me.TabPageAutomation.SuspendLayout()
        Me.GrpSaveOrientationVectors.SuspendLayout()
        Me.TabPageAnalysis.SuspendLayout()
        Me.TabPageSimulation.SuspendLayout()
        Me.GrpLinkMoveSimulation.SuspendLayout()
        Me.BoxCollisionChecking.SuspendLayout()
        Me.TabPageSingularity.SuspendLayout()
        Me.GrpSingularityAvoidance.SuspendLayout()
        Me.TabPageDisplay.SuspendLayout()
        Me.GrpDatabaseDisplay.SuspendLayout()
        Me.BoxAxisNameDisplay.SuspendLayout()
        Me.TabPageTeachPendant.SuspendLayout()
        Me.BoxJogSpeed.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpRotaryConvention.SuspendLayout()
        Me.TabPageMiscallaneous.SuspendLayout()
        Me.SuspendLayout()
        '
        'RadDirProject
        '
        Me.RadDirProject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadDirProject.Checked = True
        Me.RadDirProject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadDirProject.Location = New System.Drawing.Point(6, 19)
        Me.RadDirProject.Name = "RadDirProject"
        Me.RadDirProject.Size = New System.Drawing.Size(403, 17)
        Me.RadDirProject.TabIndex = 0
        Me.RadDirProject.TabStop = True
        Me.RadDirProject.Text = "PowerMill project"
        Me.RadDirProject.UseVisualStyleBackColor = True
        '
        'ButAccept
        '
        Me.ButAccept.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButAccept.Location = New System.Drawing.Point(360, 323)
        Me.ButAccept.Name = "ButAccept"
        Me.ButAccept.Size = New System.Drawing.Size(163, 32)
        Me.ButAccept.TabIndex = 4
        Me.ButAccept.Text = "Accept"
        Me.ButAccept.UseVisualStyleBackColor = True
        '
        'ButDirUserLib
        '
        Me.ButDirUserLib.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButDirUserLib.Enabled = False
        Me.ButDirUserLib.Location = New System.Drawing.Point(381, 64)
        Me.ButDirUserLib.Name = "ButDirUserLib"
        Me.ButDirUserLib.Size = New System.Drawing.Size(32, 22)
        Me.ButDirUserLib.TabIndex = 3
        Me.ButDirUserLib.Text = "..."
        Me.ButDirUserLib.UseVisualStyleBackColor = True
        '
        'RadDirUserLib
        '
        Me.RadDirUserLib.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadDirUserLib.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadDirUserLib.Location = New System.Drawing.Point(6, 42)
        Me.RadDirUserLib.Name = "RadDirUserLib"
        Me.RadDirUserLib.Size = New System.Drawing.Size(403, 17)
        Me.RadDirUserLib.TabIndex = 1
        Me.RadDirUserLib.Text = "Other directory"
        Me.RadDirUserLib.UseVisualStyleBackColor = True
        '
        'BoxAxisTol
        '
        Me.BoxAxisTol.Controls.Add(Me.Label24)
        Me.BoxAxisTol.Controls.Add(Me.Label25)
        Me.BoxAxisTol.Controls.Add(Me.TxtAxisLimitTolLinear)
        Me.BoxAxisTol.Controls.Add(Me.LabAxisLimitTolLinear)
        Me.BoxAxisTol.Controls.Add(Me.ChkUseLimitsFromMTDFile)
        Me.BoxAxisTol.Controls.Add(Me.TxtAxisLimitTolRotary)
        Me.BoxAxisTol.Controls.Add(Me.LabAxisLimitTolRotary)
        Me.BoxAxisTol.ForeColor = System.Drawing.Color.Blue
        Me.BoxAxisTol.Location = New System.Drawing.Point(2, 126)
        Me.BoxAxisTol.Name = "BoxAxisTol"
        Me.BoxAxisTol.Size = New System.Drawing.Size(417, 106)
        Me.BoxAxisTol.TabIndex = 1
        Me.BoxAxisTol.TabStop = False
        Me.BoxAxisTol.Text = "Axis limit"
        '
        'Label24
        '
        Me.Label24.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(385, 46)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(31, 20)
        Me.Label24.TabIndex = 104
        Me.Label24.Text = "mm"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(385, 19)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(31, 20)
        Me.Label25.TabIndex = 103
        Me.Label25.Text = "deg"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtAxisLimitTolLinear
        '
        Me.TxtAxisLimitTolLinear.AllowSpace = False
        Me.TxtAxisLimitTolLinear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtAxisLimitTolLinear.EvaluateExpression = False
        Me.TxtAxisLimitTolLinear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisLimitTolLinear.IsNumericalOnly = True
        Me.TxtAxisLimitTolLinear.Location = New System.Drawing.Point(318, 45)
        Me.TxtAxisLimitTolLinear.Name = "TxtAxisLimitTolLinear"
        Me.TxtAxisLimitTolLinear.Size = New System.Drawing.Size(65, 20)
        Me.TxtAxisLimitTolLinear.TabIndex = 1
        Me.TxtAxisLimitTolLinear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabAxisLimitTolLinear
        '
        Me.LabAxisLimitTolLinear.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabAxisLimitTolLinear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabAxisLimitTolLinear.Location = New System.Drawing.Point(18, 45)
        Me.LabAxisLimitTolLinear.Name = "LabAxisLimitTolLinear"
        Me.LabAxisLimitTolLinear.Size = New System.Drawing.Size(295, 20)
        Me.LabAxisLimitTolLinear.TabIndex = 44
        Me.LabAxisLimitTolLinear.Text = "Axis limits tolerance (linear axis)"
        Me.LabAxisLimitTolLinear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChkUseLimitsFromMTDFile
        '
        Me.ChkUseLimitsFromMTDFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkUseLimitsFromMTDFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkUseLimitsFromMTDFile.Location = New System.Drawing.Point(6, 71)
        Me.ChkUseLimitsFromMTDFile.Name = "ChkUseLimitsFromMTDFile"
        Me.ChkUseLimitsFromMTDFile.Size = New System.Drawing.Size(410, 31)
        Me.ChkUseLimitsFromMTDFile.TabIndex = 2
        Me.ChkUseLimitsFromMTDFile.Text = "Use limits from *.mtd file (user defined limits used if unchecked)"
        Me.ChkUseLimitsFromMTDFile.UseVisualStyleBackColor = True
        '
        'TxtAxisLimitTolRotary
        '
        Me.TxtAxisLimitTolRotary.AllowSpace = False
        Me.TxtAxisLimitTolRotary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtAxisLimitTolRotary.EvaluateExpression = False
        Me.TxtAxisLimitTolRotary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisLimitTolRotary.IsNumericalOnly = True
        Me.TxtAxisLimitTolRotary.Location = New System.Drawing.Point(318, 19)
        Me.TxtAxisLimitTolRotary.Name = "TxtAxisLimitTolRotary"
        Me.TxtAxisLimitTolRotary.Size = New System.Drawing.Size(65, 20)
        Me.TxtAxisLimitTolRotary.TabIndex = 0
        Me.TxtAxisLimitTolRotary.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabAxisLimitTolRotary
        '
        Me.LabAxisLimitTolRotary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabAxisLimitTolRotary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabAxisLimitTolRotary.Location = New System.Drawing.Point(18, 19)
        Me.LabAxisLimitTolRotary.Name = "LabAxisLimitTolRotary"
        Me.LabAxisLimitTolRotary.Size = New System.Drawing.Size(295, 20)
        Me.LabAxisLimitTolRotary.TabIndex = 22
        Me.LabAxisLimitTolRotary.Text = "Axis limits tolerance (rotary axis)"
        Me.LabAxisLimitTolRotary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BoxSingularityTol
        '
        Me.BoxSingularityTol.Controls.Add(Me.TxtWristAngleTol)
        Me.BoxSingularityTol.Controls.Add(Me.TxtAlignAngleDist)
        Me.BoxSingularityTol.Controls.Add(Me.TxtAlignAngleTol)
        Me.BoxSingularityTol.Controls.Add(Me.LabAlignAngleDist)
        Me.BoxSingularityTol.Controls.Add(Me.TxtElbowAngleTol)
        Me.BoxSingularityTol.Controls.Add(Me.LabAlignAngleTol)
        Me.BoxSingularityTol.Controls.Add(Me.LabWristAngleTol)
        Me.BoxSingularityTol.Controls.Add(Me.LabElbowAngleTol)
        Me.BoxSingularityTol.Controls.Add(Me.Label16)
        Me.BoxSingularityTol.Controls.Add(Me.Label21)
        Me.BoxSingularityTol.Controls.Add(Me.Label20)
        Me.BoxSingularityTol.Controls.Add(Me.Label19)
        Me.BoxSingularityTol.ForeColor = System.Drawing.Color.Blue
        Me.BoxSingularityTol.Location = New System.Drawing.Point(2, 2)
        Me.BoxSingularityTol.Name = "BoxSingularityTol"
        Me.BoxSingularityTol.Size = New System.Drawing.Size(417, 120)
        Me.BoxSingularityTol.TabIndex = 0
        Me.BoxSingularityTol.TabStop = False
        Me.BoxSingularityTol.Text = "Singularity"
        '
        'TxtWristAngleTol
        '
        Me.TxtWristAngleTol.AllowSpace = False
        Me.TxtWristAngleTol.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWristAngleTol.EvaluateExpression = False
        Me.TxtWristAngleTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWristAngleTol.IsNumericalOnly = True
        Me.TxtWristAngleTol.Location = New System.Drawing.Point(318, 16)
        Me.TxtWristAngleTol.Name = "TxtWristAngleTol"
        Me.TxtWristAngleTol.Size = New System.Drawing.Size(65, 20)
        Me.TxtWristAngleTol.TabIndex = 0
        Me.TxtWristAngleTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtAlignAngleDist
        '
        Me.TxtAlignAngleDist.AllowSpace = False
        Me.TxtAlignAngleDist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtAlignAngleDist.EvaluateExpression = False
        Me.TxtAlignAngleDist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAlignAngleDist.IsNumericalOnly = True
        Me.TxtAlignAngleDist.Location = New System.Drawing.Point(319, 94)
        Me.TxtAlignAngleDist.Name = "TxtAlignAngleDist"
        Me.TxtAlignAngleDist.Size = New System.Drawing.Size(65, 20)
        Me.TxtAlignAngleDist.TabIndex = 3
        Me.TxtAlignAngleDist.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtAlignAngleTol
        '
        Me.TxtAlignAngleTol.AllowSpace = False
        Me.TxtAlignAngleTol.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtAlignAngleTol.EvaluateExpression = False
        Me.TxtAlignAngleTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAlignAngleTol.IsNumericalOnly = True
        Me.TxtAlignAngleTol.Location = New System.Drawing.Point(319, 68)
        Me.TxtAlignAngleTol.Name = "TxtAlignAngleTol"
        Me.TxtAlignAngleTol.Size = New System.Drawing.Size(65, 20)
        Me.TxtAlignAngleTol.TabIndex = 2
        Me.TxtAlignAngleTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabAlignAngleDist
        '
        Me.LabAlignAngleDist.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabAlignAngleDist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabAlignAngleDist.Location = New System.Drawing.Point(18, 94)
        Me.LabAlignAngleDist.Name = "LabAlignAngleDist"
        Me.LabAlignAngleDist.Size = New System.Drawing.Size(295, 20)
        Me.LabAlignAngleDist.TabIndex = 17
        Me.LabAlignAngleDist.Text = "Alignment distance tolerance"
        Me.LabAlignAngleDist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtElbowAngleTol
        '
        Me.TxtElbowAngleTol.AllowSpace = False
        Me.TxtElbowAngleTol.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtElbowAngleTol.EvaluateExpression = False
        Me.TxtElbowAngleTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtElbowAngleTol.IsNumericalOnly = True
        Me.TxtElbowAngleTol.Location = New System.Drawing.Point(318, 42)
        Me.TxtElbowAngleTol.Name = "TxtElbowAngleTol"
        Me.TxtElbowAngleTol.Size = New System.Drawing.Size(65, 20)
        Me.TxtElbowAngleTol.TabIndex = 1
        Me.TxtElbowAngleTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabAlignAngleTol
        '
        Me.LabAlignAngleTol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabAlignAngleTol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabAlignAngleTol.Location = New System.Drawing.Point(18, 68)
        Me.LabAlignAngleTol.Name = "LabAlignAngleTol"
        Me.LabAlignAngleTol.Size = New System.Drawing.Size(295, 20)
        Me.LabAlignAngleTol.TabIndex = 18
        Me.LabAlignAngleTol.Text = "Alignment angle tolerance"
        Me.LabAlignAngleTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabWristAngleTol
        '
        Me.LabWristAngleTol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabWristAngleTol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabWristAngleTol.Location = New System.Drawing.Point(18, 16)
        Me.LabWristAngleTol.Name = "LabWristAngleTol"
        Me.LabWristAngleTol.Size = New System.Drawing.Size(295, 20)
        Me.LabWristAngleTol.TabIndex = 20
        Me.LabWristAngleTol.Text = "Wrist angle tolerance"
        Me.LabWristAngleTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabElbowAngleTol
        '
        Me.LabElbowAngleTol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabElbowAngleTol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabElbowAngleTol.Location = New System.Drawing.Point(18, 42)
        Me.LabElbowAngleTol.Name = "LabElbowAngleTol"
        Me.LabElbowAngleTol.Size = New System.Drawing.Size(295, 20)
        Me.LabElbowAngleTol.TabIndex = 19
        Me.LabElbowAngleTol.Text = "Elbow angle tolerance"
        Me.LabElbowAngleTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(385, 94)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(31, 20)
        Me.Label16.TabIndex = 102
        Me.Label16.Text = "mm"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(385, 67)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(31, 20)
        Me.Label21.TabIndex = 101
        Me.Label21.Text = "deg"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(385, 41)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(31, 20)
        Me.Label20.TabIndex = 101
        Me.Label20.Text = "deg"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(385, 15)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(31, 20)
        Me.Label19.TabIndex = 101
        Me.Label19.Text = "deg"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkUpdateVectorConstraintOnJog
        '
        Me.ChkUpdateVectorConstraintOnJog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkUpdateVectorConstraintOnJog.Checked = True
        Me.ChkUpdateVectorConstraintOnJog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkUpdateVectorConstraintOnJog.Location = New System.Drawing.Point(1, 132)
        Me.ChkUpdateVectorConstraintOnJog.Name = "ChkUpdateVectorConstraintOnJog"
        Me.ChkUpdateVectorConstraintOnJog.Size = New System.Drawing.Size(412, 18)
        Me.ChkUpdateVectorConstraintOnJog.TabIndex = 2
        Me.ChkUpdateVectorConstraintOnJog.Text = "Automatically update constraint vector after rotate jog command"
        Me.ChkUpdateVectorConstraintOnJog.UseVisualStyleBackColor = True
        '
        'BoxSaveSimuSettings
        '
        Me.BoxSaveSimuSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxSaveSimuSettings.Controls.Add(Me.RadSaveSimuSettingsNever)
        Me.BoxSaveSimuSettings.Controls.Add(Me.ChkSaveSimulationOnlyAfterRecording)
        Me.BoxSaveSimuSettings.Controls.Add(Me.RadSaveSimuSettingsAsk)
        Me.BoxSaveSimuSettings.Controls.Add(Me.RadLoadSimuSettingsNever)
        Me.BoxSaveSimuSettings.Controls.Add(Me.RadSaveSimuSettingsAlways)
        Me.BoxSaveSimuSettings.Controls.Add(Me.RadLoadSimuSettingsAlways)
        Me.BoxSaveSimuSettings.Controls.Add(Me.RadLoadSimuSettingsAsk)
        Me.BoxSaveSimuSettings.ForeColor = System.Drawing.Color.Blue
        Me.BoxSaveSimuSettings.Location = New System.Drawing.Point(156, 224)
        Me.BoxSaveSimuSettings.Name = "BoxSaveSimuSettings"
        Me.BoxSaveSimuSettings.Size = New System.Drawing.Size(417, 122)
        Me.BoxSaveSimuSettings.TabIndex = 5
        Me.BoxSaveSimuSettings.TabStop = False
        Me.BoxSaveSimuSettings.Text = "Save simulation settings after simulation"
        Me.BoxSaveSimuSettings.Visible = False
        '
        'RadSaveSimuSettingsNever
        '
        Me.RadSaveSimuSettingsNever.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadSaveSimuSettingsNever.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadSaveSimuSettingsNever.Location = New System.Drawing.Point(191, 19)
        Me.RadSaveSimuSettingsNever.Name = "RadSaveSimuSettingsNever"
        Me.RadSaveSimuSettingsNever.Size = New System.Drawing.Size(221, 17)
        Me.RadSaveSimuSettingsNever.TabIndex = 1
        Me.RadSaveSimuSettingsNever.Text = "Never save"
        Me.RadSaveSimuSettingsNever.UseVisualStyleBackColor = True
        '
        'ChkSaveSimulationOnlyAfterRecording
        '
        Me.ChkSaveSimulationOnlyAfterRecording.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkSaveSimulationOnlyAfterRecording.Checked = True
        Me.ChkSaveSimulationOnlyAfterRecording.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkSaveSimulationOnlyAfterRecording.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkSaveSimulationOnlyAfterRecording.Location = New System.Drawing.Point(6, 59)
        Me.ChkSaveSimulationOnlyAfterRecording.Name = "ChkSaveSimulationOnlyAfterRecording"
        Me.ChkSaveSimulationOnlyAfterRecording.Size = New System.Drawing.Size(405, 17)
        Me.ChkSaveSimulationOnlyAfterRecording.TabIndex = 3
        Me.ChkSaveSimulationOnlyAfterRecording.Text = "Save only after recording"
        Me.ChkSaveSimulationOnlyAfterRecording.UseVisualStyleBackColor = True
        '
        'RadSaveSimuSettingsAsk
        '
        Me.RadSaveSimuSettingsAsk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadSaveSimuSettingsAsk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadSaveSimuSettingsAsk.Location = New System.Drawing.Point(6, 38)
        Me.RadSaveSimuSettingsAsk.Name = "RadSaveSimuSettingsAsk"
        Me.RadSaveSimuSettingsAsk.Size = New System.Drawing.Size(406, 17)
        Me.RadSaveSimuSettingsAsk.TabIndex = 2
        Me.RadSaveSimuSettingsAsk.Text = "Ask before saving"
        Me.RadSaveSimuSettingsAsk.UseVisualStyleBackColor = True
        '
        'RadLoadSimuSettingsNever
        '
        Me.RadLoadSimuSettingsNever.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLoadSimuSettingsNever.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadLoadSimuSettingsNever.Location = New System.Drawing.Point(191, 82)
        Me.RadLoadSimuSettingsNever.Name = "RadLoadSimuSettingsNever"
        Me.RadLoadSimuSettingsNever.Size = New System.Drawing.Size(221, 17)
        Me.RadLoadSimuSettingsNever.TabIndex = 1
        Me.RadLoadSimuSettingsNever.Text = "Never load"
        Me.RadLoadSimuSettingsNever.UseVisualStyleBackColor = True
        '
        'RadSaveSimuSettingsAlways
        '
        Me.RadSaveSimuSettingsAlways.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadSaveSimuSettingsAlways.Checked = True
        Me.RadSaveSimuSettingsAlways.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadSaveSimuSettingsAlways.Location = New System.Drawing.Point(6, 19)
        Me.RadSaveSimuSettingsAlways.Name = "RadSaveSimuSettingsAlways"
        Me.RadSaveSimuSettingsAlways.Size = New System.Drawing.Size(189, 17)
        Me.RadSaveSimuSettingsAlways.TabIndex = 0
        Me.RadSaveSimuSettingsAlways.TabStop = True
        Me.RadSaveSimuSettingsAlways.Text = "Always save"
        Me.RadSaveSimuSettingsAlways.UseVisualStyleBackColor = True
        '
        'RadLoadSimuSettingsAlways
        '
        Me.RadLoadSimuSettingsAlways.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLoadSimuSettingsAlways.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadLoadSimuSettingsAlways.Location = New System.Drawing.Point(6, 82)
        Me.RadLoadSimuSettingsAlways.Name = "RadLoadSimuSettingsAlways"
        Me.RadLoadSimuSettingsAlways.Size = New System.Drawing.Size(189, 17)
        Me.RadLoadSimuSettingsAlways.TabIndex = 0
        Me.RadLoadSimuSettingsAlways.Text = "Always load"
        Me.RadLoadSimuSettingsAlways.UseVisualStyleBackColor = True
        '
        'RadLoadSimuSettingsAsk
        '
        Me.RadLoadSimuSettingsAsk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLoadSimuSettingsAsk.Checked = True
        Me.RadLoadSimuSettingsAsk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadLoadSimuSettingsAsk.Location = New System.Drawing.Point(6, 101)
        Me.RadLoadSimuSettingsAsk.Name = "RadLoadSimuSettingsAsk"
        Me.RadLoadSimuSettingsAsk.Size = New System.Drawing.Size(406, 17)
        Me.RadLoadSimuSettingsAsk.TabIndex = 2
        Me.RadLoadSimuSettingsAsk.TabStop = True
        Me.RadLoadSimuSettingsAsk.Text = "Ask before loading"
        Me.RadLoadSimuSettingsAsk.UseVisualStyleBackColor = True
        '
        'BoxLoadSimuSettings
        '
        Me.BoxLoadSimuSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxLoadSimuSettings.Controls.Add(Me.LabLoadToolpathSimulationMaxFileSize)
        Me.BoxLoadSimuSettings.Controls.Add(Me.TxtLoadToolpathSimulationMaxFileSize)
        Me.BoxLoadSimuSettings.Controls.Add(Me.ChkLoadToolpathSimulationMaxFileSize)
        Me.BoxLoadSimuSettings.Controls.Add(Me.ChkLoadToolpathSimulation)
        Me.BoxLoadSimuSettings.ForeColor = System.Drawing.Color.Blue
        Me.BoxLoadSimuSettings.Location = New System.Drawing.Point(2, 2)
        Me.BoxLoadSimuSettings.Name = "BoxLoadSimuSettings"
        Me.BoxLoadSimuSettings.Size = New System.Drawing.Size(417, 63)
        Me.BoxLoadSimuSettings.TabIndex = 0
        Me.BoxLoadSimuSettings.TabStop = False
        Me.BoxLoadSimuSettings.Text = "Load simulation settings on activation"
        '
        'LabLoadToolpathSimulationMaxFileSize
        '
        Me.LabLoadToolpathSimulationMaxFileSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabLoadToolpathSimulationMaxFileSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabLoadToolpathSimulationMaxFileSize.Location = New System.Drawing.Point(376, 36)
        Me.LabLoadToolpathSimulationMaxFileSize.Name = "LabLoadToolpathSimulationMaxFileSize"
        Me.LabLoadToolpathSimulationMaxFileSize.Size = New System.Drawing.Size(38, 20)
        Me.LabLoadToolpathSimulationMaxFileSize.TabIndex = 3
        Me.LabLoadToolpathSimulationMaxFileSize.Text = "Kb"
        Me.LabLoadToolpathSimulationMaxFileSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtLoadToolpathSimulationMaxFileSize
        '
        Me.TxtLoadToolpathSimulationMaxFileSize.AllowSpace = False
        Me.TxtLoadToolpathSimulationMaxFileSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtLoadToolpathSimulationMaxFileSize.EvaluateExpression = False
        Me.TxtLoadToolpathSimulationMaxFileSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLoadToolpathSimulationMaxFileSize.IsNumericalOnly = True
        Me.TxtLoadToolpathSimulationMaxFileSize.Location = New System.Drawing.Point(308, 37)
        Me.TxtLoadToolpathSimulationMaxFileSize.Name = "TxtLoadToolpathSimulationMaxFileSize"
        Me.TxtLoadToolpathSimulationMaxFileSize.Size = New System.Drawing.Size(65, 20)
        Me.TxtLoadToolpathSimulationMaxFileSize.TabIndex = 2
        Me.TxtLoadToolpathSimulationMaxFileSize.Text = "500"
        Me.TxtLoadToolpathSimulationMaxFileSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ChkLoadToolpathSimulationMaxFileSize
        '
        Me.ChkLoadToolpathSimulationMaxFileSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkLoadToolpathSimulationMaxFileSize.Checked = True
        Me.ChkLoadToolpathSimulationMaxFileSize.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkLoadToolpathSimulationMaxFileSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkLoadToolpathSimulationMaxFileSize.Location = New System.Drawing.Point(24, 35)
        Me.ChkLoadToolpathSimulationMaxFileSize.Name = "ChkLoadToolpathSimulationMaxFileSize"
        Me.ChkLoadToolpathSimulationMaxFileSize.Size = New System.Drawing.Size(278, 25)
        Me.ChkLoadToolpathSimulationMaxFileSize.TabIndex = 1
        Me.ChkLoadToolpathSimulationMaxFileSize.Text = "Only if simulation file size is smaller than"
        Me.ChkLoadToolpathSimulationMaxFileSize.UseVisualStyleBackColor = True
        '
        'ChkLoadToolpathSimulation
        '
        Me.ChkLoadToolpathSimulation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkLoadToolpathSimulation.Checked = True
        Me.ChkLoadToolpathSimulation.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkLoadToolpathSimulation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkLoadToolpathSimulation.Location = New System.Drawing.Point(6, 16)
        Me.ChkLoadToolpathSimulation.Name = "ChkLoadToolpathSimulation"
        Me.ChkLoadToolpathSimulation.Size = New System.Drawing.Size(406, 21)
        Me.ChkLoadToolpathSimulation.TabIndex = 0
        Me.ChkLoadToolpathSimulation.Text = "Load toolpath simulation (if exists)"
        Me.ChkLoadToolpathSimulation.UseVisualStyleBackColor = True
        '
        'ChkLoadCellOrigin
        '
        Me.ChkLoadCellOrigin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkLoadCellOrigin.Checked = True
        Me.ChkLoadCellOrigin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkLoadCellOrigin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkLoadCellOrigin.Location = New System.Drawing.Point(6, 201)
        Me.ChkLoadCellOrigin.Name = "ChkLoadCellOrigin"
        Me.ChkLoadCellOrigin.Size = New System.Drawing.Size(405, 17)
        Me.ChkLoadCellOrigin.TabIndex = 4
        Me.ChkLoadCellOrigin.Text = "Load robot cell origin"
        Me.ChkLoadCellOrigin.UseVisualStyleBackColor = True
        Me.ChkLoadCellOrigin.Visible = False
        '
        'ButOpenConfigDir
        '
        Me.ButOpenConfigDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButOpenConfigDir.Location = New System.Drawing.Point(0, 258)
        Me.ButOpenConfigDir.Name = "ButOpenConfigDir"
        Me.ButOpenConfigDir.Size = New System.Drawing.Size(421, 38)
        Me.ButOpenConfigDir.TabIndex = 1
        Me.ButOpenConfigDir.Text = "Open configuration directory (startup macro, configuration file...)"
        Me.ButOpenConfigDir.UseVisualStyleBackColor = True
        '
        'ChkLockExternalAttachStart
        '
        Me.ChkLockExternalAttachStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkLockExternalAttachStart.Checked = True
        Me.ChkLockExternalAttachStart.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkLockExternalAttachStart.Location = New System.Drawing.Point(0, 3)
        Me.ChkLockExternalAttachStart.Name = "ChkLockExternalAttachStart"
        Me.ChkLockExternalAttachStart.Size = New System.Drawing.Size(415, 17)
        Me.ChkLockExternalAttachStart.TabIndex = 0
        Me.ChkLockExternalAttachStart.Text = "Lock external axes while attaching tool to start"
        Me.ChkLockExternalAttachStart.UseVisualStyleBackColor = True
        '
        'ButCancel
        '
        Me.ButCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButCancel.Location = New System.Drawing.Point(529, 323)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(99, 32)
        Me.ButCancel.TabIndex = 5
        Me.ButCancel.Text = "Cancel"
        Me.ButCancel.UseVisualStyleBackColor = True
        '
        'TreeViewOptions
        '
        Me.TreeViewOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeViewOptions.HideSelection = False
        Me.TreeViewOptions.ImageIndex = 0
        Me.TreeViewOptions.ImageList = Me.ImageListTreeView
        Me.TreeViewOptions.ItemHeight = 28
        Me.TreeViewOptions.Location = New System.Drawing.Point(6, 7)
        Me.TreeViewOptions.Name = "TreeViewOptions"
        TreeNodeDirectories.ImageIndex = 1
        TreeNodeDirectories.Name = "NodeDirectories"
        TreeNodeDirectories.SelectedImageIndex = 1
        TreeNodeDirectories.Text = "Directories"
        TreeNodeAutomation.ImageIndex = 2
        TreeNodeAutomation.Name = "NodeAutomation"
        TreeNodeAutomation.SelectedImageIndex = 2
        TreeNodeAutomation.Text = "Automation"
        TreeNodeAnalysis.ImageIndex = 0
        TreeNodeAnalysis.Name = "NodeAnalysis"
        TreeNodeAnalysis.SelectedImageIndex = 0
        TreeNodeAnalysis.Text = "Analysis"
        TreeNodeSimulation.ImageIndex = 3
        TreeNodeSimulation.Name = "NodeSimulation"
        TreeNodeSimulation.SelectedImageIndex = 3
        TreeNodeSimulation.Text = "Simulation"
        TreeNodeSingularity.ImageIndex = 7
        TreeNodeSingularity.Name = "NodeSingularity"
        TreeNodeSingularity.SelectedImageIndex = 7
        TreeNodeSingularity.Text = "Singularity avoidance"
        TreeNodeDisplay.ImageIndex = 6
        TreeNodeDisplay.Name = "NodeDisplay"
        TreeNodeDisplay.SelectedImageIndex = 6
        TreeNodeDisplay.Text = "Display"
        TreeNodeTeachPendant.ImageIndex = 4
        TreeNodeTeachPendant.Name = "NodeTeachPendant"
        TreeNodeTeachPendant.SelectedImageIndex = 4
        TreeNodeTeachPendant.Text = "Virtual teach pendant"
        TreeNodeMiscellaneous.ImageIndex = 5
        TreeNodeMiscellaneous.Name = "NodeMiscellaneous"
        TreeNodeMiscellaneous.SelectedImageIndex = 5
        TreeNodeMiscellaneous.Text = "Miscellaneous"
        Me.TreeViewOptions.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNodeDirectories, TreeNodeAutomation, TreeNodeAnalysis, TreeNodeSimulation, TreeNodeSingularity, TreeNodeDisplay, TreeNodeTeachPendant, TreeNodeMiscellaneous})
        Me.TreeViewOptions.SelectedImageIndex = 0
        Me.TreeViewOptions.ShowRootLines = False
        Me.TreeViewOptions.Size = New System.Drawing.Size(187, 302)
        Me.TreeViewOptions.TabIndex = 0
        '
        'ImageListTreeView
        '
        Me.ImageListTreeView.ImageStream = CType(resources.GetObject("ImageListTreeView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTreeView.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTreeView.Images.SetKeyName(0, "Analysis32_1.png")
        Me.ImageListTreeView.Images.SetKeyName(1, "Open32_1.png")
        Me.ImageListTreeView.Images.SetKeyName(2, "Refresh32_1.png")
        Me.ImageListTreeView.Images.SetKeyName(3, "PlayFast32_1.png")
        Me.ImageListTreeView.Images.SetKeyName(4, "TeachPendant32_2.png")
        Me.ImageListTreeView.Images.SetKeyName(5, "Tools32_1.png")
        Me.ImageListTreeView.Images.SetKeyName(6, "Display32_1.png")
        Me.ImageListTreeView.Images.SetKeyName(7, "Singularity32_1.png")
        '
        'PnlLibrary
        '
        Me.PnlLibrary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlLibrary.Location = New System.Drawing.Point(121, 475)
        Me.PnlLibrary.Name = "PnlLibrary"
        Me.PnlLibrary.Size = New System.Drawing.Size(420, 264)
        Me.PnlLibrary.TabIndex = 4
        '
        'BoxLibraryDir
        '
        Me.BoxLibraryDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxLibraryDir.Controls.Add(Me.RadDirProject)
        Me.BoxLibraryDir.Controls.Add(Me.TxtDirUserLib)
        Me.BoxLibraryDir.Controls.Add(Me.RadDirUserLib)
        Me.BoxLibraryDir.Controls.Add(Me.ButDirUserLib)
        Me.BoxLibraryDir.ForeColor = System.Drawing.Color.Blue
        Me.BoxLibraryDir.Location = New System.Drawing.Point(2, 2)
        Me.BoxLibraryDir.Name = "BoxLibraryDir"
        Me.BoxLibraryDir.Size = New System.Drawing.Size(417, 98)
        Me.BoxLibraryDir.TabIndex = 0
        Me.BoxLibraryDir.TabStop = False
        Me.BoxLibraryDir.Text = "Library"
        '
        'TxtDirUserLib
        '
        Me.TxtDirUserLib.AllowSpace = True
        Me.TxtDirUserLib.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtDirUserLib.Enabled = False
        Me.TxtDirUserLib.EvaluateExpression = False
        Me.TxtDirUserLib.IsNumericalOnly = False
        Me.TxtDirUserLib.Location = New System.Drawing.Point(21, 65)
        Me.TxtDirUserLib.Name = "TxtDirUserLib"
        Me.TxtDirUserLib.Size = New System.Drawing.Size(358, 20)
        Me.TxtDirUserLib.TabIndex = 2
        '
        'BoxOutPutDir
        '
        Me.BoxOutPutDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxOutPutDir.Controls.Add(Me.RadOutputDirProject)
        Me.BoxOutPutDir.Controls.Add(Me.RadOutputDirUserDefined)
        Me.BoxOutPutDir.Controls.Add(Me.TxtOutputDirUserDefined)
        Me.BoxOutPutDir.Controls.Add(Me.ButOutputDirUserDefined)
        Me.BoxOutPutDir.ForeColor = System.Drawing.Color.Blue
        Me.BoxOutPutDir.Location = New System.Drawing.Point(2, 106)
        Me.BoxOutPutDir.Name = "BoxOutPutDir"
        Me.BoxOutPutDir.Size = New System.Drawing.Size(417, 98)
        Me.BoxOutPutDir.TabIndex = 1
        Me.BoxOutPutDir.TabStop = False
        Me.BoxOutPutDir.Text = "Robot program output directory"
        '
        'RadOutputDirProject
        '
        Me.RadOutputDirProject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadOutputDirProject.Checked = True
        Me.RadOutputDirProject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadOutputDirProject.Location = New System.Drawing.Point(6, 21)
        Me.RadOutputDirProject.Name = "RadOutputDirProject"
        Me.RadOutputDirProject.Size = New System.Drawing.Size(403, 17)
        Me.RadOutputDirProject.TabIndex = 0
        Me.RadOutputDirProject.TabStop = True
        Me.RadOutputDirProject.Text = "PowerMill project"
        Me.RadOutputDirProject.UseVisualStyleBackColor = True
        '
        'RadOutputDirUserDefined
        '
        Me.RadOutputDirUserDefined.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadOutputDirUserDefined.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadOutputDirUserDefined.Location = New System.Drawing.Point(6, 44)
        Me.RadOutputDirUserDefined.Name = "RadOutputDirUserDefined"
        Me.RadOutputDirUserDefined.Size = New System.Drawing.Size(403, 17)
        Me.RadOutputDirUserDefined.TabIndex = 1
        Me.RadOutputDirUserDefined.Text = "Other directory"
        Me.RadOutputDirUserDefined.UseVisualStyleBackColor = True
        '
        'TxtOutputDirUserDefined
        '
        Me.TxtOutputDirUserDefined.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtOutputDirUserDefined.Enabled = False
        Me.TxtOutputDirUserDefined.Location = New System.Drawing.Point(21, 68)
        Me.TxtOutputDirUserDefined.Name = "TxtOutputDirUserDefined"
        Me.TxtOutputDirUserDefined.Size = New System.Drawing.Size(358, 20)
        Me.TxtOutputDirUserDefined.TabIndex = 2
        '
        'ButOutputDirUserDefined
        '
        Me.ButOutputDirUserDefined.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButOutputDirUserDefined.Enabled = False
        Me.ButOutputDirUserDefined.Location = New System.Drawing.Point(381, 67)
        Me.ButOutputDirUserDefined.Name = "ButOutputDirUserDefined"
        Me.ButOutputDirUserDefined.Size = New System.Drawing.Size(32, 22)
        Me.ButOutputDirUserDefined.TabIndex = 3
        Me.ButOutputDirUserDefined.Text = "..."
        Me.ButOutputDirUserDefined.UseVisualStyleBackColor = True
        '
        'PnlAutomation
        '
        Me.PnlAutomation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlAutomation.Location = New System.Drawing.Point(161, 426)
        Me.PnlAutomation.Name = "PnlAutomation"
        Me.PnlAutomation.Size = New System.Drawing.Size(419, 264)
        Me.PnlAutomation.TabIndex = 5
        Me.PnlAutomation.Visible = False
        '
        'PnlAnalysis
        '
        Me.PnlAnalysis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlAnalysis.Location = New System.Drawing.Point(144, 447)
        Me.PnlAnalysis.Name = "PnlAnalysis"
        Me.PnlAnalysis.Size = New System.Drawing.Size(419, 264)
        Me.PnlAnalysis.TabIndex = 41
        Me.PnlAnalysis.Visible = False
        '
        'ChkAutomaticallyLoadInGraphPlugin
        '
        Me.ChkAutomaticallyLoadInGraphPlugin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkAutomaticallyLoadInGraphPlugin.Location = New System.Drawing.Point(2, 234)
        Me.ChkAutomaticallyLoadInGraphPlugin.Name = "ChkAutomaticallyLoadInGraphPlugin"
        Me.ChkAutomaticallyLoadInGraphPlugin.Size = New System.Drawing.Size(417, 30)
        Me.ChkAutomaticallyLoadInGraphPlugin.TabIndex = 2
        Me.ChkAutomaticallyLoadInGraphPlugin.Text = "Automatically load simulation into simulation analysis plugin"
        Me.ChkAutomaticallyLoadInGraphPlugin.UseVisualStyleBackColor = True
        '
        'PnlPostProcessor
        '
        Me.PnlPostProcessor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlPostProcessor.Location = New System.Drawing.Point(98, 498)
        Me.PnlPostProcessor.Name = "PnlPostProcessor"
        Me.PnlPostProcessor.Size = New System.Drawing.Size(419, 264)
        Me.PnlPostProcessor.TabIndex = 41
        Me.PnlPostProcessor.Visible = False
        '
        'PnlMisc
        '
        Me.PnlMisc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlMisc.Location = New System.Drawing.Point(179, 410)
        Me.PnlMisc.Name = "PnlMisc"
        Me.PnlMisc.Size = New System.Drawing.Size(419, 264)
        Me.PnlMisc.TabIndex = 41
        Me.PnlMisc.Visible = False
        '
        'BoxTCPTrace
        '
        Me.BoxTCPTrace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxTCPTrace.Controls.Add(Me.BoxTraceSpace)
        Me.BoxTCPTrace.Controls.Add(Me.BoxToolTipTraceColour)
        Me.BoxTCPTrace.ForeColor = System.Drawing.Color.Blue
        Me.BoxTCPTrace.Location = New System.Drawing.Point(2, 4)
        Me.BoxTCPTrace.Name = "BoxTCPTrace"
        Me.BoxTCPTrace.Size = New System.Drawing.Size(417, 104)
        Me.BoxTCPTrace.TabIndex = 1
        Me.BoxTCPTrace.TabStop = False
        '
        'BoxTraceSpace
        '
        Me.BoxTraceSpace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxTraceSpace.Controls.Add(Me.RadTraceAutomatic)
        Me.BoxTraceSpace.Controls.Add(Me.RadTraceModel)
        Me.BoxTraceSpace.Controls.Add(Me.RadTraceMachine)
        Me.BoxTraceSpace.ForeColor = System.Drawing.Color.Blue
        Me.BoxTraceSpace.Location = New System.Drawing.Point(223, 15)
        Me.BoxTraceSpace.Name = "BoxTraceSpace"
        Me.BoxTraceSpace.Size = New System.Drawing.Size(191, 84)
        Me.BoxTraceSpace.TabIndex = 1
        Me.BoxTraceSpace.TabStop = False
        Me.BoxTraceSpace.Text = "Trace space"
        '
        'RadTraceAutomatic
        '
        Me.RadTraceAutomatic.Checked = True
        Me.RadTraceAutomatic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadTraceAutomatic.Location = New System.Drawing.Point(6, 59)
        Me.RadTraceAutomatic.Name = "RadTraceAutomatic"
        Me.RadTraceAutomatic.Size = New System.Drawing.Size(182, 18)
        Me.RadTraceAutomatic.TabIndex = 2
        Me.RadTraceAutomatic.TabStop = True
        Me.RadTraceAutomatic.Text = "Automatic"
        Me.RadTraceAutomatic.UseVisualStyleBackColor = True
        '
        'RadTraceModel
        '
        Me.RadTraceModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadTraceModel.Location = New System.Drawing.Point(6, 38)
        Me.RadTraceModel.Name = "RadTraceModel"
        Me.RadTraceModel.Size = New System.Drawing.Size(182, 18)
        Me.RadTraceModel.TabIndex = 1
        Me.RadTraceModel.Text = "Trace relative to model"
        Me.RadTraceModel.UseVisualStyleBackColor = True
        '
        'RadTraceMachine
        '
        Me.RadTraceMachine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadTraceMachine.Location = New System.Drawing.Point(6, 17)
        Me.RadTraceMachine.Name = "RadTraceMachine"
        Me.RadTraceMachine.Size = New System.Drawing.Size(182, 18)
        Me.RadTraceMachine.TabIndex = 0
        Me.RadTraceMachine.Text = "Trace relative to machine"
        Me.RadTraceMachine.UseVisualStyleBackColor = True
        '
        'BoxToolTipTraceColour
        '
        Me.BoxToolTipTraceColour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxToolTipTraceColour.Controls.Add(Me.RadColour11)
        Me.BoxToolTipTraceColour.Controls.Add(Me.RadColour8)
        Me.BoxToolTipTraceColour.Controls.Add(Me.RadColour7)
        Me.BoxToolTipTraceColour.Controls.Add(Me.RadColour15)
        Me.BoxToolTipTraceColour.Controls.Add(Me.RadColour6)
        Me.BoxToolTipTraceColour.Controls.Add(Me.RadColour14)
        Me.BoxToolTipTraceColour.Controls.Add(Me.RadColour5)
        Me.BoxToolTipTraceColour.Controls.Add(Me.RadColour13)
        Me.BoxToolTipTraceColour.Controls.Add(Me.RadColour4)
        Me.BoxToolTipTraceColour.Controls.Add(Me.RadColour12)
        Me.BoxToolTipTraceColour.Controls.Add(Me.RadColour3)
        Me.BoxToolTipTraceColour.Controls.Add(Me.RadColour9)
        Me.BoxToolTipTraceColour.Controls.Add(Me.RadColour10)
        Me.BoxToolTipTraceColour.Controls.Add(Me.RadColour1)
        Me.BoxToolTipTraceColour.Controls.Add(Me.RadColour2)
        Me.BoxToolTipTraceColour.ForeColor = System.Drawing.Color.Blue
        Me.BoxToolTipTraceColour.Location = New System.Drawing.Point(3, 15)
        Me.BoxToolTipTraceColour.Name = "BoxToolTipTraceColour"
        Me.BoxToolTipTraceColour.Size = New System.Drawing.Size(217, 84)
        Me.BoxToolTipTraceColour.TabIndex = 0
        Me.BoxToolTipTraceColour.TabStop = False
        Me.BoxToolTipTraceColour.Text = "Colour"
        '
        'RadColour11
        '
        Me.RadColour11.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadColour11.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadColour11.Image = My.Resources.resIcon.TraceColour11
        Me.RadColour11.Location = New System.Drawing.Point(58, 48)
        Me.RadColour11.Name = "RadColour11"
        Me.RadColour11.Size = New System.Drawing.Size(24, 24)
        Me.RadColour11.TabIndex = 10
        Me.RadColour11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour11.UseVisualStyleBackColor = True
        '
        'RadColour8
        '
        Me.RadColour8.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadColour8.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadColour8.Image = My.Resources.resIcon.TraceColour8
        Me.RadColour8.Location = New System.Drawing.Point(188, 22)
        Me.RadColour8.Name = "RadColour8"
        Me.RadColour8.Size = New System.Drawing.Size(24, 24)
        Me.RadColour8.TabIndex = 7
        Me.RadColour8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour8.UseVisualStyleBackColor = True
        '
        'RadColour7
        '
        Me.RadColour7.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadColour7.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadColour7.Image = My.Resources.resIcon.TraceColour7
        Me.RadColour7.Location = New System.Drawing.Point(162, 22)
        Me.RadColour7.Name = "RadColour7"
        Me.RadColour7.Size = New System.Drawing.Size(24, 24)
        Me.RadColour7.TabIndex = 6
        Me.RadColour7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour7.UseVisualStyleBackColor = True
        '
        'RadColour15
        '
        Me.RadColour15.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadColour15.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour15.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadColour15.Image = My.Resources.resIcon.TraceColour15
        Me.RadColour15.Location = New System.Drawing.Point(162, 48)
        Me.RadColour15.Name = "RadColour15"
        Me.RadColour15.Size = New System.Drawing.Size(24, 24)
        Me.RadColour15.TabIndex = 14
        Me.RadColour15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour15.UseVisualStyleBackColor = True
        '
        'RadColour6
        '
        Me.RadColour6.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadColour6.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadColour6.Image = My.Resources.resIcon.TraceColour6
        Me.RadColour6.Location = New System.Drawing.Point(136, 22)
        Me.RadColour6.Name = "RadColour6"
        Me.RadColour6.Size = New System.Drawing.Size(24, 24)
        Me.RadColour6.TabIndex = 5
        Me.RadColour6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour6.UseVisualStyleBackColor = True
        '
        'RadColour14
        '
        Me.RadColour14.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadColour14.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour14.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadColour14.Image = My.Resources.resIcon.TraceColour14
        Me.RadColour14.Location = New System.Drawing.Point(136, 48)
        Me.RadColour14.Name = "RadColour14"
        Me.RadColour14.Size = New System.Drawing.Size(24, 24)
        Me.RadColour14.TabIndex = 13
        Me.RadColour14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour14.UseVisualStyleBackColor = True
        '
        'RadColour5
        '
        Me.RadColour5.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadColour5.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadColour5.Image = My.Resources.resIcon.TraceColour5
        Me.RadColour5.Location = New System.Drawing.Point(110, 22)
        Me.RadColour5.Name = "RadColour5"
        Me.RadColour5.Size = New System.Drawing.Size(24, 24)
        Me.RadColour5.TabIndex = 4
        Me.RadColour5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour5.UseVisualStyleBackColor = True
        '
        'RadColour13
        '
        Me.RadColour13.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadColour13.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour13.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadColour13.Image = My.Resources.resIcon.TraceColour13
        Me.RadColour13.Location = New System.Drawing.Point(110, 48)
        Me.RadColour13.Name = "RadColour13"
        Me.RadColour13.Size = New System.Drawing.Size(24, 24)
        Me.RadColour13.TabIndex = 12
        Me.RadColour13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour13.UseVisualStyleBackColor = True
        '
        'RadColour4
        '
        Me.RadColour4.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadColour4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadColour4.Image = My.Resources.resIcon.TraceColour4
        Me.RadColour4.Location = New System.Drawing.Point(84, 22)
        Me.RadColour4.Name = "RadColour4"
        Me.RadColour4.Size = New System.Drawing.Size(24, 24)
        Me.RadColour4.TabIndex = 3
        Me.RadColour4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour4.UseVisualStyleBackColor = True
        '
        'RadColour12
        '
        Me.RadColour12.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadColour12.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadColour12.Image = My.Resources.resIcon.TraceColour12
        Me.RadColour12.Location = New System.Drawing.Point(84, 48)
        Me.RadColour12.Name = "RadColour12"
        Me.RadColour12.Size = New System.Drawing.Size(24, 24)
        Me.RadColour12.TabIndex = 11
        Me.RadColour12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour12.UseVisualStyleBackColor = True
        '
        'RadColour3
        '
        Me.RadColour3.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadColour3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadColour3.Image = My.Resources.resIcon.TraceColour3
        Me.RadColour3.Location = New System.Drawing.Point(58, 22)
        Me.RadColour3.Name = "RadColour3"
        Me.RadColour3.Size = New System.Drawing.Size(24, 24)
        Me.RadColour3.TabIndex = 2
        Me.RadColour3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour3.UseVisualStyleBackColor = True
        '
        'RadColour9
        '
        Me.RadColour9.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadColour9.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadColour9.Image = My.Resources.resIcon.TraceColour9
        Me.RadColour9.Location = New System.Drawing.Point(6, 48)
        Me.RadColour9.Name = "RadColour9"
        Me.RadColour9.Size = New System.Drawing.Size(24, 24)
        Me.RadColour9.TabIndex = 8
        Me.RadColour9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour9.UseVisualStyleBackColor = True
        '
        'RadColour10
        '
        Me.RadColour10.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadColour10.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadColour10.Image = My.Resources.resIcon.TraceColour10
        Me.RadColour10.Location = New System.Drawing.Point(32, 48)
        Me.RadColour10.Name = "RadColour10"
        Me.RadColour10.Size = New System.Drawing.Size(24, 24)
        Me.RadColour10.TabIndex = 9
        Me.RadColour10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour10.UseVisualStyleBackColor = True
        '
        'RadColour1
        '
        Me.RadColour1.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadColour1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadColour1.Image = My.Resources.resIcon.TraceColour1
        Me.RadColour1.Location = New System.Drawing.Point(6, 22)
        Me.RadColour1.Name = "RadColour1"
        Me.RadColour1.Size = New System.Drawing.Size(24, 24)
        Me.RadColour1.TabIndex = 0
        Me.RadColour1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour1.UseVisualStyleBackColor = True
        '
        'RadColour2
        '
        Me.RadColour2.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadColour2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadColour2.Image = My.Resources.resIcon.TraceColour2
        Me.RadColour2.Location = New System.Drawing.Point(32, 22)
        Me.RadColour2.Name = "RadColour2"
        Me.RadColour2.Size = New System.Drawing.Size(24, 24)
        Me.RadColour2.TabIndex = 1
        Me.RadColour2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadColour2.UseVisualStyleBackColor = True
        '
        'ChkTCPTrace
        '
        Me.ChkTCPTrace.AutoSize = True
        Me.ChkTCPTrace.BackColor = System.Drawing.Color.White
        Me.ChkTCPTrace.Checked = True
        Me.ChkTCPTrace.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkTCPTrace.ForeColor = System.Drawing.Color.Blue
        Me.ChkTCPTrace.Location = New System.Drawing.Point(6, 2)
        Me.ChkTCPTrace.Name = "ChkTCPTrace"
        Me.ChkTCPTrace.Size = New System.Drawing.Size(88, 17)
        Me.ChkTCPTrace.TabIndex = 0
        Me.ChkTCPTrace.Text = "Tool tip trace"
        Me.ChkTCPTrace.UseVisualStyleBackColor = False
        '
        'PicTitle
        '
        Me.PicTitle.Image = My.Resources.resPictures.TitleBackgroung420x32_1
        Me.PicTitle.Location = New System.Drawing.Point(4, 460)
        Me.PicTitle.Name = "PicTitle"
        Me.PicTitle.Size = New System.Drawing.Size(420, 32)
        Me.PicTitle.TabIndex = 3
        Me.PicTitle.TabStop = False
        '
        'ButHelp
        '
        Me.ButHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButHelp.Image = My.Resources.resIcon.Help32_1
        Me.ButHelp.Location = New System.Drawing.Point(6, 315)
        Me.ButHelp.Name = "ButHelp"
        Me.ButHelp.Size = New System.Drawing.Size(40, 40)
        Me.ButHelp.TabIndex = 1
        Me.ButHelp.UseVisualStyleBackColor = True
        '
        'PnlSimulation
        '
        Me.PnlSimulation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlSimulation.Location = New System.Drawing.Point(192, 395)
        Me.PnlSimulation.Name = "PnlSimulation"
        Me.PnlSimulation.Size = New System.Drawing.Size(419, 264)
        Me.PnlSimulation.TabIndex = 92
        Me.PnlSimulation.Visible = False
        '
        'PnlTabControl
        '
        Me.PnlTabControl.BackColor = System.Drawing.Color.White
        Me.PnlTabControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlTabControl.Controls.Add(Me.TabControlMain)
        Me.PnlTabControl.Location = New System.Drawing.Point(199, -14)
        Me.PnlTabControl.Name = "PnlTabControl"
        Me.PnlTabControl.Size = New System.Drawing.Size(429, 323)
        Me.PnlTabControl.TabIndex = 93
        '
        'TabControlMain
        '
        Me.TabControlMain.Controls.Add(Me.TabPageDirectories)
        Me.TabControlMain.Controls.Add(Me.TabPageAutomation)
        Me.TabControlMain.Controls.Add(Me.TabPageAnalysis)
        Me.TabControlMain.Controls.Add(Me.TabPageSimulation)
        Me.TabControlMain.Controls.Add(Me.TabPageSingularity)
        Me.TabControlMain.Controls.Add(Me.TabPageDisplay)
        Me.TabControlMain.Controls.Add(Me.TabPageTeachPendant)
        Me.TabControlMain.Controls.Add(Me.TabPageMiscallaneous)
        Me.TabControlMain.Location = New System.Drawing.Point(0, 0)
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.SelectedIndex = 0
        Me.TabControlMain.Size = New System.Drawing.Size(429, 322)
        Me.TabControlMain.TabIndex = 0
        '
        'TabPageDirectories
        '
        Me.TabPageDirectories.Controls.Add(Me.ChkDisplayStandardRobotLibrary)
        Me.TabPageDirectories.Controls.Add(Me.BoxLibraryDir)
        Me.TabPageDirectories.Controls.Add(Me.BoxOutPutDir)
        Me.TabPageDirectories.Location = New System.Drawing.Point(4, 22)
        Me.TabPageDirectories.Name = "TabPageDirectories"
        Me.TabPageDirectories.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageDirectories.Size = New System.Drawing.Size(421, 296)
        Me.TabPageDirectories.TabIndex = 2
        Me.TabPageDirectories.Text = "Dir"
        Me.TabPageDirectories.UseVisualStyleBackColor = True
        '
        'ChkDisplayStandardRobotLibrary
        '
        Me.ChkDisplayStandardRobotLibrary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkDisplayStandardRobotLibrary.Checked = True
        Me.ChkDisplayStandardRobotLibrary.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDisplayStandardRobotLibrary.Location = New System.Drawing.Point(2, 210)
        Me.ChkDisplayStandardRobotLibrary.Name = "ChkDisplayStandardRobotLibrary"
        Me.ChkDisplayStandardRobotLibrary.Size = New System.Drawing.Size(412, 18)
        Me.ChkDisplayStandardRobotLibrary.TabIndex = 2
        Me.ChkDisplayStandardRobotLibrary.Text = "Display standard robots in the library"
        Me.ChkDisplayStandardRobotLibrary.UseVisualStyleBackColor = True
        '
        'TabPageAutomation
        '
        Me.TabPageAutomation.Controls.Add(Me.ChkUpdateOrientationVectorOnJog)
        Me.TabPageAutomation.Controls.Add(Me.GrpSaveOrientationVectors)
        Me.TabPageAutomation.Controls.Add(Me.BoxSaveSimuSettings)
        Me.TabPageAutomation.Controls.Add(Me.ChkUpdateVectorConstraintOnJog)
        Me.TabPageAutomation.Controls.Add(Me.ChkLoadCellOrigin)
        Me.TabPageAutomation.Controls.Add(Me.BoxLoadSimuSettings)
        Me.TabPageAutomation.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAutomation.Name = "TabPageAutomation"
        Me.TabPageAutomation.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageAutomation.Size = New System.Drawing.Size(421, 296)
        Me.TabPageAutomation.TabIndex = 0
        Me.TabPageAutomation.Text = "Auto"
        Me.TabPageAutomation.UseVisualStyleBackColor = True
        '
        'ChkUpdateOrientationVectorOnJog
        '
        Me.ChkUpdateOrientationVectorOnJog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkUpdateOrientationVectorOnJog.Checked = True
        Me.ChkUpdateOrientationVectorOnJog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkUpdateOrientationVectorOnJog.Location = New System.Drawing.Point(1, 149)
        Me.ChkUpdateOrientationVectorOnJog.Name = "ChkUpdateOrientationVectorOnJog"
        Me.ChkUpdateOrientationVectorOnJog.Size = New System.Drawing.Size(412, 18)
        Me.ChkUpdateOrientationVectorOnJog.TabIndex = 3
        Me.ChkUpdateOrientationVectorOnJog.Text = "Automatically update the orientation vector after a jog command"
        Me.ChkUpdateOrientationVectorOnJog.UseVisualStyleBackColor = True
        '
        'GrpSaveOrientationVectors
        '
        Me.GrpSaveOrientationVectors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpSaveOrientationVectors.Controls.Add(Me.RadSaveOrientationVectorsNever)
        Me.GrpSaveOrientationVectors.Controls.Add(Me.RadSaveOrientationVectorsAsk)
        Me.GrpSaveOrientationVectors.Controls.Add(Me.RadSaveOrientationVectorsAlways)
        Me.GrpSaveOrientationVectors.ForeColor = System.Drawing.Color.Blue
        Me.GrpSaveOrientationVectors.Location = New System.Drawing.Point(2, 68)
        Me.GrpSaveOrientationVectors.Name = "GrpSaveOrientationVectors"
        Me.GrpSaveOrientationVectors.Size = New System.Drawing.Size(417, 61)
        Me.GrpSaveOrientationVectors.TabIndex = 1
        Me.GrpSaveOrientationVectors.TabStop = False
        Me.GrpSaveOrientationVectors.Text = "Save orientation vectors from simulation"
        '
        'RadSaveOrientationVectorsNever
        '
        Me.RadSaveOrientationVectorsNever.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadSaveOrientationVectorsNever.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadSaveOrientationVectorsNever.Location = New System.Drawing.Point(191, 19)
        Me.RadSaveOrientationVectorsNever.Name = "RadSaveOrientationVectorsNever"
        Me.RadSaveOrientationVectorsNever.Size = New System.Drawing.Size(221, 17)
        Me.RadSaveOrientationVectorsNever.TabIndex = 1
        Me.RadSaveOrientationVectorsNever.Text = "Never save"
        Me.RadSaveOrientationVectorsNever.UseVisualStyleBackColor = True
        '
        'RadSaveOrientationVectorsAsk
        '
        Me.RadSaveOrientationVectorsAsk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadSaveOrientationVectorsAsk.Checked = True
        Me.RadSaveOrientationVectorsAsk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadSaveOrientationVectorsAsk.Location = New System.Drawing.Point(6, 38)
        Me.RadSaveOrientationVectorsAsk.Name = "RadSaveOrientationVectorsAsk"
        Me.RadSaveOrientationVectorsAsk.Size = New System.Drawing.Size(406, 17)
        Me.RadSaveOrientationVectorsAsk.TabIndex = 2
        Me.RadSaveOrientationVectorsAsk.TabStop = True
        Me.RadSaveOrientationVectorsAsk.Text = "Ask before saving"
        Me.RadSaveOrientationVectorsAsk.UseVisualStyleBackColor = True
        '
        'RadSaveOrientationVectorsAlways
        '
        Me.RadSaveOrientationVectorsAlways.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadSaveOrientationVectorsAlways.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadSaveOrientationVectorsAlways.Location = New System.Drawing.Point(6, 19)
        Me.RadSaveOrientationVectorsAlways.Name = "RadSaveOrientationVectorsAlways"
        Me.RadSaveOrientationVectorsAlways.Size = New System.Drawing.Size(189, 17)
        Me.RadSaveOrientationVectorsAlways.TabIndex = 0
        Me.RadSaveOrientationVectorsAlways.Text = "Always save"
        Me.RadSaveOrientationVectorsAlways.UseVisualStyleBackColor = True
        '
        'TabPageAnalysis
        '
        Me.TabPageAnalysis.Controls.Add(Me.ChkAutomaticallyLoadInGraphPlugin)
        Me.TabPageAnalysis.Controls.Add(Me.BoxSingularityTol)
        Me.TabPageAnalysis.Controls.Add(Me.BoxAxisTol)
        Me.TabPageAnalysis.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAnalysis.Name = "TabPageAnalysis"
        Me.TabPageAnalysis.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageAnalysis.Size = New System.Drawing.Size(421, 296)
        Me.TabPageAnalysis.TabIndex = 1
        Me.TabPageAnalysis.Text = "Analysis"
        Me.TabPageAnalysis.UseVisualStyleBackColor = True
        '
        'TabPageSimulation
        '
        Me.TabPageSimulation.Controls.Add(Me.GrpLinkMoveSimulation)
        Me.TabPageSimulation.Controls.Add(Me.BoxCollisionChecking)
        Me.TabPageSimulation.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSimulation.Name = "TabPageSimulation"
        Me.TabPageSimulation.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSimulation.Size = New System.Drawing.Size(421, 296)
        Me.TabPageSimulation.TabIndex = 4
        Me.TabPageSimulation.Text = "Simu"
        Me.TabPageSimulation.UseVisualStyleBackColor = True
        '
        'GrpLinkMoveSimulation
        '
        Me.GrpLinkMoveSimulation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpLinkMoveSimulation.Controls.Add(Me.TxtSimulationTransitionsAngularTolerance)
        Me.GrpLinkMoveSimulation.Controls.Add(Me.LabSimulationTransitionsAngularTolerance)
        Me.GrpLinkMoveSimulation.Controls.Add(Me.LabSimulationTransitionsLinearTolerance)
        Me.GrpLinkMoveSimulation.Controls.Add(Me.TxtSimulationTransitionsLinearTolerance)
        Me.GrpLinkMoveSimulation.Controls.Add(Me.LabSimulationTransitionsLinearToleranceUnit)
        Me.GrpLinkMoveSimulation.Controls.Add(Me.LabSimulationTransitionsAngularToleranceUnit)
        Me.GrpLinkMoveSimulation.ForeColor = System.Drawing.Color.Blue
        Me.GrpLinkMoveSimulation.Location = New System.Drawing.Point(2, 92)
        Me.GrpLinkMoveSimulation.Name = "GrpLinkMoveSimulation"
        Me.GrpLinkMoveSimulation.Size = New System.Drawing.Size(417, 67)
        Me.GrpLinkMoveSimulation.TabIndex = 1
        Me.GrpLinkMoveSimulation.TabStop = False
        Me.GrpLinkMoveSimulation.Text = "Link moves simulation"
        '
        'TxtSimulationTransitionsAngularTolerance
        '
        Me.TxtSimulationTransitionsAngularTolerance.AllowSpace = False
        Me.TxtSimulationTransitionsAngularTolerance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSimulationTransitionsAngularTolerance.EvaluateExpression = False
        Me.TxtSimulationTransitionsAngularTolerance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSimulationTransitionsAngularTolerance.IsNumericalOnly = True
        Me.TxtSimulationTransitionsAngularTolerance.Location = New System.Drawing.Point(318, 16)
        Me.TxtSimulationTransitionsAngularTolerance.Name = "TxtSimulationTransitionsAngularTolerance"
        Me.TxtSimulationTransitionsAngularTolerance.Size = New System.Drawing.Size(65, 20)
        Me.TxtSimulationTransitionsAngularTolerance.TabIndex = 0
        Me.TxtSimulationTransitionsAngularTolerance.Text = "10"
        Me.TxtSimulationTransitionsAngularTolerance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabSimulationTransitionsAngularTolerance
        '
        Me.LabSimulationTransitionsAngularTolerance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabSimulationTransitionsAngularTolerance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabSimulationTransitionsAngularTolerance.Location = New System.Drawing.Point(5, 16)
        Me.LabSimulationTransitionsAngularTolerance.Name = "LabSimulationTransitionsAngularTolerance"
        Me.LabSimulationTransitionsAngularTolerance.Size = New System.Drawing.Size(310, 20)
        Me.LabSimulationTransitionsAngularTolerance.TabIndex = 26
        Me.LabSimulationTransitionsAngularTolerance.Text = "Point separation angle"
        Me.LabSimulationTransitionsAngularTolerance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabSimulationTransitionsLinearTolerance
        '
        Me.LabSimulationTransitionsLinearTolerance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabSimulationTransitionsLinearTolerance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabSimulationTransitionsLinearTolerance.Location = New System.Drawing.Point(5, 42)
        Me.LabSimulationTransitionsLinearTolerance.Name = "LabSimulationTransitionsLinearTolerance"
        Me.LabSimulationTransitionsLinearTolerance.Size = New System.Drawing.Size(310, 20)
        Me.LabSimulationTransitionsLinearTolerance.TabIndex = 28
        Me.LabSimulationTransitionsLinearTolerance.Text = "Point separation distance"
        Me.LabSimulationTransitionsLinearTolerance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtSimulationTransitionsLinearTolerance
        '
        Me.TxtSimulationTransitionsLinearTolerance.AllowSpace = False
        Me.TxtSimulationTransitionsLinearTolerance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSimulationTransitionsLinearTolerance.EvaluateExpression = False
        Me.TxtSimulationTransitionsLinearTolerance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSimulationTransitionsLinearTolerance.IsNumericalOnly = True
        Me.TxtSimulationTransitionsLinearTolerance.Location = New System.Drawing.Point(318, 42)
        Me.TxtSimulationTransitionsLinearTolerance.Name = "TxtSimulationTransitionsLinearTolerance"
        Me.TxtSimulationTransitionsLinearTolerance.Size = New System.Drawing.Size(65, 20)
        Me.TxtSimulationTransitionsLinearTolerance.TabIndex = 1
        Me.TxtSimulationTransitionsLinearTolerance.Text = "50"
        Me.TxtSimulationTransitionsLinearTolerance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabSimulationTransitionsLinearToleranceUnit
        '
        Me.LabSimulationTransitionsLinearToleranceUnit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabSimulationTransitionsLinearToleranceUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabSimulationTransitionsLinearToleranceUnit.Location = New System.Drawing.Point(385, 42)
        Me.LabSimulationTransitionsLinearToleranceUnit.Name = "LabSimulationTransitionsLinearToleranceUnit"
        Me.LabSimulationTransitionsLinearToleranceUnit.Size = New System.Drawing.Size(31, 20)
        Me.LabSimulationTransitionsLinearToleranceUnit.TabIndex = 100
        Me.LabSimulationTransitionsLinearToleranceUnit.Text = "mm"
        Me.LabSimulationTransitionsLinearToleranceUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabSimulationTransitionsAngularToleranceUnit
        '
        Me.LabSimulationTransitionsAngularToleranceUnit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabSimulationTransitionsAngularToleranceUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabSimulationTransitionsAngularToleranceUnit.Location = New System.Drawing.Point(385, 16)
        Me.LabSimulationTransitionsAngularToleranceUnit.Name = "LabSimulationTransitionsAngularToleranceUnit"
        Me.LabSimulationTransitionsAngularToleranceUnit.Size = New System.Drawing.Size(31, 20)
        Me.LabSimulationTransitionsAngularToleranceUnit.TabIndex = 99
        Me.LabSimulationTransitionsAngularToleranceUnit.Text = "deg"
        Me.LabSimulationTransitionsAngularToleranceUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BoxCollisionChecking
        '
        Me.BoxCollisionChecking.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxCollisionChecking.Controls.Add(Me.RadCollisionCurrent)
        Me.BoxCollisionChecking.Controls.Add(Me.RadCollisionOFF)
        Me.BoxCollisionChecking.Controls.Add(Me.RadCollisionOn)
        Me.BoxCollisionChecking.ForeColor = System.Drawing.Color.Blue
        Me.BoxCollisionChecking.Location = New System.Drawing.Point(2, 2)
        Me.BoxCollisionChecking.Name = "BoxCollisionChecking"
        Me.BoxCollisionChecking.Size = New System.Drawing.Size(417, 84)
        Me.BoxCollisionChecking.TabIndex = 0
        Me.BoxCollisionChecking.TabStop = False
        Me.BoxCollisionChecking.Text = "Collisions state (when a robot is loaded)"
        '
        'RadCollisionCurrent
        '
        Me.RadCollisionCurrent.Checked = True
        Me.RadCollisionCurrent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadCollisionCurrent.Location = New System.Drawing.Point(8, 59)
        Me.RadCollisionCurrent.Name = "RadCollisionCurrent"
        Me.RadCollisionCurrent.Size = New System.Drawing.Size(402, 18)
        Me.RadCollisionCurrent.TabIndex = 2
        Me.RadCollisionCurrent.TabStop = True
        Me.RadCollisionCurrent.Text = "Keep current state"
        Me.RadCollisionCurrent.UseVisualStyleBackColor = True
        '
        'RadCollisionOFF
        '
        Me.RadCollisionOFF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadCollisionOFF.Location = New System.Drawing.Point(8, 38)
        Me.RadCollisionOFF.Name = "RadCollisionOFF"
        Me.RadCollisionOFF.Size = New System.Drawing.Size(402, 18)
        Me.RadCollisionOFF.TabIndex = 1
        Me.RadCollisionOFF.Text = "Collision checking OFF"
        Me.RadCollisionOFF.UseVisualStyleBackColor = True
        '
        'RadCollisionOn
        '
        Me.RadCollisionOn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadCollisionOn.Location = New System.Drawing.Point(8, 17)
        Me.RadCollisionOn.Name = "RadCollisionOn"
        Me.RadCollisionOn.Size = New System.Drawing.Size(402, 18)
        Me.RadCollisionOn.TabIndex = 0
        Me.RadCollisionOn.Text = "Collision checking ON"
        Me.RadCollisionOn.UseVisualStyleBackColor = True
        '
        'TabPageSingularity
        '
        Me.TabPageSingularity.Controls.Add(Me.LabSingularityAvoidanceAngle)
        Me.TabPageSingularity.Controls.Add(Me.GrpSingularityAvoidance)
        Me.TabPageSingularity.Controls.Add(Me.LabLimitForWristSinglarityAvoidanceUnit)
        Me.TabPageSingularity.Controls.Add(Me.TxtSingularityAvoidanceAngle)
        Me.TabPageSingularity.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSingularity.Name = "TabPageSingularity"
        Me.TabPageSingularity.Size = New System.Drawing.Size(421, 296)
        Me.TabPageSingularity.TabIndex = 8
        Me.TabPageSingularity.Text = "Singularity"
        Me.TabPageSingularity.UseVisualStyleBackColor = True
        '
        'LabSingularityAvoidanceAngle
        '
        Me.LabSingularityAvoidanceAngle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabSingularityAvoidanceAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabSingularityAvoidanceAngle.Location = New System.Drawing.Point(5, 9)
        Me.LabSingularityAvoidanceAngle.Name = "LabSingularityAvoidanceAngle"
        Me.LabSingularityAvoidanceAngle.Size = New System.Drawing.Size(309, 20)
        Me.LabSingularityAvoidanceAngle.TabIndex = 24
        Me.LabSingularityAvoidanceAngle.Text = "Singularity avoidance limit angle"
        Me.LabSingularityAvoidanceAngle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpSingularityAvoidance
        '
        Me.GrpSingularityAvoidance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpSingularityAvoidance.Controls.Add(Me.TxtSingularityAvoidanceMaxStep)
        Me.GrpSingularityAvoidance.Controls.Add(Me.LabSingularityAvoidanceMaxStep)
        Me.GrpSingularityAvoidance.Controls.Add(Me.TxtSingularityAvoidanceStep)
        Me.GrpSingularityAvoidance.Controls.Add(Me.LabSingularityAvoidanceStep)
        Me.GrpSingularityAvoidance.Controls.Add(Me.LabSingularityAvoidanceDistDegree)
        Me.GrpSingularityAvoidance.Controls.Add(Me.TxtSingularityAvoidanceDistDegree)
        Me.GrpSingularityAvoidance.Controls.Add(Me.Label18)
        Me.GrpSingularityAvoidance.Controls.Add(Me.Label22)
        Me.GrpSingularityAvoidance.Controls.Add(Me.Label23)
        Me.GrpSingularityAvoidance.ForeColor = System.Drawing.Color.Blue
        Me.GrpSingularityAvoidance.Location = New System.Drawing.Point(2, 31)
        Me.GrpSingularityAvoidance.Name = "GrpSingularityAvoidance"
        Me.GrpSingularityAvoidance.Size = New System.Drawing.Size(417, 100)
        Me.GrpSingularityAvoidance.TabIndex = 1
        Me.GrpSingularityAvoidance.TabStop = False
        Me.GrpSingularityAvoidance.Text = "Automatic singularity avoidance"
        '
        'TxtSingularityAvoidanceMaxStep
        '
        Me.TxtSingularityAvoidanceMaxStep.AllowSpace = False
        Me.TxtSingularityAvoidanceMaxStep.EvaluateExpression = False
        Me.TxtSingularityAvoidanceMaxStep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSingularityAvoidanceMaxStep.IsNumericalOnly = True
        Me.TxtSingularityAvoidanceMaxStep.Location = New System.Drawing.Point(306, 45)
        Me.TxtSingularityAvoidanceMaxStep.Name = "TxtSingularityAvoidanceMaxStep"
        Me.TxtSingularityAvoidanceMaxStep.Size = New System.Drawing.Size(65, 20)
        Me.TxtSingularityAvoidanceMaxStep.TabIndex = 1
        Me.TxtSingularityAvoidanceMaxStep.Text = "90"
        Me.TxtSingularityAvoidanceMaxStep.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabSingularityAvoidanceMaxStep
        '
        Me.LabSingularityAvoidanceMaxStep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabSingularityAvoidanceMaxStep.Location = New System.Drawing.Point(4, 45)
        Me.LabSingularityAvoidanceMaxStep.Name = "LabSingularityAvoidanceMaxStep"
        Me.LabSingularityAvoidanceMaxStep.Size = New System.Drawing.Size(297, 20)
        Me.LabSingularityAvoidanceMaxStep.TabIndex = 26
        Me.LabSingularityAvoidanceMaxStep.Text = "Maximum step"
        Me.LabSingularityAvoidanceMaxStep.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtSingularityAvoidanceStep
        '
        Me.TxtSingularityAvoidanceStep.AllowSpace = False
        Me.TxtSingularityAvoidanceStep.EvaluateExpression = False
        Me.TxtSingularityAvoidanceStep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSingularityAvoidanceStep.IsNumericalOnly = True
        Me.TxtSingularityAvoidanceStep.Location = New System.Drawing.Point(306, 19)
        Me.TxtSingularityAvoidanceStep.Name = "TxtSingularityAvoidanceStep"
        Me.TxtSingularityAvoidanceStep.Size = New System.Drawing.Size(65, 20)
        Me.TxtSingularityAvoidanceStep.TabIndex = 0
        Me.TxtSingularityAvoidanceStep.Text = "5"
        Me.TxtSingularityAvoidanceStep.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabSingularityAvoidanceStep
        '
        Me.LabSingularityAvoidanceStep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabSingularityAvoidanceStep.Location = New System.Drawing.Point(4, 19)
        Me.LabSingularityAvoidanceStep.Name = "LabSingularityAvoidanceStep"
        Me.LabSingularityAvoidanceStep.Size = New System.Drawing.Size(297, 20)
        Me.LabSingularityAvoidanceStep.TabIndex = 26
        Me.LabSingularityAvoidanceStep.Text = "Step"
        Me.LabSingularityAvoidanceStep.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabSingularityAvoidanceDistDegree
        '
        Me.LabSingularityAvoidanceDistDegree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabSingularityAvoidanceDistDegree.Location = New System.Drawing.Point(4, 71)
        Me.LabSingularityAvoidanceDistDegree.Name = "LabSingularityAvoidanceDistDegree"
        Me.LabSingularityAvoidanceDistDegree.Size = New System.Drawing.Size(297, 20)
        Me.LabSingularityAvoidanceDistDegree.TabIndex = 28
        Me.LabSingularityAvoidanceDistDegree.Text = "Distance per degree"
        Me.LabSingularityAvoidanceDistDegree.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtSingularityAvoidanceDistDegree
        '
        Me.TxtSingularityAvoidanceDistDegree.AllowSpace = False
        Me.TxtSingularityAvoidanceDistDegree.EvaluateExpression = False
        Me.TxtSingularityAvoidanceDistDegree.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSingularityAvoidanceDistDegree.IsNumericalOnly = True
        Me.TxtSingularityAvoidanceDistDegree.Location = New System.Drawing.Point(306, 71)
        Me.TxtSingularityAvoidanceDistDegree.Name = "TxtSingularityAvoidanceDistDegree"
        Me.TxtSingularityAvoidanceDistDegree.Size = New System.Drawing.Size(65, 20)
        Me.TxtSingularityAvoidanceDistDegree.TabIndex = 2
        Me.TxtSingularityAvoidanceDistDegree.Text = "10"
        Me.TxtSingularityAvoidanceDistDegree.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(377, 45)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(26, 20)
        Me.Label18.TabIndex = 99
        Me.Label18.Text = "deg"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(377, 71)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(26, 20)
        Me.Label22.TabIndex = 100
        Me.Label22.Text = "mm"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(377, 19)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(26, 20)
        Me.Label23.TabIndex = 99
        Me.Label23.Text = "deg"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabLimitForWristSinglarityAvoidanceUnit
        '
        Me.LabLimitForWristSinglarityAvoidanceUnit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabLimitForWristSinglarityAvoidanceUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabLimitForWristSinglarityAvoidanceUnit.Location = New System.Drawing.Point(386, 9)
        Me.LabLimitForWristSinglarityAvoidanceUnit.Name = "LabLimitForWristSinglarityAvoidanceUnit"
        Me.LabLimitForWristSinglarityAvoidanceUnit.Size = New System.Drawing.Size(31, 20)
        Me.LabLimitForWristSinglarityAvoidanceUnit.TabIndex = 98
        Me.LabLimitForWristSinglarityAvoidanceUnit.Text = "deg"
        Me.LabLimitForWristSinglarityAvoidanceUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtSingularityAvoidanceAngle
        '
        Me.TxtSingularityAvoidanceAngle.AllowSpace = False
        Me.TxtSingularityAvoidanceAngle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSingularityAvoidanceAngle.EvaluateExpression = False
        Me.TxtSingularityAvoidanceAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSingularityAvoidanceAngle.IsNumericalOnly = True
        Me.TxtSingularityAvoidanceAngle.Location = New System.Drawing.Point(319, 9)
        Me.TxtSingularityAvoidanceAngle.Name = "TxtSingularityAvoidanceAngle"
        Me.TxtSingularityAvoidanceAngle.Size = New System.Drawing.Size(65, 20)
        Me.TxtSingularityAvoidanceAngle.TabIndex = 0
        Me.TxtSingularityAvoidanceAngle.Text = "5"
        Me.TxtSingularityAvoidanceAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPageDisplay
        '
        Me.TabPageDisplay.Controls.Add(Me.ChkTCPTrace)
        Me.TabPageDisplay.Controls.Add(Me.GrpDatabaseDisplay)
        Me.TabPageDisplay.Controls.Add(Me.BoxTCPTrace)
        Me.TabPageDisplay.Controls.Add(Me.BoxAxisNameDisplay)
        Me.TabPageDisplay.Location = New System.Drawing.Point(4, 22)
        Me.TabPageDisplay.Name = "TabPageDisplay"
        Me.TabPageDisplay.Size = New System.Drawing.Size(421, 296)
        Me.TabPageDisplay.TabIndex = 7
        Me.TabPageDisplay.Text = "Display"
        Me.TabPageDisplay.UseVisualStyleBackColor = True
        '
        'GrpDatabaseDisplay
        '
        Me.GrpDatabaseDisplay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpDatabaseDisplay.Controls.Add(Me.ChkDisplayToolLengthAndDiameterInToolDatabase)
        Me.GrpDatabaseDisplay.Controls.Add(Me.TxtNumberOfToolsInDatabase)
        Me.GrpDatabaseDisplay.Controls.Add(Me.LabNumberOfToolsInDatabase)
        Me.GrpDatabaseDisplay.Controls.Add(Me.TxtNumberOfFixtureOffsetsInDatabase)
        Me.GrpDatabaseDisplay.Controls.Add(Me.LabNumberOfFixtureOffsetsInDatabase)
        Me.GrpDatabaseDisplay.ForeColor = System.Drawing.Color.Blue
        Me.GrpDatabaseDisplay.Location = New System.Drawing.Point(2, 197)
        Me.GrpDatabaseDisplay.Name = "GrpDatabaseDisplay"
        Me.GrpDatabaseDisplay.Size = New System.Drawing.Size(417, 90)
        Me.GrpDatabaseDisplay.TabIndex = 3
        Me.GrpDatabaseDisplay.TabStop = False
        Me.GrpDatabaseDisplay.Text = "Database"
        '
        'ChkDisplayToolLengthAndDiameterInToolDatabase
        '
        Me.ChkDisplayToolLengthAndDiameterInToolDatabase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkDisplayToolLengthAndDiameterInToolDatabase.Checked = True
        Me.ChkDisplayToolLengthAndDiameterInToolDatabase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDisplayToolLengthAndDiameterInToolDatabase.ForeColor = System.Drawing.Color.Black
        Me.ChkDisplayToolLengthAndDiameterInToolDatabase.Location = New System.Drawing.Point(8, 69)
        Me.ChkDisplayToolLengthAndDiameterInToolDatabase.Name = "ChkDisplayToolLengthAndDiameterInToolDatabase"
        Me.ChkDisplayToolLengthAndDiameterInToolDatabase.Size = New System.Drawing.Size(407, 17)
        Me.ChkDisplayToolLengthAndDiameterInToolDatabase.TabIndex = 2
        Me.ChkDisplayToolLengthAndDiameterInToolDatabase.Text = "Display tool length and diameter in the tool database"
        Me.ChkDisplayToolLengthAndDiameterInToolDatabase.UseVisualStyleBackColor = True
        '
        'TxtNumberOfToolsInDatabase
        '
        Me.TxtNumberOfToolsInDatabase.AllowSpace = False
        Me.TxtNumberOfToolsInDatabase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtNumberOfToolsInDatabase.EvaluateExpression = False
        Me.TxtNumberOfToolsInDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNumberOfToolsInDatabase.IsNumericalOnly = True
        Me.TxtNumberOfToolsInDatabase.Location = New System.Drawing.Point(346, 17)
        Me.TxtNumberOfToolsInDatabase.Name = "TxtNumberOfToolsInDatabase"
        Me.TxtNumberOfToolsInDatabase.Size = New System.Drawing.Size(65, 20)
        Me.TxtNumberOfToolsInDatabase.TabIndex = 0
        Me.TxtNumberOfToolsInDatabase.Text = "12"
        Me.TxtNumberOfToolsInDatabase.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabNumberOfToolsInDatabase
        '
        Me.LabNumberOfToolsInDatabase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabNumberOfToolsInDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabNumberOfToolsInDatabase.Location = New System.Drawing.Point(27, 17)
        Me.LabNumberOfToolsInDatabase.Name = "LabNumberOfToolsInDatabase"
        Me.LabNumberOfToolsInDatabase.Size = New System.Drawing.Size(317, 20)
        Me.LabNumberOfToolsInDatabase.TabIndex = 102
        Me.LabNumberOfToolsInDatabase.Text = "Number of tools displayed"
        Me.LabNumberOfToolsInDatabase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtNumberOfFixtureOffsetsInDatabase
        '
        Me.TxtNumberOfFixtureOffsetsInDatabase.AllowSpace = False
        Me.TxtNumberOfFixtureOffsetsInDatabase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtNumberOfFixtureOffsetsInDatabase.EvaluateExpression = False
        Me.TxtNumberOfFixtureOffsetsInDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNumberOfFixtureOffsetsInDatabase.IsNumericalOnly = True
        Me.TxtNumberOfFixtureOffsetsInDatabase.Location = New System.Drawing.Point(346, 43)
        Me.TxtNumberOfFixtureOffsetsInDatabase.Name = "TxtNumberOfFixtureOffsetsInDatabase"
        Me.TxtNumberOfFixtureOffsetsInDatabase.Size = New System.Drawing.Size(65, 20)
        Me.TxtNumberOfFixtureOffsetsInDatabase.TabIndex = 1
        Me.TxtNumberOfFixtureOffsetsInDatabase.Text = "17"
        Me.TxtNumberOfFixtureOffsetsInDatabase.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabNumberOfFixtureOffsetsInDatabase
        '
        Me.LabNumberOfFixtureOffsetsInDatabase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabNumberOfFixtureOffsetsInDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabNumberOfFixtureOffsetsInDatabase.Location = New System.Drawing.Point(27, 43)
        Me.LabNumberOfFixtureOffsetsInDatabase.Name = "LabNumberOfFixtureOffsetsInDatabase"
        Me.LabNumberOfFixtureOffsetsInDatabase.Size = New System.Drawing.Size(317, 20)
        Me.LabNumberOfFixtureOffsetsInDatabase.TabIndex = 104
        Me.LabNumberOfFixtureOffsetsInDatabase.Text = "Number of fixture offsets displayed"
        Me.LabNumberOfFixtureOffsetsInDatabase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BoxAxisNameDisplay
        '
        Me.BoxAxisNameDisplay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxAxisNameDisplay.Controls.Add(Me.RadAxisDisplayRobot)
        Me.BoxAxisNameDisplay.Controls.Add(Me.RadAxisDisplayAE)
        Me.BoxAxisNameDisplay.Controls.Add(Me.RadAxisDisplayMTD)
        Me.BoxAxisNameDisplay.ForeColor = System.Drawing.Color.Blue
        Me.BoxAxisNameDisplay.Location = New System.Drawing.Point(2, 109)
        Me.BoxAxisNameDisplay.Name = "BoxAxisNameDisplay"
        Me.BoxAxisNameDisplay.Size = New System.Drawing.Size(417, 84)
        Me.BoxAxisNameDisplay.TabIndex = 2
        Me.BoxAxisNameDisplay.TabStop = False
        Me.BoxAxisNameDisplay.Text = "Axis name display"
        '
        'RadAxisDisplayRobot
        '
        Me.RadAxisDisplayRobot.Checked = True
        Me.RadAxisDisplayRobot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadAxisDisplayRobot.Location = New System.Drawing.Point(8, 59)
        Me.RadAxisDisplayRobot.Name = "RadAxisDisplayRobot"
        Me.RadAxisDisplayRobot.Size = New System.Drawing.Size(394, 18)
        Me.RadAxisDisplayRobot.TabIndex = 2
        Me.RadAxisDisplayRobot.TabStop = True
        Me.RadAxisDisplayRobot.Text = "Robot convention"
        Me.RadAxisDisplayRobot.UseVisualStyleBackColor = True
        '
        'RadAxisDisplayAE
        '
        Me.RadAxisDisplayAE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadAxisDisplayAE.Location = New System.Drawing.Point(8, 38)
        Me.RadAxisDisplayAE.Name = "RadAxisDisplayAE"
        Me.RadAxisDisplayAE.Size = New System.Drawing.Size(394, 18)
        Me.RadAxisDisplayAE.TabIndex = 1
        Me.RadAxisDisplayAE.Text = "A1 to A6 (robot axes) and E1 to E6 (external axes)"
        Me.RadAxisDisplayAE.UseVisualStyleBackColor = True
        '
        'RadAxisDisplayMTD
        '
        Me.RadAxisDisplayMTD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadAxisDisplayMTD.Location = New System.Drawing.Point(8, 17)
        Me.RadAxisDisplayMTD.Name = "RadAxisDisplayMTD"
        Me.RadAxisDisplayMTD.Size = New System.Drawing.Size(394, 18)
        Me.RadAxisDisplayMTD.TabIndex = 0
        Me.RadAxisDisplayMTD.Text = "MTD file axis address (A,B,C,D,E,F...)"
        Me.RadAxisDisplayMTD.UseVisualStyleBackColor = True
        '
        'TabPageTeachPendant
        '
        Me.TabPageTeachPendant.Controls.Add(Me.ChkSpaceballEnabled)
        Me.TabPageTeachPendant.Controls.Add(Me.BoxJogSpeed)
        Me.TabPageTeachPendant.Controls.Add(Me.GrpRotaryConvention)
        Me.TabPageTeachPendant.Location = New System.Drawing.Point(4, 22)
        Me.TabPageTeachPendant.Name = "TabPageTeachPendant"
        Me.TabPageTeachPendant.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageTeachPendant.Size = New System.Drawing.Size(421, 296)
        Me.TabPageTeachPendant.TabIndex = 6
        Me.TabPageTeachPendant.Text = "TP"
        Me.TabPageTeachPendant.UseVisualStyleBackColor = True
        '
        'ChkSpaceballEnabled
        '
        Me.ChkSpaceballEnabled.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkSpaceballEnabled.Checked = True
        Me.ChkSpaceballEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkSpaceballEnabled.Location = New System.Drawing.Point(2, 254)
        Me.ChkSpaceballEnabled.Name = "ChkSpaceballEnabled"
        Me.ChkSpaceballEnabled.Size = New System.Drawing.Size(417, 18)
        Me.ChkSpaceballEnabled.TabIndex = 2
        Me.ChkSpaceballEnabled.Text = "Enable 3D space mouse support"
        Me.ChkSpaceballEnabled.UseVisualStyleBackColor = True
        '
        'BoxJogSpeed
        '
        Me.BoxJogSpeed.Controls.Add(Me.RadJogHomeSpeed5)
        Me.BoxJogSpeed.Controls.Add(Me.RadJogHomeSpeed4)
        Me.BoxJogSpeed.Controls.Add(Me.RadJogHomeSpeed3)
        Me.BoxJogSpeed.Controls.Add(Me.RadJogHomeSpeed2)
        Me.BoxJogSpeed.Controls.Add(Me.RadJogHomeSpeed1)
        Me.BoxJogSpeed.Controls.Add(Me.LabJogHome)
        Me.BoxJogSpeed.Controls.Add(Me.PictureBox6)
        Me.BoxJogSpeed.Controls.Add(Me.Label11)
        Me.BoxJogSpeed.Controls.Add(Me.Label12)
        Me.BoxJogSpeed.Controls.Add(Me.Label13)
        Me.BoxJogSpeed.Controls.Add(Me.Label14)
        Me.BoxJogSpeed.Controls.Add(Me.Label15)
        Me.BoxJogSpeed.Controls.Add(Me.TxtSmoothLin1)
        Me.BoxJogSpeed.Controls.Add(Me.TxtSmoothLin5)
        Me.BoxJogSpeed.Controls.Add(Me.TxtSmoothLin4)
        Me.BoxJogSpeed.Controls.Add(Me.TxtSmoothLin3)
        Me.BoxJogSpeed.Controls.Add(Me.LabLinearisation)
        Me.BoxJogSpeed.Controls.Add(Me.TxtSmoothLin2)
        Me.BoxJogSpeed.Controls.Add(Me.ButLoadDefaultJogSpeed)
        Me.BoxJogSpeed.Controls.Add(Me.PictureBox4)
        Me.BoxJogSpeed.Controls.Add(Me.PictureBox3)
        Me.BoxJogSpeed.Controls.Add(Me.PictureBox2)
        Me.BoxJogSpeed.Controls.Add(Me.PictureBox1)
        Me.BoxJogSpeed.Controls.Add(Me.PictureBox5)
        Me.BoxJogSpeed.Controls.Add(Me.TxtRot1)
        Me.BoxJogSpeed.Controls.Add(Me.TxtLin1)
        Me.BoxJogSpeed.Controls.Add(Me.TxtRot5)
        Me.BoxJogSpeed.Controls.Add(Me.TxtLin5)
        Me.BoxJogSpeed.Controls.Add(Me.TxtRot4)
        Me.BoxJogSpeed.Controls.Add(Me.TxtLin4)
        Me.BoxJogSpeed.Controls.Add(Me.TxtRot3)
        Me.BoxJogSpeed.Controls.Add(Me.TxtLin3)
        Me.BoxJogSpeed.Controls.Add(Me.LabRotaryJogSpeed)
        Me.BoxJogSpeed.Controls.Add(Me.LabLinearJogSpeed)
        Me.BoxJogSpeed.Controls.Add(Me.TxtRot2)
        Me.BoxJogSpeed.Controls.Add(Me.LabSpeed)
        Me.BoxJogSpeed.Controls.Add(Me.TxtLin2)
        Me.BoxJogSpeed.Controls.Add(Me.Label10)
        Me.BoxJogSpeed.Controls.Add(Me.Label8)
        Me.BoxJogSpeed.Controls.Add(Me.Label4)
        Me.BoxJogSpeed.Controls.Add(Me.Label7)
        Me.BoxJogSpeed.Controls.Add(Me.Label2)
        Me.BoxJogSpeed.Controls.Add(Me.Label9)
        Me.BoxJogSpeed.Controls.Add(Me.Label6)
        Me.BoxJogSpeed.Controls.Add(Me.Label5)
        Me.BoxJogSpeed.Controls.Add(Me.Label3)
        Me.BoxJogSpeed.Controls.Add(Me.Label1)
        Me.BoxJogSpeed.ForeColor = System.Drawing.Color.Blue
        Me.BoxJogSpeed.Location = New System.Drawing.Point(2, 2)
        Me.BoxJogSpeed.Name = "BoxJogSpeed"
        Me.BoxJogSpeed.Size = New System.Drawing.Size(417, 198)
        Me.BoxJogSpeed.TabIndex = 0
        Me.BoxJogSpeed.TabStop = False
        Me.BoxJogSpeed.Text = "Move increments"
        '
        'RadJogHomeSpeed5
        '
        Me.RadJogHomeSpeed5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadJogHomeSpeed5.Location = New System.Drawing.Point(384, 142)
        Me.RadJogHomeSpeed5.Name = "RadJogHomeSpeed5"
        Me.RadJogHomeSpeed5.Size = New System.Drawing.Size(18, 20)
        Me.RadJogHomeSpeed5.TabIndex = 19
        Me.RadJogHomeSpeed5.UseVisualStyleBackColor = True
        '
        'RadJogHomeSpeed4
        '
        Me.RadJogHomeSpeed4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadJogHomeSpeed4.Location = New System.Drawing.Point(384, 116)
        Me.RadJogHomeSpeed4.Name = "RadJogHomeSpeed4"
        Me.RadJogHomeSpeed4.Size = New System.Drawing.Size(18, 20)
        Me.RadJogHomeSpeed4.TabIndex = 18
        Me.RadJogHomeSpeed4.UseVisualStyleBackColor = True
        '
        'RadJogHomeSpeed3
        '
        Me.RadJogHomeSpeed3.Checked = True
        Me.RadJogHomeSpeed3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadJogHomeSpeed3.Location = New System.Drawing.Point(384, 90)
        Me.RadJogHomeSpeed3.Name = "RadJogHomeSpeed3"
        Me.RadJogHomeSpeed3.Size = New System.Drawing.Size(18, 20)
        Me.RadJogHomeSpeed3.TabIndex = 17
        Me.RadJogHomeSpeed3.TabStop = True
        Me.RadJogHomeSpeed3.UseVisualStyleBackColor = True
        '
        'RadJogHomeSpeed2
        '
        Me.RadJogHomeSpeed2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadJogHomeSpeed2.Location = New System.Drawing.Point(384, 64)
        Me.RadJogHomeSpeed2.Name = "RadJogHomeSpeed2"
        Me.RadJogHomeSpeed2.Size = New System.Drawing.Size(18, 20)
        Me.RadJogHomeSpeed2.TabIndex = 16
        Me.RadJogHomeSpeed2.UseVisualStyleBackColor = True
        '
        'RadJogHomeSpeed1
        '
        Me.RadJogHomeSpeed1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadJogHomeSpeed1.Location = New System.Drawing.Point(384, 38)
        Me.RadJogHomeSpeed1.Name = "RadJogHomeSpeed1"
        Me.RadJogHomeSpeed1.Size = New System.Drawing.Size(18, 20)
        Me.RadJogHomeSpeed1.TabIndex = 15
        Me.RadJogHomeSpeed1.UseVisualStyleBackColor = True
        '
        'LabJogHome
        '
        Me.LabJogHome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabJogHome.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabJogHome.Location = New System.Drawing.Point(367, 17)
        Me.LabJogHome.Name = "LabJogHome"
        Me.LabJogHome.Size = New System.Drawing.Size(48, 18)
        Me.LabJogHome.TabIndex = 107
        Me.LabJogHome.Text = "Home"
        Me.LabJogHome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox6
        '
        Me.PictureBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox6.BackColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.PictureBox6.Location = New System.Drawing.Point(254, 17)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(1, 148)
        Me.PictureBox6.TabIndex = 101
        Me.PictureBox6.TabStop = False
        '
        'Label11
        '
        Me.Label11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(322, 142)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 20)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "mm/deg"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(322, 116)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 20)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "mm/deg"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(322, 64)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(55, 20)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "mm/deg"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(322, 90)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(55, 20)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "mm/deg"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(322, 38)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(55, 20)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "mm/deg"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtSmoothLin1
        '
        Me.TxtSmoothLin1.AllowSpace = False
        Me.TxtSmoothLin1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSmoothLin1.EvaluateExpression = False
        Me.TxtSmoothLin1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSmoothLin1.IsNumericalOnly = True
        Me.TxtSmoothLin1.Location = New System.Drawing.Point(261, 38)
        Me.TxtSmoothLin1.Name = "TxtSmoothLin1"
        Me.TxtSmoothLin1.Size = New System.Drawing.Size(59, 20)
        Me.TxtSmoothLin1.TabIndex = 10
        Me.TxtSmoothLin1.Text = "1"
        Me.TxtSmoothLin1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtSmoothLin5
        '
        Me.TxtSmoothLin5.AllowSpace = False
        Me.TxtSmoothLin5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSmoothLin5.EvaluateExpression = False
        Me.TxtSmoothLin5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSmoothLin5.IsNumericalOnly = True
        Me.TxtSmoothLin5.Location = New System.Drawing.Point(261, 142)
        Me.TxtSmoothLin5.Name = "TxtSmoothLin5"
        Me.TxtSmoothLin5.Size = New System.Drawing.Size(59, 20)
        Me.TxtSmoothLin5.TabIndex = 14
        Me.TxtSmoothLin5.Text = "50"
        Me.TxtSmoothLin5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtSmoothLin4
        '
        Me.TxtSmoothLin4.AllowSpace = False
        Me.TxtSmoothLin4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSmoothLin4.EvaluateExpression = False
        Me.TxtSmoothLin4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSmoothLin4.IsNumericalOnly = True
        Me.TxtSmoothLin4.Location = New System.Drawing.Point(261, 116)
        Me.TxtSmoothLin4.Name = "TxtSmoothLin4"
        Me.TxtSmoothLin4.Size = New System.Drawing.Size(59, 20)
        Me.TxtSmoothLin4.TabIndex = 13
        Me.TxtSmoothLin4.Text = "25"
        Me.TxtSmoothLin4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtSmoothLin3
        '
        Me.TxtSmoothLin3.AllowSpace = False
        Me.TxtSmoothLin3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSmoothLin3.EvaluateExpression = False
        Me.TxtSmoothLin3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSmoothLin3.IsNumericalOnly = True
        Me.TxtSmoothLin3.Location = New System.Drawing.Point(261, 90)
        Me.TxtSmoothLin3.Name = "TxtSmoothLin3"
        Me.TxtSmoothLin3.Size = New System.Drawing.Size(59, 20)
        Me.TxtSmoothLin3.TabIndex = 12
        Me.TxtSmoothLin3.Text = "10"
        Me.TxtSmoothLin3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabLinearisation
        '
        Me.LabLinearisation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabLinearisation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabLinearisation.Location = New System.Drawing.Point(261, 16)
        Me.LabLinearisation.Name = "LabLinearisation"
        Me.LabLinearisation.Size = New System.Drawing.Size(100, 20)
        Me.LabLinearisation.TabIndex = 95
        Me.LabLinearisation.Text = "Linearisation"
        Me.LabLinearisation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtSmoothLin2
        '
        Me.TxtSmoothLin2.AllowSpace = False
        Me.TxtSmoothLin2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSmoothLin2.EvaluateExpression = False
        Me.TxtSmoothLin2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSmoothLin2.IsNumericalOnly = True
        Me.TxtSmoothLin2.Location = New System.Drawing.Point(261, 64)
        Me.TxtSmoothLin2.Name = "TxtSmoothLin2"
        Me.TxtSmoothLin2.Size = New System.Drawing.Size(59, 20)
        Me.TxtSmoothLin2.TabIndex = 11
        Me.TxtSmoothLin2.Text = "5"
        Me.TxtSmoothLin2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ButLoadDefaultJogSpeed
        '
        Me.ButLoadDefaultJogSpeed.ForeColor = System.Drawing.Color.Black
        Me.ButLoadDefaultJogSpeed.Location = New System.Drawing.Point(291, 170)
        Me.ButLoadDefaultJogSpeed.Name = "ButLoadDefaultJogSpeed"
        Me.ButLoadDefaultJogSpeed.Size = New System.Drawing.Size(120, 23)
        Me.ButLoadDefaultJogSpeed.TabIndex = 20
        Me.ButLoadDefaultJogSpeed.Text = "Default"
        Me.ButLoadDefaultJogSpeed.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.resIcon.Speed5
        Me.PictureBox4.Location = New System.Drawing.Point(8, 144)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(48, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 87
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.resIcon.Speed4
        Me.PictureBox3.Location = New System.Drawing.Point(8, 118)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(48, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 87
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.resIcon.Speed3
        Me.PictureBox2.Location = New System.Drawing.Point(8, 92)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 87
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.resIcon.Speed2
        Me.PictureBox1.Location = New System.Drawing.Point(8, 66)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 87
        Me.PictureBox1.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.resIcon.Speed1
        Me.PictureBox5.Location = New System.Drawing.Point(8, 40)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(48, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 87
        Me.PictureBox5.TabStop = False
        '
        'TxtRot1
        '
        Me.TxtRot1.AllowSpace = False
        Me.TxtRot1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRot1.EvaluateExpression = False
        Me.TxtRot1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRot1.IsNumericalOnly = True
        Me.TxtRot1.Location = New System.Drawing.Point(162, 38)
        Me.TxtRot1.Name = "TxtRot1"
        Me.TxtRot1.Size = New System.Drawing.Size(59, 20)
        Me.TxtRot1.TabIndex = 5
        Me.TxtRot1.Text = "0.1"
        Me.TxtRot1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtLin1
        '
        Me.TxtLin1.AllowSpace = False
        Me.TxtLin1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtLin1.EvaluateExpression = False
        Me.TxtLin1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLin1.IsNumericalOnly = True
        Me.TxtLin1.Location = New System.Drawing.Point(69, 38)
        Me.TxtLin1.Name = "TxtLin1"
        Me.TxtLin1.Size = New System.Drawing.Size(59, 20)
        Me.TxtLin1.TabIndex = 0
        Me.TxtLin1.Text = "0.1"
        Me.TxtLin1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtRot5
        '
        Me.TxtRot5.AllowSpace = False
        Me.TxtRot5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRot5.EvaluateExpression = False
        Me.TxtRot5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRot5.IsNumericalOnly = True
        Me.TxtRot5.Location = New System.Drawing.Point(162, 142)
        Me.TxtRot5.Name = "TxtRot5"
        Me.TxtRot5.Size = New System.Drawing.Size(59, 20)
        Me.TxtRot5.TabIndex = 9
        Me.TxtRot5.Text = "5"
        Me.TxtRot5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtLin5
        '
        Me.TxtLin5.AllowSpace = False
        Me.TxtLin5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtLin5.EvaluateExpression = False
        Me.TxtLin5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLin5.IsNumericalOnly = True
        Me.TxtLin5.Location = New System.Drawing.Point(69, 142)
        Me.TxtLin5.Name = "TxtLin5"
        Me.TxtLin5.Size = New System.Drawing.Size(59, 20)
        Me.TxtLin5.TabIndex = 4
        Me.TxtLin5.Text = "50"
        Me.TxtLin5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtRot4
        '
        Me.TxtRot4.AllowSpace = False
        Me.TxtRot4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRot4.EvaluateExpression = False
        Me.TxtRot4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRot4.IsNumericalOnly = True
        Me.TxtRot4.Location = New System.Drawing.Point(162, 116)
        Me.TxtRot4.Name = "TxtRot4"
        Me.TxtRot4.Size = New System.Drawing.Size(59, 20)
        Me.TxtRot4.TabIndex = 8
        Me.TxtRot4.Text = "2"
        Me.TxtRot4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtLin4
        '
        Me.TxtLin4.AllowSpace = False
        Me.TxtLin4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtLin4.EvaluateExpression = False
        Me.TxtLin4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLin4.IsNumericalOnly = True
        Me.TxtLin4.Location = New System.Drawing.Point(69, 116)
        Me.TxtLin4.Name = "TxtLin4"
        Me.TxtLin4.Size = New System.Drawing.Size(59, 20)
        Me.TxtLin4.TabIndex = 3
        Me.TxtLin4.Text = "25"
        Me.TxtLin4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtRot3
        '
        Me.TxtRot3.AllowSpace = False
        Me.TxtRot3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRot3.EvaluateExpression = False
        Me.TxtRot3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRot3.IsNumericalOnly = True
        Me.TxtRot3.Location = New System.Drawing.Point(162, 90)
        Me.TxtRot3.Name = "TxtRot3"
        Me.TxtRot3.Size = New System.Drawing.Size(59, 20)
        Me.TxtRot3.TabIndex = 7
        Me.TxtRot3.Text = "1"
        Me.TxtRot3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtLin3
        '
        Me.TxtLin3.AllowSpace = False
        Me.TxtLin3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtLin3.EvaluateExpression = False
        Me.TxtLin3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLin3.IsNumericalOnly = True
        Me.TxtLin3.Location = New System.Drawing.Point(69, 90)
        Me.TxtLin3.Name = "TxtLin3"
        Me.TxtLin3.Size = New System.Drawing.Size(59, 20)
        Me.TxtLin3.TabIndex = 2
        Me.TxtLin3.Text = "10"
        Me.TxtLin3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabRotaryJogSpeed
        '
        Me.LabRotaryJogSpeed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabRotaryJogSpeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabRotaryJogSpeed.Location = New System.Drawing.Point(162, 15)
        Me.LabRotaryJogSpeed.Name = "LabRotaryJogSpeed"
        Me.LabRotaryJogSpeed.Size = New System.Drawing.Size(101, 20)
        Me.LabRotaryJogSpeed.TabIndex = 17
        Me.LabRotaryJogSpeed.Text = "Rotary"
        Me.LabRotaryJogSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabLinearJogSpeed
        '
        Me.LabLinearJogSpeed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabLinearJogSpeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabLinearJogSpeed.Location = New System.Drawing.Point(69, 15)
        Me.LabLinearJogSpeed.Name = "LabLinearJogSpeed"
        Me.LabLinearJogSpeed.Size = New System.Drawing.Size(87, 20)
        Me.LabLinearJogSpeed.TabIndex = 17
        Me.LabLinearJogSpeed.Text = "Linear"
        Me.LabLinearJogSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtRot2
        '
        Me.TxtRot2.AllowSpace = False
        Me.TxtRot2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRot2.EvaluateExpression = False
        Me.TxtRot2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRot2.IsNumericalOnly = True
        Me.TxtRot2.Location = New System.Drawing.Point(162, 64)
        Me.TxtRot2.Name = "TxtRot2"
        Me.TxtRot2.Size = New System.Drawing.Size(59, 20)
        Me.TxtRot2.TabIndex = 6
        Me.TxtRot2.Text = "0.5"
        Me.TxtRot2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabSpeed
        '
        Me.LabSpeed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabSpeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabSpeed.Location = New System.Drawing.Point(2, 15)
        Me.LabSpeed.Name = "LabSpeed"
        Me.LabSpeed.Size = New System.Drawing.Size(65, 20)
        Me.LabSpeed.TabIndex = 17
        Me.LabSpeed.Text = "Speed"
        Me.LabSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtLin2
        '
        Me.TxtLin2.AllowSpace = False
        Me.TxtLin2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtLin2.EvaluateExpression = False
        Me.TxtLin2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLin2.IsNumericalOnly = True
        Me.TxtLin2.Location = New System.Drawing.Point(69, 64)
        Me.TxtLin2.Name = "TxtLin2"
        Me.TxtLin2.Size = New System.Drawing.Size(59, 20)
        Me.TxtLin2.TabIndex = 1
        Me.TxtLin2.Text = "1"
        Me.TxtLin2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(223, 142)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 20)
        Me.Label10.TabIndex = 89
        Me.Label10.Text = "deg"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(223, 116)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 20)
        Me.Label8.TabIndex = 89
        Me.Label8.Text = "deg"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(223, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 20)
        Me.Label4.TabIndex = 89
        Me.Label4.Text = "deg"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(223, 90)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 20)
        Me.Label7.TabIndex = 89
        Me.Label7.Text = "deg"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(223, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 20)
        Me.Label2.TabIndex = 89
        Me.Label2.Text = "deg"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(130, 142)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 20)
        Me.Label9.TabIndex = 89
        Me.Label9.Text = "mm"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(130, 116)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 20)
        Me.Label6.TabIndex = 89
        Me.Label6.Text = "mm"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(130, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 20)
        Me.Label5.TabIndex = 89
        Me.Label5.Text = "mm"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(130, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 20)
        Me.Label3.TabIndex = 89
        Me.Label3.Text = "mm"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(130, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 20)
        Me.Label1.TabIndex = 89
        Me.Label1.Text = "mm"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GrpRotaryConvention
        '
        Me.GrpRotaryConvention.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpRotaryConvention.Controls.Add(Me.RadRotaryRobot)
        Me.GrpRotaryConvention.Controls.Add(Me.RadRotaryEuler)
        Me.GrpRotaryConvention.ForeColor = System.Drawing.Color.Blue
        Me.GrpRotaryConvention.Location = New System.Drawing.Point(2, 206)
        Me.GrpRotaryConvention.Name = "GrpRotaryConvention"
        Me.GrpRotaryConvention.Size = New System.Drawing.Size(416, 42)
        Me.GrpRotaryConvention.TabIndex = 1
        Me.GrpRotaryConvention.TabStop = False
        Me.GrpRotaryConvention.Text = "Rotary convention"
        '
        'RadRotaryRobot
        '
        Me.RadRotaryRobot.Checked = True
        Me.RadRotaryRobot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadRotaryRobot.Location = New System.Drawing.Point(212, 19)
        Me.RadRotaryRobot.Name = "RadRotaryRobot"
        Me.RadRotaryRobot.Size = New System.Drawing.Size(201, 18)
        Me.RadRotaryRobot.TabIndex = 1
        Me.RadRotaryRobot.TabStop = True
        Me.RadRotaryRobot.Text = "Robot convention"
        Me.RadRotaryRobot.UseVisualStyleBackColor = True
        '
        'RadRotaryEuler
        '
        Me.RadRotaryEuler.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadRotaryEuler.Location = New System.Drawing.Point(7, 19)
        Me.RadRotaryEuler.Name = "RadRotaryEuler"
        Me.RadRotaryEuler.Size = New System.Drawing.Size(201, 18)
        Me.RadRotaryEuler.TabIndex = 0
        Me.RadRotaryEuler.Text = "Euler angles (ZYXr)"
        Me.RadRotaryEuler.UseVisualStyleBackColor = True
        '
        'TabPageMiscallaneous
        '
        Me.TabPageMiscallaneous.Controls.Add(Me.ButOpenConfigDir)
        Me.TabPageMiscallaneous.Controls.Add(Me.ChkLockExternalAttachStart)
        Me.TabPageMiscallaneous.Location = New System.Drawing.Point(4, 22)
        Me.TabPageMiscallaneous.Name = "TabPageMiscallaneous"
        Me.TabPageMiscallaneous.Size = New System.Drawing.Size(421, 296)
        Me.TabPageMiscallaneous.TabIndex = 5
        Me.TabPageMiscallaneous.Text = "Misc"
        Me.TabPageMiscallaneous.UseVisualStyleBackColor = True
        '
        'ButAbout
        '
        Me.ButAbout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButAbout.Image = My.Resources.resIcon.About32_1
        Me.ButAbout.Location = New System.Drawing.Point(98, 315)
        Me.ButAbout.Name = "ButAbout"
        Me.ButAbout.Size = New System.Drawing.Size(40, 40)
        Me.ButAbout.TabIndex = 2
        Me.ButAbout.UseVisualStyleBackColor = True
        Me.ButAbout.Visible = False
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(636, 367)
        Me.Controls.Add(Me.ButAbout)
        Me.Controls.Add(Me.PnlTabControl)
        Me.Controls.Add(Me.PnlSimulation)
        Me.Controls.Add(Me.ButHelp)
        Me.Controls.Add(Me.PnlMisc)
        Me.Controls.Add(Me.PnlAutomation)
        Me.Controls.Add(Me.PnlAnalysis)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.PicTitle)
        Me.Controls.Add(Me.ButAccept)
        Me.Controls.Add(Me.PnlLibrary)
        Me.Controls.Add(Me.PnlPostProcessor)
        Me.Controls.Add(Me.TreeViewOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options - PowerMill Robot"
        Me.BoxAxisTol.ResumeLayout(False)
        Me.BoxAxisTol.PerformLayout()
        Me.BoxSingularityTol.ResumeLayout(False)
        Me.BoxSingularityTol.PerformLayout()
        Me.BoxSaveSimuSettings.ResumeLayout(False)
        Me.BoxLoadSimuSettings.ResumeLayout(False)
        Me.BoxLoadSimuSettings.PerformLayout()
        Me.BoxLibraryDir.ResumeLayout(False)
        Me.BoxLibraryDir.PerformLayout()
        Me.BoxOutPutDir.ResumeLayout(False)
        Me.BoxOutPutDir.PerformLayout()
        Me.BoxTCPTrace.ResumeLayout(False)
        Me.BoxTraceSpace.ResumeLayout(False)
        Me.BoxToolTipTraceColour.ResumeLayout(False)
        CType(Me.PicTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlTabControl.ResumeLayout(False)
        Me.TabControlMain.ResumeLayout(False)
        Me.TabPageDirectories.ResumeLayout(False)
        Me.TabPageAutomation.ResumeLayout(False)
        Me.GrpSaveOrientationVectors.ResumeLayout(False)
        Me.TabPageAnalysis.ResumeLayout(False)
        Me.TabPageSimulation.ResumeLayout(False)
        Me.GrpLinkMoveSimulation.ResumeLayout(False)
        Me.GrpLinkMoveSimulation.PerformLayout()
        Me.BoxCollisionChecking.ResumeLayout(False)
        Me.TabPageSingularity.ResumeLayout(False)
        Me.TabPageSingularity.PerformLayout()
        Me.GrpSingularityAvoidance.ResumeLayout(False)
        Me.GrpSingularityAvoidance.PerformLayout()
        Me.TabPageDisplay.ResumeLayout(False)
        Me.TabPageDisplay.PerformLayout()
        Me.GrpDatabaseDisplay.ResumeLayout(False)
        Me.GrpDatabaseDisplay.PerformLayout()
        Me.BoxAxisNameDisplay.ResumeLayout(False)
        Me.TabPageTeachPendant.ResumeLayout(False)
        Me.BoxJogSpeed.ResumeLayout(False)
        Me.BoxJogSpeed.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpRotaryConvention.ResumeLayout(False)
        Me.TabPageMiscallaneous.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
