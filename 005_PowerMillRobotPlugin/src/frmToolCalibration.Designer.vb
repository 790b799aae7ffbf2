<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToolCalibration
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToolCalibration))
        Me.CboSpindleCalibration = New System.Windows.Forms.ComboBox()
        Me.BoxToolInfo = New System.Windows.Forms.GroupBox()
        Me.LabToolCoord = New System.Windows.Forms.Label()
        Me.LabToolOrientation = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.TxtToolQ3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolQ4 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolQ1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabToolQ1 = New System.Windows.Forms.Label()
        Me.TxtToolQ2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabToolQ2 = New System.Windows.Forms.Label()
        Me.LabToolQ4 = New System.Windows.Forms.Label()
        Me.LabToolQ3 = New System.Windows.Forms.Label()
        Me.TxtToolZ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolR2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolR3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolR1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolX = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolY = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabToolR1 = New System.Windows.Forms.Label()
        Me.LabToolR3 = New System.Windows.Forms.Label()
        Me.LabToolZ = New System.Windows.Forms.Label()
        Me.LabToolY = New System.Windows.Forms.Label()
        Me.LabToolR2 = New System.Windows.Forms.Label()
        Me.LabToolX = New System.Windows.Forms.Label()
        Me.LabToolLength = New System.Windows.Forms.Label()
        Me.LabSpindleCalibration = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadCopyBase = New System.Windows.Forms.RadioButton()
        Me.RadCopyTool = New System.Windows.Forms.RadioButton()
        Me.ButSendToUserParametersList = New System.Windows.Forms.Button()
        Me.ButClose = New System.Windows.Forms.Button()
        Me.ButToolBataBase = New System.Windows.Forms.Button()
        Me.RadLengthFromLibrary = New System.Windows.Forms.RadioButton()
        Me.RadLengthFromPowerMILL = New System.Windows.Forms.RadioButton()
        Me.ButAdd = New System.Windows.Forms.Button()
        Me.ButEdit = New System.Windows.Forms.Button()
        Me.LabSelectTool = New System.Windows.Forms.Label()
        Me.PanelToolBase = New System.Windows.Forms.Panel()
        Me.LabToolNumber = New System.Windows.Forms.Label()
        Me.CboToolList = New System.Windows.Forms.ComboBox()
        Me.TxtToolNumber = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolLenght = New PowerMillRobotPlugin.TextBoxEx()
        Me.BoxToolInfo.SuspendLayout()
        DirectCast(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelToolBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'CboSpindleCalibration
        '
        Me.CboSpindleCalibration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboSpindleCalibration.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboSpindleCalibration.FormattingEnabled = True
        Me.CboSpindleCalibration.Location = New System.Drawing.Point(9, 24)
        Me.CboSpindleCalibration.Name = "CboSpindleCalibration"
        Me.CboSpindleCalibration.Size = New System.Drawing.Size(346, 28)
        Me.CboSpindleCalibration.TabIndex = 0
        '
        'BoxToolInfo
        '
        Me.BoxToolInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BoxToolInfo.Controls.Add(Me.LabToolCoord)
        Me.BoxToolInfo.Controls.Add(Me.LabToolOrientation)
        Me.BoxToolInfo.Controls.Add(Me.PictureBox3)
        Me.BoxToolInfo.Controls.Add(Me.TxtToolQ3)
        Me.BoxToolInfo.Controls.Add(Me.TxtToolQ4)
        Me.BoxToolInfo.Controls.Add(Me.TxtToolQ1)
        Me.BoxToolInfo.Controls.Add(Me.LabToolQ1)
        Me.BoxToolInfo.Controls.Add(Me.TxtToolQ2)
        Me.BoxToolInfo.Controls.Add(Me.LabToolQ2)
        Me.BoxToolInfo.Controls.Add(Me.LabToolQ4)
        Me.BoxToolInfo.Controls.Add(Me.LabToolQ3)
        Me.BoxToolInfo.Controls.Add(Me.TxtToolZ)
        Me.BoxToolInfo.Controls.Add(Me.TxtToolR2)
        Me.BoxToolInfo.Controls.Add(Me.TxtToolR3)
        Me.BoxToolInfo.Controls.Add(Me.TxtToolR1)
        Me.BoxToolInfo.Controls.Add(Me.TxtToolX)
        Me.BoxToolInfo.Controls.Add(Me.TxtToolY)
        Me.BoxToolInfo.Controls.Add(Me.LabToolR1)
        Me.BoxToolInfo.Controls.Add(Me.LabToolR3)
        Me.BoxToolInfo.Controls.Add(Me.LabToolZ)
        Me.BoxToolInfo.Controls.Add(Me.LabToolY)
        Me.BoxToolInfo.Controls.Add(Me.LabToolR2)
        Me.BoxToolInfo.Controls.Add(Me.LabToolX)
        Me.BoxToolInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxToolInfo.ForeColor = System.Drawing.Color.Blue
        Me.BoxToolInfo.Location = New System.Drawing.Point(5, 164)
        Me.BoxToolInfo.Name = "BoxToolInfo"
        Me.BoxToolInfo.Size = New System.Drawing.Size(439, 168)
        Me.BoxToolInfo.TabIndex = 8
        Me.BoxToolInfo.TabStop = False
        Me.BoxToolInfo.Text = "Tool Information"
        '
        'LabToolCoord
        '
        Me.LabToolCoord.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolCoord.ForeColor = System.Drawing.Color.Black
        Me.LabToolCoord.Location = New System.Drawing.Point(43, 19)
        Me.LabToolCoord.Name = "LabToolCoord"
        Me.LabToolCoord.Size = New System.Drawing.Size(128, 42)
        Me.LabToolCoord.TabIndex = 41
        Me.LabToolCoord.Text = "Tool Tip position"
        Me.LabToolCoord.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabToolOrientation
        '
        Me.LabToolOrientation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolOrientation.ForeColor = System.Drawing.Color.Black
        Me.LabToolOrientation.Location = New System.Drawing.Point(43, 67)
        Me.LabToolOrientation.Name = "LabToolOrientation"
        Me.LabToolOrientation.Size = New System.Drawing.Size(128, 43)
        Me.LabToolOrientation.TabIndex = 41
        Me.LabToolOrientation.Text = "Tool Workplane orientation"
        Me.LabToolOrientation.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.resPictures.Tool_1
        Me.PictureBox3.Location = New System.Drawing.Point(7, 20)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(35, 94)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 73
        Me.PictureBox3.TabStop = False
        '
        'TxtToolQ3
        '
        Me.TxtToolQ3.AllowSpace = False
        Me.TxtToolQ3.BackColor = System.Drawing.Color.White
        Me.TxtToolQ3.EvaluateExpression = False
        Me.TxtToolQ3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolQ3.ForeColor = System.Drawing.Color.Green
        Me.TxtToolQ3.IsNumericalOnly = True
        Me.TxtToolQ3.Location = New System.Drawing.Point(220, 136)
        Me.TxtToolQ3.Name = "TxtToolQ3"
        Me.TxtToolQ3.ReadOnly = True
        Me.TxtToolQ3.Size = New System.Drawing.Size(106, 24)
        Me.TxtToolQ3.TabIndex = 8
        Me.TxtToolQ3.Text = "0"
        Me.TxtToolQ3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolQ4
        '
        Me.TxtToolQ4.AllowSpace = False
        Me.TxtToolQ4.BackColor = System.Drawing.Color.White
        Me.TxtToolQ4.EvaluateExpression = False
        Me.TxtToolQ4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolQ4.ForeColor = System.Drawing.Color.Green
        Me.TxtToolQ4.IsNumericalOnly = True
        Me.TxtToolQ4.Location = New System.Drawing.Point(327, 136)
        Me.TxtToolQ4.Name = "TxtToolQ4"
        Me.TxtToolQ4.ReadOnly = True
        Me.TxtToolQ4.Size = New System.Drawing.Size(106, 24)
        Me.TxtToolQ4.TabIndex = 9
        Me.TxtToolQ4.Text = "0"
        Me.TxtToolQ4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolQ1
        '
        Me.TxtToolQ1.AllowSpace = False
        Me.TxtToolQ1.BackColor = System.Drawing.Color.White
        Me.TxtToolQ1.EvaluateExpression = False
        Me.TxtToolQ1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolQ1.ForeColor = System.Drawing.Color.Green
        Me.TxtToolQ1.IsNumericalOnly = True
        Me.TxtToolQ1.Location = New System.Drawing.Point(6, 136)
        Me.TxtToolQ1.Name = "TxtToolQ1"
        Me.TxtToolQ1.ReadOnly = True
        Me.TxtToolQ1.Size = New System.Drawing.Size(106, 24)
        Me.TxtToolQ1.TabIndex = 6
        Me.TxtToolQ1.Text = "0"
        Me.TxtToolQ1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabToolQ1
        '
        Me.LabToolQ1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolQ1.ForeColor = System.Drawing.Color.Black
        Me.LabToolQ1.Location = New System.Drawing.Point(6, 116)
        Me.LabToolQ1.Name = "LabToolQ1"
        Me.LabToolQ1.Size = New System.Drawing.Size(103, 18)
        Me.LabToolQ1.TabIndex = 63
        Me.LabToolQ1.Text = "Q1"
        Me.LabToolQ1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtToolQ2
        '
        Me.TxtToolQ2.AllowSpace = False
        Me.TxtToolQ2.BackColor = System.Drawing.Color.White
        Me.TxtToolQ2.EvaluateExpression = False
        Me.TxtToolQ2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolQ2.ForeColor = System.Drawing.Color.Green
        Me.TxtToolQ2.IsNumericalOnly = True
        Me.TxtToolQ2.Location = New System.Drawing.Point(113, 136)
        Me.TxtToolQ2.Name = "TxtToolQ2"
        Me.TxtToolQ2.ReadOnly = True
        Me.TxtToolQ2.Size = New System.Drawing.Size(106, 24)
        Me.TxtToolQ2.TabIndex = 7
        Me.TxtToolQ2.Text = "0"
        Me.TxtToolQ2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabToolQ2
        '
        Me.LabToolQ2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolQ2.ForeColor = System.Drawing.Color.Black
        Me.LabToolQ2.Location = New System.Drawing.Point(113, 116)
        Me.LabToolQ2.Name = "LabToolQ2"
        Me.LabToolQ2.Size = New System.Drawing.Size(103, 18)
        Me.LabToolQ2.TabIndex = 63
        Me.LabToolQ2.Text = "Q2"
        Me.LabToolQ2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabToolQ4
        '
        Me.LabToolQ4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolQ4.ForeColor = System.Drawing.Color.Black
        Me.LabToolQ4.Location = New System.Drawing.Point(327, 116)
        Me.LabToolQ4.Name = "LabToolQ4"
        Me.LabToolQ4.Size = New System.Drawing.Size(103, 18)
        Me.LabToolQ4.TabIndex = 61
        Me.LabToolQ4.Text = "Q4"
        Me.LabToolQ4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabToolQ3
        '
        Me.LabToolQ3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolQ3.ForeColor = System.Drawing.Color.Black
        Me.LabToolQ3.Location = New System.Drawing.Point(220, 116)
        Me.LabToolQ3.Name = "LabToolQ3"
        Me.LabToolQ3.Size = New System.Drawing.Size(103, 18)
        Me.LabToolQ3.TabIndex = 62
        Me.LabToolQ3.Text = "Q3"
        Me.LabToolQ3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtToolZ
        '
        Me.TxtToolZ.AllowSpace = False
        Me.TxtToolZ.BackColor = System.Drawing.Color.White
        Me.TxtToolZ.EvaluateExpression = False
        Me.TxtToolZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolZ.ForeColor = System.Drawing.Color.Green
        Me.TxtToolZ.IsNumericalOnly = True
        Me.TxtToolZ.Location = New System.Drawing.Point(347, 38)
        Me.TxtToolZ.Name = "TxtToolZ"
        Me.TxtToolZ.ReadOnly = True
        Me.TxtToolZ.Size = New System.Drawing.Size(86, 26)
        Me.TxtToolZ.TabIndex = 2
        Me.TxtToolZ.Text = "0"
        Me.TxtToolZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolR2
        '
        Me.TxtToolR2.AllowSpace = False
        Me.TxtToolR2.BackColor = System.Drawing.Color.White
        Me.TxtToolR2.EvaluateExpression = False
        Me.TxtToolR2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolR2.ForeColor = System.Drawing.Color.Green
        Me.TxtToolR2.IsNumericalOnly = True
        Me.TxtToolR2.Location = New System.Drawing.Point(260, 86)
        Me.TxtToolR2.Name = "TxtToolR2"
        Me.TxtToolR2.ReadOnly = True
        Me.TxtToolR2.Size = New System.Drawing.Size(86, 26)
        Me.TxtToolR2.TabIndex = 4
        Me.TxtToolR2.Text = "0"
        Me.TxtToolR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolR3
        '
        Me.TxtToolR3.AllowSpace = False
        Me.TxtToolR3.BackColor = System.Drawing.Color.White
        Me.TxtToolR3.EvaluateExpression = False
        Me.TxtToolR3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolR3.ForeColor = System.Drawing.Color.Green
        Me.TxtToolR3.IsNumericalOnly = True
        Me.TxtToolR3.Location = New System.Drawing.Point(347, 86)
        Me.TxtToolR3.Name = "TxtToolR3"
        Me.TxtToolR3.ReadOnly = True
        Me.TxtToolR3.Size = New System.Drawing.Size(86, 26)
        Me.TxtToolR3.TabIndex = 5
        Me.TxtToolR3.Text = "0"
        Me.TxtToolR3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolR1
        '
        Me.TxtToolR1.AllowSpace = False
        Me.TxtToolR1.BackColor = System.Drawing.Color.White
        Me.TxtToolR1.EvaluateExpression = False
        Me.TxtToolR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolR1.ForeColor = System.Drawing.Color.Green
        Me.TxtToolR1.IsNumericalOnly = True
        Me.TxtToolR1.Location = New System.Drawing.Point(173, 86)
        Me.TxtToolR1.Name = "TxtToolR1"
        Me.TxtToolR1.ReadOnly = True
        Me.TxtToolR1.Size = New System.Drawing.Size(86, 26)
        Me.TxtToolR1.TabIndex = 3
        Me.TxtToolR1.Text = "0"
        Me.TxtToolR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolX
        '
        Me.TxtToolX.AllowSpace = False
        Me.TxtToolX.BackColor = System.Drawing.Color.White
        Me.TxtToolX.EvaluateExpression = False
        Me.TxtToolX.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolX.ForeColor = System.Drawing.Color.Green
        Me.TxtToolX.IsNumericalOnly = True
        Me.TxtToolX.Location = New System.Drawing.Point(173, 38)
        Me.TxtToolX.Name = "TxtToolX"
        Me.TxtToolX.ReadOnly = True
        Me.TxtToolX.Size = New System.Drawing.Size(86, 26)
        Me.TxtToolX.TabIndex = 0
        Me.TxtToolX.Text = "0"
        Me.TxtToolX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolY
        '
        Me.TxtToolY.AllowSpace = False
        Me.TxtToolY.BackColor = System.Drawing.Color.White
        Me.TxtToolY.EvaluateExpression = False
        Me.TxtToolY.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolY.ForeColor = System.Drawing.Color.Green
        Me.TxtToolY.IsNumericalOnly = True
        Me.TxtToolY.Location = New System.Drawing.Point(260, 38)
        Me.TxtToolY.Name = "TxtToolY"
        Me.TxtToolY.ReadOnly = True
        Me.TxtToolY.Size = New System.Drawing.Size(86, 26)
        Me.TxtToolY.TabIndex = 1
        Me.TxtToolY.Text = "0"
        Me.TxtToolY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabToolR1
        '
        Me.LabToolR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolR1.ForeColor = System.Drawing.Color.Black
        Me.LabToolR1.Location = New System.Drawing.Point(173, 66)
        Me.LabToolR1.Name = "LabToolR1"
        Me.LabToolR1.Size = New System.Drawing.Size(83, 18)
        Me.LabToolR1.TabIndex = 57
        Me.LabToolR1.Text = "Rz"
        Me.LabToolR1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabToolR3
        '
        Me.LabToolR3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolR3.ForeColor = System.Drawing.Color.Black
        Me.LabToolR3.Location = New System.Drawing.Point(347, 66)
        Me.LabToolR3.Name = "LabToolR3"
        Me.LabToolR3.Size = New System.Drawing.Size(83, 18)
        Me.LabToolR3.TabIndex = 55
        Me.LabToolR3.Text = "Rx"
        Me.LabToolR3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabToolZ
        '
        Me.LabToolZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolZ.ForeColor = System.Drawing.Color.Black
        Me.LabToolZ.Location = New System.Drawing.Point(347, 18)
        Me.LabToolZ.Name = "LabToolZ"
        Me.LabToolZ.Size = New System.Drawing.Size(83, 18)
        Me.LabToolZ.TabIndex = 41
        Me.LabToolZ.Text = "Z"
        Me.LabToolZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabToolY
        '
        Me.LabToolY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolY.ForeColor = System.Drawing.Color.Black
        Me.LabToolY.Location = New System.Drawing.Point(260, 18)
        Me.LabToolY.Name = "LabToolY"
        Me.LabToolY.Size = New System.Drawing.Size(83, 18)
        Me.LabToolY.TabIndex = 41
        Me.LabToolY.Text = "Y"
        Me.LabToolY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabToolR2
        '
        Me.LabToolR2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolR2.ForeColor = System.Drawing.Color.Black
        Me.LabToolR2.Location = New System.Drawing.Point(260, 66)
        Me.LabToolR2.Name = "LabToolR2"
        Me.LabToolR2.Size = New System.Drawing.Size(83, 18)
        Me.LabToolR2.TabIndex = 56
        Me.LabToolR2.Text = "Ry"
        Me.LabToolR2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabToolX
        '
        Me.LabToolX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolX.ForeColor = System.Drawing.Color.Black
        Me.LabToolX.Location = New System.Drawing.Point(173, 18)
        Me.LabToolX.Name = "LabToolX"
        Me.LabToolX.Size = New System.Drawing.Size(83, 18)
        Me.LabToolX.TabIndex = 41
        Me.LabToolX.Text = "X"
        Me.LabToolX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabToolLength
        '
        Me.LabToolLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolLength.ForeColor = System.Drawing.Color.Black
        Me.LabToolLength.Location = New System.Drawing.Point(1, 127)
        Me.LabToolLength.Name = "LabToolLength"
        Me.LabToolLength.Size = New System.Drawing.Size(126, 26)
        Me.LabToolLength.TabIndex = 44
        Me.LabToolLength.Text = "Tool length"
        Me.LabToolLength.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabSpindleCalibration
        '
        Me.LabSpindleCalibration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSpindleCalibration.ForeColor = System.Drawing.Color.Black
        Me.LabSpindleCalibration.Location = New System.Drawing.Point(9, 5)
        Me.LabSpindleCalibration.Name = "LabSpindleCalibration"
        Me.LabSpindleCalibration.Size = New System.Drawing.Size(297, 16)
        Me.LabSpindleCalibration.TabIndex = 68
        Me.LabSpindleCalibration.Text = "Spindle calibration"
        Me.LabSpindleCalibration.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(304, 127)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 26)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "mm"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadCopyBase
        '
        Me.RadCopyBase.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadCopyBase.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadCopyBase.Location = New System.Drawing.Point(2, 23)
        Me.RadCopyBase.Name = "RadCopyBase"
        Me.RadCopyBase.Size = New System.Drawing.Size(99, 17)
        Me.RadCopyBase.TabIndex = 1
        Me.RadCopyBase.Text = "Base"
        Me.RadCopyBase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadCopyBase.UseVisualStyleBackColor = True
        '
        'RadCopyTool
        '
        Me.RadCopyTool.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadCopyTool.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadCopyTool.Checked = True
        Me.RadCopyTool.Location = New System.Drawing.Point(2, 3)
        Me.RadCopyTool.Name = "RadCopyTool"
        Me.RadCopyTool.Size = New System.Drawing.Size(99, 17)
        Me.RadCopyTool.TabIndex = 0
        Me.RadCopyTool.TabStop = True
        Me.RadCopyTool.Text = "Tool"
        Me.RadCopyTool.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadCopyTool.UseVisualStyleBackColor = True
        '
        'ButSendToUserParametersList
        '
        Me.ButSendToUserParametersList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButSendToUserParametersList.Location = New System.Drawing.Point(108, 338)
        Me.ButSendToUserParametersList.Name = "ButSendToUserParametersList"
        Me.ButSendToUserParametersList.Size = New System.Drawing.Size(213, 38)
        Me.ButSendToUserParametersList.TabIndex = 10
        Me.ButSendToUserParametersList.Text = "Copy to user parameters list"
        Me.ButSendToUserParametersList.UseVisualStyleBackColor = True
        '
        'ButClose
        '
        Me.ButClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButClose.Location = New System.Drawing.Point(327, 338)
        Me.ButClose.Name = "ButClose"
        Me.ButClose.Size = New System.Drawing.Size(117, 38)
        Me.ButClose.TabIndex = 11
        Me.ButClose.Text = "Close"
        Me.ButClose.UseVisualStyleBackColor = True
        '
        'ButToolBataBase
        '
        Me.ButToolBataBase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButToolBataBase.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolBataBase.Image = My.Resources.resIcon.ToolDataBase32_1
        Me.ButToolBataBase.Location = New System.Drawing.Point(362, 63)
        Me.ButToolBataBase.Name = "ButToolBataBase"
        Me.ButToolBataBase.Size = New System.Drawing.Size(40, 40)
        Me.ButToolBataBase.TabIndex = 6
        Me.ButToolBataBase.UseVisualStyleBackColor = True
        '
        'RadLengthFromLibrary
        '
        Me.RadLengthFromLibrary.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadLengthFromLibrary.Checked = True
        Me.RadLengthFromLibrary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLengthFromLibrary.ForeColor = System.Drawing.Color.Black
        Me.RadLengthFromLibrary.Image = My.Resources.resIcon.PRI24_1
        Me.RadLengthFromLibrary.Location = New System.Drawing.Point(38, 74)
        Me.RadLengthFromLibrary.Name = "RadLengthFromLibrary"
        Me.RadLengthFromLibrary.Size = New System.Drawing.Size(30, 30)
        Me.RadLengthFromLibrary.TabIndex = 4
        Me.RadLengthFromLibrary.TabStop = True
        Me.RadLengthFromLibrary.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadLengthFromLibrary.UseVisualStyleBackColor = True
        '
        'RadLengthFromPowerMILL
        '
        Me.RadLengthFromPowerMILL.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadLengthFromPowerMILL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLengthFromPowerMILL.ForeColor = System.Drawing.Color.Black
        Me.RadLengthFromPowerMILL.Image = CType(resources.GetObject("RadLengthFromPowerMILL.Image"), System.Drawing.Image)
        Me.RadLengthFromPowerMILL.Location = New System.Drawing.Point(9, 74)
        Me.RadLengthFromPowerMILL.Name = "RadLengthFromPowerMILL"
        Me.RadLengthFromPowerMILL.Size = New System.Drawing.Size(30, 30)
        Me.RadLengthFromPowerMILL.TabIndex = 3
        Me.RadLengthFromPowerMILL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadLengthFromPowerMILL.UseVisualStyleBackColor = True
        '
        'ButAdd
        '
        Me.ButAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButAdd.Image = My.Resources.resIcon.Add32_1
        Me.ButAdd.Location = New System.Drawing.Point(404, 12)
        Me.ButAdd.Name = "ButAdd"
        Me.ButAdd.Size = New System.Drawing.Size(40, 40)
        Me.ButAdd.TabIndex = 2
        Me.ButAdd.UseVisualStyleBackColor = True
        '
        'ButEdit
        '
        Me.ButEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButEdit.Image = My.Resources.resIcon.Edit32_1
        Me.ButEdit.Location = New System.Drawing.Point(362, 12)
        Me.ButEdit.Name = "ButEdit"
        Me.ButEdit.Size = New System.Drawing.Size(40, 40)
        Me.ButEdit.TabIndex = 1
        Me.ButEdit.UseVisualStyleBackColor = True
        '
        'LabSelectTool
        '
        Me.LabSelectTool.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSelectTool.ForeColor = System.Drawing.Color.Black
        Me.LabSelectTool.Location = New System.Drawing.Point(9, 55)
        Me.LabSelectTool.Name = "LabSelectTool"
        Me.LabSelectTool.Size = New System.Drawing.Size(297, 16)
        Me.LabSelectTool.TabIndex = 68
        Me.LabSelectTool.Text = "Select a tool to load its length"
        Me.LabSelectTool.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'PanelToolBase
        '
        Me.PanelToolBase.Controls.Add(Me.RadCopyBase)
        Me.PanelToolBase.Controls.Add(Me.RadCopyTool)
        Me.PanelToolBase.Location = New System.Drawing.Point(2, 334)
        Me.PanelToolBase.Name = "PanelToolBase"
        Me.PanelToolBase.Size = New System.Drawing.Size(105, 43)
        Me.PanelToolBase.TabIndex = 9
        '
        'LabToolNumber
        '
        Me.LabToolNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolNumber.ForeColor = System.Drawing.Color.Gray
        Me.LabToolNumber.Location = New System.Drawing.Point(354, 118)
        Me.LabToolNumber.Name = "LabToolNumber"
        Me.LabToolNumber.Size = New System.Drawing.Size(90, 20)
        Me.LabToolNumber.TabIndex = 76
        Me.LabToolNumber.Text = "Tool number"
        Me.LabToolNumber.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'CboToolList
        '
        Me.CboToolList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboToolList.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboToolList.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CboToolList.FormattingEnabled = True
        Me.CboToolList.Location = New System.Drawing.Point(74, 75)
        Me.CboToolList.Name = "CboToolList"
        Me.CboToolList.Size = New System.Drawing.Size(281, 28)
        Me.CboToolList.TabIndex = 5
        '
        'TxtToolNumber
        '
        Me.TxtToolNumber.AllowSpace = False
        Me.TxtToolNumber.BackColor = System.Drawing.SystemColors.Control
        Me.TxtToolNumber.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtToolNumber.EvaluateExpression = False
        Me.TxtToolNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolNumber.ForeColor = System.Drawing.Color.Gray
        Me.TxtToolNumber.IsNumericalOnly = True
        Me.TxtToolNumber.Location = New System.Drawing.Point(354, 141)
        Me.TxtToolNumber.Name = "TxtToolNumber"
        Me.TxtToolNumber.ReadOnly = True
        Me.TxtToolNumber.Size = New System.Drawing.Size(90, 15)
        Me.TxtToolNumber.TabIndex = 75
        Me.TxtToolNumber.Text = "0"
        Me.TxtToolNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolLenght
        '
        Me.TxtToolLenght.AllowSpace = False
        Me.TxtToolLenght.BackColor = System.Drawing.Color.White
        Me.TxtToolLenght.EvaluateExpression = True
        Me.TxtToolLenght.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolLenght.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TxtToolLenght.IsNumericalOnly = True
        Me.TxtToolLenght.Location = New System.Drawing.Point(130, 127)
        Me.TxtToolLenght.Name = "TxtToolLenght"
        Me.TxtToolLenght.Size = New System.Drawing.Size(171, 26)
        Me.TxtToolLenght.TabIndex = 7
        Me.TxtToolLenght.Text = "0"
        Me.TxtToolLenght.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmToolCalibration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 381)
        Me.Controls.Add(Me.CboToolList)
        Me.Controls.Add(Me.ButToolBataBase)
        Me.Controls.Add(Me.TxtToolNumber)
        Me.Controls.Add(Me.LabToolNumber)
        Me.Controls.Add(Me.PanelToolBase)
        Me.Controls.Add(Me.RadLengthFromLibrary)
        Me.Controls.Add(Me.RadLengthFromPowerMILL)
        Me.Controls.Add(Me.TxtToolLenght)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabToolLength)
        Me.Controls.Add(Me.ButSendToUserParametersList)
        Me.Controls.Add(Me.ButClose)
        Me.Controls.Add(Me.LabSelectTool)
        Me.Controls.Add(Me.LabSpindleCalibration)
        Me.Controls.Add(Me.BoxToolInfo)
        Me.Controls.Add(Me.CboSpindleCalibration)
        Me.Controls.Add(Me.ButAdd)
        Me.Controls.Add(Me.ButEdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmToolCalibration"
        Me.ShowInTaskbar = False
        Me.Text = "Tool Calibration"
        Me.BoxToolInfo.ResumeLayout(False)
        Me.BoxToolInfo.PerformLayout()
        DirectCast(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelToolBase.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButAdd As System.Windows.Forms.Button
    Friend WithEvents ButEdit As System.Windows.Forms.Button
    Friend WithEvents CboSpindleCalibration As System.Windows.Forms.ComboBox
    Friend WithEvents BoxToolInfo As System.Windows.Forms.GroupBox
    Friend WithEvents LabToolLength As System.Windows.Forms.Label
    Friend WithEvents LabToolQ1 As System.Windows.Forms.Label
    Friend WithEvents LabToolQ2 As System.Windows.Forms.Label
    Friend WithEvents LabToolQ4 As System.Windows.Forms.Label
    Friend WithEvents LabToolQ3 As System.Windows.Forms.Label
    Friend WithEvents LabToolCoord As System.Windows.Forms.Label
    Friend WithEvents LabToolOrientation As System.Windows.Forms.Label
    Friend WithEvents LabToolR1 As System.Windows.Forms.Label
    Friend WithEvents LabToolR3 As System.Windows.Forms.Label
    Friend WithEvents LabToolZ As System.Windows.Forms.Label
    Friend WithEvents LabToolY As System.Windows.Forms.Label
    Friend WithEvents LabToolR2 As System.Windows.Forms.Label
    Friend WithEvents LabToolX As System.Windows.Forms.Label
    Friend WithEvents LabSpindleCalibration As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadCopyBase As System.Windows.Forms.RadioButton
    Friend WithEvents RadCopyTool As System.Windows.Forms.RadioButton
    Friend WithEvents ButSendToUserParametersList As System.Windows.Forms.Button
    Friend WithEvents ButClose As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents RadLengthFromLibrary As System.Windows.Forms.RadioButton
    Friend WithEvents RadLengthFromPowerMILL As System.Windows.Forms.RadioButton
    Friend WithEvents ButToolBataBase As System.Windows.Forms.Button
    Friend WithEvents LabSelectTool As System.Windows.Forms.Label
    Friend WithEvents PanelToolBase As System.Windows.Forms.Panel
    Friend WithEvents LabToolNumber As System.Windows.Forms.Label
    Friend WithEvents CboToolList As System.Windows.Forms.ComboBox
    Friend WithEvents TxtToolQ3 As TextBoxEx
    Friend WithEvents TxtToolQ4 As TextBoxEx
    Friend WithEvents TxtToolLenght As TextBoxEx
    Friend WithEvents TxtToolQ1 As TextBoxEx
    Friend WithEvents TxtToolQ2 As TextBoxEx
    Friend WithEvents TxtToolZ As TextBoxEx
    Friend WithEvents TxtToolR2 As TextBoxEx
    Friend WithEvents TxtToolR3 As TextBoxEx
    Friend WithEvents TxtToolR1 As TextBoxEx
    Friend WithEvents TxtToolX As TextBoxEx
    Friend WithEvents TxtToolY As TextBoxEx
    Friend WithEvents TxtToolNumber As TextBoxEx
End Class
