<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ncToolpath
    Inherits ncEntityContainer

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Me.ButOpenAndPlaySimulation = New System.Windows.Forms.Button()
        Me.LabTool = New System.Windows.Forms.Label()
        Me.TxtTool = New PowerMillRobotPlugin.TextBoxEx()
        Me.PicTool = New System.Windows.Forms.PictureBox()
        Me.PicToolChange = New System.Windows.Forms.PictureBox()
        Me.PicFileSplitted = New System.Windows.Forms.PictureBox()
        Me.CboToolChangePosition = New System.Windows.Forms.ComboBox()
        Me.LabToolNumber = New System.Windows.Forms.Label()
        CType(Me.PicTool, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicToolChange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFileSplitted, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButOpenAndPlaySimulation
        '
        Me.ButOpenAndPlaySimulation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButOpenAndPlaySimulation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButOpenAndPlaySimulation.Image = My.Resources.resIcon.Replay32_2
        Me.ButOpenAndPlaySimulation.Location = New System.Drawing.Point(-113, 37)
        Me.ButOpenAndPlaySimulation.Name = "ButOpenAndPlaySimulation"
        Me.ButOpenAndPlaySimulation.Size = New System.Drawing.Size(40, 40)
        Me.ButOpenAndPlaySimulation.TabIndex = 8
        Me.ButOpenAndPlaySimulation.UseVisualStyleBackColor = True
        '
        'LabTool
        '
        Me.LabTool.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabTool.Location = New System.Drawing.Point(122, 19)
        Me.LabTool.Name = "LabTool"
        Me.LabTool.Size = New System.Drawing.Size(73, 20)
        Me.LabTool.TabIndex = 25
        Me.LabTool.Text = "Tool"
        Me.LabTool.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtTool
        '
        Me.TxtTool.AllowSpace = False
        Me.TxtTool.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtTool.EvaluateExpression = False
        Me.TxtTool.IsNumericalOnly = True
        Me.TxtTool.Location = New System.Drawing.Point(197, 19)
        Me.TxtTool.Name = "TxtTool"
        Me.TxtTool.Size = New System.Drawing.Size(40, 20)
        Me.TxtTool.TabIndex = 24
        Me.TxtTool.Text = "0"
        Me.TxtTool.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PicTool
        '
        Me.PicTool.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicTool.Image = My.Resources.resIcon.Question16
        Me.PicTool.Location = New System.Drawing.Point(237, 19)
        Me.PicTool.Name = "PicTool"
        Me.PicTool.Size = New System.Drawing.Size(20, 20)
        Me.PicTool.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicTool.TabIndex = 27
        Me.PicTool.TabStop = False
        '
        'PicToolChange
        '
        Me.PicToolChange.Image = My.Resources.resIcon.Tool16_1
        Me.PicToolChange.Location = New System.Drawing.Point(45, 21)
        Me.PicToolChange.Name = "PicToolChange"
        Me.PicToolChange.Size = New System.Drawing.Size(16, 16)
        Me.PicToolChange.TabIndex = 28
        Me.PicToolChange.TabStop = False
        Me.PicToolChange.Visible = False
        '
        'PicFileSplitted
        '
        Me.PicFileSplitted.Image = My.Resources.resIcon.FileUnique16_1
        Me.PicFileSplitted.Location = New System.Drawing.Point(28, 21)
        Me.PicFileSplitted.Name = "PicFileSplitted"
        Me.PicFileSplitted.Size = New System.Drawing.Size(16, 16)
        Me.PicFileSplitted.TabIndex = 29
        Me.PicFileSplitted.TabStop = False
        Me.PicFileSplitted.Visible = False
        '
        'CboToolChangePosition
        '
        Me.CboToolChangePosition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CboToolChangePosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboToolChangePosition.FormattingEnabled = True
        Me.CboToolChangePosition.Items.AddRange(New Object() {"Transition BEFORE tool change", "Transition AFTER tool change"})
        Me.CboToolChangePosition.Location = New System.Drawing.Point(85, 19)
        Me.CboToolChangePosition.Name = "CboToolChangePosition"
        Me.CboToolChangePosition.Size = New System.Drawing.Size(170, 21)
        Me.CboToolChangePosition.TabIndex = 30
        '
        'LabToolNumber
        '
        Me.LabToolNumber.Location = New System.Drawing.Point(2, 26)
        Me.LabToolNumber.Name = "LabToolNumber"
        Me.LabToolNumber.Size = New System.Drawing.Size(16, 16)
        Me.LabToolNumber.TabIndex = 31
        Me.LabToolNumber.Text = "0"
        Me.LabToolNumber.Visible = False
        '
        'ncToolpath
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Controls.Add(Me.LabToolNumber)
        Me.Controls.Add(Me.PicFileSplitted)
        Me.Controls.Add(Me.TxtTool)
        Me.Controls.Add(Me.PicToolChange)
        Me.Controls.Add(Me.PicTool)
        Me.Controls.Add(Me.ButOpenAndPlaySimulation)
        Me.Controls.Add(Me.LabTool)
        Me.Controls.Add(Me.CboToolChangePosition)
        Me.Name = "ncToolpath"
        Me.Size = New System.Drawing.Size(258, 43)
        Me.Controls.SetChildIndex(Me.CboToolChangePosition, 0)
        Me.Controls.SetChildIndex(Me.LabTool, 0)
        Me.Controls.SetChildIndex(Me.ButOpenAndPlaySimulation, 0)
        Me.Controls.SetChildIndex(Me.PicTool, 0)
        Me.Controls.SetChildIndex(Me.PicToolChange, 0)
        Me.Controls.SetChildIndex(Me.TxtTool, 0)
        Me.Controls.SetChildIndex(Me.PicFileSplitted, 0)
        Me.Controls.SetChildIndex(Me.LabToolNumber, 0)
        CType(Me.PicTool, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicToolChange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFileSplitted, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButOpenAndPlaySimulation As System.Windows.Forms.Button
    Friend WithEvents LabTool As System.Windows.Forms.Label
    Friend WithEvents TxtTool As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents PicTool As System.Windows.Forms.PictureBox
    Friend WithEvents PicToolChange As System.Windows.Forms.PictureBox
    Friend WithEvents PicFileSplitted As System.Windows.Forms.PictureBox
    Friend WithEvents CboToolChangePosition As System.Windows.Forms.ComboBox
    Friend WithEvents LabToolNumber As System.Windows.Forms.Label

End Class
