<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTableCalibration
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTableCalibration))
        Me.BoxRotaryTable = New System.Windows.Forms.GroupBox()
        Me.TxtPt3Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtPt3X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtPt3Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtPt2Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtPt2X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtPt2Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TxtPt1Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtPt1X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtPt1Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabPX = New System.Windows.Forms.Label()
        Me.LabPZ = New System.Windows.Forms.Label()
        Me.LabPY = New System.Windows.Forms.Label()
        Me.LabPt3 = New System.Windows.Forms.Label()
        Me.LabPt2 = New System.Windows.Forms.Label()
        Me.LabPt1 = New System.Windows.Forms.Label()
        Me.ButClose = New System.Windows.Forms.Button()
        Me.LabMatrixY = New System.Windows.Forms.Label()
        Me.LabMatrixX = New System.Windows.Forms.Label()
        Me.LabMatrixZ = New System.Windows.Forms.Label()
        Me.LabMatrixK = New System.Windows.Forms.Label()
        Me.LabMatrixJ = New System.Windows.Forms.Label()
        Me.LabMatrixI = New System.Windows.Forms.Label()
        Me.BoxDirection = New System.Windows.Forms.GroupBox()
        Me.LabZAxisDir = New System.Windows.Forms.Label()
        Me.LabXAxisDir = New System.Windows.Forms.Label()
        Me.ChkReverseZaxis = New System.Windows.Forms.CheckBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TxtPt4Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.ChkAutomaticZDir = New System.Windows.Forms.CheckBox()
        Me.TxtPt4X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtPt4Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabP4X = New System.Windows.Forms.Label()
        Me.LabP4Z = New System.Windows.Forms.Label()
        Me.LabP4Y = New System.Windows.Forms.Label()
        Me.LabPt4 = New System.Windows.Forms.Label()
        Me.BoxTableInfo = New System.Windows.Forms.GroupBox()
        Me.TxtTableQ3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableQ4 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableQ1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabTableQ1 = New System.Windows.Forms.Label()
        Me.TxtTableQ2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabTableQ2 = New System.Windows.Forms.Label()
        Me.LabTableQ4 = New System.Windows.Forms.Label()
        Me.LabTableQ3 = New System.Windows.Forms.Label()
        Me.TxtTableZ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolR2 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolR3 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtToolR1 = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableX = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableY = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabTableCenter = New System.Windows.Forms.Label()
        Me.LabTableOrientation = New System.Windows.Forms.Label()
        Me.LabTableR1 = New System.Windows.Forms.Label()
        Me.LabTableR3 = New System.Windows.Forms.Label()
        Me.LabTableZ = New System.Windows.Forms.Label()
        Me.LabTableY = New System.Windows.Forms.Label()
        Me.LabTableR2 = New System.Windows.Forms.Label()
        Me.LabTableX = New System.Windows.Forms.Label()
        Me.BoxTableMatrix = New System.Windows.Forms.GroupBox()
        Me.TxtTableYk = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableZk = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableYj = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableZi = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableZj = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableYi = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableXi = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableXj = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtTableXk = New PowerMillRobotPlugin.TextBoxEx()
        Me.ButExportToolCalibration = New System.Windows.Forms.Button()
        Me.ButImportToolCalibration = New System.Windows.Forms.Button()
        Me.ButSave = New System.Windows.Forms.Button()
        Me.ButDelete = New System.Windows.Forms.Button()
        Me.LabName = New System.Windows.Forms.Label()
        Me.LabRotaryTableCalibration = New System.Windows.Forms.Label()
        Me.CboRotaryTableCalibration = New System.Windows.Forms.ComboBox()
        Me.ButAdd = New System.Windows.Forms.Button()
        Me.ButEdit = New System.Windows.Forms.Button()
        Me.GrpRotaryTableCalibration = New System.Windows.Forms.GroupBox()
        Me.ButCheck = New System.Windows.Forms.Button()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.TxtName = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabTableAttachPointDefinition = New System.Windows.Forms.Label()
        Me.TxtTableAttachPoint = New PowerMillRobotPlugin.TextBoxEx()
        Me.BoxRotaryTable.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BoxDirection.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BoxTableInfo.SuspendLayout()
        Me.BoxTableMatrix.SuspendLayout()
        Me.GrpRotaryTableCalibration.SuspendLayout()
        Me.SuspendLayout()
        '
        'BoxRotaryTable
        '
        Me.BoxRotaryTable.Controls.Add(Me.TxtPt3Z)
        Me.BoxRotaryTable.Controls.Add(Me.TxtPt3X)
        Me.BoxRotaryTable.Controls.Add(Me.TxtPt3Y)
        Me.BoxRotaryTable.Controls.Add(Me.TxtPt2Z)
        Me.BoxRotaryTable.Controls.Add(Me.TxtPt2X)
        Me.BoxRotaryTable.Controls.Add(Me.TxtPt2Y)
        Me.BoxRotaryTable.Controls.Add(Me.PictureBox1)
        Me.BoxRotaryTable.Controls.Add(Me.TxtPt1Z)
        Me.BoxRotaryTable.Controls.Add(Me.TxtPt1X)
        Me.BoxRotaryTable.Controls.Add(Me.TxtPt1Y)
        Me.BoxRotaryTable.Controls.Add(Me.LabPX)
        Me.BoxRotaryTable.Controls.Add(Me.LabPZ)
        Me.BoxRotaryTable.Controls.Add(Me.LabPY)
        Me.BoxRotaryTable.Controls.Add(Me.LabPt3)
        Me.BoxRotaryTable.Controls.Add(Me.LabPt2)
        Me.BoxRotaryTable.Controls.Add(Me.LabPt1)
        Me.BoxRotaryTable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxRotaryTable.ForeColor = System.Drawing.Color.Blue
        Me.BoxRotaryTable.Location = New System.Drawing.Point(6, 13)
        Me.BoxRotaryTable.Name = "BoxRotaryTable"
        Me.BoxRotaryTable.Size = New System.Drawing.Size(450, 159)
        Me.BoxRotaryTable.TabIndex = 0
        Me.BoxRotaryTable.TabStop = False
        Me.BoxRotaryTable.Text = "Rotary Table"
        '
        'TxtPt3Z
        '
        Me.TxtPt3Z.AllowSpace = False
        Me.TxtPt3Z.BackColor = System.Drawing.Color.White
        Me.TxtPt3Z.Enabled = False
        Me.TxtPt3Z.EvaluateExpression = True
        Me.TxtPt3Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPt3Z.IsNumericalOnly = True
        Me.TxtPt3Z.Location = New System.Drawing.Point(364, 100)
        Me.TxtPt3Z.Name = "TxtPt3Z"
        Me.TxtPt3Z.Size = New System.Drawing.Size(80, 22)
        Me.TxtPt3Z.TabIndex = 8
        Me.TxtPt3Z.Text = "0"
        Me.TxtPt3Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtPt3X
        '
        Me.TxtPt3X.AllowSpace = False
        Me.TxtPt3X.BackColor = System.Drawing.Color.White
        Me.TxtPt3X.Enabled = False
        Me.TxtPt3X.EvaluateExpression = True
        Me.TxtPt3X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPt3X.IsNumericalOnly = True
        Me.TxtPt3X.Location = New System.Drawing.Point(202, 100)
        Me.TxtPt3X.Name = "TxtPt3X"
        Me.TxtPt3X.Size = New System.Drawing.Size(80, 22)
        Me.TxtPt3X.TabIndex = 6
        Me.TxtPt3X.Text = "0"
        Me.TxtPt3X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtPt3Y
        '
        Me.TxtPt3Y.AllowSpace = False
        Me.TxtPt3Y.BackColor = System.Drawing.Color.White
        Me.TxtPt3Y.Enabled = False
        Me.TxtPt3Y.EvaluateExpression = True
        Me.TxtPt3Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPt3Y.IsNumericalOnly = True
        Me.TxtPt3Y.Location = New System.Drawing.Point(283, 100)
        Me.TxtPt3Y.Name = "TxtPt3Y"
        Me.TxtPt3Y.Size = New System.Drawing.Size(80, 22)
        Me.TxtPt3Y.TabIndex = 7
        Me.TxtPt3Y.Text = "0"
        Me.TxtPt3Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtPt2Z
        '
        Me.TxtPt2Z.AllowSpace = False
        Me.TxtPt2Z.BackColor = System.Drawing.Color.White
        Me.TxtPt2Z.Enabled = False
        Me.TxtPt2Z.EvaluateExpression = True
        Me.TxtPt2Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPt2Z.IsNumericalOnly = True
        Me.TxtPt2Z.Location = New System.Drawing.Point(364, 77)
        Me.TxtPt2Z.Name = "TxtPt2Z"
        Me.TxtPt2Z.Size = New System.Drawing.Size(80, 22)
        Me.TxtPt2Z.TabIndex = 5
        Me.TxtPt2Z.Text = "0"
        Me.TxtPt2Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtPt2X
        '
        Me.TxtPt2X.AllowSpace = False
        Me.TxtPt2X.BackColor = System.Drawing.Color.White
        Me.TxtPt2X.Enabled = False
        Me.TxtPt2X.EvaluateExpression = True
        Me.TxtPt2X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPt2X.IsNumericalOnly = True
        Me.TxtPt2X.Location = New System.Drawing.Point(202, 77)
        Me.TxtPt2X.Name = "TxtPt2X"
        Me.TxtPt2X.Size = New System.Drawing.Size(80, 22)
        Me.TxtPt2X.TabIndex = 3
        Me.TxtPt2X.Text = "0"
        Me.TxtPt2X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtPt2Y
        '
        Me.TxtPt2Y.AllowSpace = False
        Me.TxtPt2Y.BackColor = System.Drawing.Color.White
        Me.TxtPt2Y.Enabled = False
        Me.TxtPt2Y.EvaluateExpression = True
        Me.TxtPt2Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPt2Y.IsNumericalOnly = True
        Me.TxtPt2Y.Location = New System.Drawing.Point(283, 77)
        Me.TxtPt2Y.Name = "TxtPt2Y"
        Me.TxtPt2Y.Size = New System.Drawing.Size(80, 22)
        Me.TxtPt2Y.TabIndex = 4
        Me.TxtPt2Y.Text = "0"
        Me.TxtPt2Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.resPictures.TablePt123_2
        Me.PictureBox1.Location = New System.Drawing.Point(3, 22)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(128, 128)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 49
        Me.PictureBox1.TabStop = False
        '
        'TxtPt1Z
        '
        Me.TxtPt1Z.AllowSpace = False
        Me.TxtPt1Z.BackColor = System.Drawing.Color.White
        Me.TxtPt1Z.Enabled = False
        Me.TxtPt1Z.EvaluateExpression = True
        Me.TxtPt1Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPt1Z.IsNumericalOnly = True
        Me.TxtPt1Z.Location = New System.Drawing.Point(364, 54)
        Me.TxtPt1Z.Name = "TxtPt1Z"
        Me.TxtPt1Z.Size = New System.Drawing.Size(80, 22)
        Me.TxtPt1Z.TabIndex = 2
        Me.TxtPt1Z.Text = "0"
        Me.TxtPt1Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtPt1X
        '
        Me.TxtPt1X.AllowSpace = False
        Me.TxtPt1X.BackColor = System.Drawing.Color.White
        Me.TxtPt1X.Enabled = False
        Me.TxtPt1X.EvaluateExpression = True
        Me.TxtPt1X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPt1X.IsNumericalOnly = True
        Me.TxtPt1X.Location = New System.Drawing.Point(202, 54)
        Me.TxtPt1X.Name = "TxtPt1X"
        Me.TxtPt1X.Size = New System.Drawing.Size(80, 22)
        Me.TxtPt1X.TabIndex = 0
        Me.TxtPt1X.Text = "0"
        Me.TxtPt1X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtPt1Y
        '
        Me.TxtPt1Y.AllowSpace = False
        Me.TxtPt1Y.BackColor = System.Drawing.Color.White
        Me.TxtPt1Y.Enabled = False
        Me.TxtPt1Y.EvaluateExpression = True
        Me.TxtPt1Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPt1Y.IsNumericalOnly = True
        Me.TxtPt1Y.Location = New System.Drawing.Point(283, 54)
        Me.TxtPt1Y.Name = "TxtPt1Y"
        Me.TxtPt1Y.Size = New System.Drawing.Size(80, 22)
        Me.TxtPt1Y.TabIndex = 1
        Me.TxtPt1Y.Text = "0"
        Me.TxtPt1Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabPX
        '
        Me.LabPX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabPX.ForeColor = System.Drawing.Color.Black
        Me.LabPX.Location = New System.Drawing.Point(202, 37)
        Me.LabPX.Name = "LabPX"
        Me.LabPX.Size = New System.Drawing.Size(80, 16)
        Me.LabPX.TabIndex = 41
        Me.LabPX.Text = "X"
        Me.LabPX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabPZ
        '
        Me.LabPZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabPZ.ForeColor = System.Drawing.Color.Black
        Me.LabPZ.Location = New System.Drawing.Point(364, 37)
        Me.LabPZ.Name = "LabPZ"
        Me.LabPZ.Size = New System.Drawing.Size(80, 16)
        Me.LabPZ.TabIndex = 41
        Me.LabPZ.Text = "Z"
        Me.LabPZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabPY
        '
        Me.LabPY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabPY.ForeColor = System.Drawing.Color.Black
        Me.LabPY.Location = New System.Drawing.Point(283, 37)
        Me.LabPY.Name = "LabPY"
        Me.LabPY.Size = New System.Drawing.Size(80, 16)
        Me.LabPY.TabIndex = 41
        Me.LabPY.Text = "Y"
        Me.LabPY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabPt3
        '
        Me.LabPt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabPt3.ForeColor = System.Drawing.Color.Black
        Me.LabPt3.Location = New System.Drawing.Point(129, 100)
        Me.LabPt3.Name = "LabPt3"
        Me.LabPt3.Size = New System.Drawing.Size(70, 22)
        Me.LabPt3.TabIndex = 58
        Me.LabPt3.Text = "Point 3"
        Me.LabPt3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabPt2
        '
        Me.LabPt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabPt2.ForeColor = System.Drawing.Color.Black
        Me.LabPt2.Location = New System.Drawing.Point(129, 77)
        Me.LabPt2.Name = "LabPt2"
        Me.LabPt2.Size = New System.Drawing.Size(70, 22)
        Me.LabPt2.TabIndex = 57
        Me.LabPt2.Text = "Point 2"
        Me.LabPt2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabPt1
        '
        Me.LabPt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabPt1.ForeColor = System.Drawing.Color.Black
        Me.LabPt1.Location = New System.Drawing.Point(129, 54)
        Me.LabPt1.Name = "LabPt1"
        Me.LabPt1.Size = New System.Drawing.Size(70, 22)
        Me.LabPt1.TabIndex = 41
        Me.LabPt1.Text = "Point 1"
        Me.LabPt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButClose
        '
        Me.ButClose.Location = New System.Drawing.Point(802, 469)
        Me.ButClose.Name = "ButClose"
        Me.ButClose.Size = New System.Drawing.Size(113, 41)
        Me.ButClose.TabIndex = 8
        Me.ButClose.Text = "Close"
        Me.ButClose.UseVisualStyleBackColor = True
        '
        'LabMatrixY
        '
        Me.LabMatrixY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabMatrixY.ForeColor = System.Drawing.Color.Black
        Me.LabMatrixY.Location = New System.Drawing.Point(6, 55)
        Me.LabMatrixY.Name = "LabMatrixY"
        Me.LabMatrixY.Size = New System.Drawing.Size(177, 22)
        Me.LabMatrixY.TabIndex = 45
        Me.LabMatrixY.Text = "Y axis vector direction"
        Me.LabMatrixY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabMatrixX
        '
        Me.LabMatrixX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabMatrixX.ForeColor = System.Drawing.Color.Black
        Me.LabMatrixX.Location = New System.Drawing.Point(6, 32)
        Me.LabMatrixX.Name = "LabMatrixX"
        Me.LabMatrixX.Size = New System.Drawing.Size(177, 20)
        Me.LabMatrixX.TabIndex = 41
        Me.LabMatrixX.Text = "X axis vector direction"
        Me.LabMatrixX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabMatrixZ
        '
        Me.LabMatrixZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabMatrixZ.ForeColor = System.Drawing.Color.Black
        Me.LabMatrixZ.Location = New System.Drawing.Point(6, 79)
        Me.LabMatrixZ.Name = "LabMatrixZ"
        Me.LabMatrixZ.Size = New System.Drawing.Size(177, 22)
        Me.LabMatrixZ.TabIndex = 41
        Me.LabMatrixZ.Text = "Z axis vector direction"
        Me.LabMatrixZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabMatrixK
        '
        Me.LabMatrixK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabMatrixK.ForeColor = System.Drawing.Color.Black
        Me.LabMatrixK.Location = New System.Drawing.Point(349, 13)
        Me.LabMatrixK.Name = "LabMatrixK"
        Me.LabMatrixK.Size = New System.Drawing.Size(79, 16)
        Me.LabMatrixK.TabIndex = 41
        Me.LabMatrixK.Text = "K"
        Me.LabMatrixK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabMatrixJ
        '
        Me.LabMatrixJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabMatrixJ.ForeColor = System.Drawing.Color.Black
        Me.LabMatrixJ.Location = New System.Drawing.Point(267, 13)
        Me.LabMatrixJ.Name = "LabMatrixJ"
        Me.LabMatrixJ.Size = New System.Drawing.Size(80, 16)
        Me.LabMatrixJ.TabIndex = 41
        Me.LabMatrixJ.Text = "J"
        Me.LabMatrixJ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabMatrixI
        '
        Me.LabMatrixI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabMatrixI.ForeColor = System.Drawing.Color.Black
        Me.LabMatrixI.Location = New System.Drawing.Point(186, 13)
        Me.LabMatrixI.Name = "LabMatrixI"
        Me.LabMatrixI.Size = New System.Drawing.Size(80, 16)
        Me.LabMatrixI.TabIndex = 41
        Me.LabMatrixI.Text = "I"
        Me.LabMatrixI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BoxDirection
        '
        Me.BoxDirection.Controls.Add(Me.LabZAxisDir)
        Me.BoxDirection.Controls.Add(Me.LabXAxisDir)
        Me.BoxDirection.Controls.Add(Me.ChkReverseZaxis)
        Me.BoxDirection.Controls.Add(Me.PictureBox2)
        Me.BoxDirection.Controls.Add(Me.TxtPt4Z)
        Me.BoxDirection.Controls.Add(Me.ChkAutomaticZDir)
        Me.BoxDirection.Controls.Add(Me.TxtPt4X)
        Me.BoxDirection.Controls.Add(Me.TxtPt4Y)
        Me.BoxDirection.Controls.Add(Me.LabP4X)
        Me.BoxDirection.Controls.Add(Me.LabP4Z)
        Me.BoxDirection.Controls.Add(Me.LabP4Y)
        Me.BoxDirection.Controls.Add(Me.LabPt4)
        Me.BoxDirection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxDirection.ForeColor = System.Drawing.Color.Blue
        Me.BoxDirection.Location = New System.Drawing.Point(6, 175)
        Me.BoxDirection.Name = "BoxDirection"
        Me.BoxDirection.Size = New System.Drawing.Size(450, 161)
        Me.BoxDirection.TabIndex = 1
        Me.BoxDirection.TabStop = False
        Me.BoxDirection.Text = "Axis directions"
        '
        'LabZAxisDir
        '
        Me.LabZAxisDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabZAxisDir.ForeColor = System.Drawing.Color.Blue
        Me.LabZAxisDir.Location = New System.Drawing.Point(144, 92)
        Me.LabZAxisDir.Name = "LabZAxisDir"
        Me.LabZAxisDir.Size = New System.Drawing.Size(297, 18)
        Me.LabZAxisDir.TabIndex = 50
        Me.LabZAxisDir.Text = "Z axis direction :"
        Me.LabZAxisDir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabXAxisDir
        '
        Me.LabXAxisDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabXAxisDir.ForeColor = System.Drawing.Color.Blue
        Me.LabXAxisDir.Location = New System.Drawing.Point(144, 18)
        Me.LabXAxisDir.Name = "LabXAxisDir"
        Me.LabXAxisDir.Size = New System.Drawing.Size(297, 18)
        Me.LabXAxisDir.TabIndex = 50
        Me.LabXAxisDir.Text = "X axis direction :"
        Me.LabXAxisDir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkReverseZaxis
        '
        Me.ChkReverseZaxis.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkReverseZaxis.Enabled = False
        Me.ChkReverseZaxis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkReverseZaxis.ForeColor = System.Drawing.Color.Black
        Me.ChkReverseZaxis.Location = New System.Drawing.Point(156, 137)
        Me.ChkReverseZaxis.Name = "ChkReverseZaxis"
        Me.ChkReverseZaxis.Size = New System.Drawing.Size(288, 17)
        Me.ChkReverseZaxis.TabIndex = 4
        Me.ChkReverseZaxis.Text = "Reverse Z axis"
        Me.ChkReverseZaxis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkReverseZaxis.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.resPictures.TablePt4_3
        Me.PictureBox2.Location = New System.Drawing.Point(3, 22)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(128, 128)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 49
        Me.PictureBox2.TabStop = False
        '
        'TxtPt4Z
        '
        Me.TxtPt4Z.AllowSpace = False
        Me.TxtPt4Z.BackColor = System.Drawing.Color.White
        Me.TxtPt4Z.Enabled = False
        Me.TxtPt4Z.EvaluateExpression = True
        Me.TxtPt4Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPt4Z.IsNumericalOnly = True
        Me.TxtPt4Z.Location = New System.Drawing.Point(364, 59)
        Me.TxtPt4Z.Name = "TxtPt4Z"
        Me.TxtPt4Z.Size = New System.Drawing.Size(80, 22)
        Me.TxtPt4Z.TabIndex = 2
        Me.TxtPt4Z.Text = "0"
        Me.TxtPt4Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ChkAutomaticZDir
        '
        Me.ChkAutomaticZDir.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAutomaticZDir.Checked = True
        Me.ChkAutomaticZDir.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkAutomaticZDir.Enabled = False
        Me.ChkAutomaticZDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkAutomaticZDir.ForeColor = System.Drawing.Color.Black
        Me.ChkAutomaticZDir.Location = New System.Drawing.Point(156, 114)
        Me.ChkAutomaticZDir.Name = "ChkAutomaticZDir"
        Me.ChkAutomaticZDir.Size = New System.Drawing.Size(288, 17)
        Me.ChkAutomaticZDir.TabIndex = 3
        Me.ChkAutomaticZDir.Text = "Automatic Z axis direction"
        Me.ChkAutomaticZDir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAutomaticZDir.UseVisualStyleBackColor = True
        '
        'TxtPt4X
        '
        Me.TxtPt4X.AllowSpace = False
        Me.TxtPt4X.BackColor = System.Drawing.Color.White
        Me.TxtPt4X.Enabled = False
        Me.TxtPt4X.EvaluateExpression = True
        Me.TxtPt4X.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPt4X.IsNumericalOnly = True
        Me.TxtPt4X.Location = New System.Drawing.Point(202, 59)
        Me.TxtPt4X.Name = "TxtPt4X"
        Me.TxtPt4X.Size = New System.Drawing.Size(80, 22)
        Me.TxtPt4X.TabIndex = 0
        Me.TxtPt4X.Text = "0"
        Me.TxtPt4X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtPt4Y
        '
        Me.TxtPt4Y.AllowSpace = False
        Me.TxtPt4Y.BackColor = System.Drawing.Color.White
        Me.TxtPt4Y.Enabled = False
        Me.TxtPt4Y.EvaluateExpression = True
        Me.TxtPt4Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPt4Y.IsNumericalOnly = True
        Me.TxtPt4Y.Location = New System.Drawing.Point(283, 59)
        Me.TxtPt4Y.Name = "TxtPt4Y"
        Me.TxtPt4Y.Size = New System.Drawing.Size(80, 22)
        Me.TxtPt4Y.TabIndex = 1
        Me.TxtPt4Y.Text = "0"
        Me.TxtPt4Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabP4X
        '
        Me.LabP4X.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabP4X.ForeColor = System.Drawing.Color.Black
        Me.LabP4X.Location = New System.Drawing.Point(202, 42)
        Me.LabP4X.Name = "LabP4X"
        Me.LabP4X.Size = New System.Drawing.Size(80, 16)
        Me.LabP4X.TabIndex = 41
        Me.LabP4X.Text = "X"
        Me.LabP4X.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabP4Z
        '
        Me.LabP4Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabP4Z.ForeColor = System.Drawing.Color.Black
        Me.LabP4Z.Location = New System.Drawing.Point(364, 42)
        Me.LabP4Z.Name = "LabP4Z"
        Me.LabP4Z.Size = New System.Drawing.Size(80, 16)
        Me.LabP4Z.TabIndex = 41
        Me.LabP4Z.Text = "Z"
        Me.LabP4Z.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabP4Y
        '
        Me.LabP4Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabP4Y.ForeColor = System.Drawing.Color.Black
        Me.LabP4Y.Location = New System.Drawing.Point(283, 42)
        Me.LabP4Y.Name = "LabP4Y"
        Me.LabP4Y.Size = New System.Drawing.Size(80, 16)
        Me.LabP4Y.TabIndex = 41
        Me.LabP4Y.Text = "Y"
        Me.LabP4Y.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabPt4
        '
        Me.LabPt4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabPt4.ForeColor = System.Drawing.Color.Black
        Me.LabPt4.Location = New System.Drawing.Point(131, 59)
        Me.LabPt4.Name = "LabPt4"
        Me.LabPt4.Size = New System.Drawing.Size(68, 22)
        Me.LabPt4.TabIndex = 41
        Me.LabPt4.Text = "Point 4"
        Me.LabPt4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BoxTableInfo
        '
        Me.BoxTableInfo.Controls.Add(Me.TxtTableQ3)
        Me.BoxTableInfo.Controls.Add(Me.TxtTableQ4)
        Me.BoxTableInfo.Controls.Add(Me.TxtTableQ1)
        Me.BoxTableInfo.Controls.Add(Me.LabTableQ1)
        Me.BoxTableInfo.Controls.Add(Me.TxtTableQ2)
        Me.BoxTableInfo.Controls.Add(Me.LabTableQ2)
        Me.BoxTableInfo.Controls.Add(Me.LabTableQ4)
        Me.BoxTableInfo.Controls.Add(Me.LabTableQ3)
        Me.BoxTableInfo.Controls.Add(Me.TxtTableZ)
        Me.BoxTableInfo.Controls.Add(Me.TxtToolR2)
        Me.BoxTableInfo.Controls.Add(Me.TxtToolR3)
        Me.BoxTableInfo.Controls.Add(Me.TxtToolR1)
        Me.BoxTableInfo.Controls.Add(Me.TxtTableX)
        Me.BoxTableInfo.Controls.Add(Me.TxtTableY)
        Me.BoxTableInfo.Controls.Add(Me.LabTableCenter)
        Me.BoxTableInfo.Controls.Add(Me.LabTableOrientation)
        Me.BoxTableInfo.Controls.Add(Me.LabTableR1)
        Me.BoxTableInfo.Controls.Add(Me.LabTableR3)
        Me.BoxTableInfo.Controls.Add(Me.LabTableZ)
        Me.BoxTableInfo.Controls.Add(Me.LabTableY)
        Me.BoxTableInfo.Controls.Add(Me.LabTableR2)
        Me.BoxTableInfo.Controls.Add(Me.LabTableX)
        Me.BoxTableInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxTableInfo.ForeColor = System.Drawing.Color.Blue
        Me.BoxTableInfo.Location = New System.Drawing.Point(462, 166)
        Me.BoxTableInfo.Name = "BoxTableInfo"
        Me.BoxTableInfo.Size = New System.Drawing.Size(434, 170)
        Me.BoxTableInfo.TabIndex = 4
        Me.BoxTableInfo.TabStop = False
        Me.BoxTableInfo.Text = "Rotary Table Information"
        '
        'TxtTableQ3
        '
        Me.TxtTableQ3.AllowSpace = False
        Me.TxtTableQ3.BackColor = System.Drawing.Color.White
        Me.TxtTableQ3.EvaluateExpression = False
        Me.TxtTableQ3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableQ3.ForeColor = System.Drawing.Color.Green
        Me.TxtTableQ3.IsNumericalOnly = True
        Me.TxtTableQ3.Location = New System.Drawing.Point(233, 138)
        Me.TxtTableQ3.Name = "TxtTableQ3"
        Me.TxtTableQ3.ReadOnly = True
        Me.TxtTableQ3.Size = New System.Drawing.Size(97, 22)
        Me.TxtTableQ3.TabIndex = 8
        Me.TxtTableQ3.Text = "0"
        Me.TxtTableQ3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableQ4
        '
        Me.TxtTableQ4.AllowSpace = False
        Me.TxtTableQ4.BackColor = System.Drawing.Color.White
        Me.TxtTableQ4.EvaluateExpression = False
        Me.TxtTableQ4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableQ4.ForeColor = System.Drawing.Color.Green
        Me.TxtTableQ4.IsNumericalOnly = True
        Me.TxtTableQ4.Location = New System.Drawing.Point(331, 138)
        Me.TxtTableQ4.Name = "TxtTableQ4"
        Me.TxtTableQ4.ReadOnly = True
        Me.TxtTableQ4.Size = New System.Drawing.Size(97, 22)
        Me.TxtTableQ4.TabIndex = 9
        Me.TxtTableQ4.Text = "0"
        Me.TxtTableQ4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableQ1
        '
        Me.TxtTableQ1.AllowSpace = False
        Me.TxtTableQ1.BackColor = System.Drawing.Color.White
        Me.TxtTableQ1.EvaluateExpression = False
        Me.TxtTableQ1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableQ1.ForeColor = System.Drawing.Color.Green
        Me.TxtTableQ1.IsNumericalOnly = True
        Me.TxtTableQ1.Location = New System.Drawing.Point(37, 138)
        Me.TxtTableQ1.Name = "TxtTableQ1"
        Me.TxtTableQ1.ReadOnly = True
        Me.TxtTableQ1.Size = New System.Drawing.Size(97, 22)
        Me.TxtTableQ1.TabIndex = 6
        Me.TxtTableQ1.Text = "0"
        Me.TxtTableQ1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabTableQ1
        '
        Me.LabTableQ1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTableQ1.ForeColor = System.Drawing.Color.Black
        Me.LabTableQ1.Location = New System.Drawing.Point(37, 118)
        Me.LabTableQ1.Name = "LabTableQ1"
        Me.LabTableQ1.Size = New System.Drawing.Size(97, 18)
        Me.LabTableQ1.TabIndex = 63
        Me.LabTableQ1.Text = "Q1"
        Me.LabTableQ1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtTableQ2
        '
        Me.TxtTableQ2.AllowSpace = False
        Me.TxtTableQ2.BackColor = System.Drawing.Color.White
        Me.TxtTableQ2.EvaluateExpression = False
        Me.TxtTableQ2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableQ2.ForeColor = System.Drawing.Color.Green
        Me.TxtTableQ2.IsNumericalOnly = True
        Me.TxtTableQ2.Location = New System.Drawing.Point(135, 138)
        Me.TxtTableQ2.Name = "TxtTableQ2"
        Me.TxtTableQ2.ReadOnly = True
        Me.TxtTableQ2.Size = New System.Drawing.Size(97, 22)
        Me.TxtTableQ2.TabIndex = 7
        Me.TxtTableQ2.Text = "0"
        Me.TxtTableQ2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabTableQ2
        '
        Me.LabTableQ2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTableQ2.ForeColor = System.Drawing.Color.Black
        Me.LabTableQ2.Location = New System.Drawing.Point(135, 118)
        Me.LabTableQ2.Name = "LabTableQ2"
        Me.LabTableQ2.Size = New System.Drawing.Size(97, 18)
        Me.LabTableQ2.TabIndex = 63
        Me.LabTableQ2.Text = "Q2"
        Me.LabTableQ2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabTableQ4
        '
        Me.LabTableQ4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTableQ4.ForeColor = System.Drawing.Color.Black
        Me.LabTableQ4.Location = New System.Drawing.Point(331, 118)
        Me.LabTableQ4.Name = "LabTableQ4"
        Me.LabTableQ4.Size = New System.Drawing.Size(97, 18)
        Me.LabTableQ4.TabIndex = 61
        Me.LabTableQ4.Text = "Q4"
        Me.LabTableQ4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabTableQ3
        '
        Me.LabTableQ3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTableQ3.ForeColor = System.Drawing.Color.Black
        Me.LabTableQ3.Location = New System.Drawing.Point(233, 118)
        Me.LabTableQ3.Name = "LabTableQ3"
        Me.LabTableQ3.Size = New System.Drawing.Size(97, 18)
        Me.LabTableQ3.TabIndex = 62
        Me.LabTableQ3.Text = "Q3"
        Me.LabTableQ3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtTableZ
        '
        Me.TxtTableZ.AllowSpace = False
        Me.TxtTableZ.BackColor = System.Drawing.Color.White
        Me.TxtTableZ.EvaluateExpression = False
        Me.TxtTableZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableZ.ForeColor = System.Drawing.Color.Green
        Me.TxtTableZ.IsNumericalOnly = True
        Me.TxtTableZ.Location = New System.Drawing.Point(344, 39)
        Me.TxtTableZ.Name = "TxtTableZ"
        Me.TxtTableZ.ReadOnly = True
        Me.TxtTableZ.Size = New System.Drawing.Size(84, 26)
        Me.TxtTableZ.TabIndex = 2
        Me.TxtTableZ.Text = "0"
        Me.TxtTableZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolR2
        '
        Me.TxtToolR2.AllowSpace = False
        Me.TxtToolR2.BackColor = System.Drawing.Color.White
        Me.TxtToolR2.EvaluateExpression = False
        Me.TxtToolR2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolR2.ForeColor = System.Drawing.Color.Green
        Me.TxtToolR2.IsNumericalOnly = True
        Me.TxtToolR2.Location = New System.Drawing.Point(259, 87)
        Me.TxtToolR2.Name = "TxtToolR2"
        Me.TxtToolR2.ReadOnly = True
        Me.TxtToolR2.Size = New System.Drawing.Size(84, 26)
        Me.TxtToolR2.TabIndex = 4
        Me.TxtToolR2.Text = "0"
        Me.TxtToolR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolR3
        '
        Me.TxtToolR3.AllowSpace = False
        Me.TxtToolR3.BackColor = System.Drawing.Color.White
        Me.TxtToolR3.EvaluateExpression = False
        Me.TxtToolR3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolR3.ForeColor = System.Drawing.Color.Green
        Me.TxtToolR3.IsNumericalOnly = True
        Me.TxtToolR3.Location = New System.Drawing.Point(344, 87)
        Me.TxtToolR3.Name = "TxtToolR3"
        Me.TxtToolR3.ReadOnly = True
        Me.TxtToolR3.Size = New System.Drawing.Size(84, 26)
        Me.TxtToolR3.TabIndex = 5
        Me.TxtToolR3.Text = "0"
        Me.TxtToolR3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtToolR1
        '
        Me.TxtToolR1.AllowSpace = False
        Me.TxtToolR1.BackColor = System.Drawing.Color.White
        Me.TxtToolR1.EvaluateExpression = False
        Me.TxtToolR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToolR1.ForeColor = System.Drawing.Color.Green
        Me.TxtToolR1.IsNumericalOnly = True
        Me.TxtToolR1.Location = New System.Drawing.Point(174, 87)
        Me.TxtToolR1.Name = "TxtToolR1"
        Me.TxtToolR1.ReadOnly = True
        Me.TxtToolR1.Size = New System.Drawing.Size(84, 26)
        Me.TxtToolR1.TabIndex = 3
        Me.TxtToolR1.Text = "0"
        Me.TxtToolR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableX
        '
        Me.TxtTableX.AllowSpace = False
        Me.TxtTableX.BackColor = System.Drawing.Color.White
        Me.TxtTableX.EvaluateExpression = False
        Me.TxtTableX.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableX.ForeColor = System.Drawing.Color.Green
        Me.TxtTableX.IsNumericalOnly = True
        Me.TxtTableX.Location = New System.Drawing.Point(174, 39)
        Me.TxtTableX.Name = "TxtTableX"
        Me.TxtTableX.ReadOnly = True
        Me.TxtTableX.Size = New System.Drawing.Size(84, 26)
        Me.TxtTableX.TabIndex = 0
        Me.TxtTableX.Text = "0"
        Me.TxtTableX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableY
        '
        Me.TxtTableY.AllowSpace = False
        Me.TxtTableY.BackColor = System.Drawing.Color.White
        Me.TxtTableY.EvaluateExpression = False
        Me.TxtTableY.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableY.ForeColor = System.Drawing.Color.Green
        Me.TxtTableY.IsNumericalOnly = True
        Me.TxtTableY.Location = New System.Drawing.Point(259, 39)
        Me.TxtTableY.Name = "TxtTableY"
        Me.TxtTableY.ReadOnly = True
        Me.TxtTableY.Size = New System.Drawing.Size(84, 26)
        Me.TxtTableY.TabIndex = 1
        Me.TxtTableY.Text = "0"
        Me.TxtTableY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabTableCenter
        '
        Me.LabTableCenter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTableCenter.ForeColor = System.Drawing.Color.Black
        Me.LabTableCenter.Location = New System.Drawing.Point(6, 39)
        Me.LabTableCenter.Name = "LabTableCenter"
        Me.LabTableCenter.Size = New System.Drawing.Size(165, 28)
        Me.LabTableCenter.TabIndex = 41
        Me.LabTableCenter.Text = "Table centre coordinates"
        Me.LabTableCenter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabTableOrientation
        '
        Me.LabTableOrientation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTableOrientation.ForeColor = System.Drawing.Color.Black
        Me.LabTableOrientation.Location = New System.Drawing.Point(6, 67)
        Me.LabTableOrientation.Name = "LabTableOrientation"
        Me.LabTableOrientation.Size = New System.Drawing.Size(165, 44)
        Me.LabTableOrientation.TabIndex = 41
        Me.LabTableOrientation.Text = "Table workplane orientation"
        Me.LabTableOrientation.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabTableR1
        '
        Me.LabTableR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTableR1.ForeColor = System.Drawing.Color.Black
        Me.LabTableR1.Location = New System.Drawing.Point(174, 67)
        Me.LabTableR1.Name = "LabTableR1"
        Me.LabTableR1.Size = New System.Drawing.Size(81, 18)
        Me.LabTableR1.TabIndex = 57
        Me.LabTableR1.Text = "Rz"
        Me.LabTableR1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabTableR3
        '
        Me.LabTableR3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTableR3.ForeColor = System.Drawing.Color.Black
        Me.LabTableR3.Location = New System.Drawing.Point(344, 67)
        Me.LabTableR3.Name = "LabTableR3"
        Me.LabTableR3.Size = New System.Drawing.Size(81, 18)
        Me.LabTableR3.TabIndex = 55
        Me.LabTableR3.Text = "Rx"
        Me.LabTableR3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabTableZ
        '
        Me.LabTableZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTableZ.ForeColor = System.Drawing.Color.Black
        Me.LabTableZ.Location = New System.Drawing.Point(344, 19)
        Me.LabTableZ.Name = "LabTableZ"
        Me.LabTableZ.Size = New System.Drawing.Size(81, 18)
        Me.LabTableZ.TabIndex = 41
        Me.LabTableZ.Text = "Z"
        Me.LabTableZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabTableY
        '
        Me.LabTableY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTableY.ForeColor = System.Drawing.Color.Black
        Me.LabTableY.Location = New System.Drawing.Point(259, 19)
        Me.LabTableY.Name = "LabTableY"
        Me.LabTableY.Size = New System.Drawing.Size(81, 18)
        Me.LabTableY.TabIndex = 41
        Me.LabTableY.Text = "Y"
        Me.LabTableY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabTableR2
        '
        Me.LabTableR2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTableR2.ForeColor = System.Drawing.Color.Black
        Me.LabTableR2.Location = New System.Drawing.Point(259, 67)
        Me.LabTableR2.Name = "LabTableR2"
        Me.LabTableR2.Size = New System.Drawing.Size(81, 18)
        Me.LabTableR2.TabIndex = 56
        Me.LabTableR2.Text = "Ry"
        Me.LabTableR2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabTableX
        '
        Me.LabTableX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTableX.ForeColor = System.Drawing.Color.Black
        Me.LabTableX.Location = New System.Drawing.Point(174, 19)
        Me.LabTableX.Name = "LabTableX"
        Me.LabTableX.Size = New System.Drawing.Size(81, 18)
        Me.LabTableX.TabIndex = 41
        Me.LabTableX.Text = "X"
        Me.LabTableX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BoxTableMatrix
        '
        Me.BoxTableMatrix.Controls.Add(Me.TxtTableYk)
        Me.BoxTableMatrix.Controls.Add(Me.TxtTableZk)
        Me.BoxTableMatrix.Controls.Add(Me.LabMatrixI)
        Me.BoxTableMatrix.Controls.Add(Me.LabMatrixY)
        Me.BoxTableMatrix.Controls.Add(Me.LabMatrixJ)
        Me.BoxTableMatrix.Controls.Add(Me.LabMatrixK)
        Me.BoxTableMatrix.Controls.Add(Me.TxtTableYj)
        Me.BoxTableMatrix.Controls.Add(Me.TxtTableZi)
        Me.BoxTableMatrix.Controls.Add(Me.TxtTableZj)
        Me.BoxTableMatrix.Controls.Add(Me.TxtTableYi)
        Me.BoxTableMatrix.Controls.Add(Me.TxtTableXi)
        Me.BoxTableMatrix.Controls.Add(Me.TxtTableXj)
        Me.BoxTableMatrix.Controls.Add(Me.TxtTableXk)
        Me.BoxTableMatrix.Controls.Add(Me.LabMatrixZ)
        Me.BoxTableMatrix.Controls.Add(Me.LabMatrixX)
        Me.BoxTableMatrix.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxTableMatrix.ForeColor = System.Drawing.Color.Blue
        Me.BoxTableMatrix.Location = New System.Drawing.Point(462, 59)
        Me.BoxTableMatrix.Name = "BoxTableMatrix"
        Me.BoxTableMatrix.Size = New System.Drawing.Size(434, 105)
        Me.BoxTableMatrix.TabIndex = 3
        Me.BoxTableMatrix.TabStop = False
        Me.BoxTableMatrix.Text = "Table Workplane Matrix"
        '
        'TxtTableYk
        '
        Me.TxtTableYk.AllowSpace = False
        Me.TxtTableYk.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtTableYk.EvaluateExpression = False
        Me.TxtTableYk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableYk.IsNumericalOnly = True
        Me.TxtTableYk.Location = New System.Drawing.Point(348, 55)
        Me.TxtTableYk.Name = "TxtTableYk"
        Me.TxtTableYk.ReadOnly = True
        Me.TxtTableYk.Size = New System.Drawing.Size(80, 22)
        Me.TxtTableYk.TabIndex = 5
        Me.TxtTableYk.Text = "0"
        Me.TxtTableYk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableZk
        '
        Me.TxtTableZk.AllowSpace = False
        Me.TxtTableZk.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtTableZk.EvaluateExpression = False
        Me.TxtTableZk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableZk.IsNumericalOnly = True
        Me.TxtTableZk.Location = New System.Drawing.Point(348, 79)
        Me.TxtTableZk.Name = "TxtTableZk"
        Me.TxtTableZk.ReadOnly = True
        Me.TxtTableZk.Size = New System.Drawing.Size(80, 22)
        Me.TxtTableZk.TabIndex = 8
        Me.TxtTableZk.Text = "0"
        Me.TxtTableZk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableYj
        '
        Me.TxtTableYj.AllowSpace = False
        Me.TxtTableYj.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtTableYj.EvaluateExpression = False
        Me.TxtTableYj.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableYj.IsNumericalOnly = True
        Me.TxtTableYj.Location = New System.Drawing.Point(267, 55)
        Me.TxtTableYj.Name = "TxtTableYj"
        Me.TxtTableYj.ReadOnly = True
        Me.TxtTableYj.Size = New System.Drawing.Size(80, 22)
        Me.TxtTableYj.TabIndex = 4
        Me.TxtTableYj.Text = "0"
        Me.TxtTableYj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableZi
        '
        Me.TxtTableZi.AllowSpace = False
        Me.TxtTableZi.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtTableZi.EvaluateExpression = False
        Me.TxtTableZi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableZi.IsNumericalOnly = True
        Me.TxtTableZi.Location = New System.Drawing.Point(186, 79)
        Me.TxtTableZi.Name = "TxtTableZi"
        Me.TxtTableZi.ReadOnly = True
        Me.TxtTableZi.Size = New System.Drawing.Size(80, 22)
        Me.TxtTableZi.TabIndex = 6
        Me.TxtTableZi.Text = "0"
        Me.TxtTableZi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableZj
        '
        Me.TxtTableZj.AllowSpace = False
        Me.TxtTableZj.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtTableZj.EvaluateExpression = False
        Me.TxtTableZj.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableZj.IsNumericalOnly = True
        Me.TxtTableZj.Location = New System.Drawing.Point(267, 79)
        Me.TxtTableZj.Name = "TxtTableZj"
        Me.TxtTableZj.ReadOnly = True
        Me.TxtTableZj.Size = New System.Drawing.Size(80, 22)
        Me.TxtTableZj.TabIndex = 7
        Me.TxtTableZj.Text = "0"
        Me.TxtTableZj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableYi
        '
        Me.TxtTableYi.AllowSpace = False
        Me.TxtTableYi.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtTableYi.EvaluateExpression = False
        Me.TxtTableYi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableYi.IsNumericalOnly = True
        Me.TxtTableYi.Location = New System.Drawing.Point(186, 55)
        Me.TxtTableYi.Name = "TxtTableYi"
        Me.TxtTableYi.ReadOnly = True
        Me.TxtTableYi.Size = New System.Drawing.Size(80, 22)
        Me.TxtTableYi.TabIndex = 3
        Me.TxtTableYi.Text = "0"
        Me.TxtTableYi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableXi
        '
        Me.TxtTableXi.AllowSpace = False
        Me.TxtTableXi.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtTableXi.EvaluateExpression = False
        Me.TxtTableXi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableXi.IsNumericalOnly = True
        Me.TxtTableXi.Location = New System.Drawing.Point(186, 32)
        Me.TxtTableXi.Name = "TxtTableXi"
        Me.TxtTableXi.ReadOnly = True
        Me.TxtTableXi.Size = New System.Drawing.Size(80, 22)
        Me.TxtTableXi.TabIndex = 0
        Me.TxtTableXi.Text = "0"
        Me.TxtTableXi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableXj
        '
        Me.TxtTableXj.AllowSpace = False
        Me.TxtTableXj.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtTableXj.EvaluateExpression = False
        Me.TxtTableXj.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableXj.IsNumericalOnly = True
        Me.TxtTableXj.Location = New System.Drawing.Point(267, 32)
        Me.TxtTableXj.Name = "TxtTableXj"
        Me.TxtTableXj.ReadOnly = True
        Me.TxtTableXj.Size = New System.Drawing.Size(80, 22)
        Me.TxtTableXj.TabIndex = 1
        Me.TxtTableXj.Text = "0"
        Me.TxtTableXj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTableXk
        '
        Me.TxtTableXk.AllowSpace = False
        Me.TxtTableXk.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtTableXk.EvaluateExpression = False
        Me.TxtTableXk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableXk.IsNumericalOnly = True
        Me.TxtTableXk.Location = New System.Drawing.Point(348, 32)
        Me.TxtTableXk.Name = "TxtTableXk"
        Me.TxtTableXk.ReadOnly = True
        Me.TxtTableXk.Size = New System.Drawing.Size(80, 22)
        Me.TxtTableXk.TabIndex = 2
        Me.TxtTableXk.Text = "0"
        Me.TxtTableXk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ButExportToolCalibration
        '
        Me.ButExportToolCalibration.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButExportToolCalibration.Image = My.Resources.resIcon.RotaryTableSave32_1
        Me.ButExportToolCalibration.Location = New System.Drawing.Point(833, 16)
        Me.ButExportToolCalibration.Name = "ButExportToolCalibration"
        Me.ButExportToolCalibration.Size = New System.Drawing.Size(40, 40)
        Me.ButExportToolCalibration.TabIndex = 4
        Me.ButExportToolCalibration.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButExportToolCalibration.UseVisualStyleBackColor = True
        '
        'ButImportToolCalibration
        '
        Me.ButImportToolCalibration.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButImportToolCalibration.Image = My.Resources.resIcon.RotaryTableOpen32_1
        Me.ButImportToolCalibration.Location = New System.Drawing.Point(875, 16)
        Me.ButImportToolCalibration.Name = "ButImportToolCalibration"
        Me.ButImportToolCalibration.Size = New System.Drawing.Size(40, 40)
        Me.ButImportToolCalibration.TabIndex = 5
        Me.ButImportToolCalibration.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButImportToolCalibration.UseVisualStyleBackColor = True
        '
        'ButSave
        '
        Me.ButSave.Enabled = False
        Me.ButSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButSave.ForeColor = System.Drawing.Color.Blue
        Me.ButSave.Location = New System.Drawing.Point(591, 345)
        Me.ButSave.Name = "ButSave"
        Me.ButSave.Size = New System.Drawing.Size(149, 29)
        Me.ButSave.TabIndex = 6
        Me.ButSave.Text = "Save"
        Me.ButSave.UseVisualStyleBackColor = True
        '
        'ButDelete
        '
        Me.ButDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButDelete.Image = My.Resources.resIcon.Delete32_1
        Me.ButDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButDelete.Location = New System.Drawing.Point(448, 16)
        Me.ButDelete.Name = "ButDelete"
        Me.ButDelete.Size = New System.Drawing.Size(40, 40)
        Me.ButDelete.TabIndex = 3
        Me.ButDelete.UseVisualStyleBackColor = True
        '
        'LabName
        '
        Me.LabName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabName.ForeColor = System.Drawing.Color.Black
        Me.LabName.Location = New System.Drawing.Point(471, 10)
        Me.LabName.Name = "LabName"
        Me.LabName.Size = New System.Drawing.Size(291, 18)
        Me.LabName.TabIndex = 53
        Me.LabName.Text = "Rotary table calibration name"
        Me.LabName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabRotaryTableCalibration
        '
        Me.LabRotaryTableCalibration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabRotaryTableCalibration.ForeColor = System.Drawing.Color.Black
        Me.LabRotaryTableCalibration.Location = New System.Drawing.Point(12, 9)
        Me.LabRotaryTableCalibration.Name = "LabRotaryTableCalibration"
        Me.LabRotaryTableCalibration.Size = New System.Drawing.Size(346, 16)
        Me.LabRotaryTableCalibration.TabIndex = 72
        Me.LabRotaryTableCalibration.Text = "Rotary table calibration"
        Me.LabRotaryTableCalibration.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'CboRotaryTableCalibration
        '
        Me.CboRotaryTableCalibration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboRotaryTableCalibration.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboRotaryTableCalibration.FormattingEnabled = True
        Me.CboRotaryTableCalibration.Location = New System.Drawing.Point(12, 28)
        Me.CboRotaryTableCalibration.Name = "CboRotaryTableCalibration"
        Me.CboRotaryTableCalibration.Size = New System.Drawing.Size(346, 28)
        Me.CboRotaryTableCalibration.TabIndex = 0
        '
        'ButAdd
        '
        Me.ButAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButAdd.Image = My.Resources.resIcon.Add32_1
        Me.ButAdd.Location = New System.Drawing.Point(406, 16)
        Me.ButAdd.Name = "ButAdd"
        Me.ButAdd.Size = New System.Drawing.Size(40, 40)
        Me.ButAdd.TabIndex = 2
        Me.ButAdd.UseVisualStyleBackColor = True
        '
        'ButEdit
        '
        Me.ButEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButEdit.Image = My.Resources.resIcon.Edit32_1
        Me.ButEdit.Location = New System.Drawing.Point(364, 16)
        Me.ButEdit.Name = "ButEdit"
        Me.ButEdit.Size = New System.Drawing.Size(40, 40)
        Me.ButEdit.TabIndex = 1
        Me.ButEdit.UseVisualStyleBackColor = True
        '
        'GrpRotaryTableCalibration
        '
        Me.GrpRotaryTableCalibration.Controls.Add(Me.ButCheck)
        Me.GrpRotaryTableCalibration.Controls.Add(Me.ButCancel)
        Me.GrpRotaryTableCalibration.Controls.Add(Me.BoxRotaryTable)
        Me.GrpRotaryTableCalibration.Controls.Add(Me.BoxDirection)
        Me.GrpRotaryTableCalibration.Controls.Add(Me.BoxTableInfo)
        Me.GrpRotaryTableCalibration.Controls.Add(Me.BoxTableMatrix)
        Me.GrpRotaryTableCalibration.Controls.Add(Me.LabName)
        Me.GrpRotaryTableCalibration.Controls.Add(Me.TxtName)
        Me.GrpRotaryTableCalibration.Controls.Add(Me.ButSave)
        Me.GrpRotaryTableCalibration.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpRotaryTableCalibration.ForeColor = System.Drawing.Color.Blue
        Me.GrpRotaryTableCalibration.Location = New System.Drawing.Point(12, 62)
        Me.GrpRotaryTableCalibration.Name = "GrpRotaryTableCalibration"
        Me.GrpRotaryTableCalibration.Size = New System.Drawing.Size(903, 382)
        Me.GrpRotaryTableCalibration.TabIndex = 6
        Me.GrpRotaryTableCalibration.TabStop = False
        '
        'ButCheck
        '
        Me.ButCheck.Enabled = False
        Me.ButCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButCheck.ForeColor = System.Drawing.Color.Black
        Me.ButCheck.Location = New System.Drawing.Point(462, 345)
        Me.ButCheck.Name = "ButCheck"
        Me.ButCheck.Size = New System.Drawing.Size(105, 29)
        Me.ButCheck.TabIndex = 5
        Me.ButCheck.Text = "Check"
        Me.ButCheck.UseVisualStyleBackColor = True
        '
        'ButCancel
        '
        Me.ButCancel.Enabled = False
        Me.ButCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButCancel.ForeColor = System.Drawing.Color.Blue
        Me.ButCancel.Location = New System.Drawing.Point(746, 345)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(150, 29)
        Me.ButCancel.TabIndex = 7
        Me.ButCancel.Text = "Cancel"
        Me.ButCancel.UseVisualStyleBackColor = True
        '
        'TxtName
        '
        Me.TxtName.AllowSpace = False
        Me.TxtName.BackColor = System.Drawing.Color.White
        Me.TxtName.Enabled = False
        Me.TxtName.EvaluateExpression = False
        Me.TxtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtName.IsNumericalOnly = False
        Me.TxtName.Location = New System.Drawing.Point(471, 31)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(419, 22)
        Me.TxtName.TabIndex = 2
        Me.TxtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabTableAttachPointDefinition
        '
        Me.LabTableAttachPointDefinition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTableAttachPointDefinition.ForeColor = System.Drawing.Color.Black
        Me.LabTableAttachPointDefinition.Location = New System.Drawing.Point(12, 447)
        Me.LabTableAttachPointDefinition.Name = "LabTableAttachPointDefinition"
        Me.LabTableAttachPointDefinition.Size = New System.Drawing.Size(784, 20)
        Me.LabTableAttachPointDefinition.TabIndex = 74
        Me.LabTableAttachPointDefinition.Text = "Table attach point definition"
        Me.LabTableAttachPointDefinition.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtTableAttachPoint
        '
        Me.TxtTableAttachPoint.AllowSpace = False
        Me.TxtTableAttachPoint.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtTableAttachPoint.EvaluateExpression = False
        Me.TxtTableAttachPoint.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTableAttachPoint.IsNumericalOnly = False
        Me.TxtTableAttachPoint.Location = New System.Drawing.Point(12, 470)
        Me.TxtTableAttachPoint.Multiline = True
        Me.TxtTableAttachPoint.Name = "TxtTableAttachPoint"
        Me.TxtTableAttachPoint.ReadOnly = True
        Me.TxtTableAttachPoint.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtTableAttachPoint.Size = New System.Drawing.Size(784, 39)
        Me.TxtTableAttachPoint.TabIndex = 7
        Me.TxtTableAttachPoint.Text = "<head_attach_point PART=""head"" X=""0.0"" Y=""0.0"" Z=""0.0"" I=""0.0"" J=""0.0"" K=""0.0"" U" & _
            "=""0.0"" V=""0.0"" W=""0.0"" />"
        '
        'frmTableCalibration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(926, 517)
        Me.Controls.Add(Me.LabTableAttachPointDefinition)
        Me.Controls.Add(Me.TxtTableAttachPoint)
        Me.Controls.Add(Me.GrpRotaryTableCalibration)
        Me.Controls.Add(Me.ButClose)
        Me.Controls.Add(Me.LabRotaryTableCalibration)
        Me.Controls.Add(Me.CboRotaryTableCalibration)
        Me.Controls.Add(Me.ButAdd)
        Me.Controls.Add(Me.ButEdit)
        Me.Controls.Add(Me.ButImportToolCalibration)
        Me.Controls.Add(Me.ButDelete)
        Me.Controls.Add(Me.ButExportToolCalibration)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTableCalibration"
        Me.ShowInTaskbar = False
        Me.Text = "Rotary table calibration"
        Me.BoxRotaryTable.ResumeLayout(False)
        Me.BoxRotaryTable.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BoxDirection.ResumeLayout(False)
        Me.BoxDirection.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BoxTableInfo.ResumeLayout(False)
        Me.BoxTableInfo.PerformLayout()
        Me.BoxTableMatrix.ResumeLayout(False)
        Me.BoxTableMatrix.PerformLayout()
        Me.GrpRotaryTableCalibration.ResumeLayout(False)
        Me.GrpRotaryTableCalibration.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BoxRotaryTable As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TxtPt1Z As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabPt1 As System.Windows.Forms.Label
    Friend WithEvents TxtPt1X As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtPt1Y As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabPX As System.Windows.Forms.Label
    Friend WithEvents LabPZ As System.Windows.Forms.Label
    Friend WithEvents LabPY As System.Windows.Forms.Label
    Friend WithEvents ButExportToolCalibration As System.Windows.Forms.Button
    Friend WithEvents ButImportToolCalibration As System.Windows.Forms.Button
    Friend WithEvents ButClose As System.Windows.Forms.Button
    Friend WithEvents TxtTableZk As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabMatrixZ As System.Windows.Forms.Label
    Friend WithEvents TxtTableZj As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtTableZi As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabMatrixK As System.Windows.Forms.Label
    Friend WithEvents LabMatrixJ As System.Windows.Forms.Label
    Friend WithEvents LabMatrixI As System.Windows.Forms.Label
    Friend WithEvents TxtPt3Z As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtPt3X As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtPt3Y As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtPt2Z As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtPt2X As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtPt2Y As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabPt3 As System.Windows.Forms.Label
    Friend WithEvents LabPt2 As System.Windows.Forms.Label
    Friend WithEvents BoxDirection As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TxtPt4Z As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabPt4 As System.Windows.Forms.Label
    Friend WithEvents TxtPt4X As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtPt4Y As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtTableXk As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabMatrixX As System.Windows.Forms.Label
    Friend WithEvents TxtTableXj As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtTableXi As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtTableYk As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabMatrixY As System.Windows.Forms.Label
    Friend WithEvents TxtTableYj As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtTableYi As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents BoxTableInfo As System.Windows.Forms.GroupBox
    Friend WithEvents TxtTableQ3 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtTableQ4 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtTableQ1 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabTableQ1 As System.Windows.Forms.Label
    Friend WithEvents TxtTableQ2 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabTableQ2 As System.Windows.Forms.Label
    Friend WithEvents LabTableQ4 As System.Windows.Forms.Label
    Friend WithEvents LabTableQ3 As System.Windows.Forms.Label
    Friend WithEvents TxtTableZ As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtToolR2 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtToolR3 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtToolR1 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtTableX As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtTableY As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabTableCenter As System.Windows.Forms.Label
    Friend WithEvents LabTableOrientation As System.Windows.Forms.Label
    Friend WithEvents LabTableR1 As System.Windows.Forms.Label
    Friend WithEvents LabTableR3 As System.Windows.Forms.Label
    Friend WithEvents LabTableZ As System.Windows.Forms.Label
    Friend WithEvents LabTableY As System.Windows.Forms.Label
    Friend WithEvents LabTableR2 As System.Windows.Forms.Label
    Friend WithEvents LabTableX As System.Windows.Forms.Label
    Friend WithEvents LabP4X As System.Windows.Forms.Label
    Friend WithEvents LabP4Z As System.Windows.Forms.Label
    Friend WithEvents LabP4Y As System.Windows.Forms.Label
    Friend WithEvents BoxTableMatrix As System.Windows.Forms.GroupBox
    Friend WithEvents ChkReverseZaxis As System.Windows.Forms.CheckBox
    Friend WithEvents ChkAutomaticZDir As System.Windows.Forms.CheckBox
    Friend WithEvents LabZAxisDir As System.Windows.Forms.Label
    Friend WithEvents LabXAxisDir As System.Windows.Forms.Label
    Friend WithEvents ButSave As System.Windows.Forms.Button
    Friend WithEvents ButDelete As System.Windows.Forms.Button
    Friend WithEvents TxtName As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabName As System.Windows.Forms.Label
    Friend WithEvents LabRotaryTableCalibration As System.Windows.Forms.Label
    Friend WithEvents CboRotaryTableCalibration As System.Windows.Forms.ComboBox
    Friend WithEvents ButAdd As System.Windows.Forms.Button
    Friend WithEvents ButEdit As System.Windows.Forms.Button
    Friend WithEvents GrpRotaryTableCalibration As System.Windows.Forms.GroupBox
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ButCheck As System.Windows.Forms.Button
    Friend WithEvents LabTableAttachPointDefinition As System.Windows.Forms.Label
    Friend WithEvents TxtTableAttachPoint As PowerMillRobotPlugin.TextBoxEx
End Class
