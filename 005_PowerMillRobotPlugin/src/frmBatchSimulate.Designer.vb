<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBatchSimulate
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ListToolpaths = New System.Windows.Forms.CheckedListBox()
        Me.ChkAll = New System.Windows.Forms.CheckBox()
        Me.ButSimulate = New System.Windows.Forms.Button()
        Me.ButClose = New System.Windows.Forms.Button()
        Me.LabStatus = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ListToolpaths
        '
        Me.ListToolpaths.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListToolpaths.CheckOnClick = True
        Me.ListToolpaths.Location = New System.Drawing.Point(12, 35)
        Me.ListToolpaths.Name = "ListToolpaths"
        Me.ListToolpaths.Size = New System.Drawing.Size(280, 214)
        Me.ListToolpaths.TabIndex = 1
        '
        'ChkAll
        '
        Me.ChkAll.AutoSize = True
        Me.ChkAll.Location = New System.Drawing.Point(12, 12)
        Me.ChkAll.Name = "ChkAll"
        Me.ChkAll.Size = New System.Drawing.Size(37, 17)
        Me.ChkAll.TabIndex = 0
        Me.ChkAll.Text = "All"
        Me.ChkAll.UseVisualStyleBackColor = True
        '
        'LabStatus
        '
        Me.LabStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabStatus.Location = New System.Drawing.Point(12, 257)
        Me.LabStatus.Name = "LabStatus"
        Me.LabStatus.Size = New System.Drawing.Size(280, 18)
        Me.LabStatus.TabIndex = 4
        '
        'ButSimulate
        '
        Me.ButSimulate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButSimulate.Location = New System.Drawing.Point(136, 281)
        Me.ButSimulate.Name = "ButSimulate"
        Me.ButSimulate.Size = New System.Drawing.Size(75, 25)
        Me.ButSimulate.TabIndex = 2
        Me.ButSimulate.Text = "Simulate"
        Me.ButSimulate.UseVisualStyleBackColor = True
        '
        'ButClose
        '
        Me.ButClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButClose.Location = New System.Drawing.Point(217, 281)
        Me.ButClose.Name = "ButClose"
        Me.ButClose.Size = New System.Drawing.Size(75, 25)
        Me.ButClose.TabIndex = 3
        Me.ButClose.Text = "Close"
        Me.ButClose.UseVisualStyleBackColor = True
        '
        'frmBatchSimulate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(304, 318)
        Me.Controls.Add(Me.ListToolpaths)
        Me.Controls.Add(Me.ChkAll)
        Me.Controls.Add(Me.LabStatus)
        Me.Controls.Add(Me.ButSimulate)
        Me.Controls.Add(Me.ButClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmBatchSimulate"
        Me.ShowInTaskbar = False
        Me.Text = "Simulate multiple toolpath"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ListToolpaths As System.Windows.Forms.CheckedListBox
    Friend WithEvents ChkAll As System.Windows.Forms.CheckBox
    Friend WithEvents ButSimulate As System.Windows.Forms.Button
    Friend WithEvents ButClose As System.Windows.Forms.Button
    Friend WithEvents LabStatus As System.Windows.Forms.Label
End Class
