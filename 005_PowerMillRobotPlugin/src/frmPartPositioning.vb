' Dialog that builds a new workplane for the part origin from typed or measured values and hands
' it to the robot cell as its origin. The user picks one of three input modes with radio buttons:
' Euler ZYXr angles, the robot's own rotary convention, or PLP alignment from six points with a
' plane, a line axis and reverse flags. SetRotaryConventionLabelAndFormSize shows the matching
' panel and resizes the form on every switch. The create button validates the fields and runs
' CreateWorkplanePRI2017, which turns the inputs into an origin and a rotation, expresses them
' relative to the reference workplane, creates the workplane under the chosen part-origin
' workplane, selects it in GlobalVariables.oRobotCell.CboRobotOrigin and records its name in
' oTempWkpList. Inputs are restored from PowerMILLProject.PRI_PartPositionLast on Load and written
' back after each successful creation; on close, every recorded workplane except the one the robot
' origin combo still shows is deleted.
Imports RobotSimulationLibrary.MathTools

''' <summary>
''' The dialog shares state with the rest of the plugin through GlobalVariables: Load disables the
''' robot cell's part-positioning button, and FormClosed re-enables it and sets
''' GlobalVariables.oPartPositioning to Nothing. oTempWkpList is created only at the end of Load, so
''' creation and cleanup both depend on Load having finished.
''' </summary>
Friend Class frmPartPositioning

    'For temporary workplane created to render the 2D drawing.
    Private oTempWkpList As List(Of String)

