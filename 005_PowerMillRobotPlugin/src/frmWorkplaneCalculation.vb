' Computes where one PowerMill workplane sits relative to another, once for a tool frame and once
' for a base frame, and shows the offset as a position plus rotations in the robot's own
' convention. The values then go to the user parameters list, the fixture offset database or the
' tool database, depending on DisplayType. On load the form sets its labels for the robot's
' rotation convention, fills the robot workplane list from the configuration XML, moves to the
' calibration position and refreshes the workplane combos. After that, each combo or checkbox
' change reruns CalculateToolData or CalculateBaseData, which write the text boxes that the send
' button later reads back. DisplayType must be set before the form loads. oPX and oPY carry points
' from the last base calculation to the send step. The form disables the cell's workplane-setting
' button while open and restores it, and clears the global form reference, on close.
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.MathObjects
Imports RobotSimulationLibrary.MathTools

Friend Class frmWorkplaneCalculation

    ''' <summary>
    ''' Points on the base frame's X and Y axes, written only by CalculateBaseData through
    ''' GetWorkplaneBy3Points. ButSendToUserParametersList_Click reads them for the WkpBaseOX and
    ''' WkpBaseOY tags, so they hold whatever the last successful base calculation produced.
    ''' </summary>
    Private oPX As RobotSimulationLibrary.MathObjects.Point
    Private oPY As RobotSimulationLibrary.MathObjects.Point

    ''' <summary>
    ''' Mode of the form. ToolDatabase and FixtureOffset each disable one of the two workplane boxes
    ''' and point the send button at a database. WorkplaneCalculation keeps both boxes and sends to
    ''' the user parameters list.
    ''' </summary>
    Public Enum enumType
        ToolDatabase = 0
        WorkplaneCalculation = 1
        FixtureOffset = 2
    End Enum

    ''' <summary>
    ''' Defaults to WorkplaneCalculation. It is written only through DisplayType and read both in
    ''' the Load handler and when the send button is clicked.
    ''' </summary>
    Dim oDisplayType As enumType = enumType.WorkplaneCalculation

    Private Enum EnumDataType
        Base = 0
        Tool = 1
    End Enum

    ''' <summary>
    ''' Load reads this value to decide which boxes stay enabled, so it must be set before the form
    ''' is shown. A later change only alters what the send button does, not the layout.
    ''' </summary>
    Public WriteOnly Property DisplayType As enumType
        Set(value As enumType)
            oDisplayType = value
        End Set
    End Property

    ''' <summary>
    ''' Undoes the global side effects of Load: the cell's workplane-setting button becomes usable
    ''' again and the shared reference to this form is cleared.
    ''' </summary>
    Private Sub frmWorkplaneCalculation_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        GlobalVariables.oRobotCell.ButWorkplaneSetting.Enabled = True
        GlobalVariables.oWorkplaneCalculator = Nothing
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Sets every caption through Translate. Load runs this first and then overwrites the Euler box
    ''' captions to match the active rotation convention.
    ''' </summary>
    Private Sub TranslateMe()
        Text = Translate("Robot workplane calculation")
        ButClose.Text = Translate("Close")
        ButSendToUserParametersList.Text = Translate("Copy to user parameters list")

        LabZeroWarning.Text = Translate("Warning: Ensure the robot is at its calibration position when calculating the workplanes")

        BoxToolWorkplane.Text = Translate("Tool workplane")
        LabToolWkpCS.Text = Translate("Tool workplane coordinate system")
        LabToolWkp.Text = Translate("Tool workplane")
        ChkToolUseCurrentToolWkp.Text = Translate("Use current tool workplane")
        BoxToolOrigin.Text = Translate("Origin")
        BoxToolEuler.Text = Translate("Euler")
        ' Only AxisAngle gets its own caption. Every other tool convention, Euler included, is
        ' captioned "Quaternions", and for Euler Load later disables that box.
        If GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle Then
            BoxToolQuat.Text = Translate("Axis-Angle")
        Else
            BoxToolQuat.Text = Translate("Quaternions")
        End If

        BoxBaseWorkplane.Text = Translate("Base workplane")
        LabBaseWkpCS.Text = Translate("Base workplane coordinate system")
        LabBaseWkp.Text = Translate("Base workplane")
        ChkBaseUseCurrentToolWkp.Text = Translate("Use current tool workplane")
        BoxBaseOrigin.Text = Translate("Origin")
        BoxBaseEuler.Text = Translate("Euler")
        If GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle Then
            BoxBaseQuat.Text = Translate("Axis-Angle")
        Else
            BoxBaseQuat.Text = Translate("Quaternions")
        End If
        ChkTransferBase.Text = Translate("Base")
        ChkTransferTool.Text = Translate("Tool")

        BoxRobotWorkplane.Text = Translate("Robot workplanes")
        ButCreateRobotWorkplane.Text = Translate("Create")

        ToolTip.SetToolTip(ButGotoToCalibrationPosition, Translate("Move to calibration position"))
    End Sub

    ''' <summary>
    ''' Each key-down event on the form is handed to TabKeyManagement.SendTabKey, so the form's key
    ''' navigation is defined there.
    ''' </summary>
    Private Sub frmWorkplaneCalculation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        TabKeyManagement.SendTabKey(e)
    End Sub

    ''' <summary>
    ''' Each key press is handed to TabKeyManagement.RemoveBeep alongside the key-down handling
    ''' above.
    ''' </summary>
    Private Sub frmWorkplaneCalculation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        TabKeyManagement.RemoveBeep(e)
    End Sub

    ''' <summary>
    ''' The order of steps matters. Captions are set before the convention branch overrides some of
    ''' them. Transfer visibility is set before the mode switch at the end overrides it for the
    ''' database modes.
    ''' </summary>
    Private Sub frmFramesCalculation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalVariables.oRobotCell.ButWorkplaneSetting.Enabled = False

        TranslateMe()

        ' The frame description pictures are chosen from the configured part position, one picture
        ' for the base frame and one for the tool frame.
        PicBase.Image = RobotDependencies.GetCurrentRobotFrameDescriptionImage(GlobalVariables.Robot.Configuration.PartPosition, RobotSimulationLibrary.Enumerators.FrameType.Base)
        PicTool.Image = RobotDependencies.GetCurrentRobotFrameDescriptionImage(GlobalVariables.Robot.Configuration.PartPosition, RobotSimulationLibrary.Enumerators.FrameType.Tool)


        ' The create list comes from the children of /Config/Workplanes. For example, children
        ' Name="A", an XML comment and Name="  " give a list holding only "A".
        CboWorkplaneToCreate.Items.Clear()
        Try
            Dim oNode As Xml.XmlNode
            oNode = GlobalVariables.Robot.Configuration.XmlDOM.Xml.DocumentElement.SelectSingleNode("/Config/Workplanes")
            If oNode IsNot Nothing Then
                If oNode.HasChildNodes Then
                    For Each oItem As Xml.XmlNode In oNode.ChildNodes
                        ' XmlNode.Name returns "#comment" for comment nodes, so comparing after
                        ' ToUpper skips them whatever their case.
                        If oItem.Name.ToUpper <> "#COMMENT" Then
                            ' Names that are blank after Trim are skipped, but the untrimmed text
                            ' is what gets added. A child without a Name attribute throws here and
                            ' lands in the Catch.
                            If oItem.Attributes("Name").InnerText.Trim <> "" Then
                                CboWorkplaneToCreate.Items.Add(oItem.Attributes("Name").InnerText)
                            End If
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            ' Any failure while reading, even on a single entry, empties the whole list, which
            ' then disables the create controls below.
            CboWorkplaneToCreate.Items.Clear()
        End Try
        ' With at least one entry, the first one is selected so that Create always has a name to
        ' match. With none, the combo and the button are both disabled.
        If CboWorkplaneToCreate.Items.Count > 0 Then
            ButCreateRobotWorkplane.Enabled = True
            CboWorkplaneToCreate.Enabled = True
            CboWorkplaneToCreate.SelectedIndex = 0
        Else
            ButCreateRobotWorkplane.Enabled = False
            CboWorkplaneToCreate.Enabled = False
        End If

        ' Rotation fields start disabled and blank. Only the Quaternion and AxisAngle branches
        ' below turn them back on.
        BoxBaseQuat.Enabled = False
        BoxToolQuat.Enabled = False
        TxtToolQ1.Text = ""
        TxtToolQ2.Text = ""
        TxtToolQ3.Text = ""
        TxtToolQ4.Text = ""
        TxtBaseQ1.Text = ""
        TxtBaseQ2.Text = ""
        TxtBaseQ3.Text = ""
        TxtBaseQ4.Text = ""

        ' The layout is chosen by the base convention. Quaternion gives ZYX Euler labels and four
        ' Q fields. AxisAngle gives ZYX labels and Ax, Ay, Az with the fourth field disabled.
        ' Anything else uses the robot's own Euler conventions and keeps the rotation boxes
        ' disabled.
        If GlobalVariables.Robot.BaseDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion Then
            BoxBaseEuler.Text = Translate("Euler") & " ZYXr"
            BoxToolEuler.Text = Translate("Euler") & " ZYXr"
            LabBaseEulerRot1.Text = "Rz"
            LabBaseEulerRot2.Text = "Ry"
            LabBaseEulerRot3.Text = "Rx"
            LabToolEulerRot1.Text = "Rz"
            LabToolEulerRot2.Text = "Ry"
            LabToolEulerRot3.Text = "Rx"
            LabToolQ1.Text = "Q1"
            LabToolQ2.Text = "Q2"
            LabToolQ3.Text = "Q3"
            LabToolQ4.Text = "Q4"

            LabBaseQ1.Text = "Q1"
            LabBaseQ2.Text = "Q2"
            LabBaseQ3.Text = "Q3"
            LabBaseQ4.Text = "Q4"

            BoxBaseQuat.Enabled = True
            BoxToolQuat.Enabled = True
            TxtBaseQ4.Enabled = True
            TxtToolQ4.Enabled = True

        ElseIf GlobalVariables.Robot.BaseDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle Then
            BoxBaseEuler.Text = Translate("Euler") & " ZYXr"
            BoxToolEuler.Text = Translate("Euler") & " ZYXr"
            LabBaseEulerRot1.Text = "Rz"
            LabBaseEulerRot2.Text = "Ry"
            LabBaseEulerRot3.Text = "Rx"
            LabToolEulerRot1.Text = "Rz"
            LabToolEulerRot2.Text = "Ry"
            LabToolEulerRot3.Text = "Rx"
            LabToolQ1.Text = "Ax"
            LabToolQ2.Text = "Ay"
            LabToolQ3.Text = "Az"
            ' An empty fourth label goes with the disabled fourth field, because an axis-angle
            ' rotation vector has only three components.
            LabToolQ4.Text = ""

            LabBaseQ1.Text = "Ax"
            LabBaseQ2.Text = "Ay"
            LabBaseQ3.Text = "Az"
            LabBaseQ4.Text = ""

            BoxBaseQuat.Enabled = True
            BoxToolQuat.Enabled = True
            TxtBaseQ4.Enabled = False
            TxtToolQ4.Enabled = False

        Else
            ' Base and tool captions use their separate Euler conventions, while both sets of
            ' rotation labels come from RotaryConventionNameInRobotConvention.
            BoxBaseEuler.Text = Translate("Euler") & " " & GlobalVariables.Robot.BaseDataEulerConvention.ToString
            BoxToolEuler.Text = Translate("Euler") & " " & GlobalVariables.Robot.ToolDataEulerConvention.ToString

            LabBaseEulerRot1.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R1)
            LabBaseEulerRot2.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R2)
            LabBaseEulerRot3.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R3)
            LabToolEulerRot1.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R1)
            LabToolEulerRot2.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R2)
            LabToolEulerRot3.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R3)
            LabToolQ1.Text = "Q1"
            LabToolQ2.Text = "Q2"
            LabToolQ3.Text = "Q3"
            LabToolQ4.Text = "Q4"
            LabBaseQ1.Text = "Q1"
            LabBaseQ2.Text = "Q2"
            LabBaseQ3.Text = "Q3"
            LabBaseQ4.Text = "Q4"

            BoxBaseQuat.Enabled = False
            BoxToolQuat.Enabled = False
        End If

        ' The form moves to the calibration position before the workplane lists are refreshed, as
        ' the warning label asks the user to do when calculating workplanes.
        GotoCalibrationPosition()


        ' The two transfer checkboxes and the send button are shown only when a user parameters
        ' workplane exists. The database modes below hide the checkboxes again and force the
        ' button visible.
        Dim bUserParametersWkpExists As Boolean = UserParametersWorkplaneExists()
        ChkTransferBase.Visible = bUserParametersWkpExists
        ChkTransferTool.Visible = bUserParametersWkpExists
        ButSendToUserParametersList.Visible = bUserParametersWkpExists


        ' The selection handlers return early while PowerMILLProject.IsComboBoxRefreshing is set,
        ' so a refresh that raises SelectedIndexChanged does not recalculate or activate
        ' workplanes.
        PowerMILLProject.UpdateAllWorkplaneCombobox()


        ' A table part position or a NACHI robot swaps which box stays enabled. In ToolDatabase
        ' mode they keep the tool box and disable the base box, otherwise the reverse.
        ' FixtureOffset does the opposite. The send handler later reads BoxBaseWorkplane.Enabled
        ' to choose which set of values to send.
        Select Case oDisplayType
            Case enumType.ToolDatabase
                If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Table Or GlobalVariables.Robot.Configuration.RobotManufacturer = RobotSimulation.emunRobotManufacturer.NACHI Then
                    BoxBaseWorkplane.Enabled = False
                    ChkTransferBase.Visible = False
                    ChkTransferTool.Visible = False
                Else
                    BoxToolWorkplane.Enabled = False
                    ChkTransferBase.Visible = False
                    ChkTransferTool.Visible = False
                End If
                ButSendToUserParametersList.Text = Translate("Add to tool database")
                ButSendToUserParametersList.Visible = True
            Case enumType.FixtureOffset
                If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Table Or GlobalVariables.Robot.Configuration.RobotManufacturer = RobotSimulation.emunRobotManufacturer.NACHI Then
                    BoxToolWorkplane.Enabled = False
                    ChkTransferBase.Visible = False
                    ChkTransferTool.Visible = False
                Else
                    BoxBaseWorkplane.Enabled = False
                    ChkTransferBase.Visible = False
                    ChkTransferTool.Visible = False
                End If
                ButSendToUserParametersList.Text = Translate("Add to fixture offset database")
                ButSendToUserParametersList.Visible = True

            ' Keeps the layout and the visibility settings made above unchanged.
            Case enumType.WorkplaneCalculation

            Case Else
                ' Any enumType value not handled above stops the load with an exception naming
                ' that value.
                Throw New Exception("frmFramesCalculation_Load => case no supported: " & oDisplayType.ToString)
        End Select
    End Sub

    Private Sub Cbo6thAxisWkp_MouseDown(sender As Object, e As MouseEventArgs) Handles Cbo6thAxisWkp.MouseDown

    End Sub

    Private Sub CboToolFrame_MouseDown(sender As Object, e As MouseEventArgs) Handles CboToolFrame.MouseDown

    End Sub

    ''' <summary>
    ''' Recomputes the tool frame, then the base frame. Running the base step last leaves oPX and
    ''' oPY matching the current base selection.
    ''' </summary>
    Public Sub UpdateAllData()
        CalculateToolData()
        CalculateBaseData()
    End Sub

    ''' <summary>
    ''' Runs only when the 6th-axis workplane is blank or exists in PowerMill, and the tool frame is
    ''' blank, exists, or is replaced by the current robot position. Otherwise the fields keep their
    ''' old values and no message is shown.
    ''' </summary>
    Private Sub CalculateToolData()
        If (Cbo6thAxisWkp.Text.Trim = "" OrElse GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Workplane, Cbo6thAxisWkp.Text)) AndAlso (ChkToolUseCurrentToolWkp.Checked OrElse CboToolFrame.Text.Trim = "" OrElse GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Workplane, CboToolFrame.Text)) Then
            Try
                Dim oWPBase As WorkplaneMatrix = GetPowerMILLWorkplaneMatrix(Cbo6thAxisWkp.Text)
                Dim oWPTool As New WorkplaneMatrix

                ' The frame is built from the current robot position: XYZ is the origin, UVW the X
                ' axis and IJK the Z axis. Y is the cross product Z × X, so Z=(0,0,1) and
                ' X=(1,0,0) give Y=(0,1,0), a right-handed frame.
                If ChkToolUseCurrentToolWkp.Checked Then
                    Dim oPos As RobotSimulationLibrary.PowerMILLSimuPoint = PowerMILLProject.CurrentRobotPosition
                    oWPTool.Origin = New RobotSimulationLibrary.MathObjects.Point(oPos.X, oPos.Y, oPos.Z)
                    oWPTool.VectorX = New Vector(oPos.U, oPos.V, oPos.W)
                    oWPTool.VectorZ = New Vector(oPos.I, oPos.J, oPos.K)
                    oWPTool.VectorY = VectorProduct(oWPTool.VectorZ, oWPTool.VectorX)
                Else
                    oWPTool = GetPowerMILLWorkplaneMatrix(CboToolFrame.Text)
                End If

                ' The offset matrix between the 6th-axis workplane and the tool frame is the
                ' source of every value shown below.
                Dim oWP As WorkplaneMatrix = GetWorkplanesOffsetMatrix(oWPBase, oWPTool)

                ' Positions are rounded to 3 decimals and formatted with the current culture by
                ' ToString.
                TxtToolX.Text = Math.Round(oWP.Origin.X, 3).ToString
                TxtToolY.Text = Math.Round(oWP.Origin.Y, 3).ToString
                TxtToolZ.Text = Math.Round(oWP.Origin.Z, 3).ToString

                Dim oEuler As New EulerAngle
                Dim oQuat As New Quaternion
                Dim oAxisAngle As New AxisAngle4
                ' The rotation matrix is built from the offset's three axis vectors.
                ' GetToolWorkplaneAngles returns the Euler angles, and the code then reads oQuat
                ' and oAxisAngle as filled by that call.
                Dim oRot As New Matrix3x3(oWP.VectorX, oWP.VectorY, oWP.VectorZ)
                oEuler = GlobalVariables.Robot.GetToolWorkplaneAngles(oRot, oQuat, oAxisAngle)


                TxtToolR1.Text = Math.Round(oEuler.R1, 3).ToString
                TxtToolR2.Text = Math.Round(oEuler.R2, 3).ToString
                TxtToolR3.Text = Math.Round(oEuler.R3, 3).ToString

                If GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle Then
                    ' Axis-angle is shown as a rotation vector, each unit-axis component times the
                    ' angle in radians. A 90° turn about Z gives Q3 = 1.57079633 and Q1 = Q2 = 0,
                    ' because the "0.########" pattern drops trailing zeros.
                    TxtToolQ1.Text = Math.Round(oAxisAngle.Vector.X * oAxisAngle.AngleInRadians, 8).ToString("0.########")
                    TxtToolQ2.Text = Math.Round(oAxisAngle.Vector.Y * oAxisAngle.AngleInRadians, 8).ToString("0.########")
                    TxtToolQ3.Text = Math.Round(oAxisAngle.Vector.Z * oAxisAngle.AngleInRadians, 8).ToString("0.########")
                    TxtToolQ4.Text = ""
                ElseIf GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion Then
                    ' All four quaternion components are shown, rounded to 8 decimals.
                    TxtToolQ1.Text = Math.Round(oQuat.Q1, 8).ToString("0.########")
                    TxtToolQ2.Text = Math.Round(oQuat.Q2, 8).ToString("0.########")
                    TxtToolQ3.Text = Math.Round(oQuat.Q3, 8).ToString("0.########")
                    TxtToolQ4.Text = Math.Round(oQuat.Q4, 8).ToString("0.########")
                Else
                    ' Under the Euler convention only R1 to R3 carry the rotation, so the Q fields
                    ' are blanked.
                    TxtToolQ1.Text = ""
                    TxtToolQ2.Text = ""
                    TxtToolQ3.Text = ""
                    TxtToolQ4.Text = ""
                End If
            Catch ex As Exception
                ' Any failure in the lookup or the maths is reported in a message box. Fields
                ' written before the failure keep their new values.
                MessageBox.Show(ex.Message, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Mirrors CalculateToolData with the world and origin combos and GetBaseWorkplaneAngles. It
    ''' also refreshes oPX and oPY. The Q field format here follows ToolDataConventionType, the same
    ''' test used on the tool side.
    ''' </summary>
    Private Sub CalculateBaseData()
        If (CboWorldWkp.Text.Trim = "" OrElse GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Workplane, CboWorldWkp.Text)) AndAlso (ChkBaseUseCurrentToolWkp.Checked OrElse CboOriginWkp.Text.Trim = "" OrElse GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Workplane, CboOriginWkp.Text)) Then
            Try
                Dim oWPBase As WorkplaneMatrix = GetPowerMILLWorkplaneMatrix(CboWorldWkp.Text)
                Dim oWPTool As New WorkplaneMatrix

                ' The same frame construction from the current robot position as on the tool side,
                ' with Y = Z × X.
                If ChkBaseUseCurrentToolWkp.Checked Then
                    Dim oPos As RobotSimulationLibrary.PowerMILLSimuPoint = PowerMILLProject.CurrentRobotPosition
                    oWPTool.Origin = New RobotSimulationLibrary.MathObjects.Point(oPos.X, oPos.Y, oPos.Z)
                    oWPTool.VectorX = New Vector(oPos.U, oPos.V, oPos.W)
                    oWPTool.VectorZ = New Vector(oPos.I, oPos.J, oPos.K)
                    oWPTool.VectorY = VectorProduct(oWPTool.VectorZ, oWPTool.VectorX)
                Else
                    oWPTool = GetPowerMILLWorkplaneMatrix(CboOriginWkp.Text)
                End If

                Dim oWP As WorkplaneMatrix = GetWorkplanesOffsetMatrix(oWPBase, oWPTool)

                TxtBaseX.Text = Math.Round(oWP.Origin.X, 3).ToString
                TxtBaseY.Text = Math.Round(oWP.Origin.Y, 3).ToString
                TxtBaseZ.Text = Math.Round(oWP.Origin.Z, 3).ToString

                Dim oEuler As New EulerAngle
                Dim oQuat As New Quaternion
                Dim oAxisAngle As New AxisAngle4
                Dim oRot As New Matrix3x3(oWP.VectorX, oWP.VectorY, oWP.VectorZ)
                ' The angles are computed before GetWorkplaneBy3Points, which uses the same origin
                ' and rotation matrix. So the 3-point data and the displayed angles describe one
                ' frame.
                oEuler = GlobalVariables.Robot.GetBaseWorkplaneAngles(oRot, oQuat, oAxisAngle)
                ' The base frame's points on its X and Y axes (3-point notation), copied as OX and OY.
                GetWorkplaneBy3Points(oWP.Origin, oRot, GlobalVariables.oAppConfig.WorkplaneBy3PointsOffset, oPX, oPY)

                TxtBaseR1.Text = Math.Round(oEuler.R1, 3).ToString
                TxtBaseR2.Text = Math.Round(oEuler.R2, 3).ToString
                TxtBaseR3.Text = Math.Round(oEuler.R3, 3).ToString

                If GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle Then
                    ' Rotation vector components again: axis times angle in radians, rounded to 8
                    ' decimals, with the fourth field blank.
                    TxtBaseQ1.Text = Math.Round(oAxisAngle.Vector.X * oAxisAngle.AngleInRadians, 8).ToString("0.########")
                    TxtBaseQ2.Text = Math.Round(oAxisAngle.Vector.Y * oAxisAngle.AngleInRadians, 8).ToString("0.########")
                    TxtBaseQ3.Text = Math.Round(oAxisAngle.Vector.Z * oAxisAngle.AngleInRadians, 8).ToString("0.########")
                    TxtBaseQ4.Text = ""
                ElseIf GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion Then
                    TxtBaseQ1.Text = Math.Round(oQuat.Q1, 8).ToString("0.########")
                    TxtBaseQ2.Text = Math.Round(oQuat.Q2, 8).ToString("0.########")
                    TxtBaseQ3.Text = Math.Round(oQuat.Q3, 8).ToString("0.########")
                    TxtBaseQ4.Text = Math.Round(oQuat.Q4, 8).ToString("0.########")
                Else
                    TxtBaseQ1.Text = ""
                    TxtBaseQ2.Text = ""
                    TxtBaseQ3.Text = ""
                    TxtBaseQ4.Text = ""
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Shared by both tool combos. After recalculating, it makes the PowerMill active workplane
    ''' follow whichever combo changed last. A blank selection deactivates the workplane, and a name
    ''' is sent inside single quotes.
    ''' </summary>
    Private Sub ComboTool_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo6thAxisWkp.SelectedIndexChanged, CboToolFrame.SelectedIndexChanged
        If PowerMILLProject.IsComboBoxRefreshing Then Exit Sub
        CalculateToolData()

        If CType(sender, ComboBox).Text.ToString.Trim = "" Then
            GlobalVariables.Pmill.Execute("DEACTIVATE WORKPLANE")
        Else
            GlobalVariables.Pmill.Execute("ACTIVATE WORKPLANE '" & CType(sender, ComboBox).Text & "'")
        End If
    End Sub

    ''' <summary>
    ''' The base counterpart of the handler above, covering the origin and world combos.
    ''' </summary>
    Private Sub ComboBase_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboOriginWkp.SelectedIndexChanged, CboWorldWkp.SelectedIndexChanged
        If PowerMILLProject.IsComboBoxRefreshing Then Exit Sub
        CalculateBaseData()

        If CType(sender, ComboBox).Text.ToString.Trim = "" Then
            GlobalVariables.Pmill.Execute("DEACTIVATE WORKPLANE")
        Else
            GlobalVariables.Pmill.Execute("ACTIVATE WORKPLANE '" & CType(sender, ComboBox).Text & "'")
        End If
    End Sub

    Private Sub CboOriginWkp_MouseDown(sender As Object, e As MouseEventArgs) Handles CboOriginWkp.MouseDown

    End Sub

    Private Sub CboWorldWkp_MouseDown(sender As Object, e As MouseEventArgs) Handles CboWorldWkp.MouseDown

    End Sub
    ''' <summary>
    ''' Close raises FormClosed, which does the global cleanup.
    ''' </summary>
    Private Sub ButClose_Click(sender As Object, e As EventArgs) Handles ButClose.Click
        MyBase.Close()
    End Sub

    ''' <summary>
    ''' While the current robot position is used, the tool frame combo is disabled because
    ''' CalculateToolData ignores its value.
    ''' </summary>
    Private Sub ChkToolUseCurrentToolWkp_CheckedChanged(sender As Object, e As EventArgs) Handles ChkToolUseCurrentToolWkp.CheckedChanged
        CboToolFrame.Enabled = Not ChkToolUseCurrentToolWkp.Checked
        CalculateToolData()
    End Sub

    ''' <summary>
    ''' The same for the base side: the origin combo is unused while this box is checked.
    ''' </summary>
    Private Sub ChkBaseUseCurrentToolWkp_CheckedChanged(sender As Object, e As EventArgs) Handles ChkBaseUseCurrentToolWkp.CheckedChanged
        CboOriginWkp.Enabled = Not ChkBaseUseCurrentToolWkp.Checked
        CalculateBaseData()
    End Sub

    ''' <summary>
    ''' Every numeric field is read up front through .Value. The database branches use these
    ''' doubles, while the user parameters branch sends the displayed text instead.
    ''' </summary>
    Private Sub ButSendToUserParametersList_Click(sender As Object, e As EventArgs) Handles ButSendToUserParametersList.Click
        Dim sToolUserFrame As String = CboToolFrame.Text
        Dim dToolX As Double = TxtToolX.Value
        Dim dToolY As Double = TxtToolY.Value
        Dim dToolZ As Double = TxtToolZ.Value
        Dim dToolRot1 As Double = TxtToolR1.Value
        Dim dToolRot2 As Double = TxtToolR2.Value
        Dim dToolRot3 As Double = TxtToolR3.Value
        Dim dToolQ1 As Double = TxtToolQ1.Value
        Dim dToolQ2 As Double = TxtToolQ2.Value
        Dim dToolQ3 As Double = TxtToolQ3.Value
        Dim dToolQ4 As Double = TxtToolQ4.Value

        Dim sBaseUserFrame As String = CboOriginWkp.Text
        Dim dBaseX As Double = TxtBaseX.Value
        Dim dBaseY As Double = TxtBaseY.Value
        Dim dBaseZ As Double = TxtBaseZ.Value
        Dim dBaseRot1 As Double = TxtBaseR1.Value
        Dim dBaseRot2 As Double = TxtBaseR2.Value
        Dim dBaseRot3 As Double = TxtBaseR3.Value
        Dim dBaseQ1 As Double = TxtBaseQ1.Value
        Dim dBaseQ2 As Double = TxtBaseQ2.Value
        Dim dBaseQ3 As Double = TxtBaseQ3.Value
        Dim dBaseQ4 As Double = TxtBaseQ4.Value

        Select Case oDisplayType
            Case enumType.WorkplaneCalculation
                ' Each key is a user-parameter tag and each value is the rounded text shown on
                ' screen. Only frames whose transfer box is checked are added.
                Dim oList As New Dictionary(Of String, String)
                If ChkTransferTool.Checked Then
                    oList.Add("WkpToolX", TxtToolX.Text)
                    oList.Add("WkpToolY", TxtToolY.Text)
                    oList.Add("WkpToolZ", TxtToolZ.Text)
                    oList.Add("WkpToolQ1", TxtToolQ1.Text)
                    oList.Add("WkpToolQ2", TxtToolQ2.Text)
                    oList.Add("WkpToolQ3", TxtToolQ3.Text)
                    oList.Add("WkpToolQ4", TxtToolQ4.Text)
                End If

                If ChkTransferBase.Checked Then
                    oList.Add("WkpBaseX", TxtBaseX.Text)
                    oList.Add("WkpBaseY", TxtBaseY.Text)
                    oList.Add("WkpBaseZ", TxtBaseZ.Text)
                    oList.Add("WkpBaseQ1", TxtBaseQ1.Text)
                    oList.Add("WkpBaseQ2", TxtBaseQ2.Text)
                    oList.Add("WkpBaseQ3", TxtBaseQ3.Text)
                    oList.Add("WkpBaseQ4", TxtBaseQ4.Text)
                End If

                Select Case GlobalVariables.Robot.Configuration.RobotManufacturer
                    ' The Euler order sent differs by manufacturer. For these two, R1 goes to
                    ' the X rotation tag and R3 to the Z rotation tag. For ABB and all others, R1
                    ' goes to the Z rotation tag and R3 to the X rotation tag.
                    Case RobotSimulation.emunRobotManufacturer.MOTOMAN, RobotSimulation.emunRobotManufacturer.KUKA
                        If ChkTransferTool.Checked Then
                            oList.Add("WkpToolRx", TxtToolR1.Text)
                            oList.Add("WkpToolRy", TxtToolR2.Text)
                            oList.Add("WkpToolRz", TxtToolR3.Text)
                        End If
                        If ChkTransferBase.Checked Then
                            oList.Add("WkpBaseRx", TxtBaseR1.Text)
                            oList.Add("WkpBaseRy", TxtBaseR2.Text)
                            oList.Add("WkpBaseRz", TxtBaseR3.Text)
                        End If
                    Case RobotSimulation.emunRobotManufacturer.ABB
                        If ChkTransferTool.Checked Then
                            oList.Add("WkpToolRz", TxtToolR1.Text)
                            oList.Add("WkpToolRy", TxtToolR2.Text)
                            oList.Add("WkpToolRx", TxtToolR3.Text)
                        End If
                        If ChkTransferBase.Checked Then
                            oList.Add("WkpBaseRz", TxtBaseR1.Text)
                            oList.Add("WkpBaseRy", TxtBaseR2.Text)
                            oList.Add("WkpBaseRx", TxtBaseR3.Text)
                        End If
                    Case Else
                        If ChkTransferTool.Checked Then
                            oList.Add("WkpToolRz", TxtToolR1.Text)
                            oList.Add("WkpToolRy", TxtToolR2.Text)
                            oList.Add("WkpToolRx", TxtToolR3.Text)
                        End If
                        If ChkTransferBase.Checked Then
                            oList.Add("WkpBaseRz", TxtBaseR1.Text)
                            oList.Add("WkpBaseRy", TxtBaseR2.Text)
                            oList.Add("WkpBaseRx", TxtBaseR3.Text)
                        End If
                End Select

                ' The R1 to R3 tags carry the rotation vector under axis-angle and the Euler
                ' angles otherwise. The two branches are exclusive, so Dictionary.Add never sees a
                ' duplicate key.
                If GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle Then
                    If ChkTransferTool.Checked Then
                        oList.Add("WkpToolR1", TxtToolQ1.Text)
                        oList.Add("WkpToolR2", TxtToolQ2.Text)
                        oList.Add("WkpToolR3", TxtToolQ3.Text)
                    End If

                    If ChkTransferBase.Checked Then
                        oList.Add("WkpBaseR1", TxtBaseQ1.Text)
                        oList.Add("WkpBaseR2", TxtBaseQ2.Text)
                        oList.Add("WkpBaseR3", TxtBaseQ3.Text)
                    End If
                Else
                    If ChkTransferTool.Checked Then
                        oList.Add("WkpToolR1", TxtToolR1.Text)
                        oList.Add("WkpToolR2", TxtToolR2.Text)
                        oList.Add("WkpToolR3", TxtToolR3.Text)
                    End If

                    If ChkTransferBase.Checked Then
                        oList.Add("WkpBaseR1", TxtBaseR1.Text)
                        oList.Add("WkpBaseR2", TxtBaseR2.Text)
                        oList.Add("WkpBaseR3", TxtBaseR3.Text)
                        ' The 3-point coordinates are sent in full precision, with any comma
                        ' decimal separator turned into a dot, so 12,5 becomes 12.5.
                        oList.Add("WkpBaseOX.X", oPX.X.ToString.Replace(",", "."))
                        oList.Add("WkpBaseOX.Y", oPX.Y.ToString.Replace(",", "."))
                        oList.Add("WkpBaseOX.Z", oPX.Z.ToString.Replace(",", "."))
                        oList.Add("WkpBaseOY.X", oPY.X.ToString.Replace(",", "."))
                        oList.Add("WkpBaseOY.Y", oPY.Y.ToString.Replace(",", "."))
                        oList.Add("WkpBaseOY.Z", oPY.Z.ToString.Replace(",", "."))
                    End If
                End If

                ' Column 1 of every parameter row whose text equals GetNameFromTag(tag) is
                ' overwritten. A tag with no matching row is skipped silently.
                For Each sTag As String In oList.Keys
                    For Each oItm As ListViewItem In GlobalVariables.oPRIPost.ListParameters.Items
                        If oItm.Text = GlobalVariables.Robot.PostProcessor.UserDefineParameters.GetNameFromTag(sTag) Then
                            oItm.SubItems(1).Text = oList.Item(sTag)
                        End If
                    Next
                Next

            Case enumType.FixtureOffset
                ' Exactly one fixture offset must be selected. Otherwise a warning is shown and
                ' nothing changes.
                If GlobalVariables.oFixtureOffsetDatabase Is Nothing OrElse GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems.Count <> 1 Then
                    MessageBox.Show(Translate("Select a fixture offset in database"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' The enabled box, set in Load, chooses which frame is written. Columns 1 and 2
                ' get the frame name and "Manual", and columns 3 to 5 get XYZ. Under Euler,
                ' columns 6 to 8 get the angles; otherwise columns 6 to 9 get the Q values.
                If BoxBaseWorkplane.Enabled Then
                    GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(1).Text = sBaseUserFrame
                    GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(2).Text = Translate("Manual")
                    GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(3).Text = GetValueInString(dBaseX)
                    GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(4).Text = GetValueInString(dBaseY)
                    GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(5).Text = GetValueInString(dBaseZ)
                    ' Under Euler only three rotation columns are written, so column 9 keeps its
                    ' previous text.
                    If GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.Euler Then
                        GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(6).Text = GetValueInString(dBaseRot1)
                        GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(7).Text = GetValueInString(dBaseRot2)
                        GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(8).Text = GetValueInString(dBaseRot3)
                    Else
                        GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(6).Text = GetValueInString(dBaseQ1)
                        GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(7).Text = GetValueInString(dBaseQ2)
                        GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(8).Text = GetValueInString(dBaseQ3)
                        GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(9).Text = GetValueInString(dBaseQ4)
                    End If
                Else
                    GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(1).Text = sToolUserFrame
                    GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(2).Text = Translate("Manual")
                    GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(3).Text = GetValueInString(dToolX)
                    GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(4).Text = GetValueInString(dToolY)
                    GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(5).Text = GetValueInString(dToolZ)
                    If GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.Euler Then
                        GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(6).Text = GetValueInString(dToolRot1)
                        GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(7).Text = GetValueInString(dToolRot2)
                        GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(8).Text = GetValueInString(dToolRot3)
                    Else
                        GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(6).Text = GetValueInString(dToolQ1)
                        GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(7).Text = GetValueInString(dToolQ2)
                        GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(8).Text = GetValueInString(dToolQ3)
                        GlobalVariables.oFixtureOffsetDatabase.ListFixtureOffset.SelectedItems(0).SubItems(9).Text = GetValueInString(dToolQ4)
                    End If
                End If

            Case enumType.ToolDatabase
                ' Exactly one tool must be selected. Otherwise a warning is shown and nothing is
                ' added.
                If GlobalVariables.oRobotConfiguration Is Nothing OrElse GlobalVariables.oRobotConfiguration.ListToolDatabase.SelectedItems.Count <> 1 Then
                    MessageBox.Show(Translate("Please select a tool in the database"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' The one-based ID is the selected row index plus one, so the third row (index 2)
                ' gives 3.
                Dim iID As Integer = GlobalVariables.oRobotConfiguration.ListToolDatabase.SelectedItems(0).Index + 1
                ' Base values are sent when the base box is enabled, which in this mode means
                ' neither a table part position nor a NACHI robot. Quaternion passes four rotation
                ' values, while axis-angle and Euler pass three, with zeros filling the remaining
                ' slots.
                If BoxBaseWorkplane.Enabled Then
                    If GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion Then
                        GlobalVariables.oRobotConfiguration.AddNewTool(Translate("New tool"), iID, dBaseX, dBaseY, dBaseZ, dBaseQ1, dBaseQ2, dBaseQ3, dBaseQ4, 0, 0)
                    ElseIf GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle Then
                        GlobalVariables.oRobotConfiguration.AddNewTool(Translate("New tool"), iID, dBaseX, dBaseY, dBaseZ, dBaseQ1, dBaseQ2, dBaseQ3, 0, 0, 0)
                    Else
                        GlobalVariables.oRobotConfiguration.AddNewTool(Translate("New tool"), iID, dBaseX, dBaseY, dBaseZ, dBaseRot1, dBaseRot2, dBaseRot3, 0, 0, 0)
                    End If
                Else
                    If GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.Quaternion Then
                        GlobalVariables.oRobotConfiguration.AddNewTool(Translate("New tool"), iID, dToolX, dToolY, dToolZ, dToolQ1, dToolQ2, dToolQ3, dToolQ4, 0, 0)
                    ElseIf GlobalVariables.Robot.ToolDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.AxisAngle Then
                        GlobalVariables.oRobotConfiguration.AddNewTool(Translate("New tool"), iID, dToolX, dToolY, dToolZ, dToolQ1, dToolQ2, dToolQ3, 0, 0, 0)
                    Else
                        GlobalVariables.oRobotConfiguration.AddNewTool(Translate("New tool"), iID, dToolX, dToolY, dToolZ, dToolRot1, dToolRot2, dToolRot3, 0, 0, 0)
                    End If
                End If
        End Select
    End Sub

    Private Sub ButCreateRobotWorkplane_Click(sender As Object, e As EventArgs) Handles ButCreateRobotWorkplane.Click
        ' The button is disabled and repainted before the synchronous creation, so it looks
        ' inactive while PowerMill works. It is enabled again afterwards.
        ButCreateRobotWorkplane.Enabled = False
        ButCreateRobotWorkplane.Refresh()

        ' Only the first configured workplane whose Name equals the combo text is created. No
        ' match creates nothing.
        For Each oWkp In GlobalVariables.Robot.Configuration.Workplanes
            If oWkp.Name = CboWorkplaneToCreate.Text Then
                PowerMILLFun.CreateRobotWorkplane(oWkp)
                Exit For
            End If
        Next

        ButCreateRobotWorkplane.Enabled = True
    End Sub

    ''' <summary>
    ''' The form moves, then recomputes both frames, because the "use current tool workplane" paths
    ''' read the robot position that this move changes.
    ''' </summary>
    Private Sub ButGotoToCalibrationPosition_Click(sender As Object, e As EventArgs) Handles ButGotoToCalibrationPosition.Click
        ButGotoToCalibrationPosition.Enabled = False
        ButGotoToCalibrationPosition.Refresh()

        GotoCalibrationPosition()
        CalculateToolData()
        CalculateBaseData()

        ButGotoToCalibrationPosition.Enabled = True
    End Sub

End Class
