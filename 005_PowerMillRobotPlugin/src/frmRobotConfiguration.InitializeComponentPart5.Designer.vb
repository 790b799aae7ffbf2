Partial Class frmRobotConfiguration
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRobotConfiguration))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Robot", 0, 0)
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Dimensions", 5, 5)
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("MTD information", 4, 4)
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Workplanes", 2, 2)
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Home Position", 8, 8)
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Simulation", 3, 3)
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Tool database", 1, 1)
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Fixture offsets")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PostProcessor", 6, 6)
        Me.RadToolsFromSpindleCalibration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RadToolsFromSpindleCalibration.ForeColor = System.Drawing.Color.Black
        Me.RadToolsFromSpindleCalibration.Location = New System.Drawing.Point(11, 40)
        Me.RadToolsFromSpindleCalibration.Name = "RadToolsFromSpindleCalibration"
        Me.RadToolsFromSpindleCalibration.Size = New System.Drawing.Size(111, 17)
        Me.RadToolsFromSpindleCalibration.TabIndex = 1
        Me.RadToolsFromSpindleCalibration.Text = "Spindle calibration"
        Me.RadToolsFromSpindleCalibration.UseVisualStyleBackColor = True
        '
        'GrpSpindleCalibration
        '
        Me.GrpSpindleCalibration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpSpindleCalibration.Controls.Add(Me.ButToolBataBase)
        Me.GrpSpindleCalibration.Controls.Add(Me.RadToolsFromSpindleCalibration_PowerMILL)
        Me.GrpSpindleCalibration.Controls.Add(Me.RadToolsFromSpindleCalibration_Database)
        Me.GrpSpindleCalibration.Enabled = False
        Me.GrpSpindleCalibration.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpSpindleCalibration.ForeColor = System.Drawing.Color.Blue
        Me.GrpSpindleCalibration.Location = New System.Drawing.Point(4, 42)
        Me.GrpSpindleCalibration.Name = "GrpSpindleCalibration"
        Me.GrpSpindleCalibration.Size = New System.Drawing.Size(556, 55)
        Me.GrpSpindleCalibration.TabIndex = 2
        Me.GrpSpindleCalibration.TabStop = False
        '
        'ButToolBataBase
        '
        Me.ButToolBataBase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButToolBataBase.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolBataBase.Image = My.Resources.resIcon.ToolDataBase32_1
        Me.ButToolBataBase.Location = New System.Drawing.Point(513, 11)
        Me.ButToolBataBase.Name = "ButToolBataBase"
        Me.ButToolBataBase.Size = New System.Drawing.Size(40, 40)
        Me.ButToolBataBase.TabIndex = 2
        Me.ButToolBataBase.UseVisualStyleBackColor = True
        Me.ButToolBataBase.Visible = False
        '
        'RadToolsFromSpindleCalibration_PowerMILL
        '
        Me.RadToolsFromSpindleCalibration_PowerMILL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RadToolsFromSpindleCalibration_PowerMILL.ForeColor = System.Drawing.Color.Black
        Me.RadToolsFromSpindleCalibration_PowerMILL.Location = New System.Drawing.Point(21, 23)
        Me.RadToolsFromSpindleCalibration_PowerMILL.Name = "RadToolsFromSpindleCalibration_PowerMILL"
        Me.RadToolsFromSpindleCalibration_PowerMILL.Size = New System.Drawing.Size(242, 17)
        Me.RadToolsFromSpindleCalibration_PowerMILL.TabIndex = 0
        Me.RadToolsFromSpindleCalibration_PowerMILL.Text = "PowerMill tool length"
        Me.RadToolsFromSpindleCalibration_PowerMILL.UseVisualStyleBackColor = True
        '
        'RadToolsFromSpindleCalibration_Database
        '
        Me.RadToolsFromSpindleCalibration_Database.Checked = True
        Me.RadToolsFromSpindleCalibration_Database.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RadToolsFromSpindleCalibration_Database.ForeColor = System.Drawing.Color.Black
        Me.RadToolsFromSpindleCalibration_Database.Location = New System.Drawing.Point(266, 23)
        Me.RadToolsFromSpindleCalibration_Database.Name = "RadToolsFromSpindleCalibration_Database"
        Me.RadToolsFromSpindleCalibration_Database.Size = New System.Drawing.Size(242, 17)
        Me.RadToolsFromSpindleCalibration_Database.TabIndex = 1
        Me.RadToolsFromSpindleCalibration_Database.TabStop = True
        Me.RadToolsFromSpindleCalibration_Database.Text = "Tool length database"
        Me.RadToolsFromSpindleCalibration_Database.UseVisualStyleBackColor = True
        '
        'GrpToolDatabase
        '
        Me.GrpToolDatabase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpToolDatabase.Controls.Add(Me.ButToolAddFromWorkplaneCalculator)
        Me.GrpToolDatabase.Controls.Add(Me.ButToolAddFromToolCalibration)
        Me.GrpToolDatabase.Controls.Add(Me.ButToolAdd)
        Me.GrpToolDatabase.Controls.Add(Me.ButToolDelete)
        Me.GrpToolDatabase.Controls.Add(Me.TxtOverlay)
        Me.GrpToolDatabase.Controls.Add(Me.ListToolDatabase)
        Me.GrpToolDatabase.Enabled = False
        Me.GrpToolDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpToolDatabase.ForeColor = System.Drawing.Color.Blue
        Me.GrpToolDatabase.Location = New System.Drawing.Point(4, 100)
        Me.GrpToolDatabase.Name = "GrpToolDatabase"
        Me.GrpToolDatabase.Size = New System.Drawing.Size(556, 359)
        Me.GrpToolDatabase.TabIndex = 4
        Me.GrpToolDatabase.TabStop = False
        Me.GrpToolDatabase.Text = "Tool database"
        '
        'ButToolAddFromWorkplaneCalculator
        '
        Me.ButToolAddFromWorkplaneCalculator.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolAddFromWorkplaneCalculator.Image = My.Resources.resIcon.AddToolFromWkpCalculator32_1
        Me.ButToolAddFromWorkplaneCalculator.Location = New System.Drawing.Point(45, 20)
        Me.ButToolAddFromWorkplaneCalculator.Name = "ButToolAddFromWorkplaneCalculator"
        Me.ButToolAddFromWorkplaneCalculator.Size = New System.Drawing.Size(40, 40)
        Me.ButToolAddFromWorkplaneCalculator.TabIndex = 1
        Me.ButToolAddFromWorkplaneCalculator.UseVisualStyleBackColor = True
        '
        'ButToolAddFromToolCalibration
        '
        Me.ButToolAddFromToolCalibration.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolAddFromToolCalibration.Image = My.Resources.resIcon.AddToolFromCalib32_1
        Me.ButToolAddFromToolCalibration.Location = New System.Drawing.Point(3, 20)
        Me.ButToolAddFromToolCalibration.Name = "ButToolAddFromToolCalibration"
        Me.ButToolAddFromToolCalibration.Size = New System.Drawing.Size(40, 40)
        Me.ButToolAddFromToolCalibration.TabIndex = 0
        Me.ButToolAddFromToolCalibration.UseVisualStyleBackColor = True
        '
        'ButToolAdd
        '
        Me.ButToolAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolAdd.Image = My.Resources.resIcon.AddToolNew32_1
        Me.ButToolAdd.Location = New System.Drawing.Point(209, 20)
        Me.ButToolAdd.Name = "ButToolAdd"
        Me.ButToolAdd.Size = New System.Drawing.Size(40, 40)
        Me.ButToolAdd.TabIndex = 3
        Me.ButToolAdd.UseVisualStyleBackColor = True
        Me.ButToolAdd.Visible = False
        '
        'ButToolDelete
        '
        Me.ButToolDelete.Enabled = False
        Me.ButToolDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolDelete.Image = My.Resources.resIcon.Delete32_1
        Me.ButToolDelete.Location = New System.Drawing.Point(91, 20)
        Me.ButToolDelete.Name = "ButToolDelete"
        Me.ButToolDelete.Size = New System.Drawing.Size(40, 40)
        Me.ButToolDelete.TabIndex = 2
        Me.ButToolDelete.UseVisualStyleBackColor = True
        '
        'TxtOverlay
        '
        Me.TxtOverlay.AllowSpace = False
        Me.TxtOverlay.EvaluateExpression = False
        Me.TxtOverlay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOverlay.IsNumericalOnly = True
        Me.TxtOverlay.Location = New System.Drawing.Point(49, 100)
        Me.TxtOverlay.Name = "TxtOverlay"
        Me.TxtOverlay.Size = New System.Drawing.Size(133, 22)
        Me.TxtOverlay.TabIndex = 29
        Me.TxtOverlay.Visible = False
        '
        'ListToolDatabase
        '
        Me.ListToolDatabase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListToolDatabase.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColNumber, Me.ColName, Me.ColX, Me.ColY, Me.ColZ, Me.ColR1, Me.ColR2, Me.ColR3, Me.ColR4, Me.ColLength, Me.ColDiam})
        Me.ListToolDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListToolDatabase.ForeColor = System.Drawing.Color.Black
        Me.ListToolDatabase.FullRowSelect = True
        Me.ListToolDatabase.GridLines = True
        Me.ListToolDatabase.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListToolDatabase.HideSelection = False
        Me.ListToolDatabase.LabelWrap = False
        Me.ListToolDatabase.Location = New System.Drawing.Point(3, 66)
        Me.ListToolDatabase.MultiSelect = False
        Me.ListToolDatabase.Name = "ListToolDatabase"
        Me.ListToolDatabase.Size = New System.Drawing.Size(550, 289)
        Me.ListToolDatabase.TabIndex = 4
        Me.ListToolDatabase.UseCompatibleStateImageBehavior = False
        Me.ListToolDatabase.View = System.Windows.Forms.View.Details
        '
        'ColNumber
        '
        Me.ColNumber.Text = "Number"
        Me.ColNumber.Width = 26
        '
        'ColName
        '
        Me.ColName.Text = "Name"
        Me.ColName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColName.Width = 100
        '
        'ColX
        '
        Me.ColX.Text = "X"
        Me.ColX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColY
        '
        Me.ColY.Text = "Y"
        Me.ColY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColZ
        '
        Me.ColZ.Text = "Z"
        Me.ColZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColR1
        '
        Me.ColR1.Text = "R1"
        Me.ColR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColR2
        '
        Me.ColR2.Text = "R2"
        Me.ColR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColR3
        '
        Me.ColR3.Text = "R3"
        Me.ColR3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColR4
        '
        Me.ColR4.Text = "R4"
        Me.ColR4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColR4.Width = 54
        '
        'ColLength
        '
        Me.ColLength.Text = "Length"
        Me.ColLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColDiam
        '
        Me.ColDiam.Text = "Diameter"
        Me.ColDiam.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPageFixtureOffsets
        '
        Me.TabPageFixtureOffsets.Controls.Add(Me.ChkAlwaysUsePartOrigin)
        Me.TabPageFixtureOffsets.Controls.Add(Me.GrpFixtureOffset2)
        Me.TabPageFixtureOffsets.Controls.Add(Me.LabFixtureOffsetDatabase)
        Me.TabPageFixtureOffsets.Controls.Add(Me.ButDisplayFixtureOffsetDatabase)
        Me.TabPageFixtureOffsets.Location = New System.Drawing.Point(4, 22)
        Me.TabPageFixtureOffsets.Name = "TabPageFixtureOffsets"
        Me.TabPageFixtureOffsets.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageFixtureOffsets.Size = New System.Drawing.Size(575, 472)
        Me.TabPageFixtureOffsets.TabIndex = 7
        Me.TabPageFixtureOffsets.Text = "Fixture offset"
        Me.TabPageFixtureOffsets.UseVisualStyleBackColor = True
        '
        'ChkAlwaysUsePartOrigin
        '
        Me.ChkAlwaysUsePartOrigin.ForeColor = System.Drawing.Color.Black
        Me.ChkAlwaysUsePartOrigin.Location = New System.Drawing.Point(6, 6)
        Me.ChkAlwaysUsePartOrigin.Name = "ChkAlwaysUsePartOrigin"
        Me.ChkAlwaysUsePartOrigin.Size = New System.Drawing.Size(563, 19)
        Me.ChkAlwaysUsePartOrigin.TabIndex = 0
        Me.ChkAlwaysUsePartOrigin.Text = "Use cell origin workplane as output workplane"
        Me.ChkAlwaysUsePartOrigin.UseVisualStyleBackColor = True
        '
        'GrpFixtureOffset2
        '
        Me.GrpFixtureOffset2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpFixtureOffset2.Controls.Add(Me.ChkOutPutFixtureOffsetValues2)
        Me.GrpFixtureOffset2.Controls.Add(Me.LabFixtureOffsetCoordinateSystem2)
        Me.GrpFixtureOffset2.Controls.Add(Me.CboFixtureOffsetCoordinateSystem2)
        Me.GrpFixtureOffset2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpFixtureOffset2.ForeColor = System.Drawing.Color.Blue
        Me.GrpFixtureOffset2.Location = New System.Drawing.Point(6, 387)
        Me.GrpFixtureOffset2.Name = "GrpFixtureOffset2"
        Me.GrpFixtureOffset2.Size = New System.Drawing.Size(563, 82)
        Me.GrpFixtureOffset2.TabIndex = 2
        Me.GrpFixtureOffset2.TabStop = False
        Me.GrpFixtureOffset2.Text = "Fixture offset"
        '
        'ChkOutPutFixtureOffsetValues2
        '
        Me.ChkOutPutFixtureOffsetValues2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkOutPutFixtureOffsetValues2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkOutPutFixtureOffsetValues2.Checked = True
        Me.ChkOutPutFixtureOffsetValues2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkOutPutFixtureOffsetValues2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkOutPutFixtureOffsetValues2.ForeColor = System.Drawing.Color.Black
        Me.ChkOutPutFixtureOffsetValues2.Location = New System.Drawing.Point(6, 51)
        Me.ChkOutPutFixtureOffsetValues2.Name = "ChkOutPutFixtureOffsetValues2"
        Me.ChkOutPutFixtureOffsetValues2.Size = New System.Drawing.Size(551, 25)
        Me.ChkOutPutFixtureOffsetValues2.TabIndex = 1
        Me.ChkOutPutFixtureOffsetValues2.Text = "Write fixture offset data into the robot program"
        Me.ChkOutPutFixtureOffsetValues2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkOutPutFixtureOffsetValues2.UseVisualStyleBackColor = True
        '
        'LabFixtureOffsetCoordinateSystem2
        '
        Me.LabFixtureOffsetCoordinateSystem2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabFixtureOffsetCoordinateSystem2.ForeColor = System.Drawing.Color.Black
        Me.LabFixtureOffsetCoordinateSystem2.Location = New System.Drawing.Point(6, 22)
        Me.LabFixtureOffsetCoordinateSystem2.Name = "LabFixtureOffsetCoordinateSystem2"
        Me.LabFixtureOffsetCoordinateSystem2.Size = New System.Drawing.Size(248, 24)
        Me.LabFixtureOffsetCoordinateSystem2.TabIndex = 41
        Me.LabFixtureOffsetCoordinateSystem2.Text = "Fixture offset coordinate system"
        Me.LabFixtureOffsetCoordinateSystem2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CboFixtureOffsetCoordinateSystem2
        '
        Me.CboFixtureOffsetCoordinateSystem2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CboFixtureOffsetCoordinateSystem2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboFixtureOffsetCoordinateSystem2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboFixtureOffsetCoordinateSystem2.FormattingEnabled = True
        Me.CboFixtureOffsetCoordinateSystem2.Location = New System.Drawing.Point(260, 22)
        Me.CboFixtureOffsetCoordinateSystem2.Name = "CboFixtureOffsetCoordinateSystem2"
        Me.CboFixtureOffsetCoordinateSystem2.Size = New System.Drawing.Size(297, 24)
        Me.CboFixtureOffsetCoordinateSystem2.TabIndex = 0
        '
        'LabFixtureOffsetDatabase
        '
        Me.LabFixtureOffsetDatabase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabFixtureOffsetDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabFixtureOffsetDatabase.ForeColor = System.Drawing.Color.Black
        Me.LabFixtureOffsetDatabase.Location = New System.Drawing.Point(49, 184)
        Me.LabFixtureOffsetDatabase.Name = "LabFixtureOffsetDatabase"
        Me.LabFixtureOffsetDatabase.Size = New System.Drawing.Size(477, 28)
        Me.LabFixtureOffsetDatabase.TabIndex = 96
        Me.LabFixtureOffsetDatabase.Text = "Fixture offset database"
        Me.LabFixtureOffsetDatabase.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButDisplayFixtureOffsetDatabase
        '
        Me.ButDisplayFixtureOffsetDatabase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButDisplayFixtureOffsetDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButDisplayFixtureOffsetDatabase.Image = My.Resources.resIcon.FixtureOffsetDatabase32_1
        Me.ButDisplayFixtureOffsetDatabase.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButDisplayFixtureOffsetDatabase.Location = New System.Drawing.Point(266, 215)
        Me.ButDisplayFixtureOffsetDatabase.Name = "ButDisplayFixtureOffsetDatabase"
        Me.ButDisplayFixtureOffsetDatabase.Size = New System.Drawing.Size(42, 42)
        Me.ButDisplayFixtureOffsetDatabase.TabIndex = 1
        Me.ButDisplayFixtureOffsetDatabase.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButDisplayFixtureOffsetDatabase.UseVisualStyleBackColor = True
        '
        'TabPagePostprocessor
        '
        Me.TabPagePostprocessor.Controls.Add(Me.GrpFixtureOffset)
        Me.TabPagePostprocessor.Controls.Add(Me.BoxPostProcessor)
        Me.TabPagePostprocessor.Location = New System.Drawing.Point(4, 22)
        Me.TabPagePostprocessor.Name = "TabPagePostprocessor"
        Me.TabPagePostprocessor.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagePostprocessor.Size = New System.Drawing.Size(575, 472)
        Me.TabPagePostprocessor.TabIndex = 6
        Me.TabPagePostprocessor.Text = "Postprocessor"
        Me.TabPagePostprocessor.UseVisualStyleBackColor = True
        '
        'GrpFixtureOffset
        '
        Me.GrpFixtureOffset.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpFixtureOffset.Controls.Add(Me.ChkOutPutFixtureOffsetValues)
        Me.GrpFixtureOffset.Controls.Add(Me.LabFixtureOffsetCoordinateSystem)
        Me.GrpFixtureOffset.Controls.Add(Me.CboFixtureOffsetCoordinateSystem)
        Me.GrpFixtureOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpFixtureOffset.ForeColor = System.Drawing.Color.Blue
        Me.GrpFixtureOffset.Location = New System.Drawing.Point(6, 387)
        Me.GrpFixtureOffset.Name = "GrpFixtureOffset"
        Me.GrpFixtureOffset.Size = New System.Drawing.Size(563, 82)
        Me.GrpFixtureOffset.TabIndex = 1
        Me.GrpFixtureOffset.TabStop = False
        Me.GrpFixtureOffset.Text = "Fixture offset"
        '
        'ChkOutPutFixtureOffsetValues
        '
        Me.ChkOutPutFixtureOffsetValues.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkOutPutFixtureOffsetValues.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkOutPutFixtureOffsetValues.Checked = True
        Me.ChkOutPutFixtureOffsetValues.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkOutPutFixtureOffsetValues.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkOutPutFixtureOffsetValues.ForeColor = System.Drawing.Color.Black
        Me.ChkOutPutFixtureOffsetValues.Location = New System.Drawing.Point(6, 51)
        Me.ChkOutPutFixtureOffsetValues.Name = "ChkOutPutFixtureOffsetValues"
        Me.ChkOutPutFixtureOffsetValues.Size = New System.Drawing.Size(551, 25)
        Me.ChkOutPutFixtureOffsetValues.TabIndex = 1
        Me.ChkOutPutFixtureOffsetValues.Text = "Write fixture offset data into the robot program"
        Me.ChkOutPutFixtureOffsetValues.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkOutPutFixtureOffsetValues.UseVisualStyleBackColor = True
        '
        'LabFixtureOffsetCoordinateSystem
        '
        Me.LabFixtureOffsetCoordinateSystem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabFixtureOffsetCoordinateSystem.ForeColor = System.Drawing.Color.Black
        Me.LabFixtureOffsetCoordinateSystem.Location = New System.Drawing.Point(6, 22)
        Me.LabFixtureOffsetCoordinateSystem.Name = "LabFixtureOffsetCoordinateSystem"
        Me.LabFixtureOffsetCoordinateSystem.Size = New System.Drawing.Size(248, 24)
        Me.LabFixtureOffsetCoordinateSystem.TabIndex = 41
        Me.LabFixtureOffsetCoordinateSystem.Text = "Fixture offset coordinate system"
        Me.LabFixtureOffsetCoordinateSystem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CboFixtureOffsetCoordinateSystem
        '
        Me.CboFixtureOffsetCoordinateSystem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CboFixtureOffsetCoordinateSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboFixtureOffsetCoordinateSystem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboFixtureOffsetCoordinateSystem.FormattingEnabled = True
        Me.CboFixtureOffsetCoordinateSystem.Location = New System.Drawing.Point(260, 22)
        Me.CboFixtureOffsetCoordinateSystem.Name = "CboFixtureOffsetCoordinateSystem"
        Me.CboFixtureOffsetCoordinateSystem.Size = New System.Drawing.Size(297, 24)
        Me.CboFixtureOffsetCoordinateSystem.TabIndex = 0
        '
        'BoxPostProcessor
        '
        Me.BoxPostProcessor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxPostProcessor.Controls.Add(Me.LabPPLocation)
        Me.BoxPostProcessor.Controls.Add(Me.LabNotes)
        Me.BoxPostProcessor.Controls.Add(Me.ButOpenPPFolder)
        Me.BoxPostProcessor.Controls.Add(Me.ButEditPostprocessor)
        Me.BoxPostProcessor.Controls.Add(Me.LabDefaultPostpro)
        Me.BoxPostProcessor.Controls.Add(Me.CboPostprocessor)
        Me.BoxPostProcessor.Controls.Add(Me.TxtPPPath)
        Me.BoxPostProcessor.Controls.Add(Me.TxtPostprocessorInfo)
        Me.BoxPostProcessor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxPostProcessor.ForeColor = System.Drawing.Color.Blue
        Me.BoxPostProcessor.Location = New System.Drawing.Point(6, 6)
        Me.BoxPostProcessor.Name = "BoxPostProcessor"
        Me.BoxPostProcessor.Size = New System.Drawing.Size(563, 375)
        Me.BoxPostProcessor.TabIndex = 0
        Me.BoxPostProcessor.TabStop = False
        Me.BoxPostProcessor.Text = "Postprocessor"
        '
        'LabPPLocation
        '
        Me.LabPPLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabPPLocation.ForeColor = System.Drawing.Color.Black
        Me.LabPPLocation.Location = New System.Drawing.Point(6, 295)
        Me.LabPPLocation.Name = "LabPPLocation"
        Me.LabPPLocation.Size = New System.Drawing.Size(156, 28)
        Me.LabPPLocation.TabIndex = 39
        Me.LabPPLocation.Text = "Location"
        Me.LabPPLocation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabNotes
        '
        Me.LabNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabNotes.ForeColor = System.Drawing.Color.Black
        Me.LabNotes.Location = New System.Drawing.Point(6, 63)
        Me.LabNotes.Name = "LabNotes"
        Me.LabNotes.Size = New System.Drawing.Size(156, 28)
        Me.LabNotes.TabIndex = 38
        Me.LabNotes.Text = "Notes"
        Me.LabNotes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ButOpenPPFolder
        '
        Me.ButOpenPPFolder.Enabled = False
        Me.ButOpenPPFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButOpenPPFolder.Image = My.Resources.resIcon.Open32_1
        Me.ButOpenPPFolder.Location = New System.Drawing.Point(517, 14)
        Me.ButOpenPPFolder.Name = "ButOpenPPFolder"
        Me.ButOpenPPFolder.Size = New System.Drawing.Size(40, 40)
        Me.ButOpenPPFolder.TabIndex = 2
        Me.ButOpenPPFolder.UseVisualStyleBackColor = True
        '
        'ButEditPostprocessor
        '
        Me.ButEditPostprocessor.Enabled = False
        Me.ButEditPostprocessor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButEditPostprocessor.Image = My.Resources.resIcon.Edit32_1
        Me.ButEditPostprocessor.Location = New System.Drawing.Point(471, 14)
        Me.ButEditPostprocessor.Name = "ButEditPostprocessor"
        Me.ButEditPostprocessor.Size = New System.Drawing.Size(40, 40)
        Me.ButEditPostprocessor.TabIndex = 1
        Me.ButEditPostprocessor.UseVisualStyleBackColor = True
        '
        'LabDefaultPostpro
        '
        Me.LabDefaultPostpro.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabDefaultPostpro.ForeColor = System.Drawing.Color.Black
        Me.LabDefaultPostpro.Location = New System.Drawing.Point(6, 26)
        Me.LabDefaultPostpro.Name = "LabDefaultPostpro"
        Me.LabDefaultPostpro.Size = New System.Drawing.Size(156, 28)
        Me.LabDefaultPostpro.TabIndex = 29
        Me.LabDefaultPostpro.Text = "Postprocessor"
        Me.LabDefaultPostpro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CboPostprocessor
        '
        Me.CboPostprocessor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CboPostprocessor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboPostprocessor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboPostprocessor.FormattingEnabled = True
        Me.CboPostprocessor.Location = New System.Drawing.Point(168, 26)
        Me.CboPostprocessor.Name = "CboPostprocessor"
        Me.CboPostprocessor.Size = New System.Drawing.Size(297, 28)
        Me.CboPostprocessor.TabIndex = 0
        '
        'TxtPPPath
        '
        Me.TxtPPPath.AllowSpace = False
        Me.TxtPPPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtPPPath.BackColor = System.Drawing.Color.White
        Me.TxtPPPath.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtPPPath.EvaluateExpression = False
        Me.TxtPPPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.TxtPPPath.ForeColor = System.Drawing.Color.Gray
        Me.TxtPPPath.IsNumericalOnly = True
        Me.TxtPPPath.Location = New System.Drawing.Point(168, 295)
        Me.TxtPPPath.Multiline = True
        Me.TxtPPPath.Name = "TxtPPPath"
        Me.TxtPPPath.Size = New System.Drawing.Size(389, 73)
        Me.TxtPPPath.TabIndex = 4
        Me.TxtPPPath.Text = "Postprocessor..."
        '
        'TxtPostprocessorInfo
        '
        Me.TxtPostprocessorInfo.AllowSpace = False
        Me.TxtPostprocessorInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtPostprocessorInfo.EvaluateExpression = False
        Me.TxtPostprocessorInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic)
        Me.TxtPostprocessorInfo.IsNumericalOnly = False
        Me.TxtPostprocessorInfo.Location = New System.Drawing.Point(168, 63)
        Me.TxtPostprocessorInfo.Multiline = True
        Me.TxtPostprocessorInfo.Name = "TxtPostprocessorInfo"
        Me.TxtPostprocessorInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtPostprocessorInfo.Size = New System.Drawing.Size(389, 229)
        Me.TxtPostprocessorInfo.TabIndex = 40
        Me.TxtPostprocessorInfo.Text = "Notes..."
        '
        'TreeViewOptions
        '
        Me.TreeViewOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TreeViewOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeViewOptions.FullRowSelect = True
        Me.TreeViewOptions.HideSelection = False
        Me.TreeViewOptions.ImageIndex = 0
        Me.TreeViewOptions.ImageList = Me.ImageListTreeView
        Me.TreeViewOptions.ItemHeight = 28
        Me.TreeViewOptions.Location = New System.Drawing.Point(4, 6)
        Me.TreeViewOptions.Name = "TreeViewOptions"
        TreeNode1.ImageIndex = 0
        TreeNode1.Name = "NodeGeneral"
        TreeNode1.SelectedImageIndex = 0
        TreeNode1.Text = "Robot"
        TreeNode2.ImageIndex = 5
        TreeNode2.Name = "NodeDimensions"
        TreeNode2.SelectedImageIndex = 5
        TreeNode2.Text = "Dimensions"
        TreeNode3.ImageIndex = 4
        TreeNode3.Name = "NodeMTDInformations"
        TreeNode3.SelectedImageIndex = 4
        TreeNode3.Text = "MTD information"
        TreeNode4.ImageIndex = 2
        TreeNode4.Name = "NodeWorkplanes"
        TreeNode4.SelectedImageIndex = 2
        TreeNode4.Text = "Workplanes"
        TreeNode5.ImageIndex = 8
        TreeNode5.Name = "NodeHome"
        TreeNode5.SelectedImageIndex = 8
        TreeNode5.Text = "Home Position"
        TreeNode6.ImageIndex = 3
        TreeNode6.Name = "NodeSimulation"
        TreeNode6.SelectedImageIndex = 3
        TreeNode6.Text = "Simulation"
        TreeNode7.ImageIndex = 1
        TreeNode7.Name = "NodeToolDatabase"
        TreeNode7.SelectedImageIndex = 1
        TreeNode7.Text = "Tool database"
        TreeNode8.ImageKey = "FixtureOffsetDatabase24_1.png"
        TreeNode8.Name = "NodeFixtureOffsets"
        TreeNode8.SelectedImageIndex = 7
        TreeNode8.Text = "Fixture offsets"
        TreeNode9.ImageIndex = 6
        TreeNode9.Name = "NodePostprocessor"
        TreeNode9.SelectedImageIndex = 6
        TreeNode9.Text = "PostProcessor"
        Me.TreeViewOptions.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7, TreeNode8, TreeNode9})
        Me.TreeViewOptions.SelectedImageIndex = 0
        Me.TreeViewOptions.ShowRootLines = False
        Me.TreeViewOptions.Size = New System.Drawing.Size(166, 479)
        Me.TreeViewOptions.TabIndex = 0
        '
        'ImageListTreeView
        '
        Me.ImageListTreeView.ImageStream = CType(resources.GetObject("ImageListTreeView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTreeView.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTreeView.Images.SetKeyName(0, "Robot32_1.png")
        Me.ImageListTreeView.Images.SetKeyName(1, "ToolDataBase32_1.png")
        Me.ImageListTreeView.Images.SetKeyName(2, "WkpOn32.png")
        Me.ImageListTreeView.Images.SetKeyName(3, "CheckLinks32_2.png")
        Me.ImageListTreeView.Images.SetKeyName(4, "Help(Modif)32.png")
        Me.ImageListTreeView.Images.SetKeyName(5, "Dimensions32_1.png")
        Me.ImageListTreeView.Images.SetKeyName(6, "RobotProgramNC24_2.png")
        Me.ImageListTreeView.Images.SetKeyName(7, "FixtureOffsetDatabase24_1.png")
        Me.ImageListTreeView.Images.SetKeyName(8, "Home24_1.png")
        '
        'ButSave
        '
        Me.ButSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButSave.Location = New System.Drawing.Point(474, 492)
        Me.ButSave.Name = "ButSave"
        Me.ButSave.Size = New System.Drawing.Size(156, 32)
        Me.ButSave.TabIndex = 2
        Me.ButSave.Text = "Save"
        Me.ButSave.UseVisualStyleBackColor = True
        '
        'PnlTabControl
        '
        Me.PnlTabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlTabControl.BackColor = System.Drawing.Color.White
        Me.PnlTabControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlTabControl.Controls.Add(Me.TabControlMain)
        Me.PnlTabControl.Location = New System.Drawing.Point(174, -15)
        Me.PnlTabControl.Name = "PnlTabControl"
        Me.PnlTabControl.Size = New System.Drawing.Size(585, 500)
        Me.PnlTabControl.TabIndex = 23
        '
        'frmRobotConfiguration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButCancel
        Me.ClientSize = New System.Drawing.Size(764, 529)
        Me.Controls.Add(Me.TreeViewOptions)
        Me.Controls.Add(Me.ButSave)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.PnlTabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRobotConfiguration"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configuration..."
        Me.BoxHeadAttachPoint.ResumeLayout(False)
        Me.BoxHeadAttachPoint.PerformLayout()
        Me.BoxTableAttachPoint.ResumeLayout(False)
        Me.BoxTableAttachPoint.PerformLayout()
        Me.GrpMisc.ResumeLayout(False)
        Me.GrpMisc.PerformLayout()
        Me.TabControlMain.ResumeLayout(False)
        Me.TabPageGeneral.ResumeLayout(False)
        Me.TabPageGeneral.PerformLayout()
        Me.BoxRobot.ResumeLayout(False)
        CType(Me.PicRobotKinematic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlWarning.ResumeLayout(False)
        Me.PnlWarning.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageSize.ResumeLayout(False)
        Me.BoxDimensions.ResumeLayout(False)
        Me.BoxDimensions.PerformLayout()
        CType(Me.PictRobot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageAttachedPoints.ResumeLayout(False)
        Me.TabPageAttachedPoints.PerformLayout()
        Me.TabPageWorkplanes.ResumeLayout(False)
        Me.BoxCalibration.ResumeLayout(False)
        Me.BoxCalibration.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BoxUserWorkplane.ResumeLayout(False)
        Me.BoxUserWorkplane.PerformLayout()
        Me.Box6axisWorkplane.ResumeLayout(False)
        Me.Box6axisWorkplane.PerformLayout()
        Me.BoxWorldWorkplane.ResumeLayout(False)
        Me.BoxWorldWorkplane.PerformLayout()
        Me.TabPageHome.ResumeLayout(False)
        Me.GrpHomePosition.ResumeLayout(False)
        Me.GrpHomeRobot.ResumeLayout(False)
        Me.GrpHomeRobot.PerformLayout()
        Me.GrpHomeExternal.ResumeLayout(False)
        Me.GrpHomeExternal.PerformLayout()
        Me.TabPageSimulation.ResumeLayout(False)
        Me.BoxIKSolver.ResumeLayout(False)
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BoxToolChangeSequence.ResumeLayout(False)
        Me.BoxExternalAxes.ResumeLayout(False)
        Me.GrpManualExternalAxis.ResumeLayout(False)
        Me.GrpModulo.ResumeLayout(False)
        Me.BoxToolChange.ResumeLayout(False)
        Me.BoxToolChange.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageToolDatabase.ResumeLayout(False)
        Me.GrpToolDatabaseInfo.ResumeLayout(False)
        Me.GrpToolDatabaseInfo.PerformLayout()
        Me.GrpSpindleCalibration.ResumeLayout(False)
        Me.GrpToolDatabase.ResumeLayout(False)
        Me.GrpToolDatabase.PerformLayout()
        Me.TabPageFixtureOffsets.ResumeLayout(False)
        Me.GrpFixtureOffset2.ResumeLayout(False)
        Me.TabPagePostprocessor.ResumeLayout(False)
        Me.GrpFixtureOffset.ResumeLayout(False)
        Me.BoxPostProcessor.ResumeLayout(False)
        Me.BoxPostProcessor.PerformLayout()
        Me.PnlTabControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
