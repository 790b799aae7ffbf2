' Classifies a robot pose, given as joint values on a simulation point, as near a wrist, elbow or
' alignment singularity, reports which side of each the pose lies on, and packs the three sides
' into a three-digit configuration code. LoadRobotAxesMatrix must run first: it builds one
' RotaryAxisTransform per joint from A2 upward. The checks then push the wrist centre or a
' direction back through those joints' backward matrices with GetMatrixTransform. Axis transforms
' are read from GlobalVariables.oRobot, while robot type and main axis come from the robot
' argument. The trailing EventArgs classes carry toolpath names, point counts and messages for
' loading and postprocessing events.
Imports RobotSimulationLibrary.MathObjects
Imports RobotSimulationLibrary.CommonTools.MathTools


Public Class SingularityChecking

    ''' <summary>
    ''' Shared backing field, so a single value applies to every caller in the process; it starts
    ''' False until a caller sets CheckSingularity.
    ''' </summary>
    Private Shared oCheckSingularity As Boolean = False
    Public Shared Property CheckSingularity As Boolean
        Get
            Return oCheckSingularity
        End Get
        Set(value As Boolean)
            oCheckSingularity = value
        End Set
    End Property

#Region "Public"
    ''' <summary>
    ''' The band is centred on the home value of the fifth machine axis and is Tolerance wide on
    ''' each side, with the sign of Tolerance ignored. For example, home 0 and Tolerance -2 give
    ''' [-2, 2], so A5 = 1.5 returns True. WristSide is set before the band test, so it is filled in
    ''' whether or not the point is singular.
    ''' </summary>
    Public Shared Function IsWristSingularityPoint(ByVal aRobot As RobotSimulation, ByVal aPoint As PowerMILLSimuPoint, ByVal Tolerance As Double, ByRef WristSide As enumWristSide) As Boolean

        Dim Maxtollerance As Double = 0
        Dim Mintollerance As Double = 0
        Dim WristHomeAngle As Double = 0
        Dim WristSingularityAngle As Double = 0

        Mintollerance = 0 - Math.Abs(Tolerance)
        Maxtollerance = Math.Abs(Tolerance)
        ' Axes(4) of the global robot's machine definition supplies the singular A5 value; it also
        ' serves as the home angle that decides the side.
        WristSingularityAngle = GlobalVariables.oRobot.MTDFile.Machine.Axes(4).Value
        WristHomeAngle = WristSingularityAngle
        Mintollerance = WristHomeAngle + Mintollerance
        Maxtollerance = WristHomeAngle + Maxtollerance

        If aPoint.A5 > WristHomeAngle Then
            ' Only an exact positive unit component counts here. A negative or tilted A5 axis
            ' takes the Else branch, which swaps the Up and Down labels for the same A5 value.
            If aRobot.A5.AxisVector.X = 1.0 Or aRobot.A5.AxisVector.Y = 1.0 Or aRobot.A5.AxisVector.Z = 1.0 Then
                WristSide = enumWristSide.Down
            Else
                WristSide = enumWristSide.Up
            End If

        ElseIf aPoint.A5 < WristHomeAngle Then
            If aRobot.A5.AxisVector.X = 1.0 Or aRobot.A5.AxisVector.Y = 1.0 Or aRobot.A5.AxisVector.Z = 1.0 Then
                WristSide = enumWristSide.Up
            Else
                WristSide = enumWristSide.Down
            End If
        Else
            WristSide = enumWristSide.Aligned
        End If

        ' Both ends of the band are inclusive, so A5 exactly at home plus or minus Tolerance is
        ' still singular.
        If aPoint.A5 >= Mintollerance AndAlso aPoint.A5 <= Maxtollerance Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' The elbow is judged from the signed angle between the upper arm and the forearm: 0 means the
    ''' arm is stretched straight, which is the singular case. The sign picks Up or Down. For
    ''' example, angle -3 with Tolerance 5 gives Down, and since |-3| &lt;= 5 the result is True.
    ''' With Tolerance 0, only an exact 0 angle counts.
    ''' </summary>
    Public Shared Function IsElbowSingularityPoint(ByVal aRobot As RobotSimulation, ByVal aPoint As PowerMILLSimuPoint, ByVal Tolerance As Double, ByRef ElbowSide As enumElbowSide) As Boolean
        Dim Angle As Double = 0
        Dim ElbowHomeAngle As Double = 0

        ' The signed form is requested because the sign alone decides ElbowSide; the unsigned
        ' angle would always read Up or Aligned.
        Angle = GetAngleFromArmAlign(aRobot, aPoint, True)

        If Angle > ElbowHomeAngle Then
            ElbowSide = enumElbowSide.Up
        ElseIf Angle < ElbowHomeAngle Then
            ElbowSide = enumElbowSide.Down
        Else
            ElbowSide = enumElbowSide.Aligned
        End If

        If Tolerance = 0 Then
            If Math.Abs(Angle) = 0 Then
                Return True
            Else
                Return False
            End If
        Else
            If Math.Abs(Angle) >= -Tolerance And Math.Abs(Angle) <= Tolerance Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' The wrist centre's coordinate on the robot's main axis, in the frame before A2, gives the
    ''' side: positive is Front, negative is Back. A coordinate within Tolerance makes the pose a
    ''' candidate. Industrial robots must also have the tool direction angle within AngleTolerance.
    ''' For example, position 0.4, Tolerance 1 and angle 3 with AngleTolerance 5 give Front and
    ''' True. When GetPositionOnAxis fails, AlignmentSide keeps whatever the caller passed in.
    ''' </summary>
    Public Shared Function IsAlignmentSingularityPoint(ByVal aRobot As RobotSimulation, ByVal aPoint As PowerMILLSimuPoint, ByVal Tolerance As Double, ByVal AngleTolerance As Double, ByRef AlignmentSide As enumAlignmentSide) As Boolean
        'When the robot is 'in line' with the main (Y for FANUC) axis. 
        Dim PositionOnMainAxis As Double = 0
        Dim VectorAngleAxis6 As Double = 0
        If GetPositionOnAxis(aRobot, aPoint, aRobot.MainAxis, PositionOnMainAxis, VectorAngleAxis6) Then
            If PositionOnMainAxis > 0 Then
                AlignmentSide = enumAlignmentSide.Front
            ElseIf PositionOnMainAxis < 0 Then
                AlignmentSide = enumAlignmentSide.Back
            Else
                AlignmentSide = enumAlignmentSide.Aligned
            End If

            If PositionOnMainAxis >= -Tolerance And PositionOnMainAxis <= Tolerance Then
                ' GetPositionOnAxis reports an angle of 0 for universal robots, so for them only
                ' the position test decides.
                If aRobot.MTDFile.RobotType = MachineToolDefinition.enumRobotType.IndustrialRobot Then
                    If VectorAngleAxis6 >= -AngleTolerance And VectorAngleAxis6 <= (AngleTolerance) Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return True
                End If
            Else
                Return False
            End If  'ELSE   'TOLERANCE CHECK
        Else
            Return False
        End If  'ELSE   'POINT EXISTS
    End Function

    ''' <summary>
    ''' Digits are written in the order wrist, elbow, alignment: 1 for Up or Front, 0 for Down or
    ''' Back, 9 for Aligned. For example, Up, Down and Aligned give "109". A value outside the three
    ''' named members adds no digit, which shortens the string.
    ''' </summary>
    Public Shared Function GetRobotConfigurationCode(ByVal Wrist As enumWristSide, ByVal Elbow As enumElbowSide, ByVal Align As enumAlignmentSide) As String
        Dim oString As String = ""
        Select Case Wrist
            Case enumWristSide.Up : oString = oString & "1"
            Case enumWristSide.Down : oString = oString & "0"
            Case enumWristSide.Aligned : oString = oString & "9"
        End Select
        Select Case Elbow
            Case enumElbowSide.Up : oString = oString & "1"
            Case enumElbowSide.Down : oString = oString & "0"
            Case enumElbowSide.Aligned : oString = oString & "9"
        End Select
        Select Case Align
            Case enumAlignmentSide.Front : oString = oString & "1"
            Case enumAlignmentSide.Back : oString = oString & "0"
            Case enumAlignmentSide.Aligned : oString = oString & "9"
        End Select

        Return oString

    End Function
