' Declares the fields and form-level state of a Windows Forms dialog for spindle calibration data,
' as the designer part of a partial class. Its text boxes cover two measurement groups prefixed SP
' and LP (each with three points in X, Y and Z, an M point and a length), spindle position and
' vectors, tool axis, name, note and head attach point. The constructor builds the controls, and
' Dispose releases the component container.
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.RobotConfiguration

Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmSpindleCalibration
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' The container is released only on an explicit Dispose, not during finalization, and
            ' the Nothing check covers a form that never created one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events, and it rebinds them whenever
    ''' a field is reassigned.
    ''' </summary>
    Friend WithEvents TxtSPMeas2X As TextBoxEx
    Friend WithEvents TxtSPMeas3X As TextBoxEx
    Friend WithEvents TxtSPLength As TextBoxEx
    Friend WithEvents TxtSPMeas1Z As TextBoxEx
    Friend WithEvents TxtSPMX As TextBoxEx
    Friend WithEvents TxtSPMeas3Y As TextBoxEx
    Friend WithEvents TxtSPMeas2Z As TextBoxEx
    Friend WithEvents TxtSPMY As TextBoxEx
    Friend WithEvents TxtSPMeas3Z As TextBoxEx
    Friend WithEvents TxtSPMZ As TextBoxEx
    Friend WithEvents TxtSPMeas2Y As TextBoxEx
    Friend WithEvents TxtSPMeas1Y As TextBoxEx
    Friend WithEvents TxtLPMeas1Z As TextBoxEx
    Friend WithEvents TxtLPMeas2Z As TextBoxEx
    Friend WithEvents TxtLPMeas1Y As TextBoxEx
    Friend WithEvents TxtLPMeas2Y As TextBoxEx
    Friend WithEvents TxtLPMeas3X As TextBoxEx
    Friend WithEvents TxtLPMZ As TextBoxEx
    Friend WithEvents TxtLPMeas2X As TextBoxEx
    Friend WithEvents TxtLPMX As TextBoxEx
    Friend WithEvents TxtLPMeas3Z As TextBoxEx
    Friend WithEvents TxtLPMeas3Y As TextBoxEx
    Friend WithEvents TxtLPMeas1X As TextBoxEx
    Friend WithEvents TxtLPMY As TextBoxEx
    Friend WithEvents TxtSpindleVectI As TextBoxEx
    Friend WithEvents TxtSpindleVectJ As TextBoxEx
    Friend WithEvents TxtSpindleVectK As TextBoxEx
    Friend WithEvents TxtSpindleX As TextBoxEx
    Friend WithEvents TxtSpindleY As TextBoxEx
    Friend WithEvents TxtSpindleZ As TextBoxEx
    Friend WithEvents TxtToolAxisK As TextBoxEx
    Friend WithEvents TxtToolAxisJ As TextBoxEx
    Friend WithEvents TxtToolAxisI As TextBoxEx
    Friend WithEvents TxtNote As TextBoxEx
    Friend WithEvents TxtLPLength As TextBoxEx
    Friend WithEvents TxtName As TextBoxEx
    Friend WithEvents TxtSpindleVectW As TextBoxEx
    Friend WithEvents TxtSpindleVectV As TextBoxEx
    Friend WithEvents TxtSpindleVectU As TextBoxEx
    Friend WithEvents ButCheck As System.Windows.Forms.Button
    Friend WithEvents TxtHeadAttachPoint As TextBoxEx
    Friend WithEvents LabHeadAttachPointDefinition As System.Windows.Forms.Label
    Friend WithEvents ChkOverrideSpindleInfo As System.Windows.Forms.CheckBox

    Dim sInitialName As String = ""

    ''' <summary>
    ''' Both flags start True, so any code that reads them sees a loading state until something sets
    ''' them False.
    ''' </summary>
    Dim IsFormLoading As Boolean = True
    Dim IsDataLoading As Boolean = True

    Private oSpindleCalibrationObj As SpindleCalibrationObj

    Dim oSpindleCalibXml As XmlDOM

    Private oToolTip As New ToolTip

    Dim oEditMode As Boolean = False

    Dim oCurrentSpindleOpacity As Integer = 100

    ''' <summary>
    ''' InitializeComponent must run first, because every control field stays Nothing until it is
    ''' assigned.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
