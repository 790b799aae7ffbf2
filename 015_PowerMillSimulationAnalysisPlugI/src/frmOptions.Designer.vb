<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.ButOK = New System.Windows.Forms.Button()
        Me.ChkAutomaticalltStopRecording = New System.Windows.Forms.CheckBox()
        Me.LabAxisLimitTolRotary = New System.Windows.Forms.Label()
        Me.LabAxisLimitTolLinear = New System.Windows.Forms.Label()
        Me.TxtAxisLimitTolRotary = New System.Windows.Forms.TextBox()
        Me.TxtAxisLimitTolLinear = New System.Windows.Forms.TextBox()
        Me.BoxAnalysis = New System.Windows.Forms.GroupBox()
        Me.Labmm = New System.Windows.Forms.Label()
        Me.LabDeg = New System.Windows.Forms.Label()
        Me.BoxAnalysis.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButCancel
        '
        Me.ButCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButCancel.Location = New System.Drawing.Point(272, 99)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(99, 32)
        Me.ButCancel.TabIndex = 7
        Me.ButCancel.Text = "Cancel"
        Me.ButCancel.UseVisualStyleBackColor = True
        '
        'ButOK
        '
        Me.ButOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButOK.Location = New System.Drawing.Point(145, 99)
        Me.ButOK.Name = "ButOK"
        Me.ButOK.Size = New System.Drawing.Size(121, 32)
        Me.ButOK.TabIndex = 6
        Me.ButOK.Text = "OK"
        Me.ButOK.UseVisualStyleBackColor = True
        '
        'ChkAutomaticalltStopRecording
        '
        Me.ChkAutomaticalltStopRecording.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAutomaticalltStopRecording.Checked = True
        Me.ChkAutomaticalltStopRecording.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkAutomaticalltStopRecording.Location = New System.Drawing.Point(5, 103)
        Me.ChkAutomaticalltStopRecording.Name = "ChkAutomaticalltStopRecording"
        Me.ChkAutomaticalltStopRecording.Size = New System.Drawing.Size(238, 22)
        Me.ChkAutomaticalltStopRecording.TabIndex = 10
        Me.ChkAutomaticalltStopRecording.Text = "Automatically stop recording after playing"
        Me.ChkAutomaticalltStopRecording.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAutomaticalltStopRecording.UseVisualStyleBackColor = True
        Me.ChkAutomaticalltStopRecording.Visible = False
        '
        'LabAxisLimitTolRotary
        '
        Me.LabAxisLimitTolRotary.Location = New System.Drawing.Point(11, 19)
        Me.LabAxisLimitTolRotary.Name = "LabAxisLimitTolRotary"
        Me.LabAxisLimitTolRotary.Size = New System.Drawing.Size(229, 22)
        Me.LabAxisLimitTolRotary.TabIndex = 9
        Me.LabAxisLimitTolRotary.Text = "Axis limits tolerance (rotary axis)"
        Me.LabAxisLimitTolRotary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabAxisLimitTolLinear
        '
        Me.LabAxisLimitTolLinear.Location = New System.Drawing.Point(10, 47)
        Me.LabAxisLimitTolLinear.Name = "LabAxisLimitTolLinear"
        Me.LabAxisLimitTolLinear.Size = New System.Drawing.Size(230, 22)
        Me.LabAxisLimitTolLinear.TabIndex = 9
        Me.LabAxisLimitTolLinear.Text = "Axis limits tolerance (linear axis)"
        Me.LabAxisLimitTolLinear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtAxisLimitTolRotary
        '
        Me.TxtAxisLimitTolRotary.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisLimitTolRotary.Location = New System.Drawing.Point(244, 19)
        Me.TxtAxisLimitTolRotary.Name = "TxtAxisLimitTolRotary"
        Me.TxtAxisLimitTolRotary.Size = New System.Drawing.Size(60, 22)
        Me.TxtAxisLimitTolRotary.TabIndex = 11
        Me.TxtAxisLimitTolRotary.Text = "10"
        Me.TxtAxisLimitTolRotary.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtAxisLimitTolLinear
        '
        Me.TxtAxisLimitTolLinear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAxisLimitTolLinear.Location = New System.Drawing.Point(244, 47)
        Me.TxtAxisLimitTolLinear.Name = "TxtAxisLimitTolLinear"
        Me.TxtAxisLimitTolLinear.Size = New System.Drawing.Size(60, 22)
        Me.TxtAxisLimitTolLinear.TabIndex = 11
        Me.TxtAxisLimitTolLinear.Text = "10"
        Me.TxtAxisLimitTolLinear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BoxAnalysis
        '
        Me.BoxAnalysis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxAnalysis.Controls.Add(Me.TxtAxisLimitTolRotary)
        Me.BoxAnalysis.Controls.Add(Me.TxtAxisLimitTolLinear)
        Me.BoxAnalysis.Controls.Add(Me.LabAxisLimitTolLinear)
        Me.BoxAnalysis.Controls.Add(Me.LabAxisLimitTolRotary)
        Me.BoxAnalysis.Controls.Add(Me.Labmm)
        Me.BoxAnalysis.Controls.Add(Me.LabDeg)
        Me.BoxAnalysis.Location = New System.Drawing.Point(5, 4)
        Me.BoxAnalysis.Name = "BoxAnalysis"
        Me.BoxAnalysis.Size = New System.Drawing.Size(366, 85)
        Me.BoxAnalysis.TabIndex = 13
        Me.BoxAnalysis.TabStop = False
        Me.BoxAnalysis.Text = "Analysis"
        '
        'Labmm
        '
        Me.Labmm.Location = New System.Drawing.Point(307, 47)
        Me.Labmm.Name = "Labmm"
        Me.Labmm.Size = New System.Drawing.Size(56, 22)
        Me.Labmm.TabIndex = 9
        Me.Labmm.Text = "mm"
        Me.Labmm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabDeg
        '
        Me.LabDeg.Location = New System.Drawing.Point(307, 19)
        Me.LabDeg.Name = "LabDeg"
        Me.LabDeg.Size = New System.Drawing.Size(56, 22)
        Me.LabDeg.TabIndex = 9
        Me.LabDeg.Text = "degrees"
        Me.LabDeg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(378, 139)
        Me.Controls.Add(Me.BoxAnalysis)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.ButOK)
        Me.Controls.Add(Me.ChkAutomaticalltStopRecording)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.Text = "Options"
        Me.BoxAnalysis.ResumeLayout(False)
        Me.BoxAnalysis.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents ChkAutomaticalltStopRecording As System.Windows.Forms.CheckBox
    Friend WithEvents LabAxisLimitTolRotary As System.Windows.Forms.Label
    Friend WithEvents LabAxisLimitTolLinear As System.Windows.Forms.Label
    Friend WithEvents TxtAxisLimitTolRotary As System.Windows.Forms.TextBox
    Friend WithEvents TxtAxisLimitTolLinear As System.Windows.Forms.TextBox
    Friend WithEvents BoxAnalysis As System.Windows.Forms.GroupBox
    Friend WithEvents Labmm As System.Windows.Forms.Label
    Friend WithEvents LabDeg As System.Windows.Forms.Label
End Class
