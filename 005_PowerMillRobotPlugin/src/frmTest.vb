' Builds a workplane from six points typed into the form and shows its origin and three axis
' vectors. On Calculate, the points go to the library's workplane routine, and each component of
' the result is written to its own text box.
Imports System
Imports RobotSimulationLibrary

Class frmTest

    Private Sub ButCalculate_Click(sender As Object, e As EventArgs) Handles ButCalculate.Click

        ' The values are read fresh on each click, so edits made since the last calculation are
        ' always used.
        Dim Point1 As New MathObjects.Point(TxtP1X.Value, TxtP1Y.Value, TxtP1Z.Value)
        Dim Point2 As New MathObjects.Point(TxtP2X.Value, TxtP2Y.Value, TxtP2Z.Value)
        Dim Point3 As New MathObjects.Point(TxtP3X.Value, TxtP3Y.Value, TxtP3Z.Value)
        Dim Point4 As New MathObjects.Point(TxtP4X.Value, TxtP4Y.Value, TxtP4Z.Value)
        Dim Point5 As New MathObjects.Point(TxtP5X.Value, TxtP5Y.Value, TxtP5Z.Value)
        Dim Point6 As New MathObjects.Point(TxtP6X.Value, TxtP6Y.Value, TxtP6Z.Value)

        Dim WPM As MathObjects.WorkplaneMatrix
        ' Point1–Point3 go with the xy plane and the reverse checkbox, Point4–Point5 with the X
        ' axis and a fixed False, then Point6.
        WPM = RobotSimulationLibrary.MathTools.GetWorkplaneMatrixFromPLPAlignment(Point1, Point2, Point3,
            Enumerators.Plane.xy,
            ChkReversePlaneOrientation.Checked,
            Point4, Point5, Enumerators.XYZ.X, False, Point6)

        ' The rounding only affects what is shown, and ToString uses the current culture's decimal
        ' separator.
        TxtOX.Text = Math.Round(WPM.Origin.X, 6).ToString
        TxtOY.Text = Math.Round(WPM.Origin.Y, 6).ToString
        TxtOZ.Text = Math.Round(WPM.Origin.Z, 6).ToString

        TxtXi.Text = Math.Round(WPM.VectorX.X, 6).ToString
        TxtXj.Text = Math.Round(WPM.VectorX.Y, 6).ToString
        TxtXk.Text = Math.Round(WPM.VectorX.Z, 6).ToString

        TxtYi.Text = Math.Round(WPM.VectorY.X, 6).ToString
        TxtYj.Text = Math.Round(WPM.VectorY.Y, 6).ToString
        TxtYk.Text = Math.Round(WPM.VectorY.Z, 6).ToString

        TxtZi.Text = Math.Round(WPM.VectorZ.X, 6).ToString
        TxtZj.Text = Math.Round(WPM.VectorZ.Y, 6).ToString
        TxtZk.Text = Math.Round(WPM.VectorZ.Z, 6).ToString

    End Sub

    Private Sub frmTest_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