#End Region     'Public

#Region "Internal"
    ''' <summary>
    ''' Returns False with both outputs zeroed for any robot type other than industrial or
    ''' universal, and on any exception. This includes an unset transform and the Z main axis, which
    ''' is thrown below and caught here. On success, PositionOnAxis is the wrist centre's coordinate
    ''' on Axis, and VectorAngleAxis6 is the angle in degrees between +Z and the main-axis direction
    ''' carried back from the tool joint.
    ''' </summary>
    Friend Shared Function GetPositionOnAxis(ByVal aRobot As RobotSimulation, ByVal aPoint As PowerMILLSimuPoint, ByVal Axis As Enumerators.XYZ, ByRef PositionOnAxis As Double, ByRef VectorAngleAxis6 As Double) As Boolean
        'Function to get the position (value) of the point on axis
        'Input point needs to have all the matrix transformed valued assigned values
        Try

            If aRobot.MTDFile.RobotType = MachineToolDefinition.enumRobotType.IndustrialRobot Then

                ' LoadRobotAxesMatrix assigns A2 to A5 together, so a missing A5 transform means
                ' the transforms have not been built yet.
                If GlobalVariables.oRobot.A5.AxisTransform Is Nothing Then Return False

                ' The origin of the A5 frame is taken with H = 1, so each backward matrix applies
                ' its translation as well as its rotation. Passing the origin back through A5, A4,
                ' A3 and A2 in that order yields the wrist centre in the base frame.
                Dim oPoint As New Coord4(New Point(0, 0, 0))

                'A5
                Dim oPoint01 As Coord4 = SingularityChecking.GetMatrixTransform(GlobalVariables.oRobot.A5.AxisTransform.GetBackwardMatrix4x4(aPoint.A5), oPoint)
                'A4
                Dim oPoint02 As Coord4 = SingularityChecking.GetMatrixTransform(GlobalVariables.oRobot.A4.AxisTransform.GetBackwardMatrix4x4(aPoint.A4), oPoint01)
                'A3
                Dim oPoint03 As Coord4 = SingularityChecking.GetMatrixTransform(GlobalVariables.oRobot.A3.AxisTransform.GetBackwardMatrix4x4(aPoint.A3), oPoint02)
                'A2
                Dim oPoint04 As Coord4 = SingularityChecking.GetMatrixTransform(GlobalVariables.oRobot.A2.AxisTransform.GetBackwardMatrix4x4(aPoint.A2), oPoint03)

                Select Case Axis
                    Case Enumerators.XYZ.X
                        PositionOnAxis = oPoint04.X
                    Case Enumerators.XYZ.Y
                        PositionOnAxis = oPoint04.Y
                    Case Enumerators.XYZ.Z
                        PositionOnAxis = oPoint04.Z
                End Select


                Dim oZAxis As Vector

                ' Only Y and X have a reference direction. A Z main axis reaches the Throw after
                ' PositionOnAxis has already been set, and the Catch then resets it to 0.
                If Axis = Enumerators.XYZ.Y Then
                    oZAxis = New Vector(0, 1, 0)         'Main axis for FANUC; alternately the X-Axis when Y-Axis is used as axis 2
                ElseIf Axis = Enumerators.XYZ.X Then
                    oZAxis = New Vector(1, 0, 0)
                Else
                    Throw New Exception("GetPositionOnAxis -> Robot main axis not supported: " & Axis)
                End If

                If GlobalVariables.oRobot.A6.Exists Then

                    ' The direction is built from a Vector, so H = 0 and the joint translations
                    ' drop out; only the rotations of A6 down to A2 turn it.
                    Dim oPoint05 As New Coord4(oZAxis)
                    Dim oPoint06 As Coord4 = SingularityChecking.GetMatrixTransform(GlobalVariables.oRobot.A2.AxisTransform.GetBackwardMatrix4x4(aPoint.A2),
                                            SingularityChecking.GetMatrixTransform(GlobalVariables.oRobot.A3.AxisTransform.GetBackwardMatrix4x4(aPoint.A3),
                                            SingularityChecking.GetMatrixTransform(GlobalVariables.oRobot.A4.AxisTransform.GetBackwardMatrix4x4(aPoint.A4),
                                            SingularityChecking.GetMatrixTransform(GlobalVariables.oRobot.A5.AxisTransform.GetBackwardMatrix4x4(aPoint.A5),
                                            SingularityChecking.GetMatrixTransform(GlobalVariables.oRobot.A6.AxisTransform.GetBackwardMatrix4x4(aPoint.A6), oPoint05)))))

                    ' Rotations keep the unit length, so this dot product is the Z component of
                    ' the carried direction. Its arccosine lies in [0, 180] degrees, where 0 means
                    ' the direction is parallel to +Z.
                    Dim oScalarProduct As Double = MathTools.ScalarProduct(New Vector(0, 0, 1), New Vector(oPoint06.X, oPoint06.Y, oPoint06.Z))

                    VectorAngleAxis6 = (Math.Acos(oScalarProduct) / Math.PI * 180)

                Else

                    ' Without a sixth joint, the same direction starts its backward chain at A5.
                    Dim oPoint05 As New Coord4(oZAxis)
                    Dim oPoint06 As Coord4 = SingularityChecking.GetMatrixTransform(GlobalVariables.oRobot.A2.AxisTransform.GetBackwardMatrix4x4(aPoint.A2),
                                            SingularityChecking.GetMatrixTransform(GlobalVariables.oRobot.A3.AxisTransform.GetBackwardMatrix4x4(aPoint.A3),
                                            SingularityChecking.GetMatrixTransform(GlobalVariables.oRobot.A4.AxisTransform.GetBackwardMatrix4x4(aPoint.A4),
                                            SingularityChecking.GetMatrixTransform(GlobalVariables.oRobot.A5.AxisTransform.GetBackwardMatrix4x4(aPoint.A5), oPoint05))))

                    Dim oScalarProduct As Double = MathTools.ScalarProduct(New Vector(0, 0, 1), New Vector(oPoint06.X, oPoint06.Y, oPoint06.Z))

                    VectorAngleAxis6 = (Math.Acos(oScalarProduct) / Math.PI * 180)

                End If


                Return True

            ElseIf aRobot.MTDFile.RobotType = MachineToolDefinition.enumRobotType.UniversalRobot Then

                ' Universal robots use the A4 frame origin as the wrist centre, so the chain
                ' starts one joint lower than for industrial robots.
                If GlobalVariables.oRobot.A4.AxisTransform Is Nothing Then Return False

                Dim oPoint As New Coord4(New Point(0, 0, 0))

                'A4
                Dim oPoint02 As Coord4 = SingularityChecking.GetMatrixTransform(GlobalVariables.oRobot.A4.AxisTransform.GetBackwardMatrix4x4(aPoint.A4), oPoint)
                'A3
                Dim oPoint03 As Coord4 = SingularityChecking.GetMatrixTransform(GlobalVariables.oRobot.A3.AxisTransform.GetBackwardMatrix4x4(aPoint.A3), oPoint02)
                'A2
                Dim oPoint04 As Coord4 = SingularityChecking.GetMatrixTransform(GlobalVariables.oRobot.A2.AxisTransform.GetBackwardMatrix4x4(aPoint.A2), oPoint03)

                Select Case Axis
                    Case Enumerators.XYZ.X
                        PositionOnAxis = oPoint04.X
                    Case Enumerators.XYZ.Y
                        PositionOnAxis = oPoint04.Y
                    Case Enumerators.XYZ.Z
                        PositionOnAxis = oPoint04.Z
                End Select

                VectorAngleAxis6 = 0

                Return True

            Else
                VectorAngleAxis6 = 0
                PositionOnAxis = 0
                Return False
            End If

        Catch ex As Exception
            VectorAngleAxis6 = 0
            PositionOnAxis = 0
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The rows L1 to L4 are each a Coord4. The H column of the first three rows holds the
    ''' translation, and L4 is (0,0,0,1) in every matrix built here.
    ''' </summary>
    Class Matrix4x4
        Public L1 As New Coord4, L2 As New Coord4, L3 As New Coord4, L4 As New Coord4
    End Class

    ''' <summary>
    ''' Homogeneous coordinate: H = 1 for a point, so translations apply, and H = 0 for a vector, so
    ''' only rotation applies.
    ''' </summary>
    Public Class Coord4
        Public X As Double = 0, Y As Double = 0, Z As Double = 0, H As Double = 0
        Public Sub New()
        End Sub
        Public Sub New(ByVal oX As Double, ByVal oY As Double, ByVal oZ As Double, ByVal oH As Double)
            X = oX : Y = oY : Z = oZ : H = oH
        End Sub
        Public Sub New(ByVal oPoint As Point)
            X = oPoint.X : Y = oPoint.Y : Z = oPoint.Z : H = 1
        End Sub
        Public Sub New(ByVal oVector As Vector)
            X = oVector.X : Y = oVector.Y : Z = oVector.Z : H = 0
        End Sub
    End Class

    ''' <summary>
    ''' Rotation about one principal axis by the joint value minus its start angle, signed by the
    ''' rotation side, combined with a fixed translation to the joint. The backward matrix maps
    ''' coordinates after the joint into the frame before it, and the forward matrix is its exact
    ''' inverse.
    ''' </summary>
    Public Class RotaryAxisTransform
        Private oAxis As Axis
        Private oAxisStartAngle As Double
        Private oRotationSide As RotationSide
        ''' <summary>
        ''' Both matrix builders read this field, so an instance made with the two-argument
        ''' constructor cannot produce a matrix. LoadRobotAxesMatrix always passes a translation.
        ''' </summary>
        Private oTranslation As Vector = Nothing

        Public Sub New(ByVal aVector As Vector, ByVal AxisStartAngle As Double)
            oAxisStartAngle = AxisStartAngle
            Try
                SetAxisFromVector(aVector)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub New(ByVal aVector As Vector, ByVal AxisStartAngle As Double, ByVal aTranslation As Vector)
            oAxisStartAngle = AxisStartAngle
            oTranslation = aTranslation
            Try
                SetAxisFromVector(aVector)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The first component equal to exactly 1 or -1, checked in the order X, Y, Z, picks the
        ''' axis, and its sign picks the rotation side. For example, (0,-1,0) gives Y and Clockwise.
        ''' Any other vector throws, including one that is off by rounding, such as 0.9999999.
        ''' </summary>
        Private Sub SetAxisFromVector(ByVal oVector As Vector)
            If Math.Abs(oVector.X) = 1.0 Then
                If oVector.X = 1.0 Then
                    oAxis = Axis.X : oRotationSide = RotationSide.AntiClockwise
                Else
                    oAxis = Axis.X : oRotationSide = RotationSide.Clockwise
                End If
            ElseIf Math.Abs(oVector.Y) = 1.0 Then
                If oVector.Y = 1.0 Then
                    oAxis = Axis.Y : oRotationSide = RotationSide.AntiClockwise
                Else
                    oAxis = Axis.Y : oRotationSide = RotationSide.Clockwise
                End If
            ElseIf Math.Abs(oVector.Z) = 1.0 Then
                If oVector.Z = 1.0 Then
                    oAxis = Axis.Z : oRotationSide = RotationSide.AntiClockwise
                Else
                    oAxis = Axis.Z : oRotationSide = RotationSide.Clockwise
                End If
            Else
                Throw New Exception("SingularityChecking.SetAxisFromVector -> Vector.X, .Y or .Z is not 1")
            End If
        End Sub

        Friend Function GetBackwardMatrix4x4(ByVal oAngle As Double) As Matrix4x4
            Dim oMatrix As New Matrix4x4
            ' Degrees relative to the start angle are converted to radians and multiplied by the
            ' RotationSide value of +1 or -1. For example, angle 30, start 0 and Clockwise give
            ' -30 degrees, so Sin is -0.5 and Cos is about 0.866.
            Dim Sin As Double = Math.Sin(((oAngle - oAxisStartAngle) / 180 * Math.PI) * oRotationSide)
            Dim Cos As Double = Math.Cos(((oAngle - oAxisStartAngle) / 180 * Math.PI) * oRotationSide)
            ' Each case is the standard rotation about its axis with the translation in the H
            ' column, so a point p maps to R·p + t.
            Select Case oAxis
                Case Axis.X
                    oMatrix.L1 = New Coord4(1, 0, 0, oTranslation.X)
                    oMatrix.L2 = New Coord4(0, Cos, -Sin, oTranslation.Y)
                    oMatrix.L3 = New Coord4(0, Sin, Cos, oTranslation.Z)
                    oMatrix.L4 = New Coord4(0, 0, 0, 1)
                Case Axis.Y
                    oMatrix.L1 = New Coord4(Cos, 0, Sin, oTranslation.X)
                    oMatrix.L2 = New Coord4(0, 1, 0, oTranslation.Y)
                    oMatrix.L3 = New Coord4(-Sin, 0, Cos, oTranslation.Z)
                    oMatrix.L4 = New Coord4(0, 0, 0, 1)
                Case Axis.Z
                    oMatrix.L1 = New Coord4(Cos, -Sin, 0, oTranslation.X)
                    oMatrix.L2 = New Coord4(Sin, Cos, 0, oTranslation.Y)
                    oMatrix.L3 = New Coord4(0, 0, 1, oTranslation.Z)
                    oMatrix.L4 = New Coord4(0, 0, 0, 1)
            End Select

            Return oMatrix

        End Function

        ''' <summary>
        ''' Forward is the inverse of backward: the rotation is transposed and the translation
        ''' becomes -Rᵀ·t. For example, take X, anticlockwise, 90 degrees and t = (0,0,100). The
        ''' backward matrix sends the origin to (0,0,100), and this matrix sends (0,0,100) back to
        ''' the origin.
        ''' </summary>
        Friend Function GetForwardMatrix4x4(ByVal oAngle As Double) As Matrix4x4
            Dim oMatrix As New Matrix4x4

            Dim Sin As Double = Math.Sin(((oAngle - oAxisStartAngle) / 180 * Math.PI) * oRotationSide)
            Dim Cos As Double = Math.Cos(((oAngle - oAxisStartAngle) / 180 * Math.PI) * oRotationSide)
            Select Case oAxis
                Case Axis.X
                    oMatrix.L1 = New Coord4(1, 0, 0, -oTranslation.X)
                    oMatrix.L2 = New Coord4(0, Cos, Sin, -((oTranslation.Y * Cos) + (oTranslation.Z * Sin)))
                    oMatrix.L3 = New Coord4(0, -Sin, Cos, -(-(oTranslation.Y * Sin) + (oTranslation.Z * Cos)))
                    oMatrix.L4 = New Coord4(0, 0, 0, 1)
                Case Axis.Y
                    oMatrix.L1 = New Coord4(Cos, 0, -Sin, -((oTranslation.X * Cos) - (oTranslation.Z * Sin)))
                    oMatrix.L2 = New Coord4(0, 1, 0, -oTranslation.Y)
                    oMatrix.L3 = New Coord4(Sin, 0, Cos, -((oTranslation.X * Sin) + (oTranslation.Z * Cos)))
                    oMatrix.L4 = New Coord4(0, 0, 0, 1)
                Case Axis.Z
                    oMatrix.L1 = New Coord4(Cos, Sin, 0, -((oTranslation.X * Cos) + (oTranslation.Y * Sin)))
                    oMatrix.L2 = New Coord4(-Sin, Cos, 0, -(-(oTranslation.X * Sin) + (oTranslation.Y * Cos)))
                    oMatrix.L3 = New Coord4(0, 0, 1, -oTranslation.Z)
                    oMatrix.L4 = New Coord4(0, 0, 0, 1)
            End Select

            Return oMatrix

        End Function

    End Class

    ''' <summary>
    ''' Joints must be built in order from A2 to A6, because each line reads the transforms already
    ''' made for lower joints. A later joint's axis vector and origin offset are carried through the
    ''' forward matrices of A2 up to its predecessor, taken at their current Value, so they are
    ''' expressed in that joint's local frame. Each joint's Value becomes its start angle, so the
    ''' pose at load time is the zero rotation. The nesting applies A2's forward matrix first.
    ''' </summary>
    Friend Shared Sub LoadRobotAxesMatrix()
        With GlobalVariables.oRobot
            .A1.AxisTransform = Nothing
            ' The vector overload of GetMatrixTransform is used for both the axis and the offset,
            ' so the forward translations do not shift them. Any carried axis that fails to land
            ' exactly on a principal axis throws in SetAxisFromVector.
            .A2.AxisTransform = New RotaryAxisTransform(.A2.AxisVector, .A2.Value, New Vector(.A1.AxisOrigin, .A2.AxisOrigin))
            .A3.AxisTransform = New RotaryAxisTransform(GetMatrixTransform(.A2.AxisTransform.GetForwardMatrix4x4(.A2.Value), .A3.AxisVector), .A3.Value, GetMatrixTransform(.A2.AxisTransform.GetForwardMatrix4x4(.A2.Value), New Vector(.A2.AxisOrigin, .A3.AxisOrigin)))
            .A4.AxisTransform = New RotaryAxisTransform(GetMatrixTransform(.A3.AxisTransform.GetForwardMatrix4x4(.A3.Value), GetMatrixTransform(.A2.AxisTransform.GetForwardMatrix4x4(.A2.Value), .A4.AxisVector)), .A4.Value, GetMatrixTransform(.A3.AxisTransform.GetForwardMatrix4x4(.A3.Value), GetMatrixTransform(.A2.AxisTransform.GetForwardMatrix4x4(.A2.Value), New Vector(.A3.AxisOrigin, .A4.AxisOrigin))))
            .A5.AxisTransform = New RotaryAxisTransform(GetMatrixTransform(.A4.AxisTransform.GetForwardMatrix4x4(.A4.Value), GetMatrixTransform(.A3.AxisTransform.GetForwardMatrix4x4(.A3.Value), GetMatrixTransform(.A2.AxisTransform.GetForwardMatrix4x4(.A2.Value), .A5.AxisVector))), .A5.Value, GetMatrixTransform(.A4.AxisTransform.GetForwardMatrix4x4(.A4.Value), GetMatrixTransform(.A3.AxisTransform.GetForwardMatrix4x4(.A3.Value), GetMatrixTransform(.A2.AxisTransform.GetForwardMatrix4x4(.A2.Value), New Vector(.A4.AxisOrigin, .A5.AxisOrigin)))))
            ' A6 is optional. When it is absent it stays Nothing, and GetPositionOnAxis checks
            ' Exists before reading it.
            If GlobalVariables.oRobot.A6.Exists Then
                .A6.AxisTransform = New RotaryAxisTransform(GetMatrixTransform(.A5.AxisTransform.GetForwardMatrix4x4(.A5.Value), GetMatrixTransform(.A4.AxisTransform.GetForwardMatrix4x4(.A4.Value), GetMatrixTransform(.A3.AxisTransform.GetForwardMatrix4x4(.A3.Value), GetMatrixTransform(.A2.AxisTransform.GetForwardMatrix4x4(.A2.Value), .A6.AxisVector)))), .A6.Value, GetMatrixTransform(.A5.AxisTransform.GetForwardMatrix4x4(.A5.Value), GetMatrixTransform(.A4.AxisTransform.GetForwardMatrix4x4(.A4.Value), GetMatrixTransform(.A3.AxisTransform.GetForwardMatrix4x4(.A3.Value), GetMatrixTransform(.A2.AxisTransform.GetForwardMatrix4x4(.A2.Value), New Vector(.A5.AxisOrigin, .A6.AxisOrigin))))))
            Else
                .A6.AxisTransform = Nothing
            End If
        End With
    End Sub

    ''' <summary>
    ''' For industrial robots, VectorBA runs from the A3 origin to the wrist centre, which is the A5
    ''' origin taken back through A5 and A4. VectorBC runs from the A2 joint, seen from A3's frame
    ''' via A3's forward matrix, to the A3 origin. Their angle is 0 when the forearm continues the
    ''' upper arm in a straight line. Any exception returns 0, which IsElbowSingularityPoint reads
    ''' as Aligned and within tolerance.
    ''' </summary>
    Friend Shared Function GetAngleFromArmAlign(ByVal aRobot As RobotSimulation, ByVal aPoint As PowerMILLSimuPoint, Optional SignedAngle As Boolean = False) As Double
        'Angle between arm align and center of wrist point
        'Determinant is used to switch the sign of the angle between +ve and negative -> Shows in which quadrant the process is happening. 
        'However to maintain show consistency with 3D (where if the angle is on the left of the n-1 axis(previous axis) Angle is +ve and vice versa, a -ve sign is used.
        If aRobot.MTDFile.RobotType = MachineToolDefinition.enumRobotType.IndustrialRobot Then
            Try
                Dim oPoint As New Point(0, 0, 0)
                Dim oPoint3 As Point = GetMatrixTransform(aRobot.A5.AxisTransform.GetBackwardMatrix4x4(aPoint.A5), oPoint)
                Dim oPoint2 As Point = GetMatrixTransform(aRobot.A4.AxisTransform.GetBackwardMatrix4x4(aPoint.A4), oPoint3)

                Dim oPoint01 As New Point(0, 0, 0)
                Dim oPoint02 As Point = GetMatrixTransform(aRobot.A3.AxisTransform.GetForwardMatrix4x4(aPoint.A3), oPoint01)


                Dim VectorBA As New Vector(New Point(0, 0, 0), oPoint2)
                Dim VectorBC As New Vector(oPoint02, New Point(0, 0, 0))

                'Scalar product - BA.BC = [BA][BC]cos(x)
                Dim oScalarProduct As Double = Math.Max(-1.0, Math.Min(1.0, MathTools.ScalarProduct(MathTools.NormalizeVector(VectorBA), MathTools.NormalizeVector(VectorBC))))
                Dim oAngle As Double = (Math.Acos(oScalarProduct) / Math.PI * 180)

                If SignedAngle Then
                    Dim oDeterminant As Double = 0
                    ' The plane for the sign follows the main axis: X uses ZX, Y uses YZ and Z
                    ' uses XY. Any other value falls back to ZX.
                    Select Case aRobot.MainAxis
                        Case Enumerators.XYZ.X
                            oDeterminant = MathTools.GetDeterminantInZXplane(MathTools.NormalizeVector(VectorBC), MathTools.NormalizeVector(VectorBA))
                        Case Enumerators.XYZ.Y
                            oDeterminant = MathTools.GetDeterminantInYZplane(MathTools.NormalizeVector(VectorBC), MathTools.NormalizeVector(VectorBA))
                        Case Enumerators.XYZ.Z
                            oDeterminant = MathTools.GetDeterminantInXYplane(MathTools.NormalizeVector(VectorBC), MathTools.NormalizeVector(VectorBA))
                        Case Else
                            oDeterminant = MathTools.GetDeterminantInZXplane(MathTools.NormalizeVector(VectorBC), MathTools.NormalizeVector(VectorBA))
                    End Select
                    If oDeterminant < 0 Then
                        Return -oAngle
                    Else
                        Return oAngle

                    End If
                    'Angle is being multiplied by -1 as this will be consistent with the representation in powermill 3D

                Else
                    Return oAngle
                End If

            Catch ex As Exception
                Return 0
            End Try
        ElseIf aRobot.MTDFile.RobotType = MachineToolDefinition.enumRobotType.UniversalRobot Then
            ' For universal robots the elbow angle is the A3 joint value itself.
            ' IsElbowSingularityPoint compares its magnitude with the tolerance.
            If FixRange(aPoint.A3, 0, 360) < 0 AndAlso FixRange(aPoint.A3, 0, 360) > 0 Then  'FixRAnge temporarily used as range is R0 rather than R-180 and A2 is -90. When A2 = 0, there is no elbow singularity
                Return -aPoint.A3
            Else
                Return aPoint.A3
            End If

        Else
            'Case for other robot type
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Wraps Value into [RangeMin, RangeMax). VB Mod on Double keeps the sign of the dividend, so Y
    ''' is added and Mod is applied a second time. For example, -30 in 0..360 gives -30, then 330,
    ''' then 330. Equal bounds make Y zero and the result NaN.
    ''' </summary>
    Private Shared Function FixRange(ByVal Value As Double, ByVal RangeMin As Double, ByVal RangeMax As Double) As Double
        Dim X As Double = Value - RangeMin, Y As Double = RangeMax - RangeMin
        Return ((X Mod Y) + Y) Mod Y + RangeMin
    End Function

    ''' <summary>
    ''' Matrix times column vector: each output component is the dot product of one row with (X, Y,
    ''' Z, H). With L4 = (0,0,0,1), the input H passes through unchanged.
    ''' </summary>
    Friend Shared Function GetMatrixTransform(ByVal oMatrix As Matrix4x4, ByVal oCoord As Coord4) As Coord4
        Dim oReturnValue As New Coord4
        oReturnValue.X = (oMatrix.L1.X * oCoord.X) + (oMatrix.L1.Y * oCoord.Y) + (oMatrix.L1.Z * oCoord.Z) + (oMatrix.L1.H * oCoord.H)
        oReturnValue.Y = (oMatrix.L2.X * oCoord.X) + (oMatrix.L2.Y * oCoord.Y) + (oMatrix.L2.Z * oCoord.Z) + (oMatrix.L2.H * oCoord.H)
        oReturnValue.Z = (oMatrix.L3.X * oCoord.X) + (oMatrix.L3.Y * oCoord.Y) + (oMatrix.L3.Z * oCoord.Z) + (oMatrix.L3.H * oCoord.H)
        oReturnValue.H = (oMatrix.L4.X * oCoord.X) + (oMatrix.L4.Y * oCoord.Y) + (oMatrix.L4.Z * oCoord.Z) + (oMatrix.L4.H * oCoord.H)
        Return oReturnValue
    End Function

    ''' <summary>
    ''' The point is wrapped with H = 1 so the translation applies, and H is dropped from the
    ''' result.
    ''' </summary>
    Friend Shared Function GetMatrixTransform(ByVal oMatrix As Matrix4x4, ByVal oPoint As Point) As Point
        Dim oPoint01 As Coord4 = GetMatrixTransform(oMatrix, New Coord4(oPoint))
        Return New Point(oPoint01.X, oPoint01.Y, oPoint01.Z)
    End Function

    ''' <summary>
    ''' The vector is wrapped with H = 0 so only the rotation applies; use this overload for
    ''' directions and offsets that must not be shifted.
    ''' </summary>
    Friend Shared Function GetMatrixTransform(ByVal oMatrix As Matrix4x4, ByVal oVector As Vector) As Vector
        Dim oPoint01 As Coord4 = GetMatrixTransform(oMatrix, New Coord4(oVector))
        Return New Vector(oPoint01.X, oPoint01.Y, oPoint01.Z)
    End Function

#End Region     'Internal

#Region "Enumerators & Constants"

    ''' <summary>
    ''' These 1-based values are separate from enumAxis and from Enumerators.XYZ, which the checks
    ''' use for the main axis.
    ''' </summary>
    Public Enum Axis
        X = 1
        Y = 2
        Z = 3
    End Enum

    ''' <summary>
    ''' The numeric values matter, because the matrix builders multiply the angle by them to flip
    ''' the rotation direction.
    ''' </summary>
    Public Enum RotationSide
        Clockwise = -1
        AntiClockwise = 1
    End Enum
#End Region     'Enumerators & Constants

    Public Enum enumWristSide
        Up
        Down
        Aligned
    End Enum

    Public Enum enumElbowSide
        Up
        Down
        Aligned
    End Enum


    ''' <summary>
    ''' Back is 0 and Front is 1, matching the digits in the configuration code.
    ''' GetRobotConfigurationCode maps each member explicitly rather than using these values.
    ''' </summary>
    Public Enum enumAlignmentSide
        Back
        Front
        Aligned
    End Enum

    Public Enum enumAxis
        X
        Y
        Z
    End Enum

    ''' <summary>
    ''' Values 1 to 6 match the joint numbers A1 to A6.
    ''' </summary>
    Public Enum RobotAxis
        A1 = 1
        A2 = 2
        A3 = 3
        A4 = 4
        A5 = 5
        A6 = 6
    End Enum


