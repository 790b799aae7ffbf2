<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGraph
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGraph))
        Me.ButLineThickness = New System.Windows.Forms.Button()
        Me.ChkA9 = New System.Windows.Forms.CheckBox()
        Me.ChkA8 = New System.Windows.Forms.CheckBox()
        Me.ChkA7 = New System.Windows.Forms.CheckBox()
        Me.ChkA6 = New System.Windows.Forms.CheckBox()
        Me.ChkA5 = New System.Windows.Forms.CheckBox()
        Me.ChkA4 = New System.Windows.Forms.CheckBox()
        Me.ChkA3 = New System.Windows.Forms.CheckBox()
        Me.ChkA2 = New System.Windows.Forms.CheckBox()
        Me.ChkA1 = New System.Windows.Forms.CheckBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GraphPane = New PowerMillSimulationAnalysisPlugIn.usrGraphPane()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButLineThickness
        '
        Me.ButLineThickness.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButLineThickness.Image = My.Resources.Icons.GraphLineWidth_1
        Me.ButLineThickness.Location = New System.Drawing.Point(876, 3)
        Me.ButLineThickness.Name = "ButLineThickness"
        Me.ButLineThickness.Size = New System.Drawing.Size(54, 40)
        Me.ButLineThickness.TabIndex = 15
        Me.ButLineThickness.UseVisualStyleBackColor = True
        '
        'ChkA9
        '
        Me.ChkA9.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkA9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkA9.Image = CType(resources.GetObject("ChkA9.Image"), System.Drawing.Image)
        Me.ChkA9.Location = New System.Drawing.Point(691, 3)
        Me.ChkA9.Name = "ChkA9"
        Me.ChkA9.Size = New System.Drawing.Size(80, 40)
        Me.ChkA9.TabIndex = 14
        Me.ChkA9.Text = "Axis 9"
        Me.ChkA9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ChkA9.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ChkA9.UseVisualStyleBackColor = True
        '
        'ChkA8
        '
        Me.ChkA8.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkA8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkA8.Image = My.Resources.Icons.Axis8Color_1
        Me.ChkA8.Location = New System.Drawing.Point(605, 3)
        Me.ChkA8.Name = "ChkA8"
        Me.ChkA8.Size = New System.Drawing.Size(80, 40)
        Me.ChkA8.TabIndex = 13
        Me.ChkA8.Text = "Axis 8"
        Me.ChkA8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ChkA8.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ChkA8.UseVisualStyleBackColor = True
        '
        'ChkA7
        '
        Me.ChkA7.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkA7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkA7.Image = CType(resources.GetObject("ChkA7.Image"), System.Drawing.Image)
        Me.ChkA7.Location = New System.Drawing.Point(519, 3)
        Me.ChkA7.Name = "ChkA7"
        Me.ChkA7.Size = New System.Drawing.Size(80, 40)
        Me.ChkA7.TabIndex = 12
        Me.ChkA7.Text = "Axis 7"
        Me.ChkA7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ChkA7.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ChkA7.UseVisualStyleBackColor = True
        '
        'ChkA6
        '
        Me.ChkA6.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkA6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkA6.Image = My.Resources.Icons.Axis6Color_1
        Me.ChkA6.Location = New System.Drawing.Point(433, 3)
        Me.ChkA6.Name = "ChkA6"
        Me.ChkA6.Size = New System.Drawing.Size(80, 40)
        Me.ChkA6.TabIndex = 11
        Me.ChkA6.Text = "Axis 6"
        Me.ChkA6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ChkA6.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ChkA6.UseVisualStyleBackColor = True
        '
        'ChkA5
        '
        Me.ChkA5.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkA5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkA5.Image = My.Resources.Icons.Axis5Color_1
        Me.ChkA5.Location = New System.Drawing.Point(347, 3)
        Me.ChkA5.Name = "ChkA5"
        Me.ChkA5.Size = New System.Drawing.Size(80, 40)
        Me.ChkA5.TabIndex = 10
        Me.ChkA5.Text = "Axis 5"
        Me.ChkA5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ChkA5.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ChkA5.UseVisualStyleBackColor = True
        '
        'ChkA4
        '
        Me.ChkA4.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkA4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkA4.Image = My.Resources.Icons.Axis4Color_1
        Me.ChkA4.Location = New System.Drawing.Point(261, 3)
        Me.ChkA4.Name = "ChkA4"
        Me.ChkA4.Size = New System.Drawing.Size(80, 40)
        Me.ChkA4.TabIndex = 9
        Me.ChkA4.Text = "Axis 4"
        Me.ChkA4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ChkA4.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ChkA4.UseVisualStyleBackColor = True
        '
        'ChkA3
        '
        Me.ChkA3.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkA3.Image = My.Resources.Icons.Axis3Color_1
        Me.ChkA3.Location = New System.Drawing.Point(175, 3)
        Me.ChkA3.Name = "ChkA3"
        Me.ChkA3.Size = New System.Drawing.Size(80, 40)
        Me.ChkA3.TabIndex = 8
        Me.ChkA3.Text = "Axis 3"
        Me.ChkA3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ChkA3.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ChkA3.UseVisualStyleBackColor = True
        '
        'ChkA2
        '
        Me.ChkA2.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkA2.Image = My.Resources.Icons.Axis2Color_1
        Me.ChkA2.Location = New System.Drawing.Point(89, 3)
        Me.ChkA2.Name = "ChkA2"
        Me.ChkA2.Size = New System.Drawing.Size(80, 40)
        Me.ChkA2.TabIndex = 7
        Me.ChkA2.Text = "Axis 2"
        Me.ChkA2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ChkA2.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ChkA2.UseVisualStyleBackColor = True
        '
        'ChkA1
        '
        Me.ChkA1.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkA1.Image = CType(resources.GetObject("ChkA1.Image"), System.Drawing.Image)
        Me.ChkA1.Location = New System.Drawing.Point(3, 3)
        Me.ChkA1.Name = "ChkA1"
        Me.ChkA1.Size = New System.Drawing.Size(80, 40)
        Me.ChkA1.TabIndex = 6
        Me.ChkA1.Text = "Axis 1"
        Me.ChkA1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ChkA1.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ChkA1.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ChkA1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButLineThickness)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ChkA2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ChkA9)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ChkA3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ChkA8)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ChkA4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ChkA7)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ChkA5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ChkA6)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GraphPane)
        Me.SplitContainer1.Size = New System.Drawing.Size(933, 592)
        Me.SplitContainer1.SplitterDistance = 45
        Me.SplitContainer1.TabIndex = 16
        '
        'GraphPane
        '
        Me.GraphPane.CurrentPointPosition = 0
        Me.GraphPane.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GraphPane.Location = New System.Drawing.Point(0, 0)
        Me.GraphPane.Margin = New System.Windows.Forms.Padding(4)
        Me.GraphPane.MinimumSize = New System.Drawing.Size(615, 394)
        Me.GraphPane.Name = "GraphPane"
        Me.GraphPane.Size = New System.Drawing.Size(933, 543)
        Me.GraphPane.TabIndex = 0
        '
        'frmGraph
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(933, 592)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(834, 564)
        Me.Name = "frmGraph"
        Me.Text = "Simulation Analysis"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GraphPane As PowerMillSimulationAnalysisPlugIn.usrGraphPane
    Friend WithEvents ChkA6 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkA5 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkA4 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkA3 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkA2 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkA1 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkA9 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkA8 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkA7 As System.Windows.Forms.CheckBox
    Friend WithEvents ButLineThickness As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
End Class
