<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ncEntityContainer
    Inherits System.Windows.Forms.UserControl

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
        Me.LabTitle = New System.Windows.Forms.Label()
        Me.PicDelete = New System.Windows.Forms.PictureBox()
        Me.PictIcon = New System.Windows.Forms.PictureBox()
        Me.PicHeader = New System.Windows.Forms.PictureBox()
        CType(Me.PicDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabTitle
        '
        Me.LabTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabTitle.BackColor = System.Drawing.Color.Transparent
        Me.LabTitle.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTitle.Location = New System.Drawing.Point(23, 0)
        Me.LabTitle.Name = "LabTitle"
        Me.LabTitle.Size = New System.Drawing.Size(217, 17)
        Me.LabTitle.TabIndex = 7
        Me.LabTitle.Text = "Title"
        '
        'PicDelete
        '
        Me.PicDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicDelete.BackColor = System.Drawing.Color.Transparent
        Me.PicDelete.Image = My.Resources.resIcon.Supp16_1
        Me.PicDelete.Location = New System.Drawing.Point(241, 0)
        Me.PicDelete.Name = "PicDelete"
        Me.PicDelete.Size = New System.Drawing.Size(16, 16)
        Me.PicDelete.TabIndex = 23
        Me.PicDelete.TabStop = False
        '
        'PictIcon
        '
        Me.PictIcon.Image = My.Resources.resIcon.Warning16
        Me.PictIcon.Location = New System.Drawing.Point(0, 0)
        Me.PictIcon.Name = "PictIcon"
        Me.PictIcon.Size = New System.Drawing.Size(24, 24)
        Me.PictIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictIcon.TabIndex = 22
        Me.PictIcon.TabStop = False
        '
        'PicHeader
        '
        Me.PicHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicHeader.BackColor = System.Drawing.Color.Transparent
        Me.PicHeader.Image = My.Resources.resIcon.BackgroundTitleGreen
        Me.PicHeader.Location = New System.Drawing.Point(25, 0)
        Me.PicHeader.Name = "PicHeader"
        Me.PicHeader.Size = New System.Drawing.Size(234, 18)
        Me.PicHeader.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicHeader.TabIndex = 24
        Me.PicHeader.TabStop = False
        '
        'ncEntityContainer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.PicDelete)
        Me.Controls.Add(Me.PictIcon)
        Me.Controls.Add(Me.LabTitle)
        Me.Controls.Add(Me.PicHeader)
        Me.Name = "ncEntityContainer"
        Me.Size = New System.Drawing.Size(258, 68)
        CType(Me.PicDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabTitle As System.Windows.Forms.Label
    Friend WithEvents PictIcon As System.Windows.Forms.PictureBox
    Friend WithEvents PicDelete As System.Windows.Forms.PictureBox
    Friend WithEvents PicHeader As System.Windows.Forms.PictureBox
End Class
