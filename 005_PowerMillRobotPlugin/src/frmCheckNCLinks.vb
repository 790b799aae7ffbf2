' Replays a list of simulation points on the robot and draws a trace of the motion. Play jogs to
' each point in turn with a delay set by the speed slider. It turns the trace off on link moves
' and back on at toolpath points when tracing is enabled in the configuration, and Stop sets a
' flag checked between points. Load disables the caller's check-links button and sets the trace
' colour, and closing turns the trace off, clears it and re-enables the button.
Imports System.ComponentModel

Friend Class frmCheckNCLinks

    Private oList As RobotSimulationLibrary.PowerMILLSimuPointList
    Private bStop As Boolean = False
    ''' <summary>
    ''' Tracks whether the trace is currently on, so on and off commands are sent only when the
    ''' state changes.
    ''' </summary>
    Private IsTraceOn As Boolean = False

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub ButRewind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButRewind.Click
    End Sub

    Private Sub ButPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPlay.Click
        ' Play stays disabled during the run so DoEvents cannot start a second run, and Refresh
        ' repaints it at once because the loop blocks the UI thread.
        ButPlay.Enabled = False
        ButPlay.Refresh()
        If oList.Count > 0 Then
            ' Jogging to the first point before the trace is cleared and turned on keeps the
            ' approach move out of the trace.
            GoToPowerMILLPoint(oList.Points(0), RobotSimulationLibrary.Enumerators.JogType.JOINT)
            SimulateTraceClear()
            If oAppConfig.SimulationTraceEnabled Then
                SimulateTrace(enumONOFF.StatusON)
                IsTraceOn = True
            End If
            bStop = False
            For Each oSP As RobotSimulationLibrary.PowerMILLSimuPoint In oList.Points
                ' The delay is 500 - Value*50 ms, so a slider value of 4 gives 300 ms.
                System.Threading.Thread.Sleep(500 - TrackSpeed.Value * 50)
                ' DoEvents lets a Stop click be handled while the loop runs on the UI thread.
                Application.DoEvents()
                If bStop Then
                    Exit For
                End If
                GoToPowerMILLPoint(oSP, RobotSimulationLibrary.Enumerators.JogType.JOINT)
                ' Turning the trace off on link moves means only toolpath segments are drawn.
                If oSP.PointType = RobotSimulationLibrary.PowerMILLSimuPoint.enumPointType.LinkMove Then
                    If IsTraceOn Then
                        SimulateTrace(enumONOFF.StatusOFF)
                        IsTraceOn = False
                    End If
                End If
                If oSP.PointType = RobotSimulationLibrary.PowerMILLSimuPoint.enumPointType.ToolpathPoint Then
                    If (Not IsTraceOn) AndAlso oAppConfig.SimulationTraceEnabled Then
                        SimulateTrace(enumONOFF.StatusON)
                        IsTraceOn = True
                    End If
                End If
            Next
        End If
        ' Whether the run finished, was stopped or had no points, the trace ends off.
        SimulateTrace(enumONOFF.StatusOFF)
        IsTraceOn = False
        ButPlay.Enabled = True
    End Sub

    Private Sub frmCheckNCLinks_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If IsTraceOn Then
            SimulateTrace(enumONOFF.StatusOFF)
            IsTraceOn = False
        End If
        SimulateTraceClear()
        oPRIPost.ButCheckLinks.Enabled = True
    End Sub

    Private Sub frmCheckNCLinks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        oPRIPost.ButCheckLinks.Enabled = False
        SimulateTraceColor(oAppConfig.SimulationTraceColour)
        oList = New RobotSimulationLibrary.PowerMILLSimuPointList
    End Sub

    Private Sub ButStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButStop.Click
        bStop = True
    End Sub

    Private Sub ChkLinearize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkLinearize.CheckedChanged
        TxtMaxAngle.Enabled = ChkLinearize.Checked
    End Sub
End Class