#Region "-------------------------------- Font --------------------------------"

    ''' <summary>
    ''' Both fonts share the same face and size and differ only in weight.
    ''' SetRotaryConventionLabelAndFormSize sets the checked convention radio button to FontBold and
    ''' the other two to FontNormal, so the active mode stands out.
    ''' </summary>
    Private FontNormal As New System.Drawing.Font("Microsoft Sans Serif", 8.25, FontStyle.Regular)
    Private FontBold As New System.Drawing.Font("Microsoft Sans Serif", 8.25, FontStyle.Bold)

#End Region

#Region "-------------------------------- Customization for form --------------------------------"

    'Create a PowerMILL Workplane from a reference workplane, the Translation and a rotation matrix
    Private Function CreateWorkplaneTransformFromEulerZYXr(ByVal ReferenceWorkplane As String, ByVal Tx As Double, ByVal Ty As Double, ByVal Tz As Double, ByVal Rz As Double, ByVal Ry As Double, ByVal Rx As Double, Optional ByVal WorkplaneName As String = "") As String

        ' Builds a rotation by turning a default-constructed WkpMatrix about the world Z, Y and X
        ' axes in that order, each by the negated angle. It then reads the ZYXr Euler angles back
        ' from the result and expresses the translation through the inverse rotation. Finally it
        ' creates the workplane under ReferenceWorkplane with the negated transformed point as
        ' origin and the angles in degrees, and returns the name that PowerMILLFun.CreateWorkplane
        ' reports.
        Dim ZeroPt As New RobotSimulationLibrary.MathObjects.Point(Tx, Ty, Tz)
        Dim RotMatrix As New RobotSimulationLibrary.MathObjects.Matrix3x3
        Dim InvRotMatrix As New RobotSimulationLibrary.MathObjects.Matrix3x3
        Dim EulerR1, EulerR2, EulerR3 As Double
        Dim WkpMatrix As New RobotSimulationLibrary.MathObjects.WorkplaneMatrix
        Dim Pt As RobotSimulationLibrary.MathObjects.Point
        Dim oEulerAngle As RobotSimulationLibrary.MathObjects.EulerAngle

        'Rotate the empty WkpMatrix
        WkpMatrix = RobotSimulationLibrary.MathTools.RotateWorkplaneMatrix(WkpMatrix, New RobotSimulationLibrary.MathObjects.Point(0#, 0#, 0#), New RobotSimulationLibrary.MathObjects.Vector(0, 0, 1), -Rz)
        ' The Y and then X rotations follow the Z rotation, each about an axis through the world
        ' origin. Rotations do not commute, so changing the call order gives a different frame for
        ' the same three angles.
        WkpMatrix = RobotSimulationLibrary.MathTools.RotateWorkplaneMatrix(WkpMatrix, New RobotSimulationLibrary.MathObjects.Point(0#, 0#, 0#), New RobotSimulationLibrary.MathObjects.Vector(0, 1, 0), -Ry)
        WkpMatrix = RobotSimulationLibrary.MathTools.RotateWorkplaneMatrix(WkpMatrix, New RobotSimulationLibrary.MathObjects.Point(0#, 0#, 0#), New RobotSimulationLibrary.MathObjects.Vector(1, 0, 0), -Rx)

        'Get RotMatrix and InvRotMatrix
        RotMatrix = New RobotSimulationLibrary.MathObjects.Matrix3x3(WkpMatrix.VectorX, WkpMatrix.VectorY, WkpMatrix.VectorZ)
        ' The inverse is kept only to build the transition matrix for the origin below. The Euler
        ' angles are extracted from RotMatrix itself.
        InvRotMatrix = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(RotMatrix)

        'Get Euler Angles using the ZYXr convention
        oEulerAngle = RobotSimulationLibrary.MathTools.GetEulerAngles(RobotSimulationLibrary.MathTools.EulerAngles.enumEulerConvention.ZYXr, RotMatrix, True)
        ' The angles are treated as radians and converted to degrees before they are passed on.
        ' For example, an R3 of π/2 becomes 90.
        EulerR3 = oEulerAngle.R3 * 180.0 / Math.PI
        EulerR2 = oEulerAngle.R2 * 180.0 / Math.PI
        EulerR1 = oEulerAngle.R1 * 180.0 / Math.PI

        'Get new origin point
        Dim oWorldOrigin As New RobotSimulationLibrary.MathObjects.Point
        ' The transition matrix sits at the world origin and uses the inverse rotation's axes.
        ' GetPointInBase maps (Tx,Ty,Tz) into that frame, and CreateWorkplane receives the negated
        ' coordinates of the result as the workplane origin.
        Dim TransMatrix As New RobotSimulationLibrary.MathObjects.TransitionMatrix(oWorldOrigin, InvRotMatrix.VectorX, InvRotMatrix.VectorY, InvRotMatrix.VectorZ)
        Pt = TransMatrix.GetPointInBase(ZeroPt)

        'Create workplane name if none is given
        If WorkplaneName = "" Then
            ' Doubles are concatenated with their default text form. For example, TxtWorkplaneName
            ' "Part" with Tx=10, Ty=0, Tz=5, Rz=90, Ry=0, Rx=0 gives "Part
            ' (X10,Y0,Z5,Rz90,Ry0,Rx0)".
            WorkplaneName = TxtWorkplaneName.Text & " (X" & Tx & ",Y" & Ty & ",Z" & Tz & ",Rz" & Rz & ",Ry" & Ry & ",Rx" & Rx & ")"
        End If

        'Return workplane name
        Return PowerMILLFun.CreateWorkplane(ReferenceWorkplane, WorkplaneName, -Pt.X, -Pt.Y, -Pt.Z, EulerR1, EulerR2, EulerR3)

    End Function

    'Set the label that indicates the type of rotary convention used.
    Private Sub SetRotaryConventionLabelAndFormSize()

        'Set text on conventions radio button
        If (GlobalVariables.Robot.BaseDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion) Then
            ' The robot-convention radio text is rebuilt on every call from
            ' Robot.BaseDataConventionType: Quaternion, Axis-Angle, or Euler followed by the
            ' robot's BaseDataEulerConvention name. The method runs from Load and from the
            ' CheckedChanged of all three convention radios, including the one being unchecked,
            ' and its final Else throws when none of them is checked.
            RadRobotConvention.Text = Translations.Translate("Robot convention") & " (" & Translations.Translate("Quaternion") & ")"
        ElseIf (GlobalVariables.Robot.BaseDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle) Then
            RadRobotConvention.Text = Translations.Translate("Robot convention") & " (" & Translations.Translate("Axis-Angle") & ")"
        Else
            RadRobotConvention.Text = Translations.Translate("Robot convention") & " (" & Translations.Translate("Euler") & " " & GlobalVariables.Robot.BaseDataEulerConvention.ToString & ")"
        End If

        'Visibility of panels
        If RadEulerZYXr.Checked Then

            '<<<<<< ZYXr Euler (X,Y,Z,Rz,Ry',Rx'') >>>>>>
            PnlQuat.Visible = False
            PnlEuler.Visible = True
            ' In this mode the three fields are always read as ZYXr angles, so the labels are
            ' fixed. GetWorkplaneName also puts these label texts into the default workplane name,
            ' which therefore reads "Rz…,Ry…,Rx…".
            LabR1.Text = "Rz"
            LabR2.Text = "Ry"
            LabR3.Text = "Rx"
            LabInfo.Text = Translations.Translate("The convention is: Move first on X, then Y, then Z (X,Y,Z), then rotate using the Euler convention ZYXr (Rz,Ry',Rx''), from the world workplane to the desired part origin workplane.")
            RadEulerZYXr.Font = FontBold
            RadRobotConvention.Font = FontNormal
            RadPLPAlign.Font = FontNormal
            PnlPLP.Visible = False
            ' With the coordinate panel shown, the form height is set to the panel's bottom edge
            ' plus the create button's height plus 50 pixels. For example, Top 120, Height 200 and
            ' a 30-pixel button give 120+200+30+50 = 400.
            PnlInputCoordinates.Visible = True

            'Set form size
            Me.Height = PnlInputCoordinates.Top + PnlInputCoordinates.Height + ButCreateRobotWorkplane.Height + 50

        ElseIf RadRobotConvention.Checked Then

            '<<<<<< Robot convention >>>>>>
            If (GlobalVariables.Robot.BaseDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion) Then

                '<<<<<< Robot Convention: Quaternion Q1,Q2,Q3,Q4 >>>>>>
                PnlEuler.Visible = False
                ' The quaternion panel replaces the angle panel. Its four fields feed
                ' GetMatrix3x3UsingCurrentRobotConvention2017 in CreateWorkplanePRI2017.
                PnlQuat.Visible = True

            ElseIf (GlobalVariables.Robot.BaseDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle) Then

                '<<<<<< Robot Convention: Axis Angle: Ax,Ay,Az>>>>>>
                PnlQuat.Visible = False
                PnlEuler.Visible = True
                ' Axis-angle values reuse the three R fields. Their labels come from the robot for
                ' each rotation slot, and CreateWorkplanePRI2017 passes TxtR1 to TxtR3 with 0 as
                ' the fourth value.
                LabR1.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R1)
                LabR2.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R2)
                LabR3.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R3)

            Else

                '<<<<<< Robot Convention: Euler angles, any type: R1,R2,R3 >>>>>>
                PnlQuat.Visible = False
                PnlEuler.Visible = True
                ' For an Euler robot convention of any order, the labels again come from the
                ' robot. GetWorkplaneName keeps the default name in this case because these labels
                ' already name the angles.
                LabR1.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R1)
                LabR2.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R2)
                LabR3.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R3)

            End If
            ' The Euler and robot branches end the same way: the coordinate panel is shown, the
            ' PLP panel is hidden, and the form height follows the coordinate panel.
            LabInfo.Text = Translations.Translate("The convention is: Move first on X, then Y, then Z (X,Y,Z), then rotate using the robot convention.")
            RadEulerZYXr.Font = FontNormal
            RadRobotConvention.Font = FontBold
            RadPLPAlign.Font = FontNormal
            PnlPLP.Visible = False
            PnlInputCoordinates.Visible = True

            'Set form size
            Me.Height = PnlInputCoordinates.Top + PnlInputCoordinates.Height + ButCreateRobotWorkplane.Height + 50

        ElseIf RadPLPAlign.Checked Then

            '<<<<<< PLP Alignment >>>>>>
            RadEulerZYXr.Font = FontNormal
            RadRobotConvention.Font = FontNormal
            RadPLPAlign.Font = FontBold
            ' In PLP mode the X, Y, Z and angle fields are hidden but keep their values.
            ' CreateWorkplanePRI2017 replaces the typed origin with the PLP result, and still
            ' saves the hidden fields.
            PnlInputCoordinates.Visible = False
            PnlPLP.Visible = True

            'Set form size
            Me.Height = PnlPLP.Top + PnlPLP.Height + ButCreateRobotWorkplane.Height + 50

        Else
            ' This is reached only when no convention radio is checked. Any state that leaves all
            ' three unchecked while this method runs stops here.
            Throw New Exception("SetRotaryConventionLabelAndFormSize -> Invalid case")
        End If

    End Sub

    'Create new workplane
    Private Sub ButCreateRobotWorkplane_Click(sender As Object, e As EventArgs) Handles ButCreateRobotWorkplane.Click
        ' Both buttons are disabled and repainted at once with Refresh, because the work runs on
        ' the UI thread. Without Refresh, the disabled look would not appear until the whole
        ' creation had finished.
        ButCreateRobotWorkplane.Enabled = False : ButCreateRobotWorkplane.Refresh()
        ButClose.Enabled = False : ButClose.Refresh()

        ' The block is Try/Finally with no Catch. Any exception from validation or from
        ' CreateWorkplanePRI2017 still re-enables the buttons and then leaves this handler
        ' unhandled. No workplane is created or saved once an exception is thrown.
        Try
            'Validation
            Functions.ValidateAllEvaluatedFields(Me)

            'Create workplane
            CreateWorkplanePRI2017()
        Finally
            ' This runs on success and on failure alike, so a failed attempt never leaves the
            ' dialog without its Create and Close buttons.
            ButCreateRobotWorkplane.Enabled = True
            ButClose.Enabled = True
        End Try
    End Sub

#End Region

#Region "-------------------------------- Create Workplane --------------------------------"

    ''' <summary>
    ''' The workplane is built in stages. First an origin point and a 3x3 orientation come from the
    ''' active mode: the angle modes invert the matrix built from the fields, and PLP takes point
    ''' and matrix from the alignment result as returned. Next the frame is expressed relative to
    ''' CboReferenceWkp, its origin is rotated and ZYXr angles are taken from the result, and the
    ''' workplane is created under CboPartOriginWkp. Finally the new name becomes the robot origin
    ''' and a cleanup entry, and every input is saved. Exceptions are not caught here; the click
    ''' handler's Finally restores the buttons.
    ''' </summary>
    Private Sub CreateWorkplanePRI2017()

        '<<<<<< Initialize parameters >>>>>>
        Dim P1 As New RobotSimulationLibrary.MathObjects.Point
        ' P1 to P6 start as default points and are filled only in PLP mode. All six are still
        ' saved at the end whatever mode ran, so non-PLP runs store default points for them.
        Dim P2 As New RobotSimulationLibrary.MathObjects.Point
        Dim P3 As New RobotSimulationLibrary.MathObjects.Point
        Dim P4 As New RobotSimulationLibrary.MathObjects.Point
        Dim P5 As New RobotSimulationLibrary.MathObjects.Point
        Dim P6 As New RobotSimulationLibrary.MathObjects.Point
        ' The typed X, Y, Z are the origin in the Euler and robot modes. The PLP branch overwrites
        ' this point with the alignment origin.
        Dim oPartOriginPoint As New RobotSimulationLibrary.MathObjects.Point(TxtX.Value, TxtY.Value, TxtZ.Value)
        Dim oPartOriginMatrix As RobotSimulationLibrary.MathObjects.Matrix3x3
        Dim oWorldMatrix, oReferenceWorkplaneMatrix As RobotSimulationLibrary.MathObjects.WorkplaneMatrix
        Dim WorkplaneName As String

        '<<<<<< Get origin matrix >>>>>>
        If RadEulerZYXr.Checked Then
            ' The three field values go to the library as entered, with no degree or radian
            ' conversion at this step, under the ZYXr convention.
            oPartOriginMatrix = RobotSimulationLibrary.MathTools.EulerAngles.GetMatrix3x3FromEulerAngles(New RobotSimulationLibrary.MathObjects.EulerAngle2 With {.EulerConvention = RobotSimulationLibrary.MathTools.EulerAngles.enumEulerConvention.ZYXr, .R1 = TxtR1.Value, .R2 = TxtR2.Value, .R3 = TxtR3.Value})
            ' Each angle-based branch inverts the matrix it builds before it is paired with the
            ' origin point. The PLP branch below uses the library's matrix without inversion.
            oPartOriginMatrix = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(oPartOriginMatrix)
        ElseIf RadRobotConvention.Checked Then
            If GlobalVariables.Robot.BaseDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion Then
                ' Quaternion robots pass all four Q fields. Every other robot convention passes
                ' the three R fields with 0 as the fourth argument.
                oPartOriginMatrix = Functions.GetMatrix3x3UsingCurrentRobotConvention2017(TxtQ1.Value, TxtQ2.Value, TxtQ3.Value, TxtQ4.Value)
                oPartOriginMatrix = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(oPartOriginMatrix)
            Else
                oPartOriginMatrix = Functions.GetMatrix3x3UsingCurrentRobotConvention2017(TxtR1.Value, TxtR2.Value, TxtR3.Value, 0)
                oPartOriginMatrix = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(oPartOriginMatrix)
            End If
        ElseIf RadPLPAlign.Checked Then
            P1 = New RobotSimulationLibrary.MathObjects.Point(TxtP1X.Value, TxtP1Y.Value, TxtP1Z.Value)
            P2 = New RobotSimulationLibrary.MathObjects.Point(TxtP2X.Value, TxtP2Y.Value, TxtP2Z.Value)
            P3 = New RobotSimulationLibrary.MathObjects.Point(TxtP3X.Value, TxtP3Y.Value, TxtP3Z.Value)
            P4 = New RobotSimulationLibrary.MathObjects.Point(TxtP4X.Value, TxtP4Y.Value, TxtP4Z.Value)
            P5 = New RobotSimulationLibrary.MathObjects.Point(TxtP5X.Value, TxtP5Y.Value, TxtP5Z.Value)
            P6 = New RobotSimulationLibrary.MathObjects.Point(TxtP6X.Value, TxtP6Y.Value, TxtP6Z.Value)
            ' The plane and line start at XY and X so both variables are assigned on every path.
            ' The If chains then pick the checked option and throw when no radio in a group is
            ' checked.
            Dim oPLP_Plane As RobotSimulationLibrary.Enumerators.Plane = RobotSimulationLibrary.Enumerators.Plane.XY
            If RadPlaneXY.Checked Then
                oPLP_Plane = RobotSimulationLibrary.Enumerators.Plane.XY
            ElseIf RadPlaneYZ.Checked Then
                oPLP_Plane = RobotSimulationLibrary.Enumerators.Plane.YZ
            ElseIf RadPlaneZX.Checked Then
                oPLP_Plane = RobotSimulationLibrary.Enumerators.Plane.ZX
            Else
                Throw New Exception("ButCreateRobotWorkplane.Click -> Invalid case")
            End If
            Dim oPLP_Line As RobotSimulationLibrary.Enumerators.XYZ = RobotSimulationLibrary.Enumerators.XYZ.X
            If RadLineX.Checked Then
                oPLP_Line = RobotSimulationLibrary.Enumerators.XYZ.X
            ElseIf RadLineY.Checked Then
                oPLP_Line = RobotSimulationLibrary.Enumerators.XYZ.Y
            ElseIf RadLineZ.Checked Then
                oPLP_Line = RobotSimulationLibrary.Enumerators.XYZ.Z
            Else
                Throw New Exception("ButCreateRobotWorkplane.Click -> Invalid case")
            End If
            ' Arguments are grouped as the three plane points with the plane choice and its
            ' reverse flag, the two line points with the axis and its reverse flag, and then P6.
            ' The returned origin and matrix replace the typed X, Y, Z and any angles.
            Dim oWorkplaneMatrix As RobotSimulationLibrary.MathObjects.WorkplaneMatrix = RobotSimulationLibrary.MathTools.GetWorkplaneMatrixFromPLPAlignment(P1, P2, P3, oPLP_Plane, ChkReversePlaneOrientation.Checked, P4, P5, oPLP_Line, ChkReverseAxisOrientation.Checked, P6)
            oPartOriginPoint = oWorkplaneMatrix.Origin
            oPartOriginMatrix = oWorkplaneMatrix.Matrix3x3
        Else
            Throw New Exception("ButCreateRobotWorkplane.Click -> Invalid case")
        End If

        '<<<<<< Create the part origin from the OCS workplane (0,0,0) and the origin point and matrix computed above.
        '<<<<<< From the reference workplane, move to the new part origin workplane >>>>>>
        'Create an empty OCS workplane
        oWorldMatrix = New RobotSimulationLibrary.MathObjects.WorkplaneMatrix(New RobotSimulationLibrary.MathObjects.Point, New RobotSimulationLibrary.MathObjects.Matrix3x3(True))

        'Get the part origin WorkplaneMatrix from the OCS WorkplaneMatrix using the part origin point and matrix.
        Dim oPartOriginWkpMatrix As New RobotSimulationLibrary.MathObjects.WorkplaneMatrix(oPartOriginPoint, oPartOriginMatrix)

        'Get reference WorkplaneMatrix
        oReferenceWorkplaneMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix(CboReferenceWkp.Text)

        'Get the workplane name
        WorkplaneName = GetWorkplaneName()

        'Transform the part origin workplane into the reference workplane
        Dim oNewMatrix As RobotSimulationLibrary.MathObjects.WorkplaneMatrix = RobotSimulationLibrary.MathTools.GetWorkplaneMatrixInNewCoordinateSystem(oPartOriginWkpMatrix, oReferenceWorkplaneMatrix, oWorldMatrix)

        '<<<<<< Get the EulerZYXr angles fromthe matrix >>>>>>
        Dim Rx, Ry, Rz As Double
        ' oNewMatrix is the part-origin frame from the origin point and matrix above, re-expressed
        ' by GetWorkplaneMatrixInNewCoordinateSystem. That call uses the reference workplane read
        ' from CboReferenceWkp and a world frame at (0,0,0) built with Matrix3x3(True).
        Dim oRotMatrix As RobotSimulationLibrary.MathObjects.Matrix3x3 = oNewMatrix.Matrix3x3
        ' The origin is negated and then rotated by the frame's own matrix. For example, with an
        ' origin of (10,0,0) and an identity rotation, ZeroPt stays (-10,0,0).
        Dim ZeroPt As New RobotSimulationLibrary.MathObjects.Point(-oNewMatrix.Origin.X, -oNewMatrix.Origin.Y, -oNewMatrix.Origin.Z)
        Dim OrigPt As New RobotSimulationLibrary.MathObjects.Point(0, 0, 0)
        ZeroPt = New RobotSimulationLibrary.MathObjects.TransitionMatrix(OrigPt, oRotMatrix).GetPointInBase(ZeroPt)

        ' The inverted matrix is stored with ZeroPt in oPartOriginFrame, but only that frame's
        ' Origin is read afterwards. The Euler angles come from the non-inverted
        ' oNewMatrix.Matrix3x3.
        oRotMatrix = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(oNewMatrix.Matrix3x3)

        Dim oPartOriginFrame As New RobotSimulationLibrary.MathObjects.WorkplaneMatrix(ZeroPt, oRotMatrix)

        ' The third argument here is False, while CreateWorkplaneTransformFromEulerZYXr passes
        ' True for the same convention.
        Dim oEulerZYXr As RobotSimulationLibrary.MathObjects.EulerAngle = RobotSimulationLibrary.MathTools.GetEulerAngles(RobotSimulationLibrary.MathTools.EulerAngles.enumEulerConvention.ZYXr, oNewMatrix.Matrix3x3, False)

        '<<<<<< Compute last values in order to create a new workplane in PoerMILL DE from the OCS workplane >>>>>>
        Rx = oPartOriginFrame.Origin.X
        ' Despite their names, Rx, Ry and Rz hold the X, Y and Z of the rotated origin. They are
        ' passed as the translation arguments of CreateWorkplane.
        Ry = oPartOriginFrame.Origin.Y
        Rz = oPartOriginFrame.Origin.Z

        Dim RobotWorkplaneName As String = ""
        ' The new workplane is placed under CboPartOriginWkp, not under the reference workplane.
        ' The angles are passed in R1, R2, R3 order and converted from radians, so an R1 of π/4
        ' becomes 45.
        RobotWorkplaneName = PowerMILLFun.CreateWorkplane(CboPartOriginWkp.Text, WorkplaneName, Rx, Ry, Rz, (oEulerZYXr.R1 / Math.PI * 180.0), (oEulerZYXr.R2 / Math.PI * 180.0), (oEulerZYXr.R3 / Math.PI * 180.0))

        '<<<<<< Create and use the Robot workplane >>>>>>
        PowerMILLProject.UpdateAllWorkplaneCombobox()
        ' The workplane combos are refreshed before the robot origin text is set.
        ' DeleteTempWorkplanes later spares whichever name this combo shows at close, so this
        ' assignment is what keeps the new workplane alive.
        GlobalVariables.oRobotCell.CboRobotOrigin.Text = RobotWorkplaneName

        'Add the created workplane to the cleanup list (the one not used).
        oTempWkpList.Add(RobotWorkplaneName)

        '<<<<<< Save last input values in order to remember them. >>>>>>
        PowerMILLProject.PRI_PartPositionLast.Name = TxtWorkplaneName.Text
        ' The save block is reached only after the workplane was created. frmPartPositioning_Load
        ' reads these values back the next time the dialog opens.
        PowerMILLProject.PRI_PartPositionLast.ReferenceWorkplane = CboReferenceWkp.Text
        PowerMILLProject.PRI_PartPositionLast.OriginWorkplane = CboPartOriginWkp.Text
        ' The mode is stored as a PartPosition.enumConvention value. Load maps it back to a radio
        ' button with a Select Case whose Case Else throws.
        If RadEulerZYXr.Checked Then
            PowerMILLProject.PRI_PartPositionLast.ConventionUsed = PartPosition.enumConvention.Euler
        ElseIf RadRobotConvention.Checked Then
            PowerMILLProject.PRI_PartPositionLast.ConventionUsed = PartPosition.enumConvention.Robot
        ElseIf RadPLPAlign.Checked Then
            PowerMILLProject.PRI_PartPositionLast.ConventionUsed = PartPosition.enumConvention.PLP
        Else
            Throw New Exception("ButCreateRobotWorkplane.Click -> Invalid case")
        End If

        'Common variables
        PowerMILLProject.PRI_PartPositionLast.X = TxtX.Value
        ' X, Y and Z are stored as typed even in PLP mode, where the origin actually used came
        ' from the alignment.
        PowerMILLProject.PRI_PartPositionLast.Y = TxtY.Value
        PowerMILLProject.PRI_PartPositionLast.Z = TxtZ.Value

        'Euler angles
        PowerMILLProject.PRI_PartPositionLast.R1 = TxtR1.Value
        ' The angle and quaternion fields are saved whatever mode ran, so switching modes on the
        ' next visit restores every panel's last values.
        PowerMILLProject.PRI_PartPositionLast.R2 = TxtR2.Value
        PowerMILLProject.PRI_PartPositionLast.R3 = TxtR3.Value

        'Quaternion
        PowerMILLProject.PRI_PartPositionLast.Q1 = TxtQ1.Value
        PowerMILLProject.PRI_PartPositionLast.Q2 = TxtQ2.Value
        PowerMILLProject.PRI_PartPositionLast.Q3 = TxtQ3.Value
        PowerMILLProject.PRI_PartPositionLast.Q4 = TxtQ4.Value

        'PLP
        'PLP: Plane
        PowerMILLProject.PRI_PartPositionLast.P1 = P1
        PowerMILLProject.PRI_PartPositionLast.P2 = P2
        PowerMILLProject.PRI_PartPositionLast.P3 = P3
        ' Unlike the calculation branch, these chains have no throwing Else. Any plane state other
        ' than XY or YZ is saved as ZX, and any line state other than X or Y is saved as Z.
        If RadPlaneXY.Checked Then
            PowerMILLProject.PRI_PartPositionLast.PLPPlane = RobotSimulationLibrary.Enumerators.Plane.XY
        ElseIf RadPlaneYZ.Checked Then
            PowerMILLProject.PRI_PartPositionLast.PLPPlane = RobotSimulationLibrary.Enumerators.Plane.YZ
        Else
            PowerMILLProject.PRI_PartPositionLast.PLPPlane = RobotSimulationLibrary.Enumerators.Plane.ZX
        End If
        PowerMILLProject.PRI_PartPositionLast.PLPReversePlane = ChkReversePlaneOrientation.Checked
        'PLP: Line
        PowerMILLProject.PRI_PartPositionLast.P4 = P4
        PowerMILLProject.PRI_PartPositionLast.P5 = P5
        ' The line is saved from the radio state alone; the enabled state that
        ' RadPlane_CheckedChanged sets on each axis plays no part here.
        If RadLineX.Checked Then
            PowerMILLProject.PRI_PartPositionLast.PLPLine = RobotSimulationLibrary.Enumerators.XYZ.X
        ElseIf RadLineY.Checked Then
            PowerMILLProject.PRI_PartPositionLast.PLPLine = RobotSimulationLibrary.Enumerators.XYZ.Y
        Else
            PowerMILLProject.PRI_PartPositionLast.PLPLine = RobotSimulationLibrary.Enumerators.XYZ.Z
        End If
        PowerMILLProject.PRI_PartPositionLast.PLPReverseLine = ChkReverseAxisOrientation.Checked
        'PLP: Point
        PowerMILLProject.PRI_PartPositionLast.P6 = P6

    End Sub

    'Get the workplane name that must be created in DE
    Private Function GetWorkplaneName() As String
        ' Builds the workplane name from TxtWorkplaneName and the raw text of the inputs, not
        ' their parsed values, so the name shows the numbers exactly as typed. The default form
        ' is: name, X, Y, Z, each R label followed by its value, the robot's Euler convention
        ' name, then the reference and part-origin workplane names in brackets.
        Dim oWorkplaneName As String = ""

        'Default name
        oWorkplaneName = TxtWorkplaneName.Text & " (X" & TxtX.Text & ",Y" & TxtY.Text & ",Z" & TxtZ.Text & "," & LabR1.Text & TxtR1.Text & "," & LabR2.Text & TxtR2.Text & "," & LabR3.Text & TxtR3.Text & "," & GlobalVariables.Robot.BaseDataEulerConvention.ToString & "," & CboReferenceWkp.Text & "," & CboPartOriginWkp.Text & ")"
        ' Trim only strips the ends. With an empty TxtWorkplaneName, the leading space is removed
        ' and the name starts with "(X".
        oWorkplaneName = oWorkplaneName.Trim

        ' The Euler mode keeps the default name. Its labels are always Rz, Ry and Rx, giving for
        ' example "Part (X10,Y0,Z5,Rz90,Ry0,Rx0,…)".
        If RadEulerZYXr.Checked Then
            '<<<<<< ZYXr Euler (X,Y,Z,Rz,Ry',Rx'') >>>>>>
            '<<<<<< Nothing to change in the oWorkplaneName >>>>>>
        ElseIf RadRobotConvention.Checked Then
            '<<<<<< Robot Convention >>>>>>
            If GlobalVariables.Robot.BaseDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion Then
                '<<<<<< Robot Convention: Quaternion Q1,Q2,Q3,Q4 >>>>>>
                oWorkplaneName = TxtWorkplaneName.Text & " (X" & TxtX.Text & ",Y" & TxtY.Text & ",Z" & TxtZ.Text & ",Q1=" & TxtQ1.Text & ",Q2=" & TxtQ2.Text & ",Q3=" & TxtQ3.Text & ",Q4=" & TxtQ4.Text & "," & CboReferenceWkp.Text & "," & CboPartOriginWkp.Text & ")"
                ' An example quaternion name: with name "Part", X=10, Y=0, Z=5, Q values 1,0,0,0
                ' and workplanes Ref and Meas, the result is "Part
                ' (X10,Y0,Z5,Q1=1,Q2=0,Q3=0,Q4=0,Ref,Meas)".
                oWorkplaneName = oWorkplaneName.Trim
            ElseIf GlobalVariables.Robot.BaseDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle Then
                '<<<<<< Robot Convention: Axis-angle Ax with Ax = Rot angle * x >>>>>>
                oWorkplaneName = TxtWorkplaneName.Text & " (X" & TxtX.Text & ",Y" & TxtY.Text & ",Z" & TxtZ.Text & ",Ax=" & TxtR1.Text & ",Ay=" & TxtR2.Text & ",Az=" & TxtR3.Text & "," & CboReferenceWkp.Text & "," & CboPartOriginWkp.Text & ")"
                ' The axis-angle name prints the three R fields under the fixed tags Ax=, Ay= and
                ' Az= instead of the robot's label texts.
                oWorkplaneName = oWorkplaneName.Trim
            Else
                '<<<<<< Robot Convention: Euler angles in any order should already be named correctly  >>>>>>
            End If
        ElseIf RadPLPAlign.Checked Then
            'PLP alignment
            oWorkplaneName = TxtWorkplaneName.Text & " (PLP)"
            ' The PLP name carries no coordinates, so the same base name always yields the same
            ' result, for example "Part (PLP)".
            oWorkplaneName = oWorkplaneName.Trim
        Else
            ' This mirrors the other mode checks. A name is never built when no convention radio
            ' is checked.
            Throw New Exception("GetWorkplaneName -> Invalid case")
        End If

        ' The returned text is passed unchanged as the workplane name to
        ' PowerMILLFun.CreateWorkplane in CreateWorkplanePRI2017.
        Return oWorkplaneName

    End Function

    'Create and activate the PowerMILL Workplane
    '<<<<< DO NOT DELETE !!!! (use this function for PRI versions < 2017 >>>>>
    Private Sub CreateWorkplanePRI2016()

        ' Alternate creation path that differs from CreateWorkplanePRI2017 in several ways. It
        ' does not invert the angle-based matrices but does invert the PLP matrix. It maps the
        ' point and the matrix into the world frame separately, and it creates the workplane
        ' through CreateWorkplaneTransformFromEulerZYXr. Every exception in the whole block is
        ' caught and shown as a single "Wrong input value" warning, so neither the buttons nor the
        ' caller see the error. Inputs are saved only if every step before the save succeeded.
        Try

            '<<<<<< Initialize parameters >>>>>>
            Dim P1 As New RobotSimulationLibrary.MathObjects.Point
            Dim P2 As New RobotSimulationLibrary.MathObjects.Point
            Dim P3 As New RobotSimulationLibrary.MathObjects.Point
            Dim P4 As New RobotSimulationLibrary.MathObjects.Point
            Dim P5 As New RobotSimulationLibrary.MathObjects.Point
            Dim P6 As New RobotSimulationLibrary.MathObjects.Point
            ' As in the newer path, this typed origin is kept for the angle modes and replaced by
            ' the alignment origin in PLP mode.
            Dim oPartOriginPoint As New RobotSimulationLibrary.MathObjects.Point(TxtX.Value, TxtY.Value, TxtZ.Value)
            Dim oPartOriginMatrix As RobotSimulationLibrary.MathObjects.Matrix3x3

            '<<<<<< Get origin matrix >>>>>>
            If RadEulerZYXr.Checked Then
                ' Unlike CreateWorkplanePRI2017, the ZYXr matrix is used here without inversion.
                oPartOriginMatrix = RobotSimulationLibrary.MathTools.EulerAngles.GetMatrix3x3FromEulerAngles(New RobotSimulationLibrary.MathObjects.EulerAngle2 With {.EulerConvention = RobotSimulationLibrary.MathTools.EulerAngles.enumEulerConvention.ZYXr, .R1 = TxtR1.Value, .R2 = TxtR2.Value, .R3 = TxtR3.Value})
            ElseIf RadRobotConvention.Checked Then
                If GlobalVariables.Robot.BaseDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion Then
                    ' This path calls GetMatrix3x3UsingCurrentRobotConvention with four quaternion
                    ' values or with three R values, not the 2017 function with a padded fourth
                    ' argument.
                    oPartOriginMatrix = Functions.GetMatrix3x3UsingCurrentRobotConvention(TxtQ1.Value, TxtQ2.Value, TxtQ3.Value, TxtQ4.Value)
                Else
                    oPartOriginMatrix = Functions.GetMatrix3x3UsingCurrentRobotConvention(TxtR1.Value, TxtR2.Value, TxtR3.Value)
                End If
            ElseIf RadPLPAlign.Checked Then
                P1 = New RobotSimulationLibrary.MathObjects.Point(TxtP1X.Value, TxtP1Y.Value, TxtP1Z.Value)
                P2 = New RobotSimulationLibrary.MathObjects.Point(TxtP2X.Value, TxtP2Y.Value, TxtP2Z.Value)
                P3 = New RobotSimulationLibrary.MathObjects.Point(TxtP3X.Value, TxtP3Y.Value, TxtP3Z.Value)
                P4 = New RobotSimulationLibrary.MathObjects.Point(TxtP4X.Value, TxtP4Y.Value, TxtP4Z.Value)
                P5 = New RobotSimulationLibrary.MathObjects.Point(TxtP5X.Value, TxtP5Y.Value, TxtP5Z.Value)
                P6 = New RobotSimulationLibrary.MathObjects.Point(TxtP6X.Value, TxtP6Y.Value, TxtP6Z.Value)
                Dim oPLP_Plane As RobotSimulationLibrary.Enumerators.Plane = RobotSimulationLibrary.Enumerators.Plane.XY
                If RadPlaneXY.Checked Then
                    oPLP_Plane = RobotSimulationLibrary.Enumerators.Plane.XY
                ElseIf RadPlaneYZ.Checked Then
                    oPLP_Plane = RobotSimulationLibrary.Enumerators.Plane.YZ
                ElseIf RadPlaneZX.Checked Then
                    oPLP_Plane = RobotSimulationLibrary.Enumerators.Plane.ZX
                Else
                    Throw New Exception("ButCreateRobotWorkplane.Click -> Invalid case")
                End If
                Dim oPLP_Line As RobotSimulationLibrary.Enumerators.XYZ = RobotSimulationLibrary.Enumerators.XYZ.X
                If RadLineX.Checked Then
                    oPLP_Line = RobotSimulationLibrary.Enumerators.XYZ.X
                ElseIf RadLineY.Checked Then
                    oPLP_Line = RobotSimulationLibrary.Enumerators.XYZ.Y
                ElseIf RadLineZ.Checked Then
                    oPLP_Line = RobotSimulationLibrary.Enumerators.XYZ.Z
                Else
                    Throw New Exception("ButCreateRobotWorkplane.Click -> Invalid case")
                End If
                Dim oWorkplaneMatrix As RobotSimulationLibrary.MathObjects.WorkplaneMatrix = RobotSimulationLibrary.MathTools.GetWorkplaneMatrixFromPLPAlignment(P1, P2, P3, oPLP_Plane, ChkReversePlaneOrientation.Checked, P4, P5, oPLP_Line, ChkReverseAxisOrientation.Checked, P6)
                oPartOriginPoint = oWorkplaneMatrix.Origin
                ' Here the PLP matrix is inverted, which is the opposite of the treatment in
                ' CreateWorkplanePRI2017.
                oPartOriginMatrix = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(oWorkplaneMatrix.Matrix3x3)
            Else
                Throw New Exception("ButCreateRobotWorkplane.Click -> Invalid case")
            End If

            '<<<<<< Transform the point and the matrix from PowerMill to DE (* (-1) on vectors) >>>>>>
            Dim oTempPartOriginPoint As New RobotSimulationLibrary.MathObjects.Point
            Dim oTempPartOriginMatrix As New RobotSimulationLibrary.MathObjects.Matrix3x3
            ' The world frame is an origin at (0,0,0) with Matrix3x3(True) axes. It is the target
            ' frame for both conversions below.
            Dim oWorldMatrix As New RobotSimulationLibrary.MathObjects.WorkplaneMatrix(New RobotSimulationLibrary.MathObjects.Point, New RobotSimulationLibrary.MathObjects.Matrix3x3(True))

            'Use the last Part Origin Coordinate system computed by the WriteOffset process (should be in CboReferenceWkp)
            Dim oReferenceWorkplaneMatrix As RobotSimulationLibrary.MathObjects.WorkplaneMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix(CboReferenceWkp.Text)

            'Get Origin point and matrix in the OCS workplane
            oTempPartOriginPoint = RobotSimulationLibrary.MathTools.GetPointInNewCoordinateSystem(oPartOriginPoint, oReferenceWorkplaneMatrix, oWorldMatrix)
            ' The point and the matrix are converted from the reference workplane into the world
            ' frame in two separate calls, rather than as one WorkplaneMatrix.
            oTempPartOriginMatrix = RobotSimulationLibrary.MathTools.GetMatrixInNewCoordinateSystem(oPartOriginMatrix, oReferenceWorkplaneMatrix, oWorldMatrix)

            '<<<<<< From the world workplane, move to the new part origin workplane >>>>>>
            Dim WorkplaneNameValues As String = ""
            Dim WorkplaneName As String = ""

            ' This default name matches GetWorkplaneName's default. The branches below replace it
            ' for quaternion, axis-angle and PLP input.
            WorkplaneName = TxtWorkplaneName.Text & " (X" & TxtX.Text & ",Y" & TxtY.Text & ",Z" & TxtZ.Text & "," & LabR1.Text & TxtR1.Text & "," & LabR2.Text & TxtR2.Text & "," & LabR3.Text & TxtR3.Text & "," & GlobalVariables.Robot.BaseDataEulerConvention.ToString & "," & CboReferenceWkp.Text & "," & CboPartOriginWkp.Text & ")"
            WorkplaneName = WorkplaneName.Trim

            If RadEulerZYXr.Checked Then

                '<<<<<< ZYXr Euler (X,Y,Z,Rz,Ry',Rx'') >>>>>>
                Dim oEulerZYXr As New RobotSimulationLibrary.MathObjects.EulerAngle

                'Get ZYXr Euler angles from oTempPartOriginMatrix
                oEulerZYXr = RobotSimulationLibrary.MathTools.GetEulerAngles(RobotSimulationLibrary.MathTools.EulerAngles.enumEulerConvention.ZYXr, oTempPartOriginMatrix)

                ' A blank or whitespace-only part-origin combo passes "" as the reference
                ' workplane. The robot-convention branch below passes the combo text without this
                ' check.
                If CboPartOriginWkp.Text.Trim = "" Then
                    ' The helper's parameters are Rz, Ry, Rx in that order, so here Rz receives
                    ' the angle's R3 and Rx its R1. The quaternion, axis-angle and PLP branches
                    ' pass R1 first instead.
                    WorkplaneNameValues = CreateWorkplaneTransformFromEulerZYXr("", oTempPartOriginPoint.X, oTempPartOriginPoint.Y, oTempPartOriginPoint.Z, (oEulerZYXr.R3 / Math.PI * 180.0), (oEulerZYXr.R2 / Math.PI * 180.0), (oEulerZYXr.R1 / Math.PI * 180.0), WorkplaneName)
                Else
                    WorkplaneNameValues = CreateWorkplaneTransformFromEulerZYXr(CboPartOriginWkp.Text, oTempPartOriginPoint.X, oTempPartOriginPoint.Y, oTempPartOriginPoint.Z, (oEulerZYXr.R3 / Math.PI * 180.0), (oEulerZYXr.R2 / Math.PI * 180.0), (oEulerZYXr.R1 / Math.PI * 180.0), WorkplaneName)
                End If

            ElseIf RadRobotConvention.Checked Then

                '<<<<<< Robot Convention >>>>>>
                Dim oEulerZYXr As New RobotSimulationLibrary.MathObjects.EulerAngle
                If GlobalVariables.Robot.BaseDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion Then

                    '<<<<<< Robot Convention: Quaternion Q1,Q2,Q3,Q4 >>>>>>
                    WorkplaneName = TxtWorkplaneName.Text & " (X" & TxtX.Text & ",Y" & TxtY.Text & ",Z" & TxtZ.Text & ",Q1=" & TxtQ1.Text & ",Q2=" & TxtQ2.Text & ",Q3=" & TxtQ3.Text & ",Q4=" & TxtQ4.Text & "," & CboReferenceWkp.Text & "," & CboPartOriginWkp.Text & ")"
                    ' The quaternion name uses the same layout as in GetWorkplaneName, with the
                    ' raw Q field texts.
                    WorkplaneName = WorkplaneName.Trim

                    'Get ZYXr Euler angles from oTempPartOriginMatrix
                    oEulerZYXr = RobotSimulationLibrary.MathTools.GetEulerAngles(RobotSimulationLibrary.MathTools.EulerAngles.enumEulerConvention.ZYXr, oTempPartOriginMatrix)
                    ' This quaternion branch passes R1, R2, R3 into the helper's Rz, Ry, Rx slots.
                    WorkplaneNameValues = CreateWorkplaneTransformFromEulerZYXr(CboPartOriginWkp.Text, oTempPartOriginPoint.X, oTempPartOriginPoint.Y, oTempPartOriginPoint.Z, (oEulerZYXr.R1 / Math.PI * 180.0), (oEulerZYXr.R2 / Math.PI * 180.0), (oEulerZYXr.R3 / Math.PI * 180.0), WorkplaneName)
                ElseIf GlobalVariables.Robot.BaseDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle Then

                    '<<<<<< Robot Convention: Axis-angle Ax with Ax = Rot angle * x >>>>>>
                    WorkplaneName = TxtWorkplaneName.Text & " (X" & TxtX.Text & ",Y" & TxtY.Text & ",Z" & TxtZ.Text & ",Ax=" & TxtR1.Text & ",Ay=" & TxtR2.Text & ",Az=" & TxtR3.Text & "," & CboReferenceWkp.Text & "," & CboPartOriginWkp.Text & ")"
                    ' The axis-angle name again uses fixed Ax=, Ay= and Az= tags around the three
                    ' R field texts.
                    WorkplaneName = WorkplaneName.Trim

                    'Get ZYXr Euler angles from oTempPartOriginMatrix
                    oEulerZYXr = RobotSimulationLibrary.MathTools.GetEulerAngles(RobotSimulationLibrary.MathTools.EulerAngles.enumEulerConvention.ZYXr, oTempPartOriginMatrix)
                    WorkplaneNameValues = CreateWorkplaneTransformFromEulerZYXr(CboPartOriginWkp.Text, oTempPartOriginPoint.X, oTempPartOriginPoint.Y, oTempPartOriginPoint.Z, (oEulerZYXr.R1 / Math.PI * 180.0), (oEulerZYXr.R2 / Math.PI * 180.0), (oEulerZYXr.R3 / Math.PI * 180.0), WorkplaneName)
                Else

                    '<<<<<< Robot Convention: Euler angles order 1 and order 2 should already be named correctly  >>>>>>
                    'Get ZYXr Euler angles from oTempPartOriginMatrix
                    oEulerZYXr = RobotSimulationLibrary.MathTools.GetEulerAngles(RobotSimulationLibrary.MathTools.EulerAngles.enumEulerConvention.ZYXr, oTempPartOriginMatrix)
                    ' This Euler robot-convention branch passes R3, R2, R1, like the ZYXr branch
                    ' above, and keeps the default name.
                    WorkplaneNameValues = CreateWorkplaneTransformFromEulerZYXr(CboPartOriginWkp.Text, oTempPartOriginPoint.X, oTempPartOriginPoint.Y, oTempPartOriginPoint.Z, (oEulerZYXr.R3 / Math.PI * 180.0), (oEulerZYXr.R2 / Math.PI * 180.0), (oEulerZYXr.R1 / Math.PI * 180.0), WorkplaneName)
                End If
            ElseIf RadPLPAlign.Checked Then

                '<<<<<< PLP Alignment >>>>>>
                'By default the workplane name was taken from TxtWorkplaneName.Text & " (X" & TxtX.Text & ",Y" & TxtY.Text & ",Z" & TxtZ.Text & "," & LabR1.Text & TxtR1.Text & "," & LabR2.Text & TxtR2.Text & "," & LabR3.Text & TxtR3.Text & "," & GlobalVariables.Robot.BaseDataEulerConvention.ToString & "," & CboReferenceWkp.Text & "," & CboPartOriginWkp.Text & ")"
                'however, X,Y,Z and Euler ZYXr values are not the one we used. The one resulting from PLP alignment must be used instead.
                WorkplaneName = TxtWorkplaneName.Text & " (PLP)"
                ' Trim matters when the base name is empty: " (PLP)" becomes "(PLP)".
                WorkplaneName = WorkplaneName.Trim

                Dim oEulerZYXr As New RobotSimulationLibrary.MathObjects.EulerAngle

                'Get ZYXr Euler angles from oTempPartOriginMatrix
                If CboPartOriginWkp.Text.Trim = "" Then
                    ' Both PLP branches compute the same angles and pass R1 first. They differ
                    ' only in whether the reference is "" or the combo text.
                    oEulerZYXr = RobotSimulationLibrary.MathTools.GetEulerAngles(RobotSimulationLibrary.MathTools.EulerAngles.enumEulerConvention.ZYXr, oTempPartOriginMatrix)
                    WorkplaneNameValues = CreateWorkplaneTransformFromEulerZYXr("", oTempPartOriginPoint.X, oTempPartOriginPoint.Y, oTempPartOriginPoint.Z, (oEulerZYXr.R1 / Math.PI * 180.0), (oEulerZYXr.R2 / Math.PI * 180.0), (oEulerZYXr.R3 / Math.PI * 180.0), WorkplaneName)
                Else
                    oEulerZYXr = RobotSimulationLibrary.MathTools.GetEulerAngles(RobotSimulationLibrary.MathTools.EulerAngles.enumEulerConvention.ZYXr, oTempPartOriginMatrix)
                    WorkplaneNameValues = CreateWorkplaneTransformFromEulerZYXr(CboPartOriginWkp.Text, oTempPartOriginPoint.X, oTempPartOriginPoint.Y, oTempPartOriginPoint.Z, (oEulerZYXr.R1 / Math.PI * 180.0), (oEulerZYXr.R2 / Math.PI * 180.0), (oEulerZYXr.R3 / Math.PI * 180.0), WorkplaneName)
                End If
            Else
                Throw New Exception("ButCreateRobotWorkplane.Click -> Invalid case")
            End If

            '<<<<<< Use the Robot workplane >>>>>>
            PowerMILLProject.UpdateAllWorkplaneCombobox()
            ' The name the helper returns, which may differ from the requested one, becomes the
            ' robot origin and the cleanup entry.
            GlobalVariables.oRobotCell.CboRobotOrigin.Text = WorkplaneNameValues

            'Add the created workplane to the cleanup list (the one not used).
            oTempWkpList.Add(WorkplaneNameValues)

            '<<<<<< Save last input values in order to remember them. >>>>>>
            PowerMILLProject.PRI_PartPositionLast.Name = TxtWorkplaneName.Text
            ' The save block mirrors the one in CreateWorkplanePRI2017 field for field. It runs
            ' only if nothing above threw, because the Catch skips it.
            PowerMILLProject.PRI_PartPositionLast.ReferenceWorkplane = CboReferenceWkp.Text
            PowerMILLProject.PRI_PartPositionLast.OriginWorkplane = CboPartOriginWkp.Text
            If RadEulerZYXr.Checked Then
                PowerMILLProject.PRI_PartPositionLast.ConventionUsed = PartPosition.enumConvention.Euler
            ElseIf RadRobotConvention.Checked Then
                PowerMILLProject.PRI_PartPositionLast.ConventionUsed = PartPosition.enumConvention.Robot
            ElseIf RadPLPAlign.Checked Then
                PowerMILLProject.PRI_PartPositionLast.ConventionUsed = PartPosition.enumConvention.PLP
            Else
                Throw New Exception("ButCreateRobotWorkplane.Click -> Invalid case")
            End If

            'Common variables
            PowerMILLProject.PRI_PartPositionLast.X = TxtX.Value
            PowerMILLProject.PRI_PartPositionLast.Y = TxtY.Value
            PowerMILLProject.PRI_PartPositionLast.Z = TxtZ.Value

            'Euler angles
            PowerMILLProject.PRI_PartPositionLast.R1 = TxtR1.Value
            PowerMILLProject.PRI_PartPositionLast.R2 = TxtR2.Value
            PowerMILLProject.PRI_PartPositionLast.R3 = TxtR3.Value

            'Quaternion
            PowerMILLProject.PRI_PartPositionLast.Q1 = TxtQ1.Value
            PowerMILLProject.PRI_PartPositionLast.Q2 = TxtQ2.Value
            PowerMILLProject.PRI_PartPositionLast.Q3 = TxtQ3.Value
            PowerMILLProject.PRI_PartPositionLast.Q4 = TxtQ4.Value

            'PLP
            'PLP: Plane
            PowerMILLProject.PRI_PartPositionLast.P1 = P1
            PowerMILLProject.PRI_PartPositionLast.P2 = P2
            PowerMILLProject.PRI_PartPositionLast.P3 = P3
            If RadPlaneXY.Checked Then
                PowerMILLProject.PRI_PartPositionLast.PLPPlane = RobotSimulationLibrary.Enumerators.Plane.XY
            ElseIf RadPlaneYZ.Checked Then
                PowerMILLProject.PRI_PartPositionLast.PLPPlane = RobotSimulationLibrary.Enumerators.Plane.YZ
            Else
                PowerMILLProject.PRI_PartPositionLast.PLPPlane = RobotSimulationLibrary.Enumerators.Plane.ZX
            End If
            PowerMILLProject.PRI_PartPositionLast.PLPReversePlane = ChkReversePlaneOrientation.Checked
            'PLP: Line
            PowerMILLProject.PRI_PartPositionLast.P4 = P4
            PowerMILLProject.PRI_PartPositionLast.P5 = P5
            If RadLineX.Checked Then
                PowerMILLProject.PRI_PartPositionLast.PLPLine = RobotSimulationLibrary.Enumerators.XYZ.X
            ElseIf RadLineY.Checked Then
                PowerMILLProject.PRI_PartPositionLast.PLPLine = RobotSimulationLibrary.Enumerators.XYZ.Y
            Else
                PowerMILLProject.PRI_PartPositionLast.PLPLine = RobotSimulationLibrary.Enumerators.XYZ.Z
            End If
            PowerMILLProject.PRI_PartPositionLast.PLPReverseLine = ChkReverseAxisOrientation.Checked
            'PLP: Point
            PowerMILLProject.PRI_PartPositionLast.P6 = P6

        Catch ex As Exception
            ' Whatever failed, whether parsing, library math or workplane creation, the user sees
            ' the same translated warning and the exception is discarded.
            MessageBox.Show(Translations.Translate("Wrong input value"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    'Delete wkp list
    Private Sub DeleteTempWorkplanes()

        ' Walks every name recorded during this dialog session. CboRobotOrigin is re-read on each
        ' pass, and every name except the one it currently shows is deleted. For example, after
        ' creating A and then B, with B still the robot origin, only A is deleted; if the user has
        ' since picked another origin, both go. A name recorded twice is deleted twice, and the
        ' list itself is not cleared.
        For Each wkpName As String In oTempWkpList

            'Currently used Robot's Workplane
            Dim sCurrentRobotWorkplane As String = GlobalVariables.oRobotCell.CboRobotOrigin.Text

            'Don't delete the robot workplane (in use)
            If sCurrentRobotWorkplane <> wkpName Then
                ' Only the exact text match in CboRobotOrigin is spared, so any difference between
                ' the recorded name and the combo text leads to deletion.
                PowerMILLFun.DeleteWorkplane(wkpName)
            End If

        Next

    End Sub

#End Region

#Region "-------------------------------- Form Events --------------------------------"
    Private Sub frmPartPositioning_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Cleanup runs first, while CboRobotOrigin still shows the workplane to keep. The robot
        ' cell's button then comes back, and the global reference is cleared so a new dialog can
        ' be opened.
        DeleteTempWorkplanes()
        GlobalVariables.oRobotCell.ButPartPositionning.Enabled = True
        GlobalVariables.oPartPositioning = Nothing
    End Sub

#Region "-------------------------------- Tab and Beep --------------------------------"

    Private Sub frmPartPositioning_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Key handling is handed entirely to TabKeyManagement; KeyDown and KeyPress each pass
        ' their event arguments on unchanged.
        TabKeyManagement.SendTabKey(e)
    End Sub

    Private Sub frmPartPositioning_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        TabKeyManagement.RemoveBeep(e)
    End Sub


#End Region

    Private Sub TranslateMe()
        ' RadRobotConvention is not translated here because SetRotaryConventionLabelAndFormSize
        ' builds its text. Load calls this method first and that one second.
        Me.Text = Translations.Translate("Part positioning")
        LabWorkplaneName.Text = Translations.Translate("Workplane name")
        LabReferenceWorkplane.Text = Translations.Translate("Reference workplane")
        LabOriginWorkplane.Text = Translations.Translate("Measured workplane")

        'Conventions
        RadEulerZYXr.Text = Translations.Translate("Euler") & " ZYXr"
        ' The plane radios keep their designer text, while the line radios and both reverse
        ' checkboxes are translated.
        RadPLPAlign.Text = Translations.Translate("PLP alignment")
        GrpPlane.Text = Translations.Translate("Plane")
        GrpLine.Text = Translations.Translate("Line")
        GrpPoint.Text = Translations.Translate("Point")
        ChkReversePlaneOrientation.Text = Translations.Translate("Reverse plane")
        ChkReverseAxisOrientation.Text = Translations.Translate("Reverse axis")
        RadLineX.Text = Translations.Translate("X axis")
        RadLineY.Text = Translations.Translate("Y axis")
        RadLineZ.Text = Translations.Translate("Z axis")

        'Buttons
        ButCreateRobotWorkplane.Text = Translations.Translate("Set new origin")
        ' Both button captions go through Translations.Translate like every other label set in
        ' this method.
        ButClose.Text = Translations.Translate("Close")
    End Sub

    Private Sub frmPartPositioning_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The order of the steps matters. The cell's button is disabled until FormClosed
        ' re-enables it, texts are translated before the convention label is built, and the panels
        ' are set before the combos are refreshed. Stored inputs are restored next, and the temp
        ' list is created last.
        GlobalVariables.oRobotCell.ButPartPositionning.Enabled = False

        'Translate strings
        TranslateMe()

        'Set the rotary convention type.
        SetRotaryConventionLabelAndFormSize()

        'Fill combo powermill wkp with all pwkp
        PowerMILLProject.UpdateAllWorkplaneCombobox()

        'Input fields
        TxtWorkplaneName.Text = PowerMILLProject.PRI_PartPositionLast.Name
        ' Assigning the combo text can select a matching item and so raise the
        ' SelectedIndexChanged handlers below. Those handlers activate that workplane unless
        ' PowerMILLProject.IsComboBoxRefreshing is set.
        CboReferenceWkp.Text = PowerMILLProject.PRI_PartPositionLast.ReferenceWorkplane
        CboPartOriginWkp.Text = PowerMILLProject.PRI_PartPositionLast.OriginWorkplane

        'Convention
        Select Case PowerMILLProject.PRI_PartPositionLast.ConventionUsed
            ' Checking a radio here raises RadConvention_CheckedChanged, which re-runs
            ' SetRotaryConventionLabelAndFormSize. An unknown stored value throws and ends Load
            ' before oTempWkpList is created.
            Case PartPosition.enumConvention.Robot
                RadRobotConvention.Checked = True
            Case PartPosition.enumConvention.Euler
                RadEulerZYXr.Checked = True
            Case PartPosition.enumConvention.PLP
                RadPLPAlign.Checked = True
            Case Else
                Throw New Exception("Invalid case")
        End Select

        'Common variables
        TxtX.Text = PowerMILLProject.PRI_PartPositionLast.X.ToString
        ' Numbers are written back with ToString in the current format, which the fields then
        ' parse again when read through Value.
        TxtY.Text = PowerMILLProject.PRI_PartPositionLast.Y.ToString
        TxtZ.Text = PowerMILLProject.PRI_PartPositionLast.Z.ToString

        'Euler angles
        TxtR1.Text = PowerMILLProject.PRI_PartPositionLast.R1.ToString
        TxtR2.Text = PowerMILLProject.PRI_PartPositionLast.R2.ToString
        TxtR3.Text = PowerMILLProject.PRI_PartPositionLast.R3.ToString


        'Quaternion
        TxtQ1.Text = PowerMILLProject.PRI_PartPositionLast.Q1.ToString
        TxtQ2.Text = PowerMILLProject.PRI_PartPositionLast.Q2.ToString
        TxtQ3.Text = PowerMILLProject.PRI_PartPositionLast.Q3.ToString
        TxtQ4.Text = PowerMILLProject.PRI_PartPositionLast.Q4.ToString

        'PLP
        'PLP: Plane
        TxtP1X.Text = PowerMILLProject.PRI_PartPositionLast.P1.X.ToString
        TxtP1Y.Text = PowerMILLProject.PRI_PartPositionLast.P1.Y.ToString
        TxtP1Z.Text = PowerMILLProject.PRI_PartPositionLast.P1.Z.ToString
        TxtP2X.Text = PowerMILLProject.PRI_PartPositionLast.P2.X.ToString
        TxtP2Y.Text = PowerMILLProject.PRI_PartPositionLast.P2.Y.ToString
        TxtP2Z.Text = PowerMILLProject.PRI_PartPositionLast.P2.Z.ToString
        TxtP3X.Text = PowerMILLProject.PRI_PartPositionLast.P3.X.ToString
        TxtP3Y.Text = PowerMILLProject.PRI_PartPositionLast.P3.Y.ToString
        TxtP3Z.Text = PowerMILLProject.PRI_PartPositionLast.P3.Z.ToString
        ' The plane must be restored before the line. Checking a plane raises
        ' RadPlane_CheckedChanged, which forces a default line (X, Y or X), and the saved line
        ' below then overrides it.
        If PowerMILLProject.PRI_PartPositionLast.PLPPlane = RobotSimulationLibrary.Enumerators.Plane.XY Then
            RadPlaneXY.Checked = True
        ElseIf PowerMILLProject.PRI_PartPositionLast.PLPPlane = RobotSimulationLibrary.Enumerators.Plane.YZ Then
            RadPlaneYZ.Checked = True
        Else
            RadPlaneZX.Checked = True
        End If
        ChkReversePlaneOrientation.Checked = PowerMILLProject.PRI_PartPositionLast.PLPReversePlane
        'PLP: Line
        TxtP4X.Text = PowerMILLProject.PRI_PartPositionLast.P4.X.ToString
        TxtP4Y.Text = PowerMILLProject.PRI_PartPositionLast.P4.Y.ToString
        TxtP4Z.Text = PowerMILLProject.PRI_PartPositionLast.P4.Z.ToString
        TxtP5X.Text = PowerMILLProject.PRI_PartPositionLast.P5.X.ToString
        TxtP5Y.Text = PowerMILLProject.PRI_PartPositionLast.P5.Y.ToString
        TxtP5Z.Text = PowerMILLProject.PRI_PartPositionLast.P5.Z.ToString
        ' Restoring the line last is what lets the saved axis win over the default set by the
        ' plane handler. Any value other than X or Y selects Z.
        If PowerMILLProject.PRI_PartPositionLast.PLPLine = RobotSimulationLibrary.Enumerators.XYZ.X Then
            RadLineX.Checked = True
        ElseIf PowerMILLProject.PRI_PartPositionLast.PLPLine = RobotSimulationLibrary.Enumerators.XYZ.Y Then
            RadLineY.Checked = True
        Else
            RadLineZ.Checked = True
        End If
        ChkReverseAxisOrientation.Checked = PowerMILLProject.PRI_PartPositionLast.PLPReverseLine
        'PLP: Point
        TxtP6X.Text = PowerMILLProject.PRI_PartPositionLast.P6.X.ToString
        TxtP6Y.Text = PowerMILLProject.PRI_PartPositionLast.P6.Y.ToString
        ' After the PLP point fields are filled, the temp list is created. CreateWorkplanePRI2017
        ' adds to it and DeleteTempWorkplanes reads it.
        TxtP6Z.Text = PowerMILLProject.PRI_PartPositionLast.P6.Z.ToString

        '<<<<<< Used to cleanup PowerMILL workplane list >>>>>>
        oTempWkpList = New List(Of String)

    End Sub
#End Region

    Private Sub ButClose_Click(sender As Object, e As EventArgs) Handles ButClose.Click
        ' Closing raises FormClosed, which deletes the temporary workplanes and re-enables the
        ' robot cell's button.
        Me.Close()
    End Sub

    Private Sub CboWorldWkp_MouseDown(sender As Object, e As MouseEventArgs) Handles CboPartOriginWkp.MouseDown
    End Sub

    Private Sub CboWorldWkp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboPartOriginWkp.SelectedIndexChanged
        ' Although this handler is named CboWorldWkp, its Handles clause wires it to
        ' CboPartOriginWkp. The guard stops combo repopulation from activating a workplane for
        ' each item change.
        If PowerMILLProject.IsComboBoxRefreshing = True Then Exit Sub

        'Activate selected workplane
        PowerMILLFun.ActivateWorkplane(CboPartOriginWkp.Text, False)

    End Sub

    Private Sub RadConvention_CheckedChanged(sender As Object, e As EventArgs) Handles RadEulerZYXr.CheckedChanged, RadRobotConvention.CheckedChanged, RadPLPAlign.CheckedChanged
        ' The handler is shared by all three convention radios, so one switch calls
        ' SetRotaryConventionLabelAndFormSize for the unchecked button as well as the checked one.
        SetRotaryConventionLabelAndFormSize()
    End Sub

#Region "-------------------------------- Worklane Coordinate System --------------------------------"

    ''' <summary>
    ''' Reads the named workplane and builds a transition matrix from its origin and axes. It then
    ''' maps the given frame's origin with GetPointInBase and each of its axes with
    ''' GetPointVectorInBase, and returns a new WorkplaneMatrix from the mapped origin and axes.
    ''' </summary>
    Private Function TransformFromWorldToLocalWorkplaneCS(ByVal PointMatrix As RobotSimulationLibrary.MathObjects.WorkplaneMatrix, ByVal LocalWorkplaneName As String) As RobotSimulationLibrary.MathObjects.WorkplaneMatrix

        'Get the local CS
        Dim WpMatrix As RobotSimulationLibrary.MathObjects.WorkplaneMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix(LocalWorkplaneName)

        'Define transition matrix
        Dim TransitionMatrix As New RobotSimulationLibrary.MathObjects.TransitionMatrix(WpMatrix.Origin, WpMatrix.VectorX, WpMatrix.VectorY, WpMatrix.VectorZ)

        'Transform point
        Dim NewPt As RobotSimulationLibrary.MathObjects.Point
        Dim NewVectX As RobotSimulationLibrary.MathObjects.Vector
        Dim NewVectY As RobotSimulationLibrary.MathObjects.Vector
        Dim NewVectZ As RobotSimulationLibrary.MathObjects.Vector
        Dim oMatrix As RobotSimulationLibrary.MathObjects.Matrix3x3

        ' The origin is mapped as a point and the three axes as vectors, so only the origin is
        ' affected by the workplane's translation.
        NewPt = TransitionMatrix.GetPointInBase(PointMatrix.Origin)
        NewVectX = TransitionMatrix.GetPointVectorInBase(PointMatrix.VectorX)
        NewVectY = TransitionMatrix.GetPointVectorInBase(PointMatrix.VectorY)
        NewVectZ = TransitionMatrix.GetPointVectorInBase(PointMatrix.VectorZ)
        oMatrix = New RobotSimulationLibrary.MathObjects.Matrix3x3(NewVectX, NewVectY, NewVectZ)

        Return New RobotSimulationLibrary.MathObjects.WorkplaneMatrix(NewPt.X, NewPt.Y, NewPt.Z, oMatrix)

    End Function

    ''' <summary>
    ''' Counterpart of TransformFromWorldToLocalWorkplaneCS. Before the transition matrix is built,
    ''' it negates the workplane origin and replaces the axes with those of the inverted rotation,
    ''' then maps the given frame the same way.
    ''' </summary>
    Private Function TransformFromLocalToWorldWorkplaneCS(ByVal PointMatrix As RobotSimulationLibrary.MathObjects.WorkplaneMatrix, ByVal LocalWorkplaneName As String) As RobotSimulationLibrary.MathObjects.WorkplaneMatrix

        'Get the local CS
        Dim WpMatrix As RobotSimulationLibrary.MathObjects.WorkplaneMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix(LocalWorkplaneName)

        'Transform point
        Dim NewPt As RobotSimulationLibrary.MathObjects.Point
        Dim NewVectX As RobotSimulationLibrary.MathObjects.Vector
        Dim NewVectY As RobotSimulationLibrary.MathObjects.Vector
        Dim NewVectZ As RobotSimulationLibrary.MathObjects.Vector

        'Define transition matrix from LocalCS to World
        WpMatrix.Origin.X = -WpMatrix.Origin.X
        WpMatrix.Origin.Y = -WpMatrix.Origin.Y
        WpMatrix.Origin.Z = -WpMatrix.Origin.Z
        ' The inverse is taken of the matrix formed by the workplane's three axis vectors, and its
        ' vectors overwrite WpMatrix's axes before the transition matrix is built.
        Dim InvRotMatrix As RobotSimulationLibrary.MathObjects.Matrix3x3
        InvRotMatrix = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(New RobotSimulationLibrary.MathObjects.Matrix3x3(WpMatrix.VectorX, WpMatrix.VectorY, WpMatrix.VectorZ))
        WpMatrix.VectorX = InvRotMatrix.VectorX
        WpMatrix.VectorY = InvRotMatrix.VectorY
        WpMatrix.VectorZ = InvRotMatrix.VectorZ

        'Define transition matrix
        Dim TransitionMatrix As New RobotSimulationLibrary.MathObjects.TransitionMatrix(WpMatrix.Origin, WpMatrix.VectorX, WpMatrix.VectorY, WpMatrix.VectorZ)

        ' As in the forward function, the origin is mapped as a point and the axes as vectors, and
        ' the result is a fresh WorkplaneMatrix.
        NewPt = TransitionMatrix.GetPointInBase(PointMatrix.Origin)
        NewVectX = TransitionMatrix.GetPointVectorInBase(PointMatrix.VectorX)
        NewVectY = TransitionMatrix.GetPointVectorInBase(PointMatrix.VectorY)
        NewVectZ = TransitionMatrix.GetPointVectorInBase(PointMatrix.VectorZ)
        Dim oMatrix As RobotSimulationLibrary.MathObjects.Matrix3x3 = New RobotSimulationLibrary.MathObjects.Matrix3x3(NewVectX, NewVectY, NewVectZ)

        Return New RobotSimulationLibrary.MathObjects.WorkplaneMatrix(NewPt.X, NewPt.Y, NewPt.Z, oMatrix)

    End Function

    Private Sub CboReferenceWkp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboReferenceWkp.SelectedIndexChanged
        ' The same refresh guard applies to the reference combo, so only a user change activates
        ' the chosen workplane.
        If PowerMILLProject.IsComboBoxRefreshing = True Then Exit Sub

        'Activate selected workplane
        PowerMILLFun.ActivateWorkplane(CboReferenceWkp.Text, False)
    End Sub

#End Region

#Region "-------------------------------- PLP --------------------------------"

    ''' <summary>
    ''' Each plane enables the two line axes that lie in it, disables the third, and checks a
    ''' default line: X for XY, Y for YZ, X for ZX. The image is then refreshed. The handler runs
    ''' for both the unchecked and the newly checked radio, but it reads the current state, so both
    ''' calls give the same result. It throws when no plane is checked.
    ''' </summary>
    Private Sub RadPlane_CheckedChanged(sender As Object, e As EventArgs) Handles RadPlaneXY.CheckedChanged, RadPlaneYZ.CheckedChanged, RadPlaneZX.CheckedChanged
        If RadPlaneXY.Checked Then
            'Enable XY,-XY,YX,-Y-X groups
            RadLineX.Enabled = True
            ' Z is disabled for XY, so a line stored as Z in XY mode can only have come from the
            ' save step's fallback.
            RadLineY.Enabled = True
            RadLineZ.Enabled = False

            'Set X line
            RadLineX.Checked = True
        ElseIf RadPlaneYZ.Checked Then

            'Enable YZ,-YZ,ZY,-Z-Y groups
            RadLineX.Enabled = False
            ' In YZ mode X is disabled, and Y becomes the default line.
            RadLineY.Enabled = True
            RadLineZ.Enabled = True

            'Set Y line 
            RadLineY.Checked = True
        ElseIf RadPlaneZX.Checked Then

            'Enable ZX,-X-Z,ZX,X-Z groups
            RadLineX.Enabled = True
            RadLineY.Enabled = False
            ' In ZX mode Y is disabled, and X becomes the default line.
            RadLineZ.Enabled = True

            'Set X line 
            RadLineX.Checked = True
        Else
            ' Reached only when none of the three plane radios is checked.
            Throw New Exception("RadPlane_CheckedChanged -> Invalid case")
        End If

        'Set the PLP image
        SetPLPImage()

    End Sub

    Private Sub RadLine_CheckedChanged(sender As Object, e As EventArgs) Handles RadLineX.CheckedChanged, RadLineY.CheckedChanged, RadLineZ.CheckedChanged
        ' Every line change, including the default set by the plane handler, re-selects the
        ' picture, so one plane switch can update the image more than once.
        SetPLPImage()
    End Sub

    Private Sub SetPLPImage()
        ' Picks one of six pictures from the plane and whether its first listed axis is the line.
        ' For example, ZX with Z checked shows PLP300x300_ZX_Z_1, and in XY any line other than X
        ' shows the _Y_ picture.
        If RadPlaneXY.Checked Then
            'First point=P1, Axis=XY means the axis used for the 2nd point projection is X
            'First point=P1, Axis=YX means the axis used for the 2nd point projection is Y
            If RadLineX.Checked Then
                PicPLP.Image = My.Resources.resPictures.PLP300x300_XY_X_1
            Else
                PicPLP.Image = My.Resources.resPictures.PLP300x300_XY_Y_1
            End If

        ElseIf RadPlaneYZ.Checked Then

            'First point=P1, Axis=YZ means the axis used for the 2nd point projection is Y
            'First point=P1, Axis=ZY means the axis used for the 2nd point projection is Z
            If RadLineY.Checked Then
                PicPLP.Image = My.Resources.resPictures.PLP300x300_YZ_Y_1
            Else
                PicPLP.Image = My.Resources.resPictures.PLP300x300_YZ_Z_1
            End If

        ElseIf RadPlaneZX.Checked Then

            'First point=P1, Axis=ZX means the axis used for the 2nd point projection is Z
            'First point=P1, Axis=XZ means the axis used for the 2nd point projection is X
            If RadLineX.Checked Then
                PicPLP.Image = My.Resources.resPictures.PLP300x300_ZX_X_1
            Else
                PicPLP.Image = My.Resources.resPictures.PLP300x300_ZX_Z_1
            End If

        Else
            ' Reached only when no plane radio is checked; the picture is left unchanged.
            Throw New Exception("SetPLPImage -> Invalid case")

        End If
    End Sub

#End Region

End Class
