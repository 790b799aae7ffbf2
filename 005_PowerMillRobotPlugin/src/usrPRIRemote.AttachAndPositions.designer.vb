Partial Class usrPRIRemote
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents TxtToolWpAxisI As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtToolWpAxisJ As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents TxtToolWpAxisK As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabTolerance As System.Windows.Forms.Label
    Friend WithEvents TrackAuxVarTol As System.Windows.Forms.TrackBar
    Friend WithEvents LabAuxVarTolValue As System.Windows.Forms.Label
    Friend WithEvents LabWarning As System.Windows.Forms.Label
    Friend WithEvents PicSingularityState As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ButPlayFast As Button
    Friend WithEvents TabPageJog As TabPage
    Friend WithEvents PnlJOG As Panel
    Friend WithEvents TxtJogIncrement As TextBoxEx
    Friend WithEvents ButJogZPos As Button
    Friend WithEvents ButJogZNeg As Button
    Friend WithEvents ButJogXPos As Button
    Friend WithEvents ButJogYPos As Button
    Friend WithEvents ButJogYNeg As Button
    Friend WithEvents ButJogXNeg As Button
    Friend WithEvents ButFlipWrist As Button
    Friend WithEvents ButJogRZNeg As Button
    Friend WithEvents ButJogRZPos As Button
    Friend WithEvents LabJogIncrement As Label
    Friend WithEvents ButTeachPendant As Button
    Friend WithEvents ChkJogLockExternalAxes As CheckBox
    Friend WithEvents ButBackToPreviousStart As Button
    Friend WithEvents ButNCFileImport As Button
    Friend WithEvents ChkAutomaticSingularityAvoidance As CheckBox
    Friend WithEvents ButSimulationSafety As Button
    Friend WithEvents ButOpenAndPlaySimulation As Button
    Friend WithEvents ChkWristSingularityAvoidance As CheckBox
    Friend WithEvents TabControlConstraint As TabControl
    Friend WithEvents TabPageXAxis As TabPage
    Friend WithEvents TabPageZAxis As TabPage
    Friend WithEvents ButToolAxisPlane As Button
    Friend WithEvents TxtToolAxisAxisK As TextBoxEx
    Friend WithEvents TxtToolAxisAxisI As TextBoxEx
    Friend WithEvents TxtToolAxisAxisJ As TextBoxEx
    Friend WithEvents LabCtrlToolAxisVect As Label
    Friend WithEvents LabToolAxisAxisI As Label
    Friend WithEvents LabToolAxisAxisJ As Label
    Friend WithEvents LabToolAxisAxisK As Label
    Friend WithEvents ButToolAxisVector As Button
End Class
