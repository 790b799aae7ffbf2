Partial Friend Class usrPRIPost
    Inherits System.Windows.Forms.UserControl

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrPRIPost))
        Me.FlowLayoutPanelNC = New System.Windows.Forms.FlowLayoutPanel()
        Me.MenuAddNCEntity = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuAddNCToolpath = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuActiveToolpathSimulation = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAllSimulationFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAddAllSimulations = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuAddNCTransition = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAddNewNCTransition = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuOpenTeachPendantTransition = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuAddNCHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAddNCCommand = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabOutputWorkplane = New System.Windows.Forms.Label()
        Me.CboOrigin = New System.Windows.Forms.ComboBox()
        Me.LabWarning = New System.Windows.Forms.Label()
        Me.TabNC = New System.Windows.Forms.TabControl()
        Me.TabNcProgram = New System.Windows.Forms.TabPage()
        Me.SplitContainerItems = New System.Windows.Forms.SplitContainer()
        Me.LabRightClickInfo = New System.Windows.Forms.Label()
        Me.TabParameters = New System.Windows.Forms.TabPage()
        Me.CboOverlay = New System.Windows.Forms.ComboBox()
        Me.ChkDeleteOutputDirBeforeWriting = New System.Windows.Forms.CheckBox()
        Me.ChkCreateProgramInSubFolder = New System.Windows.Forms.CheckBox()
        Me.LabPPUsed = New System.Windows.Forms.Label()
        Me.TxtOverlay = New PowerMillRobotPlugin.TextBoxEx()
        Me.ListParameters = New System.Windows.Forms.ListView()
        Me.ColumnParameter = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnUnit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList16 = New System.Windows.Forms.ImageList(Me.components)
        Me.LabProgress = New System.Windows.Forms.Label()
        Me.TxtName = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ButCheckLinks = New System.Windows.Forms.Button()
        Me.PnlWarning = New System.Windows.Forms.Panel()
        Me.ButReloadPostprocessor = New System.Windows.Forms.Button()
        Me.ButDisplayFixtureOffsetDatabase = New System.Windows.Forms.Button()
        Me.ButNcProgramNew = New System.Windows.Forms.Button()
        Me.ButNcProgramOpen = New System.Windows.Forms.Button()
        Me.ButNcProgramSave = New System.Windows.Forms.Button()
        Me.ButNCProgramWrite = New System.Windows.Forms.Button()
        Me.MenuNCProgram = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuAddNCEntity.SuspendLayout()
        Me.TabNC.SuspendLayout()
        Me.TabNcProgram.SuspendLayout()
        CType(Me.SplitContainerItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerItems.Panel1.SuspendLayout()
        Me.SplitContainerItems.Panel2.SuspendLayout()
        Me.SplitContainerItems.SuspendLayout()
        Me.TabParameters.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PnlWarning.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanelNC
        '
        Me.FlowLayoutPanelNC.AllowDrop = True
        Me.FlowLayoutPanelNC.AutoScroll = True
        Me.FlowLayoutPanelNC.BackColor = System.Drawing.Color.White
        Me.FlowLayoutPanelNC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.FlowLayoutPanelNC.ContextMenuStrip = Me.MenuAddNCEntity
        Me.FlowLayoutPanelNC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanelNC.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanelNC.Name = "FlowLayoutPanelNC"
        Me.FlowLayoutPanelNC.Size = New System.Drawing.Size(283, 437)
        Me.FlowLayoutPanelNC.TabIndex = 0
        '
        'MenuAddNCEntity
        '
        Me.MenuAddNCEntity.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuAddNCEntity.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAddNCToolpath, Me.MenuAddNCTransition, Me.MenuAddNCHome, Me.MenuAddNCCommand})
        Me.MenuAddNCEntity.Name = "MenuAddNCEntity"
        Me.MenuAddNCEntity.Size = New System.Drawing.Size(184, 108)
        '
        'MenuAddNCToolpath
        '
        Me.MenuAddNCToolpath.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuActiveToolpathSimulation, Me.MenuAllSimulationFiles, Me.ToolStripMenuItem2})
        Me.MenuAddNCToolpath.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.AddNCToolpath32_1
        Me.MenuAddNCToolpath.Name = "MenuAddNCToolpath"
        Me.MenuAddNCToolpath.Size = New System.Drawing.Size(183, 26)
        Me.MenuAddNCToolpath.Text = "Add toolpath"
        '
        'MenuActiveToolpathSimulation
        '
        Me.MenuActiveToolpathSimulation.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.Toolpath24_1
        Me.MenuActiveToolpathSimulation.Name = "MenuActiveToolpathSimulation"
        Me.MenuActiveToolpathSimulation.Size = New System.Drawing.Size(214, 22)
        Me.MenuActiveToolpathSimulation.Text = "Active toolpath simulation"
        '
        'MenuAllSimulationFiles
        '
        Me.MenuAllSimulationFiles.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAddAllSimulations, Me.ToolStripMenuItem3})
        Me.MenuAllSimulationFiles.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.Toolpath24_1
        Me.MenuAllSimulationFiles.Name = "MenuAllSimulationFiles"
        Me.MenuAllSimulationFiles.Size = New System.Drawing.Size(214, 22)
        Me.MenuAllSimulationFiles.Text = "All simulations"
        '
        'MenuAddAllSimulations
        '
        Me.MenuAddAllSimulations.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.Toolpath24_1
        Me.MenuAddAllSimulations.Name = "MenuAddAllSimulations"
        Me.MenuAddAllSimulations.Size = New System.Drawing.Size(175, 22)
        Me.MenuAddAllSimulations.Text = "Add all simulations"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(172, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(211, 6)
        '
        'MenuAddNCTransition
        '
        Me.MenuAddNCTransition.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAddNewNCTransition, Me.MenuOpenTeachPendantTransition, Me.ToolStripMenuItem1})
        Me.MenuAddNCTransition.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.AddTransition32_1
        Me.MenuAddNCTransition.Name = "MenuAddNCTransition"
        Me.MenuAddNCTransition.Size = New System.Drawing.Size(183, 26)
        Me.MenuAddNCTransition.Text = "Add transition"
        '
        'MenuAddNewNCTransition
        '
        Me.MenuAddNewNCTransition.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.TeachAndLearn32_1
        Me.MenuAddNewNCTransition.Name = "MenuAddNewNCTransition"
        Me.MenuAddNewNCTransition.Size = New System.Drawing.Size(196, 22)
        Me.MenuAddNewNCTransition.Text = "New transition..."
        Me.MenuAddNewNCTransition.Visible = False
        '
        'MenuOpenTeachPendantTransition
        '
        Me.MenuOpenTeachPendantTransition.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.TeachPendant32_2
        Me.MenuOpenTeachPendantTransition.Name = "MenuOpenTeachPendantTransition"
        Me.MenuOpenTeachPendantTransition.Size = New System.Drawing.Size(196, 22)
        Me.MenuOpenTeachPendantTransition.Text = "Virtual teach pendant..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(193, 6)
        '
        'MenuAddNCHome
        '
        Me.MenuAddNCHome.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.AddNCHome32_1
        Me.MenuAddNCHome.Name = "MenuAddNCHome"
        Me.MenuAddNCHome.Size = New System.Drawing.Size(183, 26)
        Me.MenuAddNCHome.Text = "Add home position"
        '
        'MenuAddNCCommand
        '
        Me.MenuAddNCCommand.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.AddUserCommand32_1
        Me.MenuAddNCCommand.Name = "MenuAddNCCommand"
        Me.MenuAddNCCommand.Size = New System.Drawing.Size(183, 26)
        Me.MenuAddNCCommand.Text = "Add user command"
        '
        'LabOutputWorkplane
        '
        Me.LabOutputWorkplane.Location = New System.Drawing.Point(6, 35)
        Me.LabOutputWorkplane.Name = "LabOutputWorkplane"
        Me.LabOutputWorkplane.Size = New System.Drawing.Size(228, 16)
        Me.LabOutputWorkplane.TabIndex = 14
        Me.LabOutputWorkplane.Text = "Origin"
        Me.LabOutputWorkplane.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CboOrigin
        '
        Me.CboOrigin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CboOrigin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboOrigin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboOrigin.FormattingEnabled = True
        Me.CboOrigin.Location = New System.Drawing.Point(3, 52)
        Me.CboOrigin.Name = "CboOrigin"
        Me.CboOrigin.Size = New System.Drawing.Size(234, 24)
        Me.CboOrigin.TabIndex = 1
        '
        'LabWarning
        '
        Me.LabWarning.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabWarning.ForeColor = System.Drawing.Color.Red
        Me.LabWarning.Location = New System.Drawing.Point(2, 1)
        Me.LabWarning.Name = "LabWarning"
        Me.LabWarning.Size = New System.Drawing.Size(196, 38)
        Me.LabWarning.TabIndex = 86
        Me.LabWarning.Text = "Warning"
        Me.LabWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabNC
        '
        Me.TabNC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabNC.Controls.Add(Me.TabNcProgram)
        Me.TabNC.Controls.Add(Me.TabParameters)
        Me.TabNC.ImageList = Me.ImageList16
        Me.TabNC.Location = New System.Drawing.Point(0, 82)
        Me.TabNC.Name = "TabNC"
        Me.TabNC.SelectedIndex = 0
        Me.TabNC.Size = New System.Drawing.Size(289, 494)
        Me.TabNC.TabIndex = 3
        '
        'TabNcProgram
        '
        Me.TabNcProgram.Controls.Add(Me.SplitContainerItems)
        Me.TabNcProgram.ImageIndex = 0
        Me.TabNcProgram.Location = New System.Drawing.Point(4, 23)
        Me.TabNcProgram.Name = "TabNcProgram"
        Me.TabNcProgram.Padding = New System.Windows.Forms.Padding(3)
        Me.TabNcProgram.Size = New System.Drawing.Size(281, 467)
        Me.TabNcProgram.TabIndex = 0
        Me.TabNcProgram.Text = "NC program"
        Me.TabNcProgram.UseVisualStyleBackColor = True
        '
        'SplitContainerItems
        '
        Me.SplitContainerItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainerItems.IsSplitterFixed = True
        Me.SplitContainerItems.Location = New System.Drawing.Point(-2, 0)
        Me.SplitContainerItems.Name = "SplitContainerItems"
        Me.SplitContainerItems.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerItems.Panel1
        '
        Me.SplitContainerItems.Panel1.Controls.Add(Me.LabRightClickInfo)
        '
        'SplitContainerItems.Panel2
        '
        Me.SplitContainerItems.Panel2.Controls.Add(Me.FlowLayoutPanelNC)
        Me.SplitContainerItems.Size = New System.Drawing.Size(283, 467)
        Me.SplitContainerItems.SplitterDistance = 29
        Me.SplitContainerItems.SplitterWidth = 1
        Me.SplitContainerItems.TabIndex = 95
        '
        'LabRightClickInfo
        '
        Me.LabRightClickInfo.ContextMenuStrip = Me.MenuAddNCEntity
        Me.LabRightClickInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabRightClickInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabRightClickInfo.ForeColor = System.Drawing.Color.LightBlue
        Me.LabRightClickInfo.Location = New System.Drawing.Point(0, 0)
        Me.LabRightClickInfo.Name = "LabRightClickInfo"
        Me.LabRightClickInfo.Size = New System.Drawing.Size(283, 29)
        Me.LabRightClickInfo.TabIndex = 94
        Me.LabRightClickInfo.Text = "Right click in the area below to add an entity..."
        '
        'TabParameters
        '
        Me.TabParameters.Controls.Add(Me.CboOverlay)
        Me.TabParameters.Controls.Add(Me.ChkDeleteOutputDirBeforeWriting)
        Me.TabParameters.Controls.Add(Me.ChkCreateProgramInSubFolder)
        Me.TabParameters.Controls.Add(Me.LabPPUsed)
        Me.TabParameters.Controls.Add(Me.TxtOverlay)
        Me.TabParameters.Controls.Add(Me.ListParameters)
        Me.TabParameters.ImageIndex = 1
        Me.TabParameters.Location = New System.Drawing.Point(4, 23)
        Me.TabParameters.Name = "TabParameters"
        Me.TabParameters.Padding = New System.Windows.Forms.Padding(3)
        Me.TabParameters.Size = New System.Drawing.Size(281, 467)
        Me.TabParameters.TabIndex = 1
        Me.TabParameters.Text = "Parameters"
        Me.TabParameters.UseVisualStyleBackColor = True
        '
        'CboOverlay
        '
        Me.CboOverlay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboOverlay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboOverlay.FormattingEnabled = True
        Me.CboOverlay.Items.AddRange(New Object() {"LOW", "MEDIUM", "HIGH", "AUTO", "STATIC"})
        Me.CboOverlay.Location = New System.Drawing.Point(72, 84)
        Me.CboOverlay.Name = "CboOverlay"
        Me.CboOverlay.Size = New System.Drawing.Size(133, 23)
        Me.CboOverlay.TabIndex = 1
        Me.CboOverlay.Visible = False
        '
        'ChkDeleteOutputDirBeforeWriting
        '
        Me.ChkDeleteOutputDirBeforeWriting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkDeleteOutputDirBeforeWriting.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkDeleteOutputDirBeforeWriting.Enabled = False
        Me.ChkDeleteOutputDirBeforeWriting.Location = New System.Drawing.Point(2, 448)
        Me.ChkDeleteOutputDirBeforeWriting.Name = "ChkDeleteOutputDirBeforeWriting"
        Me.ChkDeleteOutputDirBeforeWriting.Size = New System.Drawing.Size(274, 17)
        Me.ChkDeleteOutputDirBeforeWriting.TabIndex = 92
        Me.ChkDeleteOutputDirBeforeWriting.Text = "Delete existing sub folder"
        Me.ChkDeleteOutputDirBeforeWriting.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkDeleteOutputDirBeforeWriting.UseVisualStyleBackColor = True
        '
        'ChkCreateProgramInSubFolder
        '
        Me.ChkCreateProgramInSubFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkCreateProgramInSubFolder.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkCreateProgramInSubFolder.Location = New System.Drawing.Point(2, 429)
        Me.ChkCreateProgramInSubFolder.Name = "ChkCreateProgramInSubFolder"
        Me.ChkCreateProgramInSubFolder.Size = New System.Drawing.Size(274, 17)
        Me.ChkCreateProgramInSubFolder.TabIndex = 89
        Me.ChkCreateProgramInSubFolder.Text = "Create in a sub folder"
        Me.ChkCreateProgramInSubFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkCreateProgramInSubFolder.UseVisualStyleBackColor = True
        '
        'LabPPUsed
        '
        Me.LabPPUsed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabPPUsed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabPPUsed.ForeColor = System.Drawing.Color.DarkGray
        Me.LabPPUsed.Location = New System.Drawing.Point(2, 2)
        Me.LabPPUsed.Name = "LabPPUsed"
        Me.LabPPUsed.Size = New System.Drawing.Size(277, 16)
        Me.LabPPUsed.TabIndex = 91
        Me.LabPPUsed.Text = "..."
        Me.LabPPUsed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtOverlay
        '
        Me.TxtOverlay.AllowSpace = False
        Me.TxtOverlay.EvaluateExpression = False
        Me.TxtOverlay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOverlay.IsNumericalOnly = False
        Me.TxtOverlay.Location = New System.Drawing.Point(72, 56)
        Me.TxtOverlay.Name = "TxtOverlay"
        Me.TxtOverlay.Size = New System.Drawing.Size(133, 22)
        Me.TxtOverlay.TabIndex = 0
        Me.TxtOverlay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtOverlay.Visible = False
        '
        'ListParameters
        '
        Me.ListParameters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListParameters.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnParameter, Me.ColumnValue, Me.ColumnUnit})
        Me.ListParameters.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListParameters.FullRowSelect = True
        Me.ListParameters.GridLines = True
        Me.ListParameters.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListParameters.HideSelection = False
        Me.ListParameters.Location = New System.Drawing.Point(0, 22)
        Me.ListParameters.MultiSelect = False
        Me.ListParameters.Name = "ListParameters"
        Me.ListParameters.Size = New System.Drawing.Size(279, 401)
        Me.ListParameters.TabIndex = 2
        Me.ListParameters.UseCompatibleStateImageBehavior = False
        Me.ListParameters.View = System.Windows.Forms.View.Details
        '
        'ColumnParameter
        '
        Me.ColumnParameter.Text = "Parameter"
        Me.ColumnParameter.Width = 139
        '
        'ColumnValue
        '
        Me.ColumnValue.Text = "Value"
        Me.ColumnValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnValue.Width = 85
        '
        'ColumnUnit
        '
        Me.ColumnUnit.Text = "Unit"
        Me.ColumnUnit.Width = 51
        '
        'ImageList16
        '
        Me.ImageList16.ImageStream = CType(resources.GetObject("ImageList16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList16.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList16.Images.SetKeyName(0, "NcProgram16.png")
        Me.ImageList16.Images.SetKeyName(1, "Chart16_1.png")
        Me.ImageList16.Images.SetKeyName(2, "Toolpath16.png")
        Me.ImageList16.Images.SetKeyName(3, "Nc16.png")
        '
        'LabProgress
        '
        Me.LabProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabProgress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabProgress.Location = New System.Drawing.Point(4, 622)
        Me.LabProgress.Name = "LabProgress"
        Me.LabProgress.Size = New System.Drawing.Size(278, 18)
        Me.LabProgress.TabIndex = 8
        Me.LabProgress.Text = "..."
        Me.LabProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtName
        '
        Me.TxtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtName.ForeColor = System.Drawing.Color.LightBlue
        Me.TxtName.Location = New System.Drawing.Point(3, 7)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(281, 22)
        Me.TxtName.TabIndex = 0
        Me.TxtName.Text = "Program name"
        Me.TxtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ButCheckLinks)
        Me.GroupBox1.Location = New System.Drawing.Point(22, 357)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 139)
        Me.GroupBox1.TabIndex = 96
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "NOT VISIBLE"
        Me.GroupBox1.Visible = False
        '
        'ButCheckLinks
        '
        Me.ButCheckLinks.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButCheckLinks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButCheckLinks.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.CheckLinks32_2
        Me.ButCheckLinks.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButCheckLinks.Location = New System.Drawing.Point(6, 51)
        Me.ButCheckLinks.Name = "ButCheckLinks"
        Me.ButCheckLinks.Size = New System.Drawing.Size(42, 42)
        Me.ButCheckLinks.TabIndex = 95
        Me.ButCheckLinks.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButCheckLinks.UseVisualStyleBackColor = True
        Me.ButCheckLinks.Visible = False
        '
        'PnlWarning
        '
        Me.PnlWarning.Controls.Add(Me.ButReloadPostprocessor)
        Me.PnlWarning.Controls.Add(Me.LabWarning)
        Me.PnlWarning.Location = New System.Drawing.Point(41, 236)
        Me.PnlWarning.Name = "PnlWarning"
        Me.PnlWarning.Size = New System.Drawing.Size(200, 100)
        Me.PnlWarning.TabIndex = 95
        Me.PnlWarning.Visible = False
        '
        'ButReloadPostprocessor
        '
        Me.ButReloadPostprocessor.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButReloadPostprocessor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButReloadPostprocessor.Location = New System.Drawing.Point(12, 49)
        Me.ButReloadPostprocessor.Name = "ButReloadPostprocessor"
        Me.ButReloadPostprocessor.Size = New System.Drawing.Size(173, 46)
        Me.ButReloadPostprocessor.TabIndex = 87
        Me.ButReloadPostprocessor.Text = "Retry"
        Me.ButReloadPostprocessor.UseVisualStyleBackColor = True
        '
        'ButDisplayFixtureOffsetDatabase
        '
        Me.ButDisplayFixtureOffsetDatabase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButDisplayFixtureOffsetDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButDisplayFixtureOffsetDatabase.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.FixtureOffsetDatabase32_1
        Me.ButDisplayFixtureOffsetDatabase.Location = New System.Drawing.Point(243, 35)
        Me.ButDisplayFixtureOffsetDatabase.Name = "ButDisplayFixtureOffsetDatabase"
        Me.ButDisplayFixtureOffsetDatabase.Size = New System.Drawing.Size(42, 42)
        Me.ButDisplayFixtureOffsetDatabase.TabIndex = 2
        Me.ButDisplayFixtureOffsetDatabase.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButDisplayFixtureOffsetDatabase.UseVisualStyleBackColor = True
        '
        'ButNcProgramNew
        '
        Me.ButNcProgramNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButNcProgramNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButNcProgramNew.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.NCProgramNew32_1
        Me.ButNcProgramNew.Location = New System.Drawing.Point(0, 580)
        Me.ButNcProgramNew.Name = "ButNcProgramNew"
        Me.ButNcProgramNew.Size = New System.Drawing.Size(42, 42)
        Me.ButNcProgramNew.TabIndex = 4
        Me.ButNcProgramNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButNcProgramNew.UseVisualStyleBackColor = True
        '
        'ButNcProgramOpen
        '
        Me.ButNcProgramOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButNcProgramOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButNcProgramOpen.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.NCProgramOpen32_1
        Me.ButNcProgramOpen.Location = New System.Drawing.Point(42, 580)
        Me.ButNcProgramOpen.Name = "ButNcProgramOpen"
        Me.ButNcProgramOpen.Size = New System.Drawing.Size(42, 42)
        Me.ButNcProgramOpen.TabIndex = 5
        Me.ButNcProgramOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButNcProgramOpen.UseVisualStyleBackColor = True
        '
        'ButNcProgramSave
        '
        Me.ButNcProgramSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButNcProgramSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButNcProgramSave.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.NCProgramSave32_1
        Me.ButNcProgramSave.Location = New System.Drawing.Point(84, 580)
        Me.ButNcProgramSave.Name = "ButNcProgramSave"
        Me.ButNcProgramSave.Size = New System.Drawing.Size(42, 42)
        Me.ButNcProgramSave.TabIndex = 6
        Me.ButNcProgramSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButNcProgramSave.UseVisualStyleBackColor = True
        '
        'ButNCProgramWrite
        '
        Me.ButNCProgramWrite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButNCProgramWrite.Enabled = False
        Me.ButNCProgramWrite.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButNCProgramWrite.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.NCProgramWrite32_1
        Me.ButNCProgramWrite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButNCProgramWrite.Location = New System.Drawing.Point(129, 580)
        Me.ButNCProgramWrite.Name = "ButNCProgramWrite"
        Me.ButNCProgramWrite.Size = New System.Drawing.Size(157, 42)
        Me.ButNCProgramWrite.TabIndex = 7
        Me.ButNCProgramWrite.Text = "  Write Robot NC program"
        Me.ButNCProgramWrite.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButNCProgramWrite.UseVisualStyleBackColor = True
        '
        'MenuNCProgram
        '
        Me.MenuNCProgram.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuNCProgram.Name = "MenuAddNCEntity"
        Me.MenuNCProgram.Size = New System.Drawing.Size(153, 26)
        '
        'usrPRIPost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ButDisplayFixtureOffsetDatabase)
        Me.Controls.Add(Me.PnlWarning)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButNcProgramNew)
        Me.Controls.Add(Me.ButNcProgramOpen)
        Me.Controls.Add(Me.ButNcProgramSave)
        Me.Controls.Add(Me.TxtName)
        Me.Controls.Add(Me.TabNC)
        Me.Controls.Add(Me.ButNCProgramWrite)
        Me.Controls.Add(Me.CboOrigin)
        Me.Controls.Add(Me.LabProgress)
        Me.Controls.Add(Me.LabOutputWorkplane)
        Me.Name = "usrPRIPost"
        Me.Size = New System.Drawing.Size(287, 641)
        Me.MenuAddNCEntity.ResumeLayout(False)
        Me.TabNC.ResumeLayout(False)
        Me.TabNcProgram.ResumeLayout(False)
        Me.SplitContainerItems.Panel1.ResumeLayout(False)
        Me.SplitContainerItems.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerItems.ResumeLayout(False)
        Me.TabParameters.ResumeLayout(False)
        Me.TabParameters.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.PnlWarning.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
