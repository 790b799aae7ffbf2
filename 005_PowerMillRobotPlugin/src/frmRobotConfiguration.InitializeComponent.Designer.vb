Partial Class frmRobotConfiguration
    Inherits System.Windows.Forms.Form

    'TrÞs important : la procÚdure suivante est requise par le Concepteur Windows Form
    'Elle peut Ûtre modifiÚe ÓÞÚ l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l' Únplémenteur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.BoxHeadAttachPoint = New System.Windows.Forms.GroupBox()
        Me.TxtHeadAttachPointW = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtHeadAttachPointK = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtHeadAttachPointZ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtHeadAttachPointV = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtHeadAttachPointJ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtHeadAttachPointY = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtHeadAttachPointU = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtHeadAttachPointI = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtHeadAttachPointX = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BoxTableAttachPoint = New System.Windows.Forms.GroupBox()
        Me.TxtTableAttachPointW = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableAttachPointK = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableAttachPointV = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableAttachPointJ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableAttachPointU = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableAttachPointI = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TxtTableAttachPointZ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableAttachPointY = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableAttachPointX = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GrpMisc = New System.Windows.Forms.GroupBox()
        Me.TxtMainAxis = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabMainAxis = New System.Windows.Forms.Label()
        Me.TabControlMain = New System.Windows.Forms.TabControl()
        Me.TabPageGeneral = New System.Windows.Forms.TabPage()
        Me.LabRobotName = New System.Windows.Forms.Label()
        Me.BoxRobot = New System.Windows.Forms.GroupBox()
        Me.CboManufacturer = New System.Windows.Forms.ComboBox()
        Me.CboKinematic = New System.Windows.Forms.ComboBox()
        Me.LabRobotManufacturer = New System.Windows.Forms.Label()
        Me.LabRobotKinematic = New System.Windows.Forms.Label()
        Me.PicRobotKinematic = New System.Windows.Forms.PictureBox()
        Me.PnlWarning = New System.Windows.Forms.Panel()
        Me.LabReboot = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TxtName = New PowerMillRobotPlugin.TextBoxEx()
        Me.TabPageSize = New System.Windows.Forms.TabPage()
        Me.BoxDimensions = New System.Windows.Forms.GroupBox()
        Me.TxtLengthBaseA2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtLengthA3A5 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtLengthA2A3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtOffsetA2X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtOffsetA3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.PictRobot = New System.Windows.Forms.PictureBox()
        Me.TabPageAttachedPoints = New System.Windows.Forms.TabPage()
        Me.TxtXMLPath = New PowerMillRobotPlugin.TextBoxEx()
        Me.TabPageWorkplanes = New System.Windows.Forms.TabPage()
        Me.BoxCalibration = New System.Windows.Forms.GroupBox()
        Me.TxtCalibrationE10 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCalibrationE11 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCalibrationE7 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCalibrationE12 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCalibrationE8 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCalibrationE9 = New PowerMillRobotPlugin.TextBoxEx()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TxtCalibrationE4 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCalibrationA4 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCalibrationE5 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCalibrationA5 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCalibrationE1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCalibrationA1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCalibrationE6 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCalibrationA6 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCalibrationE2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCalibrationA2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabCalibrationA4 = New System.Windows.Forms.Label()
        Me.TxtCalibrationE3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCalibrationA3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabCalibrationA1 = New System.Windows.Forms.Label()
        Me.LabCalibrationA5 = New System.Windows.Forms.Label()
        Me.ChkCalibrationUseDefault = New System.Windows.Forms.CheckBox()
        Me.LabCalibrationA6 = New System.Windows.Forms.Label()
        Me.LabCalibrationA2 = New System.Windows.Forms.Label()
        Me.LabCalibrationA3 = New System.Windows.Forms.Label()
        Me.LabCalibration7 = New System.Windows.Forms.Label()
        Me.LabCalibrationE8 = New System.Windows.Forms.Label()
        Me.LabCalibrationE9 = New System.Windows.Forms.Label()
        Me.LabCalibrationE4 = New System.Windows.Forms.Label()
        Me.LabCalibrationE1 = New System.Windows.Forms.Label()
        Me.LabCalibrationE5 = New System.Windows.Forms.Label()
        Me.LabCalibrationE6 = New System.Windows.Forms.Label()
        Me.LabCalibrationE2 = New System.Windows.Forms.Label()
        Me.LabCalibrationE3 = New System.Windows.Forms.Label()
        Me.LabCalibrationE10 = New System.Windows.Forms.Label()
        Me.LabCalibrationE11 = New System.Windows.Forms.Label()
        Me.LabCalibrationE12 = New System.Windows.Forms.Label()
        Me.BoxUserWorkplane = New System.Windows.Forms.GroupBox()
        Me.ButCheckWkpUser3 = New System.Windows.Forms.Button()
        Me.ButCheckWkpUser2 = New System.Windows.Forms.Button()
        Me.ButCheckWkpUser1 = New System.Windows.Forms.Button()
        Me.TxtWorkplaneNameUser3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneNameUser2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneXUser3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneNameUser1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneXUser2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabWorkplaneNameUser = New System.Windows.Forms.Label()
        Me.TxtWorkplaneXUser1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TxtWorkplaneR1User3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TxtWorkplaneR1User2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneR3User3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneR3User2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneR1User1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneZUser3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneR3User1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneZUser2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TxtWorkplaneZUser1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneR2User3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TxtWorkplaneR2User2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneYUser3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TxtWorkplaneYUser2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneR2User1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneYUser1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Box6axisWorkplane = New System.Windows.Forms.GroupBox()
        Me.ButCheckWkpAxis6 = New System.Windows.Forms.Button()
        Me.TxtWorkplaneNameAxis6 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneXAxis6 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneR1Axis6 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneYAxis6 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneR2Axis6 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneZAxis6 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneR3Axis6 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ChkWorkplaneAutoRotAxis6 = New System.Windows.Forms.CheckBox()
        Me.LabWorkplaneNameAxis6 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.BoxWorldWorkplane = New System.Windows.Forms.GroupBox()
        Me.ButCheckWkpWorld = New System.Windows.Forms.Button()
        Me.TxtWorkplaneNameWorld = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneXWorld = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneR1World = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneYWorld = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneR2World = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneZWorld = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneR3World = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ChkWorkplaneAutoRotWorld = New System.Windows.Forms.CheckBox()
        Me.LabWorkplaneNameWorld = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TabPageHome = New System.Windows.Forms.TabPage()
        Me.GrpHomePosition = New System.Windows.Forms.GroupBox()
        Me.ButLoadHomeFromCurrentCellConfig = New System.Windows.Forms.Button()
        Me.ButLoadHomeFromMTD = New System.Windows.Forms.Button()
        Me.ButLoadCurrentPositionAsHome = New System.Windows.Forms.Button()
        Me.ChkUseHomeFromCellConfig = New System.Windows.Forms.CheckBox()
        Me.GrpHomeRobot = New System.Windows.Forms.GroupBox()
        Me.TxtHomeA1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TxtHomeA3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtHomeA4 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TxtHomeA2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtHomeA5 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtHomeA6 = New PowerMillRobotPlugin.TextBoxEx()
        Me.GrpHomeExternal = New System.Windows.Forms.GroupBox()
        Me.TxtHomeE10 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.TxtHomeE11 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TxtHomeE7 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.TxtHomeE12 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TxtHomeE8 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TxtHomeE9 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.TxtHomeE4 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TxtHomeE5 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.TxtHomeE1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.TxtHomeE6 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.TxtHomeE2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TxtHomeE3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.TabPageSimulation = New System.Windows.Forms.TabPage()
        Me.BoxIKSolver = New System.Windows.Forms.GroupBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.LabIKPieperInfo = New System.Windows.Forms.Label()
        Me.LabIKSimpostInfo = New System.Windows.Forms.Label()
        Me.RadIKPieper = New System.Windows.Forms.RadioButton()
        Me.RadIKSimPost1 = New System.Windows.Forms.RadioButton()
        Me.LabIKGenericInfo = New System.Windows.Forms.Label()
        Me.RadIKSimPost2 = New System.Windows.Forms.RadioButton()
        Me.BoxToolChangeSequence = New System.Windows.Forms.GroupBox()
        Me.ButToolChangeSequenceLoad = New System.Windows.Forms.Button()
        Me.ButToolChangeSequenceDelete = New System.Windows.Forms.Button()
        Me.ListToolChangeSequence = New System.Windows.Forms.ListBox()
        Me.ChkLinkedMotionA2A3 = New System.Windows.Forms.CheckBox()
        Me.BoxExternalAxes = New System.Windows.Forms.GroupBox()
        Me.GrpManualExternalAxis = New System.Windows.Forms.GroupBox()
        Me.ChkIsControlledAxisE7 = New System.Windows.Forms.CheckBox()
        Me.ChkIsControlledAxisE8 = New System.Windows.Forms.CheckBox()
        Me.ChkIsControlledAxisE12 = New System.Windows.Forms.CheckBox()
        Me.ChkIsControlledAxisE11 = New System.Windows.Forms.CheckBox()
        Me.ChkIsControlledAxisE6 = New System.Windows.Forms.CheckBox()
        Me.ChkIsControlledAxisE5 = New System.Windows.Forms.CheckBox()
        Me.ChkIsControlledAxisE2 = New System.Windows.Forms.CheckBox()
        Me.ChkIsControlledAxisE1 = New System.Windows.Forms.CheckBox()
        Me.ChkIsControlledAxisE3 = New System.Windows.Forms.CheckBox()
        Me.ChkIsControlledAxisE4 = New System.Windows.Forms.CheckBox()
        Me.ChkIsControlledAxisE10 = New System.Windows.Forms.CheckBox()
        Me.ChkIsControlledAxisE9 = New System.Windows.Forms.CheckBox()
        Me.GrpModulo = New System.Windows.Forms.GroupBox()
        Me.ChkModuloE12 = New System.Windows.Forms.CheckBox()
        Me.ChkModuloE11 = New System.Windows.Forms.CheckBox()
        Me.ChkModuloE8 = New System.Windows.Forms.CheckBox()
        Me.ChkModuloE6 = New System.Windows.Forms.CheckBox()
        Me.ChkModuloE5 = New System.Windows.Forms.CheckBox()
        Me.ChkModuloE4 = New System.Windows.Forms.CheckBox()
        Me.ChkModuloE3 = New System.Windows.Forms.CheckBox()
        Me.ChkModuloE2 = New System.Windows.Forms.CheckBox()
        Me.ChkModuloE1 = New System.Windows.Forms.CheckBox()
        Me.ChkModuloE9 = New System.Windows.Forms.CheckBox()
        Me.ChkModuloE7 = New System.Windows.Forms.CheckBox()
        Me.ChkModuloE10 = New System.Windows.Forms.CheckBox()
        Me.ChkModulateBetweenToolpathWithSameTool = New System.Windows.Forms.CheckBox()
        Me.BoxToolChange = New System.Windows.Forms.GroupBox()
        Me.ChkSimulateToolChangeAtHomeNoExternal = New System.Windows.Forms.CheckBox()
        Me.ChkSimulateToolChangeAtHome = New System.Windows.Forms.CheckBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.TxtToolChangeSimulationSpeed = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabToolChangeSimulationSpeedUnit = New System.Windows.Forms.Label()
        Me.LabToolChangeSimulationSpeed = New System.Windows.Forms.Label()
        Me.ChkSimulateToolDrop = New System.Windows.Forms.CheckBox()
        Me.ChkSimulateToolChange = New System.Windows.Forms.CheckBox()
        Me.ChkSimulateToolPick = New System.Windows.Forms.CheckBox()
        Me.LabToolChangeInfo = New System.Windows.Forms.Label()
        Me.TabPageToolDatabase = New System.Windows.Forms.TabPage()
        Me.GrpToolDatabaseInfo = New System.Windows.Forms.GroupBox()
        Me.RadToolFromDatabase = New System.Windows.Forms.RadioButton()
        Me.RadToolsFromControler = New System.Windows.Forms.RadioButton()
        Me.RadToolsFromSpindleCalibration = New System.Windows.Forms.RadioButton()
        Me.GrpSpindleCalibration = New System.Windows.Forms.GroupBox()
        Me.ButToolBataBase = New System.Windows.Forms.Button()
        Me.RadToolsFromSpindleCalibration_PowerMILL = New System.Windows.Forms.RadioButton()
        Me.RadToolsFromSpindleCalibration_Database = New System.Windows.Forms.RadioButton()
        Me.GrpToolDatabase = New System.Windows.Forms.GroupBox()
        Me.ButToolAddFromWorkplaneCalculator = New System.Windows.Forms.Button()
        Me.ButToolAddFromToolCalibration = New System.Windows.Forms.Button()
        Me.ButToolAdd = New System.Windows.Forms.Button()
        Me.ButToolDelete = New System.Windows.Forms.Button()
        Me.TxtOverlay = New PowerMillRobotPlugin.TextBoxEx()
        Me.ListToolDatabase = New System.Windows.Forms.ListView()
        Me.ColNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColX = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColY = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColZ = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColR1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColR2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColR3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColR4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColLength = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColDiam = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPageFixtureOffsets = New System.Windows.Forms.TabPage()
        Me.ChkAlwaysUsePartOrigin = New System.Windows.Forms.CheckBox()
        Me.GrpFixtureOffset2 = New System.Windows.Forms.GroupBox()
        Me.ChkOutPutFixtureOffsetValues2 = New System.Windows.Forms.CheckBox()
        Me.LabFixtureOffsetCoordinateSystem2 = New System.Windows.Forms.Label()
        Me.CboFixtureOffsetCoordinateSystem2 = New System.Windows.Forms.ComboBox()
        Me.LabFixtureOffsetDatabase = New System.Windows.Forms.Label()
        Me.ButDisplayFixtureOffsetDatabase = New System.Windows.Forms.Button()
        Me.TabPagePostprocessor = New System.Windows.Forms.TabPage()
        Me.GrpFixtureOffset = New System.Windows.Forms.GroupBox()
        Me.ChkOutPutFixtureOffsetValues = New System.Windows.Forms.CheckBox()
        Me.LabFixtureOffsetCoordinateSystem = New System.Windows.Forms.Label()
        Me.CboFixtureOffsetCoordinateSystem = New System.Windows.Forms.ComboBox()
        Me.BoxPostProcessor = New System.Windows.Forms.GroupBox()
        Me.LabPPLocation = New System.Windows.Forms.Label()
        Me.LabNotes = New System.Windows.Forms.Label()
        Me.ButOpenPPFolder = New System.Windows.Forms.Button()
        Me.ButEditPostprocessor = New System.Windows.Forms.Button()
        Me.LabDefaultPostpro = New System.Windows.Forms.Label()
        Me.CboPostprocessor = New System.Windows.Forms.ComboBox()
        Me.TxtPPPath = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtPostprocessorInfo = New PowerMillRobotPlugin.TextBoxEx()
        Me.TreeViewOptions = New System.Windows.Forms.TreeView()
        Me.ImageListTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.ButSave = New System.Windows.Forms.Button()
        Me.PnlTabControl = New System.Windows.Forms.Panel()
        Me.BoxHeadAttachPoint.SuspendLayout()
        Me.BoxTableAttachPoint.SuspendLayout()
        Me.GrpMisc.SuspendLayout()
        Me.TabControlMain.SuspendLayout()
        Me.TabPageGeneral.SuspendLayout()
        Me.BoxRobot.SuspendLayout()
        CType(Me.PicRobotKinematic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlWarning.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageSize.SuspendLayout()
        Me.BoxDimensions.SuspendLayout()
        CType(Me.PictRobot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageAttachedPoints.SuspendLayout()
        Me.TabPageWorkplanes.SuspendLayout()
        Me.BoxCalibration.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BoxUserWorkplane.SuspendLayout()
        Me.Box6axisWorkplane.SuspendLayout()
        Me.BoxWorldWorkplane.SuspendLayout()
        Me.TabPageHome.SuspendLayout()
        Me.GrpHomePosition.SuspendLayout()
        Me.GrpHomeRobot.SuspendLayout()
        Me.GrpHomeExternal.SuspendLayout()
        Me.TabPageSimulation.SuspendLayout()
        Me.BoxIKSolver.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BoxToolChangeSequence.SuspendLayout()
        Me.BoxExternalAxes.SuspendLayout()
        Me.GrpManualExternalAxis.SuspendLayout()
        Me.GrpModulo.SuspendLayout()
        Me.BoxToolChange.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageToolDatabase.SuspendLayout()
        Me.GrpToolDatabaseInfo.SuspendLayout()
        Me.GrpSpindleCalibration.SuspendLayout()
        Me.GrpToolDatabase.SuspendLayout()
        Me.TabPageFixtureOffsets.SuspendLayout()
        Me.GrpFixtureOffset2.SuspendLayout()
        Me.TabPagePostprocessor.SuspendLayout()
        Me.GrpFixtureOffset.SuspendLayout()
        Me.BoxPostProcessor.SuspendLayout()
        Me.PnlTabControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButCancel
        '
        Me.ButCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButCancel.Location = New System.Drawing.Point(636, 492)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(123, 32)
        Me.ButCancel.TabIndex = 3
        Me.ButCancel.Text = "Cancel"
        Me.ButCancel.UseVisualStyleBackColor = True
        '
        'BoxHeadAttachPoint
        '
        Me.BoxHeadAttachPoint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxHeadAttachPoint.Controls.Add(Me.TxtHeadAttachPointW)
        Me.BoxHeadAttachPoint.Controls.Add(Me.TxtHeadAttachPointK)
        Me.BoxHeadAttachPoint.Controls.Add(Me.TxtHeadAttachPointZ)
        Me.BoxHeadAttachPoint.Controls.Add(Me.TxtHeadAttachPointV)
        Me.BoxHeadAttachPoint.Controls.Add(Me.TxtHeadAttachPointJ)
        Me.BoxHeadAttachPoint.Controls.Add(Me.TxtHeadAttachPointY)
        Me.BoxHeadAttachPoint.Controls.Add(Me.TxtHeadAttachPointU)
        Me.BoxHeadAttachPoint.Controls.Add(Me.TxtHeadAttachPointI)
        Me.BoxHeadAttachPoint.Controls.Add(Me.TxtHeadAttachPointX)
        Me.BoxHeadAttachPoint.Controls.Add(Me.Label11)
        Me.BoxHeadAttachPoint.Controls.Add(Me.Label6)
        Me.BoxHeadAttachPoint.Controls.Add(Me.Label3)
        Me.BoxHeadAttachPoint.Controls.Add(Me.Label9)
        Me.BoxHeadAttachPoint.Controls.Add(Me.Label5)
        Me.BoxHeadAttachPoint.Controls.Add(Me.Label2)
        Me.BoxHeadAttachPoint.Controls.Add(Me.Label7)
        Me.BoxHeadAttachPoint.Controls.Add(Me.Label4)
        Me.BoxHeadAttachPoint.Controls.Add(Me.Label1)
        Me.BoxHeadAttachPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxHeadAttachPoint.ForeColor = System.Drawing.Color.Blue
        Me.BoxHeadAttachPoint.Location = New System.Drawing.Point(6, 6)
        Me.BoxHeadAttachPoint.Name = "BoxHeadAttachPoint"
        Me.BoxHeadAttachPoint.Size = New System.Drawing.Size(563, 105)
        Me.BoxHeadAttachPoint.TabIndex = 0
        Me.BoxHeadAttachPoint.TabStop = False
        Me.BoxHeadAttachPoint.Text = "Head attach point"
        '
        'TxtHeadAttachPointW
        '
        Me.TxtHeadAttachPointW.AllowSpace = False
        Me.TxtHeadAttachPointW.BackColor = System.Drawing.SystemColors.Control
        Me.TxtHeadAttachPointW.EvaluateExpression = False
        Me.TxtHeadAttachPointW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHeadAttachPointW.ForeColor = System.Drawing.Color.Black
        Me.TxtHeadAttachPointW.IsNumericalOnly = True
        Me.TxtHeadAttachPointW.Location = New System.Drawing.Point(353, 73)
        Me.TxtHeadAttachPointW.Name = "TxtHeadAttachPointW"
        Me.TxtHeadAttachPointW.ReadOnly = True
        Me.TxtHeadAttachPointW.Size = New System.Drawing.Size(82, 20)
        Me.TxtHeadAttachPointW.TabIndex = 8
        Me.TxtHeadAttachPointW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHeadAttachPointK
        '
        Me.TxtHeadAttachPointK.AllowSpace = False
        Me.TxtHeadAttachPointK.BackColor = System.Drawing.SystemColors.Control
        Me.TxtHeadAttachPointK.EvaluateExpression = False
        Me.TxtHeadAttachPointK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHeadAttachPointK.ForeColor = System.Drawing.Color.Black
        Me.TxtHeadAttachPointK.IsNumericalOnly = True
        Me.TxtHeadAttachPointK.Location = New System.Drawing.Point(245, 73)
        Me.TxtHeadAttachPointK.Name = "TxtHeadAttachPointK"
        Me.TxtHeadAttachPointK.ReadOnly = True
        Me.TxtHeadAttachPointK.Size = New System.Drawing.Size(82, 20)
        Me.TxtHeadAttachPointK.TabIndex = 5
        Me.TxtHeadAttachPointK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHeadAttachPointZ
        '
        Me.TxtHeadAttachPointZ.AllowSpace = False
        Me.TxtHeadAttachPointZ.BackColor = System.Drawing.SystemColors.Control
        Me.TxtHeadAttachPointZ.EvaluateExpression = False
        Me.TxtHeadAttachPointZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHeadAttachPointZ.ForeColor = System.Drawing.Color.Black
        Me.TxtHeadAttachPointZ.IsNumericalOnly = True
        Me.TxtHeadAttachPointZ.Location = New System.Drawing.Point(134, 73)
        Me.TxtHeadAttachPointZ.Name = "TxtHeadAttachPointZ"
        Me.TxtHeadAttachPointZ.ReadOnly = True
        Me.TxtHeadAttachPointZ.Size = New System.Drawing.Size(82, 20)
        Me.TxtHeadAttachPointZ.TabIndex = 2
        Me.TxtHeadAttachPointZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHeadAttachPointV
        '
        Me.TxtHeadAttachPointV.AllowSpace = False
        Me.TxtHeadAttachPointV.BackColor = System.Drawing.SystemColors.Control
        Me.TxtHeadAttachPointV.EvaluateExpression = False
        Me.TxtHeadAttachPointV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHeadAttachPointV.ForeColor = System.Drawing.Color.Black
        Me.TxtHeadAttachPointV.IsNumericalOnly = True
        Me.TxtHeadAttachPointV.Location = New System.Drawing.Point(353, 47)
        Me.TxtHeadAttachPointV.Name = "TxtHeadAttachPointV"
        Me.TxtHeadAttachPointV.ReadOnly = True
        Me.TxtHeadAttachPointV.Size = New System.Drawing.Size(82, 20)
        Me.TxtHeadAttachPointV.TabIndex = 7
        Me.TxtHeadAttachPointV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHeadAttachPointJ
        '
        Me.TxtHeadAttachPointJ.AllowSpace = False
        Me.TxtHeadAttachPointJ.BackColor = System.Drawing.SystemColors.Control
        Me.TxtHeadAttachPointJ.EvaluateExpression = False
        Me.TxtHeadAttachPointJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHeadAttachPointJ.ForeColor = System.Drawing.Color.Black
        Me.TxtHeadAttachPointJ.IsNumericalOnly = True
        Me.TxtHeadAttachPointJ.Location = New System.Drawing.Point(245, 47)
        Me.TxtHeadAttachPointJ.Name = "TxtHeadAttachPointJ"
        Me.TxtHeadAttachPointJ.ReadOnly = True
        Me.TxtHeadAttachPointJ.Size = New System.Drawing.Size(82, 20)
        Me.TxtHeadAttachPointJ.TabIndex = 4
        Me.TxtHeadAttachPointJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHeadAttachPointY
        '
        Me.TxtHeadAttachPointY.AllowSpace = False
        Me.TxtHeadAttachPointY.BackColor = System.Drawing.SystemColors.Control
        Me.TxtHeadAttachPointY.EvaluateExpression = False
        Me.TxtHeadAttachPointY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHeadAttachPointY.ForeColor = System.Drawing.Color.Black
        Me.TxtHeadAttachPointY.IsNumericalOnly = True
        Me.TxtHeadAttachPointY.Location = New System.Drawing.Point(134, 47)
        Me.TxtHeadAttachPointY.Name = "TxtHeadAttachPointY"
        Me.TxtHeadAttachPointY.ReadOnly = True
        Me.TxtHeadAttachPointY.Size = New System.Drawing.Size(82, 20)
        Me.TxtHeadAttachPointY.TabIndex = 1
        Me.TxtHeadAttachPointY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHeadAttachPointU
        '
        Me.TxtHeadAttachPointU.AllowSpace = False
        Me.TxtHeadAttachPointU.BackColor = System.Drawing.SystemColors.Control
        Me.TxtHeadAttachPointU.EvaluateExpression = False
        Me.TxtHeadAttachPointU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHeadAttachPointU.ForeColor = System.Drawing.Color.Black
        Me.TxtHeadAttachPointU.IsNumericalOnly = True
        Me.TxtHeadAttachPointU.Location = New System.Drawing.Point(353, 21)
        Me.TxtHeadAttachPointU.Name = "TxtHeadAttachPointU"
        Me.TxtHeadAttachPointU.ReadOnly = True
        Me.TxtHeadAttachPointU.Size = New System.Drawing.Size(82, 20)
        Me.TxtHeadAttachPointU.TabIndex = 6
        Me.TxtHeadAttachPointU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHeadAttachPointI
        '
        Me.TxtHeadAttachPointI.AllowSpace = False
        Me.TxtHeadAttachPointI.BackColor = System.Drawing.SystemColors.Control
        Me.TxtHeadAttachPointI.EvaluateExpression = False
        Me.TxtHeadAttachPointI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHeadAttachPointI.ForeColor = System.Drawing.Color.Black
        Me.TxtHeadAttachPointI.IsNumericalOnly = True
        Me.TxtHeadAttachPointI.Location = New System.Drawing.Point(245, 21)
        Me.TxtHeadAttachPointI.Name = "TxtHeadAttachPointI"
        Me.TxtHeadAttachPointI.ReadOnly = True
        Me.TxtHeadAttachPointI.Size = New System.Drawing.Size(82, 20)
        Me.TxtHeadAttachPointI.TabIndex = 3
        Me.TxtHeadAttachPointI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHeadAttachPointX
        '
        Me.TxtHeadAttachPointX.AllowSpace = False
        Me.TxtHeadAttachPointX.BackColor = System.Drawing.SystemColors.Control
        Me.TxtHeadAttachPointX.EvaluateExpression = False
        Me.TxtHeadAttachPointX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHeadAttachPointX.ForeColor = System.Drawing.Color.Black
        Me.TxtHeadAttachPointX.IsNumericalOnly = True
        Me.TxtHeadAttachPointX.Location = New System.Drawing.Point(134, 21)
        Me.TxtHeadAttachPointX.Name = "TxtHeadAttachPointX"
        Me.TxtHeadAttachPointX.ReadOnly = True
        Me.TxtHeadAttachPointX.Size = New System.Drawing.Size(82, 20)
        Me.TxtHeadAttachPointX.TabIndex = 0
        Me.TxtHeadAttachPointX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(333, 76)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(18, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "W"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(227, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "K"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(117, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Z"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(335, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(14, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "V"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(228, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(12, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "J"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(117, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Y"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(334, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(15, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "U"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(230, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(10, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "I"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(117, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "X"
        '
        'BoxTableAttachPoint
        '
        Me.BoxTableAttachPoint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxTableAttachPoint.Controls.Add(Me.TxtTableAttachPointW)
        Me.BoxTableAttachPoint.Controls.Add(Me.TxtTableAttachPointK)
        Me.BoxTableAttachPoint.Controls.Add(Me.TxtTableAttachPointV)
        Me.BoxTableAttachPoint.Controls.Add(Me.TxtTableAttachPointJ)
        Me.BoxTableAttachPoint.Controls.Add(Me.TxtTableAttachPointU)
        Me.BoxTableAttachPoint.Controls.Add(Me.TxtTableAttachPointI)
        Me.BoxTableAttachPoint.Controls.Add(Me.Label13)
        Me.BoxTableAttachPoint.Controls.Add(Me.Label14)
        Me.BoxTableAttachPoint.Controls.Add(Me.Label15)
        Me.BoxTableAttachPoint.Controls.Add(Me.Label16)
        Me.BoxTableAttachPoint.Controls.Add(Me.Label17)
        Me.BoxTableAttachPoint.Controls.Add(Me.Label18)
        Me.BoxTableAttachPoint.Controls.Add(Me.TxtTableAttachPointZ)
        Me.BoxTableAttachPoint.Controls.Add(Me.TxtTableAttachPointY)
        Me.BoxTableAttachPoint.Controls.Add(Me.TxtTableAttachPointX)
        Me.BoxTableAttachPoint.Controls.Add(Me.Label8)
        Me.BoxTableAttachPoint.Controls.Add(Me.Label10)
        Me.BoxTableAttachPoint.Controls.Add(Me.Label12)
        Me.BoxTableAttachPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxTableAttachPoint.ForeColor = System.Drawing.Color.Blue
        Me.BoxTableAttachPoint.Location = New System.Drawing.Point(6, 117)
        Me.BoxTableAttachPoint.Name = "BoxTableAttachPoint"
        Me.BoxTableAttachPoint.Size = New System.Drawing.Size(563, 105)
        Me.BoxTableAttachPoint.TabIndex = 1
        Me.BoxTableAttachPoint.TabStop = False
        Me.BoxTableAttachPoint.Text = "Table attach point"
        '
        'TxtTableAttachPointW
        '
        Me.TxtTableAttachPointW.AllowSpace = False
        Me.TxtTableAttachPointW.BackColor = System.Drawing.SystemColors.Control
        Me.TxtTableAttachPointW.EvaluateExpression = False
        Me.TxtTableAttachPointW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableAttachPointW.ForeColor = System.Drawing.Color.Black
        Me.TxtTableAttachPointW.IsNumericalOnly = True
        Me.TxtTableAttachPointW.Location = New System.Drawing.Point(353, 73)
        Me.TxtTableAttachPointW.Name = "TxtTableAttachPointW"
        Me.TxtTableAttachPointW.ReadOnly = True
        Me.TxtTableAttachPointW.Size = New System.Drawing.Size(82, 20)
        Me.TxtTableAttachPointW.TabIndex = 8
        Me.TxtTableAttachPointW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableAttachPointK
        '
        Me.TxtTableAttachPointK.AllowSpace = False
        Me.TxtTableAttachPointK.BackColor = System.Drawing.SystemColors.Control
        Me.TxtTableAttachPointK.EvaluateExpression = False
        Me.TxtTableAttachPointK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableAttachPointK.ForeColor = System.Drawing.Color.Black
        Me.TxtTableAttachPointK.IsNumericalOnly = True
        Me.TxtTableAttachPointK.Location = New System.Drawing.Point(245, 73)
        Me.TxtTableAttachPointK.Name = "TxtTableAttachPointK"
        Me.TxtTableAttachPointK.ReadOnly = True
        Me.TxtTableAttachPointK.Size = New System.Drawing.Size(82, 20)
        Me.TxtTableAttachPointK.TabIndex = 5
        Me.TxtTableAttachPointK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableAttachPointV
        '
        Me.TxtTableAttachPointV.AllowSpace = False
        Me.TxtTableAttachPointV.BackColor = System.Drawing.SystemColors.Control
        Me.TxtTableAttachPointV.EvaluateExpression = False
        Me.TxtTableAttachPointV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableAttachPointV.ForeColor = System.Drawing.Color.Black
        Me.TxtTableAttachPointV.IsNumericalOnly = True
        Me.TxtTableAttachPointV.Location = New System.Drawing.Point(353, 47)
        Me.TxtTableAttachPointV.Name = "TxtTableAttachPointV"
        Me.TxtTableAttachPointV.ReadOnly = True
        Me.TxtTableAttachPointV.Size = New System.Drawing.Size(82, 20)
        Me.TxtTableAttachPointV.TabIndex = 7
        Me.TxtTableAttachPointV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableAttachPointJ
        '
        Me.TxtTableAttachPointJ.AllowSpace = False
        Me.TxtTableAttachPointJ.BackColor = System.Drawing.SystemColors.Control
        Me.TxtTableAttachPointJ.EvaluateExpression = False
        Me.TxtTableAttachPointJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableAttachPointJ.ForeColor = System.Drawing.Color.Black
        Me.TxtTableAttachPointJ.IsNumericalOnly = True
        Me.TxtTableAttachPointJ.Location = New System.Drawing.Point(245, 47)
        Me.TxtTableAttachPointJ.Name = "TxtTableAttachPointJ"
        Me.TxtTableAttachPointJ.ReadOnly = True
        Me.TxtTableAttachPointJ.Size = New System.Drawing.Size(82, 20)
        Me.TxtTableAttachPointJ.TabIndex = 4
        Me.TxtTableAttachPointJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableAttachPointU
        '
        Me.TxtTableAttachPointU.AllowSpace = False
        Me.TxtTableAttachPointU.BackColor = System.Drawing.SystemColors.Control
        Me.TxtTableAttachPointU.EvaluateExpression = False
        Me.TxtTableAttachPointU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableAttachPointU.ForeColor = System.Drawing.Color.Black
        Me.TxtTableAttachPointU.IsNumericalOnly = True
        Me.TxtTableAttachPointU.Location = New System.Drawing.Point(353, 21)
        Me.TxtTableAttachPointU.Name = "TxtTableAttachPointU"
        Me.TxtTableAttachPointU.ReadOnly = True
        Me.TxtTableAttachPointU.Size = New System.Drawing.Size(82, 20)
        Me.TxtTableAttachPointU.TabIndex = 6
        Me.TxtTableAttachPointU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableAttachPointI
        '
        Me.TxtTableAttachPointI.AllowSpace = False
        Me.TxtTableAttachPointI.BackColor = System.Drawing.SystemColors.Control
        Me.TxtTableAttachPointI.EvaluateExpression = False
        Me.TxtTableAttachPointI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableAttachPointI.ForeColor = System.Drawing.Color.Black
        Me.TxtTableAttachPointI.IsNumericalOnly = True
        Me.TxtTableAttachPointI.Location = New System.Drawing.Point(245, 21)
        Me.TxtTableAttachPointI.Name = "TxtTableAttachPointI"
        Me.TxtTableAttachPointI.ReadOnly = True
        Me.TxtTableAttachPointI.Size = New System.Drawing.Size(82, 20)
        Me.TxtTableAttachPointI.TabIndex = 3
        Me.TxtTableAttachPointI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(333, 76)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(18, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "W"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(227, 76)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(14, 13)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "K"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(335, 50)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(14, 13)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "V"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(228, 50)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(12, 13)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "J"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(334, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(15, 13)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "U"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(230, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(10, 13)
        Me.Label18.TabIndex = 14
        Me.Label18.Text = "I"
        '
        'TxtTableAttachPointZ
        '
        Me.TxtTableAttachPointZ.AllowSpace = False
        Me.TxtTableAttachPointZ.BackColor = System.Drawing.SystemColors.Control
        Me.TxtTableAttachPointZ.EvaluateExpression = False
        Me.TxtTableAttachPointZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableAttachPointZ.ForeColor = System.Drawing.Color.Black
        Me.TxtTableAttachPointZ.IsNumericalOnly = True
        Me.TxtTableAttachPointZ.Location = New System.Drawing.Point(134, 73)
        Me.TxtTableAttachPointZ.Name = "TxtTableAttachPointZ"
        Me.TxtTableAttachPointZ.ReadOnly = True
        Me.TxtTableAttachPointZ.Size = New System.Drawing.Size(82, 20)
        Me.TxtTableAttachPointZ.TabIndex = 2
        Me.TxtTableAttachPointZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableAttachPointY
        '
        Me.TxtTableAttachPointY.AllowSpace = False
        Me.TxtTableAttachPointY.BackColor = System.Drawing.SystemColors.Control
        Me.TxtTableAttachPointY.EvaluateExpression = False
        Me.TxtTableAttachPointY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableAttachPointY.ForeColor = System.Drawing.Color.Black
        Me.TxtTableAttachPointY.IsNumericalOnly = True
        Me.TxtTableAttachPointY.Location = New System.Drawing.Point(134, 47)
        Me.TxtTableAttachPointY.Name = "TxtTableAttachPointY"
        Me.TxtTableAttachPointY.ReadOnly = True
        Me.TxtTableAttachPointY.Size = New System.Drawing.Size(82, 20)
        Me.TxtTableAttachPointY.TabIndex = 1
        Me.TxtTableAttachPointY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableAttachPointX
        '
        Me.TxtTableAttachPointX.AllowSpace = False
        Me.TxtTableAttachPointX.BackColor = System.Drawing.SystemColors.Control
        Me.TxtTableAttachPointX.EvaluateExpression = False
        Me.TxtTableAttachPointX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableAttachPointX.ForeColor = System.Drawing.Color.Black
        Me.TxtTableAttachPointX.IsNumericalOnly = True
        Me.TxtTableAttachPointX.Location = New System.Drawing.Point(134, 21)
        Me.TxtTableAttachPointX.Name = "TxtTableAttachPointX"
        Me.TxtTableAttachPointX.ReadOnly = True
        Me.TxtTableAttachPointX.Size = New System.Drawing.Size(82, 20)
        Me.TxtTableAttachPointX.TabIndex = 0
        Me.TxtTableAttachPointX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(117, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Z"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(117, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(14, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Y"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(117, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(14, 13)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "X"
        '
        'GrpMisc
        '
        Me.GrpMisc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpMisc.Controls.Add(Me.TxtMainAxis)
        Me.GrpMisc.Controls.Add(Me.LabMainAxis)
        Me.GrpMisc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpMisc.ForeColor = System.Drawing.Color.Blue
        Me.GrpMisc.Location = New System.Drawing.Point(6, 228)
        Me.GrpMisc.Name = "GrpMisc"
        Me.GrpMisc.Size = New System.Drawing.Size(563, 58)
        Me.GrpMisc.TabIndex = 2
        Me.GrpMisc.TabStop = False
        Me.GrpMisc.Text = "Miscellaneous"
        '
        'TxtMainAxis
        '
        Me.TxtMainAxis.AllowSpace = False
        Me.TxtMainAxis.BackColor = System.Drawing.SystemColors.Control
        Me.TxtMainAxis.EvaluateExpression = False
        Me.TxtMainAxis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMainAxis.ForeColor = System.Drawing.Color.Black
        Me.TxtMainAxis.IsNumericalOnly = False
        Me.TxtMainAxis.Location = New System.Drawing.Point(353, 21)
        Me.TxtMainAxis.Name = "TxtMainAxis"
        Me.TxtMainAxis.ReadOnly = True
        Me.TxtMainAxis.Size = New System.Drawing.Size(82, 20)
        Me.TxtMainAxis.TabIndex = 0
        Me.TxtMainAxis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabMainAxis
        '
        Me.LabMainAxis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabMainAxis.ForeColor = System.Drawing.Color.Black
        Me.LabMainAxis.Location = New System.Drawing.Point(116, 21)
        Me.LabMainAxis.Name = "LabMainAxis"
        Me.LabMainAxis.Size = New System.Drawing.Size(231, 20)
        Me.LabMainAxis.TabIndex = 1
        Me.LabMainAxis.Text = "Main axis"
        Me.LabMainAxis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabControlMain
        '
        Me.TabControlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlMain.Controls.Add(Me.TabPageGeneral)
        Me.TabControlMain.Controls.Add(Me.TabPageSize)
        Me.TabControlMain.Controls.Add(Me.TabPageAttachedPoints)
        Me.TabControlMain.Controls.Add(Me.TabPageWorkplanes)
        Me.TabControlMain.Controls.Add(Me.TabPageHome)
        Me.TabControlMain.Controls.Add(Me.TabPageSimulation)
        Me.TabControlMain.Controls.Add(Me.TabPageToolDatabase)
        Me.TabControlMain.Controls.Add(Me.TabPageFixtureOffsets)
        Me.TabControlMain.Controls.Add(Me.TabPagePostprocessor)
        Me.TabControlMain.Location = New System.Drawing.Point(0, 0)
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.SelectedIndex = 0
        Me.TabControlMain.Size = New System.Drawing.Size(583, 498)
        Me.TabControlMain.TabIndex = 1
        '
        'TabPageGeneral
        '
        Me.TabPageGeneral.Controls.Add(Me.LabRobotName)
        Me.TabPageGeneral.Controls.Add(Me.BoxRobot)
        Me.TabPageGeneral.Controls.Add(Me.TxtName)
        Me.TabPageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.TabPageGeneral.Name = "TabPageGeneral"
        Me.TabPageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageGeneral.Size = New System.Drawing.Size(575, 472)
        Me.TabPageGeneral.TabIndex = 2
        Me.TabPageGeneral.Text = "General"
        Me.TabPageGeneral.UseVisualStyleBackColor = True
        '
        'LabRobotName
        '
        Me.LabRobotName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabRobotName.ForeColor = System.Drawing.Color.Black
        Me.LabRobotName.Location = New System.Drawing.Point(6, 7)
        Me.LabRobotName.Name = "LabRobotName"
        Me.LabRobotName.Size = New System.Drawing.Size(503, 17)
        Me.LabRobotName.TabIndex = 23
        Me.LabRobotName.Text = "Robot name"
        '
        'BoxRobot
        '
        Me.BoxRobot.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxRobot.Controls.Add(Me.CboManufacturer)
        Me.BoxRobot.Controls.Add(Me.CboKinematic)
        Me.BoxRobot.Controls.Add(Me.LabRobotManufacturer)
        Me.BoxRobot.Controls.Add(Me.LabRobotKinematic)
        Me.BoxRobot.Controls.Add(Me.PicRobotKinematic)
        Me.BoxRobot.Controls.Add(Me.PnlWarning)
        Me.BoxRobot.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxRobot.ForeColor = System.Drawing.Color.Blue
        Me.BoxRobot.Location = New System.Drawing.Point(6, 59)
        Me.BoxRobot.Name = "BoxRobot"
        Me.BoxRobot.Size = New System.Drawing.Size(563, 411)
        Me.BoxRobot.TabIndex = 22
        Me.BoxRobot.TabStop = False
        Me.BoxRobot.Text = "Robot"
        '
        'CboManufacturer
        '
        Me.CboManufacturer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CboManufacturer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboManufacturer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboManufacturer.FormattingEnabled = True
        Me.CboManufacturer.Location = New System.Drawing.Point(21, 40)
        Me.CboManufacturer.Name = "CboManufacturer"
        Me.CboManufacturer.Size = New System.Drawing.Size(522, 28)
        Me.CboManufacturer.Sorted = True
        Me.CboManufacturer.TabIndex = 0
        '
        'CboKinematic
        '
        Me.CboKinematic.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CboKinematic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboKinematic.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboKinematic.FormattingEnabled = True
        Me.CboKinematic.Location = New System.Drawing.Point(21, 94)
        Me.CboKinematic.Name = "CboKinematic"
        Me.CboKinematic.Size = New System.Drawing.Size(522, 28)
        Me.CboKinematic.TabIndex = 1
        '
        'LabRobotManufacturer
        '
        Me.LabRobotManufacturer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabRobotManufacturer.ForeColor = System.Drawing.Color.Black
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
