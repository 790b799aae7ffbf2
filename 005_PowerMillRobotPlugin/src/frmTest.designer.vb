<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTest
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTest))
        Me.LabP1 = New System.Windows.Forms.Label()
        Me.LabP2 = New System.Windows.Forms.Label()
        Me.LabP3 = New System.Windows.Forms.Label()
        Me.LabP4 = New System.Windows.Forms.Label()
        Me.LabP5 = New System.Windows.Forms.Label()
        Me.LabP6 = New System.Windows.Forms.Label()
        Me.LabX = New System.Windows.Forms.Label()
        Me.LabY = New System.Windows.Forms.Label()
        Me.LabZ = New System.Windows.Forms.Label()
        Me.GrpMatrixOut = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtOY = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtOX = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtOZ = New PowerMillRobotPlugin.TextBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtYi = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtYk = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtYj = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtXi = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtXk = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtXj = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtZi = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtZk = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtZj = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabVectorKOut = New System.Windows.Forms.Label()
        Me.LabVectorJOut = New System.Windows.Forms.Label()
        Me.LabVectorIOut = New System.Windows.Forms.Label()
        Me.LabYAxisOut = New System.Windows.Forms.Label()
        Me.LabXAxisOut = New System.Windows.Forms.Label()
        Me.LabZAxisOut = New System.Windows.Forms.Label()
        Me.ButCalculate = New System.Windows.Forms.Button()
        Me.TxtP6Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP6Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP5Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP5Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP4Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP4Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP3Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP6X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP3Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP5X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP2Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP4X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP2Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP3X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP1Z = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP2X = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP1Y = New PowerMillRobotPlugin.TextBoxEx()
        Me.TxtP1X = New PowerMillRobotPlugin.TextBoxEx()
        Me.ChkReversePlaneOrientation = New System.Windows.Forms.CheckBox()
        Me.GrpMatrixOut.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabP1
        '
        Me.LabP1.Location = New System.Drawing.Point(23, 39)
        Me.LabP1.Name = "LabP1"
        Me.LabP1.Size = New System.Drawing.Size(54, 20)
        Me.LabP1.TabIndex = 3
        Me.LabP1.Text = "Point 1"
        Me.LabP1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabP2
        '
        Me.LabP2.Location = New System.Drawing.Point(23, 65)
        Me.LabP2.Name = "LabP2"
        Me.LabP2.Size = New System.Drawing.Size(54, 20)
        Me.LabP2.TabIndex = 3
        Me.LabP2.Text = "Point 2"
        Me.LabP2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabP3
        '
        Me.LabP3.Location = New System.Drawing.Point(23, 91)
        Me.LabP3.Name = "LabP3"
        Me.LabP3.Size = New System.Drawing.Size(54, 20)
        Me.LabP3.TabIndex = 3
        Me.LabP3.Text = "Point 3"
        Me.LabP3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabP4
        '
        Me.LabP4.Location = New System.Drawing.Point(23, 123)
        Me.LabP4.Name = "LabP4"
        Me.LabP4.Size = New System.Drawing.Size(54, 20)
        Me.LabP4.TabIndex = 3
        Me.LabP4.Text = "Point 4"
        Me.LabP4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabP5
        '
        Me.LabP5.Location = New System.Drawing.Point(23, 149)
        Me.LabP5.Name = "LabP5"
        Me.LabP5.Size = New System.Drawing.Size(54, 20)
        Me.LabP5.TabIndex = 3
        Me.LabP5.Text = "Point 5"
        Me.LabP5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabP6
        '
        Me.LabP6.Location = New System.Drawing.Point(23, 181)
        Me.LabP6.Name = "LabP6"
        Me.LabP6.Size = New System.Drawing.Size(54, 20)
        Me.LabP6.TabIndex = 3
        Me.LabP6.Text = "Point 6"
        Me.LabP6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabX
        '
        Me.LabX.Location = New System.Drawing.Point(83, 12)
        Me.LabX.Name = "LabX"
        Me.LabX.Size = New System.Drawing.Size(91, 24)
        Me.LabX.TabIndex = 3
        Me.LabX.Text = "X"
        Me.LabX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabY
        '
        Me.LabY.Location = New System.Drawing.Point(176, 12)
        Me.LabY.Name = "LabY"
        Me.LabY.Size = New System.Drawing.Size(91, 24)
        Me.LabY.TabIndex = 3
        Me.LabY.Text = "Y"
        Me.LabY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabZ
        '
        Me.LabZ.Location = New System.Drawing.Point(269, 12)
        Me.LabZ.Name = "LabZ"
        Me.LabZ.Size = New System.Drawing.Size(91, 24)
        Me.LabZ.TabIndex = 3
        Me.LabZ.Text = "Z"
        Me.LabZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrpMatrixOut
        '
        Me.GrpMatrixOut.Controls.Add(Me.Label2)
        Me.GrpMatrixOut.Controls.Add(Me.TxtOY)
        Me.GrpMatrixOut.Controls.Add(Me.TxtOX)
        Me.GrpMatrixOut.Controls.Add(Me.TxtOZ)
        Me.GrpMatrixOut.Controls.Add(Me.Label1)
        Me.GrpMatrixOut.Controls.Add(Me.TxtYi)
        Me.GrpMatrixOut.Controls.Add(Me.TxtYk)
        Me.GrpMatrixOut.Controls.Add(Me.TxtYj)
        Me.GrpMatrixOut.Controls.Add(Me.TxtXi)
        Me.GrpMatrixOut.Controls.Add(Me.TxtXk)
        Me.GrpMatrixOut.Controls.Add(Me.TxtXj)
        Me.GrpMatrixOut.Controls.Add(Me.TxtZi)
        Me.GrpMatrixOut.Controls.Add(Me.TxtZk)
        Me.GrpMatrixOut.Controls.Add(Me.TxtZj)
        Me.GrpMatrixOut.Controls.Add(Me.LabVectorKOut)
        Me.GrpMatrixOut.Controls.Add(Me.LabVectorJOut)
        Me.GrpMatrixOut.Controls.Add(Me.LabVectorIOut)
        Me.GrpMatrixOut.Controls.Add(Me.LabYAxisOut)
        Me.GrpMatrixOut.Controls.Add(Me.LabXAxisOut)
        Me.GrpMatrixOut.Controls.Add(Me.LabZAxisOut)
        Me.GrpMatrixOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpMatrixOut.ForeColor = System.Drawing.Color.Blue
        Me.GrpMatrixOut.Location = New System.Drawing.Point(12, 278)
        Me.GrpMatrixOut.Name = "GrpMatrixOut"
        Me.GrpMatrixOut.Size = New System.Drawing.Size(361, 236)
        Me.GrpMatrixOut.TabIndex = 60
        Me.GrpMatrixOut.TabStop = False
        Me.GrpMatrixOut.Text = "Workplane matrix"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(14, 165)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(337, 69)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Origin: X4.939226  Y-0.897955 Z12.214124" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "X axis  I0.978148  J-0.09506  K" & _
    "0.184907" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Y axis  I0         J0.889357  K0.457214" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Z axis" & _
    "  I-0.207912 J-0.447223 K0.869922"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtOY
        '
        Me.TxtOY.AllowSpace = False
        Me.TxtOY.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtOY.EvaluateExpression = True
        Me.TxtOY.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOY.IsNumericalOnly = True
        Me.TxtOY.Location = New System.Drawing.Point(167, 29)
        Me.TxtOY.Name = "TxtOY"
        Me.TxtOY.ReadOnly = True
        Me.TxtOY.Size = New System.Drawing.Size(91, 24)
        Me.TxtOY.TabIndex = 14
        Me.TxtOY.Text = "0"
        Me.TxtOY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtOX
        '
        Me.TxtOX.AllowSpace = False
        Me.TxtOX.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtOX.EvaluateExpression = True
        Me.TxtOX.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOX.IsNumericalOnly = True
        Me.TxtOX.Location = New System.Drawing.Point(74, 29)
        Me.TxtOX.Name = "TxtOX"
        Me.TxtOX.ReadOnly = True
        Me.TxtOX.Size = New System.Drawing.Size(91, 24)
        Me.TxtOX.TabIndex = 13
        Me.TxtOX.Text = "0"
        Me.TxtOX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtOZ
        '
        Me.TxtOZ.AllowSpace = False
        Me.TxtOZ.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtOZ.EvaluateExpression = True
        Me.TxtOZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOZ.IsNumericalOnly = True
        Me.TxtOZ.Location = New System.Drawing.Point(260, 29)
        Me.TxtOZ.Name = "TxtOZ"
        Me.TxtOZ.ReadOnly = True
        Me.TxtOZ.Size = New System.Drawing.Size(91, 24)
        Me.TxtOZ.TabIndex = 15
        Me.TxtOZ.Text = "0"
        Me.TxtOZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(11, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 24)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Origin"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtYi
        '
        Me.TxtYi.AllowSpace = False
        Me.TxtYi.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtYi.EvaluateExpression = True
        Me.TxtYi.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtYi.IsNumericalOnly = True
        Me.TxtYi.Location = New System.Drawing.Point(167, 74)
        Me.TxtYi.Name = "TxtYi"
        Me.TxtYi.ReadOnly = True
        Me.TxtYi.Size = New System.Drawing.Size(91, 24)
        Me.TxtYi.TabIndex = 1
        Me.TxtYi.Text = "0"
        Me.TxtYi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtYk
        '
        Me.TxtYk.AllowSpace = False
        Me.TxtYk.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtYk.EvaluateExpression = True
        Me.TxtYk.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtYk.IsNumericalOnly = True
        Me.TxtYk.Location = New System.Drawing.Point(167, 127)
        Me.TxtYk.Name = "TxtYk"
        Me.TxtYk.ReadOnly = True
        Me.TxtYk.Size = New System.Drawing.Size(91, 24)
        Me.TxtYk.TabIndex = 7
        Me.TxtYk.Text = "0"
        Me.TxtYk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtYj
        '
        Me.TxtYj.AllowSpace = False
        Me.TxtYj.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtYj.EvaluateExpression = True
        Me.TxtYj.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtYj.IsNumericalOnly = True
        Me.TxtYj.Location = New System.Drawing.Point(167, 100)
        Me.TxtYj.Name = "TxtYj"
        Me.TxtYj.ReadOnly = True
        Me.TxtYj.Size = New System.Drawing.Size(91, 24)
        Me.TxtYj.TabIndex = 4
        Me.TxtYj.Text = "1"
        Me.TxtYj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtXi
        '
        Me.TxtXi.AllowSpace = False
        Me.TxtXi.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtXi.EvaluateExpression = True
        Me.TxtXi.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtXi.IsNumericalOnly = True
        Me.TxtXi.Location = New System.Drawing.Point(74, 74)
        Me.TxtXi.Name = "TxtXi"
        Me.TxtXi.ReadOnly = True
        Me.TxtXi.Size = New System.Drawing.Size(91, 24)
        Me.TxtXi.TabIndex = 0
        Me.TxtXi.Text = "1"
        Me.TxtXi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtXk
        '
        Me.TxtXk.AllowSpace = False
        Me.TxtXk.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtXk.EvaluateExpression = True
        Me.TxtXk.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtXk.IsNumericalOnly = True
        Me.TxtXk.Location = New System.Drawing.Point(74, 127)
        Me.TxtXk.Name = "TxtXk"
        Me.TxtXk.ReadOnly = True
        Me.TxtXk.Size = New System.Drawing.Size(91, 24)
        Me.TxtXk.TabIndex = 6
        Me.TxtXk.Text = "0"
        Me.TxtXk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtXj
        '
        Me.TxtXj.AllowSpace = False
        Me.TxtXj.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtXj.EvaluateExpression = True
        Me.TxtXj.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtXj.IsNumericalOnly = True
        Me.TxtXj.Location = New System.Drawing.Point(74, 100)
        Me.TxtXj.Name = "TxtXj"
        Me.TxtXj.ReadOnly = True
        Me.TxtXj.Size = New System.Drawing.Size(91, 24)
        Me.TxtXj.TabIndex = 3
        Me.TxtXj.Text = "0"
        Me.TxtXj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtZi
        '
        Me.TxtZi.AllowSpace = False
        Me.TxtZi.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtZi.EvaluateExpression = True
        Me.TxtZi.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtZi.IsNumericalOnly = True
        Me.TxtZi.Location = New System.Drawing.Point(260, 74)
        Me.TxtZi.Name = "TxtZi"
        Me.TxtZi.ReadOnly = True
        Me.TxtZi.Size = New System.Drawing.Size(91, 24)
        Me.TxtZi.TabIndex = 2
        Me.TxtZi.Text = "0"
        Me.TxtZi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtZk
        '
        Me.TxtZk.AllowSpace = False
        Me.TxtZk.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtZk.EvaluateExpression = True
        Me.TxtZk.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtZk.IsNumericalOnly = True
        Me.TxtZk.Location = New System.Drawing.Point(260, 127)
        Me.TxtZk.Name = "TxtZk"
        Me.TxtZk.ReadOnly = True
        Me.TxtZk.Size = New System.Drawing.Size(91, 24)
        Me.TxtZk.TabIndex = 8
        Me.TxtZk.Text = "1"
        Me.TxtZk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtZj
        '
        Me.TxtZj.AllowSpace = False
        Me.TxtZj.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtZj.EvaluateExpression = True
        Me.TxtZj.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtZj.IsNumericalOnly = True
        Me.TxtZj.Location = New System.Drawing.Point(260, 100)
        Me.TxtZj.Name = "TxtZj"
        Me.TxtZj.ReadOnly = True
        Me.TxtZj.Size = New System.Drawing.Size(91, 24)
        Me.TxtZj.TabIndex = 5
        Me.TxtZj.Text = "0"
        Me.TxtZj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabVectorKOut
        '
        Me.LabVectorKOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabVectorKOut.ForeColor = System.Drawing.Color.Black
        Me.LabVectorKOut.Location = New System.Drawing.Point(11, 127)
        Me.LabVectorKOut.Name = "LabVectorKOut"
        Me.LabVectorKOut.Size = New System.Drawing.Size(57, 24)
        Me.LabVectorKOut.TabIndex = 0
        Me.LabVectorKOut.Text = "K"
        Me.LabVectorKOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabVectorJOut
        '
        Me.LabVectorJOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabVectorJOut.ForeColor = System.Drawing.Color.Black
        Me.LabVectorJOut.Location = New System.Drawing.Point(11, 100)
        Me.LabVectorJOut.Name = "LabVectorJOut"
        Me.LabVectorJOut.Size = New System.Drawing.Size(57, 24)
        Me.LabVectorJOut.TabIndex = 2
        Me.LabVectorJOut.Text = "J"
        Me.LabVectorJOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabVectorIOut
        '
        Me.LabVectorIOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabVectorIOut.ForeColor = System.Drawing.Color.Black
        Me.LabVectorIOut.Location = New System.Drawing.Point(11, 74)
        Me.LabVectorIOut.Name = "LabVectorIOut"
        Me.LabVectorIOut.Size = New System.Drawing.Size(57, 24)
        Me.LabVectorIOut.TabIndex = 4
        Me.LabVectorIOut.Text = "I"
        Me.LabVectorIOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabYAxisOut
        '
        Me.LabYAxisOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabYAxisOut.ForeColor = System.Drawing.Color.Black
        Me.LabYAxisOut.Location = New System.Drawing.Point(167, 56)
        Me.LabYAxisOut.Name = "LabYAxisOut"
        Me.LabYAxisOut.Size = New System.Drawing.Size(91, 17)
        Me.LabYAxisOut.TabIndex = 12
        Me.LabYAxisOut.Text = "Y axis"
        Me.LabYAxisOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabXAxisOut
        '
        Me.LabXAxisOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabXAxisOut.ForeColor = System.Drawing.Color.Black
        Me.LabXAxisOut.Location = New System.Drawing.Point(74, 56)
        Me.LabXAxisOut.Name = "LabXAxisOut"
        Me.LabXAxisOut.Size = New System.Drawing.Size(91, 17)
        Me.LabXAxisOut.TabIndex = 8
        Me.LabXAxisOut.Text = "X axis"
        Me.LabXAxisOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabZAxisOut
        '
        Me.LabZAxisOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabZAxisOut.ForeColor = System.Drawing.Color.Black
        Me.LabZAxisOut.Location = New System.Drawing.Point(260, 56)
        Me.LabZAxisOut.Name = "LabZAxisOut"
        Me.LabZAxisOut.Size = New System.Drawing.Size(91, 17)
        Me.LabZAxisOut.TabIndex = 8
        Me.LabZAxisOut.Text = "Z axis"
        Me.LabZAxisOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButCalculate
        '
        Me.ButCalculate.Location = New System.Drawing.Point(83, 236)
        Me.ButCalculate.Name = "ButCalculate"
        Me.ButCalculate.Size = New System.Drawing.Size(277, 36)
        Me.ButCalculate.TabIndex = 61
        Me.ButCalculate.Text = "Compute"
        Me.ButCalculate.UseVisualStyleBackColor = True
        '
        'TxtP6Z
        '
        Me.TxtP6Z.AllowSpace = False
        Me.TxtP6Z.EvaluateExpression = True
        Me.TxtP6Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP6Z.IsNumericalOnly = True
        Me.TxtP6Z.Location = New System.Drawing.Point(269, 181)
        Me.TxtP6Z.Name = "TxtP6Z"
        Me.TxtP6Z.Size = New System.Drawing.Size(91, 24)
        Me.TxtP6Z.TabIndex = 2
        Me.TxtP6Z.Text = "26.904391"
        Me.TxtP6Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP6Y
        '
        Me.TxtP6Y.AllowSpace = False
        Me.TxtP6Y.EvaluateExpression = True
        Me.TxtP6Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP6Y.IsNumericalOnly = True
        Me.TxtP6Y.Location = New System.Drawing.Point(176, 181)
        Me.TxtP6Y.Name = "TxtP6Y"
        Me.TxtP6Y.Size = New System.Drawing.Size(91, 24)
        Me.TxtP6Y.TabIndex = 1
        Me.TxtP6Y.Text = "36.93927"
        Me.TxtP6Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP5Z
        '
        Me.TxtP5Z.AllowSpace = False
        Me.TxtP5Z.EvaluateExpression = True
        Me.TxtP5Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP5Z.IsNumericalOnly = True
        Me.TxtP5Z.Location = New System.Drawing.Point(269, 149)
        Me.TxtP5Z.Name = "TxtP5Z"
        Me.TxtP5Z.Size = New System.Drawing.Size(91, 24)
        Me.TxtP5Z.TabIndex = 2
        Me.TxtP5Z.Text = "24.603944"
        Me.TxtP5Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP5Y
        '
        Me.TxtP5Y.AllowSpace = False
        Me.TxtP5Y.EvaluateExpression = True
        Me.TxtP5Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP5Y.IsNumericalOnly = True
        Me.TxtP5Y.Location = New System.Drawing.Point(176, 149)
        Me.TxtP5Y.Name = "TxtP5Y"
        Me.TxtP5Y.Size = New System.Drawing.Size(91, 24)
        Me.TxtP5Y.TabIndex = 1
        Me.TxtP5Y.Text = "-7.267499"
        Me.TxtP5Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP4Z
        '
        Me.TxtP4Z.AllowSpace = False
        Me.TxtP4Z.EvaluateExpression = True
        Me.TxtP4Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP4Z.IsNumericalOnly = True
        Me.TxtP4Z.Location = New System.Drawing.Point(269, 123)
        Me.TxtP4Z.Name = "TxtP4Z"
        Me.TxtP4Z.Size = New System.Drawing.Size(91, 24)
        Me.TxtP4Z.TabIndex = 2
        Me.TxtP4Z.Text = "9.560209"
        Me.TxtP4Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP4Y
        '
        Me.TxtP4Y.AllowSpace = False
        Me.TxtP4Y.EvaluateExpression = True
        Me.TxtP4Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP4Y.IsNumericalOnly = True
        Me.TxtP4Y.Location = New System.Drawing.Point(176, 123)
        Me.TxtP4Y.Name = "TxtP4Y"
        Me.TxtP4Y.Size = New System.Drawing.Size(91, 24)
        Me.TxtP4Y.TabIndex = 1
        Me.TxtP4Y.Text = "0.46641"
        Me.TxtP4Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP3Z
        '
        Me.TxtP3Z.AllowSpace = False
        Me.TxtP3Z.EvaluateExpression = True
        Me.TxtP3Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP3Z.IsNumericalOnly = True
        Me.TxtP3Z.Location = New System.Drawing.Point(269, 91)
        Me.TxtP3Z.Name = "TxtP3Z"
        Me.TxtP3Z.Size = New System.Drawing.Size(91, 24)
        Me.TxtP3Z.TabIndex = 2
        Me.TxtP3Z.Text = "34.783258"
        Me.TxtP3Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP6X
        '
        Me.TxtP6X.AllowSpace = False
        Me.TxtP6X.EvaluateExpression = True
        Me.TxtP6X.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP6X.IsNumericalOnly = True
        Me.TxtP6X.Location = New System.Drawing.Point(83, 181)
        Me.TxtP6X.Name = "TxtP6X"
        Me.TxtP6X.Size = New System.Drawing.Size(91, 24)
        Me.TxtP6X.TabIndex = 0
        Me.TxtP6X.Text = "5.839364"
        Me.TxtP6X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP3Y
        '
        Me.TxtP3Y.AllowSpace = False
        Me.TxtP3Y.EvaluateExpression = True
        Me.TxtP3Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP3Y.IsNumericalOnly = True
        Me.TxtP3Y.Location = New System.Drawing.Point(176, 91)
        Me.TxtP3Y.Name = "TxtP3Y"
        Me.TxtP3Y.Size = New System.Drawing.Size(91, 24)
        Me.TxtP3Y.TabIndex = 1
        Me.TxtP3Y.Text = "6.583756"
        Me.TxtP3Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP5X
        '
        Me.TxtP5X.AllowSpace = False
        Me.TxtP5X.EvaluateExpression = True
        Me.TxtP5X.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP5X.IsNumericalOnly = True
        Me.TxtP5X.Location = New System.Drawing.Point(83, 149)
        Me.TxtP5X.Name = "TxtP5X"
        Me.TxtP5X.Size = New System.Drawing.Size(91, 24)
        Me.TxtP5X.TabIndex = 0
        Me.TxtP5X.Text = "86.531316"
        Me.TxtP5X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP2Z
        '
        Me.TxtP2Z.AllowSpace = False
        Me.TxtP2Z.EvaluateExpression = True
        Me.TxtP2Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP2Z.IsNumericalOnly = True
        Me.TxtP2Z.Location = New System.Drawing.Point(269, 65)
        Me.TxtP2Z.Name = "TxtP2Z"
        Me.TxtP2Z.Size = New System.Drawing.Size(91, 24)
        Me.TxtP2Z.TabIndex = 2
        Me.TxtP2Z.Text = "34.838065"
        Me.TxtP2Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP4X
        '
        Me.TxtP4X.AllowSpace = False
        Me.TxtP4X.EvaluateExpression = True
        Me.TxtP4X.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP4X.IsNumericalOnly = True
        Me.TxtP4X.Location = New System.Drawing.Point(83, 123)
        Me.TxtP4X.Name = "TxtP4X"
        Me.TxtP4X.Size = New System.Drawing.Size(91, 24)
        Me.TxtP4X.TabIndex = 0
        Me.TxtP4X.Text = "28.475204"
        Me.TxtP4X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP2Y
        '
        Me.TxtP2Y.AllowSpace = False
        Me.TxtP2Y.EvaluateExpression = True
        Me.TxtP2Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP2Y.IsNumericalOnly = True
        Me.TxtP2Y.Location = New System.Drawing.Point(176, 65)
        Me.TxtP2Y.Name = "TxtP2Y"
        Me.TxtP2Y.Size = New System.Drawing.Size(91, 24)
        Me.TxtP2Y.TabIndex = 1
        Me.TxtP2Y.Text = "30.885562"
        Me.TxtP2Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP3X
        '
        Me.TxtP3X.AllowSpace = False
        Me.TxtP3X.EvaluateExpression = True
        Me.TxtP3X.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP3X.IsNumericalOnly = True
        Me.TxtP3X.Location = New System.Drawing.Point(83, 91)
        Me.TxtP3X.Name = "TxtP3X"
        Me.TxtP3X.Size = New System.Drawing.Size(91, 24)
        Me.TxtP3X.TabIndex = 0
        Me.TxtP3X.Text = "83.277296"
        Me.TxtP3X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP1Z
        '
        Me.TxtP1Z.AllowSpace = False
        Me.TxtP1Z.EvaluateExpression = True
        Me.TxtP1Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP1Z.IsNumericalOnly = True
        Me.TxtP1Z.Location = New System.Drawing.Point(269, 39)
        Me.TxtP1Z.Name = "TxtP1Z"
        Me.TxtP1Z.Size = New System.Drawing.Size(91, 24)
        Me.TxtP1Z.TabIndex = 2
        Me.TxtP1Z.Text = "21.057254"
        Me.TxtP1Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP2X
        '
        Me.TxtP2X.AllowSpace = False
        Me.TxtP2X.EvaluateExpression = True
        Me.TxtP2X.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP2X.IsNumericalOnly = True
        Me.TxtP2X.Location = New System.Drawing.Point(83, 65)
        Me.TxtP2X.Name = "TxtP2X"
        Me.TxtP2X.Size = New System.Drawing.Size(91, 24)
        Me.TxtP2X.TabIndex = 0
        Me.TxtP2X.Text = "31.232886"
        Me.TxtP2X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP1Y
        '
        Me.TxtP1Y.AllowSpace = False
        Me.TxtP1Y.EvaluateExpression = True
        Me.TxtP1Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP1Y.IsNumericalOnly = True
        Me.TxtP1Y.Location = New System.Drawing.Point(176, 39)
        Me.TxtP1Y.Name = "TxtP1Y"
        Me.TxtP1Y.Size = New System.Drawing.Size(91, 24)
        Me.TxtP1Y.TabIndex = 1
        Me.TxtP1Y.Text = "9.281532"
        Me.TxtP1Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtP1X
        '
        Me.TxtP1X.AllowSpace = False
        Me.TxtP1X.EvaluateExpression = True
        Me.TxtP1X.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.TxtP1X.IsNumericalOnly = True
        Me.TxtP1X.Location = New System.Drawing.Point(83, 39)
        Me.TxtP1X.Name = "TxtP1X"
        Me.TxtP1X.Size = New System.Drawing.Size(91, 24)
        Me.TxtP1X.TabIndex = 0
        Me.TxtP1X.Text = "20.043417"
        Me.TxtP1X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ChkReversePlaneOrientation
        '
        Me.ChkReversePlaneOrientation.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkReversePlaneOrientation.Location = New System.Drawing.Point(83, 211)
        Me.ChkReversePlaneOrientation.Name = "ChkReversePlaneOrientation"
        Me.ChkReversePlaneOrientation.Size = New System.Drawing.Size(277, 19)
        Me.ChkReversePlaneOrientation.TabIndex = 62
        Me.ChkReversePlaneOrientation.Text = "Reverse plane orientation"
        Me.ChkReversePlaneOrientation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkReversePlaneOrientation.UseVisualStyleBackColor = True
        '
        'frmTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 532)
        Me.Controls.Add(Me.ChkReversePlaneOrientation)
        Me.Controls.Add(Me.ButCalculate)
        Me.Controls.Add(Me.GrpMatrixOut)
        Me.Controls.Add(Me.LabP6)
        Me.Controls.Add(Me.LabP5)
        Me.Controls.Add(Me.LabP4)
        Me.Controls.Add(Me.LabP3)
        Me.Controls.Add(Me.LabP2)
        Me.Controls.Add(Me.LabZ)
        Me.Controls.Add(Me.LabY)
        Me.Controls.Add(Me.LabX)
        Me.Controls.Add(Me.LabP1)
        Me.Controls.Add(Me.TxtP6Z)
        Me.Controls.Add(Me.TxtP6Y)
        Me.Controls.Add(Me.TxtP5Z)
        Me.Controls.Add(Me.TxtP5Y)
        Me.Controls.Add(Me.TxtP4Z)
        Me.Controls.Add(Me.TxtP4Y)
        Me.Controls.Add(Me.TxtP3Z)
        Me.Controls.Add(Me.TxtP6X)
        Me.Controls.Add(Me.TxtP3Y)
        Me.Controls.Add(Me.TxtP5X)
        Me.Controls.Add(Me.TxtP2Z)
        Me.Controls.Add(Me.TxtP4X)
        Me.Controls.Add(Me.TxtP2Y)
        Me.Controls.Add(Me.TxtP3X)
        Me.Controls.Add(Me.TxtP1Z)
        Me.Controls.Add(Me.TxtP2X)
        Me.Controls.Add(Me.TxtP1Y)
        Me.Controls.Add(Me.TxtP1X)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTest"
        Me.Text = "Test Form"
        Me.TopMost = True
        Me.GrpMatrixOut.ResumeLayout(False)
        Me.GrpMatrixOut.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TxtP1X As TextBoxEx
    Friend WithEvents TxtP1Y As TextBoxEx
    Friend WithEvents TxtP1Z As TextBoxEx
    Friend WithEvents LabP1 As System.Windows.Forms.Label
    Friend WithEvents TxtP2X As TextBoxEx
    Friend WithEvents TxtP2Y As TextBoxEx
    Friend WithEvents TxtP2Z As TextBoxEx
    Friend WithEvents LabP2 As System.Windows.Forms.Label
    Friend WithEvents TxtP3X As TextBoxEx
    Friend WithEvents TxtP3Y As TextBoxEx
    Friend WithEvents TxtP3Z As TextBoxEx
    Friend WithEvents LabP3 As System.Windows.Forms.Label
    Friend WithEvents TxtP4X As TextBoxEx
    Friend WithEvents TxtP4Y As TextBoxEx
    Friend WithEvents TxtP4Z As TextBoxEx
    Friend WithEvents LabP4 As System.Windows.Forms.Label
    Friend WithEvents TxtP5X As TextBoxEx
    Friend WithEvents TxtP5Y As TextBoxEx
    Friend WithEvents TxtP5Z As TextBoxEx
    Friend WithEvents LabP5 As System.Windows.Forms.Label
    Friend WithEvents TxtP6X As TextBoxEx
    Friend WithEvents TxtP6Y As TextBoxEx
    Friend WithEvents TxtP6Z As TextBoxEx
    Friend WithEvents LabP6 As System.Windows.Forms.Label
    Friend WithEvents LabX As System.Windows.Forms.Label
    Friend WithEvents LabY As System.Windows.Forms.Label
    Friend WithEvents LabZ As System.Windows.Forms.Label
    Friend WithEvents GrpMatrixOut As System.Windows.Forms.GroupBox
    Friend WithEvents TxtYi As TextBoxEx
    Friend WithEvents TxtYk As TextBoxEx
    Friend WithEvents TxtYj As TextBoxEx
    Friend WithEvents TxtXi As TextBoxEx
    Friend WithEvents TxtXk As TextBoxEx
    Friend WithEvents TxtXj As TextBoxEx
    Friend WithEvents TxtZi As TextBoxEx
    Friend WithEvents TxtZk As TextBoxEx
    Friend WithEvents TxtZj As TextBoxEx
    Friend WithEvents LabVectorKOut As System.Windows.Forms.Label
    Friend WithEvents LabVectorJOut As System.Windows.Forms.Label
    Friend WithEvents LabVectorIOut As System.Windows.Forms.Label
    Friend WithEvents LabYAxisOut As System.Windows.Forms.Label
    Friend WithEvents LabXAxisOut As System.Windows.Forms.Label
    Friend WithEvents LabZAxisOut As System.Windows.Forms.Label
    Friend WithEvents ButCalculate As System.Windows.Forms.Button
    Friend WithEvents TxtOY As TextBoxEx
    Friend WithEvents TxtOX As TextBoxEx
    Friend WithEvents TxtOZ As TextBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ChkReversePlaneOrientation As CheckBox
End Class
