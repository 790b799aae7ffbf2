<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrPRIRobotCell
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.LabRTCP = New System.Windows.Forms.Label()
        Me.LabToolWorkplaneDisplay = New System.Windows.Forms.Label()
        Me.LabStopOnSingularity = New System.Windows.Forms.Label()
        Me.LabStopOnSingularityAngle = New System.Windows.Forms.Label()
        Me.CboRobotOrigin = New System.Windows.Forms.ComboBox()
        Me.LabOriRobot = New System.Windows.Forms.Label()
        Me.LabCellConfig = New System.Windows.Forms.Label()
        Me.CboRobotSetup = New System.Windows.Forms.ComboBox()
        Me.PnlTools = New System.Windows.Forms.Panel()
        Me.ButToolCalibration = New System.Windows.Forms.Button()
        Me.ButTransformationConverter = New System.Windows.Forms.Button()
        Me.ButUnitConverter = New System.Windows.Forms.Button()
        Me.ButDrawMachineTool = New System.Windows.Forms.Button()
        Me.ButWorkplaneSetting = New System.Windows.Forms.Button()
        Me.ButRotaryTableCalibration = New System.Windows.Forms.Button()
        Me.ButCreateToolWorkplane = New System.Windows.Forms.Button()
        Me.ButTeachPendant = New System.Windows.Forms.Button()
        Me.LabWarning = New System.Windows.Forms.Label()
        Me.LabCollisionChecking = New System.Windows.Forms.Label()
        Me.MenuTools = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuToolsHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLicenseCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabSimulationSafetySettings = New System.Windows.Forms.Label()
        Me.LabCollisionStateMessage = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButCSVExport = New System.Windows.Forms.Button()
        Me.ChkOnOffStopOnSingularity = New PowerMillRobotPlugin.OnOffButton()
        Me.TxtStopOnSingularityAngle = New PowerMillRobotPlugin.TextBoxEx()
        Me.ButDisplaySimulationInformation = New System.Windows.Forms.Button()
        Me.ChkOnOffCollisionChecking = New PowerMillRobotPlugin.OnOffButton()
        Me.ButDisplayCartesianPositioner = New System.Windows.Forms.Button()
        Me.LabRobotConfiguration = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ButHelp = New System.Windows.Forms.Button()
        Me.ButOption = New System.Windows.Forms.Button()
        Me.ButRobotConfiguration = New System.Windows.Forms.Button()
        Me.ButSimulationSafety = New System.Windows.Forms.Button()
        Me.ButOpenRobotCellConfig = New System.Windows.Forms.Button()
        Me.ButPartPositionning = New System.Windows.Forms.Button()
        Me.ChkOnOffRTCP = New PowerMillRobotPlugin.OnOffButton()
        Me.ChkOnOffDisplayToolWorkplane = New PowerMillRobotPlugin.OnOffButton()
        Me.MenuHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PnlTools.SuspendLayout()
        Me.MenuTools.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabRTCP
        '
        Me.LabRTCP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabRTCP.Location = New System.Drawing.Point(3, 222)
        Me.LabRTCP.Name = "LabRTCP"
        Me.LabRTCP.Size = New System.Drawing.Size(248, 20)
        Me.LabRTCP.TabIndex = 64
        Me.LabRTCP.Text = "RTCP"
        Me.LabRTCP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabToolWorkplaneDisplay
        '
        Me.LabToolWorkplaneDisplay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabToolWorkplaneDisplay.Location = New System.Drawing.Point(3, 201)
        Me.LabToolWorkplaneDisplay.Name = "LabToolWorkplaneDisplay"
        Me.LabToolWorkplaneDisplay.Size = New System.Drawing.Size(248, 20)
        Me.LabToolWorkplaneDisplay.TabIndex = 63
        Me.LabToolWorkplaneDisplay.Text = "Display tool workplane"
        Me.LabToolWorkplaneDisplay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabStopOnSingularity
        '
        Me.LabStopOnSingularity.Location = New System.Drawing.Point(15, 69)
        Me.LabStopOnSingularity.Name = "LabStopOnSingularity"
        Me.LabStopOnSingularity.Size = New System.Drawing.Size(74, 20)
        Me.LabStopOnSingularity.TabIndex = 69
        Me.LabStopOnSingularity.Text = "Stop simulation in case of singularity"
        Me.LabStopOnSingularity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabStopOnSingularity.Visible = False
        '
        'LabStopOnSingularityAngle
        '
        Me.LabStopOnSingularityAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabStopOnSingularityAngle.Location = New System.Drawing.Point(-143, 95)
        Me.LabStopOnSingularityAngle.Name = "LabStopOnSingularityAngle"
        Me.LabStopOnSingularityAngle.Size = New System.Drawing.Size(220, 22)
        Me.LabStopOnSingularityAngle.TabIndex = 72
        Me.LabStopOnSingularityAngle.Text = "Angle"
        Me.LabStopOnSingularityAngle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabStopOnSingularityAngle.Visible = False
        '
        'CboRobotOrigin
        '
        Me.CboRobotOrigin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CboRobotOrigin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboRobotOrigin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboRobotOrigin.FormattingEnabled = True
        Me.CboRobotOrigin.Location = New System.Drawing.Point(3, 125)
        Me.CboRobotOrigin.Name = "CboRobotOrigin"
        Me.CboRobotOrigin.Size = New System.Drawing.Size(248, 24)
        Me.CboRobotOrigin.TabIndex = 3
        '
        'LabOriRobot
        '
        Me.LabOriRobot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabOriRobot.Location = New System.Drawing.Point(3, 107)
        Me.LabOriRobot.Name = "LabOriRobot"
        Me.LabOriRobot.Size = New System.Drawing.Size(248, 16)
        Me.LabOriRobot.TabIndex = 77
        Me.LabOriRobot.Text = "Cell origin (part position)"
        Me.LabOriRobot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabCellConfig
        '
        Me.LabCellConfig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabCellConfig.Location = New System.Drawing.Point(3, 61)
        Me.LabCellConfig.Name = "LabCellConfig"
        Me.LabCellConfig.Size = New System.Drawing.Size(248, 16)
        Me.LabCellConfig.TabIndex = 79
        Me.LabCellConfig.Text = "Robot cell configuration"
        Me.LabCellConfig.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CboRobotSetup
        '
        Me.CboRobotSetup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CboRobotSetup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboRobotSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboRobotSetup.FormattingEnabled = True
        Me.CboRobotSetup.Location = New System.Drawing.Point(3, 79)
        Me.CboRobotSetup.Name = "CboRobotSetup"
        Me.CboRobotSetup.Size = New System.Drawing.Size(248, 24)
        Me.CboRobotSetup.TabIndex = 1
        '
        'PnlTools
        '
        Me.PnlTools.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PnlTools.Controls.Add(Me.ButToolCalibration)
        Me.PnlTools.Controls.Add(Me.ButTransformationConverter)
        Me.PnlTools.Controls.Add(Me.ButUnitConverter)
        Me.PnlTools.Controls.Add(Me.ButDrawMachineTool)
        Me.PnlTools.Controls.Add(Me.ButWorkplaneSetting)
        Me.PnlTools.Controls.Add(Me.ButRotaryTableCalibration)
        Me.PnlTools.Controls.Add(Me.ButCreateToolWorkplane)
        Me.PnlTools.Controls.Add(Me.ButTeachPendant)
        Me.PnlTools.Location = New System.Drawing.Point(44, 248)
        Me.PnlTools.Name = "PnlTools"
        Me.PnlTools.Size = New System.Drawing.Size(168, 84)
        Me.PnlTools.TabIndex = 8
        '
        'ButToolCalibration
        '
        Me.ButToolCalibration.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButToolCalibration.Image = My.Resources.resIcon.ToolCalibWarning32_1
        Me.ButToolCalibration.Location = New System.Drawing.Point(3, 42)
        Me.ButToolCalibration.Name = "ButToolCalibration"
        Me.ButToolCalibration.Size = New System.Drawing.Size(40, 40)
        Me.ButToolCalibration.TabIndex = 4
        Me.ButToolCalibration.UseVisualStyleBackColor = True
        '
        'ButTransformationConverter
        '
        Me.ButTransformationConverter.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButTransformationConverter.Image = My.Resources.resIcon.EulerToQuat32_1
        Me.ButTransformationConverter.Location = New System.Drawing.Point(126, 42)
        Me.ButTransformationConverter.Name = "ButTransformationConverter"
        Me.ButTransformationConverter.Size = New System.Drawing.Size(40, 40)
        Me.ButTransformationConverter.TabIndex = 7
        Me.ButTransformationConverter.UseVisualStyleBackColor = True
        '
        'ButUnitConverter
        '
        Me.ButUnitConverter.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButUnitConverter.Image = My.Resources.resIcon.SpeedUnit32_1
        Me.ButUnitConverter.Location = New System.Drawing.Point(44, 1)
        Me.ButUnitConverter.Name = "ButUnitConverter"
        Me.ButUnitConverter.Size = New System.Drawing.Size(40, 40)
        Me.ButUnitConverter.TabIndex = 1
        Me.ButUnitConverter.UseVisualStyleBackColor = True
        '
        'ButDrawMachineTool
        '
        Me.ButDrawMachineTool.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButDrawMachineTool.Image = My.Resources.resIcon.DisplayRobot32
        Me.ButDrawMachineTool.Location = New System.Drawing.Point(3, 1)
        Me.ButDrawMachineTool.Name = "ButDrawMachineTool"
        Me.ButDrawMachineTool.Size = New System.Drawing.Size(40, 40)
        Me.ButDrawMachineTool.TabIndex = 0
        Me.ButDrawMachineTool.UseVisualStyleBackColor = True
        '
        'ButWorkplaneSetting
        '
        Me.ButWorkplaneSetting.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButWorkplaneSetting.Image = My.Resources.resIcon.WorkplaneCalculation32_2
        Me.ButWorkplaneSetting.Location = New System.Drawing.Point(44, 42)
        Me.ButWorkplaneSetting.Name = "ButWorkplaneSetting"
        Me.ButWorkplaneSetting.Size = New System.Drawing.Size(40, 40)
        Me.ButWorkplaneSetting.TabIndex = 5
        Me.ButWorkplaneSetting.UseVisualStyleBackColor = True
        '
        'ButRotaryTableCalibration
        '
        Me.ButRotaryTableCalibration.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButRotaryTableCalibration.Image = My.Resources.resIcon.RotaryTable32_1
        Me.ButRotaryTableCalibration.Location = New System.Drawing.Point(85, 42)
        Me.ButRotaryTableCalibration.Name = "ButRotaryTableCalibration"
        Me.ButRotaryTableCalibration.Size = New System.Drawing.Size(40, 40)
        Me.ButRotaryTableCalibration.TabIndex = 6
        Me.ButRotaryTableCalibration.UseVisualStyleBackColor = True
        '
        'ButCreateToolWorkplane
        '
        Me.ButCreateToolWorkplane.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButCreateToolWorkplane.Image = My.Resources.resIcon.ToolAlignWkp32_1
        Me.ButCreateToolWorkplane.Location = New System.Drawing.Point(85, 1)
        Me.ButCreateToolWorkplane.Name = "ButCreateToolWorkplane"
        Me.ButCreateToolWorkplane.Size = New System.Drawing.Size(40, 40)
        Me.ButCreateToolWorkplane.TabIndex = 2
        Me.ButCreateToolWorkplane.UseVisualStyleBackColor = True
        '
        'ButTeachPendant
        '
        Me.ButTeachPendant.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButTeachPendant.Image = My.Resources.resIcon.TeachPendant32_2
        Me.ButTeachPendant.Location = New System.Drawing.Point(126, 1)
        Me.ButTeachPendant.Name = "ButTeachPendant"
        Me.ButTeachPendant.Size = New System.Drawing.Size(40, 40)
        Me.ButTeachPendant.TabIndex = 3
        Me.ButTeachPendant.UseVisualStyleBackColor = True
        '
        'LabWarning
        '
        Me.LabWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabWarning.ForeColor = System.Drawing.Color.Red
        Me.LabWarning.Location = New System.Drawing.Point(10, 13)
        Me.LabWarning.Name = "LabWarning"
        Me.LabWarning.Size = New System.Drawing.Size(67, 21)
        Me.LabWarning.TabIndex = 86
        Me.LabWarning.Text = "Warning"
        Me.LabWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabWarning.Visible = False
        '
        'LabCollisionChecking
        '
        Me.LabCollisionChecking.Location = New System.Drawing.Point(15, 47)
        Me.LabCollisionChecking.Name = "LabCollisionChecking"
        Me.LabCollisionChecking.Size = New System.Drawing.Size(74, 20)
        Me.LabCollisionChecking.TabIndex = 88
        Me.LabCollisionChecking.Text = "Collision checking"
        Me.LabCollisionChecking.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabCollisionChecking.Visible = False
        '
        'MenuTools
        '
        Me.MenuTools.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuToolsHelp, Me.MenuLicenseCheck, Me.ToolStripMenuItem1, Me.MenuOptions, Me.ToolStripMenuItem2, Me.MenuAbout})
        Me.MenuTools.Name = "MenuTools"
        Me.MenuTools.Size = New System.Drawing.Size(161, 104)
        '
        'MenuToolsHelp
        '
        Me.MenuToolsHelp.Image = My.Resources.resIcon.Help32_1
        Me.MenuToolsHelp.Name = "MenuToolsHelp"
        Me.MenuToolsHelp.Size = New System.Drawing.Size(160, 22)
        Me.MenuToolsHelp.Text = "Help"
        '
        'MenuLicenseCheck
        '
        Me.MenuLicenseCheck.Image = My.Resources.resIcon.CheckPaf32_1
        Me.MenuLicenseCheck.Name = "MenuLicenseCheck"
        Me.MenuLicenseCheck.Size = New System.Drawing.Size(160, 22)
        Me.MenuLicenseCheck.Text = "Check licenses..."
        Me.MenuLicenseCheck.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(157, 6)
        '
        'MenuOptions
        '
        Me.MenuOptions.Image = My.Resources.resIcon.Gear32_2
        Me.MenuOptions.Name = "MenuOptions"
        Me.MenuOptions.Size = New System.Drawing.Size(160, 22)
        Me.MenuOptions.Text = "Options..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(157, 6)
        Me.ToolStripMenuItem2.Visible = False
        '
        'MenuAbout
        '
        Me.MenuAbout.Image = My.Resources.resIcon.About32_1
        Me.MenuAbout.Name = "MenuAbout"
        Me.MenuAbout.Size = New System.Drawing.Size(160, 22)
        Me.MenuAbout.Text = "About"
        Me.MenuAbout.Visible = False
        '
        'LabSimulationSafetySettings
        '
        Me.LabSimulationSafetySettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabSimulationSafetySettings.Location = New System.Drawing.Point(3, 155)
        Me.LabSimulationSafetySettings.Name = "LabSimulationSafetySettings"
        Me.LabSimulationSafetySettings.Size = New System.Drawing.Size(248, 20)
        Me.LabSimulationSafetySettings.TabIndex = 92
        Me.LabSimulationSafetySettings.Text = "Simulation safety"
        Me.LabSimulationSafetySettings.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabCollisionStateMessage
        '
        Me.LabCollisionStateMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabCollisionStateMessage.Location = New System.Drawing.Point(10, 174)
        Me.LabCollisionStateMessage.Name = "LabCollisionStateMessage"
        Me.LabCollisionStateMessage.Size = New System.Drawing.Size(241, 20)
        Me.LabCollisionStateMessage.TabIndex = 93
        Me.LabCollisionStateMessage.Text = "..."
        Me.LabCollisionStateMessage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButCSVExport)
        Me.Panel1.Controls.Add(Me.LabStopOnSingularityAngle)
        Me.Panel1.Controls.Add(Me.LabStopOnSingularity)
        Me.Panel1.Controls.Add(Me.ChkOnOffStopOnSingularity)
        Me.Panel1.Controls.Add(Me.TxtStopOnSingularityAngle)
        Me.Panel1.Controls.Add(Me.LabCollisionChecking)
        Me.Panel1.Controls.Add(Me.ButDisplaySimulationInformation)
        Me.Panel1.Controls.Add(Me.ChkOnOffCollisionChecking)
        Me.Panel1.Controls.Add(Me.ButDisplayCartesianPositioner)
        Me.Panel1.Location = New System.Drawing.Point(288, 206)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(139, 122)
        Me.Panel1.TabIndex = 94
        Me.Panel1.Visible = False
        '
        'ButCSVExport
        '
        Me.ButCSVExport.Enabled = False
        Me.ButCSVExport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButCSVExport.Image = My.Resources.resIcon.CSV32_1
        Me.ButCSVExport.Location = New System.Drawing.Point(3, 1)
        Me.ButCSVExport.Name = "ButCSVExport"
        Me.ButCSVExport.Size = New System.Drawing.Size(40, 40)
        Me.ButCSVExport.TabIndex = 10
        Me.ButCSVExport.UseVisualStyleBackColor = True
        Me.ButCSVExport.Visible = False
        '
        'ChkOnOffStopOnSingularity
        '
        Me.ChkOnOffStopOnSingularity.Checked = False
        Me.ChkOnOffStopOnSingularity.Enabled = False
        Me.ChkOnOffStopOnSingularity.FontSize = 8
        Me.ChkOnOffStopOnSingularity.Location = New System.Drawing.Point(95, 69)
        Me.ChkOnOffStopOnSingularity.MaximumSize = New System.Drawing.Size(48, 24)
        Me.ChkOnOffStopOnSingularity.Name = "ChkOnOffStopOnSingularity"
        Me.ChkOnOffStopOnSingularity.Size = New System.Drawing.Size(40, 20)
        Me.ChkOnOffStopOnSingularity.TabIndex = 6
        Me.ChkOnOffStopOnSingularity.Visible = False
        '
        'TxtStopOnSingularityAngle
        '
        Me.TxtStopOnSingularityAngle.AllowSpace = False
        Me.TxtStopOnSingularityAngle.Enabled = False
        Me.TxtStopOnSingularityAngle.EvaluateExpression = False
        Me.TxtStopOnSingularityAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtStopOnSingularityAngle.IsNumericalOnly = True
        Me.TxtStopOnSingularityAngle.Location = New System.Drawing.Point(87, 95)
        Me.TxtStopOnSingularityAngle.Name = "TxtStopOnSingularityAngle"
        Me.TxtStopOnSingularityAngle.Size = New System.Drawing.Size(48, 22)
        Me.TxtStopOnSingularityAngle.TabIndex = 7
        Me.TxtStopOnSingularityAngle.Text = "5"
        Me.TxtStopOnSingularityAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtStopOnSingularityAngle.Visible = False
        '
        'ButDisplaySimulationInformation
        '
        Me.ButDisplaySimulationInformation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButDisplaySimulationInformation.Image = My.Resources.resIcon.CoordInfo32_1
        Me.ButDisplaySimulationInformation.Location = New System.Drawing.Point(49, 1)
        Me.ButDisplaySimulationInformation.Name = "ButDisplaySimulationInformation"
        Me.ButDisplaySimulationInformation.Size = New System.Drawing.Size(40, 40)
        Me.ButDisplaySimulationInformation.TabIndex = 15
        Me.ButDisplaySimulationInformation.UseVisualStyleBackColor = True
        Me.ButDisplaySimulationInformation.Visible = False
        '
        'ChkOnOffCollisionChecking
        '
        Me.ChkOnOffCollisionChecking.Checked = False
        Me.ChkOnOffCollisionChecking.FontSize = 8
        Me.ChkOnOffCollisionChecking.Location = New System.Drawing.Point(95, 47)
        Me.ChkOnOffCollisionChecking.MaximumSize = New System.Drawing.Size(48, 24)
        Me.ChkOnOffCollisionChecking.Name = "ChkOnOffCollisionChecking"
        Me.ChkOnOffCollisionChecking.Size = New System.Drawing.Size(40, 20)
        Me.ChkOnOffCollisionChecking.TabIndex = 87
        Me.ChkOnOffCollisionChecking.Visible = False
        '
        'ButDisplayCartesianPositioner
        '
        Me.ButDisplayCartesianPositioner.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButDisplayCartesianPositioner.Image = My.Resources.resIcon.CartesianPos32_2
        Me.ButDisplayCartesianPositioner.Location = New System.Drawing.Point(95, 1)
        Me.ButDisplayCartesianPositioner.Name = "ButDisplayCartesianPositioner"
        Me.ButDisplayCartesianPositioner.Size = New System.Drawing.Size(40, 40)
        Me.ButDisplayCartesianPositioner.TabIndex = 9
        Me.ButDisplayCartesianPositioner.UseVisualStyleBackColor = True
        Me.ButDisplayCartesianPositioner.Visible = False
        '
        'LabRobotConfiguration
        '
        Me.LabRobotConfiguration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabRobotConfiguration.Location = New System.Drawing.Point(3, 4)
        Me.LabRobotConfiguration.Name = "LabRobotConfiguration"
        Me.LabRobotConfiguration.Size = New System.Drawing.Size(248, 40)
        Me.LabRobotConfiguration.TabIndex = 95
        Me.LabRobotConfiguration.Text = "Robot configuration"
        Me.LabRobotConfiguration.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.PictureBox1.Location = New System.Drawing.Point(7, 52)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(286, 1)
        Me.PictureBox1.TabIndex = 96
        Me.PictureBox1.TabStop = False
        '
        'ButHelp
        '
        Me.ButHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButHelp.ContextMenuStrip = Me.MenuTools
        Me.ButHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButHelp.Image = My.Resources.resIcon.Help32_1
        Me.ButHelp.Location = New System.Drawing.Point(257, 249)
        Me.ButHelp.Name = "ButHelp"
        Me.ButHelp.Size = New System.Drawing.Size(40, 40)
        Me.ButHelp.TabIndex = 9
        Me.ButHelp.UseVisualStyleBackColor = True
        '
        'ButOption
        '
        Me.ButOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButOption.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButOption.Image = My.Resources.resIcon.Gear32_2
        Me.ButOption.Location = New System.Drawing.Point(257, 290)
        Me.ButOption.Name = "ButOption"
        Me.ButOption.Size = New System.Drawing.Size(40, 40)
        Me.ButOption.TabIndex = 10
        Me.ButOption.UseVisualStyleBackColor = True
        '
        'ButRobotConfiguration
        '
        Me.ButRobotConfiguration.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButRobotConfiguration.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButRobotConfiguration.Image = My.Resources.resIcon.RobotConfigurationWarning32_1
        Me.ButRobotConfiguration.Location = New System.Drawing.Point(257, 4)
        Me.ButRobotConfiguration.Name = "ButRobotConfiguration"
        Me.ButRobotConfiguration.Size = New System.Drawing.Size(40, 40)
        Me.ButRobotConfiguration.TabIndex = 0
        Me.ButRobotConfiguration.UseVisualStyleBackColor = True
        '
        'ButSimulationSafety
        '
        Me.ButSimulationSafety.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButSimulationSafety.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButSimulationSafety.Image = My.Resources.resIcon.SimulationSafety32_1
        Me.ButSimulationSafety.Location = New System.Drawing.Point(257, 155)
        Me.ButSimulationSafety.Name = "ButSimulationSafety"
        Me.ButSimulationSafety.Size = New System.Drawing.Size(40, 40)
        Me.ButSimulationSafety.TabIndex = 5
        Me.ButSimulationSafety.UseVisualStyleBackColor = True
        '
        'ButOpenRobotCellConfig
        '
        Me.ButOpenRobotCellConfig.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButOpenRobotCellConfig.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButOpenRobotCellConfig.Image = My.Resources.resIcon.CellConfig32_1
        Me.ButOpenRobotCellConfig.Location = New System.Drawing.Point(257, 63)
        Me.ButOpenRobotCellConfig.Name = "ButOpenRobotCellConfig"
        Me.ButOpenRobotCellConfig.Size = New System.Drawing.Size(40, 40)
        Me.ButOpenRobotCellConfig.TabIndex = 2
        Me.ButOpenRobotCellConfig.UseVisualStyleBackColor = True
        '
        'ButPartPositionning
        '
        Me.ButPartPositionning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButPartPositionning.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButPartPositionning.Image = My.Resources.resIcon.PartPosition32_1
        Me.ButPartPositionning.Location = New System.Drawing.Point(257, 109)
        Me.ButPartPositionning.Name = "ButPartPositionning"
        Me.ButPartPositionning.Size = New System.Drawing.Size(40, 40)
        Me.ButPartPositionning.TabIndex = 4
        Me.ButPartPositionning.UseVisualStyleBackColor = True
        '
        'ChkOnOffRTCP
        '
        Me.ChkOnOffRTCP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkOnOffRTCP.Checked = False
        Me.ChkOnOffRTCP.FontSize = 8
        Me.ChkOnOffRTCP.Location = New System.Drawing.Point(257, 222)
        Me.ChkOnOffRTCP.MaximumSize = New System.Drawing.Size(48, 24)
        Me.ChkOnOffRTCP.Name = "ChkOnOffRTCP"
        Me.ChkOnOffRTCP.Size = New System.Drawing.Size(40, 20)
        Me.ChkOnOffRTCP.TabIndex = 7
        '
        'ChkOnOffDisplayToolWorkplane
        '
        Me.ChkOnOffDisplayToolWorkplane.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkOnOffDisplayToolWorkplane.Checked = False
        Me.ChkOnOffDisplayToolWorkplane.FontSize = 8
        Me.ChkOnOffDisplayToolWorkplane.Location = New System.Drawing.Point(257, 201)
        Me.ChkOnOffDisplayToolWorkplane.MaximumSize = New System.Drawing.Size(48, 24)
        Me.ChkOnOffDisplayToolWorkplane.Name = "ChkOnOffDisplayToolWorkplane"
        Me.ChkOnOffDisplayToolWorkplane.Size = New System.Drawing.Size(40, 20)
        Me.ChkOnOffDisplayToolWorkplane.TabIndex = 6
        '
        'MenuHelp
        '
        Me.MenuHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripSeparator1, Me.ToolStripMenuItem5, Me.ToolStripSeparator2, Me.ToolStripMenuItem6})
        Me.MenuHelp.Name = "MenuTools"
        Me.MenuHelp.Size = New System.Drawing.Size(161, 104)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Image = My.Resources.resIcon.Help32_1
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem3.Text = "Help"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Image = My.Resources.resIcon.CheckPaf32_1
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem4.Text = "Check licenses..."
        Me.ToolStripMenuItem4.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(157, 6)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Image = My.Resources.resIcon.Gear32_2
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem5.Text = "Options..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(157, 6)
        Me.ToolStripSeparator2.Visible = False
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Image = My.Resources.resIcon.About32_1
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem6.Text = "About"
        Me.ToolStripMenuItem6.Visible = False
        '
        'usrPRIRobotCell
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ButHelp)
        Me.Controls.Add(Me.ButOption)
        Me.Controls.Add(Me.ButRobotConfiguration)
        Me.Controls.Add(Me.PnlTools)
        Me.Controls.Add(Me.ButSimulationSafety)
        Me.Controls.Add(Me.LabWarning)
        Me.Controls.Add(Me.LabCellConfig)
        Me.Controls.Add(Me.CboRobotSetup)
        Me.Controls.Add(Me.CboRobotOrigin)
        Me.Controls.Add(Me.LabOriRobot)
        Me.Controls.Add(Me.ButOpenRobotCellConfig)
        Me.Controls.Add(Me.ButPartPositionning)
        Me.Controls.Add(Me.ChkOnOffRTCP)
        Me.Controls.Add(Me.ChkOnOffDisplayToolWorkplane)
        Me.Controls.Add(Me.LabRTCP)
        Me.Controls.Add(Me.LabToolWorkplaneDisplay)
        Me.Controls.Add(Me.LabSimulationSafetySettings)
        Me.Controls.Add(Me.LabCollisionStateMessage)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.LabRobotConfiguration)
        Me.Name = "usrPRIRobotCell"
        Me.Size = New System.Drawing.Size(300, 334)
        Me.PnlTools.ResumeLayout(False)
        Me.MenuTools.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuHelp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChkOnOffRTCP As PowerMillRobotPlugin.OnOffButton
    Friend WithEvents ChkOnOffDisplayToolWorkplane As PowerMillRobotPlugin.OnOffButton
    Friend WithEvents LabRTCP As System.Windows.Forms.Label
    Friend WithEvents LabToolWorkplaneDisplay As System.Windows.Forms.Label
    Friend WithEvents ButRotaryTableCalibration As System.Windows.Forms.Button
    Friend WithEvents ButDisplayCartesianPositioner As System.Windows.Forms.Button
    Friend WithEvents ButPartPositionning As System.Windows.Forms.Button
    Friend WithEvents ButDisplaySimulationInformation As System.Windows.Forms.Button
    Friend WithEvents ButCreateToolWorkplane As System.Windows.Forms.Button
    Friend WithEvents ChkOnOffStopOnSingularity As PowerMillRobotPlugin.OnOffButton
    Friend WithEvents LabStopOnSingularity As System.Windows.Forms.Label
    Friend WithEvents LabStopOnSingularityAngle As System.Windows.Forms.Label
    Friend WithEvents TxtStopOnSingularityAngle As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents ButOpenRobotCellConfig As System.Windows.Forms.Button
    Friend WithEvents ButWorkplaneSetting As System.Windows.Forms.Button
    Friend WithEvents CboRobotOrigin As System.Windows.Forms.ComboBox
    Friend WithEvents LabOriRobot As System.Windows.Forms.Label
    Friend WithEvents LabCellConfig As System.Windows.Forms.Label
    Friend WithEvents CboRobotSetup As System.Windows.Forms.ComboBox
    Friend WithEvents ButDrawMachineTool As System.Windows.Forms.Button
    Friend WithEvents ButRobotConfiguration As System.Windows.Forms.Button
    Friend WithEvents ButCSVExport As System.Windows.Forms.Button
    Friend WithEvents ButUnitConverter As System.Windows.Forms.Button
    Friend WithEvents ButTeachPendant As System.Windows.Forms.Button
    Friend WithEvents PnlTools As System.Windows.Forms.Panel
    Friend WithEvents LabWarning As System.Windows.Forms.Label
    Friend WithEvents ButTransformationConverter As System.Windows.Forms.Button
    Friend WithEvents ButToolCalibration As System.Windows.Forms.Button
    Friend WithEvents ChkOnOffCollisionChecking As PowerMillRobotPlugin.OnOffButton
    Friend WithEvents LabCollisionChecking As System.Windows.Forms.Label
    Friend WithEvents ButOption As System.Windows.Forms.Button
    Friend WithEvents ButHelp As System.Windows.Forms.Button
    Friend WithEvents MenuTools As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuToolsHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuLicenseCheck As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButSimulationSafety As System.Windows.Forms.Button
    Friend WithEvents LabSimulationSafetySettings As System.Windows.Forms.Label
    Friend WithEvents LabCollisionStateMessage As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabRobotConfiguration As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuHelp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
End Class
