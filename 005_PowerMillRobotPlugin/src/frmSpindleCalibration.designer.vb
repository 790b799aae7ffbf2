Partial Class frmSpindleCalibration
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSpindleCalibration))
        Me.BoxShortProbe = New System.Windows.Forms.GroupBox()
        Me.PicShortProbe = New System.Windows.Forms.PictureBox()
        Me.LabSPAverage = New System.Windows.Forms.Label()
        Me.ChkSPMeas3 = New System.Windows.Forms.CheckBox()
        Me.TxtSPLength = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSPMZ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSPMeas1Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSPMY = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSPMeas3Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSPMeas3X = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabSPLength = New System.Windows.Forms.Label()
        Me.TxtSPMeas2Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSPMeas2X = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabSPMeas1 = New System.Windows.Forms.Label()
        Me.TxtSPMeas3Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSPMeas2Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSPMeas1X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSPMX = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSPMeas1Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabSPX = New System.Windows.Forms.Label()
        Me.LabSPZ = New System.Windows.Forms.Label()
        Me.LabSPY = New System.Windows.Forms.Label()
        Me.ChkSPMeas2 = New System.Windows.Forms.CheckBox()
        Me.LabAverageErrorSP = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.BoxLongProbe = New System.Windows.Forms.GroupBox()
        Me.PicLongProbe = New System.Windows.Forms.PictureBox()
        Me.LabLPAverage = New System.Windows.Forms.Label()
        Me.ChkLPMeas3 = New System.Windows.Forms.CheckBox()
        Me.ChkLPMeas2 = New System.Windows.Forms.CheckBox()
        Me.LabLPMeas1 = New System.Windows.Forms.Label()
        Me.ChkLPLength = New System.Windows.Forms.CheckBox()
        Me.TxtLPMeas1Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtLPMeas2Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtLPLength = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtLPMeas1Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtLPMeas2Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtLPMeas3X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtLPMZ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtLPMeas2X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtLPMX = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtLPMeas3Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtLPMeas3Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtLPMeas1X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtLPMY = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabLPX = New System.Windows.Forms.Label()
        Me.LabLPY = New System.Windows.Forms.Label()
        Me.LabLPZ = New System.Windows.Forms.Label()
        Me.LabAverageErrorLP = New System.Windows.Forms.Label()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.LabSpindleAxisZ = New System.Windows.Forms.Label()
        Me.LabSpindleCoord = New System.Windows.Forms.Label()
        Me.BoxSpindleInfo = New System.Windows.Forms.GroupBox()
        Me.TxtSpindleVectK = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSpindleVectJ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSpindleVectI = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabSpindleK = New System.Windows.Forms.Label()
        Me.LabSpindleJ = New System.Windows.Forms.Label()
        Me.LabSpindleI = New System.Windows.Forms.Label()
        Me.TxtSpindleVectW = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabSpindleAxisX = New System.Windows.Forms.Label()
        Me.TxtSpindleVectV = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSpindleVectU = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSpindleZ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSpindleY = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabErrorSpindlePosition = New System.Windows.Forms.Label()
        Me.TxtSpindleX = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabSpindleZ = New System.Windows.Forms.Label()
        Me.ChkOverrideSpindleInfo = New System.Windows.Forms.CheckBox()
        Me.LabSpindleY = New System.Windows.Forms.Label()
        Me.LabSpindleX = New System.Windows.Forms.Label()
        Me.BoxToolParam = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadXY = New System.Windows.Forms.RadioButton()
        Me.ChkReverse = New System.Windows.Forms.CheckBox()
        Me.TxtToolAxisJ = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtToolAxisI = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolAxisK = New PowerMillRobotPlugin.TextBoxEx()
        Me.RadYZ = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadZX = New System.Windows.Forms.RadioButton()
        Me.RadOther = New System.Windows.Forms.RadioButton()
        Me.PnlDefineAxis = New System.Windows.Forms.Panel()
        Me.RadDefineY = New System.Windows.Forms.RadioButton()
        Me.RadDefineX = New System.Windows.Forms.RadioButton()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.LabXYDirection = New System.Windows.Forms.Label()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.LabComments = New System.Windows.Forms.Label()
        Me.ButSave = New System.Windows.Forms.Button()
        Me.LabName = New System.Windows.Forms.Label()
        Me.ButDelete = New System.Windows.Forms.Button()
        Me.ButExportToolCalibration = New System.Windows.Forms.Button()
        Me.ButImportToolCalibration = New System.Windows.Forms.Button()
        Me.ChkUseByDefault = New System.Windows.Forms.CheckBox()
        Me.ButCheck = New System.Windows.Forms.Button()
        Me.LabHeadAttachPointDefinition = New System.Windows.Forms.Label()
        Me.TxtHeadAttachPoint = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtName = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtNote = New PowerMillRobotPlugin.TextBoxEx()
        Me.BoxShortProbe.SuspendLayout()
        CType(Me.PicShortProbe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BoxLongProbe.SuspendLayout()
        CType(Me.PicLongProbe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BoxSpindleInfo.SuspendLayout()
        Me.BoxToolParam.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PnlDefineAxis.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'BoxShortProbe
        Me.BoxShortProbe.Controls.Add(Me.PicShortProbe)
        Me.BoxShortProbe.Controls.Add(Me.LabSPAverage)
        Me.BoxShortProbe.Controls.Add(Me.ChkSPMeas3)
        Me.BoxShortProbe.Controls.Add(Me.TxtSPLength)
        Me.BoxShortProbe.Controls.Add(Me.TxtSPMZ)
        Me.BoxShortProbe.Controls.Add(Me.TxtSPMeas1Z)
        Me.BoxShortProbe.Controls.Add(Me.TxtSPMY)
        Me.BoxShortProbe.Controls.Add(Me.TxtSPMeas3Z)
        Me.BoxShortProbe.Controls.Add(Me.TxtSPMeas3X)
        Me.BoxShortProbe.Controls.Add(Me.LabSPLength)
        Me.BoxShortProbe.Controls.Add(Me.TxtSPMeas2Z)
        Me.BoxShortProbe.Controls.Add(Me.TxtSPMeas2X)
        Me.BoxShortProbe.Controls.Add(Me.LabSPMeas1)
        Me.BoxShortProbe.Controls.Add(Me.TxtSPMeas3Y)
        Me.BoxShortProbe.Controls.Add(Me.TxtSPMeas2Y)
        Me.BoxShortProbe.Controls.Add(Me.TxtSPMeas1X)
        Me.BoxShortProbe.Controls.Add(Me.TxtSPMX)
        Me.BoxShortProbe.Controls.Add(Me.TxtSPMeas1Y)
        Me.BoxShortProbe.Controls.Add(Me.LabSPX)
        Me.BoxShortProbe.Controls.Add(Me.LabSPZ)
        Me.BoxShortProbe.Controls.Add(Me.LabSPY)
        Me.BoxShortProbe.Controls.Add(Me.ChkSPMeas2)
        Me.BoxShortProbe.Controls.Add(Me.LabAverageErrorSP)
        Me.BoxShortProbe.Controls.Add(Me.CheckBox1)
        Me.BoxShortProbe.Controls.Add(Me.CheckBox3)
        Me.BoxShortProbe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxShortProbe.ForeColor = System.Drawing.Color.Blue
        Me.BoxShortProbe.Location = New System.Drawing.Point(8, 3)
        Me.BoxShortProbe.Name = "BoxShortProbe"
        Me.BoxShortProbe.Size = New System.Drawing.Size(457, 173)
        Me.BoxShortProbe.TabIndex = 0
        Me.BoxShortProbe.TabStop = False
        Me.BoxShortProbe.Text = "Short probe"
        'PicShortProbe
        Me.PicShortProbe.Image = My.Resources.resPictures.SpindleCalibrationShortProbePoT
        Me.PicShortProbe.Location = New System.Drawing.Point(2, 17)
        Me.PicShortProbe.Name = "PicShortProbe"
        Me.PicShortProbe.Size = New System.Drawing.Size(120, 120)
        Me.PicShortProbe.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicShortProbe.TabIndex = 49
        Me.PicShortProbe.TabStop = False
        'LabSPAverage
        Me.LabSPAverage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSPAverage.ForeColor = System.Drawing.Color.Black
        Me.LabSPAverage.Location = New System.Drawing.Point(38, 130)
        Me.LabSPAverage.Name = "LabSPAverage"
        Me.LabSPAverage.Size = New System.Drawing.Size(198, 22)
        Me.LabSPAverage.TabIndex = 41
        Me.LabSPAverage.Text = "Average measure"
        Me.LabSPAverage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ChkSPMeas3
        Me.ChkSPMeas3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSPMeas3.Enabled = False
        Me.ChkSPMeas3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkSPMeas3.ForeColor = System.Drawing.Color.Black
        Me.ChkSPMeas3.Location = New System.Drawing.Point(127, 101)
        Me.ChkSPMeas3.Name = "ChkSPMeas3"
        Me.ChkSPMeas3.Size = New System.Drawing.Size(109, 22)
        Me.ChkSPMeas3.TabIndex = 8
        Me.ChkSPMeas3.Text = "Teach 3"
        Me.ChkSPMeas3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSPMeas3.UseVisualStyleBackColor = True
        'TxtSPLength
        Me.TxtSPLength.AllowSpace = False
        Me.TxtSPLength.BackColor = System.Drawing.Color.White
        Me.TxtSPLength.EvaluateExpression = True
        Me.TxtSPLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSPLength.IsNumericalOnly = True
        Me.TxtSPLength.Location = New System.Drawing.Point(239, 13)
        Me.TxtSPLength.Name = "TxtSPLength"
        Me.TxtSPLength.Size = New System.Drawing.Size(70, 22)
        Me.TxtSPLength.TabIndex = 0
        Me.TxtSPLength.Text = "0"
        Me.TxtSPLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtSPMZ
        Me.TxtSPMZ.AllowSpace = False
        Me.TxtSPMZ.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSPMZ.EvaluateExpression = False
        Me.TxtSPMZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSPMZ.IsNumericalOnly = True
        Me.TxtSPMZ.Location = New System.Drawing.Point(381, 130)
        Me.TxtSPMZ.Name = "TxtSPMZ"
        Me.TxtSPMZ.ReadOnly = True
        Me.TxtSPMZ.Size = New System.Drawing.Size(70, 22)
        Me.TxtSPMZ.TabIndex = 14
        Me.TxtSPMZ.Text = "0"
        Me.TxtSPMZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtSPMeas1Z
        Me.TxtSPMeas1Z.AllowSpace = False
        Me.TxtSPMeas1Z.BackColor = System.Drawing.Color.White
        Me.TxtSPMeas1Z.EvaluateExpression = True
        Me.TxtSPMeas1Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSPMeas1Z.IsNumericalOnly = True
        Me.TxtSPMeas1Z.Location = New System.Drawing.Point(381, 55)
        Me.TxtSPMeas1Z.Name = "TxtSPMeas1Z"
        Me.TxtSPMeas1Z.Size = New System.Drawing.Size(70, 22)
        Me.TxtSPMeas1Z.TabIndex = 3
        Me.TxtSPMeas1Z.Text = "0"
        Me.TxtSPMeas1Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtSPMY
        Me.TxtSPMY.AllowSpace = False
        Me.TxtSPMY.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSPMY.EvaluateExpression = False
        Me.TxtSPMY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSPMY.IsNumericalOnly = True
        Me.TxtSPMY.Location = New System.Drawing.Point(310, 130)
        Me.TxtSPMY.Name = "TxtSPMY"
        Me.TxtSPMY.ReadOnly = True
        Me.TxtSPMY.Size = New System.Drawing.Size(70, 22)
        Me.TxtSPMY.TabIndex = 13
        Me.TxtSPMY.Text = "0"
        Me.TxtSPMY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtSPMeas3Z
        Me.TxtSPMeas3Z.AllowSpace = False
        Me.TxtSPMeas3Z.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSPMeas3Z.Enabled = False
        Me.TxtSPMeas3Z.EvaluateExpression = True
        Me.TxtSPMeas3Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSPMeas3Z.IsNumericalOnly = True
        Me.TxtSPMeas3Z.Location = New System.Drawing.Point(381, 101)
        Me.TxtSPMeas3Z.Name = "TxtSPMeas3Z"
        Me.TxtSPMeas3Z.Size = New System.Drawing.Size(70, 22)
        Me.TxtSPMeas3Z.TabIndex = 11
        Me.TxtSPMeas3Z.Text = "0"
        Me.TxtSPMeas3Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtSPMeas3X
        Me.TxtSPMeas3X.AllowSpace = False
        Me.TxtSPMeas3X.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSPMeas3X.Enabled = False
        Me.TxtSPMeas3X.EvaluateExpression = True
        Me.TxtSPMeas3X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSPMeas3X.IsNumericalOnly = True
        Me.TxtSPMeas3X.Location = New System.Drawing.Point(239, 101)
        Me.TxtSPMeas3X.Name = "TxtSPMeas3X"
        Me.TxtSPMeas3X.Size = New System.Drawing.Size(70, 22)
        Me.TxtSPMeas3X.TabIndex = 9
        Me.TxtSPMeas3X.Text = "0"
        Me.TxtSPMeas3X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'LabSPLength
        Me.LabSPLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSPLength.ForeColor = System.Drawing.Color.Black
        Me.LabSPLength.Location = New System.Drawing.Point(122, 13)
        Me.LabSPLength.Name = "LabSPLength"
        Me.LabSPLength.Size = New System.Drawing.Size(96, 22)
        Me.LabSPLength.TabIndex = 44
        Me.LabSPLength.Text = "Length"
        Me.LabSPLength.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'TxtSPMeas2Z
        Me.TxtSPMeas2Z.AllowSpace = False
        Me.TxtSPMeas2Z.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSPMeas2Z.Enabled = False
        Me.TxtSPMeas2Z.EvaluateExpression = True
        Me.TxtSPMeas2Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSPMeas2Z.IsNumericalOnly = True
        Me.TxtSPMeas2Z.Location = New System.Drawing.Point(381, 78)
        Me.TxtSPMeas2Z.Name = "TxtSPMeas2Z"
        Me.TxtSPMeas2Z.Size = New System.Drawing.Size(70, 22)
        Me.TxtSPMeas2Z.TabIndex = 7
        Me.TxtSPMeas2Z.Text = "0"
        Me.TxtSPMeas2Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtSPMeas2X
        Me.TxtSPMeas2X.AllowSpace = False
        Me.TxtSPMeas2X.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSPMeas2X.Enabled = False
        Me.TxtSPMeas2X.EvaluateExpression = True
        Me.TxtSPMeas2X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSPMeas2X.IsNumericalOnly = True
        Me.TxtSPMeas2X.Location = New System.Drawing.Point(239, 78)
        Me.TxtSPMeas2X.Name = "TxtSPMeas2X"
        Me.TxtSPMeas2X.Size = New System.Drawing.Size(70, 22)
        Me.TxtSPMeas2X.TabIndex = 5
        Me.TxtSPMeas2X.Text = "0"
        Me.TxtSPMeas2X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'LabSPMeas1
        Me.LabSPMeas1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSPMeas1.ForeColor = System.Drawing.Color.Black
        Me.LabSPMeas1.Location = New System.Drawing.Point(127, 55)
        Me.LabSPMeas1.Name = "LabSPMeas1"
        Me.LabSPMeas1.Size = New System.Drawing.Size(91, 22)
        Me.LabSPMeas1.TabIndex = 41
        Me.LabSPMeas1.Text = "Teach 1"
        Me.LabSPMeas1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'TxtSPMeas3Y
        Me.TxtSPMeas3Y.AllowSpace = False
        Me.TxtSPMeas3Y.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSPMeas3Y.Enabled = False
        Me.TxtSPMeas3Y.EvaluateExpression = True
        Me.TxtSPMeas3Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSPMeas3Y.IsNumericalOnly = True
        Me.TxtSPMeas3Y.Location = New System.Drawing.Point(310, 101)
        Me.TxtSPMeas3Y.Name = "TxtSPMeas3Y"
        Me.TxtSPMeas3Y.Size = New System.Drawing.Size(70, 22)
        Me.TxtSPMeas3Y.TabIndex = 10
        Me.TxtSPMeas3Y.Text = "0"
        Me.TxtSPMeas3Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtSPMeas2Y
        Me.TxtSPMeas2Y.AllowSpace = False
        Me.TxtSPMeas2Y.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSPMeas2Y.Enabled = False
        Me.TxtSPMeas2Y.EvaluateExpression = True
        Me.TxtSPMeas2Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSPMeas2Y.IsNumericalOnly = True
        Me.TxtSPMeas2Y.Location = New System.Drawing.Point(310, 78)
        Me.TxtSPMeas2Y.Name = "TxtSPMeas2Y"
        Me.TxtSPMeas2Y.Size = New System.Drawing.Size(70, 22)
        Me.TxtSPMeas2Y.TabIndex = 6
        Me.TxtSPMeas2Y.Text = "0"
        Me.TxtSPMeas2Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtSPMeas1X
        Me.TxtSPMeas1X.AllowSpace = False
        Me.TxtSPMeas1X.BackColor = System.Drawing.Color.White
        Me.TxtSPMeas1X.EvaluateExpression = True
        Me.TxtSPMeas1X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSPMeas1X.IsNumericalOnly = True
        Me.TxtSPMeas1X.Location = New System.Drawing.Point(239, 55)
        Me.TxtSPMeas1X.Name = "TxtSPMeas1X"
        Me.TxtSPMeas1X.Size = New System.Drawing.Size(70, 22)
        Me.TxtSPMeas1X.TabIndex = 1
        Me.TxtSPMeas1X.Text = "0"
        Me.TxtSPMeas1X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtSPMX
        Me.TxtSPMX.AllowSpace = False
        Me.TxtSPMX.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSPMX.EvaluateExpression = False
        Me.TxtSPMX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSPMX.IsNumericalOnly = True
        Me.TxtSPMX.Location = New System.Drawing.Point(239, 130)
        Me.TxtSPMX.Name = "TxtSPMX"
        Me.TxtSPMX.ReadOnly = True
        Me.TxtSPMX.Size = New System.Drawing.Size(70, 22)
        Me.TxtSPMX.TabIndex = 12
        Me.TxtSPMX.Text = "0"
        Me.TxtSPMX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtSPMeas1Y
        Me.TxtSPMeas1Y.AllowSpace = False
        Me.TxtSPMeas1Y.BackColor = System.Drawing.Color.White
        Me.TxtSPMeas1Y.EvaluateExpression = True
        Me.TxtSPMeas1Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSPMeas1Y.IsNumericalOnly = True
        Me.TxtSPMeas1Y.Location = New System.Drawing.Point(310, 55)
        Me.TxtSPMeas1Y.Name = "TxtSPMeas1Y"
        Me.TxtSPMeas1Y.Size = New System.Drawing.Size(70, 22)
        Me.TxtSPMeas1Y.TabIndex = 2
        Me.TxtSPMeas1Y.Text = "0"
        Me.TxtSPMeas1Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'LabSPX
        Me.LabSPX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSPX.ForeColor = System.Drawing.Color.Black
        Me.LabSPX.Location = New System.Drawing.Point(239, 38)
        Me.LabSPX.Name = "LabSPX"
        Me.LabSPX.Size = New System.Drawing.Size(70, 16)
        Me.LabSPX.TabIndex = 41
        Me.LabSPX.Text = "X"
        Me.LabSPX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LabSPZ
        Me.LabSPZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSPZ.ForeColor = System.Drawing.Color.Black
        Me.LabSPZ.Location = New System.Drawing.Point(381, 38)
        Me.LabSPZ.Name = "LabSPZ"
        Me.LabSPZ.Size = New System.Drawing.Size(70, 16)
        Me.LabSPZ.TabIndex = 41
        Me.LabSPZ.Text = "Z"
        Me.LabSPZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LabSPY
        Me.LabSPY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSPY.ForeColor = System.Drawing.Color.Black
        Me.LabSPY.Location = New System.Drawing.Point(310, 38)
        Me.LabSPY.Name = "LabSPY"
        Me.LabSPY.Size = New System.Drawing.Size(70, 16)
        Me.LabSPY.TabIndex = 41
        Me.LabSPY.Text = "Y"
        Me.LabSPY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'ChkSPMeas2
        Me.ChkSPMeas2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSPMeas2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkSPMeas2.ForeColor = System.Drawing.Color.Black
        Me.ChkSPMeas2.Location = New System.Drawing.Point(127, 78)
        Me.ChkSPMeas2.Name = "ChkSPMeas2"
        Me.ChkSPMeas2.Size = New System.Drawing.Size(109, 22)
        Me.ChkSPMeas2.TabIndex = 4
        Me.ChkSPMeas2.Text = "Teach 2"
        Me.ChkSPMeas2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSPMeas2.UseVisualStyleBackColor = True
        'LabAverageErrorSP
        Me.LabAverageErrorSP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAverageErrorSP.ForeColor = System.Drawing.Color.DimGray
        Me.LabAverageErrorSP.Location = New System.Drawing.Point(33, 153)
        Me.LabAverageErrorSP.Name = "LabAverageErrorSP"
        Me.LabAverageErrorSP.Size = New System.Drawing.Size(417, 18)
        Me.LabAverageErrorSP.TabIndex = 56
        Me.LabAverageErrorSP.Text = "..."
        Me.LabAverageErrorSP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'CheckBox1
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.Black
        Me.CheckBox1.Location = New System.Drawing.Point(214, 56)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(22, 22)
        Me.CheckBox1.TabIndex = 57
        Me.CheckBox1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.UseVisualStyleBackColor = True
        'CheckBox3
        Me.CheckBox3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Enabled = False
        Me.CheckBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox3.ForeColor = System.Drawing.Color.Black
        Me.CheckBox3.Location = New System.Drawing.Point(215, 13)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(22, 22)
        Me.CheckBox3.TabIndex = 58
        Me.CheckBox3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox3.UseVisualStyleBackColor = True
        'BoxLongProbe
        Me.BoxLongProbe.Controls.Add(Me.PicLongProbe)
        Me.BoxLongProbe.Controls.Add(Me.LabLPAverage)
        Me.BoxLongProbe.Controls.Add(Me.ChkLPMeas3)
        Me.BoxLongProbe.Controls.Add(Me.ChkLPMeas2)
        Me.BoxLongProbe.Controls.Add(Me.LabLPMeas1)
        Me.BoxLongProbe.Controls.Add(Me.ChkLPLength)
        Me.BoxLongProbe.Controls.Add(Me.TxtLPMeas1Z)
        Me.BoxLongProbe.Controls.Add(Me.TxtLPMeas2Z)
        Me.BoxLongProbe.Controls.Add(Me.TxtLPLength)
        Me.BoxLongProbe.Controls.Add(Me.TxtLPMeas1Y)
        Me.BoxLongProbe.Controls.Add(Me.TxtLPMeas2Y)
        Me.BoxLongProbe.Controls.Add(Me.TxtLPMeas3X)
        Me.BoxLongProbe.Controls.Add(Me.TxtLPMZ)
        Me.BoxLongProbe.Controls.Add(Me.TxtLPMeas2X)
        Me.BoxLongProbe.Controls.Add(Me.TxtLPMX)
        Me.BoxLongProbe.Controls.Add(Me.TxtLPMeas3Z)
        Me.BoxLongProbe.Controls.Add(Me.TxtLPMeas3Y)
        Me.BoxLongProbe.Controls.Add(Me.TxtLPMeas1X)
        Me.BoxLongProbe.Controls.Add(Me.TxtLPMY)
        Me.BoxLongProbe.Controls.Add(Me.LabLPX)
        Me.BoxLongProbe.Controls.Add(Me.LabLPY)
        Me.BoxLongProbe.Controls.Add(Me.LabLPZ)
        Me.BoxLongProbe.Controls.Add(Me.LabAverageErrorLP)
        Me.BoxLongProbe.Controls.Add(Me.CheckBox2)
        Me.BoxLongProbe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxLongProbe.ForeColor = System.Drawing.Color.Blue
        Me.BoxLongProbe.Location = New System.Drawing.Point(8, 175)
        Me.BoxLongProbe.Name = "BoxLongProbe"
        Me.BoxLongProbe.Size = New System.Drawing.Size(457, 172)
        Me.BoxLongProbe.TabIndex = 1
        Me.BoxLongProbe.TabStop = False
        Me.BoxLongProbe.Text = "Long probe"
        'PicLongProbe
        Me.PicLongProbe.Image = My.Resources.resPictures.SpindleCalibrationLongProbePoT
        Me.PicLongProbe.Location = New System.Drawing.Point(2, 17)
        Me.PicLongProbe.Name = "PicLongProbe"
        Me.PicLongProbe.Size = New System.Drawing.Size(120, 120)
        Me.PicLongProbe.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicLongProbe.TabIndex = 49
        Me.PicLongProbe.TabStop = False
        'LabLPAverage
        Me.LabLPAverage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabLPAverage.ForeColor = System.Drawing.Color.Black
        Me.LabLPAverage.Location = New System.Drawing.Point(38, 130)
        Me.LabLPAverage.Name = "LabLPAverage"
        Me.LabLPAverage.Size = New System.Drawing.Size(198, 22)
        Me.LabLPAverage.TabIndex = 42
        Me.LabLPAverage.Text = "Average measure"
        Me.LabLPAverage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ChkLPMeas3
        Me.ChkLPMeas3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkLPMeas3.Enabled = False
        Me.ChkLPMeas3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkLPMeas3.ForeColor = System.Drawing.Color.Black
        Me.ChkLPMeas3.Location = New System.Drawing.Point(127, 101)
        Me.ChkLPMeas3.Name = "ChkLPMeas3"
        Me.ChkLPMeas3.Size = New System.Drawing.Size(109, 22)
        Me.ChkLPMeas3.TabIndex = 9
        Me.ChkLPMeas3.Text = "Teach 3"
        Me.ChkLPMeas3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkLPMeas3.UseVisualStyleBackColor = True
        'ChkLPMeas2
        Me.ChkLPMeas2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkLPMeas2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkLPMeas2.ForeColor = System.Drawing.Color.Black
        Me.ChkLPMeas2.Location = New System.Drawing.Point(127, 78)
        Me.ChkLPMeas2.Name = "ChkLPMeas2"
        Me.ChkLPMeas2.Size = New System.Drawing.Size(109, 22)
        Me.ChkLPMeas2.TabIndex = 5
        Me.ChkLPMeas2.Text = "Teach 2"
        Me.ChkLPMeas2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkLPMeas2.UseVisualStyleBackColor = True
        'LabLPMeas1
        Me.LabLPMeas1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabLPMeas1.ForeColor = System.Drawing.Color.Black
        Me.LabLPMeas1.Location = New System.Drawing.Point(127, 55)
        Me.LabLPMeas1.Name = "LabLPMeas1"
        Me.LabLPMeas1.Size = New System.Drawing.Size(91, 22)
        Me.LabLPMeas1.TabIndex = 43
        Me.LabLPMeas1.Text = "Teach 1"
        Me.LabLPMeas1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ChkLPLength
        Me.ChkLPLength.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkLPLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkLPLength.ForeColor = System.Drawing.Color.Black
        Me.ChkLPLength.Location = New System.Drawing.Point(122, 14)
        Me.ChkLPLength.Name = "ChkLPLength"
        Me.ChkLPLength.Size = New System.Drawing.Size(114, 22)
        Me.ChkLPLength.TabIndex = 0
        Me.ChkLPLength.Text = "Length"
        Me.ChkLPLength.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkLPLength.UseVisualStyleBackColor = True
        'TxtLPMeas1Z
        Me.TxtLPMeas1Z.AllowSpace = False
        Me.TxtLPMeas1Z.BackColor = System.Drawing.Color.White
        Me.TxtLPMeas1Z.EvaluateExpression = True
        Me.TxtLPMeas1Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLPMeas1Z.IsNumericalOnly = True
        Me.TxtLPMeas1Z.Location = New System.Drawing.Point(381, 55)
        Me.TxtLPMeas1Z.Name = "TxtLPMeas1Z"
        Me.TxtLPMeas1Z.Size = New System.Drawing.Size(70, 22)
        Me.TxtLPMeas1Z.TabIndex = 4
        Me.TxtLPMeas1Z.Text = "0"
        Me.TxtLPMeas1Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtLPMeas2Z
        Me.TxtLPMeas2Z.AllowSpace = False
        Me.TxtLPMeas2Z.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtLPMeas2Z.Enabled = False
        Me.TxtLPMeas2Z.EvaluateExpression = True
        Me.TxtLPMeas2Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLPMeas2Z.IsNumericalOnly = True
        Me.TxtLPMeas2Z.Location = New System.Drawing.Point(381, 78)
        Me.TxtLPMeas2Z.Name = "TxtLPMeas2Z"
        Me.TxtLPMeas2Z.Size = New System.Drawing.Size(70, 22)
        Me.TxtLPMeas2Z.TabIndex = 8
        Me.TxtLPMeas2Z.Text = "0"
        Me.TxtLPMeas2Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtLPLength
        Me.TxtLPLength.AllowSpace = False
        Me.TxtLPLength.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtLPLength.Enabled = False
        Me.TxtLPLength.EvaluateExpression = True
        Me.TxtLPLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLPLength.IsNumericalOnly = True
        Me.TxtLPLength.Location = New System.Drawing.Point(239, 13)
        Me.TxtLPLength.Name = "TxtLPLength"
        Me.TxtLPLength.Size = New System.Drawing.Size(70, 22)
        Me.TxtLPLength.TabIndex = 1
        Me.TxtLPLength.Text = "0"
        Me.TxtLPLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtLPMeas1Y
        Me.TxtLPMeas1Y.AllowSpace = False
        Me.TxtLPMeas1Y.BackColor = System.Drawing.Color.White
        Me.TxtLPMeas1Y.EvaluateExpression = True
        Me.TxtLPMeas1Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLPMeas1Y.IsNumericalOnly = True
        Me.TxtLPMeas1Y.Location = New System.Drawing.Point(310, 55)
        Me.TxtLPMeas1Y.Name = "TxtLPMeas1Y"
        Me.TxtLPMeas1Y.Size = New System.Drawing.Size(70, 22)
        Me.TxtLPMeas1Y.TabIndex = 3
        Me.TxtLPMeas1Y.Text = "0"
        Me.TxtLPMeas1Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtLPMeas2Y
        Me.TxtLPMeas2Y.AllowSpace = False
        Me.TxtLPMeas2Y.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtLPMeas2Y.Enabled = False
        Me.TxtLPMeas2Y.EvaluateExpression = True
        Me.TxtLPMeas2Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLPMeas2Y.IsNumericalOnly = True
        Me.TxtLPMeas2Y.Location = New System.Drawing.Point(310, 78)
        Me.TxtLPMeas2Y.Name = "TxtLPMeas2Y"
        Me.TxtLPMeas2Y.Size = New System.Drawing.Size(70, 22)
        Me.TxtLPMeas2Y.TabIndex = 7
        Me.TxtLPMeas2Y.Text = "0"
        Me.TxtLPMeas2Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtLPMeas3X
        Me.TxtLPMeas3X.AllowSpace = False
        Me.TxtLPMeas3X.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtLPMeas3X.Enabled = False
        Me.TxtLPMeas3X.EvaluateExpression = True
        Me.TxtLPMeas3X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLPMeas3X.IsNumericalOnly = True
        Me.TxtLPMeas3X.Location = New System.Drawing.Point(239, 101)
        Me.TxtLPMeas3X.Name = "TxtLPMeas3X"
        Me.TxtLPMeas3X.Size = New System.Drawing.Size(70, 22)
        Me.TxtLPMeas3X.TabIndex = 10
        Me.TxtLPMeas3X.Text = "0"
        Me.TxtLPMeas3X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtLPMZ
        Me.TxtLPMZ.AllowSpace = False
        Me.TxtLPMZ.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtLPMZ.EvaluateExpression = False
        Me.TxtLPMZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLPMZ.IsNumericalOnly = True
        Me.TxtLPMZ.Location = New System.Drawing.Point(381, 130)
        Me.TxtLPMZ.Name = "TxtLPMZ"
        Me.TxtLPMZ.ReadOnly = True
        Me.TxtLPMZ.Size = New System.Drawing.Size(70, 22)
        Me.TxtLPMZ.TabIndex = 15
        Me.TxtLPMZ.Text = "0"
        Me.TxtLPMZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtLPMeas2X
        Me.TxtLPMeas2X.AllowSpace = False
        Me.TxtLPMeas2X.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtLPMeas2X.Enabled = False
        Me.TxtLPMeas2X.EvaluateExpression = True
        Me.TxtLPMeas2X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLPMeas2X.IsNumericalOnly = True
        Me.TxtLPMeas2X.Location = New System.Drawing.Point(239, 78)
        Me.TxtLPMeas2X.Name = "TxtLPMeas2X"
        Me.TxtLPMeas2X.Size = New System.Drawing.Size(70, 22)
        Me.TxtLPMeas2X.TabIndex = 6
        Me.TxtLPMeas2X.Text = "0"
        Me.TxtLPMeas2X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtLPMX
        Me.TxtLPMX.AllowSpace = False
        Me.TxtLPMX.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtLPMX.EvaluateExpression = False
        Me.TxtLPMX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLPMX.IsNumericalOnly = True
        Me.TxtLPMX.Location = New System.Drawing.Point(239, 130)
        Me.TxtLPMX.Name = "TxtLPMX"
        Me.TxtLPMX.ReadOnly = True
        Me.TxtLPMX.Size = New System.Drawing.Size(70, 22)
        Me.TxtLPMX.TabIndex = 13
        Me.TxtLPMX.Text = "0"
        Me.TxtLPMX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtLPMeas3Z
        Me.TxtLPMeas3Z.AllowSpace = False
        Me.TxtLPMeas3Z.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtLPMeas3Z.Enabled = False
        Me.TxtLPMeas3Z.EvaluateExpression = True
        Me.TxtLPMeas3Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLPMeas3Z.IsNumericalOnly = True
        Me.TxtLPMeas3Z.Location = New System.Drawing.Point(381, 101)
        Me.TxtLPMeas3Z.Name = "TxtLPMeas3Z"
        Me.TxtLPMeas3Z.Size = New System.Drawing.Size(70, 22)
        Me.TxtLPMeas3Z.TabIndex = 12
        Me.TxtLPMeas3Z.Text = "0"
        Me.TxtLPMeas3Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtLPMeas3Y
        Me.TxtLPMeas3Y.AllowSpace = False
        Me.TxtLPMeas3Y.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtLPMeas3Y.Enabled = False
        Me.TxtLPMeas3Y.EvaluateExpression = True
        Me.TxtLPMeas3Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLPMeas3Y.IsNumericalOnly = True
        Me.TxtLPMeas3Y.Location = New System.Drawing.Point(310, 101)
        Me.TxtLPMeas3Y.Name = "TxtLPMeas3Y"
        Me.TxtLPMeas3Y.Size = New System.Drawing.Size(70, 22)
        Me.TxtLPMeas3Y.TabIndex = 11
        Me.TxtLPMeas3Y.Text = "0"
        Me.TxtLPMeas3Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtLPMeas1X
        Me.TxtLPMeas1X.AllowSpace = False
        Me.TxtLPMeas1X.BackColor = System.Drawing.Color.White
        Me.TxtLPMeas1X.EvaluateExpression = True
        Me.TxtLPMeas1X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLPMeas1X.IsNumericalOnly = True
        Me.TxtLPMeas1X.Location = New System.Drawing.Point(239, 55)
        Me.TxtLPMeas1X.Name = "TxtLPMeas1X"
        Me.TxtLPMeas1X.Size = New System.Drawing.Size(70, 22)
        Me.TxtLPMeas1X.TabIndex = 2
        Me.TxtLPMeas1X.Text = "0"
        Me.TxtLPMeas1X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtLPMY
        Me.TxtLPMY.AllowSpace = False
        Me.TxtLPMY.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtLPMY.EvaluateExpression = False
        Me.TxtLPMY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLPMY.IsNumericalOnly = True
        Me.TxtLPMY.Location = New System.Drawing.Point(310, 130)
        Me.TxtLPMY.Name = "TxtLPMY"
        Me.TxtLPMY.ReadOnly = True
        Me.TxtLPMY.Size = New System.Drawing.Size(70, 22)
        Me.TxtLPMY.TabIndex = 14
        Me.TxtLPMY.Text = "0"
        Me.TxtLPMY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'LabLPX
        Me.LabLPX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabLPX.ForeColor = System.Drawing.Color.Black
        Me.LabLPX.Location = New System.Drawing.Point(239, 38)
        Me.LabLPX.Name = "LabLPX"
        Me.LabLPX.Size = New System.Drawing.Size(70, 16)
        Me.LabLPX.TabIndex = 41
        Me.LabLPX.Text = "X"
        Me.LabLPX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LabLPY
        Me.LabLPY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabLPY.ForeColor = System.Drawing.Color.Black
        Me.LabLPY.Location = New System.Drawing.Point(310, 38)
        Me.LabLPY.Name = "LabLPY"
        Me.LabLPY.Size = New System.Drawing.Size(70, 16)
        Me.LabLPY.TabIndex = 41
        Me.LabLPY.Text = "Y"
        Me.LabLPY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LabLPZ
        Me.LabLPZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabLPZ.ForeColor = System.Drawing.Color.Black
        Me.LabLPZ.Location = New System.Drawing.Point(381, 38)
        Me.LabLPZ.Name = "LabLPZ"
        Me.LabLPZ.Size = New System.Drawing.Size(70, 16)
        Me.LabLPZ.TabIndex = 41
        Me.LabLPZ.Text = "Z"
        Me.LabLPZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LabAverageErrorLP
        Me.LabAverageErrorLP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAverageErrorLP.ForeColor = System.Drawing.Color.DimGray
        Me.LabAverageErrorLP.Location = New System.Drawing.Point(4, 152)
        Me.LabAverageErrorLP.Name = "LabAverageErrorLP"
        Me.LabAverageErrorLP.Size = New System.Drawing.Size(447, 18)
        Me.LabAverageErrorLP.TabIndex = 57
        Me.LabAverageErrorLP.Text = "..."
        Me.LabAverageErrorLP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'CheckBox2
        Me.CheckBox2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Enabled = False
        Me.CheckBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2.Location = New System.Drawing.Point(214, 56)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(22, 22)
        Me.CheckBox2.TabIndex = 57
        Me.CheckBox2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox2.UseVisualStyleBackColor = True
        'LabSpindleAxisZ
        Me.LabSpindleAxisZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSpindleAxisZ.ForeColor = System.Drawing.Color.Black
        Me.LabSpindleAxisZ.Location = New System.Drawing.Point(2, 29)
        Me.LabSpindleAxisZ.Name = "LabSpindleAxisZ"
        Me.LabSpindleAxisZ.Size = New System.Drawing.Size(178, 20)
        Me.LabSpindleAxisZ.TabIndex = 41
        Me.LabSpindleAxisZ.Text = "Tool axis vector"
        Me.LabSpindleAxisZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'LabSpindleCoord
        Me.LabSpindleCoord.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSpindleCoord.ForeColor = System.Drawing.Color.Black
        Me.LabSpindleCoord.Location = New System.Drawing.Point(2, 100)
        Me.LabSpindleCoord.Name = "LabSpindleCoord"
        Me.LabSpindleCoord.Size = New System.Drawing.Size(178, 19)
        Me.LabSpindleCoord.TabIndex = 41
        Me.LabSpindleCoord.Text = "Tool attach point"
        Me.LabSpindleCoord.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'BoxSpindleInfo
        Me.BoxSpindleInfo.Controls.Add(Me.TxtSpindleVectK)
        Me.BoxSpindleInfo.Controls.Add(Me.LabSpindleAxisZ)
        Me.BoxSpindleInfo.Controls.Add(Me.TxtSpindleVectJ)
        Me.BoxSpindleInfo.Controls.Add(Me.TxtSpindleVectI)
        Me.BoxSpindleInfo.Controls.Add(Me.LabSpindleK)
        Me.BoxSpindleInfo.Controls.Add(Me.LabSpindleJ)
        Me.BoxSpindleInfo.Controls.Add(Me.LabSpindleI)
        Me.BoxSpindleInfo.Controls.Add(Me.TxtSpindleVectW)
        Me.BoxSpindleInfo.Controls.Add(Me.LabSpindleAxisX)
        Me.BoxSpindleInfo.Controls.Add(Me.TxtSpindleVectV)
        Me.BoxSpindleInfo.Controls.Add(Me.TxtSpindleVectU)
        Me.BoxSpindleInfo.Controls.Add(Me.TxtSpindleZ)
        Me.BoxSpindleInfo.Controls.Add(Me.TxtSpindleY)
        Me.BoxSpindleInfo.Controls.Add(Me.LabErrorSpindlePosition)
        Me.BoxSpindleInfo.Controls.Add(Me.LabSpindleCoord)
        Me.BoxSpindleInfo.Controls.Add(Me.TxtSpindleX)
        Me.BoxSpindleInfo.Controls.Add(Me.LabSpindleZ)
        Me.BoxSpindleInfo.Controls.Add(Me.ChkOverrideSpindleInfo)
        Me.BoxSpindleInfo.Controls.Add(Me.LabSpindleY)
        Me.BoxSpindleInfo.Controls.Add(Me.LabSpindleX)
        Me.BoxSpindleInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxSpindleInfo.ForeColor = System.Drawing.Color.Blue
        Me.BoxSpindleInfo.Location = New System.Drawing.Point(471, 71)
        Me.BoxSpindleInfo.Name = "BoxSpindleInfo"
        Me.BoxSpindleInfo.Size = New System.Drawing.Size(403, 172)
        Me.BoxSpindleInfo.TabIndex = 7
        Me.BoxSpindleInfo.TabStop = False
        Me.BoxSpindleInfo.Text = "Spindle Information"
        'TxtSpindleVectK
        Me.TxtSpindleVectK.AllowSpace = False
        Me.TxtSpindleVectK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSpindleVectK.EvaluateExpression = False
        Me.TxtSpindleVectK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSpindleVectK.IsNumericalOnly = True
        Me.TxtSpindleVectK.Location = New System.Drawing.Point(326, 29)
        Me.TxtSpindleVectK.Name = "TxtSpindleVectK"
        Me.TxtSpindleVectK.ReadOnly = True
        Me.TxtSpindleVectK.Size = New System.Drawing.Size(70, 22)
        Me.TxtSpindleVectK.TabIndex = 2
        Me.TxtSpindleVectK.Text = "1"
        Me.TxtSpindleVectK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtSpindleVectJ
        Me.TxtSpindleVectJ.AllowSpace = False
        Me.TxtSpindleVectJ.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSpindleVectJ.EvaluateExpression = False
        Me.TxtSpindleVectJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSpindleVectJ.IsNumericalOnly = True
        Me.TxtSpindleVectJ.Location = New System.Drawing.Point(255, 29)
        Me.TxtSpindleVectJ.Name = "TxtSpindleVectJ"
        Me.TxtSpindleVectJ.ReadOnly = True
        Me.TxtSpindleVectJ.Size = New System.Drawing.Size(70, 22)
        Me.TxtSpindleVectJ.TabIndex = 1
        Me.TxtSpindleVectJ.Text = "0"
        Me.TxtSpindleVectJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtSpindleVectI
        Me.TxtSpindleVectI.AllowSpace = False
        Me.TxtSpindleVectI.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSpindleVectI.EvaluateExpression = False
        Me.TxtSpindleVectI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSpindleVectI.IsNumericalOnly = True
        Me.TxtSpindleVectI.Location = New System.Drawing.Point(184, 29)
        Me.TxtSpindleVectI.Name = "TxtSpindleVectI"
        Me.TxtSpindleVectI.ReadOnly = True
        Me.TxtSpindleVectI.Size = New System.Drawing.Size(70, 22)
        Me.TxtSpindleVectI.TabIndex = 0
        Me.TxtSpindleVectI.Text = "0"
        Me.TxtSpindleVectI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'LabSpindleK
        Me.LabSpindleK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSpindleK.ForeColor = System.Drawing.Color.Black
        Me.LabSpindleK.Location = New System.Drawing.Point(326, 10)
        Me.LabSpindleK.Name = "LabSpindleK"
        Me.LabSpindleK.Size = New System.Drawing.Size(69, 16)
        Me.LabSpindleK.TabIndex = 41
        Me.LabSpindleK.Text = "K"
        Me.LabSpindleK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LabSpindleJ
        Me.LabSpindleJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSpindleJ.ForeColor = System.Drawing.Color.Black
        Me.LabSpindleJ.Location = New System.Drawing.Point(255, 10)
        Me.LabSpindleJ.Name = "LabSpindleJ"
        Me.LabSpindleJ.Size = New System.Drawing.Size(70, 16)
        Me.LabSpindleJ.TabIndex = 41
        Me.LabSpindleJ.Text = "J"
        Me.LabSpindleJ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LabSpindleI
        Me.LabSpindleI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSpindleI.ForeColor = System.Drawing.Color.Black
        Me.LabSpindleI.Location = New System.Drawing.Point(184, 10)
        Me.LabSpindleI.Name = "LabSpindleI"
        Me.LabSpindleI.Size = New System.Drawing.Size(70, 16)
        Me.LabSpindleI.TabIndex = 41
        Me.LabSpindleI.Text = "I"
        Me.LabSpindleI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'TxtSpindleVectW
        Me.TxtSpindleVectW.AllowSpace = False
        Me.TxtSpindleVectW.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSpindleVectW.EvaluateExpression = False
        Me.TxtSpindleVectW.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSpindleVectW.IsNumericalOnly = True
        Me.TxtSpindleVectW.Location = New System.Drawing.Point(326, 57)
        Me.TxtSpindleVectW.Name = "TxtSpindleVectW"
        Me.TxtSpindleVectW.ReadOnly = True
        Me.TxtSpindleVectW.Size = New System.Drawing.Size(70, 22)
        Me.TxtSpindleVectW.TabIndex = 5
        Me.TxtSpindleVectW.Text = "0"
        Me.TxtSpindleVectW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'LabSpindleAxisX
        Me.LabSpindleAxisX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSpindleAxisX.ForeColor = System.Drawing.Color.Black
        Me.LabSpindleAxisX.Location = New System.Drawing.Point(2, 57)
        Me.LabSpindleAxisX.Name = "LabSpindleAxisX"
        Me.LabSpindleAxisX.Size = New System.Drawing.Size(178, 20)
        Me.LabSpindleAxisX.TabIndex = 57
        Me.LabSpindleAxisX.Text = "Tool workplane X axis vector"
        Me.LabSpindleAxisX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'TxtSpindleVectV
        Me.TxtSpindleVectV.AllowSpace = False
        Me.TxtSpindleVectV.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSpindleVectV.EvaluateExpression = False
        Me.TxtSpindleVectV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSpindleVectV.IsNumericalOnly = True
        Me.TxtSpindleVectV.Location = New System.Drawing.Point(255, 57)
        Me.TxtSpindleVectV.Name = "TxtSpindleVectV"
        Me.TxtSpindleVectV.ReadOnly = True
        Me.TxtSpindleVectV.Size = New System.Drawing.Size(70, 22)
        Me.TxtSpindleVectV.TabIndex = 4
        Me.TxtSpindleVectV.Text = "0"
        Me.TxtSpindleVectV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtSpindleVectU
        Me.TxtSpindleVectU.AllowSpace = False
        Me.TxtSpindleVectU.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSpindleVectU.EvaluateExpression = False
        Me.TxtSpindleVectU.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSpindleVectU.IsNumericalOnly = True
        Me.TxtSpindleVectU.Location = New System.Drawing.Point(184, 57)
        Me.TxtSpindleVectU.Name = "TxtSpindleVectU"
        Me.TxtSpindleVectU.ReadOnly = True
        Me.TxtSpindleVectU.Size = New System.Drawing.Size(70, 22)
        Me.TxtSpindleVectU.TabIndex = 3
        Me.TxtSpindleVectU.Text = "1"
        Me.TxtSpindleVectU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtSpindleZ
        Me.TxtSpindleZ.AllowSpace = False
        Me.TxtSpindleZ.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSpindleZ.EvaluateExpression = False
        Me.TxtSpindleZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSpindleZ.IsNumericalOnly = True
        Me.TxtSpindleZ.Location = New System.Drawing.Point(326, 100)
        Me.TxtSpindleZ.Name = "TxtSpindleZ"
        Me.TxtSpindleZ.ReadOnly = True
        Me.TxtSpindleZ.Size = New System.Drawing.Size(70, 22)
        Me.TxtSpindleZ.TabIndex = 8
        Me.TxtSpindleZ.Text = "0"
        Me.TxtSpindleZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtSpindleY
        Me.TxtSpindleY.AllowSpace = False
        Me.TxtSpindleY.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSpindleY.EvaluateExpression = False
        Me.TxtSpindleY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSpindleY.IsNumericalOnly = True
        Me.TxtSpindleY.Location = New System.Drawing.Point(255, 100)
        Me.TxtSpindleY.Name = "TxtSpindleY"
        Me.TxtSpindleY.ReadOnly = True
        Me.TxtSpindleY.Size = New System.Drawing.Size(70, 22)
        Me.TxtSpindleY.TabIndex = 7
        Me.TxtSpindleY.Text = "0"
        Me.TxtSpindleY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'LabErrorSpindlePosition
        Me.LabErrorSpindlePosition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabErrorSpindlePosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabErrorSpindlePosition.ForeColor = System.Drawing.Color.DimGray
        Me.LabErrorSpindlePosition.Location = New System.Drawing.Point(6, 124)
        Me.LabErrorSpindlePosition.Name = "LabErrorSpindlePosition"
        Me.LabErrorSpindlePosition.Size = New System.Drawing.Size(389, 18)
        Me.LabErrorSpindlePosition.TabIndex = 51
        Me.LabErrorSpindlePosition.Text = "..."
        Me.LabErrorSpindlePosition.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'TxtSpindleX
        Me.TxtSpindleX.AllowSpace = False
        Me.TxtSpindleX.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtSpindleX.EvaluateExpression = False
        Me.TxtSpindleX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSpindleX.IsNumericalOnly = True
        Me.TxtSpindleX.Location = New System.Drawing.Point(184, 100)
        Me.TxtSpindleX.Name = "TxtSpindleX"
        Me.TxtSpindleX.ReadOnly = True
        Me.TxtSpindleX.Size = New System.Drawing.Size(70, 22)
        Me.TxtSpindleX.TabIndex = 6
        Me.TxtSpindleX.Text = "0"
        Me.TxtSpindleX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'LabSpindleZ
        Me.LabSpindleZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSpindleZ.ForeColor = System.Drawing.Color.Black
        Me.LabSpindleZ.Location = New System.Drawing.Point(326, 81)
        Me.LabSpindleZ.Name = "LabSpindleZ"
        Me.LabSpindleZ.Size = New System.Drawing.Size(69, 16)
        Me.LabSpindleZ.TabIndex = 41
        Me.LabSpindleZ.Text = "Z"
        Me.LabSpindleZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'ChkOverrideSpindleInfo
        Me.ChkOverrideSpindleInfo.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkOverrideSpindleInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkOverrideSpindleInfo.ForeColor = System.Drawing.Color.Black
        Me.ChkOverrideSpindleInfo.Location = New System.Drawing.Point(9, 146)
        Me.ChkOverrideSpindleInfo.Name = "ChkOverrideSpindleInfo"
        Me.ChkOverrideSpindleInfo.Size = New System.Drawing.Size(387, 22)
        Me.ChkOverrideSpindleInfo.TabIndex = 9
        Me.ChkOverrideSpindleInfo.Text = "Override spindle information"
        Me.ChkOverrideSpindleInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkOverrideSpindleInfo.UseVisualStyleBackColor = True
        'LabSpindleY
        Me.LabSpindleY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSpindleY.ForeColor = System.Drawing.Color.Black
        Me.LabSpindleY.Location = New System.Drawing.Point(255, 81)
        Me.LabSpindleY.Name = "LabSpindleY"
        Me.LabSpindleY.Size = New System.Drawing.Size(70, 16)
        Me.LabSpindleY.TabIndex = 41
        Me.LabSpindleY.Text = "Y"
        Me.LabSpindleY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LabSpindleX
        Me.LabSpindleX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSpindleX.ForeColor = System.Drawing.Color.Black
        Me.LabSpindleX.Location = New System.Drawing.Point(184, 81)
        Me.LabSpindleX.Name = "LabSpindleX"
        Me.LabSpindleX.Size = New System.Drawing.Size(70, 16)
        Me.LabSpindleX.TabIndex = 41
        Me.LabSpindleX.Text = "X"
        Me.LabSpindleX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'BoxToolParam
        Me.BoxToolParam.Controls.Add(Me.Panel1)
        Me.BoxToolParam.Controls.Add(Me.PnlDefineAxis)
        Me.BoxToolParam.Controls.Add(Me.PictureBox3)
        Me.BoxToolParam.Controls.Add(Me.LabXYDirection)
        Me.BoxToolParam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxToolParam.ForeColor = System.Drawing.Color.Blue
        Me.BoxToolParam.Location = New System.Drawing.Point(8, 350)
        Me.BoxToolParam.Name = "BoxToolParam"
        Me.BoxToolParam.Size = New System.Drawing.Size(457, 106)
        Me.BoxToolParam.TabIndex = 2
        Me.BoxToolParam.TabStop = False
        Me.BoxToolParam.Text = "Tool workplane orientation"
        'Panel1
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.RadXY)
        Me.Panel1.Controls.Add(Me.ChkReverse)
        Me.Panel1.Controls.Add(Me.TxtToolAxisJ)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.TxtToolAxisI)
        Me.Panel1.Controls.Add(Me.TxtToolAxisK)
        Me.Panel1.Controls.Add(Me.RadYZ)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.RadZX)
        Me.Panel1.Controls.Add(Me.RadOther)
        Me.Panel1.Location = New System.Drawing.Point(262, 20)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(191, 81)
        Me.Panel1.TabIndex = 1
        'Label1
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(147, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 16)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "K"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'RadXY
        Me.RadXY.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadXY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadXY.ForeColor = System.Drawing.Color.Black
        Me.RadXY.Location = New System.Drawing.Point(18, 2)
        Me.RadXY.Name = "RadXY"
        Me.RadXY.Size = New System.Drawing.Size(28, 30)
        Me.RadXY.TabIndex = 0
        Me.RadXY.Text = "XY"
        Me.RadXY.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadXY.UseVisualStyleBackColor = True
        'ChkReverse
        Me.ChkReverse.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ChkReverse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkReverse.ForeColor = System.Drawing.Color.Black
        Me.ChkReverse.Location = New System.Drawing.Point(118, 1)
        Me.ChkReverse.Name = "ChkReverse"
        Me.ChkReverse.Size = New System.Drawing.Size(71, 32)
        Me.ChkReverse.TabIndex = 3
        Me.ChkReverse.Text = "Reverse"
        Me.ChkReverse.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ChkReverse.UseVisualStyleBackColor = True
        'TxtToolAxisJ
        Me.TxtToolAxisJ.AllowSpace = False
        Me.TxtToolAxisJ.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtToolAxisJ.EvaluateExpression = True
        Me.TxtToolAxisJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolAxisJ.IsNumericalOnly = True
        Me.TxtToolAxisJ.Location = New System.Drawing.Point(104, 57)
        Me.TxtToolAxisJ.Name = "TxtToolAxisJ"
        Me.TxtToolAxisJ.ReadOnly = True
        Me.TxtToolAxisJ.Size = New System.Drawing.Size(42, 20)
        Me.TxtToolAxisJ.TabIndex = 6
        Me.TxtToolAxisJ.Text = "1"
        Me.TxtToolAxisJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label2
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(104, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 16)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "J"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'TxtToolAxisI
        Me.TxtToolAxisI.AllowSpace = False
        Me.TxtToolAxisI.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtToolAxisI.EvaluateExpression = True
        Me.TxtToolAxisI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolAxisI.IsNumericalOnly = True
        Me.TxtToolAxisI.Location = New System.Drawing.Point(61, 57)
        Me.TxtToolAxisI.Name = "TxtToolAxisI"
        Me.TxtToolAxisI.ReadOnly = True
        Me.TxtToolAxisI.Size = New System.Drawing.Size(42, 20)
        Me.TxtToolAxisI.TabIndex = 5
        Me.TxtToolAxisI.Text = "0"
        Me.TxtToolAxisI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtToolAxisK
        Me.TxtToolAxisK.AllowSpace = False
        Me.TxtToolAxisK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtToolAxisK.EvaluateExpression = True
        Me.TxtToolAxisK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolAxisK.IsNumericalOnly = True
        Me.TxtToolAxisK.Location = New System.Drawing.Point(147, 57)
        Me.TxtToolAxisK.Name = "TxtToolAxisK"
        Me.TxtToolAxisK.ReadOnly = True
        Me.TxtToolAxisK.Size = New System.Drawing.Size(42, 20)
        Me.TxtToolAxisK.TabIndex = 7
        Me.TxtToolAxisK.Text = "0"
        Me.TxtToolAxisK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'RadYZ
        Me.RadYZ.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadYZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadYZ.ForeColor = System.Drawing.Color.Black
        Me.RadYZ.Location = New System.Drawing.Point(52, 2)
        Me.RadYZ.Name = "RadYZ"
        Me.RadYZ.Size = New System.Drawing.Size(28, 30)
        Me.RadYZ.TabIndex = 1
        Me.RadYZ.Text = "YZ"
        Me.RadYZ.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadYZ.UseVisualStyleBackColor = True
        'Label3
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(63, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "I"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'RadZX
        Me.RadZX.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadZX.Checked = True
        Me.RadZX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadZX.ForeColor = System.Drawing.Color.Black
        Me.RadZX.Location = New System.Drawing.Point(86, 2)
        Me.RadZX.Name = "RadZX"
        Me.RadZX.Size = New System.Drawing.Size(28, 30)
        Me.RadZX.TabIndex = 2
        Me.RadZX.TabStop = True
        Me.RadZX.Text = "ZX"
        Me.RadZX.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadZX.UseVisualStyleBackColor = True
        'RadOther
        Me.RadOther.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadOther.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadOther.ForeColor = System.Drawing.Color.Black
        Me.RadOther.Location = New System.Drawing.Point(2, 45)
        Me.RadOther.Name = "RadOther"
        Me.RadOther.Size = New System.Drawing.Size(60, 30)
        Me.RadOther.TabIndex = 4
        Me.RadOther.Text = "Other"
        Me.RadOther.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadOther.UseVisualStyleBackColor = True
        'PnlDefineAxis
        Me.PnlDefineAxis.Controls.Add(Me.RadDefineY)
        Me.PnlDefineAxis.Controls.Add(Me.RadDefineX)
        Me.PnlDefineAxis.Location = New System.Drawing.Point(59, 20)
        Me.PnlDefineAxis.Name = "PnlDefineAxis"
        Me.PnlDefineAxis.Size = New System.Drawing.Size(202, 38)
        Me.PnlDefineAxis.TabIndex = 0
        Me.PnlDefineAxis.Visible = False
        'RadDefineY
        Me.RadDefineY.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadDefineY.Checked = True
        Me.RadDefineY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadDefineY.ForeColor = System.Drawing.Color.Black
        Me.RadDefineY.Location = New System.Drawing.Point(104, 2)
        Me.RadDefineY.Name = "RadDefineY"
        Me.RadDefineY.Size = New System.Drawing.Size(95, 30)
        Me.RadDefineY.TabIndex = 1
        Me.RadDefineY.TabStop = True
        Me.RadDefineY.Text = "Define Y axis"
        Me.RadDefineY.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadDefineY.UseVisualStyleBackColor = True
        'RadDefineX
        Me.RadDefineX.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadDefineX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadDefineX.ForeColor = System.Drawing.Color.Black
        Me.RadDefineX.Location = New System.Drawing.Point(5, 2)
        Me.RadDefineX.Name = "RadDefineX"
        Me.RadDefineX.Size = New System.Drawing.Size(95, 30)
        Me.RadDefineX.TabIndex = 0
        Me.RadDefineX.Text = "Define X axis"
        Me.RadDefineX.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadDefineX.UseVisualStyleBackColor = True
        'PictureBox3
        Me.PictureBox3.Image = My.Resources.resPictures.ToolWorkplane_1
        Me.PictureBox3.Location = New System.Drawing.Point(3, 17)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(54, 86)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 49
        Me.PictureBox3.TabStop = False
        'LabXYDirection
        Me.LabXYDirection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabXYDirection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabXYDirection.ForeColor = System.Drawing.Color.Black
        Me.LabXYDirection.Location = New System.Drawing.Point(58, 56)
        Me.LabXYDirection.Name = "LabXYDirection"
        Me.LabXYDirection.Size = New System.Drawing.Size(203, 45)
        Me.LabXYDirection.TabIndex = 41
        Me.LabXYDirection.Text = "Tool workplane ??? axis direction (in the robot 6th axis workplane)"
        Me.LabXYDirection.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'ButCancel
        Me.ButCancel.Location = New System.Drawing.Point(761, 416)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(113, 38)
        Me.ButCancel.TabIndex = 12
        Me.ButCancel.Text = "Cancel"
        Me.ButCancel.UseVisualStyleBackColor = True
        'LabComments
        Me.LabComments.ForeColor = System.Drawing.Color.Black
        Me.LabComments.Location = New System.Drawing.Point(471, 246)
        Me.LabComments.Name = "LabComments"
        Me.LabComments.Size = New System.Drawing.Size(403, 17)
        Me.LabComments.TabIndex = 48
        Me.LabComments.Text = "Notes"
        Me.LabComments.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        'ButSave
        Me.ButSave.Enabled = False
        Me.ButSave.Location = New System.Drawing.Point(594, 416)
        Me.ButSave.Name = "ButSave"
        Me.ButSave.Size = New System.Drawing.Size(161, 38)
        Me.ButSave.TabIndex = 11
        Me.ButSave.Text = "Save"
        Me.ButSave.UseVisualStyleBackColor = True
        'LabName
        Me.LabName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabName.ForeColor = System.Drawing.Color.Black
        Me.LabName.Location = New System.Drawing.Point(471, 9)
        Me.LabName.Name = "LabName"
        Me.LabName.Size = New System.Drawing.Size(266, 18)
        Me.LabName.TabIndex = 52
        Me.LabName.Text = "Spindle calibration name"
        Me.LabName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'ButDelete
        Me.ButDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButDelete.Image = My.Resources.resIcon.Delete32_1
        Me.ButDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButDelete.Location = New System.Drawing.Point(748, 12)
        Me.ButDelete.Name = "ButDelete"
        Me.ButDelete.Size = New System.Drawing.Size(40, 40)
        Me.ButDelete.TabIndex = 4
        Me.ButDelete.UseVisualStyleBackColor = True
        'ButExportToolCalibration
        Me.ButExportToolCalibration.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButExportToolCalibration.Image = My.Resources.resIcon.SaveToolCalib32_1
        Me.ButExportToolCalibration.Location = New System.Drawing.Point(793, 12)
        Me.ButExportToolCalibration.Name = "ButExportToolCalibration"
        Me.ButExportToolCalibration.Size = New System.Drawing.Size(40, 40)
        Me.ButExportToolCalibration.TabIndex = 5
        Me.ButExportToolCalibration.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButExportToolCalibration.UseVisualStyleBackColor = True
        'ButImportToolCalibration
        Me.ButImportToolCalibration.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButImportToolCalibration.Image = My.Resources.resIcon.OpenToolCalib32_1
        Me.ButImportToolCalibration.Location = New System.Drawing.Point(834, 12)
        Me.ButImportToolCalibration.Name = "ButImportToolCalibration"
        Me.ButImportToolCalibration.Size = New System.Drawing.Size(40, 40)
        Me.ButImportToolCalibration.TabIndex = 6
        Me.ButImportToolCalibration.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButImportToolCalibration.UseVisualStyleBackColor = True
        'ChkUseByDefault
        Me.ChkUseByDefault.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkUseByDefault.Checked = True
        Me.ChkUseByDefault.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkUseByDefault.Location = New System.Drawing.Point(471, 390)
        Me.ChkUseByDefault.Name = "ChkUseByDefault"
        Me.ChkUseByDefault.Size = New System.Drawing.Size(403, 17)
        Me.ChkUseByDefault.TabIndex = 9
        Me.ChkUseByDefault.Text = "Use this spindle calibration by default"
        Me.ChkUseByDefault.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkUseByDefault.UseVisualStyleBackColor = True
        'ButCheck
        Me.ButCheck.Enabled = False
        Me.ButCheck.Location = New System.Drawing.Point(471, 417)
        Me.ButCheck.Name = "ButCheck"
        Me.ButCheck.Size = New System.Drawing.Size(105, 38)
        Me.ButCheck.TabIndex = 10
        Me.ButCheck.Text = "Check"
        Me.ButCheck.UseVisualStyleBackColor = True
        'LabHeadAttachPointDefinition
        Me.LabHeadAttachPointDefinition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabHeadAttachPointDefinition.ForeColor = System.Drawing.Color.Black
        Me.LabHeadAttachPointDefinition.Location = New System.Drawing.Point(8, 466)
        Me.LabHeadAttachPointDefinition.Name = "LabHeadAttachPointDefinition"
        Me.LabHeadAttachPointDefinition.Size = New System.Drawing.Size(866, 20)
        Me.LabHeadAttachPointDefinition.TabIndex = 41
        Me.LabHeadAttachPointDefinition.Text = "Head attach point definition from the robot world workplane"
        Me.LabHeadAttachPointDefinition.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'TxtHeadAttachPoint
        Me.TxtHeadAttachPoint.AllowSpace = False
        Me.TxtHeadAttachPoint.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtHeadAttachPoint.EvaluateExpression = False
        Me.TxtHeadAttachPoint.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHeadAttachPoint.IsNumericalOnly = False
        Me.TxtHeadAttachPoint.Location = New System.Drawing.Point(8, 489)
        Me.TxtHeadAttachPoint.Multiline = True
        Me.TxtHeadAttachPoint.Name = "TxtHeadAttachPoint"
        Me.TxtHeadAttachPoint.ReadOnly = True
        Me.TxtHeadAttachPoint.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtHeadAttachPoint.Size = New System.Drawing.Size(866, 41)
        Me.TxtHeadAttachPoint.TabIndex = 13
        Me.TxtHeadAttachPoint.Text = "<head_attach_point PART=""head"" X=""0.0"" Y=""0.0"" Z=""0.0"" I=""0.0"" J=""0.0"" K=""0.0"" U=""0" &
    ".0"" V=""0.0"" W=""0.0"" />"
        'TxtName
        Me.TxtName.AllowSpace = False
        Me.TxtName.BackColor = System.Drawing.Color.White
        Me.TxtName.EvaluateExpression = False
        Me.TxtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtName.IsNumericalOnly = False
        Me.TxtName.Location = New System.Drawing.Point(471, 30)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(266, 22)
        Me.TxtName.TabIndex = 3
        Me.TxtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'TxtNote
        Me.TxtNote.AllowSpace = False
        Me.TxtNote.EvaluateExpression = False
        Me.TxtNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNote.IsNumericalOnly = False
        Me.TxtNote.Location = New System.Drawing.Point(471, 266)
        Me.TxtNote.Multiline = True
        Me.TxtNote.Name = "TxtNote"
        Me.TxtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtNote.Size = New System.Drawing.Size(403, 118)
        Me.TxtNote.TabIndex = 8
        'frmSpindleCalibration
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(885, 538)
        Me.Controls.Add(Me.LabHeadAttachPointDefinition)
        Me.Controls.Add(Me.TxtHeadAttachPoint)
        Me.Controls.Add(Me.ButCheck)
        Me.Controls.Add(Me.ChkUseByDefault)
        Me.Controls.Add(Me.TxtName)
        Me.Controls.Add(Me.LabName)
        Me.Controls.Add(Me.ButSave)
        Me.Controls.Add(Me.ButDelete)
        Me.Controls.Add(Me.BoxShortProbe)
        Me.Controls.Add(Me.BoxLongProbe)
        Me.Controls.Add(Me.BoxToolParam)
        Me.Controls.Add(Me.LabComments)
        Me.Controls.Add(Me.ButExportToolCalibration)
        Me.Controls.Add(Me.ButImportToolCalibration)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.TxtNote)
        Me.Controls.Add(Me.BoxSpindleInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSpindleCalibration"
        Me.ShowInTaskbar = False
        Me.Text = "Spindle calibration"
        Me.BoxShortProbe.ResumeLayout(False)
        Me.BoxShortProbe.PerformLayout()
        CType(Me.PicShortProbe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BoxLongProbe.ResumeLayout(False)
        Me.BoxLongProbe.PerformLayout()
        CType(Me.PicLongProbe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BoxSpindleInfo.ResumeLayout(False)
        Me.BoxSpindleInfo.PerformLayout()
        Me.BoxToolParam.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PnlDefineAxis.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
