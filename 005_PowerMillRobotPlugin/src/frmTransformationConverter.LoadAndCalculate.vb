' Drives the transformation converter dialog. Euler angles typed on the input side are turned into
' a rotation matrix held in the shared field oTransitionMatrix, and each output representation is
' then derived from that one matrix. Each Euler input or input-convention change rebuilds the
' matrix, or sets it to Nothing on failure, and then calls
' CalculateNewTransformFromTransitionMatrix. That method fills the matrix, Euler, quaternion,
' axis-angle and three-point workplane boxes, or resets them to "...". The IsFormLoading flag
' suppresses that recalculation while Load populates the combos, whose selection changes would
' otherwise fire it.
Imports RobotSimulationLibrary.MathObjects
Imports RobotSimulationLibrary.MathTools
Imports RobotSimulationLibrary.RobotCommands
Imports System.Math
Partial Public Class frmTransformationConverter
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Undoes what Load did to the robot cell's button so the converter can be opened again, then
    ''' disposes the form and clears oDisplayTransformationConverter so it no longer refers to the
    ''' disposed instance.
    ''' </summary>
    Private Sub frmTransformationConverter_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        oRobotCell.ButTransformationConverter.Enabled = True
        Me.Dispose()
        oDisplayTransformationConverter = Nothing
    End Sub

    Private Sub frmTransformationConverter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        SendTabKey(e)
    End Sub

    Private Sub frmTransformationConverter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        RemoveBeep(e)
    End Sub


    Private Sub frmTransformationConverter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Raised before any combo selection below, because setting SelectedItem fires
        ' SelectedIndexChanged handlers. CalculateNewTransformFromTransitionMatrix checks this
        ' flag and returns early, though TxtEulerIn_TextChanged still rebuilds oTransitionMatrix
        ' before making that call.
        IsFormLoading = True

        'Set the button to disabled state
        oRobotCell.ButTransformationConverter.Enabled = False

        'Translations of texts
        Me.Text = Translate("Transformation converter")
        LabFrom.Text = Translate("From")
        LabTo.Text = Translate("To")
        GrpFrom.Text = Translate("From")
        GrpTo.Text = Translate("To")

        ButClose.Text = Translate("Close")
        GrpEulerIn.Text = Translate("Euler angles")
        GrpEulerOut.Text = Translate("Euler angles")
        LabEulerAngleIn.Text = Translate("Angles")
        LabEulerAngleOut.Text = Translate("Angles")
        LabEulerConventionIn.Text = Translate("Convention")
        LabEulerConventionOut.Text = Translate("Convention")
        GrpQuatIn.Text = Translate("Quaternions")
        GrpQuatOut.Text = Translate("Quaternions")
        GrpAxisAngle3In.Text = Translate("Axis angle (3 components)")
        GrpAxisAngle3Out.Text = Translate("Axis angle (3 components)")
        LabVectorIncludesRotationIn.Text = Translate("This vector includes the rotation angle")
        LabVectorIncludesRotationOut.Text = Translate("This vector includes the rotation angle")
        GrpAxisAngle4In.Text = Translate("Axis angle (4 components)")
        GrpAxisAngle4Out.Text = Translate("Axis angle (4 components)")
        LabAxisAngleAngleIn.Text = Translate("Angle")
        LabAxisAngleAngleOut.Text = Translate("Angle")
        GrpMatrixIn.Text = Translate("Rotation matrix")
        GrpMatrixOut.Text = Translate("Rotation matrix")
        LabXAxisIn.Text = Translate("X axis")
        LabXAxisOut.Text = Translate("X axis")
        LabYAxisIn.Text = Translate("Y axis")
        LabYAxisOut.Text = Translate("Y axis")
        LabZAxisIn.Text = Translate("Z axis")
        LabZAxisOut.Text = Translate("Z axis")

        Grp3Points.Text = Translate("Workplane by three points")
        Lab3PointsOffset.Text = Translate("Offset from origin")
        Lab3PointsOrigin.Text = Translate("Origin")
        Lab3PointsXaxis.Text = Translate("X axis")
        Lab3PointsYaxis.Text = Translate("Y axis")

        ' Both lists get the same five representations in the same order; only the To list gets
        ' the extra three-point workplane entry, so a workplane can only be chosen as a target.
        CboConvertFrom.Items.Clear()
        CboConvertTo.Items.Clear()
        CboConvertFrom.Items.Add(Translate("Euler angles"))
        CboConvertTo.Items.Add(Translate("Euler angles"))
        CboConvertFrom.Items.Add(Translate("Quaternion"))
        CboConvertTo.Items.Add(Translate("Quaternion"))
        CboConvertFrom.Items.Add(Translate("Axis angle (3 components)"))
        CboConvertTo.Items.Add(Translate("Axis angle (3 components)"))
        CboConvertFrom.Items.Add(Translate("Axis angle (4 components)"))
        CboConvertTo.Items.Add(Translate("Axis angle (4 components)"))
        CboConvertFrom.Items.Add(Translate("Rotation matrix"))
        CboConvertTo.Items.Add(Translate("Rotation matrix"))
        CboConvertTo.Items.Add(Translate("Workplane defined by 3 points"))

        ' SelectedItem is matched against the list items, so these strings must pass through
        ' Translate exactly as they did when added above; an untranslated literal would not match
        ' in another language.
        CboConvertFrom.SelectedItem = Translate("Euler angles")
        CboConvertTo.SelectedItem = Translate("Quaternion")

        'List of Euler conventions
        CboEulerConventionIn.Items.Clear()
        CboEulerConventionOut.Items.Clear()
        ' The convention lists are filled straight from the enum's member names, so the combo text
        ' later handed to GetEulerConventionfromString is always one of those names.
        Dim EulerConventions As Array = [Enum].GetNames(GetType(EulerAngles.enumEulerConvention))
        For Each Convention As String In EulerConventions
            CboEulerConventionIn.Items.Add(Convention)
            CboEulerConventionOut.Items.Add(Convention)
        Next Convention

        ' Selecting by name works only while "ZYXr" is one of the enum's names. Changing the input
        ' selection also triggers TxtEulerIn_TextChanged, which builds oTransitionMatrix from the
        ' current input boxes.
        CboEulerConventionIn.SelectedItem = "ZYXr"
        CboEulerConventionOut.SelectedItem = "ZYXr"


        ' Cleared before ResetDisplayOut, so later changes recalculate. The outputs are set to
        ' placeholders here rather than computed, even if a matrix was built during loading.
        IsFormLoading = False

        ResetDisplayOut()
    End Sub

    Private Sub ButClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts the "..." placeholder into each computed output box, meaning no valid result exists.
    ''' The transition-matrix boxes are reset separately by the caller.
    ''' </summary>
    Private Sub ResetDisplayOut()
        TxtR1Out.Text = "..."
        TxtR2Out.Text = "..."
        TxtR3Out.Text = "..."

        TxtQ1Out.Text = "..."
        TxtQ2Out.Text = "..."
        TxtQ3Out.Text = "..."
        TxtQ4Out.Text = "..."

        TxtAxisAngleIOut.Text = "..."
        TxtAxisAngleJOut.Text = "..."
        TxtAxisAngleKOut.Text = "..."
        TxtAxisAngleRadOut.Text = "..."
        TxtAxisAngleDegOut.Text = "..."

        TxtAxisAngleAxOut.Text = "..."
        TxtAxisAngleAyOut.Text = "..."
        TxtAxisAngleAzOut.Text = "..."

        TxtXiOut.Text = "..."
        TxtXjOut.Text = "..."
        TxtXkOut.Text = "..."
        TxtYiOut.Text = "..."
        TxtYjOut.Text = "..."
        TxtYkOut.Text = "..."
        TxtZiOut.Text = "..."
        TxtZjOut.Text = "..."
        TxtZkOut.Text = "..."

        Txt3PtsXx.Text = "..."
        Txt3PtsXy.Text = "..."
        Txt3PtsXz.Text = "..."
        Txt3PtsYx.Text = "..."
        Txt3PtsYy.Text = "..."
        Txt3PtsYz.Text = "..."
    End Sub

    Private Sub CalculateNewTransformFromTransitionMatrix()
        ' Returns before touching any box while Load is still populating the combos.
        If IsFormLoading Then Exit Sub

        'Calculations part

        If oTransitionMatrix Is Nothing Then

            ' oTransitionMatrix is Nothing after TxtEulerIn_TextChanged caught an exception, so
            ' the displayed matrix and all outputs are blanked rather than left showing a stale
            ' result.
            TxtTransMatrixXi.Text = "..."
            TxtTransMatrixXj.Text = "..."
            TxtTransMatrixXk.Text = "..."
            TxtTransMatrixYi.Text = "..."
            TxtTransMatrixYj.Text = "..."
            TxtTransMatrixYk.Text = "..."
            TxtTransMatrixZi.Text = "..."
            TxtTransMatrixZj.Text = "..."
            TxtTransMatrixZk.Text = "..."

            ResetDisplayOut()
            Exit Sub
        Else
            ' Rounding to 6 places and then formatting with "0.######" drops trailing zeros, e.g.
            ' 0.70710678 shows as 0.707107 and 1.0 as 1. The decimal separator follows the current
            ' culture.
            TxtTransMatrixXi.Text = Round(oTransitionMatrix.VectorX.X, 6).ToString("0.######")
            TxtTransMatrixXj.Text = Round(oTransitionMatrix.VectorX.Y, 6).ToString("0.######")
            TxtTransMatrixXk.Text = Round(oTransitionMatrix.VectorX.Z, 6).ToString("0.######")
            TxtTransMatrixYi.Text = Round(oTransitionMatrix.VectorY.X, 6).ToString("0.######")
            TxtTransMatrixYj.Text = Round(oTransitionMatrix.VectorY.Y, 6).ToString("0.######")
            TxtTransMatrixYk.Text = Round(oTransitionMatrix.VectorY.Z, 6).ToString("0.######")
            TxtTransMatrixZi.Text = Round(oTransitionMatrix.VectorZ.X, 6).ToString("0.######")
            TxtTransMatrixZj.Text = Round(oTransitionMatrix.VectorZ.Y, 6).ToString("0.######")
            TxtTransMatrixZk.Text = Round(oTransitionMatrix.VectorZ.Z, 6).ToString("0.######")

        End If

        'Calculate the output
        Dim oInverseMatrix As Matrix3x3 = Matrix.GetInvertMatrix(oTransitionMatrix)

        ' The stored matrix is already the inverse of the one built from the input angles, so
        ' inverting again recovers that original matrix before Euler angles are extracted in the
        ' output convention. Angles come back in radians and are shown in degrees rounded to 3
        ' places, e.g. R1 = PI/2 gives 90.
        Dim oLocalEulerAngles As EulerAngle = GetEulerAngles(GetEulerConventionfromString(CboEulerConventionOut.Text), oInverseMatrix, False)
        TxtR1Out.Text = Round(oLocalEulerAngles.R1 * 180 / PI, 3).ToString("0.###")
        TxtR2Out.Text = Round(oLocalEulerAngles.R2 * 180 / PI, 3).ToString("0.###")
        TxtR3Out.Text = Round(oLocalEulerAngles.R3 * 180 / PI, 3).ToString("0.###")

        ' Unlike the Euler output, the quaternion and both axis-angle forms are taken from the
        ' stored matrix as is. Quaternion components get 8 places, two more than the vector
        ' values.
        Dim oQuaternion As Quaternion = GetQuaternionFromMatrix3x3(oTransitionMatrix)
        TxtQ1Out.Text = Round(oQuaternion.Q1, 8).ToString("0.########")
        TxtQ2Out.Text = Round(oQuaternion.Q2, 8).ToString("0.########")
        TxtQ3Out.Text = Round(oQuaternion.Q3, 8).ToString("0.########")
        TxtQ4Out.Text = Round(oQuaternion.Q4, 8).ToString("0.########")

        ' The 4-component form keeps a direction vector and a separate angle, shown both in
        ' radians (6 places) and degrees (3 places), e.g. an angle of PI shows as 3.141593 and
        ' 180.
        Dim oAxisAngle4 As AxisAngle4 = AxisAngles.GetAxisAngle4FromMatrix3x3(oTransitionMatrix)
        TxtAxisAngleIOut.Text = Round(oAxisAngle4.Vector.X, 6).ToString("0.######")
        TxtAxisAngleJOut.Text = Round(oAxisAngle4.Vector.Y, 6).ToString("0.######")
        TxtAxisAngleKOut.Text = Round(oAxisAngle4.Vector.Z, 6).ToString("0.######")
        TxtAxisAngleRadOut.Text = Round(oAxisAngle4.AngleInRadians, 6).ToString("0.######")
        TxtAxisAngleDegOut.Text = Round(oAxisAngle4.AngleInRadians * 180 / PI, 3).ToString("0.###")

        ' Only three values are shown for this form, with no separate angle box.
        Dim oAxisAngle3 As AxisAngle3 = AxisAngles.GetAxisAngle3FromMatrix3x3(oTransitionMatrix)
        TxtAxisAngleAxOut.Text = Round(oAxisAngle3.Ax, 6).ToString("0.######")
        TxtAxisAngleAyOut.Text = Round(oAxisAngle3.Ay, 6).ToString("0.######")
        TxtAxisAngleAzOut.Text = Round(oAxisAngle3.Az, 6).ToString("0.######")

        ' The rotation-matrix output repeats the stored matrix vector by vector, so it matches the
        ' transition-matrix boxes above.
        TxtXiOut.Text = Round(oTransitionMatrix.VectorX.X, 6).ToString("0.######")
        TxtXjOut.Text = Round(oTransitionMatrix.VectorX.Y, 6).ToString("0.######")
        TxtXkOut.Text = Round(oTransitionMatrix.VectorX.Z, 6).ToString("0.######")
        TxtYiOut.Text = Round(oTransitionMatrix.VectorY.X, 6).ToString("0.######")
        TxtYjOut.Text = Round(oTransitionMatrix.VectorY.Y, 6).ToString("0.######")
        TxtYkOut.Text = Round(oTransitionMatrix.VectorY.Z, 6).ToString("0.######")
        TxtZiOut.Text = Round(oTransitionMatrix.VectorZ.X, 6).ToString("0.######")
        TxtZjOut.Text = Round(oTransitionMatrix.VectorZ.Y, 6).ToString("0.######")
        TxtZkOut.Text = Round(oTransitionMatrix.VectorZ.Z, 6).ToString("0.######")

        Dim OAxisXp As New Point
        Dim OAxisYp As New Point
        ' OAxisXp and OAxisYp start as empty points and are filled by GetWorkplaneBy3Points from
        ' this origin, the offset and the stored matrix.
        Dim oWorkplaneOrigin As New Point(Txt3PtsOx.Value, Txt3PtsOy.Value, Txt3PtsOz.Value)
        GetWorkplaneBy3Points(oWorkplaneOrigin, oTransitionMatrix, Txt3PtsOffset.Value, OAxisXp, OAxisYp)

        ' Workplane points are shown to 3 places, like the Euler degrees, rather than the 6 used
        ' for unit vectors.
        Txt3PtsXx.Text = Round(OAxisXp.X, 3).ToString("0.###")
        Txt3PtsXy.Text = Round(OAxisXp.Y, 3).ToString("0.###")
        Txt3PtsXz.Text = Round(OAxisXp.Z, 3).ToString("0.###")
        Txt3PtsYx.Text = Round(OAxisYp.X, 3).ToString("0.###")
        Txt3PtsYy.Text = Round(OAxisYp.Y, 3).ToString("0.###")
        Txt3PtsYz.Text = Round(OAxisYp.Z, 3).ToString("0.###")
    End Sub

    Private Sub CboEulerConventionOut_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboEulerConventionOut.SelectedIndexChanged
        ' Only the output Euler convention changed, and the stored matrix does not depend on it,
        ' so recalculating from the existing matrix is enough.
        CalculateNewTransformFromTransitionMatrix()
    End Sub


    Private Sub TxtEulerIn_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtR1In.TextChanged, TxtR2In.TextChanged, TxtR3In.TextChanged, CboEulerConventionIn.SelectedIndexChanged
        Try
            ' Any exception from reading the boxes, resolving the convention or building the
            ' matrix leaves oTransitionMatrix as Nothing. The calculation then shows placeholders
            ' instead of the error propagating.
            oTransitionMatrix = Matrix.GetMatrix3x3FromEulerAngles(New EulerAngle(TxtR1In.Value, TxtR2In.Value, TxtR3In.Value), GetEulerConventionfromString(CboEulerConventionIn.Text))
            ' Stored inverted. CalculateNewTransformFromTransitionMatrix inverts it back only for
            ' the Euler output, so the quaternion, axis-angle, matrix and workplane outputs
            ' describe this inverted rotation.
            oTransitionMatrix = Matrix.GetInvertMatrix(oTransitionMatrix)
        Catch ex As Exception
            oTransitionMatrix = Nothing
        End Try

        ' Also runs after a failure, so the Nothing case clears every box.
        CalculateNewTransformFromTransitionMatrix()
    End Sub

End Class
