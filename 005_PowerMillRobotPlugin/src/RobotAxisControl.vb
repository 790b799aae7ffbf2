' Provides one joint's row in a jog panel: a slider and a numeric box that show the joint's value,
' move the robot when the user edits either one, and flag the row near its limits. User input from
' the slider or the box goes through SetManualInput into the Value setter. That setter stores the
' host value, computes the displayed value (which differs for a linked A3), asks the host to move,
' colors the box, and may halt a playing simulation. Minimum and Maximum size the slider; each
' change repositions the optional range markers. The markers record the lowest and highest values
' reached since the last ResetRange. Context menus edit the joint's priority and its user limits
' through the host and report the change to the remote panel.
Imports RobotSimulationLibrary.Enumerators

Friend Class RobotAxisControl
    ''' <summary>
    ''' Rounding applied to every value written to the box; the 2 shown here keeps two decimals.
    ''' </summary>
    Private DecimalPlacesDisplayed As Integer = 2

    ''' <summary>
    ''' Lowest and highest values seen while dynamic limits are enabled. The RangeMin and RangeMax
    ''' setters keep them inside the slider's Minimum..Maximum.
    ''' </summary>
    Private oRangeMin As Double = 0
    Private oRangeMax As Double = 0


    Private oValue As Double = 0
    Private oAddress As String = ""
    Private oJoint As RobotSimulationLibrary.Enumerators.Joint = RobotSimulationLibrary.Enumerators.Joint.A1
    Private oPriority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine
    Private oEnableDynLimits As Boolean = False
    ''' <summary>
    ''' Tooltips set in TranslateMe for the priority and limits labels.
    ''' </summary>
    Private oToolTip As New ToolTip

