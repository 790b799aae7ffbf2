''' <summary>
''' Windows Forms user control for one robot axis. It shows the axis value in a text box and a track
''' bar, a label with the integer limits, and context-menu items that pass priority and limit
''' changes to PowerMILLFun. Code sets a value through Value, which writes the text box, syncs the
''' track bar and turns the box red near a limit. The user's Enter key or leaving the box runs
''' Validating, which asks oRemote to move to the position built from the text boxes; scrolling
''' sends the track bar value straight to PowerMILLFun. Minimum and Maximum are stored in the track
''' bar, and the dynamic range oRangeMin..oRangeMax is clamped back into them whenever they change.
''' </summary>
Friend Class RobotAxisControl2014

#Region "Variables"

    ''' <summary>
    ''' Digits kept when the value is written to the text box, e.g. 12.3456 is shown as "12.35"
    ''' while oValue keeps 12.3456.
    ''' </summary>
    Private DecimalPlacesDisplayed As Integer = 2

    ''' <summary>
    ''' Dynamic range bounds; RangeMin/RangeMax setters and RefreshPositions keep them inside
    ''' Minimum..Maximum.
    ''' </summary>
    Private oRangeMin As Double = 0
    Private oRangeMax As Double = 0
    ''' <summary>
    ''' Exact, unrounded axis value; the text box only holds the rounded copy.
    ''' </summary>
    Private oValue As Double = 0

    Private oAddress As String = ""
    Private oPriority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority = 0
    Private oEnableDynLimits As Boolean = False

#End Region

