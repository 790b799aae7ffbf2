<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RobotAxisControl2014
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.LabAxisName = New System.Windows.Forms.Label
        Me.MenuPriority = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSPriorityLow = New System.Windows.Forms.ToolStripMenuItem
        Me.TSPriorityMedium = New System.Windows.Forms.ToolStripMenuItem
        Me.TSPriorityHigh = New System.Windows.Forms.ToolStripMenuItem
        Me.TSPriorityAuto = New System.Windows.Forms.ToolStripMenuItem
        Me.TSPriorityStatic = New System.Windows.Forms.ToolStripMenuItem
        Me.LabPriority = New System.Windows.Forms.Label
        Me.MenuMinLimit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSMIMinimum = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMinAngleValue = New System.Windows.Forms.ToolStripTextBox
        Me.TSMIMaximum = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMaxAngleValue = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.TSMIResetAngle = New System.Windows.Forms.ToolStripMenuItem
        Me.LabLimits = New System.Windows.Forms.Label
        Me.TxtValue = New PowerMillRobotPlugin.TextBoxEx
        Me.TrackAxis = New PowerMillRobotPlugin.usrTrackBarStyle
        Me.MenuPriority.SuspendLayout()
        Me.MenuMinLimit.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabAxisName
        '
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
        Me.MenuPriority.Size = New System.Drawing.Size(122, 114)
        '
        'TSPriorityLow
        '
        Me.TSPriorityLow.Image = My.Resources.resIcon.PriorityLow32_1
        Me.TSPriorityLow.Name = "TSPriorityLow"
        Me.TSPriorityLow.Size = New System.Drawing.Size(121, 22)
        Me.TSPriorityLow.Text = "LOW"
        '
        'TSPriorityMedium
        '
        Me.TSPriorityMedium.Image = My.Resources.resIcon.PriorityMedium32_1
        Me.TSPriorityMedium.Name = "TSPriorityMedium"
        Me.TSPriorityMedium.Size = New System.Drawing.Size(121, 22)
        Me.TSPriorityMedium.Text = "MEDIUM"
        '
        'TSPriorityHigh
        '
        Me.TSPriorityHigh.Image = My.Resources.resIcon.PriorityHigh32_1
        Me.TSPriorityHigh.Name = "TSPriorityHigh"
        Me.TSPriorityHigh.Size = New System.Drawing.Size(121, 22)
        Me.TSPriorityHigh.Text = "HIGH"
        '
        'TSPriorityAuto
        '
        Me.TSPriorityAuto.Image = My.Resources.resIcon.PriorityAuto32_1
        Me.TSPriorityAuto.Name = "TSPriorityAuto"
        Me.TSPriorityAuto.Size = New System.Drawing.Size(121, 22)
        Me.TSPriorityAuto.Text = "AUTO"
        '
        'TSPriorityStatic
        '
        Me.TSPriorityStatic.Image = My.Resources.resIcon.PriorityStatic32_3
        Me.TSPriorityStatic.Name = "TSPriorityStatic"
        Me.TSPriorityStatic.Size = New System.Drawing.Size(121, 22)
        Me.TSPriorityStatic.Text = "STATIC"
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
        Me.TSMIMinimum.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMinAngleValue})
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
        'TSMIMaximum
        '
        Me.TSMIMaximum.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMaxAngleValue})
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
        Me.LabLimits.Location = New System.Drawing.Point(40, 33)
        Me.LabLimits.Name = "LabLimits"
        Me.LabLimits.Size = New System.Drawing.Size(239, 12)
        Me.LabLimits.TabIndex = 19
        Me.LabLimits.Text = "-360/360"
        Me.LabLimits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TxtValue
        '
        Me.TxtValue.AllowSpace = False
        Me.TxtValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtValue.EvaluateExpression = True
        Me.TxtValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtValue.IsNumericalOnly = True
        Me.TxtValue.Location = New System.Drawing.Point(238, 9)
        Me.TxtValue.Name = "TxtValue"
        Me.TxtValue.Size = New System.Drawing.Size(42, 20)
        Me.TxtValue.TabIndex = 1
        Me.TxtValue.Text = "0"
        Me.TxtValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TrackAxis
        '
        Me.TrackAxis.BackColor = System.Drawing.Color.White
        Me.TrackAxis.BackColorRange = System.Drawing.Color.DodgerBlue
        Me.TrackAxis.BackColorTrackbar = System.Drawing.Color.WhiteSmoke
        Me.TrackAxis.IsRangeDisplayed = True
        Me.TrackAxis.Location = New System.Drawing.Point(41, 5)
        Me.TrackAxis.Maximum = -100
        Me.TrackAxis.Minimum = -100
        Me.TrackAxis.Name = "TrackAxis"
        Me.TrackAxis.Size = New System.Drawing.Size(195, 25)
        Me.TrackAxis.TabIndex = 20
        Me.TrackAxis.Value = 0
        '
        'RobotAxisControl2014
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.TxtValue)
        Me.Controls.Add(Me.TrackAxis)
        Me.Controls.Add(Me.LabPriority)
        Me.Controls.Add(Me.LabAxisName)
        Me.Controls.Add(Me.LabLimits)
        Me.Name = "RobotAxisControl2014"
        Me.Size = New System.Drawing.Size(280, 45)
        Me.MenuPriority.ResumeLayout(False)
        Me.MenuMinLimit.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabAxisName As System.Windows.Forms.Label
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
    Friend WithEvents TxtValue As TextBoxEx
    Friend WithEvents TrackAxis As usrTrackBarStyle

End Class
