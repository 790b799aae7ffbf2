<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrMainPane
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series7 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series8 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series9 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series10 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series11 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series12 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.GraphPreview = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.LabInfo = New System.Windows.Forms.Label()
        Me.PnlRecording = New System.Windows.Forms.Panel()
        Me.ButSaveToFile = New System.Windows.Forms.Button()
        Me.ButSimulateRewind = New System.Windows.Forms.Button()
        Me.ButSimulatePlay = New System.Windows.Forms.Button()
        Me.LabError = New System.Windows.Forms.Label()
        Me.ButHelp = New System.Windows.Forms.Button()
        Me.ButSimulationRecordStop = New System.Windows.Forms.Button()
        Me.ButSimulationRecord = New System.Windows.Forms.Button()
        Me.ButOpenExistingRobSim = New System.Windows.Forms.Button()
        Me.ButOptions = New System.Windows.Forms.Button()
        CType(Me.GraphPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlRecording.SuspendLayout()
        Me.SuspendLayout()
        '
        'GraphPreview
        '
        Me.GraphPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ChartArea1.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea1.AxisX.LabelAutoFitStyle = CType(((((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.IncreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep45) _
            Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep90), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea1.AxisX.LabelStyle.Enabled = False
        ChartArea1.AxisX.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisX.MajorGrid.Enabled = False
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisX.MajorTickMark.Enabled = False
        ChartArea1.AxisX.ScaleBreakStyle.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisX.TitleAlignment = System.Drawing.StringAlignment.Far
        ChartArea1.AxisX2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea1.AxisX2.LabelStyle.Enabled = False
        ChartArea1.AxisX2.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisX2.MajorGrid.Enabled = False
        ChartArea1.AxisX2.MajorGrid.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisX2.ScaleBreakStyle.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisY.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea1.AxisY.InterlacedColor = System.Drawing.Color.White
        ChartArea1.AxisY.LabelStyle.Enabled = False
        ChartArea1.AxisY.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisY.MajorGrid.Enabled = False
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightGray
        ChartArea1.AxisY.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea1.AxisY.MajorTickMark.Enabled = False
        ChartArea1.AxisY2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea1.AxisY2.LabelStyle.Enabled = False
        ChartArea1.AxisY2.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisY2.MajorGrid.Enabled = False
        ChartArea1.AxisY2.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisY2.MajorTickMark.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisY2.MinorTickMark.Enabled = True
        ChartArea1.AxisY2.MinorTickMark.LineColor = System.Drawing.Color.Silver
        ChartArea1.BackColor = System.Drawing.Color.White
        ChartArea1.BorderColor = System.Drawing.Color.DarkGray
        ChartArea1.Name = "ChartPoints"
        ChartArea1.ShadowColor = System.Drawing.Color.Transparent
        Me.GraphPreview.ChartAreas.Add(ChartArea1)
        Me.GraphPreview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GraphPreview.Enabled = False
        Me.GraphPreview.Location = New System.Drawing.Point(0, 46)
        Me.GraphPreview.Name = "GraphPreview"
        Me.GraphPreview.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.DarkGray, System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.Red, System.Drawing.Color.Lime}
        Series1.ChartArea = "ChartPoints"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series1.Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Series1.IsVisibleInLegend = False
        Series1.Name = "A0"
        Series2.ChartArea = "ChartPoints"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series2.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Series2.IsVisibleInLegend = False
        Series2.Name = "A1"
        Series3.ChartArea = "ChartPoints"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series3.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Series3.IsVisibleInLegend = False
        Series3.Name = "A2"
        Series4.ChartArea = "ChartPoints"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series4.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(21, Byte), Integer))
        Series4.IsVisibleInLegend = False
        Series4.Name = "A3"
        Series5.ChartArea = "ChartPoints"
        Series5.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series5.Color = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(5, Byte), Integer), CType(CType(12, Byte), Integer))
        Series5.IsVisibleInLegend = False
        Series5.Name = "A4"
        Series6.ChartArea = "ChartPoints"
        Series6.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series6.Color = System.Drawing.Color.MidnightBlue
        Series6.IsVisibleInLegend = False
        Series6.Name = "A5"
        Series7.ChartArea = "ChartPoints"
        Series7.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series7.Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Series7.Enabled = False
        Series7.IsVisibleInLegend = False
        Series7.Name = "T0"
        Series8.ChartArea = "ChartPoints"
        Series8.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series8.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Series8.Enabled = False
        Series8.IsVisibleInLegend = False
        Series8.Name = "T1"
        Series9.ChartArea = "ChartPoints"
        Series9.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series9.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Series9.Enabled = False
        Series9.IsVisibleInLegend = False
        Series9.Name = "T2"
        Series10.ChartArea = "ChartPoints"
        Series10.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series10.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(21, Byte), Integer))
        Series10.Enabled = False
        Series10.IsVisibleInLegend = False
        Series10.Name = "T3"
        Series11.ChartArea = "ChartPoints"
        Series11.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series11.Color = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(5, Byte), Integer), CType(CType(12, Byte), Integer))
        Series11.Enabled = False
        Series11.IsVisibleInLegend = False
        Series11.Name = "T4"
        Series12.ChartArea = "ChartPoints"
        Series12.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series12.Color = System.Drawing.Color.MidnightBlue
        Series12.Enabled = False
        Series12.IsVisibleInLegend = False
        Series12.Name = "T5"
        Me.GraphPreview.Series.Add(Series1)
        Me.GraphPreview.Series.Add(Series2)
        Me.GraphPreview.Series.Add(Series3)
        Me.GraphPreview.Series.Add(Series4)
        Me.GraphPreview.Series.Add(Series5)
        Me.GraphPreview.Series.Add(Series6)
        Me.GraphPreview.Series.Add(Series7)
        Me.GraphPreview.Series.Add(Series8)
        Me.GraphPreview.Series.Add(Series9)
        Me.GraphPreview.Series.Add(Series10)
        Me.GraphPreview.Series.Add(Series11)
        Me.GraphPreview.Series.Add(Series12)
        Me.GraphPreview.Size = New System.Drawing.Size(272, 147)
        Me.GraphPreview.TabIndex = 15
        '
        'LabInfo
        '
        Me.LabInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LabInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabInfo.ForeColor = System.Drawing.Color.DimGray
        Me.LabInfo.Location = New System.Drawing.Point(0, 188)
        Me.LabInfo.Name = "LabInfo"
        Me.LabInfo.Size = New System.Drawing.Size(272, 12)
        Me.LabInfo.TabIndex = 16
        Me.LabInfo.Text = "..."
        '
        'PnlRecording
        '
        Me.PnlRecording.Controls.Add(Me.ButSaveToFile)
        Me.PnlRecording.Controls.Add(Me.ButSimulateRewind)
        Me.PnlRecording.Controls.Add(Me.ButSimulatePlay)
        Me.PnlRecording.Enabled = False
        Me.PnlRecording.Location = New System.Drawing.Point(3, 3)
        Me.PnlRecording.Name = "PnlRecording"
        Me.PnlRecording.Size = New System.Drawing.Size(122, 40)
        Me.PnlRecording.TabIndex = 19
        '
        'ButSaveToFile
        '
        Me.ButSaveToFile.Enabled = False
        Me.ButSaveToFile.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButSaveToFile.Image = Global.PowerMillSimulationAnalysisPlugIn.My.Resources.Icons.SavePrevious32_1
        Me.ButSaveToFile.Location = New System.Drawing.Point(82, 0)
        Me.ButSaveToFile.Name = "ButSaveToFile"
        Me.ButSaveToFile.Size = New System.Drawing.Size(40, 40)
        Me.ButSaveToFile.TabIndex = 21
        Me.ButSaveToFile.UseVisualStyleBackColor = True
        '
        'ButSimulateRewind
        '
        Me.ButSimulateRewind.Enabled = False
        Me.ButSimulateRewind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButSimulateRewind.Image = Global.PowerMillSimulationAnalysisPlugIn.My.Resources.Icons.Back32_4
        Me.ButSimulateRewind.Location = New System.Drawing.Point(0, 0)
        Me.ButSimulateRewind.Name = "ButSimulateRewind"
        Me.ButSimulateRewind.Size = New System.Drawing.Size(40, 40)
        Me.ButSimulateRewind.TabIndex = 18
        Me.ButSimulateRewind.UseVisualStyleBackColor = True
        '
        'ButSimulatePlay
        '
        Me.ButSimulatePlay.Enabled = False
        Me.ButSimulatePlay.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButSimulatePlay.Image = Global.PowerMillSimulationAnalysisPlugIn.My.Resources.Icons.Play32_4
        Me.ButSimulatePlay.Location = New System.Drawing.Point(41, 0)
        Me.ButSimulatePlay.Name = "ButSimulatePlay"
        Me.ButSimulatePlay.Size = New System.Drawing.Size(40, 40)
        Me.ButSimulatePlay.TabIndex = 17
        Me.ButSimulatePlay.UseVisualStyleBackColor = True
        '
        'LabError
        '
        Me.LabError.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabError.BackColor = System.Drawing.Color.White
        Me.LabError.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabError.ForeColor = System.Drawing.Color.Red
        Me.LabError.Location = New System.Drawing.Point(19, 72)
        Me.LabError.Name = "LabError"
        Me.LabError.Size = New System.Drawing.Size(242, 106)
        Me.LabError.TabIndex = 21
        Me.LabError.Text = "The machine tool has not been found <PathName>"
        Me.LabError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabError.Visible = False
        '
        'ButHelp
        '
        Me.ButHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButHelp.Image = Global.PowerMillSimulationAnalysisPlugIn.My.Resources.Icons.Help32_1
        Me.ButHelp.Location = New System.Drawing.Point(229, 3)
        Me.ButHelp.Name = "ButHelp"
        Me.ButHelp.Size = New System.Drawing.Size(40, 40)
        Me.ButHelp.TabIndex = 22
        Me.ButHelp.UseVisualStyleBackColor = True
        '
        'ButSimulationRecordStop
        '
        Me.ButSimulationRecordStop.Enabled = False
        Me.ButSimulationRecordStop.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButSimulationRecordStop.Image = Global.PowerMillSimulationAnalysisPlugIn.My.Resources.Icons.Stop32
        Me.ButSimulationRecordStop.Location = New System.Drawing.Point(229, 49)
        Me.ButSimulationRecordStop.Name = "ButSimulationRecordStop"
        Me.ButSimulationRecordStop.Size = New System.Drawing.Size(40, 40)
        Me.ButSimulationRecordStop.TabIndex = 10
        Me.ButSimulationRecordStop.UseVisualStyleBackColor = True
        Me.ButSimulationRecordStop.Visible = False
        '
        'ButSimulationRecord
        '
        Me.ButSimulationRecord.Enabled = False
        Me.ButSimulationRecord.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButSimulationRecord.Image = Global.PowerMillSimulationAnalysisPlugIn.My.Resources.Icons.SavePrevious32_1
        Me.ButSimulationRecord.Location = New System.Drawing.Point(188, 49)
        Me.ButSimulationRecord.Name = "ButSimulationRecord"
        Me.ButSimulationRecord.Size = New System.Drawing.Size(40, 40)
        Me.ButSimulationRecord.TabIndex = 9
        Me.ButSimulationRecord.UseVisualStyleBackColor = True
        Me.ButSimulationRecord.Visible = False
        '
        'ButOpenExistingRobSim
        '
        Me.ButOpenExistingRobSim.Enabled = False
        Me.ButOpenExistingRobSim.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButOpenExistingRobSim.Image = Global.PowerMillSimulationAnalysisPlugIn.My.Resources.Icons.Replay32_2
        Me.ButOpenExistingRobSim.Location = New System.Drawing.Point(126, 3)
        Me.ButOpenExistingRobSim.Name = "ButOpenExistingRobSim"
        Me.ButOpenExistingRobSim.Size = New System.Drawing.Size(40, 40)
        Me.ButOpenExistingRobSim.TabIndex = 14
        Me.ButOpenExistingRobSim.UseVisualStyleBackColor = True
        '
        'ButOptions
        '
        Me.ButOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButOptions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButOptions.Image = Global.PowerMillSimulationAnalysisPlugIn.My.Resources.Icons.Gear32_2
        Me.ButOptions.Location = New System.Drawing.Point(188, 3)
        Me.ButOptions.Name = "ButOptions"
        Me.ButOptions.Size = New System.Drawing.Size(40, 40)
        Me.ButOptions.TabIndex = 20
        Me.ButOptions.UseVisualStyleBackColor = True
        '
        'usrMainPane
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.ButHelp)
        Me.Controls.Add(Me.LabError)
        Me.Controls.Add(Me.LabInfo)
        Me.Controls.Add(Me.ButSimulationRecordStop)
        Me.Controls.Add(Me.ButSimulationRecord)
        Me.Controls.Add(Me.ButOpenExistingRobSim)
        Me.Controls.Add(Me.PnlRecording)
        Me.Controls.Add(Me.ButOptions)
        Me.Controls.Add(Me.GraphPreview)
        Me.Name = "usrMainPane"
        Me.Size = New System.Drawing.Size(272, 200)
        CType(Me.GraphPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlRecording.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButSimulationRecord As System.Windows.Forms.Button
    Friend WithEvents ButSimulationRecordStop As System.Windows.Forms.Button
    Friend WithEvents ButOpenExistingRobSim As System.Windows.Forms.Button
    Friend WithEvents GraphPreview As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents LabInfo As System.Windows.Forms.Label
    Friend WithEvents ButSimulatePlay As System.Windows.Forms.Button
    Friend WithEvents ButSimulateRewind As System.Windows.Forms.Button
    Friend WithEvents PnlRecording As System.Windows.Forms.Panel
    Friend WithEvents ButOptions As System.Windows.Forms.Button
    Friend WithEvents ButSaveToFile As System.Windows.Forms.Button
    Friend WithEvents LabError As System.Windows.Forms.Label
    Friend WithEvents ButHelp As System.Windows.Forms.Button

End Class
