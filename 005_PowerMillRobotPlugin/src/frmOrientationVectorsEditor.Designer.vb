<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrientationVectorsEditor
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrientationVectorsEditor))
        Me.ButApplyOriVectorsAngle = New System.Windows.Forms.Button()
        Me.ButClose = New System.Windows.Forms.Button()
        Me.oToolTipOV = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButExpert = New System.Windows.Forms.Button()
        Me.CboOrientationVectorType = New System.Windows.Forms.ComboBox()
        Me.LabOVMethod = New System.Windows.Forms.Label()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPageFullSegment = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabAngle = New System.Windows.Forms.Label()
        Me.TxtOriVectOffsetAngle = New PowerMillRobotPlugin.TextBoxEx()
        Me.TabPageLocalPoint = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabUnit = New System.Windows.Forms.Label()
        Me.LabBendDistanceAfter = New System.Windows.Forms.Label()
        Me.LabBendDistanceBefore = New System.Windows.Forms.Label()
        Me.TxtDistAfter = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtDistBefore = New PowerMillRobotPlugin.TextBoxEx()
        Me.TabPageLocalZone = New System.Windows.Forms.TabPage()
        Me.LabAreaProjection = New System.Windows.Forms.Label()
        Me.CboAreaProjection = New System.Windows.Forms.ComboBox()
        Me.LabAreaBoundary = New System.Windows.Forms.Label()
        Me.CboAreaBoundary = New System.Windows.Forms.ComboBox()
        Me.LabAreaBlendUnit = New System.Windows.Forms.Label()
        Me.LabAreaBlend = New System.Windows.Forms.Label()
        Me.TxtAreaBlend = New PowerMillRobotPlugin.TextBoxEx()
        Me.ChkAutomaticUpdateLocalPoint = New System.Windows.Forms.CheckBox()
        Me.BoxLocalEditCoord = New System.Windows.Forms.GroupBox()
        Me.LabLocalCoordinateSystem = New System.Windows.Forms.Label()
        Me.TxtK = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtY = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtZ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtX = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabPoint = New System.Windows.Forms.Label()
        Me.TxtI = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabOrientationVector = New System.Windows.Forms.Label()
        Me.TxtJ = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabX = New System.Windows.Forms.Label()
        Me.LabY = New System.Windows.Forms.Label()
        Me.LabZ = New System.Windows.Forms.Label()
        Me.LabK = New System.Windows.Forms.Label()
        Me.LabJ = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TSNCProgramSimulation = New PowerMillRobotPlugin.ToolStripEx()
        Me.TSLoadCurrentOrientation = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSDeleteOrientationVectors = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSDisplayOrientationVectors = New System.Windows.Forms.ToolStripButton()
        Me.TSHideOrientationVectors = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSUndo = New System.Windows.Forms.ToolStripButton()
        Me.TabControl.SuspendLayout()
        Me.TabPageFullSegment.SuspendLayout()
        Me.TabPageLocalPoint.SuspendLayout()
        Me.TabPageLocalZone.SuspendLayout()
        Me.BoxLocalEditCoord.SuspendLayout()
        Me.TSNCProgramSimulation.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButApplyOriVectorsAngle
        '
        Me.ButApplyOriVectorsAngle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButApplyOriVectorsAngle.Image = My.Resources.resIcon.EditOrientationVectors32_1
        Me.ButApplyOriVectorsAngle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButApplyOriVectorsAngle.Location = New System.Drawing.Point(79, 287)
        Me.ButApplyOriVectorsAngle.Name = "ButApplyOriVectorsAngle"
        Me.ButApplyOriVectorsAngle.Size = New System.Drawing.Size(203, 40)
        Me.ButApplyOriVectorsAngle.TabIndex = 5
        Me.ButApplyOriVectorsAngle.Text = "Apply orientation vectors"
        Me.ButApplyOriVectorsAngle.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButApplyOriVectorsAngle.UseVisualStyleBackColor = True
        '
        'ButClose
        '
        Me.ButClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButClose.Location = New System.Drawing.Point(288, 287)
        Me.ButClose.Name = "ButClose"
        Me.ButClose.Size = New System.Drawing.Size(68, 40)
        Me.ButClose.TabIndex = 6
        Me.ButClose.Text = "Close"
        Me.ButClose.UseVisualStyleBackColor = True
        '
        'ButExpert
        '
        Me.ButExpert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButExpert.Location = New System.Drawing.Point(5, 287)
        Me.ButExpert.Name = "ButExpert"
        Me.ButExpert.Size = New System.Drawing.Size(68, 40)
        Me.ButExpert.TabIndex = 4
        Me.ButExpert.Text = "Expert..."
        Me.ButExpert.UseVisualStyleBackColor = True
        '
        'CboOrientationVectorType
        '
        Me.CboOrientationVectorType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboOrientationVectorType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboOrientationVectorType.FormattingEnabled = True
        Me.CboOrientationVectorType.Location = New System.Drawing.Point(85, 6)
        Me.CboOrientationVectorType.Name = "CboOrientationVectorType"
        Me.CboOrientationVectorType.Size = New System.Drawing.Size(255, 24)
        Me.CboOrientationVectorType.TabIndex = 0
        '
        'LabOVMethod
        '
        Me.LabOVMethod.Location = New System.Drawing.Point(5, 7)
        Me.LabOVMethod.Name = "LabOVMethod"
        Me.LabOVMethod.Size = New System.Drawing.Size(77, 23)
        Me.LabOVMethod.TabIndex = 20
        Me.LabOVMethod.Text = "Method"
        Me.LabOVMethod.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabPageFullSegment)
        Me.TabControl.Controls.Add(Me.TabPageLocalPoint)
        Me.TabControl.Controls.Add(Me.TabPageLocalZone)
        Me.TabControl.Location = New System.Drawing.Point(5, 42)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(351, 116)
        Me.TabControl.TabIndex = 1
        '
        'TabPageFullSegment
        '
        Me.TabPageFullSegment.Controls.Add(Me.Label3)
        Me.TabPageFullSegment.Controls.Add(Me.LabAngle)
        Me.TabPageFullSegment.Controls.Add(Me.TxtOriVectOffsetAngle)
        Me.TabPageFullSegment.Controls.Add(Me.LabOVMethod)
        Me.TabPageFullSegment.Controls.Add(Me.CboOrientationVectorType)
        Me.TabPageFullSegment.Location = New System.Drawing.Point(4, 22)
        Me.TabPageFullSegment.Name = "TabPageFullSegment"
        Me.TabPageFullSegment.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageFullSegment.Size = New System.Drawing.Size(343, 90)
        Me.TabPageFullSegment.TabIndex = 0
        Me.TabPageFullSegment.Text = "Selected segments"
        Me.TabPageFullSegment.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(311, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 22)
        Me.Label3.TabIndex = 96
        Me.Label3.Text = "°"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabAngle
        '
        Me.LabAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAngle.ForeColor = System.Drawing.Color.Black
        Me.LabAngle.Location = New System.Drawing.Point(-2, 62)
        Me.LabAngle.Name = "LabAngle"
        Me.LabAngle.Size = New System.Drawing.Size(251, 22)
        Me.LabAngle.TabIndex = 95
        Me.LabAngle.Text = "Angle"
        Me.LabAngle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtOriVectOffsetAngle
        '
        Me.TxtOriVectOffsetAngle.AllowSpace = False
        Me.TxtOriVectOffsetAngle.Enabled = False
        Me.TxtOriVectOffsetAngle.EvaluateExpression = True
        Me.TxtOriVectOffsetAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOriVectOffsetAngle.IsNumericalOnly = True
        Me.TxtOriVectOffsetAngle.Location = New System.Drawing.Point(250, 62)
        Me.TxtOriVectOffsetAngle.Name = "TxtOriVectOffsetAngle"
        Me.TxtOriVectOffsetAngle.Size = New System.Drawing.Size(60, 22)
        Me.TxtOriVectOffsetAngle.TabIndex = 1
        Me.TxtOriVectOffsetAngle.Text = "0"
        Me.TxtOriVectOffsetAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPageLocalPoint
        '
        Me.TabPageLocalPoint.Controls.Add(Me.Label1)
        Me.TabPageLocalPoint.Controls.Add(Me.LabUnit)
        Me.TabPageLocalPoint.Controls.Add(Me.LabBendDistanceAfter)
        Me.TabPageLocalPoint.Controls.Add(Me.LabBendDistanceBefore)
        Me.TabPageLocalPoint.Controls.Add(Me.TxtDistAfter)
        Me.TabPageLocalPoint.Controls.Add(Me.TxtDistBefore)
        Me.TabPageLocalPoint.Location = New System.Drawing.Point(4, 22)
        Me.TabPageLocalPoint.Name = "TabPageLocalPoint"
        Me.TabPageLocalPoint.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageLocalPoint.Size = New System.Drawing.Size(343, 90)
        Me.TabPageLocalPoint.TabIndex = 1
        Me.TabPageLocalPoint.Text = "Local point"
        Me.TabPageLocalPoint.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(311, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 22)
        Me.Label1.TabIndex = 78
        Me.Label1.Text = "mm"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabUnit
        '
        Me.LabUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabUnit.ForeColor = System.Drawing.Color.Black
        Me.LabUnit.Location = New System.Drawing.Point(311, 38)
        Me.LabUnit.Name = "LabUnit"
        Me.LabUnit.Size = New System.Drawing.Size(28, 22)
        Me.LabUnit.TabIndex = 78
        Me.LabUnit.Text = "mm"
        Me.LabUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabBendDistanceAfter
        '
        Me.LabBendDistanceAfter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabBendDistanceAfter.ForeColor = System.Drawing.Color.Black
        Me.LabBendDistanceAfter.Location = New System.Drawing.Point(-2, 62)
        Me.LabBendDistanceAfter.Name = "LabBendDistanceAfter"
        Me.LabBendDistanceAfter.Size = New System.Drawing.Size(251, 22)
        Me.LabBendDistanceAfter.TabIndex = 78
        Me.LabBendDistanceAfter.Text = "Blend distance after"
        Me.LabBendDistanceAfter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabBendDistanceBefore
        '
        Me.LabBendDistanceBefore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabBendDistanceBefore.ForeColor = System.Drawing.Color.Black
        Me.LabBendDistanceBefore.Location = New System.Drawing.Point(-2, 38)
        Me.LabBendDistanceBefore.Name = "LabBendDistanceBefore"
        Me.LabBendDistanceBefore.Size = New System.Drawing.Size(251, 22)
        Me.LabBendDistanceBefore.TabIndex = 78
        Me.LabBendDistanceBefore.Text = "Blend distance before"
        Me.LabBendDistanceBefore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtDistAfter
        '
        Me.TxtDistAfter.AllowSpace = False
        Me.TxtDistAfter.EvaluateExpression = True
        Me.TxtDistAfter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDistAfter.IsNumericalOnly = True
        Me.TxtDistAfter.Location = New System.Drawing.Point(250, 62)
        Me.TxtDistAfter.Name = "TxtDistAfter"
        Me.TxtDistAfter.Size = New System.Drawing.Size(60, 22)
        Me.TxtDistAfter.TabIndex = 1
        Me.TxtDistAfter.Text = "50"
        Me.TxtDistAfter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtDistBefore
        '
        Me.TxtDistBefore.AllowSpace = False
        Me.TxtDistBefore.EvaluateExpression = True
        Me.TxtDistBefore.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDistBefore.IsNumericalOnly = True
        Me.TxtDistBefore.Location = New System.Drawing.Point(250, 38)
        Me.TxtDistBefore.Name = "TxtDistBefore"
        Me.TxtDistBefore.Size = New System.Drawing.Size(60, 22)
        Me.TxtDistBefore.TabIndex = 0
        Me.TxtDistBefore.Text = "50"
        Me.TxtDistBefore.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPageLocalZone
        '
        Me.TabPageLocalZone.Controls.Add(Me.LabAreaProjection)
        Me.TabPageLocalZone.Controls.Add(Me.CboAreaProjection)
        Me.TabPageLocalZone.Controls.Add(Me.LabAreaBoundary)
        Me.TabPageLocalZone.Controls.Add(Me.CboAreaBoundary)
        Me.TabPageLocalZone.Controls.Add(Me.LabAreaBlendUnit)
        Me.TabPageLocalZone.Controls.Add(Me.LabAreaBlend)
        Me.TabPageLocalZone.Controls.Add(Me.TxtAreaBlend)
        Me.TabPageLocalZone.Location = New System.Drawing.Point(4, 22)
        Me.TabPageLocalZone.Name = "TabPageLocalZone"
        Me.TabPageLocalZone.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageLocalZone.Size = New System.Drawing.Size(343, 90)
        Me.TabPageLocalZone.TabIndex = 2
        Me.TabPageLocalZone.Text = "Region"
        Me.TabPageLocalZone.UseVisualStyleBackColor = True
        '
        'LabAreaProjection
        '
        Me.LabAreaProjection.Location = New System.Drawing.Point(5, 33)
        Me.LabAreaProjection.Name = "LabAreaProjection"
        Me.LabAreaProjection.Size = New System.Drawing.Size(77, 23)
        Me.LabAreaProjection.TabIndex = 101
        Me.LabAreaProjection.Text = "Projection"
        Me.LabAreaProjection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CboAreaProjection
        '
        Me.CboAreaProjection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboAreaProjection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboAreaProjection.FormattingEnabled = True
        Me.CboAreaProjection.Location = New System.Drawing.Point(85, 32)
        Me.CboAreaProjection.Name = "CboAreaProjection"
        Me.CboAreaProjection.Size = New System.Drawing.Size(255, 24)
        Me.CboAreaProjection.TabIndex = 1
        '
        'LabAreaBoundary
        '
        Me.LabAreaBoundary.Location = New System.Drawing.Point(5, 7)
        Me.LabAreaBoundary.Name = "LabAreaBoundary"
        Me.LabAreaBoundary.Size = New System.Drawing.Size(77, 23)
        Me.LabAreaBoundary.TabIndex = 97
        Me.LabAreaBoundary.Text = "Boundary"
        Me.LabAreaBoundary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CboAreaBoundary
        '
        Me.CboAreaBoundary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboAreaBoundary.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboAreaBoundary.FormattingEnabled = True
        Me.CboAreaBoundary.Location = New System.Drawing.Point(85, 6)
        Me.CboAreaBoundary.Name = "CboAreaBoundary"
        Me.CboAreaBoundary.Size = New System.Drawing.Size(255, 24)
        Me.CboAreaBoundary.TabIndex = 0
        '
        'LabAreaBlendUnit
        '
        Me.LabAreaBlendUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAreaBlendUnit.ForeColor = System.Drawing.Color.Black
        Me.LabAreaBlendUnit.Location = New System.Drawing.Point(311, 62)
        Me.LabAreaBlendUnit.Name = "LabAreaBlendUnit"
        Me.LabAreaBlendUnit.Size = New System.Drawing.Size(28, 22)
        Me.LabAreaBlendUnit.TabIndex = 88
        Me.LabAreaBlendUnit.Text = "mm"
        Me.LabAreaBlendUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabAreaBlend
        '
        Me.LabAreaBlend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAreaBlend.ForeColor = System.Drawing.Color.Black
        Me.LabAreaBlend.Location = New System.Drawing.Point(0, 62)
        Me.LabAreaBlend.Name = "LabAreaBlend"
        Me.LabAreaBlend.Size = New System.Drawing.Size(249, 22)
        Me.LabAreaBlend.TabIndex = 86
        Me.LabAreaBlend.Text = "Blend distance"
        Me.LabAreaBlend.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtAreaBlend
        '
        Me.TxtAreaBlend.AllowSpace = False
        Me.TxtAreaBlend.EvaluateExpression = True
        Me.TxtAreaBlend.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAreaBlend.IsNumericalOnly = True
        Me.TxtAreaBlend.Location = New System.Drawing.Point(250, 62)
        Me.TxtAreaBlend.Name = "TxtAreaBlend"
        Me.TxtAreaBlend.Size = New System.Drawing.Size(60, 22)
        Me.TxtAreaBlend.TabIndex = 2
        Me.TxtAreaBlend.Text = "50"
        Me.TxtAreaBlend.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ChkAutomaticUpdateLocalPoint
        '
        Me.ChkAutomaticUpdateLocalPoint.AutoSize = True
        Me.ChkAutomaticUpdateLocalPoint.Checked = True
        Me.ChkAutomaticUpdateLocalPoint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkAutomaticUpdateLocalPoint.Location = New System.Drawing.Point(13, 160)
        Me.ChkAutomaticUpdateLocalPoint.Name = "ChkAutomaticUpdateLocalPoint"
        Me.ChkAutomaticUpdateLocalPoint.Size = New System.Drawing.Size(147, 17)
        Me.ChkAutomaticUpdateLocalPoint.TabIndex = 2
        Me.ChkAutomaticUpdateLocalPoint.Text = "Use current robot position"
        Me.ChkAutomaticUpdateLocalPoint.UseVisualStyleBackColor = True
        '
        'BoxLocalEditCoord
        '
        Me.BoxLocalEditCoord.Controls.Add(Me.LabLocalCoordinateSystem)
        Me.BoxLocalEditCoord.Controls.Add(Me.TxtK)
        Me.BoxLocalEditCoord.Controls.Add(Me.TxtY)
        Me.BoxLocalEditCoord.Controls.Add(Me.TxtZ)
        Me.BoxLocalEditCoord.Controls.Add(Me.TxtX)
        Me.BoxLocalEditCoord.Controls.Add(Me.LabPoint)
        Me.BoxLocalEditCoord.Controls.Add(Me.TxtI)
        Me.BoxLocalEditCoord.Controls.Add(Me.LabOrientationVector)
        Me.BoxLocalEditCoord.Controls.Add(Me.TxtJ)
        Me.BoxLocalEditCoord.Controls.Add(Me.LabX)
        Me.BoxLocalEditCoord.Controls.Add(Me.LabY)
        Me.BoxLocalEditCoord.Controls.Add(Me.LabZ)
        Me.BoxLocalEditCoord.Controls.Add(Me.LabK)
        Me.BoxLocalEditCoord.Controls.Add(Me.LabJ)
        Me.BoxLocalEditCoord.Controls.Add(Me.Label2)
        Me.BoxLocalEditCoord.Enabled = False
        Me.BoxLocalEditCoord.Location = New System.Drawing.Point(5, 162)
        Me.BoxLocalEditCoord.Name = "BoxLocalEditCoord"
        Me.BoxLocalEditCoord.Size = New System.Drawing.Size(348, 118)
        Me.BoxLocalEditCoord.TabIndex = 0
        Me.BoxLocalEditCoord.TabStop = False
        '
        'LabLocalCoordinateSystem
        '
        Me.LabLocalCoordinateSystem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabLocalCoordinateSystem.ForeColor = System.Drawing.Color.Gray
        Me.LabLocalCoordinateSystem.Location = New System.Drawing.Point(4, 97)
        Me.LabLocalCoordinateSystem.Name = "LabLocalCoordinateSystem"
        Me.LabLocalCoordinateSystem.Size = New System.Drawing.Size(340, 17)
        Me.LabLocalCoordinateSystem.TabIndex = 83
        Me.LabLocalCoordinateSystem.Text = "Coordinate system: World workplane"
        Me.LabLocalCoordinateSystem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtK
        '
        Me.TxtK.AllowSpace = False
        Me.TxtK.EvaluateExpression = True
        Me.TxtK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtK.IsNumericalOnly = True
        Me.TxtK.Location = New System.Drawing.Point(278, 72)
        Me.TxtK.Name = "TxtK"
        Me.TxtK.Size = New System.Drawing.Size(61, 22)
        Me.TxtK.TabIndex = 4
        Me.TxtK.Text = "1"
        Me.TxtK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtY
        '
        Me.TxtY.AllowSpace = False
        Me.TxtY.EvaluateExpression = True
        Me.TxtY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtY.IsNumericalOnly = True
        Me.TxtY.Location = New System.Drawing.Point(215, 31)
        Me.TxtY.Name = "TxtY"
        Me.TxtY.Size = New System.Drawing.Size(61, 22)
        Me.TxtY.TabIndex = 65
        Me.TxtY.Text = "0"
        Me.TxtY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtZ
        '
        Me.TxtZ.AllowSpace = False
        Me.TxtZ.EvaluateExpression = True
        Me.TxtZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtZ.IsNumericalOnly = True
        Me.TxtZ.Location = New System.Drawing.Point(278, 31)
        Me.TxtZ.Name = "TxtZ"
        Me.TxtZ.Size = New System.Drawing.Size(61, 22)
        Me.TxtZ.TabIndex = 1
        Me.TxtZ.Text = "0"
        Me.TxtZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtX
        '
        Me.TxtX.AllowSpace = False
        Me.TxtX.EvaluateExpression = True
        Me.TxtX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtX.IsNumericalOnly = True
        Me.TxtX.Location = New System.Drawing.Point(152, 31)
        Me.TxtX.Name = "TxtX"
        Me.TxtX.Size = New System.Drawing.Size(61, 22)
        Me.TxtX.TabIndex = 0
        Me.TxtX.Text = "0"
        Me.TxtX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabPoint
        '
        Me.LabPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabPoint.ForeColor = System.Drawing.Color.Black
        Me.LabPoint.Location = New System.Drawing.Point(7, 31)
        Me.LabPoint.Name = "LabPoint"
        Me.LabPoint.Size = New System.Drawing.Size(142, 22)
        Me.LabPoint.TabIndex = 82
        Me.LabPoint.Text = "Point"
        Me.LabPoint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtI
        '
        Me.TxtI.AllowSpace = False
        Me.TxtI.EvaluateExpression = True
        Me.TxtI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtI.IsNumericalOnly = True
        Me.TxtI.Location = New System.Drawing.Point(152, 72)
        Me.TxtI.Name = "TxtI"
        Me.TxtI.Size = New System.Drawing.Size(61, 22)
        Me.TxtI.TabIndex = 2
        Me.TxtI.Text = "0"
        Me.TxtI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabOrientationVector
        '
        Me.LabOrientationVector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabOrientationVector.ForeColor = System.Drawing.Color.Black
        Me.LabOrientationVector.Location = New System.Drawing.Point(7, 72)
        Me.LabOrientationVector.Name = "LabOrientationVector"
        Me.LabOrientationVector.Size = New System.Drawing.Size(142, 22)
        Me.LabOrientationVector.TabIndex = 82
        Me.LabOrientationVector.Text = "Orientation vector"
        Me.LabOrientationVector.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtJ
        '
        Me.TxtJ.AllowSpace = False
        Me.TxtJ.EvaluateExpression = True
        Me.TxtJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtJ.IsNumericalOnly = True
        Me.TxtJ.Location = New System.Drawing.Point(215, 72)
        Me.TxtJ.Name = "TxtJ"
        Me.TxtJ.Size = New System.Drawing.Size(61, 22)
        Me.TxtJ.TabIndex = 3
        Me.TxtJ.Text = "0"
        Me.TxtJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabX
        '
        Me.LabX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabX.ForeColor = System.Drawing.Color.Black
        Me.LabX.Location = New System.Drawing.Point(152, 15)
        Me.LabX.Name = "LabX"
        Me.LabX.Size = New System.Drawing.Size(61, 15)
        Me.LabX.TabIndex = 74
        Me.LabX.Text = "X"
        Me.LabX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabY
        '
        Me.LabY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabY.ForeColor = System.Drawing.Color.Black
        Me.LabY.Location = New System.Drawing.Point(215, 15)
        Me.LabY.Name = "LabY"
        Me.LabY.Size = New System.Drawing.Size(61, 15)
        Me.LabY.TabIndex = 71
        Me.LabY.Text = "Y"
        Me.LabY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabZ
        '
        Me.LabZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabZ.ForeColor = System.Drawing.Color.Black
        Me.LabZ.Location = New System.Drawing.Point(278, 15)
        Me.LabZ.Name = "LabZ"
        Me.LabZ.Size = New System.Drawing.Size(61, 15)
        Me.LabZ.TabIndex = 70
        Me.LabZ.Text = "Z"
        Me.LabZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabK
        '
        Me.LabK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabK.ForeColor = System.Drawing.Color.Black
        Me.LabK.Location = New System.Drawing.Point(278, 56)
        Me.LabK.Name = "LabK"
        Me.LabK.Size = New System.Drawing.Size(61, 15)
        Me.LabK.TabIndex = 78
        Me.LabK.Text = "W"
        Me.LabK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabJ
        '
        Me.LabJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabJ.ForeColor = System.Drawing.Color.Black
        Me.LabJ.Location = New System.Drawing.Point(215, 56)
        Me.LabJ.Name = "LabJ"
        Me.LabJ.Size = New System.Drawing.Size(61, 15)
        Me.LabJ.TabIndex = 79
        Me.LabJ.Text = "V"
        Me.LabJ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(152, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 15)
        Me.Label2.TabIndex = 80
        Me.Label2.Text = "U"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TSNCProgramSimulation
        '
        Me.TSNCProgramSimulation.BackColor = System.Drawing.Color.White
        Me.TSNCProgramSimulation.CanOverflow = False
        Me.TSNCProgramSimulation.ClickThrough = True
        Me.TSNCProgramSimulation.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TSNCProgramSimulation.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.TSNCProgramSimulation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSLoadCurrentOrientation, Me.ToolStripSeparator3, Me.TSDeleteOrientationVectors, Me.ToolStripSeparator1, Me.TSDisplayOrientationVectors, Me.TSHideOrientationVectors, Me.ToolStripSeparator2, Me.TSUndo})
        Me.TSNCProgramSimulation.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.TSNCProgramSimulation.Location = New System.Drawing.Point(0, 0)
        Me.TSNCProgramSimulation.Name = "TSNCProgramSimulation"
        Me.TSNCProgramSimulation.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TSNCProgramSimulation.Size = New System.Drawing.Size(361, 39)
        Me.TSNCProgramSimulation.TabIndex = 0
        '
        'TSLoadCurrentOrientation
        '
        Me.TSLoadCurrentOrientation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSLoadCurrentOrientation.Image = My.Resources.resIcon.GetCurrentOVPosition32_1
        Me.TSLoadCurrentOrientation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSLoadCurrentOrientation.Name = "TSLoadCurrentOrientation"
        Me.TSLoadCurrentOrientation.Size = New System.Drawing.Size(36, 36)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'TSDeleteOrientationVectors
        '
        Me.TSDeleteOrientationVectors.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSDeleteOrientationVectors.Image = My.Resources.resIcon.Delete32_1
        Me.TSDeleteOrientationVectors.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSDeleteOrientationVectors.Name = "TSDeleteOrientationVectors"
        Me.TSDeleteOrientationVectors.Size = New System.Drawing.Size(36, 36)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'TSDisplayOrientationVectors
        '
        Me.TSDisplayOrientationVectors.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSDisplayOrientationVectors.Image = My.Resources.resIcon.OV32
        Me.TSDisplayOrientationVectors.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSDisplayOrientationVectors.Name = "TSDisplayOrientationVectors"
        Me.TSDisplayOrientationVectors.Size = New System.Drawing.Size(36, 36)
        '
        'TSHideOrientationVectors
        '
        Me.TSHideOrientationVectors.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSHideOrientationVectors.Image = My.Resources.resIcon.Free32
        Me.TSHideOrientationVectors.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSHideOrientationVectors.Name = "TSHideOrientationVectors"
        Me.TSHideOrientationVectors.Size = New System.Drawing.Size(36, 36)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'TSUndo
        '
        Me.TSUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSUndo.Enabled = False
        Me.TSUndo.Image = My.Resources.resIcon.Undo32_1
        Me.TSUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSUndo.Name = "TSUndo"
        Me.TSUndo.Size = New System.Drawing.Size(36, 36)
        Me.TSUndo.Visible = False
        '
        'frmOrientationVectorsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(361, 332)
        Me.Controls.Add(Me.ButExpert)
        Me.Controls.Add(Me.ButApplyOriVectorsAngle)
        Me.Controls.Add(Me.ButClose)
        Me.Controls.Add(Me.ChkAutomaticUpdateLocalPoint)
        Me.Controls.Add(Me.TSNCProgramSimulation)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.BoxLocalEditCoord)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrientationVectorsEditor"
        Me.ShowInTaskbar = False
        Me.Text = "Edit Orientation Vectors"
        Me.TabControl.ResumeLayout(False)
        Me.TabPageFullSegment.ResumeLayout(False)
        Me.TabPageFullSegment.PerformLayout()
        Me.TabPageLocalPoint.ResumeLayout(False)
        Me.TabPageLocalPoint.PerformLayout()
        Me.TabPageLocalZone.ResumeLayout(False)
        Me.TabPageLocalZone.PerformLayout()
        Me.BoxLocalEditCoord.ResumeLayout(False)
        Me.BoxLocalEditCoord.PerformLayout()
        Me.TSNCProgramSimulation.ResumeLayout(False)
        Me.TSNCProgramSimulation.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButApplyOriVectorsAngle As System.Windows.Forms.Button
    Friend WithEvents ButClose As System.Windows.Forms.Button
    Friend WithEvents oToolTipOV As System.Windows.Forms.ToolTip
    Friend WithEvents ButExpert As System.Windows.Forms.Button
    Friend WithEvents CboOrientationVectorType As System.Windows.Forms.ComboBox
    Friend WithEvents LabOVMethod As System.Windows.Forms.Label
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPageFullSegment As System.Windows.Forms.TabPage
    Friend WithEvents TabPageLocalPoint As System.Windows.Forms.TabPage
    Friend WithEvents TSNCProgramSimulation As PowerMillRobotPlugin.ToolStripEx
    Friend WithEvents TSLoadCurrentOrientation As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSDeleteOrientationVectors As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSDisplayOrientationVectors As System.Windows.Forms.ToolStripButton
    Friend WithEvents LabZ As System.Windows.Forms.Label
    Friend WithEvents TxtX As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtZ As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtY As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabY As System.Windows.Forms.Label
    Friend WithEvents TxtI As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtJ As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtK As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabK As System.Windows.Forms.Label
    Friend WithEvents LabJ As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabX As System.Windows.Forms.Label
    Friend WithEvents TxtDistAfter As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtDistBefore As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabBendDistanceAfter As System.Windows.Forms.Label
    Friend WithEvents LabBendDistanceBefore As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabUnit As System.Windows.Forms.Label
    Friend WithEvents LabOrientationVector As System.Windows.Forms.Label
    Friend WithEvents LabPoint As System.Windows.Forms.Label
    Friend WithEvents ChkAutomaticUpdateLocalPoint As System.Windows.Forms.CheckBox
    Friend WithEvents BoxLocalEditCoord As System.Windows.Forms.GroupBox
    Friend WithEvents TabPageLocalZone As System.Windows.Forms.TabPage
    Friend WithEvents LabAreaProjection As System.Windows.Forms.Label
    Friend WithEvents CboAreaProjection As System.Windows.Forms.ComboBox
    Friend WithEvents LabAreaBoundary As System.Windows.Forms.Label
    Friend WithEvents CboAreaBoundary As System.Windows.Forms.ComboBox
    Friend WithEvents LabAreaBlendUnit As System.Windows.Forms.Label
    Friend WithEvents TxtAreaBlend As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabAreaBlend As System.Windows.Forms.Label
    Friend WithEvents LabLocalCoordinateSystem As System.Windows.Forms.Label
    Friend WithEvents TSHideOrientationVectors As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabAngle As System.Windows.Forms.Label
    Friend WithEvents TxtOriVectOffsetAngle As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSUndo As ToolStripButton
End Class
