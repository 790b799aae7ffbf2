<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicenseCheck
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLicenseCheck))
        Me.ButClose = New System.Windows.Forms.Button()
        Me.ListLicense = New System.Windows.Forms.ListView()
        Me.ColRobot = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColPafCode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColDays = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'ButClose
        '
        Me.ButClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButClose.Location = New System.Drawing.Point(312, 354)
        Me.ButClose.Name = "ButClose"
        Me.ButClose.Size = New System.Drawing.Size(99, 32)
        Me.ButClose.TabIndex = 1
        Me.ButClose.Text = "Close"
        Me.ButClose.UseVisualStyleBackColor = True
        '
        'ListLicense
        '
        Me.ListLicense.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListLicense.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColRobot, Me.ColPafCode, Me.ColDays})
        Me.ListLicense.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListLicense.FullRowSelect = True
        Me.ListLicense.GridLines = True
        Me.ListLicense.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListLicense.HideSelection = False
        Me.ListLicense.LabelWrap = False
        Me.ListLicense.Location = New System.Drawing.Point(3, 3)
        Me.ListLicense.MultiSelect = False
        Me.ListLicense.Name = "ListLicense"
        Me.ListLicense.Size = New System.Drawing.Size(417, 342)
        Me.ListLicense.SmallImageList = Me.ImageList
        Me.ListLicense.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListLicense.TabIndex = 0
        Me.ListLicense.UseCompatibleStateImageBehavior = False
        Me.ListLicense.View = System.Windows.Forms.View.Details
        '
        'ColRobot
        '
        Me.ColRobot.Text = "Robot"
        Me.ColRobot.Width = 195
        '
        'ColPafCode
        '
        Me.ColPafCode.Text = "Licence code"
        Me.ColPafCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColPafCode.Width = 198
        '
        'ColDays
        '
        Me.ColDays.Text = "Remaining days"
        Me.ColDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColDays.Width = 40
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "Valid32_1.png")
        Me.ImageList.Images.SetKeyName(1, "Forbidden32_1.png")
        Me.ImageList.Images.SetKeyName(2, "Refresh32_1.png")
        '
        'frmLicenseCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButClose
        Me.ClientSize = New System.Drawing.Size(423, 396)
        Me.Controls.Add(Me.ListLicense)
        Me.Controls.Add(Me.ButClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLicenseCheck"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "License"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButClose As System.Windows.Forms.Button
    Friend WithEvents ListLicense As System.Windows.Forms.ListView
    Friend WithEvents ColRobot As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColPafCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColDays As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
End Class
