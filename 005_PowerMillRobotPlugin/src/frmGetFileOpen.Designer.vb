<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGetFileOpen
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGetFileOpen))
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.ButOpen = New System.Windows.Forms.Button()
        Me.ListFile = New System.Windows.Forms.ListView()
        Me.ColName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Images = New System.Windows.Forms.ImageList(Me.components)
        Me.ButDelete = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ButCancel
        '
        Me.ButCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButCancel.Image = My.Resources.resIcon.Supp16_1
        Me.ButCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButCancel.Location = New System.Drawing.Point(335, 204)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(97, 30)
        Me.ButCancel.TabIndex = 3
        Me.ButCancel.Text = "Cancel"
        Me.ButCancel.UseVisualStyleBackColor = True
        '
        'ButOpen
        '
        Me.ButOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButOpen.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButOpen.Enabled = False
        Me.ButOpen.Image = My.Resources.resIcon.Open16_1
        Me.ButOpen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButOpen.Location = New System.Drawing.Point(170, 204)
        Me.ButOpen.Name = "ButOpen"
        Me.ButOpen.Size = New System.Drawing.Size(159, 30)
        Me.ButOpen.TabIndex = 2
        Me.ButOpen.Text = "Open"
        Me.ButOpen.UseVisualStyleBackColor = True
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
        Me.ListFile.Size = New System.Drawing.Size(444, 194)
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
        Me.ButDelete.Location = New System.Drawing.Point(12, 204)
        Me.ButDelete.Name = "ButDelete"
        Me.ButDelete.Size = New System.Drawing.Size(97, 30)
        Me.ButDelete.TabIndex = 1
        Me.ButDelete.Text = "Delete"
        Me.ButDelete.UseVisualStyleBackColor = True
        Me.ButDelete.Visible = False
        '
        'frmGetFileOpen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButCancel
        Me.ClientSize = New System.Drawing.Size(444, 246)
        Me.Controls.Add(Me.ButDelete)
        Me.Controls.Add(Me.ListFile)
        Me.Controls.Add(Me.ButOpen)
        Me.Controls.Add(Me.ButCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(406, 173)
        Me.Name = "frmGetFileOpen"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select a file"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ButOpen As System.Windows.Forms.Button
    Friend WithEvents ListFile As System.Windows.Forms.ListView
    Friend WithEvents ColName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents Images As System.Windows.Forms.ImageList
    Friend WithEvents ButDelete As System.Windows.Forms.Button
End Class
