''' <summary>
''' Moves a recorded toolpath point into the post processor's part coordinate system. It applies a
''' translation or a rotation for each enabled external joint, E1 to E12, in a configured order.
''' Each move acts on the point's position and on its Z (IJK) and X (UVW) vectors, and the amount is
''' the point's own value for that joint. The public function first re-expresses points recorded in
''' a non-identity object workplane, then walks the joint order (reversed when ReverseDirection is
''' set) and hands each joint to TransformPoint. The four-argument TransformPoint folds the joint's
''' direction and the reverse flag into one boolean, and the three-argument overload reads the axis
''' geometry from GlobalVariables.oRobot and updates the point.
''' </summary>
Public Class PowerMILLSimuPointTransform

    Private Shared Sub WriteToDEBUGFile(ByVal Text As String)
    End Sub

    Public Shared Function TransformPowerMILLPointUsingPRIPostSettings(oRobot As RobotSimulation, oPoint As PowerMILLSimuPoint, ReverseDirection As Boolean) As PowerMILLSimuPoint
        ' Early exits return the caller's own object untouched: no post processor, a head-mounted
        ' part, or a disabled multiaxis transform all mean there is nothing to convert.
        If oRobot.PostProcessor Is Nothing Then Return oPoint
        If oRobot.PostProcessor.PartPosition = Enumerators.PartPosition.Head Then Return oPoint
        If oRobot.PostProcessor.MultiaxisCoordinateTransform.IsEnabled = False Then Return oPoint

        If oPoint.IsTransformPowerMILLPointUsingPRIPostSettings = True Then Return oPoint

        'MODIFICATIONS BASED ON THE POINT'S OBJECT COORDINATE SYSTEM
        'This code was added in Release V11.0.13
        'What is happening:
        '1. First transformation to post processor part coordinate system (PRI POST SETTINGS->Multiaxis Coordinate Transform: Part Position is fixed on the joint indicated.
        'Then Transform:
        '-The PowerMILL point defined in the local object coordinate system when using the "Object Coordinate System"  or "Relative to Feature" options when the point was recorded.
        '-The values XYZIJKUVW are therefore defined relative to the local workpiece coordinate system.
        'To take this into account, transform the points into the post processor part coordinate system before applying the PRI post settings transformations.
        'This transformation was asked with VER-141501
        If oPoint.ParentObjectWorkplaneMatrix IsNot Nothing AndAlso oPoint.ParentObjectWorkplaneMatrix.IsIdentityMatrix = False Then
            ' Identity orientation at the origin, passed as the current frame of the tool
            ' workplane built below.
            Dim oCurrentToolWPMatrix As New MathObjects.WorkplaneMatrix(New MathObjects.Point, New MathObjects.Matrix3x3(True)) 'Use the base
            'Get the vector VectorZ and the vector VectorX
            Dim VectorX As New MathObjects.Vector(oPoint.U(False), oPoint.V(False), oPoint.W(False))
            Dim VectorZ As New MathObjects.Vector(oPoint.I(False), oPoint.J(False), oPoint.K(False))
            ' Z cross X gives the Y axis of a right-handed frame (X, Y, Z). For example, Z =
            ' (0,0,1) and X = (1,0,0) give Y = (0,1,0). The frame is only orthonormal if IJK and
            ' UVW are unit vectors at right angles.
            Dim VectorY As MathObjects.Vector = MathTools.VectorProduct(VectorZ, VectorX)
            'Construct the workplane matrix
            Dim oToolWorkplaneMatrix As New MathObjects.WorkplaneMatrix(New MathObjects.Point(oPoint.X(False), oPoint.Y(False), oPoint.Z(False)), New MathObjects.Matrix3x3(VectorX, VectorY, VectorZ))
            Dim oPointParentWorkplaneMatrix As MathObjects.WorkplaneMatrix = oPoint.ParentObjectWorkplaneMatrix
            Dim oTransformedToolWorkplaneMatrix As MathObjects.WorkplaneMatrix = MathTools.GetWorkplaneMatrixInNewCoordinateSystem(oToolWorkplaneMatrix, oCurrentToolWPMatrix, oPointParentWorkplaneMatrix)

            'Modify the point
            oPoint.UpdatePointWithNewTransformedTCPData(oTransformedToolWorkplaneMatrix.Origin, oTransformedToolWorkplaneMatrix.VectorZ, oTransformedToolWorkplaneMatrix.VectorX)
        End If

        Dim JointTransform() As String = oRobot.PostProcessor.MultiaxisCoordinateTransform.TransformOrder.Split("|"c)

        ' Reversing the order makes the inverse pass undo the joints last-first. With "E1|E2", a
        ' forward call applies E1 then E2, and a reverse call applies E2 then E1.
        If ReverseDirection Then Array.Reverse(JointTransform)
        ' The joint loop works on this new point, built from oPoint, and the flag is set on it
        ' rather than on the argument.
        Dim oSimuPoint As New PowerMILLSimuPoint(oPoint)
        oSimuPoint.IsTransformPowerMILLPointUsingPRIPostSettings = True
        For Each Joint As String In JointTransform
            ' The parsed joint picks the case below. Joints whose enable switch is off are skipped
            ' without error, so listing them in the order is harmless.
            Dim EnumJoint As Enumerators.Joint = PublicFunctions.GetJointFromString(Joint)

            Select Case EnumJoint
                Case Enumerators.Joint.E12
                    ' TransformPoint returns the same instance it was given (or Nothing for a
                    ' Nothing input), so reassigning oSimuPoint keeps the chain on one object.
                    If oRobot.PostProcessor.MultiaxisCoordinateTransform.IsE12Enabled Then oSimuPoint = TransformPoint(oSimuPoint, Enumerators.Joint.E12, oRobot.PostProcessor.MultiaxisCoordinateTransform.E12Direction, ReverseDirection)
                Case Enumerators.Joint.E11
                    If oRobot.PostProcessor.MultiaxisCoordinateTransform.IsE11Enabled Then oSimuPoint = TransformPoint(oSimuPoint, Enumerators.Joint.E11, oRobot.PostProcessor.MultiaxisCoordinateTransform.E11Direction, ReverseDirection)
                Case Enumerators.Joint.E10
                    If oRobot.PostProcessor.MultiaxisCoordinateTransform.IsE10Enabled Then oSimuPoint = TransformPoint(oSimuPoint, Enumerators.Joint.E10, oRobot.PostProcessor.MultiaxisCoordinateTransform.E10Direction, ReverseDirection)
                Case Enumerators.Joint.E9
                    If oRobot.PostProcessor.MultiaxisCoordinateTransform.IsE9Enabled Then oSimuPoint = TransformPoint(oSimuPoint, Enumerators.Joint.E9, oRobot.PostProcessor.MultiaxisCoordinateTransform.E9Direction, ReverseDirection)
                Case Enumerators.Joint.E8
                    If oRobot.PostProcessor.MultiaxisCoordinateTransform.IsE8Enabled Then oSimuPoint = TransformPoint(oSimuPoint, Enumerators.Joint.E8, oRobot.PostProcessor.MultiaxisCoordinateTransform.E8Direction, ReverseDirection)
                Case Enumerators.Joint.E7
                    If oRobot.PostProcessor.MultiaxisCoordinateTransform.IsE7Enabled Then oSimuPoint = TransformPoint(oSimuPoint, Enumerators.Joint.E7, oRobot.PostProcessor.MultiaxisCoordinateTransform.E7Direction, ReverseDirection)
                Case Enumerators.Joint.E6
                    If oRobot.PostProcessor.MultiaxisCoordinateTransform.IsE6Enabled Then oSimuPoint = TransformPoint(oSimuPoint, Enumerators.Joint.E6, oRobot.PostProcessor.MultiaxisCoordinateTransform.E6Direction, ReverseDirection)
                Case Enumerators.Joint.E5
                    If oRobot.PostProcessor.MultiaxisCoordinateTransform.IsE5Enabled Then oSimuPoint = TransformPoint(oSimuPoint, Enumerators.Joint.E5, oRobot.PostProcessor.MultiaxisCoordinateTransform.E5Direction, ReverseDirection)
                Case Enumerators.Joint.E4
                    If oRobot.PostProcessor.MultiaxisCoordinateTransform.IsE4Enabled Then oSimuPoint = TransformPoint(oSimuPoint, Enumerators.Joint.E4, oRobot.PostProcessor.MultiaxisCoordinateTransform.E4Direction, ReverseDirection)
                Case Enumerators.Joint.E3
                    If oRobot.PostProcessor.MultiaxisCoordinateTransform.IsE3Enabled Then oSimuPoint = TransformPoint(oSimuPoint, Enumerators.Joint.E3, oRobot.PostProcessor.MultiaxisCoordinateTransform.E3Direction, ReverseDirection)
                Case Enumerators.Joint.E2
                    If oRobot.PostProcessor.MultiaxisCoordinateTransform.IsE2Enabled Then oSimuPoint = TransformPoint(oSimuPoint, Enumerators.Joint.E2, oRobot.PostProcessor.MultiaxisCoordinateTransform.E2Direction, ReverseDirection)
                Case Enumerators.Joint.E1
                    If oRobot.PostProcessor.MultiaxisCoordinateTransform.IsE1Enabled Then oSimuPoint = TransformPoint(oSimuPoint, Enumerators.Joint.E1, oRobot.PostProcessor.MultiaxisCoordinateTransform.E1Direction, ReverseDirection)
                Case Else
                    ' Reached for any parsed joint other than E1 to E12. The whole conversion
                    ' aborts rather than silently skipping the entry.
                    Throw New Exception("TransformPowerMILLPointUsingPRIPostSettings -> Axis unknown: " & EnumJoint.ToString)
            End Select
        Next
        Return oSimuPoint

    End Function

    ''' <summary>
    ''' The boolean passed on is (Direction is Negative) Xor ReverseDirection. Positive and forward
    ''' give False, Positive and reverse give True, Negative and forward give True, and Negative and
    ''' reverse give False. A negative axis therefore runs its move opposite to a positive one in
    ''' either pass.
    ''' </summary>
    Private Shared Function TransformPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal Joint As Enumerators.Joint, ByVal Direction As Enumerators.Direction, ReverseDirection As Boolean) As PowerMILLSimuPoint
        If Direction = Enumerators.Direction.Positive Then
            If ReverseDirection Then
                Return TransformPoint(oPoint, Joint, True)
            Else
                Return TransformPoint(oPoint, Joint, False)
            End If

        Else
            If ReverseDirection Then
                Return TransformPoint(oPoint, Joint, False)
            Else
                Return TransformPoint(oPoint, Joint, True)
            End If
        End If
    End Function
    ''' <summary>
    ''' Works in place on oPoint and returns it. Axis existence, type, origin and vector are read
    ''' from GlobalVariables.oRobot, so that object must hold the same post processor settings as
    ''' the robot used by the caller.
    ''' </summary>
    Private Shared Function TransformPoint(ByVal oPoint As PowerMILLSimuPoint, ByVal Joint As Enumerators.Joint, ReverseDirection As Boolean) As PowerMILLSimuPoint
        ' A Nothing point passes straight through, and the caller's loop then keeps passing
        ' Nothing to later joints.
        If oPoint Is Nothing Then Return Nothing 'In the case of operation of finishings macros
        ' A joint enabled in the post settings but absent on the robot leaves the point unchanged
        ' instead of failing.
        If GlobalVariables.oRobot.Axis(Joint).Exists = False Then Return oPoint
        Dim oPointLocation As New MathObjects.Point(oPoint.X(False), oPoint.Y(False), oPoint.Z(False))
        Dim oPointVectorZ As New MathObjects.Vector(oPoint.I(False), oPoint.J(False), oPoint.K(False))
        Dim oPointVectorX As New MathObjects.Vector(oPoint.U(False), oPoint.V(False), oPoint.W(False))
        ' Only Linear is treated as a translation; every other axis type falls to the rotation
        ' branch and needs an origin as well as a direction.
        If GlobalVariables.oRobot.Axis(Joint).AxisType = Enumerators.AxisType.Linear Then
            Dim oAxisVector As New MathObjects.Vector
            Select Case Joint
                Case Enumerators.Joint.E1
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E1Vector
                Case Enumerators.Joint.E2
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E2Vector
                Case Enumerators.Joint.E3
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E3Vector
                Case Enumerators.Joint.E4
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E4Vector
                Case Enumerators.Joint.E5
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E5Vector
                Case Enumerators.Joint.E6
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E6Vector
                Case Enumerators.Joint.E7
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E7Vector
                Case Enumerators.Joint.E8
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E8Vector
                Case Enumerators.Joint.E9
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E9Vector
                Case Enumerators.Joint.E10
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E10Vector
                Case Enumerators.Joint.E11
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E11Vector
                Case Enumerators.Joint.E12
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E12Vector
                Case Else
                    Throw New Exception("TransformPoint -> Axis " & Joint.ToString & " not supported in multiaxis coordinate transform")
            End Select
            MathTools.TranslatePointAndVector(oPointLocation, oPointVectorZ, oPointVectorX, oAxisVector, oPoint.Axis(Joint), ReverseDirection)
        Else
            ' For a rotary joint the axis is a line, the origin plus a direction, so both must be
            ' taken from the post settings.
            Dim oAxisOrigin As New MathObjects.Point
            Dim oAxisVector As New MathObjects.Vector
            Select Case Joint
                Case Enumerators.Joint.E1
                    oAxisOrigin = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E1Origin
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E1Vector
                Case Enumerators.Joint.E2
                    oAxisOrigin = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E2Origin
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E2Vector
                Case Enumerators.Joint.E3
                    oAxisOrigin = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E3Origin
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E3Vector
                Case Enumerators.Joint.E4
                    oAxisOrigin = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E4Origin
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E4Vector
                Case Enumerators.Joint.E5
                    oAxisOrigin = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E5Origin
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E5Vector
                Case Enumerators.Joint.E6
                    oAxisOrigin = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E6Origin
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E6Vector
                Case Enumerators.Joint.E7
                    oAxisOrigin = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E7Origin
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E7Vector
                Case Enumerators.Joint.E8
                    oAxisOrigin = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E8Origin
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E8Vector
                Case Enumerators.Joint.E9
                    oAxisOrigin = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E9Origin
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E9Vector
                Case Enumerators.Joint.E10
                    oAxisOrigin = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E10Origin
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E10Vector
                Case Enumerators.Joint.E11
                    oAxisOrigin = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E11Origin
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E11Vector
                Case Enumerators.Joint.E12
                    oAxisOrigin = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E12Origin
                    oAxisVector = GlobalVariables.oRobot.PostProcessor.MultiaxisCoordinateTransform.E12Vector
                Case Else
                    Throw New Exception("TransformPoint -> Axis " & Joint.ToString & " not supported in multiaxis coordinate transform")
            End Select
            MathTools.RotatePointAndVector(oPointLocation, oPointVectorZ, oPointVectorX, oAxisOrigin, oAxisVector, oPoint.Axis(Joint), ReverseDirection)
        End If

        ' Writes the moved position and vectors back into the input object. The next joint in the
        ' caller's loop therefore starts from this result, which is why the order of joints
        ' matters.
        oPoint.UpdatePointWithNewTransformedTCPData(oPointLocation, oPointVectorZ, oPointVectorX)
        Return oPoint
    End Function

End Class
