<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RobotAxisControl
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
        Me.LabAxisName = New System.Windows.Forms.Label()
        Me.MenuPriority = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSPriorityLow = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSPriorityMedium = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSPriorityHigh = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSPriorityAuto = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSPriorityStatic = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrackAxis = New System.Windows.Forms.TrackBar()
        Me.LabRangeMax = New System.Windows.Forms.Label()
        Me.LabRangeMin = New System.Windows.Forms.Label()
        Me.LabPriority = New System.Windows.Forms.Label()
        Me.MenuMinLimit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSMIMinimum = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMinAngleValue = New System.Windows.Forms.ToolStripTextBox()
        Me.TSMinAngleValueUseCurrent = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMIMaximum = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMaxAngleValue = New System.Windows.Forms.ToolStripTextBox()
        Me.TSMaxAngleValueUseCurrent = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMIResetAngle = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabLimits = New System.Windows.Forms.Label()
        Me.PicTrackMax = New System.Windows.Forms.PictureBox()
        Me.PicTrackMin = New System.Windows.Forms.PictureBox()
        Me.PicRange = New System.Windows.Forms.PictureBox()
        Me.TxtValue = New PowerMillRobotPlugin.TextBoxEx()
        Me.MenuPriority.SuspendLayout()
        CType(Me.TrackAxis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuMinLimit.SuspendLayout()
        CType(Me.PicTrackMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicTrackMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicRange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabAxisName
        '
        Me.LabAxisName.BackColor = System.Drawing.Color.Transparent
        Me.LabAxisName.ContextMenuStrip = Me.MenuPriority
        Me.LabAxisName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAxisName.Location = New System.Drawing.Point(3, 10)
        Me.LabAxisName.Name = "LabAxisName"
        Me.LabAxisName.Size = New System.Drawing.Size(33, 15)
        Me.LabAxisName.TabIndex = 7
        Me.LabAxisName.Text = "A1"
        Me.LabAxisName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MenuPriority
        '
        Me.MenuPriority.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSPriorityLow, Me.TSPriorityMedium, Me.TSPriorityHigh, Me.TSPriorityAuto, Me.TSPriorityStatic})
        Me.MenuPriority.Name = "MenuPriority"
        Me.MenuPriority.Size = New System.Drawing.Size(153, 136)
        '
        'TSPriorityLow
        '
        Me.TSPriorityLow.Image = My.Resources.resIcon.PriorityLow32_1
        Me.TSPriorityLow.Name = "TSPriorityLow"
        Me.TSPriorityLow.Size = New System.Drawing.Size(152, 22)
        Me.TSPriorityLow.Text = "LOW"
        '
        'TSPriorityMedium
        '
        Me.TSPriorityMedium.Image = My.Resources.resIcon.PriorityMedium32_1
        Me.TSPriorityMedium.Name = "TSPriorityMedium"
        Me.TSPriorityMedium.Size = New System.Drawing.Size(152, 22)
        Me.TSPriorityMedium.Text = "MEDIUM"
        '
        'TSPriorityHigh
        '
        Me.TSPriorityHigh.Image = My.Resources.resIcon.PriorityHigh32_1
        Me.TSPriorityHigh.Name = "TSPriorityHigh"
        Me.TSPriorityHigh.Size = New System.Drawing.Size(152, 22)
        Me.TSPriorityHigh.Text = "HIGH"
        '
        'TSPriorityAuto
        '
        Me.TSPriorityAuto.Image = My.Resources.resIcon.PriorityAuto32_1
        Me.TSPriorityAuto.Name = "TSPriorityAuto"
        Me.TSPriorityAuto.Size = New System.Drawing.Size(152, 22)
        Me.TSPriorityAuto.Text = "AUTO"
        '
        'TSPriorityStatic
        '
        Me.TSPriorityStatic.Image = My.Resources.resIcon.PriorityStatic32_3
        Me.TSPriorityStatic.Name = "TSPriorityStatic"
        Me.TSPriorityStatic.Size = New System.Drawing.Size(152, 22)
        Me.TSPriorityStatic.Text = "STATIC"
        '
        'TrackAxis
        '
        Me.TrackAxis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackAxis.AutoSize = False
        Me.TrackAxis.BackColor = System.Drawing.Color.White
        Me.TrackAxis.LargeChange = 10
        Me.TrackAxis.Location = New System.Drawing.Point(32, 5)
        Me.TrackAxis.Maximum = 100
        Me.TrackAxis.Minimum = -100
        Me.TrackAxis.Name = "TrackAxis"
        Me.TrackAxis.Size = New System.Drawing.Size(211, 31)
        Me.TrackAxis.TabIndex = 0
        Me.TrackAxis.TickFrequency = 10
        Me.TrackAxis.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'LabRangeMax
        '
        Me.LabRangeMax.BackColor = System.Drawing.Color.Transparent
        Me.LabRangeMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabRangeMax.ForeColor = System.Drawing.Color.Blue
        Me.LabRangeMax.Location = New System.Drawing.Point(231, -1)
        Me.LabRangeMax.Name = "LabRangeMax"
        Me.LabRangeMax.Size = New System.Drawing.Size(38, 12)
        Me.LabRangeMax.TabIndex = 12
        Me.LabRangeMax.Text = "100"
        Me.LabRangeMax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabRangeMax.Visible = False
        '
        'LabRangeMin
        '
        Me.LabRangeMin.BackColor = System.Drawing.Color.Transparent
        Me.LabRangeMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabRangeMin.ForeColor = System.Drawing.Color.Blue
        Me.LabRangeMin.Location = New System.Drawing.Point(6, -1)
        Me.LabRangeMin.Name = "LabRangeMin"
        Me.LabRangeMin.Size = New System.Drawing.Size(38, 12)
        Me.LabRangeMin.TabIndex = 13
        Me.LabRangeMin.Text = "-100"
        Me.LabRangeMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabRangeMin.Visible = False
        '
        'LabPriority
        '
        Me.LabPriority.BackColor = System.Drawing.Color.Transparent
        Me.LabPriority.ContextMenuStrip = Me.MenuPriority
        Me.LabPriority.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabPriority.ForeColor = System.Drawing.Color.Gray
        Me.LabPriority.Location = New System.Drawing.Point(-1, 26)
        Me.LabPriority.Name = "LabPriority"
        Me.LabPriority.Size = New System.Drawing.Size(41, 12)
        Me.LabPriority.TabIndex = 15
        Me.LabPriority.Text = "STATIC"
        Me.LabPriority.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.LabPriority.Visible = False
        '
        'MenuMinLimit
        '
        Me.MenuMinLimit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMIMinimum, Me.TSMIMaximum, Me.ToolStripMenuItem4, Me.TSMIResetAngle})
        Me.MenuMinLimit.Name = "MenuPriority"
        Me.MenuMinLimit.Size = New System.Drawing.Size(144, 76)
        '
        'TSMIMinimum
        '
        Me.TSMIMinimum.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMinAngleValue, Me.TSMinAngleValueUseCurrent})
        Me.TSMIMinimum.Image = My.Resources.resIcon.Min32_3
        Me.TSMIMinimum.Name = "TSMIMinimum"
        Me.TSMIMinimum.Size = New System.Drawing.Size(143, 22)
        Me.TSMIMinimum.Text = "Minimum"
        '
        'TSMinAngleValue
        '
        Me.TSMinAngleValue.Name = "TSMinAngleValue"
        Me.TSMinAngleValue.Size = New System.Drawing.Size(100, 23)
        Me.TSMinAngleValue.Text = "-100"
        Me.TSMinAngleValue.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TSMinAngleValueUseCurrent
        '
        Me.TSMinAngleValueUseCurrent.Image = My.Resources.resIcon.Mid32_1
        Me.TSMinAngleValueUseCurrent.Name = "TSMinAngleValueUseCurrent"
        Me.TSMinAngleValueUseCurrent.Size = New System.Drawing.Size(174, 22)
        Me.TSMinAngleValueUseCurrent.Text = "Current value (000)"
        '
        'TSMIMaximum
        '
        Me.TSMIMaximum.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMaxAngleValue, Me.TSMaxAngleValueUseCurrent})
        Me.TSMIMaximum.Image = My.Resources.resIcon.Max32_3
        Me.TSMIMaximum.Name = "TSMIMaximum"
        Me.TSMIMaximum.Size = New System.Drawing.Size(143, 22)
        Me.TSMIMaximum.Text = "Maximum"
        '
        'TSMaxAngleValue
        '
        Me.TSMaxAngleValue.Name = "TSMaxAngleValue"
        Me.TSMaxAngleValue.Size = New System.Drawing.Size(100, 23)
        Me.TSMaxAngleValue.Text = "100"
        Me.TSMaxAngleValue.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TSMaxAngleValueUseCurrent
        '
        Me.TSMaxAngleValueUseCurrent.Image = My.Resources.resIcon.Mid32_1
        Me.TSMaxAngleValueUseCurrent.Name = "TSMaxAngleValueUseCurrent"
        Me.TSMaxAngleValueUseCurrent.Size = New System.Drawing.Size(174, 22)
        Me.TSMaxAngleValueUseCurrent.Text = "Current value (000)"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(140, 6)
        '
        'TSMIResetAngle
        '
        Me.TSMIResetAngle.Image = My.Resources.resIcon.ResetMinMax32_1
        Me.TSMIResetAngle.Name = "TSMIResetAngle"
        Me.TSMIResetAngle.Size = New System.Drawing.Size(143, 22)
        Me.TSMIResetAngle.Text = "Reset (*.mtd)"
        '
        'LabLimits
        '
        Me.LabLimits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabLimits.BackColor = System.Drawing.Color.Transparent
        Me.LabLimits.ContextMenuStrip = Me.MenuMinLimit
        Me.LabLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabLimits.ForeColor = System.Drawing.Color.Gray
        Me.LabLimits.Location = New System.Drawing.Point(40, 34)
        Me.LabLimits.Name = "LabLimits"
        Me.LabLimits.Size = New System.Drawing.Size(239, 12)
        Me.LabLimits.TabIndex = 19
        Me.LabLimits.Text = "-360/360"
        Me.LabLimits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PicTrackMax
        '
        Me.PicTrackMax.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PicTrackMax.Location = New System.Drawing.Point(229, 5)
        Me.PicTrackMax.Name = "PicTrackMax"
        Me.PicTrackMax.Size = New System.Drawing.Size(2, 10)
        Me.PicTrackMax.TabIndex = 11
        Me.PicTrackMax.TabStop = False
        Me.PicTrackMax.Visible = False
        '
        'PicTrackMin
        '
        Me.PicTrackMin.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PicTrackMin.Location = New System.Drawing.Point(44, 5)
        Me.PicTrackMin.Name = "PicTrackMin"
        Me.PicTrackMin.Size = New System.Drawing.Size(2, 10)
        Me.PicTrackMin.TabIndex = 10
        Me.PicTrackMin.TabStop = False
        Me.PicTrackMin.Visible = False
        '
        'PicRange
        '
        Me.PicRange.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PicRange.Location = New System.Drawing.Point(41, 7)
        Me.PicRange.Name = "PicRange"
        Me.PicRange.Size = New System.Drawing.Size(188, 1)
        Me.PicRange.TabIndex = 14
        Me.PicRange.TabStop = False
        Me.PicRange.Visible = False
        '
        'TxtValue
        '
        Me.TxtValue.AllowSpace = False
        Me.TxtValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtValue.EvaluateExpression = True
        Me.TxtValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtValue.IsNumericalOnly = True
        Me.TxtValue.Location = New System.Drawing.Point(238, 13)
        Me.TxtValue.Name = "TxtValue"
        Me.TxtValue.Size = New System.Drawing.Size(42, 20)
        Me.TxtValue.TabIndex = 1
        Me.TxtValue.Text = "0"
        Me.TxtValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RobotAxisControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.LabPriority)
        Me.Controls.Add(Me.LabLimits)
        Me.Controls.Add(Me.TxtValue)
        Me.Controls.Add(Me.LabAxisName)
        Me.Controls.Add(Me.LabRangeMin)
        Me.Controls.Add(Me.LabRangeMax)
        Me.Controls.Add(Me.PicTrackMax)
        Me.Controls.Add(Me.PicTrackMin)
        Me.Controls.Add(Me.PicRange)
        Me.Controls.Add(Me.TrackAxis)
        Me.Name = "RobotAxisControl"
        Me.Size = New System.Drawing.Size(280, 45)
        Me.MenuPriority.ResumeLayout(False)
        CType(Me.TrackAxis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuMinLimit.ResumeLayout(False)
        CType(Me.PicTrackMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicTrackMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicRange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabAxisName As System.Windows.Forms.Label
    Friend WithEvents TrackAxis As System.Windows.Forms.TrackBar
    Friend WithEvents PicTrackMin As System.Windows.Forms.PictureBox
    Friend WithEvents PicTrackMax As System.Windows.Forms.PictureBox
    Friend WithEvents LabRangeMax As System.Windows.Forms.Label
    Friend WithEvents LabRangeMin As System.Windows.Forms.Label
    Friend WithEvents PicRange As System.Windows.Forms.PictureBox
    Friend WithEvents LabPriority As System.Windows.Forms.Label
    Friend WithEvents MenuPriority As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSPriorityLow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSPriorityMedium As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSPriorityHigh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSPriorityAuto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSPriorityStatic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuMinLimit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSMIMinimum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMIMaximum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMIResetAngle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabLimits As System.Windows.Forms.Label
    Friend WithEvents TSMinAngleValue As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents TSMaxAngleValue As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TxtValue As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TSMinAngleValueUseCurrent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMaxAngleValueUseCurrent As System.Windows.Forms.ToolStripMenuItem

End Class
