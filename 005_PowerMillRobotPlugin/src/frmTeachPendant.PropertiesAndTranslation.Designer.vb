Partial Class frmTeachPendant
    Inherits System.Windows.Forms.Form

    Friend WithEvents ButUndo As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents LabCS As System.Windows.Forms.Label
    Friend WithEvents ButSpeedUp As System.Windows.Forms.Button
    Friend WithEvents ButSpeedDown As System.Windows.Forms.Button

    Friend WithEvents ToolStripMain As PowerMillRobotPlugin.ToolStripEx
    Friend WithEvents TSButHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSJogType As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TSJOGTypeRobotAxis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSJOGTypeExternalAxisE1E6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSJOGTypeTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSJOGTypeUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSJOGTypeWorld As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSJOGTypeRobot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSLockExternalAxes As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButTLClose As System.Windows.Forms.Button
    Friend WithEvents LabUserWorkplaneName As System.Windows.Forms.Label
    Friend WithEvents PnlCoordA As System.Windows.Forms.Panel
    Friend WithEvents TxtA1 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtA2 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtA3 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtA6 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtA4 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtA5 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabA3 As System.Windows.Forms.Label
    Friend WithEvents LabA1 As System.Windows.Forms.Label
    Friend WithEvents LabA4 As System.Windows.Forms.Label
    Friend WithEvents LabA2 As System.Windows.Forms.Label
    Friend WithEvents LabA5 As System.Windows.Forms.Label
    Friend WithEvents LabA6 As System.Windows.Forms.Label
    Friend WithEvents PnlCoordTCP As System.Windows.Forms.Panel
    Friend WithEvents PnlCoordE As System.Windows.Forms.Panel
    Friend WithEvents TxtE1E7 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtE2E8 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtE3E9 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtE6E12 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtE4E10 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtE5E11 As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabE3E9 As System.Windows.Forms.Label
    Friend WithEvents LabE1E7 As System.Windows.Forms.Label
    Friend WithEvents LabE4E10 As System.Windows.Forms.Label
    Friend WithEvents LabE2E8 As System.Windows.Forms.Label
    Friend WithEvents LabE5E11 As System.Windows.Forms.Label
    Friend WithEvents LabE6E12 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents LabOriginWorkplaneName As System.Windows.Forms.Label
End Class
