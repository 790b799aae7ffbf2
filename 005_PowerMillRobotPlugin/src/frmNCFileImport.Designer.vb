<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNCFileImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNCFileImport))
        Me.ButClose = New System.Windows.Forms.Button()
        Me.ButTapeFile = New System.Windows.Forms.Button()
        Me.TxtTapeFile = New System.Windows.Forms.TextBox()
        Me.RadToolAxis = New System.Windows.Forms.RadioButton()
        Me.RadMachineAxes = New System.Windows.Forms.RadioButton()
        Me.GrpAxisType = New System.Windows.Forms.GroupBox()
        Me.LabTapeFile = New System.Windows.Forms.Label()
        Me.ButImport = New System.Windows.Forms.Button()
        Me.CboTool = New System.Windows.Forms.ComboBox()
        Me.LabTool = New System.Windows.Forms.Label()
        Me.LabPlungeDetection = New System.Windows.Forms.Label()
        Me.LabCutDetection = New System.Windows.Forms.Label()
        Me.LabSkimDetection = New System.Windows.Forms.Label()
        Me.GrpMoveTypeDetection = New System.Windows.Forms.GroupBox()
        Me.TxtPlungeDetection = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtCutDetection = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSkimDetection = New PowerMillRobotPlugin.TextBoxEx()
        Me.ChkMoveTypeDetection = New System.Windows.Forms.CheckBox()
        Me.GrpOptions = New System.Windows.Forms.GroupBox()
        Me.GrpPointParameters = New System.Windows.Forms.GroupBox()
        Me.ChkAddPointParameters = New System.Windows.Forms.CheckBox()
        Me.GrpFeedrates = New System.Windows.Forms.GroupBox()
        Me.TxtPlunge = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtSkim = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabSkim = New System.Windows.Forms.Label()
        Me.LabPlunge = New System.Windows.Forms.Label()
        Me.TxtCut = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabCut = New System.Windows.Forms.Label()
        Me.GrpSpindle = New System.Windows.Forms.GroupBox()
        Me.TxtSpindleSpeed = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabSpindleSpeed = New System.Windows.Forms.Label()
        Me.TxtPreview = New System.Windows.Forms.RichTextBox()
        Me.PnlPreview = New System.Windows.Forms.Panel()
        Me.LabWorkplane = New System.Windows.Forms.Label()
        Me.CboWorkplane = New System.Windows.Forms.ComboBox()
        Me.GrpAxisType.SuspendLayout()
        Me.GrpMoveTypeDetection.SuspendLayout()
        Me.GrpOptions.SuspendLayout()
        Me.GrpPointParameters.SuspendLayout()
        Me.GrpFeedrates.SuspendLayout()
        Me.GrpSpindle.SuspendLayout()
        Me.PnlPreview.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButClose
        '
        Me.ButClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButClose.Location = New System.Drawing.Point(491, 458)
        Me.ButClose.Name = "ButClose"
        Me.ButClose.Size = New System.Drawing.Size(85, 40)
        Me.ButClose.TabIndex = 6
        Me.ButClose.Text = "Close"
        Me.ButClose.UseVisualStyleBackColor = True
        '
        'ButTapeFile
        '
        Me.ButTapeFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButTapeFile.Location = New System.Drawing.Point(539, 23)
        Me.ButTapeFile.Name = "ButTapeFile"
        Me.ButTapeFile.Size = New System.Drawing.Size(37, 22)
        Me.ButTapeFile.TabIndex = 1
        Me.ButTapeFile.Text = "..."
        Me.ButTapeFile.UseVisualStyleBackColor = True
        '
        'TxtTapeFile
        '
        Me.TxtTapeFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtTapeFile.Location = New System.Drawing.Point(8, 24)
        Me.TxtTapeFile.Name = "TxtTapeFile"
        Me.TxtTapeFile.ReadOnly = True
        Me.TxtTapeFile.Size = New System.Drawing.Size(525, 20)
        Me.TxtTapeFile.TabIndex = 0
        '
        'RadToolAxis
        '
        Me.RadToolAxis.Checked = True
        Me.RadToolAxis.ForeColor = System.Drawing.Color.Black
        Me.RadToolAxis.Location = New System.Drawing.Point(10, 19)
        Me.RadToolAxis.Name = "RadToolAxis"
        Me.RadToolAxis.Size = New System.Drawing.Size(152, 17)
        Me.RadToolAxis.TabIndex = 13
        Me.RadToolAxis.TabStop = True
        Me.RadToolAxis.Text = "Tool axis"
        Me.RadToolAxis.UseVisualStyleBackColor = True
        '
        'RadMachineAxes
        '
        Me.RadMachineAxes.ForeColor = System.Drawing.Color.Black
        Me.RadMachineAxes.Location = New System.Drawing.Point(10, 42)
        Me.RadMachineAxes.Name = "RadMachineAxes"
        Me.RadMachineAxes.Size = New System.Drawing.Size(152, 17)
        Me.RadMachineAxes.TabIndex = 13
        Me.RadMachineAxes.Text = "Machine axes"
        Me.RadMachineAxes.UseVisualStyleBackColor = True
        '
        'GrpAxisType
        '
        Me.GrpAxisType.Controls.Add(Me.RadMachineAxes)
        Me.GrpAxisType.Controls.Add(Me.RadToolAxis)
        Me.GrpAxisType.ForeColor = System.Drawing.Color.Blue
        Me.GrpAxisType.Location = New System.Drawing.Point(6, 17)
        Me.GrpAxisType.Name = "GrpAxisType"
        Me.GrpAxisType.Size = New System.Drawing.Size(166, 68)
        Me.GrpAxisType.TabIndex = 0
        Me.GrpAxisType.TabStop = False
        Me.GrpAxisType.Text = "NC file format"
        '
        'LabTapeFile
        '
        Me.LabTapeFile.ForeColor = System.Drawing.Color.Blue
        Me.LabTapeFile.Location = New System.Drawing.Point(8, 8)
        Me.LabTapeFile.Name = "LabTapeFile"
        Me.LabTapeFile.Size = New System.Drawing.Size(364, 15)
        Me.LabTapeFile.TabIndex = 15
        Me.LabTapeFile.Text = "NC file path"
        '
        'ButImport
        '
        Me.ButImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButImport.Enabled = False
        Me.ButImport.Image = My.Resources.resIcon.TapeFileImport32_1
        Me.ButImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButImport.Location = New System.Drawing.Point(302, 458)
        Me.ButImport.Name = "ButImport"
        Me.ButImport.Size = New System.Drawing.Size(183, 40)
        Me.ButImport.TabIndex = 5
        Me.ButImport.Text = "Import"
        Me.ButImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButImport.UseVisualStyleBackColor = True
        '
        'CboTool
        '
        Me.CboTool.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CboTool.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboTool.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboTool.FormattingEnabled = True
        Me.CboTool.Location = New System.Drawing.Point(8, 382)
        Me.CboTool.Name = "CboTool"
        Me.CboTool.Size = New System.Drawing.Size(383, 24)
        Me.CboTool.TabIndex = 2
        '
        'LabTool
        '
        Me.LabTool.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabTool.ForeColor = System.Drawing.Color.Blue
        Me.LabTool.Location = New System.Drawing.Point(8, 366)
        Me.LabTool.Name = "LabTool"
        Me.LabTool.Size = New System.Drawing.Size(364, 15)
        Me.LabTool.TabIndex = 18
        Me.LabTool.Text = "Tool"
        '
        'LabPlungeDetection
        '
        Me.LabPlungeDetection.ForeColor = System.Drawing.Color.Black
        Me.LabPlungeDetection.Location = New System.Drawing.Point(2, 44)
        Me.LabPlungeDetection.Name = "LabPlungeDetection"
        Me.LabPlungeDetection.Size = New System.Drawing.Size(97, 20)
        Me.LabPlungeDetection.TabIndex = 20
        Me.LabPlungeDetection.Text = "Plunge"
        Me.LabPlungeDetection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabCutDetection
        '
        Me.LabCutDetection.ForeColor = System.Drawing.Color.Black
        Me.LabCutDetection.Location = New System.Drawing.Point(2, 20)
        Me.LabCutDetection.Name = "LabCutDetection"
        Me.LabCutDetection.Size = New System.Drawing.Size(97, 20)
        Me.LabCutDetection.TabIndex = 20
        Me.LabCutDetection.Text = "Cut"
        Me.LabCutDetection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabSkimDetection
        '
        Me.LabSkimDetection.ForeColor = System.Drawing.Color.Black
        Me.LabSkimDetection.Location = New System.Drawing.Point(2, 68)
        Me.LabSkimDetection.Name = "LabSkimDetection"
        Me.LabSkimDetection.Size = New System.Drawing.Size(97, 20)
        Me.LabSkimDetection.TabIndex = 20
        Me.LabSkimDetection.Text = "Skim"
        Me.LabSkimDetection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpMoveTypeDetection
        '
        Me.GrpMoveTypeDetection.Controls.Add(Me.TxtPlungeDetection)
        Me.GrpMoveTypeDetection.Controls.Add(Me.TxtCutDetection)
        Me.GrpMoveTypeDetection.Controls.Add(Me.TxtSkimDetection)
        Me.GrpMoveTypeDetection.Controls.Add(Me.LabSkimDetection)
        Me.GrpMoveTypeDetection.Controls.Add(Me.LabPlungeDetection)
        Me.GrpMoveTypeDetection.Controls.Add(Me.LabCutDetection)
        Me.GrpMoveTypeDetection.Enabled = False
        Me.GrpMoveTypeDetection.ForeColor = System.Drawing.Color.Blue
        Me.GrpMoveTypeDetection.Location = New System.Drawing.Point(6, 92)
        Me.GrpMoveTypeDetection.Name = "GrpMoveTypeDetection"
        Me.GrpMoveTypeDetection.Size = New System.Drawing.Size(166, 94)
        Me.GrpMoveTypeDetection.TabIndex = 2
        Me.GrpMoveTypeDetection.TabStop = False
        '
        'TxtPlungeDetection
        '
        Me.TxtPlungeDetection.AllowSpace = False
        Me.TxtPlungeDetection.EvaluateExpression = True
        Me.TxtPlungeDetection.IsNumericalOnly = True
        Me.TxtPlungeDetection.Location = New System.Drawing.Point(102, 44)
        Me.TxtPlungeDetection.Name = "TxtPlungeDetection"
        Me.TxtPlungeDetection.Size = New System.Drawing.Size(58, 20)
        Me.TxtPlungeDetection.TabIndex = 1
        Me.TxtPlungeDetection.Text = "0"
        Me.TxtPlungeDetection.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtCutDetection
        '
        Me.TxtCutDetection.AllowSpace = False
        Me.TxtCutDetection.EvaluateExpression = True
        Me.TxtCutDetection.IsNumericalOnly = True
        Me.TxtCutDetection.Location = New System.Drawing.Point(102, 20)
        Me.TxtCutDetection.Name = "TxtCutDetection"
        Me.TxtCutDetection.Size = New System.Drawing.Size(58, 20)
        Me.TxtCutDetection.TabIndex = 0
        Me.TxtCutDetection.Text = "0"
        Me.TxtCutDetection.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtSkimDetection
        '
        Me.TxtSkimDetection.AllowSpace = False
        Me.TxtSkimDetection.EvaluateExpression = True
        Me.TxtSkimDetection.IsNumericalOnly = True
        Me.TxtSkimDetection.Location = New System.Drawing.Point(102, 68)
        Me.TxtSkimDetection.Name = "TxtSkimDetection"
        Me.TxtSkimDetection.Size = New System.Drawing.Size(58, 20)
        Me.TxtSkimDetection.TabIndex = 2
        Me.TxtSkimDetection.Text = "0"
        Me.TxtSkimDetection.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ChkMoveTypeDetection
        '
        Me.ChkMoveTypeDetection.AutoSize = True
        Me.ChkMoveTypeDetection.ForeColor = System.Drawing.Color.Blue
        Me.ChkMoveTypeDetection.Location = New System.Drawing.Point(14, 91)
        Me.ChkMoveTypeDetection.Name = "ChkMoveTypeDetection"
        Me.ChkMoveTypeDetection.Size = New System.Drawing.Size(115, 17)
        Me.ChkMoveTypeDetection.TabIndex = 1
        Me.ChkMoveTypeDetection.Text = "Detect move types"
        Me.ChkMoveTypeDetection.UseVisualStyleBackColor = True
        '
        'GrpOptions
        '
        Me.GrpOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpOptions.Controls.Add(Me.GrpPointParameters)
        Me.GrpOptions.Controls.Add(Me.GrpFeedrates)
        Me.GrpOptions.Controls.Add(Me.GrpSpindle)
        Me.GrpOptions.Controls.Add(Me.GrpAxisType)
        Me.GrpOptions.Controls.Add(Me.ChkMoveTypeDetection)
        Me.GrpOptions.Controls.Add(Me.GrpMoveTypeDetection)
        Me.GrpOptions.Enabled = False
        Me.GrpOptions.ForeColor = System.Drawing.Color.Blue
        Me.GrpOptions.Location = New System.Drawing.Point(397, 49)
        Me.GrpOptions.Name = "GrpOptions"
        Me.GrpOptions.Size = New System.Drawing.Size(178, 403)
        Me.GrpOptions.TabIndex = 4
        Me.GrpOptions.TabStop = False
        Me.GrpOptions.Text = "Options"
        '
        'GrpPointParameters
        '
        Me.GrpPointParameters.Controls.Add(Me.ChkAddPointParameters)
        Me.GrpPointParameters.ForeColor = System.Drawing.Color.Blue
        Me.GrpPointParameters.Location = New System.Drawing.Point(6, 344)
        Me.GrpPointParameters.Name = "GrpPointParameters"
        Me.GrpPointParameters.Size = New System.Drawing.Size(166, 55)
        Me.GrpPointParameters.TabIndex = 5
        Me.GrpPointParameters.TabStop = False
        Me.GrpPointParameters.Text = "Point parameters"
        '
        'ChkAddPointParameters
        '
        Me.ChkAddPointParameters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkAddPointParameters.ForeColor = System.Drawing.Color.Black
        Me.ChkAddPointParameters.Location = New System.Drawing.Point(6, 19)
        Me.ChkAddPointParameters.Name = "ChkAddPointParameters"
        Me.ChkAddPointParameters.Size = New System.Drawing.Size(154, 32)
        Me.ChkAddPointParameters.TabIndex = 0
        Me.ChkAddPointParameters.Text = "Apply points parameters"
        Me.ChkAddPointParameters.UseVisualStyleBackColor = True
        '
        'GrpFeedrates
        '
        Me.GrpFeedrates.Controls.Add(Me.TxtPlunge)
        Me.GrpFeedrates.Controls.Add(Me.TxtSkim)
        Me.GrpFeedrates.Controls.Add(Me.LabSkim)
        Me.GrpFeedrates.Controls.Add(Me.LabPlunge)
        Me.GrpFeedrates.Controls.Add(Me.TxtCut)
        Me.GrpFeedrates.Controls.Add(Me.LabCut)
        Me.GrpFeedrates.ForeColor = System.Drawing.Color.Blue
        Me.GrpFeedrates.Location = New System.Drawing.Point(6, 244)
        Me.GrpFeedrates.Name = "GrpFeedrates"
        Me.GrpFeedrates.Size = New System.Drawing.Size(166, 94)
        Me.GrpFeedrates.TabIndex = 4
        Me.GrpFeedrates.TabStop = False
        Me.GrpFeedrates.Text = "Feed rates"
        '
        'TxtPlunge
        '
        Me.TxtPlunge.AllowSpace = False
        Me.TxtPlunge.EvaluateExpression = True
        Me.TxtPlunge.IsNumericalOnly = True
        Me.TxtPlunge.Location = New System.Drawing.Point(102, 44)
        Me.TxtPlunge.Name = "TxtPlunge"
        Me.TxtPlunge.Size = New System.Drawing.Size(58, 20)
        Me.TxtPlunge.TabIndex = 1
        Me.TxtPlunge.Text = "0"
        Me.TxtPlunge.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtSkim
        '
        Me.TxtSkim.AllowSpace = False
        Me.TxtSkim.EvaluateExpression = True
        Me.TxtSkim.IsNumericalOnly = True
        Me.TxtSkim.Location = New System.Drawing.Point(102, 68)
        Me.TxtSkim.Name = "TxtSkim"
        Me.TxtSkim.Size = New System.Drawing.Size(58, 20)
        Me.TxtSkim.TabIndex = 2
        Me.TxtSkim.Text = "0"
        Me.TxtSkim.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabSkim
        '
        Me.LabSkim.ForeColor = System.Drawing.Color.Black
        Me.LabSkim.Location = New System.Drawing.Point(2, 68)
        Me.LabSkim.Name = "LabSkim"
        Me.LabSkim.Size = New System.Drawing.Size(97, 20)
        Me.LabSkim.TabIndex = 20
        Me.LabSkim.Text = "Skim"
        Me.LabSkim.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabPlunge
        '
        Me.LabPlunge.ForeColor = System.Drawing.Color.Black
        Me.LabPlunge.Location = New System.Drawing.Point(2, 44)
        Me.LabPlunge.Name = "LabPlunge"
        Me.LabPlunge.Size = New System.Drawing.Size(97, 20)
        Me.LabPlunge.TabIndex = 20
        Me.LabPlunge.Text = "Plunge"
        Me.LabPlunge.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtCut
        '
        Me.TxtCut.AllowSpace = False
        Me.TxtCut.EvaluateExpression = True
        Me.TxtCut.IsNumericalOnly = True
        Me.TxtCut.Location = New System.Drawing.Point(102, 20)
        Me.TxtCut.Name = "TxtCut"
        Me.TxtCut.Size = New System.Drawing.Size(58, 20)
        Me.TxtCut.TabIndex = 0
        Me.TxtCut.Text = "0"
        Me.TxtCut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabCut
        '
        Me.LabCut.ForeColor = System.Drawing.Color.Black
        Me.LabCut.Location = New System.Drawing.Point(2, 20)
        Me.LabCut.Name = "LabCut"
        Me.LabCut.Size = New System.Drawing.Size(97, 20)
        Me.LabCut.TabIndex = 20
        Me.LabCut.Text = "Cut"
        Me.LabCut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpSpindle
        '
        Me.GrpSpindle.Controls.Add(Me.TxtSpindleSpeed)
        Me.GrpSpindle.Controls.Add(Me.LabSpindleSpeed)
        Me.GrpSpindle.ForeColor = System.Drawing.Color.Blue
        Me.GrpSpindle.Location = New System.Drawing.Point(6, 192)
        Me.GrpSpindle.Name = "GrpSpindle"
        Me.GrpSpindle.Size = New System.Drawing.Size(166, 46)
        Me.GrpSpindle.TabIndex = 3
        Me.GrpSpindle.TabStop = False
        Me.GrpSpindle.Text = "Spindle"
        '
        'TxtSpindleSpeed
        '
        Me.TxtSpindleSpeed.AllowSpace = False
        Me.TxtSpindleSpeed.EvaluateExpression = True
        Me.TxtSpindleSpeed.IsNumericalOnly = True
        Me.TxtSpindleSpeed.Location = New System.Drawing.Point(102, 20)
        Me.TxtSpindleSpeed.Name = "TxtSpindleSpeed"
        Me.TxtSpindleSpeed.Size = New System.Drawing.Size(58, 20)
        Me.TxtSpindleSpeed.TabIndex = 0
        Me.TxtSpindleSpeed.Text = "0"
        Me.TxtSpindleSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabSpindleSpeed
        '
        Me.LabSpindleSpeed.ForeColor = System.Drawing.Color.Black
        Me.LabSpindleSpeed.Location = New System.Drawing.Point(2, 20)
        Me.LabSpindleSpeed.Name = "LabSpindleSpeed"
        Me.LabSpindleSpeed.Size = New System.Drawing.Size(97, 20)
        Me.LabSpindleSpeed.TabIndex = 20
        Me.LabSpindleSpeed.Text = "Spindle speed"
        Me.LabSpindleSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtPreview
        '
        Me.TxtPreview.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtPreview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtPreview.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPreview.Location = New System.Drawing.Point(0, 0)
        Me.TxtPreview.Name = "TxtPreview"
        Me.TxtPreview.ReadOnly = True
        Me.TxtPreview.Size = New System.Drawing.Size(362, 305)
        Me.TxtPreview.TabIndex = 0
        Me.TxtPreview.Text = ""
        Me.TxtPreview.WordWrap = False
        '
        'PnlPreview
        '
        Me.PnlPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlPreview.Controls.Add(Me.TxtPreview)
        Me.PnlPreview.Location = New System.Drawing.Point(27, 50)
        Me.PnlPreview.Name = "PnlPreview"
        Me.PnlPreview.Size = New System.Drawing.Size(364, 307)
        Me.PnlPreview.TabIndex = 25
        '
        'LabWorkplane
        '
        Me.LabWorkplane.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabWorkplane.ForeColor = System.Drawing.Color.Blue
        Me.LabWorkplane.Location = New System.Drawing.Point(8, 412)
        Me.LabWorkplane.Name = "LabWorkplane"
        Me.LabWorkplane.Size = New System.Drawing.Size(364, 15)
        Me.LabWorkplane.TabIndex = 27
        Me.LabWorkplane.Text = "Workplane"
        '
        'CboWorkplane
        '
        Me.CboWorkplane.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CboWorkplane.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboWorkplane.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboWorkplane.FormattingEnabled = True
        Me.CboWorkplane.Location = New System.Drawing.Point(8, 428)
        Me.CboWorkplane.Name = "CboWorkplane"
        Me.CboWorkplane.Size = New System.Drawing.Size(383, 24)
        Me.CboWorkplane.TabIndex = 3
        '
        'frmNCFileImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButClose
        Me.ClientSize = New System.Drawing.Size(584, 506)
        Me.Controls.Add(Me.CboWorkplane)
        Me.Controls.Add(Me.PnlPreview)
        Me.Controls.Add(Me.GrpOptions)
        Me.Controls.Add(Me.ButImport)
        Me.Controls.Add(Me.ButClose)
        Me.Controls.Add(Me.CboTool)
        Me.Controls.Add(Me.TxtTapeFile)
        Me.Controls.Add(Me.ButTapeFile)
        Me.Controls.Add(Me.LabWorkplane)
        Me.Controls.Add(Me.LabTool)
        Me.Controls.Add(Me.LabTapeFile)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(450, 545)
        Me.Name = "frmNCFileImport"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "NC file import"
        Me.GrpAxisType.ResumeLayout(False)
        Me.GrpMoveTypeDetection.ResumeLayout(False)
        Me.GrpMoveTypeDetection.PerformLayout()
        Me.GrpOptions.ResumeLayout(False)
        Me.GrpOptions.PerformLayout()
        Me.GrpPointParameters.ResumeLayout(False)
        Me.GrpFeedrates.ResumeLayout(False)
        Me.GrpFeedrates.PerformLayout()
        Me.GrpSpindle.ResumeLayout(False)
        Me.GrpSpindle.PerformLayout()
        Me.PnlPreview.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButImport As System.Windows.Forms.Button
    Friend WithEvents ButClose As System.Windows.Forms.Button
    Friend WithEvents ButTapeFile As System.Windows.Forms.Button
    Friend WithEvents TxtTapeFile As System.Windows.Forms.TextBox
    Friend WithEvents RadToolAxis As System.Windows.Forms.RadioButton
    Friend WithEvents RadMachineAxes As System.Windows.Forms.RadioButton
    Friend WithEvents GrpAxisType As System.Windows.Forms.GroupBox
    Friend WithEvents LabTapeFile As System.Windows.Forms.Label
    Friend WithEvents CboTool As System.Windows.Forms.ComboBox
    Friend WithEvents LabTool As System.Windows.Forms.Label
    Friend WithEvents TxtPlungeDetection As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabPlungeDetection As System.Windows.Forms.Label
    Friend WithEvents TxtCutDetection As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabCutDetection As System.Windows.Forms.Label
    Friend WithEvents TxtSkimDetection As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabSkimDetection As System.Windows.Forms.Label
    Friend WithEvents GrpMoveTypeDetection As System.Windows.Forms.GroupBox
    Friend WithEvents ChkMoveTypeDetection As System.Windows.Forms.CheckBox
    Friend WithEvents GrpOptions As System.Windows.Forms.GroupBox
    Friend WithEvents TxtPreview As System.Windows.Forms.RichTextBox
    Friend WithEvents PnlPreview As System.Windows.Forms.Panel
    Friend WithEvents LabWorkplane As System.Windows.Forms.Label
    Friend WithEvents CboWorkplane As System.Windows.Forms.ComboBox
    Friend WithEvents TxtSpindleSpeed As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabSpindleSpeed As System.Windows.Forms.Label
    Friend WithEvents GrpFeedrates As System.Windows.Forms.GroupBox
    Friend WithEvents TxtPlunge As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtCut As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtSkim As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabSkim As System.Windows.Forms.Label
    Friend WithEvents LabCut As System.Windows.Forms.Label
    Friend WithEvents LabPlunge As System.Windows.Forms.Label
    Friend WithEvents GrpSpindle As System.Windows.Forms.GroupBox
    Friend WithEvents GrpPointParameters As System.Windows.Forms.GroupBox
    Friend WithEvents ChkAddPointParameters As System.Windows.Forms.CheckBox
End Class
