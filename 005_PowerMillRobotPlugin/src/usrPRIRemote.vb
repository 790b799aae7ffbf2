Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows.Media.Media3D
Imports System.Xml.Serialization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class usrPRIRemote
    Inherits System.Windows.Forms.UserControl

    'Control esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base control is still disposed when releasing the
        ' designer components throws, so its window handle and child controls are freed either
        ' way.
        Try
            ' disposing is False when this runs from the finalizer, and other managed objects must
            ' not be touched then, so the container is released only on an explicit Dispose. The
            ' container stays Nothing when no components were added, which is why it is checked
            ' before use.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ButToolAxisFree As System.Windows.Forms.Button
    Friend WithEvents LabCtrlToolAxisPlane As System.Windows.Forms.Label
    Friend WithEvents RadXY As System.Windows.Forms.RadioButton
    Friend WithEvents RadYZ As System.Windows.Forms.RadioButton
    Friend WithEvents RadZX As System.Windows.Forms.RadioButton
    Friend WithEvents RadOther As System.Windows.Forms.RadioButton
    Friend WithEvents PnlToolAxisZ As System.Windows.Forms.Panel
    Friend WithEvents ButBatchSimulate As System.Windows.Forms.Button

    ''' <summary>
    ''' IsSimulationToolBarLoading has no initializer, so it starts False, and code that reads it
    ''' before assignment sees that default. Being public, these fields can also be changed by any
    ''' code holding a reference to this control, not only by the class itself.
    ''' </summary>
    Public IsSimulationToolBarLoading As Boolean
    Public oToolTip As New System.Windows.Forms.ToolTip

    ''' <summary>
    ''' StopDynamicJog and IsAllowedToRecordSimulation begin as False, and RobotProgramTabPage
    ''' begins as Nothing until it is assigned, so anything using the tab page must allow for it
    ''' still being Nothing.
    ''' </summary>
    Private StopDynamicJog As Boolean
    Private RobotProgramTabPage As System.Windows.Forms.TabPage
    Private IsAllowedToRecordSimulation As Boolean

End Class
