Imports PowerMILLAutomation
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.MathObjects

Partial Friend Class PowerMILLFun

#Region "Methods"

    ''' <summary>
    ''' The main purpose of this function is to activate a specific PowerMILL View.
    ''' </summary>
    Public Shared Sub RotateTransformView(View As enumPowerMILLView)

        ' Get the correct command attribute
        Dim sCommand As String = View.ToString.Replace("_", " ")

        ' Execute the command in order to activate the selected PowerMILL View
        GlobalVariables.Pmill.Execute(sCommand)

    End Sub

    ''' <summary>
    ''' Converts a PowerMILL color to a System.Drawing.Color object.
    ''' </summary>
    Public Shared Function GetPowerMILLColor(Colour As enumPowerMILLColour) As Color

        ' Initialise
        Dim dRed As Double = 0.00
        Dim dGreen As Double = 0.00
        Dim dBlue As Double = 0.00

        ' Any value not listed below keeps the zero start values, so it maps to black rather
        ' than raising an error.
        Select Case Colour
            Case enumPowerMILLColour.Black
                dRed = 0.0
                dGreen = 0.0
                dBlue = 0.0

            Case enumPowerMILLColour.White
                dRed = 1.0
                dGreen = 1.0
                dBlue = 1.0

            Case enumPowerMILLColour.Red
                dRed = 1.0
                dGreen = 0.0
                dBlue = 0.0

            Case enumPowerMILLColour.Green
                dRed = 0.0
                dGreen = 1.0
                dBlue = 0.0

            Case enumPowerMILLColour.Blue
                dRed = 0.0
                dGreen = 0.0
                dBlue = 1.0

            Case enumPowerMILLColour.Cyan
                dRed = 0.0
                dGreen = 1.0
                dBlue = 1.0

            Case enumPowerMILLColour.Magenta
                dRed = 1.0
                dGreen = 0.0
                dBlue = 1.0

            Case enumPowerMILLColour.Yellow
                dRed = 1.0
                dGreen = 1.0
                dBlue = 0.0

            Case enumPowerMILLColour.RedYellow
                dRed = 1.0
                dGreen = 0.5
                dBlue = 0.0

            Case enumPowerMILLColour.GreenYellow
                dRed = 0.6
                dGreen = 0.83
                dBlue = 0.0

            Case enumPowerMILLColour.GreenCyan
                dRed = 0.0
                dGreen = 1.0
                dBlue = 0.6

            Case enumPowerMILLColour.BlueCyan
                dRed = 0.0
                dGreen = 0.5
                dBlue = 1.0

            Case enumPowerMILLColour.BlueMagenta
                dRed = 0.55
                dGreen = 0.0
                dBlue = 0.83

            Case enumPowerMILLColour.RedMagenta
                dRed = 1.0
                dGreen = 0.0
                dBlue = 0.55

            Case enumPowerMILLColour.DarkGrey
                dRed = 0.33
                dGreen = 0.33
                dBlue = 0.33

            Case enumPowerMILLColour.LightGrey
                dRed = 0.67
                dGreen = 0.67
                dBlue = 0.67
        End Select

        ' Each channel is scaled from 0..1 to 0..255 and rounded by CInt, which rounds halves
        ' to even. For example, 0.5 gives 127.5 and becomes 128, 0.83 gives 211.65 and becomes
        ' 212, and 0.33 gives 84.15 and becomes 84. The three-argument overload always yields
        ' a fully opaque colour.
        Return Color.FromArgb(CInt(dRed * 255),
                              CInt(dGreen * 255),
                              CInt(dBlue * 255))

    End Function

    ''' <summary>
    ''' Execute Undo Command.
    ''' </summary>
    Public Shared Sub Undo()

        ' Execute
        GlobalVariables.Pmill.Execute("UNDO")
    End Sub

    ''' <summary>
    ''' Save the current PowerMILL Project.
    ''' </summary>
    Public Shared Sub SaveProject()

        ' Execute
        GlobalVariables.Pmill.Execute("PROJECT SAVE")
    End Sub

    ''' <summary>
    ''' Actions to execute after a jog robot command.
    ''' </summary>
    Public Shared Sub ExecuteCommonActionAfterJog()

        ' Do we have progam loaded
        If Not GlobalVariables.Robot Is Nothing Then

            ' Refresh Orientation vector screen
            If Not GlobalVariables.oOrientationVectorsEditor Is Nothing Then
                GlobalVariables.oOrientationVectorsEditor.UpdatePosition()
            End If

            ' Update orientation constraint
            If GlobalVariables.oCurrentToolOrientationVectorConstraint = RobotSimulationLibrary.Enumerators.ToolConstraint.Normal _
            Or GlobalVariables.oCurrentToolOrientationVectorConstraint = RobotSimulationLibrary.Enumerators.ToolConstraint.Tool Then
                ' Constraints are re-read from the new position only for the Normal or Tool
                ' orientation constraints, and only when the configuration allows it. Other
                ' constraint modes keep their stored vectors.
                If GlobalVariables.oAppConfig.UpdateVectorConstraint = True Then GlobalVariables.oRemote.GetOrientationVectorConstrantFromCurrentPosition(False)
            End If

            ' Update tool constraint
            If GlobalVariables.oCurrentToolAxisConstraint = RobotSimulationLibrary.Enumerators.ToolAxisConstraint.Direction Then
                If GlobalVariables.oAppConfig.UpdateVectorConstraint = True Then GlobalVariables.oRemote.GetToolAxisVectorConstrantFromCurrentPosition(False)
            End If

            ' Update PowerMILL Orientation Vector
            If GlobalVariables.oAppConfig.UpdatePowerMILLOrientationVector = True Then
                ' This runs after the constraint updates, and the called routine itself does
                ' nothing while a robot is loading.
                UpdatePowerMILLOrientationVectorWithCurrentTCP()
            End If

            ' Set rewind command to warning
            GlobalVariables.oRemote.SetRewindButtonToWarningState()

        End If

    End Sub

    ''' <summary>
    ''' Change the PowerMILL Orientation vector with the current TCP.
    ''' </summary>
    Public Shared Sub UpdatePowerMILLOrientationVectorWithCurrentTCP()

        ' Do we have progam loaded
        If GlobalVariables.IsRobotLoading = False Then

            ' Initialise
            Dim X As Double
            Dim Y As Double
            Dim Z As Double
            Dim I As Double
            Dim J As Double
            Dim K As Double

            ' Get current TCP
            Dim WkpName As String = ""

            Try

                ' Get current TCP
                PowerMILLFun.GetCurrentTCPPosition(X, Y, Z, I, J, K, WkpName)

                ' Change orientation vector
                GlobalVariables.Pmill.EditParameter("OrientationVector.FixedDirectionI",
                Math.Round(I, 8).ToString("0.########").Replace(",", "."))

                ' Values are rounded to 8 decimals and written with the "0.########" pattern,
                ' so there is no exponent form and trailing zeros are dropped. For example,
                ' 0.70710678118 becomes "0.70710678" and 1E-09 becomes "0".
                GlobalVariables.Pmill.EditParameter("OrientationVector.FixedDirectionj",
                Math.Round(J, 8).ToString("0.########").Replace(",", "."))

                GlobalVariables.Pmill.EditParameter("OrientationVector.FixedDirectionk",
                Math.Round(K, 8).ToString("0.########").Replace(",", "."))

            Catch ex As Exception
                ' Any failure while reading the position or writing a parameter is shown as a
                ' warning and swallowed, so the caller gets no signal. Parameters written
                ' before the failure stay changed.
                MessageBox.Show(ex.Message, _
                "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Gets the current TCP position and daughter workplane name.
    ''' </summary>
    ''' <param name="X">X coordinates (in mm).</param>
    ''' <param name="Y">Y coordinates (in mm).</param>
    ''' <param name="WorkPlaneName">Daughter workplane name.</param>
    Public Shared Sub GetCurrentTCPPosition(ByRef X As Double, _
                                            ByRef Y As Double, _
                                            ByRef Z As Double, _
                                            ByRef I As Double, _
                                            ByRef J As Double, _
                                            ByRef K As Double, _
                                            ByRef WorkPlaneName As String)

        ' *** Initialise
        X = 0.0
        Y = 0.0
        Z = 0.0
        ' The direction defaults to the unit X vector (1, 0, 0) rather than zero. Callers that
        ' use I, J, K as a direction still get a unit vector when no robot position is
        ' available.
        I = 1.0
        J = 0.0
        K = 0.0
        WorkPlaneName = ""

        ' Get the current TCP
        Dim oTCP As PowerMILLSimuPoint = PowerMILLProject.CurrentRobotPosition

        ' With no current robot position, the zero origin, the X direction and an empty
        ' workplane name are returned as set above.
        If oTCP IsNot Nothing Then

            ' Get the current toolpath workplane
            Dim CurToolpathWkpName As String = GetToolpathWorkplaneName(PowerMILLProject.ActiveToolpathName)
            ' When the active toolpath's workplane name does not match an existing workplane,
            ' the position stays in the global frame and WorkPlaneName comes back empty.
            ' Callers can use the empty name to tell which frame the values are in.
            If GlobalVariables.Pmill.EntityExists(enumEntityType.Workplane, CurToolpathWkpName) Then

                ' Get toolpath workplane
                Dim ToolpathWkpMatrix As WorkplaneMatrix = GetPowerMILLWorkplaneMatrix(CurToolpathWkpName)

                ' Transform current tcp to toolpath workplane
                Dim TransTCP As New PowerMILLSimuPoint(PowerMILLProject.CurrentRobotPosition.TextLine, ToolpathWkpMatrix, Nothing)

                ' Result
                X = TransTCP.X
                Y = TransTCP.Y
                Z = TransTCP.Z
                I = TransTCP.U
                J = TransTCP.V
                K = TransTCP.W
                WorkPlaneName = CurToolpathWkpName

            Else

                ' Result
                X = oTCP.X
                Y = oTCP.Y
                Z = oTCP.Z
                I = oTCP.U
                J = oTCP.V
                K = oTCP.W
                WorkPlaneName = ""

            End If

        End If

    End Sub

    ''' <summary>
    ''' Gets the workplane transformation matrix.
    ''' </summary>
    ''' <param name="WorkplaneName">Workplane name.</param>
    ''' <returns>Workplane transformation matrix.</returns>
    Public Shared Function GetPowerMILLWorkplaneMatrix(WorkplaneName As String) As WorkplaneMatrix

        ' Initialise
        Dim Result As New WorkplaneMatrix

        ' Parameters
        If WorkplaneName Is Nothing OrElse WorkplaneName.Trim = "" Then Return Result

        ' Every value is read as text, commas are replaced with dots, and the result is parsed
        ' with GlobalVariables._nfi. This way a reply written with a decimal comma reaches the
        ' parser in the same form as one with a dot. A blank or missing name never gets here;
        ' it returns the default matrix untouched.
        With Result

            ' Values from FPI
            .Origin.X = Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(enumEntityType.Workplane, WorkplaneName, "Origin.X").Replace(",", "."), GlobalVariables._nfi)
            .Origin.Y = Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(enumEntityType.Workplane, WorkplaneName, "Origin.Y").Replace(",", "."), GlobalVariables._nfi)
            .Origin.Z = Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(enumEntityType.Workplane, WorkplaneName, "Origin.Z").Replace(",", "."), GlobalVariables._nfi)

            .VectorX.X = Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(enumEntityType.Workplane, WorkplaneName, "XAxis.X").Replace(",", "."), GlobalVariables._nfi)
            .VectorX.Y = Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(enumEntityType.Workplane, WorkplaneName, "XAxis.Y").Replace(",", "."), GlobalVariables._nfi)
            .VectorX.Z = Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(enumEntityType.Workplane, WorkplaneName, "XAxis.Z").Replace(",", "."), GlobalVariables._nfi)

            .VectorY.X = Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(enumEntityType.Workplane, WorkplaneName, "YAxis.X").Replace(",", "."), GlobalVariables._nfi)
            .VectorY.Y = Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(enumEntityType.Workplane, WorkplaneName, "YAxis.Y").Replace(",", "."), GlobalVariables._nfi)
            .VectorY.Z = Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(enumEntityType.Workplane, WorkplaneName, "YAxis.Z").Replace(",", "."), GlobalVariables._nfi)

            .VectorZ.X = Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(enumEntityType.Workplane, WorkplaneName, "ZAxis.X").Replace(",", "."), GlobalVariables._nfi)
            .VectorZ.Y = Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(enumEntityType.Workplane, WorkplaneName, "ZAxis.Y").Replace(",", "."), GlobalVariables._nfi)
            .VectorZ.Z = Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(enumEntityType.Workplane, WorkplaneName, "ZAxis.Z").Replace(",", "."), GlobalVariables._nfi)

            ' Do verification
            NormaliseWorkplaneMatrix(Result)

            ' Convert parameters in mm
            If PowerMILLProject.Units = enumUnit.Imperial Then
                ' Only the origin has length units, so the result is always in mm whatever the
                ' project units. For example, an origin X of 2 in becomes 50.8 mm.
                .Origin.X = MathTools.InchToMm(.Origin.X)
                .Origin.Y = MathTools.InchToMm(.Origin.Y)
                .Origin.Z = MathTools.InchToMm(.Origin.Z)
            End If

        End With

        Return Result
    End Function

    ''' <summary>
    ''' This function normalises the powermill workplane matrix.
    ''' </summary>
    ''' <param name="oMatrix">Workplane matrix.</param>
    Private Shared Sub NormaliseWorkplaneMatrix(ByRef oMatrix As WorkplaneMatrix)

        Dim dVec As Double = 0.0

        dVec = Math.Sqrt(oMatrix.VectorX.X ^ 2 + oMatrix.VectorX.Y ^ 2 + oMatrix.VectorX.Z ^ 2)
        ' The exact comparison with 1 means a length that is only close to 1 is still
        ' rescaled. Each axis is scaled on its own, so lengths become 1 but the axes are not
        ' made perpendicular to each other. For example, (3, 4, 0) has length 5 and becomes
        ' (0.6, 0.8, 0).
        If dVec <> 1 Then
            oMatrix.VectorX.X = oMatrix.VectorX.X / dVec
            oMatrix.VectorX.Y = oMatrix.VectorX.Y / dVec
            oMatrix.VectorX.Z = oMatrix.VectorX.Z / dVec
        End If

        dVec = Math.Sqrt(oMatrix.VectorY.X ^ 2 + oMatrix.VectorY.Y ^ 2 + oMatrix.VectorY.Z ^ 2)
        If dVec <> 1 Then
            oMatrix.VectorY.X = oMatrix.VectorY.X / dVec
            oMatrix.VectorY.Y = oMatrix.VectorY.Y / dVec
            oMatrix.VectorY.Z = oMatrix.VectorY.Z / dVec
        End If

        dVec = Math.Sqrt(oMatrix.VectorZ.X ^ 2 + oMatrix.VectorZ.Y ^ 2 + oMatrix.VectorZ.Z ^ 2)
        If dVec <> 1 Then
            oMatrix.VectorZ.X = oMatrix.VectorZ.X / dVec
            oMatrix.VectorZ.Y = oMatrix.VectorZ.Y / dVec
            oMatrix.VectorZ.Z = oMatrix.VectorZ.Z / dVec
        End If

    End Sub

    ''' <summary>
    ''' Retrieve the collision checks status.
    ''' </summary>
    ''' <returns>Current collision checks status.</returns>
    Friend Shared Function GetCollisionState() As Enums.PowerMILLCollisionState

        ' Test to see if we can get collisions status using the powermill command
        Dim ExecuteEx As String = GlobalVariables.Pmill.ExecuteEx("SIMULATE COLLISIONS PRINT", True)

        ' If nothing has been returned then throw a error
        If ExecuteEx.Trim = "" Then Throw New Exception("GetCollisionState -> 'SIMULATE COLLISIONS PRINT' returns nothing")

        ' Look to see if "NONE" is a word within the received data
        If ExecuteEx.ToUpper(GlobalVariables._InvariantCulture).Contains("NONE") Then
            ' The test is a plain substring match on the upper-cased output, so "NONE"
            ' anywhere, even inside a longer word, counts as no collision. Every other
            ' non-empty reply is reported as static.
            Return Enums.PowerMILLCollisionState.IsNone
        Else
            Return Enums.PowerMILLCollisionState.IsStatic
        End If

    End Function

    ''' <summary>
    ''' Simulate command using powermill orientation vectors to retrieve the correct motion type TLE and TME points.
    ''' </summary>
    Public Shared Sub SimulateApplyOrientationVectors()

        ' Execute
        GlobalVariables.Pmill.Execute("SIMULATE APPLY ORIENTATIONS")

    End Sub

    ''' <summary>
    ''' Simulate command using powermill orientation vectors to retrieve the correct motion type TLE and TME points.
    ''' Returns False if the command did not work.
    ''' </summary>
    Public Shared Function SimulateApplyOrientationVectorsEx() As Boolean

        ' Execute
        GlobalVariables.Pmill.DialogsAndMessagesOFF(False, True)
        ' Dialogs and messages are switched off around the command so it returns its text
        ' instead of stopping on a prompt. They are switched back on straight after.
        Dim ExecuteEx As String = GlobalVariables.Pmill.ExecuteEx("SIMULATE APPLY ORIENTATIONS", True)
        GlobalVariables.Pmill.DialogsAndMessagesON(True, True)

        ' Test
        If ExecuteEx.Trim = "" Then
            ' Success means the command printed nothing. Any returned text, whatever it says,
            ' is read as failure.
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Active or deactive the tool path.
    ''' </summary>
    ''' <param name="State">SimulateTrace_Mode Tool path.</param>
    Public Shared Sub SimulateTrace(State As enumONOFF)

        ' Only the two listed states send a command and update PRI_IsTraceOn, which keeps the
        ' flag in step with what was sent. Any other value does nothing.
        Select Case State
            Case enumONOFF.StatusON
                ' Execute
                GlobalVariables.Pmill.Execute("SIMULATE TRACE ON")
                ' Turn on trace in PowerMill project
                PowerMILLProject.PRI_IsTraceOn = True

            Case enumONOFF.StatusOFF
                ' Execute
                GlobalVariables.Pmill.Execute("SIMULATE TRACE OFF")
                ' Turn off trace in PowerMill project
                PowerMILLProject.PRI_IsTraceOn = False
        End Select

    End Sub

    ''' <summary>
    ''' Clear all actual traces.
    ''' </summary>
    Public Shared Sub SimulateTraceClear()

        ' Execute
        GlobalVariables.Pmill.Execute("SIMULATE TRACE CLEAR")

    End Sub

    ''' <summary>
    ''' Set the robot tool path color.
    ''' </summary>
    ''' <param name="Color">Color ID.</param>
    Public Shared Sub SimulateTraceColor(Color As Integer)
        ' Accepted IDs are 1 to 15. Anything outside that range, such as 0 or 16, falls back
        ' to colour 5.
        If Color < 1 OrElse Color > 15 Then
            GlobalVariables.Pmill.Execute("SIMULATE TRACE COLOUR 5")
        Else
            GlobalVariables.Pmill.Execute("SIMULATE TRACE COLOUR " + Color.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Specify the worplane to show the tool path relative to.
    ''' </summary>
    ''' <param name="Reference">Reference for trace point.</param>
    Public Shared Sub SimulateTraceRelativeTo(Reference As enumTraceReference)

        If Reference = enumTraceReference.Model Then
            GlobalVariables.Pmill.Execute("SIMULATE TRACE RELATIVETO MODEL")
        ElseIf Reference = enumTraceReference.Machine Then
            GlobalVariables.Pmill.Execute("SIMULATE TRACE RELATIVETO MACHINE")

        Else
            ' Any other reference is mapped through Functions.GetRelativeTraceSpace and passed
            ' back in. The recursion stops only when the mapped value is Model or Machine.
            SimulateTraceRelativeTo(Functions.GetRelativeTraceSpace(Reference))
        End If

    End Sub

    ''' <summary>
    ''' Add a new workplane to powermill.
    ''' </summary>
    ''' <param name="ReferenceWorkplane">Reference workplane name.</param>
    ''' <param name="Name">Workplane name.</param>
    ''' <param name="X">Workplane X position (will be converted in mm if necessary).</param>
    ''' <param name="Y">Workplane Y position (will be converted in mm if necessary).</param>
    ''' <param name="Z">Workplane Z position (will be converted in mm if necessary).</param>
    ''' <param name="ZYXr_Rz">Workplane Z rotation (in degrees / ZYX order).</param>
    ''' <param name="ZYXr_Ry">Workplane Y rotation (in degrees / ZYX order).</param>
    ''' <param name="ZYXr_Rx">Workplane X rotation (in degrees / ZYX order).</param>
    ''' <returns>Created workplane name.</returns>
    Public Shared Function CreateWorkplane(ReferenceWorkplane As String, _
                                           Name As String, _
                                           X As Double, _
                                           Y As Double, _
                                           Z As Double, _
                                           ZYXr_Rz As Double, _
                                           ZYXr_Ry As Double, _
                                           ZYXr_Rx As Double) As String

        ' Activate the reference workplane
        ActivateWorkplane(ReferenceWorkplane)

        ' Valid the new name
        Name = GlobalVariables.Pmill.GetValidEntityName(enumEntityType.Workplane, Name)

        ' Create the workplane
        GlobalVariables.Pmill.Execute("CREATE WORKPLANE '" + Name + "'")

        ' Activate the workplane
        GlobalVariables.Pmill.Execute("ACTIVATE WORKPLANE '" + Name + "'")

        ' Edit the workplane
        GlobalVariables.Pmill.Execute("MODE NOGUI WORKPLANE_EDIT START '" + Name + "'")

        ' Switch position mode to RELATIVE
        GlobalVariables.Pmill.Execute("MODE POSITION WORKSPACE RELATIVE")

        ' Set the workplane origin. PowerMill will convert the values in mm if a imperial project is currently active.
        If PowerMILLProject.Units = enumUnit.Imperial Then
            ' The mm inputs are converted to inches before sending, so 25.4 mm is sent as 1.
            ' The coordinates are entered after RELATIVE mode is set with the reference
            ' workplane active.
            GlobalVariables.Pmill.Execute("MODE NOGUI COORDINPUT COORDINATES " + MathTools.MmToInch(X).ToString + " " + MathTools.MmToInch(Y).ToString + " " + MathTools.MmToInch(Z).ToString)
        Else
            GlobalVariables.Pmill.Execute("MODE NOGUI COORDINPUT COORDINATES " + X.ToString + " " + Y.ToString + " " + Z.ToString)
        End If

        ' Set the workplane orientation
        If ZYXr_Rz <> 0 Then
            ' Twists are applied about Z, then Y, then X, matching the ZYX angle order.
            ' Rotations do not commute, so changing this order changes the resulting
            ' workplane. A zero angle skips its axis entirely.
            GlobalVariables.Pmill.Execute("MODE NOGUI WORKPLANE_EDIT TWIST Z")
            GlobalVariables.Pmill.Execute("MODE NOGUI WORKPLANE_EDIT TWIST '" + ZYXr_Rz.ToString + "'")
        End If
        If ZYXr_Ry <> 0 Then
            GlobalVariables.Pmill.Execute("MODE NOGUI WORKPLANE_EDIT TWIST Y")
            GlobalVariables.Pmill.Execute("MODE NOGUI WORKPLANE_EDIT TWIST '" + ZYXr_Ry.ToString + "'")
        End If
        If ZYXr_Rx <> 0 Then
            GlobalVariables.Pmill.Execute("MODE NOGUI WORKPLANE_EDIT TWIST X")
            GlobalVariables.Pmill.Execute("MODE NOGUI WORKPLANE_EDIT TWIST '" + ZYXr_Rx.ToString + "'")
        End If

        ' End editing
        GlobalVariables.Pmill.Execute("MODE NOGUI WORKPLANE_EDIT FINISH ACCEPT")

        'Return the entity name , this will be usefull for nonvariable name
        Return Name

    End Function

    ''' <summary>
    ''' Add a new workplane to powermill.
    ''' </summary>
    ''' <param name="ReferenceWorkplane">Reference workplane name.</param>
    ''' <param name="Name">Workplane name.</param>
    ''' <param name="Origin">Origine coordinates (will be converted in mm if necessary).</param>
    ''' <param name="ZAxis">Z axis vector coordinates.</param>
    ''' <param name="XAxis">X axis vector coordinates.</param>
    ''' <returns>Created workplane name.</returns>
    Public Shared Function CreateWorkplane(ReferenceWorkplane As String, _
                                           Name As String, _
                                           Origin As Point, _
                                           ZAxis As Vector, _
                                           XAxis As Vector) As String

        ' Transform ZAxis/XAxis vector coordinates to ZYX convention
        Dim Workplan As New Matrix3x3
        ' Only the X and Z axes are supplied here. The ZYX angles come back in radians, and
        ' R1, R2 and R3 are passed on as Rz, Ry and Rx in degrees, so π/2 becomes 90. Callers
        ' must use the returned name, because the requested one is passed through
        ' GetValidEntityName and can change.
        Workplan.VectorX = XAxis
        Workplan.VectorZ = ZAxis
        Workplan.Normalize()

        ' Get ZYX angles
        Dim ZYXr As EulerAngle = MathTools.GetEulerAngles(MathTools.EulerAngles.enumEulerConvention.ZYXr, Workplan, True)

        ' Create the workplane
        Return CreateWorkplane(ReferenceWorkplane, Name, _
        Origin.X, Origin.Y, Origin.Z, ZYXr.R1 / Math.PI * 180.0, ZYXr.R2 / Math.PI * 180.0, ZYXr.R3 / Math.PI * 180.0)

    End Function

    ''' <summary>
    ''' Delete a workplane.
    ''' </summary>
    ''' <param name="WkpName">Workplane name.</param>
    Public Shared Sub DeleteWorkplane(WkpName As String)
        ' A blank or unknown name is ignored without error.
        If WkpName.Trim <> "" AndAlso GlobalVariables.Pmill.EntityExists(enumEntityType.Workplane, WkpName) Then
            GlobalVariables.Pmill.Execute("DELETE WORKPLANE '" + WkpName + "'")
        End If
    End Sub

    ''' <summary>
    ''' Simulate the change of tool at the home position.
    ''' </summary>
    Public Shared Sub SimulateToolChangeHome()
        ' Execute
        GlobalVariables.Pmill.Execute("SIMULATE TOOLCHANGE HOME")

    End Sub

    ''' <summary>
    ''' Simulate the change of tool limiting the simulation speed.
    ''' </summary>
    ''' <param name="SimulationSpeed">Required simulation speed.</param>
    Public Shared Sub SimulateToolChange(SimulationSpeed As Integer)
        ' An empty tool name makes the other overload send TOOLCHANGE NONE.
        SimulateToolChange("", SimulationSpeed)
    End Sub

    ''' <summary>
    ''' Simulate the change of tool limiting the simulation speed.
    ''' </summary>
    ''' <param name="ToolName">Tool name.</param>
    ''' <param name="SimulationSpeed">Required simulation speed.</param>
    Public Shared Sub SimulateToolChange(ToolName As String, SimulationSpeed As Integer)

        ' Check if the robot has a tool
        If ToolName.Trim <> "" AndAlso Not GlobalVariables.Pmill.EntityExists(enumEntityType.Tool, ToolName) Then Exit Sub

        ' Get current speed
        Dim CurrentSpeed As String = GlobalVariables.Pmill.GetParameterValueTerse("Simulation.Speed")

        ' Edit speed if necessary
        Dim RestoreSpeed As Boolean = False
        ' The speed is changed only when it differs from the request. The request is clamped
        ' to 1..100, so 250 becomes 100 and 0 becomes 1. The original text value is written
        ' back after the tool change.
        If Not CInt(CurrentSpeed) = SimulationSpeed Then
            If SimulationSpeed > 100 Then
                GlobalVariables.Pmill.EditParameter("Simulation.Speed", 100.0)
            ElseIf SimulationSpeed < 1 Then
                GlobalVariables.Pmill.EditParameter("Simulation.Speed", 1.0)
            Else
                GlobalVariables.Pmill.EditParameter("Simulation.Speed", CDbl(SimulationSpeed))
            End If
            ' The flag is set even when the clamped value equals the current speed, for
            ' example a current speed of 100 with a request of 150. Restoring then writes the
            ' same value back.
            RestoreSpeed = True
        End If

        ' Execute toolchange command
        If ToolName.Trim = "" Then
            ' A blank name skips the existence check above and changes to no tool instead of
            ' loading one.
            GlobalVariables.Pmill.Execute("SIMULATE TOOLCHANGE NONE")
        Else
            GlobalVariables.Pmill.Execute("SIMULATE TOOLCHANGE " + "'" + ToolName + "'")
        End If

        ' Restore initial speed
        If RestoreSpeed Then GlobalVariables.Pmill.EditParameter("Simulation.Speed", CurrentSpeed)

    End Sub

    ''' <summary>
    ''' Active or deactive the tool path to draw.
    ''' </summary>
    ''' <param name="Name">Tool path to draw.</param>
    Public Shared Sub DrawToolpath(Name As String)
        ' A blank name undraws every toolpath and clears DrawnToolpathName, which holds only
        ' the last toolpath drawn.
        If Name.Trim = "" Then
            GlobalVariables.Pmill.Execute("UNDRAW TOOLPATH ALL")
            PowerMILLProject.DrawnToolpathName = ""
        ElseIf GlobalVariables.Pmill.EntityExists(enumEntityType.Toolpath, Name) Then
            ' Execute
            GlobalVariables.Pmill.Execute("DRAW TOOLPATH '" + Name + "'")
            ' Save new current drawn toolpath
            PowerMILLProject.DrawnToolpathName = Name
        Else
            ' An unknown name is treated like a blank one, so all toolpaths are undrawn and
            ' the stored name is cleared rather than the previous drawing being kept.
            DrawToolpath("")
        End If
    End Sub

    ''' <summary>
    ''' Activate the entity workplane (deactivate other workplane).
    ''' </summary>
    ''' <param name="WkpName">Workplane name.</param>
    ''' <param name="UndrawAllFirst">Undraw all workplane before activating this one if true.</param>
    Public Shared Sub ActivateWorkplane(WkpName As String, Optional UndrawAllFirst As Boolean = False)

        If UndrawAllFirst Then GlobalVariables.Pmill.Execute("UNDRAW WORKPLANE ALL")

        ' Unlike toolpaths and tools, the name is sent without checking that the workplane
        ' exists. Boundaries, patterns and feature sets below behave the same way.
        If WkpName.Trim = "" Then
            GlobalVariables.Pmill.Execute("DEACTIVATE WORKPLANE")
        Else
            GlobalVariables.Pmill.Execute("ACTIVATE Workplane '" + WkpName + "'")
        End If

    End Sub

    ''' <summary>
    ''' Activate the entity machine tool (deactivate other machine tool).
    ''' </summary>
    ''' <param name="MachineToolName">MachineTool name.</param>
    ''' <param name="UndrawAllFirst">Undraw all machine tool before activating this one if true.</param>
    Public Shared Sub ActivateMachineTool(MachineToolName As String, Optional UndrawAllFirst As Boolean = False)

        If UndrawAllFirst Then GlobalVariables.Pmill.Execute("UNDRAW MACHINETOOL ALL")

        If MachineToolName.Trim = "" Then
            GlobalVariables.Pmill.Execute("DEACTIVATE MACHINETOOL")
        Else
            GlobalVariables.Pmill.Execute("ACTIVATE Machinetool '" + MachineToolName + "'")
        End If

    End Sub

    ''' <summary>
    ''' Activate the entity toolpath (deactivate other toolpath).
    ''' </summary>
    ''' <param name="Name">Toolpath name.</param>
    ''' <param name="UndrawAllFirst">Undraw all toolpath before activating this one if true.</param>
    Public Shared Sub ActivateToolpath(Name As String, Optional UndrawAllFirst As Boolean = False)

        ' Undrawing goes through DrawToolpath, so PowerMILLProject.DrawnToolpathName is
        ' cleared as well.
        If UndrawAllFirst Then DrawToolpath("")

        ' A blank name deactivates. An unknown name matches neither branch, so nothing is sent
        ' and the active toolpath stays.
        If Name.Trim = "" Then
            GlobalVariables.Pmill.Execute("DEACTIVATE TOOLPATH")
        ElseIf GlobalVariables.Pmill.EntityExists(enumEntityType.Toolpath, Name) Then
            GlobalVariables.Pmill.Execute("ACTIVATE TOOLPATH '" + Name + "'")
        End If

    End Sub

    ''' <summary>
    ''' Activate the entity tool (deactivate other tool).
    ''' </summary>
    ''' <param name="Name">Tool name.</param>
    ''' <param name="UndrawAllFirst">Undraw all tool before activating this one if true.</param>
    Public Shared Sub ActivateTool(Name As String, Optional UndrawAllFirst As Boolean = False)

        If UndrawAllFirst Then GlobalVariables.Pmill.Execute("UNDRAW TOOL ALL")

        ' As with toolpaths, an unknown tool name sends nothing and leaves the active tool in
        ' place.
        If Name.Trim = "" Then
            GlobalVariables.Pmill.Execute("DEACTIVATE TOOL")
        ElseIf GlobalVariables.Pmill.EntityExists(enumEntityType.Tool, Name) Then
            GlobalVariables.Pmill.Execute("ACTIVATE TOOL '" + Name + "'")
        End If

    End Sub

    ''' <summary>
    ''' Activate the entity boundary (deactivate other boundary).
    ''' </summary>
    ''' <param name="Name">Boundary name.</param>
    ''' <param name="UndrawAllFirst">Undraw all boundary before activating this one if true.</param>
    Public Shared Sub ActivateBoundary(Name As String, Optional UndrawAllFirst As Boolean = False)

        If UndrawAllFirst Then GlobalVariables.Pmill.Execute("UNDRAW BOUNDARY ALL")

        If Name.Trim = "" Then
            GlobalVariables.Pmill.Execute("DEACTIVATE BOUNDARY")
        Else
            GlobalVariables.Pmill.Execute("ACTIVATE BOUNDARY '" + Name + "'")
        End If

    End Sub

    ''' <summary>
    ''' Activate the entity pattern (deactivate other pattern).
    ''' </summary>
    ''' <param name="Name">Pattern name.</param>
    ''' <param name="UndrawAllFirst">Undraw all pattern before activating this one if true.</param>
    Public Shared Sub ActivatePattern(Name As String, Optional UndrawAllFirst As Boolean = False)

        If UndrawAllFirst Then GlobalVariables.Pmill.Execute("UNDRAW PATTERN ALL")

        If Name.Trim = "" Then
            GlobalVariables.Pmill.Execute("DEACTIVATE PATTERN")
        Else
            GlobalVariables.Pmill.Execute("ACTIVATE PATTERN '" + Name + "'")
        End If

    End Sub

    ''' <summary>
    ''' Activate the entity featureset (deactivate other featureset).
    ''' </summary>
    ''' <param name="Name">FeatureSet name.</param>
    ''' <param name="UndrawAllFirst">Undraw all featureset before activating this one if true.</param>
    Public Shared Sub ActivateFeatureSet(Name As String, Optional UndrawAllFirst As Boolean = False)

        If UndrawAllFirst Then GlobalVariables.Pmill.Execute("UNDRAW FEATURESET ALL")

        If Name.Trim = "" Then
            GlobalVariables.Pmill.Execute("DEACTIVATE FEATURESET")
        Else
            GlobalVariables.Pmill.Execute("ACTIVATE FEATURESET '" + Name + "'")
        End If

    End Sub

    ''' <summary>
    ''' Adds a new user parameter for ncproograms.
    ''' </summary>
    ''' <param name="EntityName">Toolpath name.</param>
    ''' <param name="Key">User parameter key.</param>
    ''' <param name="Value">User parameter value.</param>
    Public Shared Sub AddUserParameterNcprogram(EntityName As String, Key As String, Value As String)

        ' Command to configure parameter
        GlobalVariables.Pmill.Execute("EDIT USERPAR ncprogram  " + "'" + EntityName + "'" + "  TYPE 'String'")
        ' The type and name are staged on the entity before CREATE. The key is then selected
        ' so that the final EDIT sets the value of that parameter, so keep this order. Key and
        ' value are both wrapped in single quotes in the commands.
        GlobalVariables.Pmill.Execute("EDIT USERPAR ncprogram  " + "'" + EntityName + "'" + " NAME " + "'" + Key + "'")

        ' Create parameter
        GlobalVariables.Pmill.Execute("CREATE USERPAR ncprogram  " + "'" + EntityName + "'")

        ' Select parameter
        GlobalVariables.Pmill.Execute("EDIT USERPAR ncprogram SELECT " + "'" + Key + "'")

        ' Edit parameter
        GlobalVariables.Pmill.Execute("EDIT USERPAR ncprogram " + "'" + EntityName + "' " + "'" + Key + "'" + " '" + Value + "'")

    End Sub

    ''' <summary>
    ''' Adds a new user parameter for toolpaths.
    ''' </summary>
    ''' <param name="EntityName">Toolpath name.</param>
    ''' <param name="Key">User parameter key.</param>
    ''' <param name="Value">User parameter value.</param>
    Public Shared Sub AddUserParameterToolpath(EntityName As String, Key As String, Value As String)

        ' Command to configure parameter
        GlobalVariables.Pmill.Execute("EDIT USERPAR toolpath  " + "'" + EntityName + "'" + "  TYPE 'String'")
        ' Same sequence as for NC programs: stage type and name, create, select the key, then
        ' set the value.
        GlobalVariables.Pmill.Execute("EDIT USERPAR toolpath  " + "'" + EntityName + "'" + " NAME " + "'" + Key + "'")

        ' Create parameter
        GlobalVariables.Pmill.Execute("CREATE USERPAR toolpath  " + "'" + EntityName + "'")

        ' Select parameter
        GlobalVariables.Pmill.Execute("EDIT USERPAR toolpath SELECT " + "'" + Key + "'")

        ' Edit parameter
        GlobalVariables.Pmill.Execute("EDIT USERPAR toolpath " + "'" + EntityName + "' " + "'" + Key + "'" + " '" + Value + "'")

    End Sub

    ''' <summary>
    ''' Adds a new user parameter for tools.
    ''' </summary>
    ''' <param name="EntityName">Toolpath name.</param>
    ''' <param name="Key">User parameter key.</param>
    ''' <param name="Value">User parameter value.</param>
    Public Shared Sub AddUserParameterTool(EntityName As String, Key As String, Value As String)
        ' Command to configure parameter
        GlobalVariables.Pmill.Execute("EDIT USERPAR tool  " + "'" + EntityName + "'" + "  TYPE 'String'")
        ' Same sequence as for NC programs and toolpaths, applied to a tool entity.
        GlobalVariables.Pmill.Execute("EDIT USERPAR tool  " + "'" + EntityName + "'" + " NAME " + "'" + Key + "'")

        ' Create parameter
        GlobalVariables.Pmill.Execute("CREATE USERPAR tool  " + "'" + EntityName + "'")

        ' Select parameter
        GlobalVariables.Pmill.Execute("EDIT USERPAR tool SELECT " + "'" + Key + "'")

        ' Edit parameter
        GlobalVariables.Pmill.Execute("EDIT USERPAR tool " + "'" + EntityName + "' " + "'" + Key + "'" + " '" + Value + "'")
    End Sub

    ''' <summary>
    ''' Delete a user parameter for toolpaths.
    ''' </summary>
    ''' <param name="EntityName">Toolpath name.</param>
    ''' <param name="Key">User parameter key.</param>
    Public Shared Sub RemoveUserParameterToolpath(EntityName As String, Key As String)

        ' Select parameter
        GlobalVariables.Pmill.Execute("EDIT USERPAR toolpath SELECT " + "'" + Key + "'")

        ' Delete parameter
        GlobalVariables.Pmill.Execute("DELETE USERPAR toolpath " + " '" + EntityName + "'" + " SELECTED")

    End Sub

    ''' <summary>
    ''' Delete a user parameter for ncprograms.
    ''' </summary>
    ''' <param name="EntityName">Toolpath name.</param>
    ''' <param name="Key">User parameter key.</param>
    Public Shared Sub RemoveUserParameterNcprogram(EntityName As String, Key As String)

        ' Select parameter
        GlobalVariables.Pmill.Execute("EDIT USERPAR ncprogram SELECT " + "'" + Key + "'")

        ' Delete parameter
        GlobalVariables.Pmill.Execute("DELETE USERPAR ncprogram " + " '" + EntityName + "'" + " SELECTED")

    End Sub

    ''' <summary>
    ''' Gets the toolpath workplane name.
    ''' </summary>
    ''' <param name="ToolpathName">Toolpath name.</param>
    ''' <returns>Workplane name.</returns>
    Public Shared Function GetToolpathWorkplaneName(ToolpathName As String) As String

        ' Get workplane name
        Return GlobalVariables.Pmill.GetEntityParameterValueTerse(enumEntityType.Toolpath, _
        ToolpathName, "Workplane.Name")

    End Function

#End Region

End Class
