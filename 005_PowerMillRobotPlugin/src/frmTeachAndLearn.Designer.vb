<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTeachAndLearn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTeachAndLearn))
        Me.ListPoints = New System.Windows.Forms.ListBox()
        Me.TSNew = New System.Windows.Forms.ToolStripButton()
        Me.TSOpen = New System.Windows.Forms.ToolStripButton()
        Me.TSSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSUp = New System.Windows.Forms.ToolStripButton()
        Me.TSDown = New System.Windows.Forms.ToolStripButton()
        Me.TSRemove = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPlay = New System.Windows.Forms.ToolStripButton()
        Me.PicSpeed = New System.Windows.Forms.PictureBox()
        Me.TStrackSpeed = New PowerMillRobotPlugin.ToolStripTrackBar()
        Me.TSMainToolbar = New PowerMillRobotPlugin.ToolStripEx()
        Me.TSPause = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        CType(Me.PicSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TSMainToolbar.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListPoints
        '
        Me.ListPoints.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListPoints.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ListPoints.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListPoints.FormattingEnabled = True
        Me.ListPoints.HorizontalScrollbar = True
        Me.ListPoints.ItemHeight = 12
        Me.ListPoints.Location = New System.Drawing.Point(1, 40)
        Me.ListPoints.Name = "ListPoints"
        Me.ListPoints.Size = New System.Drawing.Size(455, 136)
        Me.ListPoints.TabIndex = 7
        '
        'TSNew
        '
        Me.TSNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSNew.Image = My.Resources.resIcon.New32_1
        Me.TSNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSNew.Name = "TSNew"
        Me.TSNew.Size = New System.Drawing.Size(36, 36)
        '
        'TSOpen
        '
        Me.TSOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSOpen.Image = My.Resources.resIcon.Open32_1
        Me.TSOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSOpen.Name = "TSOpen"
        Me.TSOpen.Size = New System.Drawing.Size(36, 36)
        '
        'TSSave
        '
        Me.TSSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSSave.Image = My.Resources.resIcon.Save32_1
        Me.TSSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSSave.Name = "TSSave"
        Me.TSSave.Size = New System.Drawing.Size(36, 36)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'TSAdd
        '
        Me.TSAdd.AutoSize = False
        Me.TSAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSAdd.Image = My.Resources.resIcon.AddPoint48x32_1
        Me.TSAdd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSAdd.Name = "TSAdd"
        Me.TSAdd.Size = New System.Drawing.Size(66, 36)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'TSUp
        '
        Me.TSUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSUp.Image = My.Resources.resIcon.MoveUp32_1
        Me.TSUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSUp.Name = "TSUp"
        Me.TSUp.Size = New System.Drawing.Size(36, 36)
        '
        'TSDown
        '
        Me.TSDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSDown.Image = My.Resources.resIcon.MoveDown32_1
        Me.TSDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSDown.Name = "TSDown"
        Me.TSDown.Size = New System.Drawing.Size(36, 36)
        '
        'TSRemove
        '
        Me.TSRemove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSRemove.Image = My.Resources.resIcon.Remove32_1
        Me.TSRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSRemove.Name = "TSRemove"
        Me.TSRemove.Size = New System.Drawing.Size(36, 36)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'TSPlay
        '
        Me.TSPlay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPlay.Image = My.Resources.resIcon.Play32_4
        Me.TSPlay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPlay.Name = "TSPlay"
        Me.TSPlay.Size = New System.Drawing.Size(36, 36)
        '
        'PicSpeed
        '
        Me.PicSpeed.BackColor = System.Drawing.Color.White
        Me.PicSpeed.Image = My.Resources.resIcon.EvolutionHD48x16_1
        Me.PicSpeed.Location = New System.Drawing.Point(381, 24)
        Me.PicSpeed.Name = "PicSpeed"
        Me.PicSpeed.Size = New System.Drawing.Size(61, 11)
        Me.PicSpeed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSpeed.TabIndex = 9
        Me.PicSpeed.TabStop = False
        '
        'TStrackSpeed
        '
        Me.TStrackSpeed.BackColor = System.Drawing.Color.White
        Me.TStrackSpeed.Maximum = 10
        Me.TStrackSpeed.Minimum = 1
        Me.TStrackSpeed.Name = "TStrackSpeed"
        Me.TStrackSpeed.Size = New System.Drawing.Size(80, 36)
        Me.TStrackSpeed.TickFrequency = 1
        Me.TStrackSpeed.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TStrackSpeed.Value = 5
        '
        'TSMainToolbar
        '
        Me.TSMainToolbar.AutoSize = False
        Me.TSMainToolbar.BackColor = System.Drawing.Color.White
        Me.TSMainToolbar.CanOverflow = False
        Me.TSMainToolbar.ClickThrough = True
        Me.TSMainToolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TSMainToolbar.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.TSMainToolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSNew, Me.TSOpen, Me.TSSave, Me.ToolStripSeparator1, Me.TSAdd, Me.ToolStripSeparator2, Me.TSUp, Me.TSDown, Me.TSRemove, Me.ToolStripSeparator3, Me.TSPlay, Me.TSPause, Me.TStrackSpeed})
        Me.TSMainToolbar.Location = New System.Drawing.Point(0, 0)
        Me.TSMainToolbar.Name = "TSMainToolbar"
        Me.TSMainToolbar.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.TSMainToolbar.Size = New System.Drawing.Size(457, 39)
        Me.TSMainToolbar.TabIndex = 8
        '
        'TSPause
        '
        Me.TSPause.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPause.Enabled = False
        Me.TSPause.Image = My.Resources.resIcon.Pause32_4
        Me.TSPause.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPause.Name = "TSPause"
        Me.TSPause.Size = New System.Drawing.Size(36, 36)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 23)
        '
        'frmTeachAndLearn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(457, 178)
        Me.Controls.Add(Me.PicSpeed)
        Me.Controls.Add(Me.TSMainToolbar)
        Me.Controls.Add(Me.ListPoints)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(435, 164)
        Me.Name = "frmTeachAndLearn"
        Me.ShowInTaskbar = False
        Me.Text = "Teach & learn"
        CType(Me.PicSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TSMainToolbar.ResumeLayout(False)
        Me.TSMainToolbar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListPoints As System.Windows.Forms.ListBox
    Friend WithEvents TSNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents TStrackSpeed As PowerMillRobotPlugin.ToolStripTrackBar
    Friend WithEvents TSSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSPlay As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSRemove As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicSpeed As System.Windows.Forms.PictureBox
    Friend WithEvents TSMainToolbar As PowerMillRobotPlugin.ToolStripEx
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPause As System.Windows.Forms.ToolStripButton
End Class
