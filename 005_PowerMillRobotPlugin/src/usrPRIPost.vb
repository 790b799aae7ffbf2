' Designer-side partial definition of the usrPRIPost user control, holding the fields for its
' child controls, its constructor and its disposal logic, plus a few state fields for drag and
' drop, list selection and font styling. The constructor builds the control tree through
' InitializeComponent, and Dispose later releases the component container, the base control and
' the two fonts this class creates itself.
Option Strict On
Option Explicit On

''' <summary>User control displayed in the dialogs of the robot 
''' plugin</summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Friend Partial Class usrPRIPost
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' InitializeComponent must run first, because it creates the child controls that the
    ''' WithEvents fields below refer to; until it runs, those fields are Nothing.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only when disposing is True, meaning Dispose was called
            ' explicitly rather than reached from finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placing the base call in Finally lets the base cleanup still run if releasing the
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
        ' The two fonts come from this class's own field initializers, so they are released here;
        ' these calls sit outside the disposing check and run after the base Dispose on both
        ' paths.
        Me.FontDisabled.Dispose()
        Me.FontEnabled.Dispose()
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these fields WithEvents lets methods with Handles clauses subscribe to each
    ''' control's events, and assigning a new instance to a field moves that subscription to it.
    ''' </summary>
    Friend WithEvents FlowLayoutPanelNC As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ButNCProgramWrite As System.Windows.Forms.Button
    Friend WithEvents LabOutputWorkplane As System.Windows.Forms.Label
    Friend WithEvents CboOrigin As System.Windows.Forms.ComboBox
    Friend WithEvents LabWarning As System.Windows.Forms.Label
    Friend WithEvents TabNC As System.Windows.Forms.TabControl
    Friend WithEvents TabNcProgram As System.Windows.Forms.TabPage
    Friend WithEvents TabParameters As System.Windows.Forms.TabPage
    Friend WithEvents ListParameters As System.Windows.Forms.ListView
    Friend WithEvents ColumnParameter As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnUnit As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtOverlay As TextBoxEx
    Friend WithEvents LabProgress As System.Windows.Forms.Label
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents ImageList16 As System.Windows.Forms.ImageList
    Friend WithEvents ButNcProgramSave As System.Windows.Forms.Button
    Friend WithEvents ButNcProgramOpen As System.Windows.Forms.Button
    Friend WithEvents ButNcProgramNew As System.Windows.Forms.Button
    Friend WithEvents ChkCreateProgramInSubFolder As System.Windows.Forms.CheckBox
    Friend WithEvents ButCheckLinks As System.Windows.Forms.Button
    Friend WithEvents MenuAddNCEntity As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuAddNCToolpath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAddNCTransition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAddNewNCTransition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuAddNCCommand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabRightClickInfo As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuActiveToolpathSimulation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuOpenTeachPendantTransition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabPPUsed As System.Windows.Forms.Label
    Friend WithEvents PnlWarning As System.Windows.Forms.Panel
    Friend WithEvents ButReloadPostprocessor As System.Windows.Forms.Button
    Friend WithEvents ChkDeleteOutputDirBeforeWriting As System.Windows.Forms.CheckBox
    Friend WithEvents SplitContainerItems As System.Windows.Forms.SplitContainer
    Friend WithEvents MenuAllSimulationFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButDisplayFixtureOffsetDatabase As System.Windows.Forms.Button
    Friend WithEvents CboOverlay As System.Windows.Forms.ComboBox
    Friend WithEvents MenuAddAllSimulations As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuAddNCHome As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuNCProgram As System.Windows.Forms.ContextMenuStrip

    Private IsCleaningFlowLayoutNC As Boolean = False
    ''' <summary>
    ''' No dictionary is created here, so it stays Nothing until it is assigned, and any lookup
    ''' before that would fail.
    ''' </summary>
    Private oPostProcessorDictionary As Dictionary(Of String, String)


    Private Const sUserInputParameterInList As String = "> ? <"

    ''' <summary>Tool tip for dialog</summary>
    Public oToolTip As New ToolTip

    'Variabels for Drag and Drop
    Private dragcursor As Cursor
    Private dragtype As System.Type

    ''' <summary>
    ''' The starting state is column 0 with no item, meaning nothing in the list is selected yet.
    ''' </summary>
    Private selCol As Integer = 0
    Private selItem As ListViewItem = Nothing
    ''' <summary>
    ''' Both fonts use the same 10-point family and differ only in style, regular versus italic, so
    ''' switching between them changes only the slant of the text.
    ''' </summary>
    Private FontEnabled As New Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Regular)
    Private FontDisabled As New Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Italic)

End Class
