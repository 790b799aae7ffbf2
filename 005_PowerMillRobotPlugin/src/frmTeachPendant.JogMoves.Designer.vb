Partial Class frmTeachPendant
    Inherits System.Windows.Forms.Form

    Friend WithEvents BoxTCPMove As System.Windows.Forms.Panel
    Friend WithEvents ButZPos As System.Windows.Forms.Button
    Friend WithEvents ButXPos As System.Windows.Forms.Button
    Friend WithEvents ButZNeg As System.Windows.Forms.Button
    Friend WithEvents ButYPos As System.Windows.Forms.Button
    Friend WithEvents ButYNeg As System.Windows.Forms.Button
    Friend WithEvents ButXNeg As System.Windows.Forms.Button
    Friend WithEvents BoxTCPRotate As System.Windows.Forms.Panel
    Friend WithEvents ButRzPos As System.Windows.Forms.Button
    Friend WithEvents ButRxPos As System.Windows.Forms.Button
    Friend WithEvents ButRzNeg As System.Windows.Forms.Button
    Friend WithEvents ButRyPos As System.Windows.Forms.Button
    Friend WithEvents ButRyNeg As System.Windows.Forms.Button
    Friend WithEvents ButRxNeg As System.Windows.Forms.Button
    Friend WithEvents GrpSpeed As System.Windows.Forms.Panel
    Friend WithEvents PicSeparator As System.Windows.Forms.PictureBox
    Friend WithEvents LabCoordPositionR4 As System.Windows.Forms.Label
    Friend WithEvents LabCoordPositionR3 As System.Windows.Forms.Label
    Friend WithEvents LabCoordPositionR2 As System.Windows.Forms.Label
    Friend WithEvents LabCoordPositionR1 As System.Windows.Forms.Label
    Friend WithEvents LabCoordPositionZ As System.Windows.Forms.Label
    Friend WithEvents LabCoordPositionY As System.Windows.Forms.Label
    Friend WithEvents LabCoordPositionX As System.Windows.Forms.Label
    Friend WithEvents TxtCoordPositionR4 As TextBoxEx
    Friend WithEvents TxtCoordPositionR3 As TextBoxEx
    Friend WithEvents TxtCoordPositionR2 As TextBoxEx
    Friend WithEvents TxtCoordPositionR1 As TextBoxEx
    Friend WithEvents TxtCoordPositionZ As TextBoxEx
    Friend WithEvents TxtCoordPositionY As TextBoxEx
    Friend WithEvents TxtCoordPositionX As TextBoxEx
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents BoxRobotA1A3 As System.Windows.Forms.Panel
    Friend WithEvents ButA3Pos As System.Windows.Forms.Button
    Friend WithEvents ButA1Pos As System.Windows.Forms.Button
    Friend WithEvents ButA3Neg As System.Windows.Forms.Button
    Friend WithEvents ButA2Pos As System.Windows.Forms.Button
    Friend WithEvents ButA2Neg As System.Windows.Forms.Button
    Friend WithEvents ButA1Neg As System.Windows.Forms.Button
End Class
