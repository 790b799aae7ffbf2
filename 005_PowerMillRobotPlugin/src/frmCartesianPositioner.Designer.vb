<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCartesianPositioner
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCartesianPositioner))
        Me.LabI = New System.Windows.Forms.Label()
        Me.LabJ = New System.Windows.Forms.Label()
        Me.LabX = New System.Windows.Forms.Label()
        Me.LabK = New System.Windows.Forms.Label()
        Me.LabY = New System.Windows.Forms.Label()
        Me.LabZ = New System.Windows.Forms.Label()
        Me.ButClose = New System.Windows.Forms.Button()
        Me.ButGoToPosition = New System.Windows.Forms.Button()
        Me.LabW = New System.Windows.Forms.Label()
        Me.LabV = New System.Windows.Forms.Label()
        Me.LabU = New System.Windows.Forms.Label()
        Me.LabBaseWkpCS = New System.Windows.Forms.Label()
        Me.CboWorldWkp = New System.Windows.Forms.ComboBox()
        Me.ChkUVW = New System.Windows.Forms.CheckBox()
        Me.BoxVector = New System.Windows.Forms.GroupBox()
        Me.BoxOrientation = New System.Windows.Forms.GroupBox()
        Me.TxtU = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtV = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtW = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtI = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtJ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtK = New PowerMillRobotPlugin.TextBoxEx()
        Me.BoxEuler = New System.Windows.Forms.GroupBox()
        Me.TxtRz = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabRx = New System.Windows.Forms.Label()
        Me.LabRy = New System.Windows.Forms.Label()
        Me.LabRz = New System.Windows.Forms.Label()
        Me.TxtRx = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabEulerInfo = New System.Windows.Forms.Label()
        Me.TxtRy = New PowerMillRobotPlugin.TextBoxEx()
        Me.RadEulerAngles = New System.Windows.Forms.RadioButton()
        Me.RadVectorIJK = New System.Windows.Forms.RadioButton()
        Me.ChkDefineOrientation = New System.Windows.Forms.CheckBox()
        Me.BoxDefineOrientation = New System.Windows.Forms.GroupBox()
        Me.ButLoadCurrentPosition = New System.Windows.Forms.Button()
        Me.TxtZ = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtY = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtX = New PowerMillRobotPlugin.TextBoxEx()
        Me.BoxVector.SuspendLayout()
        Me.BoxOrientation.SuspendLayout()
        Me.BoxEuler.SuspendLayout()
        Me.BoxDefineOrientation.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabI
        '
        Me.LabI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabI.ForeColor = System.Drawing.Color.Black
        Me.LabI.Location = New System.Drawing.Point(6, 17)
        Me.LabI.Name = "LabI"
        Me.LabI.Size = New System.Drawing.Size(80, 15)
        Me.LabI.TabIndex = 62
        Me.LabI.Text = "I"
        Me.LabI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabJ
        '
        Me.LabJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabJ.ForeColor = System.Drawing.Color.Black
        Me.LabJ.Location = New System.Drawing.Point(88, 17)
        Me.LabJ.Name = "LabJ"
        Me.LabJ.Size = New System.Drawing.Size(80, 15)
        Me.LabJ.TabIndex = 60
        Me.LabJ.Text = "J"
        Me.LabJ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabX
        '
        Me.LabX.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabX.ForeColor = System.Drawing.Color.Black
        Me.LabX.Location = New System.Drawing.Point(66, 59)
        Me.LabX.Name = "LabX"
        Me.LabX.Size = New System.Drawing.Size(85, 19)
        Me.LabX.TabIndex = 61
        Me.LabX.Text = "X"
        Me.LabX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabK
        '
        Me.LabK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabK.ForeColor = System.Drawing.Color.Black
        Me.LabK.Location = New System.Drawing.Point(170, 17)
        Me.LabK.Name = "LabK"
        Me.LabK.Size = New System.Drawing.Size(80, 15)
        Me.LabK.TabIndex = 57
        Me.LabK.Text = "K"
        Me.LabK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabY
        '
        Me.LabY.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabY.ForeColor = System.Drawing.Color.Black
        Me.LabY.Location = New System.Drawing.Point(154, 59)
        Me.LabY.Name = "LabY"
        Me.LabY.Size = New System.Drawing.Size(85, 19)
        Me.LabY.TabIndex = 59
        Me.LabY.Text = "Y"
        Me.LabY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabZ
        '
        Me.LabZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabZ.ForeColor = System.Drawing.Color.Black
        Me.LabZ.Location = New System.Drawing.Point(242, 59)
        Me.LabZ.Name = "LabZ"
        Me.LabZ.Size = New System.Drawing.Size(86, 19)
        Me.LabZ.TabIndex = 58
        Me.LabZ.Text = "Z"
        Me.LabZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButClose
        '
        Me.ButClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButClose.Location = New System.Drawing.Point(271, 381)
        Me.ButClose.Name = "ButClose"
        Me.ButClose.Size = New System.Drawing.Size(68, 33)
        Me.ButClose.TabIndex = 6
        Me.ButClose.Text = "Close"
        Me.ButClose.UseVisualStyleBackColor = True
        '
        'ButGoToPosition
        '
        Me.ButGoToPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButGoToPosition.Location = New System.Drawing.Point(59, 381)
        Me.ButGoToPosition.Name = "ButGoToPosition"
        Me.ButGoToPosition.Size = New System.Drawing.Size(206, 33)
        Me.ButGoToPosition.TabIndex = 5
        Me.ButGoToPosition.Text = "Go to position"
        Me.ButGoToPosition.UseVisualStyleBackColor = True
        '
        'LabW
        '
        Me.LabW.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabW.ForeColor = System.Drawing.Color.Black
        Me.LabW.Location = New System.Drawing.Point(170, 17)
        Me.LabW.Name = "LabW"
        Me.LabW.Size = New System.Drawing.Size(80, 15)
        Me.LabW.TabIndex = 57
        Me.LabW.Text = "W"
        Me.LabW.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabV
        '
        Me.LabV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabV.ForeColor = System.Drawing.Color.Black
        Me.LabV.Location = New System.Drawing.Point(88, 17)
        Me.LabV.Name = "LabV"
        Me.LabV.Size = New System.Drawing.Size(80, 15)
        Me.LabV.TabIndex = 60
        Me.LabV.Text = "V"
        Me.LabV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabU
        '
        Me.LabU.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabU.ForeColor = System.Drawing.Color.Black
        Me.LabU.Location = New System.Drawing.Point(6, 17)
        Me.LabU.Name = "LabU"
        Me.LabU.Size = New System.Drawing.Size(80, 15)
        Me.LabU.TabIndex = 62
        Me.LabU.Text = "U"
        Me.LabU.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabBaseWkpCS
        '
        Me.LabBaseWkpCS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabBaseWkpCS.ForeColor = System.Drawing.Color.Black
        Me.LabBaseWkpCS.Location = New System.Drawing.Point(59, 8)
        Me.LabBaseWkpCS.Name = "LabBaseWkpCS"
        Me.LabBaseWkpCS.Size = New System.Drawing.Size(268, 16)
        Me.LabBaseWkpCS.TabIndex = 67
        Me.LabBaseWkpCS.Text = "Reference workplane"
        Me.LabBaseWkpCS.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'CboWorldWkp
        '
        Me.CboWorldWkp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboWorldWkp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboWorldWkp.FormattingEnabled = True
        Me.CboWorldWkp.Location = New System.Drawing.Point(59, 27)
        Me.CboWorldWkp.Name = "CboWorldWkp"
        Me.CboWorldWkp.Size = New System.Drawing.Size(280, 24)
        Me.CboWorldWkp.TabIndex = 0
        '
        'ChkUVW
        '
        Me.ChkUVW.AutoSize = True
        Me.ChkUVW.Location = New System.Drawing.Point(12, 62)
        Me.ChkUVW.Name = "ChkUVW"
        Me.ChkUVW.Size = New System.Drawing.Size(126, 17)
        Me.ChkUVW.TabIndex = 3
        Me.ChkUVW.Text = "Orientation vector (X)"
        Me.ChkUVW.UseVisualStyleBackColor = True
        '
        'BoxVector
        '
        Me.BoxVector.Controls.Add(Me.ChkUVW)
        Me.BoxVector.Controls.Add(Me.BoxOrientation)
        Me.BoxVector.Controls.Add(Me.TxtI)
        Me.BoxVector.Controls.Add(Me.TxtJ)
        Me.BoxVector.Controls.Add(Me.TxtK)
        Me.BoxVector.Controls.Add(Me.LabK)
        Me.BoxVector.Controls.Add(Me.LabJ)
        Me.BoxVector.Controls.Add(Me.LabI)
        Me.BoxVector.Enabled = False
        Me.BoxVector.Location = New System.Drawing.Point(6, 118)
        Me.BoxVector.Name = "BoxVector"
        Me.BoxVector.Size = New System.Drawing.Size(268, 132)
        Me.BoxVector.TabIndex = 3
        Me.BoxVector.TabStop = False
        '
        'BoxOrientation
        '
        Me.BoxOrientation.Controls.Add(Me.TxtU)
        Me.BoxOrientation.Controls.Add(Me.TxtV)
        Me.BoxOrientation.Controls.Add(Me.TxtW)
        Me.BoxOrientation.Controls.Add(Me.LabW)
        Me.BoxOrientation.Controls.Add(Me.LabV)
        Me.BoxOrientation.Controls.Add(Me.LabU)
        Me.BoxOrientation.Enabled = False
        Me.BoxOrientation.Location = New System.Drawing.Point(6, 63)
        Me.BoxOrientation.Name = "BoxOrientation"
        Me.BoxOrientation.Size = New System.Drawing.Size(257, 64)
        Me.BoxOrientation.TabIndex = 69
        Me.BoxOrientation.TabStop = False
        '
        'TxtU
        '
        Me.TxtU.AllowSpace = False
        Me.TxtU.EvaluateExpression = True
        Me.TxtU.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtU.IsNumericalOnly = True
        Me.TxtU.Location = New System.Drawing.Point(6, 35)
        Me.TxtU.Name = "TxtU"
        Me.TxtU.Size = New System.Drawing.Size(80, 22)
        Me.TxtU.TabIndex = 0
        Me.TxtU.Text = "1"
        Me.TxtU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtV
        '
        Me.TxtV.AllowSpace = False
        Me.TxtV.EvaluateExpression = True
        Me.TxtV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtV.IsNumericalOnly = True
        Me.TxtV.Location = New System.Drawing.Point(88, 35)
        Me.TxtV.Name = "TxtV"
        Me.TxtV.Size = New System.Drawing.Size(80, 22)
        Me.TxtV.TabIndex = 1
        Me.TxtV.Text = "0"
        Me.TxtV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtW
        '
        Me.TxtW.AllowSpace = False
        Me.TxtW.EvaluateExpression = True
        Me.TxtW.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtW.IsNumericalOnly = True
        Me.TxtW.Location = New System.Drawing.Point(170, 35)
        Me.TxtW.Name = "TxtW"
        Me.TxtW.Size = New System.Drawing.Size(80, 22)
        Me.TxtW.TabIndex = 2
        Me.TxtW.Text = "0"
        Me.TxtW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtI
        '
        Me.TxtI.AllowSpace = False
        Me.TxtI.EvaluateExpression = True
        Me.TxtI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtI.IsNumericalOnly = True
        Me.TxtI.Location = New System.Drawing.Point(6, 35)
        Me.TxtI.Name = "TxtI"
        Me.TxtI.Size = New System.Drawing.Size(80, 22)
        Me.TxtI.TabIndex = 0
        Me.TxtI.Text = "0"
        Me.TxtI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtJ
        '
        Me.TxtJ.AllowSpace = False
        Me.TxtJ.EvaluateExpression = True
        Me.TxtJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtJ.IsNumericalOnly = True
        Me.TxtJ.Location = New System.Drawing.Point(88, 35)
        Me.TxtJ.Name = "TxtJ"
        Me.TxtJ.Size = New System.Drawing.Size(80, 22)
        Me.TxtJ.TabIndex = 1
        Me.TxtJ.Text = "0"
        Me.TxtJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtK
        '
        Me.TxtK.AllowSpace = False
        Me.TxtK.EvaluateExpression = True
        Me.TxtK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtK.IsNumericalOnly = True
        Me.TxtK.Location = New System.Drawing.Point(170, 35)
        Me.TxtK.Name = "TxtK"
        Me.TxtK.Size = New System.Drawing.Size(80, 22)
        Me.TxtK.TabIndex = 2
        Me.TxtK.Text = "1"
        Me.TxtK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BoxEuler
        '
        Me.BoxEuler.Controls.Add(Me.TxtRz)
        Me.BoxEuler.Controls.Add(Me.LabRx)
        Me.BoxEuler.Controls.Add(Me.LabRy)
        Me.BoxEuler.Controls.Add(Me.LabRz)
        Me.BoxEuler.Controls.Add(Me.TxtRx)
        Me.BoxEuler.Controls.Add(Me.LabEulerInfo)
        Me.BoxEuler.Controls.Add(Me.TxtRy)
        Me.BoxEuler.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxEuler.ForeColor = System.Drawing.SystemColors.Control
        Me.BoxEuler.Location = New System.Drawing.Point(6, 20)
        Me.BoxEuler.Name = "BoxEuler"
        Me.BoxEuler.Size = New System.Drawing.Size(268, 92)
        Me.BoxEuler.TabIndex = 1
        Me.BoxEuler.TabStop = False
        '
        'TxtRz
        '
        Me.TxtRz.AllowSpace = False
        Me.TxtRz.EvaluateExpression = True
        Me.TxtRz.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRz.IsNumericalOnly = True
        Me.TxtRz.Location = New System.Drawing.Point(14, 47)
        Me.TxtRz.Name = "TxtRz"
        Me.TxtRz.Size = New System.Drawing.Size(76, 22)
        Me.TxtRz.TabIndex = 0
        Me.TxtRz.Text = "0"
        Me.TxtRz.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabRx
        '
        Me.LabRx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabRx.ForeColor = System.Drawing.Color.Black
        Me.LabRx.Location = New System.Drawing.Point(178, 25)
        Me.LabRx.Name = "LabRx"
        Me.LabRx.Size = New System.Drawing.Size(76, 19)
        Me.LabRx.TabIndex = 0
        Me.LabRx.Text = "Rx"
        Me.LabRx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabRy
        '
        Me.LabRy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabRy.ForeColor = System.Drawing.Color.Black
        Me.LabRy.Location = New System.Drawing.Point(96, 25)
        Me.LabRy.Name = "LabRy"
        Me.LabRy.Size = New System.Drawing.Size(76, 19)
        Me.LabRy.TabIndex = 2
        Me.LabRy.Text = "Ry"
        Me.LabRy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabRz
        '
        Me.LabRz.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabRz.ForeColor = System.Drawing.Color.Black
        Me.LabRz.Location = New System.Drawing.Point(15, 25)
        Me.LabRz.Name = "LabRz"
        Me.LabRz.Size = New System.Drawing.Size(75, 19)
        Me.LabRz.TabIndex = 4
        Me.LabRz.Text = "Rz"
        Me.LabRz.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtRx
        '
        Me.TxtRx.AllowSpace = False
        Me.TxtRx.EvaluateExpression = True
        Me.TxtRx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRx.IsNumericalOnly = True
        Me.TxtRx.Location = New System.Drawing.Point(178, 47)
        Me.TxtRx.Name = "TxtRx"
        Me.TxtRx.Size = New System.Drawing.Size(76, 22)
        Me.TxtRx.TabIndex = 2
        Me.TxtRx.Text = "0"
        Me.TxtRx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabEulerInfo
        '
        Me.LabEulerInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabEulerInfo.ForeColor = System.Drawing.Color.Black
        Me.LabEulerInfo.Location = New System.Drawing.Point(3, 72)
        Me.LabEulerInfo.Name = "LabEulerInfo"
        Me.LabEulerInfo.Size = New System.Drawing.Size(261, 16)
        Me.LabEulerInfo.TabIndex = 36
        Me.LabEulerInfo.Text = "Rotate around Z, then Y' then X''"
        Me.LabEulerInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtRy
        '
        Me.TxtRy.AllowSpace = False
        Me.TxtRy.EvaluateExpression = True
        Me.TxtRy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRy.IsNumericalOnly = True
        Me.TxtRy.Location = New System.Drawing.Point(96, 47)
        Me.TxtRy.Name = "TxtRy"
        Me.TxtRy.Size = New System.Drawing.Size(76, 22)
        Me.TxtRy.TabIndex = 1
        Me.TxtRy.Text = "0"
        Me.TxtRy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RadEulerAngles
        '
        Me.RadEulerAngles.AutoSize = True
        Me.RadEulerAngles.Checked = True
        Me.RadEulerAngles.Location = New System.Drawing.Point(16, 20)
        Me.RadEulerAngles.Name = "RadEulerAngles"
        Me.RadEulerAngles.Size = New System.Drawing.Size(116, 17)
        Me.RadEulerAngles.TabIndex = 0
        Me.RadEulerAngles.TabStop = True
        Me.RadEulerAngles.Text = "Euler angles (ZYXr)"
        Me.RadEulerAngles.UseVisualStyleBackColor = True
        '
        'RadVectorIJK
        '
        Me.RadVectorIJK.AutoSize = True
        Me.RadVectorIJK.Location = New System.Drawing.Point(16, 116)
        Me.RadVectorIJK.Name = "RadVectorIJK"
        Me.RadVectorIJK.Size = New System.Drawing.Size(84, 17)
        Me.RadVectorIJK.TabIndex = 2
        Me.RadVectorIJK.Text = "Tool Axis (Z)"
        Me.RadVectorIJK.UseVisualStyleBackColor = True
        '
        'ChkDefineOrientation
        '
        Me.ChkDefineOrientation.AutoSize = True
        Me.ChkDefineOrientation.Location = New System.Drawing.Point(64, 118)
        Me.ChkDefineOrientation.Name = "ChkDefineOrientation"
        Me.ChkDefineOrientation.Size = New System.Drawing.Size(109, 17)
        Me.ChkDefineOrientation.TabIndex = 4
        Me.ChkDefineOrientation.Text = "Define orientation"
        Me.ChkDefineOrientation.UseVisualStyleBackColor = True
        '
        'BoxDefineOrientation
        '
        Me.BoxDefineOrientation.Controls.Add(Me.RadVectorIJK)
        Me.BoxDefineOrientation.Controls.Add(Me.RadEulerAngles)
        Me.BoxDefineOrientation.Controls.Add(Me.BoxVector)
        Me.BoxDefineOrientation.Controls.Add(Me.BoxEuler)
        Me.BoxDefineOrientation.Enabled = False
        Me.BoxDefineOrientation.Location = New System.Drawing.Point(59, 120)
        Me.BoxDefineOrientation.Name = "BoxDefineOrientation"
        Me.BoxDefineOrientation.Size = New System.Drawing.Size(280, 255)
        Me.BoxDefineOrientation.TabIndex = 74
        Me.BoxDefineOrientation.TabStop = False
        '
        'ButLoadCurrentPosition
        '
        Me.ButLoadCurrentPosition.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButLoadCurrentPosition.Image = My.Resources.resIcon.CartesianPosGet32_1
        Me.ButLoadCurrentPosition.Location = New System.Drawing.Point(12, 65)
        Me.ButLoadCurrentPosition.Name = "ButLoadCurrentPosition"
        Me.ButLoadCurrentPosition.Size = New System.Drawing.Size(40, 40)
        Me.ButLoadCurrentPosition.TabIndex = 1
        Me.ButLoadCurrentPosition.UseVisualStyleBackColor = True
        '
        'TxtZ
        '
        Me.TxtZ.AllowSpace = False
        Me.TxtZ.EvaluateExpression = True
        Me.TxtZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtZ.IsNumericalOnly = True
        Me.TxtZ.Location = New System.Drawing.Point(242, 79)
        Me.TxtZ.Name = "TxtZ"
        Me.TxtZ.Size = New System.Drawing.Size(86, 26)
        Me.TxtZ.TabIndex = 3
        Me.TxtZ.Text = "0"
        Me.TxtZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtY
        '
        Me.TxtY.AllowSpace = False
        Me.TxtY.EvaluateExpression = True
        Me.TxtY.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtY.IsNumericalOnly = True
        Me.TxtY.Location = New System.Drawing.Point(154, 79)
        Me.TxtY.Name = "TxtY"
        Me.TxtY.Size = New System.Drawing.Size(86, 26)
        Me.TxtY.TabIndex = 2
        Me.TxtY.Text = "0"
        Me.TxtY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtX
        '
        Me.TxtX.AllowSpace = False
        Me.TxtX.EvaluateExpression = True
        Me.TxtX.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtX.IsNumericalOnly = True
        Me.TxtX.Location = New System.Drawing.Point(66, 79)
        Me.TxtX.Name = "TxtX"
        Me.TxtX.Size = New System.Drawing.Size(86, 26)
        Me.TxtX.TabIndex = 1
        Me.TxtX.Text = "0"
        Me.TxtX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmCartesianPositioner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(349, 422)
        Me.Controls.Add(Me.TxtZ)
        Me.Controls.Add(Me.TxtY)
        Me.Controls.Add(Me.TxtX)
        Me.Controls.Add(Me.ChkDefineOrientation)
        Me.Controls.Add(Me.ButLoadCurrentPosition)
        Me.Controls.Add(Me.LabBaseWkpCS)
        Me.Controls.Add(Me.CboWorldWkp)
        Me.Controls.Add(Me.ButClose)
        Me.Controls.Add(Me.ButGoToPosition)
        Me.Controls.Add(Me.LabX)
        Me.Controls.Add(Me.LabY)
        Me.Controls.Add(Me.LabZ)
        Me.Controls.Add(Me.BoxDefineOrientation)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCartesianPositioner"
        Me.ShowInTaskbar = False
        Me.Text = "Cartesian positioner"
        Me.BoxVector.ResumeLayout(False)
        Me.BoxVector.PerformLayout()
        Me.BoxOrientation.ResumeLayout(False)
        Me.BoxOrientation.PerformLayout()
        Me.BoxEuler.ResumeLayout(False)
        Me.BoxEuler.PerformLayout()
        Me.BoxDefineOrientation.ResumeLayout(False)
        Me.BoxDefineOrientation.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtZ As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtK As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtY As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtJ As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtI As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtX As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabI As System.Windows.Forms.Label
    Friend WithEvents LabJ As System.Windows.Forms.Label
    Friend WithEvents LabX As System.Windows.Forms.Label
    Friend WithEvents LabK As System.Windows.Forms.Label
    Friend WithEvents LabY As System.Windows.Forms.Label
    Friend WithEvents LabZ As System.Windows.Forms.Label
    Friend WithEvents ButClose As System.Windows.Forms.Button
    Friend WithEvents ButGoToPosition As System.Windows.Forms.Button
    Friend WithEvents LabW As System.Windows.Forms.Label
    Friend WithEvents LabV As System.Windows.Forms.Label
    Friend WithEvents LabU As System.Windows.Forms.Label
    Friend WithEvents TxtU As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtV As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtW As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabBaseWkpCS As System.Windows.Forms.Label
    Friend WithEvents CboWorldWkp As System.Windows.Forms.ComboBox
    Friend WithEvents ChkUVW As System.Windows.Forms.CheckBox
    Friend WithEvents BoxVector As System.Windows.Forms.GroupBox
    Friend WithEvents BoxOrientation As System.Windows.Forms.GroupBox
    Friend WithEvents ButLoadCurrentPosition As System.Windows.Forms.Button
    Friend WithEvents BoxEuler As System.Windows.Forms.GroupBox
    Friend WithEvents TxtRz As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabRx As System.Windows.Forms.Label
    Friend WithEvents LabRy As System.Windows.Forms.Label
    Friend WithEvents LabRz As System.Windows.Forms.Label
    Friend WithEvents TxtRx As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabEulerInfo As System.Windows.Forms.Label
    Friend WithEvents TxtRy As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents RadEulerAngles As System.Windows.Forms.RadioButton
    Friend WithEvents RadVectorIJK As System.Windows.Forms.RadioButton
    Friend WithEvents ChkDefineOrientation As System.Windows.Forms.CheckBox
    Friend WithEvents BoxDefineOrientation As System.Windows.Forms.GroupBox

End Class
