Partial Class frmTeachPendant
    Inherits System.Windows.Forms.Form

    Friend WithEvents CMSOrigin As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CMSUser As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents WorkplaneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTeachAndLearn As PowerMillRobotPlugin.ToolStripEx
    Friend WithEvents TSTeachAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSMenuMoveType As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TSMenuJointMove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMenuLinearMove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSTeachMoveUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSTeachMoveDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSTeachDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSTraceState As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainerMain As System.Windows.Forms.SplitContainer
    Friend WithEvents WorkplaneToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictJogType As PictureBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents PnlProgram As Panel
    Friend WithEvents TSTeachAddEnd As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSRTCP As System.Windows.Forms.ToolStripButton
    Friend WithEvents TxtFeedrate As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents PnlSettingSpeed As Panel
    Friend WithEvents LabFeedrate As Label
    Friend WithEvents PnlCoordinates As Panel
    Friend WithEvents TSSpaceBall As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSSpparatorSpaceBall As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PnlPointParameters As Panel
    Friend WithEvents RadDisplayE7E12 As RadioButton
    Friend WithEvents RadDisplayE1E6 As RadioButton
    Friend WithEvents TxtA7 As TextBoxEx
    Friend WithEvents LabA7 As Label
    Friend WithEvents BoxRobotE7E9 As Panel
    Friend WithEvents ButE9Pos As Button
    Friend WithEvents ButE7Pos As Button
    Friend WithEvents ButE9Neg As Button
    Friend WithEvents ButE8Pos As Button
    Friend WithEvents ButE8Neg As Button
    Friend WithEvents ButE7Neg As Button
    Friend WithEvents BoxRobotE10E12 As Panel
    Friend WithEvents ButE10Neg As Button
    Friend WithEvents ButE12Pos As Button
    Friend WithEvents ButE11Neg As Button

End Class
