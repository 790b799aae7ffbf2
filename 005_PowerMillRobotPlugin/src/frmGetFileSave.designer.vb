<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmGetFileSave
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGetFileSave))
        Me.PicState = New System.Windows.Forms.PictureBox()
        Me.ButSave = New System.Windows.Forms.Button()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.STinfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ListFile = New System.Windows.Forms.ListView()
        Me.ColName = New System.Windows.Forms.ColumnHeader()
        Me.ColSize = New System.Windows.Forms.ColumnHeader()
        Me.ColDate = New System.Windows.Forms.ColumnHeader()
        Me.Images = New System.Windows.Forms.ImageList(Me.components)
        Me.ButDelete = New System.Windows.Forms.Button()
        Me.TxtName = New PowerMillRobotPlugin.TextBoxEx()
        CType(Me.PicState, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'PicState
        '
        Me.PicState.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicState.Image = My.Resources.resIcon.Forbidden24
        Me.PicState.Location = New System.Drawing.Point(416, 151)
        Me.PicState.Name = "PicState"
        Me.PicState.Size = New System.Drawing.Size(24, 24)
        Me.PicState.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicState.TabIndex = 3
        Me.PicState.TabStop = False
        '
        'ButSave
        '
        Me.ButSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButSave.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButSave.Enabled = False
        Me.ButSave.Image = My.Resources.resIcon.Save16_1
        Me.ButSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButSave.Location = New System.Drawing.Point(179, 186)
        Me.ButSave.Name = "ButSave"
        Me.ButSave.Size = New System.Drawing.Size(159, 30)
        Me.ButSave.TabIndex = 3
        Me.ButSave.Text = "Save"
        Me.ButSave.UseVisualStyleBackColor = True
        '
        'ButCancel
        '
        Me.ButCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButCancel.Image = My.Resources.resIcon.Supp16_1
        Me.ButCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButCancel.Location = New System.Drawing.Point(344, 186)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(97, 30)
        Me.ButCancel.TabIndex = 4
        Me.ButCancel.Text = "Cancel"
        Me.ButCancel.UseVisualStyleBackColor = True
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.STinfo})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 224)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.ShowItemToolTips = True
        Me.StatusStrip.Size = New System.Drawing.Size(444, 22)
        Me.StatusStrip.SizingGrip = False
        Me.StatusStrip.TabIndex = 4
        '
        'STinfo
        '
        Me.STinfo.AutoToolTip = True
        Me.STinfo.ForeColor = System.Drawing.Color.Red
        Me.STinfo.Name = "STinfo"
        Me.STinfo.Size = New System.Drawing.Size(16, 17)
        Me.STinfo.Text = "..."
        '
        'ListFile
        '
        Me.ListFile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListFile.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColName, Me.ColSize, Me.ColDate})
        Me.ListFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListFile.GridLines = True
        Me.ListFile.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListFile.HideSelection = False
        Me.ListFile.LargeImageList = Me.Images
        Me.ListFile.Location = New System.Drawing.Point(0, 0)
        Me.ListFile.MultiSelect = False
        Me.ListFile.Name = "ListFile"
        Me.ListFile.Size = New System.Drawing.Size(444, 143)
        Me.ListFile.SmallImageList = Me.Images
        Me.ListFile.TabIndex = 0
        Me.ListFile.UseCompatibleStateImageBehavior = False
        Me.ListFile.View = System.Windows.Forms.View.List
        '
        'ColName
        '
        Me.ColName.Text = "Name"
        Me.ColName.Width = 258
        '
        'ColSize
        '
        Me.ColSize.Text = "Size"
        Me.ColSize.Width = 82
        '
        'ColDate
        '
        Me.ColDate.Text = "Date"
        Me.ColDate.Width = 94
        '
        'Images
        '
        Me.Images.ImageStream = CType(resources.GetObject("Images.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Images.TransparentColor = System.Drawing.Color.Transparent
        Me.Images.Images.SetKeyName(0, "File24_1.png")
        '
        'ButDelete
        '
        Me.ButDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButDelete.Enabled = False
        Me.ButDelete.Image = My.Resources.resIcon.Delete16_1
        Me.ButDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButDelete.Location = New System.Drawing.Point(4, 186)
        Me.ButDelete.Name = "ButDelete"
        Me.ButDelete.Size = New System.Drawing.Size(97, 30)
        Me.ButDelete.TabIndex = 2
        Me.ButDelete.Text = "Delete"
        Me.ButDelete.UseVisualStyleBackColor = True
        Me.ButDelete.Visible = False
        '
        'TxtName
        '
        Me.TxtName.AllowSpace = True
        Me.TxtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtName.EvaluateExpression = False
        Me.TxtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtName.IsNumericalOnly = False
        Me.TxtName.Location = New System.Drawing.Point(4, 152)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(410, 22)
        Me.TxtName.TabIndex = 1
        '
        'frmGetFileSave
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButCancel
        Me.ClientSize = New System.Drawing.Size(444, 246)
        Me.Controls.Add(Me.ButDelete)
        Me.Controls.Add(Me.ListFile)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.PicState)
        Me.Controls.Add(Me.TxtName)
        Me.Controls.Add(Me.ButSave)
        Me.Controls.Add(Me.ButCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(406, 173)
        Me.Name = "frmGetFileSave"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Specify a name"
        CType(Me.PicState, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButCancel As Button
    Friend WithEvents TxtName As TextBoxEx
    Friend WithEvents ButSave As Button
    Friend WithEvents PicState As PictureBox
    Friend WithEvents StatusStrip As StatusStrip
    Friend WithEvents STinfo As ToolStripStatusLabel
    Friend WithEvents ListFile As ListView
    Friend WithEvents ColName As ColumnHeader
    Friend WithEvents ColSize As ColumnHeader
    Friend WithEvents ColDate As ColumnHeader
    Friend WithEvents ButDelete As Button
    Friend WithEvents Images As ImageList
End Class
