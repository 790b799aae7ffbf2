<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SimulationReplayToolBarContainer
    Inherits System.Windows.Forms.UserControl

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PnlSplit = New System.Windows.Forms.Panel()
        Me.ToolStripExtend = New PowerMillRobotPlugin.ToolStripEx()
        Me.TSAdvance = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSwitchTpNc = New PowerMillRobotPlugin.ToolStripEx()
        Me.TSSwitch = New System.Windows.Forms.ToolStripButton()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.PRISimulationReplayToolBarTP = New PowerMillRobotPlugin.SimulationReplayToolBarTP()
        Me.PRISimulationReplayToolBarNC = New PowerMillRobotPlugin.SimulationReplayToolBarNC()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStripExtend.SuspendLayout()
        Me.ToolStripSwitchTpNc.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.PnlSplit)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStripExtend)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStripSwitchTpNc)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(656, 134)
        Me.SplitContainer1.SplitterDistance = 42
        Me.SplitContainer1.TabIndex = 0
        '
        'PnlSplit
        '
        Me.PnlSplit.BackColor = System.Drawing.Color.Silver
        Me.PnlSplit.Location = New System.Drawing.Point(41, 0)
        Me.PnlSplit.Name = "PnlSplit"
        Me.PnlSplit.Size = New System.Drawing.Size(1, 150)
        Me.PnlSplit.TabIndex = 97
        '
        'ToolStripExtend
        '
        Me.ToolStripExtend.AutoSize = False
        Me.ToolStripExtend.BackColor = System.Drawing.Color.White
        Me.ToolStripExtend.CanOverflow = False
        Me.ToolStripExtend.ClickThrough = True
        Me.ToolStripExtend.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripExtend.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripExtend.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStripExtend.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSAdvance})
        Me.ToolStripExtend.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStripExtend.Location = New System.Drawing.Point(1, 39)
        Me.ToolStripExtend.Name = "ToolStripExtend"
        Me.ToolStripExtend.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStripExtend.Size = New System.Drawing.Size(40, 37)
        Me.ToolStripExtend.TabIndex = 96
        '
        'TSAdvance
        '
        Me.TSAdvance.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSAdvance.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.Open16x32_3
        Me.TSAdvance.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSAdvance.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSAdvance.Name = "TSAdvance"
        Me.TSAdvance.Size = New System.Drawing.Size(36, 34)
        '
        'ToolStripSwitchTpNc
        '
        Me.ToolStripSwitchTpNc.AutoSize = False
        Me.ToolStripSwitchTpNc.BackColor = System.Drawing.Color.White
        Me.ToolStripSwitchTpNc.CanOverflow = False
        Me.ToolStripSwitchTpNc.ClickThrough = True
        Me.ToolStripSwitchTpNc.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripSwitchTpNc.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripSwitchTpNc.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStripSwitchTpNc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSSwitch})
        Me.ToolStripSwitchTpNc.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStripSwitchTpNc.Location = New System.Drawing.Point(2, 1)
        Me.ToolStripSwitchTpNc.Name = "ToolStripSwitchTpNc"
        Me.ToolStripSwitchTpNc.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStripSwitchTpNc.Size = New System.Drawing.Size(40, 40)
        Me.ToolStripSwitchTpNc.TabIndex = 95
        '
        'TSSwitch
        '
        Me.TSSwitch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSSwitch.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.TPNC_TP32_1
        Me.TSSwitch.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSSwitch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSSwitch.Name = "TSSwitch"
        Me.TSSwitch.Size = New System.Drawing.Size(36, 37)
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.PRISimulationReplayToolBarTP)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.PRISimulationReplayToolBarNC)
        Me.SplitContainer2.Size = New System.Drawing.Size(610, 134)
        Me.SplitContainer2.SplitterDistance = 65
        Me.SplitContainer2.TabIndex = 0
        '
        'PRISimulationReplayToolBarTP
        '
        Me.PRISimulationReplayToolBarTP.BackColor = System.Drawing.Color.White
        Me.PRISimulationReplayToolBarTP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PRISimulationReplayToolBarTP.FileToSimulate = ""
        Me.PRISimulationReplayToolBarTP.Location = New System.Drawing.Point(0, 0)
        Me.PRISimulationReplayToolBarTP.Name = "PRISimulationReplayToolBarTP"
        Me.PRISimulationReplayToolBarTP.Size = New System.Drawing.Size(610, 65)
        Me.PRISimulationReplayToolBarTP.TabIndex = 0
        '
        'PRISimulationReplayToolBarNC
        '
        Me.PRISimulationReplayToolBarNC.BackColor = System.Drawing.Color.White
        Me.PRISimulationReplayToolBarNC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PRISimulationReplayToolBarNC.ListofPowerMILLPointList = Nothing
        Me.PRISimulationReplayToolBarNC.Location = New System.Drawing.Point(0, 0)
        Me.PRISimulationReplayToolBarNC.Name = "PRISimulationReplayToolBarNC"
        Me.PRISimulationReplayToolBarNC.Size = New System.Drawing.Size(610, 65)
        Me.PRISimulationReplayToolBarNC.TabIndex = 0
        '
        'SimulationReplayToolBarContainer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "SimulationReplayToolBarContainer"
        Me.Size = New System.Drawing.Size(656, 134)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStripExtend.ResumeLayout(False)
        Me.ToolStripExtend.PerformLayout()
        Me.ToolStripSwitchTpNc.ResumeLayout(False)
        Me.ToolStripSwitchTpNc.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents PRISimulationReplayToolBarNC As SimulationReplayToolBarNC
    Friend WithEvents PRISimulationReplayToolBarTP As SimulationReplayToolBarTP
    Friend WithEvents ToolStripExtend As ToolStripEx
    Friend WithEvents TSAdvance As ToolStripButton
    Friend WithEvents ToolStripSwitchTpNc As ToolStripEx
    Friend WithEvents TSSwitch As ToolStripButton
    Friend WithEvents PnlSplit As Panel
End Class
