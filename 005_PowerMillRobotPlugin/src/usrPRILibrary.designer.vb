<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrPRILibrary
    Inherits System.Windows.Forms.UserControl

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrPRILibrary))
        Me.TreeRobot = New System.Windows.Forms.TreeView()
        Me.ImageList16 = New System.Windows.Forms.ImageList(Me.components)
        Me.TxtRobotMTDName = New PowerMillRobotPlugin.TextBoxEx()
        Me.MenuOpen = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuOpenDefaultLibraryDirectory = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuOpenUserDefinedLibraryFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuOpenCurrentRobotDirectory = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButRemoveRobot = New System.Windows.Forms.Button()
        Me.ButLibraryOpen = New System.Windows.Forms.Button()
        Me.ButDrawMachineTool = New System.Windows.Forms.Button()
        Me.ButAddRobot = New System.Windows.Forms.Button()
        Me.ButRefreshListOfRobots = New System.Windows.Forms.Button()
        Me.ButUnloadCurrentRobot = New System.Windows.Forms.Button()
        Me.MenuOpen.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeRobot
        '
        Me.TreeRobot.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeRobot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeRobot.ImageIndex = 0
        Me.TreeRobot.ImageList = Me.ImageList16
        Me.TreeRobot.Location = New System.Drawing.Point(3, 49)
        Me.TreeRobot.Name = "TreeRobot"
        Me.TreeRobot.SelectedImageIndex = 0
        Me.TreeRobot.Size = New System.Drawing.Size(281, 470)
        Me.TreeRobot.TabIndex = 6
        '
        'ImageList16
        '
        Me.ImageList16.ImageStream = CType(resources.GetObject("ImageList16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList16.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList16.Images.SetKeyName(0, "Blue.png")
        Me.ImageList16.Images.SetKeyName(1, "DarkBlue.png")
        Me.ImageList16.Images.SetKeyName(2, "green.png")
        Me.ImageList16.Images.SetKeyName(3, "orange.png")
        Me.ImageList16.Images.SetKeyName(4, "red.png")
        Me.ImageList16.Images.SetKeyName(5, "Yellow.png")
        Me.ImageList16.Images.SetKeyName(6, "Grey.png")
        Me.ImageList16.Images.SetKeyName(7, "Config.png")
        Me.ImageList16.Images.SetKeyName(8, "ArrowRed.png")
        Me.ImageList16.Images.SetKeyName(9, "Valid.png")
        Me.ImageList16.Images.SetKeyName(10, "Play.png")
        Me.ImageList16.Images.SetKeyName(11, "Refresh.png")
        Me.ImageList16.Images.SetKeyName(12, "Move.png")
        Me.ImageList16.Images.SetKeyName(13, "Rotate.png")
        Me.ImageList16.Images.SetKeyName(14, "Wkp.png")
        Me.ImageList16.Images.SetKeyName(15, "Save.png")
        Me.ImageList16.Images.SetKeyName(16, "Warning.png")
        Me.ImageList16.Images.SetKeyName(17, "Forbidden16_1.png")
        Me.ImageList16.Images.SetKeyName(18, "UserParam.png")
        Me.ImageList16.Images.SetKeyName(19, "Forbidden16_1.png")
        Me.ImageList16.Images.SetKeyName(20, "ConfigPRIPost216_2.png")
        Me.ImageList16.Images.SetKeyName(21, "White.png")
        Me.ImageList16.Images.SetKeyName(22, "GraphiteWhite.png")
        '
        'TxtRobotMTDName
        '
        Me.TxtRobotMTDName.AllowSpace = False
        Me.TxtRobotMTDName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRobotMTDName.BackColor = System.Drawing.SystemColors.Control
        Me.TxtRobotMTDName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtRobotMTDName.EvaluateExpression = False
        Me.TxtRobotMTDName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtRobotMTDName.IsNumericalOnly = False
        Me.TxtRobotMTDName.Location = New System.Drawing.Point(4, 524)
        Me.TxtRobotMTDName.Name = "TxtRobotMTDName"
        Me.TxtRobotMTDName.Size = New System.Drawing.Size(278, 13)
        Me.TxtRobotMTDName.TabIndex = 11
        Me.TxtRobotMTDName.Text = ",,,"
        '
        'MenuOpen
        '
        Me.MenuOpen.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuOpenDefaultLibraryDirectory, Me.MenuOpenUserDefinedLibraryFile, Me.ToolStripMenuItem1, Me.MenuOpenCurrentRobotDirectory})
        Me.MenuOpen.Name = "MenuOpen"
        Me.MenuOpen.Size = New System.Drawing.Size(230, 76)
        '
        'MenuOpenDefaultLibraryDirectory
        '
        Me.MenuOpenDefaultLibraryDirectory.Image = My.Resources.resIcon.Open32_1
        Me.MenuOpenDefaultLibraryDirectory.Name = "MenuOpenDefaultLibraryDirectory"
        Me.MenuOpenDefaultLibraryDirectory.Size = New System.Drawing.Size(229, 22)
        Me.MenuOpenDefaultLibraryDirectory.Text = "Open default library directory"
        '
        'MenuOpenUserDefinedLibraryFile
        '
        Me.MenuOpenUserDefinedLibraryFile.Image = My.Resources.resIcon.New32_1
        Me.MenuOpenUserDefinedLibraryFile.Name = "MenuOpenUserDefinedLibraryFile"
        Me.MenuOpenUserDefinedLibraryFile.Size = New System.Drawing.Size(229, 22)
        Me.MenuOpenUserDefinedLibraryFile.Text = "Open user defined library file"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(226, 6)
        '
        'MenuOpenCurrentRobotDirectory
        '
        Me.MenuOpenCurrentRobotDirectory.Enabled = False
        Me.MenuOpenCurrentRobotDirectory.Image = My.Resources.resIcon.LoadPosition32_1
        Me.MenuOpenCurrentRobotDirectory.Name = "MenuOpenCurrentRobotDirectory"
        Me.MenuOpenCurrentRobotDirectory.Size = New System.Drawing.Size(229, 22)
        Me.MenuOpenCurrentRobotDirectory.Text = "Open current robot directory"
        '
        'ButRemoveRobot
        '
        Me.ButRemoveRobot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButRemoveRobot.Enabled = False
        Me.ButRemoveRobot.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButRemoveRobot.Image = My.Resources.resIcon.RemoveRobotInLib32_1
        Me.ButRemoveRobot.Location = New System.Drawing.Point(160, 3)
        Me.ButRemoveRobot.Name = "ButRemoveRobot"
        Me.ButRemoveRobot.Size = New System.Drawing.Size(40, 40)
        Me.ButRemoveRobot.TabIndex = 12
        Me.ButRemoveRobot.UseVisualStyleBackColor = True
        '
        'ButLibraryOpen
        '
        Me.ButLibraryOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButLibraryOpen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButLibraryOpen.Image = My.Resources.resIcon.OpenRobotLib32_1
        Me.ButLibraryOpen.Location = New System.Drawing.Point(76, 3)
        Me.ButLibraryOpen.Name = "ButLibraryOpen"
        Me.ButLibraryOpen.Size = New System.Drawing.Size(40, 40)
        Me.ButLibraryOpen.TabIndex = 2
        Me.ButLibraryOpen.UseVisualStyleBackColor = True
        '
        'ButDrawMachineTool
        '
        Me.ButDrawMachineTool.Enabled = False
        Me.ButDrawMachineTool.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButDrawMachineTool.Image = My.Resources.resIcon.DisplayRobot32
        Me.ButDrawMachineTool.Location = New System.Drawing.Point(3, 3)
        Me.ButDrawMachineTool.Name = "ButDrawMachineTool"
        Me.ButDrawMachineTool.Size = New System.Drawing.Size(40, 40)
        Me.ButDrawMachineTool.TabIndex = 0
        Me.ButDrawMachineTool.UseVisualStyleBackColor = True
        '
        'ButAddRobot
        '
        Me.ButAddRobot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButAddRobot.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButAddRobot.Image = My.Resources.resIcon.AddRobotInLib32_2
        Me.ButAddRobot.Location = New System.Drawing.Point(118, 3)
        Me.ButAddRobot.Name = "ButAddRobot"
        Me.ButAddRobot.Size = New System.Drawing.Size(40, 40)
        Me.ButAddRobot.TabIndex = 3
        Me.ButAddRobot.UseVisualStyleBackColor = True
        '
        'ButRefreshListOfRobots
        '
        Me.ButRefreshListOfRobots.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButRefreshListOfRobots.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButRefreshListOfRobots.Image = My.Resources.resIcon.RefreshList32_2
        Me.ButRefreshListOfRobots.Location = New System.Drawing.Point(202, 3)
        Me.ButRefreshListOfRobots.Name = "ButRefreshListOfRobots"
        Me.ButRefreshListOfRobots.Size = New System.Drawing.Size(40, 40)
        Me.ButRefreshListOfRobots.TabIndex = 4
        Me.ButRefreshListOfRobots.UseVisualStyleBackColor = True
        '
        'ButUnloadCurrentRobot
        '
        Me.ButUnloadCurrentRobot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButUnloadCurrentRobot.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButUnloadCurrentRobot.Image = My.Resources.resIcon.UnloadRobot32_1
        Me.ButUnloadCurrentRobot.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButUnloadCurrentRobot.Location = New System.Drawing.Point(244, 3)
        Me.ButUnloadCurrentRobot.Name = "ButUnloadCurrentRobot"
        Me.ButUnloadCurrentRobot.Size = New System.Drawing.Size(40, 40)
        Me.ButUnloadCurrentRobot.TabIndex = 5
        Me.ButUnloadCurrentRobot.UseVisualStyleBackColor = True
        '
        'usrPRILibrary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ButRemoveRobot)
        Me.Controls.Add(Me.ButLibraryOpen)
        Me.Controls.Add(Me.ButDrawMachineTool)
        Me.Controls.Add(Me.TxtRobotMTDName)
        Me.Controls.Add(Me.ButAddRobot)
        Me.Controls.Add(Me.TreeRobot)
        Me.Controls.Add(Me.ButRefreshListOfRobots)
        Me.Controls.Add(Me.ButUnloadCurrentRobot)
        Me.Name = "usrPRILibrary"
        Me.Size = New System.Drawing.Size(287, 538)
        Me.MenuOpen.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
    Friend WithEvents TreeRobot As TreeView
    Friend WithEvents ButAddRobot As Button
    Friend WithEvents ButUnloadCurrentRobot As Button
    Friend WithEvents ButRefreshListOfRobots As Button
    Friend WithEvents ImageList16 As ImageList
    Friend WithEvents TxtRobotMTDName As TextBoxEx
    Friend WithEvents ButDrawMachineTool As Button
    Friend WithEvents ButLibraryOpen As Button
    Friend WithEvents MenuOpen As ContextMenuStrip
    Friend WithEvents MenuOpenDefaultLibraryDirectory As ToolStripMenuItem
    Friend WithEvents MenuOpenUserDefinedLibraryFile As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents MenuOpenCurrentRobotDirectory As ToolStripMenuItem
    Friend WithEvents ButRemoveRobot As Button
End Class
