<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddRobot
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddRobot))
        Me.CboRobotFolder = New System.Windows.Forms.ComboBox()
        Me.TxtRobotName = New System.Windows.Forms.TextBox()
        Me.TxtDirRobotFolder = New System.Windows.Forms.TextBox()
        Me.ButDirRobotFolder = New System.Windows.Forms.Button()
        Me.ButOk = New System.Windows.Forms.Button()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.LabRobotFolder = New System.Windows.Forms.Label()
        Me.LabRobotName = New System.Windows.Forms.Label()
        Me.LabDirRobotFolder = New System.Windows.Forms.Label()
        Me.ButOpenLibraryFile = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CboRobotFolder
        '
        Me.CboRobotFolder.FormattingEnabled = True
        Me.CboRobotFolder.Location = New System.Drawing.Point(217, 12)
        Me.CboRobotFolder.Name = "CboRobotFolder"
        Me.CboRobotFolder.Size = New System.Drawing.Size(223, 21)
        Me.CboRobotFolder.TabIndex = 0
        '
        'TxtRobotName
        '
        Me.TxtRobotName.Location = New System.Drawing.Point(217, 39)
        Me.TxtRobotName.Name = "TxtRobotName"
        Me.TxtRobotName.Size = New System.Drawing.Size(223, 20)
        Me.TxtRobotName.TabIndex = 1
        '
        'TxtDirRobotFolder
        '
        Me.TxtDirRobotFolder.Location = New System.Drawing.Point(217, 65)
        Me.TxtDirRobotFolder.Name = "TxtDirRobotFolder"
        Me.TxtDirRobotFolder.Size = New System.Drawing.Size(223, 20)
        Me.TxtDirRobotFolder.TabIndex = 2
        '
        'ButDirRobotFolder
        '
        Me.ButDirRobotFolder.Location = New System.Drawing.Point(446, 65)
        Me.ButDirRobotFolder.Name = "ButDirRobotFolder"
        Me.ButDirRobotFolder.Size = New System.Drawing.Size(34, 20)
        Me.ButDirRobotFolder.TabIndex = 3
        Me.ButDirRobotFolder.Text = "..."
        Me.ButDirRobotFolder.UseVisualStyleBackColor = True
        '
        'ButOk
        '
        Me.ButOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButOk.Enabled = False
        Me.ButOk.Location = New System.Drawing.Point(179, 97)
        Me.ButOk.Name = "ButOk"
        Me.ButOk.Size = New System.Drawing.Size(219, 33)
        Me.ButOk.TabIndex = 5
        Me.ButOk.Text = "Add a robot to the library (local file)"
        Me.ButOk.UseVisualStyleBackColor = True
        '
        'ButCancel
        '
        Me.ButCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButCancel.Location = New System.Drawing.Point(404, 97)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(76, 33)
        Me.ButCancel.TabIndex = 6
        Me.ButCancel.Text = "Close"
        Me.ButCancel.UseVisualStyleBackColor = True
        '
        'LabRobotFolder
        '
        Me.LabRobotFolder.Location = New System.Drawing.Point(61, 12)
        Me.LabRobotFolder.Name = "LabRobotFolder"
        Me.LabRobotFolder.Size = New System.Drawing.Size(150, 21)
        Me.LabRobotFolder.TabIndex = 3
        Me.LabRobotFolder.Text = "Folder"
        Me.LabRobotFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabRobotName
        '
        Me.LabRobotName.Location = New System.Drawing.Point(2, 39)
        Me.LabRobotName.Name = "LabRobotName"
        Me.LabRobotName.Size = New System.Drawing.Size(209, 21)
        Me.LabRobotName.TabIndex = 3
        Me.LabRobotName.Text = "Robot Name"
        Me.LabRobotName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabDirRobotFolder
        '
        Me.LabDirRobotFolder.Location = New System.Drawing.Point(2, 65)
        Me.LabDirRobotFolder.Name = "LabDirRobotFolder"
        Me.LabDirRobotFolder.Size = New System.Drawing.Size(209, 21)
        Me.LabDirRobotFolder.TabIndex = 3
        Me.LabDirRobotFolder.Text = "Directory containing the *.mtd files"
        Me.LabDirRobotFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButOpenLibraryFile
        '
        Me.ButOpenLibraryFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButOpenLibraryFile.Location = New System.Drawing.Point(12, 97)
        Me.ButOpenLibraryFile.Name = "ButOpenLibraryFile"
        Me.ButOpenLibraryFile.Size = New System.Drawing.Size(161, 33)
        Me.ButOpenLibraryFile.TabIndex = 4
        Me.ButOpenLibraryFile.Text = "Open library file"
        Me.ButOpenLibraryFile.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.resIcon.AddRobotInLib32_2
        Me.PictureBox1.Location = New System.Drawing.Point(6, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'frmAddRobot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 140)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ButOpenLibraryFile)
        Me.Controls.Add(Me.LabDirRobotFolder)
        Me.Controls.Add(Me.LabRobotName)
        Me.Controls.Add(Me.LabRobotFolder)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.ButOk)
        Me.Controls.Add(Me.ButDirRobotFolder)
        Me.Controls.Add(Me.TxtDirRobotFolder)
        Me.Controls.Add(Me.TxtRobotName)
        Me.Controls.Add(Me.CboRobotFolder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddRobot"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add a robot"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CboRobotFolder As System.Windows.Forms.ComboBox
    Friend WithEvents TxtRobotName As System.Windows.Forms.TextBox
    Friend WithEvents TxtDirRobotFolder As System.Windows.Forms.TextBox
    Friend WithEvents ButDirRobotFolder As System.Windows.Forms.Button
    Friend WithEvents ButOk As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents LabRobotFolder As System.Windows.Forms.Label
    Friend WithEvents LabRobotName As System.Windows.Forms.Label
    Friend WithEvents LabDirRobotFolder As System.Windows.Forms.Label
    Friend WithEvents ButOpenLibraryFile As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As PictureBox
End Class
