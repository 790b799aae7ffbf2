Partial Class frmRobotConfiguration
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRobotConfiguration))
        Me.LabRobotManufacturer.Location = New System.Drawing.Point(21, 20)
        Me.LabRobotManufacturer.Name = "LabRobotManufacturer"
        Me.LabRobotManufacturer.Size = New System.Drawing.Size(520, 17)
        Me.LabRobotManufacturer.TabIndex = 20
        Me.LabRobotManufacturer.Text = "Robot manufacturer *"
        Me.LabRobotKinematic.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabRobotKinematic.ForeColor = System.Drawing.Color.Black
        Me.LabRobotKinematic.Location = New System.Drawing.Point(21, 74)
        Me.LabRobotKinematic.Name = "LabRobotKinematic"
        Me.LabRobotKinematic.Size = New System.Drawing.Size(460, 17)
        Me.LabRobotKinematic.TabIndex = 20
        Me.LabRobotKinematic.Text = "Robot kinematic *"
        Me.PicRobotKinematic.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicRobotKinematic.Image = My.Resources.resPictures.PartOnTable
        Me.PicRobotKinematic.Location = New System.Drawing.Point(21, 123)
        Me.PicRobotKinematic.Name = "PicRobotKinematic"
        Me.PicRobotKinematic.Size = New System.Drawing.Size(522, 236)
        Me.PicRobotKinematic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicRobotKinematic.TabIndex = 25
        Me.PicRobotKinematic.TabStop = False
        Me.PnlWarning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlWarning.Controls.Add(Me.LabReboot)
        Me.PnlWarning.Controls.Add(Me.PictureBox1)
        Me.PnlWarning.Location = New System.Drawing.Point(3, 359)
        Me.PnlWarning.Name = "PnlWarning"
        Me.PnlWarning.Size = New System.Drawing.Size(557, 51)
        Me.PnlWarning.TabIndex = 23
        Me.LabReboot.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabReboot.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabReboot.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LabReboot.Location = New System.Drawing.Point(40, 2)
        Me.LabReboot.Name = "LabReboot"
        Me.LabReboot.Size = New System.Drawing.Size(515, 48)
        Me.LabReboot.TabIndex = 20
        Me.LabReboot.Text = "* Changes made here require a robot reload. Please ensure you have the necessary " & _
            "licenses to use the selected robot."
        Me.LabReboot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PictureBox1.Image = My.Resources.resIcon.Warning32_1
        Me.PictureBox1.Location = New System.Drawing.Point(5, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 24
        Me.PictureBox1.TabStop = False
        Me.TxtName.AllowSpace = True
        Me.TxtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtName.BackColor = System.Drawing.Color.White
        Me.TxtName.EvaluateExpression = False
        Me.TxtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtName.IsNumericalOnly = False
        Me.TxtName.Location = New System.Drawing.Point(6, 27)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(563, 26)
        Me.TxtName.TabIndex = 0
        Me.TxtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TabPageSize.Controls.Add(Me.BoxDimensions)
        Me.TabPageSize.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSize.Name = "TabPageSize"
        Me.TabPageSize.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSize.Size = New System.Drawing.Size(575, 472)
        Me.TabPageSize.TabIndex = 0
        Me.TabPageSize.Text = "Size"
        Me.TabPageSize.UseVisualStyleBackColor = True
        Me.BoxDimensions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxDimensions.Controls.Add(Me.TxtLengthBaseA2)
        Me.BoxDimensions.Controls.Add(Me.TxtLengthA3A5)
        Me.BoxDimensions.Controls.Add(Me.TxtLengthA2A3)
        Me.BoxDimensions.Controls.Add(Me.TxtOffsetA2X)
        Me.BoxDimensions.Controls.Add(Me.TxtOffsetA3)
        Me.BoxDimensions.Controls.Add(Me.PictRobot)
        Me.BoxDimensions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxDimensions.ForeColor = System.Drawing.Color.Blue
        Me.BoxDimensions.Location = New System.Drawing.Point(6, 6)
        Me.BoxDimensions.Name = "BoxDimensions"
        Me.BoxDimensions.Size = New System.Drawing.Size(563, 460)
        Me.BoxDimensions.TabIndex = 31
        Me.BoxDimensions.TabStop = False
        Me.BoxDimensions.Text = "Dimensions"
        Me.TxtLengthBaseA2.AllowSpace = False
        Me.TxtLengthBaseA2.BackColor = System.Drawing.SystemColors.Control
        Me.TxtLengthBaseA2.EvaluateExpression = False
        Me.TxtLengthBaseA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLengthBaseA2.IsNumericalOnly = True
        Me.TxtLengthBaseA2.Location = New System.Drawing.Point(80, 312)
        Me.TxtLengthBaseA2.Name = "TxtLengthBaseA2"
        Me.TxtLengthBaseA2.ReadOnly = True
        Me.TxtLengthBaseA2.Size = New System.Drawing.Size(57, 22)
        Me.TxtLengthBaseA2.TabIndex = 3
        Me.TxtLengthBaseA2.Text = "0"
        Me.TxtLengthBaseA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtLengthBaseA2.Visible = False
        Me.TxtLengthA3A5.AllowSpace = False
        Me.TxtLengthA3A5.BackColor = System.Drawing.SystemColors.Control
        Me.TxtLengthA3A5.EvaluateExpression = False
        Me.TxtLengthA3A5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLengthA3A5.IsNumericalOnly = True
        Me.TxtLengthA3A5.Location = New System.Drawing.Point(300, 23)
        Me.TxtLengthA3A5.Name = "TxtLengthA3A5"
        Me.TxtLengthA3A5.ReadOnly = True
        Me.TxtLengthA3A5.Size = New System.Drawing.Size(57, 22)
        Me.TxtLengthA3A5.TabIndex = 0
        Me.TxtLengthA3A5.Text = "0"
        Me.TxtLengthA3A5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtLengthA2A3.AllowSpace = False
        Me.TxtLengthA2A3.BackColor = System.Drawing.SystemColors.Control
        Me.TxtLengthA2A3.EvaluateExpression = False
        Me.TxtLengthA2A3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLengthA2A3.IsNumericalOnly = True
        Me.TxtLengthA2A3.Location = New System.Drawing.Point(80, 150)
        Me.TxtLengthA2A3.Name = "TxtLengthA2A3"
        Me.TxtLengthA2A3.ReadOnly = True
        Me.TxtLengthA2A3.Size = New System.Drawing.Size(57, 22)
        Me.TxtLengthA2A3.TabIndex = 2
        Me.TxtLengthA2A3.Text = "0"
        Me.TxtLengthA2A3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtOffsetA2X.AllowSpace = False
        Me.TxtOffsetA2X.BackColor = System.Drawing.SystemColors.Control
        Me.TxtOffsetA2X.EvaluateExpression = False
        Me.TxtOffsetA2X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOffsetA2X.IsNumericalOnly = True
        Me.TxtOffsetA2X.Location = New System.Drawing.Point(189, 433)
        Me.TxtOffsetA2X.Name = "TxtOffsetA2X"
        Me.TxtOffsetA2X.ReadOnly = True
        Me.TxtOffsetA2X.Size = New System.Drawing.Size(55, 22)
        Me.TxtOffsetA2X.TabIndex = 4
        Me.TxtOffsetA2X.Text = "0"
        Me.TxtOffsetA2X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtOffsetA3.AllowSpace = False
        Me.TxtOffsetA3.BackColor = System.Drawing.SystemColors.Control
        Me.TxtOffsetA3.EvaluateExpression = False
        Me.TxtOffsetA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOffsetA3.IsNumericalOnly = True
        Me.TxtOffsetA3.Location = New System.Drawing.Point(104, 24)
        Me.TxtOffsetA3.Name = "TxtOffsetA3"
        Me.TxtOffsetA3.ReadOnly = True
        Me.TxtOffsetA3.Size = New System.Drawing.Size(57, 22)
        Me.TxtOffsetA3.TabIndex = 1
        Me.TxtOffsetA3.Text = "0"
        Me.TxtOffsetA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtOffsetA3.Visible = False
        Me.PictRobot.Image = My.Resources.resPictures.RobotCentre600_AB_1
        Me.PictRobot.Location = New System.Drawing.Point(50, 19)
        Me.PictRobot.Name = "PictRobot"
        Me.PictRobot.Size = New System.Drawing.Size(446, 432)
        Me.PictRobot.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictRobot.TabIndex = 6
        Me.PictRobot.TabStop = False
        Me.TabPageAttachedPoints.Controls.Add(Me.TxtXMLPath)
        Me.TabPageAttachedPoints.Controls.Add(Me.BoxHeadAttachPoint)
        Me.TabPageAttachedPoints.Controls.Add(Me.GrpMisc)
        Me.TabPageAttachedPoints.Controls.Add(Me.BoxTableAttachPoint)
        Me.TabPageAttachedPoints.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAttachedPoints.Name = "TabPageAttachedPoints"
        Me.TabPageAttachedPoints.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageAttachedPoints.Size = New System.Drawing.Size(575, 472)
        Me.TabPageAttachedPoints.TabIndex = 1
        Me.TabPageAttachedPoints.Text = "AttachPoint"
        Me.TabPageAttachedPoints.UseVisualStyleBackColor = True
        Me.TxtXMLPath.AllowSpace = False
        Me.TxtXMLPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtXMLPath.BackColor = System.Drawing.Color.White
        Me.TxtXMLPath.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtXMLPath.EvaluateExpression = False
        Me.TxtXMLPath.IsNumericalOnly = True
        Me.TxtXMLPath.Location = New System.Drawing.Point(1, 370)
        Me.TxtXMLPath.Multiline = True
        Me.TxtXMLPath.Name = "TxtXMLPath"
        Me.TxtXMLPath.Size = New System.Drawing.Size(568, 81)
        Me.TxtXMLPath.TabIndex = 3
        Me.TxtXMLPath.Text = "XML..."
        Me.TxtXMLPath.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TabPageWorkplanes.Controls.Add(Me.BoxCalibration)
        Me.TabPageWorkplanes.Controls.Add(Me.BoxUserWorkplane)
        Me.TabPageWorkplanes.Controls.Add(Me.Box6axisWorkplane)
        Me.TabPageWorkplanes.Controls.Add(Me.BoxWorldWorkplane)
        Me.TabPageWorkplanes.Location = New System.Drawing.Point(4, 22)
        Me.TabPageWorkplanes.Name = "TabPageWorkplanes"
        Me.TabPageWorkplanes.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageWorkplanes.Size = New System.Drawing.Size(575, 472)
        Me.TabPageWorkplanes.TabIndex = 3
        Me.TabPageWorkplanes.Text = "Workplanes"
        Me.TabPageWorkplanes.UseVisualStyleBackColor = True
        Me.BoxCalibration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationE10)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationE11)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationE7)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationE12)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationE8)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationE9)
        Me.BoxCalibration.Controls.Add(Me.PictureBox2)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationE4)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationA4)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationE5)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationA5)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationE1)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationA1)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationE6)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationA6)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationE2)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationA2)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationA4)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationE3)
        Me.BoxCalibration.Controls.Add(Me.TxtCalibrationA3)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationA1)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationA5)
        Me.BoxCalibration.Controls.Add(Me.ChkCalibrationUseDefault)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationA6)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationA2)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationA3)
        Me.BoxCalibration.Controls.Add(Me.LabCalibration7)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationE8)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationE9)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationE4)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationE1)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationE5)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationE6)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationE2)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationE3)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationE10)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationE11)
        Me.BoxCalibration.Controls.Add(Me.LabCalibrationE12)
        Me.BoxCalibration.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxCalibration.ForeColor = System.Drawing.Color.Blue
        Me.BoxCalibration.Location = New System.Drawing.Point(6, 6)
        Me.BoxCalibration.Name = "BoxCalibration"
        Me.BoxCalibration.Size = New System.Drawing.Size(563, 126)
        Me.BoxCalibration.TabIndex = 0
        Me.BoxCalibration.TabStop = False
        Me.BoxCalibration.Text = "Robot calibration position"
        Me.TxtCalibrationE10.AllowSpace = False
        Me.TxtCalibrationE10.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationE10.Enabled = False
        Me.TxtCalibrationE10.EvaluateExpression = True
        Me.TxtCalibrationE10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationE10.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationE10.IsNumericalOnly = True
        Me.TxtCalibrationE10.Location = New System.Drawing.Point(401, 19)
        Me.TxtCalibrationE10.Name = "TxtCalibrationE10"
        Me.TxtCalibrationE10.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationE10.TabIndex = 16
        Me.TxtCalibrationE10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtCalibrationE11.AllowSpace = False
        Me.TxtCalibrationE11.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationE11.Enabled = False
        Me.TxtCalibrationE11.EvaluateExpression = True
        Me.TxtCalibrationE11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationE11.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationE11.IsNumericalOnly = True
        Me.TxtCalibrationE11.Location = New System.Drawing.Point(401, 45)
        Me.TxtCalibrationE11.Name = "TxtCalibrationE11"
        Me.TxtCalibrationE11.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationE11.TabIndex = 17
        Me.TxtCalibrationE11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtCalibrationE7.AllowSpace = False
        Me.TxtCalibrationE7.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationE7.Enabled = False
        Me.TxtCalibrationE7.EvaluateExpression = True
        Me.TxtCalibrationE7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationE7.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationE7.IsNumericalOnly = True
        Me.TxtCalibrationE7.Location = New System.Drawing.Point(327, 19)
        Me.TxtCalibrationE7.Name = "TxtCalibrationE7"
        Me.TxtCalibrationE7.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationE7.TabIndex = 13
        Me.TxtCalibrationE7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtCalibrationE12.AllowSpace = False
        Me.TxtCalibrationE12.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationE12.Enabled = False
        Me.TxtCalibrationE12.EvaluateExpression = True
        Me.TxtCalibrationE12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationE12.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationE12.IsNumericalOnly = True
        Me.TxtCalibrationE12.Location = New System.Drawing.Point(401, 71)
        Me.TxtCalibrationE12.Name = "TxtCalibrationE12"
        Me.TxtCalibrationE12.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationE12.TabIndex = 18
        Me.TxtCalibrationE12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtCalibrationE8.AllowSpace = False
        Me.TxtCalibrationE8.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationE8.Enabled = False
        Me.TxtCalibrationE8.EvaluateExpression = True
        Me.TxtCalibrationE8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationE8.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationE8.IsNumericalOnly = True
        Me.TxtCalibrationE8.Location = New System.Drawing.Point(327, 45)
        Me.TxtCalibrationE8.Name = "TxtCalibrationE8"
        Me.TxtCalibrationE8.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationE8.TabIndex = 14
        Me.TxtCalibrationE8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtCalibrationE9.AllowSpace = False
        Me.TxtCalibrationE9.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationE9.Enabled = False
        Me.TxtCalibrationE9.EvaluateExpression = True
        Me.TxtCalibrationE9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationE9.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationE9.IsNumericalOnly = True
        Me.TxtCalibrationE9.Location = New System.Drawing.Point(327, 71)
        Me.TxtCalibrationE9.Name = "TxtCalibrationE9"
        Me.TxtCalibrationE9.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationE9.TabIndex = 15
        Me.TxtCalibrationE9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = My.Resources.resPictures.RobotZeroPos
        Me.PictureBox2.Location = New System.Drawing.Point(451, 11)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(110, 111)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 26
        Me.PictureBox2.TabStop = False
        Me.TxtCalibrationE4.AllowSpace = False
        Me.TxtCalibrationE4.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationE4.Enabled = False
        Me.TxtCalibrationE4.EvaluateExpression = True
        Me.TxtCalibrationE4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationE4.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationE4.IsNumericalOnly = True
        Me.TxtCalibrationE4.Location = New System.Drawing.Point(253, 19)
        Me.TxtCalibrationE4.Name = "TxtCalibrationE4"
        Me.TxtCalibrationE4.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationE4.TabIndex = 10
        Me.TxtCalibrationE4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtCalibrationA4.AllowSpace = False
        Me.TxtCalibrationA4.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationA4.Enabled = False
        Me.TxtCalibrationA4.EvaluateExpression = True
        Me.TxtCalibrationA4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationA4.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationA4.IsNumericalOnly = True
        Me.TxtCalibrationA4.Location = New System.Drawing.Point(102, 19)
        Me.TxtCalibrationA4.Name = "TxtCalibrationA4"
        Me.TxtCalibrationA4.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationA4.TabIndex = 4
        Me.TxtCalibrationA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtCalibrationE5.AllowSpace = False
        Me.TxtCalibrationE5.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationE5.Enabled = False
        Me.TxtCalibrationE5.EvaluateExpression = True
        Me.TxtCalibrationE5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationE5.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationE5.IsNumericalOnly = True
        Me.TxtCalibrationE5.Location = New System.Drawing.Point(253, 45)
        Me.TxtCalibrationE5.Name = "TxtCalibrationE5"
        Me.TxtCalibrationE5.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationE5.TabIndex = 11
        Me.TxtCalibrationE5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtCalibrationA5.AllowSpace = False
        Me.TxtCalibrationA5.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationA5.Enabled = False
        Me.TxtCalibrationA5.EvaluateExpression = True
        Me.TxtCalibrationA5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationA5.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationA5.IsNumericalOnly = True
        Me.TxtCalibrationA5.Location = New System.Drawing.Point(102, 45)
        Me.TxtCalibrationA5.Name = "TxtCalibrationA5"
        Me.TxtCalibrationA5.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationA5.TabIndex = 5
        Me.TxtCalibrationA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtCalibrationE1.AllowSpace = False
        Me.TxtCalibrationE1.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationE1.Enabled = False
        Me.TxtCalibrationE1.EvaluateExpression = True
        Me.TxtCalibrationE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationE1.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationE1.IsNumericalOnly = True
        Me.TxtCalibrationE1.Location = New System.Drawing.Point(179, 19)
        Me.TxtCalibrationE1.Name = "TxtCalibrationE1"
        Me.TxtCalibrationE1.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationE1.TabIndex = 7
        Me.TxtCalibrationE1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtCalibrationA1.AllowSpace = False
        Me.TxtCalibrationA1.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationA1.Enabled = False
        Me.TxtCalibrationA1.EvaluateExpression = True
        Me.TxtCalibrationA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationA1.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationA1.IsNumericalOnly = True
        Me.TxtCalibrationA1.Location = New System.Drawing.Point(31, 19)
        Me.TxtCalibrationA1.Name = "TxtCalibrationA1"
        Me.TxtCalibrationA1.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationA1.TabIndex = 0
        Me.TxtCalibrationA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtCalibrationE6.AllowSpace = False
        Me.TxtCalibrationE6.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationE6.Enabled = False
        Me.TxtCalibrationE6.EvaluateExpression = True
        Me.TxtCalibrationE6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationE6.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationE6.IsNumericalOnly = True
        Me.TxtCalibrationE6.Location = New System.Drawing.Point(253, 71)
        Me.TxtCalibrationE6.Name = "TxtCalibrationE6"
        Me.TxtCalibrationE6.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationE6.TabIndex = 12
        Me.TxtCalibrationE6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtCalibrationA6.AllowSpace = False
        Me.TxtCalibrationA6.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationA6.Enabled = False
        Me.TxtCalibrationA6.EvaluateExpression = True
        Me.TxtCalibrationA6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationA6.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationA6.IsNumericalOnly = True
        Me.TxtCalibrationA6.Location = New System.Drawing.Point(102, 71)
        Me.TxtCalibrationA6.Name = "TxtCalibrationA6"
        Me.TxtCalibrationA6.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationA6.TabIndex = 6
        Me.TxtCalibrationA6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtCalibrationE2.AllowSpace = False
        Me.TxtCalibrationE2.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationE2.Enabled = False
        Me.TxtCalibrationE2.EvaluateExpression = True
        Me.TxtCalibrationE2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationE2.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationE2.IsNumericalOnly = True
        Me.TxtCalibrationE2.Location = New System.Drawing.Point(179, 45)
        Me.TxtCalibrationE2.Name = "TxtCalibrationE2"
        Me.TxtCalibrationE2.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationE2.TabIndex = 8
        Me.TxtCalibrationE2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtCalibrationA2.AllowSpace = False
        Me.TxtCalibrationA2.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationA2.Enabled = False
        Me.TxtCalibrationA2.EvaluateExpression = True
        Me.TxtCalibrationA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationA2.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationA2.IsNumericalOnly = True
        Me.TxtCalibrationA2.Location = New System.Drawing.Point(31, 45)
        Me.TxtCalibrationA2.Name = "TxtCalibrationA2"
        Me.TxtCalibrationA2.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationA2.TabIndex = 1
        Me.TxtCalibrationA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.LabCalibrationA4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationA4.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationA4.Location = New System.Drawing.Point(75, 21)
        Me.LabCalibrationA4.Name = "LabCalibrationA4"
        Me.LabCalibrationA4.Size = New System.Drawing.Size(25, 17)
        Me.LabCalibrationA4.TabIndex = 10
        Me.LabCalibrationA4.Text = "A4"
        Me.LabCalibrationA4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TxtCalibrationE3.AllowSpace = False
        Me.TxtCalibrationE3.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationE3.Enabled = False
        Me.TxtCalibrationE3.EvaluateExpression = True
        Me.TxtCalibrationE3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationE3.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationE3.IsNumericalOnly = True
        Me.TxtCalibrationE3.Location = New System.Drawing.Point(179, 71)
        Me.TxtCalibrationE3.Name = "TxtCalibrationE3"
        Me.TxtCalibrationE3.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationE3.TabIndex = 9
        Me.TxtCalibrationE3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtCalibrationA3.AllowSpace = False
        Me.TxtCalibrationA3.BackColor = System.Drawing.Color.White
        Me.TxtCalibrationA3.Enabled = False
        Me.TxtCalibrationA3.EvaluateExpression = True
        Me.TxtCalibrationA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCalibrationA3.ForeColor = System.Drawing.Color.Black
        Me.TxtCalibrationA3.IsNumericalOnly = True
        Me.TxtCalibrationA3.Location = New System.Drawing.Point(31, 71)
        Me.TxtCalibrationA3.Name = "TxtCalibrationA3"
        Me.TxtCalibrationA3.Size = New System.Drawing.Size(42, 20)
        Me.TxtCalibrationA3.TabIndex = 2
        Me.TxtCalibrationA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.LabCalibrationA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationA1.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationA1.Location = New System.Drawing.Point(4, 21)
        Me.LabCalibrationA1.Name = "LabCalibrationA1"
        Me.LabCalibrationA1.Size = New System.Drawing.Size(25, 17)
        Me.LabCalibrationA1.TabIndex = 10
        Me.LabCalibrationA1.Text = "A1"
        Me.LabCalibrationA1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabCalibrationA5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationA5.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationA5.Location = New System.Drawing.Point(75, 47)
        Me.LabCalibrationA5.Name = "LabCalibrationA5"
        Me.LabCalibrationA5.Size = New System.Drawing.Size(25, 17)
        Me.LabCalibrationA5.TabIndex = 10
        Me.LabCalibrationA5.Text = "A5"
        Me.LabCalibrationA5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkCalibrationUseDefault.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkCalibrationUseDefault.Checked = True
        Me.ChkCalibrationUseDefault.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkCalibrationUseDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkCalibrationUseDefault.ForeColor = System.Drawing.Color.Black
        Me.ChkCalibrationUseDefault.Location = New System.Drawing.Point(51, 102)
        Me.ChkCalibrationUseDefault.Name = "ChkCalibrationUseDefault"
        Me.ChkCalibrationUseDefault.Size = New System.Drawing.Size(392, 18)
        Me.ChkCalibrationUseDefault.TabIndex = 19
        Me.ChkCalibrationUseDefault.Text = "Use default position"
        Me.ChkCalibrationUseDefault.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkCalibrationUseDefault.UseVisualStyleBackColor = True
        Me.LabCalibrationA6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationA6.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationA6.Location = New System.Drawing.Point(75, 73)
        Me.LabCalibrationA6.Name = "LabCalibrationA6"
        Me.LabCalibrationA6.Size = New System.Drawing.Size(25, 17)
        Me.LabCalibrationA6.TabIndex = 10
        Me.LabCalibrationA6.Text = "A6"
        Me.LabCalibrationA6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabCalibrationA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationA2.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationA2.Location = New System.Drawing.Point(4, 47)
        Me.LabCalibrationA2.Name = "LabCalibrationA2"
        Me.LabCalibrationA2.Size = New System.Drawing.Size(25, 17)
        Me.LabCalibrationA2.TabIndex = 10
        Me.LabCalibrationA2.Text = "A2"
        Me.LabCalibrationA2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabCalibrationA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationA3.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationA3.Location = New System.Drawing.Point(4, 73)
        Me.LabCalibrationA3.Name = "LabCalibrationA3"
        Me.LabCalibrationA3.Size = New System.Drawing.Size(25, 17)
        Me.LabCalibrationA3.TabIndex = 10
        Me.LabCalibrationA3.Text = "A3"
        Me.LabCalibrationA3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabCalibration7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibration7.ForeColor = System.Drawing.Color.Black
        Me.LabCalibration7.Location = New System.Drawing.Point(297, 21)
        Me.LabCalibration7.Name = "LabCalibration7"
        Me.LabCalibration7.Size = New System.Drawing.Size(28, 17)
        Me.LabCalibration7.TabIndex = 9
        Me.LabCalibration7.Text = "E7"
        Me.LabCalibration7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabCalibrationE8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationE8.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationE8.Location = New System.Drawing.Point(297, 47)
        Me.LabCalibrationE8.Name = "LabCalibrationE8"
        Me.LabCalibrationE8.Size = New System.Drawing.Size(28, 17)
        Me.LabCalibrationE8.TabIndex = 10
        Me.LabCalibrationE8.Text = "E8"
        Me.LabCalibrationE8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabCalibrationE9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationE9.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationE9.Location = New System.Drawing.Point(297, 73)
        Me.LabCalibrationE9.Name = "LabCalibrationE9"
        Me.LabCalibrationE9.Size = New System.Drawing.Size(28, 17)
        Me.LabCalibrationE9.TabIndex = 11
        Me.LabCalibrationE9.Text = "E9"
        Me.LabCalibrationE9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabCalibrationE4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationE4.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationE4.Location = New System.Drawing.Point(223, 21)
        Me.LabCalibrationE4.Name = "LabCalibrationE4"
        Me.LabCalibrationE4.Size = New System.Drawing.Size(28, 17)
        Me.LabCalibrationE4.TabIndex = 6
        Me.LabCalibrationE4.Text = "E4"
        Me.LabCalibrationE4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabCalibrationE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationE1.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationE1.Location = New System.Drawing.Point(149, 21)
        Me.LabCalibrationE1.Name = "LabCalibrationE1"
        Me.LabCalibrationE1.Size = New System.Drawing.Size(28, 17)
        Me.LabCalibrationE1.TabIndex = 3
        Me.LabCalibrationE1.Text = "E1"
        Me.LabCalibrationE1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabCalibrationE5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationE5.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationE5.Location = New System.Drawing.Point(223, 47)
        Me.LabCalibrationE5.Name = "LabCalibrationE5"
        Me.LabCalibrationE5.Size = New System.Drawing.Size(28, 17)
        Me.LabCalibrationE5.TabIndex = 7
        Me.LabCalibrationE5.Text = "E5"
        Me.LabCalibrationE5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabCalibrationE6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationE6.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationE6.Location = New System.Drawing.Point(223, 73)
        Me.LabCalibrationE6.Name = "LabCalibrationE6"
        Me.LabCalibrationE6.Size = New System.Drawing.Size(28, 17)
        Me.LabCalibrationE6.TabIndex = 8
        Me.LabCalibrationE6.Text = "E6"
        Me.LabCalibrationE6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabCalibrationE2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationE2.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationE2.Location = New System.Drawing.Point(149, 47)
        Me.LabCalibrationE2.Name = "LabCalibrationE2"
        Me.LabCalibrationE2.Size = New System.Drawing.Size(28, 17)
        Me.LabCalibrationE2.TabIndex = 4
        Me.LabCalibrationE2.Text = "E2"
        Me.LabCalibrationE2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabCalibrationE3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationE3.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationE3.Location = New System.Drawing.Point(149, 73)
        Me.LabCalibrationE3.Name = "LabCalibrationE3"
        Me.LabCalibrationE3.Size = New System.Drawing.Size(28, 17)
        Me.LabCalibrationE3.TabIndex = 5
        Me.LabCalibrationE3.Text = "E3"
        Me.LabCalibrationE3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabCalibrationE10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationE10.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationE10.Location = New System.Drawing.Point(371, 21)
        Me.LabCalibrationE10.Name = "LabCalibrationE10"
        Me.LabCalibrationE10.Size = New System.Drawing.Size(28, 17)
        Me.LabCalibrationE10.TabIndex = 12
        Me.LabCalibrationE10.Text = "E10"
        Me.LabCalibrationE10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabCalibrationE11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationE11.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationE11.Location = New System.Drawing.Point(371, 47)
        Me.LabCalibrationE11.Name = "LabCalibrationE11"
        Me.LabCalibrationE11.Size = New System.Drawing.Size(28, 17)
        Me.LabCalibrationE11.TabIndex = 13
        Me.LabCalibrationE11.Text = "E11"
        Me.LabCalibrationE11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabCalibrationE12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCalibrationE12.ForeColor = System.Drawing.Color.Black
        Me.LabCalibrationE12.Location = New System.Drawing.Point(371, 73)
        Me.LabCalibrationE12.Name = "LabCalibrationE12"
        Me.LabCalibrationE12.Size = New System.Drawing.Size(28, 17)
        Me.LabCalibrationE12.TabIndex = 14
        Me.LabCalibrationE12.Text = "E12"
        Me.LabCalibrationE12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BoxUserWorkplane.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxUserWorkplane.Controls.Add(Me.ButCheckWkpUser3)
        Me.BoxUserWorkplane.Controls.Add(Me.ButCheckWkpUser2)
        Me.BoxUserWorkplane.Controls.Add(Me.ButCheckWkpUser1)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneNameUser3)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneNameUser2)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneXUser3)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneNameUser1)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneXUser2)
        Me.BoxUserWorkplane.Controls.Add(Me.LabWorkplaneNameUser)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneXUser1)
        Me.BoxUserWorkplane.Controls.Add(Me.Label36)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneR1User3)
        Me.BoxUserWorkplane.Controls.Add(Me.Label43)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneR1User2)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneR3User3)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneR3User2)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneR1User1)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneZUser3)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneR3User1)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneZUser2)
        Me.BoxUserWorkplane.Controls.Add(Me.Label42)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneZUser1)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneR2User3)
        Me.BoxUserWorkplane.Controls.Add(Me.Label38)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneR2User2)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneYUser3)
        Me.BoxUserWorkplane.Controls.Add(Me.Label40)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneYUser2)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneR2User1)
        Me.BoxUserWorkplane.Controls.Add(Me.TxtWorkplaneYUser1)
        Me.BoxUserWorkplane.Controls.Add(Me.Label39)
        Me.BoxUserWorkplane.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxUserWorkplane.ForeColor = System.Drawing.Color.Blue
        Me.BoxUserWorkplane.Location = New System.Drawing.Point(6, 324)
        Me.BoxUserWorkplane.Name = "BoxUserWorkplane"
        Me.BoxUserWorkplane.Size = New System.Drawing.Size(563, 119)
        Me.BoxUserWorkplane.TabIndex = 3
        Me.BoxUserWorkplane.TabStop = False
        Me.BoxUserWorkplane.Text = "User defined workplanes"
        Me.ButCheckWkpUser3.ForeColor = System.Drawing.Color.Black
        Me.ButCheckWkpUser3.Image = CType(resources.GetObject("ButCheckWkpUser3.Image"), System.Drawing.Image)
        Me.ButCheckWkpUser3.Location = New System.Drawing.Point(538, 87)
        Me.ButCheckWkpUser3.Name = "ButCheckWkpUser3"
        Me.ButCheckWkpUser3.Size = New System.Drawing.Size(22, 22)
        Me.ButCheckWkpUser3.TabIndex = 23
        Me.ButCheckWkpUser3.UseVisualStyleBackColor = True
        Me.ButCheckWkpUser2.ForeColor = System.Drawing.Color.Black
        Me.ButCheckWkpUser2.Image = CType(resources.GetObject("ButCheckWkpUser2.Image"), System.Drawing.Image)
        Me.ButCheckWkpUser2.Location = New System.Drawing.Point(538, 61)
        Me.ButCheckWkpUser2.Name = "ButCheckWkpUser2"
        Me.ButCheckWkpUser2.Size = New System.Drawing.Size(22, 22)
        Me.ButCheckWkpUser2.TabIndex = 15
        Me.ButCheckWkpUser2.UseVisualStyleBackColor = True
        Me.ButCheckWkpUser1.ForeColor = System.Drawing.Color.Black
        Me.ButCheckWkpUser1.Image = CType(resources.GetObject("ButCheckWkpUser1.Image"), System.Drawing.Image)
        Me.ButCheckWkpUser1.Location = New System.Drawing.Point(538, 35)
        Me.ButCheckWkpUser1.Name = "ButCheckWkpUser1"
        Me.ButCheckWkpUser1.Size = New System.Drawing.Size(22, 22)
        Me.ButCheckWkpUser1.TabIndex = 7
        Me.ButCheckWkpUser1.UseVisualStyleBackColor = True
        Me.TxtWorkplaneNameUser3.AllowSpace = True
        Me.TxtWorkplaneNameUser3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneNameUser3.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneNameUser3.EvaluateExpression = False
        Me.TxtWorkplaneNameUser3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneNameUser3.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneNameUser3.IsNumericalOnly = False
        Me.TxtWorkplaneNameUser3.Location = New System.Drawing.Point(6, 88)
        Me.TxtWorkplaneNameUser3.Name = "TxtWorkplaneNameUser3"
        Me.TxtWorkplaneNameUser3.Size = New System.Drawing.Size(181, 20)
        Me.TxtWorkplaneNameUser3.TabIndex = 16
        Me.TxtWorkplaneNameUser2.AllowSpace = True
        Me.TxtWorkplaneNameUser2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneNameUser2.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneNameUser2.EvaluateExpression = False
        Me.TxtWorkplaneNameUser2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneNameUser2.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneNameUser2.IsNumericalOnly = False
        Me.TxtWorkplaneNameUser2.Location = New System.Drawing.Point(6, 62)
        Me.TxtWorkplaneNameUser2.Name = "TxtWorkplaneNameUser2"
        Me.TxtWorkplaneNameUser2.Size = New System.Drawing.Size(181, 20)
        Me.TxtWorkplaneNameUser2.TabIndex = 8
        Me.TxtWorkplaneXUser3.AllowSpace = False
        Me.TxtWorkplaneXUser3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneXUser3.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneXUser3.EvaluateExpression = True
        Me.TxtWorkplaneXUser3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneXUser3.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneXUser3.IsNumericalOnly = True
        Me.TxtWorkplaneXUser3.Location = New System.Drawing.Point(192, 88)
        Me.TxtWorkplaneXUser3.Name = "TxtWorkplaneXUser3"
        Me.TxtWorkplaneXUser3.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneXUser3.TabIndex = 17
        Me.TxtWorkplaneXUser3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtWorkplaneNameUser1.AllowSpace = True
        Me.TxtWorkplaneNameUser1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneNameUser1.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneNameUser1.EvaluateExpression = False
        Me.TxtWorkplaneNameUser1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneNameUser1.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneNameUser1.IsNumericalOnly = False
        Me.TxtWorkplaneNameUser1.Location = New System.Drawing.Point(6, 36)
        Me.TxtWorkplaneNameUser1.Name = "TxtWorkplaneNameUser1"
        Me.TxtWorkplaneNameUser1.Size = New System.Drawing.Size(181, 20)
        Me.TxtWorkplaneNameUser1.TabIndex = 0
        Me.TxtWorkplaneXUser2.AllowSpace = False
        Me.TxtWorkplaneXUser2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneXUser2.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneXUser2.EvaluateExpression = True
        Me.TxtWorkplaneXUser2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneXUser2.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneXUser2.IsNumericalOnly = True
        Me.TxtWorkplaneXUser2.Location = New System.Drawing.Point(192, 62)
        Me.TxtWorkplaneXUser2.Name = "TxtWorkplaneXUser2"
        Me.TxtWorkplaneXUser2.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneXUser2.TabIndex = 9
        Me.TxtWorkplaneXUser2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.LabWorkplaneNameUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabWorkplaneNameUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabWorkplaneNameUser.ForeColor = System.Drawing.Color.Black
        Me.LabWorkplaneNameUser.Location = New System.Drawing.Point(6, 18)
        Me.LabWorkplaneNameUser.Name = "LabWorkplaneNameUser"
        Me.LabWorkplaneNameUser.Size = New System.Drawing.Size(184, 17)
        Me.LabWorkplaneNameUser.TabIndex = 10
        Me.LabWorkplaneNameUser.Text = "Name"
        Me.LabWorkplaneNameUser.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TxtWorkplaneXUser1.AllowSpace = False
        Me.TxtWorkplaneXUser1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneXUser1.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneXUser1.EvaluateExpression = True
        Me.TxtWorkplaneXUser1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneXUser1.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneXUser1.IsNumericalOnly = True
        Me.TxtWorkplaneXUser1.Location = New System.Drawing.Point(192, 36)
        Me.TxtWorkplaneXUser1.Name = "TxtWorkplaneXUser1"
        Me.TxtWorkplaneXUser1.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneXUser1.TabIndex = 1
        Me.TxtWorkplaneXUser1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label36.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(192, 18)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(55, 17)
        Me.Label36.TabIndex = 10
        Me.Label36.Text = "X"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TxtWorkplaneR1User3.AllowSpace = False
        Me.TxtWorkplaneR1User3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneR1User3.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneR1User3.EvaluateExpression = True
        Me.TxtWorkplaneR1User3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneR1User3.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneR1User3.IsNumericalOnly = True
        Me.TxtWorkplaneR1User3.Location = New System.Drawing.Point(366, 88)
        Me.TxtWorkplaneR1User3.Name = "TxtWorkplaneR1User3"
        Me.TxtWorkplaneR1User3.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneR1User3.TabIndex = 20
        Me.TxtWorkplaneR1User3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label43.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Location = New System.Drawing.Point(480, 18)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(55, 17)
        Me.Label43.TabIndex = 10
        Me.Label43.Text = "Rx"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TxtWorkplaneR1User2.AllowSpace = False
        Me.TxtWorkplaneR1User2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkplaneR1User2.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneR1User2.EvaluateExpression = True
        Me.TxtWorkplaneR1User2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneR1User2.ForeColor = System.Drawing.Color.Black
        Me.TxtWorkplaneR1User2.IsNumericalOnly = True
        Me.TxtWorkplaneR1User2.Location = New System.Drawing.Point(366, 62)
        Me.TxtWorkplaneR1User2.Name = "TxtWorkplaneR1User2"
        Me.TxtWorkplaneR1User2.Size = New System.Drawing.Size(55, 20)
        Me.TxtWorkplaneR1User2.TabIndex = 12
        Me.TxtWorkplaneR1User2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    End Sub

End Class
