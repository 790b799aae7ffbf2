<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSimulationSafety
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSimulationSafety))
    Me.ButCancel = New System.Windows.Forms.Button()
    Me.ButAccept = New System.Windows.Forms.Button()
    Me.ChkStopForSafetyReasons = New System.Windows.Forms.CheckBox()
    Me.GrpSafety = New System.Windows.Forms.GroupBox()
    Me.ChkCheckReconfiguringMoves = New System.Windows.Forms.CheckBox()
    Me.ChkStopOnAxisLimit = New System.Windows.Forms.CheckBox()
    Me.GrpAxisLimit = New System.Windows.Forms.GroupBox()
    Me.ChkStopOnAxisLimitExternal = New System.Windows.Forms.CheckBox()
    Me.LabInfoAxisLimitReached = New System.Windows.Forms.Label()
    Me.ChkStopOnAxisLimitRobot = New System.Windows.Forms.CheckBox()
    Me.ChkStopOnSingularity = New System.Windows.Forms.CheckBox()
    Me.ChkStopOnCollision = New System.Windows.Forms.CheckBox()
    Me.GrpSingularity = New System.Windows.Forms.GroupBox()
    Me.TxtStopOnSingularityAngle = New PowerMillRobotPlugin.TextBoxEx()
    Me.LabStopOnSingularityAngle = New System.Windows.Forms.Label()
    Me.LabStopOnSingularityAngleUnit = New System.Windows.Forms.Label()
    Me.ChkCheckToolAndHolder = New System.Windows.Forms.CheckBox()
    Me.LabMachineToolClearance = New System.Windows.Forms.Label()
    Me.LabMachineToolClearanceUnit = New System.Windows.Forms.Label()
    Me.LabCollisionChecking = New System.Windows.Forms.Label()
    Me.ButSetDefault = New System.Windows.Forms.Button()
    Me.ButGetDefault = New System.Windows.Forms.Button()
    Me.GrpCollisionSettings = New System.Windows.Forms.GroupBox()
    Me.TxtMachineToolClearance = New PowerMillRobotPlugin.TextBoxEx()
    Me.GrpToolHolderClearance = New System.Windows.Forms.GroupBox()
    Me.TxtShankClearance = New PowerMillRobotPlugin.TextBoxEx()
    Me.LabShankClearanceUnit = New System.Windows.Forms.Label()
    Me.LabShankClearance = New System.Windows.Forms.Label()
    Me.TxtHolderClearance = New PowerMillRobotPlugin.TextBoxEx()
    Me.LabHolderClearanceUnit = New System.Windows.Forms.Label()
    Me.LabHolderClearance = New System.Windows.Forms.Label()
    Me.ChkOnOffCollisionChecking = New PowerMillRobotPlugin.OnOffButton()
    Me.GrpSafety.SuspendLayout
    Me.GrpAxisLimit.SuspendLayout
    Me.GrpSingularity.SuspendLayout
    Me.GrpCollisionSettings.SuspendLayout
    Me.GrpToolHolderClearance.SuspendLayout
    Me.SuspendLayout
    '
    'ButCancel
    '
    Me.ButCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.ButCancel.Location = New System.Drawing.Point(183, 445)
    Me.ButCancel.Name = "ButCancel"
    Me.ButCancel.Size = New System.Drawing.Size(90, 32)
    Me.ButCancel.TabIndex = 5
    Me.ButCancel.Text = "Cancel"
    Me.ButCancel.UseVisualStyleBackColor = true
    '
    'ButAccept
    '
    Me.ButAccept.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.ButAccept.Location = New System.Drawing.Point(47, 445)
    Me.ButAccept.Name = "ButAccept"
    Me.ButAccept.Size = New System.Drawing.Size(130, 32)
    Me.ButAccept.TabIndex = 4
    Me.ButAccept.Text = "Accept"
    Me.ButAccept.UseVisualStyleBackColor = true
    '
    'ChkStopForSafetyReasons
    '
    Me.ChkStopForSafetyReasons.AutoSize = true
    Me.ChkStopForSafetyReasons.Checked = true
    Me.ChkStopForSafetyReasons.CheckState = System.Windows.Forms.CheckState.Checked
    Me.ChkStopForSafetyReasons.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.ChkStopForSafetyReasons.ForeColor = System.Drawing.Color.Blue
    Me.ChkStopForSafetyReasons.Location = New System.Drawing.Point(14, 171)
    Me.ChkStopForSafetyReasons.Name = "ChkStopForSafetyReasons"
    Me.ChkStopForSafetyReasons.Size = New System.Drawing.Size(227, 20)
    Me.ChkStopForSafetyReasons.TabIndex = 2
    Me.ChkStopForSafetyReasons.Text = "Stop simulation for safety reasons"
    Me.ChkStopForSafetyReasons.UseVisualStyleBackColor = true
    '
    'GrpSafety
    '
    Me.GrpSafety.Controls.Add(Me.ChkCheckReconfiguringMoves)
    Me.GrpSafety.Controls.Add(Me.ChkStopOnAxisLimit)
    Me.GrpSafety.Controls.Add(Me.GrpAxisLimit)
    Me.GrpSafety.Controls.Add(Me.ChkStopOnSingularity)
    Me.GrpSafety.Controls.Add(Me.ChkStopOnCollision)
    Me.GrpSafety.Controls.Add(Me.GrpSingularity)
    Me.GrpSafety.ForeColor = System.Drawing.Color.Blue
    Me.GrpSafety.Location = New System.Drawing.Point(8, 174)
    Me.GrpSafety.Name = "GrpSafety"
    Me.GrpSafety.Size = New System.Drawing.Size(265, 262)
    Me.GrpSafety.TabIndex = 3
    Me.GrpSafety.TabStop = false
    '
    'ChkCheckReconfiguringMoves
    '
    Me.ChkCheckReconfiguringMoves.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.ChkCheckReconfiguringMoves.ForeColor = System.Drawing.Color.Black
    Me.ChkCheckReconfiguringMoves.Location = New System.Drawing.Point(12, 193)
    Me.ChkCheckReconfiguringMoves.Name = "ChkCheckReconfiguringMoves"
    Me.ChkCheckReconfiguringMoves.Size = New System.Drawing.Size(250, 20)
    Me.ChkCheckReconfiguringMoves.TabIndex = 4
    Me.ChkCheckReconfiguringMoves.Text = "Check for reconfiguring moves"
    Me.ChkCheckReconfiguringMoves.UseVisualStyleBackColor = true
    '
    'ChkStopOnAxisLimit
    '
    Me.ChkStopOnAxisLimit.AutoSize = true
    Me.ChkStopOnAxisLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.ChkStopOnAxisLimit.ForeColor = System.Drawing.Color.Black
    Me.ChkStopOnAxisLimit.Location = New System.Drawing.Point(12, 96)
    Me.ChkStopOnAxisLimit.Name = "ChkStopOnAxisLimit"
    Me.ChkStopOnAxisLimit.Size = New System.Drawing.Size(78, 20)
    Me.ChkStopOnAxisLimit.TabIndex = 3
    Me.ChkStopOnAxisLimit.Text = "Axis limit"
    Me.ChkStopOnAxisLimit.UseVisualStyleBackColor = true
    '
    'GrpAxisLimit
    '
    Me.GrpAxisLimit.Controls.Add(Me.ChkStopOnAxisLimitExternal)
    Me.GrpAxisLimit.Controls.Add(Me.LabInfoAxisLimitReached)
    Me.GrpAxisLimit.Controls.Add(Me.ChkStopOnAxisLimitRobot)
    Me.GrpAxisLimit.Enabled = false
    Me.GrpAxisLimit.Location = New System.Drawing.Point(6, 99)
    Me.GrpAxisLimit.Name = "GrpAxisLimit"
    Me.GrpAxisLimit.Size = New System.Drawing.Size(253, 88)
    Me.GrpAxisLimit.TabIndex = 3
    Me.GrpAxisLimit.TabStop = false
    '
    'ChkStopOnAxisLimitExternal
    '
    Me.ChkStopOnAxisLimitExternal.ForeColor = System.Drawing.Color.Black
    Me.ChkStopOnAxisLimitExternal.Location = New System.Drawing.Point(15, 39)
    Me.ChkStopOnAxisLimitExternal.Name = "ChkStopOnAxisLimitExternal"
    Me.ChkStopOnAxisLimitExternal.Size = New System.Drawing.Size(225, 17)
    Me.ChkStopOnAxisLimitExternal.TabIndex = 1
    Me.ChkStopOnAxisLimitExternal.Text = "External axes"
    Me.ChkStopOnAxisLimitExternal.UseVisualStyleBackColor = true
    '
    'LabInfoAxisLimitReached
    '
    Me.LabInfoAxisLimitReached.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left _
                Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.LabInfoAxisLimitReached.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.LabInfoAxisLimitReached.ForeColor = System.Drawing.Color.Gray
    Me.LabInfoAxisLimitReached.Location = New System.Drawing.Point(12, 58)
    Me.LabInfoAxisLimitReached.Name = "LabInfoAxisLimitReached"
    Me.LabInfoAxisLimitReached.Size = New System.Drawing.Size(235, 28)
    Me.LabInfoAxisLimitReached.TabIndex = 96
    Me.LabInfoAxisLimitReached.Text = "Not available in fast simulation mode"
    Me.LabInfoAxisLimitReached.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'ChkStopOnAxisLimitRobot
    '
    Me.ChkStopOnAxisLimitRobot.ForeColor = System.Drawing.Color.Black
    Me.ChkStopOnAxisLimitRobot.Location = New System.Drawing.Point(15, 19)
    Me.ChkStopOnAxisLimitRobot.Name = "ChkStopOnAxisLimitRobot"
    Me.ChkStopOnAxisLimitRobot.Size = New System.Drawing.Size(225, 17)
    Me.ChkStopOnAxisLimitRobot.TabIndex = 0
    Me.ChkStopOnAxisLimitRobot.Text = "Robot axes"
    Me.ChkStopOnAxisLimitRobot.UseVisualStyleBackColor = true
    '
    'ChkStopOnSingularity
    '
    Me.ChkStopOnSingularity.AutoSize = true
    Me.ChkStopOnSingularity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.ChkStopOnSingularity.ForeColor = System.Drawing.Color.Black
    Me.ChkStopOnSingularity.Location = New System.Drawing.Point(12, 41)
    Me.ChkStopOnSingularity.Name = "ChkStopOnSingularity"
    Me.ChkStopOnSingularity.Size = New System.Drawing.Size(89, 20)
    Me.ChkStopOnSingularity.TabIndex = 1
    Me.ChkStopOnSingularity.Text = "Singularity"
    Me.ChkStopOnSingularity.UseVisualStyleBackColor = true
    '
    'ChkStopOnCollision
    '
    Me.ChkStopOnCollision.AutoSize = true
    Me.ChkStopOnCollision.Enabled = false
    Me.ChkStopOnCollision.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.ChkStopOnCollision.ForeColor = System.Drawing.Color.Black
    Me.ChkStopOnCollision.Location = New System.Drawing.Point(12, 19)
    Me.ChkStopOnCollision.Name = "ChkStopOnCollision"
    Me.ChkStopOnCollision.Size = New System.Drawing.Size(78, 20)
    Me.ChkStopOnCollision.TabIndex = 0
    Me.ChkStopOnCollision.Text = "Collision"
    Me.ChkStopOnCollision.UseVisualStyleBackColor = true
    '
    'GrpSingularity
    '
    Me.GrpSingularity.Controls.Add(Me.TxtStopOnSingularityAngle)
    Me.GrpSingularity.Controls.Add(Me.LabStopOnSingularityAngle)
    Me.GrpSingularity.Controls.Add(Me.LabStopOnSingularityAngleUnit)
    Me.GrpSingularity.Enabled = false
    Me.GrpSingularity.Location = New System.Drawing.Point(6, 44)
    Me.GrpSingularity.Name = "GrpSingularity"
    Me.GrpSingularity.Size = New System.Drawing.Size(253, 48)
    Me.GrpSingularity.TabIndex = 2
    Me.GrpSingularity.TabStop = false
    '
    'TxtStopOnSingularityAngle
    '
    Me.TxtStopOnSingularityAngle.AllowSpace = false
    Me.TxtStopOnSingularityAngle.EvaluateExpression = true
    Me.TxtStopOnSingularityAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.TxtStopOnSingularityAngle.IsNumericalOnly = true
    Me.TxtStopOnSingularityAngle.Location = New System.Drawing.Point(177, 19)
    Me.TxtStopOnSingularityAngle.Name = "TxtStopOnSingularityAngle"
    Me.TxtStopOnSingularityAngle.Size = New System.Drawing.Size(48, 22)
    Me.TxtStopOnSingularityAngle.TabIndex = 0
    Me.TxtStopOnSingularityAngle.Text = "5"
    Me.TxtStopOnSingularityAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'LabStopOnSingularityAngle
    '
    Me.LabStopOnSingularityAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.LabStopOnSingularityAngle.ForeColor = System.Drawing.Color.Black
    Me.LabStopOnSingularityAngle.Location = New System.Drawing.Point(16, 19)
    Me.LabStopOnSingularityAngle.Name = "LabStopOnSingularityAngle"
    Me.LabStopOnSingularityAngle.Size = New System.Drawing.Size(159, 22)
    Me.LabStopOnSingularityAngle.TabIndex = 92
    Me.LabStopOnSingularityAngle.Text = "Angle"
    Me.LabStopOnSingularityAngle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'LabStopOnSingularityAngleUnit
    '
    Me.LabStopOnSingularityAngleUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.LabStopOnSingularityAngleUnit.ForeColor = System.Drawing.Color.Black
    Me.LabStopOnSingularityAngleUnit.Location = New System.Drawing.Point(226, 19)
    Me.LabStopOnSingularityAngleUnit.Name = "LabStopOnSingularityAngleUnit"
    Me.LabStopOnSingularityAngleUnit.Size = New System.Drawing.Size(24, 22)
    Me.LabStopOnSingularityAngleUnit.TabIndex = 95
    Me.LabStopOnSingularityAngleUnit.Text = "°"
    Me.LabStopOnSingularityAngleUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'ChkCheckToolAndHolder
    '
    Me.ChkCheckToolAndHolder.AutoSize = true
    Me.ChkCheckToolAndHolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.ChkCheckToolAndHolder.ForeColor = System.Drawing.Color.Black
    Me.ChkCheckToolAndHolder.Location = New System.Drawing.Point(12, 47)
    Me.ChkCheckToolAndHolder.Name = "ChkCheckToolAndHolder"
    Me.ChkCheckToolAndHolder.Size = New System.Drawing.Size(148, 17)
    Me.ChkCheckToolAndHolder.TabIndex = 1
    Me.ChkCheckToolAndHolder.Text = "Check the tool and holder"
    Me.ChkCheckToolAndHolder.UseVisualStyleBackColor = true
    '
    'LabMachineToolClearance
    '
    Me.LabMachineToolClearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.LabMachineToolClearance.ForeColor = System.Drawing.Color.Black
    Me.LabMachineToolClearance.Location = New System.Drawing.Point(22, 19)
    Me.LabMachineToolClearance.Name = "LabMachineToolClearance"
    Me.LabMachineToolClearance.Size = New System.Drawing.Size(159, 22)
    Me.LabMachineToolClearance.TabIndex = 92
    Me.LabMachineToolClearance.Text = "Machine tool clearance"
    Me.LabMachineToolClearance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'LabMachineToolClearanceUnit
    '
    Me.LabMachineToolClearanceUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.LabMachineToolClearanceUnit.ForeColor = System.Drawing.Color.Black
    Me.LabMachineToolClearanceUnit.Location = New System.Drawing.Point(232, 19)
    Me.LabMachineToolClearanceUnit.Name = "LabMachineToolClearanceUnit"
    Me.LabMachineToolClearanceUnit.Size = New System.Drawing.Size(24, 22)
    Me.LabMachineToolClearanceUnit.TabIndex = 95
    Me.LabMachineToolClearanceUnit.Text = "mm"
    Me.LabMachineToolClearanceUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'LabCollisionChecking
    '
    Me.LabCollisionChecking.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left _
                Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.LabCollisionChecking.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.LabCollisionChecking.Location = New System.Drawing.Point(1, 12)
    Me.LabCollisionChecking.Name = "LabCollisionChecking"
    Me.LabCollisionChecking.Size = New System.Drawing.Size(226, 20)
    Me.LabCollisionChecking.TabIndex = 0
    Me.LabCollisionChecking.Text = "Collision checking"
    Me.LabCollisionChecking.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'ButSetDefault
    '
    Me.ButSetDefault.Location = New System.Drawing.Point(14, 399)
    Me.ButSetDefault.Name = "ButSetDefault"
    Me.ButSetDefault.Size = New System.Drawing.Size(124, 32)
    Me.ButSetDefault.TabIndex = 6
    Me.ButSetDefault.Text = "Set as default"
    Me.ButSetDefault.UseVisualStyleBackColor = true
    '
    'ButGetDefault
    '
    Me.ButGetDefault.Location = New System.Drawing.Point(143, 399)
    Me.ButGetDefault.Name = "ButGetDefault"
    Me.ButGetDefault.Size = New System.Drawing.Size(124, 32)
    Me.ButGetDefault.TabIndex = 7
    Me.ButGetDefault.Text = "Load default"
    Me.ButGetDefault.UseVisualStyleBackColor = true
    '
    'GrpCollisionSettings
    '
    Me.GrpCollisionSettings.Controls.Add(Me.TxtMachineToolClearance)
    Me.GrpCollisionSettings.Controls.Add(Me.ChkCheckToolAndHolder)
    Me.GrpCollisionSettings.Controls.Add(Me.LabMachineToolClearanceUnit)
    Me.GrpCollisionSettings.Controls.Add(Me.LabMachineToolClearance)
    Me.GrpCollisionSettings.Controls.Add(Me.GrpToolHolderClearance)
    Me.GrpCollisionSettings.Enabled = false
    Me.GrpCollisionSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.GrpCollisionSettings.ForeColor = System.Drawing.Color.Blue
    Me.GrpCollisionSettings.Location = New System.Drawing.Point(8, 35)
    Me.GrpCollisionSettings.Name = "GrpCollisionSettings"
    Me.GrpCollisionSettings.Size = New System.Drawing.Size(265, 130)
    Me.GrpCollisionSettings.TabIndex = 1
    Me.GrpCollisionSettings.TabStop = false
    Me.GrpCollisionSettings.Text = "Collision checking properties"
    '
    'TxtMachineToolClearance
    '
    Me.TxtMachineToolClearance.AllowSpace = false
    Me.TxtMachineToolClearance.EvaluateExpression = true
    Me.TxtMachineToolClearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.TxtMachineToolClearance.IsNumericalOnly = true
    Me.TxtMachineToolClearance.Location = New System.Drawing.Point(183, 19)
    Me.TxtMachineToolClearance.Name = "TxtMachineToolClearance"
    Me.TxtMachineToolClearance.Size = New System.Drawing.Size(48, 22)
    Me.TxtMachineToolClearance.TabIndex = 0
    Me.TxtMachineToolClearance.Text = "0"
    Me.TxtMachineToolClearance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'GrpToolHolderClearance
    '
    Me.GrpToolHolderClearance.Controls.Add(Me.TxtShankClearance)
    Me.GrpToolHolderClearance.Controls.Add(Me.LabShankClearanceUnit)
    Me.GrpToolHolderClearance.Controls.Add(Me.LabShankClearance)
    Me.GrpToolHolderClearance.Controls.Add(Me.TxtHolderClearance)
    Me.GrpToolHolderClearance.Controls.Add(Me.LabHolderClearanceUnit)
    Me.GrpToolHolderClearance.Controls.Add(Me.LabHolderClearance)
    Me.GrpToolHolderClearance.Enabled = false
    Me.GrpToolHolderClearance.Location = New System.Drawing.Point(6, 47)
    Me.GrpToolHolderClearance.Name = "GrpToolHolderClearance"
    Me.GrpToolHolderClearance.Size = New System.Drawing.Size(253, 77)
    Me.GrpToolHolderClearance.TabIndex = 96
    Me.GrpToolHolderClearance.TabStop = false
    '
    'TxtShankClearance
    '
    Me.TxtShankClearance.AllowSpace = false
    Me.TxtShankClearance.EvaluateExpression = true
    Me.TxtShankClearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.TxtShankClearance.IsNumericalOnly = true
    Me.TxtShankClearance.Location = New System.Drawing.Point(169, 49)
    Me.TxtShankClearance.Name = "TxtShankClearance"
    Me.TxtShankClearance.Size = New System.Drawing.Size(48, 22)
    Me.TxtShankClearance.TabIndex = 99
    Me.TxtShankClearance.Text = "0"
    Me.TxtShankClearance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'LabShankClearanceUnit
    '
    Me.LabShankClearanceUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.LabShankClearanceUnit.ForeColor = System.Drawing.Color.Black
    Me.LabShankClearanceUnit.Location = New System.Drawing.Point(218, 49)
    Me.LabShankClearanceUnit.Name = "LabShankClearanceUnit"
    Me.LabShankClearanceUnit.Size = New System.Drawing.Size(24, 22)
    Me.LabShankClearanceUnit.TabIndex = 101
    Me.LabShankClearanceUnit.Text = "mm"
    Me.LabShankClearanceUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'LabShankClearance
    '
    Me.LabShankClearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.LabShankClearance.ForeColor = System.Drawing.Color.Black
    Me.LabShankClearance.Location = New System.Drawing.Point(8, 49)
    Me.LabShankClearance.Name = "LabShankClearance"
    Me.LabShankClearance.Size = New System.Drawing.Size(159, 22)
    Me.LabShankClearance.TabIndex = 100
    Me.LabShankClearance.Text = "Shank clearance"
    Me.LabShankClearance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'TxtHolderClearance
    '
    Me.TxtHolderClearance.AllowSpace = false
    Me.TxtHolderClearance.EvaluateExpression = true
    Me.TxtHolderClearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.TxtHolderClearance.IsNumericalOnly = true
    Me.TxtHolderClearance.Location = New System.Drawing.Point(169, 21)
    Me.TxtHolderClearance.Name = "TxtHolderClearance"
    Me.TxtHolderClearance.Size = New System.Drawing.Size(48, 22)
    Me.TxtHolderClearance.TabIndex = 96
    Me.TxtHolderClearance.Text = "0"
    Me.TxtHolderClearance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'LabHolderClearanceUnit
    '
    Me.LabHolderClearanceUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.LabHolderClearanceUnit.ForeColor = System.Drawing.Color.Black
    Me.LabHolderClearanceUnit.Location = New System.Drawing.Point(218, 21)
    Me.LabHolderClearanceUnit.Name = "LabHolderClearanceUnit"
    Me.LabHolderClearanceUnit.Size = New System.Drawing.Size(24, 22)
    Me.LabHolderClearanceUnit.TabIndex = 98
    Me.LabHolderClearanceUnit.Text = "mm"
    Me.LabHolderClearanceUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'LabHolderClearance
    '
    Me.LabHolderClearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.LabHolderClearance.ForeColor = System.Drawing.Color.Black
    Me.LabHolderClearance.Location = New System.Drawing.Point(8, 21)
    Me.LabHolderClearance.Name = "LabHolderClearance"
    Me.LabHolderClearance.Size = New System.Drawing.Size(159, 22)
    Me.LabHolderClearance.TabIndex = 97
    Me.LabHolderClearance.Text = "Holder clearance"
    Me.LabHolderClearance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'ChkOnOffCollisionChecking
    '
    Me.ChkOnOffCollisionChecking.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.ChkOnOffCollisionChecking.Checked = false
    Me.ChkOnOffCollisionChecking.FontSize = 8
    Me.ChkOnOffCollisionChecking.Location = New System.Drawing.Point(233, 12)
    Me.ChkOnOffCollisionChecking.MaximumSize = New System.Drawing.Size(48, 24)
    Me.ChkOnOffCollisionChecking.Name = "ChkOnOffCollisionChecking"
    Me.ChkOnOffCollisionChecking.Size = New System.Drawing.Size(40, 20)
    Me.ChkOnOffCollisionChecking.TabIndex = 0
    '
    'frmSimulationSafety
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.ButCancel
    Me.ClientSize = New System.Drawing.Size(281, 484)
    Me.Controls.Add(Me.ButGetDefault)
    Me.Controls.Add(Me.ButCancel)
    Me.Controls.Add(Me.ButSetDefault)
    Me.Controls.Add(Me.ButAccept)
    Me.Controls.Add(Me.ChkOnOffCollisionChecking)
    Me.Controls.Add(Me.LabCollisionChecking)
    Me.Controls.Add(Me.ChkStopForSafetyReasons)
    Me.Controls.Add(Me.GrpSafety)
    Me.Controls.Add(Me.GrpCollisionSettings)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
    Me.KeyPreview = true
    Me.MaximizeBox = false
    Me.MinimizeBox = false
    Me.Name = "frmSimulationSafety"
    Me.ShowInTaskbar = false
    Me.Text = "Simulation safety"
    Me.GrpSafety.ResumeLayout(false)
    Me.GrpSafety.PerformLayout
    Me.GrpAxisLimit.ResumeLayout(false)
    Me.GrpSingularity.ResumeLayout(false)
    Me.GrpSingularity.PerformLayout
    Me.GrpCollisionSettings.ResumeLayout(false)
    Me.GrpCollisionSettings.PerformLayout
    Me.GrpToolHolderClearance.ResumeLayout(false)
    Me.GrpToolHolderClearance.PerformLayout
    Me.ResumeLayout(false)
    Me.PerformLayout

