Partial Class frmCellConfigurator
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCellConfigurator))
        Me.ButSave = New System.Windows.Forms.Button()
        Me.ButClose = New System.Windows.Forms.Button()
        Me.ChkHeadAttachPoint = New System.Windows.Forms.CheckBox()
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
        Me.LabTableAttachPointW = New System.Windows.Forms.Label()
        Me.LabTableAttachPointK = New System.Windows.Forms.Label()
        Me.LabTableAttachPointV = New System.Windows.Forms.Label()
        Me.LabTableAttachPointJ = New System.Windows.Forms.Label()
        Me.LabTableAttachPointU = New System.Windows.Forms.Label()
        Me.LabTableAttachPointI = New System.Windows.Forms.Label()
        Me.TxtTableAttachPointZ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableAttachPointY = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableAttachPointX = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ChkTableAttachPoint = New System.Windows.Forms.CheckBox()
        Me.RadEdit = New System.Windows.Forms.RadioButton()
        Me.RadNew = New System.Windows.Forms.RadioButton()
        Me.CboRobotSetup = New System.Windows.Forms.ComboBox()
        Me.ListAxes = New System.Windows.Forms.ListView()
        Me.ColAxis = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColAddress = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColMin = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColMax = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColPriority = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColHome = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ButLoadCurrentCellConfig = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ButLoadAsHome = New System.Windows.Forms.Button()
        Me.ButDelete = New System.Windows.Forms.Button()
        Me.BoxToolControl = New System.Windows.Forms.GroupBox()
        Me.TabControlConstraint = New System.Windows.Forms.TabControl()
        Me.TabPageXAxis = New System.Windows.Forms.TabPage()
        Me.ButToolWpFollow = New System.Windows.Forms.Button()
        Me.ChkAutomaticSingularityAvoidance = New System.Windows.Forms.CheckBox()
        Me.ButToolWpOrientationVector = New System.Windows.Forms.Button()
        Me.LabCtrlToolVect = New System.Windows.Forms.Label()
        Me.TxtToolControlAngle = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabToolControlAuxVar = New System.Windows.Forms.Label()
        Me.ButToolWpVector = New System.Windows.Forms.Button()
        Me.TxtToolControlK = New PowerMillRobotPlugin.TextBoxEx()
        Me.CboToolpathMachineSpace = New System.Windows.Forms.ComboBox()
        Me.ButToolWpFree = New System.Windows.Forms.Button()
        Me.TxtToolControlJ = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabToolControlAngle = New System.Windows.Forms.Label()
        Me.TxtToolControlAUXVAR = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolControlI = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabToolControlI = New System.Windows.Forms.Label()
        Me.LabToolControlJ = New System.Windows.Forms.Label()
        Me.LabToolControlK = New System.Windows.Forms.Label()
        Me.TabPageZAxis = New System.Windows.Forms.TabPage()
        Me.ButToolAxisFree = New System.Windows.Forms.Button()
        Me.ButToolAxisPlane = New System.Windows.Forms.Button()
        Me.RadXY = New System.Windows.Forms.RadioButton()
        Me.LabCtrlToolAxisPlane = New System.Windows.Forms.Label()
        Me.RadYZ = New System.Windows.Forms.RadioButton()
        Me.RadOther = New System.Windows.Forms.RadioButton()
        Me.LabToolAxisAxisJ = New System.Windows.Forms.Label()
        Me.RadZX = New System.Windows.Forms.RadioButton()
        Me.ButToolAxisVector = New System.Windows.Forms.Button()
        Me.LabToolAxisAxisK = New System.Windows.Forms.Label()
        Me.LabToolAxisAxisI = New System.Windows.Forms.Label()
        Me.LabCtrlToolAxisVect = New System.Windows.Forms.Label()
        Me.TxtToolAxisAxisJ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolAxisAxisK = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolAxisAxisI = New PowerMillRobotPlugin.TextBoxEx()
        Me.ImageList16 = New System.Windows.Forms.ImageList(Me.components)
        Me.ChkWristSingularityAvoidance = New System.Windows.Forms.CheckBox()
        Me.ChkToolControl = New System.Windows.Forms.CheckBox()
        Me.ChkUseByDefault = New System.Windows.Forms.CheckBox()
        Me.CboOverlay = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PicInfo = New System.Windows.Forms.PictureBox()
        Me.LabInfo = New System.Windows.Forms.Label()
        Me.TxtOverlay = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtRobotName = New PowerMillRobotPlugin.TextBoxEx()
        Me.BoxHeadAttachPoint.SuspendLayout()
        Me.BoxTableAttachPoint.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BoxToolControl.SuspendLayout()
        Me.TabControlConstraint.SuspendLayout()
        Me.TabPageXAxis.SuspendLayout()
        Me.TabPageZAxis.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButSave
        '
        Me.ButSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButSave.Location = New System.Drawing.Point(438, 514)
        Me.ButSave.Name = "ButSave"
        Me.ButSave.Size = New System.Drawing.Size(192, 33)
        Me.ButSave.TabIndex = 13
        Me.ButSave.Text = "Save"
        Me.ButSave.UseVisualStyleBackColor = True
        '
        'ButClose
        '
        Me.ButClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButClose.Location = New System.Drawing.Point(636, 514)
        Me.ButClose.Name = "ButClose"
        Me.ButClose.Size = New System.Drawing.Size(71, 33)
        Me.ButClose.TabIndex = 14
        Me.ButClose.Text = "Cancel"
        Me.ButClose.UseVisualStyleBackColor = True
        '
        'ChkHeadAttachPoint
        '
        Me.ChkHeadAttachPoint.AutoSize = True
        Me.ChkHeadAttachPoint.Location = New System.Drawing.Point(448, 65)
        Me.ChkHeadAttachPoint.Name = "ChkHeadAttachPoint"
        Me.ChkHeadAttachPoint.Size = New System.Drawing.Size(111, 17)
        Me.ChkHeadAttachPoint.TabIndex = 7
        Me.ChkHeadAttachPoint.Text = "Head attach point"
        Me.ChkHeadAttachPoint.UseVisualStyleBackColor = True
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
        Me.BoxHeadAttachPoint.Enabled = False
        Me.BoxHeadAttachPoint.Location = New System.Drawing.Point(437, 66)
        Me.BoxHeadAttachPoint.Name = "BoxHeadAttachPoint"
        Me.BoxHeadAttachPoint.Size = New System.Drawing.Size(270, 100)
        Me.BoxHeadAttachPoint.TabIndex = 8
        Me.BoxHeadAttachPoint.TabStop = False
        '
        'TxtHeadAttachPointW
        '
        Me.TxtHeadAttachPointW.AllowSpace = False
        Me.TxtHeadAttachPointW.BackColor = System.Drawing.Color.White
        Me.TxtHeadAttachPointW.EvaluateExpression = True
        Me.TxtHeadAttachPointW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtHeadAttachPointW.IsNumericalOnly = True
        Me.TxtHeadAttachPointW.Location = New System.Drawing.Point(203, 74)
        Me.TxtHeadAttachPointW.Name = "TxtHeadAttachPointW"
        Me.TxtHeadAttachPointW.Size = New System.Drawing.Size(61, 20)
        Me.TxtHeadAttachPointW.TabIndex = 9
        Me.TxtHeadAttachPointW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHeadAttachPointK
        '
        Me.TxtHeadAttachPointK.AllowSpace = False
        Me.TxtHeadAttachPointK.BackColor = System.Drawing.Color.White
        Me.TxtHeadAttachPointK.EvaluateExpression = True
        Me.TxtHeadAttachPointK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtHeadAttachPointK.IsNumericalOnly = True
        Me.TxtHeadAttachPointK.Location = New System.Drawing.Point(112, 74)
        Me.TxtHeadAttachPointK.Name = "TxtHeadAttachPointK"
        Me.TxtHeadAttachPointK.Size = New System.Drawing.Size(61, 20)
        Me.TxtHeadAttachPointK.TabIndex = 5
        Me.TxtHeadAttachPointK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHeadAttachPointZ
        '
        Me.TxtHeadAttachPointZ.AllowSpace = False
        Me.TxtHeadAttachPointZ.BackColor = System.Drawing.Color.White
        Me.TxtHeadAttachPointZ.EvaluateExpression = True
        Me.TxtHeadAttachPointZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtHeadAttachPointZ.IsNumericalOnly = True
        Me.TxtHeadAttachPointZ.Location = New System.Drawing.Point(22, 74)
        Me.TxtHeadAttachPointZ.Name = "TxtHeadAttachPointZ"
        Me.TxtHeadAttachPointZ.Size = New System.Drawing.Size(61, 20)
        Me.TxtHeadAttachPointZ.TabIndex = 2
        Me.TxtHeadAttachPointZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHeadAttachPointV
        '
        Me.TxtHeadAttachPointV.AllowSpace = False
        Me.TxtHeadAttachPointV.BackColor = System.Drawing.Color.White
        Me.TxtHeadAttachPointV.EvaluateExpression = True
        Me.TxtHeadAttachPointV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtHeadAttachPointV.IsNumericalOnly = True
        Me.TxtHeadAttachPointV.Location = New System.Drawing.Point(203, 48)
        Me.TxtHeadAttachPointV.Name = "TxtHeadAttachPointV"
        Me.TxtHeadAttachPointV.Size = New System.Drawing.Size(61, 20)
        Me.TxtHeadAttachPointV.TabIndex = 8
        Me.TxtHeadAttachPointV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHeadAttachPointJ
        '
        Me.TxtHeadAttachPointJ.AllowSpace = False
        Me.TxtHeadAttachPointJ.BackColor = System.Drawing.Color.White
        Me.TxtHeadAttachPointJ.EvaluateExpression = True
        Me.TxtHeadAttachPointJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtHeadAttachPointJ.IsNumericalOnly = True
        Me.TxtHeadAttachPointJ.Location = New System.Drawing.Point(112, 48)
        Me.TxtHeadAttachPointJ.Name = "TxtHeadAttachPointJ"
        Me.TxtHeadAttachPointJ.Size = New System.Drawing.Size(61, 20)
        Me.TxtHeadAttachPointJ.TabIndex = 4
        Me.TxtHeadAttachPointJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHeadAttachPointY
        '
        Me.TxtHeadAttachPointY.AllowSpace = False
        Me.TxtHeadAttachPointY.BackColor = System.Drawing.Color.White
        Me.TxtHeadAttachPointY.EvaluateExpression = True
        Me.TxtHeadAttachPointY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtHeadAttachPointY.IsNumericalOnly = True
        Me.TxtHeadAttachPointY.Location = New System.Drawing.Point(22, 48)
        Me.TxtHeadAttachPointY.Name = "TxtHeadAttachPointY"
        Me.TxtHeadAttachPointY.Size = New System.Drawing.Size(61, 20)
        Me.TxtHeadAttachPointY.TabIndex = 1
        Me.TxtHeadAttachPointY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHeadAttachPointU
        '
        Me.TxtHeadAttachPointU.AllowSpace = False
        Me.TxtHeadAttachPointU.BackColor = System.Drawing.Color.White
        Me.TxtHeadAttachPointU.EvaluateExpression = True
        Me.TxtHeadAttachPointU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtHeadAttachPointU.IsNumericalOnly = True
        Me.TxtHeadAttachPointU.Location = New System.Drawing.Point(202, 22)
        Me.TxtHeadAttachPointU.Name = "TxtHeadAttachPointU"
        Me.TxtHeadAttachPointU.Size = New System.Drawing.Size(61, 20)
        Me.TxtHeadAttachPointU.TabIndex = 7
        Me.TxtHeadAttachPointU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHeadAttachPointI
        '
        Me.TxtHeadAttachPointI.AllowSpace = False
        Me.TxtHeadAttachPointI.BackColor = System.Drawing.Color.White
        Me.TxtHeadAttachPointI.EvaluateExpression = True
        Me.TxtHeadAttachPointI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtHeadAttachPointI.IsNumericalOnly = True
        Me.TxtHeadAttachPointI.Location = New System.Drawing.Point(112, 22)
        Me.TxtHeadAttachPointI.Name = "TxtHeadAttachPointI"
        Me.TxtHeadAttachPointI.Size = New System.Drawing.Size(61, 20)
        Me.TxtHeadAttachPointI.TabIndex = 3
        Me.TxtHeadAttachPointI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHeadAttachPointX
        '
        Me.TxtHeadAttachPointX.AllowSpace = False
        Me.TxtHeadAttachPointX.BackColor = System.Drawing.Color.White
        Me.TxtHeadAttachPointX.EvaluateExpression = True
        Me.TxtHeadAttachPointX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtHeadAttachPointX.IsNumericalOnly = True
        Me.TxtHeadAttachPointX.Location = New System.Drawing.Point(22, 22)
        Me.TxtHeadAttachPointX.Name = "TxtHeadAttachPointX"
        Me.TxtHeadAttachPointX.Size = New System.Drawing.Size(61, 20)
        Me.TxtHeadAttachPointX.TabIndex = 0
        Me.TxtHeadAttachPointX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.Location = New System.Drawing.Point(183, 78)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(18, 13)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "W"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(95, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 13)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "K"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(5, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 13)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Z"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.Location = New System.Drawing.Point(185, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(14, 13)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "V"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(97, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(12, 13)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "J"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(5, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Y"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.Location = New System.Drawing.Point(184, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(15, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "U"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(99, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(10, 13)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "I"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(5, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 13)
        Me.Label1.TabIndex = 22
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
        Me.BoxTableAttachPoint.Controls.Add(Me.LabTableAttachPointW)
        Me.BoxTableAttachPoint.Controls.Add(Me.LabTableAttachPointK)
        Me.BoxTableAttachPoint.Controls.Add(Me.LabTableAttachPointV)
        Me.BoxTableAttachPoint.Controls.Add(Me.LabTableAttachPointJ)
        Me.BoxTableAttachPoint.Controls.Add(Me.LabTableAttachPointU)
        Me.BoxTableAttachPoint.Controls.Add(Me.LabTableAttachPointI)
        Me.BoxTableAttachPoint.Controls.Add(Me.TxtTableAttachPointZ)
        Me.BoxTableAttachPoint.Controls.Add(Me.TxtTableAttachPointY)
        Me.BoxTableAttachPoint.Controls.Add(Me.TxtTableAttachPointX)
        Me.BoxTableAttachPoint.Controls.Add(Me.Label12)
        Me.BoxTableAttachPoint.Controls.Add(Me.Label15)
        Me.BoxTableAttachPoint.Controls.Add(Me.Label18)
        Me.BoxTableAttachPoint.Enabled = False
        Me.BoxTableAttachPoint.Location = New System.Drawing.Point(437, 172)
        Me.BoxTableAttachPoint.Name = "BoxTableAttachPoint"
        Me.BoxTableAttachPoint.Size = New System.Drawing.Size(270, 100)
        Me.BoxTableAttachPoint.TabIndex = 10
        Me.BoxTableAttachPoint.TabStop = False
        '
        'TxtTableAttachPointW
        '
        Me.TxtTableAttachPointW.AllowSpace = False
        Me.TxtTableAttachPointW.BackColor = System.Drawing.Color.White
        Me.TxtTableAttachPointW.EvaluateExpression = True
        Me.TxtTableAttachPointW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtTableAttachPointW.IsNumericalOnly = True
        Me.TxtTableAttachPointW.Location = New System.Drawing.Point(203, 74)
        Me.TxtTableAttachPointW.Name = "TxtTableAttachPointW"
        Me.TxtTableAttachPointW.Size = New System.Drawing.Size(61, 20)
        Me.TxtTableAttachPointW.TabIndex = 35
        Me.TxtTableAttachPointW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableAttachPointK
        '
        Me.TxtTableAttachPointK.AllowSpace = False
        Me.TxtTableAttachPointK.BackColor = System.Drawing.Color.White
        Me.TxtTableAttachPointK.EvaluateExpression = True
        Me.TxtTableAttachPointK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtTableAttachPointK.IsNumericalOnly = True
        Me.TxtTableAttachPointK.Location = New System.Drawing.Point(112, 74)
        Me.TxtTableAttachPointK.Name = "TxtTableAttachPointK"
        Me.TxtTableAttachPointK.Size = New System.Drawing.Size(61, 20)
        Me.TxtTableAttachPointK.TabIndex = 31
        Me.TxtTableAttachPointK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableAttachPointV
        '
        Me.TxtTableAttachPointV.AllowSpace = False
        Me.TxtTableAttachPointV.BackColor = System.Drawing.Color.White
        Me.TxtTableAttachPointV.EvaluateExpression = True
        Me.TxtTableAttachPointV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtTableAttachPointV.IsNumericalOnly = True
        Me.TxtTableAttachPointV.Location = New System.Drawing.Point(203, 48)
        Me.TxtTableAttachPointV.Name = "TxtTableAttachPointV"
        Me.TxtTableAttachPointV.Size = New System.Drawing.Size(61, 20)
        Me.TxtTableAttachPointV.TabIndex = 34
        Me.TxtTableAttachPointV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableAttachPointJ
        '
        Me.TxtTableAttachPointJ.AllowSpace = False
        Me.TxtTableAttachPointJ.BackColor = System.Drawing.Color.White
        Me.TxtTableAttachPointJ.EvaluateExpression = True
        Me.TxtTableAttachPointJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtTableAttachPointJ.IsNumericalOnly = True
        Me.TxtTableAttachPointJ.Location = New System.Drawing.Point(112, 48)
        Me.TxtTableAttachPointJ.Name = "TxtTableAttachPointJ"
        Me.TxtTableAttachPointJ.Size = New System.Drawing.Size(61, 20)
        Me.TxtTableAttachPointJ.TabIndex = 30
        Me.TxtTableAttachPointJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableAttachPointU
        '
        Me.TxtTableAttachPointU.AllowSpace = False
        Me.TxtTableAttachPointU.BackColor = System.Drawing.Color.White
        Me.TxtTableAttachPointU.EvaluateExpression = True
        Me.TxtTableAttachPointU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtTableAttachPointU.IsNumericalOnly = True
        Me.TxtTableAttachPointU.Location = New System.Drawing.Point(203, 22)
        Me.TxtTableAttachPointU.Name = "TxtTableAttachPointU"
        Me.TxtTableAttachPointU.Size = New System.Drawing.Size(61, 20)
        Me.TxtTableAttachPointU.TabIndex = 33
        Me.TxtTableAttachPointU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableAttachPointI
        '
        Me.TxtTableAttachPointI.AllowSpace = False
        Me.TxtTableAttachPointI.BackColor = System.Drawing.Color.White
        Me.TxtTableAttachPointI.EvaluateExpression = True
        Me.TxtTableAttachPointI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtTableAttachPointI.IsNumericalOnly = True
        Me.TxtTableAttachPointI.Location = New System.Drawing.Point(112, 22)
        Me.TxtTableAttachPointI.Name = "TxtTableAttachPointI"
        Me.TxtTableAttachPointI.Size = New System.Drawing.Size(61, 20)
        Me.TxtTableAttachPointI.TabIndex = 29
        Me.TxtTableAttachPointI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabTableAttachPointW
        '
        Me.LabTableAttachPointW.AutoSize = True
        Me.LabTableAttachPointW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabTableAttachPointW.Location = New System.Drawing.Point(183, 78)
        Me.LabTableAttachPointW.Name = "LabTableAttachPointW"
        Me.LabTableAttachPointW.Size = New System.Drawing.Size(18, 13)
        Me.LabTableAttachPointW.TabIndex = 40
        Me.LabTableAttachPointW.Text = "W"
        '
        'LabTableAttachPointK
        '
        Me.LabTableAttachPointK.AutoSize = True
        Me.LabTableAttachPointK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabTableAttachPointK.Location = New System.Drawing.Point(95, 78)
        Me.LabTableAttachPointK.Name = "LabTableAttachPointK"
        Me.LabTableAttachPointK.Size = New System.Drawing.Size(14, 13)
        Me.LabTableAttachPointK.TabIndex = 39
        Me.LabTableAttachPointK.Text = "K"
        '
        'LabTableAttachPointV
        '
        Me.LabTableAttachPointV.AutoSize = True
        Me.LabTableAttachPointV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabTableAttachPointV.Location = New System.Drawing.Point(185, 52)
        Me.LabTableAttachPointV.Name = "LabTableAttachPointV"
        Me.LabTableAttachPointV.Size = New System.Drawing.Size(14, 13)
        Me.LabTableAttachPointV.TabIndex = 41
        Me.LabTableAttachPointV.Text = "V"
        '
        'LabTableAttachPointJ
        '
        Me.LabTableAttachPointJ.AutoSize = True
        Me.LabTableAttachPointJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabTableAttachPointJ.Location = New System.Drawing.Point(97, 52)
        Me.LabTableAttachPointJ.Name = "LabTableAttachPointJ"
        Me.LabTableAttachPointJ.Size = New System.Drawing.Size(12, 13)
        Me.LabTableAttachPointJ.TabIndex = 38
        Me.LabTableAttachPointJ.Text = "J"
        '
        'LabTableAttachPointU
        '
        Me.LabTableAttachPointU.AutoSize = True
        Me.LabTableAttachPointU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabTableAttachPointU.Location = New System.Drawing.Point(184, 26)
        Me.LabTableAttachPointU.Name = "LabTableAttachPointU"
        Me.LabTableAttachPointU.Size = New System.Drawing.Size(15, 13)
        Me.LabTableAttachPointU.TabIndex = 36
        Me.LabTableAttachPointU.Text = "U"
        '
        'LabTableAttachPointI
        '
        Me.LabTableAttachPointI.AutoSize = True
        Me.LabTableAttachPointI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabTableAttachPointI.Location = New System.Drawing.Point(99, 26)
        Me.LabTableAttachPointI.Name = "LabTableAttachPointI"
        Me.LabTableAttachPointI.Size = New System.Drawing.Size(10, 13)
        Me.LabTableAttachPointI.TabIndex = 37
        Me.LabTableAttachPointI.Text = "I"
        '
        'TxtTableAttachPointZ
        '
        Me.TxtTableAttachPointZ.AllowSpace = False
        Me.TxtTableAttachPointZ.BackColor = System.Drawing.Color.White
        Me.TxtTableAttachPointZ.EvaluateExpression = True
        Me.TxtTableAttachPointZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtTableAttachPointZ.IsNumericalOnly = True
        Me.TxtTableAttachPointZ.Location = New System.Drawing.Point(22, 74)
        Me.TxtTableAttachPointZ.Name = "TxtTableAttachPointZ"
        Me.TxtTableAttachPointZ.Size = New System.Drawing.Size(61, 20)
        Me.TxtTableAttachPointZ.TabIndex = 2
        Me.TxtTableAttachPointZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableAttachPointY
        '
        Me.TxtTableAttachPointY.AllowSpace = False
        Me.TxtTableAttachPointY.BackColor = System.Drawing.Color.White
        Me.TxtTableAttachPointY.EvaluateExpression = True
        Me.TxtTableAttachPointY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtTableAttachPointY.IsNumericalOnly = True
        Me.TxtTableAttachPointY.Location = New System.Drawing.Point(22, 48)
        Me.TxtTableAttachPointY.Name = "TxtTableAttachPointY"
        Me.TxtTableAttachPointY.Size = New System.Drawing.Size(61, 20)
        Me.TxtTableAttachPointY.TabIndex = 1
        Me.TxtTableAttachPointY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableAttachPointX
        '
        Me.TxtTableAttachPointX.AllowSpace = False
        Me.TxtTableAttachPointX.BackColor = System.Drawing.Color.White
        Me.TxtTableAttachPointX.EvaluateExpression = True
        Me.TxtTableAttachPointX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtTableAttachPointX.IsNumericalOnly = True
        Me.TxtTableAttachPointX.Location = New System.Drawing.Point(22, 22)
        Me.TxtTableAttachPointX.Name = "TxtTableAttachPointX"
        Me.TxtTableAttachPointX.Size = New System.Drawing.Size(61, 20)
        Me.TxtTableAttachPointX.TabIndex = 0
        Me.TxtTableAttachPointX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.Location = New System.Drawing.Point(5, 78)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(14, 13)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "Z"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label15.Location = New System.Drawing.Point(5, 52)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(14, 13)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Y"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label18.Location = New System.Drawing.Point(5, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(14, 13)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "X"
        '
        'ChkTableAttachPoint
        '
        Me.ChkTableAttachPoint.AutoSize = True
        Me.ChkTableAttachPoint.Location = New System.Drawing.Point(448, 171)
        Me.ChkTableAttachPoint.Name = "ChkTableAttachPoint"
        Me.ChkTableAttachPoint.Size = New System.Drawing.Size(112, 17)
        Me.ChkTableAttachPoint.TabIndex = 9
        Me.ChkTableAttachPoint.Text = "Table attach point"
        Me.ChkTableAttachPoint.UseVisualStyleBackColor = True
        '
        'RadEdit
        '
        Me.RadEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadEdit.Location = New System.Drawing.Point(18, 35)
        Me.RadEdit.Name = "RadEdit"
        Me.RadEdit.Size = New System.Drawing.Size(99, 24)
        Me.RadEdit.TabIndex = 1
        Me.RadEdit.Text = "Edit"
        Me.RadEdit.UseVisualStyleBackColor = True
        '
        'RadNew
        '
        Me.RadNew.Checked = True
        Me.RadNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadNew.Location = New System.Drawing.Point(18, 9)
        Me.RadNew.Name = "RadNew"
        Me.RadNew.Size = New System.Drawing.Size(99, 22)
        Me.RadNew.TabIndex = 0
        Me.RadNew.TabStop = True
        Me.RadNew.Text = "New"
        Me.RadNew.UseVisualStyleBackColor = True
        '
        'CboRobotSetup
        '
        Me.CboRobotSetup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboRobotSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboRobotSetup.FormattingEnabled = True
        Me.CboRobotSetup.Location = New System.Drawing.Point(123, 35)
        Me.CboRobotSetup.Name = "CboRobotSetup"
        Me.CboRobotSetup.Size = New System.Drawing.Size(308, 24)
        Me.CboRobotSetup.TabIndex = 3
        '
        'ListAxes
        '
        Me.ListAxes.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColAxis, Me.ColAddress, Me.ColMin, Me.ColMax, Me.ColPriority, Me.ColHome})
        Me.ListAxes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListAxes.FullRowSelect = True
        Me.ListAxes.GridLines = True
        Me.ListAxes.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListAxes.HideSelection = False
        Me.ListAxes.LabelWrap = False
        Me.ListAxes.Location = New System.Drawing.Point(7, 72)
        Me.ListAxes.MultiSelect = False
        Me.ListAxes.Name = "ListAxes"
        Me.ListAxes.Size = New System.Drawing.Size(424, 388)
        Me.ListAxes.TabIndex = 4
        Me.ListAxes.UseCompatibleStateImageBehavior = False
        Me.ListAxes.View = System.Windows.Forms.View.Details
        '
        'ColAxis
        '
        Me.ColAxis.Text = "Axis"
        Me.ColAxis.Width = 86
        '
        'ColAddress
        '
        Me.ColAddress.Text = "ADDRESS"
        Me.ColAddress.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColAddress.Width = 70
        '
        'ColMin
        '
        Me.ColMin.Text = "MIN"
        Me.ColMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColMax
        '
        Me.ColMax.Text = "MAX"
        Me.ColMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColPriority
        '
        Me.ColPriority.Text = "PRIORITY"
        Me.ColPriority.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColPriority.Width = 77
        '
        'ColHome
        '
        Me.ColHome.Text = "HOME"
        Me.ColHome.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColHome.Width = 64
        '
        'ButLoadCurrentCellConfig
        '
        Me.ButLoadCurrentCellConfig.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButLoadCurrentCellConfig.Image = My.Resources.resIcon.LoadCellConfig32_1
        Me.ButLoadCurrentCellConfig.Location = New System.Drawing.Point(620, 5)
        Me.ButLoadCurrentCellConfig.Name = "ButLoadCurrentCellConfig"
        Me.ButLoadCurrentCellConfig.Size = New System.Drawing.Size(40, 40)
        Me.ButLoadCurrentCellConfig.TabIndex = 5
        Me.ButLoadCurrentCellConfig.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.ErrorImage = My.Resources.resIcon.CellConfig32_1
        Me.PictureBox1.Image = My.Resources.resIcon.CellConfig32_1
        Me.PictureBox1.Location = New System.Drawing.Point(26, 26)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'ButLoadAsHome
        '
        Me.ButLoadAsHome.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButLoadAsHome.Image = My.Resources.resIcon.HomeFromPosition32_1
        Me.ButLoadAsHome.Location = New System.Drawing.Point(666, 5)
        Me.ButLoadAsHome.Name = "ButLoadAsHome"
        Me.ButLoadAsHome.Size = New System.Drawing.Size(40, 40)
        Me.ButLoadAsHome.TabIndex = 6
        Me.ButLoadAsHome.UseVisualStyleBackColor = True
        '
        'ButDelete
        '
        Me.ButDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButDelete.Image = My.Resources.resIcon.Delete32_1
        Me.ButDelete.Location = New System.Drawing.Point(7, 466)
        Me.ButDelete.Name = "ButDelete"
        Me.ButDelete.Size = New System.Drawing.Size(40, 40)
        Me.ButDelete.TabIndex = 18
        Me.ButDelete.UseVisualStyleBackColor = True
        '
        'BoxToolControl
        '
        Me.BoxToolControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxToolControl.Controls.Add(Me.TabControlConstraint)
        Me.BoxToolControl.Controls.Add(Me.ChkWristSingularityAvoidance)
        Me.BoxToolControl.Enabled = False
        Me.BoxToolControl.Location = New System.Drawing.Point(437, 278)
        Me.BoxToolControl.Name = "BoxToolControl"
        Me.BoxToolControl.Size = New System.Drawing.Size(270, 228)
        Me.BoxToolControl.TabIndex = 12
        Me.BoxToolControl.TabStop = False
        '
        'TabControlConstraint
        '
        Me.TabControlConstraint.Controls.Add(Me.TabPageXAxis)
        Me.TabControlConstraint.Controls.Add(Me.TabPageZAxis)
        Me.TabControlConstraint.ImageList = Me.ImageList16
        Me.TabControlConstraint.Location = New System.Drawing.Point(3, 22)
        Me.TabControlConstraint.Multiline = True
        Me.TabControlConstraint.Name = "TabControlConstraint"
        Me.TabControlConstraint.SelectedIndex = 0
        Me.TabControlConstraint.Size = New System.Drawing.Size(266, 182)
        Me.TabControlConstraint.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControlConstraint.TabIndex = 0
        '
        'TabPageXAxis
        '
        Me.TabPageXAxis.Controls.Add(Me.ButToolWpFollow)
        Me.TabPageXAxis.Controls.Add(Me.ChkAutomaticSingularityAvoidance)
        Me.TabPageXAxis.Controls.Add(Me.ButToolWpOrientationVector)
        Me.TabPageXAxis.Controls.Add(Me.LabCtrlToolVect)
        Me.TabPageXAxis.Controls.Add(Me.TxtToolControlAngle)
        Me.TabPageXAxis.Controls.Add(Me.LabToolControlAuxVar)
        Me.TabPageXAxis.Controls.Add(Me.ButToolWpVector)
        Me.TabPageXAxis.Controls.Add(Me.TxtToolControlK)
        Me.TabPageXAxis.Controls.Add(Me.CboToolpathMachineSpace)
        Me.TabPageXAxis.Controls.Add(Me.ButToolWpFree)
        Me.TabPageXAxis.Controls.Add(Me.TxtToolControlJ)
        Me.TabPageXAxis.Controls.Add(Me.LabToolControlAngle)
        Me.TabPageXAxis.Controls.Add(Me.TxtToolControlAUXVAR)
        Me.TabPageXAxis.Controls.Add(Me.TxtToolControlI)
        Me.TabPageXAxis.Controls.Add(Me.LabToolControlI)
        Me.TabPageXAxis.Controls.Add(Me.LabToolControlJ)
        Me.TabPageXAxis.Controls.Add(Me.LabToolControlK)
        Me.TabPageXAxis.ImageIndex = 0
        Me.TabPageXAxis.Location = New System.Drawing.Point(4, 23)
        Me.TabPageXAxis.Name = "TabPageXAxis"
        Me.TabPageXAxis.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageXAxis.Size = New System.Drawing.Size(258, 155)
        Me.TabPageXAxis.TabIndex = 0
        Me.TabPageXAxis.Text = "Orientation vector"
        Me.TabPageXAxis.UseVisualStyleBackColor = True
        '
        'ButToolWpFollow
        '
        Me.ButToolWpFollow.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolWpFollow.Image = My.Resources.resIcon.Follow32x40OFF_2
        Me.ButToolWpFollow.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButToolWpFollow.Location = New System.Drawing.Point(181, 6)
        Me.ButToolWpFollow.Name = "ButToolWpFollow"
        Me.ButToolWpFollow.Size = New System.Drawing.Size(48, 48)
        Me.ButToolWpFollow.TabIndex = 3
        Me.ButToolWpFollow.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButToolWpFollow.UseVisualStyleBackColor = True
        '
        'ChkAutomaticSingularityAvoidance
        '
        Me.ChkAutomaticSingularityAvoidance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkAutomaticSingularityAvoidance.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAutomaticSingularityAvoidance.Location = New System.Drawing.Point(5, 135)
        Me.ChkAutomaticSingularityAvoidance.Name = "ChkAutomaticSingularityAvoidance"
        Me.ChkAutomaticSingularityAvoidance.Size = New System.Drawing.Size(248, 18)
        Me.ChkAutomaticSingularityAvoidance.TabIndex = 11
        Me.ChkAutomaticSingularityAvoidance.Text = "Automatic singularity avoidance"
        Me.ChkAutomaticSingularityAvoidance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAutomaticSingularityAvoidance.UseVisualStyleBackColor = True
        '
        'ButToolWpOrientationVector
        '
        Me.ButToolWpOrientationVector.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolWpOrientationVector.Image = My.Resources.resIcon.OrientationVector32x40OFF_2
        Me.ButToolWpOrientationVector.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButToolWpOrientationVector.Location = New System.Drawing.Point(81, 6)
        Me.ButToolWpOrientationVector.Name = "ButToolWpOrientationVector"
        Me.ButToolWpOrientationVector.Size = New System.Drawing.Size(48, 48)
        Me.ButToolWpOrientationVector.TabIndex = 1
        Me.ButToolWpOrientationVector.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButToolWpOrientationVector.UseVisualStyleBackColor = True
        '
        'LabCtrlToolVect
        '
        Me.LabCtrlToolVect.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCtrlToolVect.Location = New System.Drawing.Point(0, 86)
        Me.LabCtrlToolVect.Name = "LabCtrlToolVect"
        Me.LabCtrlToolVect.Size = New System.Drawing.Size(57, 22)
        Me.LabCtrlToolVect.TabIndex = 40
        Me.LabCtrlToolVect.Text = "Vector"
        Me.LabCtrlToolVect.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtToolControlAngle
        '
        Me.TxtToolControlAngle.AllowSpace = False
        Me.TxtToolControlAngle.BackColor = System.Drawing.Color.White
        Me.TxtToolControlAngle.EvaluateExpression = True
        Me.TxtToolControlAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtToolControlAngle.IsNumericalOnly = True
        Me.TxtToolControlAngle.Location = New System.Drawing.Point(207, 113)
        Me.TxtToolControlAngle.Name = "TxtToolControlAngle"
        Me.TxtToolControlAngle.Size = New System.Drawing.Size(45, 20)
        Me.TxtToolControlAngle.TabIndex = 10
        Me.TxtToolControlAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabToolControlAuxVar
        '
        Me.LabToolControlAuxVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabToolControlAuxVar.Location = New System.Drawing.Point(0, 113)
        Me.LabToolControlAuxVar.Name = "LabToolControlAuxVar"
        Me.LabToolControlAuxVar.Size = New System.Drawing.Size(74, 20)
        Me.LabToolControlAuxVar.TabIndex = 43
        Me.LabToolControlAuxVar.Text = "Tolerance"
        Me.LabToolControlAuxVar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButToolWpVector
        '
        Me.ButToolWpVector.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolWpVector.Image = My.Resources.resIcon.Vector32x40OFF_2
        Me.ButToolWpVector.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButToolWpVector.Location = New System.Drawing.Point(131, 6)
        Me.ButToolWpVector.Name = "ButToolWpVector"
        Me.ButToolWpVector.Size = New System.Drawing.Size(48, 48)
        Me.ButToolWpVector.TabIndex = 2
        Me.ButToolWpVector.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButToolWpVector.UseVisualStyleBackColor = True
        '
        'TxtToolControlK
        '
        Me.TxtToolControlK.AllowSpace = False
        Me.TxtToolControlK.BackColor = System.Drawing.Color.White
        Me.TxtToolControlK.EvaluateExpression = True
        Me.TxtToolControlK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtToolControlK.IsNumericalOnly = True
        Me.TxtToolControlK.Location = New System.Drawing.Point(207, 87)
        Me.TxtToolControlK.Name = "TxtToolControlK"
        Me.TxtToolControlK.Size = New System.Drawing.Size(45, 20)
        Me.TxtToolControlK.TabIndex = 8
        Me.TxtToolControlK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CboToolpathMachineSpace
        '
        Me.CboToolpathMachineSpace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboToolpathMachineSpace.Enabled = False
        Me.CboToolpathMachineSpace.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboToolpathMachineSpace.FormattingEnabled = True
        Me.CboToolpathMachineSpace.Items.AddRange(New Object() {"Machine Tool Space", "Toolpath Space"})
        Me.CboToolpathMachineSpace.Location = New System.Drawing.Point(31, 60)
        Me.CboToolpathMachineSpace.Name = "CboToolpathMachineSpace"
        Me.CboToolpathMachineSpace.Size = New System.Drawing.Size(221, 21)
        Me.CboToolpathMachineSpace.TabIndex = 5
        '
        'ButToolWpFree
        '
        Me.ButToolWpFree.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolWpFree.Image = CType(resources.GetObject("ButToolWpFree.Image"), System.Drawing.Image)
        Me.ButToolWpFree.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButToolWpFree.Location = New System.Drawing.Point(31, 6)
        Me.ButToolWpFree.Name = "ButToolWpFree"
        Me.ButToolWpFree.Size = New System.Drawing.Size(48, 48)
        Me.ButToolWpFree.TabIndex = 0
        Me.ButToolWpFree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButToolWpFree.UseVisualStyleBackColor = True
        '
        'TxtToolControlJ
        '
        Me.TxtToolControlJ.AllowSpace = False
        Me.TxtToolControlJ.BackColor = System.Drawing.Color.White
        Me.TxtToolControlJ.EvaluateExpression = True
        Me.TxtToolControlJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtToolControlJ.IsNumericalOnly = True
        Me.TxtToolControlJ.Location = New System.Drawing.Point(142, 87)
        Me.TxtToolControlJ.Name = "TxtToolControlJ"
        Me.TxtToolControlJ.Size = New System.Drawing.Size(45, 20)
        Me.TxtToolControlJ.TabIndex = 7
        Me.TxtToolControlJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabToolControlAngle
        '
        Me.LabToolControlAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabToolControlAngle.Location = New System.Drawing.Point(138, 113)
        Me.LabToolControlAngle.Name = "LabToolControlAngle"
        Me.LabToolControlAngle.Size = New System.Drawing.Size(67, 20)
        Me.LabToolControlAngle.TabIndex = 26
        Me.LabToolControlAngle.Text = "Angle"
        Me.LabToolControlAngle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtToolControlAUXVAR
        '
        Me.TxtToolControlAUXVAR.AllowSpace = False
        Me.TxtToolControlAUXVAR.BackColor = System.Drawing.Color.White
        Me.TxtToolControlAUXVAR.EvaluateExpression = True
        Me.TxtToolControlAUXVAR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtToolControlAUXVAR.IsNumericalOnly = True
        Me.TxtToolControlAUXVAR.Location = New System.Drawing.Point(76, 113)
        Me.TxtToolControlAUXVAR.Name = "TxtToolControlAUXVAR"
        Me.TxtToolControlAUXVAR.Size = New System.Drawing.Size(45, 20)
        Me.TxtToolControlAUXVAR.TabIndex = 9
        Me.TxtToolControlAUXVAR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolControlI
        '
        Me.TxtToolControlI.AllowSpace = False
        Me.TxtToolControlI.BackColor = System.Drawing.Color.White
        Me.TxtToolControlI.EvaluateExpression = True
        Me.TxtToolControlI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtToolControlI.IsNumericalOnly = True
        Me.TxtToolControlI.Location = New System.Drawing.Point(76, 87)
        Me.TxtToolControlI.Name = "TxtToolControlI"
        Me.TxtToolControlI.Size = New System.Drawing.Size(45, 20)
        Me.TxtToolControlI.TabIndex = 6
        Me.TxtToolControlI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabToolControlI
        '
        Me.LabToolControlI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabToolControlI.Location = New System.Drawing.Point(57, 87)
        Me.LabToolControlI.Name = "LabToolControlI"
        Me.LabToolControlI.Size = New System.Drawing.Size(18, 20)
        Me.LabToolControlI.TabIndex = 23
        Me.LabToolControlI.Text = "I"
        Me.LabToolControlI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabToolControlJ
        '
        Me.LabToolControlJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabToolControlJ.Location = New System.Drawing.Point(124, 87)
        Me.LabToolControlJ.Name = "LabToolControlJ"
        Me.LabToolControlJ.Size = New System.Drawing.Size(18, 20)
        Me.LabToolControlJ.TabIndex = 24
        Me.LabToolControlJ.Text = "J"
        Me.LabToolControlJ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabToolControlK
        '
        Me.LabToolControlK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabToolControlK.Location = New System.Drawing.Point(188, 87)
        Me.LabToolControlK.Name = "LabToolControlK"
        Me.LabToolControlK.Size = New System.Drawing.Size(18, 20)
        Me.LabToolControlK.TabIndex = 25
        Me.LabToolControlK.Text = "K"
        Me.LabToolControlK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPageZAxis
        '
        Me.TabPageZAxis.Controls.Add(Me.ButToolAxisFree)
        Me.TabPageZAxis.Controls.Add(Me.ButToolAxisPlane)
        Me.TabPageZAxis.Controls.Add(Me.RadXY)
        Me.TabPageZAxis.Controls.Add(Me.LabCtrlToolAxisPlane)
        Me.TabPageZAxis.Controls.Add(Me.RadYZ)
        Me.TabPageZAxis.Controls.Add(Me.RadOther)
        Me.TabPageZAxis.Controls.Add(Me.LabToolAxisAxisJ)
        Me.TabPageZAxis.Controls.Add(Me.RadZX)
        Me.TabPageZAxis.Controls.Add(Me.ButToolAxisVector)
        Me.TabPageZAxis.Controls.Add(Me.LabToolAxisAxisK)
        Me.TabPageZAxis.Controls.Add(Me.LabToolAxisAxisI)
        Me.TabPageZAxis.Controls.Add(Me.LabCtrlToolAxisVect)
        Me.TabPageZAxis.Controls.Add(Me.TxtToolAxisAxisJ)
        Me.TabPageZAxis.Controls.Add(Me.TxtToolAxisAxisK)
        Me.TabPageZAxis.Controls.Add(Me.TxtToolAxisAxisI)
        Me.TabPageZAxis.ImageIndex = 1
        Me.TabPageZAxis.Location = New System.Drawing.Point(4, 23)
        Me.TabPageZAxis.Name = "TabPageZAxis"
        Me.TabPageZAxis.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageZAxis.Size = New System.Drawing.Size(258, 155)
        Me.TabPageZAxis.TabIndex = 4
        Me.TabPageZAxis.Text = "Tool axis"
        Me.TabPageZAxis.UseVisualStyleBackColor = True
        '
        'ButToolAxisFree
        '
        Me.ButToolAxisFree.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolAxisFree.Image = CType(resources.GetObject("ButToolAxisFree.Image"), System.Drawing.Image)
        Me.ButToolAxisFree.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButToolAxisFree.Location = New System.Drawing.Point(58, 6)
        Me.ButToolAxisFree.Name = "ButToolAxisFree"
        Me.ButToolAxisFree.Size = New System.Drawing.Size(49, 49)
        Me.ButToolAxisFree.TabIndex = 1
        Me.ButToolAxisFree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButToolAxisFree.UseVisualStyleBackColor = True
        '
        'ButToolAxisPlane
        '
        Me.ButToolAxisPlane.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolAxisPlane.Image = My.Resources.resIcon.ToolAxisPlane32x40OFF_1
        Me.ButToolAxisPlane.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButToolAxisPlane.Location = New System.Drawing.Point(160, 6)
        Me.ButToolAxisPlane.Name = "ButToolAxisPlane"
        Me.ButToolAxisPlane.Size = New System.Drawing.Size(49, 49)
        Me.ButToolAxisPlane.TabIndex = 3
        Me.ButToolAxisPlane.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButToolAxisPlane.UseVisualStyleBackColor = True
        '
        'RadXY
        '
        Me.RadXY.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadXY.Checked = True
        Me.RadXY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadXY.ForeColor = System.Drawing.Color.Black
        Me.RadXY.Location = New System.Drawing.Point(94, 66)
        Me.RadXY.Name = "RadXY"
        Me.RadXY.Size = New System.Drawing.Size(28, 30)
        Me.RadXY.TabIndex = 4
        Me.RadXY.TabStop = True
        Me.RadXY.Text = "XY"
        Me.RadXY.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadXY.UseVisualStyleBackColor = True
        '
        'LabCtrlToolAxisPlane
        '
        Me.LabCtrlToolAxisPlane.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabCtrlToolAxisPlane.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCtrlToolAxisPlane.Location = New System.Drawing.Point(11, 67)
        Me.LabCtrlToolAxisPlane.Name = "LabCtrlToolAxisPlane"
        Me.LabCtrlToolAxisPlane.Size = New System.Drawing.Size(65, 30)
        Me.LabCtrlToolAxisPlane.TabIndex = 22
        Me.LabCtrlToolAxisPlane.Text = "Plane"
        Me.LabCtrlToolAxisPlane.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadYZ
        '
        Me.RadYZ.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadYZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadYZ.ForeColor = System.Drawing.Color.Black
        Me.RadYZ.Location = New System.Drawing.Point(128, 66)
        Me.RadYZ.Name = "RadYZ"
        Me.RadYZ.Size = New System.Drawing.Size(28, 30)
        Me.RadYZ.TabIndex = 5
        Me.RadYZ.Text = "YZ"
        Me.RadYZ.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadYZ.UseVisualStyleBackColor = True
        '
        'RadOther
        '
        Me.RadOther.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadOther.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadOther.ForeColor = System.Drawing.Color.Black
        Me.RadOther.Location = New System.Drawing.Point(196, 67)
        Me.RadOther.Name = "RadOther"
        Me.RadOther.Size = New System.Drawing.Size(60, 30)
        Me.RadOther.TabIndex = 7
        Me.RadOther.Text = "Other"
        Me.RadOther.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadOther.UseVisualStyleBackColor = True
        '
        'LabToolAxisAxisJ
        '
        Me.LabToolAxisAxisJ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabToolAxisAxisJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolAxisAxisJ.Location = New System.Drawing.Point(123, 107)
        Me.LabToolAxisAxisJ.Name = "LabToolAxisAxisJ"
        Me.LabToolAxisAxisJ.Size = New System.Drawing.Size(18, 20)
        Me.LabToolAxisAxisJ.TabIndex = 17
        Me.LabToolAxisAxisJ.Text = "J"
        Me.LabToolAxisAxisJ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadZX
        '
        Me.RadZX.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadZX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadZX.ForeColor = System.Drawing.Color.Black
        Me.RadZX.Location = New System.Drawing.Point(162, 66)
        Me.RadZX.Name = "RadZX"
        Me.RadZX.Size = New System.Drawing.Size(28, 30)
        Me.RadZX.TabIndex = 6
        Me.RadZX.Text = "ZX"
        Me.RadZX.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadZX.UseVisualStyleBackColor = True
        '
        'ButToolAxisVector
        '
        Me.ButToolAxisVector.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolAxisVector.Image = My.Resources.resIcon.Vector32x40OFF_2
        Me.ButToolAxisVector.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButToolAxisVector.Location = New System.Drawing.Point(109, 6)
        Me.ButToolAxisVector.Name = "ButToolAxisVector"
        Me.ButToolAxisVector.Size = New System.Drawing.Size(49, 49)
        Me.ButToolAxisVector.TabIndex = 2
        Me.ButToolAxisVector.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButToolAxisVector.UseVisualStyleBackColor = True
        '
        'LabToolAxisAxisK
        '
        Me.LabToolAxisAxisK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabToolAxisAxisK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolAxisAxisK.Location = New System.Drawing.Point(188, 107)
        Me.LabToolAxisAxisK.Name = "LabToolAxisAxisK"
        Me.LabToolAxisAxisK.Size = New System.Drawing.Size(18, 20)
        Me.LabToolAxisAxisK.TabIndex = 19
        Me.LabToolAxisAxisK.Text = "K"
        Me.LabToolAxisAxisK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabToolAxisAxisI
        '
        Me.LabToolAxisAxisI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabToolAxisAxisI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolAxisAxisI.Location = New System.Drawing.Point(56, 107)
        Me.LabToolAxisAxisI.Name = "LabToolAxisAxisI"
        Me.LabToolAxisAxisI.Size = New System.Drawing.Size(18, 20)
        Me.LabToolAxisAxisI.TabIndex = 15
        Me.LabToolAxisAxisI.Text = "I"
        Me.LabToolAxisAxisI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabCtrlToolAxisVect
        '
        Me.LabCtrlToolAxisVect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabCtrlToolAxisVect.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCtrlToolAxisVect.Location = New System.Drawing.Point(1, 107)
        Me.LabCtrlToolAxisVect.Name = "LabCtrlToolAxisVect"
        Me.LabCtrlToolAxisVect.Size = New System.Drawing.Size(56, 20)
        Me.LabCtrlToolAxisVect.TabIndex = 14
        Me.LabCtrlToolAxisVect.Text = "Vector"
        Me.LabCtrlToolAxisVect.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtToolAxisAxisJ
        '
        Me.TxtToolAxisAxisJ.AllowSpace = False
        Me.TxtToolAxisAxisJ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtToolAxisAxisJ.EvaluateExpression = True
        Me.TxtToolAxisAxisJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolAxisAxisJ.IsNumericalOnly = True
        Me.TxtToolAxisAxisJ.Location = New System.Drawing.Point(142, 107)
        Me.TxtToolAxisAxisJ.Name = "TxtToolAxisAxisJ"
        Me.TxtToolAxisAxisJ.Size = New System.Drawing.Size(45, 20)
        Me.TxtToolAxisAxisJ.TabIndex = 9
        Me.TxtToolAxisAxisJ.Text = "0"
        Me.TxtToolAxisAxisJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolAxisAxisK
        '
        Me.TxtToolAxisAxisK.AllowSpace = False
        Me.TxtToolAxisAxisK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtToolAxisAxisK.EvaluateExpression = True
        Me.TxtToolAxisAxisK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolAxisAxisK.IsNumericalOnly = True
        Me.TxtToolAxisAxisK.Location = New System.Drawing.Point(207, 107)
        Me.TxtToolAxisAxisK.Name = "TxtToolAxisAxisK"
        Me.TxtToolAxisAxisK.Size = New System.Drawing.Size(45, 20)
        Me.TxtToolAxisAxisK.TabIndex = 10
        Me.TxtToolAxisAxisK.Text = "1"
        Me.TxtToolAxisAxisK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolAxisAxisI
        '
        Me.TxtToolAxisAxisI.AllowSpace = False
        Me.TxtToolAxisAxisI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtToolAxisAxisI.EvaluateExpression = True
        Me.TxtToolAxisAxisI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolAxisAxisI.IsNumericalOnly = True
        Me.TxtToolAxisAxisI.Location = New System.Drawing.Point(76, 107)
        Me.TxtToolAxisAxisI.Name = "TxtToolAxisAxisI"
        Me.TxtToolAxisAxisI.Size = New System.Drawing.Size(45, 20)
        Me.TxtToolAxisAxisI.TabIndex = 8
        Me.TxtToolAxisAxisI.Text = "0"
        Me.TxtToolAxisAxisI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ImageList16
        '
        Me.ImageList16.ImageStream = CType(resources.GetObject("ImageList16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList16.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList16.Images.SetKeyName(0, "PMOriVect16x16_1.png")
        Me.ImageList16.Images.SetKeyName(1, "PMToolAxis16x16_1.png")
        '
        'ChkWristSingularityAvoidance
        '
        Me.ChkWristSingularityAvoidance.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkWristSingularityAvoidance.Location = New System.Drawing.Point(3, 206)
        Me.ChkWristSingularityAvoidance.Name = "ChkWristSingularityAvoidance"
        Me.ChkWristSingularityAvoidance.Size = New System.Drawing.Size(263, 18)
        Me.ChkWristSingularityAvoidance.TabIndex = 12
        Me.ChkWristSingularityAvoidance.Text = "Wrist singularity avoidance"
        Me.ChkWristSingularityAvoidance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkWristSingularityAvoidance.UseVisualStyleBackColor = True
        '
        'ChkToolControl
        '
        Me.ChkToolControl.AutoSize = True
        Me.ChkToolControl.Location = New System.Drawing.Point(448, 277)
        Me.ChkToolControl.Name = "ChkToolControl"
        Me.ChkToolControl.Size = New System.Drawing.Size(83, 17)
        Me.ChkToolControl.TabIndex = 11
        Me.ChkToolControl.Text = "Tool Control"
        Me.ChkToolControl.UseVisualStyleBackColor = True
        '
        'ChkUseByDefault
        '
        Me.ChkUseByDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ChkUseByDefault.Location = New System.Drawing.Point(7, 530)
        Me.ChkUseByDefault.Name = "ChkUseByDefault"
        Me.ChkUseByDefault.Size = New System.Drawing.Size(424, 17)
        Me.ChkUseByDefault.TabIndex = 54
        Me.ChkUseByDefault.Text = "Use this configuration by default"
        Me.ChkUseByDefault.UseVisualStyleBackColor = True
        '
        'CboOverlay
        '
        Me.CboOverlay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboOverlay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboOverlay.FormattingEnabled = True
        Me.CboOverlay.Items.AddRange(New Object() {"LOW", "MEDIUM", "HIGH", "AUTO", "STATIC"})
        Me.CboOverlay.Location = New System.Drawing.Point(234, 114)
        Me.CboOverlay.Name = "CboOverlay"
        Me.CboOverlay.Size = New System.Drawing.Size(115, 23)
        Me.CboOverlay.TabIndex = 56
        Me.CboOverlay.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(59, 207)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(302, 146)
        Me.GroupBox1.TabIndex = 62
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "NOT VISIBLE"
        Me.GroupBox1.Visible = False
        '
        'PicInfo
        '
        Me.PicInfo.Image = My.Resources.resIcon.Info32x32_1
        Me.PicInfo.Location = New System.Drawing.Point(64, 477)
        Me.PicInfo.Name = "PicInfo"
        Me.PicInfo.Size = New System.Drawing.Size(18, 18)
        Me.PicInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicInfo.TabIndex = 64
        Me.PicInfo.TabStop = False
        '
        'LabInfo
        '
        Me.LabInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabInfo.ForeColor = System.Drawing.Color.DimGray
        Me.LabInfo.Location = New System.Drawing.Point(86, 461)
        Me.LabInfo.Name = "LabInfo"
        Me.LabInfo.Size = New System.Drawing.Size(343, 54)
        Me.LabInfo.TabIndex = 63
        Me.LabInfo.Text = "HOME position is currently defined in the home position tab in robot configuratio" & _
    "n form. This will override any home position defined here."
        Me.LabInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtOverlay
        '
        Me.TxtOverlay.AllowSpace = False
        Me.TxtOverlay.EvaluateExpression = False
        Me.TxtOverlay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOverlay.IsNumericalOnly = True
        Me.TxtOverlay.Location = New System.Drawing.Point(59, 115)
        Me.TxtOverlay.Name = "TxtOverlay"
        Me.TxtOverlay.Size = New System.Drawing.Size(133, 22)
        Me.TxtOverlay.TabIndex = 55
        Me.TxtOverlay.Visible = False
        '
        'TxtRobotName
        '
        Me.TxtRobotName.AllowSpace = False
        Me.TxtRobotName.EvaluateExpression = False
        Me.TxtRobotName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRobotName.IsNumericalOnly = False
        Me.TxtRobotName.Location = New System.Drawing.Point(123, 9)
        Me.TxtRobotName.Name = "TxtRobotName"
        Me.TxtRobotName.Size = New System.Drawing.Size(308, 22)
        Me.TxtRobotName.TabIndex = 2
        '
        'frmCellConfigurator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(713, 554)
        Me.Controls.Add(Me.PicInfo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CboOverlay)
        Me.Controls.Add(Me.TxtOverlay)
        Me.Controls.Add(Me.ChkUseByDefault)
        Me.Controls.Add(Me.ButDelete)
        Me.Controls.Add(Me.ChkToolControl)
        Me.Controls.Add(Me.ButLoadAsHome)
        Me.Controls.Add(Me.ButLoadCurrentCellConfig)
        Me.Controls.Add(Me.CboRobotSetup)
        Me.Controls.Add(Me.ChkTableAttachPoint)
        Me.Controls.Add(Me.TxtRobotName)
        Me.Controls.Add(Me.ButClose)
        Me.Controls.Add(Me.ButSave)
        Me.Controls.Add(Me.ChkHeadAttachPoint)
        Me.Controls.Add(Me.BoxHeadAttachPoint)
        Me.Controls.Add(Me.BoxTableAttachPoint)
        Me.Controls.Add(Me.RadNew)
        Me.Controls.Add(Me.RadEdit)
        Me.Controls.Add(Me.BoxToolControl)
        Me.Controls.Add(Me.ListAxes)
        Me.Controls.Add(Me.LabInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCellConfigurator"
        Me.ShowInTaskbar = False
        Me.Text = "Robot cell configurations"
        Me.BoxHeadAttachPoint.ResumeLayout(False)
        Me.BoxHeadAttachPoint.PerformLayout()
        Me.BoxTableAttachPoint.ResumeLayout(False)
        Me.BoxTableAttachPoint.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BoxToolControl.ResumeLayout(False)
        Me.TabControlConstraint.ResumeLayout(False)
        Me.TabPageXAxis.ResumeLayout(False)
        Me.TabPageXAxis.PerformLayout()
        Me.TabPageZAxis.ResumeLayout(False)
        Me.TabPageZAxis.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PicInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
