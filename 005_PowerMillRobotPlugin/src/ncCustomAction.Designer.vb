<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ncCustomAction
    Inherits ncEntityContainer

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
        Me.TxtAction = New PowerMillRobotPlugin.TextBoxEx()
        Me.ButGetCommand = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TxtAction
        '
        Me.TxtAction.AllowSpace = False
        Me.TxtAction.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtAction.BackColor = System.Drawing.Color.White
        Me.TxtAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAction.IsNumericalOnly = False
        Me.TxtAction.Location = New System.Drawing.Point(26, 18)
        Me.TxtAction.Multiline = True
        Me.TxtAction.Name = "TxtAction"
        Me.TxtAction.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtAction.Size = New System.Drawing.Size(232, 39)
        Me.TxtAction.TabIndex = 24
        '
        'ButGetCommand
        '
        Me.ButGetCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButGetCommand.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButGetCommand.Image = My.Resources.resIcon.CommandList24_1
        Me.ButGetCommand.Location = New System.Drawing.Point(1, 29)
        Me.ButGetCommand.Name = "ButGetCommand"
        Me.ButGetCommand.Size = New System.Drawing.Size(24, 27)
        Me.ButGetCommand.TabIndex = 25
        Me.ButGetCommand.UseVisualStyleBackColor = True
        Me.ButGetCommand.Visible = False
        '
        'ncCustomAction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Controls.Add(Me.ButGetCommand)
        Me.Controls.Add(Me.TxtAction)
        Me.Name = "ncCustomAction"
        Me.NcEntityType = PowerMillRobotPlugin.ncEntityContainer.enumNcEntityType.CustomAction
        Me.Size = New System.Drawing.Size(258, 58)
        Me.Controls.SetChildIndex(Me.TxtAction, 0)
        Me.Controls.SetChildIndex(Me.ButGetCommand, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtAction As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents ButGetCommand As System.Windows.Forms.Button
End Class
