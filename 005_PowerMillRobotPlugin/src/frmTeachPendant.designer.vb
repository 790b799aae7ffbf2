Partial Class frmTeachPendant
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTeachPendant))
        Me.BoxTCPMove = New System.Windows.Forms.Panel()
        Me.ButZPos = New System.Windows.Forms.Button()
        Me.ButXPos = New System.Windows.Forms.Button()
        Me.ButZNeg = New System.Windows.Forms.Button()
        Me.ButXNeg = New System.Windows.Forms.Button()
        Me.ButYNeg = New System.Windows.Forms.Button()
        Me.ButYPos = New System.Windows.Forms.Button()
        Me.BoxTCPRotate = New System.Windows.Forms.Panel()
        Me.ButRzPos = New System.Windows.Forms.Button()
        Me.ButRzNeg = New System.Windows.Forms.Button()
        Me.ButRxNeg = New System.Windows.Forms.Button()
        Me.ButRxPos = New System.Windows.Forms.Button()
        Me.ButRyPos = New System.Windows.Forms.Button()
        Me.ButRyNeg = New System.Windows.Forms.Button()
        Me.LabCoordPositionZ = New System.Windows.Forms.Label()
        Me.LabCoordPositionY = New System.Windows.Forms.Label()
        Me.LabCoordPositionX = New System.Windows.Forms.Label()
        Me.LabCoordPositionR4 = New System.Windows.Forms.Label()
        Me.LabCoordPositionR3 = New System.Windows.Forms.Label()
        Me.LabCoordPositionR2 = New System.Windows.Forms.Label()
        Me.LabCoordPositionR1 = New System.Windows.Forms.Label()
        Me.GrpSpeed = New System.Windows.Forms.Panel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PicSpeed = New System.Windows.Forms.PictureBox()
        Me.ButSpeedUp = New System.Windows.Forms.Button()
        Me.ButSpeedDown = New System.Windows.Forms.Button()
        Me.BoxRobotA1A3 = New System.Windows.Forms.Panel()
        Me.ButA3Pos = New System.Windows.Forms.Button()
        Me.ButA1Pos = New System.Windows.Forms.Button()
        Me.ButA3Neg = New System.Windows.Forms.Button()
        Me.ButA2Pos = New System.Windows.Forms.Button()
        Me.ButA2Neg = New System.Windows.Forms.Button()
        Me.ButA1Neg = New System.Windows.Forms.Button()
        Me.BoxRobotE1E3 = New System.Windows.Forms.Panel()
        Me.ButE3Pos = New System.Windows.Forms.Button()
        Me.ButE1Pos = New System.Windows.Forms.Button()
        Me.ButE3Neg = New System.Windows.Forms.Button()
        Me.ButE2Pos = New System.Windows.Forms.Button()
        Me.ButE2Neg = New System.Windows.Forms.Button()
        Me.ButE1Neg = New System.Windows.Forms.Button()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictJogType = New System.Windows.Forms.PictureBox()
        Me.PnlCoordE = New System.Windows.Forms.Panel()
        Me.RadDisplayE7E12 = New System.Windows.Forms.RadioButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.RadDisplayE1E6 = New System.Windows.Forms.RadioButton()
        Me.TxtE1E7 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtE2E8 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtE3E9 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtE6E12 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtE4E10 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtE5E11 = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabE3E9 = New System.Windows.Forms.Label()
        Me.LabE1E7 = New System.Windows.Forms.Label()
        Me.LabE4E10 = New System.Windows.Forms.Label()
        Me.LabE2E8 = New System.Windows.Forms.Label()
        Me.LabE5E11 = New System.Windows.Forms.Label()
        Me.LabE6E12 = New System.Windows.Forms.Label()
        Me.PnlCoordTCP = New System.Windows.Forms.Panel()
        Me.TxtCoordPositionX = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCoordPositionY = New PowerMillRobotPlugin.TextBoxEx()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TxtCoordPositionR4 = New PowerMillRobotPlugin.TextBoxEx()
        Me.PicSeparator = New System.Windows.Forms.PictureBox()
        Me.TxtCoordPositionZ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCoordPositionR3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCoordPositionR1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCoordPositionR2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabCS = New System.Windows.Forms.Label()
        Me.PnlCoordA = New System.Windows.Forms.Panel()
        Me.TxtA7 = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabA7 = New System.Windows.Forms.Label()
        Me.TxtA1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtA2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtA3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtA6 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtA4 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtA5 = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabA3 = New System.Windows.Forms.Label()
        Me.LabA1 = New System.Windows.Forms.Label()
        Me.LabA4 = New System.Windows.Forms.Label()
        Me.LabA2 = New System.Windows.Forms.Label()
        Me.LabA5 = New System.Windows.Forms.Label()
        Me.LabA6 = New System.Windows.Forms.Label()
        Me.LabOriginWorkplaneName = New System.Windows.Forms.Label()
        Me.CMSOrigin = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.WorkplaneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkplaneToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabUserWorkplaneName = New System.Windows.Forms.Label()
        Me.CMSUser = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ListPoints = New System.Windows.Forms.ListBox()
        Me.PnlProgram = New System.Windows.Forms.Panel()
        Me.PnlSettingSpeed = New System.Windows.Forms.Panel()
        Me.TxtFeedrate = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabFeedrate = New System.Windows.Forms.Label()
        Me.ToolStripTeachAndLearn = New PowerMillRobotPlugin.ToolStripEx()
        Me.TSMenuMoveType = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TSMenuJointMove = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuLinearMove = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSTeachAddEnd = New System.Windows.Forms.ToolStripButton()
        Me.TSTeachAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSTeachMoveUp = New System.Windows.Forms.ToolStripButton()
        Me.TSTeachMoveDown = New System.Windows.Forms.ToolStripButton()
        Me.TSTeachDelete = New System.Windows.Forms.ToolStripButton()
        Me.LabInformations = New System.Windows.Forms.Label()
        Me.ButTLClose = New System.Windows.Forms.Button()
        Me.ButTLOpen = New System.Windows.Forms.Button()
        Me.ButTLNew = New System.Windows.Forms.Button()
        Me.ButTLSave = New System.Windows.Forms.Button()
        Me.ButTLStop = New System.Windows.Forms.Button()
        Me.ButTLPlay = New System.Windows.Forms.Button()
        Me.BoxRobotA4A6 = New System.Windows.Forms.Panel()
        Me.ButA4Neg = New System.Windows.Forms.Button()
        Me.ButA6Pos = New System.Windows.Forms.Button()
        Me.ButA5Neg = New System.Windows.Forms.Button()
        Me.ButA5Pos = New System.Windows.Forms.Button()
        Me.ButA6Neg = New System.Windows.Forms.Button()
        Me.ButA4Pos = New System.Windows.Forms.Button()
        Me.BoxRobotE4E6 = New System.Windows.Forms.Panel()
        Me.ButE4Neg = New System.Windows.Forms.Button()
        Me.ButE6Pos = New System.Windows.Forms.Button()
        Me.ButE5Neg = New System.Windows.Forms.Button()
        Me.ButE5Pos = New System.Windows.Forms.Button()
        Me.ButE4Pos = New System.Windows.Forms.Button()
        Me.ButE6Neg = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ButUndo = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.ButE1PosBis = New System.Windows.Forms.Button()
        Me.ButE2PosBis = New System.Windows.Forms.Button()
        Me.ButE2NegBis = New System.Windows.Forms.Button()
        Me.ButE1NegBis = New System.Windows.Forms.Button()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.ButSwitchScreen = New System.Windows.Forms.Button()
        Me.PnlCoordinates = New System.Windows.Forms.Panel()
        Me.PnlPointParameters = New System.Windows.Forms.Panel()
        Me.GrpPPAdd = New System.Windows.Forms.GroupBox()
        Me.ButPPAddOK = New System.Windows.Forms.Button()
        Me.ButPPAddCancel = New System.Windows.Forms.Button()
        Me.TxtPPAddValue = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabPPAddValue = New System.Windows.Forms.Label()
        Me.LabPPAddName = New System.Windows.Forms.Label()
        Me.CboPPAddName = New System.Windows.Forms.ComboBox()
        Me.ButPPDelete = New System.Windows.Forms.Button()
        Me.ButPPAdd = New System.Windows.Forms.Button()
        Me.LabPPSegmentDistance = New System.Windows.Forms.Label()
        Me.ListPointParam = New System.Windows.Forms.ListView()
        Me.ColPPParameter = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColPPValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LabPPSegmentIndex = New System.Windows.Forms.Label()
        Me.BoxRobotE7E9 = New System.Windows.Forms.Panel()
        Me.ButE9Pos = New System.Windows.Forms.Button()
        Me.ButE7Pos = New System.Windows.Forms.Button()
        Me.ButE9Neg = New System.Windows.Forms.Button()
        Me.ButE8Pos = New System.Windows.Forms.Button()
        Me.ButE8Neg = New System.Windows.Forms.Button()
        Me.ButE7Neg = New System.Windows.Forms.Button()
        Me.BoxRobotE10E12 = New System.Windows.Forms.Panel()
        Me.ButE10Neg = New System.Windows.Forms.Button()
        Me.ButE12Pos = New System.Windows.Forms.Button()
        Me.ButE11Neg = New System.Windows.Forms.Button()
        Me.ButE11Pos = New System.Windows.Forms.Button()
        Me.ButE10Pos = New System.Windows.Forms.Button()
        Me.ButE12Neg = New System.Windows.Forms.Button()
        Me.CMSMachineSpace = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSRobotSpace = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMachineToolSpace = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMain = New PowerMillRobotPlugin.ToolStripEx()
        Me.TSButHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSJogType = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TSJOGTypeRobotAxis = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSJOGTypeExternalAxisE1E6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSJOGTypeExternalAxisE7E12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSJOGTypeTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSJOGTypeUser = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSJOGTypeWorld = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSJOGTypeRobot = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSJOGTypeHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSJOGTypeTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSRTCP = New System.Windows.Forms.ToolStripButton()
        Me.TSLockExternalAxes = New System.Windows.Forms.ToolStripButton()
        Me.TSClose = New System.Windows.Forms.ToolStripButton()
        Me.TSTraceState = New System.Windows.Forms.ToolStripButton()
        Me.TSSpparatorSpaceBall = New System.Windows.Forms.ToolStripSeparator()
        Me.TSSpaceBall = New System.Windows.Forms.ToolStripButton()
        Me.BoxTCPMove.SuspendLayout()
        Me.BoxTCPRotate.SuspendLayout()
        Me.GrpSpeed.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BoxRobotA1A3.SuspendLayout()
        Me.BoxRobotE1E3.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictJogType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlCoordE.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlCoordTCP.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSeparator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlCoordA.SuspendLayout()
        Me.CMSOrigin.SuspendLayout()
        Me.PnlProgram.SuspendLayout()
        Me.PnlSettingSpeed.SuspendLayout()
        Me.ToolStripTeachAndLearn.SuspendLayout()
        Me.BoxRobotA4A6.SuspendLayout()
        Me.BoxRobotE4E6.SuspendLayout()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        Me.PnlCoordinates.SuspendLayout()
        Me.PnlPointParameters.SuspendLayout()
        Me.GrpPPAdd.SuspendLayout()
        Me.BoxRobotE7E9.SuspendLayout()
        Me.BoxRobotE10E12.SuspendLayout()
        Me.CMSMachineSpace.SuspendLayout()
        Me.ToolStripMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'BoxTCPMove
        '
        Me.BoxTCPMove.BackColor = System.Drawing.Color.Transparent
        Me.BoxTCPMove.Controls.Add(Me.ButZPos)
        Me.BoxTCPMove.Controls.Add(Me.ButXPos)
        Me.BoxTCPMove.Controls.Add(Me.ButZNeg)
        Me.BoxTCPMove.Controls.Add(Me.ButXNeg)
        Me.BoxTCPMove.Controls.Add(Me.ButYNeg)
        Me.BoxTCPMove.Controls.Add(Me.ButYPos)
        Me.BoxTCPMove.ForeColor = System.Drawing.Color.Blue
        Me.BoxTCPMove.Location = New System.Drawing.Point(63, 328)
        Me.BoxTCPMove.Name = "BoxTCPMove"
        Me.BoxTCPMove.Size = New System.Drawing.Size(102, 132)
        Me.BoxTCPMove.TabIndex = 8
        Me.BoxTCPMove.Text = "TCP Move"
        '
        'ButZPos
        '
        Me.ButZPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButZPos.ForeColor = System.Drawing.Color.Black
        Me.ButZPos.Image = CType(resources.GetObject("ButZPos.Image"), System.Drawing.Image)
        Me.ButZPos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButZPos.Location = New System.Drawing.Point(51, 88)
        Me.ButZPos.Name = "ButZPos"
        Me.ButZPos.Size = New System.Drawing.Size(48, 44)
        Me.ButZPos.TabIndex = 5
        Me.ButZPos.Text = "Z"
        Me.ButZPos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButZPos.UseVisualStyleBackColor = True
        '
        'ButXPos
        '
        Me.ButXPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButXPos.ForeColor = System.Drawing.Color.Black
        Me.ButXPos.Image = CType(resources.GetObject("ButXPos.Image"), System.Drawing.Image)
        Me.ButXPos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButXPos.Location = New System.Drawing.Point(51, 0)
        Me.ButXPos.Name = "ButXPos"
        Me.ButXPos.Size = New System.Drawing.Size(48, 44)
        Me.ButXPos.TabIndex = 1
        Me.ButXPos.Text = "X"
        Me.ButXPos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButXPos.UseVisualStyleBackColor = True
        '
        'ButZNeg
        '
        Me.ButZNeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButZNeg.ForeColor = System.Drawing.Color.Black
        Me.ButZNeg.Image = CType(resources.GetObject("ButZNeg.Image"), System.Drawing.Image)
        Me.ButZNeg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButZNeg.Location = New System.Drawing.Point(3, 88)
        Me.ButZNeg.Name = "ButZNeg"
        Me.ButZNeg.Size = New System.Drawing.Size(48, 44)
        Me.ButZNeg.TabIndex = 4
        Me.ButZNeg.Text = "Z"
        Me.ButZNeg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButZNeg.UseVisualStyleBackColor = True
        '
        'ButXNeg
        '
        Me.ButXNeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButXNeg.ForeColor = System.Drawing.Color.Black
        Me.ButXNeg.Image = CType(resources.GetObject("ButXNeg.Image"), System.Drawing.Image)
        Me.ButXNeg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButXNeg.Location = New System.Drawing.Point(3, 0)
        Me.ButXNeg.Name = "ButXNeg"
        Me.ButXNeg.Size = New System.Drawing.Size(48, 44)
        Me.ButXNeg.TabIndex = 0
        Me.ButXNeg.Text = "X"
        Me.ButXNeg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButXNeg.UseVisualStyleBackColor = True
        '
        'ButYNeg
        '
        Me.ButYNeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButYNeg.ForeColor = System.Drawing.Color.Black
        Me.ButYNeg.Image = CType(resources.GetObject("ButYNeg.Image"), System.Drawing.Image)
        Me.ButYNeg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButYNeg.Location = New System.Drawing.Point(3, 44)
        Me.ButYNeg.Name = "ButYNeg"
        Me.ButYNeg.Size = New System.Drawing.Size(48, 44)
        Me.ButYNeg.TabIndex = 2
        Me.ButYNeg.Text = "Y"
        Me.ButYNeg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButYNeg.UseVisualStyleBackColor = True
        '
        'ButYPos
        '
        Me.ButYPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButYPos.ForeColor = System.Drawing.Color.Black
        Me.ButYPos.Image = CType(resources.GetObject("ButYPos.Image"), System.Drawing.Image)
        Me.ButYPos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButYPos.Location = New System.Drawing.Point(51, 44)
        Me.ButYPos.Name = "ButYPos"
        Me.ButYPos.Size = New System.Drawing.Size(48, 44)
        Me.ButYPos.TabIndex = 3
        Me.ButYPos.Text = "Y"
        Me.ButYPos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButYPos.UseVisualStyleBackColor = True
        '
        'BoxTCPRotate
        '
        Me.BoxTCPRotate.BackColor = System.Drawing.Color.Transparent
        Me.BoxTCPRotate.Controls.Add(Me.ButRzPos)
        Me.BoxTCPRotate.Controls.Add(Me.ButRzNeg)
        Me.BoxTCPRotate.Controls.Add(Me.ButRxNeg)
        Me.BoxTCPRotate.Controls.Add(Me.ButRxPos)
        Me.BoxTCPRotate.Controls.Add(Me.ButRyPos)
        Me.BoxTCPRotate.Controls.Add(Me.ButRyNeg)
        Me.BoxTCPRotate.ForeColor = System.Drawing.Color.Blue
        Me.BoxTCPRotate.Location = New System.Drawing.Point(225, 328)
        Me.BoxTCPRotate.Name = "BoxTCPRotate"
        Me.BoxTCPRotate.Size = New System.Drawing.Size(102, 132)
        Me.BoxTCPRotate.TabIndex = 9
        Me.BoxTCPRotate.Text = "TCP Rotate"
        '
        'ButRzPos
        '
        Me.ButRzPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButRzPos.ForeColor = System.Drawing.Color.Black
        Me.ButRzPos.Image = CType(resources.GetObject("ButRzPos.Image"), System.Drawing.Image)
        Me.ButRzPos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButRzPos.Location = New System.Drawing.Point(51, 88)
        Me.ButRzPos.Name = "ButRzPos"
        Me.ButRzPos.Size = New System.Drawing.Size(48, 44)
        Me.ButRzPos.TabIndex = 5
        Me.ButRzPos.Text = "RZ"
        Me.ButRzPos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButRzPos.UseVisualStyleBackColor = True
        '
        'ButRzNeg
        '
        Me.ButRzNeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButRzNeg.ForeColor = System.Drawing.Color.Black
        Me.ButRzNeg.Image = CType(resources.GetObject("ButRzNeg.Image"), System.Drawing.Image)
        Me.ButRzNeg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButRzNeg.Location = New System.Drawing.Point(3, 88)
        Me.ButRzNeg.Name = "ButRzNeg"
        Me.ButRzNeg.Size = New System.Drawing.Size(48, 44)
        Me.ButRzNeg.TabIndex = 4
        Me.ButRzNeg.Text = "RZ"
        Me.ButRzNeg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButRzNeg.UseVisualStyleBackColor = True
        '
        'ButRxNeg
        '
        Me.ButRxNeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButRxNeg.ForeColor = System.Drawing.Color.Black
        Me.ButRxNeg.Image = CType(resources.GetObject("ButRxNeg.Image"), System.Drawing.Image)
        Me.ButRxNeg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButRxNeg.Location = New System.Drawing.Point(3, 0)
        Me.ButRxNeg.Name = "ButRxNeg"
        Me.ButRxNeg.Size = New System.Drawing.Size(48, 44)
        Me.ButRxNeg.TabIndex = 0
        Me.ButRxNeg.Text = "RX"
        Me.ButRxNeg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButRxNeg.UseVisualStyleBackColor = True
        '
        'ButRxPos
        '
        Me.ButRxPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButRxPos.ForeColor = System.Drawing.Color.Black
        Me.ButRxPos.Image = CType(resources.GetObject("ButRxPos.Image"), System.Drawing.Image)
        Me.ButRxPos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButRxPos.Location = New System.Drawing.Point(51, 0)
        Me.ButRxPos.Name = "ButRxPos"
        Me.ButRxPos.Size = New System.Drawing.Size(48, 44)
        Me.ButRxPos.TabIndex = 1
        Me.ButRxPos.Text = "RX"
        Me.ButRxPos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButRxPos.UseVisualStyleBackColor = True
        '
        'ButRyPos
        '
        Me.ButRyPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButRyPos.ForeColor = System.Drawing.Color.Black
        Me.ButRyPos.Image = CType(resources.GetObject("ButRyPos.Image"), System.Drawing.Image)
        Me.ButRyPos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButRyPos.Location = New System.Drawing.Point(51, 44)
        Me.ButRyPos.Name = "ButRyPos"
        Me.ButRyPos.Size = New System.Drawing.Size(48, 44)
        Me.ButRyPos.TabIndex = 3
        Me.ButRyPos.Text = "RY"
        Me.ButRyPos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButRyPos.UseVisualStyleBackColor = True
        '
        'ButRyNeg
        '
        Me.ButRyNeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButRyNeg.ForeColor = System.Drawing.Color.Black
        Me.ButRyNeg.Image = CType(resources.GetObject("ButRyNeg.Image"), System.Drawing.Image)
        Me.ButRyNeg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButRyNeg.Location = New System.Drawing.Point(3, 44)
        Me.ButRyNeg.Name = "ButRyNeg"
        Me.ButRyNeg.Size = New System.Drawing.Size(48, 44)
        Me.ButRyNeg.TabIndex = 2
        Me.ButRyNeg.Text = "RY"
        Me.ButRyNeg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButRyNeg.UseVisualStyleBackColor = True
        '
        'LabCoordPositionZ
        '
        Me.LabCoordPositionZ.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCoordPositionZ.Location = New System.Drawing.Point(2, 38)
        Me.LabCoordPositionZ.Name = "LabCoordPositionZ"
        Me.LabCoordPositionZ.Size = New System.Drawing.Size(26, 19)
        Me.LabCoordPositionZ.TabIndex = 77
        Me.LabCoordPositionZ.Text = "Z"
        Me.LabCoordPositionZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCoordPositionY
        '
        Me.LabCoordPositionY.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCoordPositionY.Location = New System.Drawing.Point(2, 20)
        Me.LabCoordPositionY.Name = "LabCoordPositionY"
        Me.LabCoordPositionY.Size = New System.Drawing.Size(26, 19)
        Me.LabCoordPositionY.TabIndex = 77
        Me.LabCoordPositionY.Text = "Y"
        Me.LabCoordPositionY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCoordPositionX
        '
        Me.LabCoordPositionX.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCoordPositionX.Location = New System.Drawing.Point(2, 2)
        Me.LabCoordPositionX.Name = "LabCoordPositionX"
        Me.LabCoordPositionX.Size = New System.Drawing.Size(26, 19)
        Me.LabCoordPositionX.TabIndex = 75
        Me.LabCoordPositionX.Text = "X"
        Me.LabCoordPositionX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCoordPositionR4
        '
        Me.LabCoordPositionR4.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCoordPositionR4.Location = New System.Drawing.Point(2, 110)
        Me.LabCoordPositionR4.Name = "LabCoordPositionR4"
        Me.LabCoordPositionR4.Size = New System.Drawing.Size(26, 19)
        Me.LabCoordPositionR4.TabIndex = 86
        Me.LabCoordPositionR4.Text = "Q4"
        Me.LabCoordPositionR4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCoordPositionR3
        '
        Me.LabCoordPositionR3.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCoordPositionR3.Location = New System.Drawing.Point(2, 92)
        Me.LabCoordPositionR3.Name = "LabCoordPositionR3"
        Me.LabCoordPositionR3.Size = New System.Drawing.Size(26, 19)
        Me.LabCoordPositionR3.TabIndex = 83
        Me.LabCoordPositionR3.Text = "R3"
        Me.LabCoordPositionR3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCoordPositionR2
        '
        Me.LabCoordPositionR2.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCoordPositionR2.Location = New System.Drawing.Point(2, 74)
        Me.LabCoordPositionR2.Name = "LabCoordPositionR2"
        Me.LabCoordPositionR2.Size = New System.Drawing.Size(26, 19)
        Me.LabCoordPositionR2.TabIndex = 84
        Me.LabCoordPositionR2.Text = "R2"
        Me.LabCoordPositionR2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCoordPositionR1
        '
        Me.LabCoordPositionR1.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCoordPositionR1.Location = New System.Drawing.Point(2, 56)
        Me.LabCoordPositionR1.Name = "LabCoordPositionR1"
        Me.LabCoordPositionR1.Size = New System.Drawing.Size(26, 19)
        Me.LabCoordPositionR1.TabIndex = 79
        Me.LabCoordPositionR1.Text = "R1"
        Me.LabCoordPositionR1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrpSpeed
        '
        Me.GrpSpeed.BackColor = System.Drawing.Color.Transparent
        Me.GrpSpeed.Controls.Add(Me.PictureBox4)
        Me.GrpSpeed.Controls.Add(Me.PictureBox3)
        Me.GrpSpeed.Controls.Add(Me.PicSpeed)
        Me.GrpSpeed.Controls.Add(Me.ButSpeedUp)
        Me.GrpSpeed.Controls.Add(Me.ButSpeedDown)
        Me.GrpSpeed.ForeColor = System.Drawing.Color.Blue
        Me.GrpSpeed.Location = New System.Drawing.Point(168, 344)
        Me.GrpSpeed.Name = "GrpSpeed"
        Me.GrpSpeed.Size = New System.Drawing.Size(54, 97)
        Me.GrpSpeed.TabIndex = 10
        Me.GrpSpeed.Text = "Speed"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PictureBox4.Location = New System.Drawing.Point(53, -8)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(1, 112)
        Me.PictureBox4.TabIndex = 93
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PictureBox3.Location = New System.Drawing.Point(0, -5)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(1, 112)
        Me.PictureBox3.TabIndex = 92
        Me.PictureBox3.TabStop = False
        '
        'PicSpeed
        '
        Me.PicSpeed.Image = My.Resources.resIcon.Speed3
        Me.PicSpeed.Location = New System.Drawing.Point(3, 4)
        Me.PicSpeed.Name = "PicSpeed"
        Me.PicSpeed.Size = New System.Drawing.Size(48, 16)
        Me.PicSpeed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSpeed.TabIndex = 86
        Me.PicSpeed.TabStop = False
        '
        'ButSpeedUp
        '
        Me.ButSpeedUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButSpeedUp.ForeColor = System.Drawing.Color.Black
        Me.ButSpeedUp.Image = CType(resources.GetObject("ButSpeedUp.Image"), System.Drawing.Image)
        Me.ButSpeedUp.Location = New System.Drawing.Point(6, 26)
        Me.ButSpeedUp.Name = "ButSpeedUp"
        Me.ButSpeedUp.Size = New System.Drawing.Size(42, 33)
        Me.ButSpeedUp.TabIndex = 0
        Me.ButSpeedUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButSpeedUp.UseVisualStyleBackColor = True
        '
        'ButSpeedDown
        '
        Me.ButSpeedDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButSpeedDown.ForeColor = System.Drawing.Color.Black
        Me.ButSpeedDown.Image = My.Resources.resIcon.Down32_3
        Me.ButSpeedDown.Location = New System.Drawing.Point(6, 59)
        Me.ButSpeedDown.Name = "ButSpeedDown"
        Me.ButSpeedDown.Size = New System.Drawing.Size(42, 33)
        Me.ButSpeedDown.TabIndex = 1
        Me.ButSpeedDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButSpeedDown.UseVisualStyleBackColor = True
        '
        'BoxRobotA1A3
        '
        Me.BoxRobotA1A3.BackColor = System.Drawing.Color.Transparent
        Me.BoxRobotA1A3.Controls.Add(Me.ButA3Pos)
        Me.BoxRobotA1A3.Controls.Add(Me.ButA1Pos)
        Me.BoxRobotA1A3.Controls.Add(Me.ButA3Neg)
        Me.BoxRobotA1A3.Controls.Add(Me.ButA2Pos)
        Me.BoxRobotA1A3.Controls.Add(Me.ButA2Neg)
        Me.BoxRobotA1A3.Controls.Add(Me.ButA1Neg)
        Me.BoxRobotA1A3.ForeColor = System.Drawing.Color.Blue
        Me.BoxRobotA1A3.Location = New System.Drawing.Point(362, 376)
        Me.BoxRobotA1A3.Name = "BoxRobotA1A3"
        Me.BoxRobotA1A3.Size = New System.Drawing.Size(102, 132)
        Me.BoxRobotA1A3.TabIndex = 82
        Me.BoxRobotA1A3.Text = "Robot"
        Me.BoxRobotA1A3.Visible = False
        '
        'ButA3Pos
        '
        Me.ButA3Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButA3Pos.ForeColor = System.Drawing.Color.Black
        Me.ButA3Pos.Image = CType(resources.GetObject("ButA3Pos.Image"), System.Drawing.Image)
        Me.ButA3Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButA3Pos.Location = New System.Drawing.Point(51, 88)
        Me.ButA3Pos.Name = "ButA3Pos"
        Me.ButA3Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButA3Pos.TabIndex = 5
        Me.ButA3Pos.Text = "A3"
        Me.ButA3Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButA3Pos.UseVisualStyleBackColor = True
        '
        'ButA1Pos
        '
        Me.ButA1Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButA1Pos.ForeColor = System.Drawing.Color.Black
        Me.ButA1Pos.Image = CType(resources.GetObject("ButA1Pos.Image"), System.Drawing.Image)
        Me.ButA1Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButA1Pos.Location = New System.Drawing.Point(51, 0)
        Me.ButA1Pos.Name = "ButA1Pos"
        Me.ButA1Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButA1Pos.TabIndex = 1
        Me.ButA1Pos.Text = "A1"
        Me.ButA1Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButA1Pos.UseVisualStyleBackColor = True
        '
        'ButA3Neg
        '
        Me.ButA3Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButA3Neg.ForeColor = System.Drawing.Color.Black
        Me.ButA3Neg.Image = CType(resources.GetObject("ButA3Neg.Image"), System.Drawing.Image)
        Me.ButA3Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButA3Neg.Location = New System.Drawing.Point(3, 88)
        Me.ButA3Neg.Name = "ButA3Neg"
        Me.ButA3Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButA3Neg.TabIndex = 4
        Me.ButA3Neg.Text = "A3"
        Me.ButA3Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButA3Neg.UseVisualStyleBackColor = True
        '
        'ButA2Pos
        '
        Me.ButA2Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButA2Pos.ForeColor = System.Drawing.Color.Black
        Me.ButA2Pos.Image = CType(resources.GetObject("ButA2Pos.Image"), System.Drawing.Image)
        Me.ButA2Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButA2Pos.Location = New System.Drawing.Point(51, 44)
        Me.ButA2Pos.Name = "ButA2Pos"
        Me.ButA2Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButA2Pos.TabIndex = 3
        Me.ButA2Pos.Text = "A2"
        Me.ButA2Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButA2Pos.UseVisualStyleBackColor = True
        '
        'ButA2Neg
        '
        Me.ButA2Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButA2Neg.ForeColor = System.Drawing.Color.Black
        Me.ButA2Neg.Image = CType(resources.GetObject("ButA2Neg.Image"), System.Drawing.Image)
        Me.ButA2Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButA2Neg.Location = New System.Drawing.Point(3, 44)
        Me.ButA2Neg.Name = "ButA2Neg"
        Me.ButA2Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButA2Neg.TabIndex = 2
        Me.ButA2Neg.Text = "A2"
        Me.ButA2Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButA2Neg.UseVisualStyleBackColor = True
        '
        'ButA1Neg
        '
        Me.ButA1Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButA1Neg.ForeColor = System.Drawing.Color.Black
        Me.ButA1Neg.Image = CType(resources.GetObject("ButA1Neg.Image"), System.Drawing.Image)
        Me.ButA1Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButA1Neg.Location = New System.Drawing.Point(3, 0)
        Me.ButA1Neg.Name = "ButA1Neg"
        Me.ButA1Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButA1Neg.TabIndex = 0
        Me.ButA1Neg.Text = "A1"
        Me.ButA1Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButA1Neg.UseVisualStyleBackColor = True
        '
        'BoxRobotE1E3
        '
        Me.BoxRobotE1E3.BackColor = System.Drawing.Color.Transparent
        Me.BoxRobotE1E3.Controls.Add(Me.ButE3Pos)
        Me.BoxRobotE1E3.Controls.Add(Me.ButE1Pos)
        Me.BoxRobotE1E3.Controls.Add(Me.ButE3Neg)
        Me.BoxRobotE1E3.Controls.Add(Me.ButE2Pos)
        Me.BoxRobotE1E3.Controls.Add(Me.ButE2Neg)
        Me.BoxRobotE1E3.Controls.Add(Me.ButE1Neg)
        Me.BoxRobotE1E3.ForeColor = System.Drawing.Color.Blue
        Me.BoxRobotE1E3.Location = New System.Drawing.Point(575, 376)
        Me.BoxRobotE1E3.Name = "BoxRobotE1E3"
        Me.BoxRobotE1E3.Size = New System.Drawing.Size(102, 132)
        Me.BoxRobotE1E3.TabIndex = 83
        Me.BoxRobotE1E3.Text = "External"
        Me.BoxRobotE1E3.Visible = False
        '
        'ButE3Pos
        '
        Me.ButE3Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE3Pos.ForeColor = System.Drawing.Color.Black
        Me.ButE3Pos.Image = CType(resources.GetObject("ButE3Pos.Image"), System.Drawing.Image)
        Me.ButE3Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE3Pos.Location = New System.Drawing.Point(51, 88)
        Me.ButE3Pos.Name = "ButE3Pos"
        Me.ButE3Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButE3Pos.TabIndex = 5
        Me.ButE3Pos.Text = "E3"
        Me.ButE3Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE3Pos.UseVisualStyleBackColor = True
        '
        'ButE1Pos
        '
        Me.ButE1Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE1Pos.ForeColor = System.Drawing.Color.Black
        Me.ButE1Pos.Image = CType(resources.GetObject("ButE1Pos.Image"), System.Drawing.Image)
        Me.ButE1Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE1Pos.Location = New System.Drawing.Point(51, 0)
        Me.ButE1Pos.Name = "ButE1Pos"
        Me.ButE1Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButE1Pos.TabIndex = 1
        Me.ButE1Pos.Text = "E1"
        Me.ButE1Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE1Pos.UseVisualStyleBackColor = True
        '
        'ButE3Neg
        '
        Me.ButE3Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE3Neg.ForeColor = System.Drawing.Color.Black
        Me.ButE3Neg.Image = CType(resources.GetObject("ButE3Neg.Image"), System.Drawing.Image)
        Me.ButE3Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE3Neg.Location = New System.Drawing.Point(3, 88)
        Me.ButE3Neg.Name = "ButE3Neg"
        Me.ButE3Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButE3Neg.TabIndex = 4
        Me.ButE3Neg.Text = "E3"
        Me.ButE3Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE3Neg.UseVisualStyleBackColor = True
        '
        'ButE2Pos
        '
        Me.ButE2Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE2Pos.ForeColor = System.Drawing.Color.Black
        Me.ButE2Pos.Image = CType(resources.GetObject("ButE2Pos.Image"), System.Drawing.Image)
        Me.ButE2Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE2Pos.Location = New System.Drawing.Point(51, 44)
        Me.ButE2Pos.Name = "ButE2Pos"
        Me.ButE2Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButE2Pos.TabIndex = 3
        Me.ButE2Pos.Text = "E2"
        Me.ButE2Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE2Pos.UseVisualStyleBackColor = True
        '
        'ButE2Neg
        '
        Me.ButE2Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE2Neg.ForeColor = System.Drawing.Color.Black
        Me.ButE2Neg.Image = CType(resources.GetObject("ButE2Neg.Image"), System.Drawing.Image)
        Me.ButE2Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE2Neg.Location = New System.Drawing.Point(3, 44)
        Me.ButE2Neg.Name = "ButE2Neg"
        Me.ButE2Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButE2Neg.TabIndex = 2
        Me.ButE2Neg.Text = "E2"
        Me.ButE2Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE2Neg.UseVisualStyleBackColor = True
        '
        'ButE1Neg
        '
        Me.ButE1Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE1Neg.ForeColor = System.Drawing.Color.Black
        Me.ButE1Neg.Image = CType(resources.GetObject("ButE1Neg.Image"), System.Drawing.Image)
        Me.ButE1Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE1Neg.Location = New System.Drawing.Point(3, 0)
        Me.ButE1Neg.Name = "ButE1Neg"
        Me.ButE1Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButE1Neg.TabIndex = 0
        Me.ButE1Neg.Text = "E1"
        Me.ButE1Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE1Neg.UseVisualStyleBackColor = True
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PictureBox6.Location = New System.Drawing.Point(-4, 146)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(375, 1)
        Me.PictureBox6.TabIndex = 97
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.resIcon.WkpOn32
        Me.PictureBox5.Location = New System.Drawing.Point(2, 1)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 96
        Me.PictureBox5.TabStop = False
        '
        'PictJogType
        '
        Me.PictJogType.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PictJogType.Image = My.Resources.resIcon.JOGTool24_1
        Me.PictJogType.Location = New System.Drawing.Point(1, 148)
        Me.PictJogType.Name = "PictJogType"
        Me.PictJogType.Size = New System.Drawing.Size(16, 16)
        Me.PictJogType.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictJogType.TabIndex = 93
        Me.PictJogType.TabStop = False
        '
        'PnlCoordE
        '
        Me.PnlCoordE.Controls.Add(Me.RadDisplayE7E12)
        Me.PnlCoordE.Controls.Add(Me.PictureBox2)
        Me.PnlCoordE.Controls.Add(Me.RadDisplayE1E6)
        Me.PnlCoordE.Controls.Add(Me.TxtE1E7)
        Me.PnlCoordE.Controls.Add(Me.TxtE2E8)
        Me.PnlCoordE.Controls.Add(Me.TxtE3E9)
        Me.PnlCoordE.Controls.Add(Me.TxtE6E12)
        Me.PnlCoordE.Controls.Add(Me.TxtE4E10)
        Me.PnlCoordE.Controls.Add(Me.TxtE5E11)
        Me.PnlCoordE.Controls.Add(Me.LabE3E9)
        Me.PnlCoordE.Controls.Add(Me.LabE1E7)
        Me.PnlCoordE.Controls.Add(Me.LabE4E10)
        Me.PnlCoordE.Controls.Add(Me.LabE2E8)
        Me.PnlCoordE.Controls.Add(Me.LabE5E11)
        Me.PnlCoordE.Controls.Add(Me.LabE6E12)
        Me.PnlCoordE.Location = New System.Drawing.Point(226, 17)
        Me.PnlCoordE.Name = "PnlCoordE"
        Me.PnlCoordE.Size = New System.Drawing.Size(118, 128)
        Me.PnlCoordE.TabIndex = 94
        '
        'RadDisplayE7E12
        '
        Me.RadDisplayE7E12.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadDisplayE7E12.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadDisplayE7E12.Location = New System.Drawing.Point(59, 109)
        Me.RadDisplayE7E12.Name = "RadDisplayE7E12"
        Me.RadDisplayE7E12.Size = New System.Drawing.Size(56, 20)
        Me.RadDisplayE7E12.TabIndex = 7
        Me.RadDisplayE7E12.Text = "E7 - E12"
        Me.RadDisplayE7E12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadDisplayE7E12.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PictureBox2.Location = New System.Drawing.Point(0, -3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(1, 136)
        Me.PictureBox2.TabIndex = 85
        Me.PictureBox2.TabStop = False
        '
        'RadDisplayE1E6
        '
        Me.RadDisplayE1E6.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadDisplayE1E6.Checked = True
        Me.RadDisplayE1E6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadDisplayE1E6.Location = New System.Drawing.Point(4, 109)
        Me.RadDisplayE1E6.Name = "RadDisplayE1E6"
        Me.RadDisplayE1E6.Size = New System.Drawing.Size(56, 20)
        Me.RadDisplayE1E6.TabIndex = 6
        Me.RadDisplayE1E6.TabStop = True
        Me.RadDisplayE1E6.Text = "E1 - E6"
        Me.RadDisplayE1E6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadDisplayE1E6.UseVisualStyleBackColor = True
        '
        'TxtE1E7
        '
        Me.TxtE1E7.AllowSpace = False
        Me.TxtE1E7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtE1E7.EvaluateExpression = True
        Me.TxtE1E7.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtE1E7.IsNumericalOnly = True
        Me.TxtE1E7.Location = New System.Drawing.Point(32, 5)
        Me.TxtE1E7.Name = "TxtE1E7"
        Me.TxtE1E7.Size = New System.Drawing.Size(80, 13)
        Me.TxtE1E7.TabIndex = 0
        Me.TxtE1E7.Text = "-12345.678"
        Me.TxtE1E7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtE2E8
        '
        Me.TxtE2E8.AllowSpace = False
        Me.TxtE2E8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtE2E8.EvaluateExpression = True
        Me.TxtE2E8.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtE2E8.IsNumericalOnly = True
        Me.TxtE2E8.Location = New System.Drawing.Point(32, 23)
        Me.TxtE2E8.Name = "TxtE2E8"
        Me.TxtE2E8.Size = New System.Drawing.Size(80, 13)
        Me.TxtE2E8.TabIndex = 1
        Me.TxtE2E8.Text = "-12345.678"
        Me.TxtE2E8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtE3E9
        '
        Me.TxtE3E9.AllowSpace = False
        Me.TxtE3E9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtE3E9.EvaluateExpression = True
        Me.TxtE3E9.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtE3E9.IsNumericalOnly = True
        Me.TxtE3E9.Location = New System.Drawing.Point(32, 41)
        Me.TxtE3E9.Name = "TxtE3E9"
        Me.TxtE3E9.Size = New System.Drawing.Size(80, 13)
        Me.TxtE3E9.TabIndex = 2
        Me.TxtE3E9.Text = "-12345.678"
        Me.TxtE3E9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtE6E12
        '
        Me.TxtE6E12.AllowSpace = False
        Me.TxtE6E12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtE6E12.EvaluateExpression = True
        Me.TxtE6E12.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtE6E12.IsNumericalOnly = True
        Me.TxtE6E12.Location = New System.Drawing.Point(32, 95)
        Me.TxtE6E12.Name = "TxtE6E12"
        Me.TxtE6E12.Size = New System.Drawing.Size(80, 13)
        Me.TxtE6E12.TabIndex = 5
        Me.TxtE6E12.Text = "-12345.678"
        Me.TxtE6E12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtE4E10
        '
        Me.TxtE4E10.AllowSpace = False
        Me.TxtE4E10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtE4E10.EvaluateExpression = True
        Me.TxtE4E10.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtE4E10.IsNumericalOnly = True
        Me.TxtE4E10.Location = New System.Drawing.Point(32, 59)
        Me.TxtE4E10.Name = "TxtE4E10"
        Me.TxtE4E10.Size = New System.Drawing.Size(80, 13)
        Me.TxtE4E10.TabIndex = 3
        Me.TxtE4E10.Text = "-12345.678"
        Me.TxtE4E10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtE5E11
        '
        Me.TxtE5E11.AllowSpace = False
        Me.TxtE5E11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtE5E11.EvaluateExpression = True
        Me.TxtE5E11.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtE5E11.IsNumericalOnly = True
        Me.TxtE5E11.Location = New System.Drawing.Point(32, 77)
        Me.TxtE5E11.Name = "TxtE5E11"
        Me.TxtE5E11.Size = New System.Drawing.Size(80, 13)
        Me.TxtE5E11.TabIndex = 4
        Me.TxtE5E11.Text = "-12345.678"
        Me.TxtE5E11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabE3E9
        '
        Me.LabE3E9.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabE3E9.Location = New System.Drawing.Point(1, 38)
        Me.LabE3E9.Name = "LabE3E9"
        Me.LabE3E9.Size = New System.Drawing.Size(34, 19)
        Me.LabE3E9.TabIndex = 77
        Me.LabE3E9.Text = "E3"
        Me.LabE3E9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabE1E7
        '
        Me.LabE1E7.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabE1E7.Location = New System.Drawing.Point(1, 2)
        Me.LabE1E7.Name = "LabE1E7"
        Me.LabE1E7.Size = New System.Drawing.Size(34, 19)
        Me.LabE1E7.TabIndex = 75
        Me.LabE1E7.Text = "E1"
        Me.LabE1E7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabE4E10
        '
        Me.LabE4E10.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabE4E10.Location = New System.Drawing.Point(1, 56)
        Me.LabE4E10.Name = "LabE4E10"
        Me.LabE4E10.Size = New System.Drawing.Size(34, 19)
        Me.LabE4E10.TabIndex = 79
        Me.LabE4E10.Text = "E4"
        Me.LabE4E10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabE2E8
        '
        Me.LabE2E8.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabE2E8.Location = New System.Drawing.Point(1, 20)
        Me.LabE2E8.Name = "LabE2E8"
        Me.LabE2E8.Size = New System.Drawing.Size(34, 19)
        Me.LabE2E8.TabIndex = 77
        Me.LabE2E8.Text = "E2"
        Me.LabE2E8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabE5E11
        '
        Me.LabE5E11.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabE5E11.Location = New System.Drawing.Point(1, 74)
        Me.LabE5E11.Name = "LabE5E11"
        Me.LabE5E11.Size = New System.Drawing.Size(34, 19)
        Me.LabE5E11.TabIndex = 84
        Me.LabE5E11.Text = "E5"
        Me.LabE5E11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabE6E12
        '
        Me.LabE6E12.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabE6E12.Location = New System.Drawing.Point(1, 92)
        Me.LabE6E12.Name = "LabE6E12"
        Me.LabE6E12.Size = New System.Drawing.Size(34, 19)
        Me.LabE6E12.TabIndex = 83
        Me.LabE6E12.Text = "E6"
        Me.LabE6E12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PnlCoordTCP
        '
        Me.PnlCoordTCP.Controls.Add(Me.TxtCoordPositionX)
        Me.PnlCoordTCP.Controls.Add(Me.TxtCoordPositionY)
        Me.PnlCoordTCP.Controls.Add(Me.PictureBox1)
        Me.PnlCoordTCP.Controls.Add(Me.TxtCoordPositionR4)
        Me.PnlCoordTCP.Controls.Add(Me.PicSeparator)
        Me.PnlCoordTCP.Controls.Add(Me.TxtCoordPositionZ)
        Me.PnlCoordTCP.Controls.Add(Me.TxtCoordPositionR3)
        Me.PnlCoordTCP.Controls.Add(Me.TxtCoordPositionR1)
        Me.PnlCoordTCP.Controls.Add(Me.TxtCoordPositionR2)
        Me.PnlCoordTCP.Controls.Add(Me.LabCoordPositionZ)
        Me.PnlCoordTCP.Controls.Add(Me.LabCoordPositionX)
        Me.PnlCoordTCP.Controls.Add(Me.LabCoordPositionR1)
        Me.PnlCoordTCP.Controls.Add(Me.LabCoordPositionY)
        Me.PnlCoordTCP.Controls.Add(Me.LabCoordPositionR2)
        Me.PnlCoordTCP.Controls.Add(Me.LabCoordPositionR4)
        Me.PnlCoordTCP.Controls.Add(Me.LabCoordPositionR3)
        Me.PnlCoordTCP.Location = New System.Drawing.Point(0, 17)
        Me.PnlCoordTCP.Name = "PnlCoordTCP"
        Me.PnlCoordTCP.Size = New System.Drawing.Size(110, 130)
        Me.PnlCoordTCP.TabIndex = 92
        '
        'TxtCoordPositionX
        '
        Me.TxtCoordPositionX.AllowSpace = False
        Me.TxtCoordPositionX.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtCoordPositionX.EvaluateExpression = True
        Me.TxtCoordPositionX.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCoordPositionX.IsNumericalOnly = True
        Me.TxtCoordPositionX.Location = New System.Drawing.Point(24, 5)
        Me.TxtCoordPositionX.Name = "TxtCoordPositionX"
        Me.TxtCoordPositionX.Size = New System.Drawing.Size(80, 13)
        Me.TxtCoordPositionX.TabIndex = 0
        Me.TxtCoordPositionX.Text = "-12345.678"
        Me.TxtCoordPositionX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtCoordPositionY
        '
        Me.TxtCoordPositionY.AllowSpace = False
        Me.TxtCoordPositionY.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtCoordPositionY.EvaluateExpression = True
        Me.TxtCoordPositionY.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCoordPositionY.IsNumericalOnly = True
        Me.TxtCoordPositionY.Location = New System.Drawing.Point(24, 23)
        Me.TxtCoordPositionY.Name = "TxtCoordPositionY"
        Me.TxtCoordPositionY.Size = New System.Drawing.Size(80, 13)
        Me.TxtCoordPositionY.TabIndex = 1
        Me.TxtCoordPositionY.Text = "-12345.678"
        Me.TxtCoordPositionY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PictureBox1.Location = New System.Drawing.Point(0, 55)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(118, 1)
        Me.PictureBox1.TabIndex = 87
        Me.PictureBox1.TabStop = False
        '
        'TxtCoordPositionR4
        '
        Me.TxtCoordPositionR4.AllowSpace = False
        Me.TxtCoordPositionR4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtCoordPositionR4.EvaluateExpression = True
        Me.TxtCoordPositionR4.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCoordPositionR4.IsNumericalOnly = True
        Me.TxtCoordPositionR4.Location = New System.Drawing.Point(24, 113)
        Me.TxtCoordPositionR4.Name = "TxtCoordPositionR4"
        Me.TxtCoordPositionR4.Size = New System.Drawing.Size(80, 13)
        Me.TxtCoordPositionR4.TabIndex = 6
        Me.TxtCoordPositionR4.Text = "-0.123456"
        Me.TxtCoordPositionR4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PicSeparator
        '
        Me.PicSeparator.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PicSeparator.Location = New System.Drawing.Point(109, 0)
        Me.PicSeparator.Name = "PicSeparator"
        Me.PicSeparator.Size = New System.Drawing.Size(1, 136)
        Me.PicSeparator.TabIndex = 78
        Me.PicSeparator.TabStop = False
        '
        'TxtCoordPositionZ
        '
        Me.TxtCoordPositionZ.AllowSpace = False
        Me.TxtCoordPositionZ.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtCoordPositionZ.EvaluateExpression = True
        Me.TxtCoordPositionZ.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCoordPositionZ.IsNumericalOnly = True
        Me.TxtCoordPositionZ.Location = New System.Drawing.Point(24, 41)
        Me.TxtCoordPositionZ.Name = "TxtCoordPositionZ"
        Me.TxtCoordPositionZ.Size = New System.Drawing.Size(80, 13)
        Me.TxtCoordPositionZ.TabIndex = 2
        Me.TxtCoordPositionZ.Text = "-12345.678"
        Me.TxtCoordPositionZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtCoordPositionR3
        '
        Me.TxtCoordPositionR3.AllowSpace = False
        Me.TxtCoordPositionR3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtCoordPositionR3.EvaluateExpression = True
        Me.TxtCoordPositionR3.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCoordPositionR3.IsNumericalOnly = True
        Me.TxtCoordPositionR3.Location = New System.Drawing.Point(24, 95)
        Me.TxtCoordPositionR3.Name = "TxtCoordPositionR3"
        Me.TxtCoordPositionR3.Size = New System.Drawing.Size(80, 13)
        Me.TxtCoordPositionR3.TabIndex = 5
        Me.TxtCoordPositionR3.Text = "-0.123456"
        Me.TxtCoordPositionR3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtCoordPositionR1
        '
        Me.TxtCoordPositionR1.AllowSpace = False
        Me.TxtCoordPositionR1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtCoordPositionR1.EvaluateExpression = True
        Me.TxtCoordPositionR1.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCoordPositionR1.IsNumericalOnly = True
        Me.TxtCoordPositionR1.Location = New System.Drawing.Point(24, 59)
        Me.TxtCoordPositionR1.Name = "TxtCoordPositionR1"
        Me.TxtCoordPositionR1.Size = New System.Drawing.Size(80, 13)
        Me.TxtCoordPositionR1.TabIndex = 3
        Me.TxtCoordPositionR1.Text = "-0.123456"
        Me.TxtCoordPositionR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtCoordPositionR2
        '
        Me.TxtCoordPositionR2.AllowSpace = False
        Me.TxtCoordPositionR2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtCoordPositionR2.EvaluateExpression = True
        Me.TxtCoordPositionR2.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCoordPositionR2.IsNumericalOnly = True
        Me.TxtCoordPositionR2.Location = New System.Drawing.Point(24, 77)
        Me.TxtCoordPositionR2.Name = "TxtCoordPositionR2"
        Me.TxtCoordPositionR2.Size = New System.Drawing.Size(80, 13)
        Me.TxtCoordPositionR2.TabIndex = 4
        Me.TxtCoordPositionR2.Text = "-0.123456"
        Me.TxtCoordPositionR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabCS
        '
        Me.LabCS.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LabCS.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LabCS.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCS.ForeColor = System.Drawing.Color.Black
        Me.LabCS.Location = New System.Drawing.Point(17, 147)
        Me.LabCS.Name = "LabCS"
        Me.LabCS.Size = New System.Drawing.Size(210, 16)
        Me.LabCS.TabIndex = 92
        Me.LabCS.Text = "User:"
        Me.LabCS.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'PnlCoordA
        '
        Me.PnlCoordA.Controls.Add(Me.TxtA7)
        Me.PnlCoordA.Controls.Add(Me.LabA7)
        Me.PnlCoordA.Controls.Add(Me.TxtA1)
        Me.PnlCoordA.Controls.Add(Me.TxtA2)
        Me.PnlCoordA.Controls.Add(Me.TxtA3)
        Me.PnlCoordA.Controls.Add(Me.TxtA6)
        Me.PnlCoordA.Controls.Add(Me.TxtA4)
        Me.PnlCoordA.Controls.Add(Me.TxtA5)
        Me.PnlCoordA.Controls.Add(Me.LabA3)
        Me.PnlCoordA.Controls.Add(Me.LabA1)
        Me.PnlCoordA.Controls.Add(Me.LabA4)
        Me.PnlCoordA.Controls.Add(Me.LabA2)
        Me.PnlCoordA.Controls.Add(Me.LabA5)
        Me.PnlCoordA.Controls.Add(Me.LabA6)
        Me.PnlCoordA.Location = New System.Drawing.Point(109, 17)
        Me.PnlCoordA.Name = "PnlCoordA"
        Me.PnlCoordA.Size = New System.Drawing.Size(118, 128)
        Me.PnlCoordA.TabIndex = 93
        '
        'TxtA7
        '
        Me.TxtA7.AllowSpace = False
        Me.TxtA7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtA7.EvaluateExpression = True
        Me.TxtA7.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtA7.IsNumericalOnly = True
        Me.TxtA7.Location = New System.Drawing.Point(32, 113)
        Me.TxtA7.Name = "TxtA7"
        Me.TxtA7.Size = New System.Drawing.Size(80, 13)
        Me.TxtA7.TabIndex = 6
        Me.TxtA7.Text = "-12345.678"
        Me.TxtA7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtA7.Visible = False
        '
        'LabA7
        '
        Me.LabA7.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabA7.Location = New System.Drawing.Point(0, 110)
        Me.LabA7.Name = "LabA7"
        Me.LabA7.Size = New System.Drawing.Size(34, 19)
        Me.LabA7.TabIndex = 86
        Me.LabA7.Text = "A7"
        Me.LabA7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabA7.Visible = False
        '
        'TxtA1
        '
        Me.TxtA1.AllowSpace = False
        Me.TxtA1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtA1.EvaluateExpression = True
        Me.TxtA1.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtA1.IsNumericalOnly = True
        Me.TxtA1.Location = New System.Drawing.Point(32, 5)
        Me.TxtA1.Name = "TxtA1"
        Me.TxtA1.Size = New System.Drawing.Size(80, 13)
        Me.TxtA1.TabIndex = 0
        Me.TxtA1.Text = "-12345.678"
        Me.TxtA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtA2
        '
        Me.TxtA2.AllowSpace = False
        Me.TxtA2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtA2.EvaluateExpression = True
        Me.TxtA2.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtA2.IsNumericalOnly = True
        Me.TxtA2.Location = New System.Drawing.Point(32, 23)
        Me.TxtA2.Name = "TxtA2"
        Me.TxtA2.Size = New System.Drawing.Size(80, 13)
        Me.TxtA2.TabIndex = 1
        Me.TxtA2.Text = "-12345.678"
        Me.TxtA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtA3
        '
        Me.TxtA3.AllowSpace = False
        Me.TxtA3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtA3.EvaluateExpression = True
        Me.TxtA3.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtA3.IsNumericalOnly = True
        Me.TxtA3.Location = New System.Drawing.Point(32, 41)
        Me.TxtA3.Name = "TxtA3"
        Me.TxtA3.Size = New System.Drawing.Size(80, 13)
        Me.TxtA3.TabIndex = 2
        Me.TxtA3.Text = "-12345.678"
        Me.TxtA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtA6
        '
        Me.TxtA6.AllowSpace = False
        Me.TxtA6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtA6.EvaluateExpression = True
        Me.TxtA6.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtA6.IsNumericalOnly = True
        Me.TxtA6.Location = New System.Drawing.Point(32, 95)
        Me.TxtA6.Name = "TxtA6"
        Me.TxtA6.Size = New System.Drawing.Size(80, 13)
        Me.TxtA6.TabIndex = 5
        Me.TxtA6.Text = "-12345.678"
        Me.TxtA6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtA4
        '
        Me.TxtA4.AllowSpace = False
        Me.TxtA4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtA4.EvaluateExpression = True
        Me.TxtA4.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtA4.IsNumericalOnly = True
        Me.TxtA4.Location = New System.Drawing.Point(32, 59)
        Me.TxtA4.Name = "TxtA4"
        Me.TxtA4.Size = New System.Drawing.Size(80, 13)
        Me.TxtA4.TabIndex = 3
        Me.TxtA4.Text = "-12345.678"
        Me.TxtA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtA5
        '
        Me.TxtA5.AllowSpace = False
        Me.TxtA5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtA5.EvaluateExpression = True
        Me.TxtA5.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtA5.IsNumericalOnly = True
        Me.TxtA5.Location = New System.Drawing.Point(32, 77)
        Me.TxtA5.Name = "TxtA5"
        Me.TxtA5.Size = New System.Drawing.Size(80, 13)
        Me.TxtA5.TabIndex = 4
        Me.TxtA5.Text = "-12345.678"
        Me.TxtA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabA3
        '
        Me.LabA3.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabA3.Location = New System.Drawing.Point(0, 38)
        Me.LabA3.Name = "LabA3"
        Me.LabA3.Size = New System.Drawing.Size(34, 19)
        Me.LabA3.TabIndex = 77
        Me.LabA3.Text = "A3"
        Me.LabA3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabA1
        '
        Me.LabA1.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabA1.Location = New System.Drawing.Point(0, 2)
        Me.LabA1.Name = "LabA1"
        Me.LabA1.Size = New System.Drawing.Size(34, 19)
        Me.LabA1.TabIndex = 75
        Me.LabA1.Text = "A1"
        Me.LabA1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabA4
        '
        Me.LabA4.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabA4.Location = New System.Drawing.Point(0, 56)
        Me.LabA4.Name = "LabA4"
        Me.LabA4.Size = New System.Drawing.Size(34, 19)
        Me.LabA4.TabIndex = 79
        Me.LabA4.Text = "A4"
        Me.LabA4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabA2
        '
        Me.LabA2.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabA2.Location = New System.Drawing.Point(0, 20)
        Me.LabA2.Name = "LabA2"
        Me.LabA2.Size = New System.Drawing.Size(34, 19)
        Me.LabA2.TabIndex = 77
        Me.LabA2.Text = "A2"
        Me.LabA2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabA5
        '
        Me.LabA5.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabA5.Location = New System.Drawing.Point(0, 74)
        Me.LabA5.Name = "LabA5"
        Me.LabA5.Size = New System.Drawing.Size(34, 19)
        Me.LabA5.TabIndex = 84
        Me.LabA5.Text = "A5"
        Me.LabA5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabA6
        '
        Me.LabA6.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabA6.Location = New System.Drawing.Point(0, 92)
        Me.LabA6.Name = "LabA6"
        Me.LabA6.Size = New System.Drawing.Size(34, 19)
        Me.LabA6.TabIndex = 83
        Me.LabA6.Text = "A6"
        Me.LabA6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabOriginWorkplaneName
        '
        Me.LabOriginWorkplaneName.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LabOriginWorkplaneName.ContextMenuStrip = Me.CMSOrigin
        Me.LabOriginWorkplaneName.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabOriginWorkplaneName.ForeColor = System.Drawing.Color.Blue
        Me.LabOriginWorkplaneName.Location = New System.Drawing.Point(18, 1)
        Me.LabOriginWorkplaneName.Name = "LabOriginWorkplaneName"
        Me.LabOriginWorkplaneName.Size = New System.Drawing.Size(347, 16)
        Me.LabOriginWorkplaneName.TabIndex = 95
        Me.LabOriginWorkplaneName.Text = "<WorkplaneName>"
        Me.LabOriginWorkplaneName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CMSOrigin
        '
        Me.CMSOrigin.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WorkplaneToolStripMenuItem, Me.ToolStripSeparator1, Me.ToolStripMenuItem2, Me.WorkplaneToolStripMenuItem1})
        Me.CMSOrigin.Name = "CMSOrigin"
        Me.CMSOrigin.Size = New System.Drawing.Size(132, 76)
        '
        'WorkplaneToolStripMenuItem
        '
        Me.WorkplaneToolStripMenuItem.Image = My.Resources.resIcon.WkpOn32
        Me.WorkplaneToolStripMenuItem.Name = "WorkplaneToolStripMenuItem"
        Me.WorkplaneToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.WorkplaneToolStripMenuItem.Text = "Workplane"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(128, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Image = My.Resources.resIcon.WkpRed32_1
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(131, 22)
        Me.ToolStripMenuItem2.Text = "Workplane"
        '
        'WorkplaneToolStripMenuItem1
        '
        Me.WorkplaneToolStripMenuItem1.Image = My.Resources.resIcon.WkpGreen32_1
        Me.WorkplaneToolStripMenuItem1.Name = "WorkplaneToolStripMenuItem1"
        Me.WorkplaneToolStripMenuItem1.Size = New System.Drawing.Size(131, 22)
        Me.WorkplaneToolStripMenuItem1.Text = "Workplane"
        '
        'LabUserWorkplaneName
        '
        Me.LabUserWorkplaneName.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LabUserWorkplaneName.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LabUserWorkplaneName.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabUserWorkplaneName.ForeColor = System.Drawing.Color.Blue
        Me.LabUserWorkplaneName.Location = New System.Drawing.Point(17, 148)
        Me.LabUserWorkplaneName.Name = "LabUserWorkplaneName"
        Me.LabUserWorkplaneName.Size = New System.Drawing.Size(346, 16)
        Me.LabUserWorkplaneName.TabIndex = 93
        Me.LabUserWorkplaneName.Text = "<WorkplaneName>"
        Me.LabUserWorkplaneName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabUserWorkplaneName.Visible = False
        '
        'CMSUser
        '
        Me.CMSUser.Name = "CMSOrigin"
        Me.CMSUser.Size = New System.Drawing.Size(61, 4)
        '
        'ListPoints
        '
        Me.ListPoints.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListPoints.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ListPoints.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListPoints.FormattingEnabled = True
        Me.ListPoints.HorizontalScrollbar = True
        Me.ListPoints.ItemHeight = 15
        Me.ListPoints.Location = New System.Drawing.Point(-1, -1)
        Me.ListPoints.Name = "ListPoints"
        Me.ListPoints.Size = New System.Drawing.Size(85, 169)
        Me.ListPoints.TabIndex = 1
        '
        'PnlProgram
        '
        Me.PnlProgram.BackColor = System.Drawing.Color.White
        Me.PnlProgram.Controls.Add(Me.ListPoints)
        Me.PnlProgram.Controls.Add(Me.PnlSettingSpeed)
        Me.PnlProgram.Controls.Add(Me.ToolStripTeachAndLearn)
        Me.PnlProgram.Location = New System.Drawing.Point(396, 178)
        Me.PnlProgram.Name = "PnlProgram"
        Me.PnlProgram.Size = New System.Drawing.Size(364, 167)
        Me.PnlProgram.TabIndex = 95
        Me.PnlProgram.Visible = False
        '
        'PnlSettingSpeed
        '
        Me.PnlSettingSpeed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlSettingSpeed.Controls.Add(Me.TxtFeedrate)
        Me.PnlSettingSpeed.Controls.Add(Me.LabFeedrate)
        Me.PnlSettingSpeed.Location = New System.Drawing.Point(86, 1)
        Me.PnlSettingSpeed.Name = "PnlSettingSpeed"
        Me.PnlSettingSpeed.Size = New System.Drawing.Size(277, 29)
        Me.PnlSettingSpeed.TabIndex = 98
        '
        'TxtFeedrate
        '
        Me.TxtFeedrate.AllowSpace = False
        Me.TxtFeedrate.EvaluateExpression = True
        Me.TxtFeedrate.IsNumericalOnly = True
        Me.TxtFeedrate.Location = New System.Drawing.Point(194, 3)
        Me.TxtFeedrate.Name = "TxtFeedrate"
        Me.TxtFeedrate.Size = New System.Drawing.Size(80, 20)
        Me.TxtFeedrate.TabIndex = 1
        Me.TxtFeedrate.Text = "1000"
        Me.TxtFeedrate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabFeedrate
        '
        Me.LabFeedrate.Location = New System.Drawing.Point(3, 3)
        Me.LabFeedrate.Name = "LabFeedrate"
        Me.LabFeedrate.Size = New System.Drawing.Size(185, 20)
        Me.LabFeedrate.TabIndex = 97
        Me.LabFeedrate.Text = "Feed rate (mm/min)"
        Me.LabFeedrate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripTeachAndLearn
        '
        Me.ToolStripTeachAndLearn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStripTeachAndLearn.AutoSize = False
        Me.ToolStripTeachAndLearn.BackColor = System.Drawing.Color.White
        Me.ToolStripTeachAndLearn.ClickThrough = True
        Me.ToolStripTeachAndLearn.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripTeachAndLearn.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripTeachAndLearn.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMenuMoveType, Me.TSTeachAddEnd, Me.TSTeachAdd, Me.ToolStripSeparator6, Me.TSTeachMoveUp, Me.TSTeachMoveDown, Me.TSTeachDelete})
        Me.ToolStripTeachAndLearn.Location = New System.Drawing.Point(86, 127)
        Me.ToolStripTeachAndLearn.Name = "ToolStripTeachAndLearn"
        Me.ToolStripTeachAndLearn.Padding = New System.Windows.Forms.Padding(2, 0, 1, 0)
        Me.ToolStripTeachAndLearn.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStripTeachAndLearn.Size = New System.Drawing.Size(276, 39)
        Me.ToolStripTeachAndLearn.TabIndex = 94
        '
        'TSMenuMoveType
        '
        Me.TSMenuMoveType.AutoSize = False
        Me.TSMenuMoveType.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSMenuMoveType.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMenuJointMove, Me.TSMenuLinearMove})
        Me.TSMenuMoveType.Image = My.Resources.resIcon.Joint24x12_1
        Me.TSMenuMoveType.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSMenuMoveType.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSMenuMoveType.Name = "TSMenuMoveType"
        Me.TSMenuMoveType.Size = New System.Drawing.Size(44, 32)
        Me.TSMenuMoveType.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'TSMenuJointMove
        '
        Me.TSMenuJointMove.Image = My.Resources.resIcon.Joint24x12_1
        Me.TSMenuJointMove.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSMenuJointMove.Name = "TSMenuJointMove"
        Me.TSMenuJointMove.Size = New System.Drawing.Size(147, 22)
        Me.TSMenuJointMove.Text = "Joint Move"
        '
        'TSMenuLinearMove
        '
        Me.TSMenuLinearMove.Image = My.Resources.resIcon.Linear24x12_1
        Me.TSMenuLinearMove.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSMenuLinearMove.Name = "TSMenuLinearMove"
        Me.TSMenuLinearMove.Size = New System.Drawing.Size(147, 22)
        Me.TSMenuLinearMove.Text = "Linear Move"
        '
        'TSTeachAddEnd
        '
        Me.TSTeachAddEnd.AutoSize = False
        Me.TSTeachAddEnd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSTeachAddEnd.Image = My.Resources.resIcon.AddAdd24_1
        Me.TSTeachAddEnd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSTeachAddEnd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSTeachAddEnd.Name = "TSTeachAddEnd"
        Me.TSTeachAddEnd.Size = New System.Drawing.Size(32, 32)
        Me.TSTeachAddEnd.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'TSTeachAdd
        '
        Me.TSTeachAdd.AutoSize = False
        Me.TSTeachAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSTeachAdd.Image = My.Resources.resIcon.AddInsert24_1
        Me.TSTeachAdd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSTeachAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSTeachAdd.Name = "TSTeachAdd"
        Me.TSTeachAdd.Size = New System.Drawing.Size(32, 32)
        Me.TSTeachAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 39)
        '
        'TSTeachMoveUp
        '
        Me.TSTeachMoveUp.AutoSize = False
        Me.TSTeachMoveUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSTeachMoveUp.Enabled = False
        Me.TSTeachMoveUp.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSTeachMoveUp.Image = My.Resources.resIcon.MoveUp24_1
        Me.TSTeachMoveUp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSTeachMoveUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSTeachMoveUp.Name = "TSTeachMoveUp"
        Me.TSTeachMoveUp.Size = New System.Drawing.Size(32, 32)
        Me.TSTeachMoveUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TSTeachMoveUp.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'TSTeachMoveDown
        '
        Me.TSTeachMoveDown.AutoSize = False
        Me.TSTeachMoveDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSTeachMoveDown.Enabled = False
        Me.TSTeachMoveDown.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSTeachMoveDown.Image = My.Resources.resIcon.MoveDown24_1
        Me.TSTeachMoveDown.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSTeachMoveDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSTeachMoveDown.Name = "TSTeachMoveDown"
        Me.TSTeachMoveDown.Size = New System.Drawing.Size(32, 32)
        Me.TSTeachMoveDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TSTeachMoveDown.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'TSTeachDelete
        '
        Me.TSTeachDelete.AutoSize = False
        Me.TSTeachDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSTeachDelete.Enabled = False
        Me.TSTeachDelete.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSTeachDelete.Image = My.Resources.resIcon.Remove24_1
        Me.TSTeachDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSTeachDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSTeachDelete.Name = "TSTeachDelete"
        Me.TSTeachDelete.Size = New System.Drawing.Size(32, 32)
        Me.TSTeachDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TSTeachDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'LabInformations
        '
        Me.LabInformations.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabInformations.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LabInformations.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabInformations.Location = New System.Drawing.Point(1, -1)
        Me.LabInformations.Name = "LabInformations"
        Me.LabInformations.Size = New System.Drawing.Size(329, 24)
        Me.LabInformations.TabIndex = 0
        Me.LabInformations.Text = "Information..."
        Me.LabInformations.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButTLClose
        '
        Me.ButTLClose.Enabled = False
        Me.ButTLClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ButTLClose.ForeColor = System.Drawing.Color.Black
        Me.ButTLClose.Image = My.Resources.resIcon.Exit24_1
        Me.ButTLClose.Location = New System.Drawing.Point(106, 285)
        Me.ButTLClose.Name = "ButTLClose"
        Me.ButTLClose.Size = New System.Drawing.Size(36, 36)
        Me.ButTLClose.TabIndex = 5
        Me.ButTLClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButTLClose.UseVisualStyleBackColor = True
        '
        'ButTLOpen
        '
        Me.ButTLOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ButTLOpen.ForeColor = System.Drawing.Color.Black
        Me.ButTLOpen.Image = My.Resources.resIcon.Open24_1
        Me.ButTLOpen.Location = New System.Drawing.Point(106, 249)
        Me.ButTLOpen.Name = "ButTLOpen"
        Me.ButTLOpen.Size = New System.Drawing.Size(36, 36)
        Me.ButTLOpen.TabIndex = 3
        Me.ButTLOpen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButTLOpen.UseVisualStyleBackColor = True
        '
        'ButTLNew
        '
        Me.ButTLNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ButTLNew.ForeColor = System.Drawing.Color.Black
        Me.ButTLNew.Image = My.Resources.resIcon.New24_1
        Me.ButTLNew.Location = New System.Drawing.Point(70, 267)
        Me.ButTLNew.Name = "ButTLNew"
        Me.ButTLNew.Size = New System.Drawing.Size(36, 36)
        Me.ButTLNew.TabIndex = 2
        Me.ButTLNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButTLNew.UseVisualStyleBackColor = True
        '
        'ButTLSave
        '
        Me.ButTLSave.Enabled = False
        Me.ButTLSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ButTLSave.ForeColor = System.Drawing.Color.Black
        Me.ButTLSave.Image = My.Resources.resIcon.Save24_1
        Me.ButTLSave.Location = New System.Drawing.Point(142, 267)
        Me.ButTLSave.Name = "ButTLSave"
        Me.ButTLSave.Size = New System.Drawing.Size(36, 36)
        Me.ButTLSave.TabIndex = 4
        Me.ButTLSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButTLSave.UseVisualStyleBackColor = True
        '
        'ButTLStop
        '
        Me.ButTLStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ButTLStop.ForeColor = System.Drawing.Color.Black
        Me.ButTLStop.Image = My.Resources.resIcon.Stop32
        Me.ButTLStop.Location = New System.Drawing.Point(276, 264)
        Me.ButTLStop.Name = "ButTLStop"
        Me.ButTLStop.Size = New System.Drawing.Size(42, 42)
        Me.ButTLStop.TabIndex = 7
        Me.ButTLStop.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButTLStop.UseVisualStyleBackColor = True
        '
        'ButTLPlay
        '
        Me.ButTLPlay.Enabled = False
        Me.ButTLPlay.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ButTLPlay.ForeColor = System.Drawing.Color.Black
        Me.ButTLPlay.Image = My.Resources.resIcon.Play32_4
        Me.ButTLPlay.Location = New System.Drawing.Point(234, 264)
        Me.ButTLPlay.Name = "ButTLPlay"
        Me.ButTLPlay.Size = New System.Drawing.Size(42, 42)
        Me.ButTLPlay.TabIndex = 6
        Me.ButTLPlay.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButTLPlay.UseVisualStyleBackColor = True
        '
        'BoxRobotA4A6
        '
        Me.BoxRobotA4A6.BackColor = System.Drawing.Color.Transparent
        Me.BoxRobotA4A6.Controls.Add(Me.ButA4Neg)
        Me.BoxRobotA4A6.Controls.Add(Me.ButA6Pos)
        Me.BoxRobotA4A6.Controls.Add(Me.ButA5Neg)
        Me.BoxRobotA4A6.Controls.Add(Me.ButA5Pos)
        Me.BoxRobotA4A6.Controls.Add(Me.ButA6Neg)
        Me.BoxRobotA4A6.Controls.Add(Me.ButA4Pos)
        Me.BoxRobotA4A6.ForeColor = System.Drawing.Color.Blue
        Me.BoxRobotA4A6.Location = New System.Drawing.Point(465, 376)
        Me.BoxRobotA4A6.Name = "BoxRobotA4A6"
        Me.BoxRobotA4A6.Size = New System.Drawing.Size(102, 132)
        Me.BoxRobotA4A6.TabIndex = 83
        Me.BoxRobotA4A6.Text = "Robot"
        Me.BoxRobotA4A6.Visible = False
        '
        'ButA4Neg
        '
        Me.ButA4Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButA4Neg.ForeColor = System.Drawing.Color.Black
        Me.ButA4Neg.Image = CType(resources.GetObject("ButA4Neg.Image"), System.Drawing.Image)
        Me.ButA4Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButA4Neg.Location = New System.Drawing.Point(3, 0)
        Me.ButA4Neg.Name = "ButA4Neg"
        Me.ButA4Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButA4Neg.TabIndex = 0
        Me.ButA4Neg.Text = "A4"
        Me.ButA4Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButA4Neg.UseVisualStyleBackColor = True
        '
        'ButA6Pos
        '
        Me.ButA6Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButA6Pos.ForeColor = System.Drawing.Color.Black
        Me.ButA6Pos.Image = CType(resources.GetObject("ButA6Pos.Image"), System.Drawing.Image)
        Me.ButA6Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButA6Pos.Location = New System.Drawing.Point(51, 88)
        Me.ButA6Pos.Name = "ButA6Pos"
        Me.ButA6Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButA6Pos.TabIndex = 5
        Me.ButA6Pos.Text = "A6"
        Me.ButA6Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButA6Pos.UseVisualStyleBackColor = True
        '
        'ButA5Neg
        '
        Me.ButA5Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButA5Neg.ForeColor = System.Drawing.Color.Black
        Me.ButA5Neg.Image = CType(resources.GetObject("ButA5Neg.Image"), System.Drawing.Image)
        Me.ButA5Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButA5Neg.Location = New System.Drawing.Point(3, 44)
        Me.ButA5Neg.Name = "ButA5Neg"
        Me.ButA5Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButA5Neg.TabIndex = 2
        Me.ButA5Neg.Text = "A5"
        Me.ButA5Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButA5Neg.UseVisualStyleBackColor = True
        '
        'ButA5Pos
        '
        Me.ButA5Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButA5Pos.ForeColor = System.Drawing.Color.Black
        Me.ButA5Pos.Image = CType(resources.GetObject("ButA5Pos.Image"), System.Drawing.Image)
        Me.ButA5Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButA5Pos.Location = New System.Drawing.Point(51, 44)
        Me.ButA5Pos.Name = "ButA5Pos"
        Me.ButA5Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButA5Pos.TabIndex = 3
        Me.ButA5Pos.Text = "A5"
        Me.ButA5Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButA5Pos.UseVisualStyleBackColor = True
        '
        'ButA6Neg
        '
        Me.ButA6Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButA6Neg.ForeColor = System.Drawing.Color.Black
        Me.ButA6Neg.Image = CType(resources.GetObject("ButA6Neg.Image"), System.Drawing.Image)
        Me.ButA6Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButA6Neg.Location = New System.Drawing.Point(3, 88)
        Me.ButA6Neg.Name = "ButA6Neg"
        Me.ButA6Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButA6Neg.TabIndex = 4
        Me.ButA6Neg.Text = "A6"
        Me.ButA6Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButA6Neg.UseVisualStyleBackColor = True
        '
        'ButA4Pos
        '
        Me.ButA4Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButA4Pos.ForeColor = System.Drawing.Color.Black
        Me.ButA4Pos.Image = CType(resources.GetObject("ButA4Pos.Image"), System.Drawing.Image)
        Me.ButA4Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButA4Pos.Location = New System.Drawing.Point(51, 0)
        Me.ButA4Pos.Name = "ButA4Pos"
        Me.ButA4Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButA4Pos.TabIndex = 1
        Me.ButA4Pos.Text = "A4"
        Me.ButA4Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButA4Pos.UseVisualStyleBackColor = True
        '
        'BoxRobotE4E6
        '
        Me.BoxRobotE4E6.BackColor = System.Drawing.Color.Transparent
        Me.BoxRobotE4E6.Controls.Add(Me.ButE4Neg)
        Me.BoxRobotE4E6.Controls.Add(Me.ButE6Pos)
        Me.BoxRobotE4E6.Controls.Add(Me.ButE5Neg)
        Me.BoxRobotE4E6.Controls.Add(Me.ButE5Pos)
        Me.BoxRobotE4E6.Controls.Add(Me.ButE4Pos)
        Me.BoxRobotE4E6.Controls.Add(Me.ButE6Neg)
        Me.BoxRobotE4E6.ForeColor = System.Drawing.Color.Blue
        Me.BoxRobotE4E6.Location = New System.Drawing.Point(678, 376)
        Me.BoxRobotE4E6.Name = "BoxRobotE4E6"
        Me.BoxRobotE4E6.Size = New System.Drawing.Size(102, 132)
        Me.BoxRobotE4E6.TabIndex = 84
        Me.BoxRobotE4E6.Text = "External"
        Me.BoxRobotE4E6.Visible = False
        '
        'ButE4Neg
        '
        Me.ButE4Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE4Neg.ForeColor = System.Drawing.Color.Black
        Me.ButE4Neg.Image = CType(resources.GetObject("ButE4Neg.Image"), System.Drawing.Image)
        Me.ButE4Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE4Neg.Location = New System.Drawing.Point(3, 0)
        Me.ButE4Neg.Name = "ButE4Neg"
        Me.ButE4Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButE4Neg.TabIndex = 0
        Me.ButE4Neg.Text = "E4"
        Me.ButE4Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE4Neg.UseVisualStyleBackColor = True
        '
        'ButE6Pos
        '
        Me.ButE6Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE6Pos.ForeColor = System.Drawing.Color.Black
        Me.ButE6Pos.Image = CType(resources.GetObject("ButE6Pos.Image"), System.Drawing.Image)
        Me.ButE6Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE6Pos.Location = New System.Drawing.Point(51, 88)
        Me.ButE6Pos.Name = "ButE6Pos"
        Me.ButE6Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButE6Pos.TabIndex = 5
        Me.ButE6Pos.Text = "E6"
        Me.ButE6Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE6Pos.UseVisualStyleBackColor = True
        '
        'ButE5Neg
        '
        Me.ButE5Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE5Neg.ForeColor = System.Drawing.Color.Black
        Me.ButE5Neg.Image = CType(resources.GetObject("ButE5Neg.Image"), System.Drawing.Image)
        Me.ButE5Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE5Neg.Location = New System.Drawing.Point(3, 44)
        Me.ButE5Neg.Name = "ButE5Neg"
        Me.ButE5Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButE5Neg.TabIndex = 2
        Me.ButE5Neg.Text = "E5"
        Me.ButE5Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE5Neg.UseVisualStyleBackColor = True
        '
        'ButE5Pos
        '
        Me.ButE5Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE5Pos.ForeColor = System.Drawing.Color.Black
        Me.ButE5Pos.Image = CType(resources.GetObject("ButE5Pos.Image"), System.Drawing.Image)
        Me.ButE5Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE5Pos.Location = New System.Drawing.Point(51, 44)
        Me.ButE5Pos.Name = "ButE5Pos"
        Me.ButE5Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButE5Pos.TabIndex = 3
        Me.ButE5Pos.Text = "E5"
        Me.ButE5Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE5Pos.UseVisualStyleBackColor = True
        '
        'ButE4Pos
        '
        Me.ButE4Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE4Pos.ForeColor = System.Drawing.Color.Black
        Me.ButE4Pos.Image = CType(resources.GetObject("ButE4Pos.Image"), System.Drawing.Image)
        Me.ButE4Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE4Pos.Location = New System.Drawing.Point(51, 0)
        Me.ButE4Pos.Name = "ButE4Pos"
        Me.ButE4Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButE4Pos.TabIndex = 1
        Me.ButE4Pos.Text = "E4"
        Me.ButE4Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE4Pos.UseVisualStyleBackColor = True
        '
        'ButE6Neg
        '
        Me.ButE6Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE6Neg.ForeColor = System.Drawing.Color.Black
        Me.ButE6Neg.Image = CType(resources.GetObject("ButE6Neg.Image"), System.Drawing.Image)
        Me.ButE6Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE6Neg.Location = New System.Drawing.Point(3, 88)
        Me.ButE6Neg.Name = "ButE6Neg"
        Me.ButE6Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButE6Neg.TabIndex = 4
        Me.ButE6Neg.Text = "E6"
        Me.ButE6Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE6Neg.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Image = My.Resources.resIcon.Play32_4
        Me.Button2.Location = New System.Drawing.Point(109, 647)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(42, 42)
        Me.Button2.TabIndex = 89
        Me.Button2.Text = "Rewind"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ButUndo
        '
        Me.ButUndo.Enabled = False
        Me.ButUndo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButUndo.ForeColor = System.Drawing.Color.Black
        Me.ButUndo.Image = My.Resources.resIcon.Undo32_1
        Me.ButUndo.Location = New System.Drawing.Point(174, 450)
        Me.ButUndo.Name = "ButUndo"
        Me.ButUndo.Size = New System.Drawing.Size(42, 35)
        Me.ButUndo.TabIndex = 13
        Me.ButUndo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButUndo.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Button14.ForeColor = System.Drawing.Color.Black
        Me.Button14.Image = My.Resources.resIcon.Enter1_48x32
        Me.Button14.Location = New System.Drawing.Point(300, 521)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(84, 42)
        Me.Button14.TabIndex = 27
        Me.Button14.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button14.UseVisualStyleBackColor = True
        Me.Button14.Visible = False
        '
        'ButE1PosBis
        '
        Me.ButE1PosBis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE1PosBis.ForeColor = System.Drawing.Color.Black
        Me.ButE1PosBis.Image = My.Resources.resIcon.MovPos24_1
        Me.ButE1PosBis.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE1PosBis.Location = New System.Drawing.Point(120, 464)
        Me.ButE1PosBis.Name = "ButE1PosBis"
        Me.ButE1PosBis.Size = New System.Drawing.Size(48, 44)
        Me.ButE1PosBis.TabIndex = 12
        Me.ButE1PosBis.Text = "E1"
        Me.ButE1PosBis.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE1PosBis.UseVisualStyleBackColor = True
        '
        'ButE2PosBis
        '
        Me.ButE2PosBis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE2PosBis.ForeColor = System.Drawing.Color.Black
        Me.ButE2PosBis.Image = My.Resources.resIcon.RotPos24_1
        Me.ButE2PosBis.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE2PosBis.Location = New System.Drawing.Point(270, 464)
        Me.ButE2PosBis.Name = "ButE2PosBis"
        Me.ButE2PosBis.Size = New System.Drawing.Size(48, 44)
        Me.ButE2PosBis.TabIndex = 15
        Me.ButE2PosBis.Text = "E2"
        Me.ButE2PosBis.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE2PosBis.UseVisualStyleBackColor = True
        '
        'ButE2NegBis
        '
        Me.ButE2NegBis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE2NegBis.ForeColor = System.Drawing.Color.Black
        Me.ButE2NegBis.Image = CType(resources.GetObject("ButE2NegBis.Image"), System.Drawing.Image)
        Me.ButE2NegBis.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE2NegBis.Location = New System.Drawing.Point(222, 464)
        Me.ButE2NegBis.Name = "ButE2NegBis"
        Me.ButE2NegBis.Size = New System.Drawing.Size(48, 44)
        Me.ButE2NegBis.TabIndex = 14
        Me.ButE2NegBis.Text = "E2"
        Me.ButE2NegBis.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE2NegBis.UseVisualStyleBackColor = True
        '
        'ButE1NegBis
        '
        Me.ButE1NegBis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE1NegBis.ForeColor = System.Drawing.Color.Black
        Me.ButE1NegBis.Image = My.Resources.resIcon.MovNeg24_1
        Me.ButE1NegBis.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE1NegBis.Location = New System.Drawing.Point(72, 464)
        Me.ButE1NegBis.Name = "ButE1NegBis"
        Me.ButE1NegBis.Size = New System.Drawing.Size(48, 44)
        Me.ButE1NegBis.TabIndex = 11
        Me.ButE1NegBis.Text = "E1"
        Me.ButE1NegBis.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE1NegBis.UseVisualStyleBackColor = True
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainerMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerMain.IsSplitterFixed = True
        Me.SplitContainerMain.Location = New System.Drawing.Point(12, 13)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        Me.SplitContainerMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.ButSwitchScreen)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.LabInformations)
        Me.SplitContainerMain.Panel2MinSize = 16
        Me.SplitContainerMain.Size = New System.Drawing.Size(366, 195)
        Me.SplitContainerMain.SplitterDistance = 169
        Me.SplitContainerMain.SplitterWidth = 1
        Me.SplitContainerMain.TabIndex = 0
        '
        'ButSwitchScreen
        '
        Me.ButSwitchScreen.Image = My.Resources.resIcon.SwitchScreen28x16_2
        Me.ButSwitchScreen.Location = New System.Drawing.Point(330, 0)
        Me.ButSwitchScreen.Name = "ButSwitchScreen"
        Me.ButSwitchScreen.Size = New System.Drawing.Size(34, 23)
        Me.ButSwitchScreen.TabIndex = 101
        Me.ButSwitchScreen.UseVisualStyleBackColor = True
        '
        'PnlCoordinates
        '
        Me.PnlCoordinates.BackColor = System.Drawing.Color.White
        Me.PnlCoordinates.Controls.Add(Me.PictureBox6)
        Me.PnlCoordinates.Controls.Add(Me.PictureBox5)
        Me.PnlCoordinates.Controls.Add(Me.PictJogType)
        Me.PnlCoordinates.Controls.Add(Me.PnlCoordTCP)
        Me.PnlCoordinates.Controls.Add(Me.LabOriginWorkplaneName)
        Me.PnlCoordinates.Controls.Add(Me.PnlCoordE)
        Me.PnlCoordinates.Controls.Add(Me.PnlCoordA)
        Me.PnlCoordinates.Controls.Add(Me.LabUserWorkplaneName)
        Me.PnlCoordinates.Controls.Add(Me.LabCS)
        Me.PnlCoordinates.Location = New System.Drawing.Point(396, 2)
        Me.PnlCoordinates.Name = "PnlCoordinates"
        Me.PnlCoordinates.Size = New System.Drawing.Size(364, 167)
        Me.PnlCoordinates.TabIndex = 93
        '
        'PnlPointParameters
        '
        Me.PnlPointParameters.BackColor = System.Drawing.Color.White
        Me.PnlPointParameters.Controls.Add(Me.GrpPPAdd)
        Me.PnlPointParameters.Controls.Add(Me.ButPPDelete)
        Me.PnlPointParameters.Controls.Add(Me.ButPPAdd)
        Me.PnlPointParameters.Controls.Add(Me.LabPPSegmentDistance)
        Me.PnlPointParameters.Controls.Add(Me.ListPointParam)
        Me.PnlPointParameters.Controls.Add(Me.LabPPSegmentIndex)
        Me.PnlPointParameters.Location = New System.Drawing.Point(767, 2)
        Me.PnlPointParameters.Name = "PnlPointParameters"
        Me.PnlPointParameters.Size = New System.Drawing.Size(364, 167)
        Me.PnlPointParameters.TabIndex = 0
        Me.PnlPointParameters.Visible = False
        '
        'GrpPPAdd
        '
        Me.GrpPPAdd.BackColor = System.Drawing.Color.White
        Me.GrpPPAdd.Controls.Add(Me.ButPPAddOK)
        Me.GrpPPAdd.Controls.Add(Me.ButPPAddCancel)
        Me.GrpPPAdd.Controls.Add(Me.TxtPPAddValue)
        Me.GrpPPAdd.Controls.Add(Me.LabPPAddValue)
        Me.GrpPPAdd.Controls.Add(Me.LabPPAddName)
        Me.GrpPPAdd.Controls.Add(Me.CboPPAddName)
        Me.GrpPPAdd.ForeColor = System.Drawing.Color.Blue
        Me.GrpPPAdd.Location = New System.Drawing.Point(46, 27)
        Me.GrpPPAdd.Name = "GrpPPAdd"
        Me.GrpPPAdd.Size = New System.Drawing.Size(267, 103)
        Me.GrpPPAdd.TabIndex = 103
        Me.GrpPPAdd.TabStop = False
        Me.GrpPPAdd.Text = "New point parameter"
        Me.GrpPPAdd.Visible = False
        '
        'ButPPAddOK
        '
        Me.ButPPAddOK.Enabled = False
        Me.ButPPAddOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ButPPAddOK.ForeColor = System.Drawing.Color.Black
        Me.ButPPAddOK.Image = My.Resources.resIcon.Valid24_1
        Me.ButPPAddOK.Location = New System.Drawing.Point(133, 67)
        Me.ButPPAddOK.Name = "ButPPAddOK"
        Me.ButPPAddOK.Size = New System.Drawing.Size(90, 32)
        Me.ButPPAddOK.TabIndex = 2
        Me.ButPPAddOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButPPAddOK.UseVisualStyleBackColor = True
        '
        'ButPPAddCancel
        '
        Me.ButPPAddCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ButPPAddCancel.ForeColor = System.Drawing.Color.Black
        Me.ButPPAddCancel.Image = My.Resources.resIcon.Delete24_1
        Me.ButPPAddCancel.Location = New System.Drawing.Point(229, 67)
        Me.ButPPAddCancel.Name = "ButPPAddCancel"
        Me.ButPPAddCancel.Size = New System.Drawing.Size(32, 32)
        Me.ButPPAddCancel.TabIndex = 3
        Me.ButPPAddCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButPPAddCancel.UseVisualStyleBackColor = True
        '
        'TxtPPAddValue
        '
        Me.TxtPPAddValue.AllowSpace = False
        Me.TxtPPAddValue.EvaluateExpression = False
        Me.TxtPPAddValue.ForeColor = System.Drawing.Color.Black
        Me.TxtPPAddValue.IsNumericalOnly = False
        Me.TxtPPAddValue.Location = New System.Drawing.Point(107, 43)
        Me.TxtPPAddValue.Name = "TxtPPAddValue"
        Me.TxtPPAddValue.Size = New System.Drawing.Size(154, 20)
        Me.TxtPPAddValue.TabIndex = 1
        Me.TxtPPAddValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabPPAddValue
        '
        Me.LabPPAddValue.ForeColor = System.Drawing.Color.Black
        Me.LabPPAddValue.Location = New System.Drawing.Point(3, 43)
        Me.LabPPAddValue.Name = "LabPPAddValue"
        Me.LabPPAddValue.Size = New System.Drawing.Size(102, 20)
        Me.LabPPAddValue.TabIndex = 99
        Me.LabPPAddValue.Text = "Value"
        Me.LabPPAddValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabPPAddName
        '
        Me.LabPPAddName.ForeColor = System.Drawing.Color.Black
        Me.LabPPAddName.Location = New System.Drawing.Point(3, 17)
        Me.LabPPAddName.Name = "LabPPAddName"
        Me.LabPPAddName.Size = New System.Drawing.Size(102, 20)
        Me.LabPPAddName.TabIndex = 97
        Me.LabPPAddName.Text = "Name"
        Me.LabPPAddName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CboPPAddName
        '
        Me.CboPPAddName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboPPAddName.FormattingEnabled = True
        Me.CboPPAddName.Location = New System.Drawing.Point(107, 17)
        Me.CboPPAddName.Name = "CboPPAddName"
        Me.CboPPAddName.Size = New System.Drawing.Size(154, 21)
        Me.CboPPAddName.TabIndex = 0
        '
        'ButPPDelete
        '
        Me.ButPPDelete.Enabled = False
        Me.ButPPDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ButPPDelete.ForeColor = System.Drawing.Color.Black
        Me.ButPPDelete.Image = My.Resources.resIcon.Delete24_1
        Me.ButPPDelete.Location = New System.Drawing.Point(330, 133)
        Me.ButPPDelete.Name = "ButPPDelete"
        Me.ButPPDelete.Size = New System.Drawing.Size(32, 32)
        Me.ButPPDelete.TabIndex = 2
        Me.ButPPDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButPPDelete.UseVisualStyleBackColor = True
        '
        'ButPPAdd
        '
        Me.ButPPAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ButPPAdd.ForeColor = System.Drawing.Color.Black
        Me.ButPPAdd.Image = My.Resources.resIcon.Add24_1
        Me.ButPPAdd.Location = New System.Drawing.Point(292, 133)
        Me.ButPPAdd.Name = "ButPPAdd"
        Me.ButPPAdd.Size = New System.Drawing.Size(32, 32)
        Me.ButPPAdd.TabIndex = 1
        Me.ButPPAdd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButPPAdd.UseVisualStyleBackColor = True
        '
        'LabPPSegmentDistance
        '
        Me.LabPPSegmentDistance.Location = New System.Drawing.Point(162, 21)
        Me.LabPPSegmentDistance.Name = "LabPPSegmentDistance"
        Me.LabPPSegmentDistance.Size = New System.Drawing.Size(200, 20)
        Me.LabPPSegmentDistance.TabIndex = 99
        Me.LabPPSegmentDistance.Text = "Distance"
        Me.LabPPSegmentDistance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabPPSegmentDistance.Visible = False
        '
        'ListPointParam
        '
        Me.ListPointParam.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListPointParam.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColPPParameter, Me.ColPPValue})
        Me.ListPointParam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListPointParam.FullRowSelect = True
        Me.ListPointParam.GridLines = True
        Me.ListPointParam.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListPointParam.HideSelection = False
        Me.ListPointParam.LabelWrap = False
        Me.ListPointParam.Location = New System.Drawing.Point(-1, -1)
        Me.ListPointParam.MultiSelect = False
        Me.ListPointParam.Name = "ListPointParam"
        Me.ListPointParam.Size = New System.Drawing.Size(199, 169)
        Me.ListPointParam.TabIndex = 0
        Me.ListPointParam.UseCompatibleStateImageBehavior = False
        Me.ListPointParam.View = System.Windows.Forms.View.Details
        '
        'ColPPParameter
        '
        Me.ColPPParameter.Text = "Parameter"
        Me.ColPPParameter.Width = 130
        '
        'ColPPValue
        '
        Me.ColPPValue.Text = "Value"
        Me.ColPPValue.Width = 65
        '
        'LabPPSegmentIndex
        '
        Me.LabPPSegmentIndex.Location = New System.Drawing.Point(162, 0)
        Me.LabPPSegmentIndex.Name = "LabPPSegmentIndex"
        Me.LabPPSegmentIndex.Size = New System.Drawing.Size(200, 20)
        Me.LabPPSegmentIndex.TabIndex = 98
        Me.LabPPSegmentIndex.Text = "Segment Index"
        Me.LabPPSegmentIndex.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabPPSegmentIndex.Visible = False
        '
        'BoxRobotE7E9
        '
        Me.BoxRobotE7E9.BackColor = System.Drawing.Color.Transparent
        Me.BoxRobotE7E9.Controls.Add(Me.ButE9Pos)
        Me.BoxRobotE7E9.Controls.Add(Me.ButE7Pos)
        Me.BoxRobotE7E9.Controls.Add(Me.ButE9Neg)
        Me.BoxRobotE7E9.Controls.Add(Me.ButE8Pos)
        Me.BoxRobotE7E9.Controls.Add(Me.ButE8Neg)
        Me.BoxRobotE7E9.Controls.Add(Me.ButE7Neg)
        Me.BoxRobotE7E9.ForeColor = System.Drawing.Color.Blue
        Me.BoxRobotE7E9.Location = New System.Drawing.Point(788, 376)
        Me.BoxRobotE7E9.Name = "BoxRobotE7E9"
        Me.BoxRobotE7E9.Size = New System.Drawing.Size(102, 132)
        Me.BoxRobotE7E9.TabIndex = 99
        Me.BoxRobotE7E9.Text = "External"
        Me.BoxRobotE7E9.Visible = False
        '
        'ButE9Pos
        '
        Me.ButE9Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE9Pos.ForeColor = System.Drawing.Color.Black
        Me.ButE9Pos.Image = CType(resources.GetObject("ButE9Pos.Image"), System.Drawing.Image)
        Me.ButE9Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE9Pos.Location = New System.Drawing.Point(51, 88)
        Me.ButE9Pos.Name = "ButE9Pos"
        Me.ButE9Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButE9Pos.TabIndex = 5
        Me.ButE9Pos.Text = "E9"
        Me.ButE9Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE9Pos.UseVisualStyleBackColor = True
        '
        'ButE7Pos
        '
        Me.ButE7Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE7Pos.ForeColor = System.Drawing.Color.Black
        Me.ButE7Pos.Image = CType(resources.GetObject("ButE7Pos.Image"), System.Drawing.Image)
        Me.ButE7Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE7Pos.Location = New System.Drawing.Point(51, 0)
        Me.ButE7Pos.Name = "ButE7Pos"
        Me.ButE7Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButE7Pos.TabIndex = 1
        Me.ButE7Pos.Text = "E7"
        Me.ButE7Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE7Pos.UseVisualStyleBackColor = True
        '
        'ButE9Neg
        '
        Me.ButE9Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE9Neg.ForeColor = System.Drawing.Color.Black
        Me.ButE9Neg.Image = CType(resources.GetObject("ButE9Neg.Image"), System.Drawing.Image)
        Me.ButE9Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE9Neg.Location = New System.Drawing.Point(3, 88)
        Me.ButE9Neg.Name = "ButE9Neg"
        Me.ButE9Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButE9Neg.TabIndex = 4
        Me.ButE9Neg.Text = "E9"
        Me.ButE9Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE9Neg.UseVisualStyleBackColor = True
        '
        'ButE8Pos
        '
        Me.ButE8Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE8Pos.ForeColor = System.Drawing.Color.Black
        Me.ButE8Pos.Image = CType(resources.GetObject("ButE8Pos.Image"), System.Drawing.Image)
        Me.ButE8Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE8Pos.Location = New System.Drawing.Point(51, 44)
        Me.ButE8Pos.Name = "ButE8Pos"
        Me.ButE8Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButE8Pos.TabIndex = 3
        Me.ButE8Pos.Text = "E8"
        Me.ButE8Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE8Pos.UseVisualStyleBackColor = True
        '
        'ButE8Neg
        '
        Me.ButE8Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE8Neg.ForeColor = System.Drawing.Color.Black
        Me.ButE8Neg.Image = CType(resources.GetObject("ButE8Neg.Image"), System.Drawing.Image)
        Me.ButE8Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE8Neg.Location = New System.Drawing.Point(3, 44)
        Me.ButE8Neg.Name = "ButE8Neg"
        Me.ButE8Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButE8Neg.TabIndex = 2
        Me.ButE8Neg.Text = "E8"
        Me.ButE8Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE8Neg.UseVisualStyleBackColor = True
        '
        'ButE7Neg
        '
        Me.ButE7Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE7Neg.ForeColor = System.Drawing.Color.Black
        Me.ButE7Neg.Image = CType(resources.GetObject("ButE7Neg.Image"), System.Drawing.Image)
        Me.ButE7Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE7Neg.Location = New System.Drawing.Point(3, 0)
        Me.ButE7Neg.Name = "ButE7Neg"
        Me.ButE7Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButE7Neg.TabIndex = 0
        Me.ButE7Neg.Text = "E7"
        Me.ButE7Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE7Neg.UseVisualStyleBackColor = True
        '
        'BoxRobotE10E12
        '
        Me.BoxRobotE10E12.BackColor = System.Drawing.Color.Transparent
        Me.BoxRobotE10E12.Controls.Add(Me.ButE10Neg)
        Me.BoxRobotE10E12.Controls.Add(Me.ButE12Pos)
        Me.BoxRobotE10E12.Controls.Add(Me.ButE11Neg)
        Me.BoxRobotE10E12.Controls.Add(Me.ButE11Pos)
        Me.BoxRobotE10E12.Controls.Add(Me.ButE10Pos)
        Me.BoxRobotE10E12.Controls.Add(Me.ButE12Neg)
        Me.BoxRobotE10E12.ForeColor = System.Drawing.Color.Blue
        Me.BoxRobotE10E12.Location = New System.Drawing.Point(891, 376)
        Me.BoxRobotE10E12.Name = "BoxRobotE10E12"
        Me.BoxRobotE10E12.Size = New System.Drawing.Size(102, 132)
        Me.BoxRobotE10E12.TabIndex = 100
        Me.BoxRobotE10E12.Text = "External"
        Me.BoxRobotE10E12.Visible = False
        '
        'ButE10Neg
        '
        Me.ButE10Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE10Neg.ForeColor = System.Drawing.Color.Black
        Me.ButE10Neg.Image = CType(resources.GetObject("ButE10Neg.Image"), System.Drawing.Image)
        Me.ButE10Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE10Neg.Location = New System.Drawing.Point(3, 0)
        Me.ButE10Neg.Name = "ButE10Neg"
        Me.ButE10Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButE10Neg.TabIndex = 0
        Me.ButE10Neg.Text = "E10"
        Me.ButE10Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE10Neg.UseVisualStyleBackColor = True
        '
        'ButE12Pos
        '
        Me.ButE12Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE12Pos.ForeColor = System.Drawing.Color.Black
        Me.ButE12Pos.Image = CType(resources.GetObject("ButE12Pos.Image"), System.Drawing.Image)
        Me.ButE12Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE12Pos.Location = New System.Drawing.Point(51, 88)
        Me.ButE12Pos.Name = "ButE12Pos"
        Me.ButE12Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButE12Pos.TabIndex = 5
        Me.ButE12Pos.Text = "E12"
        Me.ButE12Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE12Pos.UseVisualStyleBackColor = True
        '
        'ButE11Neg
        '
        Me.ButE11Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE11Neg.ForeColor = System.Drawing.Color.Black
        Me.ButE11Neg.Image = CType(resources.GetObject("ButE11Neg.Image"), System.Drawing.Image)
        Me.ButE11Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE11Neg.Location = New System.Drawing.Point(3, 44)
        Me.ButE11Neg.Name = "ButE11Neg"
        Me.ButE11Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButE11Neg.TabIndex = 2
        Me.ButE11Neg.Text = "E11"
        Me.ButE11Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE11Neg.UseVisualStyleBackColor = True
        '
        'ButE11Pos
        '
        Me.ButE11Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE11Pos.ForeColor = System.Drawing.Color.Black
        Me.ButE11Pos.Image = CType(resources.GetObject("ButE11Pos.Image"), System.Drawing.Image)
        Me.ButE11Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE11Pos.Location = New System.Drawing.Point(51, 44)
        Me.ButE11Pos.Name = "ButE11Pos"
        Me.ButE11Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButE11Pos.TabIndex = 3
        Me.ButE11Pos.Text = "E11"
        Me.ButE11Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE11Pos.UseVisualStyleBackColor = True
        '
        'ButE10Pos
        '
        Me.ButE10Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE10Pos.ForeColor = System.Drawing.Color.Black
        Me.ButE10Pos.Image = CType(resources.GetObject("ButE10Pos.Image"), System.Drawing.Image)
        Me.ButE10Pos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE10Pos.Location = New System.Drawing.Point(51, 0)
        Me.ButE10Pos.Name = "ButE10Pos"
        Me.ButE10Pos.Size = New System.Drawing.Size(48, 44)
        Me.ButE10Pos.TabIndex = 1
        Me.ButE10Pos.Text = "E10"
        Me.ButE10Pos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE10Pos.UseVisualStyleBackColor = True
        '
        'ButE12Neg
        '
        Me.ButE12Neg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButE12Neg.ForeColor = System.Drawing.Color.Black
        Me.ButE12Neg.Image = CType(resources.GetObject("ButE12Neg.Image"), System.Drawing.Image)
        Me.ButE12Neg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButE12Neg.Location = New System.Drawing.Point(3, 88)
        Me.ButE12Neg.Name = "ButE12Neg"
        Me.ButE12Neg.Size = New System.Drawing.Size(48, 44)
        Me.ButE12Neg.TabIndex = 4
        Me.ButE12Neg.Text = "E12"
        Me.ButE12Neg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButE12Neg.UseVisualStyleBackColor = True
        '
        'CMSMachineSpace
        '
        Me.CMSMachineSpace.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSRobotSpace, Me.TSMachineToolSpace})
        Me.CMSMachineSpace.Name = "CMSOrigin"
        Me.CMSMachineSpace.Size = New System.Drawing.Size(178, 48)
        '
        'TSRobotSpace
        '
        Me.TSRobotSpace.Image = My.Resources.resIcon.TABLE24x24_1
        Me.TSRobotSpace.Name = "TSRobotSpace"
        Me.TSRobotSpace.Size = New System.Drawing.Size(177, 22)
        Me.TSRobotSpace.Text = "Robot Tool/Table"
        '
        'TSMachineToolSpace
        '
        Me.TSMachineToolSpace.Image = My.Resources.resIcon.WkpOn32
        Me.TSMachineToolSpace.Name = "TSMachineToolSpace"
        Me.TSMachineToolSpace.Size = New System.Drawing.Size(177, 22)
        Me.TSMachineToolSpace.Text = "Machine tool space"
        '
        'ToolStripMain
        '
        Me.ToolStripMain.AutoSize = False
        Me.ToolStripMain.ClickThrough = True
        Me.ToolStripMain.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSButHome, Me.ToolStripSeparator4, Me.TSJogType, Me.ToolStripSeparator5, Me.TSRTCP, Me.TSLockExternalAxes, Me.TSClose, Me.TSTraceState, Me.TSSpparatorSpaceBall, Me.TSSpaceBall})
        Me.ToolStripMain.Location = New System.Drawing.Point(14, 208)
        Me.ToolStripMain.Name = "ToolStripMain"
        Me.ToolStripMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStripMain.Size = New System.Drawing.Size(362, 35)
        Me.ToolStripMain.TabIndex = 1
        '
        'TSButHome
        '
        Me.TSButHome.AutoSize = False
        Me.TSButHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSButHome.Image = My.Resources.resIcon.Home24_1
        Me.TSButHome.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSButHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSButHome.Name = "TSButHome"
        Me.TSButHome.Size = New System.Drawing.Size(32, 32)
        Me.TSButHome.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 35)
        '
        'TSJogType
        '
        Me.TSJogType.AutoSize = False
        Me.TSJogType.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSJogType.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSJOGTypeRobotAxis, Me.TSJOGTypeExternalAxisE1E6, Me.TSJOGTypeExternalAxisE7E12, Me.ToolStripMenuItem1, Me.TSJOGTypeTool, Me.TSJOGTypeUser, Me.TSJOGTypeWorld, Me.TSJOGTypeRobot, Me.ToolStripSeparator2, Me.TSJOGTypeHead, Me.TSJOGTypeTable})
        Me.TSJogType.Image = My.Resources.resIcon.JOGRobotAxis24_1
        Me.TSJogType.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSJogType.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSJogType.Name = "TSJogType"
        Me.TSJogType.Size = New System.Drawing.Size(44, 32)
        Me.TSJogType.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'TSJOGTypeRobotAxis
        '
        Me.TSJOGTypeRobotAxis.Image = My.Resources.resIcon.JOGRobotAxis24_1
        Me.TSJOGTypeRobotAxis.Name = "TSJOGTypeRobotAxis"
        Me.TSJOGTypeRobotAxis.Size = New System.Drawing.Size(199, 22)
        Me.TSJOGTypeRobotAxis.Text = "Axis - Robot"
        '
        'TSJOGTypeExternalAxisE1E6
        '
        Me.TSJOGTypeExternalAxisE1E6.Image = My.Resources.resIcon.JOGExternal24_1
        Me.TSJOGTypeExternalAxisE1E6.Name = "TSJOGTypeExternalAxisE1E6"
        Me.TSJOGTypeExternalAxisE1E6.Size = New System.Drawing.Size(199, 22)
        Me.TSJOGTypeExternalAxisE1E6.Text = "Axis - External (E1 - E6)"
        '
        'TSJOGTypeExternalAxisE7E12
        '
        Me.TSJOGTypeExternalAxisE7E12.Image = My.Resources.resIcon.JOGExternal24_1
        Me.TSJOGTypeExternalAxisE7E12.Name = "TSJOGTypeExternalAxisE7E12"
        Me.TSJOGTypeExternalAxisE7E12.Size = New System.Drawing.Size(199, 22)
        Me.TSJOGTypeExternalAxisE7E12.Text = "Axis - External (E7 - E12)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(196, 6)
        '
        'TSJOGTypeTool
        '
        Me.TSJOGTypeTool.Image = My.Resources.resIcon.JOGTool24_1
        Me.TSJOGTypeTool.Name = "TSJOGTypeTool"
        Me.TSJOGTypeTool.Size = New System.Drawing.Size(199, 22)
        Me.TSJOGTypeTool.Text = "TCP - Tool"
        '
        'TSJOGTypeUser
        '
        Me.TSJOGTypeUser.Image = My.Resources.resIcon.JOGUser24_1
        Me.TSJOGTypeUser.Name = "TSJOGTypeUser"
        Me.TSJOGTypeUser.Size = New System.Drawing.Size(199, 22)
        Me.TSJOGTypeUser.Text = "TCP - User"
        '
        'TSJOGTypeWorld
        '
        Me.TSJOGTypeWorld.Image = My.Resources.resIcon.JOGWorld24_1
        Me.TSJOGTypeWorld.Name = "TSJOGTypeWorld"
        Me.TSJOGTypeWorld.Size = New System.Drawing.Size(199, 22)
        Me.TSJOGTypeWorld.Text = "TCP - World"
        '
        'TSJOGTypeRobot
        '
        Me.TSJOGTypeRobot.Image = My.Resources.resIcon.JOGRobot24_1
        Me.TSJOGTypeRobot.Name = "TSJOGTypeRobot"
        Me.TSJOGTypeRobot.Size = New System.Drawing.Size(199, 22)
        Me.TSJOGTypeRobot.Text = "TCP - Robot"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(196, 6)
        '
        'TSJOGTypeHead
        '
        Me.TSJOGTypeHead.Image = My.Resources.resIcon.Head24x24_1
        Me.TSJOGTypeHead.Name = "TSJOGTypeHead"
        Me.TSJOGTypeHead.Size = New System.Drawing.Size(199, 22)
        Me.TSJOGTypeHead.Text = "Robot - Tool"
        '
        'TSJOGTypeTable
        '
        Me.TSJOGTypeTable.Image = My.Resources.resIcon.TABLE24x24_1
        Me.TSJOGTypeTable.Name = "TSJOGTypeTable"
        Me.TSJOGTypeTable.Size = New System.Drawing.Size(199, 22)
        Me.TSJOGTypeTable.Text = "Robot - Table"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 35)
        '
        'TSRTCP
        '
        Me.TSRTCP.AutoSize = False
        Me.TSRTCP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSRTCP.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSRTCP.Image = My.Resources.resIcon.RTCPOff24_2
        Me.TSRTCP.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSRTCP.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSRTCP.Name = "TSRTCP"
        Me.TSRTCP.Size = New System.Drawing.Size(32, 32)
        Me.TSRTCP.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TSRTCP.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'TSLockExternalAxes
        '
        Me.TSLockExternalAxes.AutoSize = False
        Me.TSLockExternalAxes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSLockExternalAxes.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSLockExternalAxes.Image = My.Resources.resIcon.LockExternalAxisJogOn24_1
        Me.TSLockExternalAxes.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSLockExternalAxes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSLockExternalAxes.Name = "TSLockExternalAxes"
        Me.TSLockExternalAxes.Size = New System.Drawing.Size(32, 32)
        Me.TSLockExternalAxes.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TSLockExternalAxes.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'TSClose
        '
        Me.TSClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSClose.AutoSize = False
        Me.TSClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSClose.Image = My.Resources.resIcon.ShutDown24_1
        Me.TSClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSClose.Name = "TSClose"
        Me.TSClose.Size = New System.Drawing.Size(32, 32)
        '
        'TSTraceState
        '
        Me.TSTraceState.AutoSize = False
        Me.TSTraceState.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSTraceState.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSTraceState.Image = My.Resources.resIcon.TCPTraceOff24_1
        Me.TSTraceState.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSTraceState.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSTraceState.Name = "TSTraceState"
        Me.TSTraceState.Size = New System.Drawing.Size(32, 32)
        Me.TSTraceState.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TSTraceState.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'TSSpparatorSpaceBall
        '
        Me.TSSpparatorSpaceBall.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSSpparatorSpaceBall.Name = "TSSpparatorSpaceBall"
        Me.TSSpparatorSpaceBall.Size = New System.Drawing.Size(6, 35)
        '
        'TSSpaceBall
        '
        Me.TSSpaceBall.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSSpaceBall.AutoSize = False
        Me.TSSpaceBall.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSSpaceBall.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSSpaceBall.Image = My.Resources.resIcon.SpaceBall24_2
        Me.TSSpaceBall.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSSpaceBall.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSSpaceBall.Name = "TSSpaceBall"
        Me.TSSpaceBall.Size = New System.Drawing.Size(32, 32)
        Me.TSSpaceBall.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TSSpaceBall.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'frmTeachPendant
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(390, 520)
        Me.Controls.Add(Me.BoxRobotE7E9)
        Me.Controls.Add(Me.BoxRobotE10E12)
        Me.Controls.Add(Me.PnlPointParameters)
        Me.Controls.Add(Me.PnlCoordinates)
        Me.Controls.Add(Me.PnlProgram)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Controls.Add(Me.ButTLClose)
        Me.Controls.Add(Me.ToolStripMain)
        Me.Controls.Add(Me.ButTLOpen)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.ButUndo)
        Me.Controls.Add(Me.ButTLNew)
        Me.Controls.Add(Me.BoxRobotA4A6)
        Me.Controls.Add(Me.BoxRobotE1E3)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.ButTLSave)
        Me.Controls.Add(Me.BoxRobotE4E6)
        Me.Controls.Add(Me.ButTLStop)
        Me.Controls.Add(Me.BoxRobotA1A3)
        Me.Controls.Add(Me.BoxTCPMove)
        Me.Controls.Add(Me.ButE1PosBis)
        Me.Controls.Add(Me.ButE2PosBis)
        Me.Controls.Add(Me.ButTLPlay)
        Me.Controls.Add(Me.BoxTCPRotate)
        Me.Controls.Add(Me.ButE2NegBis)
        Me.Controls.Add(Me.GrpSpeed)
        Me.Controls.Add(Me.ButE1NegBis)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmTeachPendant"
        Me.ShowInTaskbar = False
        Me.Text = "Virtual teach pendant"
        Me.TransparencyKey = System.Drawing.Color.Fuchsia
        Me.BoxTCPMove.ResumeLayout(False)
        Me.BoxTCPRotate.ResumeLayout(False)
        Me.GrpSpeed.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BoxRobotA1A3.ResumeLayout(False)
        Me.BoxRobotE1E3.ResumeLayout(False)
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictJogType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlCoordE.ResumeLayout(False)
        Me.PnlCoordE.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlCoordTCP.ResumeLayout(False)
        Me.PnlCoordTCP.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSeparator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlCoordA.ResumeLayout(False)
        Me.PnlCoordA.PerformLayout()
        Me.CMSOrigin.ResumeLayout(False)
        Me.PnlProgram.ResumeLayout(False)
        Me.PnlSettingSpeed.ResumeLayout(False)
        Me.PnlSettingSpeed.PerformLayout()
        Me.ToolStripTeachAndLearn.ResumeLayout(False)
        Me.ToolStripTeachAndLearn.PerformLayout()
        Me.BoxRobotA4A6.ResumeLayout(False)
        Me.BoxRobotE4E6.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        Me.PnlCoordinates.ResumeLayout(False)
        Me.PnlPointParameters.ResumeLayout(False)
        Me.GrpPPAdd.ResumeLayout(False)
        Me.GrpPPAdd.PerformLayout()
        Me.BoxRobotE7E9.ResumeLayout(False)
        Me.BoxRobotE10E12.ResumeLayout(False)
        Me.CMSMachineSpace.ResumeLayout(False)
        Me.ToolStripMain.ResumeLayout(False)
        Me.ToolStripMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
