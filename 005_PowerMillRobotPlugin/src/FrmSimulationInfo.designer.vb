Imports RobotSimulationLibrary.MathObjects

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSimulationInfo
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSimulationInfo))
        Me.ButClose = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GrpToolTipCoord = New System.Windows.Forms.GroupBox()
        Me.TxtToolTipZ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolTipX = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolTipY = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabY = New System.Windows.Forms.Label()
        Me.LabX = New System.Windows.Forms.Label()
        Me.LabZ = New System.Windows.Forms.Label()
        Me.LabWorkplane = New System.Windows.Forms.Label()
        Me.CboWorldWkp = New System.Windows.Forms.ComboBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpToolTipCoord.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButClose
        '
        Me.ButClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButClose.Location = New System.Drawing.Point(124, 182)
        Me.ButClose.Name = "ButClose"
        Me.ButClose.Size = New System.Drawing.Size(94, 33)
        Me.ButClose.TabIndex = 1
        Me.ButClose.Text = "Close"
        Me.ButClose.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.resIcon.CoordInfo32_1
        Me.PictureBox1.Location = New System.Drawing.Point(6, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 58
        Me.PictureBox1.TabStop = False
        '
        'GrpToolTipCoord
        '
        Me.GrpToolTipCoord.Controls.Add(Me.TxtToolTipZ)
        Me.GrpToolTipCoord.Controls.Add(Me.TxtToolTipX)
        Me.GrpToolTipCoord.Controls.Add(Me.TxtToolTipY)
        Me.GrpToolTipCoord.Controls.Add(Me.LabY)
        Me.GrpToolTipCoord.Controls.Add(Me.LabX)
        Me.GrpToolTipCoord.Controls.Add(Me.LabZ)
        Me.GrpToolTipCoord.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpToolTipCoord.ForeColor = System.Drawing.Color.Blue
        Me.GrpToolTipCoord.Location = New System.Drawing.Point(47, 65)
        Me.GrpToolTipCoord.Name = "GrpToolTipCoord"
        Me.GrpToolTipCoord.Size = New System.Drawing.Size(172, 110)
        Me.GrpToolTipCoord.TabIndex = 67
        Me.GrpToolTipCoord.TabStop = False
        Me.GrpToolTipCoord.Text = "Tool tip position"
        '
        'TxtToolTipZ
        '
        Me.TxtToolTipZ.AllowSpace = False
        Me.TxtToolTipZ.BackColor = System.Drawing.SystemColors.Control
        Me.TxtToolTipZ.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtToolTipZ.EvaluateExpression = False
        Me.TxtToolTipZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolTipZ.IsNumericalOnly = True
        Me.TxtToolTipZ.Location = New System.Drawing.Point(58, 80)
        Me.TxtToolTipZ.Name = "TxtToolTipZ"
        Me.TxtToolTipZ.ReadOnly = True
        Me.TxtToolTipZ.Size = New System.Drawing.Size(110, 19)
        Me.TxtToolTipZ.TabIndex = 2
        Me.TxtToolTipZ.Text = "0.0"
        Me.TxtToolTipZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolTipX
        '
        Me.TxtToolTipX.AllowSpace = False
        Me.TxtToolTipX.BackColor = System.Drawing.SystemColors.Control
        Me.TxtToolTipX.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtToolTipX.EvaluateExpression = False
        Me.TxtToolTipX.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolTipX.IsNumericalOnly = True
        Me.TxtToolTipX.Location = New System.Drawing.Point(58, 24)
        Me.TxtToolTipX.Name = "TxtToolTipX"
        Me.TxtToolTipX.ReadOnly = True
        Me.TxtToolTipX.Size = New System.Drawing.Size(110, 19)
        Me.TxtToolTipX.TabIndex = 0
        Me.TxtToolTipX.Text = "0.0"
        Me.TxtToolTipX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolTipY
        '
        Me.TxtToolTipY.AllowSpace = False
        Me.TxtToolTipY.BackColor = System.Drawing.SystemColors.Control
        Me.TxtToolTipY.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtToolTipY.EvaluateExpression = False
        Me.TxtToolTipY.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolTipY.IsNumericalOnly = True
        Me.TxtToolTipY.Location = New System.Drawing.Point(58, 52)
        Me.TxtToolTipY.Name = "TxtToolTipY"
        Me.TxtToolTipY.ReadOnly = True
        Me.TxtToolTipY.Size = New System.Drawing.Size(110, 19)
        Me.TxtToolTipY.TabIndex = 1
        Me.TxtToolTipY.Text = "0.0"
        Me.TxtToolTipY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabY
        '
        Me.LabY.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabY.ForeColor = System.Drawing.Color.Black
        Me.LabY.Location = New System.Drawing.Point(8, 52)
        Me.LabY.Name = "LabY"
        Me.LabY.Size = New System.Drawing.Size(44, 19)
        Me.LabY.TabIndex = 60
        Me.LabY.Text = "Y"
        Me.LabY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabX
        '
        Me.LabX.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabX.ForeColor = System.Drawing.Color.Black
        Me.LabX.Location = New System.Drawing.Point(8, 24)
        Me.LabX.Name = "LabX"
        Me.LabX.Size = New System.Drawing.Size(44, 19)
        Me.LabX.TabIndex = 61
        Me.LabX.Text = "X"
        Me.LabX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabZ
        '
        Me.LabZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabZ.ForeColor = System.Drawing.Color.Black
        Me.LabZ.Location = New System.Drawing.Point(8, 80)
        Me.LabZ.Name = "LabZ"
        Me.LabZ.Size = New System.Drawing.Size(44, 19)
        Me.LabZ.TabIndex = 59
        Me.LabZ.Text = "Z"
        Me.LabZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabWorkplane
        '
        Me.LabWorkplane.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabWorkplane.ForeColor = System.Drawing.Color.Black
        Me.LabWorkplane.Location = New System.Drawing.Point(44, 6)
        Me.LabWorkplane.Name = "LabWorkplane"
        Me.LabWorkplane.Size = New System.Drawing.Size(175, 24)
        Me.LabWorkplane.TabIndex = 66
        Me.LabWorkplane.Text = "Workplane"
        Me.LabWorkplane.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CboWorldWkp
        '
        Me.CboWorldWkp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboWorldWkp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboWorldWkp.FormattingEnabled = True
        Me.CboWorldWkp.Location = New System.Drawing.Point(47, 31)
        Me.CboWorldWkp.Name = "CboWorldWkp"
        Me.CboWorldWkp.Size = New System.Drawing.Size(172, 24)
        Me.CboWorldWkp.TabIndex = 65
        '
        'frmSimulationInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(224, 220)
        Me.Controls.Add(Me.GrpToolTipCoord)
        Me.Controls.Add(Me.LabWorkplane)
        Me.Controls.Add(Me.CboWorldWkp)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ButClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSimulationInfo"
        Me.ShowInTaskbar = False
        Me.Text = "Simulation information"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpToolTipCoord.ResumeLayout(False)
        Me.GrpToolTipCoord.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButClose As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GrpToolTipCoord As System.Windows.Forms.GroupBox
    Friend WithEvents TxtToolTipZ As TextBoxEx
    Friend WithEvents TxtToolTipX As TextBoxEx
    Friend WithEvents TxtToolTipY As TextBoxEx
    Friend WithEvents LabY As System.Windows.Forms.Label
    Friend WithEvents LabX As System.Windows.Forms.Label
    Friend WithEvents LabZ As System.Windows.Forms.Label
    Friend WithEvents LabWorkplane As System.Windows.Forms.Label
    Friend WithEvents CboWorldWkp As System.Windows.Forms.ComboBox
End Class
