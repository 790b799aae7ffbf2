<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPartPositioning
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

        FontNormal.Dispose()
        FontBold.Dispose()
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPartPositioning))
        Me.LabX = New System.Windows.Forms.Label()
        Me.LabY = New System.Windows.Forms.Label()
        Me.LabZ = New System.Windows.Forms.Label()
        Me.LabR3 = New System.Windows.Forms.Label()
        Me.LabR2 = New System.Windows.Forms.Label()
        Me.LabR1 = New System.Windows.Forms.Label()
        Me.ButCreateRobotWorkplane = New System.Windows.Forms.Button()
        Me.LabWorkplaneName = New System.Windows.Forms.Label()
        Me.LabInfo = New System.Windows.Forms.Label()
        Me.LabOriginWorkplane = New System.Windows.Forms.Label()
        Me.CboPartOriginWkp = New System.Windows.Forms.ComboBox()
        Me.ButClose = New System.Windows.Forms.Button()
        Me.PnlRef = New System.Windows.Forms.Panel()
        Me.RadPLPAlign = New System.Windows.Forms.RadioButton()
        Me.RadRobotConvention = New System.Windows.Forms.RadioButton()
        Me.RadEulerZYXr = New System.Windows.Forms.RadioButton()
        Me.PnlQuat = New System.Windows.Forms.Panel()
        Me.TxtQ1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtQ2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtQ3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtQ4 = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PnlEuler = New System.Windows.Forms.Panel()
        Me.TxtR1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtR2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtR3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.CboReferenceWkp = New System.Windows.Forms.ComboBox()
        Me.LabReferenceWorkplane = New System.Windows.Forms.Label()
        Me.PnlPLP = New System.Windows.Forms.Panel()
        Me.GrpPoint = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtP6Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabP6 = New System.Windows.Forms.Label()
        Me.TxtP6X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP6Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GrpPlane = New System.Windows.Forms.GroupBox()
        Me.RadPlaneZX = New System.Windows.Forms.RadioButton()
        Me.RadPlaneYZ = New System.Windows.Forms.RadioButton()
        Me.RadPlaneXY = New System.Windows.Forms.RadioButton()
        Me.TxtP3Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.ChkReversePlaneOrientation = New System.Windows.Forms.CheckBox()
        Me.LabP1 = New System.Windows.Forms.Label()
        Me.TxtP3Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP2Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabP2 = New System.Windows.Forms.Label()
        Me.TxtP2Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabP3 = New System.Windows.Forms.Label()
        Me.TxtP3X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP1X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP1Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP1Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP2X = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GrpLine = New System.Windows.Forms.GroupBox()
        Me.ChkReverseAxisOrientation = New System.Windows.Forms.CheckBox()
        Me.RadLineZ = New System.Windows.Forms.RadioButton()
        Me.RadLineY = New System.Windows.Forms.RadioButton()
        Me.RadLineX = New System.Windows.Forms.RadioButton()
        Me.TxtP4Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabP4 = New System.Windows.Forms.Label()
        Me.LabP5 = New System.Windows.Forms.Label()
        Me.TxtP4X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP5Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP5X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP5Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP4Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PicPLP = New System.Windows.Forms.PictureBox()
        Me.PnlInputCoordinates = New System.Windows.Forms.Panel()
        Me.TxtX = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtY = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtZ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtWorkplaneName = New PowerMillRobotPlugin.TextBoxEx()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PnlRef.SuspendLayout()
        Me.PnlQuat.SuspendLayout()
        Me.PnlEuler.SuspendLayout()
        Me.PnlPLP.SuspendLayout()
        Me.GrpPoint.SuspendLayout()
        Me.GrpPlane.SuspendLayout()
        Me.GrpLine.SuspendLayout()
        CType(Me.PicPLP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlInputCoordinates.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabX
        '
        Me.LabX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabX.ForeColor = System.Drawing.Color.Black
        Me.LabX.Location = New System.Drawing.Point(124, 2)
        Me.LabX.Name = "LabX"
        Me.LabX.Size = New System.Drawing.Size(80, 22)
        Me.LabX.TabIndex = 50
        Me.LabX.Text = "X"
        Me.LabX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabY
        '
        Me.LabY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabY.ForeColor = System.Drawing.Color.Black
        Me.LabY.Location = New System.Drawing.Point(215, 2)
        Me.LabY.Name = "LabY"
        Me.LabY.Size = New System.Drawing.Size(80, 22)
        Me.LabY.TabIndex = 49
        Me.LabY.Text = "Y"
        Me.LabY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabZ
        '
        Me.LabZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabZ.ForeColor = System.Drawing.Color.Black
        Me.LabZ.Location = New System.Drawing.Point(306, 2)
        Me.LabZ.Name = "LabZ"
        Me.LabZ.Size = New System.Drawing.Size(80, 22)
        Me.LabZ.TabIndex = 48
        Me.LabZ.Text = "Z"
        Me.LabZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabR3
        '
        Me.LabR3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabR3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabR3.ForeColor = System.Drawing.Color.Black
        Me.LabR3.Location = New System.Drawing.Point(248, 2)
        Me.LabR3.Name = "LabR3"
        Me.LabR3.Size = New System.Drawing.Size(80, 22)
        Me.LabR3.TabIndex = 48
        Me.LabR3.Text = "Rx"
        Me.LabR3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabR2
        '
        Me.LabR2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabR2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabR2.ForeColor = System.Drawing.Color.Black
        Me.LabR2.Location = New System.Drawing.Point(157, 2)
        Me.LabR2.Name = "LabR2"
        Me.LabR2.Size = New System.Drawing.Size(80, 22)
        Me.LabR2.TabIndex = 49
        Me.LabR2.Text = "Ry"
        Me.LabR2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabR1
        '
        Me.LabR1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabR1.ForeColor = System.Drawing.Color.Black
        Me.LabR1.Location = New System.Drawing.Point(66, 2)
        Me.LabR1.Name = "LabR1"
        Me.LabR1.Size = New System.Drawing.Size(80, 22)
        Me.LabR1.TabIndex = 50
        Me.LabR1.Text = "Rz"
        Me.LabR1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButCreateRobotWorkplane
        '
        Me.ButCreateRobotWorkplane.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButCreateRobotWorkplane.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButCreateRobotWorkplane.Location = New System.Drawing.Point(135, 392)
        Me.ButCreateRobotWorkplane.Name = "ButCreateRobotWorkplane"
        Me.ButCreateRobotWorkplane.Size = New System.Drawing.Size(296, 38)
        Me.ButCreateRobotWorkplane.TabIndex = 8
        Me.ButCreateRobotWorkplane.Text = "Set new origin"
        Me.ButCreateRobotWorkplane.UseVisualStyleBackColor = True
        '
        'LabWorkplaneName
        '
        Me.LabWorkplaneName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabWorkplaneName.ForeColor = System.Drawing.Color.Black
        Me.LabWorkplaneName.Location = New System.Drawing.Point(37, 12)
        Me.LabWorkplaneName.Name = "LabWorkplaneName"
        Me.LabWorkplaneName.Size = New System.Drawing.Size(151, 20)
        Me.LabWorkplaneName.TabIndex = 50
        Me.LabWorkplaneName.Text = "Workplane name"
        Me.LabWorkplaneName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabInfo
        '
        Me.LabInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabInfo.ForeColor = System.Drawing.Color.Black
        Me.LabInfo.Location = New System.Drawing.Point(2, 117)
        Me.LabInfo.Name = "LabInfo"
        Me.LabInfo.Size = New System.Drawing.Size(497, 57)
        Me.LabInfo.TabIndex = 50
        Me.LabInfo.Text = "The convention is: Move first on X, then Y, then Z (X,Y,Z), then rotate using the " & _
    "Euler convention ZYXr (Rz,Ry',Rx''), from the world workplane to the desired part" & _
    " origin workplane."
        Me.LabInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabOriginWorkplane
        '
        Me.LabOriginWorkplane.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabOriginWorkplane.ForeColor = System.Drawing.Color.Black
        Me.LabOriginWorkplane.Location = New System.Drawing.Point(3, 4)
        Me.LabOriginWorkplane.Name = "LabOriginWorkplane"
        Me.LabOriginWorkplane.Size = New System.Drawing.Size(180, 24)
        Me.LabOriginWorkplane.TabIndex = 54
        Me.LabOriginWorkplane.Text = "Measured workplane"
        Me.LabOriginWorkplane.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CboPartOriginWkp
        '
        Me.CboPartOriginWkp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboPartOriginWkp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboPartOriginWkp.FormattingEnabled = True
        Me.CboPartOriginWkp.Location = New System.Drawing.Point(189, 4)
        Me.CboPartOriginWkp.Name = "CboPartOriginWkp"
        Me.CboPartOriginWkp.Size = New System.Drawing.Size(312, 24)
        Me.CboPartOriginWkp.TabIndex = 0
        '
        'ButClose
        '
        Me.ButClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButClose.Location = New System.Drawing.Point(437, 392)
        Me.ButClose.Name = "ButClose"
        Me.ButClose.Size = New System.Drawing.Size(68, 38)
        Me.ButClose.TabIndex = 9
        Me.ButClose.Text = "Close"
        Me.ButClose.UseVisualStyleBackColor = True
        '
        'PnlRef
        '
        Me.PnlRef.Controls.Add(Me.RadPLPAlign)
        Me.PnlRef.Controls.Add(Me.RadRobotConvention)
        Me.PnlRef.Controls.Add(Me.RadEulerZYXr)
        Me.PnlRef.Controls.Add(Me.CboPartOriginWkp)
        Me.PnlRef.Controls.Add(Me.LabOriginWorkplane)
        Me.PnlRef.Location = New System.Drawing.Point(5, 66)
        Me.PnlRef.Name = "PnlRef"
        Me.PnlRef.Size = New System.Drawing.Size(501, 59)
        Me.PnlRef.TabIndex = 2
        '
        'RadPLPAlign
        '
        Me.RadPLPAlign.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadPLPAlign.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadPLPAlign.Location = New System.Drawing.Point(338, 34)
        Me.RadPLPAlign.Name = "RadPLPAlign"
        Me.RadPLPAlign.Size = New System.Drawing.Size(161, 17)
        Me.RadPLPAlign.TabIndex = 61
        Me.RadPLPAlign.Text = "PLP alignment"
        Me.RadPLPAlign.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadPLPAlign.UseVisualStyleBackColor = True
        '
        'RadRobotConvention
        '
        Me.RadRobotConvention.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadRobotConvention.Location = New System.Drawing.Point(2, 34)
        Me.RadRobotConvention.Name = "RadRobotConvention"
        Me.RadRobotConvention.Size = New System.Drawing.Size(205, 17)
        Me.RadRobotConvention.TabIndex = 1
        Me.RadRobotConvention.Text = "Robot convention"
        Me.RadRobotConvention.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadRobotConvention.UseVisualStyleBackColor = True
        '
        'RadEulerZYXr
        '
        Me.RadEulerZYXr.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadEulerZYXr.Checked = True
        Me.RadEulerZYXr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadEulerZYXr.Location = New System.Drawing.Point(210, 34)
        Me.RadEulerZYXr.Name = "RadEulerZYXr"
        Me.RadEulerZYXr.Size = New System.Drawing.Size(125, 17)
        Me.RadEulerZYXr.TabIndex = 2
        Me.RadEulerZYXr.TabStop = True
        Me.RadEulerZYXr.Text = "Euler ZYXr"
        Me.RadEulerZYXr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadEulerZYXr.UseVisualStyleBackColor = True
        '
        'PnlQuat
        '
        Me.PnlQuat.Controls.Add(Me.TxtQ1)
        Me.PnlQuat.Controls.Add(Me.TxtQ2)
        Me.PnlQuat.Controls.Add(Me.TxtQ3)
        Me.PnlQuat.Controls.Add(Me.TxtQ4)
        Me.PnlQuat.Controls.Add(Me.Label4)
        Me.PnlQuat.Controls.Add(Me.Label5)
        Me.PnlQuat.Controls.Add(Me.Label6)
        Me.PnlQuat.Controls.Add(Me.Label7)
        Me.PnlQuat.Location = New System.Drawing.Point(5, 60)
        Me.PnlQuat.Name = "PnlQuat"
        Me.PnlQuat.Size = New System.Drawing.Size(491, 56)
        Me.PnlQuat.TabIndex = 7
        Me.PnlQuat.Visible = False
        '
        'TxtQ1
        '
        Me.TxtQ1.AllowSpace = False
        Me.TxtQ1.BackColor = System.Drawing.Color.White
        Me.TxtQ1.EvaluateExpression = True
        Me.TxtQ1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.TxtQ1.IsNumericalOnly = True
        Me.TxtQ1.Location = New System.Drawing.Point(47, 26)
        Me.TxtQ1.Name = "TxtQ1"
        Me.TxtQ1.Size = New System.Drawing.Size(97, 26)
        Me.TxtQ1.TabIndex = 0
        Me.TxtQ1.Text = "1"
        Me.TxtQ1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtQ2
        '
        Me.TxtQ2.AllowSpace = False
        Me.TxtQ2.BackColor = System.Drawing.Color.White
        Me.TxtQ2.EvaluateExpression = True
        Me.TxtQ2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.TxtQ2.IsNumericalOnly = True
        Me.TxtQ2.Location = New System.Drawing.Point(150, 26)
        Me.TxtQ2.Name = "TxtQ2"
        Me.TxtQ2.Size = New System.Drawing.Size(97, 26)
        Me.TxtQ2.TabIndex = 1
        Me.TxtQ2.Text = "0"
        Me.TxtQ2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtQ3
        '
        Me.TxtQ3.AllowSpace = False
        Me.TxtQ3.BackColor = System.Drawing.Color.White
        Me.TxtQ3.EvaluateExpression = True
        Me.TxtQ3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.TxtQ3.IsNumericalOnly = True
        Me.TxtQ3.Location = New System.Drawing.Point(253, 26)
        Me.TxtQ3.Name = "TxtQ3"
        Me.TxtQ3.Size = New System.Drawing.Size(97, 26)
        Me.TxtQ3.TabIndex = 2
        Me.TxtQ3.Text = "0"
        Me.TxtQ3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtQ4
        '
        Me.TxtQ4.AllowSpace = False
        Me.TxtQ4.BackColor = System.Drawing.Color.White
        Me.TxtQ4.EvaluateExpression = True
        Me.TxtQ4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.TxtQ4.IsNumericalOnly = True
        Me.TxtQ4.Location = New System.Drawing.Point(356, 26)
        Me.TxtQ4.Name = "TxtQ4"
        Me.TxtQ4.Size = New System.Drawing.Size(97, 26)
        Me.TxtQ4.TabIndex = 3
        Me.TxtQ4.Text = "0"
        Me.TxtQ4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(47, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 19)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Q1"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(150, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 19)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Q2"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(253, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 19)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Q3"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(356, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 19)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Q4"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PnlEuler
        '
        Me.PnlEuler.Controls.Add(Me.TxtR1)
        Me.PnlEuler.Controls.Add(Me.LabR3)
        Me.PnlEuler.Controls.Add(Me.LabR2)
        Me.PnlEuler.Controls.Add(Me.LabR1)
        Me.PnlEuler.Controls.Add(Me.TxtR2)
        Me.PnlEuler.Controls.Add(Me.TxtR3)
        Me.PnlEuler.Location = New System.Drawing.Point(58, 60)
        Me.PnlEuler.Name = "PnlEuler"
        Me.PnlEuler.Size = New System.Drawing.Size(394, 56)
        Me.PnlEuler.TabIndex = 6
        '
        'TxtR1
        '
        Me.TxtR1.AllowSpace = False
        Me.TxtR1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtR1.BackColor = System.Drawing.Color.White
        Me.TxtR1.EvaluateExpression = True
        Me.TxtR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtR1.IsNumericalOnly = True
        Me.TxtR1.Location = New System.Drawing.Point(66, 27)
        Me.TxtR1.Name = "TxtR1"
        Me.TxtR1.Size = New System.Drawing.Size(80, 26)
        Me.TxtR1.TabIndex = 0
        Me.TxtR1.Text = "0"
        Me.TxtR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtR2
        '
        Me.TxtR2.AllowSpace = False
        Me.TxtR2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtR2.BackColor = System.Drawing.Color.White
        Me.TxtR2.EvaluateExpression = True
        Me.TxtR2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtR2.IsNumericalOnly = True
        Me.TxtR2.Location = New System.Drawing.Point(157, 27)
        Me.TxtR2.Name = "TxtR2"
        Me.TxtR2.Size = New System.Drawing.Size(80, 26)
        Me.TxtR2.TabIndex = 1
        Me.TxtR2.Text = "0"
        Me.TxtR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtR3
        '
        Me.TxtR3.AllowSpace = False
        Me.TxtR3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtR3.BackColor = System.Drawing.Color.White
        Me.TxtR3.EvaluateExpression = True
        Me.TxtR3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtR3.IsNumericalOnly = True
        Me.TxtR3.Location = New System.Drawing.Point(248, 27)
        Me.TxtR3.Name = "TxtR3"
        Me.TxtR3.Size = New System.Drawing.Size(80, 26)
        Me.TxtR3.TabIndex = 2
        Me.TxtR3.Text = "0"
        Me.TxtR3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CboReferenceWkp
        '
        Me.CboReferenceWkp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboReferenceWkp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboReferenceWkp.FormattingEnabled = True
        Me.CboReferenceWkp.Location = New System.Drawing.Point(194, 40)
        Me.CboReferenceWkp.Name = "CboReferenceWkp"
        Me.CboReferenceWkp.Size = New System.Drawing.Size(312, 24)
        Me.CboReferenceWkp.TabIndex = 1
        '
        'LabReferenceWorkplane
        '
        Me.LabReferenceWorkplane.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabReferenceWorkplane.ForeColor = System.Drawing.Color.Black
        Me.LabReferenceWorkplane.Location = New System.Drawing.Point(8, 40)
        Me.LabReferenceWorkplane.Name = "LabReferenceWorkplane"
        Me.LabReferenceWorkplane.Size = New System.Drawing.Size(180, 24)
        Me.LabReferenceWorkplane.TabIndex = 59
        Me.LabReferenceWorkplane.Text = "Reference workplane"
        Me.LabReferenceWorkplane.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PnlPLP
        '
        Me.PnlPLP.Controls.Add(Me.GrpPoint)
        Me.PnlPLP.Controls.Add(Me.GrpPlane)
        Me.PnlPLP.Controls.Add(Me.GrpLine)
        Me.PnlPLP.Controls.Add(Me.PicPLP)
        Me.PnlPLP.Location = New System.Drawing.Point(5, 124)
        Me.PnlPLP.Name = "PnlPLP"
        Me.PnlPLP.Size = New System.Drawing.Size(501, 262)
        Me.PnlPLP.TabIndex = 60
        '
        'GrpPoint
        '
        Me.GrpPoint.Controls.Add(Me.Label11)
        Me.GrpPoint.Controls.Add(Me.TxtP6Z)
        Me.GrpPoint.Controls.Add(Me.LabP6)
        Me.GrpPoint.Controls.Add(Me.TxtP6X)
        Me.GrpPoint.Controls.Add(Me.TxtP6Y)
        Me.GrpPoint.Controls.Add(Me.Label12)
        Me.GrpPoint.Controls.Add(Me.Label13)
        Me.GrpPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpPoint.ForeColor = System.Drawing.Color.Blue
        Me.GrpPoint.Location = New System.Drawing.Point(254, 201)
        Me.GrpPoint.Name = "GrpPoint"
        Me.GrpPoint.Size = New System.Drawing.Size(246, 59)
        Me.GrpPoint.TabIndex = 92
        Me.GrpPoint.TabStop = False
        Me.GrpPoint.Text = "Point"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(27, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 15)
        Me.Label11.TabIndex = 90
        Me.Label11.Text = "X"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtP6Z
        '
        Me.TxtP6Z.AllowSpace = False
        Me.TxtP6Z.EvaluateExpression = True
        Me.TxtP6Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP6Z.ForeColor = System.Drawing.Color.Black
        Me.TxtP6Z.IsNumericalOnly = True
        Me.TxtP6Z.Location = New System.Drawing.Point(171, 31)
        Me.TxtP6Z.Name = "TxtP6Z"
        Me.TxtP6Z.Size = New System.Drawing.Size(70, 22)
        Me.TxtP6Z.TabIndex = 18
        Me.TxtP6Z.Text = "0"
        Me.TxtP6Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabP6
        '
        Me.LabP6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabP6.ForeColor = System.Drawing.Color.Black
        Me.LabP6.Location = New System.Drawing.Point(1, 31)
        Me.LabP6.Name = "LabP6"
        Me.LabP6.Size = New System.Drawing.Size(24, 22)
        Me.LabP6.TabIndex = 89
        Me.LabP6.Text = "P6"
        Me.LabP6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtP6X
        '
        Me.TxtP6X.AllowSpace = False
        Me.TxtP6X.EvaluateExpression = True
        Me.TxtP6X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP6X.ForeColor = System.Drawing.Color.Black
        Me.TxtP6X.IsNumericalOnly = True
        Me.TxtP6X.Location = New System.Drawing.Point(27, 31)
        Me.TxtP6X.Name = "TxtP6X"
        Me.TxtP6X.Size = New System.Drawing.Size(70, 22)
        Me.TxtP6X.TabIndex = 16
        Me.TxtP6X.Text = "0"
        Me.TxtP6X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP6Y
        '
        Me.TxtP6Y.AllowSpace = False
        Me.TxtP6Y.EvaluateExpression = True
        Me.TxtP6Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP6Y.ForeColor = System.Drawing.Color.Black
        Me.TxtP6Y.IsNumericalOnly = True
        Me.TxtP6Y.Location = New System.Drawing.Point(99, 31)
        Me.TxtP6Y.Name = "TxtP6Y"
        Me.TxtP6Y.Size = New System.Drawing.Size(70, 22)
        Me.TxtP6Y.TabIndex = 17
        Me.TxtP6Y.Text = "0"
        Me.TxtP6Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(99, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 15)
        Me.Label12.TabIndex = 91
        Me.Label12.Text = "Y"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(171, 15)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 15)
        Me.Label13.TabIndex = 92
        Me.Label13.Text = "Z"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrpPlane
        '
        Me.GrpPlane.Controls.Add(Me.RadPlaneZX)
        Me.GrpPlane.Controls.Add(Me.RadPlaneYZ)
        Me.GrpPlane.Controls.Add(Me.RadPlaneXY)
        Me.GrpPlane.Controls.Add(Me.TxtP3Z)
        Me.GrpPlane.Controls.Add(Me.ChkReversePlaneOrientation)
        Me.GrpPlane.Controls.Add(Me.LabP1)
        Me.GrpPlane.Controls.Add(Me.TxtP3Y)
        Me.GrpPlane.Controls.Add(Me.TxtP2Z)
        Me.GrpPlane.Controls.Add(Me.LabP2)
        Me.GrpPlane.Controls.Add(Me.TxtP2Y)
        Me.GrpPlane.Controls.Add(Me.LabP3)
        Me.GrpPlane.Controls.Add(Me.TxtP3X)
        Me.GrpPlane.Controls.Add(Me.TxtP1X)
        Me.GrpPlane.Controls.Add(Me.TxtP1Z)
        Me.GrpPlane.Controls.Add(Me.TxtP1Y)
        Me.GrpPlane.Controls.Add(Me.TxtP2X)
        Me.GrpPlane.Controls.Add(Me.Label3)
        Me.GrpPlane.Controls.Add(Me.Label2)
        Me.GrpPlane.Controls.Add(Me.Label1)
        Me.GrpPlane.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpPlane.ForeColor = System.Drawing.Color.Blue
        Me.GrpPlane.Location = New System.Drawing.Point(2, 3)
        Me.GrpPlane.Name = "GrpPlane"
        Me.GrpPlane.Size = New System.Drawing.Size(246, 141)
        Me.GrpPlane.TabIndex = 90
        Me.GrpPlane.TabStop = False
        Me.GrpPlane.Text = "Plane"
        '
        'RadPlaneZX
        '
        Me.RadPlaneZX.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadPlaneZX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadPlaneZX.ForeColor = System.Drawing.Color.Black
        Me.RadPlaneZX.Location = New System.Drawing.Point(170, 102)
        Me.RadPlaneZX.Name = "RadPlaneZX"
        Me.RadPlaneZX.Size = New System.Drawing.Size(70, 15)
        Me.RadPlaneZX.TabIndex = 89
        Me.RadPlaneZX.Text = "ZX"
        Me.RadPlaneZX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadPlaneZX.UseVisualStyleBackColor = True
        '
        'RadPlaneYZ
        '
        Me.RadPlaneYZ.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadPlaneYZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadPlaneYZ.ForeColor = System.Drawing.Color.Black
        Me.RadPlaneYZ.Location = New System.Drawing.Point(98, 102)
        Me.RadPlaneYZ.Name = "RadPlaneYZ"
        Me.RadPlaneYZ.Size = New System.Drawing.Size(70, 15)
        Me.RadPlaneYZ.TabIndex = 88
        Me.RadPlaneYZ.Text = "YZ"
        Me.RadPlaneYZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadPlaneYZ.UseVisualStyleBackColor = True
        '
        'RadPlaneXY
        '
        Me.RadPlaneXY.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadPlaneXY.Checked = True
        Me.RadPlaneXY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadPlaneXY.ForeColor = System.Drawing.Color.Black
        Me.RadPlaneXY.Location = New System.Drawing.Point(26, 102)
        Me.RadPlaneXY.Name = "RadPlaneXY"
        Me.RadPlaneXY.Size = New System.Drawing.Size(70, 15)
        Me.RadPlaneXY.TabIndex = 87
        Me.RadPlaneXY.TabStop = True
        Me.RadPlaneXY.Text = "XY"
        Me.RadPlaneXY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadPlaneXY.UseVisualStyleBackColor = True
        '
        'TxtP3Z
        '
        Me.TxtP3Z.AllowSpace = False
        Me.TxtP3Z.EvaluateExpression = True
        Me.TxtP3Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP3Z.ForeColor = System.Drawing.Color.Black
        Me.TxtP3Z.IsNumericalOnly = True
        Me.TxtP3Z.Location = New System.Drawing.Point(171, 77)
        Me.TxtP3Z.Name = "TxtP3Z"
        Me.TxtP3Z.Size = New System.Drawing.Size(70, 22)
        Me.TxtP3Z.TabIndex = 8
        Me.TxtP3Z.Text = "0"
        Me.TxtP3Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ChkReversePlaneOrientation
        '
        Me.ChkReversePlaneOrientation.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkReversePlaneOrientation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkReversePlaneOrientation.ForeColor = System.Drawing.Color.Black
        Me.ChkReversePlaneOrientation.Location = New System.Drawing.Point(1, 120)
        Me.ChkReversePlaneOrientation.Name = "ChkReversePlaneOrientation"
        Me.ChkReversePlaneOrientation.Size = New System.Drawing.Size(240, 19)
        Me.ChkReversePlaneOrientation.TabIndex = 9
        Me.ChkReversePlaneOrientation.Text = "Reverse plane"
        Me.ChkReversePlaneOrientation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkReversePlaneOrientation.UseVisualStyleBackColor = True
        '
        'LabP1
        '
        Me.LabP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabP1.ForeColor = System.Drawing.Color.Black
        Me.LabP1.Location = New System.Drawing.Point(1, 31)
        Me.LabP1.Name = "LabP1"
        Me.LabP1.Size = New System.Drawing.Size(24, 22)
        Me.LabP1.TabIndex = 81
        Me.LabP1.Text = "P1"
        Me.LabP1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtP3Y
        '
        Me.TxtP3Y.AllowSpace = False
        Me.TxtP3Y.EvaluateExpression = True
        Me.TxtP3Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP3Y.ForeColor = System.Drawing.Color.Black
        Me.TxtP3Y.IsNumericalOnly = True
        Me.TxtP3Y.Location = New System.Drawing.Point(99, 77)
        Me.TxtP3Y.Name = "TxtP3Y"
        Me.TxtP3Y.Size = New System.Drawing.Size(70, 22)
        Me.TxtP3Y.TabIndex = 7
        Me.TxtP3Y.Text = "0"
        Me.TxtP3Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP2Z
        '
        Me.TxtP2Z.AllowSpace = False
        Me.TxtP2Z.EvaluateExpression = True
        Me.TxtP2Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP2Z.ForeColor = System.Drawing.Color.Black
        Me.TxtP2Z.IsNumericalOnly = True
        Me.TxtP2Z.Location = New System.Drawing.Point(171, 54)
        Me.TxtP2Z.Name = "TxtP2Z"
        Me.TxtP2Z.Size = New System.Drawing.Size(70, 22)
        Me.TxtP2Z.TabIndex = 5
        Me.TxtP2Z.Text = "0"
        Me.TxtP2Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabP2
        '
        Me.LabP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabP2.ForeColor = System.Drawing.Color.Black
        Me.LabP2.Location = New System.Drawing.Point(1, 54)
        Me.LabP2.Name = "LabP2"
        Me.LabP2.Size = New System.Drawing.Size(24, 22)
        Me.LabP2.TabIndex = 85
        Me.LabP2.Text = "P2"
        Me.LabP2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtP2Y
        '
        Me.TxtP2Y.AllowSpace = False
        Me.TxtP2Y.EvaluateExpression = True
        Me.TxtP2Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP2Y.ForeColor = System.Drawing.Color.Black
        Me.TxtP2Y.IsNumericalOnly = True
        Me.TxtP2Y.Location = New System.Drawing.Point(99, 54)
        Me.TxtP2Y.Name = "TxtP2Y"
        Me.TxtP2Y.Size = New System.Drawing.Size(70, 22)
        Me.TxtP2Y.TabIndex = 4
        Me.TxtP2Y.Text = "0"
        Me.TxtP2Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabP3
        '
        Me.LabP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabP3.ForeColor = System.Drawing.Color.Black
        Me.LabP3.Location = New System.Drawing.Point(1, 77)
        Me.LabP3.Name = "LabP3"
        Me.LabP3.Size = New System.Drawing.Size(24, 22)
        Me.LabP3.TabIndex = 86
        Me.LabP3.Text = "P3"
        Me.LabP3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtP3X
        '
        Me.TxtP3X.AllowSpace = False
        Me.TxtP3X.EvaluateExpression = True
        Me.TxtP3X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP3X.ForeColor = System.Drawing.Color.Black
        Me.TxtP3X.IsNumericalOnly = True
        Me.TxtP3X.Location = New System.Drawing.Point(27, 77)
        Me.TxtP3X.Name = "TxtP3X"
        Me.TxtP3X.Size = New System.Drawing.Size(70, 22)
        Me.TxtP3X.TabIndex = 6
        Me.TxtP3X.Text = "0"
        Me.TxtP3X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP1X
        '
        Me.TxtP1X.AllowSpace = False
        Me.TxtP1X.EvaluateExpression = True
        Me.TxtP1X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP1X.ForeColor = System.Drawing.Color.Black
        Me.TxtP1X.IsNumericalOnly = True
        Me.TxtP1X.Location = New System.Drawing.Point(27, 31)
        Me.TxtP1X.Name = "TxtP1X"
        Me.TxtP1X.Size = New System.Drawing.Size(70, 22)
        Me.TxtP1X.TabIndex = 0
        Me.TxtP1X.Text = "0"
        Me.TxtP1X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP1Z
        '
        Me.TxtP1Z.AllowSpace = False
        Me.TxtP1Z.EvaluateExpression = True
        Me.TxtP1Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP1Z.ForeColor = System.Drawing.Color.Black
        Me.TxtP1Z.IsNumericalOnly = True
        Me.TxtP1Z.Location = New System.Drawing.Point(171, 31)
        Me.TxtP1Z.Name = "TxtP1Z"
        Me.TxtP1Z.Size = New System.Drawing.Size(70, 22)
        Me.TxtP1Z.TabIndex = 2
        Me.TxtP1Z.Text = "0"
        Me.TxtP1Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP1Y
        '
        Me.TxtP1Y.AllowSpace = False
        Me.TxtP1Y.EvaluateExpression = True
        Me.TxtP1Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP1Y.ForeColor = System.Drawing.Color.Black
        Me.TxtP1Y.IsNumericalOnly = True
        Me.TxtP1Y.Location = New System.Drawing.Point(99, 31)
        Me.TxtP1Y.Name = "TxtP1Y"
        Me.TxtP1Y.Size = New System.Drawing.Size(70, 22)
        Me.TxtP1Y.TabIndex = 1
        Me.TxtP1Y.Text = "0"
        Me.TxtP1Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP2X
        '
        Me.TxtP2X.AllowSpace = False
        Me.TxtP2X.EvaluateExpression = True
        Me.TxtP2X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP2X.ForeColor = System.Drawing.Color.Black
        Me.TxtP2X.IsNumericalOnly = True
        Me.TxtP2X.Location = New System.Drawing.Point(27, 54)
        Me.TxtP2X.Name = "TxtP2X"
        Me.TxtP2X.Size = New System.Drawing.Size(70, 22)
        Me.TxtP2X.TabIndex = 3
        Me.TxtP2X.Text = "0"
        Me.TxtP2X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(27, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 15)
        Me.Label3.TabIndex = 82
        Me.Label3.Text = "X"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(99, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 15)
        Me.Label2.TabIndex = 83
        Me.Label2.Text = "Y"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(171, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 15)
        Me.Label1.TabIndex = 84
        Me.Label1.Text = "Z"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrpLine
        '
        Me.GrpLine.Controls.Add(Me.ChkReverseAxisOrientation)
        Me.GrpLine.Controls.Add(Me.RadLineZ)
        Me.GrpLine.Controls.Add(Me.RadLineY)
        Me.GrpLine.Controls.Add(Me.RadLineX)
        Me.GrpLine.Controls.Add(Me.TxtP4Z)
        Me.GrpLine.Controls.Add(Me.LabP4)
        Me.GrpLine.Controls.Add(Me.LabP5)
        Me.GrpLine.Controls.Add(Me.TxtP4X)
        Me.GrpLine.Controls.Add(Me.TxtP5Z)
        Me.GrpLine.Controls.Add(Me.TxtP5X)
        Me.GrpLine.Controls.Add(Me.TxtP5Y)
        Me.GrpLine.Controls.Add(Me.TxtP4Y)
        Me.GrpLine.Controls.Add(Me.Label8)
        Me.GrpLine.Controls.Add(Me.Label9)
        Me.GrpLine.Controls.Add(Me.Label10)
        Me.GrpLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpLine.ForeColor = System.Drawing.Color.Blue
        Me.GrpLine.Location = New System.Drawing.Point(2, 142)
        Me.GrpLine.Name = "GrpLine"
        Me.GrpLine.Size = New System.Drawing.Size(246, 118)
        Me.GrpLine.TabIndex = 91
        Me.GrpLine.TabStop = False
        Me.GrpLine.Text = "Line"
        '
        'ChkReverseAxisOrientation
        '
        Me.ChkReverseAxisOrientation.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkReverseAxisOrientation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkReverseAxisOrientation.ForeColor = System.Drawing.Color.Black
        Me.ChkReverseAxisOrientation.Location = New System.Drawing.Point(0, 97)
        Me.ChkReverseAxisOrientation.Name = "ChkReverseAxisOrientation"
        Me.ChkReverseAxisOrientation.Size = New System.Drawing.Size(240, 19)
        Me.ChkReverseAxisOrientation.TabIndex = 62
        Me.ChkReverseAxisOrientation.Text = "Reverse axis"
        Me.ChkReverseAxisOrientation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkReverseAxisOrientation.UseVisualStyleBackColor = True
        '
        'RadLineZ
        '
        Me.RadLineZ.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadLineZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLineZ.ForeColor = System.Drawing.Color.Black
        Me.RadLineZ.Location = New System.Drawing.Point(170, 79)
        Me.RadLineZ.Name = "RadLineZ"
        Me.RadLineZ.Size = New System.Drawing.Size(70, 15)
        Me.RadLineZ.TabIndex = 94
        Me.RadLineZ.Text = "Z axis"
        Me.RadLineZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadLineZ.UseVisualStyleBackColor = True
        '
        'RadLineY
        '
        Me.RadLineY.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadLineY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLineY.ForeColor = System.Drawing.Color.Black
        Me.RadLineY.Location = New System.Drawing.Point(98, 79)
        Me.RadLineY.Name = "RadLineY"
        Me.RadLineY.Size = New System.Drawing.Size(70, 15)
        Me.RadLineY.TabIndex = 93
        Me.RadLineY.Text = "Y axis"
        Me.RadLineY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadLineY.UseVisualStyleBackColor = True
        '
        'RadLineX
        '
        Me.RadLineX.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadLineX.Checked = True
        Me.RadLineX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLineX.ForeColor = System.Drawing.Color.Black
        Me.RadLineX.Location = New System.Drawing.Point(26, 79)
        Me.RadLineX.Name = "RadLineX"
        Me.RadLineX.Size = New System.Drawing.Size(70, 15)
        Me.RadLineX.TabIndex = 92
        Me.RadLineX.TabStop = True
        Me.RadLineX.Text = "X axis"
        Me.RadLineX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadLineX.UseVisualStyleBackColor = True
        '
        'TxtP4Z
        '
        Me.TxtP4Z.AllowSpace = False
        Me.TxtP4Z.EvaluateExpression = True
        Me.TxtP4Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP4Z.ForeColor = System.Drawing.Color.Black
        Me.TxtP4Z.IsNumericalOnly = True
        Me.TxtP4Z.Location = New System.Drawing.Point(171, 31)
        Me.TxtP4Z.Name = "TxtP4Z"
        Me.TxtP4Z.Size = New System.Drawing.Size(70, 22)
        Me.TxtP4Z.TabIndex = 12
        Me.TxtP4Z.Text = "0"
        Me.TxtP4Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabP4
        '
        Me.LabP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabP4.ForeColor = System.Drawing.Color.Black
        Me.LabP4.Location = New System.Drawing.Point(1, 31)
        Me.LabP4.Name = "LabP4"
        Me.LabP4.Size = New System.Drawing.Size(24, 22)
        Me.LabP4.TabIndex = 87
        Me.LabP4.Text = "P4"
        Me.LabP4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabP5
        '
        Me.LabP5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabP5.ForeColor = System.Drawing.Color.Black
        Me.LabP5.Location = New System.Drawing.Point(1, 54)
        Me.LabP5.Name = "LabP5"
        Me.LabP5.Size = New System.Drawing.Size(24, 22)
        Me.LabP5.TabIndex = 88
        Me.LabP5.Text = "P5"
        Me.LabP5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtP4X
        '
        Me.TxtP4X.AllowSpace = False
        Me.TxtP4X.EvaluateExpression = True
        Me.TxtP4X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP4X.ForeColor = System.Drawing.Color.Black
        Me.TxtP4X.IsNumericalOnly = True
        Me.TxtP4X.Location = New System.Drawing.Point(27, 31)
        Me.TxtP4X.Name = "TxtP4X"
        Me.TxtP4X.Size = New System.Drawing.Size(70, 22)
        Me.TxtP4X.TabIndex = 10
        Me.TxtP4X.Text = "0"
        Me.TxtP4X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP5Z
        '
        Me.TxtP5Z.AllowSpace = False
        Me.TxtP5Z.EvaluateExpression = True
        Me.TxtP5Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP5Z.ForeColor = System.Drawing.Color.Black
        Me.TxtP5Z.IsNumericalOnly = True
        Me.TxtP5Z.Location = New System.Drawing.Point(171, 54)
        Me.TxtP5Z.Name = "TxtP5Z"
        Me.TxtP5Z.Size = New System.Drawing.Size(70, 22)
        Me.TxtP5Z.TabIndex = 15
        Me.TxtP5Z.Text = "0"
        Me.TxtP5Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP5X
        '
        Me.TxtP5X.AllowSpace = False
        Me.TxtP5X.EvaluateExpression = True
        Me.TxtP5X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP5X.ForeColor = System.Drawing.Color.Black
        Me.TxtP5X.IsNumericalOnly = True
        Me.TxtP5X.Location = New System.Drawing.Point(27, 54)
        Me.TxtP5X.Name = "TxtP5X"
        Me.TxtP5X.Size = New System.Drawing.Size(70, 22)
        Me.TxtP5X.TabIndex = 13
        Me.TxtP5X.Text = "0"
        Me.TxtP5X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP5Y
        '
        Me.TxtP5Y.AllowSpace = False
        Me.TxtP5Y.EvaluateExpression = True
        Me.TxtP5Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP5Y.ForeColor = System.Drawing.Color.Black
        Me.TxtP5Y.IsNumericalOnly = True
        Me.TxtP5Y.Location = New System.Drawing.Point(99, 54)
        Me.TxtP5Y.Name = "TxtP5Y"
        Me.TxtP5Y.Size = New System.Drawing.Size(70, 22)
        Me.TxtP5Y.TabIndex = 14
        Me.TxtP5Y.Text = "0"
        Me.TxtP5Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP4Y
        '
        Me.TxtP4Y.AllowSpace = False
        Me.TxtP4Y.EvaluateExpression = True
        Me.TxtP4Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtP4Y.ForeColor = System.Drawing.Color.Black
        Me.TxtP4Y.IsNumericalOnly = True
        Me.TxtP4Y.Location = New System.Drawing.Point(99, 31)
        Me.TxtP4Y.Name = "TxtP4Y"
        Me.TxtP4Y.Size = New System.Drawing.Size(70, 22)
        Me.TxtP4Y.TabIndex = 11
        Me.TxtP4Y.Text = "0"
        Me.TxtP4Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(27, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 15)
        Me.Label8.TabIndex = 89
        Me.Label8.Text = "X"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(99, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 15)
        Me.Label9.TabIndex = 90
        Me.Label9.Text = "Y"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(171, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 15)
        Me.Label10.TabIndex = 91
        Me.Label10.Text = "Z"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PicPLP
        '
        Me.PicPLP.Image = My.Resources.resPictures.PLP300x300_XY_X_1
        Me.PicPLP.Location = New System.Drawing.Point(255, 10)
        Me.PicPLP.Name = "PicPLP"
        Me.PicPLP.Size = New System.Drawing.Size(242, 201)
        Me.PicPLP.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicPLP.TabIndex = 62
        Me.PicPLP.TabStop = False
        '
        'PnlInputCoordinates
        '
        Me.PnlInputCoordinates.Controls.Add(Me.LabX)
        Me.PnlInputCoordinates.Controls.Add(Me.LabInfo)
        Me.PnlInputCoordinates.Controls.Add(Me.LabZ)
        Me.PnlInputCoordinates.Controls.Add(Me.LabY)
        Me.PnlInputCoordinates.Controls.Add(Me.TxtX)
        Me.PnlInputCoordinates.Controls.Add(Me.TxtY)
        Me.PnlInputCoordinates.Controls.Add(Me.TxtZ)
        Me.PnlInputCoordinates.Controls.Add(Me.PnlEuler)
        Me.PnlInputCoordinates.Controls.Add(Me.PnlQuat)
        Me.PnlInputCoordinates.Location = New System.Drawing.Point(5, 124)
        Me.PnlInputCoordinates.Name = "PnlInputCoordinates"
        Me.PnlInputCoordinates.Size = New System.Drawing.Size(501, 176)
        Me.PnlInputCoordinates.TabIndex = 61
        '
        'TxtX
        '
        Me.TxtX.AllowSpace = False
        Me.TxtX.BackColor = System.Drawing.Color.White
        Me.TxtX.EvaluateExpression = True
        Me.TxtX.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtX.IsNumericalOnly = True
        Me.TxtX.Location = New System.Drawing.Point(124, 27)
        Me.TxtX.Name = "TxtX"
        Me.TxtX.Size = New System.Drawing.Size(80, 26)
        Me.TxtX.TabIndex = 3
        Me.TxtX.Text = "0"
        Me.TxtX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtY
        '
        Me.TxtY.AllowSpace = False
        Me.TxtY.BackColor = System.Drawing.Color.White
        Me.TxtY.EvaluateExpression = True
        Me.TxtY.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtY.IsNumericalOnly = True
        Me.TxtY.Location = New System.Drawing.Point(215, 27)
        Me.TxtY.Name = "TxtY"
        Me.TxtY.Size = New System.Drawing.Size(80, 26)
        Me.TxtY.TabIndex = 4
        Me.TxtY.Text = "0"
        Me.TxtY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtZ
        '
        Me.TxtZ.AllowSpace = False
        Me.TxtZ.BackColor = System.Drawing.Color.White
        Me.TxtZ.EvaluateExpression = True
        Me.TxtZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtZ.IsNumericalOnly = True
        Me.TxtZ.Location = New System.Drawing.Point(306, 27)
        Me.TxtZ.Name = "TxtZ"
        Me.TxtZ.Size = New System.Drawing.Size(80, 26)
        Me.TxtZ.TabIndex = 5
        Me.TxtZ.Text = "0"
        Me.TxtZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWorkplaneName
        '
        Me.TxtWorkplaneName.AllowSpace = False
        Me.TxtWorkplaneName.BackColor = System.Drawing.Color.White
        Me.TxtWorkplaneName.EvaluateExpression = False
        Me.TxtWorkplaneName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWorkplaneName.IsNumericalOnly = False
        Me.TxtWorkplaneName.Location = New System.Drawing.Point(194, 12)
        Me.TxtWorkplaneName.Name = "TxtWorkplaneName"
        Me.TxtWorkplaneName.Size = New System.Drawing.Size(312, 22)
        Me.TxtWorkplaneName.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.resIcon.PartPosition32_1
        Me.PictureBox1.Location = New System.Drawing.Point(5, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 52
        Me.PictureBox1.TabStop = False
        '
        'frmPartPositioning
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(511, 436)
        Me.Controls.Add(Me.ButClose)
        Me.Controls.Add(Me.ButCreateRobotWorkplane)
        Me.Controls.Add(Me.PnlPLP)
        Me.Controls.Add(Me.PnlInputCoordinates)
        Me.Controls.Add(Me.CboReferenceWkp)
        Me.Controls.Add(Me.LabReferenceWorkplane)
        Me.Controls.Add(Me.PnlRef)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TxtWorkplaneName)
        Me.Controls.Add(Me.LabWorkplaneName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPartPositioning"
        Me.ShowInTaskbar = False
        Me.Text = "Part positioning"
        Me.PnlRef.ResumeLayout(False)
        Me.PnlQuat.ResumeLayout(False)
        Me.PnlQuat.PerformLayout()
        Me.PnlEuler.ResumeLayout(False)
        Me.PnlEuler.PerformLayout()
        Me.PnlPLP.ResumeLayout(False)
        Me.GrpPoint.ResumeLayout(False)
        Me.GrpPoint.PerformLayout()
        Me.GrpPlane.ResumeLayout(False)
        Me.GrpPlane.PerformLayout()
        Me.GrpLine.ResumeLayout(False)
        Me.GrpLine.PerformLayout()
        CType(Me.PicPLP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlInputCoordinates.ResumeLayout(False)
        Me.PnlInputCoordinates.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TxtZ As TextBoxEx
    Friend WithEvents TxtR3 As TextBoxEx
    Friend WithEvents TxtY As TextBoxEx
    Friend WithEvents TxtR2 As TextBoxEx
    Friend WithEvents TxtR1 As TextBoxEx
    Friend WithEvents TxtX As TextBoxEx
    Friend WithEvents LabX As System.Windows.Forms.Label
    Friend WithEvents LabY As System.Windows.Forms.Label
    Friend WithEvents LabZ As System.Windows.Forms.Label
    Friend WithEvents LabR3 As System.Windows.Forms.Label
    Friend WithEvents LabR2 As System.Windows.Forms.Label
    Friend WithEvents LabR1 As System.Windows.Forms.Label
    Friend WithEvents ButCreateRobotWorkplane As System.Windows.Forms.Button
    Friend WithEvents TxtWorkplaneName As TextBoxEx
    Friend WithEvents LabWorkplaneName As System.Windows.Forms.Label
    Friend WithEvents LabInfo As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LabOriginWorkplane As System.Windows.Forms.Label
    Friend WithEvents CboPartOriginWkp As System.Windows.Forms.ComboBox
    Friend WithEvents ButClose As System.Windows.Forms.Button
    Friend WithEvents PnlRef As System.Windows.Forms.Panel
    Friend WithEvents RadRobotConvention As System.Windows.Forms.RadioButton
    Friend WithEvents RadEulerZYXr As System.Windows.Forms.RadioButton
    Friend WithEvents PnlQuat As System.Windows.Forms.Panel
    Friend WithEvents TxtQ1 As TextBoxEx
    Friend WithEvents TxtQ2 As TextBoxEx
    Friend WithEvents TxtQ3 As TextBoxEx
    Friend WithEvents TxtQ4 As TextBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PnlEuler As System.Windows.Forms.Panel
    Friend WithEvents CboReferenceWkp As System.Windows.Forms.ComboBox
    Friend WithEvents LabReferenceWorkplane As System.Windows.Forms.Label
    Friend WithEvents PnlPLP As System.Windows.Forms.Panel
    Friend WithEvents TxtP6Z As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP6Y As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP5Z As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP5Y As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP4Z As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP4Y As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP3Z As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP6X As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP3Y As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP5X As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP2Z As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP4X As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP2Y As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP3X As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP1Z As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP2X As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP1Y As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtP1X As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabP6 As System.Windows.Forms.Label
    Friend WithEvents LabP5 As System.Windows.Forms.Label
    Friend WithEvents LabP4 As System.Windows.Forms.Label
    Friend WithEvents LabP3 As System.Windows.Forms.Label
    Friend WithEvents LabP2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabP1 As System.Windows.Forms.Label
    Friend WithEvents ChkReversePlaneOrientation As System.Windows.Forms.CheckBox
    Friend WithEvents RadPLPAlign As System.Windows.Forms.RadioButton
    Friend WithEvents PnlInputCoordinates As System.Windows.Forms.Panel
    Friend WithEvents PicPLP As System.Windows.Forms.PictureBox
    Friend WithEvents GrpPoint As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GrpLine As System.Windows.Forms.GroupBox
    Friend WithEvents RadLineZ As System.Windows.Forms.RadioButton
    Friend WithEvents RadLineY As System.Windows.Forms.RadioButton
    Friend WithEvents RadLineX As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GrpPlane As System.Windows.Forms.GroupBox
    Friend WithEvents RadPlaneZX As System.Windows.Forms.RadioButton
    Friend WithEvents RadPlaneYZ As System.Windows.Forms.RadioButton
    Friend WithEvents RadPlaneXY As System.Windows.Forms.RadioButton
    Friend WithEvents ChkReverseAxisOrientation As System.Windows.Forms.CheckBox
End Class