End Class


''' <summary>
''' Raised data for the start of postprocessing one toolpath; the name is fixed at construction.
''' </summary>
Public Class PostprocessingStarted
    Inherits EventArgs
    Private oToolpathName As String
    Public Sub New(ByVal ToolpathName As String)
        oToolpathName = ToolpathName
    End Sub

    Public ReadOnly Property ToolpathName() As String
        Get
            Return oToolpathName
        End Get
    End Property
End Class

''' <summary>
''' Carries no data; the event itself is the signal.
''' </summary>
Public Class PostprocessingInitialisationStarted
    Inherits EventArgs
    Public Sub New()
    End Sub

End Class

''' <summary>
''' Carries no data; the event itself is the signal.
''' </summary>
Public Class LoadingStarted
    Inherits EventArgs
    Public Sub New()
    End Sub

End Class

''' <summary>
''' Reports a point index against a total for a named toolpath. Unlike LoadingProgress, it leaves
''' any percentage to the receiver.
''' </summary>
Public Class PostprocessingProgress
    Inherits EventArgs
    Private oPointNumber As Integer
    Private oTotalNumberOfPoints As Integer
    Private oToolpathName As String

    Public Sub New(ByVal PointNumber As Integer, ByVal TotalNumberOfPoints As Integer, ByVal ToolpathName As String)
        oPointNumber = PointNumber
        oTotalNumberOfPoints = TotalNumberOfPoints
        oToolpathName = ToolpathName
    End Sub

    Public ReadOnly Property PointNumber() As Integer
        Get
            Return oPointNumber
        End Get
    End Property

    Public ReadOnly Property TotalNumberOfPoints() As Integer
        Get
            Return oTotalNumberOfPoints
        End Get
    End Property

    Public ReadOnly Property ToolpathName() As String
        Get
            Return oToolpathName
        End Get
    End Property
End Class

''' <summary>
''' Progress counts for the initialisation phase, with no toolpath name attached.
''' </summary>
Public Class PostprocessingInitialisationProgress
    Inherits EventArgs
    Private oPointNumber As Integer
    Private oTotalNumberOfPoints As Integer

    Public Sub New(ByVal PointNumber As Integer, ByVal TotalNumberOfPoints As Integer)
        oPointNumber = PointNumber
        oTotalNumberOfPoints = TotalNumberOfPoints
    End Sub

    Public ReadOnly Property PointNumber() As Integer
        Get
            Return oPointNumber
        End Get
    End Property

    Public ReadOnly Property TotalNumberOfPoints() As Integer
        Get
            Return oTotalNumberOfPoints
        End Get
    End Property

