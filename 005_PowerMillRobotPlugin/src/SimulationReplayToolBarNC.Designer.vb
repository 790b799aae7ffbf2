<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SimulationReplayToolBarNC
    Inherits System.Windows.Forms.UserControl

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TSNCProgramSimulation = New PowerMillRobotPlugin.ToolStripEx()
        Me.TSSimulationStart = New System.Windows.Forms.ToolStripButton()
        Me.TSSimulationPrev = New System.Windows.Forms.ToolStripButton()
        Me.TSSimulationPlay = New System.Windows.Forms.ToolStripButton()
        Me.TSSimulationStop = New System.Windows.Forms.ToolStripButton()
        Me.TSSimulationNext = New System.Windows.Forms.ToolStripButton()
        Me.TSTrace = New System.Windows.Forms.ToolStripButton()
        Me.TrackSimulation = New System.Windows.Forms.TrackBar()
        Me.TrackSpeed = New System.Windows.Forms.TrackBar()
        Me.ChkLoop = New System.Windows.Forms.CheckBox()
        Me.LabInformation = New System.Windows.Forms.Label()
        Me.PnlAdvanced = New System.Windows.Forms.Panel()
        Me.LabStatus = New System.Windows.Forms.Label()
        Me.LabWristSingularity = New System.Windows.Forms.Label()
        Me.LabElbowSingularity = New System.Windows.Forms.Label()
        Me.LabAlignmentSingularity = New System.Windows.Forms.Label()
        Me.LabAxisLimits = New System.Windows.Forms.Label()
        Me.LabCollisions = New System.Windows.Forms.Label()
        Me.PnlSafety = New System.Windows.Forms.Panel()
        Me.TSNCProgramSimulation.SuspendLayout()
        CType(Me.TrackSimulation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlAdvanced.SuspendLayout()
        Me.SuspendLayout()
        '
        'TSNCProgramSimulation
        '
        Me.TSNCProgramSimulation.BackColor = System.Drawing.Color.White
        Me.TSNCProgramSimulation.ClickThrough = True
        Me.TSNCProgramSimulation.Dock = System.Windows.Forms.DockStyle.None
        Me.TSNCProgramSimulation.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TSNCProgramSimulation.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.TSNCProgramSimulation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSSimulationStart, Me.TSSimulationPrev, Me.TSSimulationPlay, Me.TSSimulationStop, Me.TSSimulationNext, Me.TSTrace})
        Me.TSNCProgramSimulation.Location = New System.Drawing.Point(0, 0)
        Me.TSNCProgramSimulation.Name = "TSNCProgramSimulation"
        Me.TSNCProgramSimulation.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TSNCProgramSimulation.Size = New System.Drawing.Size(190, 31)
        Me.TSNCProgramSimulation.TabIndex = 0
        '
        'TSSimulationStart
        '
        Me.TSSimulationStart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSSimulationStart.Image = My.Resources.resIcon.Back32_4
        Me.TSSimulationStart.Name = "TSSimulationStart"
        Me.TSSimulationStart.Text = "Go to beginning"
        '
        'TSSimulationPrev
        '
        Me.TSSimulationPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSSimulationPrev.Image = My.Resources.resIcon.Previous32_1
        Me.TSSimulationPrev.Name = "TSSimulationPrev"
        Me.TSSimulationPrev.Text = "Go to previous key point"
        '
        'TSSimulationPlay
        '
        Me.TSSimulationPlay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSSimulationPlay.Image = My.Resources.resIcon.Play32_4
        Me.TSSimulationPlay.Name = "TSSimulationPlay"
        Me.TSSimulationPlay.Text = "Play"
        '
        'TSSimulationStop
        '
        Me.TSSimulationStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSSimulationStop.Image = My.Resources.resIcon.Pause32_4
        Me.TSSimulationStop.Name = "TSSimulationStop"
        Me.TSSimulationStop.Text = "Pause"
        Me.TSSimulationStop.Visible = False
        '
        'TSSimulationNext
        '
        Me.TSSimulationNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSSimulationNext.Image = My.Resources.resIcon.Next32_1
        Me.TSSimulationNext.Name = "TSSimulationNext"
        Me.TSSimulationNext.Text = "Go to next key point"
        '
        'TSTrace
        '
        Me.TSTrace.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSTrace.Image = My.Resources.resIcon.TraceColour1
        Me.TSTrace.Name = "TSTrace"
        Me.TSTrace.Text = "Links"
        '
        'TrackSimulation
        '
        Me.TrackSimulation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackSimulation.AutoSize = False
        Me.TrackSimulation.BackColor = System.Drawing.Color.White
        Me.TrackSimulation.Location = New System.Drawing.Point(190, 2)
        Me.TrackSimulation.Maximum = 0
        Me.TrackSimulation.Name = "TrackSimulation"
        Me.TrackSimulation.Size = New System.Drawing.Size(300, 28)
        Me.TrackSimulation.TabIndex = 1
        Me.TrackSimulation.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'TrackSpeed
        '
        Me.TrackSpeed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackSpeed.AutoSize = False
        Me.TrackSpeed.BackColor = System.Drawing.Color.White
        Me.TrackSpeed.Location = New System.Drawing.Point(496, 2)
        Me.TrackSpeed.Maximum = 100
        Me.TrackSpeed.Name = "TrackSpeed"
        Me.TrackSpeed.Size = New System.Drawing.Size(60, 28)
        Me.TrackSpeed.TabIndex = 2
        Me.TrackSpeed.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackSpeed.Value = 50
        '
        'ChkLoop
        '
        Me.ChkLoop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkLoop.AutoSize = True
        Me.ChkLoop.Location = New System.Drawing.Point(560, 8)
        Me.ChkLoop.Name = "ChkLoop"
        Me.ChkLoop.TabIndex = 3
        Me.ChkLoop.Text = "Loop"
        Me.ChkLoop.UseVisualStyleBackColor = True
        '
        'LabInformation
        '
        Me.LabInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabInformation.Location = New System.Drawing.Point(4, 33)
        Me.LabInformation.Name = "LabInformation"
        Me.LabInformation.Size = New System.Drawing.Size(602, 15)
        Me.LabInformation.TabIndex = 4
        Me.LabInformation.Text = "..."
        '
        'PnlAdvanced
        '
        Me.PnlAdvanced.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlAdvanced.Controls.Add(Me.LabStatus)
        Me.PnlAdvanced.Controls.Add(Me.LabWristSingularity)
        Me.PnlAdvanced.Controls.Add(Me.LabElbowSingularity)
        Me.PnlAdvanced.Controls.Add(Me.LabAlignmentSingularity)
        Me.PnlAdvanced.Controls.Add(Me.LabAxisLimits)
        Me.PnlAdvanced.Controls.Add(Me.LabCollisions)
        Me.PnlAdvanced.Location = New System.Drawing.Point(0, 50)
        Me.PnlAdvanced.Name = "PnlAdvanced"
        Me.PnlAdvanced.Size = New System.Drawing.Size(610, 20)
        Me.PnlAdvanced.TabIndex = 5
        Me.PnlAdvanced.Visible = False
        '
        'LabStatus
        '
        Me.LabStatus.AutoSize = True
        Me.LabStatus.Location = New System.Drawing.Point(4, 3)
        Me.LabStatus.Name = "LabStatus"
        Me.LabStatus.Text = "Simulation status"
        '
        'LabWristSingularity
        '
        Me.LabWristSingularity.AutoSize = True
        Me.LabWristSingularity.ForeColor = System.Drawing.Color.DarkOrange
        Me.LabWristSingularity.Location = New System.Drawing.Point(110, 3)
        Me.LabWristSingularity.Name = "LabWristSingularity"
        Me.LabWristSingularity.Text = "Wrist singularity"
        '
        'LabElbowSingularity
        '
        Me.LabElbowSingularity.AutoSize = True
        Me.LabElbowSingularity.ForeColor = System.Drawing.Color.Goldenrod
        Me.LabElbowSingularity.Location = New System.Drawing.Point(210, 3)
        Me.LabElbowSingularity.Name = "LabElbowSingularity"
        Me.LabElbowSingularity.Text = "Elbow singularity"
        '
        'LabAlignmentSingularity
        '
        Me.LabAlignmentSingularity.AutoSize = True
        Me.LabAlignmentSingularity.ForeColor = System.Drawing.Color.Purple
        Me.LabAlignmentSingularity.Location = New System.Drawing.Point(310, 3)
        Me.LabAlignmentSingularity.Name = "LabAlignmentSingularity"
        Me.LabAlignmentSingularity.Text = "Alignment singularity"
        '
        'LabAxisLimits
        '
        Me.LabAxisLimits.AutoSize = True
        Me.LabAxisLimits.ForeColor = System.Drawing.Color.Red
        Me.LabAxisLimits.Location = New System.Drawing.Point(430, 3)
        Me.LabAxisLimits.Name = "LabAxisLimits"
        Me.LabAxisLimits.Text = "Axis limit reached"
        '
        'LabCollisions
        '
        Me.LabCollisions.AutoSize = True
        Me.LabCollisions.ForeColor = System.Drawing.Color.DarkRed
        Me.LabCollisions.Location = New System.Drawing.Point(540, 3)
        Me.LabCollisions.Name = "LabCollisions"
        Me.LabCollisions.Text = "Collision"
        '
        'PnlSafety
        '
        Me.PnlSafety.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlSafety.Location = New System.Drawing.Point(0, 50)
        Me.PnlSafety.Name = "PnlSafety"
        Me.PnlSafety.Size = New System.Drawing.Size(610, 12)
        Me.PnlSafety.TabIndex = 6
        '
        'SimulationReplayToolBarNC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TSNCProgramSimulation)
        Me.Controls.Add(Me.TrackSimulation)
        Me.Controls.Add(Me.TrackSpeed)
        Me.Controls.Add(Me.ChkLoop)
        Me.Controls.Add(Me.LabInformation)
        Me.Controls.Add(Me.PnlAdvanced)
        Me.Controls.Add(Me.PnlSafety)
        Me.Name = "SimulationReplayToolBarNC"
        Me.Size = New System.Drawing.Size(610, 65)
        Me.TSNCProgramSimulation.ResumeLayout(False)
        Me.TSNCProgramSimulation.PerformLayout()
        CType(Me.TrackSimulation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlAdvanced.ResumeLayout(False)
        Me.PnlAdvanced.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TSNCProgramSimulation As PowerMillRobotPlugin.ToolStripEx
    Friend WithEvents TSSimulationStart As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSSimulationPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSSimulationPlay As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSSimulationStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSSimulationNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSTrace As System.Windows.Forms.ToolStripButton
    Friend WithEvents TrackSimulation As System.Windows.Forms.TrackBar
    Friend WithEvents TrackSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents ChkLoop As System.Windows.Forms.CheckBox
    Friend WithEvents LabInformation As System.Windows.Forms.Label
    Friend WithEvents PnlAdvanced As System.Windows.Forms.Panel
    Friend WithEvents LabStatus As System.Windows.Forms.Label
    Friend WithEvents LabWristSingularity As System.Windows.Forms.Label
    Friend WithEvents LabElbowSingularity As System.Windows.Forms.Label
    Friend WithEvents LabAlignmentSingularity As System.Windows.Forms.Label
    Friend WithEvents LabAxisLimits As System.Windows.Forms.Label
    Friend WithEvents LabCollisions As System.Windows.Forms.Label
    Friend WithEvents PnlSafety As System.Windows.Forms.Panel
End Class
