' Handlers for the input side of a rotation converter form. Each input group (quaternion, axis
' plus angle, three-value axis-angle, or three direction vectors) rebuilds the shared
' oTransitionMatrix field from its text boxes. It then calls
' CalculateNewTransformFromTransitionMatrix to refresh the output. When building the matrix
' throws, the field is set to Nothing before that call, so the output step must accept a missing
' matrix. The two combo boxes only choose which input or output group is visible.
Imports System.Math

Partial Public Class frmTransformationConverter
    Inherits System.Windows.Forms.Form

#Region "Sources X Y Z"

    ''' <summary>
    ''' The four components are normalized first, so that an input like 2,0,0,0 is usable. The
    ''' matrix built from them is then inverted to get the RI to ON direction. The normalized values
    ''' are shown rounded to 8 decimals, so 0.707106781 displays as "0.70710678" and 1.0 as "1".
    ''' </summary>
    Private Sub TxtQuaternionIn_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtQ1In.TextChanged, TxtQ2In.TextChanged, TxtQ3In.TextChanged, TxtQ4In.TextChanged
        Try
            ' on récupère la valeur des quaternions
            Dim oNewQuaternion As New RobotSimulationLibrary.MathObjects.Quaternion(TxtQ1In.Value, TxtQ2In.Value, TxtQ3In.Value, TxtQ4In.Value)
            'On normalise le quaternion
            oNewQuaternion = RobotSimulationLibrary.MathTools.NormalizeQuaternion(oNewQuaternion)
            'on récupère la matrice de transition entre ON- > RI
            oTransitionMatrix = RobotSimulationLibrary.MathTools.Matrix.GetMatrix3x3FromQuaternion(oNewQuaternion)
            'on invert la matrice de transition pour obtenir RI - > ON
            oTransitionMatrix = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(oTransitionMatrix)


            LabQ1NormIn.Text = Math.Round(oNewQuaternion.Q1, 8).ToString("0.########")
            LabQ2NormIn.Text = Math.Round(oNewQuaternion.Q2, 8).ToString("0.########")
            LabQ3NormIn.Text = Math.Round(oNewQuaternion.Q3, 8).ToString("0.########")
            LabQ4NormIn.Text = Math.Round(oNewQuaternion.Q4, 8).ToString("0.########")

        Catch ex As Exception
            ' On failure the labels show the identity quaternion and the matrix is cleared. The
            ' recalculation after the Try still runs, so the output follows the cleared matrix.
            LabQ1NormIn.Text = "1"
            LabQ2NormIn.Text = "0"
            LabQ3NormIn.Text = "0"
            LabQ4NormIn.Text = "0"
            oTransitionMatrix = Nothing
        End Try

        CalculateNewTransformFromTransitionMatrix()


    End Sub

    ''' <summary>
    ''' Only the box for the chosen unit stays editable. The other box turns read-only and grey
    ''' because the handler below fills it in.
    ''' </summary>
    Private Sub RadAxisAngle_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadAxisAngleDeg.CheckedChanged, RadAxisAngleRad.CheckedChanged
        If RadAxisAngleDeg.Checked = True Then
            TxtAxisAngleRadIn.BackColor = Color.WhiteSmoke
            TxtAxisAngleRadIn.ReadOnly = True
            TxtAxisAngleDegIn.BackColor = Color.White
            TxtAxisAngleDegIn.ReadOnly = False
        Else
            TxtAxisAngleRadIn.BackColor = Color.White
            TxtAxisAngleRadIn.ReadOnly = False
            TxtAxisAngleDegIn.BackColor = Color.WhiteSmoke
            TxtAxisAngleDegIn.ReadOnly = True
        End If

        CalculateNewTransformFromTransitionMatrix()
    End Sub

    Private Sub TxtAxisAngle4In_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAxisAngleIIn.TextChanged, TxtAxisAngleJIn.TextChanged, TxtAxisAngleKIn.TextChanged, TxtAxisAngleDegIn.TextChanged, TxtAxisAngleRadIn.TextChanged

        Try
            Dim dbAngle As Double = 0
            ' The angle is converted so that AxisAngle4 always gets radians, and the other box is
            ' filled as a mirror. For example, 90 degrees gives 1.570796 in the radian box, and 1
            ' radian gives 57.296 in the degree box. Writing the mirror box raises its TextChanged
            ' event, which this same handler also handles.
            If RadAxisAngleRad.Checked = True Then
                dbAngle = TxtAxisAngleRadIn.Value
                TxtAxisAngleDegIn.Text = Math.Round(dbAngle * 180 / Math.PI, 3).ToString("0.###")
            Else
                dbAngle = TxtAxisAngleDegIn.Value / 180 * Math.PI
                TxtAxisAngleRadIn.Text = Math.Round(dbAngle, 6).ToString("0.########")
            End If
            Dim oNewAxisAngle As New RobotSimulationLibrary.MathObjects.AxisAngle4(dbAngle, TxtAxisAngleIIn.Value, TxtAxisAngleJIn.Value, TxtAxisAngleKIn.Value)

            ' on récupère la matrice de transition entre ON- > RI
            oTransitionMatrix = RobotSimulationLibrary.MathTools.AxisAngles.GetMatrix3x3FromAxisAngle(oNewAxisAngle)

        Catch ex As Exception
            ' A bad or partly typed value clears the matrix instead of keeping the last good one.
            oTransitionMatrix = Nothing
        End Try

        CalculateNewTransformFromTransitionMatrix()
    End Sub


    Private Sub TxtAxisAngle3In_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAxisAngleAxIn.TextChanged, TxtAxisAngleAyIn.TextChanged, TxtAxisAngleAzIn.TextChanged
        Try
            Dim oNewAxisAngle As New RobotSimulationLibrary.MathObjects.AxisAngle3(TxtAxisAngleAxIn.Value, TxtAxisAngleAyIn.Value, TxtAxisAngleAzIn.Value)

            'on récupère la matrice de transition entre ON- > RI
            oTransitionMatrix = RobotSimulationLibrary.MathTools.AxisAngles.GetMatrix3x3FromAxisAngle(oNewAxisAngle)

        Catch ex As Exception
            ' Same fallback as the other sources: any failure leaves no matrix for the output
            ' step.
            oTransitionMatrix = Nothing
        End Try

        CalculateNewTransformFromTransitionMatrix()
    End Sub


    Private Sub TxtXiIn_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtXiIn.TextChanged, TxtXjIn.TextChanged, TxtXkIn.TextChanged, TxtYiIn.TextChanged, TxtYjIn.TextChanged, TxtYkIn.TextChanged, TxtZiIn.TextChanged, TxtZjIn.TextChanged, TxtZkIn.TextChanged
        ' Only this handler checks IsFormLoading. This stops the matrix from being rebuilt from
        ' half-filled boxes while the nine fields are being loaded.
        If IsFormLoading Then Exit Sub

        'Calcul des vecteurs 
        Try

            ' A new matrix is made on each edit, so no components are left over from a previous
            ' source. The three vectors come straight from the boxes and are then normalized by
            ' the matrix's own Normalize method.
            oTransitionMatrix = New RobotSimulationLibrary.MathObjects.Matrix3x3
            oTransitionMatrix.VectorX.X = TxtXiIn.Value
            oTransitionMatrix.VectorX.Y = TxtXjIn.Value
            oTransitionMatrix.VectorX.Z = TxtXkIn.Value
            oTransitionMatrix.VectorY.X = TxtYiIn.Value
            oTransitionMatrix.VectorY.Y = TxtYjIn.Value
            oTransitionMatrix.VectorY.Z = TxtYkIn.Value
            oTransitionMatrix.VectorZ.X = TxtZiIn.Value
            oTransitionMatrix.VectorZ.Y = TxtZjIn.Value
            oTransitionMatrix.VectorZ.Z = TxtZkIn.Value
            oTransitionMatrix.Normalize()

        Catch ex As Exception
            oTransitionMatrix = Nothing
        End Try

        CalculateNewTransformFromTransitionMatrix()
    End Sub

#End Region

    'Gestion de l'affichage des onglets
    Private Sub CboConvertFrom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboConvertFrom.SelectedIndexChanged

        ' The output is reset and recomputed before the groups are switched. The matrix from the
        ' previous source is kept until the new group's fields change.
        ResetDisplayOut()
        CalculateNewTransformFromTransitionMatrix()

        GrpEulerIn.Visible = False
        GrpQuatIn.Visible = False
        GrpAxisAngle3In.Visible = False
        GrpAxisAngle4In.Visible = False
        GrpMatrixIn.Visible = False

        ' Indices 0 to 4 map to the five input groups. Any other index, including -1 when nothing
        ' is selected, falls back to the Euler group.
        Select Case CboConvertFrom.SelectedIndex
            Case 0
                GrpEulerIn.Visible = True
            Case 1
                GrpQuatIn.Visible = True
            Case 2
                GrpAxisAngle3In.Visible = True
            Case 3
                GrpAxisAngle4In.Visible = True
            Case 4
                GrpMatrixIn.Visible = True
            Case Else
                GrpEulerIn.Visible = True
        End Select


    End Sub

    Private Sub CboConvertTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboConvertTo.SelectedIndexChanged

        GrpEulerOut.Visible = False
        GrpQuatOut.Visible = False
        GrpAxisAngle3Out.Visible = False
        GrpAxisAngle4Out.Visible = False
        GrpMatrixOut.Visible = False
        Grp3Points.Visible = False

        ' The output list has a sixth choice, the three-point group at index 5. Unlike the input
        ' combo, changing it does not trigger a recalculation.
        Select Case CboConvertTo.SelectedIndex
            Case 0
                GrpEulerOut.Visible = True
            Case 1
                GrpQuatOut.Visible = True
            Case 2
                GrpAxisAngle3Out.Visible = True
            Case 3
                GrpAxisAngle4Out.Visible = True
            Case 4
                GrpMatrixOut.Visible = True
            Case 5
                Grp3Points.Visible = True
            Case Else
                GrpEulerOut.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' The origin and offset fields do not touch the matrix. They only trigger the output step,
    ''' which reads them together with the current matrix.
    ''' </summary>
    Private Sub Txt3Pts_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt3PtsOx.TextChanged, Txt3PtsOy.TextChanged, Txt3PtsOz.TextChanged, Txt3PtsOffset.TextChanged
        CalculateNewTransformFromTransitionMatrix()
    End Sub

End Class