#Region "PROPERTIES ======================================================================================="

    ''' <summary>
    ''' Shows or hides both range markers, their labels and the bar between them together. Turning
    ''' it off does not clear oRangeMin/oRangeMax, so earlier extremes reappear when it is turned
    ''' back on.
    ''' </summary>
    Public Property EnableDynamicLimits() As Boolean
        Get
            Return oEnableDynLimits
        End Get
        Set(ByVal value As Boolean)
            oEnableDynLimits = value
            PicTrackMin.Visible = oEnableDynLimits
            PicTrackMax.Visible = oEnableDynLimits
            LabRangeMax.Visible = oEnableDynLimits
            LabRangeMin.Visible = oEnableDynLimits
            PicRange.Visible = oEnableDynLimits
        End Set
    End Property

    Public ReadOnly Property IsActiv() As Boolean
        Get
            Return Me.Enabled
        End Get
    End Property

    ''' <summary>
    ''' Stores the requested priority and relabels LabPriority. With no robot loaded the label reads
    ''' a gray AUTO whatever the value. Otherwise the label is gray when the robot's own axis
    ''' priority equals the stored one and firebrick when they differ, which shows a requested
    ''' priority that has not been applied.
    ''' </summary>
    Public Property Priority() As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Get
            Return oPriority
        End Get
        Set(ByVal value As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority)
            oPriority = value
            LabPriority.Visible = True
            If GlobalVariables.Robot Is Nothing Then
                LabPriority.Text = "AUTO"
                LabPriority.ForeColor = Color.Gray
            Else
                Select Case oPriority
                    Case RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsAUTO
                        LabPriority.Text = "AUTO"
                    Case RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsLOW
                        LabPriority.Text = "LOW"
                    Case RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsMEDIUM
                        LabPriority.Text = "MEDIUM"
                    Case RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsHIGH
                        LabPriority.Text = "HIGH"
                    Case RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsSTATIC
                        LabPriority.Text = "STATIC"
                    ' Any value outside the five named cases, NotDefine included, is shown as
                    ' AUTO*.
                    Case Else
                        LabPriority.Text = "AUTO*"
                End Select
                If GlobalVariables.Robot.Axis(Joint).Priority = oPriority Then
                    LabPriority.ForeColor = Color.Gray
                Else
                    LabPriority.ForeColor = Color.Firebrick
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes the box text and moves the slider. The slider takes integers inside its range, so the
    ''' value is clamped first. For example, 200.4 with Maximum 180 shows 200.4 in the box while the
    ''' thumb sits at 180. With dynamic limits on, any value outside the recorded range widens it.
    ''' </summary>
    Private Property ValueDisplayed() As Double
        Get
            Return TxtValue.Value
        End Get
        Set(ByVal value As Double)
            TxtValue.Text = value.ToString
            Dim TheValue As Double = value
            If CInt(TheValue) < TrackAxis.Minimum Then TheValue = TrackAxis.Minimum
            If CInt(TheValue) > TrackAxis.Maximum Then TheValue = TrackAxis.Maximum
            TrackAxis.Value = CInt(TheValue)

            If EnableDynamicLimits Then
                If value > RangeMax Then RangeMax = value
                If value < RangeMin Then RangeMin = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The stored value is always the host's joint value; only the box can show something else.
    ''' DoMove False updates the display without commanding the host. ManualInput only matters for a
    ''' linked A2, where it selects how A3 follows.
    ''' </summary>
    Public Property Value(Optional ByVal DoMove As Boolean = True, Optional ByVal ManualInput As Boolean = False) As Double
        Get
            Return oValue
        End Get
        Set(ByVal value As Double)
            ' The field is assigned before the guards, so Value reads back the new number even
            ' when no robot is loaded, a robot is loading, or no address is set. In those cases
            ' nothing is displayed or moved.
            oValue = value
            If GlobalVariables.Robot Is Nothing Then Exit Property
            If GlobalVariables.IsRobotLoading Then Exit Property
            If Address = "" Then Exit Property

            ' A2 with linked A2/A3 motion moves both joints in one command. For typed input, A3
            ' shifts by the change in A2 times the linked-motion direction and is clamped to A3's
            ' user limits. Example with direction 1, current A2 10 and A3 20, new A2 15: A3
            ' becomes 25.
            If Address = GlobalVariables.Robot.A2.Address AndAlso GlobalVariables.Robot.Configuration.LinkedMotionA2A3 Then
                Dim A3Value As Double = 0.0
                If ManualInput Then
                    A3Value = PowerMILLProject.CurrentRobotPosition.A3 + (oValue - PowerMILLProject.CurrentRobotPosition.A2) * RobotSimulationLibrary.PublicFunctions.GetRobotLinkedMotionDirection(GlobalVariables.Robot)
                    If A3Value > GlobalVariables.Robot.Axis(RobotSimulationLibrary.Enumerators.Joint.A3).UserDefineMax Then A3Value = GlobalVariables.Robot.Axis(RobotSimulationLibrary.Enumerators.Joint.A3).UserDefineMax
                    If A3Value < GlobalVariables.Robot.Axis(RobotSimulationLibrary.Enumerators.Joint.A3).UserDefineMin Then A3Value = GlobalVariables.Robot.Axis(RobotSimulationLibrary.Enumerators.Joint.A3).UserDefineMin
                Else
                    ' Non-manual writes use the absolute new A2 rather than its change, with no
                    ' clamping. With the numbers above, A3 becomes 20 + 15 × 1 × −1 = 5.
                    A3Value = PowerMILLProject.CurrentRobotPosition.A3 + oValue * RobotSimulationLibrary.PublicFunctions.GetRobotLinkedMotionDirection(GlobalVariables.Robot) * -1
                End If
                ValueDisplayed = Math.Round(oValue, DecimalPlacesDisplayed)
                If DoMove Then PowerMILLFun.GoToArticularPosition(GlobalVariables.Robot.A2.Address, oValue, GlobalVariables.Robot.A3.Address, A3Value)
            ElseIf Address = GlobalVariables.Robot.A3.Address AndAlso GlobalVariables.Robot.Configuration.LinkedMotionA2A3 Then
                Dim A2Value As Double = oValue + PowerMILLProject.CurrentRobotPosition.A2 * RobotSimulationLibrary.PublicFunctions.GetRobotLinkedMotionDirection(GlobalVariables.Robot) * -1
                ValueDisplayed = Math.Round(A2Value, DecimalPlacesDisplayed)
                If DoMove Then PowerMILLFun.GoToArticularPosition(Address, oValue)
            Else
                ValueDisplayed = Math.Round(oValue, DecimalPlacesDisplayed)
                If DoMove Then PowerMILLFun.GoToArticularPosition(Address, oValue)
            End If

            If GlobalVariables.IsRobotLoading Then
                SetWarningColor(False)
                Exit Property
            End If
            ' Rotary joints use the angular tolerance and other joints use the linear one. Any
            ' exception while reading the axis or the configuration falls back to a tolerance of
            ' 0.
            Dim Tolerance As Double
            Try
                If GlobalVariables.Robot.Axis(Joint).AxisType = RobotSimulationLibrary.Enumerators.AxisType.Rotary Then
                    Tolerance = GlobalVariables.oAppConfig.AxesLimitsAngleTolerance
                Else
                    Tolerance = GlobalVariables.oAppConfig.AxesLimitsLinearTolerance
                End If
            Catch ex As Exception
                Tolerance = 0.0
            End Try
            ' The box turns red once the value comes within the tolerance of the slider's integer
            ' Minimum or Maximum. Example: tolerance 1 and Maximum 180 give 179.5 + 1 ≥ 180, so
            ' the box is red.
            If oValue - Tolerance <= Minimum Then
                SetWarningColor(True)
            ElseIf oValue + Tolerance >= Maximum Then
                SetWarningColor(True)
            Else
                SetWarningColor(False)
            End If

            ' The stop test uses the robot axis' own Min/Max, not the slider bounds, and skips
            ' axes whose user priority is STATIC.
            If Not GlobalVariables.Robot Is Nothing AndAlso GlobalVariables.Robot.Axis(Joint).UserDefinedPriority <> RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsSTATIC Then
                If oValue - Tolerance <= GlobalVariables.Robot.Axis(Joint).Min Then
                    StopSimulationAxisLimitReached()
                ElseIf oValue + Tolerance >= GlobalVariables.Robot.Axis(Joint).Max Then
                    StopSimulationAxisLimitReached()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Halts the host and warns only when all of these hold: the plugin is not loading, safety
    ''' stops and axis-limit stops are enabled, a simulation is playing, and it is in Normal play
    ''' mode. Any failed condition returns silently.
    ''' </summary>
    Private Sub StopSimulationAxisLimitReached()
        If GlobalVariables.IsPluginloading Then Exit Sub
        If Not PowerMillRobot.SimulationSafety.StopSimulationForSafetyReasons Then Exit Sub
        If Not PowerMillRobot.SimulationSafety.StopSimulationOnAxisLimit Then Exit Sub
        If Not PowerMillRobot.SimulationPlayer.IsSimulationPlaying Then Exit Sub
        If PowerMillRobot.SimulationPlayer.SimulationPlayMode <> PowerMillRobot.SimulationPlayer.EnumSimulationPlayMode.Normal Then Exit Sub

        ' With external axes present, the joint kind picks which of the two settings applies and
        ' which message is shown. Without external axes, only the robot-axis setting is consulted.
        If GlobalVariables.Robot.HasExternalAxes Then
            If RobotSimulationLibrary.PublicFunctions.IsARobotAxis(Joint) Then
                If Not PowerMillRobot.SimulationSafety.StopSimulationOnRobotAxisLimit Then Exit Sub
                GlobalVariables.Pmill.Break()
                MessageBox.Show(Translations.Translate("Robot axis limit reached!") & Environment.NewLine & Environment.NewLine & Translations.Translate("Axis") & " " & Joint.ToString() & " (" & Address & ")", "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                If Not PowerMillRobot.SimulationSafety.StopSimulationOnExternalAxisLimit Then Exit Sub
                GlobalVariables.Pmill.Break()
                MessageBox.Show(Translations.Translate("External axis limit reached!") & Environment.NewLine & Environment.NewLine & Translations.Translate("Axis") & " " & Joint.ToString() & " (" & Address & ")", "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            If Not PowerMillRobot.SimulationSafety.StopSimulationOnRobotAxisLimit Then Exit Sub
            GlobalVariables.Pmill.Break()
            MessageBox.Show(Translations.Translate("Robot axis limit reached!") & Environment.NewLine & Environment.NewLine & Translations.Translate("Axis") & " " & Joint.ToString() & " (" & Address & ")", "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub SetWarningColor(ByVal SetWarning As Boolean)
        If SetWarning Then
            TxtValue.BackColor = Color.Red
            TxtValue.ForeColor = Color.WhiteSmoke
        Else
            TxtValue.BackColor = Color.White
            TxtValue.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Empty strings are ignored, so the label keeps its last text.
    ''' </summary>
    Public Property AxisName() As String
        Get
            Return LabAxisName.Text
        End Get
        Set(ByVal value As String)
            If value <> "" Then LabAxisName.Text = value
        End Set
    End Property

    Public Property Joint() As RobotSimulationLibrary.Enumerators.Joint
        Get
            Return oJoint
        End Get
        Set(ByVal value As RobotSimulationLibrary.Enumerators.Joint)
            oJoint = value
        End Set
    End Property

    ''' <summary>
    ''' The joint's value as the host holds it (what a positions file saves); with AsInHost False,
    ''' the value shown in the box instead (they differ on a linked A3).
    ''' </summary>
    Public ReadOnly Property CurrentPowerMillValue(ByVal AsInHost As Boolean) As Double
        Get
            If AsInHost Then Return oValue
            Return ValueDisplayed
        End Get
    End Property

    ''' <summary>
    ''' The address also becomes the visible axis name. A blank address leaves the name unchanged
    ''' and makes the Value setter skip all host work.
    ''' </summary>
    Public Property Address() As String
        Get
            Return oAddress
        End Get
        Set(ByVal value As String)
            oAddress = value
            AxisName = value
        End Set
    End Property

    ''' <summary>
    ''' Integer bounds of the slider. Changing one refreshes the limits label and re-clamps and
    ''' repositions the range markers.
    ''' </summary>
    Public Property Minimum() As Integer
        Get
            Return TrackAxis.Minimum
        End Get
        Set(ByVal value As Integer)
            TrackAxis.Minimum = value
            UpdateMinMaxLimitsDisplay()
            RefreshPositions()
        End Set
    End Property

    Public Property Maximum() As Integer
        Get
            Return TrackAxis.Maximum
        End Get
        Set(ByVal value As Integer)
            TrackAxis.Maximum = value
            UpdateMinMaxLimitsDisplay()
            RefreshPositions()
        End Set
    End Property

    ''' <summary>
    ''' Clamps to Minimum..Maximum, centers the marker on the value's pixel position with its label
    ''' just to the left, and redraws the bar. Label text is rounded to one decimal.
    ''' </summary>
    Public Property RangeMin() As Double
        Get
            Return oRangeMin
        End Get
        Set(ByVal value As Double)
            If value < Minimum Then value = Minimum
            If value > Maximum Then value = Maximum
            oRangeMin = value
            PicTrackMin.Left = CInt(GetRangePos(value) - PicTrackMin.Width / 2)
            LabRangeMin.Text = Math.Round(value, 1).ToString
            LabRangeMin.Left = PicTrackMin.Left - LabRangeMin.Width - 1
            UpdatePicRange()
        End Set
    End Property

    ''' <summary>
    ''' Mirror of RangeMin, with the clamps applied in the opposite order and the label placed just
    ''' right of the marker.
    ''' </summary>
    Public Property RangeMax() As Double
        Get
            Return oRangeMax
        End Get
        Set(ByVal value As Double)
            If value > Maximum Then value = Maximum
            If value < Minimum Then value = Minimum
            oRangeMax = value
            PicTrackMax.Left = CInt(GetRangePos(value) - PicTrackMax.Width / 2)
            LabRangeMax.Text = Math.Round(value, 1).ToString
            LabRangeMax.Left = PicTrackMax.Left + PicTrackMax.Width + 1
            UpdatePicRange()
        End Set
    End Property

#End Region

#Region "PUBLIC INTERFACE FUNCTIONS ======================================================================================="

    ''' <summary>
    ''' Both limits are shown truncated by CInt, so they are rounded to whole units. Any failure
    ''' while writing the menu text boxes is swallowed, while the label itself is always written
    ''' when a robot is loaded.
    ''' </summary>
    Public Sub UpdateMinMaxLimitsDisplay()
        If GlobalVariables.Robot Is Nothing Then Exit Sub
        LabLimits.Text = CInt(GlobalVariables.Robot.Axis(Joint).UserDefineMin).ToString & " / " & CInt(GlobalVariables.Robot.Axis(Joint).UserDefineMax).ToString
        Try
            TSMinAngleValue.Text = CInt(GlobalVariables.Robot.Axis(Joint).UserDefineMin).ToString
            TSMaxAngleValue.Text = CInt(GlobalVariables.Robot.Axis(Joint).UserDefineMax).ToString
        Catch ex As Exception
            'everytinh is fine
        End Try
    End Sub

    ''' <summary>
    ''' Stretches the bar from just right of the min marker's left edge to the max marker's left
    ''' edge. Its width depends on RangeMax lying at or above RangeMin.
    ''' </summary>
    Public Sub UpdatePicRange()
        PicRange.Left = CInt(PicTrackMin.Left + 1)
        PicRange.Width = CInt(PicTrackMax.Left - PicTrackMin.Left - 1)
    End Sub

    ''' <summary>
    ''' Collapses the recorded range onto the current value and redraws. RefreshPositions re-clamps
    ''' the value into the slider bounds.
    ''' </summary>
    Public Sub ResetRange()
        oRangeMin = Value
        oRangeMax = Value
        RefreshPositions()
    End Sub

    ''' <summary>
    ''' A hidden row also loses its dynamic limit display. Enabled mirrors the flag, and IsActiv
    ''' reads it back.
    ''' </summary>
    Public Sub ActivateAxis(ByVal ActivateIt As Boolean)
        AxisName = ""
        If ActivateIt Then
            Me.Visible = True
        Else
            Me.Visible = False
            EnableDynamicLimits = False
        End If
        Me.Enabled = ActivateIt
    End Sub

    ''' <summary>
    ''' Maps a value to a horizontal pixel position over the slider, leaving a fixed inset at each
    ''' end. Example: range −180..180, width 227, Left 0 gives a usable width of 200, and 90 maps to
    ''' 90·200/360 + 180·200/360 + 13 = 163. A zero span returns the left inset to avoid dividing by
    ''' zero.
    ''' </summary>
    Private Function GetRangePos(ByVal Value As Double) As Double
        Dim ConstLeft As Double = 13
        Dim ConstRight As Double = 14
        Dim TotalRange As Double = TrackAxis.Maximum - TrackAxis.Minimum
        If TotalRange = 0 Then Return TrackAxis.Left + ConstLeft

        Dim RatioWidth As Double = TrackAxis.Width - ConstLeft - ConstRight
        Dim RatioPos As Double = Value * RatioWidth / TotalRange
        Dim RatioOffset As Double = -TrackAxis.Minimum * RatioWidth / TotalRange
        Dim FinalPos As Double = RatioPos + RatioOffset + TrackAxis.Left + ConstLeft
        Return FinalPos
    End Function

#End Region

#Region "PRIVATE FUNCTIONS ======================================================================================="

    ''' <summary>
    ''' Re-runs both range setters so the markers follow new bounds or a new size. It then sets ten
    ''' tick intervals over the span; for example, 360 gives a frequency of 36.
    ''' </summary>
    Private Sub RefreshPositions()
        RangeMin = oRangeMin
        RangeMax = oRangeMax
        TrackAxis.TickFrequency = CInt((TrackAxis.Maximum - TrackAxis.Minimum) / 10)
    End Sub

    Private Sub RobotAxisControl_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BackColorChanged
        TrackAxis.BackColor = Me.BackColor
    End Sub

    Private Sub TranslateMe()
        oToolTip.SetToolTip(LabPriority, Translations.Translate("Axis priority"))
        oToolTip.SetToolTip(LabLimits, Translations.Translate("Axis limits"))
    End Sub

    ''' <summary>
    ''' On high-DPI screens the width is recomputed from the remote panel's width scaled by DPI/96,
    ''' minus a DPI-proportional amount. At 96 DPI or below, the designer width is kept.
    ''' </summary>
    Private Sub RobotAxisControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabLimits.Visible = True
        TrackAxis.BackColor = Me.BackColor

        TranslateMe()
        Dim sglDpi As Single
        Using g As Graphics = Me.CreateGraphics()
            sglDpi = g.DpiX
        End Using
        If sglDpi > 96 Then
            Me.Width = CInt(GlobalVariables.oRemote.PnlSimulation.Width / 96 * sglDpi - 0.20833333333333333333333333333333 * sglDpi)
        End If

        ' The range starts collapsed on the slider's initial position.
        oRangeMin = TrackAxis.Value
        oRangeMax = TrackAxis.Value
        ResetRange()
        InitializeControl()
    End Sub

    Public Sub InitializeControl()
        LabLimits.ForeColor = Color.Gray
    End Sub

    Private Sub RobotAxisControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        RefreshPositions()
        Me.Refresh()
    End Sub

    Private Sub TrackAxis_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TrackAxis.MouseDown
        ' A mouse press on the slider switches graphics on in the app configuration, when one
        ' exists.
        If Not GlobalVariables.oAppConfig Is Nothing Then GlobalVariables.oAppConfig.IsGraphicsON = True
    End Sub

    Private Sub TrackAxis_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackAxis.Scroll
        SetManualInput(TrackAxis.Value)
    End Sub

    ''' <summary>
    ''' Only Enter commits typed text. Leaving the box commits it too, through TxtValue_LostFocus.
    ''' </summary>
    Private Sub TxtValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtValue.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtValue.ForceEvaluate()
            SetManualInput(TxtValue.Value)
        End If
    End Sub

    ''' <summary>
    ''' Every user-driven edit sets the global stop flag, then writes Value with a move and manual
    ''' input, then runs the shared after-jog action. A linked A3 entry is converted back to a host
    ''' value first. For example, with direction 1 and A2 10, typing 20 sends 30. This reads
    ''' GlobalVariables.Robot without a null check.
    ''' </summary>
    Private Sub SetManualInput(ByVal TheValue As Double)
        GlobalVariables.GlobalStop = True
        If Address = GlobalVariables.Robot.A3.Address AndAlso GlobalVariables.Robot.Configuration.LinkedMotionA2A3 Then
            Me.Value(True, True) = TheValue - PowerMILLProject.CurrentRobotPosition.A2 * RobotSimulationLibrary.PublicFunctions.GetRobotLinkedMotionDirection(GlobalVariables.Robot) * -1
        Else
            Me.Value(True, True) = TheValue
        End If
        PowerMILLFun.ExecuteCommonActionAfterJog()
    End Sub

    Private Sub TxtValue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtValue.LostFocus
        TxtValue.ForceEvaluate()
        SetManualInput(TxtValue.Value)
    End Sub

    Private Sub TxtValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtValue.TextChanged
    End Sub

    Private Sub TxtValue_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtValue.Validating

    End Sub

    ''' <summary>
    ''' Each priority item sends its priority to the host and records it in the field, then tells
    ''' the remote panel a priority constraint was set. The field is written directly, not through
    ''' Priority, so the label keeps its text and color.
    ''' </summary>
    Private Sub TSPriorityLow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPriorityLow.Click
        PowerMILLFun.SetRobotAxisPriority(Joint, RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsLOW)
        oPriority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsLOW
        GlobalVariables.oRemote.SetConstraintHasBeenApplied(usrPRIRemote.enumConstraintType.Priority)
    End Sub

    Private Sub TSPriorityMedium_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPriorityMedium.Click
        PowerMILLFun.SetRobotAxisPriority(Joint, RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsMEDIUM)
        oPriority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsMEDIUM
        GlobalVariables.oRemote.SetConstraintHasBeenApplied(usrPRIRemote.enumConstraintType.Priority)
    End Sub

    Private Sub TSPriorityHigh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPriorityHigh.Click
        PowerMILLFun.SetRobotAxisPriority(Joint, RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsHIGH)
        oPriority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsHIGH
        GlobalVariables.oRemote.SetConstraintHasBeenApplied(usrPRIRemote.enumConstraintType.Priority)
    End Sub

    Private Sub TSPriorityAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPriorityAuto.Click
        PowerMILLFun.SetRobotAxisPriority(Joint, RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsAUTO)
        oPriority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsAUTO
        GlobalVariables.oRemote.SetConstraintHasBeenApplied(usrPRIRemote.enumConstraintType.Priority)
    End Sub

    Private Sub TSPriorityStatic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPriorityStatic.Click
        PowerMILLFun.SetRobotAxisPriority(Joint, RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsSTATIC)
        oPriority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsSTATIC
        GlobalVariables.oRemote.SetConstraintHasBeenApplied(usrPRIRemote.enumConstraintType.Priority)
    End Sub

    ''' <summary>
    ''' Restores the joint's limits from the machine definition. The 0 passed as the limit value
    ''' goes unused by this mode as far as this code shows.
    ''' </summary>
    Private Sub TSResetAngle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMIResetAngle.Click
        PowerMILLFun.SetRobotAxisLimit(Joint, RobotSimulationLibrary.Enumerators.RobotAxisLimit.AsMTD, 0)
        GlobalVariables.oRemote.SetConstraintHasBeenApplied(usrPRIRemote.enumConstraintType.AxisLimit)
    End Sub

    Private Sub TSMinAngleValue_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TSMinAngleValue.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter is acted on only when the shared number check accepts the text.
            If Not Functions.IsControlNumberValid(CType(sender, ToolStripTextBox)) Then Exit Sub
            ValidateMinValue()
        End If
    End Sub

    ''' <summary>
    ''' Commas are turned into dots and parsed with the shared number format. Only a value below the
    ''' axis' hard Min asks for confirmation; answering No skips the change. Afterwards the box is
    ''' refilled from the user minimum the robot reports, so it shows the value actually in effect.
    ''' </summary>
    Private Sub ValidateMinValue()
        Dim DoSetValue As Boolean = True
        Dim NewValue As Double = Convert.ToDouble(TSMinAngleValue.Text.Replace(",", "."), GlobalVariables._nfi)
        If NewValue < GlobalVariables.Robot.Axis(Joint).Min Then
            If MessageBox.Show(Translations.Translate("This value is out of the axis limits") & Environment.NewLine & Environment.NewLine & _
                               "    MIN = " & GlobalVariables.Robot.Axis(Joint).Min & "    MAX = " & GlobalVariables.Robot.Axis(Joint).Max & Environment.NewLine & Environment.NewLine & _
                               Translations.Translate("Do you want to continue?"), "PowerMill Robot", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = _
                                                            Windows.Forms.DialogResult.No Then DoSetValue = False
        End If
        If DoSetValue Then
            PowerMILLFun.SetRobotAxisLimit(Joint, RobotSimulationLibrary.Enumerators.RobotAxisLimit.Min, NewValue)
            GlobalVariables.oRemote.SetConstraintHasBeenApplied(usrPRIRemote.enumConstraintType.AxisLimit)
        End If
        TSMinAngleValue.Text = GlobalVariables.Robot.Axis(Joint).UserDefineMin.ToString
    End Sub

    Private Sub TSMaxAngleValue_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TSMaxAngleValue.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Not Functions.IsControlNumberValid(CType(sender, ToolStripTextBox)) Then Exit Sub
            ValidateMaxValue()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of ValidateMinValue: only a value above the axis' hard Max asks for confirmation.
    ''' </summary>
    Private Sub ValidateMaxValue()
        Dim DoSetValue As Boolean = True
        Dim NewValue As Double = Convert.ToDouble(TSMaxAngleValue.Text.Replace(",", "."), GlobalVariables._nfi)
        If NewValue > GlobalVariables.Robot.Axis(Joint).Max Then
            If MessageBox.Show(Translations.Translate("This value is out of the axis limits") & Environment.NewLine & Environment.NewLine & _
                                "    MIN = " & GlobalVariables.Robot.Axis(Joint).Min & "    MAX = " & GlobalVariables.Robot.Axis(Joint).Max & _
                                Environment.NewLine & Environment.NewLine & _
                                Translations.Translate("Do you want to continue?"), "PowerMill Robot", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = _
                                                                Windows.Forms.DialogResult.No Then DoSetValue = False
        End If
        If DoSetValue Then
            PowerMILLFun.SetRobotAxisLimit(Joint, RobotSimulationLibrary.Enumerators.RobotAxisLimit.Max, NewValue)
            GlobalVariables.oRemote.SetConstraintHasBeenApplied(usrPRIRemote.enumConstraintType.AxisLimit)
        End If
        TSMaxAngleValue.Text = GlobalVariables.Robot.Axis(Joint).UserDefineMax.ToString
    End Sub

    ''' <summary>
    ''' Builds menu captions at open time so they follow the current language and value. The value
    ''' is rounded with Math.Round's default, to even on .5; for example, 2.5 shows as 2.
    ''' </summary>
    Private Sub MenuMinLimit_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MenuMinLimit.Opening
        TSMIMaximum.Text = Translations.Translate("Maximum")
        TSMinAngleValueUseCurrent.Text = Translations.Translate("Current value") & " (" & Math.Round(Value()) & ")"

        TSMIMinimum.Text = Translations.Translate("Minimum")
        TSMaxAngleValueUseCurrent.Text = Translations.Translate("Current value") & " (" & Math.Round(Value()) & ")"

        TSMIResetAngle.Text = Translations.Translate("Reset (as *.mtd)")
    End Sub

    ''' <summary>
    ''' Whenever the limits text changes, the box value is re-applied as a non-manual Value write.
    ''' This re-evaluates the warning color and limit stop, and can command a move. A linked A3's
    ''' displayed number is converted back to a host value first.
    ''' </summary>
    Private Sub LabLimits_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabLimits.TextChanged
        If Not GlobalVariables.Robot Is Nothing AndAlso Address = GlobalVariables.Robot.A3.Address AndAlso GlobalVariables.Robot.Configuration.LinkedMotionA2A3 Then
            Value() = TxtValue.Value - PowerMILLProject.CurrentRobotPosition.A2 * RobotSimulationLibrary.PublicFunctions.GetRobotLinkedMotionDirection(GlobalVariables.Robot) * -1
        Else
            Value() = TxtValue.Value
        End If
    End Sub

    ''' <summary>
    ''' Offers the current host value, rounded to a whole number, as the new minimum, and runs the
    ''' same confirmation and apply steps as typed input.
    ''' </summary>
    Private Sub TSMinAngleValueUseCurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMinAngleValueUseCurrent.Click
        TSMinAngleValue.Text = Math.Round(Value()).ToString
        ValidateMinValue()
    End Sub

    Private Sub TSMaxAngleValueUseCurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMaxAngleValueUseCurrent.Click
        TSMaxAngleValue.Text = Math.Round(Value()).ToString
        ValidateMaxValue()
    End Sub

    Private Sub TSMIMaximum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMIMaximum.Click

    End Sub

    Private Sub LabAxisName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabAxisName.Click

    End Sub

    Private Sub LabRangeMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabRangeMax.Click

    End Sub

    Private Sub MenuPriority_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MenuPriority.Opening
        TSPriorityLow.Text = Translations.Translate("LOW")
        TSPriorityMedium.Text = Translations.Translate("MEDIUM")
        TSPriorityHigh.Text = Translations.Translate("HIGH")
        TSPriorityAuto.Text = Translations.Translate("AUTO")
        TSPriorityStatic.Text = Translations.Translate("STATIC")
    End Sub

#End Region

End Class
