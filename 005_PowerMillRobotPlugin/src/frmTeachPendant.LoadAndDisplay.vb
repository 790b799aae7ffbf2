' Drives the teach pendant form's display: it switches between the coordinates, program and
' point-parameter panels, prepares the form on load, and refreshes the position, orientation,
' joint and external-axis readouts from the current robot point. Load sets shared state first:
' oMatrix, an empty teach-and-learn memory and the coordinates screen. Only then does it call
' UpdateTeachPendantDisplay. That method transforms the point into the active jog coordinate
' system, converts it for the robot, fills the text boxes, colours values near axis limits, lists
' the point parameters and warns on singular positions. Jog speed properties map the current speed
' level to configured values for the jog handlers.
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.Enumerators
Imports RobotSimulationLibrary.MathObjects

Partial Friend Class frmTeachPendant
    Inherits Form

#Region "Controls behaviours"
    Private Sub ButSwitchScreen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButSwitchScreen.Click
        SwitchToNextScreen()
    End Sub

    ''' <summary>
    ''' The screen cycle depends on teach-and-learn. When it is active, the button alternates
    ''' between Coordinates and Program. When it is not, the order is Coordinates, then
    ''' PointParameters, then back to Coordinates. The PointParameters screen always returns to
    ''' Coordinates, and Program goes to PointParameters when teach-and-learn is off.
    ''' </summary>
    Private Sub SwitchToNextScreen()
        Select Case oCurrentScreen
            Case enumScreen.Coordinates
                If oCurrentlyTeachAndLearnActive Then
                    DisplayScreen(enumScreen.Program)
                Else
                    DisplayScreen(enumScreen.PointParameters)
                End If
            Case enumScreen.Program
                If oCurrentlyTeachAndLearnActive Then
                    DisplayScreen(enumScreen.Coordinates)
                Else
                    DisplayScreen(enumScreen.PointParameters)
                End If
            Case enumScreen.PointParameters
                DisplayScreen(enumScreen.Coordinates)
        End Select

    End Sub

    ''' <summary>
    ''' Each call reattaches all three panels to the left split panel, fills it and hides them, so
    ''' exactly one panel is visible afterwards whatever the earlier layout was.
    ''' </summary>
    Private Sub DisplayScreen(ByVal Screen As enumScreen)
        PnlCoordinates.Parent = SplitContainerMain.Panel1
        PnlCoordinates.Dock = DockStyle.Fill
        PnlCoordinates.Visible = False

        PnlProgram.Parent = SplitContainerMain.Panel1
        PnlProgram.Dock = DockStyle.Fill
        PnlProgram.Visible = False

        PnlPointParameters.Parent = SplitContainerMain.Panel1
        PnlPointParameters.Dock = DockStyle.Fill
        PnlPointParameters.Visible = False

        Select Case Screen
            Case enumScreen.Coordinates
                PnlCoordinates.Visible = True
            Case enumScreen.Program
                PnlProgram.Visible = True
                ' Only the Program case enables the teach-and-learn close button; the other cases
                ' leave its enabled state as it was.
                ButTLClose.Enabled = True
            Case enumScreen.PointParameters
                PnlPointParameters.Visible = True
                ' This must be set before the call below, because DisplayCurrentPointParameters
                ' fills the list only when the current screen is already PointParameters.
                oCurrentScreen = Screen
                DisplayCurrentPointParameters()
        End Select

        ' This sets the screen for the Coordinates and Program cases as well, so later refreshes
        ' know which panel is showing.
        oCurrentScreen = Screen
    End Sub

    ''' <summary>
    ''' Converts the parameter list into a name-to-value dictionary. When names repeat, the first
    ''' one wins: entries ("Speed","10") then ("Speed","20") show only 10. An empty list gives an
    ''' empty dictionary, which the other overload treats like Nothing.
    ''' </summary>
    Friend Sub DisplayCurrentPointParameters(ByVal PointParameterObjListToDisplay As List(Of PowerMILLSimuPoint.PointParameterObj))
        If PointParameterObjListToDisplay Is Nothing Then
            DisplayCurrentPointParameters()
        Else
            Dim oDictionary As New Dictionary(Of String, String)
            For Each oParameter As PowerMILLSimuPoint.PointParameterObj In PointParameterObjListToDisplay
                If Not oDictionary.ContainsKey(oParameter.Name) Then
                    oDictionary.Add(oParameter.Name, oParameter.Value)
                End If
            Next
            DisplayCurrentPointParameters(oDictionary)
        End If
    End Sub

    ''' <summary>
    ''' Always clears the list and disables the delete button, even on other screens, so a stale
    ''' selection cannot be deleted. Rows are added only on the PointParameters screen. With no
    ''' dictionary, or an empty one, they come from the current robot position, and the list stays
    ''' empty if there is none. Otherwise they come from the dictionary's keys in enumeration order.
    ''' </summary>
    Friend Sub DisplayCurrentPointParameters(Optional ByVal DictionaryOfParametersToDisplay As Dictionary(Of String, String) = Nothing)
        ListPointParam.Items.Clear()
        ButPPDelete.Enabled = False
        If oCurrentScreen = enumScreen.PointParameters Then
            If DictionaryOfParametersToDisplay Is Nothing OrElse DictionaryOfParametersToDisplay.Count = 0 Then
                If PowerMILLProject.CurrentRobotPosition(False) Is Nothing Then
                    Exit Sub
                End If
                For Each oParam As PowerMILLSimuPoint.PointParameterObj In PowerMILLProject.CurrentRobotPosition(False).PointParameters
                    Dim oLstViewItem As New ListViewItem(oParam.Name)
                    oLstViewItem.SubItems.Add(oParam.Value)
                    ListPointParam.Items.Add(oLstViewItem)
                Next
            Else
                For Each oParamName As String In DictionaryOfParametersToDisplay.Keys
                    Dim oLstViewItem As New ListViewItem(oParamName)
                    oLstViewItem.SubItems.Add(DictionaryOfParametersToDisplay.Item(oParamName))
                    ListPointParam.Items.Add(oLstViewItem)
                Next
            End If
            ListPointParam.Refresh()
        End If
    End Sub
#End Region

#Region "Behaviour of Keys"
    Private Sub frmTeachPendant_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        SendTabKey(e)
    End Sub

    Private Sub frmTeachPendant_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        RemoveBeep(e)
    End Sub
#End Region

    Private Sub frmTeachPendant_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Using oGraphics As Graphics = CreateGraphics()
            ' On displays whose horizontal DPI differs from 96, the form is drawn without its
            ' background image.
            If oGraphics.DpiX <> 96 Then
                BackgroundImage = Nothing
            End If
        End Using

        ' Records the width of the TCP coordinate panel as the splitter distance when the form
        ' loads.
        ScreenSplitterDistance = PnlCoordTCP.Width
        ' The buttons and menu entry that open the pendant are disabled here, so it cannot be
        ' opened again from those places while this form is loaded.
        oRobotCell.ButTeachPendant.Enabled = False
        oRemote.ButTeachPendant.Enabled = False
        oPRIPost.MenuOpenTeachPendantTransition.Enabled = False
        TranslateMe()
        LabCS.BackColor = ScreenBackColor
        LabInformations.BackColor = ScreenBackColor
        LabUserWorkplaneName.BackColor = ScreenBackColor
        LabOriginWorkplaneName.BackColor = ScreenBackColor
        If PowerMillRobot.GlobalProperties.RTCP Then
            SetRTCPIcon(OnOffState.IsON)
        Else
            SetRTCPIcon(OnOffState.IsOFF)
        End If
        TSSpaceBall.Visible = oAppConfig.SpaceBallEnabled
        TSSpparatorSpaceBall.Visible = oAppConfig.SpaceBallEnabled

        InitializeUsingRobotSettings()
        'Avoid error with TSJOGTypeTool_Click
        oMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix("")
        ' oMatrix has just been read for the global workplane (empty name). Both
        ' TSJOGTypeTool_Click below and the non-HEAD/non-TABLE branch of UpdateTeachPendantDisplay
        ' read it.
        DisplayJogSpeedInformations()

        ' A fresh, empty teach-and-learn memory is created before the button states are computed
        ' from it.
        oTLMemory = New PowerMILLSimuPointList
        UpdateTLButtonStatus()
        ' Shows the coordinates panel and sets oCurrentScreen before any display refresh depends
        ' on it.
        DisplayScreen(enumScreen.Coordinates)

        ' Machines that are not robots lose the teach-and-learn file buttons and the external-axis
        ' lock option. External axes are then never locked while jogging.
        If Not Robot.IsARobot Then
            ButTLNew.Visible = False
            ButTLOpen.Visible = False
            ButTLClose.Visible = False
            ButTLSave.Visible = False
            LockExternalAxisWhileJogging = False
            TSLockExternalAxes.Visible = False
        End If
        ' Calls the tool jog-type handler directly so the form starts in tool jog mode with its
        ' labels and state applied, as if the user had clicked it.
        TSJOGTypeTool_Click(sender, e)
        LabUserWorkplaneName.Text = Translate("Global transform")
        ' Keeps the text shown now so later updates can compare against the last displayed
        ' workplane name.
        oLastLabUserWorkplaneNameDisplayed = LabUserWorkplaneName.Text
        LabOriginWorkplaneName.Text = Translate("Global transform")

        TSMachineToolSpace.Text = Translate("Machine tool space")

        '* Move result labels to a more spaced position
        BoxRobotA1A3.Top = BoxTCPMove.Top
        BoxRobotA1A3.Left = BoxTCPMove.Left
        BoxRobotE1E3.Top = BoxTCPMove.Top
        BoxRobotE1E3.Left = BoxTCPMove.Left
        BoxRobotE7E9.Top = BoxTCPMove.Top
        BoxRobotE7E9.Left = BoxTCPMove.Left
        ' The A1-A3, E1-E3 and E7-E9 boxes now sit exactly over the TCP move box, and the A4-A6,
        ' E4-E6 and E10-E12 boxes sit over the TCP rotate box.
        BoxRobotA4A6.Top = BoxTCPRotate.Top
        BoxRobotA4A6.Left = BoxTCPRotate.Left
        BoxRobotE4E6.Top = BoxTCPRotate.Top
        BoxRobotE4E6.Left = BoxTCPRotate.Left
        BoxRobotE10E12.Top = BoxTCPRotate.Top
        BoxRobotE10E12.Left = BoxTCPRotate.Left

        ' This runs before IsTeachPendantOpen is set to True, so this first refresh reads
        ' CurrentRobotPosition(True). Later refreshes with no argument read
        ' CurrentRobotPosition(False).
        UpdateTeachPendantDisplay()

        PowerMillRobot.IsTeachPendantOpen = True

    End Sub

    ''' <summary>
    ''' Refreshes every readout from oPMPoint, or from the project's current robot position when
    ''' none is given, and stores the chosen point in oCurrentPowerMILLSimuPoint. If no point can be
    ''' found, nothing on the form changes.
    ''' </summary>
    Public Sub UpdateTeachPendantDisplay(Optional ByVal oPMPoint As PowerMILLSimuPoint = Nothing)
        If oPMPoint Is Nothing Then
            If PowerMillRobot.IsTeachPendantOpen Then
                oCurrentPowerMILLSimuPoint = PowerMILLProject.CurrentRobotPosition(False)
            Else
                oCurrentPowerMILLSimuPoint = PowerMILLProject.CurrentRobotPosition(True)
            End If
        Else
            oCurrentPowerMILLSimuPoint = oPMPoint
        End If

        If oCurrentPowerMILLSimuPoint IsNot Nothing Then
            Dim oPM_NewPoint As PowerMILLSimuPoint
            ' The point is first expressed in the jog coordinate system. HEAD converts it into the
            ' static robot frame and TABLE into the dynamic table frame. Every other mode rebuilds
            ' the point from its text line using oMatrix.
            If JogCoordinateSystem = Jog.HEAD Then
                'The initial PPoint is in HEAD_WP coordinate system
                '    => Transform the CL in static coordinate system before Setting in the Label
                oPM_NewPoint = PowerMILLFun.TransformPowerMILLPointInStaticRobotCoordinateSystem(oCurrentPowerMILLSimuPoint)
            ElseIf JogCoordinateSystem = Jog.TABLE Then
                oPM_NewPoint = PowerMILLFun.TransformPowerMILLPointInDynamicTableCoordinateSystem(oCurrentPowerMILLSimuPoint)
            Else
                oPM_NewPoint = New PowerMILLSimuPoint(oCurrentPowerMILLSimuPoint.TextLine(False), oMatrix, Nothing, False)
            End If

            Dim oNewPoint As PRIPostRobotPoint = Nothing
            ' Without a post-processor, or in HEAD and TABLE modes, the conversion always applies
            ' the CS2-to-CS3 transform. Otherwise the transform is skipped exactly when the
            ' post-processor's multiaxis coordinate transform is disabled.
            If Robot.PostProcessor Is Nothing Or JogCoordinateSystem = Jog.HEAD Or JogCoordinateSystem = Jog.TABLE Then
                'No premise
                oNewPoint = Robot.ConvertPowerMILLPointToPRIPostPoint(oPM_NewPoint, False)
            Else
                'Get "Old" or "New (PRIPost V2)" position mode
                Dim NoCS2toCS3Transform As Boolean = Not Robot.PostProcessor.MultiaxisCoordinateTransform.IsEnabled
                oNewPoint = Robot.ConvertPowerMILLPointToPRIPostPoint(oPM_NewPoint, NoCS2toCS3Transform)
            End If

            ' Cartesian values come from the converted post-processor point and are shown with
            ' three decimals.
            TxtCoordPositionX.Text = Format(oNewPoint.X, "0.000")
            TxtCoordPositionY.Text = Format(oNewPoint.Y, "0.000")
            TxtCoordPositionZ.Text = Format(oNewPoint.Z, "0.000")

            TxtCoordPositionX.Refresh()
            TxtCoordPositionY.Refresh()
            TxtCoordPositionZ.Refresh()

            '*** Update Orientation labels and results ***
            '* Update labels

            LabCoordPositionR1.Text = GetRobotRotationsUsingCurrentConvention(Rotations.R1, Enums.ToolBase.Tool)
            ' Each rotation label is fetched for the tool using the current rotary convention, so
            ' the captions match the values written below.
            LabCoordPositionR2.Text = GetRobotRotationsUsingCurrentConvention(Rotations.R2, Enums.ToolBase.Tool)
            LabCoordPositionR3.Text = GetRobotRotationsUsingCurrentConvention(Rotations.R3, Enums.ToolBase.Tool)
            LabCoordPositionR4.Text = GetRobotRotationsUsingCurrentConvention(Rotations.R4, Enums.ToolBase.Tool)

            '* Update results

            'based on PRIPost guess
            If GlobalVariables.oAppConfig.TeachPendantRotaryConvention = Enums.RotaryConvention.EulerZYXr Then
                ' With the EulerZYXr teach pendant convention, the values are shown exactly as the
                ' converted point holds them. A quaternion uses four values with six decimals and
                ' R4 visible. Axis-angle uses three values with six decimals. Any other convention
                ' uses three values with three decimals. The last two hide R4.
                If Robot.ToolDataConventionType = RotaryConventionType.Quaternion Then
                    TxtCoordPositionR1.Text = Format(oNewPoint.Q1, "0.000000")
                    TxtCoordPositionR2.Text = Format(oNewPoint.Q2, "0.000000")
                    TxtCoordPositionR3.Text = Format(oNewPoint.Q3, "0.000000")
                    TxtCoordPositionR4.Text = Format(oNewPoint.Q4, "0.000000")
                    TxtCoordPositionR4.Visible = True

                ElseIf Robot.ToolDataConventionType = RotaryConventionType.AxisAngle Then
                    TxtCoordPositionR1.Text = Format(oNewPoint.R1, "0.000000")
                    TxtCoordPositionR2.Text = Format(oNewPoint.R2, "0.000000")
                    TxtCoordPositionR3.Text = Format(oNewPoint.R3, "0.000000")
                    TxtCoordPositionR4.Text = ""
                    TxtCoordPositionR4.Visible = False

                Else
                    TxtCoordPositionR1.Text = Format(oNewPoint.R1, "0.000")
                    TxtCoordPositionR2.Text = Format(oNewPoint.R2, "0.000")
                    TxtCoordPositionR3.Text = Format(oNewPoint.R3, "0.000")
                    TxtCoordPositionR4.Text = ""
                    TxtCoordPositionR4.Visible = False

                End If
                'based on RobotDyn guess
            Else
                ' For any other teach pendant convention, a rotation matrix is rebuilt from the
                ' point in the robot's tool-data convention. The matrix is inverted for
                ' quaternions and Euler angles but not for axis-angle. ZYX Euler angles are then
                ' extracted from it.
                Dim oMatrix3x3 As Matrix3x3
                If Robot.ToolDataConventionType = RotaryConventionType.Quaternion Then
                    Dim oQuaternion As New Quaternion(oNewPoint.Q1, oNewPoint.Q2, oNewPoint.Q3, oNewPoint.Q4)
                    oMatrix3x3 = MathTools.Matrix.GetMatrix3x3FromQuaternion(oQuaternion)
                    oMatrix3x3 = MathTools.Matrix.GetInvertMatrix(oMatrix3x3)

                ElseIf Robot.ToolDataConventionType = RotaryConventionType.AxisAngle Then
                    Dim oAxisAngle As New AxisAngle3(oNewPoint.R1, oNewPoint.R2, oNewPoint.R3)
                    oMatrix3x3 = MathTools.AxisAngles.GetMatrix3x3FromAxisAngle(oAxisAngle)
                Else
                    Dim oZYX As New EulerAngle(oNewPoint.R1, oNewPoint.R2, oNewPoint.R3)
                    oMatrix3x3 = MathTools.Matrix.GetMatrix3x3FromEulerAngles(oZYX, Robot.ToolDataEulerConvention)
                    oMatrix3x3 = MathTools.Matrix.GetInvertMatrix(oMatrix3x3)
                End If

                Dim oResultingZYX As EulerAngle = MathTools.GetEulerAngles(MathTools.EulerAngles.enumEulerConvention.ZYX, oMatrix3x3, True)
                ' The extracted angles are in radians and are shown in degrees, for example R1 =
                ' π/2 displays as 90.000.
                TxtCoordPositionR1.Text = Format(oResultingZYX.R1 / Math.PI * 180, "0.000")
                TxtCoordPositionR2.Text = Format(oResultingZYX.R2 / Math.PI * 180, "0.000")
                TxtCoordPositionR3.Text = Format(oResultingZYX.R3 / Math.PI * 180, "0.000")
                TxtCoordPositionR4.Text = ""
                TxtCoordPositionR4.Visible = False

            End If

            LabCoordPositionR1.Refresh()
            LabCoordPositionR2.Refresh()
            LabCoordPositionR3.Refresh()
            LabCoordPositionR4.Refresh()

            TxtCoordPositionR1.Refresh()
            TxtCoordPositionR2.Refresh()
            TxtCoordPositionR3.Refresh()
            TxtCoordPositionR4.Refresh()


            ' Joint values come from the transformed PowerMILL point, not from the converted
            ' post-processor point used for the Cartesian readout.
            TxtA1.Text = Format(oPM_NewPoint.A1, "0.000")
            TxtA2.Text = Format(oPM_NewPoint.A2, "0.000")
            ' With linked A2/A3 motion, the displayed A3 is A3 − A2·sens. For A3 = 10 and A2 = 20,
            ' sens = 1 shows −10.000 and sens = −1 shows 30.000. The limit colouring below still
            ' tests the unadjusted A3.
            If Robot.Configuration.LinkedMotionA2A3 Then
                Dim sens = RobotSimulationLibrary.PublicFunctions.GetRobotLinkedMotionDirection(Robot)
                Dim oA3JointLinkedForVarDisplay As Double = oPM_NewPoint.A3 + (oPM_NewPoint.A2 * sens * (-1))
                TxtA3.Text = Format(oA3JointLinkedForVarDisplay, "0.000")
            Else
                TxtA3.Text = Format(oPM_NewPoint.A3, "0.000")
            End If
            TxtA4.Text = Format(oPM_NewPoint.A4, "0.000")
            TxtA5.Text = Format(oPM_NewPoint.A5, "0.000")
            TxtA6.Text = Format(oPM_NewPoint.A6, "0.000")

            SetAxisLimitColor(Robot.A1, oPM_NewPoint.A1, TxtA1)
            SetAxisLimitColor(Robot.A2, oPM_NewPoint.A2, TxtA2)
            SetAxisLimitColor(Robot.A3, oPM_NewPoint.A3, TxtA3)
            SetAxisLimitColor(Robot.A4, oPM_NewPoint.A4, TxtA4)
            SetAxisLimitColor(Robot.A5, oPM_NewPoint.A5, TxtA5)
            SetAxisLimitColor(Robot.A6, oPM_NewPoint.A6, TxtA6)

            TxtA1.Refresh()
            TxtA2.Refresh()
            TxtA3.Refresh()
            TxtA4.Refresh()
            TxtA5.Refresh()
            TxtA6.Refresh()

            ' One set of six boxes serves both external axis groups. The radio button decides
            ' whether E1-E6 or E7-E12 fill them, together with the matching axis limits.
            If Robot.HasExternalAxes Then
                If RadDisplayE1E6.Checked Then
                    TxtE1E7.Text = Format(oPM_NewPoint.E1, "0.000")
                    TxtE2E8.Text = Format(oPM_NewPoint.E2, "0.000")
                    TxtE3E9.Text = Format(oPM_NewPoint.E3, "0.000")
                    TxtE4E10.Text = Format(oPM_NewPoint.E4, "0.000")
                    TxtE5E11.Text = Format(oPM_NewPoint.E5, "0.000")
                    TxtE6E12.Text = Format(oPM_NewPoint.E6, "0.000")
                    SetAxisLimitColor(Robot.E1, oPM_NewPoint.E1, TxtE1E7)
                    SetAxisLimitColor(Robot.E2, oPM_NewPoint.E2, TxtE2E8)
                    SetAxisLimitColor(Robot.E3, oPM_NewPoint.E3, TxtE3E9)
                    SetAxisLimitColor(Robot.E4, oPM_NewPoint.E4, TxtE4E10)
                    SetAxisLimitColor(Robot.E5, oPM_NewPoint.E5, TxtE5E11)
                    SetAxisLimitColor(Robot.E6, oPM_NewPoint.E6, TxtE6E12)

                Else
                    TxtE1E7.Text = Format(oPM_NewPoint.E7, "0.000")
                    TxtE2E8.Text = Format(oPM_NewPoint.E8, "0.000")
                    TxtE3E9.Text = Format(oPM_NewPoint.E9, "0.000")
                    TxtE4E10.Text = Format(oPM_NewPoint.E10, "0.000")
                    TxtE5E11.Text = Format(oPM_NewPoint.E11, "0.000")
                    TxtE6E12.Text = Format(oPM_NewPoint.E12, "0.000")
                    SetAxisLimitColor(Robot.E7, oPM_NewPoint.E7, TxtE1E7)
                    SetAxisLimitColor(Robot.E8, oPM_NewPoint.E8, TxtE2E8)
                    SetAxisLimitColor(Robot.E9, oPM_NewPoint.E9, TxtE3E9)
                    SetAxisLimitColor(Robot.E10, oPM_NewPoint.E10, TxtE4E10)
                    SetAxisLimitColor(Robot.E11, oPM_NewPoint.E11, TxtE5E11)
                    SetAxisLimitColor(Robot.E12, oPM_NewPoint.E12, TxtE6E12)

                End If
                TxtE1E7.Refresh()
                TxtE2E8.Refresh()
                TxtE3E9.Refresh()
                TxtE4E10.Refresh()
                TxtE5E11.Refresh()
                TxtE6E12.Refresh()

            End If

            ' The listed parameters are those of the untransformed current point, and they appear
            ' only if the PointParameters screen is showing.
            DisplayCurrentPointParameters(oCurrentPowerMILLSimuPoint.PointParameters)

            ' All three singularity checks (wrist, elbow, alignment) always run, each with its own
            ' configured tolerances. Any one of them returning True shows the warning. Non-robot
            ' machines and non-singular positions clear the information line.
            If Robot.IsARobot Then
                'Manage singularity
                '-------------------------
                Dim oIsSingularity As Boolean = False
                Dim WristSide As SingularityChecking.enumWristSide
                Dim ElbowSide As SingularityChecking.enumElbowSide
                Dim AlignmentSide As SingularityChecking.enumAlignmentSide

                If SingularityChecking.IsWristSingularityPoint(Robot, oPM_NewPoint, oAppConfig.SingularityWristAngleTolerance, WristSide) Then
                    oIsSingularity = True
                End If

                If SingularityChecking.IsElbowSingularityPoint(Robot, oPM_NewPoint, oAppConfig.SingularityElbowAngleTolerance, ElbowSide) Then
                    oIsSingularity = True
                End If

                If SingularityChecking.IsAlignmentSingularityPoint(Robot, oPM_NewPoint, oAppConfig.SingularityAlignXDistanceTolerance, oAppConfig.SingularityAlignAngleTolerance, AlignmentSide) Then
                    oIsSingularity = True
                End If

                If oIsSingularity Then
                    DisplayInformation(Translate("WARNING: Singular position"), True)
                Else
                    DisplayInformation("", False)
                End If
            Else
                DisplayInformation("", False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Colours a value red when it lies within the configured tolerance of either axis limit, or
    ''' beyond it. Rotary axes use the angle tolerance and all other types use the linear one. For
    ''' example, with Min −170 and tolerance 2, a value of −168.5 gives −170.5 ≤ −170 and turns red.
    ''' A missing axis leaves the box untouched.
    ''' </summary>
    Private Sub SetAxisLimitColor(oAxis As MachineToolDefinition.MachineAxis, AxisValue As Double, TextBoxLabel As TextBox)
        If oAxis Is Nothing Then
            Return
        End If
        Dim Tolerance As Double = 0
        If oAxis.AxisType = AxisType.Rotary Then
            Tolerance = oAppConfig.AxesLimitsAngleTolerance
        Else
            Tolerance = oAppConfig.AxesLimitsLinearTolerance
        End If
        If AxisValue - Tolerance <= oAxis.Min Then
            TextBoxLabel.ForeColor = Color.Red
        ElseIf AxisValue + Tolerance >= oAxis.Max Then
            TextBoxLabel.ForeColor = Color.Red
        Else
            ' ForeColor is written only when it changes, so repeated refreshes do not reassign an
            ' unchanged colour.
            If TextBoxLabel.ForeColor <> Color.Black Then
                TextBoxLabel.ForeColor = Color.Black
            End If

        End If
    End Sub


    ''' <summary>
    ''' Returns the configured linearisation value for the current jog speed level. A level outside
    ''' Speed1 to Speed5 leaves temp at its default and returns 0.
    ''' </summary>
    Private ReadOnly Property JogSpeedSmoothing(ByVal Type As RobotSimulationLibrary.Enumerators.RobotMoveType) As Double
        Get
            Dim temp As Double
            Select Case oCurrentJogSpeed
                Case Enumerators.JogSpeed.Speed1
                    temp = oAppConfig.TeachPendantSpeed1Linearisation

                Case Enumerators.JogSpeed.Speed2
                    temp = oAppConfig.TeachPendantSpeed2Linearisation
                Case Enumerators.JogSpeed.Speed3
                    temp = oAppConfig.TeachPendantSpeed3Linearisation
                Case Enumerators.JogSpeed.Speed4
                    temp = oAppConfig.TeachPendantSpeed4Linearisation
                Case Enumerators.JogSpeed.Speed5
                    temp = oAppConfig.TeachPendantSpeed5Linearisation
            End Select
            Return temp
        End Get
    End Property
    ''' <summary>
    ''' Exposes the current jog speed level to other code without allowing it to be changed.
    ''' </summary>
    Friend ReadOnly Property JogSpeedState As Enumerators.JogSpeed
        Get
            Return oCurrentJogSpeed
        End Get
    End Property

    ''' <summary>
    ''' Picks the configured jog speed for the current level. Linear axes get the linear value and
    ''' any other axis type gets the rotary value. An unmatched level returns 0.
    ''' </summary>
    Private ReadOnly Property JogSpeed(ByVal Type As AxisType) As Double
        Get
            Dim temp As Double
            Select Case oCurrentJogSpeed
                Case Enumerators.JogSpeed.Speed1
                    If Type = Enumerators.AxisType.Linear Then
                        temp = oAppConfig.TeachPendantSpeed1Linear
                    Else
                        temp = oAppConfig.TeachPendantSpeed1Rotary
                    End If

                Case Enumerators.JogSpeed.Speed2
                    If Type = Enumerators.AxisType.Linear Then
                        temp = oAppConfig.TeachPendantSpeed2Linear
                    Else
                        temp = oAppConfig.TeachPendantSpeed2Rotary
                    End If
                Case Enumerators.JogSpeed.Speed3
                    If Type = Enumerators.AxisType.Linear Then
                        temp = oAppConfig.TeachPendantSpeed3Linear
                    Else
                        temp = oAppConfig.TeachPendantSpeed3Rotary
                    End If
                Case Enumerators.JogSpeed.Speed4
                    If Type = Enumerators.AxisType.Linear Then
                        temp = oAppConfig.TeachPendantSpeed4Linear
                    Else
                        temp = oAppConfig.TeachPendantSpeed4Rotary
                    End If
                Case Enumerators.JogSpeed.Speed5
                    If Type = Enumerators.AxisType.Linear Then
                        temp = oAppConfig.TeachPendantSpeed5Linear
                    Else
                        temp = oAppConfig.TeachPendantSpeed5Rotary
                    End If
            End Select
            Return temp
        End Get
    End Property
#Region "Events of Jog buttons"

#Region "TCP buttons"

    ''' <summary>
    ''' Handles pressing the X+ jog button; the motion depends on the jog coordinate system. Tool
    ''' jogging, and head jogging in robot space, jog the TCP up when the part is on the table and
    ''' down otherwise. Head jogging in machine tool space moves the tool along +X, and table
    ''' jogging moves the table along +X. The user, world and robot modes move along +X of the user
    ''' jog workplane, the global workplane (empty name), or the workplane named in the robot cell's
    ''' origin box.
    ''' </summary>
    Private Sub ButJogUp_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ButXPos.MouseDown
        Try
            Select Case JogCoordinateSystem
                Case Jog.TCPTool
                    If Robot.Configuration.PartPosition = Enumerators.PartPosition.Table Then
                        JogTCP(JogDirection.JogUp, JogSpeed(AxisType.Linear))
                    Else
                        JogTCP(JogDirection.JogDown, JogSpeed(AxisType.Linear))
                    End If
                Case Jog.HEAD
                    If oCurrentRobotSpace = RobotSpace.Robot Then
                        If Robot.Configuration.PartPosition = Enumerators.PartPosition.Table Then
                            JogTCP(JogDirection.JogUp, JogSpeed(AxisType.Linear))
                        Else
                            JogTCP(JogDirection.JogDown, JogSpeed(AxisType.Linear))
                        End If
                    Else
                        JogMoveTOOLInMachineToolSpace(XYZ.X, Direction.Positive, JogSpeed(AxisType.Linear))
                    End If

                Case Jog.TABLE
                    JogMoveTABLE(XYZ.X, Direction.Positive, JogSpeed(AxisType.Linear))

                Case Jog.TCPUser
                    JogMoveAlongWorkplane(UserJOGWorkplane, XYZ.X, Direction.Positive)

                Case Jog.TCPWorld
                    JogMoveAlongWorkplane("", XYZ.X, Direction.Positive)

                Case Jog.TCPRobot
                    JogMoveAlongWorkplane(oRobotCell.CboRobotOrigin.Text, XYZ.X, Direction.Positive)

            End Select

        Catch ex As Exception
            ' A failed jog is reported on the pendant's information line rather than raised to the
            ' caller.
            DisplayInformation(ex.Message, True)
        End Try
    End Sub
#End Region


#End Region

End Class
