<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnitConverter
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUnitConverter))
        Me.TxtMmMin = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabMmMin = New System.Windows.Forms.Label()
        Me.TxtMmS = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabMmS = New System.Windows.Forms.Label()
        Me.TxtMMin = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabMMin = New System.Windows.Forms.Label()
        Me.TxtMS = New PowerMillRobotPlugin.TextBoxEx()
        Me.LabMS = New System.Windows.Forms.Label()
        Me.ButClose = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TxtMmMin
        '
        Me.TxtMmMin.AllowSpace = False
        Me.TxtMmMin.EvaluateExpression = True
        Me.TxtMmMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMmMin.IsNumericalOnly = True
        Me.TxtMmMin.Location = New System.Drawing.Point(66, 18)
        Me.TxtMmMin.Name = "TxtMmMin"
        Me.TxtMmMin.Size = New System.Drawing.Size(96, 22)
        Me.TxtMmMin.TabIndex = 0
        Me.TxtMmMin.Text = "0"
        Me.TxtMmMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabMmMin
        '
        Me.LabMmMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabMmMin.Location = New System.Drawing.Point(165, 18)
        Me.LabMmMin.Name = "LabMmMin"
        Me.LabMmMin.Size = New System.Drawing.Size(69, 22)
        Me.LabMmMin.TabIndex = 1
        Me.LabMmMin.Text = "mm/min"
        Me.LabMmMin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtMmS
        '
        Me.TxtMmS.AllowSpace = False
        Me.TxtMmS.EvaluateExpression = True
        Me.TxtMmS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMmS.IsNumericalOnly = True
        Me.TxtMmS.Location = New System.Drawing.Point(66, 46)
        Me.TxtMmS.Name = "TxtMmS"
        Me.TxtMmS.Size = New System.Drawing.Size(96, 22)
        Me.TxtMmS.TabIndex = 1
        Me.TxtMmS.Text = "0"
        Me.TxtMmS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabMmS
        '
        Me.LabMmS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabMmS.Location = New System.Drawing.Point(165, 46)
        Me.LabMmS.Name = "LabMmS"
        Me.LabMmS.Size = New System.Drawing.Size(69, 22)
        Me.LabMmS.TabIndex = 1
        Me.LabMmS.Text = "mm/sec"
        Me.LabMmS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtMMin
        '
        Me.TxtMMin.AllowSpace = False
        Me.TxtMMin.EvaluateExpression = True
        Me.TxtMMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMMin.IsNumericalOnly = True
        Me.TxtMMin.Location = New System.Drawing.Point(66, 74)
        Me.TxtMMin.Name = "TxtMMin"
        Me.TxtMMin.Size = New System.Drawing.Size(96, 22)
        Me.TxtMMin.TabIndex = 2
        Me.TxtMMin.Text = "0"
        Me.TxtMMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabMMin
        '
        Me.LabMMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabMMin.Location = New System.Drawing.Point(165, 74)
        Me.LabMMin.Name = "LabMMin"
        Me.LabMMin.Size = New System.Drawing.Size(69, 22)
        Me.LabMMin.TabIndex = 1
        Me.LabMMin.Text = "m/min"
        Me.LabMMin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtMS
        '
        Me.TxtMS.AllowSpace = False
        Me.TxtMS.EvaluateExpression = True
        Me.TxtMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMS.IsNumericalOnly = True
        Me.TxtMS.Location = New System.Drawing.Point(66, 102)
        Me.TxtMS.Name = "TxtMS"
        Me.TxtMS.Size = New System.Drawing.Size(96, 22)
        Me.TxtMS.TabIndex = 3
        Me.TxtMS.Text = "0"
        Me.TxtMS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabMS
        '
        Me.LabMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabMS.Location = New System.Drawing.Point(165, 102)
        Me.LabMS.Name = "LabMS"
        Me.LabMS.Size = New System.Drawing.Size(69, 22)
        Me.LabMS.TabIndex = 1
        Me.LabMS.Text = "m/sec"
        Me.LabMS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButClose
        '
        Me.ButClose.Location = New System.Drawing.Point(120, 144)
        Me.ButClose.Name = "ButClose"
        Me.ButClose.Size = New System.Drawing.Size(114, 31)
        Me.ButClose.TabIndex = 4
        Me.ButClose.Text = "Close"
        Me.ButClose.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.PowerMillRobotPlugin.My.Resources.resIcon.SpeedUnit32_1
        Me.PictureBox1.Location = New System.Drawing.Point(6, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 57
        Me.PictureBox1.TabStop = False
        '
        'frmUnitConverter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(239, 181)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ButClose)
        Me.Controls.Add(Me.LabMS)
        Me.Controls.Add(Me.LabMMin)
        Me.Controls.Add(Me.LabMmS)
        Me.Controls.Add(Me.LabMmMin)
        Me.Controls.Add(Me.TxtMS)
        Me.Controls.Add(Me.TxtMMin)
        Me.Controls.Add(Me.TxtMmS)
        Me.Controls.Add(Me.TxtMmMin)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUnitConverter"
        Me.ShowInTaskbar = False
        Me.Text = "Speed unit converter"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtMmMin As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabMmMin As System.Windows.Forms.Label
    Friend WithEvents TxtMmS As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabMmS As System.Windows.Forms.Label
    Friend WithEvents TxtMMin As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabMMin As System.Windows.Forms.Label
    Friend WithEvents TxtMS As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabMS As System.Windows.Forms.Label
    Friend WithEvents ButClose As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
