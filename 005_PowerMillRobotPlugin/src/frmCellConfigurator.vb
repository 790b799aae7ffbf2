' Designer-side part of a Windows Forms dialog: it declares the WithEvents control fields, the
' zero-based column indices, the state fields the form keeps between events, and a constructor
' that builds the controls through InitializeComponent. Dispose releases the components container
' before handing off to the base Form.
Imports System.ComponentModel
Imports RobotSimulationLibrary

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCellConfigurator
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses elsewhere in the class can bind to these
    ''' controls' events; each stays Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents TxtTableAttachPointV As TextBoxEx
    Friend WithEvents TxtTableAttachPointJ As TextBoxEx
    Friend WithEvents TxtTableAttachPointU As TextBoxEx
    Friend WithEvents TxtTableAttachPointI As TextBoxEx
    Friend WithEvents LabTableAttachPointW As Label
    Friend WithEvents LabTableAttachPointK As Label
    Friend WithEvents LabTableAttachPointV As Label
    Friend WithEvents LabTableAttachPointJ As Label
    Friend WithEvents LabTableAttachPointU As Label
    Friend WithEvents LabTableAttachPointI As Label
    Friend WithEvents TxtToolControlAUXVAR As TextBoxEx
    Friend WithEvents LabToolControlAuxVar As Label
    Friend WithEvents TxtOverlay As TextBoxEx
    Friend WithEvents CboOverlay As ComboBox
    Friend WithEvents CboToolpathMachineSpace As ComboBox
    Friend WithEvents ButToolWpOrientationVector As Button
    Friend WithEvents ButToolWpFollow As Button
    Friend WithEvents ButToolWpVector As Button
    Friend WithEvents ButToolWpFree As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ChkWristSingularityAvoidance As CheckBox
    Friend WithEvents ChkAutomaticSingularityAvoidance As CheckBox
    Friend WithEvents TabControlConstraint As TabControl
    Friend WithEvents TabPageXAxis As TabPage
    Friend WithEvents TabPageZAxis As TabPage
    Friend WithEvents ButToolAxisFree As Button
    Friend WithEvents RadXY As RadioButton
    Friend WithEvents TxtToolAxisAxisJ As TextBoxEx
    Friend WithEvents RadYZ As RadioButton
    Friend WithEvents TxtToolAxisAxisI As TextBoxEx
    Friend WithEvents LabCtrlToolAxisVect As Label
    Friend WithEvents RadZX As RadioButton
    Friend WithEvents TxtToolAxisAxisK As TextBoxEx
    Friend WithEvents ButToolAxisVector As Button
    Friend WithEvents LabToolAxisAxisI As Label
    Friend WithEvents RadOther As RadioButton
    Friend WithEvents ButToolAxisPlane As Button
    Friend WithEvents LabToolAxisAxisK As Label
    Friend WithEvents LabToolAxisAxisJ As Label
    Friend WithEvents LabCtrlToolAxisPlane As Label
    Friend WithEvents ImageList16 As ImageList
    Friend WithEvents PicInfo As PictureBox
    Friend WithEvents LabInfo As Label

    ''' <summary>
    ''' Six column indices from 0 to 5; a Const with no As clause takes its type from the literal,
    ''' so each one is an Integer.
    ''' </summary>
    Const ConstColAxis = 0
    Const ConstColAddress = 1
    Const ConstColMin = 2
    Const ConstColMax = 3
    Const ConstColPriority = 4
    Const ConstColHome = 5

    ''' <summary>
    ''' Per-instance state: HasSomethingBeenSaved starts False, and the ToolTip is created together
    ''' with each form instance.
    ''' </summary>
    Dim oSetup As XmlDOM
    Dim HasSomethingBeenSaved As Boolean = False
    Dim ToolConstraintSelected As Enumerators.ToolConstraint
    Dim ToolAxisConstraintSelected As Enumerators.ToolAxisConstraint
    Dim SpaceConstraintSelected As Enumerators.SpaceConstraint
    Dim oToolTip As New ToolTip
    ''' <summary>
    ''' Starts with column 0 and no item, until code assigns a selection.
    ''' </summary>
    Dim selCol As Integer = 0
    Dim selItem As ListViewItem = Nothing

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field is Nothing until
    ''' it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose runs even if disposing the container
        ' throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True), and
            ' only if it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
