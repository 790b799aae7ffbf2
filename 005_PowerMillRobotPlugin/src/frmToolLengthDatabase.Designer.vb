<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToolLengthDatabase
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToolLengthDatabase))
        Me.ButDelete = New System.Windows.Forms.Button()
        Me.ListTool = New System.Windows.Forms.ListView()
        Me.ColNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColLength = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.ButSave = New System.Windows.Forms.Button()
        Me.ButAddFromToolCalib = New System.Windows.Forms.Button()
        Me.TxtOverlay = New PowerMillRobotPlugin.TextBoxEx()
        Me.SuspendLayout()
        '
        'ButDelete
        '
        Me.ButDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButDelete.Enabled = False
        Me.ButDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButDelete.Image = CType(My.Resources.resIcon.Delete32_1, System.Drawing.Image)
        Me.ButDelete.Location = New System.Drawing.Point(58, 277)
        Me.ButDelete.Name = "ButDelete"
        Me.ButDelete.Size = New System.Drawing.Size(40, 40)
        Me.ButDelete.TabIndex = 2
        Me.ButDelete.UseVisualStyleBackColor = True
        '
        'ListTool
        '
        Me.ListTool.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListTool.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColNumber, Me.ColName, Me.ColLength})
        Me.ListTool.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListTool.FullRowSelect = True
        Me.ListTool.GridLines = True
        Me.ListTool.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListTool.HideSelection = False
        Me.ListTool.LabelWrap = False
        Me.ListTool.Location = New System.Drawing.Point(1, 1)
        Me.ListTool.MultiSelect = False
        Me.ListTool.Name = "ListTool"
        Me.ListTool.Size = New System.Drawing.Size(440, 270)
        Me.ListTool.TabIndex = 0
        Me.ListTool.UseCompatibleStateImageBehavior = False
        Me.ListTool.View = System.Windows.Forms.View.Details
        '
        'ColNumber
        '
        Me.ColNumber.Text = "Number"
        Me.ColNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColNumber.Width = 36
        '
        'ColName
        '
        Me.ColName.Text = "Name"
        Me.ColName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColName.Width = 235
        '
        'ColLength
        '
        Me.ColLength.Text = "Length"
        Me.ColLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColLength.Width = 138
        '
        'ButCancel
        '
        Me.ButCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButCancel.Location = New System.Drawing.Point(354, 284)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(76, 33)
        Me.ButCancel.TabIndex = 4
        Me.ButCancel.Text = "Cancel"
        Me.ButCancel.UseVisualStyleBackColor = True
        '
        'ButSave
        '
        Me.ButSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButSave.Location = New System.Drawing.Point(156, 284)
        Me.ButSave.Name = "ButSave"
        Me.ButSave.Size = New System.Drawing.Size(192, 33)
        Me.ButSave.TabIndex = 3
        Me.ButSave.Text = "Save"
        Me.ButSave.UseVisualStyleBackColor = True
        '
        'ButAddFromToolCalib
        '
        Me.ButAddFromToolCalib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButAddFromToolCalib.Enabled = False
        Me.ButAddFromToolCalib.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButAddFromToolCalib.Image = CType(My.Resources.resIcon.AddToolFromCalib32_1, System.Drawing.Image)
        Me.ButAddFromToolCalib.Location = New System.Drawing.Point(12, 277)
        Me.ButAddFromToolCalib.Name = "ButAddFromToolCalib"
        Me.ButAddFromToolCalib.Size = New System.Drawing.Size(40, 40)
        Me.ButAddFromToolCalib.TabIndex = 1
        Me.ButAddFromToolCalib.UseVisualStyleBackColor = True
        '
        'TxtOverlay
        '
        Me.TxtOverlay.AllowSpace = False
        Me.TxtOverlay.EvaluateExpression = False
        Me.TxtOverlay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOverlay.IsNumericalOnly = True
        Me.TxtOverlay.Location = New System.Drawing.Point(215, 38)
        Me.TxtOverlay.Name = "TxtOverlay"
        Me.TxtOverlay.Size = New System.Drawing.Size(133, 22)
        Me.TxtOverlay.TabIndex = 25
        Me.TxtOverlay.Visible = False
        '
        'frmToolLengthDatabase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 329)
        Me.Controls.Add(Me.ButAddFromToolCalib)
        Me.Controls.Add(Me.TxtOverlay)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.ButSave)
        Me.Controls.Add(Me.ListTool)
        Me.Controls.Add(Me.ButDelete)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmToolLengthDatabase"
        Me.ShowInTaskbar = False
        Me.Text = "Tool Length Database"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButDelete As System.Windows.Forms.Button
    Friend WithEvents ListTool As System.Windows.Forms.ListView
    Friend WithEvents ColToolName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColToolLength As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColToolNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ButSave As System.Windows.Forms.Button
    Friend WithEvents ColName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColLength As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtOverlay As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents ButAddFromToolCalib As System.Windows.Forms.Button
End Class
