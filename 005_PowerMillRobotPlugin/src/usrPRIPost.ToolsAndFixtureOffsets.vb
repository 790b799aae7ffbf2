' Builds the tool and fixture-offset records used by the robot post, using the robot
' configuration, the spindle calibrations and PowerMILL queries, and keeps the before/after
' tool-change markers consistent along the active NC program list. Tools come either straight from
' the tool database or from the default spindle calibration, which turns a tool length into a tool
' workplane. Its rotation is then written as R1..R4 in the robot's tool-data convention. Fixture
' offsets go both ways: one path reads a temporary PowerMILL workplane and expresses an origin
' relative to it, and the other rebuilds a matrix from stored R values using the base-data
' convention. All methods share the Robot, oPRIProject and PowerMILLFun members of the class.
Imports System.Windows.Forms
Imports RobotSimulationLibrary.MathTools.AxisAngles
Imports RobotSimulationLibrary.MathTools
Imports RobotSimulationLibrary.MathObjects


Partial Friend Class usrPRIPost
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Copies the before/after tool-change position of the entry at ControlIndex onto its
    ''' neighbours, up to the nearest LOADTool entry in that direction. Index 0 is never used as the
    ''' source, and an out-of-range index does nothing.
    ''' </summary>
    Private Sub SetBeforeAfterLikeCurrentControl(ControlIndex As Integer)

        If ControlIndex >= 1 AndAlso ControlIndex < PRI_ActiveNCProgramToolPathList.Count Then

            ' CustomAction and LOADTool entries carry no transition position of their own, so
            ' selecting them changes nothing.
            If Not PRI_ActiveNCProgramToolPathList.Item(ControlIndex).ToolpathType = ncEntityContainer.enumNcEntityType.CustomAction AndAlso Not PRI_ActiveNCProgramToolPathList.Item(ControlIndex).ToolpathType = ncEntityContainer.enumNcEntityType.LOADTool Then

                ' The list is refreshed before the entry's TransitionPosition is read, so the
                ' value that gets propagated is the one present after the refresh.
                Refresh_PRI_ActiveNCProgramToolPathList()

                ' For AFTER, the walk runs forward to the next LOADTool, which is excluded.
                ' Example: with [LOAD, A, B, LOAD, C] and index 1 set to AFTER, only B (index 2)
                ' changes, and C keeps its value.
                If PRI_ActiveNCProgramToolPathList.Item(ControlIndex).TransitionPosition = ncToolpath.enumTransitionPosition.AFTERToolChange Then

                    For i = ControlIndex + 1 To PRI_ActiveNCProgramToolPathList.Count - 1

                        If PRI_ActiveNCProgramToolPathList.Item(i).ToolpathType = ncEntityContainer.enumNcEntityType.LOADTool Then

                            Exit For

                        Else

                            PRI_ActiveNCProgramToolPathList.Item(i).TransitionPosition = ncToolpath.enumTransitionPosition.AFTERToolChange

                        End If

                    Next

                Else

                    ' Any value other than AFTER is treated as BEFORE, and the walk runs backward
                    ' to the previous LOADTool. Example: with [LOAD, A, B] and index 2 set to
                    ' BEFORE, index 1 becomes BEFORE and the walk stops at index 0.
                    For i = ControlIndex - 1 To 0 Step -1

                        If PRI_ActiveNCProgramToolPathList.Item(i).ToolpathType = ncEntityContainer.enumNcEntityType.LOADTool Then

                            Exit For

                        Else

                            PRI_ActiveNCProgramToolPathList.Item(i).TransitionPosition = ncToolpath.enumTransitionPosition.BEFOREToolChange

                        End If

                    Next

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Handles the MenuAddNCCommand menu item, whatever the method name says. It appends a new,
    ''' empty custom-action control at the end of the NC flow panel.
    ''' </summary>
    Private Sub ButAddCustomAction_Click(sender As System.Object, e As System.EventArgs) Handles MenuAddNCCommand.Click

        Dim oCustomAction As New ncCustomAction
        FlowLayoutPanelNC.Controls.Add(oCustomAction)

    End Sub

    ''' <summary>
    ''' Linear search of the tool database by number, where the first match wins and no match
    ''' returns Nothing. Position, rotation, diameter and measured length are copied as stored, with
    ''' no conversion to the robot's rotation convention.
    ''' </summary>
    Private Function GetNcToolFromToolDatabase(ToolNumber As Integer) As RobotSimulationLibrary.NcProgram.NcObjects.NCTool
        For Each Tool As RobotSimulationLibrary.RobotConfiguration.Tool In Robot.Configuration.ToolsFromDatabase
            If Tool.Number = ToolNumber Then
                Return New RobotSimulationLibrary.NcProgram.NcObjects.NCTool(Tool.Name, ToolNumber, Tool.X, Tool.Y, Tool.Z, _
                                                                             Tool.R1, Tool.R2, Tool.R3, Tool.R4, Tool.Diameter, Tool.MeasuredLength)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Looks the tool number up in the calibration tool list and converts its measured length into
    ''' a tool workplane through the default spindle calibration. Any exception inside the Try
    ''' returns Nothing, including the unsupported-convention exception thrown below, so callers see
    ''' a failure only as Nothing.
    ''' </summary>
    Private Function GetNcToolFromCalibration_ToolLengthDatabase(ToolNumber As Integer) As RobotSimulationLibrary.NcProgram.NcObjects.NCTool
        Dim DefaultCalibration As RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj
        Dim ToolWorkplaneObj As New RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj.ToolWorkplaneResultObj
        Dim ToolName As String
        Dim ToolFoundInCalibration As Boolean

        Dim SpCalibrations As List(Of RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj) = Robot.Configuration.SpindleCalibrations(True)
        Try
            If SpCalibrations IsNot Nothing AndAlso SpCalibrations.Count > 0 Then
                ' The first calibration is the fallback when none is flagged IsDefault. If several
                ' are flagged, the first flagged one in list order is used.
                DefaultCalibration = SpCalibrations.Item(0)
                For Each oSpindleCalibrationObj As RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj In SpCalibrations
                    If oSpindleCalibrationObj.IsDefault = True Then
                        DefaultCalibration = oSpindleCalibrationObj
                        Exit For
                    End If
                Next

                ToolName = ""
                ToolFoundInCalibration = False
                For Each oTool As RobotSimulationLibrary.RobotConfiguration.Tool In Robot.Configuration.ToolsFromCalibration
                    If oTool.Number = ToolNumber Then
                        ToolName = oTool.Name
                        ToolWorkplaneObj = DefaultCalibration.GetToolWorkplane(oTool.MeasuredLength)
                        ToolFoundInCalibration = True
                        Exit For
                    End If
                Next
                If ToolFoundInCalibration Then
                    Dim R1 As Double
                    Dim R2 As Double
                    Dim R3 As Double
                    Dim R4 As Double
                    ' The tool rotation is written in the robot's tool-data convention. Euler
                    ' takes the workplane's own R1..R3. Quaternion uses all four slots. Axis-angle
                    ' takes the three components derived from the rotation matrix. R4 is 0
                    ' whenever it is unused.
                    Select Case Robot.ToolDataConventionType
                        Case RobotSimulationLibrary.Enumerators.RotaryConventionType.Euler
                            R1 = ToolWorkplaneObj.R1
                            R2 = ToolWorkplaneObj.R2
                            R3 = ToolWorkplaneObj.R3
                            R4 = 0
                        Case RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion
                            Dim oQ As Quaternion = RobotSimulationLibrary.MathTools.GetQuaternionFromMatrix3x3(ToolWorkplaneObj.RotationMatrix)
                            R1 = oQ.Q1
                            R2 = oQ.Q2
                            R3 = oQ.Q3
                            R4 = oQ.Q4
                        Case RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle
                            Dim oAxisAngle As AxisAngle3 = RobotSimulationLibrary.MathTools.AxisAngles.GetAxisAngle3FromMatrix3x3(ToolWorkplaneObj.RotationMatrix)
                            R1 = oAxisAngle.Ax
                            R2 = oAxisAngle.Ay
                            R3 = oAxisAngle.Az
                            R4 = 0
                        Case Else
                            Throw New Exception("GetNcToolFromCalibration_ToolLengthDatabase -> " & CStr(Robot.ToolDataConventionType) & " not supported")
                    End Select
                    ' Diameter and length come from the calibration's workplane result, not from
                    ' the tool record that was found.
                    Return New RobotSimulationLibrary.NcProgram.NcObjects.NCTool(ToolName, ToolNumber, ToolWorkplaneObj.X, ToolWorkplaneObj.Y, ToolWorkplaneObj.Z, _
                                R1, R2, R3, R4, ToolWorkplaneObj.ToolDiameter, ToolWorkplaneObj.ToolLength)
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Same conversion as the calibration lookup, but the tool length is the gauge length of the
    ''' PowerMILL toolpath mapped to this NC toolpath's RobSimFileName. There is no Try here, so an
    ''' unsupported convention raises an exception to the caller instead of returning Nothing.
    ''' </summary>
    Private Function GetNcToolFromCalibration_ToolGaugeLength(ByVal NcToolpath As ncToolpath) As RobotSimulationLibrary.NcProgram.NcObjects.NCTool
        Dim DefaultCalibration As RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj
        Dim ToolWorkplaneObj As New RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj.ToolWorkplaneResultObj
        Dim ToolFoundInCalibration As Boolean

        Dim SpCalibrations As List(Of RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj) = Robot.Configuration.SpindleCalibrations(True)
        If SpCalibrations IsNot Nothing AndAlso SpCalibrations.Count > 0 Then
            DefaultCalibration = SpCalibrations.Item(0)
            For Each oSpindleCalibrationObj As RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj In SpCalibrations
                If oSpindleCalibrationObj.IsDefault = True Then
                    DefaultCalibration = oSpindleCalibrationObj
                    Exit For
                End If
            Next

            'we add the Toolpath's ToolGaugeLength as a Robot Tool.
            ToolWorkplaneObj = New RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj.ToolWorkplaneResultObj
            ToolFoundInCalibration = True
            Dim ToolGaugeLength As String
            ' The string returned here is a toolpath key used for the PowerMILL queries below. An
            ' empty result means no mapping exists and the method returns Nothing.
            ToolGaugeLength = oPRIProject.ToolpathSimulationMap.GetSimulationParentToolpath(NcToolpath.RobSimFileName)
            If ToolGaugeLength = "" Then
                ToolFoundInCalibration = False
            End If

            If ToolFoundInCalibration Then
                Dim oToolGaugeLength As Double
                Dim oToolName As String
                oToolGaugeLength = PowerMILLFun.GetToolpathToolGaugeLength(ToolGaugeLength)
                oToolName = PowerMILLFun.GetToolpathToolName(ToolGaugeLength)
                ToolWorkplaneObj = DefaultCalibration.GetToolWorkplane(oToolGaugeLength)
                'Add ToolDiameter
                ToolWorkplaneObj.ToolDiameter = PowerMILLFun.GetToolpathToolDiameter(ToolGaugeLength)

                Dim R1 As Double
                Dim R2 As Double
                Dim R3 As Double
                Dim R4 As Double
                Select Case Robot.ToolDataConventionType
                    Case RobotSimulationLibrary.Enumerators.RotaryConventionType.Euler
                        R1 = ToolWorkplaneObj.R1
                        R2 = ToolWorkplaneObj.R2
                        R3 = ToolWorkplaneObj.R3
                        R4 = 0
                    Case RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion
                        Dim oQ As Quaternion = RobotSimulationLibrary.MathTools.GetQuaternionFromMatrix3x3(ToolWorkplaneObj.RotationMatrix)
                        R1 = oQ.Q1
                        R2 = oQ.Q2
                        R3 = oQ.Q3
                        R4 = oQ.Q4
                    Case RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle
                        Dim oAxisAngle As AxisAngle3 = RobotSimulationLibrary.MathTools.AxisAngles.GetAxisAngle3FromMatrix3x3(ToolWorkplaneObj.RotationMatrix)
                        R1 = oAxisAngle.Ax
                        R2 = oAxisAngle.Ay
                        R3 = oAxisAngle.Az
                        R4 = 0
                    Case Else
                        Throw New Exception("GetNcToolFromCalibration_ToolLengthDatabase -> " & CStr(Robot.ToolDataConventionType) & " not supported")
                End Select
                ' The tool number comes from the NC toolpath itself, since no tool record is
                ' looked up on this path.
                Return New RobotSimulationLibrary.NcProgram.NcObjects.NCTool(oToolName, NcToolpath.ToolNumber, ToolWorkplaneObj.X, ToolWorkplaneObj.Y, ToolWorkplaneObj.Z, _
                            R1, R2, R3, R4, ToolWorkplaneObj.ToolDiameter, ToolWorkplaneObj.ToolLength)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Copies spindle speed and feedrates from the PowerMILL toolpath mapped to NCToolpath.Name. It
    ''' does nothing when that mapping is empty.
    ''' </summary>
    Private Sub UpdateFeedAndSpeed(ByVal NCToolpath As RobotSimulationLibrary.NcProgram.NcObjects.NCToolpath)
        Dim parentToolpath As String = oPRIProject.ToolpathSimulationMap.GetSimulationParentToolpath(NCToolpath.Name)
        If parentToolpath <> "" Then
            NCToolpath.Points.SpindleSpeed = PowerMILLFun.GetToolpathSpindleSpeed(parentToolpath)
            NCToolpath.Points.Feedrate_Plunge = PowerMILLFun.GetToolpathFeedratePlunge(parentToolpath)
            NCToolpath.Points.Feedrate_Rapid = PowerMILLFun.GetToolpathFeedrateRapidSkim(parentToolpath)
            ' The lead feeds are percentages of other feeds. Ramp lead-in scales the plunge feed,
            ' and lead-in and lead-out scale the cut feed. Example: cut 1000 with a lead-in factor
            ' of 50 gives 500.
            NCToolpath.Points.Feedrate_RampLeadIn = PowerMILLFun.GetToolpathFeedratePlunge(parentToolpath) * (PowerMILLFun.GetToolpathRampLeadInFactor(parentToolpath) / 100)
            NCToolpath.Points.Feedrate_LeadIn = PowerMILLFun.GetToolpathFeedrateCut(parentToolpath) * (PowerMILLFun.GetToolpathLeadInFactor(parentToolpath) / 100)
            NCToolpath.Points.Feedrate_LeadOut = PowerMILLFun.GetToolpathFeedrateCut(parentToolpath) * (PowerMILLFun.GetToolpathLeadOutFactor(parentToolpath) / 100)
            ' A toolpath with several cut feedrates keeps its existing per-point cut feed. The
            ' lead-in and lead-out values above are still based on PowerMILL's single cut feed.
            If Not NCToolpath.Points.IsMultipleFeedrateCut = True Then
                NCToolpath.Points.Feedrate_Cut = PowerMILLFun.GetToolpathFeedrateCut(parentToolpath)
            End If
            ' For imperial projects the feedrates are converted with InchToMm after the
            ' percentages are applied, which gives the same result because the scaling is linear.
            ' Spindle speed is not converted.
            If PowerMILLProject.Units = PowerMILLAutomation.enumUnit.Imperial Then
                NCToolpath.Points.Feedrate_Plunge = InchToMm(NCToolpath.Points.Feedrate_Plunge)
                NCToolpath.Points.Feedrate_Rapid = InchToMm(NCToolpath.Points.Feedrate_Rapid)
                NCToolpath.Points.Feedrate_RampLeadIn = InchToMm(NCToolpath.Points.Feedrate_RampLeadIn)
                NCToolpath.Points.Feedrate_LeadIn = InchToMm(NCToolpath.Points.Feedrate_LeadIn)
                NCToolpath.Points.Feedrate_LeadOut = InchToMm(NCToolpath.Points.Feedrate_LeadOut)
                If Not NCToolpath.Points.IsMultipleFeedrateCut = True Then
                    NCToolpath.Points.Feedrate_Cut = InchToMm(NCToolpath.Points.Feedrate_Cut)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates the configured fixture-offset coordinate system as a temporary PowerMILL workplane,
    ''' reads its matrix and then deletes it. The read has to happen before the delete. Only the
    ''' first workplane whose Type matches is used.
    ''' </summary>
    Private Function GetFixtureOffsetCSWorkplaneMatrix() As WorkplaneMatrix
        Dim PowerMillWorkplaneName As String = ""
        For Each Workplane As RobotSimulationLibrary.RobotConfiguration.Workplane In Robot.Configuration.Workplanes
            If Workplane.Type = Robot.Configuration.FixtureOffsetCoordinateSystem Then
                PowerMillWorkplaneName = PowerMILLFun.CreateRobotWorkplane(Workplane)
                Exit For
            End If
        Next
        Dim ReturnValue As WorkplaneMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix(PowerMillWorkplaneName)
        PowerMILLFun.DeleteWorkplane(PowerMillWorkplaneName)
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Expresses oOrigin relative to the fixture-offset coordinate system and returns it as a
    ''' fixture offset, with R1..R4 in the robot's tool-data convention.
    ''' </summary>
    Private Function GetFixtureOffset(ByVal oName As String, _
                                      ByVal oNumber As Integer, _
                                      ByVal oFixtureOffsetCoordinateSystem As WorkplaneMatrix, _
                                      ByVal oOrigin As WorkplaneMatrix) As RobotSimulationLibrary.NcProgram.NcObjects.NCFixtureOffset
        Dim TempWorkplaneMatrix As WorkplaneMatrix = PowerMILLFun.GetWorkplanesOffsetMatrix(oFixtureOffsetCoordinateSystem, oOrigin)
        Dim FixtureEuler As New EulerAngle
        Dim FixtureQuat As New Quaternion
        Dim FixtureAxisAngle As New AxisAngle4
        ' Returns the Euler angles, and the quaternion and axis-angle objects passed in are read
        ' afterwards as the other two forms of the same rotation.
        FixtureEuler = Robot.GetBaseWorkplaneAngles(TempWorkplaneMatrix.Matrix3x3, FixtureQuat, FixtureAxisAngle)
        Dim R1, R2, R3, R4 As Double
        If Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle Then
            ' Axis-angle is written as a rotation vector, the unit axis times the angle in
            ' radians. Example: axis (0,0,1) at 90 degrees gives (0, 0, 1.5708).
            R1 = FixtureAxisAngle.Vector.X * FixtureAxisAngle.AngleInRadians
            R2 = FixtureAxisAngle.Vector.Y * FixtureAxisAngle.AngleInRadians
            R3 = FixtureAxisAngle.Vector.Z * FixtureAxisAngle.AngleInRadians
            R4 = 0
        ElseIf Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion Then
            R1 = FixtureQuat.Q1
            R2 = FixtureQuat.Q2
            R3 = FixtureQuat.Q3
            R4 = FixtureQuat.Q4
        Else
            R1 = FixtureEuler.R1
            R2 = FixtureEuler.R2
            R3 = FixtureEuler.R3
            R4 = 0
        End If

        Return New RobotSimulationLibrary.NcProgram.NcObjects.NCFixtureOffset(oName, _
                                                                              oNumber, _
                                                                              TempWorkplaneMatrix.Origin.X, _
                                                                              TempWorkplaneMatrix.Origin.Y, _
                                                                              TempWorkplaneMatrix.Origin.Z, _
                                                                              R1, R2, R3, R4, _
                                                                              TempWorkplaneMatrix.Matrix3x3, _
                                                                              oAppConfig.WorkplaneBy3PointsOffset)

    End Function

    ''' <summary>
    ''' Rebuilds a workplane matrix from stored fixture-offset values. This is the reverse direction
    ''' of the offset builder, but here the rotation is interpreted with the robot's base-data
    ''' convention rather than its tool-data convention.
    ''' </summary>
    Private Function GetMatrixFromFixtureOffsetdataUsingRobotConvention(ByVal oFixtureOffset As FixtureOffsets.FixtureOffset) As WorkplaneMatrix
        Dim oMatrix As WorkplaneMatrix
        If Robot.BaseDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion Then
            Dim oQuaternion As New Quaternion
            oQuaternion.Q1 = oFixtureOffset.R1
            oQuaternion.Q2 = oFixtureOffset.R2
            oQuaternion.Q3 = oFixtureOffset.R3
            oQuaternion.Q4 = oFixtureOffset.R4
            oMatrix = New WorkplaneMatrix(oFixtureOffset.X, oFixtureOffset.Y, oFixtureOffset.Z, RobotSimulationLibrary.MathTools.Matrix.GetMatrix3x3FromQuaternion(oQuaternion))
        ElseIf Robot.BaseDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle Then
            ' R1..R3 are taken as a single rotation vector, and R4 is ignored.
            Dim oAxisA3 As New AxisAngle3(New Vector(oFixtureOffset.R1, oFixtureOffset.R2, oFixtureOffset.R3))
            oMatrix = New WorkplaneMatrix(oFixtureOffset.X, oFixtureOffset.Y, oFixtureOffset.Z, RobotSimulationLibrary.MathTools.AxisAngles.GetMatrix3x3FromAxisAngle(oAxisA3))
        Else
            ' Euler is also the fallback for any other convention. R4 is ignored, and the angle
            ' order comes from BaseDataEulerConvention.
            Dim oEuler As New EulerAngle
            oEuler.R1 = oFixtureOffset.R1
            oEuler.R2 = oFixtureOffset.R2
            oEuler.R3 = oFixtureOffset.R3
            oMatrix = New WorkplaneMatrix(oFixtureOffset.X, oFixtureOffset.Y, oFixtureOffset.Z, RobotSimulationLibrary.MathTools.Matrix.GetMatrix3x3FromEulerAngles(oEuler, Robot.BaseDataEulerConvention))
        End If
        Return oMatrix
    End Function

End Class
