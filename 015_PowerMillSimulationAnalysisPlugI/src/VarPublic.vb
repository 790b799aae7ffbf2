' Holds state shared by the plugin class and its forms. Initialise creates Pmill and oAppConfig,
' and InitialisePane creates oMainPane. ProcessCommand reads oGraph, oMemory and ExecuteJogMove.
' Until the host has made those calls, these fields are Nothing.
Imports PowerMILL
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Module VarPublic
    Public Pmill As PowerMILLAutomation

    Public oOptions As frmOptions
    Public oMainPane As usrMainPane
    Public oAppConfig As clsApplication
    Public oGraph As frmGraph

    Public oMemory As PowerMILLSimuPointList
    Public oMachine As MachineToolDefinition

    Public IsGraphLoading As Boolean = True
    Public IsPlaying As Boolean = False
    Public IsRecording As Boolean = False
    ''' <summary>
    ''' GOTOPOSITION clears this only while it sets the graph trackbar, then sets it back, so the
    ''' jump does not move the machine.
    ''' </summary>
    Public ExecuteJogMove As Boolean = True

    Public oCurrentDecimalSeparator As String = Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
    'avoid conflict when we having the nc-program in english and system settings in other lang

    Public _nfi As System.Globalization.NumberFormatInfo = New System.Globalization.CultureInfo("en-US", False).NumberFormat
    ''' <summary>
    ''' Uninitialise deletes each listed file that still exists and ignores any delete failure.
    ''' </summary>
    Public oFileToDeleteWhenShutDown As New List(Of String)

    Public oDisplayGraphTrackBar As Boolean = True
    Public oToolTip As New ToolTip
    Public oCurrentLanguage As String = ""
    Public IsDetailGraphsShown As Boolean = True

    Public CurrentRobSimFileRecorded As String = ""
    Public oCurrentTemporaryRobSimFile As String = ""

    Public MaxNumberOfAxes As Integer = 8
    Public Const sLogFilePath As String = "c:\temp\PRIGraph.log"

End Module
