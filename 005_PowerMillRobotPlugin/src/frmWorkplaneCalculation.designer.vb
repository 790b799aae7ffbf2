<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWorkplaneCalculation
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWorkplaneCalculation))
        Me.BoxToolWorkplane = New System.Windows.Forms.GroupBox()
        Me.ChkToolUseCurrentToolWkp = New System.Windows.Forms.CheckBox()
        Me.BoxToolOrigin = New System.Windows.Forms.GroupBox()
        Me.TxtToolX = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolY = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolZ = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabToolZ = New System.Windows.Forms.Label()
        Me.LabToolX = New System.Windows.Forms.Label()
        Me.LabToolY = New System.Windows.Forms.Label()
        Me.BoxToolQuat = New System.Windows.Forms.GroupBox()
        Me.TxtToolQ1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolQ4 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolQ3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolQ2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabToolQ4 = New System.Windows.Forms.Label()
        Me.LabToolQ3 = New System.Windows.Forms.Label()
        Me.LabToolQ2 = New System.Windows.Forms.Label()
        Me.LabToolQ1 = New System.Windows.Forms.Label()
        Me.BoxToolEuler = New System.Windows.Forms.GroupBox()
        Me.TxtToolR1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolR2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolR3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabToolEulerRot1 = New System.Windows.Forms.Label()
        Me.LabToolEulerRot2 = New System.Windows.Forms.Label()
        Me.LabToolEulerRot3 = New System.Windows.Forms.Label()
        Me.LabToolWkp = New System.Windows.Forms.Label()
        Me.LabToolWkpCS = New System.Windows.Forms.Label()
        Me.CboToolFrame = New System.Windows.Forms.ComboBox()
        Me.Cbo6thAxisWkp = New System.Windows.Forms.ComboBox()
        Me.PicTool = New System.Windows.Forms.PictureBox()
        Me.ButClose = New System.Windows.Forms.Button()
        Me.BoxBaseWorkplane = New System.Windows.Forms.GroupBox()
        Me.ChkBaseUseCurrentToolWkp = New System.Windows.Forms.CheckBox()
        Me.BoxBaseOrigin = New System.Windows.Forms.GroupBox()
        Me.TxtBaseX = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtBaseY = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtBaseZ = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BoxBaseQuat = New System.Windows.Forms.GroupBox()
        Me.TxtBaseQ1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtBaseQ4 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtBaseQ3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtBaseQ2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabBaseQ4 = New System.Windows.Forms.Label()
        Me.LabBaseQ3 = New System.Windows.Forms.Label()
        Me.LabBaseQ2 = New System.Windows.Forms.Label()
        Me.LabBaseQ1 = New System.Windows.Forms.Label()
        Me.BoxBaseEuler = New System.Windows.Forms.GroupBox()
        Me.TxtBaseR1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtBaseR2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtBaseR3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabBaseEulerRot1 = New System.Windows.Forms.Label()
        Me.LabBaseEulerRot2 = New System.Windows.Forms.Label()
        Me.LabBaseEulerRot3 = New System.Windows.Forms.Label()
        Me.LabBaseWkp = New System.Windows.Forms.Label()
        Me.LabBaseWkpCS = New System.Windows.Forms.Label()
        Me.CboOriginWkp = New System.Windows.Forms.ComboBox()
        Me.CboWorldWkp = New System.Windows.Forms.ComboBox()
        Me.PicBase = New System.Windows.Forms.PictureBox()
        Me.LabZeroWarning = New System.Windows.Forms.Label()
        Me.ButSendToUserParametersList = New System.Windows.Forms.Button()
        Me.ChkTransferTool = New System.Windows.Forms.CheckBox()
        Me.ChkTransferBase = New System.Windows.Forms.CheckBox()
        Me.CboWorkplaneToCreate = New System.Windows.Forms.ComboBox()
        Me.ButCreateRobotWorkplane = New System.Windows.Forms.Button()
        Me.BoxRobotWorkplane = New System.Windows.Forms.GroupBox()
        Me.ButGotoToCalibrationPosition = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BoxToolWorkplane.SuspendLayout()
        Me.BoxToolOrigin.SuspendLayout()
        Me.BoxToolQuat.SuspendLayout()
        Me.BoxToolEuler.SuspendLayout()
        CType(Me.PicTool, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BoxBaseWorkplane.SuspendLayout()
        Me.BoxBaseOrigin.SuspendLayout()
        Me.BoxBaseQuat.SuspendLayout()
        Me.BoxBaseEuler.SuspendLayout()
        CType(Me.PicBase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BoxRobotWorkplane.SuspendLayout()
        Me.SuspendLayout()
        '
        'BoxToolWorkplane
        '
        Me.BoxToolWorkplane.Controls.Add(Me.ChkToolUseCurrentToolWkp)
        Me.BoxToolWorkplane.Controls.Add(Me.BoxToolOrigin)
        Me.BoxToolWorkplane.Controls.Add(Me.BoxToolQuat)
        Me.BoxToolWorkplane.Controls.Add(Me.BoxToolEuler)
        Me.BoxToolWorkplane.Controls.Add(Me.LabToolWkp)
        Me.BoxToolWorkplane.Controls.Add(Me.LabToolWkpCS)
        Me.BoxToolWorkplane.Controls.Add(Me.CboToolFrame)
        Me.BoxToolWorkplane.Controls.Add(Me.Cbo6thAxisWkp)
        Me.BoxToolWorkplane.Controls.Add(Me.PicTool)
        Me.BoxToolWorkplane.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxToolWorkplane.ForeColor = System.Drawing.Color.Blue
        Me.BoxToolWorkplane.Location = New System.Drawing.Point(422, 2)
        Me.BoxToolWorkplane.Name = "BoxToolWorkplane"
        Me.BoxToolWorkplane.Size = New System.Drawing.Size(410, 325)
        Me.BoxToolWorkplane.TabIndex = 1
        Me.BoxToolWorkplane.TabStop = False
        Me.BoxToolWorkplane.Text = "Tool Workplane"
        '
        'ChkToolUseCurrentToolWkp
        '
        Me.ChkToolUseCurrentToolWkp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkToolUseCurrentToolWkp.ForeColor = System.Drawing.Color.Black
        Me.ChkToolUseCurrentToolWkp.Location = New System.Drawing.Point(4, 140)
        Me.ChkToolUseCurrentToolWkp.Name = "ChkToolUseCurrentToolWkp"
        Me.ChkToolUseCurrentToolWkp.Size = New System.Drawing.Size(231, 17)
        Me.ChkToolUseCurrentToolWkp.TabIndex = 2
        Me.ChkToolUseCurrentToolWkp.Text = "Use Current Tool Workplane"
        Me.ChkToolUseCurrentToolWkp.UseVisualStyleBackColor = True
        '
        'BoxToolOrigin
        '
        Me.BoxToolOrigin.Controls.Add(Me.TxtToolX)
        Me.BoxToolOrigin.Controls.Add(Me.TxtToolY)
        Me.BoxToolOrigin.Controls.Add(Me.TxtToolZ)
        Me.BoxToolOrigin.Controls.Add(Me.LabToolZ)
        Me.BoxToolOrigin.Controls.Add(Me.LabToolX)
        Me.BoxToolOrigin.Controls.Add(Me.LabToolY)
        Me.BoxToolOrigin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxToolOrigin.ForeColor = System.Drawing.Color.Blue
        Me.BoxToolOrigin.Location = New System.Drawing.Point(9, 185)
        Me.BoxToolOrigin.Name = "BoxToolOrigin"
        Me.BoxToolOrigin.Size = New System.Drawing.Size(133, 133)
        Me.BoxToolOrigin.TabIndex = 3
        Me.BoxToolOrigin.TabStop = False
        Me.BoxToolOrigin.Text = "Origin"
        '
        'TxtToolX
        '
        Me.TxtToolX.AllowSpace = False
        Me.TxtToolX.BackColor = System.Drawing.Color.White
        Me.TxtToolX.EvaluateExpression = False
        Me.TxtToolX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolX.IsNumericalOnly = True
        Me.TxtToolX.Location = New System.Drawing.Point(31, 31)
        Me.TxtToolX.Name = "TxtToolX"
        Me.TxtToolX.ReadOnly = True
        Me.TxtToolX.Size = New System.Drawing.Size(90, 22)
        Me.TxtToolX.TabIndex = 0
        Me.TxtToolX.Text = "0.0"
        Me.TxtToolX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolY
        '
        Me.TxtToolY.AllowSpace = False
        Me.TxtToolY.BackColor = System.Drawing.Color.White
        Me.TxtToolY.EvaluateExpression = False
        Me.TxtToolY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolY.IsNumericalOnly = True
        Me.TxtToolY.Location = New System.Drawing.Point(31, 59)
        Me.TxtToolY.Name = "TxtToolY"
        Me.TxtToolY.ReadOnly = True
        Me.TxtToolY.Size = New System.Drawing.Size(90, 22)
        Me.TxtToolY.TabIndex = 1
        Me.TxtToolY.Text = "0.0"
        Me.TxtToolY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolZ
        '
        Me.TxtToolZ.AllowSpace = False
        Me.TxtToolZ.BackColor = System.Drawing.Color.White
        Me.TxtToolZ.EvaluateExpression = False
        Me.TxtToolZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolZ.IsNumericalOnly = True
        Me.TxtToolZ.Location = New System.Drawing.Point(31, 87)
        Me.TxtToolZ.Name = "TxtToolZ"
        Me.TxtToolZ.ReadOnly = True
        Me.TxtToolZ.Size = New System.Drawing.Size(90, 22)
        Me.TxtToolZ.TabIndex = 2
        Me.TxtToolZ.Text = "0.0"
        Me.TxtToolZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabToolZ
        '
        Me.LabToolZ.ForeColor = System.Drawing.Color.Black
        Me.LabToolZ.Location = New System.Drawing.Point(6, 87)
        Me.LabToolZ.Name = "LabToolZ"
        Me.LabToolZ.Size = New System.Drawing.Size(22, 22)
        Me.LabToolZ.TabIndex = 41
        Me.LabToolZ.Text = "Z"
        Me.LabToolZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabToolX
        '
        Me.LabToolX.ForeColor = System.Drawing.Color.Black
        Me.LabToolX.Location = New System.Drawing.Point(6, 31)
        Me.LabToolX.Name = "LabToolX"
        Me.LabToolX.Size = New System.Drawing.Size(22, 22)
        Me.LabToolX.TabIndex = 41
        Me.LabToolX.Text = "X"
        Me.LabToolX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabToolY
        '
        Me.LabToolY.ForeColor = System.Drawing.Color.Black
        Me.LabToolY.Location = New System.Drawing.Point(6, 59)
        Me.LabToolY.Name = "LabToolY"
        Me.LabToolY.Size = New System.Drawing.Size(22, 22)
        Me.LabToolY.TabIndex = 41
        Me.LabToolY.Text = "Y"
        Me.LabToolY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BoxToolQuat
        '
        Me.BoxToolQuat.Controls.Add(Me.TxtToolQ1)
        Me.BoxToolQuat.Controls.Add(Me.TxtToolQ4)
        Me.BoxToolQuat.Controls.Add(Me.TxtToolQ3)
        Me.BoxToolQuat.Controls.Add(Me.TxtToolQ2)
        Me.BoxToolQuat.Controls.Add(Me.LabToolQ4)
        Me.BoxToolQuat.Controls.Add(Me.LabToolQ3)
        Me.BoxToolQuat.Controls.Add(Me.LabToolQ2)
        Me.BoxToolQuat.Controls.Add(Me.LabToolQ1)
        Me.BoxToolQuat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxToolQuat.ForeColor = System.Drawing.Color.Blue
        Me.BoxToolQuat.Location = New System.Drawing.Point(271, 185)
        Me.BoxToolQuat.Name = "BoxToolQuat"
        Me.BoxToolQuat.Size = New System.Drawing.Size(133, 133)
        Me.BoxToolQuat.TabIndex = 5
        Me.BoxToolQuat.TabStop = False
        Me.BoxToolQuat.Text = "Quaternions/AxisAngle"
        '
        'TxtToolQ1
        '
        Me.TxtToolQ1.AllowSpace = False
        Me.TxtToolQ1.BackColor = System.Drawing.Color.White
        Me.TxtToolQ1.EvaluateExpression = False
        Me.TxtToolQ1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolQ1.IsNumericalOnly = True
        Me.TxtToolQ1.Location = New System.Drawing.Point(34, 19)
        Me.TxtToolQ1.Name = "TxtToolQ1"
        Me.TxtToolQ1.ReadOnly = True
        Me.TxtToolQ1.Size = New System.Drawing.Size(93, 22)
        Me.TxtToolQ1.TabIndex = 0
        Me.TxtToolQ1.Text = "0.0"
        Me.TxtToolQ1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolQ4
        '
        Me.TxtToolQ4.AllowSpace = False
        Me.TxtToolQ4.BackColor = System.Drawing.Color.White
        Me.TxtToolQ4.EvaluateExpression = False
        Me.TxtToolQ4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolQ4.IsNumericalOnly = True
        Me.TxtToolQ4.Location = New System.Drawing.Point(34, 103)
        Me.TxtToolQ4.Name = "TxtToolQ4"
        Me.TxtToolQ4.ReadOnly = True
        Me.TxtToolQ4.Size = New System.Drawing.Size(93, 22)
        Me.TxtToolQ4.TabIndex = 3
        Me.TxtToolQ4.Text = "0.0"
        Me.TxtToolQ4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolQ3
        '
        Me.TxtToolQ3.AllowSpace = False
        Me.TxtToolQ3.BackColor = System.Drawing.Color.White
        Me.TxtToolQ3.EvaluateExpression = False
        Me.TxtToolQ3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolQ3.IsNumericalOnly = True
        Me.TxtToolQ3.Location = New System.Drawing.Point(34, 75)
        Me.TxtToolQ3.Name = "TxtToolQ3"
        Me.TxtToolQ3.ReadOnly = True
        Me.TxtToolQ3.Size = New System.Drawing.Size(93, 22)
        Me.TxtToolQ3.TabIndex = 2
        Me.TxtToolQ3.Text = "0.0"
        Me.TxtToolQ3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolQ2
        '
        Me.TxtToolQ2.AllowSpace = False
        Me.TxtToolQ2.BackColor = System.Drawing.Color.White
        Me.TxtToolQ2.EvaluateExpression = False
        Me.TxtToolQ2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolQ2.IsNumericalOnly = True
        Me.TxtToolQ2.Location = New System.Drawing.Point(34, 47)
        Me.TxtToolQ2.Name = "TxtToolQ2"
        Me.TxtToolQ2.ReadOnly = True
        Me.TxtToolQ2.Size = New System.Drawing.Size(93, 22)
        Me.TxtToolQ2.TabIndex = 1
        Me.TxtToolQ2.Text = "0.0"
        Me.TxtToolQ2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabToolQ4
        '
        Me.LabToolQ4.ForeColor = System.Drawing.Color.Black
        Me.LabToolQ4.Location = New System.Drawing.Point(6, 103)
        Me.LabToolQ4.Name = "LabToolQ4"
        Me.LabToolQ4.Size = New System.Drawing.Size(27, 22)
        Me.LabToolQ4.TabIndex = 41
        Me.LabToolQ4.Text = "Q4"
        Me.LabToolQ4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabToolQ3
        '
        Me.LabToolQ3.ForeColor = System.Drawing.Color.Black
        Me.LabToolQ3.Location = New System.Drawing.Point(6, 75)
        Me.LabToolQ3.Name = "LabToolQ3"
        Me.LabToolQ3.Size = New System.Drawing.Size(27, 22)
        Me.LabToolQ3.TabIndex = 41
        Me.LabToolQ3.Text = "Q3"
        Me.LabToolQ3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabToolQ2
        '
        Me.LabToolQ2.ForeColor = System.Drawing.Color.Black
        Me.LabToolQ2.Location = New System.Drawing.Point(6, 47)
        Me.LabToolQ2.Name = "LabToolQ2"
        Me.LabToolQ2.Size = New System.Drawing.Size(27, 22)
        Me.LabToolQ2.TabIndex = 41
        Me.LabToolQ2.Text = "Q2"
        Me.LabToolQ2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabToolQ1
        '
        Me.LabToolQ1.ForeColor = System.Drawing.Color.Black
        Me.LabToolQ1.Location = New System.Drawing.Point(6, 19)
        Me.LabToolQ1.Name = "LabToolQ1"
        Me.LabToolQ1.Size = New System.Drawing.Size(27, 22)
        Me.LabToolQ1.TabIndex = 41
        Me.LabToolQ1.Text = "Q1"
        Me.LabToolQ1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BoxToolEuler
        '
        Me.BoxToolEuler.Controls.Add(Me.TxtToolR1)
        Me.BoxToolEuler.Controls.Add(Me.TxtToolR2)
        Me.BoxToolEuler.Controls.Add(Me.TxtToolR3)
        Me.BoxToolEuler.Controls.Add(Me.LabToolEulerRot1)
        Me.BoxToolEuler.Controls.Add(Me.LabToolEulerRot2)
        Me.BoxToolEuler.Controls.Add(Me.LabToolEulerRot3)
        Me.BoxToolEuler.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxToolEuler.ForeColor = System.Drawing.Color.Blue
        Me.BoxToolEuler.Location = New System.Drawing.Point(148, 185)
        Me.BoxToolEuler.Name = "BoxToolEuler"
        Me.BoxToolEuler.Size = New System.Drawing.Size(117, 133)
        Me.BoxToolEuler.TabIndex = 4
        Me.BoxToolEuler.TabStop = False
        Me.BoxToolEuler.Text = "Euler"
        '
        'TxtToolR1
        '
        Me.TxtToolR1.AllowSpace = False
        Me.TxtToolR1.BackColor = System.Drawing.Color.White
        Me.TxtToolR1.EvaluateExpression = False
        Me.TxtToolR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolR1.IsNumericalOnly = True
        Me.TxtToolR1.Location = New System.Drawing.Point(31, 31)
        Me.TxtToolR1.Name = "TxtToolR1"
        Me.TxtToolR1.ReadOnly = True
        Me.TxtToolR1.Size = New System.Drawing.Size(80, 22)
        Me.TxtToolR1.TabIndex = 0
        Me.TxtToolR1.Text = "0.0"
        Me.TxtToolR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolR2
        '
        Me.TxtToolR2.AllowSpace = False
        Me.TxtToolR2.BackColor = System.Drawing.Color.White
        Me.TxtToolR2.EvaluateExpression = False
        Me.TxtToolR2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolR2.IsNumericalOnly = True
        Me.TxtToolR2.Location = New System.Drawing.Point(31, 59)
        Me.TxtToolR2.Name = "TxtToolR2"
        Me.TxtToolR2.ReadOnly = True
        Me.TxtToolR2.Size = New System.Drawing.Size(80, 22)
        Me.TxtToolR2.TabIndex = 1
        Me.TxtToolR2.Text = "0.0"
        Me.TxtToolR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolR3
        '
        Me.TxtToolR3.AllowSpace = False
        Me.TxtToolR3.BackColor = System.Drawing.Color.White
        Me.TxtToolR3.EvaluateExpression = False
        Me.TxtToolR3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolR3.IsNumericalOnly = True
        Me.TxtToolR3.Location = New System.Drawing.Point(31, 87)
        Me.TxtToolR3.Name = "TxtToolR3"
        Me.TxtToolR3.ReadOnly = True
        Me.TxtToolR3.Size = New System.Drawing.Size(80, 22)
        Me.TxtToolR3.TabIndex = 2
        Me.TxtToolR3.Text = "0.0"
        Me.TxtToolR3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabToolEulerRot1
        '
        Me.LabToolEulerRot1.ForeColor = System.Drawing.Color.Black
        Me.LabToolEulerRot1.Location = New System.Drawing.Point(3, 31)
        Me.LabToolEulerRot1.Name = "LabToolEulerRot1"
        Me.LabToolEulerRot1.Size = New System.Drawing.Size(25, 22)
        Me.LabToolEulerRot1.TabIndex = 41
        Me.LabToolEulerRot1.Text = "R1"
        Me.LabToolEulerRot1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabToolEulerRot2
        '
        Me.LabToolEulerRot2.ForeColor = System.Drawing.Color.Black
        Me.LabToolEulerRot2.Location = New System.Drawing.Point(3, 59)
        Me.LabToolEulerRot2.Name = "LabToolEulerRot2"
        Me.LabToolEulerRot2.Size = New System.Drawing.Size(25, 22)
        Me.LabToolEulerRot2.TabIndex = 41
        Me.LabToolEulerRot2.Text = "R2"
        Me.LabToolEulerRot2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabToolEulerRot3
        '
        Me.LabToolEulerRot3.ForeColor = System.Drawing.Color.Black
        Me.LabToolEulerRot3.Location = New System.Drawing.Point(3, 87)
        Me.LabToolEulerRot3.Name = "LabToolEulerRot3"
        Me.LabToolEulerRot3.Size = New System.Drawing.Size(25, 22)
        Me.LabToolEulerRot3.TabIndex = 41
        Me.LabToolEulerRot3.Text = "R3"
        Me.LabToolEulerRot3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabToolWkp
        '
        Me.LabToolWkp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolWkp.ForeColor = System.Drawing.Color.Black
        Me.LabToolWkp.Location = New System.Drawing.Point(4, 88)
        Me.LabToolWkp.Name = "LabToolWkp"
        Me.LabToolWkp.Size = New System.Drawing.Size(231, 19)
        Me.LabToolWkp.TabIndex = 41
        Me.LabToolWkp.Text = "Tool Workplane"
        Me.LabToolWkp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabToolWkpCS
        '
        Me.LabToolWkpCS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolWkpCS.ForeColor = System.Drawing.Color.Black
        Me.LabToolWkpCS.Location = New System.Drawing.Point(4, 27)
        Me.LabToolWkpCS.Name = "LabToolWkpCS"
        Me.LabToolWkpCS.Size = New System.Drawing.Size(229, 19)
        Me.LabToolWkpCS.TabIndex = 41
        Me.LabToolWkpCS.Text = "Tool workplane Coordinate System"
        Me.LabToolWkpCS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CboToolFrame
        '
        Me.CboToolFrame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboToolFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboToolFrame.FormattingEnabled = True
        Me.CboToolFrame.Location = New System.Drawing.Point(4, 110)
        Me.CboToolFrame.Name = "CboToolFrame"
        Me.CboToolFrame.Size = New System.Drawing.Size(231, 24)
        Me.CboToolFrame.TabIndex = 1
        '
        'Cbo6thAxisWkp
        '
        Me.Cbo6thAxisWkp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo6thAxisWkp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo6thAxisWkp.FormattingEnabled = True
        Me.Cbo6thAxisWkp.Location = New System.Drawing.Point(4, 49)
        Me.Cbo6thAxisWkp.Name = "Cbo6thAxisWkp"
        Me.Cbo6thAxisWkp.Size = New System.Drawing.Size(231, 24)
        Me.Cbo6thAxisWkp.TabIndex = 0
        '
        'PicTool
        '
        Me.PicTool.Image = CType(resources.GetObject("PicTool.Image"), System.Drawing.Image)
        Me.PicTool.Location = New System.Drawing.Point(237, 8)
        Me.PicTool.Name = "PicTool"
        Me.PicTool.Size = New System.Drawing.Size(172, 176)
        Me.PicTool.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicTool.TabIndex = 45
        Me.PicTool.TabStop = False
        '
        'ButClose
        '
        Me.ButClose.Location = New System.Drawing.Point(748, 360)
        Me.ButClose.Name = "ButClose"
        Me.ButClose.Size = New System.Drawing.Size(84, 38)
        Me.ButClose.TabIndex = 6
        Me.ButClose.Text = "Close"
        Me.ButClose.UseVisualStyleBackColor = True
        '
        'BoxBaseWorkplane
        '
        Me.BoxBaseWorkplane.Controls.Add(Me.ChkBaseUseCurrentToolWkp)
        Me.BoxBaseWorkplane.Controls.Add(Me.BoxBaseOrigin)
        Me.BoxBaseWorkplane.Controls.Add(Me.BoxBaseQuat)
        Me.BoxBaseWorkplane.Controls.Add(Me.BoxBaseEuler)
        Me.BoxBaseWorkplane.Controls.Add(Me.LabBaseWkp)
        Me.BoxBaseWorkplane.Controls.Add(Me.LabBaseWkpCS)
        Me.BoxBaseWorkplane.Controls.Add(Me.CboOriginWkp)
        Me.BoxBaseWorkplane.Controls.Add(Me.CboWorldWkp)
        Me.BoxBaseWorkplane.Controls.Add(Me.PicBase)
        Me.BoxBaseWorkplane.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxBaseWorkplane.ForeColor = System.Drawing.Color.Blue
        Me.BoxBaseWorkplane.Location = New System.Drawing.Point(4, 2)
        Me.BoxBaseWorkplane.Name = "BoxBaseWorkplane"
        Me.BoxBaseWorkplane.Size = New System.Drawing.Size(410, 324)
        Me.BoxBaseWorkplane.TabIndex = 0
        Me.BoxBaseWorkplane.TabStop = False
        Me.BoxBaseWorkplane.Text = "Base Workplane"
        '
        'ChkBaseUseCurrentToolWkp
        '
        Me.ChkBaseUseCurrentToolWkp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBaseUseCurrentToolWkp.ForeColor = System.Drawing.Color.Black
        Me.ChkBaseUseCurrentToolWkp.Location = New System.Drawing.Point(4, 139)
        Me.ChkBaseUseCurrentToolWkp.Name = "ChkBaseUseCurrentToolWkp"
        Me.ChkBaseUseCurrentToolWkp.Size = New System.Drawing.Size(231, 17)
        Me.ChkBaseUseCurrentToolWkp.TabIndex = 2
        Me.ChkBaseUseCurrentToolWkp.Text = "Use Current Tool Workplane"
        Me.ChkBaseUseCurrentToolWkp.UseVisualStyleBackColor = True
        '
        'BoxBaseOrigin
        '
        Me.BoxBaseOrigin.Controls.Add(Me.TxtBaseX)
        Me.BoxBaseOrigin.Controls.Add(Me.TxtBaseY)
        Me.BoxBaseOrigin.Controls.Add(Me.TxtBaseZ)
        Me.BoxBaseOrigin.Controls.Add(Me.Label3)
        Me.BoxBaseOrigin.Controls.Add(Me.Label4)
        Me.BoxBaseOrigin.Controls.Add(Me.Label5)
        Me.BoxBaseOrigin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxBaseOrigin.ForeColor = System.Drawing.Color.Blue
        Me.BoxBaseOrigin.Location = New System.Drawing.Point(5, 184)
        Me.BoxBaseOrigin.Name = "BoxBaseOrigin"
        Me.BoxBaseOrigin.Size = New System.Drawing.Size(137, 133)
        Me.BoxBaseOrigin.TabIndex = 3
        Me.BoxBaseOrigin.TabStop = False
        Me.BoxBaseOrigin.Text = "Origin"
        '
        'TxtBaseX
        '
        Me.TxtBaseX.AllowSpace = False
        Me.TxtBaseX.BackColor = System.Drawing.Color.White
        Me.TxtBaseX.EvaluateExpression = False
        Me.TxtBaseX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBaseX.IsNumericalOnly = True
        Me.TxtBaseX.Location = New System.Drawing.Point(34, 31)
        Me.TxtBaseX.Name = "TxtBaseX"
        Me.TxtBaseX.ReadOnly = True
        Me.TxtBaseX.Size = New System.Drawing.Size(90, 22)
        Me.TxtBaseX.TabIndex = 0
        Me.TxtBaseX.Text = "0.0"
        Me.TxtBaseX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtBaseY
        '
        Me.TxtBaseY.AllowSpace = False
        Me.TxtBaseY.BackColor = System.Drawing.Color.White
        Me.TxtBaseY.EvaluateExpression = False
        Me.TxtBaseY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBaseY.IsNumericalOnly = True
        Me.TxtBaseY.Location = New System.Drawing.Point(34, 59)
        Me.TxtBaseY.Name = "TxtBaseY"
        Me.TxtBaseY.ReadOnly = True
        Me.TxtBaseY.Size = New System.Drawing.Size(90, 22)
        Me.TxtBaseY.TabIndex = 1
        Me.TxtBaseY.Text = "0.0"
        Me.TxtBaseY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtBaseZ
        '
        Me.TxtBaseZ.AllowSpace = False
        Me.TxtBaseZ.BackColor = System.Drawing.Color.White
        Me.TxtBaseZ.EvaluateExpression = False
        Me.TxtBaseZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBaseZ.IsNumericalOnly = True
        Me.TxtBaseZ.Location = New System.Drawing.Point(34, 87)
        Me.TxtBaseZ.Name = "TxtBaseZ"
        Me.TxtBaseZ.ReadOnly = True
        Me.TxtBaseZ.Size = New System.Drawing.Size(90, 22)
        Me.TxtBaseZ.TabIndex = 2
        Me.TxtBaseZ.Text = "0.0"
        Me.TxtBaseZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(6, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 22)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Z"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(6, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(22, 22)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(6, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(22, 22)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Y"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BoxBaseQuat
        '
        Me.BoxBaseQuat.Controls.Add(Me.TxtBaseQ1)
        Me.BoxBaseQuat.Controls.Add(Me.TxtBaseQ4)
        Me.BoxBaseQuat.Controls.Add(Me.TxtBaseQ3)
        Me.BoxBaseQuat.Controls.Add(Me.TxtBaseQ2)
        Me.BoxBaseQuat.Controls.Add(Me.LabBaseQ4)
        Me.BoxBaseQuat.Controls.Add(Me.LabBaseQ3)
        Me.BoxBaseQuat.Controls.Add(Me.LabBaseQ2)
        Me.BoxBaseQuat.Controls.Add(Me.LabBaseQ1)
        Me.BoxBaseQuat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxBaseQuat.ForeColor = System.Drawing.Color.Blue
        Me.BoxBaseQuat.Location = New System.Drawing.Point(271, 184)
        Me.BoxBaseQuat.Name = "BoxBaseQuat"
        Me.BoxBaseQuat.Size = New System.Drawing.Size(133, 133)
        Me.BoxBaseQuat.TabIndex = 5
        Me.BoxBaseQuat.TabStop = False
        Me.BoxBaseQuat.Text = "Quaternions/AxisAngle"
        '
        'TxtBaseQ1
        '
        Me.TxtBaseQ1.AllowSpace = False
        Me.TxtBaseQ1.BackColor = System.Drawing.Color.White
        Me.TxtBaseQ1.EvaluateExpression = False
        Me.TxtBaseQ1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBaseQ1.IsNumericalOnly = True
        Me.TxtBaseQ1.Location = New System.Drawing.Point(34, 19)
        Me.TxtBaseQ1.Name = "TxtBaseQ1"
        Me.TxtBaseQ1.ReadOnly = True
        Me.TxtBaseQ1.Size = New System.Drawing.Size(93, 22)
        Me.TxtBaseQ1.TabIndex = 0
        Me.TxtBaseQ1.Text = "0.0"
        Me.TxtBaseQ1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtBaseQ4
        '
        Me.TxtBaseQ4.AllowSpace = False
        Me.TxtBaseQ4.BackColor = System.Drawing.Color.White
        Me.TxtBaseQ4.EvaluateExpression = False
        Me.TxtBaseQ4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBaseQ4.IsNumericalOnly = True
        Me.TxtBaseQ4.Location = New System.Drawing.Point(34, 103)
        Me.TxtBaseQ4.Name = "TxtBaseQ4"
        Me.TxtBaseQ4.ReadOnly = True
        Me.TxtBaseQ4.Size = New System.Drawing.Size(93, 22)
        Me.TxtBaseQ4.TabIndex = 3
        Me.TxtBaseQ4.Text = "0.0"
        Me.TxtBaseQ4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtBaseQ3
        '
        Me.TxtBaseQ3.AllowSpace = False
        Me.TxtBaseQ3.BackColor = System.Drawing.Color.White
        Me.TxtBaseQ3.EvaluateExpression = False
        Me.TxtBaseQ3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBaseQ3.IsNumericalOnly = True
        Me.TxtBaseQ3.Location = New System.Drawing.Point(34, 75)
        Me.TxtBaseQ3.Name = "TxtBaseQ3"
        Me.TxtBaseQ3.ReadOnly = True
        Me.TxtBaseQ3.Size = New System.Drawing.Size(93, 22)
        Me.TxtBaseQ3.TabIndex = 2
        Me.TxtBaseQ3.Text = "0.0"
        Me.TxtBaseQ3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtBaseQ2
        '
        Me.TxtBaseQ2.AllowSpace = False
        Me.TxtBaseQ2.BackColor = System.Drawing.Color.White
        Me.TxtBaseQ2.EvaluateExpression = False
        Me.TxtBaseQ2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBaseQ2.IsNumericalOnly = True
        Me.TxtBaseQ2.Location = New System.Drawing.Point(34, 47)
        Me.TxtBaseQ2.Name = "TxtBaseQ2"
        Me.TxtBaseQ2.ReadOnly = True
        Me.TxtBaseQ2.Size = New System.Drawing.Size(93, 22)
        Me.TxtBaseQ2.TabIndex = 1
        Me.TxtBaseQ2.Text = "0.0"
        Me.TxtBaseQ2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabBaseQ4
        '
        Me.LabBaseQ4.ForeColor = System.Drawing.Color.Black
        Me.LabBaseQ4.Location = New System.Drawing.Point(6, 103)
        Me.LabBaseQ4.Name = "LabBaseQ4"
        Me.LabBaseQ4.Size = New System.Drawing.Size(27, 22)
        Me.LabBaseQ4.TabIndex = 41
        Me.LabBaseQ4.Text = "Q4"
        Me.LabBaseQ4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabBaseQ3
        '
        Me.LabBaseQ3.ForeColor = System.Drawing.Color.Black
        Me.LabBaseQ3.Location = New System.Drawing.Point(6, 75)
        Me.LabBaseQ3.Name = "LabBaseQ3"
        Me.LabBaseQ3.Size = New System.Drawing.Size(27, 22)
        Me.LabBaseQ3.TabIndex = 41
        Me.LabBaseQ3.Text = "Q3"
        Me.LabBaseQ3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabBaseQ2
        '
        Me.LabBaseQ2.ForeColor = System.Drawing.Color.Black
        Me.LabBaseQ2.Location = New System.Drawing.Point(6, 47)
        Me.LabBaseQ2.Name = "LabBaseQ2"
        Me.LabBaseQ2.Size = New System.Drawing.Size(27, 22)
        Me.LabBaseQ2.TabIndex = 41
        Me.LabBaseQ2.Text = "Q2"
        Me.LabBaseQ2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabBaseQ1
        '
        Me.LabBaseQ1.ForeColor = System.Drawing.Color.Black
        Me.LabBaseQ1.Location = New System.Drawing.Point(6, 19)
        Me.LabBaseQ1.Name = "LabBaseQ1"
        Me.LabBaseQ1.Size = New System.Drawing.Size(27, 22)
        Me.LabBaseQ1.TabIndex = 41
        Me.LabBaseQ1.Text = "Q1"
        Me.LabBaseQ1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BoxBaseEuler
        '
        Me.BoxBaseEuler.Controls.Add(Me.TxtBaseR1)
        Me.BoxBaseEuler.Controls.Add(Me.TxtBaseR2)
        Me.BoxBaseEuler.Controls.Add(Me.TxtBaseR3)
        Me.BoxBaseEuler.Controls.Add(Me.LabBaseEulerRot1)
        Me.BoxBaseEuler.Controls.Add(Me.LabBaseEulerRot2)
        Me.BoxBaseEuler.Controls.Add(Me.LabBaseEulerRot3)
        Me.BoxBaseEuler.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxBaseEuler.ForeColor = System.Drawing.Color.Blue
        Me.BoxBaseEuler.Location = New System.Drawing.Point(148, 184)
        Me.BoxBaseEuler.Name = "BoxBaseEuler"
        Me.BoxBaseEuler.Size = New System.Drawing.Size(117, 133)
        Me.BoxBaseEuler.TabIndex = 4
        Me.BoxBaseEuler.TabStop = False
        Me.BoxBaseEuler.Text = "Euler"
        '
        'TxtBaseR1
        '
        Me.TxtBaseR1.AllowSpace = False
        Me.TxtBaseR1.BackColor = System.Drawing.Color.White
        Me.TxtBaseR1.EvaluateExpression = False
        Me.TxtBaseR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBaseR1.IsNumericalOnly = True
        Me.TxtBaseR1.Location = New System.Drawing.Point(31, 31)
        Me.TxtBaseR1.Name = "TxtBaseR1"
        Me.TxtBaseR1.ReadOnly = True
        Me.TxtBaseR1.Size = New System.Drawing.Size(80, 22)
        Me.TxtBaseR1.TabIndex = 0
        Me.TxtBaseR1.Text = "0.0"
        Me.TxtBaseR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtBaseR2
        '
        Me.TxtBaseR2.AllowSpace = False
        Me.TxtBaseR2.BackColor = System.Drawing.Color.White
        Me.TxtBaseR2.EvaluateExpression = False
        Me.TxtBaseR2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBaseR2.IsNumericalOnly = True
        Me.TxtBaseR2.Location = New System.Drawing.Point(31, 59)
        Me.TxtBaseR2.Name = "TxtBaseR2"
        Me.TxtBaseR2.ReadOnly = True
        Me.TxtBaseR2.Size = New System.Drawing.Size(80, 22)
        Me.TxtBaseR2.TabIndex = 1
        Me.TxtBaseR2.Text = "0.0"
        Me.TxtBaseR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtBaseR3
        '
        Me.TxtBaseR3.AllowSpace = False
        Me.TxtBaseR3.BackColor = System.Drawing.Color.White
        Me.TxtBaseR3.EvaluateExpression = False
        Me.TxtBaseR3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBaseR3.IsNumericalOnly = True
        Me.TxtBaseR3.Location = New System.Drawing.Point(31, 87)
        Me.TxtBaseR3.Name = "TxtBaseR3"
        Me.TxtBaseR3.ReadOnly = True
        Me.TxtBaseR3.Size = New System.Drawing.Size(80, 22)
        Me.TxtBaseR3.TabIndex = 2
        Me.TxtBaseR3.Text = "0.0"
        Me.TxtBaseR3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabBaseEulerRot1
        '
        Me.LabBaseEulerRot1.ForeColor = System.Drawing.Color.Black
        Me.LabBaseEulerRot1.Location = New System.Drawing.Point(3, 31)
        Me.LabBaseEulerRot1.Name = "LabBaseEulerRot1"
        Me.LabBaseEulerRot1.Size = New System.Drawing.Size(25, 22)
        Me.LabBaseEulerRot1.TabIndex = 41
        Me.LabBaseEulerRot1.Text = "R1"
        Me.LabBaseEulerRot1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabBaseEulerRot2
        '
        Me.LabBaseEulerRot2.ForeColor = System.Drawing.Color.Black
        Me.LabBaseEulerRot2.Location = New System.Drawing.Point(3, 59)
        Me.LabBaseEulerRot2.Name = "LabBaseEulerRot2"
        Me.LabBaseEulerRot2.Size = New System.Drawing.Size(25, 22)
        Me.LabBaseEulerRot2.TabIndex = 41
        Me.LabBaseEulerRot2.Text = "R2"
        Me.LabBaseEulerRot2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabBaseEulerRot3
        '
        Me.LabBaseEulerRot3.ForeColor = System.Drawing.Color.Black
        Me.LabBaseEulerRot3.Location = New System.Drawing.Point(3, 87)
        Me.LabBaseEulerRot3.Name = "LabBaseEulerRot3"
        Me.LabBaseEulerRot3.Size = New System.Drawing.Size(25, 22)
        Me.LabBaseEulerRot3.TabIndex = 41
        Me.LabBaseEulerRot3.Text = "R3"
        Me.LabBaseEulerRot3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabBaseWkp
        '
        Me.LabBaseWkp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabBaseWkp.ForeColor = System.Drawing.Color.Black
        Me.LabBaseWkp.Location = New System.Drawing.Point(4, 87)
        Me.LabBaseWkp.Name = "LabBaseWkp"
        Me.LabBaseWkp.Size = New System.Drawing.Size(229, 19)
        Me.LabBaseWkp.TabIndex = 41
        Me.LabBaseWkp.Text = "Base Workplane"
        Me.LabBaseWkp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabBaseWkpCS
        '
        Me.LabBaseWkpCS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabBaseWkpCS.ForeColor = System.Drawing.Color.Black
        Me.LabBaseWkpCS.Location = New System.Drawing.Point(4, 26)
        Me.LabBaseWkpCS.Name = "LabBaseWkpCS"
        Me.LabBaseWkpCS.Size = New System.Drawing.Size(229, 19)
        Me.LabBaseWkpCS.TabIndex = 41
        Me.LabBaseWkpCS.Text = "Base Workplane Coordinate System"
        Me.LabBaseWkpCS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CboOriginWkp
        '
        Me.CboOriginWkp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboOriginWkp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboOriginWkp.FormattingEnabled = True
        Me.CboOriginWkp.Location = New System.Drawing.Point(4, 109)
        Me.CboOriginWkp.Name = "CboOriginWkp"
        Me.CboOriginWkp.Size = New System.Drawing.Size(231, 24)
        Me.CboOriginWkp.TabIndex = 1
        '
        'CboWorldWkp
        '
        Me.CboWorldWkp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboWorldWkp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboWorldWkp.FormattingEnabled = True
        Me.CboWorldWkp.Location = New System.Drawing.Point(4, 48)
        Me.CboWorldWkp.Name = "CboWorldWkp"
        Me.CboWorldWkp.Size = New System.Drawing.Size(231, 24)
        Me.CboWorldWkp.TabIndex = 0
        '
        'PicBase
        '
        Me.PicBase.Image = CType(resources.GetObject("PicBase.Image"), System.Drawing.Image)
        Me.PicBase.Location = New System.Drawing.Point(237, 8)
        Me.PicBase.Name = "PicBase"
        Me.PicBase.Size = New System.Drawing.Size(172, 176)
        Me.PicBase.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicBase.TabIndex = 46
        Me.PicBase.TabStop = False
        '
        'LabZeroWarning
        '
        Me.LabZeroWarning.ForeColor = System.Drawing.Color.Red
        Me.LabZeroWarning.Location = New System.Drawing.Point(4, 407)
        Me.LabZeroWarning.Name = "LabZeroWarning"
        Me.LabZeroWarning.Size = New System.Drawing.Size(828, 18)
        Me.LabZeroWarning.TabIndex = 45
        Me.LabZeroWarning.Text = "Warning: Ensure the robot is at its calibration position when calculating the wor" & _
    "kplanes"
        Me.LabZeroWarning.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ButSendToUserParametersList
        '
        Me.ButSendToUserParametersList.Location = New System.Drawing.Point(523, 360)
        Me.ButSendToUserParametersList.Name = "ButSendToUserParametersList"
        Me.ButSendToUserParametersList.Size = New System.Drawing.Size(219, 39)
        Me.ButSendToUserParametersList.TabIndex = 5
        Me.ButSendToUserParametersList.Text = "Copy to user parameters list"
        Me.ButSendToUserParametersList.UseVisualStyleBackColor = True
        '
        'ChkTransferTool
        '
        Me.ChkTransferTool.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkTransferTool.Checked = True
        Me.ChkTransferTool.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkTransferTool.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkTransferTool.ForeColor = System.Drawing.Color.Black
        Me.ChkTransferTool.Location = New System.Drawing.Point(419, 383)
        Me.ChkTransferTool.Name = "ChkTransferTool"
        Me.ChkTransferTool.Size = New System.Drawing.Size(102, 17)
        Me.ChkTransferTool.TabIndex = 4
        Me.ChkTransferTool.Text = "Tool"
        Me.ChkTransferTool.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkTransferTool.UseVisualStyleBackColor = True
        '
        'ChkTransferBase
        '
        Me.ChkTransferBase.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkTransferBase.Checked = True
        Me.ChkTransferBase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkTransferBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkTransferBase.ForeColor = System.Drawing.Color.Black
        Me.ChkTransferBase.Location = New System.Drawing.Point(419, 363)
        Me.ChkTransferBase.Name = "ChkTransferBase"
        Me.ChkTransferBase.Size = New System.Drawing.Size(102, 17)
        Me.ChkTransferBase.TabIndex = 3
        Me.ChkTransferBase.Text = "Base"
        Me.ChkTransferBase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkTransferBase.UseVisualStyleBackColor = True
        '
        'CboWorkplaneToCreate
        '
        Me.CboWorkplaneToCreate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboWorkplaneToCreate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboWorkplaneToCreate.FormattingEnabled = True
        Me.CboWorkplaneToCreate.Location = New System.Drawing.Point(68, 16)
        Me.CboWorkplaneToCreate.Name = "CboWorkplaneToCreate"
        Me.CboWorkplaneToCreate.Size = New System.Drawing.Size(230, 24)
        Me.CboWorkplaneToCreate.TabIndex = 1
        '
        'ButCreateRobotWorkplane
        '
        Me.ButCreateRobotWorkplane.ForeColor = System.Drawing.Color.Black
        Me.ButCreateRobotWorkplane.Location = New System.Drawing.Point(148, 45)
        Me.ButCreateRobotWorkplane.Name = "ButCreateRobotWorkplane"
        Me.ButCreateRobotWorkplane.Size = New System.Drawing.Size(150, 28)
        Me.ButCreateRobotWorkplane.TabIndex = 2
        Me.ButCreateRobotWorkplane.Text = "Create"
        Me.ButCreateRobotWorkplane.UseVisualStyleBackColor = True
        '
        'BoxRobotWorkplane
        '
        Me.BoxRobotWorkplane.Controls.Add(Me.ButGotoToCalibrationPosition)
        Me.BoxRobotWorkplane.Controls.Add(Me.CboWorkplaneToCreate)
        Me.BoxRobotWorkplane.Controls.Add(Me.ButCreateRobotWorkplane)
        Me.BoxRobotWorkplane.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxRobotWorkplane.ForeColor = System.Drawing.Color.Blue
        Me.BoxRobotWorkplane.Location = New System.Drawing.Point(4, 326)
        Me.BoxRobotWorkplane.Name = "BoxRobotWorkplane"
        Me.BoxRobotWorkplane.Size = New System.Drawing.Size(304, 80)
        Me.BoxRobotWorkplane.TabIndex = 2
        Me.BoxRobotWorkplane.TabStop = False
        Me.BoxRobotWorkplane.Text = "Robot Workplanes"
        '
        'ButGotoToCalibrationPosition
        '
        Me.ButGotoToCalibrationPosition.ForeColor = System.Drawing.Color.Black
        Me.ButGotoToCalibrationPosition.Image = My.Resources.resPictures.RobotZero48_1
        Me.ButGotoToCalibrationPosition.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButGotoToCalibrationPosition.Location = New System.Drawing.Point(6, 16)
        Me.ButGotoToCalibrationPosition.Name = "ButGotoToCalibrationPosition"
        Me.ButGotoToCalibrationPosition.Size = New System.Drawing.Size(56, 56)
        Me.ButGotoToCalibrationPosition.TabIndex = 0
        Me.ButGotoToCalibrationPosition.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButGotoToCalibrationPosition.UseVisualStyleBackColor = True
        '
        'frmWorkplaneCalculation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(838, 429)
        Me.Controls.Add(Me.BoxRobotWorkplane)
        Me.Controls.Add(Me.ButSendToUserParametersList)
        Me.Controls.Add(Me.BoxBaseWorkplane)
        Me.Controls.Add(Me.ButClose)
        Me.Controls.Add(Me.BoxToolWorkplane)
        Me.Controls.Add(Me.ChkTransferTool)
        Me.Controls.Add(Me.ChkTransferBase)
        Me.Controls.Add(Me.LabZeroWarning)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWorkplaneCalculation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Robot Workplanes Calculation"
        Me.BoxToolWorkplane.ResumeLayout(False)
        Me.BoxToolOrigin.ResumeLayout(False)
        Me.BoxToolOrigin.PerformLayout()
        Me.BoxToolQuat.ResumeLayout(False)
        Me.BoxToolQuat.PerformLayout()
        Me.BoxToolEuler.ResumeLayout(False)
        Me.BoxToolEuler.PerformLayout()
        CType(Me.PicTool, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BoxBaseWorkplane.ResumeLayout(False)
        Me.BoxBaseOrigin.ResumeLayout(False)
        Me.BoxBaseOrigin.PerformLayout()
        Me.BoxBaseQuat.ResumeLayout(False)
        Me.BoxBaseQuat.PerformLayout()
        Me.BoxBaseEuler.ResumeLayout(False)
        Me.BoxBaseEuler.PerformLayout()
        CType(Me.PicBase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BoxRobotWorkplane.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BoxToolWorkplane As System.Windows.Forms.GroupBox
    Friend WithEvents CboToolFrame As System.Windows.Forms.ComboBox
    Friend WithEvents Cbo6thAxisWkp As System.Windows.Forms.ComboBox
    Friend WithEvents ButClose As System.Windows.Forms.Button
    Friend WithEvents LabToolEulerRot3 As System.Windows.Forms.Label
    Friend WithEvents LabToolZ As System.Windows.Forms.Label
    Friend WithEvents LabToolEulerRot2 As System.Windows.Forms.Label
    Friend WithEvents LabToolY As System.Windows.Forms.Label
    Friend WithEvents LabToolEulerRot1 As System.Windows.Forms.Label
    Friend WithEvents LabToolX As System.Windows.Forms.Label
    Friend WithEvents LabToolWkp As System.Windows.Forms.Label
    Friend WithEvents LabToolWkpCS As System.Windows.Forms.Label
    Friend WithEvents TxtToolR3 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtToolZ As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtToolR2 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtToolY As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtToolR1 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtToolX As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents BoxToolEuler As System.Windows.Forms.GroupBox
    Friend WithEvents BoxToolQuat As System.Windows.Forms.GroupBox
    Friend WithEvents TxtToolQ1 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtToolQ4 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabToolQ4 As System.Windows.Forms.Label
    Friend WithEvents TxtToolQ3 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabToolQ3 As System.Windows.Forms.Label
    Friend WithEvents LabToolQ2 As System.Windows.Forms.Label
    Friend WithEvents LabToolQ1 As System.Windows.Forms.Label
    Friend WithEvents TxtToolQ2 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents BoxToolOrigin As System.Windows.Forms.GroupBox
    Friend WithEvents BoxBaseWorkplane As System.Windows.Forms.GroupBox
    Friend WithEvents BoxBaseOrigin As System.Windows.Forms.GroupBox
    Friend WithEvents TxtBaseX As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtBaseY As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtBaseZ As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BoxBaseQuat As System.Windows.Forms.GroupBox
    Friend WithEvents TxtBaseQ1 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtBaseQ4 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtBaseQ3 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtBaseQ2 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabBaseQ4 As System.Windows.Forms.Label
    Friend WithEvents LabBaseQ3 As System.Windows.Forms.Label
    Friend WithEvents LabBaseQ2 As System.Windows.Forms.Label
    Friend WithEvents LabBaseQ1 As System.Windows.Forms.Label
    Friend WithEvents BoxBaseEuler As System.Windows.Forms.GroupBox
    Friend WithEvents TxtBaseR1 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtBaseR2 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtBaseR3 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabBaseEulerRot1 As System.Windows.Forms.Label
    Friend WithEvents LabBaseEulerRot2 As System.Windows.Forms.Label
    Friend WithEvents LabBaseEulerRot3 As System.Windows.Forms.Label
    Friend WithEvents LabBaseWkp As System.Windows.Forms.Label
    Friend WithEvents LabBaseWkpCS As System.Windows.Forms.Label
    Friend WithEvents CboOriginWkp As System.Windows.Forms.ComboBox
    Friend WithEvents CboWorldWkp As System.Windows.Forms.ComboBox
    Friend WithEvents ChkToolUseCurrentToolWkp As System.Windows.Forms.CheckBox
    Friend WithEvents PicTool As System.Windows.Forms.PictureBox
    Friend WithEvents PicBase As System.Windows.Forms.PictureBox
    Friend WithEvents LabZeroWarning As System.Windows.Forms.Label
    Friend WithEvents ButSendToUserParametersList As System.Windows.Forms.Button
    Friend WithEvents ChkBaseUseCurrentToolWkp As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTransferTool As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTransferBase As System.Windows.Forms.CheckBox
    Friend WithEvents CboWorkplaneToCreate As System.Windows.Forms.ComboBox
    Friend WithEvents ButCreateRobotWorkplane As System.Windows.Forms.Button
    Friend WithEvents BoxRobotWorkplane As System.Windows.Forms.GroupBox
    Friend WithEvents ButGotoToCalibrationPosition As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