End Sub
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ButAccept As System.Windows.Forms.Button
    Friend WithEvents ChkStopForSafetyReasons As System.Windows.Forms.CheckBox
    Friend WithEvents GrpSafety As System.Windows.Forms.GroupBox
    Friend WithEvents ChkStopOnAxisLimitExternal As System.Windows.Forms.CheckBox
    Friend WithEvents ChkStopOnAxisLimitRobot As System.Windows.Forms.CheckBox
    Friend WithEvents ChkStopOnSingularity As System.Windows.Forms.CheckBox
    Friend WithEvents ChkStopOnCollision As System.Windows.Forms.CheckBox
    Friend WithEvents ChkOnOffCollisionChecking As OnOffButton
    Friend WithEvents LabCollisionChecking As System.Windows.Forms.Label
    Friend WithEvents TxtStopOnSingularityAngle As TextBoxEx
    Friend WithEvents LabStopOnSingularityAngle As System.Windows.Forms.Label
    Friend WithEvents LabStopOnSingularityAngleUnit As System.Windows.Forms.Label
    Friend WithEvents LabInfoAxisLimitReached As System.Windows.Forms.Label
    Friend WithEvents ChkStopOnAxisLimit As System.Windows.Forms.CheckBox
    Friend WithEvents GrpAxisLimit As System.Windows.Forms.GroupBox
    Friend WithEvents GrpSingularity As System.Windows.Forms.GroupBox
    Friend WithEvents ButSetDefault As System.Windows.Forms.Button
    Friend WithEvents ButGetDefault As System.Windows.Forms.Button
    Friend WithEvents ChkCheckReconfiguringMoves As System.Windows.Forms.CheckBox
    Friend WithEvents TxtMachineToolClearance As TextBoxEx
    Friend WithEvents LabMachineToolClearance As System.Windows.Forms.Label
    Friend WithEvents LabMachineToolClearanceUnit As System.Windows.Forms.Label
    Friend WithEvents ChkCheckToolAndHolder As System.Windows.Forms.CheckBox
    Friend WithEvents GrpCollisionSettings As System.Windows.Forms.GroupBox
    Friend WithEvents GrpToolHolderClearance As System.Windows.Forms.GroupBox
    Friend WithEvents TxtShankClearance As TextBoxEx
    Friend WithEvents LabShankClearanceUnit As System.Windows.Forms.Label
    Friend WithEvents LabShankClearance As System.Windows.Forms.Label
    Friend WithEvents TxtHolderClearance As TextBoxEx
    Friend WithEvents LabHolderClearanceUnit As System.Windows.Forms.Label
    Friend WithEvents LabHolderClearance As System.Windows.Forms.Label
End Class
