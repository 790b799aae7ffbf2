Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.MathObjects

''' <summary>The angle and arc rules the brands and the arc output rest on.</summary>
Public Class MathToolsTests

    <Fact>
    Public Sub Rotations_EveryConventionReadsBackItsOwnAngles()
        ' A middle angle in 0..180 reads back as given in every convention (Z, Y', Z'' gives it in that range).
        For Each oConvention As MathTools.EulerAngles.enumEulerConvention In [Enum].GetValues(GetType(MathTools.EulerAngles.enumEulerConvention))
            Dim m As Matrix3x3 = MathTools.Matrix.GetMatrix3x3FromEulerAngles(30, 20, 50, oConvention)
            Dim e As EulerAngle = MathTools.GetEulerAngles(oConvention, m)
            Assert.Equal(30.0, e.R1 * 180 / Math.PI, 6)
            Assert.Equal(20.0, e.R2 * 180 / Math.PI, 6)
            Assert.Equal(50.0, e.R3 * 180 / Math.PI, 6)
            ' The inverted matrix, flagged as such, gives the same angles.
            e = MathTools.GetEulerAngles(oConvention, MathTools.Matrix.GetInvertMatrix(m), True)
            Assert.Equal(50.0, e.R3 * 180 / Math.PI, 6)
        Next
        ' Fixed X, Y, Z angles are Z, Y', X'' angles the other way round.
        Dim mFixed As Matrix3x3 = MathTools.Matrix.GetMatrix3x3FromEulerAngles(10, 20, 30, MathTools.EulerAngles.enumEulerConvention.X_Y_Z_EXTRINSIC)
        Dim eZYX As EulerAngle = MathTools.GetEulerAngles(MathTools.EulerAngles.enumEulerConvention.ZYX, mFixed)
        Assert.Equal(30.0, eZYX.R1 * 180 / Math.PI, 6)
        Assert.Equal(10.0, eZYX.R3 * 180 / Math.PI, 6)
        ' The quaternion of the frame gives back the transition matrix, as the Euler angles do; the rotation vector the frame.
        Dim mFrame As Matrix3x3 = MathTools.Matrix.GetInvertMatrix(mFixed)
        Dim mBack As Matrix3x3 = MathTools.Matrix.GetMatrix3x3FromQuaternion(MathTools.GetQuaternionFromMatrix3x3(mFrame))
        Assert.Equal(mFixed.VectorY.Z, mBack.VectorY.Z, 9)
        mBack = MathTools.AxisAngles.GetMatrix3x3FromAxisAngle(MathTools.AxisAngles.GetAxisAngle3FromMatrix3x3(mFrame))
        Assert.Equal(mFrame.VectorX.Y, mBack.VectorX.Y, 9)
    End Sub

    <Fact>
    Public Sub ArcFromThreePoints_CentreRadiusPlaneAndDirection()
        Dim oArc As ArcInfo = MathTools.GetArcFromThreePoints(New Point(10, 0, 5), New Point(0, 10, 5), New Point(-10, 0, 5))
        Assert.True(oArc.Valid)
        Assert.Equal(0.0, oArc.Center.X, 9)
        Assert.Equal(0.0, oArc.Center.Y, 9)
        Assert.Equal(5.0, oArc.Center.Z, 9)
        Assert.Equal(10.0, oArc.Radius, 9)
        Assert.Equal(Enumerators.Plane.XY, oArc.Plane)
        Assert.Equal(Enumerators.ClockDirection.CCW, oArc.Direction)
        ' Three points on a line make no arc.
        Assert.False(MathTools.GetArcFromThreePoints(New Point(0, 0, 0), New Point(1, 1, 1), New Point(2, 2, 2)).Valid)
    End Sub

End Class
