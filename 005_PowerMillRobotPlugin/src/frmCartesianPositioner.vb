' A dialog that moves the PowerMILL robot simulation to a Cartesian position the user types in,
' with an optional tool axis, orientation vector or Euler angles, and that can fill its fields
' from the robot's current position. Load disables the robot cell's button that opens it and
' stores nothing, while FormClosing re-enables that button and clears
' GlobalVariables.oCartesianPositionner. Go to position reads the fields, re-expresses them
' through the selected workplane when there is one, normalises the orientation and sends the move.
' Editing any Euler angle rewrites the IJK and UVW fields through CalculateVectorFromEuler.
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.MathObjects

Imports RobotSimulationLibrary.MathTools.Matrix

Friend Class frmCartesianPositioner

  ''' <summary>
  ''' Holds the tooltip set on ButLoadCurrentPosition in Load; it lives as long as the form.
  ''' </summary>
  Private oToolTip As New ToolTip

  Private Sub ButClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButClose.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' Reverses what Load did to the robot cell, so the cell's button opens a positioner again after
  ''' this one closes.
  ''' </summary>
  Private Sub frmCartesianPositioner_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    GlobalVariables.oRobotCell.ButDisplayCartesianPositioner.Enabled = True
    GlobalVariables.oCartesianPositionner = Nothing
  End Sub

  Private Sub frmCartesianPositioner_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    TabKeyManagement.SendTabKey(e)
  End Sub

  Private Sub frmCartesianPositioner_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    TabKeyManagement.RemoveBeep(e)
  End Sub

  Private Sub frmCartesianPositioner_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Stays disabled while this form is open; FormClosing turns it back on.
    GlobalVariables.oRobotCell.ButDisplayCartesianPositioner.Enabled = False
    Me.Text = Translations.Translate("Cartesian positioner")
    LabBaseWkpCS.Text = Translations.Translate("Workplane")
    RadVectorIJK.Text = Translations.Translate("Tool axis")

    ChkUVW.Text = Translations.Translate("Orientation vector")

    ButGoToPosition.Text = Translations.Translate("Go to position")
    ButClose.Text = Translations.Translate("Close")

    ChkDefineOrientation.Text = Translations.Translate("Define orientation")
    RadEulerAngles.Text = Translations.Translate("Euler angles")
    LabEulerInfo.Text = Translations.Translate("Rotate around Z, then Y' then X''")


    oToolTip.SetToolTip(ButLoadCurrentPosition, Translations.Translate("Get current robot position"))

    ' CboWorldWkp_SelectedIndexChanged checks PowerMILLProject.IsComboBoxRefreshing and activates
    ' no workplane while it is set.
    PowerMILLProject.UpdateAllWorkplaneCombobox()

  End Sub

  Private Sub ButGoToPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButGoToPosition.Click
    ButGoToPosition.Enabled = False
    ButGoToPosition.Refresh()
    ' The fields are evaluated first, so the Value reads below use the evaluated entries.
    Functions.ValidateAllEvaluatedFields(Me)
    Call GlobalVariables.oReplayToolBarTP.StopSimulation()

    Call PowerMILLFun.SetToolWorkplaneFree()
    Call PowerMILLFun.SimulateTool(PowerMILLProject.ActiveToolName)

    Try
      GlobalVariables.Pmill.DialogsAndMessagesOFF(True, False)

      Dim dX As Double = TxtX.Value
      Dim dY As Double = TxtY.Value
      Dim dZ As Double = TxtZ.Value

      Dim dI As Double = TxtI.Value
      Dim dJ As Double = TxtJ.Value
      Dim dK As Double = TxtK.Value

      Dim dU As Double = TxtU.Value
      Dim dV As Double = TxtV.Value
      Dim dW As Double = TxtW.Value

      ' With a workplane selected, the position, tool axis and orientation vector are re-expressed
      ' using the matrices of that workplane and of the workplane returned for an empty name.
      ' Points go through GetPointInNewCoordinateSystem and vectors through
      ' GetVectorInNewCoordinateSystem.
      If CboWorldWkp.Text.Trim <> "" Then

        Dim oWorldWorkplane As WorkplaneMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix(CboWorldWkp.Text)
        Dim oRobotWorkplane As WorkplaneMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix("")
        Dim oPos As MathObjects.Point = MathTools.GetPointInNewCoordinateSystem(New MathObjects.Point(TxtX.Value, TxtY.Value, TxtZ.Value), oRobotWorkplane, oWorldWorkplane)
        dX = oPos.X
        dY = oPos.Y
        dZ = oPos.Z

        Dim oIJK As Vector = MathTools.GetVectorInNewCoordinateSystem(New Vector(dI, dJ, dK), oRobotWorkplane, oWorldWorkplane)
        dI = oIJK.X
        dJ = oIJK.Y
        dK = oIJK.Z

        Dim oUVW As Vector = MathTools.GetVectorInNewCoordinateSystem(New Vector(dU, dV, dW), oRobotWorkplane, oWorldWorkplane)
        dU = oUVW.X
        dV = oUVW.Y
        dW = oUVW.Z

      End If

      ' Four cases: no orientation sends the position alone; Euler angles and the
      ' orientation-vector option send tool axis plus orientation vector; otherwise only the tool
      ' axis is sent.
      If ChkDefineOrientation.Checked Then
        If RadEulerAngles.Checked Then
          ' Rewrites the IJK and UVW text boxes from the angles; dI to dW below keep the values
          ' read before this call.
          Call CalculateVectorFromEuler()
          Dim m As Matrix3x3 = New Matrix3x3()

          ' The tool axis becomes the matrix Z vector and the orientation vector its X vector;
          ' both are normalised, so an axis of (0, 0, 2) is sent as (0, 0, 1).
          m.VectorZ.X = dI
          m.VectorZ.Y = dJ
          m.VectorZ.Z = dK
          m.VectorZ = MathTools.NormalizeVector(m.VectorZ)

          m.VectorX.X = dU
          m.VectorX.Y = dV
          m.VectorX.Z = dW
          m.VectorX = MathTools.NormalizeVector(m.VectorX)

          m = MathTools.Matrix.NormalizeMatrix(m)
          ' The same move is sent twice, first with dialogs and messages off and then with them
          ' back on.
          PowerMILLFun.GoToCartesianCoordinate(dX, dY, dZ, m.VectorZ.X, m.VectorZ.Y, m.VectorZ.Z, m.VectorX.X, m.VectorX.Y, m.VectorX.Z)
          GlobalVariables.Pmill.DialogsAndMessagesON(True, False)
          PowerMILLFun.GoToCartesianCoordinate(dX, dY, dZ, m.VectorZ.X, m.VectorZ.Y, m.VectorZ.Z, m.VectorX.X, m.VectorX.Y, m.VectorX.Z)

        ElseIf ChkUVW.Checked Then

          Dim m As Matrix3x3 = New Matrix3x3()

          m.VectorZ.X = dI
          m.VectorZ.Y = dJ
          m.VectorZ.Z = dK
          m.VectorZ = MathTools.NormalizeVector(m.VectorZ)

          m.VectorX.X = dU
          m.VectorX.Y = dV
          m.VectorX.Z = dW
          m.VectorX = MathTools.NormalizeVector(m.VectorX)

          m = MathTools.Matrix.NormalizeMatrix(m)
          PowerMILLFun.GoToCartesianCoordinate(dX, dY, dZ, m.VectorZ.X, m.VectorZ.Y, m.VectorZ.Z, m.VectorX.X, m.VectorX.Y, m.VectorX.Z)
          GlobalVariables.Pmill.DialogsAndMessagesON(True, False)
          PowerMILLFun.GoToCartesianCoordinate(dX, dY, dZ, m.VectorZ.X, m.VectorZ.Y, m.VectorZ.Z, m.VectorX.X, m.VectorX.Y, m.VectorX.Z)

        Else
          ' Only the tool axis is normalised and sent; (0, 3, 4) is sent as (0, 0.6, 0.8).
          Dim oV As Vector = New Vector()
          oV.X = dI
          oV.Y = dJ
          oV.Z = dK

          oV = MathTools.NormalizeVector(oV)
          PowerMILLFun.GoToCartesianCoordinate(dX, dY, dZ, oV.X, oV.Y, oV.Z)
          GlobalVariables.Pmill.DialogsAndMessagesON(True, False)
          PowerMILLFun.GoToCartesianCoordinate(dX, dY, dZ, oV.X, oV.Y, oV.Z)
        End If

      Else
        PowerMILLFun.GoToCartesianCoordinate(dX, dY, dZ)
        GlobalVariables.Pmill.DialogsAndMessagesON(True, False)
        PowerMILLFun.GoToCartesianCoordinate(dX, dY, dZ)
      End If

    Catch ex As Exception
      ' Any failure while reading the fields or moving ends here, and dialogs are turned back on
      ' because the Try block had switched them off.
      MessageBox.Show("Wrong Input values!", "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      GlobalVariables.Pmill.DialogsAndMessagesON(True, False)
    End Try

    ButGoToPosition.Enabled = True
  End Sub

  Private Sub CboWorldWkp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CboWorldWkp.MouseDown

  End Sub

  Private Sub ButLoadCurrentPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLoadCurrentPosition.Click
    PowerMILLFun.SimulateTool(PowerMILLProject.ActiveToolName)

    Dim oCurrentPosition As PowerMILLSimuPoint
    ' With no workplane selected the position is used as reported; otherwise it is rebuilt from
    ' its text line with the selected workplane's matrix, so the fields show it in that workplane.
    If CboWorldWkp.Text.Trim = "" Then
      oCurrentPosition = PowerMILLProject.CurrentRobotPosition
    Else
      Dim p As PowerMILLSimuPoint = PowerMILLProject.CurrentRobotPosition()
      oCurrentPosition = New PowerMILLSimuPoint(p.TextLine(False), PowerMILLFun.GetPowerMILLWorkplaneMatrix(CboWorldWkp.Text), Nothing, False)
    End If

    Dim oUVW As Vector = New Vector(oCurrentPosition.U, oCurrentPosition.V, oCurrentPosition.W)
    Dim oIJK As Vector = New Vector(oCurrentPosition.I, oCurrentPosition.J, oCurrentPosition.K)
    ' The Y axis is IJK × UVW, giving a frame with UVW as X and IJK as Z from which the ZYX Euler
    ' angles are taken.
    Dim oVecY As Vector = MathTools.VectorProduct(oIJK, oUVW)
    Dim oUVI As Matrix3x3 = New Matrix3x3(oUVW, oVecY, oIJK)
    Dim oEuler As EulerAngle = MathTools.GetEulerAngles(MathTools.EulerAngles.enumEulerConvention.RayRxRz_ZYX, oUVI, True)

    ' Angles come back in radians and are shown in degrees to 3 decimals: an R1 of π/2 shows as
    ' 90. Each assignment fires TxtR_TextChanged, which overwrites IJK and UVW, so those fields
    ' are filled afterwards from the robot's own vectors.
    TxtRz.Text = (Math.Round(oEuler.R1 / Math.PI * 180, 3)).ToString("0.###")
    TxtRy.Text = (Math.Round(oEuler.R2 / Math.PI * 180, 3)).ToString("0.###")
    TxtRx.Text = (Math.Round(oEuler.R3 / Math.PI * 180, 3)).ToString("0.###")

    ' Coordinates are rounded to 3 decimals and vector components to 5; the "#" formats drop
    ' trailing zeros, so 12.500 shows as 12.5.
    TxtX.Text = (Math.Round(oCurrentPosition.X, 3)).ToString("0.###")
    TxtY.Text = (Math.Round(oCurrentPosition.Y, 3)).ToString("0.###")
    TxtZ.Text = (Math.Round(oCurrentPosition.Z, 3)).ToString("0.###")

    TxtI.Text = (Math.Round(oCurrentPosition.I, 5)).ToString("0.#####")
    TxtJ.Text = (Math.Round(oCurrentPosition.J, 5)).ToString("0.#####")
    TxtK.Text = (Math.Round(oCurrentPosition.K, 5)).ToString("0.#####")

    TxtU.Text = (Math.Round(oCurrentPosition.U, 5)).ToString("0.#####")
    TxtV.Text = (Math.Round(oCurrentPosition.V, 5)).ToString("0.#####")
    TxtW.Text = (Math.Round(oCurrentPosition.W, 5)).ToString("0.#####")
  End Sub

  Private Sub ChkUVW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkUVW.CheckedChanged
    BoxOrientation.Enabled = ChkUVW.Checked
  End Sub

  Private Sub CboWorldWkp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboWorldWkp.SelectedIndexChanged
    ' Programmatic list refreshes are ignored. Otherwise an empty selection deactivates the
    ' PowerMILL workplane, and any other name is activated in quotes.
    If PowerMILLProject.IsComboBoxRefreshing = False Then
      If CboWorldWkp.Text.Trim = "" Then
        GlobalVariables.Pmill.Execute("DEACTIVATE WORKPLANE")
        Return
      End If
      GlobalVariables.Pmill.Execute("Activate workplane '" & CboWorldWkp.Text & "'")
    End If
  End Sub

  ''' <summary>
  ''' Any one of the three angle boxes changing recomputes both vectors from all three current
  ''' values.
  ''' </summary>
  Private Sub TxtR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRz.TextChanged, TxtRx.TextChanged, TxtRy.TextChanged
    Call CalculateVectorFromEuler()
  End Sub

  ''' <summary>
  ''' Builds the rotation matrix from Rz, Ry and Rx in the ZYX convention and inverts it. Its Z
  ''' vector fills IJK and its X vector fills UVW, each rounded to 5 decimals. If any step throws,
  ''' the six fields show "..." instead.
  ''' </summary>
  Private Sub CalculateVectorFromEuler()
    Try
      Dim m As Matrix3x3 = GetMatrix3x3FromEulerAngles(TxtRz.Value, TxtRy.Value, TxtRx.Value, MathTools.EulerAngles.enumEulerConvention.RayRxRz_ZYX)
      m = MathTools.Matrix.GetInvertMatrix(m)
      TxtI.Text = Math.Round(m.VectorZ.X, 5).ToString()
      TxtJ.Text = Math.Round(m.VectorZ.Y, 5).ToString()
      TxtK.Text = Math.Round(m.VectorZ.Z, 5).ToString()
      TxtU.Text = Math.Round(m.VectorX.X, 5).ToString()
      TxtV.Text = Math.Round(m.VectorX.Y, 5).ToString()
      TxtW.Text = Math.Round(m.VectorX.Z, 5).ToString()

    Catch ex As Exception
      TxtI.Text = "..."
      TxtJ.Text = "..."
      TxtK.Text = "..."
      TxtU.Text = "..."
      TxtV.Text = "..."
      TxtW.Text = "..."
    End Try

  End Sub

  Private Sub RadVectorIJK_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadVectorIJK.CheckedChanged
    ' Each option enables only the group box it controls; the groups hold the inputs that option
    ' uses.
    BoxVector.Enabled = RadVectorIJK.Checked
  End Sub

  Private Sub RadEulerAngles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadEulerAngles.CheckedChanged
    BoxEuler.Enabled = RadEulerAngles.Checked
  End Sub

  Private Sub ChkDefineOrientation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkDefineOrientation.CheckedChanged
    BoxDefineOrientation.Enabled = ChkDefineOrientation.Checked
  End Sub

End Class
