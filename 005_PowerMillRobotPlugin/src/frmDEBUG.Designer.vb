<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDEBUG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDEBUG))
        Me.ButClear = New System.Windows.Forms.Button
        Me.ChkCommands = New System.Windows.Forms.CheckBox
        Me.ChkEvents = New System.Windows.Forms.CheckBox
        Me.ChkPath = New System.Windows.Forms.CheckBox
        Me.ChkOther = New System.Windows.Forms.CheckBox
        Me.ChkMachineToolMovement = New System.Windows.Forms.CheckBox
        Me.TxtInfo = New System.Windows.Forms.RichTextBox
        Me.ButCopy = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ButClear
        '
        Me.ButClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButClear.Location = New System.Drawing.Point(389, 381)
        Me.ButClear.Name = "ButClear"
        Me.ButClear.Size = New System.Drawing.Size(51, 32)
        Me.ButClear.TabIndex = 3
        Me.ButClear.Text = "Clear"
        Me.ButClear.UseVisualStyleBackColor = True
        '
        'ChkCommands
        '
        Me.ChkCommands.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ChkCommands.AutoSize = True
        Me.ChkCommands.Checked = True
        Me.ChkCommands.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkCommands.ForeColor = System.Drawing.Color.Yellow
        Me.ChkCommands.Location = New System.Drawing.Point(12, 381)
        Me.ChkCommands.Name = "ChkCommands"
        Me.ChkCommands.Size = New System.Drawing.Size(78, 17)
        Me.ChkCommands.TabIndex = 0
        Me.ChkCommands.Text = "Commands"
        Me.ChkCommands.UseVisualStyleBackColor = True
        '
        'ChkEvents
        '
        Me.ChkEvents.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ChkEvents.AutoSize = True
        Me.ChkEvents.Checked = True
        Me.ChkEvents.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkEvents.ForeColor = System.Drawing.Color.Yellow
        Me.ChkEvents.Location = New System.Drawing.Point(12, 396)
        Me.ChkEvents.Name = "ChkEvents"
        Me.ChkEvents.Size = New System.Drawing.Size(59, 17)
        Me.ChkEvents.TabIndex = 1
        Me.ChkEvents.Text = "Events"
        Me.ChkEvents.UseVisualStyleBackColor = True
        '
        'ChkPath
        '
        Me.ChkPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ChkPath.AutoSize = True
        Me.ChkPath.Checked = True
        Me.ChkPath.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkPath.ForeColor = System.Drawing.Color.Yellow
        Me.ChkPath.Location = New System.Drawing.Point(99, 381)
        Me.ChkPath.Name = "ChkPath"
        Me.ChkPath.Size = New System.Drawing.Size(48, 17)
        Me.ChkPath.TabIndex = 2
        Me.ChkPath.Text = "Path"
        Me.ChkPath.UseVisualStyleBackColor = True
        '
        'ChkOther
        '
        Me.ChkOther.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ChkOther.AutoSize = True
        Me.ChkOther.Checked = True
        Me.ChkOther.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkOther.ForeColor = System.Drawing.Color.Yellow
        Me.ChkOther.Location = New System.Drawing.Point(99, 396)
        Me.ChkOther.Name = "ChkOther"
        Me.ChkOther.Size = New System.Drawing.Size(52, 17)
        Me.ChkOther.TabIndex = 5
        Me.ChkOther.Text = "Other"
        Me.ChkOther.UseVisualStyleBackColor = True
        '
        'ChkMachineToolMovement
        '
        Me.ChkMachineToolMovement.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ChkMachineToolMovement.AutoSize = True
        Me.ChkMachineToolMovement.ForeColor = System.Drawing.Color.Yellow
        Me.ChkMachineToolMovement.Location = New System.Drawing.Point(182, 396)
        Me.ChkMachineToolMovement.Name = "ChkMachineToolMovement"
        Me.ChkMachineToolMovement.Size = New System.Drawing.Size(138, 17)
        Me.ChkMachineToolMovement.TabIndex = 7
        Me.ChkMachineToolMovement.Text = "MachineToolMovement"
        Me.ChkMachineToolMovement.UseVisualStyleBackColor = True
        '
        'TxtInfo
        '
        Me.TxtInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtInfo.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtInfo.ForeColor = System.Drawing.Color.Lime
        Me.TxtInfo.Location = New System.Drawing.Point(2, 2)
        Me.TxtInfo.Name = "TxtInfo"
        Me.TxtInfo.ReadOnly = True
        Me.TxtInfo.Size = New System.Drawing.Size(439, 375)
        Me.TxtInfo.TabIndex = 8
        Me.TxtInfo.Text = ""
        Me.TxtInfo.WordWrap = False
        '
        'ButCopy
        '
        Me.ButCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButCopy.Location = New System.Drawing.Point(332, 381)
        Me.ButCopy.Name = "ButCopy"
        Me.ButCopy.Size = New System.Drawing.Size(51, 32)
        Me.ButCopy.TabIndex = 9
        Me.ButCopy.Text = "Copy"
        Me.ButCopy.UseVisualStyleBackColor = True
        '
        'frmDEBUG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(443, 417)
        Me.Controls.Add(Me.ButCopy)
        Me.Controls.Add(Me.TxtInfo)
        Me.Controls.Add(Me.ChkMachineToolMovement)
        Me.Controls.Add(Me.ChkOther)
        Me.Controls.Add(Me.ChkPath)
        Me.Controls.Add(Me.ChkEvents)
        Me.Controls.Add(Me.ChkCommands)
        Me.Controls.Add(Me.ButClear)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(370, 230)
        Me.Name = "frmDEBUG"
        Me.Text = "PRI - DEBUG"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButClear As System.Windows.Forms.Button
    Friend WithEvents ChkCommands As System.Windows.Forms.CheckBox
    Friend WithEvents ChkEvents As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPath As System.Windows.Forms.CheckBox
    Friend WithEvents ChkOther As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMachineToolMovement As System.Windows.Forms.CheckBox
    Friend WithEvents TxtInfo As System.Windows.Forms.RichTextBox
    Friend WithEvents ButCopy As System.Windows.Forms.Button
End Class
