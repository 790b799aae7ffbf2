<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpaceballSettings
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
    Friend WithEvents ButClose As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSpaceballSettings))
        Me.ButClose = New System.Windows.Forms.Button
        Me.LabSensitivityTrans = New System.Windows.Forms.Label
        Me.LabSensitivityRot = New System.Windows.Forms.Label
        Me.TrackSensitivityLinear = New System.Windows.Forms.TrackBar
        Me.TrackSensitivityRotary = New System.Windows.Forms.TrackBar
        Me.GrpSensitivity = New System.Windows.Forms.GroupBox
        Me.GrpAmplitude = New System.Windows.Forms.GroupBox
        Me.LabAmplitudeTrans = New System.Windows.Forms.Label
        Me.LabAmplitudeRot = New System.Windows.Forms.Label
        Me.TrackAmplitudeRotary = New System.Windows.Forms.TrackBar
        Me.TrackAmplitudeLinear = New System.Windows.Forms.TrackBar
        Me.LabLock1 = New System.Windows.Forms.Label
        Me.ChkLock2 = New System.Windows.Forms.CheckBox
        Me.ChkLock1 = New System.Windows.Forms.CheckBox
        Me.ChkLock3 = New System.Windows.Forms.CheckBox
        Me.ChkLock4 = New System.Windows.Forms.CheckBox
        Me.ChkLock5 = New System.Windows.Forms.CheckBox
        Me.ChkLock6 = New System.Windows.Forms.CheckBox
        Me.LabLock2 = New System.Windows.Forms.Label
        Me.LabLock3 = New System.Windows.Forms.Label
        Me.LabLock4 = New System.Windows.Forms.Label
        Me.LabLock5 = New System.Windows.Forms.Label
        Me.LabLock6 = New System.Windows.Forms.Label
        Me.GrpLock = New System.Windows.Forms.GroupBox
        Me.ButDefault = New System.Windows.Forms.Button
        CType(Me.TrackSensitivityLinear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackSensitivityRotary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpSensitivity.SuspendLayout()
        Me.GrpAmplitude.SuspendLayout()
        CType(Me.TrackAmplitudeRotary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackAmplitudeLinear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpLock.SuspendLayout()
        Me.SuspendLayout()
        'ButClose
        Me.ButClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButClose.Location = New System.Drawing.Point(148, 231)
        Me.ButClose.Name = "ButClose"
        Me.ButClose.Size = New System.Drawing.Size(76, 33)
        Me.ButClose.TabIndex = 4
        Me.ButClose.Text = "Close"
        Me.ButClose.UseVisualStyleBackColor = True
        'LabSensitivityTrans
        Me.LabSensitivityTrans.ForeColor = System.Drawing.Color.Black
        Me.LabSensitivityTrans.Location = New System.Drawing.Point(3, 12)
        Me.LabSensitivityTrans.Name = "LabSensitivityTrans"
        Me.LabSensitivityTrans.Size = New System.Drawing.Size(87, 26)
        Me.LabSensitivityTrans.TabIndex = 3
        Me.LabSensitivityTrans.Text = "Translation"
        Me.LabSensitivityTrans.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'LabSensitivityRot
        Me.LabSensitivityRot.ForeColor = System.Drawing.Color.Black
        Me.LabSensitivityRot.Location = New System.Drawing.Point(3, 38)
        Me.LabSensitivityRot.Name = "LabSensitivityRot"
        Me.LabSensitivityRot.Size = New System.Drawing.Size(87, 26)
        Me.LabSensitivityRot.TabIndex = 7
        Me.LabSensitivityRot.Text = "Rotation"
        Me.LabSensitivityRot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'TrackSensitivityLinear
        Me.TrackSensitivityLinear.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackSensitivityLinear.AutoSize = False
        Me.TrackSensitivityLinear.Location = New System.Drawing.Point(87, 12)
        Me.TrackSensitivityLinear.Maximum = 100
        Me.TrackSensitivityLinear.Name = "TrackSensitivityLinear"
        Me.TrackSensitivityLinear.Size = New System.Drawing.Size(128, 26)
        Me.TrackSensitivityLinear.TabIndex = 0
        Me.TrackSensitivityLinear.TickFrequency = 10
        Me.TrackSensitivityLinear.Value = 50
        'TrackSensitivityRotary
        Me.TrackSensitivityRotary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackSensitivityRotary.AutoSize = False
        Me.TrackSensitivityRotary.Location = New System.Drawing.Point(87, 38)
        Me.TrackSensitivityRotary.Maximum = 100
        Me.TrackSensitivityRotary.Name = "TrackSensitivityRotary"
        Me.TrackSensitivityRotary.Size = New System.Drawing.Size(128, 26)
        Me.TrackSensitivityRotary.TabIndex = 1
        Me.TrackSensitivityRotary.TickFrequency = 10
        Me.TrackSensitivityRotary.Value = 50
        'GrpSensitivity
        Me.GrpSensitivity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpSensitivity.Controls.Add(Me.LabSensitivityTrans)
        Me.GrpSensitivity.Controls.Add(Me.LabSensitivityRot)
        Me.GrpSensitivity.Controls.Add(Me.TrackSensitivityRotary)
        Me.GrpSensitivity.Controls.Add(Me.TrackSensitivityLinear)
        Me.GrpSensitivity.ForeColor = System.Drawing.Color.Blue
        Me.GrpSensitivity.Location = New System.Drawing.Point(6, 2)
        Me.GrpSensitivity.Name = "GrpSensitivity"
        Me.GrpSensitivity.Size = New System.Drawing.Size(218, 70)
        Me.GrpSensitivity.TabIndex = 0
        Me.GrpSensitivity.TabStop = False
        Me.GrpSensitivity.Text = "Sensitivity"
        'GrpAmplitude
        Me.GrpAmplitude.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpAmplitude.Controls.Add(Me.LabAmplitudeTrans)
        Me.GrpAmplitude.Controls.Add(Me.LabAmplitudeRot)
        Me.GrpAmplitude.Controls.Add(Me.TrackAmplitudeRotary)
        Me.GrpAmplitude.Controls.Add(Me.TrackAmplitudeLinear)
        Me.GrpAmplitude.ForeColor = System.Drawing.Color.Blue
        Me.GrpAmplitude.Location = New System.Drawing.Point(6, 76)
        Me.GrpAmplitude.Name = "GrpAmplitude"
        Me.GrpAmplitude.Size = New System.Drawing.Size(218, 70)
        Me.GrpAmplitude.TabIndex = 1
        Me.GrpAmplitude.TabStop = False
        Me.GrpAmplitude.Text = "Amplitude"
        'LabAmplitudeTrans
        Me.LabAmplitudeTrans.ForeColor = System.Drawing.Color.Black
        Me.LabAmplitudeTrans.Location = New System.Drawing.Point(3, 12)
        Me.LabAmplitudeTrans.Name = "LabAmplitudeTrans"
        Me.LabAmplitudeTrans.Size = New System.Drawing.Size(87, 26)
        Me.LabAmplitudeTrans.TabIndex = 3
        Me.LabAmplitudeTrans.Text = "Translation"
        Me.LabAmplitudeTrans.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'LabAmplitudeRot
        Me.LabAmplitudeRot.ForeColor = System.Drawing.Color.Black
        Me.LabAmplitudeRot.Location = New System.Drawing.Point(3, 39)
        Me.LabAmplitudeRot.Name = "LabAmplitudeRot"
        Me.LabAmplitudeRot.Size = New System.Drawing.Size(87, 26)
        Me.LabAmplitudeRot.TabIndex = 7
        Me.LabAmplitudeRot.Text = "Rotation"
        Me.LabAmplitudeRot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'TrackAmplitudeRotary
        Me.TrackAmplitudeRotary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackAmplitudeRotary.AutoSize = False
        Me.TrackAmplitudeRotary.Location = New System.Drawing.Point(87, 39)
        Me.TrackAmplitudeRotary.Maximum = 100
        Me.TrackAmplitudeRotary.Minimum = 1
        Me.TrackAmplitudeRotary.Name = "TrackAmplitudeRotary"
        Me.TrackAmplitudeRotary.Size = New System.Drawing.Size(128, 26)
        Me.TrackAmplitudeRotary.TabIndex = 1
        Me.TrackAmplitudeRotary.TickFrequency = 10
        Me.TrackAmplitudeRotary.Value = 50
        'TrackAmplitudeLinear
        Me.TrackAmplitudeLinear.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackAmplitudeLinear.AutoSize = False
        Me.TrackAmplitudeLinear.Location = New System.Drawing.Point(87, 12)
        Me.TrackAmplitudeLinear.Maximum = 100
        Me.TrackAmplitudeLinear.Minimum = 1
        Me.TrackAmplitudeLinear.Name = "TrackAmplitudeLinear"
        Me.TrackAmplitudeLinear.Size = New System.Drawing.Size(128, 26)
        Me.TrackAmplitudeLinear.TabIndex = 0
        Me.TrackAmplitudeLinear.TickFrequency = 10
        Me.TrackAmplitudeLinear.Value = 50
        'LabLock1
        Me.LabLock1.ForeColor = System.Drawing.Color.Black
        Me.LabLock1.Location = New System.Drawing.Point(7, 16)
        Me.LabLock1.Name = "LabLock1"
        Me.LabLock1.Size = New System.Drawing.Size(34, 19)
        Me.LabLock1.TabIndex = 14
        Me.LabLock1.Text = "Ax"
        Me.LabLock1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'ChkLock2
        Me.ChkLock2.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkLock2.Image = My.Resources.resIcon.LockOff24_1
        Me.ChkLock2.Location = New System.Drawing.Point(40, 37)
        Me.ChkLock2.Name = "ChkLock2"
        Me.ChkLock2.Size = New System.Drawing.Size(34, 34)
        Me.ChkLock2.TabIndex = 1
        Me.ChkLock2.UseVisualStyleBackColor = True
        'ChkLock1
        Me.ChkLock1.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkLock1.Image = My.Resources.resIcon.LockOff24_1
        Me.ChkLock1.Location = New System.Drawing.Point(7, 37)
        Me.ChkLock1.Name = "ChkLock1"
        Me.ChkLock1.Size = New System.Drawing.Size(34, 34)
        Me.ChkLock1.TabIndex = 0
        Me.ChkLock1.UseVisualStyleBackColor = True
        'ChkLock3
        Me.ChkLock3.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkLock3.Image = My.Resources.resIcon.LockOff24_1
        Me.ChkLock3.Location = New System.Drawing.Point(73, 37)
        Me.ChkLock3.Name = "ChkLock3"
        Me.ChkLock3.Size = New System.Drawing.Size(34, 34)
        Me.ChkLock3.TabIndex = 2
        Me.ChkLock3.UseVisualStyleBackColor = True
        'ChkLock4
        Me.ChkLock4.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkLock4.Image = My.Resources.resIcon.LockOff24_1
        Me.ChkLock4.Location = New System.Drawing.Point(111, 37)
        Me.ChkLock4.Name = "ChkLock4"
        Me.ChkLock4.Size = New System.Drawing.Size(34, 34)
        Me.ChkLock4.TabIndex = 3
        Me.ChkLock4.UseVisualStyleBackColor = True
        'ChkLock5
        Me.ChkLock5.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkLock5.Image = My.Resources.resIcon.LockOff24_1
        Me.ChkLock5.Location = New System.Drawing.Point(144, 37)
        Me.ChkLock5.Name = "ChkLock5"
        Me.ChkLock5.Size = New System.Drawing.Size(34, 34)
        Me.ChkLock5.TabIndex = 4
        Me.ChkLock5.UseVisualStyleBackColor = True
        'ChkLock6
        Me.ChkLock6.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkLock6.Image = My.Resources.resIcon.LockOff24_1
        Me.ChkLock6.Location = New System.Drawing.Point(177, 37)
        Me.ChkLock6.Name = "ChkLock6"
        Me.ChkLock6.Size = New System.Drawing.Size(34, 34)
        Me.ChkLock6.TabIndex = 5
        Me.ChkLock6.UseVisualStyleBackColor = True
        'LabLock2
        Me.LabLock2.ForeColor = System.Drawing.Color.Black
        Me.LabLock2.Location = New System.Drawing.Point(40, 16)
        Me.LabLock2.Name = "LabLock2"
        Me.LabLock2.Size = New System.Drawing.Size(34, 19)
        Me.LabLock2.TabIndex = 14
        Me.LabLock2.Text = "Ax"
        Me.LabLock2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LabLock3
        Me.LabLock3.ForeColor = System.Drawing.Color.Black
        Me.LabLock3.Location = New System.Drawing.Point(73, 16)
        Me.LabLock3.Name = "LabLock3"
        Me.LabLock3.Size = New System.Drawing.Size(34, 19)
        Me.LabLock3.TabIndex = 14
        Me.LabLock3.Text = "Ax"
        Me.LabLock3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LabLock4
        Me.LabLock4.ForeColor = System.Drawing.Color.Black
        Me.LabLock4.Location = New System.Drawing.Point(111, 16)
        Me.LabLock4.Name = "LabLock4"
        Me.LabLock4.Size = New System.Drawing.Size(34, 19)
        Me.LabLock4.TabIndex = 14
        Me.LabLock4.Text = "Ax"
        Me.LabLock4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LabLock5
        Me.LabLock5.ForeColor = System.Drawing.Color.Black
        Me.LabLock5.Location = New System.Drawing.Point(144, 16)
        Me.LabLock5.Name = "LabLock5"
        Me.LabLock5.Size = New System.Drawing.Size(34, 19)
        Me.LabLock5.TabIndex = 14
        Me.LabLock5.Text = "Ax"
        Me.LabLock5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LabLock6
        Me.LabLock6.ForeColor = System.Drawing.Color.Black
        Me.LabLock6.Location = New System.Drawing.Point(177, 16)
        Me.LabLock6.Name = "LabLock6"
        Me.LabLock6.Size = New System.Drawing.Size(34, 19)
        Me.LabLock6.TabIndex = 14
        Me.LabLock6.Text = "Ax"
        Me.LabLock6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'GrpLock
        Me.GrpLock.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpLock.Controls.Add(Me.ChkLock2)
        Me.GrpLock.Controls.Add(Me.LabLock6)
        Me.GrpLock.Controls.Add(Me.ChkLock1)
        Me.GrpLock.Controls.Add(Me.LabLock3)
        Me.GrpLock.Controls.Add(Me.ChkLock3)
        Me.GrpLock.Controls.Add(Me.LabLock5)
        Me.GrpLock.Controls.Add(Me.ChkLock5)
        Me.GrpLock.Controls.Add(Me.LabLock2)
        Me.GrpLock.Controls.Add(Me.ChkLock4)
        Me.GrpLock.Controls.Add(Me.LabLock4)
        Me.GrpLock.Controls.Add(Me.ChkLock6)
        Me.GrpLock.Controls.Add(Me.LabLock1)
        Me.GrpLock.ForeColor = System.Drawing.Color.Blue
        Me.GrpLock.Location = New System.Drawing.Point(6, 150)
        Me.GrpLock.Name = "GrpLock"
        Me.GrpLock.Size = New System.Drawing.Size(218, 74)
        Me.GrpLock.TabIndex = 2
        Me.GrpLock.TabStop = False
        Me.GrpLock.Text = "Lock"
        'ButDefault
        Me.ButDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButDefault.Location = New System.Drawing.Point(6, 231)
        Me.ButDefault.Name = "ButDefault"
        Me.ButDefault.Size = New System.Drawing.Size(107, 33)
        Me.ButDefault.TabIndex = 3
        Me.ButDefault.Text = "Default"
        Me.ButDefault.UseVisualStyleBackColor = True
        'frmSpaceballSettings
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(230, 271)
        Me.Controls.Add(Me.ButDefault)
        Me.Controls.Add(Me.GrpLock)
        Me.Controls.Add(Me.GrpAmplitude)
        Me.Controls.Add(Me.GrpSensitivity)
        Me.Controls.Add(Me.ButClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSpaceballSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Space mouse settings"
        CType(Me.TrackSensitivityLinear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackSensitivityRotary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpSensitivity.ResumeLayout(False)
        Me.GrpAmplitude.ResumeLayout(False)
        CType(Me.TrackAmplitudeRotary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackAmplitudeLinear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpLock.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabSensitivityTrans As System.Windows.Forms.Label
    Friend WithEvents LabSensitivityRot As System.Windows.Forms.Label
    Friend WithEvents TrackSensitivityLinear As System.Windows.Forms.TrackBar
    Friend WithEvents TrackSensitivityRotary As System.Windows.Forms.TrackBar
    Friend WithEvents GrpSensitivity As System.Windows.Forms.GroupBox
    Friend WithEvents GrpAmplitude As System.Windows.Forms.GroupBox
    Friend WithEvents TrackAmplitudeRotary As System.Windows.Forms.TrackBar
    Friend WithEvents LabAmplitudeTrans As System.Windows.Forms.Label
    Friend WithEvents LabAmplitudeRot As System.Windows.Forms.Label
    Friend WithEvents TrackAmplitudeLinear As System.Windows.Forms.TrackBar
    Friend WithEvents ChkLock1 As System.Windows.Forms.CheckBox
    Friend WithEvents LabLock1 As System.Windows.Forms.Label
    Friend WithEvents ChkLock2 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkLock3 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkLock4 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkLock5 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkLock6 As System.Windows.Forms.CheckBox
    Friend WithEvents LabLock2 As System.Windows.Forms.Label
    Friend WithEvents LabLock3 As System.Windows.Forms.Label
    Friend WithEvents LabLock4 As System.Windows.Forms.Label
    Friend WithEvents LabLock5 As System.Windows.Forms.Label
    Friend WithEvents LabLock6 As System.Windows.Forms.Label
    Friend WithEvents GrpLock As System.Windows.Forms.GroupBox
    Friend WithEvents ButDefault As System.Windows.Forms.Button
End Class
