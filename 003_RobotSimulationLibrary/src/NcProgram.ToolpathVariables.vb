' Fills a robot program text template by replacing `!Name!` tokens with values for one output
' point. The values come from the global robot and its post-processor, the current, previous and
' next toolpath, the current point, and the shared `Arc_Start`, `Arc_Mid` and `Arc_End` points.
' Tokens are replaced in a fixed order on one `StringBuilder`, and that order matters. Values with
' no available source are blanked, while tokens for a point that fails to convert are left in
' place. Point parameters take precedence over their post-processor init values, and whatever
' tokens survive go to `ReplaceCommonVariables` at the end. The method throws when the current
' point is part of an arc and its three arc points give an invalid arc.
Imports System.Text
Imports RobotSimulationLibrary.NcProgram.NcObjects

Partial Public Class NcProgram

#Region "Methods"

    ''' <summary>
    ''' Returns the input text with every token it knows replaced; tokens it has no value for stay
    ''' in the text. Any of the three toolpath arguments and `PMPoint` may be Nothing, and each is
    ''' checked before use. `GlobalVariables.oRobot` and its `PostProcessor` are read unchecked
    ''' throughout, so both must be set before this is called. The arc points are not parameters:
    ''' the shared `Arc_Start`, `Arc_Mid` and `Arc_End` are read as they stand at call time.
    ''' </summary>
    Friend Shared Function ReplaceToolpathVariables(ByVal sInputString As String, ByVal oNCToolpath As NCToolpath, ByVal oNCToolpathPrevious As NCToolpath, ByVal oNCToolpathNext As NCToolpath, ByVal PMPoint As PowerMILLSimuPoint) As String
        ' `StringBuilder.Replace` changes the builder in place, returns the same instance, and
        ' replaces every occurrence with an ordinal, case-sensitive match. Because each token is
        ' enclosed in `!` on both sides, one token is never a substring of another. For example,
        ' `!Arc.Center.X!` does not match inside `!Arc.Center.X.Relative!`, so the order of these
        ' lines never cuts a longer token short.
        Dim sString As Text.StringBuilder = New Text.StringBuilder(sInputString)

        ' Axis counts are written as plain integers with no formatting.
        sString = sString.Replace("!Robot.NumberOfAxes!", RobotSimulationLibrary.GlobalVariables.oRobot.NumberOfRobotAxes.ToString)
        sString = sString.Replace("!Robot.NumberOfExternalAxes!", RobotSimulationLibrary.GlobalVariables.oRobot.NumberOfExternalAxes.ToString)
        ' The total is the robot axis count plus the external axis count, so a six-axis robot with
        ' two external axes gives "8".
        sString = sString.Replace("!Robot.TotalNumberOfAxes!", (RobotSimulationLibrary.GlobalVariables.oRobot.NumberOfRobotAxes + RobotSimulationLibrary.GlobalVariables.oRobot.NumberOfExternalAxes).ToString)
        ' The comma-to-period replace keeps a period decimal separator under cultures that write
        ' decimals with a comma, so "2,5" becomes "2.5". The same idiom is used on every raw
        ' `ToString` number below.
        sString = sString.Replace("!Split.RetractDistance!", GlobalVariables.oRobot.PostProcessor.SplitRetractDistance.ToString.Replace(",", "."))

        ' The multiaxis coordinate transform flag is written as "1" when enabled and "0"
        ' otherwise, never as True or False.
        If GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.IsEnabled = True Then
            sString = sString.Replace("!CoordinateTransform.Enabled!", "1")
        Else
            sString = sString.Replace("!CoordinateTransform.Enabled!", "0")
        End If

        If oNCToolpath IsNot Nothing Then

            ' The three known file types get fixed words. Any other value falls through to the
            ' enum's own `ToString`, which gives the member name.
            Select Case oNCToolpath.FileType

                Case NcProgram.NcObjects.NCToolpath.enumFileType.Home
                    sString = sString.Replace("!NCProgram.Object.Type!", "Home")

                Case NcProgram.NcObjects.NCToolpath.enumFileType.Toolpath
                    sString = sString.Replace("!NCProgram.Object.Type!", "Toolpath")

                Case NcProgram.NcObjects.NCToolpath.enumFileType.Transition
                    sString = sString.Replace("!NCProgram.Object.Type!", "Transition")

                Case Else
                    sString = sString.Replace("!NCProgram.Object.Type!", oNCToolpath.FileType.ToString)
            End Select

        Else
            ' Without a toolpath the object type token is still resolved, and is written as
            ' "Unknown".
            sString = sString.Replace("!NCProgram.Object.Type!", "Unknown")
        End If

        ' The six robot joints of the current home position are always written through
        ' `GetFormatedVariable`, whatever `NumberOfRobotAxes` holds. Each call receives the token
        ' name along with the value, so the formatting can depend on which variable is being
        ' written.
        sString = sString.Replace("!Home.A1!", GetFormatedVariable("Home.A1", GlobalVariables.oRobot.CurrentHome.A1))
        sString = sString.Replace("!Home.A2!", GetFormatedVariable("Home.A2", GlobalVariables.oRobot.CurrentHome.A2))

        sString = sString.Replace("!Home.A3!", GetFormatedVariable("Home.A3", GlobalVariables.oRobot.CurrentHome.A3))

        sString = sString.Replace("!Home.A4!", GetFormatedVariable("Home.A4", GlobalVariables.oRobot.CurrentHome.A4))
        sString = sString.Replace("!Home.A5!", GetFormatedVariable("Home.A5", GlobalVariables.oRobot.CurrentHome.A5))
        sString = sString.Replace("!Home.A6!", GetFormatedVariable("Home.A6", GlobalVariables.oRobot.CurrentHome.A6))

        ' Each external axis E1 to E12 follows the same rule. An existing axis writes its
        ' formatted home value. A missing axis writes the post-processor's configured placeholder
        ' for that axis through a plain `ToString`, with no formatting and no comma-to-period
        ' replace.
        If GlobalVariables.oRobot.E1.Exists = True Then
            sString = sString.Replace("!Home.E1!", GetFormatedVariable("Home.E1", GlobalVariables.oRobot.CurrentHome.E1))
        Else
            sString = sString.Replace("!Home.E1!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(RobotSimulationLibrary.PRIPostProcessor.enumExternalAxis.E1).ToString)
        End If
        If GlobalVariables.oRobot.E2.Exists = True Then
            sString = sString.Replace("!Home.E2!", GetFormatedVariable("Home.E2", GlobalVariables.oRobot.CurrentHome.E2))
        Else
            sString = sString.Replace("!Home.E2!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(RobotSimulationLibrary.PRIPostProcessor.enumExternalAxis.E2).ToString)
        End If
        If GlobalVariables.oRobot.E3.Exists = True Then
            sString = sString.Replace("!Home.E3!", GetFormatedVariable("Home.E3", GlobalVariables.oRobot.CurrentHome.E3))
        Else
            sString = sString.Replace("!Home.E3!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(RobotSimulationLibrary.PRIPostProcessor.enumExternalAxis.E3).ToString)
        End If
        If GlobalVariables.oRobot.E4.Exists = True Then
            sString = sString.Replace("!Home.E4!", GetFormatedVariable("Home.E4", GlobalVariables.oRobot.CurrentHome.E4))
        Else
            sString = sString.Replace("!Home.E4!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(RobotSimulationLibrary.PRIPostProcessor.enumExternalAxis.E4).ToString)
        End If
        If GlobalVariables.oRobot.E5.Exists = True Then
            sString = sString.Replace("!Home.E5!", GetFormatedVariable("Home.E5", GlobalVariables.oRobot.CurrentHome.E5))
        Else
            sString = sString.Replace("!Home.E5!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(RobotSimulationLibrary.PRIPostProcessor.enumExternalAxis.E5).ToString)
        End If
        If GlobalVariables.oRobot.E6.Exists = True Then
            sString = sString.Replace("!Home.E6!", GetFormatedVariable("Home.E6", GlobalVariables.oRobot.CurrentHome.E6))
        Else
            sString = sString.Replace("!Home.E6!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(RobotSimulationLibrary.PRIPostProcessor.enumExternalAxis.E6).ToString)
        End If

        If GlobalVariables.oRobot.E7.Exists = True Then
            sString = sString.Replace("!Home.E7!", GetFormatedVariable("Home.E7", GlobalVariables.oRobot.CurrentHome.E7))
        Else
            sString = sString.Replace("!Home.E7!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(RobotSimulationLibrary.PRIPostProcessor.enumExternalAxis.E7).ToString)
        End If
        If GlobalVariables.oRobot.E8.Exists = True Then
            sString = sString.Replace("!Home.E8!", GetFormatedVariable("Home.E8", GlobalVariables.oRobot.CurrentHome.E8))
        Else
            sString = sString.Replace("!Home.E8!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(RobotSimulationLibrary.PRIPostProcessor.enumExternalAxis.E8).ToString)
        End If
        If GlobalVariables.oRobot.E9.Exists = True Then
            sString = sString.Replace("!Home.E9!", GetFormatedVariable("Home.E9", GlobalVariables.oRobot.CurrentHome.E9))
        Else
            sString = sString.Replace("!Home.E9!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(RobotSimulationLibrary.PRIPostProcessor.enumExternalAxis.E9).ToString)
        End If
        If GlobalVariables.oRobot.E10.Exists = True Then
            sString = sString.Replace("!Home.E10!", GetFormatedVariable("Home.E10", GlobalVariables.oRobot.CurrentHome.E10))
        Else
            sString = sString.Replace("!Home.E10!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(RobotSimulationLibrary.PRIPostProcessor.enumExternalAxis.E10).ToString)
        End If
        If GlobalVariables.oRobot.E11.Exists = True Then
            sString = sString.Replace("!Home.E11!", GetFormatedVariable("Home.E11", GlobalVariables.oRobot.CurrentHome.E11))
        Else
            sString = sString.Replace("!Home.E11!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(RobotSimulationLibrary.PRIPostProcessor.enumExternalAxis.E11).ToString)
        End If
        If GlobalVariables.oRobot.E12.Exists = True Then
            sString = sString.Replace("!Home.E12!", GetFormatedVariable("Home.E12", GlobalVariables.oRobot.CurrentHome.E12))
        Else
            sString = sString.Replace("!Home.E12!", GlobalVariables.oRobot.PostProcessor.ValueIfExternalAxisDoNotExists(RobotSimulationLibrary.PRIPostProcessor.enumExternalAxis.E12).ToString)
        End If

        ' The current point is converted into the post-processor point form that holds position,
        ' orientation, configuration and vector values. The result can be Nothing, which every
        ' later use checks for.
        Dim PRIPoint As PRIPostRobotPoint = GlobalVariables.oRobot.ConvertPowerMILLPointToPRIPostPoint(PMPoint, True)
        ' For this manufacturer the converted orientation is overwritten: Q1 is set to 1, Q2 to Q4
        ' to 0 and R1 to R3 to 0, so the orientation tokens carry these fixed values instead of
        ' the converted ones.
        If GlobalVariables.oRobot.PostProcessor.RobotManufacturer = RobotSimulation.emunRobotManufacturer.AUTODESK Then
            If Not PRIPoint Is Nothing Then
                PRIPoint.Q1 = 1
                PRIPoint.Q2 = 0
                PRIPoint.Q3 = 0
                PRIPoint.Q4 = 0
                PRIPoint.R1 = 0
                PRIPoint.R2 = 0
                PRIPoint.R3 = 0
            End If
        End If

        ' If the point did not convert, none of `!X!`, `!Q1!`, `!Configuration.Setting1!` and the
        ' rest below are touched here. They remain in the text for the later passes.
        If Not PRIPoint Is Nothing Then
            sString = sString.Replace("!X!", GetFormatedVariable("X", PRIPoint.X))
            sString = sString.Replace("!Y!", GetFormatedVariable("Y", PRIPoint.Y))
            sString = sString.Replace("!Z!", GetFormatedVariable("Z", PRIPoint.Z))

            ' The negated coordinates are formatted under the names "X", "Y" and "Z", so `!-X!`
            ' uses the same formatting as `!X!`. A point at X = 125.4 writes `!-X!` as the
            ' formatted -125.4.
            sString = sString.Replace("!-X!", GetFormatedVariable("X", -PRIPoint.X))
            sString = sString.Replace("!-Y!", GetFormatedVariable("Y", -PRIPoint.Y))
            sString = sString.Replace("!-Z!", GetFormatedVariable("Z", -PRIPoint.Z))

            ' Only one orientation token set is resolved for each point, chosen by the point's
            ' rotary convention. With a quaternion convention, `!R1!` to `!R3!` are left untouched
            ' here, and with any other convention `!Q1!` to `!Q4!` are.
            If PRIPoint.RotaryConvention = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion Then
                sString = sString.Replace("!Q1!", GetFormatedVariable("Q1", PRIPoint.Q1))
                sString = sString.Replace("!Q2!", GetFormatedVariable("Q2", PRIPoint.Q2))
                sString = sString.Replace("!Q3!", GetFormatedVariable("Q3", PRIPoint.Q3))
                sString = sString.Replace("!Q4!", GetFormatedVariable("Q4", PRIPoint.Q4))
            Else
                sString = sString.Replace("!R1!", GetFormatedVariable("R1", PRIPoint.R1))
                sString = sString.Replace("!R2!", GetFormatedVariable("R2", PRIPoint.R2))
                sString = sString.Replace("!R3!", GetFormatedVariable("R3", PRIPoint.R3))
            End If

            ' Configuration settings are inserted exactly as the point holds them, without
            ' `GetFormatedVariable`.
            sString = sString.Replace("!Configuration.Setting1!", PRIPoint.ConfigurationSetting1)
            sString = sString.Replace("!Configuration.Setting2!", PRIPoint.ConfigurationSetting2)
            sString = sString.Replace("!Configuration.Setting3!", PRIPoint.ConfigurationSetting3)
            sString = sString.Replace("!Configuration.Setting4!", PRIPoint.ConfigurationSetting4)
            sString = sString.Replace("!Configuration.Setting5!", PRIPoint.ConfigurationSetting5)
            sString = sString.Replace("!Configuration.Setting6!", PRIPoint.ConfigurationSetting6)

            ' The I, J, K, U, V and W values are emitted only for this manufacturer, tested on
            ' `Configuration.RobotManufacturer`. The orientation reset above tests
            ' `PostProcessor.RobotManufacturer`, so the two checks read different properties. For
            ' any other manufacturer these tokens stay in the text.
            If GlobalVariables.oRobot.Configuration.RobotManufacturer = RobotSimulation.emunRobotManufacturer.AUTODESK Then
                sString = sString.Replace("!I!", GetFormatedVariable("I", PRIPoint.I))
                sString = sString.Replace("!J!", GetFormatedVariable("J", PRIPoint.J))
                sString = sString.Replace("!K!", GetFormatedVariable("K", PRIPoint.K))
                sString = sString.Replace("!U!", GetFormatedVariable("U", PRIPoint.U))
                sString = sString.Replace("!V!", GetFormatedVariable("V", PRIPoint.V))
                sString = sString.Replace("!W!", GetFormatedVariable("W", PRIPoint.W))
            End If
        End If

        ' The three shared arc points are converted the same way as the current point, and each of
        ' them may come back as Nothing independently.
        Dim PRIPointStart As PRIPostRobotPoint = GlobalVariables.oRobot.ConvertPowerMILLPointToPRIPostPoint(Arc_Start, True)
        Dim PRIPointMid As PRIPostRobotPoint = GlobalVariables.oRobot.ConvertPowerMILLPointToPRIPostPoint(Arc_Mid, True)
        Dim PRIPointEnd As PRIPostRobotPoint = GlobalVariables.oRobot.ConvertPowerMILLPointToPRIPostPoint(Arc_End, True)

        ' The same fixed orientation is forced onto each arc point that converted, so arc
        ' orientation tokens match the current point's handling for this manufacturer.
        If GlobalVariables.oRobot.PostProcessor.RobotManufacturer = RobotSimulation.emunRobotManufacturer.AUTODESK Then
            If Not PRIPointStart Is Nothing Then
                PRIPointStart.Q1 = 1
                PRIPointStart.Q2 = 0
                PRIPointStart.Q3 = 0
                PRIPointStart.Q4 = 0
                PRIPointStart.R1 = 0
                PRIPointStart.R2 = 0
                PRIPointStart.R3 = 0
            End If
            If Not PRIPointMid Is Nothing Then
                PRIPointMid.Q1 = 1
                PRIPointMid.Q2 = 0
                PRIPointMid.Q3 = 0
                PRIPointMid.Q4 = 0
                PRIPointMid.R1 = 0
                PRIPointMid.R2 = 0
                PRIPointMid.R3 = 0
            End If
            If Not PRIPointEnd Is Nothing Then
                PRIPointEnd.Q1 = 1
                PRIPointEnd.Q2 = 0
                PRIPointEnd.Q3 = 0
                PRIPointEnd.Q4 = 0
                PRIPointEnd.R1 = 0
                PRIPointEnd.R2 = 0
                PRIPointEnd.R3 = 0
            End If
        End If
        ' Arc geometry is computed only when all three arc points converted. If any one is
        ' missing, the `!Arc.Center...!`, `!Arc.Radius!`, `!Arc.Plane!` and `!Arc.Direction!`
        ' tokens are left as they are.
        If Not PRIPointStart Is Nothing Then
            If Not PRIPointMid Is Nothing Then
                If Not PRIPointEnd Is Nothing Then
                    ' The arc is fitted through the three positions alone. Orientation and
                    ' configuration take no part in the center, radius, plane or direction.
                    Dim ArcInfo As MathObjects.ArcInfo = MathTools.GetArcFromThreePoints(New MathObjects.Point(PRIPointStart.X, PRIPointStart.Y, PRIPointStart.Z),
                                                                                         New MathObjects.Point(PRIPointMid.X, PRIPointMid.Y, PRIPointMid.Z),
                                                                                         New MathObjects.Point(PRIPointEnd.X, PRIPointEnd.Y, PRIPointEnd.Z))

                    ' An invalid arc is an error only when the current point is itself an arc
                    ' start, middle, end or combined start-end. For other points, or when
                    ' `PMPoint` is Nothing, the arc tokens are still filled from whatever the
                    ' `ArcInfo` holds.
                    If Not PMPoint Is Nothing AndAlso (PMPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcStart Or
                        PMPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcMid Or
                        PMPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcEnd Or
                        PMPoint.PointGeometry = PowerMILLSimuPoint.enumPointGeometry.ArcStartArcEnd) Then
                        If ArcInfo.Valid = False Then
                            Throw New Exception("Invalid arc")
                        End If
                    End If

                    ' The center is written in the same absolute frame as the converted points.
                    sString = sString.Replace("!Arc.Center.X!", GetFormatedVariable("Arc.Center.X", ArcInfo.Center.X))
                    sString = sString.Replace("!Arc.Center.Y!", GetFormatedVariable("Arc.Center.Y", ArcInfo.Center.Y))
                    sString = sString.Replace("!Arc.Center.Z!", GetFormatedVariable("Arc.Center.Z", ArcInfo.Center.Z))
                    ' The relative center is the center minus the arc start position on each axis.
                    ' A center at (10, 5, 0) with the start at (20, 5, 0) gives X.Relative -10,
                    ' Y.Relative 0 and Z.Relative 0.
                    sString = sString.Replace("!Arc.Center.X.Relative!", GetFormatedVariable("Arc.Center.X.Relative", ArcInfo.Center.X - PRIPointStart.X))
                    sString = sString.Replace("!Arc.Center.Y.Relative!", GetFormatedVariable("Arc.Center.Y.Relative", ArcInfo.Center.Y - PRIPointStart.Y))
                    sString = sString.Replace("!Arc.Center.Z.Relative!", GetFormatedVariable("Arc.Center.Z.Relative", ArcInfo.Center.Z - PRIPointStart.Z))
                    ' The radius is written through `GetFormatedVariable` under its own token
                    ' name, like the other arc values.
                    sString = sString.Replace("!Arc.Radius!", GetFormatedVariable("Arc.Radius", ArcInfo.Radius))

                    ' Only arcs lying in a principal plane get "XY", "YZ" or "ZX". Every other
                    ' plane value is written as "3D".
                    Select Case ArcInfo.Plane
                        Case RobotSimulationLibrary.Enumerators.Plane.XY
                            sString = sString.Replace("!Arc.Plane!", "XY")
                        Case RobotSimulationLibrary.Enumerators.Plane.YZ
                            sString = sString.Replace("!Arc.Plane!", "YZ")
                        Case RobotSimulationLibrary.Enumerators.Plane.ZX
                            sString = sString.Replace("!Arc.Plane!", "ZX")
                        Case Else
                            sString = sString.Replace("!Arc.Plane!", "3D")
                    End Select

                    ' Any direction other than clockwise or counter-clockwise is written as the
                    ' literal "undefined", not left blank.
                    Select Case ArcInfo.Direction
                        Case RobotSimulationLibrary.Enumerators.ClockDirection.CW
                            sString = sString.Replace("!Arc.Direction!", "CW")
                        Case RobotSimulationLibrary.Enumerators.ClockDirection.CCW
                            sString = sString.Replace("!Arc.Direction!", "CCW")
                        Case Else
                            sString = sString.Replace("!Arc.Direction!", "undefined")
                    End Select

                End If
            End If
        End If

        ' Each arc point's own tokens are resolved as soon as that point converted, independently
        ' of the other two. A converted start with a failed mid still gets its `!Arc.Start...!`
        ' values even though no arc geometry was written.
        If Not PRIPointStart Is Nothing Then
            sString = sString.Replace("!Arc.Start.X!", GetFormatedVariable("Arc.Start.X", PRIPointStart.X))
            sString = sString.Replace("!Arc.Start.Y!", GetFormatedVariable("Arc.Start.Y", PRIPointStart.Y))
            sString = sString.Replace("!Arc.Start.Z!", GetFormatedVariable("Arc.Start.Z", PRIPointStart.Z))
            ' The rotary convention is taken from the current point when it converts, otherwise
            ' from the arc point, so all four points use the same Q or R token set.
            If If(PRIPoint, PRIPointStart).RotaryConvention = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion Then
                sString = sString.Replace("!Arc.Start.Q1!", GetFormatedVariable("Arc.Start.Q1", PRIPointStart.Q1))
                sString = sString.Replace("!Arc.Start.Q2!", GetFormatedVariable("Arc.Start.Q2", PRIPointStart.Q2))
                sString = sString.Replace("!Arc.Start.Q3!", GetFormatedVariable("Arc.Start.Q3", PRIPointStart.Q3))
                sString = sString.Replace("!Arc.Start.Q4!", GetFormatedVariable("Arc.Start.Q4", PRIPointStart.Q4))
            Else
                sString = sString.Replace("!Arc.Start.R1!", GetFormatedVariable("Arc.Start.R1", PRIPointStart.R1))
                sString = sString.Replace("!Arc.Start.R2!", GetFormatedVariable("Arc.Start.R2", PRIPointStart.R2))
                sString = sString.Replace("!Arc.Start.R3!", GetFormatedVariable("Arc.Start.R3", PRIPointStart.R3))
            End If
            ' The start point's configuration strings are inserted unformatted, the same as for
            ' the current point.
            sString = sString.Replace("!Arc.Start.Configuration.Setting1!", PRIPointStart.ConfigurationSetting1)
            sString = sString.Replace("!Arc.Start.Configuration.Setting2!", PRIPointStart.ConfigurationSetting2)
            sString = sString.Replace("!Arc.Start.Configuration.Setting3!", PRIPointStart.ConfigurationSetting3)
            sString = sString.Replace("!Arc.Start.Configuration.Setting4!", PRIPointStart.ConfigurationSetting4)
            sString = sString.Replace("!Arc.Start.Configuration.Setting5!", PRIPointStart.ConfigurationSetting5)
            sString = sString.Replace("!Arc.Start.Configuration.Setting6!", PRIPointStart.ConfigurationSetting6)
            If GlobalVariables.oRobot.Configuration.RobotManufacturer = RobotSimulation.emunRobotManufacturer.AUTODESK Then
                sString = sString.Replace("!Arc.Start.I!", GetFormatedVariable("Arc.Start.I", PRIPointStart.I))
                sString = sString.Replace("!Arc.Start.J!", GetFormatedVariable("Arc.Start.J", PRIPointStart.J))
                sString = sString.Replace("!Arc.Start.K!", GetFormatedVariable("Arc.Start.K", PRIPointStart.K))
                sString = sString.Replace("!Arc.Start.U!", GetFormatedVariable("Arc.Start.U", PRIPointStart.U))
                sString = sString.Replace("!Arc.Start.V!", GetFormatedVariable("Arc.Start.V", PRIPointStart.V))
                sString = sString.Replace("!Arc.Start.W!", GetFormatedVariable("Arc.Start.W", PRIPointStart.W))
            End If
        End If
        ' The middle point uses the same steps as the start: position, one orientation set chosen
        ' through `If(PRIPoint, PRIPointMid)`, configuration, and manufacturer-only vectors.
        If Not PRIPointMid Is Nothing Then
            sString = sString.Replace("!Arc.Mid.X!", GetFormatedVariable("Arc.Mid.X", PRIPointMid.X))
            sString = sString.Replace("!Arc.Mid.Y!", GetFormatedVariable("Arc.Mid.Y", PRIPointMid.Y))
            sString = sString.Replace("!Arc.Mid.Z!", GetFormatedVariable("Arc.Mid.Z", PRIPointMid.Z))
            ' The orientation set follows the current point's convention when that point
            ' converted, and the mid point's own convention only when it did not.
            If If(PRIPoint, PRIPointMid).RotaryConvention = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion Then
                sString = sString.Replace("!Arc.Mid.Q1!", GetFormatedVariable("Arc.Mid.Q1", PRIPointMid.Q1))
                sString = sString.Replace("!Arc.Mid.Q2!", GetFormatedVariable("Arc.Mid.Q2", PRIPointMid.Q2))
                sString = sString.Replace("!Arc.Mid.Q3!", GetFormatedVariable("Arc.Mid.Q3", PRIPointMid.Q3))
                sString = sString.Replace("!Arc.Mid.Q4!", GetFormatedVariable("Arc.Mid.Q4", PRIPointMid.Q4))
            Else
                sString = sString.Replace("!Arc.Mid.R1!", GetFormatedVariable("Arc.Mid.R1", PRIPointMid.R1))
                sString = sString.Replace("!Arc.Mid.R2!", GetFormatedVariable("Arc.Mid.R2", PRIPointMid.R2))
                sString = sString.Replace("!Arc.Mid.R3!", GetFormatedVariable("Arc.Mid.R3", PRIPointMid.R3))
            End If
            sString = sString.Replace("!Arc.Mid.Configuration.Setting1!", PRIPointMid.ConfigurationSetting1)
            sString = sString.Replace("!Arc.Mid.Configuration.Setting2!", PRIPointMid.ConfigurationSetting2)
            sString = sString.Replace("!Arc.Mid.Configuration.Setting3!", PRIPointMid.ConfigurationSetting3)
            sString = sString.Replace("!Arc.Mid.Configuration.Setting4!", PRIPointMid.ConfigurationSetting4)
            sString = sString.Replace("!Arc.Mid.Configuration.Setting5!", PRIPointMid.ConfigurationSetting5)
            sString = sString.Replace("!Arc.Mid.Configuration.Setting6!", PRIPointMid.ConfigurationSetting6)
            If GlobalVariables.oRobot.Configuration.RobotManufacturer = RobotSimulation.emunRobotManufacturer.AUTODESK Then
                sString = sString.Replace("!Arc.Mid.I!", GetFormatedVariable("Arc.Mid.I", PRIPointMid.I))
                sString = sString.Replace("!Arc.Mid.J!", GetFormatedVariable("Arc.Mid.J", PRIPointMid.J))
                sString = sString.Replace("!Arc.Mid.K!", GetFormatedVariable("Arc.Mid.K", PRIPointMid.K))
                sString = sString.Replace("!Arc.Mid.U!", GetFormatedVariable("Arc.Mid.U", PRIPointMid.U))
                sString = sString.Replace("!Arc.Mid.V!", GetFormatedVariable("Arc.Mid.V", PRIPointMid.V))
                sString = sString.Replace("!Arc.Mid.W!", GetFormatedVariable("Arc.Mid.W", PRIPointMid.W))
            End If
        End If
        ' The end point repeats the start and mid pattern with the `Arc.End` prefix.
        If Not PRIPointEnd Is Nothing Then
            sString = sString.Replace("!Arc.End.X!", GetFormatedVariable("Arc.End.X", PRIPointEnd.X))
            sString = sString.Replace("!Arc.End.Y!", GetFormatedVariable("Arc.End.Y", PRIPointEnd.Y))
            sString = sString.Replace("!Arc.End.Z!", GetFormatedVariable("Arc.End.Z", PRIPointEnd.Z))
            If If(PRIPoint, PRIPointEnd).RotaryConvention = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion Then
                sString = sString.Replace("!Arc.End.Q1!", GetFormatedVariable("Arc.End.Q1", PRIPointEnd.Q1))
                sString = sString.Replace("!Arc.End.Q2!", GetFormatedVariable("Arc.End.Q2", PRIPointEnd.Q2))
                sString = sString.Replace("!Arc.End.Q3!", GetFormatedVariable("Arc.End.Q3", PRIPointEnd.Q3))
                sString = sString.Replace("!Arc.End.Q4!", GetFormatedVariable("Arc.End.Q4", PRIPointEnd.Q4))
            Else
                sString = sString.Replace("!Arc.End.R1!", GetFormatedVariable("Arc.End.R1", PRIPointEnd.R1))
                sString = sString.Replace("!Arc.End.R2!", GetFormatedVariable("Arc.End.R2", PRIPointEnd.R2))
                sString = sString.Replace("!Arc.End.R3!", GetFormatedVariable("Arc.End.R3", PRIPointEnd.R3))
            End If
            sString = sString.Replace("!Arc.End.Configuration.Setting1!", PRIPointEnd.ConfigurationSetting1)
            sString = sString.Replace("!Arc.End.Configuration.Setting2!", PRIPointEnd.ConfigurationSetting2)
            sString = sString.Replace("!Arc.End.Configuration.Setting3!", PRIPointEnd.ConfigurationSetting3)
            sString = sString.Replace("!Arc.End.Configuration.Setting4!", PRIPointEnd.ConfigurationSetting4)
            sString = sString.Replace("!Arc.End.Configuration.Setting5!", PRIPointEnd.ConfigurationSetting5)
            sString = sString.Replace("!Arc.End.Configuration.Setting6!", PRIPointEnd.ConfigurationSetting6)
            If GlobalVariables.oRobot.Configuration.RobotManufacturer = RobotSimulation.emunRobotManufacturer.AUTODESK Then
                sString = sString.Replace("!Arc.End.I!", GetFormatedVariable("Arc.End.I", PRIPointEnd.I))
                sString = sString.Replace("!Arc.End.J!", GetFormatedVariable("Arc.End.J", PRIPointEnd.J))
                sString = sString.Replace("!Arc.End.K!", GetFormatedVariable("Arc.End.K", PRIPointEnd.K))
                sString = sString.Replace("!Arc.End.U!", GetFormatedVariable("Arc.End.U", PRIPointEnd.U))
                sString = sString.Replace("!Arc.End.V!", GetFormatedVariable("Arc.End.V", PRIPointEnd.V))
                sString = sString.Replace("!Arc.End.W!", GetFormatedVariable("Arc.End.W", PRIPointEnd.W))
            End If
        End If


        ' Tokens that `ReplacePowerMILLSimulationPointVariables` handles are resolved for each arc
        ' point under its prefix. These calls run even when the current point is Nothing, handing
        ' over the shared arc points as they are.
        sString = ReplacePowerMILLSimulationPointVariables(sString, Arc_Start, "Arc.Start")

        sString = ReplacePowerMILLSimulationPointVariables(sString, Arc_Mid, "Arc.Mid")

        sString = ReplacePowerMILLSimulationPointVariables(sString, Arc_End, "Arc.End")


        ' Everything in this block needs the current point. Without one, `!Spindle.Speed!` and
        ' `!Feedrate!` are left for the later passes.
        If Not PMPoint Is Nothing Then

            ' The current point's own values use an empty prefix, so its tokens carry no leading
            ' qualifier.
            sString = ReplacePowerMILLSimulationPointVariables(sString, PMPoint, "")

            If oNCToolpath IsNot Nothing Then
                ' A linked toolpath's spindle speed takes priority over the value stored on the
                ' point. The point's value is used only when no toolpath is given.
                sString = sString.Replace("!Spindle.Speed!", GetFormatedVariable("Spindle.Speed", oNCToolpath.SpindleSpeed))
            Else
                sString = sString.Replace("!Spindle.Speed!", GetFormatedVariable("Spindle.Speed", PMPoint.SpindleSpeed))
            End If

            'Catch when the point is not linked to a toolpath
            If (oNCToolpath Is Nothing OrElse oNCToolpath.FileType = NcProgram.NcObjects.NCToolpath.enumFileType.Transition OrElse oNCToolpath.Points Is Nothing) Then
                ' With no toolpath, a transition toolpath, or a toolpath without point data, the
                ' feedrate always comes from the point itself. Every feedrate goes through
                ' `ConvertPowerMILLFeedrateToRobotFeedrate` before the decimal separator is
                ' normalised.
                sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(PMPoint.Feedrate).ToString.Replace(",", "."))
            Else

                ' This block reads oNCToolpath.Points, which the check above ensures is set for
                ' every non-transition toolpath reaching here. Rapid, join and cycle
                ' link/output moves use Feedrate_Rapid. Link_Move_Type uses Feedrate_Cut. Bad_Move
                ' and unlisted move types fall back to the point's own feedrate.
                Select Case PMPoint.MoveType
                    Case PowerMILLSimuPoint.enumMoveType.Bad_Move : sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(PMPoint.Feedrate).ToString.Replace(",", "."))
                    Case PowerMILLSimuPoint.enumMoveType.Cycle_Link_Move : sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_Rapid).ToString.Replace(",", "."))
                    Case PowerMILLSimuPoint.enumMoveType.Cycle_Output_Move : sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_Rapid).ToString.Replace(",", "."))
                    ' Cycle plunges take the toolpath's plunge feedrate, unlike the other cycle
                    ' moves listed beside it.
                    Case PowerMILLSimuPoint.enumMoveType.Cycle_Plunge_Move : sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_Plunge).ToString.Replace(",", "."))
                    Case PowerMILLSimuPoint.enumMoveType.Cycle_Rapid_Move : sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_Rapid).ToString.Replace(",", "."))
                    ' For a cutting move, a toolpath flagged as having several cut feedrates keeps
                    ' each point's own feedrate. Otherwise the single toolpath cut feedrate is
                    ' used, so every point of that toolpath gets the same value.
                    Case PowerMILLSimuPoint.enumMoveType.Feed_Move
                        If oNCToolpath.Points.IsMultipleFeedrateCut Then
                            sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(PMPoint.Feedrate).ToString.Replace(",", "."))
                        Else
                            sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_Cut).ToString.Replace(",", "."))
                        End If
                    Case PowerMILLSimuPoint.enumMoveType.Join_Move : sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_Rapid).ToString.Replace(",", "."))
                    Case PowerMILLSimuPoint.enumMoveType.Join_Multax : sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_Rapid).ToString.Replace(",", "."))
                    ' Lead-in and lead-out moves each take their own dedicated toolpath feedrate.
                    Case PowerMILLSimuPoint.enumMoveType.Lead_IN_Move : sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_LeadIn).ToString.Replace(",", "."))
                    Case PowerMILLSimuPoint.enumMoveType.Lead_OUT_Move : sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_LeadOut).ToString.Replace(",", "."))
                    Case PowerMILLSimuPoint.enumMoveType.Link_Move_Type : sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_Cut).ToString.Replace(",", "."))
                    ' A plunge on a lead compensation point uses the ramp lead-in feedrate.
                    ' Approach compensation and every other compensation type both use the plunge
                    ' feedrate.
                    Case PowerMILLSimuPoint.enumMoveType.Plunge_Move
                        If PMPoint.CompType = PowerMILLSimuPoint.enumCompType.McTP_AppComp Then
                            sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_Plunge).ToString.Replace(",", "."))
                        ElseIf PMPoint.CompType = PowerMILLSimuPoint.enumCompType.McTP_LeadComp Then
                            sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_RampLeadIn).ToString.Replace(",", "."))
                        Else
                            sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_Plunge).ToString.Replace(",", "."))
                        End If
                    Case PowerMILLSimuPoint.enumMoveType.Rapid_Feed_Move : sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_Rapid).ToString.Replace(",", "."))
                    Case PowerMILLSimuPoint.enumMoveType.Rapid_Move : sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_Rapid).ToString.Replace(",", "."))
                    Case Else : sString = sString.Replace("!Feedrate!", ConvertPowerMILLFeedrateToRobotFeedrate(PMPoint.Feedrate).ToString.Replace(",", "."))
                End Select

            End If
        End If

        ' Without a toolpath, every toolpath-specific token is replaced by an empty string rather
        ' than left in place, so these tokens vanish from the output.
        If oNCToolpath Is Nothing Then
            sString = sString.Replace("!Toolpath.Name!", "")
            sString = sString.Replace("!FixtureOffset.Index!", "")
            sString = sString.Replace("!FixtureOffset.Number!", "")
            sString = sString.Replace("!FixtureOffset.Name!", "")
            sString = sString.Replace("!FixtureOffset.Name.NoSpace!", "")
            sString = sString.Replace("!FixtureOffset.X!", "")
            sString = sString.Replace("!FixtureOffset.Y!", "")
            sString = sString.Replace("!FixtureOffset.Z!", "")
            sString = sString.Replace("!FixtureOffset.R1!", "")
            sString = sString.Replace("!FixtureOffset.R2!", "")
            sString = sString.Replace("!FixtureOffset.R3!", "")
            sString = sString.Replace("!FixtureOffset.R4!", "")
            sString = sString.Replace("!FixtureOffset.Q1!", "")
            sString = sString.Replace("!FixtureOffset.Q2!", "")
            sString = sString.Replace("!FixtureOffset.Q3!", "")
            sString = sString.Replace("!FixtureOffset.Q4!", "")
            sString = sString.Replace("!FixtureOffset.OX.X!", "")
            sString = sString.Replace("!FixtureOffset.OX.Y!", "")
            sString = sString.Replace("!FixtureOffset.OX.Z!", "")
            sString = sString.Replace("!FixtureOffset.OY.X!", "")
            sString = sString.Replace("!FixtureOffset.OY.Y!", "")
            sString = sString.Replace("!FixtureOffset.OY.Z!", "")

            sString = sString.Replace("!Tool!", "")
            sString = sString.Replace("!Tool.Index!", "")
            sString = sString.Replace("!Tool.Number!", "")
            sString = sString.Replace("!Tool.Length!", "")
            sString = sString.Replace("!Tool.Diameter!", "")
            sString = sString.Replace("!Tool.Radius!", "")
            sString = sString.Replace("!Tool.Name!", "")
            sString = sString.Replace("!Tool.Name.NoSpace!", "")
            sString = sString.Replace("!Tool.X!", "")
            sString = sString.Replace("!Tool.Y!", "")
            sString = sString.Replace("!Tool.Z!", "")
            sString = sString.Replace("!Tool.R1!", "")
            sString = sString.Replace("!Tool.R2!", "")
            sString = sString.Replace("!Tool.R3!", "")
            sString = sString.Replace("!Tool.Q1!", "")
            sString = sString.Replace("!Tool.Q2!", "")
            sString = sString.Replace("!Tool.Q3!", "")
            sString = sString.Replace("!Tool.Q4!", "")
            sString = sString.Replace("!Tool.OX.X!", "")
            sString = sString.Replace("!Tool.OX.Y!", "")
            sString = sString.Replace("!Tool.OX.Z!", "")
            sString = sString.Replace("!Tool.OY.X!", "")
            sString = sString.Replace("!Tool.OY.Y!", "")
            sString = sString.Replace("!Tool.OY.Z!", "")
            sString = sString.Replace("!Feedrate.Cut!", "")
            sString = sString.Replace("!Feedrate.Plunge!", "")
            sString = sString.Replace("!Feedrate.LeadIn!", "")
            sString = sString.Replace("!Feedrate.LeadOut!", "")
            sString = sString.Replace("!Feedrate.RampLeadIn!", "")
            sString = sString.Replace("!Feedrate.Rapid!", "")
            sString = sString.Replace("!Toolpath.Time!", "")
            sString = sString.Replace("!Toolpath.TimeD!", "")
            sString = sString.Replace("!Toolpath.TimeH!", "")
            sString = sString.Replace("!Toolpath.TimeM!", "")
            sString = sString.Replace("!Toolpath.TimeHMS!", "")

        Else
            ' From here a toolpath is present, and the name is inserted as-is.
            sString = sString.Replace("!Toolpath.Name!", oNCToolpath.Name)

            ' A toolpath without a fixture offset blanks the same fixture offset tokens as the
            ' no-toolpath branch.
            If oNCToolpath.FixtureOffset Is Nothing Then
                sString = sString.Replace("!FixtureOffset.Index!", "")
                sString = sString.Replace("!FixtureOffset.Number!", "")
                sString = sString.Replace("!FixtureOffset.Name!", "")
                sString = sString.Replace("!FixtureOffset.Name.NoSpace!", "")
                sString = sString.Replace("!FixtureOffset.X!", "")
                sString = sString.Replace("!FixtureOffset.Y!", "")
                sString = sString.Replace("!FixtureOffset.Z!", "")
                sString = sString.Replace("!FixtureOffset.R1!", "")
                sString = sString.Replace("!FixtureOffset.R2!", "")
                sString = sString.Replace("!FixtureOffset.R3!", "")
                sString = sString.Replace("!FixtureOffset.R4!", "")
                sString = sString.Replace("!FixtureOffset.Q1!", "")
                sString = sString.Replace("!FixtureOffset.Q2!", "")
                sString = sString.Replace("!FixtureOffset.Q3!", "")
                sString = sString.Replace("!FixtureOffset.Q4!", "")
                sString = sString.Replace("!FixtureOffset.OX.X!", "")
                sString = sString.Replace("!FixtureOffset.OX.Y!", "")
                sString = sString.Replace("!FixtureOffset.OX.Z!", "")
                sString = sString.Replace("!FixtureOffset.OY.X!", "")
                sString = sString.Replace("!FixtureOffset.OY.Y!", "")
                sString = sString.Replace("!FixtureOffset.OY.Z!", "")
            Else
                ' Index and number are written through `ToString` with the comma-to-period replace
                ' rather than through `GetFormatedVariable`.
                sString = sString.Replace("!FixtureOffset.Index!", oNCToolpath.FixtureOffset.Index.ToString.Replace(",", "."))
                sString = sString.Replace("!FixtureOffset.Number!", oNCToolpath.FixtureOffset.Number.ToString.Replace(",", "."))
                sString = sString.Replace("!FixtureOffset.Name!", oNCToolpath.FixtureOffset.Name)
                ' The NoSpace variant turns each space into an underscore, so "Fixture 1" becomes
                ' "Fixture_1". Other characters are unchanged.
                sString = sString.Replace("!FixtureOffset.Name.NoSpace!", oNCToolpath.FixtureOffset.Name.Replace(" ", "_"))
                ' Fixture offset positions, rotations and axis vector components are formatted
                ' under their own token names.
                sString = sString.Replace("!FixtureOffset.X!", GetFormatedVariable("FixtureOffset.X", oNCToolpath.FixtureOffset.X))
                sString = sString.Replace("!FixtureOffset.Y!", GetFormatedVariable("FixtureOffset.Y", oNCToolpath.FixtureOffset.Y))
                sString = sString.Replace("!FixtureOffset.Z!", GetFormatedVariable("FixtureOffset.Z", oNCToolpath.FixtureOffset.Z))
                sString = sString.Replace("!FixtureOffset.R1!", GetFormatedVariable("FixtureOffset.R1", oNCToolpath.FixtureOffset.R1))
                sString = sString.Replace("!FixtureOffset.R2!", GetFormatedVariable("FixtureOffset.R2", oNCToolpath.FixtureOffset.R2))
                sString = sString.Replace("!FixtureOffset.R3!", GetFormatedVariable("FixtureOffset.R3", oNCToolpath.FixtureOffset.R3))
                sString = sString.Replace("!FixtureOffset.R4!", GetFormatedVariable("FixtureOffset.R4", oNCToolpath.FixtureOffset.R4))
                sString = sString.Replace("!FixtureOffset.Q1!", GetFormatedVariable("FixtureOffset.Q1", oNCToolpath.FixtureOffset.R1))
                sString = sString.Replace("!FixtureOffset.Q2!", GetFormatedVariable("FixtureOffset.Q2", oNCToolpath.FixtureOffset.R2))
                sString = sString.Replace("!FixtureOffset.Q3!", GetFormatedVariable("FixtureOffset.Q3", oNCToolpath.FixtureOffset.R3))
                sString = sString.Replace("!FixtureOffset.Q4!", GetFormatedVariable("FixtureOffset.Q4", oNCToolpath.FixtureOffset.R4))
                sString = sString.Replace("!FixtureOffset.OX.X!", GetFormatedVariable("FixtureOffset.OX.X", oNCToolpath.FixtureOffset.OX.X))
                sString = sString.Replace("!FixtureOffset.OX.Y!", GetFormatedVariable("FixtureOffset.OX.Y", oNCToolpath.FixtureOffset.OX.Y))
                sString = sString.Replace("!FixtureOffset.OX.Z!", GetFormatedVariable("FixtureOffset.OX.Z", oNCToolpath.FixtureOffset.OX.Z))
                sString = sString.Replace("!FixtureOffset.OY.X!", GetFormatedVariable("FixtureOffset.OY.X", oNCToolpath.FixtureOffset.OY.X))
                sString = sString.Replace("!FixtureOffset.OY.Y!", GetFormatedVariable("FixtureOffset.OY.Y", oNCToolpath.FixtureOffset.OY.Y))
                sString = sString.Replace("!FixtureOffset.OY.Z!", GetFormatedVariable("FixtureOffset.OY.Z", oNCToolpath.FixtureOffset.OY.Z))
            End If

            ' A toolpath without a tool blanks every tool token, matching the no-toolpath branch.
            If oNCToolpath.Tool Is Nothing Then
                sString = sString.Replace("!Tool!", "")
                sString = sString.Replace("!Tool.Index!", "")
                sString = sString.Replace("!Tool.Number!", "")
                sString = sString.Replace("!Tool.Length!", "")
                sString = sString.Replace("!Tool.Diameter!", "")
                sString = sString.Replace("!Tool.Radius!", "")
                sString = sString.Replace("!Tool.Name!", "")
                sString = sString.Replace("!Tool.Name.NoSpace!", "")
                sString = sString.Replace("!Tool.X!", "")
                sString = sString.Replace("!Tool.Y!", "")
                sString = sString.Replace("!Tool.Z!", "")
                sString = sString.Replace("!Tool.R1!", "")
                sString = sString.Replace("!Tool.R2!", "")
                sString = sString.Replace("!Tool.R3!", "")
                sString = sString.Replace("!Tool.Q1!", "")
                sString = sString.Replace("!Tool.Q2!", "")
                sString = sString.Replace("!Tool.Q3!", "")
                sString = sString.Replace("!Tool.Q4!", "")
                sString = sString.Replace("!Tool.OX.X!", "")
                sString = sString.Replace("!Tool.OX.Y!", "")
                sString = sString.Replace("!Tool.OX.Z!", "")
                sString = sString.Replace("!Tool.OY.X!", "")
                sString = sString.Replace("!Tool.OY.Y!", "")
                sString = sString.Replace("!Tool.OY.Z!", "")
            Else
                ' `!Tool!` is a short form that writes the same tool number as `!Tool.Number!`.
                sString = sString.Replace("!Tool!", oNCToolpath.Tool.Number.ToString.Replace(",", "."))
                sString = sString.Replace("!Tool.Index!", oNCToolpath.Tool.Index.ToString.Replace(",", "."))
                sString = sString.Replace("!Tool.Number!", oNCToolpath.Tool.Number.ToString.Replace(",", "."))
                sString = sString.Replace("!Tool.Name!", oNCToolpath.Tool.Name)
                sString = sString.Replace("!Tool.Name.NoSpace!", oNCToolpath.Tool.Name.Replace(" ", "_"))
                sString = sString.Replace("!Tool.Length!", GetFormatedVariable("Tool.Length", oNCToolpath.Tool.Length))
                sString = sString.Replace("!Tool.Diameter!", GetFormatedVariable("Tool.Diameter", oNCToolpath.Tool.Diameter))
                ' The radius is derived as half the diameter, so a 12 diameter writes 6 before
                ' formatting.
                sString = sString.Replace("!Tool.Radius!", GetFormatedVariable("Tool.Radius", oNCToolpath.Tool.Diameter / 2))
                sString = sString.Replace("!Tool.X!", GetFormatedVariable("Tool.X", oNCToolpath.Tool.X))
                sString = sString.Replace("!Tool.Y!", GetFormatedVariable("Tool.Y", oNCToolpath.Tool.Y))
                sString = sString.Replace("!Tool.Z!", GetFormatedVariable("Tool.Z", oNCToolpath.Tool.Z))
                sString = sString.Replace("!Tool.R1!", GetFormatedVariable("Tool.R1", oNCToolpath.Tool.R1))
                sString = sString.Replace("!Tool.R2!", GetFormatedVariable("Tool.R2", oNCToolpath.Tool.R2))
                sString = sString.Replace("!Tool.R3!", GetFormatedVariable("Tool.R3", oNCToolpath.Tool.R3))
                sString = sString.Replace("!Tool.Q1!", GetFormatedVariable("Tool.Q1", oNCToolpath.Tool.R1))
                sString = sString.Replace("!Tool.Q2!", GetFormatedVariable("Tool.Q2", oNCToolpath.Tool.R2))
                sString = sString.Replace("!Tool.Q3!", GetFormatedVariable("Tool.Q3", oNCToolpath.Tool.R3))
                sString = sString.Replace("!Tool.Q4!", GetFormatedVariable("Tool.Q4", oNCToolpath.Tool.R4))
                sString = sString.Replace("!Tool.OX.X!", GetFormatedVariable("Tool.OX.X", oNCToolpath.Tool.OX.X))
                sString = sString.Replace("!Tool.OX.Y!", GetFormatedVariable("Tool.OX.Y", oNCToolpath.Tool.OX.Y))
                sString = sString.Replace("!Tool.OX.Z!", GetFormatedVariable("Tool.OX.Z", oNCToolpath.Tool.OX.Z))
                sString = sString.Replace("!Tool.OY.X!", GetFormatedVariable("Tool.OY.X", oNCToolpath.Tool.OY.X))
                sString = sString.Replace("!Tool.OY.Y!", GetFormatedVariable("Tool.OY.Y", oNCToolpath.Tool.OY.Y))
                sString = sString.Replace("!Tool.OY.Z!", GetFormatedVariable("Tool.OY.Z", oNCToolpath.Tool.OY.Z))
            End If

            ' Without point data on the toolpath, the feedrate and time tokens are blanked here.
            ' The per-point `!Feedrate!` above also falls back to the point's value in that case.
            If oNCToolpath.Points Is Nothing Then
                sString = sString.Replace("!Feedrate.Cut!", "")
                sString = sString.Replace("!Feedrate.Plunge!", "")
                sString = sString.Replace("!Feedrate.LeadIn!", "")
                sString = sString.Replace("!Feedrate.LeadOut!", "")
                sString = sString.Replace("!Feedrate.RampLeadIn!", "")
                sString = sString.Replace("!Feedrate.Rapid!", "")
                sString = sString.Replace("!Toolpath.Time!", "")
                sString = sString.Replace("!Toolpath.TimeD!", "")
                sString = sString.Replace("!Toolpath.TimeH!", "")
                sString = sString.Replace("!Toolpath.TimeM!", "")
                sString = sString.Replace("!Toolpath.TimeHMS!", "")
            Else
                ' These named feedrates are the same converted values the per-move `!Feedrate!`
                ' chooses between, so a template can also print them explicitly.
                sString = sString.Replace("!Feedrate.Cut!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_Cut).ToString.Replace(",", "."))
                sString = sString.Replace("!Feedrate.Plunge!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_Plunge).ToString.Replace(",", "."))
                sString = sString.Replace("!Feedrate.LeadIn!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_LeadIn).ToString.Replace(",", "."))
                sString = sString.Replace("!Feedrate.LeadOut!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_LeadOut).ToString.Replace(",", "."))
                sString = sString.Replace("!Feedrate.RampLeadIn!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_RampLeadIn).ToString.Replace(",", "."))
                sString = sString.Replace("!Feedrate.Rapid!", ConvertPowerMILLFeedrateToRobotFeedrate(oNCToolpath.Points.Feedrate_Rapid).ToString.Replace(",", "."))

                ' The maximum time is handed to `GetFormatedVariable` as a string, while the day,
                ' hour and minute forms are first converted by `GetTimeFromSeconds` with the
                ' matching time style.
                sString = sString.Replace("!Toolpath.Time!", GetFormatedVariable("Toolpath.Time", oNCToolpath.Points.MaxTime.ToString))
                sString = sString.Replace("!Toolpath.TimeD!", GetFormatedVariable("Toolpath.TimeD", GetTimeFromSeconds(oNCToolpath.Points.MaxTime, Enumerators.TimeStyle.Days)))
                sString = sString.Replace("!Toolpath.TimeH!", GetFormatedVariable("Toolpath.TimeH", GetTimeFromSeconds(oNCToolpath.Points.MaxTime, Enumerators.TimeStyle.Hour)))
                sString = sString.Replace("!Toolpath.TimeM!", GetFormatedVariable("Toolpath.TimeM", GetTimeFromSeconds(oNCToolpath.Points.MaxTime, Enumerators.TimeStyle.Minutes)))
                ' The hours-minutes-seconds form is inserted exactly as `GetTimeFromSeconds`
                ' returns it, with no per-variable formatting.
                sString = sString.Replace("!Toolpath.TimeHMS!", GetTimeFromSeconds(oNCToolpath.Points.MaxTime, Enumerators.TimeStyle.HourMinutesSeconds))
            End If
        End If


        ' A missing previous or next toolpath gives an empty name, not an unresolved token.
        If oNCToolpathPrevious Is Nothing Then
            sString = sString.Replace("!PreviousToolpath.Name!", "")
        Else
            sString = sString.Replace("!PreviousToolpath.Name!", oNCToolpathPrevious.Name)
        End If
        If oNCToolpathNext Is Nothing Then
            sString = sString.Replace("!NextToolpath.Name!", "")
        Else
            sString = sString.Replace("!NextToolpath.Name!", oNCToolpathNext.Name)
        End If


        ' The previous tool comes from the post-processor's global properties, not from the
        ' toolpath arguments. Its value therefore reflects whatever was stored there before this
        ' call, and is blanked when none is set.
        If GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousTool Is Nothing Then
            sString = sString.Replace("!PreviousTool!", "")
            sString = sString.Replace("!PreviousTool.Number!", "")
            sString = sString.Replace("!PreviousTool.Name!", "")
            sString = sString.Replace("!PreviousTool.Name.NoSpace!", "")
            sString = sString.Replace("!PreviousTool.Index!", "")
        Else
            ' `!PreviousTool!` and `!PreviousTool.Number!` both write the previous tool's number.
            sString = sString.Replace("!PreviousTool!", GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousTool.Number.ToString.Replace(",", "."))
            sString = sString.Replace("!PreviousTool.Number!", GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousTool.Number.ToString.Replace(",", "."))
            sString = sString.Replace("!PreviousTool.Name!", GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousTool.Name.ToString)
            sString = sString.Replace("!PreviousTool.Name.NoSpace!", GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousTool.Name.ToString.Replace(" ", "_"))
            sString = sString.Replace("!PreviousTool.Index!", GlobalVariables.oRobot.PostProcessor.GlobalProperties.PreviousTool.Index.ToString)
        End If

        ' Both program name tokens resolve to the post-processor program name with spaces turned
        ' into underscores.
        sString = sString.Replace("!MainProgram.Name!", GlobalVariables.oRobot.PostProcessor.ProgramName.Replace(" ", "_"))
        sString = sString.Replace("!NCProgram.Name!", GlobalVariables.oRobot.PostProcessor.ProgramName.Replace(" ", "_"))

        ' Unit tokens are resolved only for external axes that exist. A missing axis gets an empty
        ' unit, so a template can always include all twelve.
        If GlobalVariables.oRobot.E1.Exists = True Then sString = sString.Replace("!E1.Unit!", GlobalVariables.oRobot.AxisUnit(Enumerators.Joint.E1)) Else sString = sString.Replace("!E1.Unit!", "")
        If GlobalVariables.oRobot.E2.Exists = True Then sString = sString.Replace("!E2.Unit!", GlobalVariables.oRobot.AxisUnit(Enumerators.Joint.E2)) Else sString = sString.Replace("!E2.Unit!", "")
        If GlobalVariables.oRobot.E3.Exists = True Then sString = sString.Replace("!E3.Unit!", GlobalVariables.oRobot.AxisUnit(Enumerators.Joint.E3)) Else sString = sString.Replace("!E3.Unit!", "")
        If GlobalVariables.oRobot.E4.Exists = True Then sString = sString.Replace("!E4.Unit!", GlobalVariables.oRobot.AxisUnit(Enumerators.Joint.E4)) Else sString = sString.Replace("!E4.Unit!", "")
        If GlobalVariables.oRobot.E5.Exists = True Then sString = sString.Replace("!E5.Unit!", GlobalVariables.oRobot.AxisUnit(Enumerators.Joint.E5)) Else sString = sString.Replace("!E5.Unit!", "")
        If GlobalVariables.oRobot.E6.Exists = True Then sString = sString.Replace("!E6.Unit!", GlobalVariables.oRobot.AxisUnit(Enumerators.Joint.E6)) Else sString = sString.Replace("!E6.Unit!", "")
        If GlobalVariables.oRobot.E7.Exists = True Then sString = sString.Replace("!E7.Unit!", GlobalVariables.oRobot.AxisUnit(Enumerators.Joint.E7)) Else sString = sString.Replace("!E7.Unit!", "")
        If GlobalVariables.oRobot.E8.Exists = True Then sString = sString.Replace("!E8.Unit!", GlobalVariables.oRobot.AxisUnit(Enumerators.Joint.E8)) Else sString = sString.Replace("!E8.Unit!", "")

        If GlobalVariables.oRobot.E9.Exists = True Then sString = sString.Replace("!E9.Unit!", GlobalVariables.oRobot.AxisUnit(Enumerators.Joint.E9)) Else sString = sString.Replace("!E9.Unit!", "")
        If GlobalVariables.oRobot.E10.Exists = True Then sString = sString.Replace("!E10.Unit!", GlobalVariables.oRobot.AxisUnit(Enumerators.Joint.E10)) Else sString = sString.Replace("!E10.Unit!", "")
        If GlobalVariables.oRobot.E11.Exists = True Then sString = sString.Replace("!E11.Unit!", GlobalVariables.oRobot.AxisUnit(Enumerators.Joint.E11)) Else sString = sString.Replace("!E11.Unit!", "")
        If GlobalVariables.oRobot.E12.Exists = True Then sString = sString.Replace("!E12.Unit!", GlobalVariables.oRobot.AxisUnit(Enumerators.Joint.E12)) Else sString = sString.Replace("!E12.Unit!", "")

        ' Each user parameter token `!Variable!` is replaced by its formatted value. This runs
        ' before the point parameters, so a user parameter and a point parameter sharing a
        ' variable name resolve to the user parameter's value.
        For Each UserParam As RobotSimulationLibrary.NcProgram.UserParameter In GlobalVariables.oRobot.PostProcessor.UserDefineParameters.UserParameters
            sString = sString.Replace("!" & UserParam.Variable & "!", GetFormatedVariable(UserParam.Variable, UserParam.Value))
        Next

        If Not PMPoint Is Nothing Then
            ' Need to put point Parameter First as there can be twice the same parameter name
            ' First one is user defined formula and second point parameter
            For Each PointParameter As PowerMILLSimuPoint.PointParameterObj In PMPoint.PointParameters
                ' A point parameter linked to a parent writes its value into the parent's variable
                ' token. Parameters without a parent skip this step.
                If Not PointParameter.ParentParameter Is Nothing Then
                    sString = sString.Replace("!" & PointParameter.ParentParameter.Variable & "!", GetFormatedVariable(PointParameter.ParentParameter.Variable, PointParameter.Value))
                End If
                ' Every point parameter also fills the token built from "udp_" plus its own name,
                ' such as `!udp_Speed!` for a parameter named Speed.
                sString = sString.Replace("!" & "udp_" & PointParameter.Name & "!", GetFormatedVariable("udp_" & PointParameter.Name, PointParameter.Value))
            Next
        End If


        ' Enabled post-processor point parameters then fill any of their tokens still present with
        ' the init value. Since the current point's values were inserted first, the init value
        ' only appears when the point gave none, for example when `PMPoint` is Nothing. Disabled
        ' parameters leave their tokens untouched.
        For Each UserParam As NcProgram.PointParameter In GlobalVariables.oRobot.PostProcessor.PointParameters
            If UserParam.Enabled = True Then
                sString = sString.Replace("!" & UserParam.Variable & "!", GetFormatedVariable(UserParam.Variable, UserParam.InitValue))
                sString = sString.Replace("!" & "udp_" & UserParam.Name & "!", GetFormatedVariable("udp_" & UserParam.Name, UserParam.InitValue))
            End If
        Next

        ' A second pass over the same user parameters resolves any of their tokens that the point
        ' parameter replacements brought into the text after the first pass.
        For Each NcProgramParameter As NcProgram.UserParameter In GlobalVariables.oRobot.PostProcessor.UserDefineParameters.UserParameters
            sString = sString.Replace("!" & NcProgramParameter.Variable & "!", GetFormatedVariable(NcProgramParameter.Variable, NcProgramParameter.Value))
        Next

        ' `ReplaceCommonVariables` handles whatever tokens are still left, including any
        ' unresolved position, orientation or feedrate tokens from the skipped branches above.
        sString = ReplaceCommonVariables(sString)

        ' The finished text is returned as a new string built from the builder.
        Return sString.ToString
    End Function
#End Region

End Class
