' Turns the calibration form's inputs into a spindle calibration, derives the spindle's tool
' workplane from it, shows the results and exports the inputs to a .Robsc file. Text and
' radio-button handlers call CalculateValues, which rebuilds the calibration object from the
' controls with GetSpindleCalibrationObjFromGUI. It then takes the frame either from the override
' vectors or from the probe measurements, writes it back to the spindle boxes and passes it to
' DisplayHeadAttachedPoint. IsDataLoading and IsFormLoading must be set while controls are being
' filled, or every change recalculates. The oSpindleCalibrationObj field and the ButCheck enabled
' state are shared between these steps.
Imports RobotSimulationLibrary.RobotConfiguration

Partial Friend Class frmSpindleCalibration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a new object on every call, so nothing from an earlier calculation carries over.
    ''' Measure1 of both probes is always marked used, while Measure2 and Measure3 follow their
    ''' checkboxes.
    ''' </summary>
    Private Function GetSpindleCalibrationObjFromGUI() As RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj
        Dim oSpindleCalibrationObj As New SpindleCalibrationObj(TxtName.Text)

        'Short Probe
        oSpindleCalibrationObj.ShortProbe.LengthUsed = True
        ' The short probe length is always marked used, unlike the long probe length, which
        ' follows ChkLPLength.
        oSpindleCalibrationObj.ShortProbe.Length = TxtSPLength.Value
        oSpindleCalibrationObj.ShortProbe.Measure1.Used = True
        oSpindleCalibrationObj.ShortProbe.Measure1.X = TxtSPMeas1X.Value
        oSpindleCalibrationObj.ShortProbe.Measure1.Y = TxtSPMeas1Y.Value
        oSpindleCalibrationObj.ShortProbe.Measure1.Z = TxtSPMeas1Z.Value
        oSpindleCalibrationObj.ShortProbe.Measure2.Used = ChkSPMeas2.Checked
        ' Coordinates of an unchecked measure are still copied, and only the Used flag marks them
        ' as unused.
        oSpindleCalibrationObj.ShortProbe.Measure2.X = TxtSPMeas2X.Value
        oSpindleCalibrationObj.ShortProbe.Measure2.Y = TxtSPMeas2Y.Value
        oSpindleCalibrationObj.ShortProbe.Measure2.Z = TxtSPMeas2Z.Value
        oSpindleCalibrationObj.ShortProbe.Measure3.Used = ChkSPMeas3.Checked
        oSpindleCalibrationObj.ShortProbe.Measure3.X = TxtSPMeas3X.Value
        oSpindleCalibrationObj.ShortProbe.Measure3.Y = TxtSPMeas3Y.Value
        oSpindleCalibrationObj.ShortProbe.Measure3.Z = TxtSPMeas3Z.Value
        'Long Probe
        oSpindleCalibrationObj.LongProbe.LengthUsed = ChkLPLength.Checked
        oSpindleCalibrationObj.LongProbe.Length = TxtLPLength.Value
        oSpindleCalibrationObj.LongProbe.Measure1.Used = True
        oSpindleCalibrationObj.LongProbe.Measure1.X = TxtLPMeas1X.Value
        oSpindleCalibrationObj.LongProbe.Measure1.Y = TxtLPMeas1Y.Value
        oSpindleCalibrationObj.LongProbe.Measure1.Z = TxtLPMeas1Z.Value
        oSpindleCalibrationObj.LongProbe.Measure2.Used = ChkLPMeas2.Checked
        oSpindleCalibrationObj.LongProbe.Measure2.X = TxtLPMeas2X.Value
        oSpindleCalibrationObj.LongProbe.Measure2.Y = TxtLPMeas2Y.Value
        oSpindleCalibrationObj.LongProbe.Measure2.Z = TxtLPMeas2Z.Value
        oSpindleCalibrationObj.LongProbe.Measure3.Used = ChkLPMeas3.Checked
        oSpindleCalibrationObj.LongProbe.Measure3.X = TxtLPMeas3X.Value
        oSpindleCalibrationObj.LongProbe.Measure3.Y = TxtLPMeas3Y.Value
        oSpindleCalibrationObj.LongProbe.Measure3.Z = TxtLPMeas3Z.Value
        'Tool Workplane
        If RadDefineX.Checked Then
            ' Any state other than RadDefineX checked gives "Y", so exactly one of the two values
            ' is always stored.
            oSpindleCalibrationObj.ToolWorkplane.AxisDefined = "X"
        Else
            oSpindleCalibrationObj.ToolWorkplane.AxisDefined = "Y"
        End If
        If RadXY.Checked Then
            oSpindleCalibrationObj.ToolWorkplane.Direction = "XY"
        ElseIf RadYZ.Checked Then
            oSpindleCalibrationObj.ToolWorkplane.Direction = "YZ"
        ElseIf RadZX.Checked Then
            oSpindleCalibrationObj.ToolWorkplane.Direction = "ZX"
        Else
            ' For "Other" the direction stays empty and the axis comes only from the editable
            ' I/J/K boxes below.
            oSpindleCalibrationObj.ToolWorkplane.Direction = "" 'RadOther.Checked 
        End If
        ' For XY, YZ and ZX these boxes hold the fixed unit values written by Rad_CheckedChanged.
        ' For example, XY with Reverse checked gives I=0, J=0, K=-1.
        oSpindleCalibrationObj.ToolWorkplane.I = TxtToolAxisI.Value
        oSpindleCalibrationObj.ToolWorkplane.J = TxtToolAxisJ.Value
        oSpindleCalibrationObj.ToolWorkplane.K = TxtToolAxisK.Value
        ' Copied even when "Other" has disabled ChkReverse, so a reverse flag left checked from
        ' before is still stored.
        oSpindleCalibrationObj.ToolWorkplane.Reversed = ChkReverse.Checked
        'Note
        oSpindleCalibrationObj.Note = TxtNote.Text
        'Override
        oSpindleCalibrationObj.IsOverrideSpindleData = ChkOverrideSpindleInfo.Checked
        ' The override vectors and point are set only when the box is checked. CalculateValues
        ' reads them only in that same case.
        If (ChkOverrideSpindleInfo.Checked) Then
            oSpindleCalibrationObj.OverrideToolAxisVector = New RobotSimulationLibrary.MathObjects.Vector(TxtSpindleVectI.Value, TxtSpindleVectJ.Value, TxtSpindleVectK.Value)
            oSpindleCalibrationObj.OverrideOrientationVector = New RobotSimulationLibrary.MathObjects.Vector(TxtSpindleVectU.Value, TxtSpindleVectV.Value, TxtSpindleVectW.Value)
            oSpindleCalibrationObj.OverrideToolAttachPoint = New RobotSimulationLibrary.MathObjects.Point(TxtSpindleX.Value, TxtSpindleY.Value, TxtSpindleZ.Value)
        End If

        Return oSpindleCalibrationObj
    End Function

    ''' <summary>
    ''' Shows the head attach point as a one-line XML element. Nothing shows the "..." placeholder.
    ''' If the robot's part position is Table, the point and rotation are first moved from the
    ''' flange frame into the robot world workplane. Otherwise they are shown as given.
    ''' </summary>
    Private Sub DisplayHeadAttachedPoint(ByVal ToolWorkplaneResult As RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj.ToolWorkplaneResultObj)
        If (ToolWorkplaneResult Is Nothing) Then
            TxtHeadAttachPoint.Text = "..."
        Else
            Try
                ' Each !name! placeholder is replaced in turn by a rounded number. X/Y/Z take the
                ' point, I/J/K the rotation's Z vector and U/V/W its X vector.
                Dim sText As String = "<head_attach_point PART=""head"" X=""!X!"" Y=""!Y!"" Z=""!Z!"" I=""!I!"" J=""!J!"" K=""!K!"" U=""!U!"" V=""!V!"" W=""!W!"" />"
                Dim sAttachText As String = ""
                If GlobalVariables.Robot.Configuration.PartPosition = RobotSimulationLibrary.Enumerators.PartPosition.Table Then
                    Dim oFlangeOrientation As RobotSimulationLibrary.MathObjects.EulerAngle = Nothing
                    ' The flange orientation comes either from the robot's computed axis-6
                    ' orientation or from the value set in the configuration.
                    If GlobalVariables.Robot.Configuration.WorkplaneAxis6.OrientationAuto Then
                        oFlangeOrientation = GlobalVariables.Robot.Workplane6AxisOrientation
                    Else
                        oFlangeOrientation = GlobalVariables.Robot.Configuration.WorkplaneAxis6.Orientation
                    End If
                    ' The rotation is built from the Euler angles in sxyz convention, inverted,
                    ' and paired with the flange position as one workplane matrix.
                    Dim oFlangeMatrixInverted As RobotSimulationLibrary.MathObjects.Matrix3x3 = RobotSimulationLibrary.MathTools.Matrix.GetMatrix3x3FromEulerAngles(oFlangeOrientation, RobotSimulationLibrary.MathTools.EulerAngles.enumEulerConvention.sxyz)
                    oFlangeMatrixInverted = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(oFlangeMatrixInverted)
                    Dim oFlangePosition As RobotSimulationLibrary.MathObjects.Point = GlobalVariables.Robot.Configuration.WorkplaneAxis6.Position
                    Dim oFlangeWorkplaneMatrix As New RobotSimulationLibrary.MathObjects.WorkplaneMatrix(oFlangePosition, oFlangeMatrixInverted)

                    ' With an automatic world orientation the robot workplane is treated as having
                    ' no rotation (0,0,0). Only an explicit orientation replaces it.
                    Dim oWorkplaneRobot As New RobotSimulationLibrary.MathObjects.EulerAngle(0, 0, 0)
                    If GlobalVariables.Robot.Configuration.WorkplaneWorld.OrientationAuto = False Then
                        oWorkplaneRobot = GlobalVariables.Robot.Configuration.WorkplaneWorld.Orientation
                    End If
                    Dim oWorkplaneRobotMatrixInverted As RobotSimulationLibrary.MathObjects.Matrix3x3 = RobotSimulationLibrary.MathTools.Matrix.GetMatrix3x3FromEulerAngles(oWorkplaneRobot, RobotSimulationLibrary.MathTools.EulerAngles.enumEulerConvention.sxyz)
                    oWorkplaneRobotMatrixInverted = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(oWorkplaneRobotMatrixInverted)
                    Dim oWorkplaneRobotPosition As RobotSimulationLibrary.MathObjects.Point = GlobalVariables.Robot.Configuration.WorkplaneWorld.Position
                    Dim oWorkplaneRobotMatrix As New RobotSimulationLibrary.MathObjects.WorkplaneMatrix(oWorkplaneRobotPosition, oWorkplaneRobotMatrixInverted)

                    ' The rotation and the point both go through the same pair of workplane
                    ' matrices, so the axes and the position stay in one frame.
                    Dim oThisWorkplaneRotationMatrixProj As RobotSimulationLibrary.MathObjects.Matrix3x3 = RobotSimulationLibrary.MathTools.GetMatrixInNewCoordinateSystem(ToolWorkplaneResult.RotationMatrix, oFlangeWorkplaneMatrix, oWorkplaneRobotMatrix)
                    Dim oThisWorkplanePointProj As RobotSimulationLibrary.MathObjects.Point = RobotSimulationLibrary.MathTools.GetPointInNewCoordinateSystem(New RobotSimulationLibrary.MathObjects.Point(ToolWorkplaneResult.X, ToolWorkplaneResult.Y, ToolWorkplaneResult.Z), oFlangeWorkplaneMatrix, oWorkplaneRobotMatrix)

                    sAttachText = sText
                    ' Positions are rounded to 3 decimals, and "0.###" drops trailing zeros. For
                    ' example, 12.34567 becomes "12.346" and 5.0 becomes "5".
                    sAttachText = sAttachText.Replace("!X!", Math.Round(oThisWorkplanePointProj.X, 3).ToString("0.###"))
                    sAttachText = sAttachText.Replace("!Y!", Math.Round(oThisWorkplanePointProj.Y, 3).ToString("0.###"))
                    sAttachText = sAttachText.Replace("!Z!", Math.Round(oThisWorkplanePointProj.Z, 3).ToString("0.###"))
                    ' The I/J/K values come from VectorZ, the tool axis. U/V/W below come from
                    ' VectorX, and VectorY is not shown.
                    sAttachText = sAttachText.Replace("!I!", Math.Round(oThisWorkplaneRotationMatrixProj.VectorZ.X, 6).ToString("0.######"))
                    sAttachText = sAttachText.Replace("!J!", Math.Round(oThisWorkplaneRotationMatrixProj.VectorZ.Y, 6).ToString("0.######"))
                    sAttachText = sAttachText.Replace("!K!", Math.Round(oThisWorkplaneRotationMatrixProj.VectorZ.Z, 6).ToString("0.######"))
                    sAttachText = sAttachText.Replace("!U!", Math.Round(oThisWorkplaneRotationMatrixProj.VectorX.X, 6).ToString("0.######"))
                    sAttachText = sAttachText.Replace("!V!", Math.Round(oThisWorkplaneRotationMatrixProj.VectorX.Y, 6).ToString("0.######"))
                    sAttachText = sAttachText.Replace("!W!", Math.Round(oThisWorkplaneRotationMatrixProj.VectorX.Z, 6).ToString("0.######"))
                Else
                    ' Outside the Table case the result is written unchanged, with no frame
                    ' conversion.
                    sAttachText = sText
                    sAttachText = sAttachText.Replace("!X!", Math.Round(ToolWorkplaneResult.X, 3).ToString("0.###"))
                    sAttachText = sAttachText.Replace("!Y!", Math.Round(ToolWorkplaneResult.Y, 3).ToString("0.###"))
                    sAttachText = sAttachText.Replace("!Z!", Math.Round(ToolWorkplaneResult.Z, 3).ToString("0.###"))
                    sAttachText = sAttachText.Replace("!I!", Math.Round(ToolWorkplaneResult.RotationMatrix.VectorZ.X, 6).ToString("0.######"))
                    sAttachText = sAttachText.Replace("!J!", Math.Round(ToolWorkplaneResult.RotationMatrix.VectorZ.Y, 6).ToString("0.######"))
                    sAttachText = sAttachText.Replace("!K!", Math.Round(ToolWorkplaneResult.RotationMatrix.VectorZ.Z, 6).ToString("0.######"))
                    sAttachText = sAttachText.Replace("!U!", Math.Round(ToolWorkplaneResult.RotationMatrix.VectorX.X, 6).ToString("0.######"))
                    sAttachText = sAttachText.Replace("!V!", Math.Round(ToolWorkplaneResult.RotationMatrix.VectorX.Y, 6).ToString("0.######"))
                    sAttachText = sAttachText.Replace("!W!", Math.Round(ToolWorkplaneResult.RotationMatrix.VectorX.Z, 6).ToString("0.######"))
                End If
                ' ToString uses the current culture, so a comma-decimal system would give
                ' "12,346". Replacing commas yields "12.346". The template itself contains no
                ' commas, so only decimal separators are touched.
                TxtHeadAttachPoint.Text = sAttachText.Replace(",", ".")
            Catch ex As Exception
                ' Any exception while building the text, for example from a flange workplane that
                ' cannot be converted, replaces the output with a translated hint.
                TxtHeadAttachPoint.Text = Translations.Translate("Ensure robot 6th axis workplane (flange) is correctly defined in robot configuration form")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Disables ButCheck first, so it stays disabled on an early exit or a failure and is
    ''' re-enabled only when the whole calculation succeeds. Nothing is computed while data or the
    ''' form is loading, which stops the many change events fired during filling from running it.
    ''' </summary>
    Private Sub CalculateValues()
        ButCheck.Enabled = False
        If IsDataLoading OrElse IsFormLoading Then
            Exit Sub
        End If

        Try
            UpdateInfoText()

            ' Stored in the field, not a local, so the latest calculation stays available after
            ' this call.
            oSpindleCalibrationObj = GetSpindleCalibrationObjFromGUI()

            Dim oToolWorkplaneResult As New SpindleCalibrationObj.ToolWorkplaneResultObj
            'If override spindle
            If (ChkOverrideSpindleInfo.Checked) Then
                ' In override mode the attach point is taken from the override boxes as entered,
                ' and no probe data is used.
                oToolWorkplaneResult.X = oSpindleCalibrationObj.OverrideToolAttachPoint.X
                oToolWorkplaneResult.Y = oSpindleCalibrationObj.OverrideToolAttachPoint.Y
                oToolWorkplaneResult.Z = oSpindleCalibrationObj.OverrideToolAttachPoint.Z
                ' Compute Y and X vector to match tool axis
                Dim oToolAxisVector As RobotSimulationLibrary.MathObjects.Vector = RobotSimulationLibrary.MathTools.NormalizeVector(oSpindleCalibrationObj.OverrideToolAxisVector)
                Dim oOrientationVector As RobotSimulationLibrary.MathObjects.Vector = RobotSimulationLibrary.MathTools.NormalizeVector(oSpindleCalibrationObj.OverrideOrientationVector)
                ' Y is the product of the tool axis and the orientation vector, and X is the
                ' product of Y and the tool axis. If VectorProduct is the usual cross product,
                ' Z=(0,0,1) and O=(1,0,0) give Y=(0,1,0) and X=(1,0,0), a right-handed frame whose
                ' X lies in the plane of Z and O.
                Dim oVectorY As RobotSimulationLibrary.MathObjects.Vector = RobotSimulationLibrary.MathTools.VectorProduct(oToolAxisVector, oOrientationVector)
                Dim oVectorX As RobotSimulationLibrary.MathObjects.Vector = RobotSimulationLibrary.MathTools.VectorProduct(oVectorY, oToolAxisVector)
                ' This is the same normalized tool axis as oToolAxisVector, computed again.
                oToolWorkplaneResult.RotationMatrix.VectorZ = RobotSimulationLibrary.MathTools.NormalizeVector(oSpindleCalibrationObj.OverrideToolAxisVector)
                oToolWorkplaneResult.RotationMatrix.VectorY = oVectorY
                oToolWorkplaneResult.RotationMatrix.VectorX = oVectorX
            Else
                ' Shows the averaged short and long probe points, rounded to 3 decimals. Each
                ' average is recomputed once per coordinate.
                TxtSPMX.Text = Math.Round(oSpindleCalibrationObj.GetShortProbeAveragePoint().X, 3).ToString("0.###")
                TxtSPMY.Text = Math.Round(oSpindleCalibrationObj.GetShortProbeAveragePoint().Y, 3).ToString("0.###")
                TxtSPMZ.Text = Math.Round(oSpindleCalibrationObj.GetShortProbeAveragePoint().Z, 3).ToString("0.###")
                TxtLPMX.Text = Math.Round(oSpindleCalibrationObj.GetLongProbeAveragePoint().X, 3).ToString("0.###")
                TxtLPMY.Text = Math.Round(oSpindleCalibrationObj.GetLongProbeAveragePoint().Y, 3).ToString("0.###")
                TxtLPMZ.Text = Math.Round(oSpindleCalibrationObj.GetLongProbeAveragePoint().Z, 3).ToString("0.###")

                oToolWorkplaneResult = oSpindleCalibrationObj.GetToolWorkplane(0) 'Spindle wear not done in spindle calibration form 
                ' The derived frame is written into the override boxes. If the override is checked
                ' later, these values are its starting point, since
                ' GetSpindleCalibrationObjFromGUI reads them from there.
                TxtSpindleVectI.Text = Math.Round(oToolWorkplaneResult.RotationMatrix.VectorZ.X, 6).ToString("0.######")
                TxtSpindleVectJ.Text = Math.Round(oToolWorkplaneResult.RotationMatrix.VectorZ.Y, 6).ToString("0.######")
                TxtSpindleVectK.Text = Math.Round(oToolWorkplaneResult.RotationMatrix.VectorZ.Z, 6).ToString("0.######")
                TxtSpindleVectU.Text = Math.Round(oToolWorkplaneResult.RotationMatrix.VectorX.X, 6).ToString("0.######")
                TxtSpindleVectV.Text = Math.Round(oToolWorkplaneResult.RotationMatrix.VectorX.Y, 6).ToString("0.######")
                TxtSpindleVectW.Text = Math.Round(oToolWorkplaneResult.RotationMatrix.VectorX.Z, 6).ToString("0.######")
                TxtSpindleX.Text = Math.Round(oToolWorkplaneResult.X, 3).ToString("0.###")
                TxtSpindleY.Text = Math.Round(oToolWorkplaneResult.Y, 3).ToString("0.###")
                TxtSpindleZ.Text = Math.Round(oToolWorkplaneResult.Z, 3).ToString("0.###")
            End If

            ' Errors are shown before the attach point, and both run only after the frame has been
            ' computed without an exception.
            DisplayErrors()

            DisplayHeadAttachedPoint(oToolWorkplaneResult)
            ButCheck.Enabled = True
        Catch ex As Exception
            ' On any failure the spindle boxes fall back to an identity frame: tool axis (0,0,1),
            ' X vector (1,0,0), origin (0,0,0). The attach point shows the placeholder.
            TxtSpindleVectI.Text = "0"
            TxtSpindleVectJ.Text = "0"
            TxtSpindleVectK.Text = "1"
            TxtSpindleVectU.Text = "1"
            TxtSpindleVectV.Text = "0"
            TxtSpindleVectW.Text = "0"
            TxtSpindleX.Text = "0"
            TxtSpindleY.Text = "0"
            TxtSpindleZ.Text = "0"
            DisplayHeadAttachedPoint(Nothing)
            ButCheck.Enabled = False
        End Try
    End Sub

    Private Sub Rad_CheckedChanged(sender As Object, e As EventArgs) Handles RadXY.CheckedChanged,
        RadOther.CheckedChanged, RadYZ.CheckedChanged, RadZX.CheckedChanged, ChkReverse.CheckedChanged

        TxtToolAxisI.ReadOnly = True
        TxtToolAxisJ.ReadOnly = True
        TxtToolAxisK.ReadOnly = True
        TxtToolAxisI.BackColor = Color.WhiteSmoke
        TxtToolAxisJ.BackColor = Color.WhiteSmoke
        TxtToolAxisK.BackColor = Color.WhiteSmoke
        ChkReverse.Enabled = True
        If RadXY.Checked Then
            ' The axis boxes are in Txt_TextChanged's Handles list, so these assignments can each
            ' start a recalculation while the three values are only partly updated.
            TxtToolAxisK.Text = "1"
            TxtToolAxisI.Text = "0"
            TxtToolAxisJ.Text = "0"
            If ChkReverse.Checked Then
                TxtToolAxisK.Text = "-1"
            End If
        ElseIf RadYZ.Checked Then
            TxtToolAxisI.Text = "1"
            TxtToolAxisJ.Text = "0"
            TxtToolAxisK.Text = "0"
            If ChkReverse.Checked Then
                TxtToolAxisI.Text = "-1"
            End If
        ElseIf RadZX.Checked Then
            TxtToolAxisJ.Text = "1"
            TxtToolAxisI.Text = "0"
            TxtToolAxisK.Text = "0"
            If ChkReverse.Checked Then
                TxtToolAxisJ.Text = "-1"
            End If
        ElseIf RadOther.Checked Then
            TxtToolAxisI.BackColor = Color.White
            TxtToolAxisJ.BackColor = Color.White
            TxtToolAxisK.BackColor = Color.White
            TxtToolAxisI.ReadOnly = False
            TxtToolAxisJ.ReadOnly = False
            TxtToolAxisK.ReadOnly = False
            ChkReverse.Enabled = False
        End If

        ' A call with Nothing as sender only sets up the controls and skips the calculation.
        If sender IsNot Nothing Then
            'we call directly instead of relying on events otherwise reverse checkbox modiefied event do not get process because rest of box is disabled
            CalculateValues()
        End If
    End Sub

    ''' <summary>
    ''' Recalculates when any probe coordinate, probe length or tool axis box changes. The override
    ''' boxes, name and note are not in this list, so editing them does not recalculate from here.
    ''' </summary>
    Private Sub Txt_TextChanged(sender As Object, e As EventArgs) Handles TxtSPMeas1X.TextChanged, TxtSPMeas2X.TextChanged, TxtSPMeas3X.TextChanged, TxtSPLength.TextChanged _
        , TxtSPMeas1Z.TextChanged, TxtSPMeas3Y.TextChanged, TxtSPMeas2Z.TextChanged, TxtSPMeas3Z.TextChanged, TxtSPMeas2Y.TextChanged, TxtSPMeas1Y.TextChanged _
        , TxtLPMeas1Z.TextChanged, TxtLPMeas2Z.TextChanged, TxtLPMeas1Y.TextChanged, TxtLPMeas2Y.TextChanged, TxtLPMeas3X.TextChanged, TxtLPMeas2X.TextChanged _
        , TxtLPMeas3Z.TextChanged, TxtLPMeas3Y.TextChanged, TxtLPMeas1X.TextChanged, TxtToolAxisK.TextChanged, TxtToolAxisJ.TextChanged, TxtToolAxisI.TextChanged _
        , TxtLPLength.TextChanged
        CalculateValues()
    End Sub

    ''' <summary>
    ''' Exports the current inputs as raw control text, not the parsed values. Only probe, tool
    ''' workplane and note data are written; the override settings are not. The file name starts
    ''' from TxtName, in the calibration library folder.
    ''' </summary>
    Private Sub ButSaveToolCalibration_Click(sender As System.Object, e As System.EventArgs) Handles ButExportToolCalibration.Click
        Dim oSaveDialog As New SaveFileDialog
        oSaveDialog.Filter = "Spindle Calibration|*.Robsc"
        oSaveDialog.FileName = TxtName.Text
        oSaveDialog.InitialDirectory = GlobalVariables.oAppConfig.LibraryOfCalibrations
        If oSaveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If System.IO.File.Exists(oSaveDialog.FileName) Then
                ' The dialog's default overwrite prompt is the only confirmation before an
                ' existing file is deleted.
                System.IO.File.Delete(oSaveDialog.FileName)
            End If
            Dim oXmlDOM As New RobotSimulationLibrary.XmlDOM(oSaveDialog.FileName, "SpindleCalibration")
            ' AutoSaveXml is turned off, and Save is called once after every attribute is written.
            oXmlDOM.AutoSaveXml = False

            ' The short probe gets no LengthUsed attribute and neither Meas1 gets a Used
            ' attribute, matching GetSpindleCalibrationObjFromGUI, which always marks these as
            ' used.
            oXmlDOM.WriteAttribute("ShortProbe", "Length", TxtSPLength.Text, Nothing)
            oXmlDOM.WriteAttribute("ShortProbe/Meas1", "X", TxtSPMeas1X.Text, Nothing)
            oXmlDOM.WriteAttribute("ShortProbe/Meas1", "Y", TxtSPMeas1Y.Text, Nothing)
            oXmlDOM.WriteAttribute("ShortProbe/Meas1", "Z", TxtSPMeas1Z.Text, Nothing)
            oXmlDOM.WriteAttribute("ShortProbe/Meas2", "Used", ChkSPMeas2.Checked.ToString, Nothing)
            oXmlDOM.WriteAttribute("ShortProbe/Meas2", "X", TxtSPMeas2X.Text, Nothing)
            oXmlDOM.WriteAttribute("ShortProbe/Meas2", "Y", TxtSPMeas2Y.Text, Nothing)
            oXmlDOM.WriteAttribute("ShortProbe/Meas2", "Z", TxtSPMeas2Z.Text, Nothing)
            oXmlDOM.WriteAttribute("ShortProbe/Meas3", "Used", ChkSPMeas3.Checked.ToString, Nothing)
            oXmlDOM.WriteAttribute("ShortProbe/Meas3", "X", TxtSPMeas3X.Text, Nothing)
            oXmlDOM.WriteAttribute("ShortProbe/Meas3", "Y", TxtSPMeas3Y.Text, Nothing)
            oXmlDOM.WriteAttribute("ShortProbe/Meas3", "Z", TxtSPMeas3Z.Text, Nothing)
            oXmlDOM.WriteAttribute("LongProbe", "Length", TxtLPLength.Text, Nothing)
            oXmlDOM.WriteAttribute("LongProbe", "LengthUsed", ChkLPLength.Checked.ToString, Nothing)
            oXmlDOM.WriteAttribute("LongProbe/Meas1", "X", TxtLPMeas1X.Text, Nothing)
            oXmlDOM.WriteAttribute("LongProbe/Meas1", "Y", TxtLPMeas1Y.Text, Nothing)
            oXmlDOM.WriteAttribute("LongProbe/Meas1", "Z", TxtLPMeas1Z.Text, Nothing)
            oXmlDOM.WriteAttribute("LongProbe/Meas2", "Used", ChkLPMeas2.Checked.ToString, Nothing)
            oXmlDOM.WriteAttribute("LongProbe/Meas2", "X", TxtLPMeas2X.Text, Nothing)
            oXmlDOM.WriteAttribute("LongProbe/Meas2", "Y", TxtLPMeas2Y.Text, Nothing)
            oXmlDOM.WriteAttribute("LongProbe/Meas2", "Z", TxtLPMeas2Z.Text, Nothing)
            oXmlDOM.WriteAttribute("LongProbe/Meas3", "Used", ChkLPMeas3.Checked.ToString, Nothing)
            oXmlDOM.WriteAttribute("LongProbe/Meas3", "X", TxtLPMeas3X.Text, Nothing)
            oXmlDOM.WriteAttribute("LongProbe/Meas3", "Y", TxtLPMeas3Y.Text, Nothing)
            oXmlDOM.WriteAttribute("LongProbe/Meas3", "Z", TxtLPMeas3Z.Text, Nothing)
            oXmlDOM.WriteAttribute("ToolWorkplane", "Reverse", ChkReverse.Checked.ToString, Nothing)
            If RadDefineX.Checked Then
                oXmlDOM.WriteAttribute("ToolWorkplane", "AxisDefined", "X", Nothing)
            Else
                oXmlDOM.WriteAttribute("ToolWorkplane", "AxisDefined", "Y", Nothing)
            End If
            oXmlDOM.WriteAttribute("ToolWorkplane", "I", TxtToolAxisI.Text, Nothing)
            oXmlDOM.WriteAttribute("ToolWorkplane", "J", TxtToolAxisJ.Text, Nothing)
            oXmlDOM.WriteAttribute("ToolWorkplane", "K", TxtToolAxisK.Text, Nothing)
            If RadXY.Checked Then
                oXmlDOM.WriteAttribute("ToolWorkplane", "Direction", "XY", Nothing)
            ElseIf RadYZ.Checked Then
                oXmlDOM.WriteAttribute("ToolWorkplane", "Direction", "YZ", Nothing)
            ElseIf RadZX.Checked Then
                oXmlDOM.WriteAttribute("ToolWorkplane", "Direction", "ZX", Nothing)
            ElseIf RadOther.Checked Then
                ' If no direction radio is checked, no Direction attribute is written.
                ' GetSpindleCalibrationObjFromGUI instead maps that state to an empty direction.
                oXmlDOM.WriteAttribute("ToolWorkplane", "Direction", "", Nothing)
            End If
            ' The note is written as CDATA, so free text containing markup characters stays
            ' literal text.
            oXmlDOM.WriteCDATA("Note", TxtNote.Text)

            oXmlDOM.Save()
        End If
    End Sub

End Class