End Class

''' <summary>
''' Progress counts for loading, with a derived percentage.
''' </summary>
Public Class LoadingProgress
    Inherits EventArgs
    Private oPointNumber As Integer
    Private oTotalNumberOfPoints As Integer

    Public Sub New(ByVal PointNumber As Integer, ByVal TotalNumberOfPoints As Integer)
        oPointNumber = PointNumber
        oTotalNumberOfPoints = TotalNumberOfPoints
    End Sub

    Public ReadOnly Property PointNumber() As Integer
        Get
            Return oPointNumber
        End Get
    End Property

    Public ReadOnly Property TotalNumberOfPoints() As Integer
        Get
            Return oTotalNumberOfPoints
        End Get
    End Property

    Public ReadOnly Property Percentage() As Integer
        Get
            ' The product is integer arithmetic, and VB's "/" then divides in Double and CInt
            ' rounds half to even. For example, 1 of 3 gives 33.33 and then 33, and 1 of 8 gives
            ' 12.5 and then 12. A total of 0 produces Infinity or NaN, and CInt throws
            ' OverflowException on either.
            Return CInt((PointNumber * 100) / TotalNumberOfPoints)
        End Get
    End Property

End Class

''' <summary>
''' Carries a closing message for postprocessing, fixed at construction.
''' </summary>
Public Class PostprocessingFinished
    Inherits EventArgs
    Private oMessage As String

    Public Sub New(ByVal Message As String)
        oMessage = Message
    End Sub

    Public ReadOnly Property Message() As String
        Get
            Return oMessage
        End Get
    End Property
End Class

''' <summary>
''' Carries a closing message for the initialisation phase.
''' </summary>
Public Class PostprocessingInitialisationFinished
    Inherits EventArgs
    Private oMessage As String

    Public Sub New(ByVal Message As String)
        oMessage = Message
    End Sub

    Public ReadOnly Property Message() As String
        Get
            Return oMessage
        End Get
    End Property
End Class

''' <summary>
''' Carries a closing message for loading.
''' </summary>
Public Class LoadingFinished
    Inherits EventArgs
    Private oMessage As String

    Public Sub New(ByVal Message As String)
        oMessage = Message
    End Sub

    Public ReadOnly Property Message() As String
        Get
            Return oMessage
        End Get
    End Property
End Class
