Partial Class frmTeachPendant
    Inherits System.Windows.Forms.Form

    Friend WithEvents ButA6Pos As System.Windows.Forms.Button
    Friend WithEvents ButA4Pos As System.Windows.Forms.Button
    Friend WithEvents ButA6Neg As System.Windows.Forms.Button
    Friend WithEvents ButA5Pos As System.Windows.Forms.Button
    Friend WithEvents ButA5Neg As System.Windows.Forms.Button
    Friend WithEvents ButA4Neg As System.Windows.Forms.Button
    Friend WithEvents BoxRobotE1E3 As System.Windows.Forms.Panel
    Friend WithEvents ButE6Pos As System.Windows.Forms.Button
    Friend WithEvents ButE4Pos As System.Windows.Forms.Button
    Friend WithEvents ButE6Neg As System.Windows.Forms.Button
    Friend WithEvents ButE5Pos As System.Windows.Forms.Button
    Friend WithEvents ButE5Neg As System.Windows.Forms.Button
    Friend WithEvents ButE4Neg As System.Windows.Forms.Button
    Friend WithEvents ButE3Pos As System.Windows.Forms.Button
    Friend WithEvents ButE1Pos As System.Windows.Forms.Button
    Friend WithEvents ButE3Neg As System.Windows.Forms.Button
    Friend WithEvents ButE2Pos As System.Windows.Forms.Button
    Friend WithEvents ButE2Neg As System.Windows.Forms.Button
    Friend WithEvents ButE1Neg As System.Windows.Forms.Button
    Friend WithEvents ListPoints As System.Windows.Forms.ListBox
    Friend WithEvents PicSpeed As System.Windows.Forms.PictureBox
    Friend WithEvents ButE1NegBis As System.Windows.Forms.Button
    Friend WithEvents ButE1PosBis As System.Windows.Forms.Button
    Friend WithEvents ButE2NegBis As System.Windows.Forms.Button
    Friend WithEvents ButE2PosBis As System.Windows.Forms.Button
    Friend WithEvents ButTLPlay As System.Windows.Forms.Button
    Friend WithEvents ButTLStop As System.Windows.Forms.Button
    Friend WithEvents ButTLOpen As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents ButTLSave As System.Windows.Forms.Button
    Friend WithEvents ButTLNew As System.Windows.Forms.Button
    Friend WithEvents BoxRobotA4A6 As System.Windows.Forms.Panel
    Friend WithEvents BoxRobotE4E6 As System.Windows.Forms.Panel
    Friend WithEvents LabInformations As System.Windows.Forms.Label
End Class
