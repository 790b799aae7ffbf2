Partial Class frmRobotConfiguration
    Inherits System.Windows.Forms.Form

    'Remarque : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Me.GrpHomeExternal.Controls.Add(Me.TxtHomeE9)
        Me.GrpHomeExternal.Controls.Add(Me.Label50)
        Me.GrpHomeExternal.Controls.Add(Me.TxtHomeE4)
        Me.GrpHomeExternal.Controls.Add(Me.Label49)
        Me.GrpHomeExternal.Controls.Add(Me.TxtHomeE5)
        Me.GrpHomeExternal.Controls.Add(Me.Label48)
        Me.GrpHomeExternal.Controls.Add(Me.TxtHomeE1)
        Me.GrpHomeExternal.Controls.Add(Me.Label46)
        Me.GrpHomeExternal.Controls.Add(Me.TxtHomeE6)
        Me.GrpHomeExternal.Controls.Add(Me.Label45)
        Me.GrpHomeExternal.Controls.Add(Me.TxtHomeE2)
        Me.GrpHomeExternal.Controls.Add(Me.Label44)
        Me.GrpHomeExternal.Controls.Add(Me.TxtHomeE3)
        Me.GrpHomeExternal.Controls.Add(Me.Label41)
        Me.GrpHomeExternal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpHomeExternal.ForeColor = System.Drawing.Color.Blue
        Me.GrpHomeExternal.Location = New System.Drawing.Point(196, 67)
        Me.GrpHomeExternal.Name = "GrpHomeExternal"
        Me.GrpHomeExternal.Size = New System.Drawing.Size(351, 105)
        Me.GrpHomeExternal.TabIndex = 4
        Me.GrpHomeExternal.TabStop = False
        Me.GrpHomeExternal.Text = "External axes"
        '
        'TxtHomeE10
        '
        Me.TxtHomeE10.AllowSpace = False
        Me.TxtHomeE10.BackColor = System.Drawing.Color.White
        Me.TxtHomeE10.EvaluateExpression = True
        Me.TxtHomeE10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeE10.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeE10.IsNumericalOnly = True
        Me.TxtHomeE10.Location = New System.Drawing.Point(282, 22)
        Me.TxtHomeE10.Name = "TxtHomeE10"
        Me.TxtHomeE10.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeE10.TabIndex = 9
        Me.TxtHomeE10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.Location = New System.Drawing.Point(3, 24)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(28, 17)
        Me.Label47.TabIndex = 10
        Me.Label47.Text = "E1"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtHomeE11
        '
        Me.TxtHomeE11.AllowSpace = False
        Me.TxtHomeE11.BackColor = System.Drawing.Color.White
        Me.TxtHomeE11.EvaluateExpression = True
        Me.TxtHomeE11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeE11.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeE11.IsNumericalOnly = True
        Me.TxtHomeE11.Location = New System.Drawing.Point(282, 48)
        Me.TxtHomeE11.Name = "TxtHomeE11"
        Me.TxtHomeE11.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeE11.TabIndex = 10
        Me.TxtHomeE11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.Location = New System.Drawing.Point(252, 76)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(28, 17)
        Me.Label54.TabIndex = 32
        Me.Label54.Text = "E12"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtHomeE7
        '
        Me.TxtHomeE7.AllowSpace = False
        Me.TxtHomeE7.BackColor = System.Drawing.Color.White
        Me.TxtHomeE7.EvaluateExpression = True
        Me.TxtHomeE7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeE7.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeE7.IsNumericalOnly = True
        Me.TxtHomeE7.Location = New System.Drawing.Point(199, 22)
        Me.TxtHomeE7.Name = "TxtHomeE7"
        Me.TxtHomeE7.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeE7.TabIndex = 6
        Me.TxtHomeE7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label53
        '
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Location = New System.Drawing.Point(252, 50)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(28, 17)
        Me.Label53.TabIndex = 31
        Me.Label53.Text = "E11"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtHomeE12
        '
        Me.TxtHomeE12.AllowSpace = False
        Me.TxtHomeE12.BackColor = System.Drawing.Color.White
        Me.TxtHomeE12.EvaluateExpression = True
        Me.TxtHomeE12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeE12.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeE12.IsNumericalOnly = True
        Me.TxtHomeE12.Location = New System.Drawing.Point(282, 74)
        Me.TxtHomeE12.Name = "TxtHomeE12"
        Me.TxtHomeE12.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeE12.TabIndex = 11
        Me.TxtHomeE12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label52
        '
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.Location = New System.Drawing.Point(252, 24)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(28, 17)
        Me.Label52.TabIndex = 29
        Me.Label52.Text = "E10"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtHomeE8
        '
        Me.TxtHomeE8.AllowSpace = False
        Me.TxtHomeE8.BackColor = System.Drawing.Color.White
        Me.TxtHomeE8.EvaluateExpression = True
        Me.TxtHomeE8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeE8.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeE8.IsNumericalOnly = True
        Me.TxtHomeE8.Location = New System.Drawing.Point(199, 48)
        Me.TxtHomeE8.Name = "TxtHomeE8"
        Me.TxtHomeE8.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeE8.TabIndex = 7
        Me.TxtHomeE8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label51
        '
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Black
        Me.Label51.Location = New System.Drawing.Point(3, 76)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(28, 17)
        Me.Label51.TabIndex = 10
        Me.Label51.Text = "E3"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtHomeE9
        '
        Me.TxtHomeE9.AllowSpace = False
        Me.TxtHomeE9.BackColor = System.Drawing.Color.White
        Me.TxtHomeE9.EvaluateExpression = True
        Me.TxtHomeE9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeE9.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeE9.IsNumericalOnly = True
        Me.TxtHomeE9.Location = New System.Drawing.Point(199, 74)
        Me.TxtHomeE9.Name = "TxtHomeE9"
        Me.TxtHomeE9.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeE9.TabIndex = 8
        Me.TxtHomeE9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label50
        '
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.Black
        Me.Label50.Location = New System.Drawing.Point(3, 50)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(28, 17)
        Me.Label50.TabIndex = 10
        Me.Label50.Text = "E2"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtHomeE4
        '
        Me.TxtHomeE4.AllowSpace = False
        Me.TxtHomeE4.BackColor = System.Drawing.Color.White
        Me.TxtHomeE4.EvaluateExpression = True
        Me.TxtHomeE4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeE4.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeE4.IsNumericalOnly = True
        Me.TxtHomeE4.Location = New System.Drawing.Point(116, 22)
        Me.TxtHomeE4.Name = "TxtHomeE4"
        Me.TxtHomeE4.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeE4.TabIndex = 3
        Me.TxtHomeE4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.Color.Black
        Me.Label49.Location = New System.Drawing.Point(86, 76)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(28, 17)
        Me.Label49.TabIndex = 10
        Me.Label49.Text = "E6"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtHomeE5
        '
        Me.TxtHomeE5.AllowSpace = False
        Me.TxtHomeE5.BackColor = System.Drawing.Color.White
        Me.TxtHomeE5.EvaluateExpression = True
        Me.TxtHomeE5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeE5.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeE5.IsNumericalOnly = True
        Me.TxtHomeE5.Location = New System.Drawing.Point(116, 48)
        Me.TxtHomeE5.Name = "TxtHomeE5"
        Me.TxtHomeE5.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeE5.TabIndex = 4
        Me.TxtHomeE5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label48
        '
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(86, 50)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(28, 17)
        Me.Label48.TabIndex = 10
        Me.Label48.Text = "E5"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtHomeE1
        '
        Me.TxtHomeE1.AllowSpace = False
        Me.TxtHomeE1.BackColor = System.Drawing.Color.White
        Me.TxtHomeE1.EvaluateExpression = True
        Me.TxtHomeE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeE1.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeE1.IsNumericalOnly = True
        Me.TxtHomeE1.Location = New System.Drawing.Point(33, 22)
        Me.TxtHomeE1.Name = "TxtHomeE1"
        Me.TxtHomeE1.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeE1.TabIndex = 0
        Me.TxtHomeE1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.Black
        Me.Label46.Location = New System.Drawing.Point(86, 24)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(28, 17)
        Me.Label46.TabIndex = 10
        Me.Label46.Text = "E4"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtHomeE6
        '
        Me.TxtHomeE6.AllowSpace = False
        Me.TxtHomeE6.BackColor = System.Drawing.Color.White
        Me.TxtHomeE6.EvaluateExpression = True
        Me.TxtHomeE6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeE6.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeE6.IsNumericalOnly = True
        Me.TxtHomeE6.Location = New System.Drawing.Point(116, 74)
        Me.TxtHomeE6.Name = "TxtHomeE6"
        Me.TxtHomeE6.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeE6.TabIndex = 5
        Me.TxtHomeE6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Black
        Me.Label45.Location = New System.Drawing.Point(169, 76)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(28, 17)
        Me.Label45.TabIndex = 34
        Me.Label45.Text = "E9"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtHomeE2
        '
        Me.TxtHomeE2.AllowSpace = False
        Me.TxtHomeE2.BackColor = System.Drawing.Color.White
        Me.TxtHomeE2.EvaluateExpression = True
        Me.TxtHomeE2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeE2.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeE2.IsNumericalOnly = True
        Me.TxtHomeE2.Location = New System.Drawing.Point(33, 48)
        Me.TxtHomeE2.Name = "TxtHomeE2"
        Me.TxtHomeE2.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeE2.TabIndex = 1
        Me.TxtHomeE2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Black
        Me.Label44.Location = New System.Drawing.Point(169, 50)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(28, 17)
        Me.Label44.TabIndex = 33
        Me.Label44.Text = "E8"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtHomeE3
        '
        Me.TxtHomeE3.AllowSpace = False
        Me.TxtHomeE3.BackColor = System.Drawing.Color.White
        Me.TxtHomeE3.EvaluateExpression = True
        Me.TxtHomeE3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeE3.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeE3.IsNumericalOnly = True
        Me.TxtHomeE3.Location = New System.Drawing.Point(33, 74)
        Me.TxtHomeE3.Name = "TxtHomeE3"
        Me.TxtHomeE3.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeE3.TabIndex = 2
        Me.TxtHomeE3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Black
        Me.Label41.Location = New System.Drawing.Point(169, 24)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(28, 17)
        Me.Label41.TabIndex = 30
        Me.Label41.Text = "E7"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPageSimulation
        '
        Me.TabPageSimulation.Controls.Add(Me.BoxIKSolver)
        Me.TabPageSimulation.Controls.Add(Me.BoxToolChangeSequence)
        Me.TabPageSimulation.Controls.Add(Me.ChkLinkedMotionA2A3)
        Me.TabPageSimulation.Controls.Add(Me.BoxExternalAxes)
        Me.TabPageSimulation.Controls.Add(Me.BoxToolChange)
        Me.TabPageSimulation.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSimulation.Name = "TabPageSimulation"
        Me.TabPageSimulation.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSimulation.Size = New System.Drawing.Size(575, 472)
        Me.TabPageSimulation.TabIndex = 4
        Me.TabPageSimulation.Text = "Simulation"
        Me.TabPageSimulation.UseVisualStyleBackColor = True
        '
        'BoxIKSolver
        '
        Me.BoxIKSolver.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxIKSolver.Controls.Add(Me.PictureBox6)
        Me.BoxIKSolver.Controls.Add(Me.PictureBox5)
        Me.BoxIKSolver.Controls.Add(Me.PictureBox4)
        Me.BoxIKSolver.Controls.Add(Me.LabIKPieperInfo)
        Me.BoxIKSolver.Controls.Add(Me.LabIKSimpostInfo)
        Me.BoxIKSolver.Controls.Add(Me.RadIKPieper)
        Me.BoxIKSolver.Controls.Add(Me.RadIKSimPost1)
        Me.BoxIKSolver.Controls.Add(Me.LabIKGenericInfo)
        Me.BoxIKSolver.Controls.Add(Me.RadIKSimPost2)
        Me.BoxIKSolver.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxIKSolver.ForeColor = System.Drawing.Color.Blue
        Me.BoxIKSolver.Location = New System.Drawing.Point(6, 6)
        Me.BoxIKSolver.Name = "BoxIKSolver"
        Me.BoxIKSolver.Size = New System.Drawing.Size(563, 93)
        Me.BoxIKSolver.TabIndex = 0
        Me.BoxIKSolver.TabStop = False
        Me.BoxIKSolver.Text = "Inverse kinematic solver"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.resIcon.Info32x32_1
        Me.PictureBox6.Location = New System.Drawing.Point(110, 68)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox6.TabIndex = 43
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.resIcon.Info32x32_1
        Me.PictureBox5.Location = New System.Drawing.Point(110, 45)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.TabIndex = 43
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.resIcon.Info32x32_1
        Me.PictureBox4.Location = New System.Drawing.Point(110, 22)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 43
        Me.PictureBox4.TabStop = False
        '
        'LabIKPieperInfo
        '
        Me.LabIKPieperInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabIKPieperInfo.ForeColor = System.Drawing.Color.DimGray
        Me.LabIKPieperInfo.Location = New System.Drawing.Point(128, 65)
        Me.LabIKPieperInfo.Name = "LabIKPieperInfo"
        Me.LabIKPieperInfo.Size = New System.Drawing.Size(429, 25)
        Me.LabIKPieperInfo.TabIndex = 13
        Me.LabIKPieperInfo.Text = "Compatible with 6 axis industrial robots only (no external axes)"
        Me.LabIKPieperInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabIKSimpostInfo
        '
        Me.LabIKSimpostInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabIKSimpostInfo.ForeColor = System.Drawing.Color.DimGray
        Me.LabIKSimpostInfo.Location = New System.Drawing.Point(128, 19)
        Me.LabIKSimpostInfo.Name = "LabIKSimpostInfo"
        Me.LabIKSimpostInfo.Size = New System.Drawing.Size(429, 25)
        Me.LabIKSimpostInfo.TabIndex = 13
        Me.LabIKSimpostInfo.Text = "For robots with or without external axes"
        Me.LabIKSimpostInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadIKPieper
        '
        Me.RadIKPieper.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadIKPieper.ForeColor = System.Drawing.Color.Black
        Me.RadIKPieper.Location = New System.Drawing.Point(12, 67)
        Me.RadIKPieper.Name = "RadIKPieper"
        Me.RadIKPieper.Size = New System.Drawing.Size(95, 21)
        Me.RadIKPieper.TabIndex = 1
        Me.RadIKPieper.Text = "Pieper"
        Me.RadIKPieper.UseVisualStyleBackColor = True
        '
        'RadIKSimPost1
        '
        Me.RadIKSimPost1.Checked = True
        Me.RadIKSimPost1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadIKSimPost1.ForeColor = System.Drawing.Color.Black
        Me.RadIKSimPost1.Location = New System.Drawing.Point(12, 21)
        Me.RadIKSimPost1.Name = "RadIKSimPost1"
        Me.RadIKSimPost1.Size = New System.Drawing.Size(95, 21)
        Me.RadIKSimPost1.TabIndex = 0
        Me.RadIKSimPost1.TabStop = True
        Me.RadIKSimPost1.Text = "SimPost 1"
        Me.RadIKSimPost1.UseVisualStyleBackColor = True
        '
        'LabIKGenericInfo
        '
        Me.LabIKGenericInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabIKGenericInfo.ForeColor = System.Drawing.Color.DimGray
        Me.LabIKGenericInfo.Location = New System.Drawing.Point(128, 42)
        Me.LabIKGenericInfo.Name = "LabIKGenericInfo"
        Me.LabIKGenericInfo.Size = New System.Drawing.Size(429, 25)
        Me.LabIKGenericInfo.TabIndex = 13
        Me.LabIKGenericInfo.Text = "For robots with or without external axes"
        Me.LabIKGenericInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadIKSimPost2
        '
        Me.RadIKSimPost2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadIKSimPost2.ForeColor = System.Drawing.Color.Black
        Me.RadIKSimPost2.Location = New System.Drawing.Point(12, 44)
        Me.RadIKSimPost2.Name = "RadIKSimPost2"
        Me.RadIKSimPost2.Size = New System.Drawing.Size(95, 21)
        Me.RadIKSimPost2.TabIndex = 2
        Me.RadIKSimPost2.Text = "SimPost 2"
        Me.RadIKSimPost2.UseVisualStyleBackColor = True
        '
        'BoxToolChangeSequence
        '
        Me.BoxToolChangeSequence.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxToolChangeSequence.Controls.Add(Me.ButToolChangeSequenceLoad)
        Me.BoxToolChangeSequence.Controls.Add(Me.ButToolChangeSequenceDelete)
        Me.BoxToolChangeSequence.Controls.Add(Me.ListToolChangeSequence)
        Me.BoxToolChangeSequence.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxToolChangeSequence.ForeColor = System.Drawing.Color.Blue
        Me.BoxToolChangeSequence.Location = New System.Drawing.Point(472, 353)
        Me.BoxToolChangeSequence.Name = "BoxToolChangeSequence"
        Me.BoxToolChangeSequence.Size = New System.Drawing.Size(261, 119)
        Me.BoxToolChangeSequence.TabIndex = 21
        Me.BoxToolChangeSequence.TabStop = False
        Me.BoxToolChangeSequence.Text = "Tool change sequence"
        Me.BoxToolChangeSequence.Visible = False
        '
        'ButToolChangeSequenceLoad
        '
        Me.ButToolChangeSequenceLoad.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolChangeSequenceLoad.Image = My.Resources.resIcon.Open24_1
        Me.ButToolChangeSequenceLoad.Location = New System.Drawing.Point(6, 20)
        Me.ButToolChangeSequenceLoad.Name = "ButToolChangeSequenceLoad"
        Me.ButToolChangeSequenceLoad.Size = New System.Drawing.Size(36, 36)
        Me.ButToolChangeSequenceLoad.TabIndex = 2
        Me.ButToolChangeSequenceLoad.UseVisualStyleBackColor = True
        '
        'ButToolChangeSequenceDelete
        '
        Me.ButToolChangeSequenceDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolChangeSequenceDelete.Image = My.Resources.resIcon.Delete24_1
        Me.ButToolChangeSequenceDelete.Location = New System.Drawing.Point(6, 62)
        Me.ButToolChangeSequenceDelete.Name = "ButToolChangeSequenceDelete"
        Me.ButToolChangeSequenceDelete.Size = New System.Drawing.Size(36, 36)
        Me.ButToolChangeSequenceDelete.TabIndex = 2
        Me.ButToolChangeSequenceDelete.UseVisualStyleBackColor = True
        '
        'ListToolChangeSequence
        '
        Me.ListToolChangeSequence.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListToolChangeSequence.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ListToolChangeSequence.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListToolChangeSequence.FormattingEnabled = True
        Me.ListToolChangeSequence.Location = New System.Drawing.Point(48, 20)
        Me.ListToolChangeSequence.Name = "ListToolChangeSequence"
        Me.ListToolChangeSequence.Size = New System.Drawing.Size(207, 95)
        Me.ListToolChangeSequence.TabIndex = 0
        '
        'ChkLinkedMotionA2A3
        '
        Me.ChkLinkedMotionA2A3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkLinkedMotionA2A3.ForeColor = System.Drawing.Color.Black
        Me.ChkLinkedMotionA2A3.Location = New System.Drawing.Point(6, 449)
        Me.ChkLinkedMotionA2A3.Name = "ChkLinkedMotionA2A3"
        Me.ChkLinkedMotionA2A3.Size = New System.Drawing.Size(563, 17)
        Me.ChkLinkedMotionA2A3.TabIndex = 3
        Me.ChkLinkedMotionA2A3.Text = "Simulate linked motion between robot axes 2 and 3"
        Me.ChkLinkedMotionA2A3.UseVisualStyleBackColor = True
        '
        'BoxExternalAxes
        '
        Me.BoxExternalAxes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxExternalAxes.Controls.Add(Me.GrpManualExternalAxis)
        Me.BoxExternalAxes.Controls.Add(Me.GrpModulo)
        Me.BoxExternalAxes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxExternalAxes.ForeColor = System.Drawing.Color.Blue
        Me.BoxExternalAxes.Location = New System.Drawing.Point(6, 231)
        Me.BoxExternalAxes.Name = "BoxExternalAxes"
        Me.BoxExternalAxes.Size = New System.Drawing.Size(563, 138)
        Me.BoxExternalAxes.TabIndex = 2
        Me.BoxExternalAxes.TabStop = False
        Me.BoxExternalAxes.Text = "External axes"
        '
        'GrpManualExternalAxis
        '
        Me.GrpManualExternalAxis.Controls.Add(Me.ChkIsControlledAxisE7)
        Me.GrpManualExternalAxis.Controls.Add(Me.ChkIsControlledAxisE8)
        Me.GrpManualExternalAxis.Controls.Add(Me.ChkIsControlledAxisE12)
        Me.GrpManualExternalAxis.Controls.Add(Me.ChkIsControlledAxisE11)
        Me.GrpManualExternalAxis.Controls.Add(Me.ChkIsControlledAxisE6)
        Me.GrpManualExternalAxis.Controls.Add(Me.ChkIsControlledAxisE5)
        Me.GrpManualExternalAxis.Controls.Add(Me.ChkIsControlledAxisE2)
        Me.GrpManualExternalAxis.Controls.Add(Me.ChkIsControlledAxisE1)
        Me.GrpManualExternalAxis.Controls.Add(Me.ChkIsControlledAxisE3)
        Me.GrpManualExternalAxis.Controls.Add(Me.ChkIsControlledAxisE4)
        Me.GrpManualExternalAxis.Controls.Add(Me.ChkIsControlledAxisE10)
        Me.GrpManualExternalAxis.Controls.Add(Me.ChkIsControlledAxisE9)
        Me.GrpManualExternalAxis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpManualExternalAxis.ForeColor = System.Drawing.Color.Blue
        Me.GrpManualExternalAxis.Location = New System.Drawing.Point(215, 17)
        Me.GrpManualExternalAxis.Name = "GrpManualExternalAxis"
        Me.GrpManualExternalAxis.Size = New System.Drawing.Size(203, 116)
        Me.GrpManualExternalAxis.TabIndex = 1
        Me.GrpManualExternalAxis.TabStop = False
        Me.GrpManualExternalAxis.Text = "Controlled axes"
        '
        'ChkIsControlledAxisE7
        '
        Me.ChkIsControlledAxisE7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkIsControlledAxisE7.ForeColor = System.Drawing.Color.Black
        Me.ChkIsControlledAxisE7.Location = New System.Drawing.Point(104, 20)
        Me.ChkIsControlledAxisE7.Name = "ChkIsControlledAxisE7"
        Me.ChkIsControlledAxisE7.Size = New System.Drawing.Size(47, 17)
        Me.ChkIsControlledAxisE7.TabIndex = 6
        Me.ChkIsControlledAxisE7.Text = "E7"
        Me.ChkIsControlledAxisE7.UseVisualStyleBackColor = True
        '
        'ChkIsControlledAxisE8
        '
        Me.ChkIsControlledAxisE8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkIsControlledAxisE8.ForeColor = System.Drawing.Color.Black
        Me.ChkIsControlledAxisE8.Location = New System.Drawing.Point(104, 38)
        Me.ChkIsControlledAxisE8.Name = "ChkIsControlledAxisE8"
        Me.ChkIsControlledAxisE8.Size = New System.Drawing.Size(47, 17)
        Me.ChkIsControlledAxisE8.TabIndex = 7
        Me.ChkIsControlledAxisE8.Text = "E8"
        Me.ChkIsControlledAxisE8.UseVisualStyleBackColor = True
        '
        'ChkIsControlledAxisE12
        '
        Me.ChkIsControlledAxisE12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkIsControlledAxisE12.ForeColor = System.Drawing.Color.Black
        Me.ChkIsControlledAxisE12.Location = New System.Drawing.Point(153, 56)
        Me.ChkIsControlledAxisE12.Name = "ChkIsControlledAxisE12"
        Me.ChkIsControlledAxisE12.Size = New System.Drawing.Size(45, 17)
        Me.ChkIsControlledAxisE12.TabIndex = 11
        Me.ChkIsControlledAxisE12.Text = "E12"
        Me.ChkIsControlledAxisE12.UseVisualStyleBackColor = True
        '
        'ChkIsControlledAxisE11
        '
        Me.ChkIsControlledAxisE11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkIsControlledAxisE11.ForeColor = System.Drawing.Color.Black
        Me.ChkIsControlledAxisE11.Location = New System.Drawing.Point(153, 38)
        Me.ChkIsControlledAxisE11.Name = "ChkIsControlledAxisE11"
        Me.ChkIsControlledAxisE11.Size = New System.Drawing.Size(45, 17)
        Me.ChkIsControlledAxisE11.TabIndex = 10
        Me.ChkIsControlledAxisE11.Text = "E11"
        Me.ChkIsControlledAxisE11.UseVisualStyleBackColor = True
        '
        'ChkIsControlledAxisE6
        '
        Me.ChkIsControlledAxisE6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkIsControlledAxisE6.ForeColor = System.Drawing.Color.Black
        Me.ChkIsControlledAxisE6.Location = New System.Drawing.Point(55, 56)
        Me.ChkIsControlledAxisE6.Name = "ChkIsControlledAxisE6"
        Me.ChkIsControlledAxisE6.Size = New System.Drawing.Size(47, 17)
        Me.ChkIsControlledAxisE6.TabIndex = 5
        Me.ChkIsControlledAxisE6.Text = "E6"
        Me.ChkIsControlledAxisE6.UseVisualStyleBackColor = True
        '
        'ChkIsControlledAxisE5
        '
        Me.ChkIsControlledAxisE5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkIsControlledAxisE5.ForeColor = System.Drawing.Color.Black
        Me.ChkIsControlledAxisE5.Location = New System.Drawing.Point(55, 38)
        Me.ChkIsControlledAxisE5.Name = "ChkIsControlledAxisE5"
        Me.ChkIsControlledAxisE5.Size = New System.Drawing.Size(47, 17)
        Me.ChkIsControlledAxisE5.TabIndex = 4
        Me.ChkIsControlledAxisE5.Text = "E5"
        Me.ChkIsControlledAxisE5.UseVisualStyleBackColor = True
        '
        'ChkIsControlledAxisE2
        '
        Me.ChkIsControlledAxisE2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkIsControlledAxisE2.ForeColor = System.Drawing.Color.Black
        Me.ChkIsControlledAxisE2.Location = New System.Drawing.Point(6, 38)
        Me.ChkIsControlledAxisE2.Name = "ChkIsControlledAxisE2"
        Me.ChkIsControlledAxisE2.Size = New System.Drawing.Size(47, 17)
        Me.ChkIsControlledAxisE2.TabIndex = 1
        Me.ChkIsControlledAxisE2.Text = "E2"
        Me.ChkIsControlledAxisE2.UseVisualStyleBackColor = True
        '
        'ChkIsControlledAxisE1
        '
        Me.ChkIsControlledAxisE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkIsControlledAxisE1.ForeColor = System.Drawing.Color.Black
        Me.ChkIsControlledAxisE1.Location = New System.Drawing.Point(6, 20)
        Me.ChkIsControlledAxisE1.Name = "ChkIsControlledAxisE1"
        Me.ChkIsControlledAxisE1.Size = New System.Drawing.Size(47, 17)
        Me.ChkIsControlledAxisE1.TabIndex = 0
        Me.ChkIsControlledAxisE1.Text = "E1"
        Me.ChkIsControlledAxisE1.UseVisualStyleBackColor = True
        '
        'ChkIsControlledAxisE3
        '
        Me.ChkIsControlledAxisE3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkIsControlledAxisE3.ForeColor = System.Drawing.Color.Black
        Me.ChkIsControlledAxisE3.Location = New System.Drawing.Point(6, 56)
        Me.ChkIsControlledAxisE3.Name = "ChkIsControlledAxisE3"
        Me.ChkIsControlledAxisE3.Size = New System.Drawing.Size(47, 17)
        Me.ChkIsControlledAxisE3.TabIndex = 2
        Me.ChkIsControlledAxisE3.Text = "E3"
        Me.ChkIsControlledAxisE3.UseVisualStyleBackColor = True
        '
        'ChkIsControlledAxisE4
        '
        Me.ChkIsControlledAxisE4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkIsControlledAxisE4.ForeColor = System.Drawing.Color.Black
        Me.ChkIsControlledAxisE4.Location = New System.Drawing.Point(55, 20)
        Me.ChkIsControlledAxisE4.Name = "ChkIsControlledAxisE4"
        Me.ChkIsControlledAxisE4.Size = New System.Drawing.Size(47, 17)
        Me.ChkIsControlledAxisE4.TabIndex = 3
        Me.ChkIsControlledAxisE4.Text = "E4"
        Me.ChkIsControlledAxisE4.UseVisualStyleBackColor = True
        '
        'ChkIsControlledAxisE10
        '
        Me.ChkIsControlledAxisE10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkIsControlledAxisE10.ForeColor = System.Drawing.Color.Black
        Me.ChkIsControlledAxisE10.Location = New System.Drawing.Point(153, 20)
        Me.ChkIsControlledAxisE10.Name = "ChkIsControlledAxisE10"
        Me.ChkIsControlledAxisE10.Size = New System.Drawing.Size(45, 17)
        Me.ChkIsControlledAxisE10.TabIndex = 9
        Me.ChkIsControlledAxisE10.Text = "E10"
        Me.ChkIsControlledAxisE10.UseVisualStyleBackColor = True
        '
        'ChkIsControlledAxisE9
        '
        Me.ChkIsControlledAxisE9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkIsControlledAxisE9.ForeColor = System.Drawing.Color.Black
        Me.ChkIsControlledAxisE9.Location = New System.Drawing.Point(104, 56)
        Me.ChkIsControlledAxisE9.Name = "ChkIsControlledAxisE9"
        Me.ChkIsControlledAxisE9.Size = New System.Drawing.Size(47, 17)
        Me.ChkIsControlledAxisE9.TabIndex = 8
        Me.ChkIsControlledAxisE9.Text = "E9"
        Me.ChkIsControlledAxisE9.UseVisualStyleBackColor = True
        '
        'GrpModulo
        '
        Me.GrpModulo.Controls.Add(Me.ChkModuloE12)
        Me.GrpModulo.Controls.Add(Me.ChkModuloE11)
        Me.GrpModulo.Controls.Add(Me.ChkModuloE8)
        Me.GrpModulo.Controls.Add(Me.ChkModuloE6)
        Me.GrpModulo.Controls.Add(Me.ChkModuloE5)
        Me.GrpModulo.Controls.Add(Me.ChkModuloE4)
        Me.GrpModulo.Controls.Add(Me.ChkModuloE3)
        Me.GrpModulo.Controls.Add(Me.ChkModuloE2)
        Me.GrpModulo.Controls.Add(Me.ChkModuloE1)
        Me.GrpModulo.Controls.Add(Me.ChkModuloE9)
        Me.GrpModulo.Controls.Add(Me.ChkModuloE7)
        Me.GrpModulo.Controls.Add(Me.ChkModuloE10)
        Me.GrpModulo.Controls.Add(Me.ChkModulateBetweenToolpathWithSameTool)
        Me.GrpModulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpModulo.ForeColor = System.Drawing.Color.Blue
        Me.GrpModulo.Location = New System.Drawing.Point(6, 17)
        Me.GrpModulo.Name = "GrpModulo"
        Me.GrpModulo.Size = New System.Drawing.Size(203, 116)
        Me.GrpModulo.TabIndex = 0
        Me.GrpModulo.TabStop = False
        Me.GrpModulo.Text = "Modulo"
        '
        'ChkModuloE12
        '
        Me.ChkModuloE12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkModuloE12.ForeColor = System.Drawing.Color.Black
        Me.ChkModuloE12.Location = New System.Drawing.Point(151, 56)
        Me.ChkModuloE12.Name = "ChkModuloE12"
        Me.ChkModuloE12.Size = New System.Drawing.Size(47, 17)
        Me.ChkModuloE12.TabIndex = 11
        Me.ChkModuloE12.Text = "E12"
        Me.ChkModuloE12.UseVisualStyleBackColor = True
        '
        'ChkModuloE11
        '
        Me.ChkModuloE11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkModuloE11.ForeColor = System.Drawing.Color.Black
        Me.ChkModuloE11.Location = New System.Drawing.Point(151, 38)
        Me.ChkModuloE11.Name = "ChkModuloE11"
        Me.ChkModuloE11.Size = New System.Drawing.Size(47, 17)
        Me.ChkModuloE11.TabIndex = 10
        Me.ChkModuloE11.Text = "E11"
        Me.ChkModuloE11.UseVisualStyleBackColor = True
        '
        'ChkModuloE8
        '
        Me.ChkModuloE8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkModuloE8.ForeColor = System.Drawing.Color.Black
        Me.ChkModuloE8.Location = New System.Drawing.Point(104, 37)
        Me.ChkModuloE8.Name = "ChkModuloE8"
        Me.ChkModuloE8.Size = New System.Drawing.Size(47, 17)
        Me.ChkModuloE8.TabIndex = 7
        Me.ChkModuloE8.Text = "E8"
        Me.ChkModuloE8.UseVisualStyleBackColor = True
        '
        'ChkModuloE6
        '
        Me.ChkModuloE6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkModuloE6.ForeColor = System.Drawing.Color.Black
        Me.ChkModuloE6.Location = New System.Drawing.Point(55, 56)
        Me.ChkModuloE6.Name = "ChkModuloE6"
        Me.ChkModuloE6.Size = New System.Drawing.Size(47, 17)
        Me.ChkModuloE6.TabIndex = 5
        Me.ChkModuloE6.Text = "E6"
        Me.ChkModuloE6.UseVisualStyleBackColor = True
        '
        'ChkModuloE5
        '
        Me.ChkModuloE5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkModuloE5.ForeColor = System.Drawing.Color.Black
        Me.ChkModuloE5.Location = New System.Drawing.Point(55, 37)
        Me.ChkModuloE5.Name = "ChkModuloE5"
        Me.ChkModuloE5.Size = New System.Drawing.Size(47, 17)
        Me.ChkModuloE5.TabIndex = 4
        Me.ChkModuloE5.Text = "E5"
        Me.ChkModuloE5.UseVisualStyleBackColor = True
        '
        'ChkModuloE4
        '
        Me.ChkModuloE4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkModuloE4.ForeColor = System.Drawing.Color.Black
        Me.ChkModuloE4.Location = New System.Drawing.Point(55, 19)
        Me.ChkModuloE4.Name = "ChkModuloE4"
        Me.ChkModuloE4.Size = New System.Drawing.Size(47, 17)
        Me.ChkModuloE4.TabIndex = 3
        Me.ChkModuloE4.Text = "E4"
        Me.ChkModuloE4.UseVisualStyleBackColor = True
        '
        'ChkModuloE3
        '
        Me.ChkModuloE3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkModuloE3.ForeColor = System.Drawing.Color.Black
        Me.ChkModuloE3.Location = New System.Drawing.Point(6, 56)
        Me.ChkModuloE3.Name = "ChkModuloE3"
        Me.ChkModuloE3.Size = New System.Drawing.Size(47, 17)
        Me.ChkModuloE3.TabIndex = 2
        Me.ChkModuloE3.Text = "E3"
        Me.ChkModuloE3.UseVisualStyleBackColor = True
        '
        'ChkModuloE2
        '
        Me.ChkModuloE2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkModuloE2.ForeColor = System.Drawing.Color.Black
        Me.ChkModuloE2.Location = New System.Drawing.Point(6, 38)
        Me.ChkModuloE2.Name = "ChkModuloE2"
        Me.ChkModuloE2.Size = New System.Drawing.Size(47, 17)
        Me.ChkModuloE2.TabIndex = 1
        Me.ChkModuloE2.Text = "E2"
        Me.ChkModuloE2.UseVisualStyleBackColor = True
        '
        'ChkModuloE1
        '
        Me.ChkModuloE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkModuloE1.ForeColor = System.Drawing.Color.Black
        Me.ChkModuloE1.Location = New System.Drawing.Point(6, 20)
        Me.ChkModuloE1.Name = "ChkModuloE1"
        Me.ChkModuloE1.Size = New System.Drawing.Size(47, 17)
        Me.ChkModuloE1.TabIndex = 0
        Me.ChkModuloE1.Text = "E1"
        Me.ChkModuloE1.UseVisualStyleBackColor = True
        '
        'ChkModuloE9
        '
        Me.ChkModuloE9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkModuloE9.ForeColor = System.Drawing.Color.Black
        Me.ChkModuloE9.Location = New System.Drawing.Point(104, 56)
        Me.ChkModuloE9.Name = "ChkModuloE9"
        Me.ChkModuloE9.Size = New System.Drawing.Size(47, 17)
        Me.ChkModuloE9.TabIndex = 8
        Me.ChkModuloE9.Text = "E9"
        Me.ChkModuloE9.UseVisualStyleBackColor = True
        '
        'ChkModuloE7
        '
        Me.ChkModuloE7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkModuloE7.ForeColor = System.Drawing.Color.Black
        Me.ChkModuloE7.Location = New System.Drawing.Point(104, 19)
        Me.ChkModuloE7.Name = "ChkModuloE7"
        Me.ChkModuloE7.Size = New System.Drawing.Size(47, 17)
        Me.ChkModuloE7.TabIndex = 6
        Me.ChkModuloE7.Text = "E7"
        Me.ChkModuloE7.UseVisualStyleBackColor = True
        '
        'ChkModuloE10
        '
        Me.ChkModuloE10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkModuloE10.ForeColor = System.Drawing.Color.Black
        Me.ChkModuloE10.Location = New System.Drawing.Point(151, 20)
        Me.ChkModuloE10.Name = "ChkModuloE10"
        Me.ChkModuloE10.Size = New System.Drawing.Size(47, 17)
        Me.ChkModuloE10.TabIndex = 9
        Me.ChkModuloE10.Text = "E10"
        Me.ChkModuloE10.UseVisualStyleBackColor = True
        '
        'ChkModulateBetweenToolpathWithSameTool
        '
        Me.ChkModulateBetweenToolpathWithSameTool.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkModulateBetweenToolpathWithSameTool.ForeColor = System.Drawing.Color.Black
        Me.ChkModulateBetweenToolpathWithSameTool.Location = New System.Drawing.Point(6, 72)
        Me.ChkModulateBetweenToolpathWithSameTool.Name = "ChkModulateBetweenToolpathWithSameTool"
        Me.ChkModulateBetweenToolpathWithSameTool.Size = New System.Drawing.Size(192, 40)
        Me.ChkModulateBetweenToolpathWithSameTool.TabIndex = 12
        Me.ChkModulateBetweenToolpathWithSameTool.Text = "Modulate between toolpath when using the same tool"
        Me.ChkModulateBetweenToolpathWithSameTool.UseVisualStyleBackColor = True
        '
        'BoxToolChange
        '
        Me.BoxToolChange.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxToolChange.Controls.Add(Me.ChkSimulateToolChangeAtHomeNoExternal)
        Me.BoxToolChange.Controls.Add(Me.ChkSimulateToolChangeAtHome)
        Me.BoxToolChange.Controls.Add(Me.PictureBox3)
        Me.BoxToolChange.Controls.Add(Me.TxtToolChangeSimulationSpeed)
        Me.BoxToolChange.Controls.Add(Me.LabToolChangeSimulationSpeedUnit)
        Me.BoxToolChange.Controls.Add(Me.LabToolChangeSimulationSpeed)
        Me.BoxToolChange.Controls.Add(Me.ChkSimulateToolDrop)
        Me.BoxToolChange.Controls.Add(Me.ChkSimulateToolChange)
        Me.BoxToolChange.Controls.Add(Me.ChkSimulateToolPick)
        Me.BoxToolChange.Controls.Add(Me.LabToolChangeInfo)
        Me.BoxToolChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxToolChange.ForeColor = System.Drawing.Color.Blue
        Me.BoxToolChange.Location = New System.Drawing.Point(6, 105)
        Me.BoxToolChange.Name = "BoxToolChange"
        Me.BoxToolChange.Size = New System.Drawing.Size(563, 120)
        Me.BoxToolChange.TabIndex = 1
        Me.BoxToolChange.TabStop = False
        Me.BoxToolChange.Text = "Tool change"
        '
        'ChkSimulateToolChangeAtHomeNoExternal
        '
        Me.ChkSimulateToolChangeAtHomeNoExternal.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSimulateToolChangeAtHomeNoExternal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkSimulateToolChangeAtHomeNoExternal.ForeColor = System.Drawing.Color.Black
        Me.ChkSimulateToolChangeAtHomeNoExternal.Location = New System.Drawing.Point(274, 39)
        Me.ChkSimulateToolChangeAtHomeNoExternal.Name = "ChkSimulateToolChangeAtHomeNoExternal"
        Me.ChkSimulateToolChangeAtHomeNoExternal.Size = New System.Drawing.Size(283, 17)
        Me.ChkSimulateToolChangeAtHomeNoExternal.TabIndex = 44
        Me.ChkSimulateToolChangeAtHomeNoExternal.Text = "Do not move external axes"
        Me.ChkSimulateToolChangeAtHomeNoExternal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSimulateToolChangeAtHomeNoExternal.UseVisualStyleBackColor = True
        '
        'ChkSimulateToolChangeAtHome
        '
        Me.ChkSimulateToolChangeAtHome.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSimulateToolChangeAtHome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkSimulateToolChangeAtHome.ForeColor = System.Drawing.Color.Black
        Me.ChkSimulateToolChangeAtHome.Location = New System.Drawing.Point(274, 21)
        Me.ChkSimulateToolChangeAtHome.Name = "ChkSimulateToolChangeAtHome"
        Me.ChkSimulateToolChangeAtHome.Size = New System.Drawing.Size(283, 17)
        Me.ChkSimulateToolChangeAtHome.TabIndex = 3
        Me.ChkSimulateToolChangeAtHome.Text = "Change tool at home point"
        Me.ChkSimulateToolChangeAtHome.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSimulateToolChangeAtHome.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.resIcon.Info32x32_1
        Me.PictureBox3.Location = New System.Drawing.Point(6, 88)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 43
        Me.PictureBox3.TabStop = False
        '
        'TxtToolChangeSimulationSpeed
        '
        Me.TxtToolChangeSimulationSpeed.AllowSpace = False
        Me.TxtToolChangeSimulationSpeed.BackColor = System.Drawing.Color.White
        Me.TxtToolChangeSimulationSpeed.EvaluateExpression = True
        Me.TxtToolChangeSimulationSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolChangeSimulationSpeed.ForeColor = System.Drawing.Color.Black
        Me.TxtToolChangeSimulationSpeed.IsNumericalOnly = True
        Me.TxtToolChangeSimulationSpeed.Location = New System.Drawing.Point(496, 59)
        Me.TxtToolChangeSimulationSpeed.Name = "TxtToolChangeSimulationSpeed"
        Me.TxtToolChangeSimulationSpeed.Size = New System.Drawing.Size(42, 20)
        Me.TxtToolChangeSimulationSpeed.TabIndex = 4
        Me.TxtToolChangeSimulationSpeed.Text = "20"
        Me.TxtToolChangeSimulationSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabToolChangeSimulationSpeedUnit
        '
        Me.LabToolChangeSimulationSpeedUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolChangeSimulationSpeedUnit.ForeColor = System.Drawing.Color.Black
        Me.LabToolChangeSimulationSpeedUnit.Location = New System.Drawing.Point(540, 59)
        Me.LabToolChangeSimulationSpeedUnit.Name = "LabToolChangeSimulationSpeedUnit"
        Me.LabToolChangeSimulationSpeedUnit.Size = New System.Drawing.Size(17, 20)
        Me.LabToolChangeSimulationSpeedUnit.TabIndex = 12
        Me.LabToolChangeSimulationSpeedUnit.Text = "%"
        Me.LabToolChangeSimulationSpeedUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabToolChangeSimulationSpeed
        '
        Me.LabToolChangeSimulationSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolChangeSimulationSpeed.ForeColor = System.Drawing.Color.Black
        Me.LabToolChangeSimulationSpeed.Location = New System.Drawing.Point(278, 59)
        Me.LabToolChangeSimulationSpeed.Name = "LabToolChangeSimulationSpeed"
        Me.LabToolChangeSimulationSpeed.Size = New System.Drawing.Size(212, 20)
        Me.LabToolChangeSimulationSpeed.TabIndex = 12
        Me.LabToolChangeSimulationSpeed.Text = "Simulation speed"
        Me.LabToolChangeSimulationSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChkSimulateToolDrop
        '
        Me.ChkSimulateToolDrop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkSimulateToolDrop.ForeColor = System.Drawing.Color.Black
        Me.ChkSimulateToolDrop.Location = New System.Drawing.Point(6, 57)
        Me.ChkSimulateToolDrop.Name = "ChkSimulateToolDrop"
        Me.ChkSimulateToolDrop.Size = New System.Drawing.Size(283, 17)
        Me.ChkSimulateToolDrop.TabIndex = 2
        Me.ChkSimulateToolDrop.Text = "Drop tool at end"
        Me.ChkSimulateToolDrop.UseVisualStyleBackColor = True
        '
        'ChkSimulateToolChange
        '
        Me.ChkSimulateToolChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkSimulateToolChange.ForeColor = System.Drawing.Color.Black
        Me.ChkSimulateToolChange.Location = New System.Drawing.Point(6, 39)
        Me.ChkSimulateToolChange.Name = "ChkSimulateToolChange"
        Me.ChkSimulateToolChange.Size = New System.Drawing.Size(283, 17)
        Me.ChkSimulateToolChange.TabIndex = 1
        Me.ChkSimulateToolChange.Text = "Intermediate tool change"
        Me.ChkSimulateToolChange.UseVisualStyleBackColor = True
        '
        'ChkSimulateToolPick
        '
        Me.ChkSimulateToolPick.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkSimulateToolPick.ForeColor = System.Drawing.Color.Black
        Me.ChkSimulateToolPick.Location = New System.Drawing.Point(6, 21)
        Me.ChkSimulateToolPick.Name = "ChkSimulateToolPick"
        Me.ChkSimulateToolPick.Size = New System.Drawing.Size(283, 17)
        Me.ChkSimulateToolPick.TabIndex = 0
        Me.ChkSimulateToolPick.Text = "Pick tool to start"
        Me.ChkSimulateToolPick.UseVisualStyleBackColor = True
        '
        'LabToolChangeInfo
        '
        Me.LabToolChangeInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabToolChangeInfo.ForeColor = System.Drawing.Color.DimGray
        Me.LabToolChangeInfo.Location = New System.Drawing.Point(26, 78)
        Me.LabToolChangeInfo.Name = "LabToolChangeInfo"
        Me.LabToolChangeInfo.Size = New System.Drawing.Size(534, 38)
        Me.LabToolChangeInfo.TabIndex = 13
        Me.LabToolChangeInfo.Text = "Tool change points need to be defined in the *.mtd file." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "See ""PowerMill > Help > Documentation > MTD User Guide"" " &
    "for more information."
        Me.LabToolChangeInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPageToolDatabase
        '
        Me.TabPageToolDatabase.Controls.Add(Me.GrpToolDatabaseInfo)
        Me.TabPageToolDatabase.Location = New System.Drawing.Point(4, 22)
        Me.TabPageToolDatabase.Name = "TabPageToolDatabase"
        Me.TabPageToolDatabase.Size = New System.Drawing.Size(575, 472)
        Me.TabPageToolDatabase.TabIndex = 5
        Me.TabPageToolDatabase.Text = "Tool"
        Me.TabPageToolDatabase.UseVisualStyleBackColor = True
        '
        'GrpToolDatabaseInfo
        '
        Me.GrpToolDatabaseInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpToolDatabaseInfo.Controls.Add(Me.RadToolFromDatabase)
        Me.GrpToolDatabaseInfo.Controls.Add(Me.RadToolsFromControler)
        Me.GrpToolDatabaseInfo.Controls.Add(Me.RadToolsFromSpindleCalibration)
        Me.GrpToolDatabaseInfo.Controls.Add(Me.GrpSpindleCalibration)
        Me.GrpToolDatabaseInfo.Controls.Add(Me.GrpToolDatabase)
        Me.GrpToolDatabaseInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpToolDatabaseInfo.ForeColor = System.Drawing.Color.Blue
        Me.GrpToolDatabaseInfo.Location = New System.Drawing.Point(6, 6)
        Me.GrpToolDatabaseInfo.Name = "GrpToolDatabaseInfo"
        Me.GrpToolDatabaseInfo.Size = New System.Drawing.Size(563, 462)
        Me.GrpToolDatabaseInfo.TabIndex = 0
        Me.GrpToolDatabaseInfo.TabStop = False
        Me.GrpToolDatabaseInfo.Text = "Use tool information from"
        '
        'RadToolFromDatabase
        '
        Me.RadToolFromDatabase.AutoSize = True
        Me.RadToolFromDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RadToolFromDatabase.ForeColor = System.Drawing.Color.Black
        Me.RadToolFromDatabase.Location = New System.Drawing.Point(11, 99)
        Me.RadToolFromDatabase.Name = "RadToolFromDatabase"
        Me.RadToolFromDatabase.Size = New System.Drawing.Size(93, 17)
        Me.RadToolFromDatabase.TabIndex = 3
        Me.RadToolFromDatabase.Text = "Tool database"
        Me.RadToolFromDatabase.UseVisualStyleBackColor = True
        '
        'RadToolsFromControler
        '
        Me.RadToolsFromControler.AutoSize = True
        Me.RadToolsFromControler.Checked = True
        Me.RadToolsFromControler.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RadToolsFromControler.ForeColor = System.Drawing.Color.Black
        Me.RadToolsFromControler.Location = New System.Drawing.Point(11, 19)
        Me.RadToolsFromControler.Name = "RadToolsFromControler"
        Me.RadToolsFromControler.Size = New System.Drawing.Size(100, 17)
        Me.RadToolsFromControler.TabIndex = 0
        Me.RadToolsFromControler.TabStop = True
        Me.RadToolsFromControler.Text = "Robot controller"
        Me.RadToolsFromControler.UseVisualStyleBackColor = True
        '
        'RadToolsFromSpindleCalibration
        '
        Me.RadToolsFromSpindleCalibration.AutoSize = True
    End Sub

End Class
