<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckNCLinks
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        Try
            If disposing Then
                If Not (components Is Nothing) Then components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCheckNCLinks))
        Me.TrackSpeed = New System.Windows.Forms.TrackBar
        Me.ButStop = New System.Windows.Forms.Button
        Me.ButPlay = New System.Windows.Forms.Button
        Me.ButRewind = New System.Windows.Forms.Button
        Me.ChkLinearize = New System.Windows.Forms.CheckBox
        Me.TxtMaxAngle = New PowerMillRobotPlugin.TextBoxEx
        Me.LabMaxAngle = New System.Windows.Forms.Label
        CType(Me.TrackSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TrackSpeed
        '
        Me.TrackSpeed.Location = New System.Drawing.Point(46, -6)
        Me.TrackSpeed.Name = "TrackSpeed"
        Me.TrackSpeed.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackSpeed.Size = New System.Drawing.Size(45, 57)
        Me.TrackSpeed.TabIndex = 9
        Me.TrackSpeed.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackSpeed.Value = 10
        '
        'ButStop
        '
        Me.ButStop.Enabled = False
        Me.ButStop.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButStop.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.Stop32_4
        Me.ButStop.Location = New System.Drawing.Point(115, 2)
        Me.ButStop.Name = "ButStop"
        Me.ButStop.Size = New System.Drawing.Size(40, 40)
        Me.ButStop.TabIndex = 8
        Me.ButStop.UseVisualStyleBackColor = True
        '
        'ButPlay
        '
        Me.ButPlay.Enabled = False
        Me.ButPlay.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButPlay.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.Play32_4
        Me.ButPlay.Location = New System.Drawing.Point(69, 2)
        Me.ButPlay.Name = "ButPlay"
        Me.ButPlay.Size = New System.Drawing.Size(40, 40)
        Me.ButPlay.TabIndex = 7
        Me.ButPlay.UseVisualStyleBackColor = True
        '
        'ButRewind
        '
        Me.ButRewind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButRewind.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.Back32_4
        Me.ButRewind.Location = New System.Drawing.Point(2, 2)
        Me.ButRewind.Name = "ButRewind"
        Me.ButRewind.Size = New System.Drawing.Size(40, 40)
        Me.ButRewind.TabIndex = 6
        Me.ButRewind.UseVisualStyleBackColor = True
        '
        'ChkLinearize
        '
        Me.ChkLinearize.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkLinearize.Checked = True
        Me.ChkLinearize.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkLinearize.Location = New System.Drawing.Point(2, 46)
        Me.ChkLinearize.Name = "ChkLinearize"
        Me.ChkLinearize.Size = New System.Drawing.Size(152, 18)
        Me.ChkLinearize.TabIndex = 10
        Me.ChkLinearize.Text = "Linearize"
        Me.ChkLinearize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkLinearize.UseVisualStyleBackColor = True
        '
        'TxtMaxAngle
        '
        Me.TxtMaxAngle.AllowSpace = False
        Me.TxtMaxAngle.EvaluateExpression = True
        Me.TxtMaxAngle.IsNumericalOnly = True
        Me.TxtMaxAngle.Location = New System.Drawing.Point(106, 70)
        Me.TxtMaxAngle.Name = "TxtMaxAngle"
        Me.TxtMaxAngle.Size = New System.Drawing.Size(48, 20)
        Me.TxtMaxAngle.TabIndex = 11
        Me.TxtMaxAngle.Text = "2"
        Me.TxtMaxAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabMaxAngle
        '
        Me.LabMaxAngle.Location = New System.Drawing.Point(2, 71)
        Me.LabMaxAngle.Name = "LabMaxAngle"
        Me.LabMaxAngle.Size = New System.Drawing.Size(104, 18)
        Me.LabMaxAngle.TabIndex = 12
        Me.LabMaxAngle.Text = "Max angle"
        Me.LabMaxAngle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmCheckNCLinks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(159, 94)
        Me.Controls.Add(Me.LabMaxAngle)
        Me.Controls.Add(Me.TxtMaxAngle)
        Me.Controls.Add(Me.ChkLinearize)
        Me.Controls.Add(Me.ButStop)
        Me.Controls.Add(Me.ButPlay)
        Me.Controls.Add(Me.ButRewind)
        Me.Controls.Add(Me.TrackSpeed)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCheckNCLinks"
        Me.ShowInTaskbar = False
        Me.Text = "Check links"
        CType(Me.TrackSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ButStop As System.Windows.Forms.Button
    Friend WithEvents ButPlay As System.Windows.Forms.Button
    Friend WithEvents ButRewind As System.Windows.Forms.Button
    Friend WithEvents TrackSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents ChkLinearize As System.Windows.Forms.CheckBox
    Friend WithEvents TxtMaxAngle As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabMaxAngle As System.Windows.Forms.Label
End Class
