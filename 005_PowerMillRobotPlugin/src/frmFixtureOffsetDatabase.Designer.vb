<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFixtureOffsetDatabase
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFixtureOffsetDatabase))
        Me.CboOverlay = New System.Windows.Forms.ComboBox()
        Me.ButClose = New System.Windows.Forms.Button()
        Me.ButSave = New System.Windows.Forms.Button()
        Me.ListFixtureOffset = New System.Windows.Forms.ListView()
        Me.ColNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColWorkplane = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColData = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColX = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColY = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColZ = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColR1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColR2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColR3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColR4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.RadPowerMILLWorkplane = New System.Windows.Forms.RadioButton()
        Me.RadSimpleSelection = New System.Windows.Forms.RadioButton()
        Me.RadMultipleSelection = New System.Windows.Forms.RadioButton()
        Me.GrpFixtureOffsetDatabase = New System.Windows.Forms.GroupBox()
        Me.ButAddFixtureOffsetFromWorkplaneCalculator = New System.Windows.Forms.Button()
        Me.ButFixtureOffsetReset = New System.Windows.Forms.Button()
        Me.TxtOverlay = New PowerMillRobotPlugin.TextBoxEx()
        Me.ChkOutPutFixtureOffsetValues = New System.Windows.Forms.CheckBox()
        Me.RadFixtureOffset = New System.Windows.Forms.RadioButton()
        Me.GrpPowerMILLWorkplane = New System.Windows.Forms.GroupBox()
        Me.GrpFixtureOffsetDatabase.SuspendLayout()
        Me.SuspendLayout()
        '
        'CboOverlay
        '
        Me.CboOverlay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboOverlay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboOverlay.FormattingEnabled = True
        Me.CboOverlay.Items.AddRange(New Object() {"LOW", "MEDIUM", "HIGH", "AUTO", "STATIC"})
        Me.CboOverlay.Location = New System.Drawing.Point(123, 172)
        Me.CboOverlay.Name = "CboOverlay"
        Me.CboOverlay.Size = New System.Drawing.Size(133, 24)
        Me.CboOverlay.TabIndex = 60
        Me.CboOverlay.Visible = False
        '
        'ButClose
        '
        Me.ButClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButClose.Location = New System.Drawing.Point(744, 444)
        Me.ButClose.Name = "ButClose"
        Me.ButClose.Size = New System.Drawing.Size(71, 33)
        Me.ButClose.TabIndex = 6
        Me.ButClose.Text = "Cancel"
        Me.ButClose.UseVisualStyleBackColor = True
        '
        'ButSave
        '
        Me.ButSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButSave.Location = New System.Drawing.Point(546, 444)
        Me.ButSave.Name = "ButSave"
        Me.ButSave.Size = New System.Drawing.Size(192, 33)
        Me.ButSave.TabIndex = 5
        Me.ButSave.Text = "Save"
        Me.ButSave.UseVisualStyleBackColor = True
        '
        'ListFixtureOffset
        '
        Me.ListFixtureOffset.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListFixtureOffset.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColNumber, Me.ColWorkplane, Me.ColData, Me.ColX, Me.ColY, Me.ColZ, Me.ColR1, Me.ColR2, Me.ColR3, Me.ColR4})
        Me.ListFixtureOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListFixtureOffset.FullRowSelect = True
        Me.ListFixtureOffset.GridLines = True
        Me.ListFixtureOffset.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListFixtureOffset.HideSelection = False
        Me.ListFixtureOffset.LabelWrap = False
        Me.ListFixtureOffset.Location = New System.Drawing.Point(6, 96)
        Me.ListFixtureOffset.MultiSelect = False
        Me.ListFixtureOffset.Name = "ListFixtureOffset"
        Me.ListFixtureOffset.Size = New System.Drawing.Size(797, 289)
        Me.ListFixtureOffset.TabIndex = 4
        Me.ListFixtureOffset.UseCompatibleStateImageBehavior = False
        Me.ListFixtureOffset.View = System.Windows.Forms.View.Details
        '
        'ColNumber
        '
        Me.ColNumber.Text = "Number"
        Me.ColNumber.Width = 31
        '
        'ColWorkplane
        '
        Me.ColWorkplane.Text = "Workplane"
        Me.ColWorkplane.Width = 315
        '
        'ColData
        '
        Me.ColData.Text = "Data"
        Me.ColData.Width = 73
        '
        'ColX
        '
        Me.ColX.Text = "X"
        '
        'ColY
        '
        Me.ColY.Text = "Y"
        '
        'ColZ
        '
        Me.ColZ.Text = "Z"
        '
        'ColR1
        '
        Me.ColR1.Text = "R1"
        '
        'ColR2
        '
        Me.ColR2.Text = "R2"
        '
        'ColR3
        '
        Me.ColR3.Text = "R3"
        '
        'ColR4
        '
        Me.ColR4.Text = "R4"
        '
        'RadPowerMILLWorkplane
        '
        Me.RadPowerMILLWorkplane.AutoSize = True
        Me.RadPowerMILLWorkplane.Checked = True
        Me.RadPowerMILLWorkplane.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadPowerMILLWorkplane.ForeColor = System.Drawing.Color.Blue
        Me.RadPowerMILLWorkplane.Location = New System.Drawing.Point(14, 6)
        Me.RadPowerMILLWorkplane.Name = "RadPowerMILLWorkplane"
        Me.RadPowerMILLWorkplane.Size = New System.Drawing.Size(149, 20)
        Me.RadPowerMILLWorkplane.TabIndex = 0
        Me.RadPowerMILLWorkplane.TabStop = True
        Me.RadPowerMILLWorkplane.Text = "PowerMill workplane"
        Me.RadPowerMILLWorkplane.UseVisualStyleBackColor = True
        '
        'RadSimpleSelection
        '
        Me.RadSimpleSelection.Checked = True
        Me.RadSimpleSelection.Location = New System.Drawing.Point(27, 23)
        Me.RadSimpleSelection.Name = "RadSimpleSelection"
        Me.RadSimpleSelection.Size = New System.Drawing.Size(369, 17)
        Me.RadSimpleSelection.TabIndex = 0
        Me.RadSimpleSelection.TabStop = True
        Me.RadSimpleSelection.Text = "Simple fixture offset"
        Me.RadSimpleSelection.UseVisualStyleBackColor = True
        '
        'RadMultipleSelection
        '
        Me.RadMultipleSelection.Enabled = False
        Me.RadMultipleSelection.ForeColor = System.Drawing.Color.Black
        Me.RadMultipleSelection.Location = New System.Drawing.Point(402, 23)
        Me.RadMultipleSelection.Name = "RadMultipleSelection"
        Me.RadMultipleSelection.Size = New System.Drawing.Size(400, 17)
        Me.RadMultipleSelection.TabIndex = 1
        Me.RadMultipleSelection.Text = "Multiple fixture offset"
        Me.RadMultipleSelection.UseVisualStyleBackColor = True
        Me.RadMultipleSelection.Visible = False
        '
        'GrpFixtureOffsetDatabase
        '
        Me.GrpFixtureOffsetDatabase.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpFixtureOffsetDatabase.Controls.Add(Me.ButAddFixtureOffsetFromWorkplaneCalculator)
        Me.GrpFixtureOffsetDatabase.Controls.Add(Me.ButFixtureOffsetReset)
        Me.GrpFixtureOffsetDatabase.Controls.Add(Me.RadMultipleSelection)
        Me.GrpFixtureOffsetDatabase.Controls.Add(Me.RadSimpleSelection)
        Me.GrpFixtureOffsetDatabase.Controls.Add(Me.CboOverlay)
        Me.GrpFixtureOffsetDatabase.Controls.Add(Me.TxtOverlay)
        Me.GrpFixtureOffsetDatabase.Controls.Add(Me.ListFixtureOffset)
        Me.GrpFixtureOffsetDatabase.Enabled = False
        Me.GrpFixtureOffsetDatabase.Location = New System.Drawing.Point(6, 45)
        Me.GrpFixtureOffsetDatabase.Name = "GrpFixtureOffsetDatabase"
        Me.GrpFixtureOffsetDatabase.Size = New System.Drawing.Size(808, 392)
        Me.GrpFixtureOffsetDatabase.TabIndex = 3
        Me.GrpFixtureOffsetDatabase.TabStop = False
        '
        'ButAddFixtureOffsetFromWorkplaneCalculator
        '
        Me.ButAddFixtureOffsetFromWorkplaneCalculator.Enabled = False
        Me.ButAddFixtureOffsetFromWorkplaneCalculator.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButAddFixtureOffsetFromWorkplaneCalculator.Image = My.Resources.resIcon.AddToolFromWkpCalculator32_1
        Me.ButAddFixtureOffsetFromWorkplaneCalculator.Location = New System.Drawing.Point(6, 50)
        Me.ButAddFixtureOffsetFromWorkplaneCalculator.Name = "ButAddFixtureOffsetFromWorkplaneCalculator"
        Me.ButAddFixtureOffsetFromWorkplaneCalculator.Size = New System.Drawing.Size(40, 40)
        Me.ButAddFixtureOffsetFromWorkplaneCalculator.TabIndex = 2
        Me.ButAddFixtureOffsetFromWorkplaneCalculator.UseVisualStyleBackColor = True
        '
        'ButFixtureOffsetReset
        '
        Me.ButFixtureOffsetReset.Enabled = False
        Me.ButFixtureOffsetReset.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButFixtureOffsetReset.Image = My.Resources.resIcon.Delete32_1
        Me.ButFixtureOffsetReset.Location = New System.Drawing.Point(52, 50)
        Me.ButFixtureOffsetReset.Name = "ButFixtureOffsetReset"
        Me.ButFixtureOffsetReset.Size = New System.Drawing.Size(40, 40)
        Me.ButFixtureOffsetReset.TabIndex = 3
        Me.ButFixtureOffsetReset.UseVisualStyleBackColor = True
        '
        'TxtOverlay
        '
        Me.TxtOverlay.AllowSpace = False
        Me.TxtOverlay.EvaluateExpression = False
        Me.TxtOverlay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOverlay.IsNumericalOnly = True
        Me.TxtOverlay.Location = New System.Drawing.Point(123, 144)
        Me.TxtOverlay.Name = "TxtOverlay"
        Me.TxtOverlay.Size = New System.Drawing.Size(133, 22)
        Me.TxtOverlay.TabIndex = 63
        Me.TxtOverlay.Visible = False
        '
        'ChkOutPutFixtureOffsetValues
        '
        Me.ChkOutPutFixtureOffsetValues.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ChkOutPutFixtureOffsetValues.Checked = True
        Me.ChkOutPutFixtureOffsetValues.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkOutPutFixtureOffsetValues.ForeColor = System.Drawing.Color.Black
        Me.ChkOutPutFixtureOffsetValues.Location = New System.Drawing.Point(12, 449)
        Me.ChkOutPutFixtureOffsetValues.Name = "ChkOutPutFixtureOffsetValues"
        Me.ChkOutPutFixtureOffsetValues.Size = New System.Drawing.Size(528, 25)
        Me.ChkOutPutFixtureOffsetValues.TabIndex = 4
        Me.ChkOutPutFixtureOffsetValues.Text = "Write fixture offset data into the robot program"
        Me.ChkOutPutFixtureOffsetValues.UseVisualStyleBackColor = True
        '
        'RadFixtureOffset
        '
        Me.RadFixtureOffset.AutoSize = True
        Me.RadFixtureOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadFixtureOffset.ForeColor = System.Drawing.Color.Blue
        Me.RadFixtureOffset.Location = New System.Drawing.Point(14, 42)
        Me.RadFixtureOffset.Name = "RadFixtureOffset"
        Me.RadFixtureOffset.Size = New System.Drawing.Size(100, 20)
        Me.RadFixtureOffset.TabIndex = 2
        Me.RadFixtureOffset.Text = "Fixture offset"
        Me.RadFixtureOffset.UseVisualStyleBackColor = True
        '
        'GrpPowerMILLWorkplane
        '
        Me.GrpPowerMILLWorkplane.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpPowerMILLWorkplane.Location = New System.Drawing.Point(6, 8)
        Me.GrpPowerMILLWorkplane.Name = "GrpPowerMILLWorkplane"
        Me.GrpPowerMILLWorkplane.Size = New System.Drawing.Size(808, 30)
        Me.GrpPowerMILLWorkplane.TabIndex = 1
        Me.GrpPowerMILLWorkplane.TabStop = False
        '
        'frmFixtureOffsetDatabase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(820, 485)
        Me.Controls.Add(Me.ChkOutPutFixtureOffsetValues)
        Me.Controls.Add(Me.RadFixtureOffset)
        Me.Controls.Add(Me.GrpFixtureOffsetDatabase)
        Me.Controls.Add(Me.RadPowerMILLWorkplane)
        Me.Controls.Add(Me.ButClose)
        Me.Controls.Add(Me.ButSave)
        Me.Controls.Add(Me.GrpPowerMILLWorkplane)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFixtureOffsetDatabase"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Fixture offset database"
        Me.GrpFixtureOffsetDatabase.ResumeLayout(False)
        Me.GrpFixtureOffsetDatabase.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CboOverlay As System.Windows.Forms.ComboBox
    Friend WithEvents ButClose As System.Windows.Forms.Button
    Friend WithEvents ButSave As System.Windows.Forms.Button
    Friend WithEvents ListFixtureOffset As System.Windows.Forms.ListView
    Friend WithEvents ColNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColWorkplane As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColData As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColX As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColY As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColZ As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColR1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColR2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColR3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColR4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtOverlay As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents RadPowerMILLWorkplane As System.Windows.Forms.RadioButton
    Friend WithEvents RadSimpleSelection As System.Windows.Forms.RadioButton
    Friend WithEvents RadMultipleSelection As System.Windows.Forms.RadioButton
    Friend WithEvents GrpFixtureOffsetDatabase As System.Windows.Forms.GroupBox
    Friend WithEvents ButAddFixtureOffsetFromWorkplaneCalculator As System.Windows.Forms.Button
    Friend WithEvents ButFixtureOffsetReset As System.Windows.Forms.Button
    Friend WithEvents RadFixtureOffset As System.Windows.Forms.RadioButton
    Friend WithEvents GrpPowerMILLWorkplane As System.Windows.Forms.GroupBox
    Friend WithEvents ChkOutPutFixtureOffsetValues As System.Windows.Forms.CheckBox
End Class
