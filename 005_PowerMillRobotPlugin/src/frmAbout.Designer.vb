<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.ButOk = New System.Windows.Forms.Button()
        Me.ImageListTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.LabProductName = New System.Windows.Forms.Label()
        Me.ButTrademark = New System.Windows.Forms.Button()
        Me.TxtInfo = New PowerMillRobotPlugin.TextBoxEx()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButOk
        '
        Me.ButOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButOk.Location = New System.Drawing.Point(423, 365)
        Me.ButOk.Name = "ButOk"
        Me.ButOk.Size = New System.Drawing.Size(99, 25)
        Me.ButOk.TabIndex = 0
        Me.ButOk.Text = "OK"
        Me.ButOk.UseVisualStyleBackColor = True
        '
        'ImageListTreeView
        '
        Me.ImageListTreeView.ImageStream = CType(resources.GetObject("ImageListTreeView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTreeView.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTreeView.Images.SetKeyName(0, "Analysis32_1.png")
        Me.ImageListTreeView.Images.SetKeyName(1, "Open32_1.png")
        Me.ImageListTreeView.Images.SetKeyName(2, "Refresh32_1.png")
        Me.ImageListTreeView.Images.SetKeyName(3, "PlayFast32_1.png")
        Me.ImageListTreeView.Images.SetKeyName(4, "TeachPendant32_2.png")
        Me.ImageListTreeView.Images.SetKeyName(5, "Tools32_1.png")
        Me.ImageListTreeView.Images.SetKeyName(6, "Display32_1.png")
        Me.ImageListTreeView.Images.SetKeyName(7, "Singularity32_1.png")
        '
        'PicLogo
        '
        Me.PicLogo.BackColor = System.Drawing.Color.White
        Me.PicLogo.Image = My.Resources.resPictures.PowerMILLRObot
        Me.PicLogo.Location = New System.Drawing.Point(8, 6)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(514, 196)
        Me.PicLogo.TabIndex = 2
        Me.PicLogo.TabStop = False
        '
        'LabProductName
        '
        Me.LabProductName.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabProductName.Location = New System.Drawing.Point(10, 209)
        Me.LabProductName.Name = "LabProductName"
        Me.LabProductName.Size = New System.Drawing.Size(231, 158)
        Me.LabProductName.TabIndex = 3
        Me.LabProductName.Text = "PowerMill Robot 20xx Rx SPx" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Version xx.xx.xx"
        '
        'ButTrademark
        '
        Me.ButTrademark.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButTrademark.Location = New System.Drawing.Point(247, 209)
        Me.ButTrademark.Name = "ButTrademark"
        Me.ButTrademark.Size = New System.Drawing.Size(168, 25)
        Me.ButTrademark.TabIndex = 1
        Me.ButTrademark.Text = "Trademarks and credits..."
        Me.ButTrademark.UseVisualStyleBackColor = True
        '
        'TxtInfo
        '
        Me.TxtInfo.AllowSpace = False
        Me.TxtInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtInfo.BackColor = System.Drawing.SystemColors.Control
        Me.TxtInfo.EvaluateExpression = False
        Me.TxtInfo.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtInfo.IsNumericalOnly = True
        Me.TxtInfo.Location = New System.Drawing.Point(247, 240)
        Me.TxtInfo.Multiline = True
        Me.TxtInfo.Name = "TxtInfo"
        Me.TxtInfo.ReadOnly = True
        Me.TxtInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtInfo.Size = New System.Drawing.Size(275, 119)
        Me.TxtInfo.TabIndex = 2
        Me.TxtInfo.Text = "PowerMill Robot"
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(530, 397)
        Me.Controls.Add(Me.ButTrademark)
        Me.Controls.Add(Me.TxtInfo)
        Me.Controls.Add(Me.LabProductName)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ButOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About PowerMill Robot"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ButOk As System.Windows.Forms.Button
    Friend WithEvents ImageListTreeView As System.Windows.Forms.ImageList
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents LabProductName As System.Windows.Forms.Label
    Friend WithEvents TxtInfo As TextBoxEx
    Friend WithEvents ButTrademark As System.Windows.Forms.Button
End Class
