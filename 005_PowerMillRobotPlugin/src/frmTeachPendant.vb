Imports System.Runtime.InteropServices
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.Enumerators

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmTeachPendant
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ButE11Pos As System.Windows.Forms.Button
    Friend WithEvents ButE10Pos As System.Windows.Forms.Button
    Friend WithEvents ButE12Neg As System.Windows.Forms.Button
    Friend WithEvents TSJOGTypeExternalAxisE7E12 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ListView shows its columns in the order they are added to Columns, not the order the
    ''' headers are declared here.
    ''' </summary>
    Friend WithEvents ListPointParam As System.Windows.Forms.ListView
    Friend WithEvents ColPPParameter As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColPPValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents LabPPSegmentDistance As System.Windows.Forms.Label
    Friend WithEvents LabPPSegmentIndex As System.Windows.Forms.Label
    Friend WithEvents ButPPAdd As System.Windows.Forms.Button
    Friend WithEvents GrpPPAdd As System.Windows.Forms.GroupBox
    Friend WithEvents ButPPAddOK As System.Windows.Forms.Button
    Friend WithEvents ButPPAddCancel As System.Windows.Forms.Button
    Friend WithEvents TxtPPAddValue As PowerMillRobotPlugin.TextBoxEx
    Friend WithEvents LabPPAddValue As System.Windows.Forms.Label
    Friend WithEvents LabPPAddName As System.Windows.Forms.Label
    Friend WithEvents ButPPDelete As System.Windows.Forms.Button
    ''' <summary>
    ''' SelectedItem is Nothing when no entry is picked. If DropDownStyle allows typing, Text can
    ''' hold a name that is not in the list.
    ''' </summary>
    Friend WithEvents CboPPAddName As System.Windows.Forms.ComboBox
    Friend WithEvents ButSwitchScreen As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSJOGTypeHead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSJOGTypeTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMSMachineSpace As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSRobotSpace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMachineToolSpace As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Point is a structure, so this starts at (0, 0), and copying it copies the value rather than
    ''' a reference.
    ''' </summary>
    Dim mouse_offset As Point

    ''' <summary>
    ''' Holds 0 until assigned. SplitContainer.SplitterDistance throws if given a value outside the
    ''' range allowed by Panel1MinSize and Panel2MinSize. A value kept here has to fit
    ''' SplitContainerMain's current size before it is applied.
    ''' </summary>
    Private ScreenSplitterDistance As Integer

    'This variable wil contains the TEACH store while using the Teach Pendant
    Private oTLMemory As PowerMILLSimuPointList

    'ScreenBackColor is used to Copy ith color when the mouse is going over the Jog Button to red, its used to remenber this color when we drop it
    'StopDynamicJog is used to permit to end the Lopp.

    'oCurrentPowerMILLSimuPoint contains the current LCS actually shown on the TP, it is  by it self and can change quickly.
    ' : This Variable is updated during the Form Load but canot be updated when the Form is already displayed because Everithing is updated quickly
    Dim oCurrentPowerMILLSimuPoint As PowerMILLSimuPoint

    'oMatrix is used to permit to retieve the Workplane Matrix whenever we want. While oCurrentPowerMILLSimuPoint could change by calculation, oMatrix cannot
    'This variable is updated each time the Form LOad. This Variable Correspond to the Workplane that permit to Move onto the JOG
    'This could be either the ORigin, the USER or the Machine (with Yaw Pitch Roll). (We Need to add TOOL later). 
    Dim oMatrix As RobotSimulationLibrary.MathObjects.WorkplaneMatrix



    'this variable permit to remind if a program is currently edited. Ite can be checked using the InTeachAndLearn Sub.

    Dim oLastLabUserWorkplaneNameDisplayed As String


    'oLockExternalAxisWhileJogging is initialized to false and can change using the TSLockExternalAxes Click
    'oTraceOnWhileJogging permit to remind if the trace if currently ON
    ' By default the Trace is always ON
    ' This permit to add (on the Graph) point by point while Jogging (Using only the Robot Space for the Moment)
    ' In TSTraceState_Click(),  oTraceOnWhileJogging is modify thanks to the State of the Button


    ''' <summary>
    ''' Nothing until a position is stored here. Any read before that gets Nothing rather than a
    ''' point.
    ''' </summary>
    Dim oPowerMILLSimuPointOfUndoPosition As PowerMILLSimuPoint

End Class