#Region "Properties"
    Public Property EnableDynamicLimits() As Boolean
        Get
            EnableDynamicLimits = oEnableDynLimits
        End Get
        Set(ByVal value As Boolean)
            oEnableDynLimits = value
        End Set
    End Property
    ''' <summary>
    ''' Mirrors Enabled, which ActivateAxis sets together with Visible.
    ''' </summary>
    Public ReadOnly Property IsActiv() As Boolean
        Get
            IsActiv = Me.Enabled
        End Get
    End Property
    Public Property Priority() As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority
        Get
            Priority = oPriority
        End Get
        Set(ByVal value As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority)
            ' Maps the priority to a label caption; an unlisted value hides the label instead of
            ' showing text.
            oPriority = value
            LabPriority.Visible = True
            Select Case oPriority
                Case RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.Auto
                    LabPriority.Text = "AUTO"
                Case RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.Low
                    LabPriority.Text = "LOW"
                Case RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.Medium
                    LabPriority.Text = "MEDIUM"
                Case RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.High
                    LabPriority.Text = "HIGH"
                Case RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.Static
                    LabPriority.Text = "STATIC"
                Case Else
                    LabPriority.Visible = False
                    LabPriority.Text = "???"
            End Select
        End Set
    End Property

    Public Property Value(Optional ByVal ExecuteMove As Boolean = True) As Double
        Get
            Value = Me.oValue
        End Get
        Set(ByVal value As Double)
            ' Writing Text may also raise TextChanged, which rewrites oValue; the explicit call
            ' below makes the track bar sync and range widening happen when ExecuteMove is set.
            Me.TxtValue.Text = Math.Round(value, Me.DecimalPlacesDisplayed).ToString

            If ExecuteMove Then
                TxtValue_TextChanged(TxtValue, Nothing)
            End If

            ' Assigned after the TextChanged handler so the exact, unclamped value wins over the
            ' rounded or clamped one that handler stored.
            oValue = value

            ' While a robot is loading, axis data may not be ready, so the warning is cleared and
            ' the tolerance check is skipped.
            If GlobalVariables.IsRobotLoading Then
                SetWarningColor(False)
                Exit Property
            End If

            Dim AxisTol As Double
            ' Rotary axes use the angle tolerance and all others the linear one; if Address is not
            ' an integer or the axis lookup throws, the tolerance falls back to 0.
            Try
                If GlobalVariables.Robot.Axis(CInt(Me.Address)).AxisType = RobotSimulationLibrary.Enumerators.AxisType.RotaryType Then
                    AxisTol = GlobalVariables.oAppConfig.AxesLimitsAngleTolerance
                Else
                    AxisTol = GlobalVariables.oAppConfig.AxesLimitsLinearTolerance
                End If
            Catch ex As Exception
                AxisTol = 0
            End Try

            ' Warns when the value is within the tolerance of either integer limit, e.g. Min -180,
            ' Max 180, tolerance 0.5: 179.6 + 0.5 = 180.1 >= 180 turns the box red, while 179.4
            ' does not.
            If Me.oValue - AxisTol <= Me.Minimum Then
                SetWarningColor(True)
            ElseIf Me.oValue + AxisTol >= Me.Maximum Then
                SetWarningColor(True)
            Else
                SetWarningColor(False)
            End If
        End Set
    End Property

    Private Sub SetWarningColor(ByVal SetWarning As Boolean)
        If SetWarning Then
            Me.TxtValue.BackColor = Color.Red
            Me.TxtValue.ForeColor = Color.WhiteSmoke
        Else
            Me.TxtValue.BackColor = Color.White
            Me.TxtValue.ForeColor = Color.Black
        End If
    End Sub

    Public ReadOnly Property ValueExact() As Double
        Get
            ValueExact = oValue
        End Get
    End Property
    Public Property AxisName() As String
        Get
            AxisName = Me.LabAxisName.Text
        End Get
        Set(ByVal value As String)
            ' Empty names are ignored, so the label keeps its previous text.
            If value <> "" Then
                Me.LabAxisName.Text = value
            End If
        End Set
    End Property
    Public Property Address() As String
        Get
            Address = Me.oAddress
        End Get
        Set(ByVal value As String)
            Me.oAddress = value
            ' The address doubles as the displayed axis name until a non-empty AxisName is set.
            AxisName = value
        End Set
    End Property

    ''' <summary>
    ''' Integer limits are held by TrackAxis; changing one refreshes the label and re-clamps the
    ''' dynamic range.
    ''' </summary>
    Public Property Minimum(Optional ByVal ExecuteCommand As Boolean = True) As Integer
        Get
            Minimum = Me.TrackAxis.Minimum
        End Get
        Set(ByVal value As Integer)
            Me.TrackAxis.Minimum = value
            UpdateMinMaxLimitsDisplay()
            RefreshPositions()
        End Set
    End Property
    Public Property Maximum(Optional ByVal ExecuteCommand As Boolean = True) As Integer
        Get
            Maximum = Me.TrackAxis.Maximum
        End Get
        Set(ByVal value As Integer)
            Me.TrackAxis.Maximum = value
            UpdateMinMaxLimitsDisplay()
            RefreshPositions()
        End Set
    End Property
    Public Property RangeMin() As Double
        Get
            RangeMin = oRangeMin
        End Get
        Set(ByVal value As Double)
            ' Clamped into the current limits, e.g. with Min -90, setting -120 stores -90.
            If value < Me.Minimum Then value = Me.Minimum
            If value > Me.Maximum Then value = Me.Maximum

            oRangeMin = value
        End Set
    End Property
    Public Property RangeMax() As Double
        Get
            RangeMax = oRangeMax
        End Get
        Set(ByVal value As Double)
            If value > Me.Maximum Then value = Me.Maximum
            If value < Me.Minimum Then value = Me.Minimum

            oRangeMax = value
        End Set
    End Property
#End Region

#Region "Functions"
    Sub UpdateMinMaxLimitsDisplay()
        ' Shows the limits as "min / max", e.g. "-180 / 180"; the menu text boxes get the same
        ' numbers, and errors there are swallowed.
        LabLimits.Text = Me.Minimum.ToString & " / " & Me.Maximum.ToString

        Try
            TSMinAngleValue.Text = Me.Minimum.ToString
            TSMaxAngleValue.Text = Me.Maximum.ToString
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Collapses the dynamic range to the current exact value, then clamps it into the limits.
    ''' </summary>
    Sub ResetRange()
        oRangeMin = Value
        oRangeMax = Value

        RefreshPositions()
    End Sub
    Sub ActivateAxis(ByVal ActivateIt As Boolean)
        Me.AxisName = ""
        If ActivateIt Then
            Me.Visible = True
        Else
            Me.Visible = False
            ' A hidden axis also stops widening its dynamic range in TxtValue_TextChanged.
            EnableDynamicLimits = False
        End If

        Me.Enabled = ActivateIt
    End Sub

    ''' <summary>
    ''' Maps an axis value to an x pixel position across the track bar, skipping fixed borders of 13
    ''' px on the left and 14 px on the right. Example: Left 10, Width 227, range -180..180 gives a
    ''' bar width of 200 px; value 0 gives 0 + 180*200/360 + 10 + 13 = 123, and -180 gives 23.
    ''' </summary>
    Private Function GetRangePos(ByVal Value As Double) As Double
        Dim BorderLeft As Double = 13
        Dim BorderRight As Double = 14
        Dim RangeAbs As Double = Me.TrackAxis.Maximum - Me.TrackAxis.Minimum
        Dim PosAbs As Double

        ' A zero-width range would divide by zero, so the left edge of the bar is returned.
        If RangeAbs = 0 Then GetRangePos = BorderLeft + Me.TrackAxis.Left : Exit Function

        Dim BarWidth As Double = Me.TrackAxis.Width - BorderLeft - BorderRight

        Dim PxPerValue As Double = Value * BarWidth / (RangeAbs)
        Dim Minimum As Double = -Me.TrackAxis.Minimum * BarWidth / (RangeAbs)

        PosAbs = PxPerValue + Minimum + Me.TrackAxis.Left + BorderLeft
        GetRangePos = PosAbs
    End Function
    Private Sub RefreshPositions()
        'Dynamic Limits
        RangeMin() = oRangeMin
        RangeMax() = oRangeMax
    End Sub
#End Region

#Region "Events"
    Private Sub RobotAxisControl_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.BackColorChanged
        Me.TrackAxis.BackColor = Me.BackColor
    End Sub
    Private Sub RobotAxisControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LabLimits.Visible = True
        Me.TrackAxis.BackColor = Me.BackColor

        Dim nfacX As Single
        Using g As Graphics = Me.CreateGraphics()
            nfacX = g.DpiX
        End Using
        ' Above 96 DPI the width is recomputed from the simulation panel width, e.g. panel 480 at
        ' 144 DPI: 480/96*144 - 2.5/12*144 = 720 - 30 = 690.
        If nfacX > 96 Then
            Me.Width = CInt(((GlobalVariables.oRemote.PnlSimulation.Width / 96) * nfacX) - ((2.5 / 12) * nfacX))
        End If

        Me.oRangeMin = Me.TrackAxis.Value
        Me.oRangeMax = Me.TrackAxis.Value

        ' ResetRange then replaces the track bar value with the exact value oValue and clamps it.
        ResetRange()
        InitializeControl()
    End Sub

    Public Sub InitializeControl()
        Me.LabLimits.ForeColor = Color.Gray
    End Sub

    Private Sub RobotAxisControl_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
    End Sub
    Private Sub RobotAxisControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.RefreshPositions()
        Me.Refresh()
    End Sub
    Private Sub TrackAxis_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not GlobalVariables.oAppConfig Is Nothing Then GlobalVariables.oAppConfig.IsGraphicsON = True
    End Sub
    Private Sub TrackAxis_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The track bar only holds integers, so scrolling always sends a whole-number position for
        ' this axis address.
        oValue = TrackAxis.Value
        PowerMILLFun.GoToArticularPosition(Me.Address, oValue)
    End Sub
    Private Sub TxtValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtValue.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter runs the same path as leaving the box, so the position is applied without
            ' moving focus.
            TxtValue_Validating(sender, New System.ComponentModel.CancelEventArgs)
        End If
    End Sub

    Private Sub TxtValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtValue.TextChanged
        oValue = CType(TxtValue.Value, Double)

        ' CInt rounds before comparing, e.g. with Minimum -180, -180.4 becomes -180 and is kept
        ' while -180.6 becomes -181 and is clamped to -180.
        If CInt(oValue) < Me.TrackAxis.Minimum Then oValue = Me.TrackAxis.Minimum
        If CInt(oValue) > Me.TrackAxis.Maximum Then oValue = Me.TrackAxis.Maximum

        Me.TrackAxis.Value = CInt(oValue)

        ' Widens the dynamic range with the unclamped text value; the RangeMax/RangeMin setters
        ' clamp it into the limits.
        If oEnableDynLimits Then
            If TxtValue.Value > RangeMax Then RangeMax = Me.TxtValue.Value
            If TxtValue.Value < RangeMin Then RangeMin = Me.TxtValue.Value
        End If
    End Sub

    Private Sub TxtValue_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtValue.Validating
        ' Applies the position from all axis text boxes, not only this one, then updates the
        ' workplane calculator.
        GlobalVariables.oRemote.GoToPositionFromTextBoxValues()
        Functions.UpdateWorkplaneCalculator()
    End Sub

    Private Sub TSPriorityLow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSPriorityLow.Click
        ' Address must convert to an integer axis index or CInt throws. The field is set directly,
        ' so LabPriority changes only when the Priority property is assigned.
        PowerMILLFun.SetRobotAxisPriority(CInt(Me.Address), RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.Low)
        oPriority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.Low
        GlobalVariables.oRemote.SetConstraintHasBeenApplied(usrPRIRemote.enumConstraintType.Priority)
    End Sub
    Private Sub TSPriorityMedium_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSPriorityMedium.Click
        PowerMILLFun.SetRobotAxisPriority(CInt(Me.Address), RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.Medium)
        oPriority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.Medium
        GlobalVariables.oRemote.SetConstraintHasBeenApplied(usrPRIRemote.enumConstraintType.Priority)
    End Sub
    Private Sub TSPriorityHigh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSPriorityHigh.Click
        PowerMILLFun.SetRobotAxisPriority(CInt(Me.Address), RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.High)
        oPriority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.High
        GlobalVariables.oRemote.SetConstraintHasBeenApplied(usrPRIRemote.enumConstraintType.Priority)
    End Sub
    Private Sub TSPriorityAuto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSPriorityAuto.Click
        PowerMILLFun.SetRobotAxisPriority(CInt(Me.Address), RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.Auto)
        oPriority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.Auto
        GlobalVariables.oRemote.SetConstraintHasBeenApplied(usrPRIRemote.enumConstraintType.Priority)
    End Sub
    Private Sub TSPriorityStatic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSPriorityStatic.Click
        PowerMILLFun.SetRobotAxisPriority(CInt(Me.Address), RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.Static)
        oPriority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.Static
        GlobalVariables.oRemote.SetConstraintHasBeenApplied(usrPRIRemote.enumConstraintType.Priority)
    End Sub
    Private Sub TSResetAngle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMIResetAngle.Click
        ' Returns this axis limit to its base definition; the value 0 is passed only to satisfy
        ' the call.
        PowerMILLFun.SetRobotAxisLimit(CInt(Me.Address), RobotSimulationLibrary.Enumerators.RobotAxisLimit.ResetToBase, 0)
        GlobalVariables.oRemote.SetConstraintHasBeenApplied(usrPRIRemote.enumConstraintType.AxisLimit)
    End Sub

    Private Sub TSMinAngleValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TSMinAngleValue.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Commas are replaced by periods before conversion with GlobalVariables._nfi, and the
            ' limit is sent only when the text passes IsControlNumberValid.
            If Functions.IsControlNumberValid(CType(sender, ToolStripTextBox)) Then
                PowerMILLFun.SetRobotAxisLimit(CInt(Me.Address), RobotSimulationLibrary.Enumerators.RobotAxisLimit.Minimum, Convert.ToDouble(Me.TSMinAngleValue.Text.Replace(",", "."), GlobalVariables._nfi))
                GlobalVariables.oRemote.SetConstraintHasBeenApplied(usrPRIRemote.enumConstraintType.AxisLimit)
            End If
        End If
    End Sub
    Private Sub TSMaxAngleValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TSMaxAngleValue.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Functions.IsControlNumberValid(CType(sender, ToolStripTextBox)) Then
                PowerMILLFun.SetRobotAxisLimit(CInt(Me.Address), RobotSimulationLibrary.Enumerators.RobotAxisLimit.Maximum, Convert.ToDouble(Me.TSMaxAngleValue.Text.Replace(",", "."), GlobalVariables._nfi))
                GlobalVariables.oRemote.SetConstraintHasBeenApplied(usrPRIRemote.enumConstraintType.AxisLimit)
            End If
        End If
    End Sub

    Private Sub MenuMinLimit_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MenuMinLimit.Opening
        ' Menu captions are translated again each time the menu opens.
        TSMIMaximum.Text = Translations.Translate("Maximum")
        TSMIMinimum.Text = Translations.Translate("Minimum")
        TSMIResetAngle.Text = Translations.Translate("Reset (as *.mtd)")
    End Sub
    Private Sub RobotAxisControl_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged

    End Sub

#End Region
End Class
