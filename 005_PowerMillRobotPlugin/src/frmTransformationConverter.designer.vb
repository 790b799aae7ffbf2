Partial Class frmTransformationConverter
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTransformationConverter))
        Me.GrpAxisAngle4In = New System.Windows.Forms.GroupBox()
        Me.TxtAxisAngleRadIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabAxisAngleRadIn = New System.Windows.Forms.Label()
        Me.TxtAxisAngleDegIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtAxisAngleIIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtAxisAngleKIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtAxisAngleJIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabAxisAngleAngleIn = New System.Windows.Forms.Label()
        Me.LabAxisAngleKIn = New System.Windows.Forms.Label()
        Me.LabAxisAngleJIn = New System.Windows.Forms.Label()
        Me.LabAxisAngleIIn = New System.Windows.Forms.Label()
        Me.LabAxisAngleDegIn = New System.Windows.Forms.Label()
        Me.RadAxisAngleRad = New System.Windows.Forms.RadioButton()
        Me.RadAxisAngleDeg = New System.Windows.Forms.RadioButton()
        Me.LabAxisAnglePlusIn = New System.Windows.Forms.Label()
        Me.LabAxisAngleAzIn = New System.Windows.Forms.Label()
        Me.LabAxisAngleAyIn = New System.Windows.Forms.Label()
        Me.LabAxisAngleAxIn = New System.Windows.Forms.Label()
        Me.GrpEulerIn = New System.Windows.Forms.GroupBox()
        Me.LabEulerAngleIn = New System.Windows.Forms.Label()
        Me.LabEulerConventionIn = New System.Windows.Forms.Label()
        Me.CboEulerConventionIn = New System.Windows.Forms.ComboBox()
        Me.TxtR1In = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabEulerR3In = New System.Windows.Forms.Label()
        Me.LabEulerR2In = New System.Windows.Forms.Label()
        Me.LabEulerR1In = New System.Windows.Forms.Label()
        Me.TxtR3In = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtR2In = New PowerMillRobotPlugin.TextBoxEx()
        Me.ButClose = New System.Windows.Forms.Button()
        Me.GrpQuatIn = New System.Windows.Forms.GroupBox()
        Me.TxtQ1In = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtQ2In = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtQ3In = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtQ4In = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabQ1In = New System.Windows.Forms.Label()
        Me.LabQ2In = New System.Windows.Forms.Label()
        Me.LabQ3In = New System.Windows.Forms.Label()
        Me.LabQ4In = New System.Windows.Forms.Label()
        Me.LabQ1NormIn = New System.Windows.Forms.Label()
        Me.LabQ2NormIn = New System.Windows.Forms.Label()
        Me.LabQ3NormIn = New System.Windows.Forms.Label()
        Me.LabQ4NormIn = New System.Windows.Forms.Label()
        Me.GrpMatrixIn = New System.Windows.Forms.GroupBox()
        Me.TxtYiIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtYkIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtYjIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtXiIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtXkIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtXjIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtZiIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtZkIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtZjIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabVectorKIn = New System.Windows.Forms.Label()
        Me.LabVectorJIn = New System.Windows.Forms.Label()
        Me.LabVectorIIn = New System.Windows.Forms.Label()
        Me.LabYAxisIn = New System.Windows.Forms.Label()
        Me.LabXAxisIn = New System.Windows.Forms.Label()
        Me.LabZAxisIn = New System.Windows.Forms.Label()
        Me.FlowLayoutPanelIn = New System.Windows.Forms.FlowLayoutPanel()
        Me.GrpAxisAngle3In = New System.Windows.Forms.GroupBox()
        Me.LabVectorIncludesRotationIn = New System.Windows.Forms.Label()
        Me.TxtAxisAngleAxIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtAxisAngleAzIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtAxisAngleAyIn = New PowerMillRobotPlugin.TextBoxEx()
        Me.CboConvertFrom = New System.Windows.Forms.ComboBox()
        Me.CboConvertTo = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TxtTransMatrixYi = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTransMatrixYk = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTransMatrixYj = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTransMatrixXi = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTransMatrixXk = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTransMatrixXj = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTransMatrixZi = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTransMatrixZk = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTransMatrixZj = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanelOut = New System.Windows.Forms.FlowLayoutPanel()
        Me.Grp3Points = New System.Windows.Forms.GroupBox()
        Me.Txt3PtsOffset = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Lab3PointsOffset = New System.Windows.Forms.Label()
        Me.Txt3PtsOy = New PowerMillRobotPlugin.TextBoxEx()
        Me.Txt3PtsYy = New PowerMillRobotPlugin.TextBoxEx()
        Me.Txt3PtsXy = New PowerMillRobotPlugin.TextBoxEx()
        Me.Txt3PtsOx = New PowerMillRobotPlugin.TextBoxEx()
        Me.Txt3PtsYx = New PowerMillRobotPlugin.TextBoxEx()
        Me.Txt3PtsXx = New PowerMillRobotPlugin.TextBoxEx()
        Me.Txt3PtsOz = New PowerMillRobotPlugin.TextBoxEx()
        Me.Txt3PtsYz = New PowerMillRobotPlugin.TextBoxEx()
        Me.Txt3PtsXz = New PowerMillRobotPlugin.TextBoxEx()
        Me.Lab3PointsYaxis = New System.Windows.Forms.Label()
        Me.Lab3PointsXaxis = New System.Windows.Forms.Label()
        Me.Lab3PointsOrigin = New System.Windows.Forms.Label()
        Me.GrpQuatOut = New System.Windows.Forms.GroupBox()
        Me.TxtQ1Out = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtQ2Out = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtQ3Out = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtQ4Out = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabQ1Out = New System.Windows.Forms.Label()
        Me.LabQ2Out = New System.Windows.Forms.Label()
        Me.LabQ3Out = New System.Windows.Forms.Label()
        Me.LabQ4Out = New System.Windows.Forms.Label()
        Me.GrpAxisAngle4Out = New System.Windows.Forms.GroupBox()
        Me.TxtAxisAngleRadOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabAxisAngleRadOut = New System.Windows.Forms.Label()
        Me.TxtAxisAngleDegOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtAxisAngleIOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtAxisAngleKOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtAxisAngleJOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabAxisAngleAngleOut = New System.Windows.Forms.Label()
        Me.LabAxisAngleKOut = New System.Windows.Forms.Label()
        Me.LabAxisAngleJOut = New System.Windows.Forms.Label()
        Me.LabAxisAngleIOut = New System.Windows.Forms.Label()
        Me.LabAxisAngleDegOut = New System.Windows.Forms.Label()
        Me.LabAxisAnglePlusOut = New System.Windows.Forms.Label()
        Me.GrpAxisAngle3Out = New System.Windows.Forms.GroupBox()
        Me.LabVectorIncludesRotationOut = New System.Windows.Forms.Label()
        Me.TxtAxisAngleAzOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabAxisAngleAxOut = New System.Windows.Forms.Label()
        Me.LabAxisAngleAyOut = New System.Windows.Forms.Label()
        Me.TxtAxisAngleAxOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabAxisAngleAzOut = New System.Windows.Forms.Label()
        Me.TxtAxisAngleAyOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.GrpMatrixOut = New System.Windows.Forms.GroupBox()
        Me.TxtYiOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtYkOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtYjOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtXiOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtXkOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtXjOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtZiOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtZkOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtZjOut = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabVectorKOut = New System.Windows.Forms.Label()
        Me.LabVectorJOut = New System.Windows.Forms.Label()
        Me.LabVectorIOut = New System.Windows.Forms.Label()
        Me.LabYAxisOut = New System.Windows.Forms.Label()
        Me.LabXAxisOut = New System.Windows.Forms.Label()
        Me.LabZAxisOut = New System.Windows.Forms.Label()
        Me.GrpEulerOut = New System.Windows.Forms.GroupBox()
        Me.LabEulerAngleOut = New System.Windows.Forms.Label()
        Me.LabEulerConventionOut = New System.Windows.Forms.Label()
        Me.CboEulerConventionOut = New System.Windows.Forms.ComboBox()
        Me.TxtR1Out = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabEulerR3Out = New System.Windows.Forms.Label()
        Me.LabEulerR2Out = New System.Windows.Forms.Label()
        Me.LabEulerR1Out = New System.Windows.Forms.Label()
        Me.TxtR3Out = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtR2Out = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabFrom = New System.Windows.Forms.Label()
        Me.LabTo = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GrpFrom = New System.Windows.Forms.GroupBox()
        Me.GrpTo = New System.Windows.Forms.GroupBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.GrpAxisAngle4In.SuspendLayout()
        Me.GrpEulerIn.SuspendLayout()
        Me.GrpQuatIn.SuspendLayout()
        Me.GrpMatrixIn.SuspendLayout()
        Me.FlowLayoutPanelIn.SuspendLayout()
        Me.GrpAxisAngle3In.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.FlowLayoutPanelOut.SuspendLayout()
        Me.Grp3Points.SuspendLayout()
        Me.GrpQuatOut.SuspendLayout()
        Me.GrpAxisAngle4Out.SuspendLayout()
        Me.GrpAxisAngle3Out.SuspendLayout()
        Me.GrpMatrixOut.SuspendLayout()
        Me.GrpEulerOut.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpFrom.SuspendLayout()
        Me.GrpTo.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrpAxisAngle4In
        '
        Me.GrpAxisAngle4In.Controls.Add(Me.TxtAxisAngleRadIn)
        Me.GrpAxisAngle4In.Controls.Add(Me.LabAxisAngleRadIn)
        Me.GrpAxisAngle4In.Controls.Add(Me.TxtAxisAngleDegIn)
        Me.GrpAxisAngle4In.Controls.Add(Me.TxtAxisAngleIIn)
        Me.GrpAxisAngle4In.Controls.Add(Me.TxtAxisAngleKIn)
        Me.GrpAxisAngle4In.Controls.Add(Me.TxtAxisAngleJIn)
        Me.GrpAxisAngle4In.Controls.Add(Me.LabAxisAngleAngleIn)
        Me.GrpAxisAngle4In.Controls.Add(Me.LabAxisAngleKIn)
        Me.GrpAxisAngle4In.Controls.Add(Me.LabAxisAngleJIn)
        Me.GrpAxisAngle4In.Controls.Add(Me.LabAxisAngleIIn)
        Me.GrpAxisAngle4In.Controls.Add(Me.LabAxisAngleDegIn)
        Me.GrpAxisAngle4In.Controls.Add(Me.RadAxisAngleRad)
        Me.GrpAxisAngle4In.Controls.Add(Me.RadAxisAngleDeg)
        Me.GrpAxisAngle4In.Controls.Add(Me.LabAxisAnglePlusIn)
        Me.GrpAxisAngle4In.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpAxisAngle4In.ForeColor = System.Drawing.Color.Blue
        Me.GrpAxisAngle4In.Location = New System.Drawing.Point(3, 372)
        Me.GrpAxisAngle4In.Name = "GrpAxisAngle4In"
        Me.GrpAxisAngle4In.Size = New System.Drawing.Size(403, 117)
        Me.GrpAxisAngle4In.TabIndex = 60
        Me.GrpAxisAngle4In.TabStop = False
        Me.GrpAxisAngle4In.Text = "Axis angle"
        Me.GrpAxisAngle4In.Visible = False
        '
        'TxtAxisAngleRadIn
        '
        Me.TxtAxisAngleRadIn.AllowSpace = False
        Me.TxtAxisAngleRadIn.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtAxisAngleRadIn.EvaluateExpression = True
        Me.TxtAxisAngleRadIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisAngleRadIn.IsNumericalOnly = True
        Me.TxtAxisAngleRadIn.Location = New System.Drawing.Point(283, 72)
        Me.TxtAxisAngleRadIn.Name = "TxtAxisAngleRadIn"
        Me.TxtAxisAngleRadIn.ReadOnly = True
        Me.TxtAxisAngleRadIn.Size = New System.Drawing.Size(86, 24)
        Me.TxtAxisAngleRadIn.TabIndex = 6
        Me.TxtAxisAngleRadIn.Text = "0"
        Me.TxtAxisAngleRadIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabAxisAngleRadIn
        '
        Me.LabAxisAngleRadIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleRadIn.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleRadIn.Location = New System.Drawing.Point(370, 71)
        Me.LabAxisAngleRadIn.Name = "LabAxisAngleRadIn"
        Me.LabAxisAngleRadIn.Size = New System.Drawing.Size(29, 25)
        Me.LabAxisAngleRadIn.TabIndex = 39
        Me.LabAxisAngleRadIn.Text = "rad"
        Me.LabAxisAngleRadIn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtAxisAngleDegIn
        '
        Me.TxtAxisAngleDegIn.AllowSpace = False
        Me.TxtAxisAngleDegIn.BackColor = System.Drawing.Color.White
        Me.TxtAxisAngleDegIn.EvaluateExpression = True
        Me.TxtAxisAngleDegIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisAngleDegIn.IsNumericalOnly = True
        Me.TxtAxisAngleDegIn.Location = New System.Drawing.Point(283, 46)
        Me.TxtAxisAngleDegIn.Name = "TxtAxisAngleDegIn"
        Me.TxtAxisAngleDegIn.Size = New System.Drawing.Size(86, 24)
        Me.TxtAxisAngleDegIn.TabIndex = 5
        Me.TxtAxisAngleDegIn.Text = "0"
        Me.TxtAxisAngleDegIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtAxisAngleIIn
        '
        Me.TxtAxisAngleIIn.AllowSpace = False
        Me.TxtAxisAngleIIn.BackColor = System.Drawing.Color.White
        Me.TxtAxisAngleIIn.EvaluateExpression = True
        Me.TxtAxisAngleIIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisAngleIIn.IsNumericalOnly = True
        Me.TxtAxisAngleIIn.Location = New System.Drawing.Point(4, 60)
        Me.TxtAxisAngleIIn.Name = "TxtAxisAngleIIn"
        Me.TxtAxisAngleIIn.Size = New System.Drawing.Size(76, 24)
        Me.TxtAxisAngleIIn.TabIndex = 0
        Me.TxtAxisAngleIIn.Text = "0"
        Me.TxtAxisAngleIIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtAxisAngleKIn
        '
        Me.TxtAxisAngleKIn.AllowSpace = False
        Me.TxtAxisAngleKIn.BackColor = System.Drawing.Color.White
        Me.TxtAxisAngleKIn.EvaluateExpression = True
        Me.TxtAxisAngleKIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisAngleKIn.IsNumericalOnly = True
        Me.TxtAxisAngleKIn.Location = New System.Drawing.Point(168, 60)
        Me.TxtAxisAngleKIn.Name = "TxtAxisAngleKIn"
        Me.TxtAxisAngleKIn.Size = New System.Drawing.Size(76, 24)
        Me.TxtAxisAngleKIn.TabIndex = 2
        Me.TxtAxisAngleKIn.Text = "0"
        Me.TxtAxisAngleKIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtAxisAngleJIn
        '
        Me.TxtAxisAngleJIn.AllowSpace = False
        Me.TxtAxisAngleJIn.BackColor = System.Drawing.Color.White
        Me.TxtAxisAngleJIn.EvaluateExpression = True
        Me.TxtAxisAngleJIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisAngleJIn.IsNumericalOnly = True
        Me.TxtAxisAngleJIn.Location = New System.Drawing.Point(86, 60)
        Me.TxtAxisAngleJIn.Name = "TxtAxisAngleJIn"
        Me.TxtAxisAngleJIn.Size = New System.Drawing.Size(76, 24)
        Me.TxtAxisAngleJIn.TabIndex = 1
        Me.TxtAxisAngleJIn.Text = "0"
        Me.TxtAxisAngleJIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabAxisAngleAngleIn
        '
        Me.LabAxisAngleAngleIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleAngleIn.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleAngleIn.Location = New System.Drawing.Point(283, 23)
        Me.LabAxisAngleAngleIn.Name = "LabAxisAngleAngleIn"
        Me.LabAxisAngleAngleIn.Size = New System.Drawing.Size(86, 22)
        Me.LabAxisAngleAngleIn.TabIndex = 5
        Me.LabAxisAngleAngleIn.Text = "Angle"
        Me.LabAxisAngleAngleIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabAxisAngleKIn
        '
        Me.LabAxisAngleKIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleKIn.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleKIn.Location = New System.Drawing.Point(168, 37)
        Me.LabAxisAngleKIn.Name = "LabAxisAngleKIn"
        Me.LabAxisAngleKIn.Size = New System.Drawing.Size(76, 22)
        Me.LabAxisAngleKIn.TabIndex = 0
        Me.LabAxisAngleKIn.Text = "K"
        Me.LabAxisAngleKIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabAxisAngleJIn
        '
        Me.LabAxisAngleJIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleJIn.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleJIn.Location = New System.Drawing.Point(86, 37)
        Me.LabAxisAngleJIn.Name = "LabAxisAngleJIn"
        Me.LabAxisAngleJIn.Size = New System.Drawing.Size(76, 22)
        Me.LabAxisAngleJIn.TabIndex = 2
        Me.LabAxisAngleJIn.Text = "J"
        Me.LabAxisAngleJIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabAxisAngleIIn
        '
        Me.LabAxisAngleIIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleIIn.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleIIn.Location = New System.Drawing.Point(5, 37)
        Me.LabAxisAngleIIn.Name = "LabAxisAngleIIn"
        Me.LabAxisAngleIIn.Size = New System.Drawing.Size(76, 22)
        Me.LabAxisAngleIIn.TabIndex = 4
        Me.LabAxisAngleIIn.Text = "I"
        Me.LabAxisAngleIIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabAxisAngleDegIn
        '
        Me.LabAxisAngleDegIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleDegIn.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleDegIn.Location = New System.Drawing.Point(370, 45)
        Me.LabAxisAngleDegIn.Name = "LabAxisAngleDegIn"
        Me.LabAxisAngleDegIn.Size = New System.Drawing.Size(12, 25)
        Me.LabAxisAngleDegIn.TabIndex = 7
        Me.LabAxisAngleDegIn.Text = "°"
        Me.LabAxisAngleDegIn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadAxisAngleRad
        '
        Me.RadAxisAngleRad.Location = New System.Drawing.Point(267, 77)
        Me.RadAxisAngleRad.Name = "RadAxisAngleRad"
        Me.RadAxisAngleRad.Size = New System.Drawing.Size(17, 13)
        Me.RadAxisAngleRad.TabIndex = 4
        Me.RadAxisAngleRad.UseVisualStyleBackColor = True
        '
        'RadAxisAngleDeg
        '
        Me.RadAxisAngleDeg.Checked = True
        Me.RadAxisAngleDeg.Location = New System.Drawing.Point(267, 51)
        Me.RadAxisAngleDeg.Name = "RadAxisAngleDeg"
        Me.RadAxisAngleDeg.Size = New System.Drawing.Size(17, 13)
        Me.RadAxisAngleDeg.TabIndex = 3
        Me.RadAxisAngleDeg.TabStop = True
        Me.RadAxisAngleDeg.UseVisualStyleBackColor = True
        '
        'LabAxisAnglePlusIn
        '
        Me.LabAxisAnglePlusIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAnglePlusIn.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAnglePlusIn.Location = New System.Drawing.Point(246, 60)
        Me.LabAxisAnglePlusIn.Name = "LabAxisAnglePlusIn"
        Me.LabAxisAnglePlusIn.Size = New System.Drawing.Size(21, 24)
        Me.LabAxisAnglePlusIn.TabIndex = 14
        Me.LabAxisAnglePlusIn.Text = "+"
        Me.LabAxisAnglePlusIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabAxisAngleAzIn
        '
        Me.LabAxisAngleAzIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleAzIn.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleAzIn.Location = New System.Drawing.Point(253, 28)
        Me.LabAxisAngleAzIn.Name = "LabAxisAngleAzIn"
        Me.LabAxisAngleAzIn.Size = New System.Drawing.Size(76, 22)
        Me.LabAxisAngleAzIn.TabIndex = 8
        Me.LabAxisAngleAzIn.Text = "Az"
        Me.LabAxisAngleAzIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabAxisAngleAyIn
        '
        Me.LabAxisAngleAyIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleAyIn.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleAyIn.Location = New System.Drawing.Point(171, 28)
        Me.LabAxisAngleAyIn.Name = "LabAxisAngleAyIn"
        Me.LabAxisAngleAyIn.Size = New System.Drawing.Size(76, 22)
        Me.LabAxisAngleAyIn.TabIndex = 11
        Me.LabAxisAngleAyIn.Text = "Ay"
        Me.LabAxisAngleAyIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabAxisAngleAxIn
        '
        Me.LabAxisAngleAxIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleAxIn.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleAxIn.Location = New System.Drawing.Point(90, 28)
        Me.LabAxisAngleAxIn.Name = "LabAxisAngleAxIn"
        Me.LabAxisAngleAxIn.Size = New System.Drawing.Size(76, 22)
        Me.LabAxisAngleAxIn.TabIndex = 13
        Me.LabAxisAngleAxIn.Text = "Ax"
        Me.LabAxisAngleAxIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrpEulerIn
        '
        Me.GrpEulerIn.Controls.Add(Me.LabEulerAngleIn)
        Me.GrpEulerIn.Controls.Add(Me.LabEulerConventionIn)
        Me.GrpEulerIn.Controls.Add(Me.CboEulerConventionIn)
        Me.GrpEulerIn.Controls.Add(Me.TxtR1In)
        Me.GrpEulerIn.Controls.Add(Me.LabEulerR3In)
        Me.GrpEulerIn.Controls.Add(Me.LabEulerR2In)
        Me.GrpEulerIn.Controls.Add(Me.LabEulerR1In)
        Me.GrpEulerIn.Controls.Add(Me.TxtR3In)
        Me.GrpEulerIn.Controls.Add(Me.TxtR2In)
        Me.GrpEulerIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpEulerIn.ForeColor = System.Drawing.Color.Blue
        Me.GrpEulerIn.Location = New System.Drawing.Point(3, 249)
        Me.GrpEulerIn.Name = "GrpEulerIn"
        Me.GrpEulerIn.Size = New System.Drawing.Size(403, 117)
        Me.GrpEulerIn.TabIndex = 56
        Me.GrpEulerIn.TabStop = False
        Me.GrpEulerIn.Text = "Euler angles"
        '
        'LabEulerAngleIn
        '
        Me.LabEulerAngleIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabEulerAngleIn.ForeColor = System.Drawing.Color.Black
        Me.LabEulerAngleIn.Location = New System.Drawing.Point(5, 43)
        Me.LabEulerAngleIn.Name = "LabEulerAngleIn"
        Me.LabEulerAngleIn.Size = New System.Drawing.Size(150, 22)
        Me.LabEulerAngleIn.TabIndex = 66
        Me.LabEulerAngleIn.Text = "Angles"
        Me.LabEulerAngleIn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabEulerConventionIn
        '
        Me.LabEulerConventionIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabEulerConventionIn.ForeColor = System.Drawing.Color.Black
        Me.LabEulerConventionIn.Location = New System.Drawing.Point(5, 72)
        Me.LabEulerConventionIn.Name = "LabEulerConventionIn"
        Me.LabEulerConventionIn.Size = New System.Drawing.Size(150, 28)
        Me.LabEulerConventionIn.TabIndex = 65
        Me.LabEulerConventionIn.Text = "Convention"
        Me.LabEulerConventionIn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CboEulerConventionIn
        '
        Me.CboEulerConventionIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboEulerConventionIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboEulerConventionIn.FormattingEnabled = True
        Me.CboEulerConventionIn.Location = New System.Drawing.Point(159, 72)
        Me.CboEulerConventionIn.Name = "CboEulerConventionIn"
        Me.CboEulerConventionIn.Size = New System.Drawing.Size(240, 28)
        Me.CboEulerConventionIn.TabIndex = 3
        '
        'TxtR1In
        '
        Me.TxtR1In.AllowSpace = False
        Me.TxtR1In.BackColor = System.Drawing.Color.White
        Me.TxtR1In.EvaluateExpression = True
        Me.TxtR1In.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtR1In.IsNumericalOnly = True
        Me.TxtR1In.Location = New System.Drawing.Point(159, 43)
        Me.TxtR1In.Name = "TxtR1In"
        Me.TxtR1In.Size = New System.Drawing.Size(76, 24)
        Me.TxtR1In.TabIndex = 0
        Me.TxtR1In.Text = "0"
        Me.TxtR1In.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabEulerR3In
        '
        Me.LabEulerR3In.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabEulerR3In.ForeColor = System.Drawing.Color.Black
        Me.LabEulerR3In.Location = New System.Drawing.Point(323, 21)
        Me.LabEulerR3In.Name = "LabEulerR3In"
        Me.LabEulerR3In.Size = New System.Drawing.Size(76, 19)
        Me.LabEulerR3In.TabIndex = 0
        Me.LabEulerR3In.Text = "R3"
        Me.LabEulerR3In.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabEulerR2In
        '
        Me.LabEulerR2In.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabEulerR2In.ForeColor = System.Drawing.Color.Black
        Me.LabEulerR2In.Location = New System.Drawing.Point(241, 21)
        Me.LabEulerR2In.Name = "LabEulerR2In"
        Me.LabEulerR2In.Size = New System.Drawing.Size(76, 19)
        Me.LabEulerR2In.TabIndex = 2
        Me.LabEulerR2In.Text = "R2"
        Me.LabEulerR2In.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabEulerR1In
        '
        Me.LabEulerR1In.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabEulerR1In.ForeColor = System.Drawing.Color.Black
        Me.LabEulerR1In.Location = New System.Drawing.Point(160, 21)
        Me.LabEulerR1In.Name = "LabEulerR1In"
        Me.LabEulerR1In.Size = New System.Drawing.Size(75, 19)
        Me.LabEulerR1In.TabIndex = 4
        Me.LabEulerR1In.Text = "R1"
        Me.LabEulerR1In.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtR3In
        '
        Me.TxtR3In.AllowSpace = False
        Me.TxtR3In.BackColor = System.Drawing.Color.White
        Me.TxtR3In.EvaluateExpression = True
        Me.TxtR3In.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtR3In.IsNumericalOnly = True
        Me.TxtR3In.Location = New System.Drawing.Point(323, 43)
        Me.TxtR3In.Name = "TxtR3In"
        Me.TxtR3In.Size = New System.Drawing.Size(76, 24)
        Me.TxtR3In.TabIndex = 2
        Me.TxtR3In.Text = "0"
        Me.TxtR3In.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtR2In
        '
        Me.TxtR2In.AllowSpace = False
        Me.TxtR2In.BackColor = System.Drawing.Color.White
        Me.TxtR2In.EvaluateExpression = True
        Me.TxtR2In.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtR2In.IsNumericalOnly = True
        Me.TxtR2In.Location = New System.Drawing.Point(241, 43)
        Me.TxtR2In.Name = "TxtR2In"
        Me.TxtR2In.Size = New System.Drawing.Size(76, 24)
        Me.TxtR2In.TabIndex = 1
        Me.TxtR2In.Text = "0"
        Me.TxtR2In.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ButClose
        '
        Me.ButClose.Location = New System.Drawing.Point(341, 388)
        Me.ButClose.Name = "ButClose"
        Me.ButClose.Size = New System.Drawing.Size(146, 37)
        Me.ButClose.TabIndex = 2
        Me.ButClose.Text = "Close"
        Me.ButClose.UseVisualStyleBackColor = True
        '
        'GrpQuatIn
        '
        Me.GrpQuatIn.Controls.Add(Me.TxtQ1In)
        Me.GrpQuatIn.Controls.Add(Me.TxtQ2In)
        Me.GrpQuatIn.Controls.Add(Me.TxtQ3In)
        Me.GrpQuatIn.Controls.Add(Me.TxtQ4In)
        Me.GrpQuatIn.Controls.Add(Me.LabQ1In)
        Me.GrpQuatIn.Controls.Add(Me.LabQ2In)
        Me.GrpQuatIn.Controls.Add(Me.LabQ3In)
        Me.GrpQuatIn.Controls.Add(Me.LabQ4In)
        Me.GrpQuatIn.Controls.Add(Me.LabQ1NormIn)
        Me.GrpQuatIn.Controls.Add(Me.LabQ2NormIn)
        Me.GrpQuatIn.Controls.Add(Me.LabQ3NormIn)
        Me.GrpQuatIn.Controls.Add(Me.LabQ4NormIn)
        Me.GrpQuatIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpQuatIn.ForeColor = System.Drawing.Color.Blue
        Me.GrpQuatIn.Location = New System.Drawing.Point(3, 3)
        Me.GrpQuatIn.Name = "GrpQuatIn"
        Me.GrpQuatIn.Size = New System.Drawing.Size(403, 117)
        Me.GrpQuatIn.TabIndex = 57
        Me.GrpQuatIn.TabStop = False
        Me.GrpQuatIn.Text = "Quaternion"
        Me.GrpQuatIn.Visible = False
        '
        'TxtQ1In
        '
        Me.TxtQ1In.AllowSpace = False
        Me.TxtQ1In.BackColor = System.Drawing.Color.White
        Me.TxtQ1In.EvaluateExpression = True
        Me.TxtQ1In.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtQ1In.IsNumericalOnly = True
        Me.TxtQ1In.Location = New System.Drawing.Point(4, 48)
        Me.TxtQ1In.Name = "TxtQ1In"
        Me.TxtQ1In.Size = New System.Drawing.Size(97, 24)
        Me.TxtQ1In.TabIndex = 0
        Me.TxtQ1In.Text = "1"
        Me.TxtQ1In.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtQ2In
        '
        Me.TxtQ2In.AllowSpace = False
        Me.TxtQ2In.BackColor = System.Drawing.Color.White
        Me.TxtQ2In.EvaluateExpression = True
        Me.TxtQ2In.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtQ2In.IsNumericalOnly = True
        Me.TxtQ2In.Location = New System.Drawing.Point(103, 48)
        Me.TxtQ2In.Name = "TxtQ2In"
        Me.TxtQ2In.Size = New System.Drawing.Size(97, 24)
        Me.TxtQ2In.TabIndex = 1
        Me.TxtQ2In.Text = "0"
        Me.TxtQ2In.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtQ3In
        '
        Me.TxtQ3In.AllowSpace = False
        Me.TxtQ3In.BackColor = System.Drawing.Color.White
        Me.TxtQ3In.EvaluateExpression = True
        Me.TxtQ3In.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtQ3In.IsNumericalOnly = True
        Me.TxtQ3In.Location = New System.Drawing.Point(202, 48)
        Me.TxtQ3In.Name = "TxtQ3In"
        Me.TxtQ3In.Size = New System.Drawing.Size(97, 24)
        Me.TxtQ3In.TabIndex = 2
        Me.TxtQ3In.Text = "0"
        Me.TxtQ3In.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtQ4In
        '
        Me.TxtQ4In.AllowSpace = False
        Me.TxtQ4In.BackColor = System.Drawing.Color.White
        Me.TxtQ4In.EvaluateExpression = True
        Me.TxtQ4In.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtQ4In.IsNumericalOnly = True
        Me.TxtQ4In.Location = New System.Drawing.Point(302, 48)
        Me.TxtQ4In.Name = "TxtQ4In"
        Me.TxtQ4In.Size = New System.Drawing.Size(97, 24)
        Me.TxtQ4In.TabIndex = 3
        Me.TxtQ4In.Text = "0"
        Me.TxtQ4In.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabQ1In
        '
        Me.LabQ1In.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabQ1In.ForeColor = System.Drawing.Color.Black
        Me.LabQ1In.Location = New System.Drawing.Point(4, 26)
        Me.LabQ1In.Name = "LabQ1In"
        Me.LabQ1In.Size = New System.Drawing.Size(97, 19)
        Me.LabQ1In.TabIndex = 6
        Me.LabQ1In.Text = "Q1"
        Me.LabQ1In.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabQ2In
        '
        Me.LabQ2In.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabQ2In.ForeColor = System.Drawing.Color.Black
        Me.LabQ2In.Location = New System.Drawing.Point(103, 26)
        Me.LabQ2In.Name = "LabQ2In"
        Me.LabQ2In.Size = New System.Drawing.Size(97, 19)
        Me.LabQ2In.TabIndex = 8
        Me.LabQ2In.Text = "Q2"
        Me.LabQ2In.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabQ3In
        '
        Me.LabQ3In.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabQ3In.ForeColor = System.Drawing.Color.Black
        Me.LabQ3In.Location = New System.Drawing.Point(202, 26)
        Me.LabQ3In.Name = "LabQ3In"
        Me.LabQ3In.Size = New System.Drawing.Size(97, 19)
        Me.LabQ3In.TabIndex = 10
        Me.LabQ3In.Text = "Q3"
        Me.LabQ3In.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabQ4In
        '
        Me.LabQ4In.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabQ4In.ForeColor = System.Drawing.Color.Black
        Me.LabQ4In.Location = New System.Drawing.Point(302, 26)
        Me.LabQ4In.Name = "LabQ4In"
        Me.LabQ4In.Size = New System.Drawing.Size(97, 19)
        Me.LabQ4In.TabIndex = 12
        Me.LabQ4In.Text = "Q4"
        Me.LabQ4In.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabQ1NormIn
        '
        Me.LabQ1NormIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabQ1NormIn.ForeColor = System.Drawing.Color.DimGray
        Me.LabQ1NormIn.Location = New System.Drawing.Point(4, 75)
        Me.LabQ1NormIn.Name = "LabQ1NormIn"
        Me.LabQ1NormIn.Size = New System.Drawing.Size(97, 19)
        Me.LabQ1NormIn.TabIndex = 13
        Me.LabQ1NormIn.Text = "1"
        Me.LabQ1NormIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabQ2NormIn
        '
        Me.LabQ2NormIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabQ2NormIn.ForeColor = System.Drawing.Color.DimGray
        Me.LabQ2NormIn.Location = New System.Drawing.Point(103, 75)
        Me.LabQ2NormIn.Name = "LabQ2NormIn"
        Me.LabQ2NormIn.Size = New System.Drawing.Size(97, 19)
        Me.LabQ2NormIn.TabIndex = 14
        Me.LabQ2NormIn.Text = "0"
        Me.LabQ2NormIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabQ3NormIn
        '
        Me.LabQ3NormIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabQ3NormIn.ForeColor = System.Drawing.Color.DimGray
        Me.LabQ3NormIn.Location = New System.Drawing.Point(202, 75)
        Me.LabQ3NormIn.Name = "LabQ3NormIn"
        Me.LabQ3NormIn.Size = New System.Drawing.Size(97, 19)
        Me.LabQ3NormIn.TabIndex = 15
        Me.LabQ3NormIn.Text = "0"
        Me.LabQ3NormIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabQ4NormIn
        '
        Me.LabQ4NormIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabQ4NormIn.ForeColor = System.Drawing.Color.DimGray
        Me.LabQ4NormIn.Location = New System.Drawing.Point(302, 75)
        Me.LabQ4NormIn.Name = "LabQ4NormIn"
        Me.LabQ4NormIn.Size = New System.Drawing.Size(97, 19)
        Me.LabQ4NormIn.TabIndex = 16
        Me.LabQ4NormIn.Text = "0"
        Me.LabQ4NormIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrpMatrixIn
        '
        Me.GrpMatrixIn.Controls.Add(Me.TxtYiIn)
        Me.GrpMatrixIn.Controls.Add(Me.TxtYkIn)
        Me.GrpMatrixIn.Controls.Add(Me.TxtYjIn)
        Me.GrpMatrixIn.Controls.Add(Me.TxtXiIn)
        Me.GrpMatrixIn.Controls.Add(Me.TxtXkIn)
        Me.GrpMatrixIn.Controls.Add(Me.TxtXjIn)
        Me.GrpMatrixIn.Controls.Add(Me.TxtZiIn)
        Me.GrpMatrixIn.Controls.Add(Me.TxtZkIn)
        Me.GrpMatrixIn.Controls.Add(Me.TxtZjIn)
        Me.GrpMatrixIn.Controls.Add(Me.LabVectorKIn)
        Me.GrpMatrixIn.Controls.Add(Me.LabVectorJIn)
        Me.GrpMatrixIn.Controls.Add(Me.LabVectorIIn)
        Me.GrpMatrixIn.Controls.Add(Me.LabYAxisIn)
        Me.GrpMatrixIn.Controls.Add(Me.LabXAxisIn)
        Me.GrpMatrixIn.Controls.Add(Me.LabZAxisIn)
        Me.GrpMatrixIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpMatrixIn.ForeColor = System.Drawing.Color.Blue
        Me.GrpMatrixIn.Location = New System.Drawing.Point(3, 495)
        Me.GrpMatrixIn.Name = "GrpMatrixIn"
        Me.GrpMatrixIn.Size = New System.Drawing.Size(403, 117)
        Me.GrpMatrixIn.TabIndex = 59
        Me.GrpMatrixIn.TabStop = False
        Me.GrpMatrixIn.Text = "Rotation matrix"
        Me.GrpMatrixIn.Visible = False
        '
        'TxtYiIn
        '
        Me.TxtYiIn.AllowSpace = False
        Me.TxtYiIn.BackColor = System.Drawing.Color.White
        Me.TxtYiIn.EvaluateExpression = True
        Me.TxtYiIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtYiIn.IsNumericalOnly = True
        Me.TxtYiIn.Location = New System.Drawing.Point(164, 36)
        Me.TxtYiIn.Name = "TxtYiIn"
        Me.TxtYiIn.Size = New System.Drawing.Size(91, 24)
        Me.TxtYiIn.TabIndex = 1
        Me.TxtYiIn.Text = "0"
        Me.TxtYiIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtYkIn
        '
        Me.TxtYkIn.AllowSpace = False
        Me.TxtYkIn.BackColor = System.Drawing.Color.White
        Me.TxtYkIn.EvaluateExpression = True
        Me.TxtYkIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtYkIn.IsNumericalOnly = True
        Me.TxtYkIn.Location = New System.Drawing.Point(164, 89)
        Me.TxtYkIn.Name = "TxtYkIn"
        Me.TxtYkIn.Size = New System.Drawing.Size(91, 24)
        Me.TxtYkIn.TabIndex = 7
        Me.TxtYkIn.Text = "0"
        Me.TxtYkIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtYjIn
        '
        Me.TxtYjIn.AllowSpace = False
        Me.TxtYjIn.BackColor = System.Drawing.Color.White
        Me.TxtYjIn.EvaluateExpression = True
        Me.TxtYjIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtYjIn.IsNumericalOnly = True
        Me.TxtYjIn.Location = New System.Drawing.Point(164, 62)
        Me.TxtYjIn.Name = "TxtYjIn"
        Me.TxtYjIn.Size = New System.Drawing.Size(91, 24)
        Me.TxtYjIn.TabIndex = 4
        Me.TxtYjIn.Text = "1"
        Me.TxtYjIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtXiIn
        '
        Me.TxtXiIn.AllowSpace = False
        Me.TxtXiIn.BackColor = System.Drawing.Color.White
        Me.TxtXiIn.EvaluateExpression = True
        Me.TxtXiIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtXiIn.IsNumericalOnly = True
        Me.TxtXiIn.Location = New System.Drawing.Point(71, 36)
        Me.TxtXiIn.Name = "TxtXiIn"
        Me.TxtXiIn.Size = New System.Drawing.Size(91, 24)
        Me.TxtXiIn.TabIndex = 0
        Me.TxtXiIn.Text = "1"
        Me.TxtXiIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtXkIn
        '
        Me.TxtXkIn.AllowSpace = False
        Me.TxtXkIn.BackColor = System.Drawing.Color.White
        Me.TxtXkIn.EvaluateExpression = True
        Me.TxtXkIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtXkIn.IsNumericalOnly = True
        Me.TxtXkIn.Location = New System.Drawing.Point(71, 89)
        Me.TxtXkIn.Name = "TxtXkIn"
        Me.TxtXkIn.Size = New System.Drawing.Size(91, 24)
        Me.TxtXkIn.TabIndex = 6
        Me.TxtXkIn.Text = "0"
        Me.TxtXkIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtXjIn
        '
        Me.TxtXjIn.AllowSpace = False
        Me.TxtXjIn.BackColor = System.Drawing.Color.White
        Me.TxtXjIn.EvaluateExpression = True
        Me.TxtXjIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtXjIn.IsNumericalOnly = True
        Me.TxtXjIn.Location = New System.Drawing.Point(71, 62)
        Me.TxtXjIn.Name = "TxtXjIn"
        Me.TxtXjIn.Size = New System.Drawing.Size(91, 24)
        Me.TxtXjIn.TabIndex = 3
        Me.TxtXjIn.Text = "0"
        Me.TxtXjIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtZiIn
        '
        Me.TxtZiIn.AllowSpace = False
        Me.TxtZiIn.BackColor = System.Drawing.Color.White
        Me.TxtZiIn.EvaluateExpression = True
        Me.TxtZiIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtZiIn.IsNumericalOnly = True
        Me.TxtZiIn.Location = New System.Drawing.Point(257, 36)
        Me.TxtZiIn.Name = "TxtZiIn"
        Me.TxtZiIn.Size = New System.Drawing.Size(91, 24)
        Me.TxtZiIn.TabIndex = 2
        Me.TxtZiIn.Text = "0"
        Me.TxtZiIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtZkIn
        '
        Me.TxtZkIn.AllowSpace = False
        Me.TxtZkIn.BackColor = System.Drawing.Color.White
        Me.TxtZkIn.EvaluateExpression = True
        Me.TxtZkIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtZkIn.IsNumericalOnly = True
        Me.TxtZkIn.Location = New System.Drawing.Point(257, 89)
        Me.TxtZkIn.Name = "TxtZkIn"
        Me.TxtZkIn.Size = New System.Drawing.Size(91, 24)
        Me.TxtZkIn.TabIndex = 8
        Me.TxtZkIn.Text = "1"
        Me.TxtZkIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtZjIn
        '
        Me.TxtZjIn.AllowSpace = False
        Me.TxtZjIn.BackColor = System.Drawing.Color.White
        Me.TxtZjIn.EvaluateExpression = True
        Me.TxtZjIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtZjIn.IsNumericalOnly = True
        Me.TxtZjIn.Location = New System.Drawing.Point(257, 62)
        Me.TxtZjIn.Name = "TxtZjIn"
        Me.TxtZjIn.Size = New System.Drawing.Size(91, 24)
        Me.TxtZjIn.TabIndex = 5
        Me.TxtZjIn.Text = "0"
        Me.TxtZjIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabVectorKIn
        '
        Me.LabVectorKIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabVectorKIn.ForeColor = System.Drawing.Color.Black
        Me.LabVectorKIn.Location = New System.Drawing.Point(8, 89)
        Me.LabVectorKIn.Name = "LabVectorKIn"
        Me.LabVectorKIn.Size = New System.Drawing.Size(57, 24)
        Me.LabVectorKIn.TabIndex = 0
        Me.LabVectorKIn.Text = "K"
        Me.LabVectorKIn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabVectorJIn
        '
        Me.LabVectorJIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabVectorJIn.ForeColor = System.Drawing.Color.Black
        Me.LabVectorJIn.Location = New System.Drawing.Point(8, 62)
        Me.LabVectorJIn.Name = "LabVectorJIn"
        Me.LabVectorJIn.Size = New System.Drawing.Size(57, 24)
        Me.LabVectorJIn.TabIndex = 2
        Me.LabVectorJIn.Text = "J"
        Me.LabVectorJIn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabVectorIIn
        '
        Me.LabVectorIIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabVectorIIn.ForeColor = System.Drawing.Color.Black
        Me.LabVectorIIn.Location = New System.Drawing.Point(8, 36)
        Me.LabVectorIIn.Name = "LabVectorIIn"
        Me.LabVectorIIn.Size = New System.Drawing.Size(57, 24)
        Me.LabVectorIIn.TabIndex = 4
        Me.LabVectorIIn.Text = "I"
        Me.LabVectorIIn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabYAxisIn
        '
        Me.LabYAxisIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabYAxisIn.ForeColor = System.Drawing.Color.Black
        Me.LabYAxisIn.Location = New System.Drawing.Point(164, 18)
        Me.LabYAxisIn.Name = "LabYAxisIn"
        Me.LabYAxisIn.Size = New System.Drawing.Size(91, 17)
        Me.LabYAxisIn.TabIndex = 12
        Me.LabYAxisIn.Text = "Y axis"
        Me.LabYAxisIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabXAxisIn
        '
        Me.LabXAxisIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabXAxisIn.ForeColor = System.Drawing.Color.Black
        Me.LabXAxisIn.Location = New System.Drawing.Point(71, 18)
        Me.LabXAxisIn.Name = "LabXAxisIn"
        Me.LabXAxisIn.Size = New System.Drawing.Size(91, 17)
        Me.LabXAxisIn.TabIndex = 8
        Me.LabXAxisIn.Text = "X axis"
        Me.LabXAxisIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabZAxisIn
        '
        Me.LabZAxisIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabZAxisIn.ForeColor = System.Drawing.Color.Black
        Me.LabZAxisIn.Location = New System.Drawing.Point(257, 18)
        Me.LabZAxisIn.Name = "LabZAxisIn"
        Me.LabZAxisIn.Size = New System.Drawing.Size(91, 17)
        Me.LabZAxisIn.TabIndex = 8
        Me.LabZAxisIn.Text = "Z axis"
        Me.LabZAxisIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FlowLayoutPanelIn
        '
        Me.FlowLayoutPanelIn.Controls.Add(Me.GrpQuatIn)
        Me.FlowLayoutPanelIn.Controls.Add(Me.GrpAxisAngle3In)
        Me.FlowLayoutPanelIn.Controls.Add(Me.GrpEulerIn)
        Me.FlowLayoutPanelIn.Controls.Add(Me.GrpAxisAngle4In)
        Me.FlowLayoutPanelIn.Controls.Add(Me.GrpMatrixIn)
        Me.FlowLayoutPanelIn.Location = New System.Drawing.Point(2, 53)
        Me.FlowLayoutPanelIn.Name = "FlowLayoutPanelIn"
        Me.FlowLayoutPanelIn.Size = New System.Drawing.Size(410, 126)
        Me.FlowLayoutPanelIn.TabIndex = 1
        '
        'GrpAxisAngle3In
        '
        Me.GrpAxisAngle3In.Controls.Add(Me.LabVectorIncludesRotationIn)
        Me.GrpAxisAngle3In.Controls.Add(Me.TxtAxisAngleAxIn)
        Me.GrpAxisAngle3In.Controls.Add(Me.LabAxisAngleAxIn)
        Me.GrpAxisAngle3In.Controls.Add(Me.LabAxisAngleAyIn)
        Me.GrpAxisAngle3In.Controls.Add(Me.TxtAxisAngleAzIn)
        Me.GrpAxisAngle3In.Controls.Add(Me.LabAxisAngleAzIn)
        Me.GrpAxisAngle3In.Controls.Add(Me.TxtAxisAngleAyIn)
        Me.GrpAxisAngle3In.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpAxisAngle3In.ForeColor = System.Drawing.Color.Blue
        Me.GrpAxisAngle3In.Location = New System.Drawing.Point(3, 126)
        Me.GrpAxisAngle3In.Name = "GrpAxisAngle3In"
        Me.GrpAxisAngle3In.Size = New System.Drawing.Size(403, 117)
        Me.GrpAxisAngle3In.TabIndex = 67
        Me.GrpAxisAngle3In.TabStop = False
        Me.GrpAxisAngle3In.Text = "Axis angle"
        Me.GrpAxisAngle3In.Visible = False
        '
        'LabVectorIncludesRotationIn
        '
        Me.LabVectorIncludesRotationIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabVectorIncludesRotationIn.ForeColor = System.Drawing.Color.DimGray
        Me.LabVectorIncludesRotationIn.Location = New System.Drawing.Point(4, 86)
        Me.LabVectorIncludesRotationIn.Name = "LabVectorIncludesRotationIn"
        Me.LabVectorIncludesRotationIn.Size = New System.Drawing.Size(395, 28)
        Me.LabVectorIncludesRotationIn.TabIndex = 38
        Me.LabVectorIncludesRotationIn.Text = "This vector includes the rotation angle"
        Me.LabVectorIncludesRotationIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtAxisAngleAxIn
        '
        Me.TxtAxisAngleAxIn.AllowSpace = False
        Me.TxtAxisAngleAxIn.BackColor = System.Drawing.Color.White
        Me.TxtAxisAngleAxIn.EvaluateExpression = True
        Me.TxtAxisAngleAxIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisAngleAxIn.IsNumericalOnly = True
        Me.TxtAxisAngleAxIn.Location = New System.Drawing.Point(89, 51)
        Me.TxtAxisAngleAxIn.Name = "TxtAxisAngleAxIn"
        Me.TxtAxisAngleAxIn.Size = New System.Drawing.Size(76, 24)
        Me.TxtAxisAngleAxIn.TabIndex = 0
        Me.TxtAxisAngleAxIn.Text = "0"
        Me.TxtAxisAngleAxIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtAxisAngleAzIn
        '
        Me.TxtAxisAngleAzIn.AllowSpace = False
        Me.TxtAxisAngleAzIn.BackColor = System.Drawing.Color.White
        Me.TxtAxisAngleAzIn.EvaluateExpression = True
        Me.TxtAxisAngleAzIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisAngleAzIn.IsNumericalOnly = True
        Me.TxtAxisAngleAzIn.Location = New System.Drawing.Point(253, 51)
        Me.TxtAxisAngleAzIn.Name = "TxtAxisAngleAzIn"
        Me.TxtAxisAngleAzIn.Size = New System.Drawing.Size(76, 24)
        Me.TxtAxisAngleAzIn.TabIndex = 2
        Me.TxtAxisAngleAzIn.Text = "0"
        Me.TxtAxisAngleAzIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtAxisAngleAyIn
        '
        Me.TxtAxisAngleAyIn.AllowSpace = False
        Me.TxtAxisAngleAyIn.BackColor = System.Drawing.Color.White
        Me.TxtAxisAngleAyIn.EvaluateExpression = True
        Me.TxtAxisAngleAyIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisAngleAyIn.IsNumericalOnly = True
        Me.TxtAxisAngleAyIn.Location = New System.Drawing.Point(171, 51)
        Me.TxtAxisAngleAyIn.Name = "TxtAxisAngleAyIn"
        Me.TxtAxisAngleAyIn.Size = New System.Drawing.Size(76, 24)
        Me.TxtAxisAngleAyIn.TabIndex = 1
        Me.TxtAxisAngleAyIn.Text = "0"
        Me.TxtAxisAngleAyIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CboConvertFrom
        '
        Me.CboConvertFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboConvertFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboConvertFrom.FormattingEnabled = True
        Me.CboConvertFrom.Location = New System.Drawing.Point(122, 21)
        Me.CboConvertFrom.Name = "CboConvertFrom"
        Me.CboConvertFrom.Size = New System.Drawing.Size(284, 28)
        Me.CboConvertFrom.TabIndex = 0
        '
        'CboConvertTo
        '
        Me.CboConvertTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboConvertTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboConvertTo.FormattingEnabled = True
        Me.CboConvertTo.Location = New System.Drawing.Point(122, 21)
        Me.CboConvertTo.Name = "CboConvertTo"
        Me.CboConvertTo.Size = New System.Drawing.Size(284, 28)
        Me.CboConvertTo.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.TxtTransMatrixYi)
        Me.GroupBox5.Controls.Add(Me.TxtTransMatrixYk)
        Me.GroupBox5.Controls.Add(Me.TxtTransMatrixYj)
        Me.GroupBox5.Controls.Add(Me.TxtTransMatrixXi)
        Me.GroupBox5.Controls.Add(Me.TxtTransMatrixXk)
        Me.GroupBox5.Controls.Add(Me.TxtTransMatrixXj)
        Me.GroupBox5.Controls.Add(Me.TxtTransMatrixZi)
        Me.GroupBox5.Controls.Add(Me.TxtTransMatrixZk)
        Me.GroupBox5.Controls.Add(Me.TxtTransMatrixZj)
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Controls.Add(Me.Label35)
        Me.GroupBox5.Controls.Add(Me.Label42)
        Me.GroupBox5.Controls.Add(Me.Label43)
        Me.GroupBox5.Controls.Add(Me.Label44)
        Me.GroupBox5.Controls.Add(Me.Label45)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox5.Location = New System.Drawing.Point(8, 458)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(419, 126)
        Me.GroupBox5.TabIndex = 65
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Transition Matrix"
        Me.GroupBox5.Visible = False
        '
        'TxtTransMatrixYi
        '
        Me.TxtTransMatrixYi.AllowSpace = False
        Me.TxtTransMatrixYi.BackColor = System.Drawing.Color.White
        Me.TxtTransMatrixYi.EvaluateExpression = False
        Me.TxtTransMatrixYi.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTransMatrixYi.IsNumericalOnly = True
        Me.TxtTransMatrixYi.Location = New System.Drawing.Point(164, 43)
        Me.TxtTransMatrixYi.Name = "TxtTransMatrixYi"
        Me.TxtTransMatrixYi.Size = New System.Drawing.Size(91, 24)
        Me.TxtTransMatrixYi.TabIndex = 9
        Me.TxtTransMatrixYi.Text = "0"
        Me.TxtTransMatrixYi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTransMatrixYk
        '
        Me.TxtTransMatrixYk.AllowSpace = False
        Me.TxtTransMatrixYk.BackColor = System.Drawing.Color.White
        Me.TxtTransMatrixYk.EvaluateExpression = False
        Me.TxtTransMatrixYk.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTransMatrixYk.IsNumericalOnly = True
        Me.TxtTransMatrixYk.Location = New System.Drawing.Point(164, 96)
        Me.TxtTransMatrixYk.Name = "TxtTransMatrixYk"
        Me.TxtTransMatrixYk.Size = New System.Drawing.Size(91, 24)
        Me.TxtTransMatrixYk.TabIndex = 11
        Me.TxtTransMatrixYk.Text = "0"
        Me.TxtTransMatrixYk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTransMatrixYj
        '
        Me.TxtTransMatrixYj.AllowSpace = False
        Me.TxtTransMatrixYj.BackColor = System.Drawing.Color.White
        Me.TxtTransMatrixYj.EvaluateExpression = False
        Me.TxtTransMatrixYj.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTransMatrixYj.IsNumericalOnly = True
        Me.TxtTransMatrixYj.Location = New System.Drawing.Point(164, 69)
        Me.TxtTransMatrixYj.Name = "TxtTransMatrixYj"
        Me.TxtTransMatrixYj.Size = New System.Drawing.Size(91, 24)
        Me.TxtTransMatrixYj.TabIndex = 10
        Me.TxtTransMatrixYj.Text = "1"
        Me.TxtTransMatrixYj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTransMatrixXi
        '
        Me.TxtTransMatrixXi.AllowSpace = False
        Me.TxtTransMatrixXi.BackColor = System.Drawing.Color.White
        Me.TxtTransMatrixXi.EvaluateExpression = False
        Me.TxtTransMatrixXi.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTransMatrixXi.IsNumericalOnly = True
        Me.TxtTransMatrixXi.Location = New System.Drawing.Point(71, 43)
        Me.TxtTransMatrixXi.Name = "TxtTransMatrixXi"
        Me.TxtTransMatrixXi.Size = New System.Drawing.Size(91, 24)
        Me.TxtTransMatrixXi.TabIndex = 5
        Me.TxtTransMatrixXi.Text = "1"
        Me.TxtTransMatrixXi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTransMatrixXk
        '
        Me.TxtTransMatrixXk.AllowSpace = False
        Me.TxtTransMatrixXk.BackColor = System.Drawing.Color.White
        Me.TxtTransMatrixXk.EvaluateExpression = False
        Me.TxtTransMatrixXk.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTransMatrixXk.IsNumericalOnly = True
        Me.TxtTransMatrixXk.Location = New System.Drawing.Point(71, 96)
        Me.TxtTransMatrixXk.Name = "TxtTransMatrixXk"
        Me.TxtTransMatrixXk.Size = New System.Drawing.Size(91, 24)
        Me.TxtTransMatrixXk.TabIndex = 7
        Me.TxtTransMatrixXk.Text = "0"
        Me.TxtTransMatrixXk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTransMatrixXj
        '
        Me.TxtTransMatrixXj.AllowSpace = False
        Me.TxtTransMatrixXj.BackColor = System.Drawing.Color.White
        Me.TxtTransMatrixXj.EvaluateExpression = False
        Me.TxtTransMatrixXj.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTransMatrixXj.IsNumericalOnly = True
        Me.TxtTransMatrixXj.Location = New System.Drawing.Point(71, 69)
        Me.TxtTransMatrixXj.Name = "TxtTransMatrixXj"
        Me.TxtTransMatrixXj.Size = New System.Drawing.Size(91, 24)
        Me.TxtTransMatrixXj.TabIndex = 6
        Me.TxtTransMatrixXj.Text = "0"
        Me.TxtTransMatrixXj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTransMatrixZi
        '
        Me.TxtTransMatrixZi.AllowSpace = False
        Me.TxtTransMatrixZi.BackColor = System.Drawing.Color.White
        Me.TxtTransMatrixZi.EvaluateExpression = False
        Me.TxtTransMatrixZi.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTransMatrixZi.IsNumericalOnly = True
        Me.TxtTransMatrixZi.Location = New System.Drawing.Point(257, 43)
        Me.TxtTransMatrixZi.Name = "TxtTransMatrixZi"
        Me.TxtTransMatrixZi.Size = New System.Drawing.Size(91, 24)
        Me.TxtTransMatrixZi.TabIndex = 0
        Me.TxtTransMatrixZi.Text = "0"
        Me.TxtTransMatrixZi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTransMatrixZk
        '
        Me.TxtTransMatrixZk.AllowSpace = False
        Me.TxtTransMatrixZk.BackColor = System.Drawing.Color.White
        Me.TxtTransMatrixZk.EvaluateExpression = False
        Me.TxtTransMatrixZk.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTransMatrixZk.IsNumericalOnly = True
        Me.TxtTransMatrixZk.Location = New System.Drawing.Point(257, 96)
        Me.TxtTransMatrixZk.Name = "TxtTransMatrixZk"
        Me.TxtTransMatrixZk.Size = New System.Drawing.Size(91, 24)
        Me.TxtTransMatrixZk.TabIndex = 2
        Me.TxtTransMatrixZk.Text = "1"
        Me.TxtTransMatrixZk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTransMatrixZj
        '
        Me.TxtTransMatrixZj.AllowSpace = False
        Me.TxtTransMatrixZj.BackColor = System.Drawing.Color.White
        Me.TxtTransMatrixZj.EvaluateExpression = False
        Me.TxtTransMatrixZj.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTransMatrixZj.IsNumericalOnly = True
        Me.TxtTransMatrixZj.Location = New System.Drawing.Point(257, 69)
        Me.TxtTransMatrixZj.Name = "TxtTransMatrixZj"
        Me.TxtTransMatrixZj.Size = New System.Drawing.Size(91, 24)
        Me.TxtTransMatrixZj.TabIndex = 1
        Me.TxtTransMatrixZj.Text = "0"
        Me.TxtTransMatrixZj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(8, 96)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(57, 24)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "K"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(8, 69)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(57, 24)
        Me.Label35.TabIndex = 2
        Me.Label35.Text = "J"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Black
        Me.Label42.Location = New System.Drawing.Point(8, 43)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(57, 24)
        Me.Label42.TabIndex = 4
        Me.Label42.Text = "I"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label43
        '
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Location = New System.Drawing.Point(164, 20)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(91, 21)
        Me.Label43.TabIndex = 12
        Me.Label43.Text = "Y axis"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Black
        Me.Label44.Location = New System.Drawing.Point(71, 20)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(91, 21)
        Me.Label44.TabIndex = 8
        Me.Label44.Text = "X axis"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Black
        Me.Label45.Location = New System.Drawing.Point(257, 20)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(91, 21)
        Me.Label45.TabIndex = 8
        Me.Label45.Text = "Z axis"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FlowLayoutPanelOut
        '
        Me.FlowLayoutPanelOut.Controls.Add(Me.Grp3Points)
        Me.FlowLayoutPanelOut.Controls.Add(Me.GrpQuatOut)
        Me.FlowLayoutPanelOut.Controls.Add(Me.GrpAxisAngle4Out)
        Me.FlowLayoutPanelOut.Controls.Add(Me.GrpAxisAngle3Out)
        Me.FlowLayoutPanelOut.Controls.Add(Me.GrpMatrixOut)
        Me.FlowLayoutPanelOut.Controls.Add(Me.GrpEulerOut)
        Me.FlowLayoutPanelOut.Location = New System.Drawing.Point(2, 53)
        Me.FlowLayoutPanelOut.Name = "FlowLayoutPanelOut"
        Me.FlowLayoutPanelOut.Size = New System.Drawing.Size(410, 126)
        Me.FlowLayoutPanelOut.TabIndex = 1
        '
        'Grp3Points
        '
        Me.Grp3Points.Controls.Add(Me.Txt3PtsOffset)
        Me.Grp3Points.Controls.Add(Me.Label5)
        Me.Grp3Points.Controls.Add(Me.Lab3PointsOffset)
        Me.Grp3Points.Controls.Add(Me.Txt3PtsOy)
        Me.Grp3Points.Controls.Add(Me.Txt3PtsYy)
        Me.Grp3Points.Controls.Add(Me.Txt3PtsXy)
        Me.Grp3Points.Controls.Add(Me.Txt3PtsOx)
        Me.Grp3Points.Controls.Add(Me.Txt3PtsYx)
        Me.Grp3Points.Controls.Add(Me.Txt3PtsXx)
        Me.Grp3Points.Controls.Add(Me.Txt3PtsOz)
        Me.Grp3Points.Controls.Add(Me.Txt3PtsYz)
        Me.Grp3Points.Controls.Add(Me.Txt3PtsXz)
        Me.Grp3Points.Controls.Add(Me.Lab3PointsYaxis)
        Me.Grp3Points.Controls.Add(Me.Lab3PointsXaxis)
        Me.Grp3Points.Controls.Add(Me.Lab3PointsOrigin)
        Me.Grp3Points.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grp3Points.ForeColor = System.Drawing.Color.Blue
        Me.Grp3Points.Location = New System.Drawing.Point(3, 3)
        Me.Grp3Points.Name = "Grp3Points"
        Me.Grp3Points.Size = New System.Drawing.Size(403, 117)
        Me.Grp3Points.TabIndex = 68
        Me.Grp3Points.TabStop = False
        Me.Grp3Points.Text = "Workplane by three points"
        Me.Grp3Points.Visible = False
        '
        'Txt3PtsOffset
        '
        Me.Txt3PtsOffset.AllowSpace = False
        Me.Txt3PtsOffset.BackColor = System.Drawing.Color.White
        Me.Txt3PtsOffset.EvaluateExpression = True
        Me.Txt3PtsOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt3PtsOffset.IsNumericalOnly = True
        Me.Txt3PtsOffset.Location = New System.Drawing.Point(302, 13)
        Me.Txt3PtsOffset.Name = "Txt3PtsOffset"
        Me.Txt3PtsOffset.Size = New System.Drawing.Size(67, 20)
        Me.Txt3PtsOffset.TabIndex = 0
        Me.Txt3PtsOffset.Text = "100"
        Me.Txt3PtsOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(370, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 20)
        Me.Label5.TabIndex = 40
        Me.Label5.Text = "mm"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lab3PointsOffset
        '
        Me.Lab3PointsOffset.BackColor = System.Drawing.Color.Transparent
        Me.Lab3PointsOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab3PointsOffset.ForeColor = System.Drawing.Color.Black
        Me.Lab3PointsOffset.Location = New System.Drawing.Point(8, 13)
        Me.Lab3PointsOffset.Name = "Lab3PointsOffset"
        Me.Lab3PointsOffset.Size = New System.Drawing.Size(293, 20)
        Me.Lab3PointsOffset.TabIndex = 12
        Me.Lab3PointsOffset.Text = "Offset from origin"
        Me.Lab3PointsOffset.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Txt3PtsOy
        '
        Me.Txt3PtsOy.AllowSpace = False
        Me.Txt3PtsOy.BackColor = System.Drawing.Color.White
        Me.Txt3PtsOy.EvaluateExpression = True
        Me.Txt3PtsOy.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt3PtsOy.IsNumericalOnly = True
        Me.Txt3PtsOy.Location = New System.Drawing.Point(164, 36)
        Me.Txt3PtsOy.Name = "Txt3PtsOy"
        Me.Txt3PtsOy.Size = New System.Drawing.Size(91, 24)
        Me.Txt3PtsOy.TabIndex = 2
        Me.Txt3PtsOy.Text = "0"
        Me.Txt3PtsOy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt3PtsYy
        '
        Me.Txt3PtsYy.AllowSpace = False
        Me.Txt3PtsYy.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Txt3PtsYy.EvaluateExpression = True
        Me.Txt3PtsYy.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt3PtsYy.IsNumericalOnly = True
        Me.Txt3PtsYy.Location = New System.Drawing.Point(164, 89)
        Me.Txt3PtsYy.Name = "Txt3PtsYy"
        Me.Txt3PtsYy.ReadOnly = True
        Me.Txt3PtsYy.Size = New System.Drawing.Size(91, 24)
        Me.Txt3PtsYy.TabIndex = 8
        Me.Txt3PtsYy.Text = "0"
        Me.Txt3PtsYy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt3PtsXy
        '
        Me.Txt3PtsXy.AllowSpace = False
        Me.Txt3PtsXy.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Txt3PtsXy.EvaluateExpression = True
        Me.Txt3PtsXy.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt3PtsXy.IsNumericalOnly = True
        Me.Txt3PtsXy.Location = New System.Drawing.Point(164, 62)
        Me.Txt3PtsXy.Name = "Txt3PtsXy"
        Me.Txt3PtsXy.ReadOnly = True
        Me.Txt3PtsXy.Size = New System.Drawing.Size(91, 24)
        Me.Txt3PtsXy.TabIndex = 5
        Me.Txt3PtsXy.Text = "0"
        Me.Txt3PtsXy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt3PtsOx
        '
        Me.Txt3PtsOx.AllowSpace = False
        Me.Txt3PtsOx.BackColor = System.Drawing.Color.White
        Me.Txt3PtsOx.EvaluateExpression = True
        Me.Txt3PtsOx.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt3PtsOx.IsNumericalOnly = True
        Me.Txt3PtsOx.Location = New System.Drawing.Point(71, 36)
        Me.Txt3PtsOx.Name = "Txt3PtsOx"
        Me.Txt3PtsOx.Size = New System.Drawing.Size(91, 24)
        Me.Txt3PtsOx.TabIndex = 1
        Me.Txt3PtsOx.Text = "0"
        Me.Txt3PtsOx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt3PtsYx
        '
        Me.Txt3PtsYx.AllowSpace = False
        Me.Txt3PtsYx.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Txt3PtsYx.EvaluateExpression = True
        Me.Txt3PtsYx.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt3PtsYx.IsNumericalOnly = True
        Me.Txt3PtsYx.Location = New System.Drawing.Point(71, 89)
        Me.Txt3PtsYx.Name = "Txt3PtsYx"
        Me.Txt3PtsYx.ReadOnly = True
        Me.Txt3PtsYx.Size = New System.Drawing.Size(91, 24)
        Me.Txt3PtsYx.TabIndex = 7
        Me.Txt3PtsYx.Text = "0"
        Me.Txt3PtsYx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt3PtsXx
        '
        Me.Txt3PtsXx.AllowSpace = False
        Me.Txt3PtsXx.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Txt3PtsXx.EvaluateExpression = True
        Me.Txt3PtsXx.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt3PtsXx.IsNumericalOnly = True
        Me.Txt3PtsXx.Location = New System.Drawing.Point(71, 62)
        Me.Txt3PtsXx.Name = "Txt3PtsXx"
        Me.Txt3PtsXx.ReadOnly = True
        Me.Txt3PtsXx.Size = New System.Drawing.Size(91, 24)
        Me.Txt3PtsXx.TabIndex = 4
        Me.Txt3PtsXx.Text = "0"
        Me.Txt3PtsXx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt3PtsOz
        '
        Me.Txt3PtsOz.AllowSpace = False
        Me.Txt3PtsOz.BackColor = System.Drawing.Color.White
        Me.Txt3PtsOz.EvaluateExpression = True
        Me.Txt3PtsOz.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt3PtsOz.IsNumericalOnly = True
        Me.Txt3PtsOz.Location = New System.Drawing.Point(257, 36)
        Me.Txt3PtsOz.Name = "Txt3PtsOz"
        Me.Txt3PtsOz.Size = New System.Drawing.Size(91, 24)
        Me.Txt3PtsOz.TabIndex = 3
        Me.Txt3PtsOz.Text = "0"
        Me.Txt3PtsOz.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt3PtsYz
        '
        Me.Txt3PtsYz.AllowSpace = False
        Me.Txt3PtsYz.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Txt3PtsYz.EvaluateExpression = True
        Me.Txt3PtsYz.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt3PtsYz.IsNumericalOnly = True
        Me.Txt3PtsYz.Location = New System.Drawing.Point(257, 89)
        Me.Txt3PtsYz.Name = "Txt3PtsYz"
        Me.Txt3PtsYz.ReadOnly = True
        Me.Txt3PtsYz.Size = New System.Drawing.Size(91, 24)
        Me.Txt3PtsYz.TabIndex = 9
        Me.Txt3PtsYz.Text = "0"
        Me.Txt3PtsYz.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt3PtsXz
        '
        Me.Txt3PtsXz.AllowSpace = False
        Me.Txt3PtsXz.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Txt3PtsXz.EvaluateExpression = True
        Me.Txt3PtsXz.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt3PtsXz.IsNumericalOnly = True
        Me.Txt3PtsXz.Location = New System.Drawing.Point(257, 62)
        Me.Txt3PtsXz.Name = "Txt3PtsXz"
        Me.Txt3PtsXz.ReadOnly = True
        Me.Txt3PtsXz.Size = New System.Drawing.Size(91, 24)
        Me.Txt3PtsXz.TabIndex = 6
        Me.Txt3PtsXz.Text = "0"
        Me.Txt3PtsXz.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lab3PointsYaxis
        '
        Me.Lab3PointsYaxis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab3PointsYaxis.ForeColor = System.Drawing.Color.Black
        Me.Lab3PointsYaxis.Location = New System.Drawing.Point(8, 89)
        Me.Lab3PointsYaxis.Name = "Lab3PointsYaxis"
        Me.Lab3PointsYaxis.Size = New System.Drawing.Size(57, 24)
        Me.Lab3PointsYaxis.TabIndex = 0
        Me.Lab3PointsYaxis.Text = "Y axis"
        Me.Lab3PointsYaxis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lab3PointsXaxis
        '
        Me.Lab3PointsXaxis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab3PointsXaxis.ForeColor = System.Drawing.Color.Black
        Me.Lab3PointsXaxis.Location = New System.Drawing.Point(8, 62)
        Me.Lab3PointsXaxis.Name = "Lab3PointsXaxis"
        Me.Lab3PointsXaxis.Size = New System.Drawing.Size(57, 24)
        Me.Lab3PointsXaxis.TabIndex = 2
        Me.Lab3PointsXaxis.Text = "X axis"
        Me.Lab3PointsXaxis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lab3PointsOrigin
        '
        Me.Lab3PointsOrigin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab3PointsOrigin.ForeColor = System.Drawing.Color.Black
        Me.Lab3PointsOrigin.Location = New System.Drawing.Point(8, 36)
        Me.Lab3PointsOrigin.Name = "Lab3PointsOrigin"
        Me.Lab3PointsOrigin.Size = New System.Drawing.Size(57, 24)
        Me.Lab3PointsOrigin.TabIndex = 4
        Me.Lab3PointsOrigin.Text = "Origin"
        Me.Lab3PointsOrigin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpQuatOut
        '
        Me.GrpQuatOut.Controls.Add(Me.TxtQ1Out)
        Me.GrpQuatOut.Controls.Add(Me.TxtQ2Out)
        Me.GrpQuatOut.Controls.Add(Me.TxtQ3Out)
        Me.GrpQuatOut.Controls.Add(Me.TxtQ4Out)
        Me.GrpQuatOut.Controls.Add(Me.LabQ1Out)
        Me.GrpQuatOut.Controls.Add(Me.LabQ2Out)
        Me.GrpQuatOut.Controls.Add(Me.LabQ3Out)
        Me.GrpQuatOut.Controls.Add(Me.LabQ4Out)
        Me.GrpQuatOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpQuatOut.ForeColor = System.Drawing.Color.Blue
        Me.GrpQuatOut.Location = New System.Drawing.Point(3, 126)
        Me.GrpQuatOut.Name = "GrpQuatOut"
        Me.GrpQuatOut.Size = New System.Drawing.Size(403, 117)
        Me.GrpQuatOut.TabIndex = 57
        Me.GrpQuatOut.TabStop = False
        Me.GrpQuatOut.Text = "Quaternion"
        '
        'TxtQ1Out
        '
        Me.TxtQ1Out.AllowSpace = False
        Me.TxtQ1Out.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtQ1Out.EvaluateExpression = True
        Me.TxtQ1Out.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtQ1Out.IsNumericalOnly = True
        Me.TxtQ1Out.Location = New System.Drawing.Point(4, 58)
        Me.TxtQ1Out.Name = "TxtQ1Out"
        Me.TxtQ1Out.ReadOnly = True
        Me.TxtQ1Out.Size = New System.Drawing.Size(97, 24)
        Me.TxtQ1Out.TabIndex = 0
        Me.TxtQ1Out.Text = "1"
        Me.TxtQ1Out.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtQ2Out
        '
        Me.TxtQ2Out.AllowSpace = False
        Me.TxtQ2Out.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtQ2Out.EvaluateExpression = True
        Me.TxtQ2Out.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtQ2Out.IsNumericalOnly = True
        Me.TxtQ2Out.Location = New System.Drawing.Point(103, 58)
        Me.TxtQ2Out.Name = "TxtQ2Out"
        Me.TxtQ2Out.ReadOnly = True
        Me.TxtQ2Out.Size = New System.Drawing.Size(97, 24)
        Me.TxtQ2Out.TabIndex = 1
        Me.TxtQ2Out.Text = "0"
        Me.TxtQ2Out.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtQ3Out
        '
        Me.TxtQ3Out.AllowSpace = False
        Me.TxtQ3Out.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtQ3Out.EvaluateExpression = True
        Me.TxtQ3Out.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtQ3Out.IsNumericalOnly = True
        Me.TxtQ3Out.Location = New System.Drawing.Point(202, 58)
        Me.TxtQ3Out.Name = "TxtQ3Out"
        Me.TxtQ3Out.ReadOnly = True
        Me.TxtQ3Out.Size = New System.Drawing.Size(97, 24)
        Me.TxtQ3Out.TabIndex = 2
        Me.TxtQ3Out.Text = "0"
        Me.TxtQ3Out.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtQ4Out
        '
        Me.TxtQ4Out.AllowSpace = False
        Me.TxtQ4Out.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtQ4Out.EvaluateExpression = True
        Me.TxtQ4Out.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtQ4Out.IsNumericalOnly = True
        Me.TxtQ4Out.Location = New System.Drawing.Point(302, 58)
        Me.TxtQ4Out.Name = "TxtQ4Out"
        Me.TxtQ4Out.ReadOnly = True
        Me.TxtQ4Out.Size = New System.Drawing.Size(97, 24)
        Me.TxtQ4Out.TabIndex = 3
        Me.TxtQ4Out.Text = "0"
        Me.TxtQ4Out.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabQ1Out
        '
        Me.LabQ1Out.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabQ1Out.ForeColor = System.Drawing.Color.Black
        Me.LabQ1Out.Location = New System.Drawing.Point(4, 36)
        Me.LabQ1Out.Name = "LabQ1Out"
        Me.LabQ1Out.Size = New System.Drawing.Size(97, 19)
        Me.LabQ1Out.TabIndex = 6
        Me.LabQ1Out.Text = "Q1"
        Me.LabQ1Out.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabQ2Out
        '
        Me.LabQ2Out.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabQ2Out.ForeColor = System.Drawing.Color.Black
        Me.LabQ2Out.Location = New System.Drawing.Point(103, 36)
        Me.LabQ2Out.Name = "LabQ2Out"
        Me.LabQ2Out.Size = New System.Drawing.Size(97, 19)
        Me.LabQ2Out.TabIndex = 8
        Me.LabQ2Out.Text = "Q2"
        Me.LabQ2Out.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabQ3Out
        '
        Me.LabQ3Out.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabQ3Out.ForeColor = System.Drawing.Color.Black
        Me.LabQ3Out.Location = New System.Drawing.Point(202, 36)
        Me.LabQ3Out.Name = "LabQ3Out"
        Me.LabQ3Out.Size = New System.Drawing.Size(97, 19)
        Me.LabQ3Out.TabIndex = 10
        Me.LabQ3Out.Text = "Q3"
        Me.LabQ3Out.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabQ4Out
        '
        Me.LabQ4Out.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabQ4Out.ForeColor = System.Drawing.Color.Black
        Me.LabQ4Out.Location = New System.Drawing.Point(302, 36)
        Me.LabQ4Out.Name = "LabQ4Out"
        Me.LabQ4Out.Size = New System.Drawing.Size(97, 19)
        Me.LabQ4Out.TabIndex = 12
        Me.LabQ4Out.Text = "Q4"
        Me.LabQ4Out.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrpAxisAngle4Out
        '
        Me.GrpAxisAngle4Out.Controls.Add(Me.TxtAxisAngleRadOut)
        Me.GrpAxisAngle4Out.Controls.Add(Me.LabAxisAngleRadOut)
        Me.GrpAxisAngle4Out.Controls.Add(Me.TxtAxisAngleDegOut)
        Me.GrpAxisAngle4Out.Controls.Add(Me.TxtAxisAngleIOut)
        Me.GrpAxisAngle4Out.Controls.Add(Me.TxtAxisAngleKOut)
        Me.GrpAxisAngle4Out.Controls.Add(Me.TxtAxisAngleJOut)
        Me.GrpAxisAngle4Out.Controls.Add(Me.LabAxisAngleAngleOut)
        Me.GrpAxisAngle4Out.Controls.Add(Me.LabAxisAngleKOut)
        Me.GrpAxisAngle4Out.Controls.Add(Me.LabAxisAngleJOut)
        Me.GrpAxisAngle4Out.Controls.Add(Me.LabAxisAngleIOut)
        Me.GrpAxisAngle4Out.Controls.Add(Me.LabAxisAngleDegOut)
        Me.GrpAxisAngle4Out.Controls.Add(Me.LabAxisAnglePlusOut)
        Me.GrpAxisAngle4Out.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpAxisAngle4Out.ForeColor = System.Drawing.Color.Blue
        Me.GrpAxisAngle4Out.Location = New System.Drawing.Point(3, 249)
        Me.GrpAxisAngle4Out.Name = "GrpAxisAngle4Out"
        Me.GrpAxisAngle4Out.Size = New System.Drawing.Size(403, 117)
        Me.GrpAxisAngle4Out.TabIndex = 60
        Me.GrpAxisAngle4Out.TabStop = False
        Me.GrpAxisAngle4Out.Text = "Axis angle"
        Me.GrpAxisAngle4Out.Visible = False
        '
        'TxtAxisAngleRadOut
        '
        Me.TxtAxisAngleRadOut.AllowSpace = False
        Me.TxtAxisAngleRadOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtAxisAngleRadOut.EvaluateExpression = True
        Me.TxtAxisAngleRadOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisAngleRadOut.IsNumericalOnly = True
        Me.TxtAxisAngleRadOut.Location = New System.Drawing.Point(283, 72)
        Me.TxtAxisAngleRadOut.Name = "TxtAxisAngleRadOut"
        Me.TxtAxisAngleRadOut.ReadOnly = True
        Me.TxtAxisAngleRadOut.Size = New System.Drawing.Size(86, 24)
        Me.TxtAxisAngleRadOut.TabIndex = 4
        Me.TxtAxisAngleRadOut.Text = "0"
        Me.TxtAxisAngleRadOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabAxisAngleRadOut
        '
        Me.LabAxisAngleRadOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleRadOut.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleRadOut.Location = New System.Drawing.Point(370, 71)
        Me.LabAxisAngleRadOut.Name = "LabAxisAngleRadOut"
        Me.LabAxisAngleRadOut.Size = New System.Drawing.Size(29, 25)
        Me.LabAxisAngleRadOut.TabIndex = 39
        Me.LabAxisAngleRadOut.Text = "rad"
        Me.LabAxisAngleRadOut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtAxisAngleDegOut
        '
        Me.TxtAxisAngleDegOut.AllowSpace = False
        Me.TxtAxisAngleDegOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtAxisAngleDegOut.EvaluateExpression = True
        Me.TxtAxisAngleDegOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisAngleDegOut.IsNumericalOnly = True
        Me.TxtAxisAngleDegOut.Location = New System.Drawing.Point(283, 46)
        Me.TxtAxisAngleDegOut.Name = "TxtAxisAngleDegOut"
        Me.TxtAxisAngleDegOut.ReadOnly = True
        Me.TxtAxisAngleDegOut.Size = New System.Drawing.Size(86, 24)
        Me.TxtAxisAngleDegOut.TabIndex = 3
        Me.TxtAxisAngleDegOut.Text = "0"
        Me.TxtAxisAngleDegOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtAxisAngleIOut
        '
        Me.TxtAxisAngleIOut.AllowSpace = False
        Me.TxtAxisAngleIOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtAxisAngleIOut.EvaluateExpression = True
        Me.TxtAxisAngleIOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisAngleIOut.IsNumericalOnly = True
        Me.TxtAxisAngleIOut.Location = New System.Drawing.Point(4, 60)
        Me.TxtAxisAngleIOut.Name = "TxtAxisAngleIOut"
        Me.TxtAxisAngleIOut.ReadOnly = True
        Me.TxtAxisAngleIOut.Size = New System.Drawing.Size(76, 24)
        Me.TxtAxisAngleIOut.TabIndex = 0
        Me.TxtAxisAngleIOut.Text = "0"
        Me.TxtAxisAngleIOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtAxisAngleKOut
        '
        Me.TxtAxisAngleKOut.AllowSpace = False
        Me.TxtAxisAngleKOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtAxisAngleKOut.EvaluateExpression = True
        Me.TxtAxisAngleKOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisAngleKOut.IsNumericalOnly = True
        Me.TxtAxisAngleKOut.Location = New System.Drawing.Point(168, 60)
        Me.TxtAxisAngleKOut.Name = "TxtAxisAngleKOut"
        Me.TxtAxisAngleKOut.ReadOnly = True
        Me.TxtAxisAngleKOut.Size = New System.Drawing.Size(76, 24)
        Me.TxtAxisAngleKOut.TabIndex = 2
        Me.TxtAxisAngleKOut.Text = "0"
        Me.TxtAxisAngleKOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtAxisAngleJOut
        '
        Me.TxtAxisAngleJOut.AllowSpace = False
        Me.TxtAxisAngleJOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtAxisAngleJOut.EvaluateExpression = True
        Me.TxtAxisAngleJOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisAngleJOut.IsNumericalOnly = True
        Me.TxtAxisAngleJOut.Location = New System.Drawing.Point(86, 60)
        Me.TxtAxisAngleJOut.Name = "TxtAxisAngleJOut"
        Me.TxtAxisAngleJOut.ReadOnly = True
        Me.TxtAxisAngleJOut.Size = New System.Drawing.Size(76, 24)
        Me.TxtAxisAngleJOut.TabIndex = 1
        Me.TxtAxisAngleJOut.Text = "0"
        Me.TxtAxisAngleJOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabAxisAngleAngleOut
        '
        Me.LabAxisAngleAngleOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleAngleOut.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleAngleOut.Location = New System.Drawing.Point(287, 23)
        Me.LabAxisAngleAngleOut.Name = "LabAxisAngleAngleOut"
        Me.LabAxisAngleAngleOut.Size = New System.Drawing.Size(86, 22)
        Me.LabAxisAngleAngleOut.TabIndex = 5
        Me.LabAxisAngleAngleOut.Text = "Angle"
        Me.LabAxisAngleAngleOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabAxisAngleKOut
        '
        Me.LabAxisAngleKOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleKOut.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleKOut.Location = New System.Drawing.Point(168, 37)
        Me.LabAxisAngleKOut.Name = "LabAxisAngleKOut"
        Me.LabAxisAngleKOut.Size = New System.Drawing.Size(76, 22)
        Me.LabAxisAngleKOut.TabIndex = 0
        Me.LabAxisAngleKOut.Text = "K"
        Me.LabAxisAngleKOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabAxisAngleJOut
        '
        Me.LabAxisAngleJOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleJOut.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleJOut.Location = New System.Drawing.Point(86, 37)
        Me.LabAxisAngleJOut.Name = "LabAxisAngleJOut"
        Me.LabAxisAngleJOut.Size = New System.Drawing.Size(76, 22)
        Me.LabAxisAngleJOut.TabIndex = 2
        Me.LabAxisAngleJOut.Text = "J"
        Me.LabAxisAngleJOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabAxisAngleIOut
        '
        Me.LabAxisAngleIOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleIOut.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleIOut.Location = New System.Drawing.Point(5, 37)
        Me.LabAxisAngleIOut.Name = "LabAxisAngleIOut"
        Me.LabAxisAngleIOut.Size = New System.Drawing.Size(76, 22)
        Me.LabAxisAngleIOut.TabIndex = 4
        Me.LabAxisAngleIOut.Text = "I"
        Me.LabAxisAngleIOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabAxisAngleDegOut
        '
        Me.LabAxisAngleDegOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleDegOut.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleDegOut.Location = New System.Drawing.Point(370, 45)
        Me.LabAxisAngleDegOut.Name = "LabAxisAngleDegOut"
        Me.LabAxisAngleDegOut.Size = New System.Drawing.Size(12, 25)
        Me.LabAxisAngleDegOut.TabIndex = 7
        Me.LabAxisAngleDegOut.Text = "°"
        Me.LabAxisAngleDegOut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabAxisAnglePlusOut
        '
        Me.LabAxisAnglePlusOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAnglePlusOut.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAnglePlusOut.Location = New System.Drawing.Point(245, 60)
        Me.LabAxisAnglePlusOut.Name = "LabAxisAnglePlusOut"
        Me.LabAxisAnglePlusOut.Size = New System.Drawing.Size(41, 24)
        Me.LabAxisAnglePlusOut.TabIndex = 14
        Me.LabAxisAnglePlusOut.Text = "+"
        Me.LabAxisAnglePlusOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrpAxisAngle3Out
        '
        Me.GrpAxisAngle3Out.Controls.Add(Me.LabVectorIncludesRotationOut)
        Me.GrpAxisAngle3Out.Controls.Add(Me.TxtAxisAngleAzOut)
        Me.GrpAxisAngle3Out.Controls.Add(Me.LabAxisAngleAxOut)
        Me.GrpAxisAngle3Out.Controls.Add(Me.LabAxisAngleAyOut)
        Me.GrpAxisAngle3Out.Controls.Add(Me.TxtAxisAngleAxOut)
        Me.GrpAxisAngle3Out.Controls.Add(Me.LabAxisAngleAzOut)
        Me.GrpAxisAngle3Out.Controls.Add(Me.TxtAxisAngleAyOut)
        Me.GrpAxisAngle3Out.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpAxisAngle3Out.ForeColor = System.Drawing.Color.Blue
        Me.GrpAxisAngle3Out.Location = New System.Drawing.Point(3, 372)
        Me.GrpAxisAngle3Out.Name = "GrpAxisAngle3Out"
        Me.GrpAxisAngle3Out.Size = New System.Drawing.Size(403, 117)
        Me.GrpAxisAngle3Out.TabIndex = 67
        Me.GrpAxisAngle3Out.TabStop = False
        Me.GrpAxisAngle3Out.Text = "Axis angle"
        Me.GrpAxisAngle3Out.Visible = False
        '
        'LabVectorIncludesRotationOut
        '
        Me.LabVectorIncludesRotationOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabVectorIncludesRotationOut.ForeColor = System.Drawing.Color.DimGray
        Me.LabVectorIncludesRotationOut.Location = New System.Drawing.Point(4, 86)
        Me.LabVectorIncludesRotationOut.Name = "LabVectorIncludesRotationOut"
        Me.LabVectorIncludesRotationOut.Size = New System.Drawing.Size(395, 28)
        Me.LabVectorIncludesRotationOut.TabIndex = 39
        Me.LabVectorIncludesRotationOut.Text = "This vector includes the rotation angle"
        Me.LabVectorIncludesRotationOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtAxisAngleAzOut
        '
        Me.TxtAxisAngleAzOut.AllowSpace = False
        Me.TxtAxisAngleAzOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtAxisAngleAzOut.EvaluateExpression = True
        Me.TxtAxisAngleAzOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisAngleAzOut.IsNumericalOnly = True
        Me.TxtAxisAngleAzOut.Location = New System.Drawing.Point(253, 51)
        Me.TxtAxisAngleAzOut.Name = "TxtAxisAngleAzOut"
        Me.TxtAxisAngleAzOut.ReadOnly = True
        Me.TxtAxisAngleAzOut.Size = New System.Drawing.Size(76, 24)
        Me.TxtAxisAngleAzOut.TabIndex = 2
        Me.TxtAxisAngleAzOut.Text = "0"
        Me.TxtAxisAngleAzOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabAxisAngleAxOut
        '
        Me.LabAxisAngleAxOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleAxOut.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleAxOut.Location = New System.Drawing.Point(90, 28)
        Me.LabAxisAngleAxOut.Name = "LabAxisAngleAxOut"
        Me.LabAxisAngleAxOut.Size = New System.Drawing.Size(76, 22)
        Me.LabAxisAngleAxOut.TabIndex = 13
        Me.LabAxisAngleAxOut.Text = "Ax"
        Me.LabAxisAngleAxOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabAxisAngleAyOut
        '
        Me.LabAxisAngleAyOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleAyOut.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleAyOut.Location = New System.Drawing.Point(171, 28)
        Me.LabAxisAngleAyOut.Name = "LabAxisAngleAyOut"
        Me.LabAxisAngleAyOut.Size = New System.Drawing.Size(76, 22)
        Me.LabAxisAngleAyOut.TabIndex = 11
        Me.LabAxisAngleAyOut.Text = "Ay"
        Me.LabAxisAngleAyOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtAxisAngleAxOut
        '
        Me.TxtAxisAngleAxOut.AllowSpace = False
        Me.TxtAxisAngleAxOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtAxisAngleAxOut.EvaluateExpression = True
        Me.TxtAxisAngleAxOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisAngleAxOut.IsNumericalOnly = True
        Me.TxtAxisAngleAxOut.Location = New System.Drawing.Point(89, 51)
        Me.TxtAxisAngleAxOut.Name = "TxtAxisAngleAxOut"
        Me.TxtAxisAngleAxOut.ReadOnly = True
        Me.TxtAxisAngleAxOut.Size = New System.Drawing.Size(76, 24)
        Me.TxtAxisAngleAxOut.TabIndex = 0
        Me.TxtAxisAngleAxOut.Text = "0"
        Me.TxtAxisAngleAxOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabAxisAngleAzOut
        '
        Me.LabAxisAngleAzOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisAngleAzOut.ForeColor = System.Drawing.Color.Black
        Me.LabAxisAngleAzOut.Location = New System.Drawing.Point(253, 28)
        Me.LabAxisAngleAzOut.Name = "LabAxisAngleAzOut"
        Me.LabAxisAngleAzOut.Size = New System.Drawing.Size(76, 22)
        Me.LabAxisAngleAzOut.TabIndex = 8
        Me.LabAxisAngleAzOut.Text = "Az"
        Me.LabAxisAngleAzOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtAxisAngleAyOut
        '
        Me.TxtAxisAngleAyOut.AllowSpace = False
        Me.TxtAxisAngleAyOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtAxisAngleAyOut.EvaluateExpression = True
        Me.TxtAxisAngleAyOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisAngleAyOut.IsNumericalOnly = True
        Me.TxtAxisAngleAyOut.Location = New System.Drawing.Point(171, 51)
        Me.TxtAxisAngleAyOut.Name = "TxtAxisAngleAyOut"
        Me.TxtAxisAngleAyOut.ReadOnly = True
        Me.TxtAxisAngleAyOut.Size = New System.Drawing.Size(76, 24)
        Me.TxtAxisAngleAyOut.TabIndex = 1
        Me.TxtAxisAngleAyOut.Text = "0"
        Me.TxtAxisAngleAyOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GrpMatrixOut
        '
        Me.GrpMatrixOut.Controls.Add(Me.TxtYiOut)
        Me.GrpMatrixOut.Controls.Add(Me.TxtYkOut)
        Me.GrpMatrixOut.Controls.Add(Me.TxtYjOut)
        Me.GrpMatrixOut.Controls.Add(Me.TxtXiOut)
        Me.GrpMatrixOut.Controls.Add(Me.TxtXkOut)
        Me.GrpMatrixOut.Controls.Add(Me.TxtXjOut)
        Me.GrpMatrixOut.Controls.Add(Me.TxtZiOut)
        Me.GrpMatrixOut.Controls.Add(Me.TxtZkOut)
        Me.GrpMatrixOut.Controls.Add(Me.TxtZjOut)
        Me.GrpMatrixOut.Controls.Add(Me.LabVectorKOut)
        Me.GrpMatrixOut.Controls.Add(Me.LabVectorJOut)
        Me.GrpMatrixOut.Controls.Add(Me.LabVectorIOut)
        Me.GrpMatrixOut.Controls.Add(Me.LabYAxisOut)
        Me.GrpMatrixOut.Controls.Add(Me.LabXAxisOut)
        Me.GrpMatrixOut.Controls.Add(Me.LabZAxisOut)
        Me.GrpMatrixOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpMatrixOut.ForeColor = System.Drawing.Color.Blue
        Me.GrpMatrixOut.Location = New System.Drawing.Point(3, 495)
        Me.GrpMatrixOut.Name = "GrpMatrixOut"
        Me.GrpMatrixOut.Size = New System.Drawing.Size(403, 117)
        Me.GrpMatrixOut.TabIndex = 59
        Me.GrpMatrixOut.TabStop = False
        Me.GrpMatrixOut.Text = "Rotation matrix"
        Me.GrpMatrixOut.Visible = False
        '
        'TxtYiOut
        '
        Me.TxtYiOut.AllowSpace = False
        Me.TxtYiOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtYiOut.EvaluateExpression = True
        Me.TxtYiOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtYiOut.IsNumericalOnly = True
        Me.TxtYiOut.Location = New System.Drawing.Point(164, 36)
        Me.TxtYiOut.Name = "TxtYiOut"
        Me.TxtYiOut.ReadOnly = True
        Me.TxtYiOut.Size = New System.Drawing.Size(91, 24)
        Me.TxtYiOut.TabIndex = 1
        Me.TxtYiOut.Text = "0"
        Me.TxtYiOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtYkOut
        '
        Me.TxtYkOut.AllowSpace = False
        Me.TxtYkOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtYkOut.EvaluateExpression = True
        Me.TxtYkOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtYkOut.IsNumericalOnly = True
        Me.TxtYkOut.Location = New System.Drawing.Point(164, 89)
        Me.TxtYkOut.Name = "TxtYkOut"
        Me.TxtYkOut.ReadOnly = True
        Me.TxtYkOut.Size = New System.Drawing.Size(91, 24)
        Me.TxtYkOut.TabIndex = 7
        Me.TxtYkOut.Text = "0"
        Me.TxtYkOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtYjOut
        '
        Me.TxtYjOut.AllowSpace = False
        Me.TxtYjOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtYjOut.EvaluateExpression = True
        Me.TxtYjOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtYjOut.IsNumericalOnly = True
        Me.TxtYjOut.Location = New System.Drawing.Point(164, 62)
        Me.TxtYjOut.Name = "TxtYjOut"
        Me.TxtYjOut.ReadOnly = True
        Me.TxtYjOut.Size = New System.Drawing.Size(91, 24)
        Me.TxtYjOut.TabIndex = 4
        Me.TxtYjOut.Text = "1"
        Me.TxtYjOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtXiOut
        '
        Me.TxtXiOut.AllowSpace = False
        Me.TxtXiOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtXiOut.EvaluateExpression = True
        Me.TxtXiOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtXiOut.IsNumericalOnly = True
        Me.TxtXiOut.Location = New System.Drawing.Point(71, 36)
        Me.TxtXiOut.Name = "TxtXiOut"
        Me.TxtXiOut.ReadOnly = True
        Me.TxtXiOut.Size = New System.Drawing.Size(91, 24)
        Me.TxtXiOut.TabIndex = 0
        Me.TxtXiOut.Text = "1"
        Me.TxtXiOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtXkOut
        '
        Me.TxtXkOut.AllowSpace = False
        Me.TxtXkOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtXkOut.EvaluateExpression = True
        Me.TxtXkOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtXkOut.IsNumericalOnly = True
        Me.TxtXkOut.Location = New System.Drawing.Point(71, 89)
        Me.TxtXkOut.Name = "TxtXkOut"
        Me.TxtXkOut.ReadOnly = True
        Me.TxtXkOut.Size = New System.Drawing.Size(91, 24)
        Me.TxtXkOut.TabIndex = 6
        Me.TxtXkOut.Text = "0"
        Me.TxtXkOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtXjOut
        '
        Me.TxtXjOut.AllowSpace = False
        Me.TxtXjOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtXjOut.EvaluateExpression = True
        Me.TxtXjOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtXjOut.IsNumericalOnly = True
        Me.TxtXjOut.Location = New System.Drawing.Point(71, 62)
        Me.TxtXjOut.Name = "TxtXjOut"
        Me.TxtXjOut.ReadOnly = True
        Me.TxtXjOut.Size = New System.Drawing.Size(91, 24)
        Me.TxtXjOut.TabIndex = 3
        Me.TxtXjOut.Text = "0"
        Me.TxtXjOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtZiOut
        '
        Me.TxtZiOut.AllowSpace = False
        Me.TxtZiOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtZiOut.EvaluateExpression = True
        Me.TxtZiOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtZiOut.IsNumericalOnly = True
        Me.TxtZiOut.Location = New System.Drawing.Point(257, 36)
        Me.TxtZiOut.Name = "TxtZiOut"
        Me.TxtZiOut.ReadOnly = True
        Me.TxtZiOut.Size = New System.Drawing.Size(91, 24)
        Me.TxtZiOut.TabIndex = 2
        Me.TxtZiOut.Text = "0"
        Me.TxtZiOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtZkOut
        '
        Me.TxtZkOut.AllowSpace = False
        Me.TxtZkOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtZkOut.EvaluateExpression = True
        Me.TxtZkOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtZkOut.IsNumericalOnly = True
        Me.TxtZkOut.Location = New System.Drawing.Point(257, 89)
        Me.TxtZkOut.Name = "TxtZkOut"
        Me.TxtZkOut.ReadOnly = True
        Me.TxtZkOut.Size = New System.Drawing.Size(91, 24)
        Me.TxtZkOut.TabIndex = 8
        Me.TxtZkOut.Text = "1"
        Me.TxtZkOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtZjOut
        '
        Me.TxtZjOut.AllowSpace = False
        Me.TxtZjOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtZjOut.EvaluateExpression = True
        Me.TxtZjOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtZjOut.IsNumericalOnly = True
        Me.TxtZjOut.Location = New System.Drawing.Point(257, 62)
        Me.TxtZjOut.Name = "TxtZjOut"
        Me.TxtZjOut.ReadOnly = True
        Me.TxtZjOut.Size = New System.Drawing.Size(91, 24)
        Me.TxtZjOut.TabIndex = 5
        Me.TxtZjOut.Text = "0"
        Me.TxtZjOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabVectorKOut
        '
        Me.LabVectorKOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabVectorKOut.ForeColor = System.Drawing.Color.Black
        Me.LabVectorKOut.Location = New System.Drawing.Point(8, 89)
        Me.LabVectorKOut.Name = "LabVectorKOut"
        Me.LabVectorKOut.Size = New System.Drawing.Size(57, 24)
        Me.LabVectorKOut.TabIndex = 0
        Me.LabVectorKOut.Text = "K"
        Me.LabVectorKOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabVectorJOut
        '
        Me.LabVectorJOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabVectorJOut.ForeColor = System.Drawing.Color.Black
        Me.LabVectorJOut.Location = New System.Drawing.Point(8, 62)
        Me.LabVectorJOut.Name = "LabVectorJOut"
        Me.LabVectorJOut.Size = New System.Drawing.Size(57, 24)
        Me.LabVectorJOut.TabIndex = 2
        Me.LabVectorJOut.Text = "J"
        Me.LabVectorJOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabVectorIOut
        '
        Me.LabVectorIOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabVectorIOut.ForeColor = System.Drawing.Color.Black
        Me.LabVectorIOut.Location = New System.Drawing.Point(8, 36)
        Me.LabVectorIOut.Name = "LabVectorIOut"
        Me.LabVectorIOut.Size = New System.Drawing.Size(57, 24)
        Me.LabVectorIOut.TabIndex = 4
        Me.LabVectorIOut.Text = "I"
        Me.LabVectorIOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabYAxisOut
        '
        Me.LabYAxisOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabYAxisOut.ForeColor = System.Drawing.Color.Black
        Me.LabYAxisOut.Location = New System.Drawing.Point(164, 18)
        Me.LabYAxisOut.Name = "LabYAxisOut"
        Me.LabYAxisOut.Size = New System.Drawing.Size(91, 17)
        Me.LabYAxisOut.TabIndex = 12
        Me.LabYAxisOut.Text = "Y axis"
        Me.LabYAxisOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabXAxisOut
        '
        Me.LabXAxisOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabXAxisOut.ForeColor = System.Drawing.Color.Black
        Me.LabXAxisOut.Location = New System.Drawing.Point(71, 18)
        Me.LabXAxisOut.Name = "LabXAxisOut"
        Me.LabXAxisOut.Size = New System.Drawing.Size(91, 17)
        Me.LabXAxisOut.TabIndex = 8
        Me.LabXAxisOut.Text = "X axis"
        Me.LabXAxisOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabZAxisOut
        '
        Me.LabZAxisOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabZAxisOut.ForeColor = System.Drawing.Color.Black
        Me.LabZAxisOut.Location = New System.Drawing.Point(257, 18)
        Me.LabZAxisOut.Name = "LabZAxisOut"
        Me.LabZAxisOut.Size = New System.Drawing.Size(91, 17)
        Me.LabZAxisOut.TabIndex = 8
        Me.LabZAxisOut.Text = "Z axis"
        Me.LabZAxisOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrpEulerOut
        '
        Me.GrpEulerOut.Controls.Add(Me.LabEulerAngleOut)
        Me.GrpEulerOut.Controls.Add(Me.LabEulerConventionOut)
        Me.GrpEulerOut.Controls.Add(Me.CboEulerConventionOut)
        Me.GrpEulerOut.Controls.Add(Me.TxtR1Out)
        Me.GrpEulerOut.Controls.Add(Me.LabEulerR3Out)
        Me.GrpEulerOut.Controls.Add(Me.LabEulerR2Out)
        Me.GrpEulerOut.Controls.Add(Me.LabEulerR1Out)
        Me.GrpEulerOut.Controls.Add(Me.TxtR3Out)
        Me.GrpEulerOut.Controls.Add(Me.TxtR2Out)
        Me.GrpEulerOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpEulerOut.ForeColor = System.Drawing.Color.Blue
        Me.GrpEulerOut.Location = New System.Drawing.Point(3, 618)
        Me.GrpEulerOut.Name = "GrpEulerOut"
        Me.GrpEulerOut.Size = New System.Drawing.Size(403, 117)
        Me.GrpEulerOut.TabIndex = 56
        Me.GrpEulerOut.TabStop = False
        Me.GrpEulerOut.Text = "Euler angles"
        Me.GrpEulerOut.Visible = False
        '
        'LabEulerAngleOut
        '
        Me.LabEulerAngleOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabEulerAngleOut.ForeColor = System.Drawing.Color.Black
        Me.LabEulerAngleOut.Location = New System.Drawing.Point(5, 43)
        Me.LabEulerAngleOut.Name = "LabEulerAngleOut"
        Me.LabEulerAngleOut.Size = New System.Drawing.Size(150, 22)
        Me.LabEulerAngleOut.TabIndex = 66
        Me.LabEulerAngleOut.Text = "Angles"
        Me.LabEulerAngleOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabEulerConventionOut
        '
        Me.LabEulerConventionOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabEulerConventionOut.ForeColor = System.Drawing.Color.Black
        Me.LabEulerConventionOut.Location = New System.Drawing.Point(5, 72)
        Me.LabEulerConventionOut.Name = "LabEulerConventionOut"
        Me.LabEulerConventionOut.Size = New System.Drawing.Size(150, 28)
        Me.LabEulerConventionOut.TabIndex = 65
        Me.LabEulerConventionOut.Text = "Convention"
        Me.LabEulerConventionOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CboEulerConventionOut
        '
        Me.CboEulerConventionOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboEulerConventionOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboEulerConventionOut.FormattingEnabled = True
        Me.CboEulerConventionOut.Location = New System.Drawing.Point(159, 72)
        Me.CboEulerConventionOut.Name = "CboEulerConventionOut"
        Me.CboEulerConventionOut.Size = New System.Drawing.Size(240, 28)
        Me.CboEulerConventionOut.TabIndex = 3
        '
        'TxtR1Out
        '
        Me.TxtR1Out.AllowSpace = False
        Me.TxtR1Out.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtR1Out.EvaluateExpression = True
        Me.TxtR1Out.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtR1Out.IsNumericalOnly = True
        Me.TxtR1Out.Location = New System.Drawing.Point(159, 43)
        Me.TxtR1Out.Name = "TxtR1Out"
        Me.TxtR1Out.ReadOnly = True
        Me.TxtR1Out.Size = New System.Drawing.Size(76, 24)
        Me.TxtR1Out.TabIndex = 0
        Me.TxtR1Out.Text = "0"
        Me.TxtR1Out.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabEulerR3Out
        '
        Me.LabEulerR3Out.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabEulerR3Out.ForeColor = System.Drawing.Color.Black
        Me.LabEulerR3Out.Location = New System.Drawing.Point(323, 21)
        Me.LabEulerR3Out.Name = "LabEulerR3Out"
        Me.LabEulerR3Out.Size = New System.Drawing.Size(76, 19)
        Me.LabEulerR3Out.TabIndex = 0
        Me.LabEulerR3Out.Text = "R3"
        Me.LabEulerR3Out.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabEulerR2Out
        '
        Me.LabEulerR2Out.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabEulerR2Out.ForeColor = System.Drawing.Color.Black
        Me.LabEulerR2Out.Location = New System.Drawing.Point(241, 21)
        Me.LabEulerR2Out.Name = "LabEulerR2Out"
        Me.LabEulerR2Out.Size = New System.Drawing.Size(76, 19)
        Me.LabEulerR2Out.TabIndex = 2
        Me.LabEulerR2Out.Text = "R2"
        Me.LabEulerR2Out.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabEulerR1Out
        '
        Me.LabEulerR1Out.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabEulerR1Out.ForeColor = System.Drawing.Color.Black
        Me.LabEulerR1Out.Location = New System.Drawing.Point(160, 21)
        Me.LabEulerR1Out.Name = "LabEulerR1Out"
        Me.LabEulerR1Out.Size = New System.Drawing.Size(75, 19)
        Me.LabEulerR1Out.TabIndex = 4
        Me.LabEulerR1Out.Text = "R1"
        Me.LabEulerR1Out.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtR3Out
        '
        Me.TxtR3Out.AllowSpace = False
        Me.TxtR3Out.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtR3Out.EvaluateExpression = True
        Me.TxtR3Out.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtR3Out.IsNumericalOnly = True
        Me.TxtR3Out.Location = New System.Drawing.Point(323, 43)
        Me.TxtR3Out.Name = "TxtR3Out"
        Me.TxtR3Out.ReadOnly = True
        Me.TxtR3Out.Size = New System.Drawing.Size(76, 24)
        Me.TxtR3Out.TabIndex = 2
        Me.TxtR3Out.Text = "0"
        Me.TxtR3Out.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtR2Out
        '
        Me.TxtR2Out.AllowSpace = False
        Me.TxtR2Out.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtR2Out.EvaluateExpression = True
        Me.TxtR2Out.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtR2Out.IsNumericalOnly = True
        Me.TxtR2Out.Location = New System.Drawing.Point(241, 43)
        Me.TxtR2Out.Name = "TxtR2Out"
        Me.TxtR2Out.ReadOnly = True
        Me.TxtR2Out.Size = New System.Drawing.Size(76, 24)
        Me.TxtR2Out.TabIndex = 1
        Me.TxtR2Out.Text = "0"
        Me.TxtR2Out.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabFrom
        '
        Me.LabFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabFrom.ForeColor = System.Drawing.Color.Black
        Me.LabFrom.Location = New System.Drawing.Point(2, 21)
        Me.LabFrom.Name = "LabFrom"
        Me.LabFrom.Size = New System.Drawing.Size(118, 28)
        Me.LabFrom.TabIndex = 68
        Me.LabFrom.Text = "From"
        Me.LabFrom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabTo
        '
        Me.LabTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTo.ForeColor = System.Drawing.Color.Black
        Me.LabTo.Location = New System.Drawing.Point(2, 21)
        Me.LabTo.Name = "LabTo"
        Me.LabTo.Size = New System.Drawing.Size(118, 28)
        Me.LabTo.TabIndex = 68
        Me.LabTo.Text = "To"
        Me.LabTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.resPictures.FromTo_1
        Me.PictureBox1.Location = New System.Drawing.Point(6, 88)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 256)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 69
        Me.PictureBox1.TabStop = False
        '
        'GrpFrom
        '
        Me.GrpFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpFrom.Controls.Add(Me.CboConvertFrom)
        Me.GrpFrom.Controls.Add(Me.LabFrom)
        Me.GrpFrom.Controls.Add(Me.FlowLayoutPanelIn)
        Me.GrpFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpFrom.ForeColor = System.Drawing.Color.Blue
        Me.GrpFrom.Location = New System.Drawing.Point(73, 4)
        Me.GrpFrom.Name = "GrpFrom"
        Me.GrpFrom.Size = New System.Drawing.Size(414, 182)
        Me.GrpFrom.TabIndex = 0
        Me.GrpFrom.TabStop = False
        Me.GrpFrom.Text = "From"
        '
        'GrpTo
        '
        Me.GrpTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpTo.Controls.Add(Me.CboConvertTo)
        Me.GrpTo.Controls.Add(Me.FlowLayoutPanelOut)
        Me.GrpTo.Controls.Add(Me.LabTo)
        Me.GrpTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpTo.ForeColor = System.Drawing.Color.Blue
        Me.GrpTo.Location = New System.Drawing.Point(73, 193)
        Me.GrpTo.Name = "GrpTo"
        Me.GrpTo.Size = New System.Drawing.Size(414, 182)
        Me.GrpTo.TabIndex = 1
        Me.GrpTo.TabStop = False
        Me.GrpTo.Text = "To"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.resIcon.EulerToQuat32_1
        Me.PictureBox3.Location = New System.Drawing.Point(3, 4)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 71
        Me.PictureBox3.TabStop = False
        '
        'frmTransformationConverter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 436)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.GrpTo)
        Me.Controls.Add(Me.GrpFrom)
        Me.Controls.Add(Me.ButClose)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTransformationConverter"
        Me.ShowInTaskbar = False
        Me.Text = "Transformation converter"
        Me.GrpAxisAngle4In.ResumeLayout(False)
        Me.GrpAxisAngle4In.PerformLayout()
        Me.GrpEulerIn.ResumeLayout(False)
        Me.GrpEulerIn.PerformLayout()
        Me.GrpQuatIn.ResumeLayout(False)
        Me.GrpQuatIn.PerformLayout()
        Me.GrpMatrixIn.ResumeLayout(False)
        Me.GrpMatrixIn.PerformLayout()
        Me.FlowLayoutPanelIn.ResumeLayout(False)
        Me.GrpAxisAngle3In.ResumeLayout(False)
        Me.GrpAxisAngle3In.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.FlowLayoutPanelOut.ResumeLayout(False)
        Me.Grp3Points.ResumeLayout(False)
        Me.Grp3Points.PerformLayout()
        Me.GrpQuatOut.ResumeLayout(False)
        Me.GrpQuatOut.PerformLayout()
        Me.GrpAxisAngle4Out.ResumeLayout(False)
        Me.GrpAxisAngle4Out.PerformLayout()
        Me.GrpAxisAngle3Out.ResumeLayout(False)
        Me.GrpAxisAngle3Out.PerformLayout()
        Me.GrpMatrixOut.ResumeLayout(False)
        Me.GrpMatrixOut.PerformLayout()
        Me.GrpEulerOut.ResumeLayout(False)
        Me.GrpEulerOut.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpFrom.ResumeLayout(False)
        Me.GrpTo.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
