' Drives the PowerMILL robot simulation and edits toolpaths by building PowerMILL command strings
' and sending them through Pmill. The GoToCartesianCoordinate overloads jog the tool tip to a
' position, optionally with a tool axis and an orientation vector. The GoToArticularPosition
' overloads jog the robot joints directly. GetCurrentPowerMILLRobotPosition reads the live pose
' back into a PowerMILLSimuPoint. Callers work in millimetres: lengths are converted to inches
' before sending when PowerMILLProject.Units is imperial, and read-back values are converted back
' to millimetres. Every number is formatted with trailing zeros dropped and any comma turned into
' a period, so commands look the same under any culture.
Imports RobotSimulationLibrary.PublicFunctions
Imports PowerMILLAutomation
Imports RobotSimulationLibrary.MathObjects

Partial Friend Class PowerMILLFun

    ''' <summary>
    ''' Sends all nine components of the point (position, tool axis, orientation vector) and returns
    ''' the success flag of the nine-value overload.
    ''' </summary>
    Public Shared Function GoToCartesianCoordinate(ByVal oPoint As RobotSimulationLibrary.PowerMILLSimuPoint) As Boolean
        Return GoToCartesianCoordinate(oPoint.X, oPoint.Y, oPoint.Z, oPoint.I, oPoint.J, oPoint.K, oPoint.U, oPoint.V, oPoint.W)
    End Function

    ''' <summary>
    ''' Jogs to a position only; the command carries no I J K or U V W terms.
    ''' </summary>
    Public Shared Sub GoToCartesianCoordinate(ByVal Point As RobotSimulationLibrary.MathObjects.Point)
        GoToCartesianCoordinate(Point.X, Point.Y, Point.Z)
    End Sub
    ''' <summary>
    ''' Takes millimetres and converts to inches when the project is imperial, so callers never
    ''' convert first.
    ''' </summary>
    Public Shared Sub GoToCartesianCoordinate(ByVal X As Double, ByVal Y As Double, ByVal Z As Double)

        Dim iX, iY, iZ As Double

        If PowerMILLProject.Units = PowerMILLAutomation.enumUnit.Imperial Then
            iX = MathTools.MmToInch(X)
            iY = MathTools.MmToInch(Y)
            iZ = MathTools.MmToInch(Z)
        Else
            iX = X
            iY = Y
            iZ = Z
        End If

        ' Rounding to 8 places matches the eight optional digits of the format, so trailing zeros
        ' vanish: 12.50000000 becomes "12.5" and 3 becomes "3". The Replace keeps the decimal
        ' separator a period on cultures that write "12,5".
        Dim _X As String = Math.Round(iX, 8).ToString("0.########").Replace(",", ".")
        Dim _Y As String = Math.Round(iY, 8).ToString("0.########").Replace(",", ".")
        Dim _Z As String = Math.Round(iZ, 8).ToString("0.########").Replace(",", ".")
        Pmill.Execute("SIMULATE JOG TOOLTIP X" & _X & " Y" & _Y & " Z" & _Z)

    End Sub
    ''' <summary>
    ''' Passes the vector's X, Y and Z as the tool-axis I, J and K terms.
    ''' </summary>
    Public Shared Sub GoToCartesianCoordinate(ByVal Point As RobotSimulationLibrary.MathObjects.Point, ByVal ToolAxis As RobotSimulationLibrary.MathObjects.Vector)
        GoToCartesianCoordinate(Point.X, Point.Y, Point.Z, ToolAxis.X, ToolAxis.Y, ToolAxis.Z)
    End Sub
    ''' <summary>
    ''' Only X, Y and Z are unit-converted; I, J and K are direction components and are sent
    ''' unchanged apart from rounding.
    ''' </summary>
    Public Shared Sub GoToCartesianCoordinate(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal I As Double, ByVal J As Double, ByVal K As Double)

        Dim iX, iY, iZ As Double

        If PowerMILLProject.Units = PowerMILLAutomation.enumUnit.Imperial Then
            iX = MathTools.MmToInch(X)
            iY = MathTools.MmToInch(Y)
            iZ = MathTools.MmToInch(Z)
        Else
            iX = X
            iY = Y
            iZ = Z
        End If

        Dim _X As String = Math.Round(iX, 8).ToString("0.########").Replace(",", ".")
        Dim _Y As String = Math.Round(iY, 8).ToString("0.########").Replace(",", ".")
        Dim _Z As String = Math.Round(iZ, 8).ToString("0.########").Replace(",", ".")
        ' Direction components get 12 decimals instead of the 8 used for lengths, so small angular
        ' differences survive formatting.
        Dim _I As String = Math.Round(I, 12).ToString("0.############").Replace(",", ".")
        Dim _J As String = Math.Round(J, 12).ToString("0.############").Replace(",", ".")
        Dim _K As String = Math.Round(K, 12).ToString("0.############").Replace(",", ".")
        Pmill.Execute("SIMULATE JOG TOOLTIP X" & _X & " Y" & _Y & " Z" & _Z & " I" & _I & " J" & _J & " K" & _K)

    End Sub

    ''' <summary>
    ''' The second vector supplies the U, V and W orientation terms.
    ''' </summary>
    Public Shared Sub GoToCartesianCoordinate(ByVal Point As RobotSimulationLibrary.MathObjects.Point, ByVal ToolAxis As RobotSimulationLibrary.MathObjects.Vector, ByVal OrientationVector As RobotSimulationLibrary.MathObjects.Vector)
        GoToCartesianCoordinate(Point.X, Point.Y, Point.Z, ToolAxis.X, ToolAxis.Y, ToolAxis.Z, OrientationVector.X, OrientationVector.Y, OrientationVector.Z)
    End Sub
    ''' <summary>
    ''' This is the only Cartesian overload that reports a result. It uses ExecuteEx to capture
    ''' PowerMILL's reply instead of the plain Execute used elsewhere.
    ''' </summary>
    Public Shared Function GoToCartesianCoordinate(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal I As Double, ByVal J As Double, ByVal K As Double, ByVal U As Double, ByVal V As Double, ByVal W As Double) As Boolean

        Dim iX, iY, iZ As Double

        If PowerMILLProject.Units = PowerMILLAutomation.enumUnit.Imperial Then
            iX = MathTools.MmToInch(X)
            iY = MathTools.MmToInch(Y)
            iZ = MathTools.MmToInch(Z)
        Else
            iX = X
            iY = Y
            iZ = Z
        End If

        Dim _X As String = Math.Round(iX, 8).ToString("0.########").Replace(",", ".")
        Dim _Y As String = Math.Round(iY, 8).ToString("0.########").Replace(",", ".")
        Dim _Z As String = Math.Round(iZ, 8).ToString("0.########").Replace(",", ".")

        Dim _I As String = Math.Round(I, 12).ToString("0.############").Replace(",", ".")
        Dim _J As String = Math.Round(J, 12).ToString("0.############").Replace(",", ".")
        Dim _K As String = Math.Round(K, 12).ToString("0.############").Replace(",", ".")

        Dim _U As String = Math.Round(U, 12).ToString("0.############").Replace(",", ".")
        Dim _V As String = Math.Round(V, 12).ToString("0.############").Replace(",", ".")
        Dim _W As String = Math.Round(W, 12).ToString("0.############").Replace(",", ".")

        Dim sReturns As String = Pmill.ExecuteEx("SIMULATE JOG TOOLTIP X" & _X & " Y" & _Y & " Z" & _Z & " I" & _I & " J" & _J & " K" & _K & " U" & _U & " V" & _V & " W" & _W, True)

        ' Blank or whitespace-only output counts as success; any returned text, such as a message
        ' that the pose can't be reached, makes the method return False.
        If sReturns.Trim = "" Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns the name PowerMILL reports for the next workplane before issuing the create command,
    ''' so the caller learns the name of the workplane the command is expected to produce.
    ''' </summary>
    Public Shared Function CreateWorkplaneAlignToToolWorkplane(Optional ByVal sWorkplaneName As String = "1") As String
        CreateWorkplaneAlignToToolWorkplane = Pmill.GetNewEntityName(enumEntityType.Workplane)
        Pmill.Execute("SIMULATE TOOLWP CREATE")
    End Function

    ''' <summary>
    ''' Builds one absolute-jog command for every joint that exists on the robot and is set in
    ''' oAxisSet; unset joints are left where they are. It does nothing if either the set or Robot
    ''' is Nothing.
    ''' </summary>
    Public Shared Sub GoToArticularPosition(ByVal oAxisSet As RobotSimulationLibrary.AxisSet)
        If oAxisSet Is Nothing OrElse Robot Is Nothing Then Exit Sub
        Dim _data As String = ""
        ' GetJointFromIndex maps the loop index 1.._TotalNumberOfAxis to a joint. Each term is the
        ' axis address followed directly by its value, with a space between terms.
        For m As Integer = 1 To GlobalVariables._TotalNumberOfAxis
            Dim oJoint As RobotSimulationLibrary.Enumerators.Joint = GetJointFromIndex(m)
            If Robot.Axis(oJoint).Exists AndAlso oAxisSet.IsAxisSet(oJoint) Then
                ' Only linear axes are converted to inches; rotary axis values are angles and go
                ' out as given.
                If PowerMILLProject.Units = PowerMILLAutomation.enumUnit.Imperial And Robot.Axis(oJoint).AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                    ' Linear values in inches get 9 decimals; all other values get 6.
                    _data &= Robot.Axis(oJoint).Address & Math.Round(MathTools.MmToInch(oAxisSet.Axis(oJoint)), 9).ToString("0.#########").Replace(",", ".") & " "
                Else
                    _data &= Robot.Axis(oJoint).Address & Math.Round(oAxisSet.Axis(oJoint), 6).ToString("0.######").Replace(",", ".") & " "
                End If
            End If
        Next m
        ' Trim drops the space after the last term. If no joint qualifies, the command is still
        ' sent, with no axis terms.
        Pmill.Execute("SIMULATE JOG ABS " & _data.Trim())
    End Sub
    ''' <summary>
    ''' Same as the AxisSet overload, except that every existing joint is written, taking its value
    ''' from the point.
    ''' </summary>
    Public Shared Sub GoToArticularPosition(ByVal oPoint As RobotSimulationLibrary.PowerMILLSimuPoint)
        If oPoint Is Nothing Then Exit Sub
        Dim _data As String = ""
        For m As Integer = 1 To GlobalVariables._TotalNumberOfAxis
            Dim oJoint As RobotSimulationLibrary.Enumerators.Joint = GetJointFromIndex(m)
            If Robot.Axis(oJoint).Exists Then
                If PowerMILLProject.Units = PowerMILLAutomation.enumUnit.Imperial And Robot.Axis(oJoint).AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                    _data &= Robot.Axis(oJoint).Address & Math.Round(MathTools.MmToInch(oPoint.Axis(oJoint)), 9).ToString("0.#########").Replace(",", ".") & " "
                Else
                    _data &= Robot.Axis(oJoint).Address & Math.Round(oPoint.Axis(oJoint), 6).ToString("0.######").Replace(",", ".") & " "
                End If
            End If
        Next m
        Pmill.Execute("SIMULATE JOG ABS " & _data.Trim())
    End Sub
    ''' <summary>
    ''' Sends a relative move (INC) on one named axis. The axis type is looked up by name in the
    ''' machine definition to decide whether a millimetre-to-inch conversion applies.
    ''' </summary>
    Public Shared Sub GoToArticularPositionIncrementally(ByVal AxisName As String, ByVal Value As Double)
        Dim iv As Double = Value
        If PowerMILLProject.Units = enumUnit.Imperial AndAlso Robot.MTDFile.Machine.Axis(AxisName).AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then iv = MathTools.MmToInch(Value)
        ' The increment is rounded to 12 places, where the absolute single-axis jog below uses 8.
        Dim s_iv As String = Math.Round(iv, 12).ToString("0.############").Replace(",", ".")
        Pmill.Execute("SIMULATE JOG INC " & AxisName & s_iv)
    End Sub
    ''' <summary>
    ''' Absolute move of one named axis. The name is placed directly before the value, so it must be
    ''' the address PowerMILL expects.
    ''' </summary>
    Public Shared Sub GoToArticularPosition(ByVal AxisName As String, ByVal Value As Double)
        Dim iv, v As Double
        v = Value

        If PowerMILLProject.Units = enumUnit.Imperial AndAlso Robot.MTDFile.Machine.Axis(AxisName).AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
            iv = MathTools.MmToInch(Value)
        Else
            iv = v
        End If

        Dim s_iv As String = Math.Round(iv, 8).ToString("0.########").Replace(",", ".")
        Pmill.Execute("SIMULATE JOG ABS " & AxisName & s_iv)
    End Sub
    ''' <summary>
    ''' Moves two named axes in one absolute command. Each axis decides its own conversion: in an
    ''' imperial project a linear first axis is converted while a rotary second axis keeps its
    ''' value.
    ''' </summary>
    Public Shared Sub GoToArticularPosition(ByVal Axis1Name As String, ByVal Axis1Value As Double, ByVal Axis2Name As String, ByVal Axis2Value As Double)

        Dim iAxis1Value, v1, iAxis2Value, v2 As Double
        v1 = Axis1Value
        v2 = Axis2Value

        If PowerMILLProject.Units = enumUnit.Imperial AndAlso Robot.MTDFile.Machine.Axis(Axis1Name).AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
            iAxis1Value = MathTools.MmToInch(Axis1Value)
        Else
            iAxis1Value = v1
        End If

        If PowerMILLProject.Units = enumUnit.Imperial AndAlso Robot.MTDFile.Machine.Axis(Axis2Name).AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
            iAxis2Value = MathTools.MmToInch(Axis2Value)
        Else
            iAxis2Value = v2
        End If

        Dim s_iAxis1Value As String = Math.Round(iAxis1Value, 8).ToString("0.########").Replace(",", ".")
        Dim s_iAxis2Value As String = Math.Round(iAxis2Value, 8).ToString("0.########").Replace(",", ".")
        Pmill.Execute("SIMULATE JOG ABS " & Axis1Name & s_iAxis1Value & " " & Axis2Name & s_iAxis2Value)

    End Sub
    ''' <summary>
    ''' With ForcePositionReread False, returns the position cached in PowerMILLProject without
    ''' asking PowerMILL. With True, it queries PowerMILL and always returns the values in
    ''' millimetres.
    ''' </summary>
    Public Shared Function GetCurrentPowerMILLRobotPosition(Optional ByVal ForcePositionReread As Boolean = False) As RobotSimulationLibrary.PowerMILLSimuPoint
        'Workplane origin and XYplane is always global at this level
        If ForcePositionReread Then
            Dim _Txt As String = ""

            For m As Integer = 1 To GlobalVariables._TotalNumberOfAxis
                Dim oJoint As RobotSimulationLibrary.Enumerators.Joint = GetJointFromIndex(m)
                If Robot.Axis(oJoint).Exists Then
                    Dim sAddress As String = Robot.Axis(oJoint).Address
                    ' Each existing joint is read through machine().<address>. Commas are turned
                    ' into periods before parsing with _nfi, so the text parses the same way on
                    ' any culture.
                    Dim dAxisValue As Double = Convert.ToDouble(Pmill.GetParameterValueTerse("machine()." & sAddress).Replace(",", "."), _nfi)
                    ' Collects the joints as address-value terms, in the same form the jog
                    ' commands above send.
                    _Txt &= sAddress & dAxisValue.ToString.Replace(",", ".") & " "
                End If
            Next m

            ' Switches the simulation readout to the global workplane before the tool position is
            ' read, so the coordinates below do not depend on the active workplane.
            Pmill.EditParameter("SimulationState.ToolPosition.WorkplaneType", "global")

            Dim _Pos_X As Double = 0
            Dim _Pos_Y As Double = 0
            Dim _Pos_Z As Double = 0

            ' If reading or parsing the tool-tip position throws, the gauge-face position is used
            ' instead. An exception in the fallback is not caught and reaches the caller.
            Try
                _Pos_X = Convert.ToDouble(pmill.GetParameterValueTerse("tool_tip_position()[0]").Replace(",", "."), _nfi)
                _Pos_Y = Convert.ToDouble(pmill.GetParameterValueTerse("tool_tip_position()[1]").Replace(",", "."), _nfi)
                _Pos_Z = Convert.ToDouble(pmill.GetParameterValueTerse("tool_tip_position()[2]").Replace(",", "."), _nfi)
            Catch ex As Exception
                _Pos_X = Convert.ToDouble(pmill.GetParameterValueTerse("gauge_face_position()[0]").Replace(",", "."), _nfi)
                _Pos_Y = Convert.ToDouble(pmill.GetParameterValueTerse("gauge_face_position()[1]").Replace(",", "."), _nfi)
                _Pos_Z = Convert.ToDouble(pmill.GetParameterValueTerse("gauge_face_position()[2]").Replace(",", "."), _nfi)
            End Try

            Dim _TAx_I As Double = Convert.ToDouble(pmill.GetParameterValueTerse("tool_axis_direction()[0]").Replace(",", "."), _nfi)
            Dim _TAx_J As Double = Convert.ToDouble(pmill.GetParameterValueTerse("tool_axis_direction()[1]").Replace(",", "."), _nfi)
            Dim _TAx_K As Double = Convert.ToDouble(pmill.GetParameterValueTerse("tool_axis_direction()[2]").Replace(",", "."), _nfi)

            Dim _Ori_U As Double = Convert.ToDouble(pmill.GetParameterValueTerse("orientation_vector_direction()[0]").Replace(",", "."), _nfi)
            Dim _Ori_V As Double = Convert.ToDouble(pmill.GetParameterValueTerse("orientation_vector_direction()[1]").Replace(",", "."), _nfi)
            Dim _Ori_W As Double = Convert.ToDouble(pmill.GetParameterValueTerse("orientation_vector_direction()[2]").Replace(",", "."), _nfi)

            ' Ensures a space separates the joint list from the bracketed Cartesian part; with no
            ' existing joints the prefix becomes a single space.
            If Not _Txt.EndsWith(" ") Then _Txt &= " "

            ' Produces text of the form "<joint terms> (x,y,z,i,j,k,u,v,w)", which the
            ' PowerMILLSimuPoint constructor parses.
            Dim sFullString As String = _Txt & "(" & _Pos_X.ToString.Replace(",", ".") & "," & _Pos_Y.ToString.Replace(",", ".") & "," & _Pos_Z.ToString.Replace(",", ".") & "," & _TAx_I.ToString.Replace(",", ".") & "," & _TAx_J.ToString.Replace(",", ".") & "," & _TAx_K.ToString.Replace(",", ".") & "," & _Ori_U.ToString.Replace(",", ".") & "," & _Ori_V.ToString.Replace(",", ".") & "," & _Ori_W.ToString.Replace(",", ".") & ")"
            Dim oSimuPoint As New RobotSimulationLibrary.PowerMILLSimuPoint(sFullString, Nothing, Nothing, False)

            GlobalVariables.oDEBUG.AddMessage("SimuPoint: " & sFullString, frmDEBUG.EnumDebugType.IsOther, Nothing)

            ' PowerMILL reported inches in an imperial project, so the point is converted to
            ' millimetres to match what the GoTo methods expect as input.
            If PowerMILLProject.Units = enumUnit.Imperial Then
                oSimuPoint.ForceConvertionFromInchToMM()
                GlobalVariables.oDEBUG.AddMessage("SimuPoint MM (from Inch): " & oSimuPoint.TextLine, frmDEBUG.EnumDebugType.IsOther, Nothing)
            End If

            Return oSimuPoint
        Else
            Return PowerMILLProject.CurrentRobotPosition
        End If
    End Function

    ''' <summary>
    ''' The NC program is named after the output file without its extension, so "part1.tap" gives
    ''' the program "part1".
    ''' </summary>
    Public Shared Sub CreateNcProgramFromToolpath(ByVal ToolpathName As String, ByVal TapFilePath As String, ByVal PostProcessor As String, ByVal Origin As String)
        Dim NcProgramName As String = IO.Path.GetFileNameWithoutExtension(TapFilePath)
        Pmill.Execute("CREATE NCPROGRAM '" & NcProgramName & "' EDIT NCPROGRAM '" & NcProgramName & "' QUIT")
        Pmill.Execute("ACTIVATE NCProgram '" & NcProgramName & "'")
        Pmill.Execute("EDIT NCPROGRAM ; APPEND TOOLPATH '" & ToolpathName & "'")
        Pmill.Execute("EDIT NCPROGRAM ; FILENAME '" & TapFilePath & "'")
        Pmill.Execute("EDIT NCPROGRAM ; TAPEOPTIONS '" & PostProcessor & "'")
        ' A blank origin sets the workplane to a quoted single space; otherwise the named
        ' workplane is used.
        If Origin.Trim = "" Then
            Pmill.Execute("EDIT NCPROGRAM ; SET WORKPLANE " & Chr(34) & " " & Chr(34))
        Else
            Pmill.Execute("EDIT NCPROGRAM ; SET WORKPLANE '" & Origin & "'")
        End If
        Pmill.Execute("EDIT NCPROGRAM ; TOOLCOORDS TIP")
        Pmill.Execute("EDIT NCPROGRAM ; ITEM 0 COMPONENT 0 CYCLES OFF") 'Create program with 0 on tool length
        ' KEEP writes the program out. The program is then activated again and deleted, so the
        ' project does not keep the NC program entity after the call.
        Pmill.Execute("KEEP NCPROGRAM ; Yes")
        Pmill.Execute("ACTIVATE NCProgram '" & NcProgramName & "'")
        Pmill.Execute("DELETE NCPROGRAM ;")
    End Sub

    ''' <summary>
    ''' The ';' targets the active toolpath. The angle gets up to 12 decimals with a period
    ''' separator, and PROCESS TPLEADS runs after the orientation change.
    ''' </summary>
    Public Shared Sub ApplyOrientationVectorAlongContactNormals(ByVal Angle As Double)
        Pmill.Execute("edit toolpath ; ORIENT_CONTACT_NORM " & Angle.ToString("0.############").Replace(",", "."))
        Pmill.Execute("PROCESS TPLEADS")
    End Sub

    ''' <summary>
    ''' The point is converted to inches in an imperial project, but unlike the GoTo methods it is
    ''' not rounded before formatting. The vector is rounded to 12 places; both distances go out as
    ''' given.
    ''' </summary>
    Public Shared Sub ApplyOrientationVectorOnLocalPoint(ByVal Point As RobotSimulationLibrary.MathObjects.Point, ByVal Vector As RobotSimulationLibrary.MathObjects.Vector, ByVal Distancebefore As Double, ByVal DistanceAfter As Double)

        Dim iPointX, iPointY, iPointZ As Double
        If PowerMILLProject.Units = enumUnit.Imperial Then
            iPointX = MathTools.MmToInch(Point.X)
            iPointY = MathTools.MmToInch(Point.Y)
            iPointZ = MathTools.MmToInch(Point.Z)
        Else
            iPointX = Point.X
            iPointY = Point.Y
            iPointZ = Point.Z
        End If

        Dim spX As String = iPointX.ToString("0.########").Replace(",", ".")
        Dim spY As String = iPointY.ToString("0.########").Replace(",", ".")
        Dim sPZ As String = iPointZ.ToString("0.########").Replace(",", ".")

        Dim sVx As String = Math.Round(Vector.X, 12).ToString("0.############").Replace(",", ".")
        Dim sVy As String = Math.Round(Vector.Y, 12).ToString("0.############").Replace(",", ".")
        Dim sVz As String = Math.Round(Vector.Z, 12).ToString("0.############").Replace(",", ".")

        Dim sDistanceBefore As String = Distancebefore.ToString("0.############").Replace(",", ".")
        Dim sDistanceAfter As String = DistanceAfter.ToString("0.############").Replace(",", ".")

        Pmill.Execute("EDIT TOOLPATH ; LOCALOVEC " & spX & " " & spY & " " & sPZ & " VECTOR " & sVx & " " & sVy & " " & sVz & " DISTBEFORE " & sDistanceBefore & " DISTAFTER " & sDistanceAfter)
    End Sub

    ''' <summary>
    ''' An empty boundary name returns at once with nothing changed.
    ''' </summary>
    Public Shared Sub ApplyOrientationVectorInBoundary(ByVal BoundaryName As String, ByVal Vector As RobotSimulationLibrary.MathObjects.Vector, ByVal BlendDistance As Double, ByVal Direction As Enums.DirectionOption)
        If BoundaryName = "" Then Exit Sub
        Dim sVx As String = Math.Round(Vector.X, 12).ToString("0.############").Replace(",", ".")
        Dim sVy As String = Math.Round(Vector.Y, 12).ToString("0.############").Replace(",", ".")
        Dim sVz As String = Math.Round(Vector.Z, 12).ToString("0.############").Replace(",", ".")
        Dim sBlendDistance As String = BlendDistance.ToString("0.############").Replace(",", ".")
        ' Clearing the selection first stops an earlier tool-axis edit selection from mixing with
        ' this one.
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS CLEARSELECTION")

        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS ORIENTATIONVECTOR")
        Pmill.Execute("EDIT TOOLAXIS ORIENTATION ON")
        Pmill.EditParameter("PolarMilling.Active", 0)
        ' With offset, azimuth and elevation set to zero, the fixed direction is defined only by
        ' the I, J and K components set after them.
        Pmill.EditParameter("OrientationVector.Type", "fixed_direction")
        Pmill.EditParameter("OrientationVector.OffsetAngle", 0)
        Pmill.EditParameter("OrientationVector.FixedDirectionAzimuth", 0)
        Pmill.EditParameter("OrientationVector.FixedDirectionElevation", 0)
        Pmill.EditParameter("OrientationVector.FixedDirectionI", sVx)
        Pmill.EditParameter("OrientationVector.FixedDirectionj", sVy)
        Pmill.EditParameter("OrientationVector.FixedDirectionk", sVz)

        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS FILTER_OFF")
        ' The blend distance is passed in quotes, in the same period-separated form as the other
        ' numbers.
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS BLENDDISTANCE '" & sBlendDistance & "'")

        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS BOUNDARY")
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS BOUNDARYNAME '" & BoundaryName & "'")
        ' The boundary is projected either onto the current view plane or onto the active
        ' workplane. Any option other than CurrentView selects the workplane.
        If Direction = Enums.DirectionOption.CurrentView Then
            Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS BOUNDPLANEOPTIONS VIEW_PLANE")
        Else
            Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS BOUNDPLANEOPTIONS ACTIVE_WORKPLANE")
        End If
        ' Only the part of the toolpath inside the boundary is edited.
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS SIDE INNER")
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS SAVESELECTION")
        Pmill.Execute("PROCESS TPEDITTOOLAXIS")
        ' Clears the selection again after processing, so the next tool-axis edit starts with
        ' none.
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS CLEARSELECTION")
    End Sub
    ''' <summary>
    ''' Same fixed-direction setup as the boundary version, but it applies to whole selected
    ''' segments with a blend distance of zero.
    ''' </summary>
    Public Shared Sub ApplyOrientationVectorOnSelectedSegments(ByVal Vector As RobotSimulationLibrary.MathObjects.Vector)
        Dim sVx As String = Math.Round(Vector.X, 12).ToString("0.############").Replace(",", ".")
        Dim sVy As String = Math.Round(Vector.Y, 12).ToString("0.############").Replace(",", ".")
        Dim sVz As String = Math.Round(Vector.Z, 12).ToString("0.############").Replace(",", ".")
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS CLEARSELECTION")
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS ORIENTATIONVECTOR")
        Pmill.Execute("EDIT TOOLAXIS ORIENTATION ON")
        Pmill.EditParameter("PolarMilling.Active", 0)
        Pmill.EditParameter("OrientationVector.Type", "fixed_direction")
        Pmill.EditParameter("OrientationVector.OffsetAngle", 0)
        Pmill.EditParameter("OrientationVector.FixedDirectionAzimuth", 0)
        Pmill.EditParameter("OrientationVector.FixedDirectionElevation", 0)
        Pmill.EditParameter("OrientationVector.FixedDirectionI", sVx)
        Pmill.EditParameter("OrientationVector.FixedDirectionj", sVy)
        Pmill.EditParameter("OrientationVector.FixedDirectionk", sVz)
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS FILTER_OFF")
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS BLENDDISTANCE '0'")
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS WHOLESEGS")
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS SAVESELECTION")
        Pmill.Execute("PROCESS TPEDITTOOLAXIS")
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS CLEARSELECTION")
    End Sub
    ''' <summary>
    ''' The whole-segment selection is saved before the new axis definition is started; the rest of
    ''' the setup then applies to that saved selection.
    ''' </summary>
    Public Shared Sub ApplyOrientationVectorOnSelectedSegments(ByVal Angle As Double, Optional ByVal BendDistance As Double = 0)
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS CLEARSELECTION")
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS WHOLESEGS")
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS SAVESELECTION")

        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS NEWAXISDEF")
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS FILTER_OFF")
        Pmill.Execute("EDIT TOOLPATH EDITTOOLAXIS BLENDDISTANCE '" & BendDistance.ToString("0.############").Replace(",", ".") & "'")

        ' Sets the tool axis to vertical and uses a fixed-direction orientation with zero azimuth
        ' and elevation, so only the offset Angle turns the orientation vector.
        Pmill.Execute("EDIT TOOLAXIS TYPE VERTICAL")
        Pmill.Execute("EDIT TOOLAXIS ORIENTATION ON")
        Pmill.EditParameter("OrientationVector.Type", "fixed_direction")
        Pmill.EditParameter("OrientationVector.FixedDirectionAzimuth", 0)
        Pmill.EditParameter("OrientationVector.FixedDirectionElevation", 0)
        Pmill.EditParameter("OrientationVector.OffsetAngle", Angle)
        Pmill.Execute("PROCESS TPEDITTOOLAXIS")
        ' Refreshes and resizes the view so the edited toolpath is redrawn.
        Pmill.Execute("REFRESH VIEWMILL RESIZEVIEW")
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only name removes the orientation vectors from the active toolpath
    ''' (';'); otherwise it uses the named toolpath.
    ''' </summary>
    Public Shared Sub RemoveOrientationVectors(Optional ByVal ToolpathName As String = "")
        If ToolpathName.Trim = "" Then
            Pmill.Execute("EDIT TOOLPATH ; ORIENT_VEC_REMOVE")
        Else
            Pmill.Execute("EDIT TOOLPATH '" & ToolpathName & "' ORIENT_VEC_REMOVE")
        End If
    End Sub

    ''' <summary>
    ''' Only StatusON locks; any other value unlocks. Every workplane in the list from GetListOf is
    ''' changed in turn.
    ''' </summary>
    Public Shared Sub LockWorkplaneAll(ByVal LockState As enumONOFF)
        Dim sState As String = "OFF"
        If LockState = enumONOFF.StatusON Then sState = "ON"
        Dim _ListName As List(Of String) = Pmill.GetListOf(enumEntityType.Workplane)
        For Each sWorkplaneName As String In _ListName
            Pmill.Execute("LOCK WORKPLANE '" & sWorkplaneName & "' " & sState)
        Next
    End Sub

    ''' <summary>
    ''' With no name given, the active workplane is locked or unlocked through ';', but only when
    ''' PowerMILL reports one. With no active workplane nothing is sent.
    ''' </summary>
    Public Shared Sub LockWorkplane(ByVal LockState As enumONOFF, Optional ByVal WorkplaneName As String = "")
        Dim sState As String = "OFF"
        If LockState = enumONOFF.StatusON Then sState = "ON"
        If WorkplaneName.Trim = "" Then
            Dim sCurrWorkplaneName As String = Pmill.GetActiveEntityOf(enumEntityType.Workplane)
            If sCurrWorkplaneName <> "" Then
                Pmill.Execute("LOCK WORKPLANE ';' " & sState)
            End If
        Else
            Pmill.Execute("LOCK WORKPLANE '" & WorkplaneName & "' " & sState)
        End If
    End Sub

    ''' <summary>
    ''' Returns False when no toolpath is active. Otherwise it checks the toolpath's Toolaxis.Type
    ''' parameter and logs the value.
    ''' </summary>
    Public Shared Function IsActiveToolpathToolAxisVertical() As Boolean
        If PowerMILLProject.ActiveToolpathName = "" Then Return False
        Dim sValue As String = Pmill.GetEntityParameterValueTerse(enumEntityType.Toolpath, PowerMILLProject.ActiveToolpathName, "Toolaxis.Type")
        GlobalVariables.oDEBUG.AddMessage("Tool axis: " & sValue, frmDEBUG.EnumDebugType.IsOther, Nothing)
        ' An upper-case comparison with the invariant culture makes the match case-insensitive
        ' without culture-specific casing rules; any type text containing VERTICAL counts.
        If sValue.ToUpper(GlobalVariables._InvariantCulture).Contains("VERTICAL") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns True only when the trimmed OrientationVector.Active value is exactly "1"; "0", an
    ''' empty reply or any other text gives False.
    ''' </summary>
    Public Shared Function IsToolpathContainsOrientationVector(ByVal ToolpathName As String) As Boolean
        Dim sValue As String = Pmill.GetEntityParameterValueTerse(enumEntityType.Toolpath, ToolpathName, "OrientationVector.Active").Trim
        If sValue = "1" Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
