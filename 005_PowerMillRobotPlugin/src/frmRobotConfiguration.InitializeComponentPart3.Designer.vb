Partial Class frmRobotConfiguration
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRobotConfiguration))
        Me.TxtWorkplaneR3User3.AllowSpace = False
        Me.TxtWorkplaneR3User3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneR3User3.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneR3User3.EvaluateExpression = True
        Me.TxtWorkplaneR3User3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneR3User3.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneR3User3.IsNumericalOnly = True
        Me.TxtWorkplaneR3User3.Location = New System.Drawing.Point(480, 88)
        Me.TxtWorkplaneR3User3.Name = "TxtWorkplaneR3User3"
        Me.TxtWorkplaneR3User3.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneR3User3.TabIndex = 22
        Me.TxtWorkplaneR3User3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneR3User2
        '
        Me.TxtWorkplaneR3User2.AllowSpace = False
        Me.TxtWorkplaneR3User2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneR3User2.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneR3User2.EvaluateExpression = True
        Me.TxtWorkplaneR3User2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneR3User2.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneR3User2.IsNumericalOnly = True
        Me.TxtWorkplaneR3User2.Location = New System.Drawing.Point(480, 62)
        Me.TxtWorkplaneR3User2.Name = "TxtWorkplaneR3User2"
        Me.TxtWorkplaneR3User2.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneR3User2.TabIndex = 14
        Me.TxtWorkplaneR3User2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneR1User1
        '
        Me.TxtWorkplaneR1User1.AllowSpace = False
        Me.TxtWorkplaneR1User1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneR1User1.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneR1User1.EvaluateExpression = True
        Me.TxtWorkplaneR1User1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneR1User1.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneR1User1.IsNumericalOnly = True
        Me.TxtWorkplaneR1User1.Location = New System.Drawing.Point(366, 36)
        Me.TxtWorkplaneR1User1.Name = "TxtWorkplaneR1User1"
        Me.TxtWorkplaneR1User1.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneR1User1.TabIndex = 4
        Me.TxtWorkplaneR1User1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneZUser3
        '
        Me.TxtWorkplaneZUser3.AllowSpace = False
        Me.TxtWorkplaneZUser3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneZUser3.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneZUser3.EvaluateExpression = True
        Me.TxtWorkplaneZUser3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneZUser3.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneZUser3.IsNumericalOnly = True
        Me.TxtWorkplaneZUser3.Location = New System.Drawing.Point(306, 88)
        Me.TxtWorkplaneZUser3.Name = "TxtWorkplaneZUser3"
        Me.TxtWorkplaneZUser3.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneZUser3.TabIndex = 19
        Me.TxtWorkplaneZUser3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneR3User1
        '
        Me.TxtWorkplaneR3User1.AllowSpace = False
        Me.TxtWorkplaneR3User1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneR3User1.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneR3User1.EvaluateExpression = True
        Me.TxtWorkplaneR3User1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneR3User1.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneR3User1.IsNumericalOnly = True
        Me.TxtWorkplaneR3User1.Location = New System.Drawing.Point(480, 36)
        Me.TxtWorkplaneR3User1.Name = "TxtWorkplaneR3User1"
        Me.TxtWorkplaneR3User1.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneR3User1.TabIndex = 6
        Me.TxtWorkplaneR3User1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneZUser2
        '
        Me.TxtWorkplaneZUser2.AllowSpace = False
        Me.TxtWorkplaneZUser2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneZUser2.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneZUser2.EvaluateExpression = True
        Me.TxtWorkplaneZUser2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneZUser2.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneZUser2.IsNumericalOnly = True
        Me.TxtWorkplaneZUser2.Location = New System.Drawing.Point(306, 62)
        Me.TxtWorkplaneZUser2.Name = "TxtWorkplaneZUser2"
        Me.TxtWorkplaneZUser2.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneZUser2.TabIndex = 11
        Me.TxtWorkplaneZUser2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label42
        '
        Me.Label42.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Black
        Me.Label42.Location = New System.Drawing.Point(306, 18)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(55, 17)
        Me.Label42.TabIndex = 10
        Me.Label42.Text = "Z"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtWorkplaneZUser1
        '
        Me.TxtWorkplaneZUser1.AllowSpace = False
        Me.TxtWorkplaneZUser1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneZUser1.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneZUser1.EvaluateExpression = True
        Me.TxtWorkplaneZUser1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneZUser1.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneZUser1.IsNumericalOnly = True
        Me.TxtWorkplaneZUser1.Location = New System.Drawing.Point(306, 36)
        Me.TxtWorkplaneZUser1.Name = "TxtWorkplaneZUser1"
        Me.TxtWorkplaneZUser1.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneZUser1.TabIndex = 3
        Me.TxtWorkplaneZUser1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneR2User3
        '
        Me.TxtWorkplaneR2User3.AllowSpace = False
        Me.TxtWorkplaneR2User3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneR2User3.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneR2User3.EvaluateExpression = True
        Me.TxtWorkplaneR2User3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneR2User3.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneR2User3.IsNumericalOnly = True
        Me.TxtWorkplaneR2User3.Location = New System.Drawing.Point(423, 88)
        Me.TxtWorkplaneR2User3.Name = "TxtWorkplaneR2User3"
        Me.TxtWorkplaneR2User3.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneR2User3.TabIndex = 21
        Me.TxtWorkplaneR2User3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label38
        '
        Me.Label38.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(366, 18)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(55, 17)
        Me.Label38.TabIndex = 10
        Me.Label38.Text = "Rz"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtWorkplaneR2User2
        '
        Me.TxtWorkplaneR2User2.AllowSpace = False
        Me.TxtWorkplaneR2User2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneR2User2.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneR2User2.EvaluateExpression = True
        Me.TxtWorkplaneR2User2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneR2User2.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneR2User2.IsNumericalOnly = True
        Me.TxtWorkplaneR2User2.Location = New System.Drawing.Point(423, 62)
        Me.TxtWorkplaneR2User2.Name = "TxtWorkplaneR2User2"
        Me.TxtWorkplaneR2User2.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneR2User2.TabIndex = 13
        Me.TxtWorkplaneR2User2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneYUser3
        '
        Me.TxtWorkplaneYUser3.AllowSpace = False
        Me.TxtWorkplaneYUser3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneYUser3.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneYUser3.EvaluateExpression = True
        Me.TxtWorkplaneYUser3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneYUser3.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneYUser3.IsNumericalOnly = True
        Me.TxtWorkplaneYUser3.Location = New System.Drawing.Point(249, 88)
        Me.TxtWorkplaneYUser3.Name = "TxtWorkplaneYUser3"
        Me.TxtWorkplaneYUser3.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneYUser3.TabIndex = 18
        Me.TxtWorkplaneYUser3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label40
        '
        Me.Label40.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Location = New System.Drawing.Point(423, 18)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(55, 17)
        Me.Label40.TabIndex = 10
        Me.Label40.Text = "Ry"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtWorkplaneYUser2
        '
        Me.TxtWorkplaneYUser2.AllowSpace = False
        Me.TxtWorkplaneYUser2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneYUser2.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneYUser2.EvaluateExpression = True
        Me.TxtWorkplaneYUser2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneYUser2.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneYUser2.IsNumericalOnly = True
        Me.TxtWorkplaneYUser2.Location = New System.Drawing.Point(249, 62)
        Me.TxtWorkplaneYUser2.Name = "TxtWorkplaneYUser2"
        Me.TxtWorkplaneYUser2.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneYUser2.TabIndex = 10
        Me.TxtWorkplaneYUser2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneR2User1
        '
        Me.TxtWorkplaneR2User1.AllowSpace = False
        Me.TxtWorkplaneR2User1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneR2User1.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneR2User1.EvaluateExpression = True
        Me.TxtWorkplaneR2User1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneR2User1.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneR2User1.IsNumericalOnly = True
        Me.TxtWorkplaneR2User1.Location = New System.Drawing.Point(423, 36)
        Me.TxtWorkplaneR2User1.Name = "TxtWorkplaneR2User1"
        Me.TxtWorkplaneR2User1.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneR2User1.TabIndex = 5
        Me.TxtWorkplaneR2User1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneYUser1
        '
        Me.TxtWorkplaneYUser1.AllowSpace = False
        Me.TxtWorkplaneYUser1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneYUser1.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneYUser1.EvaluateExpression = True
        Me.TxtWorkplaneYUser1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneYUser1.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneYUser1.IsNumericalOnly = True
        Me.TxtWorkplaneYUser1.Location = New System.Drawing.Point(249, 36)
        Me.TxtWorkplaneYUser1.Name = "TxtWorkplaneYUser1"
        Me.TxtWorkplaneYUser1.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneYUser1.TabIndex = 2
        Me.TxtWorkplaneYUser1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label39
        '
        Me.Label39.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(249, 18)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(55, 17)
        Me.Label39.TabIndex = 10
        Me.Label39.Text = "Y"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Box6axisWorkplane
        '
        Me.Box6axisWorkplane.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Box6axisWorkplane.Controls.Add(Me.ButCheckWkpAxis6)
        Me.Box6axisWorkplane.Controls.Add(Me.TxtWorkplaneNameAxis6)
        Me.Box6axisWorkplane.Controls.Add(Me.TxtWorkplaneXAxis6)
        Me.Box6axisWorkplane.Controls.Add(Me.TxtWorkplaneR1Axis6)
        Me.Box6axisWorkplane.Controls.Add(Me.TxtWorkplaneYAxis6)
        Me.Box6axisWorkplane.Controls.Add(Me.TxtWorkplaneR2Axis6)
        Me.Box6axisWorkplane.Controls.Add(Me.TxtWorkplaneZAxis6)
        Me.Box6axisWorkplane.Controls.Add(Me.TxtWorkplaneR3Axis6)
        Me.Box6axisWorkplane.Controls.Add(Me.Label25)
        Me.Box6axisWorkplane.Controls.Add(Me.ChkWorkplaneAutoRotAxis6)
        Me.Box6axisWorkplane.Controls.Add(Me.LabWorkplaneNameAxis6)
        Me.Box6axisWorkplane.Controls.Add(Me.Label28)
        Me.Box6axisWorkplane.Controls.Add(Me.Label29)
        Me.Box6axisWorkplane.Controls.Add(Me.Label30)
        Me.Box6axisWorkplane.Controls.Add(Me.Label31)
        Me.Box6axisWorkplane.Controls.Add(Me.Label32)
        Me.Box6axisWorkplane.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Box6axisWorkplane.ForeColor = System.Drawing.Color.Blue
        Me.Box6axisWorkplane.Location = New System.Drawing.Point(6, 231)
        Me.Box6axisWorkplane.Name = "Box6axisWorkplane"
        Me.Box6axisWorkplane.Size = New System.Drawing.Size(563, 87)
        Me.Box6axisWorkplane.TabIndex = 2
        Me.Box6axisWorkplane.TabStop = False
        Me.Box6axisWorkplane.Text = "Robot 6th axis workplane (flange)"
        '
        'ButCheckWkpAxis6
        '
        Me.ButCheckWkpAxis6.ForeColor = System.Drawing.Color.Black
        Me.ButCheckWkpAxis6.Image = CType(resources.GetObject("ButCheckWkpAxis6.Image"), System.Drawing.Image)
        Me.ButCheckWkpAxis6.Location = New System.Drawing.Point(538, 35)
        Me.ButCheckWkpAxis6.Name = "ButCheckWkpAxis6"
        Me.ButCheckWkpAxis6.Size = New System.Drawing.Size(22, 22)
        Me.ButCheckWkpAxis6.TabIndex = 7
        Me.ButCheckWkpAxis6.UseVisualStyleBackColor = True
        '
        'TxtWorkplaneNameAxis6
        '
        Me.TxtWorkplaneNameAxis6.AllowSpace = True
        Me.TxtWorkplaneNameAxis6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneNameAxis6.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneNameAxis6.EvaluateExpression = False
        Me.TxtWorkplaneNameAxis6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneNameAxis6.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneNameAxis6.IsNumericalOnly = False
        Me.TxtWorkplaneNameAxis6.Location = New System.Drawing.Point(6, 36)
        Me.TxtWorkplaneNameAxis6.Name = "TxtWorkplaneNameAxis6"
        Me.TxtWorkplaneNameAxis6.Size = New System.Drawing.Size(181, 20)
        Me.TxtWorkplaneNameAxis6.TabIndex = 0
        '
        'TxtWorkplaneXAxis6
        '
        Me.TxtWorkplaneXAxis6.AllowSpace = False
        Me.TxtWorkplaneXAxis6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneXAxis6.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneXAxis6.EvaluateExpression = True
        Me.TxtWorkplaneXAxis6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneXAxis6.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneXAxis6.IsNumericalOnly = True
        Me.TxtWorkplaneXAxis6.Location = New System.Drawing.Point(192, 36)
        Me.TxtWorkplaneXAxis6.Name = "TxtWorkplaneXAxis6"
        Me.TxtWorkplaneXAxis6.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneXAxis6.TabIndex = 1
        Me.TxtWorkplaneXAxis6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneR1Axis6
        '
        Me.TxtWorkplaneR1Axis6.AllowSpace = False
        Me.TxtWorkplaneR1Axis6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneR1Axis6.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneR1Axis6.Enabled = False
        Me.TxtWorkplaneR1Axis6.EvaluateExpression = True
        Me.TxtWorkplaneR1Axis6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneR1Axis6.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneR1Axis6.IsNumericalOnly = True
        Me.TxtWorkplaneR1Axis6.Location = New System.Drawing.Point(366, 36)
        Me.TxtWorkplaneR1Axis6.Name = "TxtWorkplaneR1Axis6"
        Me.TxtWorkplaneR1Axis6.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneR1Axis6.TabIndex = 4
        Me.TxtWorkplaneR1Axis6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneYAxis6
        '
        Me.TxtWorkplaneYAxis6.AllowSpace = False
        Me.TxtWorkplaneYAxis6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneYAxis6.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneYAxis6.EvaluateExpression = True
        Me.TxtWorkplaneYAxis6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneYAxis6.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneYAxis6.IsNumericalOnly = True
        Me.TxtWorkplaneYAxis6.Location = New System.Drawing.Point(249, 36)
        Me.TxtWorkplaneYAxis6.Name = "TxtWorkplaneYAxis6"
        Me.TxtWorkplaneYAxis6.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneYAxis6.TabIndex = 2
        Me.TxtWorkplaneYAxis6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneR2Axis6
        '
        Me.TxtWorkplaneR2Axis6.AllowSpace = False
        Me.TxtWorkplaneR2Axis6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneR2Axis6.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneR2Axis6.Enabled = False
        Me.TxtWorkplaneR2Axis6.EvaluateExpression = True
        Me.TxtWorkplaneR2Axis6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneR2Axis6.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneR2Axis6.IsNumericalOnly = True
        Me.TxtWorkplaneR2Axis6.Location = New System.Drawing.Point(423, 36)
        Me.TxtWorkplaneR2Axis6.Name = "TxtWorkplaneR2Axis6"
        Me.TxtWorkplaneR2Axis6.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneR2Axis6.TabIndex = 5
        Me.TxtWorkplaneR2Axis6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneZAxis6
        '
        Me.TxtWorkplaneZAxis6.AllowSpace = False
        Me.TxtWorkplaneZAxis6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneZAxis6.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneZAxis6.EvaluateExpression = True
        Me.TxtWorkplaneZAxis6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneZAxis6.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneZAxis6.IsNumericalOnly = True
        Me.TxtWorkplaneZAxis6.Location = New System.Drawing.Point(306, 36)
        Me.TxtWorkplaneZAxis6.Name = "TxtWorkplaneZAxis6"
        Me.TxtWorkplaneZAxis6.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneZAxis6.TabIndex = 3
        Me.TxtWorkplaneZAxis6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneR3Axis6
        '
        Me.TxtWorkplaneR3Axis6.AllowSpace = False
        Me.TxtWorkplaneR3Axis6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneR3Axis6.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneR3Axis6.Enabled = False
        Me.TxtWorkplaneR3Axis6.EvaluateExpression = True
        Me.TxtWorkplaneR3Axis6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneR3Axis6.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneR3Axis6.IsNumericalOnly = True
        Me.TxtWorkplaneR3Axis6.Location = New System.Drawing.Point(480, 36)
        Me.TxtWorkplaneR3Axis6.Name = "TxtWorkplaneR3Axis6"
        Me.TxtWorkplaneR3Axis6.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneR3Axis6.TabIndex = 6
        Me.TxtWorkplaneR3Axis6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(192, 18)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(55, 17)
        Me.Label25.TabIndex = 24
        Me.Label25.Text = "X"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkWorkplaneAutoRotAxis6
        '
        Me.ChkWorkplaneAutoRotAxis6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkWorkplaneAutoRotAxis6.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkWorkplaneAutoRotAxis6.Checked = True
        Me.ChkWorkplaneAutoRotAxis6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkWorkplaneAutoRotAxis6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkWorkplaneAutoRotAxis6.ForeColor = System.Drawing.Color.Black
        Me.ChkWorkplaneAutoRotAxis6.Location = New System.Drawing.Point(51, 62)
        Me.ChkWorkplaneAutoRotAxis6.Name = "ChkWorkplaneAutoRotAxis6"
        Me.ChkWorkplaneAutoRotAxis6.Size = New System.Drawing.Size(484, 18)
        Me.ChkWorkplaneAutoRotAxis6.TabIndex = 8
        Me.ChkWorkplaneAutoRotAxis6.Text = "Use robot manufacturer's default orientation"
        Me.ChkWorkplaneAutoRotAxis6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkWorkplaneAutoRotAxis6.UseVisualStyleBackColor = True
        '
        'LabWorkplaneNameAxis6
        '
        Me.LabWorkplaneNameAxis6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabWorkplaneNameAxis6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabWorkplaneNameAxis6.ForeColor = System.Drawing.Color.Black
        Me.LabWorkplaneNameAxis6.Location = New System.Drawing.Point(6, 18)
        Me.LabWorkplaneNameAxis6.Name = "LabWorkplaneNameAxis6"
        Me.LabWorkplaneNameAxis6.Size = New System.Drawing.Size(184, 17)
        Me.LabWorkplaneNameAxis6.TabIndex = 20
        Me.LabWorkplaneNameAxis6.Text = "Name"
        Me.LabWorkplaneNameAxis6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(366, 18)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(55, 17)
        Me.Label28.TabIndex = 19
        Me.Label28.Text = "Rz"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label29
        '
        Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(249, 18)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(55, 17)
        Me.Label29.TabIndex = 18
        Me.Label29.Text = "Y"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(423, 18)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(55, 17)
        Me.Label30.TabIndex = 23
        Me.Label30.Text = "Ry"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(306, 18)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(55, 17)
        Me.Label31.TabIndex = 22
        Me.Label31.Text = "Z"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(480, 18)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(55, 17)
        Me.Label32.TabIndex = 21
        Me.Label32.Text = "Rx"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BoxWorldWorkplane
        '
        Me.BoxWorldWorkplane.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxWorldWorkplane.Controls.Add(Me.ButCheckWkpWorld)
        Me.BoxWorldWorkplane.Controls.Add(Me.TxtWorkplaneNameWorld)
        Me.BoxWorldWorkplane.Controls.Add(Me.TxtWorkplaneXWorld)
        Me.BoxWorldWorkplane.Controls.Add(Me.TxtWorkplaneR1World)
        Me.BoxWorldWorkplane.Controls.Add(Me.TxtWorkplaneYWorld)
        Me.BoxWorldWorkplane.Controls.Add(Me.TxtWorkplaneR2World)
        Me.BoxWorldWorkplane.Controls.Add(Me.TxtWorkplaneZWorld)
        Me.BoxWorldWorkplane.Controls.Add(Me.TxtWorkplaneR3World)
        Me.BoxWorldWorkplane.Controls.Add(Me.Label21)
        Me.BoxWorldWorkplane.Controls.Add(Me.ChkWorkplaneAutoRotWorld)
        Me.BoxWorldWorkplane.Controls.Add(Me.LabWorkplaneNameWorld)
        Me.BoxWorldWorkplane.Controls.Add(Me.Label22)
        Me.BoxWorldWorkplane.Controls.Add(Me.Label19)
        Me.BoxWorldWorkplane.Controls.Add(Me.Label23)
        Me.BoxWorldWorkplane.Controls.Add(Me.Label20)
        Me.BoxWorldWorkplane.Controls.Add(Me.Label24)
        Me.BoxWorldWorkplane.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxWorldWorkplane.ForeColor = System.Drawing.Color.Blue
        Me.BoxWorldWorkplane.Location = New System.Drawing.Point(6, 138)
        Me.BoxWorldWorkplane.Name = "BoxWorldWorkplane"
        Me.BoxWorldWorkplane.Size = New System.Drawing.Size(563, 87)
        Me.BoxWorldWorkplane.TabIndex = 1
        Me.BoxWorldWorkplane.TabStop = False
        Me.BoxWorldWorkplane.Text = "Robot world workplane"
        '
        'ButCheckWkpWorld
        '
        Me.ButCheckWkpWorld.ForeColor = System.Drawing.Color.Black
        Me.ButCheckWkpWorld.Image = CType(resources.GetObject("ButCheckWkpWorld.Image"), System.Drawing.Image)
        Me.ButCheckWkpWorld.Location = New System.Drawing.Point(538, 36)
        Me.ButCheckWkpWorld.Name = "ButCheckWkpWorld"
        Me.ButCheckWkpWorld.Size = New System.Drawing.Size(22, 22)
        Me.ButCheckWkpWorld.TabIndex = 7
        Me.ButCheckWkpWorld.UseVisualStyleBackColor = True
        '
        'TxtWorkplaneNameWorld
        '
        Me.TxtWorkplaneNameWorld.AllowSpace = True
        Me.TxtWorkplaneNameWorld.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneNameWorld.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneNameWorld.EvaluateExpression = False
        Me.TxtWorkplaneNameWorld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneNameWorld.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneNameWorld.IsNumericalOnly = False
        Me.TxtWorkplaneNameWorld.Location = New System.Drawing.Point(6, 37)
        Me.TxtWorkplaneNameWorld.Name = "TxtWorkplaneNameWorld"
        Me.TxtWorkplaneNameWorld.Size = New System.Drawing.Size(181, 20)
        Me.TxtWorkplaneNameWorld.TabIndex = 0
        '
        'TxtWorkplaneXWorld
        '
        Me.TxtWorkplaneXWorld.AllowSpace = False
        Me.TxtWorkplaneXWorld.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneXWorld.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneXWorld.EvaluateExpression = True
        Me.TxtWorkplaneXWorld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneXWorld.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneXWorld.IsNumericalOnly = True
        Me.TxtWorkplaneXWorld.Location = New System.Drawing.Point(192, 37)
        Me.TxtWorkplaneXWorld.Name = "TxtWorkplaneXWorld"
        Me.TxtWorkplaneXWorld.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneXWorld.TabIndex = 1
        Me.TxtWorkplaneXWorld.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneR1World
        '
        Me.TxtWorkplaneR1World.AllowSpace = False
        Me.TxtWorkplaneR1World.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneR1World.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneR1World.Enabled = False
        Me.TxtWorkplaneR1World.EvaluateExpression = True
        Me.TxtWorkplaneR1World.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneR1World.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneR1World.IsNumericalOnly = True
        Me.TxtWorkplaneR1World.Location = New System.Drawing.Point(366, 37)
        Me.TxtWorkplaneR1World.Name = "TxtWorkplaneR1World"
        Me.TxtWorkplaneR1World.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneR1World.TabIndex = 4
        Me.TxtWorkplaneR1World.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneYWorld
        '
        Me.TxtWorkplaneYWorld.AllowSpace = False
        Me.TxtWorkplaneYWorld.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneYWorld.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneYWorld.EvaluateExpression = True
        Me.TxtWorkplaneYWorld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneYWorld.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneYWorld.IsNumericalOnly = True
        Me.TxtWorkplaneYWorld.Location = New System.Drawing.Point(249, 37)
        Me.TxtWorkplaneYWorld.Name = "TxtWorkplaneYWorld"
        Me.TxtWorkplaneYWorld.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneYWorld.TabIndex = 2
        Me.TxtWorkplaneYWorld.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneR2World
        '
        Me.TxtWorkplaneR2World.AllowSpace = False
        Me.TxtWorkplaneR2World.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneR2World.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneR2World.Enabled = False
        Me.TxtWorkplaneR2World.EvaluateExpression = True
        Me.TxtWorkplaneR2World.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneR2World.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneR2World.IsNumericalOnly = True
        Me.TxtWorkplaneR2World.Location = New System.Drawing.Point(423, 37)
        Me.TxtWorkplaneR2World.Name = "TxtWorkplaneR2World"
        Me.TxtWorkplaneR2World.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneR2World.TabIndex = 5
        Me.TxtWorkplaneR2World.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneZWorld
        '
        Me.TxtWorkplaneZWorld.AllowSpace = False
        Me.TxtWorkplaneZWorld.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneZWorld.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneZWorld.EvaluateExpression = True
        Me.TxtWorkplaneZWorld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneZWorld.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneZWorld.IsNumericalOnly = True
        Me.TxtWorkplaneZWorld.Location = New System.Drawing.Point(306, 37)
        Me.TxtWorkplaneZWorld.Name = "TxtWorkplaneZWorld"
        Me.TxtWorkplaneZWorld.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneZWorld.TabIndex = 3
        Me.TxtWorkplaneZWorld.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneR3World
        '
        Me.TxtWorkplaneR3World.AllowSpace = False
        Me.TxtWorkplaneR3World.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneR3World.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneR3World.Enabled = False
        Me.TxtWorkplaneR3World.EvaluateExpression = True
        Me.TxtWorkplaneR3World.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneR3World.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneR3World.IsNumericalOnly = True
        Me.TxtWorkplaneR3World.Location = New System.Drawing.Point(480, 37)
        Me.TxtWorkplaneR3World.Name = "TxtWorkplaneR3World"
        Me.TxtWorkplaneR3World.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneR3World.TabIndex = 6
        Me.TxtWorkplaneR3World.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(192, 19)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(55, 17)
        Me.Label21.TabIndex = 10
        Me.Label21.Text = "X"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkWorkplaneAutoRotWorld
        '
        Me.ChkWorkplaneAutoRotWorld.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkWorkplaneAutoRotWorld.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkWorkplaneAutoRotWorld.Checked = True
        Me.ChkWorkplaneAutoRotWorld.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkWorkplaneAutoRotWorld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkWorkplaneAutoRotWorld.ForeColor = System.Drawing.Color.Black
        Me.ChkWorkplaneAutoRotWorld.Location = New System.Drawing.Point(51, 63)
        Me.ChkWorkplaneAutoRotWorld.Name = "ChkWorkplaneAutoRotWorld"
        Me.ChkWorkplaneAutoRotWorld.Size = New System.Drawing.Size(484, 18)
        Me.ChkWorkplaneAutoRotWorld.TabIndex = 8
        Me.ChkWorkplaneAutoRotWorld.Text = "Use robot manufacturer's default orientation"
        Me.ChkWorkplaneAutoRotWorld.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkWorkplaneAutoRotWorld.UseVisualStyleBackColor = True
        '
        'LabWorkplaneNameWorld
        '
        Me.LabWorkplaneNameWorld.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabWorkplaneNameWorld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabWorkplaneNameWorld.ForeColor = System.Drawing.Color.Black
        Me.LabWorkplaneNameWorld.Location = New System.Drawing.Point(6, 19)
        Me.LabWorkplaneNameWorld.Name = "LabWorkplaneNameWorld"
        Me.LabWorkplaneNameWorld.Size = New System.Drawing.Size(184, 17)
        Me.LabWorkplaneNameWorld.TabIndex = 10
        Me.LabWorkplaneNameWorld.Text = "Name"
        Me.LabWorkplaneNameWorld.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(366, 19)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(55, 17)
        Me.Label22.TabIndex = 10
        Me.Label22.Text = "Rz"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(249, 19)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(55, 17)
        Me.Label19.TabIndex = 10
        Me.Label19.Text = "Y"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(423, 19)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(55, 17)
        Me.Label23.TabIndex = 10
        Me.Label23.Text = "Ry"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(306, 19)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(55, 17)
        Me.Label20.TabIndex = 10
        Me.Label20.Text = "Z"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(480, 19)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(55, 17)
        Me.Label24.TabIndex = 10
        Me.Label24.Text = "Rx"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPageHome
        '
        Me.TabPageHome.Controls.Add(Me.GrpHomePosition)
        Me.TabPageHome.Location = New System.Drawing.Point(4, 22)
        Me.TabPageHome.Name = "TabPageHome"
        Me.TabPageHome.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageHome.Size = New System.Drawing.Size(575, 472)
        Me.TabPageHome.TabIndex = 8
        Me.TabPageHome.Text = "Home"
        Me.TabPageHome.UseVisualStyleBackColor = True
        '
        'GrpHomePosition
        '
        Me.GrpHomePosition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpHomePosition.Controls.Add(Me.ButLoadHomeFromCurrentCellConfig)
        Me.GrpHomePosition.Controls.Add(Me.ButLoadHomeFromMTD)
        Me.GrpHomePosition.Controls.Add(Me.ButLoadCurrentPositionAsHome)
        Me.GrpHomePosition.Controls.Add(Me.ChkUseHomeFromCellConfig)
        Me.GrpHomePosition.Controls.Add(Me.GrpHomeRobot)
        Me.GrpHomePosition.Controls.Add(Me.GrpHomeExternal)
        Me.GrpHomePosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpHomePosition.ForeColor = System.Drawing.Color.Blue
        Me.GrpHomePosition.Location = New System.Drawing.Point(6, 6)
        Me.GrpHomePosition.Name = "GrpHomePosition"
        Me.GrpHomePosition.Size = New System.Drawing.Size(563, 201)
        Me.GrpHomePosition.TabIndex = 17
        Me.GrpHomePosition.TabStop = False
        Me.GrpHomePosition.Text = "Home position"
        '
        'ButLoadHomeFromCurrentCellConfig
        '
        Me.ButLoadHomeFromCurrentCellConfig.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButLoadHomeFromCurrentCellConfig.Image = My.Resources.resIcon.HomeFromCellConfig32_1
        Me.ButLoadHomeFromCurrentCellConfig.Location = New System.Drawing.Point(90, 21)
        Me.ButLoadHomeFromCurrentCellConfig.Name = "ButLoadHomeFromCurrentCellConfig"
        Me.ButLoadHomeFromCurrentCellConfig.Size = New System.Drawing.Size(40, 40)
        Me.ButLoadHomeFromCurrentCellConfig.TabIndex = 2
        Me.ButLoadHomeFromCurrentCellConfig.UseVisualStyleBackColor = True
        '
        'ButLoadHomeFromMTD
        '
        Me.ButLoadHomeFromMTD.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButLoadHomeFromMTD.Image = My.Resources.resIcon.HomeFromMTD32_1
        Me.ButLoadHomeFromMTD.Location = New System.Drawing.Point(48, 21)
        Me.ButLoadHomeFromMTD.Name = "ButLoadHomeFromMTD"
        Me.ButLoadHomeFromMTD.Size = New System.Drawing.Size(40, 40)
        Me.ButLoadHomeFromMTD.TabIndex = 1
        Me.ButLoadHomeFromMTD.UseVisualStyleBackColor = True
        '
        'ButLoadCurrentPositionAsHome
        '
        Me.ButLoadCurrentPositionAsHome.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButLoadCurrentPositionAsHome.Image = My.Resources.resIcon.HomeFromPosition32_1
        Me.ButLoadCurrentPositionAsHome.Location = New System.Drawing.Point(6, 21)
        Me.ButLoadCurrentPositionAsHome.Name = "ButLoadCurrentPositionAsHome"
        Me.ButLoadCurrentPositionAsHome.Size = New System.Drawing.Size(40, 40)
        Me.ButLoadCurrentPositionAsHome.TabIndex = 0
        Me.ButLoadCurrentPositionAsHome.UseVisualStyleBackColor = True
        '
        'ChkUseHomeFromCellConfig
        '
        Me.ChkUseHomeFromCellConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkUseHomeFromCellConfig.ForeColor = System.Drawing.Color.Black
        Me.ChkUseHomeFromCellConfig.Location = New System.Drawing.Point(6, 177)
        Me.ChkUseHomeFromCellConfig.Name = "ChkUseHomeFromCellConfig"
        Me.ChkUseHomeFromCellConfig.Size = New System.Drawing.Size(542, 19)
        Me.ChkUseHomeFromCellConfig.TabIndex = 5
        Me.ChkUseHomeFromCellConfig.Text = "Use the home position defined in the active robot cell configuration"
        Me.ChkUseHomeFromCellConfig.UseVisualStyleBackColor = True
        '
        'GrpHomeRobot
        '
        Me.GrpHomeRobot.Controls.Add(Me.TxtHomeA1)
        Me.GrpHomeRobot.Controls.Add(Me.Label37)
        Me.GrpHomeRobot.Controls.Add(Me.Label35)
        Me.GrpHomeRobot.Controls.Add(Me.Label34)
        Me.GrpHomeRobot.Controls.Add(Me.Label33)
        Me.GrpHomeRobot.Controls.Add(Me.Label27)
        Me.GrpHomeRobot.Controls.Add(Me.TxtHomeA3)
        Me.GrpHomeRobot.Controls.Add(Me.TxtHomeA4)
        Me.GrpHomeRobot.Controls.Add(Me.Label26)
        Me.GrpHomeRobot.Controls.Add(Me.TxtHomeA2)
        Me.GrpHomeRobot.Controls.Add(Me.TxtHomeA5)
        Me.GrpHomeRobot.Controls.Add(Me.TxtHomeA6)
        Me.GrpHomeRobot.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpHomeRobot.ForeColor = System.Drawing.Color.Blue
        Me.GrpHomeRobot.Location = New System.Drawing.Point(6, 67)
        Me.GrpHomeRobot.Name = "GrpHomeRobot"
        Me.GrpHomeRobot.Size = New System.Drawing.Size(184, 105)
        Me.GrpHomeRobot.TabIndex = 3
        Me.GrpHomeRobot.TabStop = False
        Me.GrpHomeRobot.Text = "Robot axes"
        '
        'TxtHomeA1
        '
        Me.TxtHomeA1.AllowSpace = False
        Me.TxtHomeA1.BackColor = System.Drawing.Color.White
        Me.TxtHomeA1.EvaluateExpression = True
        Me.TxtHomeA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeA1.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeA1.IsNumericalOnly = True
        Me.TxtHomeA1.Location = New System.Drawing.Point(33, 24)
        Me.TxtHomeA1.Name = "TxtHomeA1"
        Me.TxtHomeA1.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeA1.TabIndex = 0
        Me.TxtHomeA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(6, 78)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(25, 17)
        Me.Label37.TabIndex = 10
        Me.Label37.Text = "A3"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(6, 52)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(25, 17)
        Me.Label35.TabIndex = 10
        Me.Label35.Text = "A2"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(89, 77)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(25, 17)
        Me.Label34.TabIndex = 10
        Me.Label34.Text = "A6"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(89, 51)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(25, 17)
        Me.Label33.TabIndex = 10
        Me.Label33.Text = "A5"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(6, 26)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(25, 17)
        Me.Label27.TabIndex = 10
        Me.Label27.Text = "A1"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtHomeA3
        '
        Me.TxtHomeA3.AllowSpace = False
        Me.TxtHomeA3.BackColor = System.Drawing.Color.White
        Me.TxtHomeA3.EvaluateExpression = True
        Me.TxtHomeA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeA3.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeA3.IsNumericalOnly = True
        Me.TxtHomeA3.Location = New System.Drawing.Point(33, 76)
        Me.TxtHomeA3.Name = "TxtHomeA3"
        Me.TxtHomeA3.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeA3.TabIndex = 2
        Me.TxtHomeA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHomeA4
        '
        Me.TxtHomeA4.AllowSpace = False
        Me.TxtHomeA4.BackColor = System.Drawing.Color.White
        Me.TxtHomeA4.EvaluateExpression = True
        Me.TxtHomeA4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeA4.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeA4.IsNumericalOnly = True
        Me.TxtHomeA4.Location = New System.Drawing.Point(116, 23)
        Me.TxtHomeA4.Name = "TxtHomeA4"
        Me.TxtHomeA4.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeA4.TabIndex = 3
        Me.TxtHomeA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(89, 25)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(25, 17)
        Me.Label26.TabIndex = 10
        Me.Label26.Text = "A4"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtHomeA2
        '
        Me.TxtHomeA2.AllowSpace = False
        Me.TxtHomeA2.BackColor = System.Drawing.Color.White
        Me.TxtHomeA2.EvaluateExpression = True
        Me.TxtHomeA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeA2.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeA2.IsNumericalOnly = True
        Me.TxtHomeA2.Location = New System.Drawing.Point(33, 50)
        Me.TxtHomeA2.Name = "TxtHomeA2"
        Me.TxtHomeA2.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeA2.TabIndex = 1
        Me.TxtHomeA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHomeA5
        '
        Me.TxtHomeA5.AllowSpace = False
        Me.TxtHomeA5.BackColor = System.Drawing.Color.White
        Me.TxtHomeA5.EvaluateExpression = True
        Me.TxtHomeA5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeA5.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeA5.IsNumericalOnly = True
        Me.TxtHomeA5.Location = New System.Drawing.Point(116, 49)
        Me.TxtHomeA5.Name = "TxtHomeA5"
        Me.TxtHomeA5.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeA5.TabIndex = 4
        Me.TxtHomeA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtHomeA6
        '
        Me.TxtHomeA6.AllowSpace = False
        Me.TxtHomeA6.BackColor = System.Drawing.Color.White
        Me.TxtHomeA6.EvaluateExpression = True
        Me.TxtHomeA6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHomeA6.ForeColor = System.Drawing.Color.Black
        Me.TxtHomeA6.IsNumericalOnly = True
        Me.TxtHomeA6.Location = New System.Drawing.Point(116, 75)
        Me.TxtHomeA6.Name = "TxtHomeA6"
        Me.TxtHomeA6.Size = New System.Drawing.Size(52, 20)
        Me.TxtHomeA6.TabIndex = 5
        Me.TxtHomeA6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GrpHomeExternal
        '
        Me.GrpHomeExternal.Controls.Add(Me.TxtHomeE10)
        Me.GrpHomeExternal.Controls.Add(Me.Label47)
        Me.GrpHomeExternal.Controls.Add(Me.TxtHomeE11)
        Me.GrpHomeExternal.Controls.Add(Me.Label54)
        Me.GrpHomeExternal.Controls.Add(Me.TxtHomeE7)
        Me.GrpHomeExternal.Controls.Add(Me.Label53)
        Me.GrpHomeExternal.Controls.Add(Me.TxtHomeE12)
        Me.GrpHomeExternal.Controls.Add(Me.Label52)
        Me.GrpHomeExternal.Controls.Add(Me.TxtHomeE8)
        Me.GrpHomeExternal.Controls.Add(Me.Label51)
    End Sub

End Class
