' Drives a PowerMILL robot simulation by building macro command strings and sending them through
' GlobalVariables.Pmill. Jogging, feedrate and spindle edits, tape-file and machine-tool import,
' and tool display are single commands or short command sequences. Moving to a PowerMILLSimuPoint
' depends on the JogType: joint moves go to GoToArticularPosition, and cartesian moves go to the
' robot, head or table jog builders. The overload that takes a start point first linearizes the
' path into small steps. It then replays each step through the single-point overload, with
' retries, until a step fails or GlobalStop is raised. Most members read shared state from
' GlobalVariables and PowerMILLProject.Units, and the tool-axis plane routine also updates
' controls on the oRemote form.
Imports System.Math
Imports PowerMILLAutomation
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.Enumerators
Imports RobotSimulationLibrary.MathTools
Imports RobotSimulationLibrary.MathObjects
Imports RobotSimulationLibrary.PowerMILLSimuPoint

Partial Class PowerMILLFun

    ''' <summary>
    ''' Puts the simulation into plane tool-axis mode with (I, J, K) as the constraint reference
    ''' vector. It then syncs the remote panel: the plane button shows as active, all four plane
    ''' radios are enabled, and the axis text boxes can only be edited when RadOther is checked.
    ''' </summary>
    Public Shared Sub SimulateToolDirectionPlane(ByVal I As Double, ByVal J As Double, ByVal K As Double)

        ' The reference vector is set before the mode switches to plane, so the mode takes effect
        ' with the new vector already in place.
        Call SetSimulationStateToolControlToolAxisConstraintReferenceVector(New Vector(I, J, K))
        Call SetSimulationStateToolControlToolAxisConstraintMode(SimulationStateToolControlToolAxisConstraintMode.plane)

        GlobalVariables.oRemote.ButToolAxisFree.Image = My.Resources.resIcon.Free32x40OFF_2
        GlobalVariables.oRemote.ButToolAxisVector.Image = My.Resources.resIcon.Vector32x40OFF_2
        GlobalVariables.oRemote.ButToolAxisPlane.Image = My.Resources.resIcon.ToolAxisPlane32x40ON_1

        GlobalVariables.oRemote.RadXY.Enabled = True
        GlobalVariables.oRemote.RadYZ.Enabled = True
        GlobalVariables.oRemote.RadZX.Enabled = True
        GlobalVariables.oRemote.RadOther.Enabled = True

        GlobalVariables.oRemote.TxtToolAxisAxisI.Enabled = GlobalVariables.oRemote.RadOther.Checked
        GlobalVariables.oRemote.TxtToolAxisAxisJ.Enabled = GlobalVariables.oRemote.RadOther.Checked
        GlobalVariables.oRemote.TxtToolAxisAxisK.Enabled = GlobalVariables.oRemote.RadOther.Checked

        ' The text boxes are filled from the checked radio, not from the I, J, K arguments. XY
        ' shows 0,0,1, YZ shows 1,0,0 and ZX shows 0,1,0. When RadOther is checked, the box text
        ' is left as the user typed it.
        If GlobalVariables.oRemote.RadXY.Checked Then
            GlobalVariables.oRemote.TxtToolAxisAxisI.Text = "0"
            GlobalVariables.oRemote.TxtToolAxisAxisJ.Text = "0"
            GlobalVariables.oRemote.TxtToolAxisAxisK.Text = "1"
        ElseIf GlobalVariables.oRemote.RadYZ.Checked Then
            GlobalVariables.oRemote.TxtToolAxisAxisI.Text = "1"
            GlobalVariables.oRemote.TxtToolAxisAxisJ.Text = "0"
            GlobalVariables.oRemote.TxtToolAxisAxisK.Text = "0"
        ElseIf GlobalVariables.oRemote.RadZX.Checked Then
            GlobalVariables.oRemote.TxtToolAxisAxisI.Text = "0"
            GlobalVariables.oRemote.TxtToolAxisAxisJ.Text = "1"
            GlobalVariables.oRemote.TxtToolAxisAxisK.Text = "0"
        End If

        ' Records the active constraint so other code can tell that plane mode is on without
        ' querying PowerMILL.
        GlobalVariables.oCurrentToolAxisConstraint = ToolAxisConstraint.Plane

    End Sub

    ''' <summary>
    ''' Sends one SIMULATE JOG command. The six linear directions convert the distance to inches
    ''' first when the project is imperial. Roll, pitch and yaw send the angle unchanged. A negative
    ''' direction sends the same keyword with the value negated, so JogPitchNeg with 5 becomes
    ''' "SIMULATE JOG PITCH -5". Values are formatted with the invariant culture so the decimal
    ''' separator is always a dot.
    ''' </summary>
    Public Shared Sub SimulateJog(ByVal JogDirection As JogDirection, ByVal DistanceOrAngle As Double)

        Select Case JogDirection

            Case Enumerators.JogDirection.JogRight

                ' DistanceOrAngle is ByVal, so converting it here changes only the value sent, not
                ' the caller's variable.
                If PowerMILLProject.Units = enumUnit.Imperial Then
                    DistanceOrAngle = MmToInch(DistanceOrAngle)
                End If
                GlobalVariables.Pmill.Execute("SIMULATE JOG RIGHT " & DistanceOrAngle.ToString(GlobalVariables._InvariantCulture))

            Case Enumerators.JogDirection.JogLeft

                If PowerMILLProject.Units = enumUnit.Imperial Then
                    DistanceOrAngle = MmToInch(DistanceOrAngle)
                End If
                GlobalVariables.Pmill.Execute("SIMULATE JOG LEFT " & DistanceOrAngle.ToString(GlobalVariables._InvariantCulture))

            Case Enumerators.JogDirection.JogUp

                If PowerMILLProject.Units = enumUnit.Imperial Then
                    DistanceOrAngle = MmToInch(DistanceOrAngle)
                End If
                GlobalVariables.Pmill.Execute("SIMULATE JOG UP " & DistanceOrAngle.ToString(GlobalVariables._InvariantCulture))

            Case Enumerators.JogDirection.JogDown

                If PowerMILLProject.Units = enumUnit.Imperial Then
                    DistanceOrAngle = MmToInch(DistanceOrAngle)
                End If
                GlobalVariables.Pmill.Execute("SIMULATE JOG DOWN " & DistanceOrAngle.ToString(GlobalVariables._InvariantCulture))

            Case Enumerators.JogDirection.JogOut

                If PowerMILLProject.Units = enumUnit.Imperial Then
                    DistanceOrAngle = MmToInch(DistanceOrAngle)
                End If
                GlobalVariables.Pmill.Execute("SIMULATE JOG OUT " & DistanceOrAngle.ToString(GlobalVariables._InvariantCulture))

            Case Enumerators.JogDirection.JogIn

                If PowerMILLProject.Units = enumUnit.Imperial Then
                    DistanceOrAngle = MmToInch(DistanceOrAngle)
                End If
                GlobalVariables.Pmill.Execute("SIMULATE JOG IN " & DistanceOrAngle.ToString(GlobalVariables._InvariantCulture))

            Case Enumerators.JogDirection.JogRollPos

                GlobalVariables.Pmill.Execute("SIMULATE JOG ROLL " & DistanceOrAngle.ToString(GlobalVariables._InvariantCulture))

            Case Enumerators.JogDirection.JogRollNeg

                ' JogRollNeg sends a roll of the negated angle. JogPitchNeg and JogYawNeg do the
                ' same for pitch and yaw.
                GlobalVariables.Pmill.Execute("SIMULATE JOG ROLL " & (-DistanceOrAngle).ToString(GlobalVariables._InvariantCulture))

            Case Enumerators.JogDirection.JogPitchPos

                GlobalVariables.Pmill.Execute("SIMULATE JOG PITCH " & DistanceOrAngle.ToString(GlobalVariables._InvariantCulture))

            Case Enumerators.JogDirection.JogPitchNeg

                GlobalVariables.Pmill.Execute("SIMULATE JOG PITCH " & (-DistanceOrAngle).ToString(GlobalVariables._InvariantCulture))

            Case Enumerators.JogDirection.JogYawPos

                GlobalVariables.Pmill.Execute("SIMULATE JOG YAW " & DistanceOrAngle.ToString(GlobalVariables._InvariantCulture))

            Case Enumerators.JogDirection.JogYawNeg

                GlobalVariables.Pmill.Execute("SIMULATE JOG YAW " & (-DistanceOrAngle).ToString(GlobalVariables._InvariantCulture))

        End Select

    End Sub

    ''' <summary>
    ''' Each rate is applied only when it is greater than zero, so zero or a negative value leaves
    ''' that PowerMILL rate unchanged. RESET TOOLPATH FEEDRATE runs once, and only if at least one
    ''' rate was edited. For example, Plunge 0, Cut 1000, Skim 0 sends EDIT FRATE '1000' followed by
    ''' a single reset.
    ''' </summary>
    Public Shared Sub EditFeedrates(ByVal Plunge As Double, ByVal Cut As Double, ByVal Skim As Double)

        Dim NeedToReset As Boolean = False
        If Plunge > 0 Then
            GlobalVariables.Pmill.Execute("EDIT PRATE '" & Plunge.ToString(GlobalVariables._InvariantCulture) & "'")
            NeedToReset = True
        End If
        If Cut > 0 Then
            GlobalVariables.Pmill.Execute("EDIT FRATE '" & Cut.ToString(GlobalVariables._InvariantCulture) & "'")
            NeedToReset = True
        End If
        If Skim > 0 Then
            GlobalVariables.Pmill.Execute("EDIT RSPEED '" & Skim.ToString(GlobalVariables._InvariantCulture) & "'")
            NeedToReset = True
        End If

        ' The single reset after all edits applies the new rates to the toolpath without resetting
        ' once per rate.
        If NeedToReset Then
            GlobalVariables.Pmill.Execute("RESET TOOLPATH FEEDRATE")
        End If

    End Sub

    ''' <summary>
    ''' A non-positive speed sends nothing. A positive speed sets RPM and then resets toolpath
    ''' feedrates, so values derived from the spindle speed are recalculated.
    ''' </summary>
    Public Shared Sub EditSpindleSpeed(ByVal SpindleSpeed As Double)

        If SpindleSpeed > 0 Then
            GlobalVariables.Pmill.Execute("EDIT RPM '" & SpindleSpeed.ToString(GlobalVariables._InvariantCulture) & "'")
            GlobalVariables.Pmill.Execute("RESET TOOLPATH FEEDRATE")
        End If

    End Sub

    ''' <summary>
    ''' Builds a SIMULATE TAPE FILE command from the options, then recalculates and applies the
    ''' toolpath safe area. If the file does not exist, nothing is sent and the caller gets no
    ''' signal.
    ''' </summary>
    Public Shared Sub ImportTapefile(ByVal FilePath As String, ByVal AxisType As Enums.CoordinateType, ByVal SkimLinks As OnOffState, ByVal dPlunge As Double, ByVal dCut As Double, ByVal dSkim As Double, ByVal AddPointParameters As Boolean)

        If System.IO.File.Exists(FilePath) Then
            Dim sCoordinateType As String = ""
            ' Cartesian tape data is read as tool-axis positions. Every other coordinate type is
            ' read as machine-axis positions.
            If AxisType = Enums.CoordinateType.Cartesian Then
                sCoordinateType = "TOOL_AXIS"
            Else
                sCoordinateType = "MACHINE_AXIS"
            End If
            Dim sSkimLinks = ""
            Dim sPlunge = ""
            Dim sCut = ""
            Dim sSkim = ""
            ' Plunge, cut and skim values are sent only when skim links are on. When they are off,
            ' those three parts stay empty and just leave extra spaces in the command.
            If SkimLinks = OnOffState.IsOFF Then
                sSkimLinks = "SKIM_LINKS OFF"
            Else
                sSkimLinks = "SKIM_LINKS ON"
                ' Unlike the jog commands, these numbers use the current culture and then swap a
                ' comma for a dot. A value of 1500,5 under a comma-decimal culture is therefore
                ' sent as 1500.5.
                sPlunge = "PLUNGE " & dPlunge.ToString.Replace(",", ".")
                sCut = "CUT " & dCut.ToString.Replace(",", ".")
                sSkim = "SKIM " & dSkim.ToString.Replace(",", ".")
            End If
            Dim sPointParameter = ""
            If AddPointParameters Then
                sPointParameter = "POINT_PARS ON"
            Else
                sPointParameter = "POINT_PARS OFF"
            End If

            ' ACCEPT is appended to the command, and the two SAFEAREA commands must run after the
            ' import, because they work on the toolpath the import has just created.
            GlobalVariables.Pmill.Execute("SIMULATE TAPE FILE '" & FilePath & "' " & sCoordinateType & " " & sSkimLinks & " " & sPlunge & " " & sCut & " " & sSkim & " " & sPointParameter & " ACCEPT")
            GlobalVariables.Pmill.Execute("EDIT TOOLPATH SAFEAREA CALCULATE_DIMENSIONS")
            GlobalVariables.Pmill.Execute("EDIT TOOLPATH SAFEAREA APPLY")

        End If

    End Sub

    ''' <summary>
    ''' Replaces the machine tool in the session. A blank or Nothing path deletes every machine tool
    ''' and returns True. A path to a missing file returns False with a message and leaves the
    ''' current machine tool in place. Otherwise, all machine tools are deleted before the new one
    ''' is imported.
    ''' </summary>
    Public Shared Function ImportMachineTool(ByVal MTDFilePath As String, Optional ByRef ErrorMessage As String = "") As Boolean

        ErrorMessage = ""

        If MTDFilePath Is Nothing OrElse MTDFilePath.Trim = "" Then
            Call GlobalVariables.Pmill.Execute("delete machinetool all")
            Return True
        ElseIf Not System.IO.File.Exists(MTDFilePath) Then
            ErrorMessage = "File not found: " & MTDFilePath
            Return False
        End If

        Call GlobalVariables.Pmill.Execute("delete machinetool all")
        Call GlobalVariables.Pmill.Execute("IMPORT MACHINETOOL '" & MTDFilePath & "'")
        ' ErrorMessage was cleared at the start of the method and is not set by the import
        ' commands.
        If ErrorMessage.Trim = "" Then
            Return True
        End If

        Return False

    End Function
    ''' <summary>
    ''' A blank or Nothing name clears the simulated tool. A name PowerMILL does not know is ignored
    ''' without sending a command, so the previous tool stays active.
    ''' </summary>
    Public Shared Sub SimulateTool(ByVal ToolName As String)

        If ToolName Is Nothing OrElse ToolName.Trim = "" Then
            Call SimulateToolClear()
            Exit Sub
        End If

        If GlobalVariables.Pmill.EntityExists(enumEntityType.Tool, ToolName) Then
            Call GlobalVariables.Pmill.Execute("SIMULATE TOOL '" & ToolName & "'")
        End If

    End Sub

    Public Shared Sub SimulateToolpathClear()
        ' Sends a quoted single space as the toolpath name, which is how the active simulation
        ' toolpath is cleared. SimulateToolClear uses the same pattern for the tool.
        Call GlobalVariables.Pmill.Execute("SIMULATE TOOLPATH "" """)
    End Sub

    Public Shared Sub SimulateToolClear()
        Call GlobalVariables.Pmill.Execute("SIMULATE TOOL "" """)
    End Sub

    ''' <summary>
    ''' A blank name undraws every tool. Otherwise, the named tool is drawn only if it exists in the
    ''' project.
    ''' </summary>
    Public Shared Sub DrawTool(ByVal ToolName As String)

        If ToolName.Trim = "" Then
            Call GlobalVariables.Pmill.Execute("UNDRAW TOOL ALL")
            Exit Sub
        End If

        If GlobalVariables.Pmill.EntityExists(enumEntityType.Tool, ToolName) Then
            Call GlobalVariables.Pmill.Execute("DRAW TOOL '" & ToolName & "'")
        End If

    End Sub

    ''' <summary>
    ''' Display chooses between DRAW and UNDRAW for an existing tool. UNDRAW TOOL ALL is sent only
    ''' when the name is blank and Display is False. A blank name with Display True goes on to the
    ''' existence check instead.
    ''' </summary>
    Public Shared Sub DrawTool(ByVal ToolName As String, ByVal Display As Boolean)

        ' And evaluates both sides, so ToolName.Trim is evaluated even when Display is True.
        If ToolName.Trim = "" And Display = False Then
            Call GlobalVariables.Pmill.Execute("UNDRAW TOOL ALL")
            Exit Sub
        End If

        If GlobalVariables.Pmill.EntityExists(enumEntityType.Tool, ToolName) Then
            If Display Then
                Call GlobalVariables.Pmill.Execute("DRAW TOOL '" & ToolName & "'")
            Else
                Call GlobalVariables.Pmill.Execute("UNDRAW TOOL '" & ToolName & "'")
            End If
        End If

    End Sub


    Public Shared Sub SimulateHome()

        GlobalVariables.Pmill.Execute("SIMULATE HOME")

    End Sub

    ''' <summary>
    ''' Sends one move to a single point and returns whether it succeeded. A Nothing point exits
    ''' with the default Boolean, which is False.
    ''' </summary>
    Public Shared Function GoToPowerMILLPoint(ByVal oPointToGo As RobotSimulationLibrary.PowerMILLSimuPoint, Optional ByVal TypeOfMove As JogType = JogType.JOINT) As Boolean

        If oPointToGo Is Nothing Then Exit Function

        ' Joint moves always report True, because the result of GoToArticularPosition is not
        ' checked here.
        If TypeOfMove = JogType.JOINT Then

            Call GoToArticularPosition(oPointToGo)
            Return True

        ElseIf TypeOfMove = JogType.TCP Then


            ' Robots with external axes are moved using the point's own coordinates plus absolute
            ' external-axis values. Robots without them use GoToCartesianCoordinate.
            If GlobalVariables.Robot.HasExternalAxes Then

                Return GoToCartesianCoordinateWithExternalAxes(oPointToGo)

            Else

                Return GoToCartesianCoordinate(oPointToGo)

            End If

        ElseIf TypeOfMove = JogType.HEAD Then

            Return GoToCartesianCoordinateHEADPosition(oPointToGo)

        ElseIf TypeOfMove = JogType.TABLE Then

            Return GoToCartesianCoordinateTABLEPosition(oPointToGo)


        Else
            ' Any JogType other than JOINT, TCP, HEAD or TABLE throws here rather than returning
            ' False.
            Throw New Exception("GoToPowerMILLPoint --> " & TypeOfMove.ToString & " move not defined")
        End If

    End Function

    ''' <summary>
    ''' Decides whether a move between two points is large enough to need intermediate steps, and
    ''' records which quantity made it so. Joint moves compare only joint 0 and count any
    ''' difference. Cartesian moves check three quantities in order, each against the same
    ''' SmoothingMinValue: position distance, then the angle between tool axes (I,J,K), then the
    ''' angle between orientation vectors (U,V,W). The first one over the threshold decides the
    ''' result.
    ''' </summary>
    Private Shared Function MovementNeedsSmoothing(ByVal oPointToGo As RobotSimulationLibrary.PowerMILLSimuPoint, ByVal oFromPoint As RobotSimulationLibrary.PowerMILLSimuPoint, ByVal DataType As JogType) As PowerMILLFun.structSmoothingResult

        Dim result As New structSmoothingResult
        result.NeedSmoothing = False
        result.SmoothingEntity = structSmoothingResult.enumType.None

        If DataType = JogType.JOINT Then

            'joint movement

            If oPointToGo.JointPositions(0) = oFromPoint.JointPositions(0) Then

                result.NeedSmoothing = False
                result.SmoothingEntity = structSmoothingResult.enumType.None
            Else

                result.NeedSmoothing = True
                result.SmoothingEntity = structSmoothingResult.enumType.Joint
            End If

        Else

            'cartesian movement

            Dim DistanceToCompare = GetDistanceBetween2Points(oFromPoint.X(FromTransformMatrix:=True), oFromPoint.Y(FromTransformMatrix:=True), oFromPoint.Z(FromTransformMatrix:=True), oPointToGo.X(FromTransformMatrix:=True), oPointToGo.Y(FromTransformMatrix:=True), oPointToGo.Z(FromTransformMatrix:=True))

            ' Because distance is checked first, a move that changes both position and tool axis
            ' is reported as Coordinate. The angle checks run only when the distance is within the
            ' threshold.
            If DistanceToCompare > GlobalVariables.SmoothingMinValue Then

                result.NeedSmoothing = True
                result.SmoothingEntity = structSmoothingResult.enumType.Coordinate

            Else


                ' For example, if the two points share the same XYZ but their tool axes differ by
                ' more than SmoothingMinValue, the result is ToolAxis, and the orientation vectors
                ' are not compared.
                Dim ToolAxisAngleToCompare = GetAngleBetweenTwoVectors(oFromPoint.I, oFromPoint.J, oFromPoint.K, oPointToGo.I, oPointToGo.J, oPointToGo.K)

                If ToolAxisAngleToCompare > GlobalVariables.SmoothingMinValue Then

                    result.NeedSmoothing = True
                    result.SmoothingEntity = structSmoothingResult.enumType.ToolAxis
                Else


                    Dim OrientationAngleToCompare = GetAngleBetweenTwoVectors(oFromPoint.U, oFromPoint.V, oFromPoint.W, oPointToGo.U, oPointToGo.V, oPointToGo.W)

                    If OrientationAngleToCompare > SmoothingMinValue Then
                        result.NeedSmoothing = True
                        result.SmoothingEntity = structSmoothingResult.enumType.OrientationVector
                    Else

                        result.NeedSmoothing = False
                        result.SmoothingEntity = structSmoothingResult.enumType.None
                    End If

                End If

            End If

        End If

        Return result

    End Function

    ''' <summary>
    ''' Moves from oFromPoint to oPointToGo in steps, so no single command exceeds MaxJointDistance
    ''' or MaxJointAngle. It returns True only if every step succeeds, and returns False if the
    ''' target is Nothing, a step fails, or GlobalStop is raised.
    ''' </summary>
    Public Shared Function GoToPowerMILLPoint(ByVal oPointToGo As RobotSimulationLibrary.PowerMILLSimuPoint, ByVal oFromPoint As RobotSimulationLibrary.PowerMILLSimuPoint, ByVal DataToSmooth As JogType, ByVal MaxJointDistance As Double, ByVal MaxJointAngle As Double, Optional ByVal ModulateExternals As Boolean = False) As Boolean

        ' GlobalStop is cleared on entry, so a stop requested before this call does not cancel the
        ' new move.
        GlobalVariables.GlobalStop = False

        GlobalVariables.oDEBUG.AddMessage("Position to go: " & oPointToGo.TextLine(), frmDEBUG.EnumDebugType.IsOther)

        ' For a robot with external axes, TABLE moves convert both points into the table attach
        ' point's coordinate system before linearizing, so the steps are interpolated in that
        ' frame. DynamicJogging converts only the start point.
        If GlobalVariables.Robot.HasExternalAxes Then
            If DataToSmooth = JogType.TABLE Then
                If Not oFromPoint Is Nothing Then
                    oFromPoint = TransformPowerMILLPointInTableAttachPointCoordinateSystem(oFromPoint)
                End If
                If Not oPointToGo Is Nothing Then
                    oPointToGo = TransformPowerMILLPointInTableAttachPointCoordinateSystem(oPointToGo)
                End If
            ElseIf DataToSmooth = JogType.DynamicJogging Then
                If Not oFromPoint Is Nothing Then
                    oFromPoint = TransformPowerMILLPointInDynamicTableCoordinateSystem(oFromPoint)
                End If
            End If
        End If


        If oPointToGo Is Nothing Then

            Return False

        ElseIf oFromPoint Is Nothing Then


            Return GoToPowerMILLPoint(oPointToGo, DataToSmooth)

        Else

            GlobalVariables.oDEBUG.AddMessage("Calculating steps...", frmDEBUG.EnumDebugType.IsOther)

            ' The two-point list is expanded into intermediate steps limited by MaxJointDistance
            ' and MaxJointAngle. The loop below
            ' then visits every returned point in order.
            Dim SmoothingPoints =
                JointAngleSmoothing.GetLinearizedPointList(
                    oPowerMILLSimuPointList:=
                        New RobotSimulationLibrary.PowerMILLSimuPointList With
                        {
                            .Points = New List(Of PowerMILLSimuPoint) From {oFromPoint, oPointToGo}
                        },
                    DataToSmooth:=DataToSmooth,
                    MaxLinearValue:=MaxJointDistance,
                    MaxAngularValue:=MaxJointAngle,
                    ModulateExternalRotaryAxes:=ModulateExternals,
                    oPointType:=RobotSimulationLibrary.PowerMILLSimuPoint.enumPointType.LinkMove)


            GlobalVariables.oDEBUG.AddMessage("Number of steps: " & SmoothingPoints.Count, frmDEBUG.EnumDebugType.IsOther)

            ' index follows the position of Point in SmoothingPoints.Points, so that index + 1
            ' gives the next step when a fallback is needed.
            Dim index As Integer = 0

            For Each Point In SmoothingPoints.Points

                ' The stop flag is checked before every step, so a stop takes effect between
                ' commands and never partway through one.
                If GlobalVariables.GlobalStop Then Return False

                ' Each step is tried up to three times. If all three fail and the step is not the
                ' last one, the next step is tried up to three times instead, skipping the failing
                ' one. A failure on the last point has no fallback.
                Dim result = GoToPowerMILLPoint(Point, DataToSmooth)
                If Not result Then result = GoToPowerMILLPoint(Point, DataToSmooth)
                If Not result Then result = GoToPowerMILLPoint(Point, DataToSmooth)
                If Not result Then
                    ' Point is compared by reference with LastPoint, so only the actual final
                    ' element of the list counts as last.
                    If Not Point Is SmoothingPoints.LastPoint Then
                        result = GoToPowerMILLPoint(SmoothingPoints.Points(index + 1), DataToSmooth)
                        If Not result Then result = GoToPowerMILLPoint(SmoothingPoints.Points(index + 1), DataToSmooth)
                        If Not result Then result = GoToPowerMILLPoint(SmoothingPoints.Points(index + 1), DataToSmooth)
                    End If
                End If

                If Not result Then

                    Return False

                Else

                    ' Between successful steps, pending UI messages are processed, which lets the
                    ' display update and lets GlobalStop change while the loop is running.
                    Application.DoEvents()
                End If
                ' If the fallback step succeeded, index still moves by one, so the next iteration
                ' sends that fallback point again as its own step.
                index += 1
            Next

            Return True

        End If


    End Function

    ''' <summary>
    ''' Jogs the table to the point and returns True only when PowerMILL's reply is empty. XYZ come
    ''' from the point's transform matrix and are converted to inches for imperial projects. The
    ''' direction components I,J,K and U,V,W are never unit-converted.
    ''' </summary>
    Public Shared Function GoToCartesianCoordinateTABLEPosition(ByVal oPoint As RobotSimulationLibrary.PowerMILLSimuPoint) As Boolean

        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        If PowerMILLProject.Units = enumUnit.Imperial Then
            X = MmToInch(oPoint.X(FromTransformMatrix:=True))
            Y = MmToInch(oPoint.Y(FromTransformMatrix:=True))
            Z = MmToInch(oPoint.Z(FromTransformMatrix:=True))
        Else
            X = oPoint.X(FromTransformMatrix:=True)
            Y = oPoint.Y(FromTransformMatrix:=True)
            Z = oPoint.Z(FromTransformMatrix:=True)
        End If

        ' XYZ are rounded to 8 decimals and directions to 12. The '#' format drops trailing zeros,
        ' so 12.50000000 becomes "12.5" and 3.000000001 becomes "3". The format has no group
        ' separator, so swapping the comma is enough for comma-decimal cultures.
        Dim sX As String = Round(X, 8).ToString("0.########").Replace(",", ".")
        Dim sY As String = Round(Y, 8).ToString("0.########").Replace(",", ".")
        Dim sZ As String = Round(Z, 8).ToString("0.########").Replace(",", ".")
        Dim sI As String = Round(oPoint.I, 12).ToString("0.############").Replace(",", ".")
        Dim sJ As String = Round(oPoint.J, 12).ToString("0.############").Replace(",", ".")
        Dim sK As String = Round(oPoint.K, 12).ToString("0.############").Replace(",", ".")

        Dim sU As String = Round(oPoint.U, 12).ToString("0.############").Replace(",", ".")
        Dim sV As String = Round(oPoint.V, 12).ToString("0.############").Replace(",", ".")
        Dim sW As String = Round(oPoint.W, 12).ToString("0.############").Replace(",", ".")

        ' ExecuteEx returns PowerMILL's reply. An empty trimmed reply counts as success, and
        ' any text counts as failure.
        Dim CmdReturn As String = GlobalVariables.Pmill.ExecuteEx("SIMULATE JOG TABLE X" & sX & " Y" & sY & " Z" & sZ & " I" & sI & " J" & sJ & " K" & sK & " U" & sU & " V" & sV & " W" & sW, EchoOff:=True).Trim
        If CmdReturn = "" Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Builds the same command as the TABLE version, using the HEAD keyword. XYZ again come from
    ''' the transform matrix, and success again means an empty reply.
    ''' </summary>
    Public Shared Function GoToCartesianCoordinateHEADPosition(ByVal oPoint As RobotSimulationLibrary.PowerMILLSimuPoint) As Boolean

        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        ' Only lengths are converted to inches for imperial projects. Direction vectors are
        ' unit-free.
        If PowerMILLProject.Units = enumUnit.Imperial Then
            X = MmToInch(oPoint.X(FromTransformMatrix:=True))
            Y = MmToInch(oPoint.Y(FromTransformMatrix:=True))
            Z = MmToInch(oPoint.Z(FromTransformMatrix:=True))
        Else
            X = oPoint.X(FromTransformMatrix:=True)
            Y = oPoint.Y(FromTransformMatrix:=True)
            Z = oPoint.Z(FromTransformMatrix:=True)
        End If


        Dim sX As String = Round(X, 8).ToString("0.########").Replace(",", ".")
        Dim sY As String = Round(Y, 8).ToString("0.########").Replace(",", ".")
        Dim sZ As String = Round(Z, 8).ToString("0.########").Replace(",", ".")
        Dim sI As String = Round(oPoint.I, 12).ToString("0.############").Replace(",", ".")
        Dim sJ As String = Round(oPoint.J, 12).ToString("0.############").Replace(",", ".")
        Dim sK As String = Round(oPoint.K, 12).ToString("0.############").Replace(",", ".")

        Dim sU As String = Round(oPoint.U, 12).ToString("0.############").Replace(",", ".")
        Dim sV As String = Round(oPoint.V, 12).ToString("0.############").Replace(",", ".")
        Dim sW As String = Round(oPoint.W, 12).ToString("0.############").Replace(",", ".")
        Dim CmdReturn As String = GlobalVariables.Pmill.ExecuteEx("SIMULATE JOG HEAD X" & sX & " Y" & sY & " Z" & sZ & " I" & sI & " J" & sJ & " K" & sK & " U" & sU & " V" & sV & " W" & sW, EchoOff:=True).Trim
        If CmdReturn = "" Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Jogs the robot TCP and also sets absolute values for each configured external axis. Unlike
    ''' the HEAD and TABLE versions, XYZ are read with FromTransformMatrix False, so the point's own
    ''' coordinates are used rather than the transformed ones.
    ''' </summary>
    Public Shared Function GoToCartesianCoordinateWithExternalAxes(ByVal oPoint As RobotSimulationLibrary.PowerMILLSimuPoint) As Boolean

        Dim X As Double
        Dim Y As Double
        Dim Z As Double

        If PowerMILLProject.Units = enumUnit.Imperial Then
            X = MmToInch(oPoint.X(FromTransformMatrix:=False))
            Y = MmToInch(oPoint.Y(FromTransformMatrix:=False))
            Z = MmToInch(oPoint.Z(FromTransformMatrix:=False))
        Else
            X = oPoint.X(FromTransformMatrix:=False)
            Y = oPoint.Y(FromTransformMatrix:=False)
            Z = oPoint.Z(FromTransformMatrix:=False)
        End If

        Dim sX As String = Round(X, 8).ToString("0.########").Replace(",", ".")
        Dim sY As String = Round(Y, 8).ToString("0.########").Replace(",", ".")
        Dim sZ As String = Round(Z, 8).ToString("0.########").Replace(",", ".")
        Dim sI As String = Round(oPoint.I, 12).ToString("0.############").Replace(",", ".")
        Dim sJ As String = Round(oPoint.J, 12).ToString("0.############").Replace(",", ".")
        Dim sK As String = Round(oPoint.K, 12).ToString("0.############").Replace(",", ".")

        Dim sU As String = Round(oPoint.U, 12).ToString("0.############").Replace(",", ".")
        Dim sV As String = Round(oPoint.V, 12).ToString("0.############").Replace(",", ".")
        Dim sW As String = Round(oPoint.W, 12).ToString("0.############").Replace(",", ".")

        ' Every existing external axis adds its Address, then its value, then a space. Axes that
        ' do not exist add nothing, so the list keeps the E1 to E12 order with gaps closed up. The
        ' trailing space is trimmed when the command is built.
        Dim sExternals As String = ""
        If GlobalVariables.Robot.E1.Exists Then

            Dim vE1 As Double = oPoint.E1

            ' Only linear external axes are converted to inches in imperial projects. A rotary
            ' axis value is an angle and is sent unchanged.
            If PowerMILLProject.Units = enumUnit.Imperial Then
                If GlobalVariables.Robot.E1.AxisType = AxisType.Linear Then
                    vE1 = MmToInch(vE1)
                End If
            End If

            sExternals = sExternals & GlobalVariables.Robot.E1.Address & Round(vE1, 8).ToString("0.########").Replace(",", ".") & " "

        End If
        If GlobalVariables.Robot.E2.Exists Then

            Dim vE2 As Double = oPoint.E2

            If PowerMILLProject.Units = enumUnit.Imperial Then
                If GlobalVariables.Robot.E2.AxisType = AxisType.Linear Then
                    vE2 = MmToInch(vE2)
                End If
            End If

            sExternals = sExternals & GlobalVariables.Robot.E2.Address & Round(vE2, 8).ToString("0.########").Replace(",", ".") & " "
        End If
        If GlobalVariables.Robot.E3.Exists Then

            Dim vE3 As Double = oPoint.E3

            If PowerMILLProject.Units = enumUnit.Imperial Then
                If GlobalVariables.Robot.E3.AxisType = AxisType.Linear Then
                    vE3 = MmToInch(vE3)
                End If
            End If

            sExternals = sExternals & GlobalVariables.Robot.E3.Address & Round(vE3, 8).ToString("0.########").Replace(",", ".") & " "

        End If
        If GlobalVariables.Robot.E4.Exists Then

            Dim vE4 As Double = oPoint.E4

            If PowerMILLProject.Units = enumUnit.Imperial Then
                If GlobalVariables.Robot.E4.AxisType = AxisType.Linear Then
                    vE4 = MmToInch(vE4)
                End If
            End If

            sExternals = sExternals & GlobalVariables.Robot.E4.Address & Round(vE4, 8).ToString("0.########").Replace(",", ".") & " "

        End If

        If GlobalVariables.Robot.E5.Exists Then

            Dim vE5 As Double = oPoint.E5

            If PowerMILLProject.Units = enumUnit.Imperial Then
                If GlobalVariables.Robot.E5.AxisType = AxisType.Linear Then
                    vE5 = MmToInch(vE5)
                End If
            End If

            sExternals = sExternals & GlobalVariables.Robot.E5.Address & Round(vE5, 8).ToString("0.########").Replace(",", ".") & " "

        End If
        If GlobalVariables.Robot.E6.Exists Then

            Dim vE6 As Double = oPoint.E6

            If PowerMILLProject.Units = enumUnit.Imperial Then
                If GlobalVariables.Robot.E6.AxisType = AxisType.Linear Then
                    vE6 = MmToInch(vE6)
                End If
            End If

            sExternals = sExternals & GlobalVariables.Robot.E6.Address & Round(vE6, 8).ToString("0.########").Replace(",", ".") & " "
        End If
        If GlobalVariables.Robot.E7.Exists Then

            Dim vE7 As Double = oPoint.E7

            If PowerMILLProject.Units = enumUnit.Imperial Then
                If GlobalVariables.Robot.E7.AxisType = AxisType.Linear Then
                    vE7 = MmToInch(vE7)
                End If
            End If

            sExternals = sExternals & GlobalVariables.Robot.E7.Address & Round(vE7, 8).ToString("0.########").Replace(",", ".") & " "
        End If
        If GlobalVariables.Robot.E8.Exists Then

            Dim vE8 As Double = oPoint.E8

            If PowerMILLProject.Units = enumUnit.Imperial Then
                If GlobalVariables.Robot.E8.AxisType = AxisType.Linear Then
                    vE8 = MmToInch(vE8)
                End If
            End If

            sExternals = sExternals & GlobalVariables.Robot.E8.Address & Round(vE8, 8).ToString("0.########").Replace(",", ".") & " "
        End If
        If GlobalVariables.Robot.E9.Exists Then

            Dim vE9 As Double = oPoint.E9

            If PowerMILLProject.Units = enumUnit.Imperial Then
                If GlobalVariables.Robot.E9.AxisType = AxisType.Linear Then
                    vE9 = MmToInch(vE9)
                End If
            End If

            sExternals = sExternals & GlobalVariables.Robot.E9.Address & Round(vE9, 8).ToString("0.########").Replace(",", ".") & " "
        End If
        If GlobalVariables.Robot.E10.Exists Then

            Dim vE10 As Double = oPoint.E10

            If PowerMILLProject.Units = enumUnit.Imperial Then
                If GlobalVariables.Robot.E10.AxisType = AxisType.Linear Then
                    vE10 = MmToInch(vE10)
                End If
            End If

            sExternals = sExternals & GlobalVariables.Robot.E10.Address & Round(vE10, 8).ToString("0.########").Replace(",", ".") & " "
        End If
        If GlobalVariables.Robot.E11.Exists Then

            Dim vE11 As Double = oPoint.E11

            If PowerMILLProject.Units = enumUnit.Imperial Then
                If GlobalVariables.Robot.E11.AxisType = AxisType.Linear Then
                    vE11 = MmToInch(vE11)
                End If
            End If

            sExternals = sExternals & GlobalVariables.Robot.E11.Address & Round(vE11, 8).ToString("0.########").Replace(",", ".") & " "

        End If
        If GlobalVariables.Robot.E12.Exists Then

            Dim vE12 As Double = oPoint.E12

            If PowerMILLProject.Units = enumUnit.Imperial Then
                If GlobalVariables.Robot.E12.AxisType = AxisType.Linear Then
                    vE12 = MmToInch(vE12)
                End If
            End If

            sExternals = sExternals & GlobalVariables.Robot.E12.Address & Round(vE12, 8).ToString("0.########").Replace(",", ".") & " "
        End If

        ' EXTERNALABS is always included, even when no external axis exists and the list after it
        ' is empty. As in the other jog builders, any non-empty reply is treated as a failed move.
        Dim CmdReturn As String = GlobalVariables.Pmill.ExecuteEx("SIMULATE JOG ROBOT X" & sX & " Y" & sY & " Z" & sZ & " I" & sI & " J" & sJ & " K" & sK & " U" & sU & " V" & sV & " W" & sW & " EXTERNALABS " & sExternals.Trim, EchoOff:=True).Trim

        If CmdReturn = "" Then
            Return True
        Else
            Return False
        End If

    End Function

End Class
