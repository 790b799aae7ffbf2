''' <summary>
''' A user control for the robot-cell pane of the plugin: it scales the pane to the screen DPI,
''' keeps its tool panel centred, and opens the plugin's forms from its buttons and menus. Choosing
''' an entry in CboRobotOrigin makes that PowerMILL workplane the cell origin. The handler stores
''' the workplane's matrix, locks only that workplane and sends the simulated robot home. Choosing
''' an entry in CboRobotSetup runs SetCellConfiguration, which clears axis limits and then applies
''' the named setup from the configuration XML. The setup supplies home, limits, attach points and
''' tool or tool-axis control modes, which are pushed to oRemote. Most handlers return early while
''' GlobalVariables.IsPluginloading is True, so control states set at startup do not reach
''' PowerMILL.
''' </summary>
Friend Class usrPRIRobotCell
    Public oToolTip As ToolTip = New ToolTip
#Region "PowerMILL FormInstance Loading"

    Private Sub PRIRobotCell_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load


        ' The warning label is raised above every sibling and docked to fill, so it covers the
        ' whole pane whatever else the control holds.
        Me.LabWarning.BringToFront()
        Me.LabWarning.ForeColor = Color.Black
        Me.LabWarning.Dock = DockStyle.Fill

        ' Despite its name, fXDPI receives the vertical DPI, which is the right one for scaling a
        ' height.
        Dim fXDPI As Single
        Using oGraphics As Graphics = Me.CreateGraphics
            fXDPI = oGraphics.DpiY
        End Using
        ' At 96 DPI or below the designed height is kept; only larger DPI settings grow the pane.
        If fXDPI > 96.0 Then
            ' The height is scaled by the DPI ratio: a 400 pixel control at 144 DPI asks for 400 /
            ' 96 * 144 = 600.
            PowerMILLPlugIn.AdjustPluginPaneHeight(PowerMILLPlugIn.enumPane.RobotCell, Me.Height / 96 * fXDPI)
        End If

        Me.BackColor = Color.White
    End Sub

#Region "General Functions"
    ''' <summary>
    ''' Works through the oRobotCell instance rather than Me. Turning the feature off closes any
    ''' open part positioning window and puts the origin combo back to its first entry before
    ''' disabling it.
    ''' </summary>
    Friend Sub AllowPartPositionningFeature(ByVal Allow As Boolean)
        If Allow = False Then
            If oPartPositioning IsNot Nothing Then oPartPositioning.Close()
            ' Changing SelectedIndex here raises CboRobotOrigin_SelectedIndexChanged when the
            ' index actually moves, so the cell origin is re-targeted to the first workplane
            ' unless one of that handler's guards returns first.
            oRobotCell.CboRobotOrigin.SelectedIndex = 0
        End If
        oRobotCell.CboRobotOrigin.Enabled = Allow
        ' The positioning button is only switched while no part positioning window is held in
        ' oPartPositioning; otherwise its enabled state is left as it was.
        If oPartPositioning Is Nothing Then oRobotCell.ButPartPositionning.Enabled = Allow
    End Sub
    Friend Sub RefreshCellOriginWorkplaneList()
        ' Refills the origin combo with every PowerMILL workplane name. The origin handler returns
        ' early while PowerMILLProject.IsComboBoxRefreshing is True.
        PowerMILLProject.UpdateComboBox(Me.CboRobotOrigin, Pmill.GetListOf(PowerMILLAutomation.enumEntityType.Workplane), True)
    End Sub

#End Region


#End Region



#Region "PowerMILL FormInstance Resizing"

    ''' <summary>
    ''' Centres the tool panel in the width left after the help button: a 500 pixel pane, a 30 pixel
    ''' button and a 300 pixel panel give (500 - 30 - 300) / 2 = 85.
    ''' </summary>
    Private Sub usrPRIRobotCell_Resize(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.Resize

        Dim oControl As Control
        Dim iLeft As Integer

        oControl = Me
        ' The / operator yields a Double, which VB rounds to even when stored in the Integer: 171
        ' / 2 = 85.5 becomes 86.
        iLeft = (oControl.Width - ButHelp.Width - PnlTools.Width) / 2
        iLeft = iLeft + 0

        PnlTools.Left = iLeft
        ' On a pane narrower than the two controls the result is negative (300 - 30 - 300 gives
        ' -15), so the panel is pinned to the left edge instead.
        If PnlTools.Left < 0 Then PnlTools.Left = 0
    End Sub


#End Region

#Region "Top Tools"

#Region "Options to display"

    ''' <summary>
    ''' Like the other display buttons here, this one only delegates to PublicFunctions, which
    ''' builds and shows the form.
    ''' </summary>
    Private Sub ButRotaryTableCalibration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                    Handles ButRotaryTableCalibration.Click

        PublicFunctions.DisplayRotaryTableCalibration()
    End Sub
    Private Sub ButDisplayCartesianPositioner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDisplayCartesianPositioner.Click
        PublicFunctions.DisplayCartesianPositioner()
    End Sub
    Private Sub ButPartPositionning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPartPositionning.Click
        PublicFunctions.DisplayPartPositioner()
    End Sub
    Private Sub OnOffDisplayToolWorkplane_CheckedChanged() Handles ChkOnOffDisplayToolWorkplane.CheckedChanged
        ' While the plugin is loading, the checkbox is being set to its saved state, so PowerMILL
        ' is not told to show or hide anything.
        If GlobalVariables.IsPluginloading = True Then Exit Sub

        If ChkOnOffDisplayToolWorkplane.Checked = True Then
            ' The checkbox state is passed straight through: checked shows the tool workplane in
            ' PowerMILL, unchecked hides it.
            PowerMILLFun.DisplayToolWorkplane(True)
        Else
            PowerMILLFun.DisplayToolWorkplane(False)
        End If
    End Sub

    Private Sub ButDisplaySimulationInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles ButDisplaySimulationInformation.Click

        PublicFunctions.DisplaySimulationInformation()
    End Sub

    Private Sub OnOffRTCP_CheckedChanged() Handles ChkOnOffRTCP.CheckedChanged
        If GlobalVariables.IsPluginloading = True Then Exit Sub
        ' Stores the checkbox state in the global RTCP property. SetCellConfiguration also writes
        ' this property, setting it to False without touching the checkbox.
        PowerMillRobot.GlobalProperties.RTCP = ChkOnOffRTCP.Checked
    End Sub
#End Region '=================================================================================================================================================

    Private Sub ButCreateToolWorkplane_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCreateToolWorkplane.Click

        ' The new workplane always gets the fixed name NcToolWkp, so repeated clicks ask PowerMILL
        ' for a workplane under the same name.
        PowerMILLFun.CreateWorkplaneAlignToToolWorkplane("NcToolWkp")

    End Sub


    Private Sub OnOffStopOnSingularity_CheckedChanged() Handles ChkOnOffStopOnSingularity.CheckedChanged
    End Sub
    Private Sub TxtStopOnSingularityAngle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtStopOnSingularityAngle.TextChanged

    End Sub

#End Region

    Private Sub ButOpenRobotCellConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOpenRobotCellConfig.Click
        ' The Using block disposes the configurator once its modal dialog closes.
        ' GlobalVariables.oRemote is the owner window.
        Using oEditor As New frmCellConfigurator
            oEditor.ShowDialog(GlobalVariables.oRemote)
        End Using
    End Sub
    Private Sub CboRobotOrigin_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CboRobotOrigin.MouseDown
    End Sub

#Region "Robot kinematics"
    ''' <summary>
    ''' Makes the chosen workplane the cell origin and resets the simulation to it. It returns
    ''' without doing anything during plugin loading, with no robot loaded, or while the combo is
    ''' being refilled.
    ''' </summary>
    Private Sub CboRobotOrigin_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CboRobotOrigin.SelectedIndexChanged
        If GlobalVariables.IsPluginloading = True Then Exit Sub
        If GlobalVariables.Robot Is Nothing Then Exit Sub
        If PowerMILLProject.IsComboBoxRefreshing = True Then Exit Sub

        ' Dialogs and messages are switched off around the PowerMILL commands below and back on
        ' before the robot is homed.
        Pmill.DialogsAndMessagesOFF(True, False)
        SimulateTraceClear()
        ' The simulation trace is cleared before the output workplane is switched, so no trace
        ' remains that was recorded against the previous origin.
        SimulateOutputWorkplaneSelect(CboRobotOrigin.Text)

        PowerMILLFun.ActivateWorkplane(CboRobotOrigin.Text, False)
        ' The matrix is read after the workplane has been activated and becomes the cell origin
        ' transform kept in GlobalProperties.
        PowerMillRobot.GlobalProperties.CellOriginWorkplaneMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix(CboRobotOrigin.Text)

        ' Every workplane is unlocked first, so after the next call exactly one workplane, the
        ' chosen origin, is locked.
        PowerMILLFun.LockWorkplaneAll(PowerMILLFun.enumONOFF.StatusOFF)
        PowerMILLFun.LockWorkplane(PowerMILLFun.enumONOFF.StatusON, CboRobotOrigin.Text)

        Pmill.DialogsAndMessagesON(True, False)

        SimulateHome()

        ' The robot is only driven to the home position when that position has a non-empty text
        ' form.
        If GlobalVariables.Robot.HomePosition.ToString <> "" Then GoToArticularPosition(GlobalVariables.Robot.HomePosition)

        ' When the configuration says the part origin is also the output workplane, the
        ' post-processor's origin combo is given the same workplane name.
        If GlobalVariables.Robot.Configuration.UsePartOriginAsOutputWorkplane = True Then oPRIPost.CboOrigin.Text = CboRobotOrigin.Text

        oRemote.SetRewindButtonToWarningState()

    End Sub
    ''' <summary>
    ''' Lets other code re-run the origin logic for the current selection. The handler reads neither
    ''' argument, so Nothing is passed for both, and its three guards still apply.
    ''' </summary>
    Public Sub DoCboRobotOrigin_SelectedIndexChanged()
        CboRobotOrigin_SelectedIndexChanged(Nothing, Nothing)
    End Sub

#Region "Calculators"
    Private Sub ButWorkplaneSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButWorkplaneSetting.Click
        ' Opens the shared workplane calculator in its WorkplaneCalculation mode.
        PublicFunctions.DisplayRobotWorkplaneCalculator(frmWorkplaneCalculation.enumType.WorkplaneCalculation)
    End Sub
#End Region

    ''' <summary>
    ''' Rebuilds the cell from the selected setup. Values start from the robot's MTD data, and when
    ''' a setup other than the first combo item is chosen, its XML entry overrides them. The results
    ''' are then pushed to PowerMILL, the simulation player and oRemote. The first item means the
    ''' plain MTD values are used.
    ''' </summary>
    Private Sub SetCellConfiguration()
        If GlobalVariables.IsPluginloading = True Then Exit Sub

        ' The trace is cleared and graphics are locked for the whole rebuild; the matching
        ' PowerMILLFun.LockGraphics(False) comes after the attach points are written.
        SimulateTraceClear()

        LockGraphics(True)
        ' With nothing selected, the first item is chosen. That raises
        ' CboRobotSetup_SelectedIndexChanged, which runs this method again, nested, before this
        ' call continues.
        If CboRobotSetup.Text = "" Then CboRobotSetup.SelectedItem = CboRobotSetup.Items(0)
        PowerMillRobot.GlobalProperties.RTCP = False

        ' Dialogs are only silenced for the limit reset when a robot is being loaded; at other
        ' times PowerMILL may show its messages.
        If GlobalVariables.IsRobotLoading = True Then Pmill.DialogsAndMessagesOFF(True, False)
        ' Reset Axis Limits
        For IndexAxis As Integer = 1 To GlobalVariables._TotalNumberOfAxis
            ' Each axis index from 1 to _TotalNumberOfAxis is mapped to a joint, and only joints
            ' the robot has are reset. The limit is unset and the priority cleared, so a setup
            ' without MIN, MAX or PRIORITY for an axis leaves it free rather than keeping the
            ' previous setup's values.
            Dim oCurrentJoint As RobotSimulationLibrary.Enumerators.Joint = RobotSimulationLibrary.PublicFunctions.GetJointFromIndex(IndexAxis)
            If Robot.Axis(oCurrentJoint).Exists Then
                PowerMILLFun.SetRobotAxisLimit(oCurrentJoint, RobotSimulationLibrary.Enumerators.RobotAxisLimit.UnSet, 0)
                PowerMILLFun.SetRobotAxisPriority(oCurrentJoint, RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine)
            End If
        Next
        If GlobalVariables.IsRobotLoading = True Then Pmill.DialogsAndMessagesON(True, False)

        '************************************************************
        ' Recupere les valeurs depuis le fichier Kinematique MTD
        '************************************************************
        Dim XT As Double = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.X
        Dim YT As Double = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.Y
        Dim ZT As Double = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.Z
        Dim IT As Double = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.I
        Dim JT As Double = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.J
        Dim KT As Double = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.K
        Dim UT As Double = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.U
        Dim VT As Double = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.V
        Dim WT As Double = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.W

        ' The head attach point defaults are read the same way, so any value a setup omits or
        ' fails to parse keeps its MTD value.
        Dim XT1 As Double = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.X
        Dim YT1 As Double = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.Y
        Dim ZT1 As Double = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.Z
        Dim IT1 As Double = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.I
        Dim JT1 As Double = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.J
        Dim KT1 As Double = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.K
        Dim UT1 As Double = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.U
        Dim VT1 As Double = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.V
        Dim WT1 As Double = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.W

        ' Starts from a new AxisSet built from the MTD home; a setup's HOME attributes then
        ' overwrite single joints, and every other joint keeps the MTD value.
        Dim AxisHome As RobotSimulationLibrary.AxisSet = New RobotSimulationLibrary.AxisSet(GlobalVariables.Robot.HomeFromMTD) 'Initialize values from MTD

        ' Fallback vectors written to oRemote at the end when no setup supplies them: yaw axis (1,
        ' 0, 0) and tool axis (0, 0, 1).
        Dim AutomaticToolWorkplaneYawAxis As RobotSimulationLibrary.MathObjects.Vector = New RobotSimulationLibrary.MathObjects.Vector(1, 0, 0)
        Dim AutomaticToolAxisAxis As RobotSimulationLibrary.MathObjects.Vector = New RobotSimulationLibrary.MathObjects.Vector(0, 0, 1)

        ' Items(0) is compared by reference and stands for no setup; only the other items read the
        ' configuration XML.
        If CboRobotSetup.SelectedItem IsNot CboRobotSetup.Items(0) Then
            Try
                ' An absolute XPath, so the lookup starts at the document root even though it is
                ' called on DocumentElement.
                Dim oElementSetup As Xml.XmlNode = GlobalVariables.Robot.Configuration.XmlDOM.Xml.DocumentElement.SelectSingleNode("/Config/Setups")
                ' Without a Setups element, the whole method returns at this point, so none of the
                ' home, attach point or vector writes below take place.
                If oElementSetup Is Nothing = True Then Exit Sub

                If oElementSetup.HasChildNodes = True Then
                    For Each oNode As Xml.XmlNode In oElementSetup.ChildNodes
                        ' Setups are matched by exact, case-sensitive equality of the Name
                        ' attribute with the combo text. A child without a Name attribute throws
                        ' here, and the error reaches the message box at the end.
                        If oNode.Attributes("Name").InnerText = CboRobotSetup.Text Then
                            ' Tag names are compared upper-cased with the invariant culture, so
                            ' Axis, AXIS and axis are all accepted.
                            For Each oElementProp As Xml.XmlNode In oNode.ChildNodes

                                '************************************************************
                                ' Recupere les axes
                                '************************************************************
                                If oElementProp.Name.ToUpper(GlobalVariables._InvariantCulture) = "AXIS" Then
                                    ' A bad or unknown ADDRESS skips the whole axis entry; inside
                                    ' it, each of HOME, MIN, MAX and PRIORITY has its own Try, so
                                    ' one bad attribute does not stop the others.
                                    Try
                                        ' Numero de l'axe 
                                        Dim oCurrentJoint As RobotSimulationLibrary.Enumerators.Joint = RobotSimulationLibrary.PublicFunctions.GetJointFromAddress(oElementProp.Attributes("ADDRESS").InnerText)

                                        ' Position Home
                                        Try
                                            ' Commas become dots before parsing with _nfi, so both
                                            ' "-12,5" and "-12.5" give -12.5. A missing or
                                            ' unreadable HOME keeps the MTD home for that joint.
                                            Dim sHome As String = oElementProp.Attributes("HOME").InnerText.Replace(",", ".")
                                            Dim dHome As Double = Convert.ToDouble(sHome, _nfi)
                                            AxisHome.Axis(oCurrentJoint) = dHome
                                        Catch ex As Exception
                                        End Try

                                        ' Min
                                        Try
                                            Dim sMin As String = oElementProp.Attributes("MIN").InnerText.Replace(",", ".")
                                            ' A blank MIN is skipped, leaving the limit that the
                                            ' reset loop unset.
                                            If sMin.Trim <> "" Then
                                                PowerMILLFun.SetRobotAxisLimit(oCurrentJoint, RobotSimulationLibrary.Enumerators.RobotAxisLimit.Min, Convert.ToDouble(sMin, _nfi))
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        ' Max
                                        Try
                                            Dim sMax As String = oElementProp.Attributes("MAX").InnerText.Replace(",", ".")
                                            If sMax.Trim <> "" Then
                                                PowerMILLFun.SetRobotAxisLimit(oCurrentJoint, RobotSimulationLibrary.Enumerators.RobotAxisLimit.Max, Convert.ToDouble(sMax, _nfi))
                                            End If
                                        Catch ex As Exception
                                        End Try

                                        ' Priority
                                        Try
                                            ' The priority text is turned into the axis priority
                                            ' value by Functions.GetPriorityFromString.
                                            Dim sPriority As String = oElementProp.Attributes("PRIORITY").InnerText
                                            If sPriority.Trim <> "" Then
                                                PowerMILLFun.SetRobotAxisPriority(oCurrentJoint, Functions.GetPriorityFromString(sPriority))
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    Catch ex As Exception
                                    End Try
                                End If

                                '************************************************************
                                ' Recupere les donnees generales
                                '************************************************************
                                '------------------------------------------------
                                ' TableAttachPoint
                                '------------------------------------------------
                                If oElementProp.Name.ToUpper(GlobalVariables._InvariantCulture) = "TABLE_ATTACH_POINT" Then
                                    ' X, Y and Z are needed for the other values to be read: if
                                    ' one of them fails, the rest keep their MTD values, while a
                                    ' coordinate already parsed stays changed.
                                    Try
                                        XT = Convert.ToDouble(oElementProp.Attributes("X").InnerText.Replace(",", "."), _nfi)
                                        YT = Convert.ToDouble(oElementProp.Attributes("Y").InnerText.Replace(",", "."), _nfi)
                                        ZT = Convert.ToDouble(oElementProp.Attributes("Z").InnerText.Replace(",", "."), _nfi)

                                        Try
                                            ' If any of I, J or K fails, the direction falls back
                                            ' to (0, 0, 1), and U, V, W are not read, so they keep
                                            ' their MTD values.
                                            IT = Convert.ToDouble(oElementProp.Attributes("I").InnerText.Replace(",", "."), _nfi)
                                            JT = Convert.ToDouble(oElementProp.Attributes("J").InnerText.Replace(",", "."), _nfi)
                                            KT = Convert.ToDouble(oElementProp.Attributes("K").InnerText.Replace(",", "."), _nfi)

                                            Try
                                                ' If any of U, V or W fails, that vector falls back
                                                ' to (1, 0, 0) even when some of its parts had
                                                ' parsed.
                                                UT = Convert.ToDouble(oElementProp.Attributes("U").InnerText.Replace(",", "."), _nfi)
                                                VT = Convert.ToDouble(oElementProp.Attributes("V").InnerText.Replace(",", "."), _nfi)
                                                WT = Convert.ToDouble(oElementProp.Attributes("W").InnerText.Replace(",", "."), _nfi)
                                            Catch ex As Exception
                                                UT = 1
                                                VT = 0
                                                WT = 0
                                            End Try
                                        Catch ex As Exception
                                            IT = 0
                                            JT = 0
                                            KT = 1
                                        End Try
                                    Catch ex As Exception
                                    End Try
                                End If
                                '------------------------------------------------
                                ' HeadAttachPoint
                                '------------------------------------------------
                                If oElementProp.Name.ToUpper(GlobalVariables._InvariantCulture) = "HEAD_ATTACH_POINT" Then
                                    Try
                                        ' For the head, X through K share one Try with no
                                        ' fallback: the first failure stops the rest, which keep
                                        ' their MTD values. Only U, V, W get the (1, 0, 0)
                                        ' fallback.
                                        XT1 = Convert.ToDouble(oElementProp.Attributes("X").InnerText.Replace(",", "."), _nfi)
                                        YT1 = Convert.ToDouble(oElementProp.Attributes("Y").InnerText.Replace(",", "."), _nfi)
                                        ZT1 = Convert.ToDouble(oElementProp.Attributes("Z").InnerText.Replace(",", "."), _nfi)
                                        IT1 = Convert.ToDouble(oElementProp.Attributes("I").InnerText.Replace(",", "."), _nfi)
                                        JT1 = Convert.ToDouble(oElementProp.Attributes("J").InnerText.Replace(",", "."), _nfi)
                                        KT1 = Convert.ToDouble(oElementProp.Attributes("K").InnerText.Replace(",", "."), _nfi)

                                        Try
                                            UT1 = Convert.ToDouble(oElementProp.Attributes("U").InnerText.Replace(",", "."), _nfi)
                                            VT1 = Convert.ToDouble(oElementProp.Attributes("V").InnerText.Replace(",", "."), _nfi)
                                            WT1 = Convert.ToDouble(oElementProp.Attributes("W").InnerText.Replace(",", "."), _nfi)
                                        Catch ex As Exception
                                            UT1 = 1
                                            VT1 = 0
                                            WT1 = 0
                                        End Try
                                    Catch ex As Exception
                                    End Try
                                End If

                                '------------------------------------------------
                                ' ToolControl
                                '------------------------------------------------
                                If oElementProp.Name.ToUpper(GlobalVariables._InvariantCulture) = "TOOLCONTROL" Then
                                    Try
                                        ' The Type is upper-cased, so its case does not matter.
                                        ' POINT, AWAY and TOWARDS call no handler, so oRemote
                                        ' keeps whatever tool workplane mode it had; unknown types
                                        ' select Free.
                                        Select Case oElementProp.Attributes("Type").InnerText.ToUpper
                                            Case "FREE"
                                                oRemote.OnToolWpFree_Click()
                                            Case "FOLLOW"
                                                oRemote.OnToolWpFollow_Click()
                                            Case "VECTOR"
                                                oRemote.OnToolWpVector_Click()
                                            Case "POINT", "AWAY", "TOWARDS"
                                            Case "GIVEN"
                                                oRemote.OnToolWpOrientationVector_Click()
                                            Case "FIXED"
                                                oRemote.OnToolWpFixed_Click()
                                            Case Else 'None, BuildToToolAxis
                                                oRemote.OnToolWpFree_Click()
                                        End Select

                                        ' Space
                                        Try
                                            ' Only the exact text MachineTool selects the first
                                            ' space entry; any other value or a missing attribute
                                            ' selects the second.
                                            If oElementProp.Attributes("Space").InnerText = "MachineTool" Then
                                                oRemote.CboToolpathMachineSpace.SelectedIndex = 0
                                            Else
                                                oRemote.CboToolpathMachineSpace.SelectedIndex = 1
                                            End If
                                        Catch ex As Exception
                                            oRemote.CboToolpathMachineSpace.SelectedIndex = 1
                                        End Try

                                        ' Toolwp Vector
                                        Try
                                            ' A missing or bad I, J or K gives the default yaw
                                            ' axis (1, 0, 0), overwriting any part already parsed.
                                            AutomaticToolWorkplaneYawAxis.X = Convert.ToDouble(oElementProp.Attributes("I").InnerText.Replace(",", "."), _nfi)
                                            AutomaticToolWorkplaneYawAxis.Y = Convert.ToDouble(oElementProp.Attributes("J").InnerText.Replace(",", "."), _nfi)
                                            AutomaticToolWorkplaneYawAxis.Z = Convert.ToDouble(oElementProp.Attributes("K").InnerText.Replace(",", "."), _nfi)
                                        Catch ex As Exception
                                            AutomaticToolWorkplaneYawAxis.X = 1
                                            AutomaticToolWorkplaneYawAxis.Y = 0
                                            AutomaticToolWorkplaneYawAxis.Z = 0
                                        End Try
                                        ' An empty yaw angle box is set to "0", while an angle
                                        ' already typed is kept.
                                        If oRemote.TxtToolWpYawAngle.Text.Trim = "" Then oRemote.TxtToolWpYawAngle.Text = "0"
                                        ' TrackAuxVar
                                        Try
                                            ' A missing or unreadable AuxVar sets the tracking
                                            ' tolerance to 0.
                                            oRemote.TrackAuxVarTol.Value = Convert.ToDouble(oElementProp.Attributes("AuxVar").InnerText.Replace(",", "."), _nfi)
                                        Catch ex As Exception
                                            oRemote.TrackAuxVarTol.Value = 0
                                        End Try

                                        ' Wrist Singularity
                                        Try
                                            ' Only the exact string "True" checks the box; "true",
                                            ' any other value or a missing attribute leaves it
                                            ' unchecked.
                                            If oElementProp.Attributes("AutomaticWristLimits").InnerText = "True" Then
                                                oRemote.ChkWristSingularityAvoidance.Checked = True
                                            Else
                                                oRemote.ChkWristSingularityAvoidance.Checked = False
                                            End If
                                        Catch ex As Exception
                                            oRemote.ChkWristSingularityAvoidance.Checked = False
                                        End Try

                                        ' Automatic Singularity management
                                        Try
                                            If oElementProp.Attributes("AutomaticSingularityAvoidance").InnerText = "True" Then
                                                oRemote.ChkAutomaticSingularityAvoidance.Checked = True
                                            Else
                                                oRemote.ChkAutomaticSingularityAvoidance.Checked = False
                                            End If
                                        Catch ex As Exception
                                            oRemote.ChkAutomaticSingularityAvoidance.Checked = False
                                        End Try
                                    Catch ex As Exception
                                        ' Reached when the Type attribute is missing or a mode
                                        ' handler throws, since every later attribute has its own
                                        ' Try; the tool workplane falls back to Free.
                                        oRemote.OnToolWpFree_Click()
                                    End Try
                                End If
                                '------------------------------------------------
                                ' ToolAxisControl
                                '------------------------------------------------
                                If oElementProp.Name.ToUpper(GlobalVariables._InvariantCulture) = "TOOLAXISCONTROL" Then
                                    Try
                                        ' NONE, unknown types and a Type with no matching case all
                                        ' select free tool axis control.
                                        Select Case oElementProp.Attributes("Type").InnerText.ToUpper
                                            Case "NONE"
                                                oRemote.OnToolAxisFree_Click()
                                            Case "DIRECTION"
                                                oRemote.OnToolAxisVector_Click()
                                            Case "PLANE"
                                                oRemote.OnToolAxisPlane_Click()
                                            Case Else
                                                oRemote.OnToolAxisFree_Click()
                                        End Select
                                        ' Plane
                                        If oElementProp.Attributes("Plane").InnerText = "XY" Then
                                            ' A missing Plane attribute throws in the If above,
                                            ' which sends control to the outer Catch, so the axis
                                            ' vector is not read and stays (0, 0, 1). Any plane
                                            ' text other than XY, YZ or ZX selects RadOther.
                                            oRemote.RadXY.Checked = True
                                        ElseIf oElementProp.Attributes("Plane").InnerText = "YZ" Then
                                            oRemote.RadYZ.Checked = True
                                        ElseIf oElementProp.Attributes("Plane").InnerText = "ZX" Then
                                            oRemote.RadZX.Checked = True
                                        Else
                                            oRemote.RadOther.Checked = True
                                        End If

                                        ' Toolwp Vector
                                        Try
                                            ' A missing or bad I, J or K gives the default tool
                                            ' axis (0, 0, 1).
                                            AutomaticToolAxisAxis.X = Convert.ToDouble(oElementProp.Attributes("I").InnerText.Replace(",", "."), _nfi)
                                            AutomaticToolAxisAxis.Y = Convert.ToDouble(oElementProp.Attributes("J").InnerText.Replace(",", "."), _nfi)
                                            AutomaticToolAxisAxis.Z = Convert.ToDouble(oElementProp.Attributes("K").InnerText.Replace(",", "."), _nfi)
                                        Catch ex As Exception
                                            AutomaticToolAxisAxis.X = 0
                                            AutomaticToolAxisAxis.Y = 0
                                            AutomaticToolAxisAxis.Z = 1
                                        End Try
                                    Catch ex As Exception
                                        oRemote.OnToolAxisFree_Click()
                                    End Try
                                End If
                            Next
                            ' Only the first setup with a matching name is applied; later setups
                            ' with the same name are ignored.
                            Exit For
                        End If
                    Next
                End If

            Catch ex As Exception
                ' After the message, the method carries on and applies whatever values were
                ' gathered before the error.
                MessageBox.Show("Error in Robot Setups: " & ex.Message, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        ' The setup's home is always stored. Whether it becomes the current home depends on
        ' UseGlobalHome, which selects the configuration's global home instead.
        GlobalVariables.Robot.HomeFromCurrentCellConfiguration = AxisHome
        If GlobalVariables.Robot.Configuration.UseGlobalHome = True Then
            GlobalVariables.Robot.CurrentHome = GlobalVariables.Robot.Configuration.GlobalHome
        Else
            GlobalVariables.Robot.CurrentHome = GlobalVariables.Robot.HomeFromCurrentCellConfiguration
        End If

        ' The robot is moved to HomePosition and the NC program is refreshed before the attach
        ' points are sent to PowerMILL.
        GoToArticularPosition(GlobalVariables.Robot.HomePosition)
        oPRIPost.UpdateNCProgram(True, True)

        '================================
        Dim oHeadAttachPoint As New RobotSimulationLibrary.MachineToolDefinition.HeadAttachPoint
        ' The head attach point is sent to PowerMILL and also kept on the simulation player, so
        ' both use the same values.
        oHeadAttachPoint.X = XT1
        oHeadAttachPoint.Y = YT1
        oHeadAttachPoint.Z = ZT1
        oHeadAttachPoint.I = IT1
        oHeadAttachPoint.J = JT1
        oHeadAttachPoint.K = KT1
        oHeadAttachPoint.U = UT1
        oHeadAttachPoint.V = VT1
        oHeadAttachPoint.W = WT1
        PowerMILLFun.SetRobotHeadAttachPoint(oHeadAttachPoint)
        PowerMillRobot.SimulationPlayer.HeadAttachPointFromCellConfig = oHeadAttachPoint
        ' The table attach point is passed as its nine separate values rather than as an object.
        PowerMILLFun.SetRobotTableAttachPoint(XT, YT, ZT, IT, JT, KT, UT, VT, WT)

        PowerMILLFun.LockGraphics(False)
        ' The robot position is read only after graphics are unlocked and the attach points set,
        ' so the stored position reflects the new cell.
        PowerMILLProject.CurrentRobotPosition(False) = PowerMILLFun.GetCurrentPowerMILLRobotPosition(True)

        PowerMILLFun.ExecuteCommonActionAfterJog()

        ' Automatic Toolwp Vector
        oRemote.TxtToolWpAxisI.Text = AutomaticToolWorkplaneYawAxis.X.ToString
        ' The vector boxes are written on every run, including the first-item case, so they reset
        ' to the defaults when no setup overrides them. Double.ToString uses the current culture,
        ' so the decimal separator follows the user's settings.
        oRemote.TxtToolWpAxisJ.Text = AutomaticToolWorkplaneYawAxis.Y.ToString
        oRemote.TxtToolWpAxisK.Text = AutomaticToolWorkplaneYawAxis.Z.ToString

        ' Automatic ToolAxis
        oRemote.TxtToolAxisAxisI.Text = AutomaticToolAxisAxis.X.ToString
        ' As with the yaw vector, the tool axis boxes go back to 0, 0, 1 when the chosen setup
        ' gives no tool axis direction.
        oRemote.TxtToolAxisAxisJ.Text = AutomaticToolAxisAxis.Y.ToString
        oRemote.TxtToolAxisAxisK.Text = AutomaticToolAxisAxis.Z.ToString

    End Sub

    Private Sub CboRobotSetup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CboRobotSetup.SelectedIndexChanged

        ' The combo is disabled and repainted at once, because the UI thread stays busy in
        ' SetCellConfiguration and no normal repaint would happen before it returns.
        CboRobotSetup.Enabled = False
        CboRobotSetup.Refresh()

        ' When SetCellConfiguration picks the first item itself, this handler runs nested and
        ' re-enables the combo before the outer call has finished.
        Me.SetCellConfiguration()

        CboRobotSetup.Enabled = True
    End Sub

    Private Sub ButDrawMachineTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDrawMachineTool.Click

        ' The button stays disabled while the robot is drawn or hidden, so a second click cannot
        ' start the toggle twice.
        ButDrawMachineTool.Enabled = False

        If GlobalVariables.IsRobotDisplayed = True Then
            DisplayRobot(False)
            ' The tool workplane state is saved before the box is cleared, because clearing it
            ' raises its CheckedChanged handler, which hides the tool workplane in PowerMILL.
            GlobalVariables.WasToolWorkplaneDisplayed = ChkOnOffDisplayToolWorkplane.Checked
            ChkOnOffDisplayToolWorkplane.Checked = False
        Else
            DisplayRobot(True)
            ' Showing the robot restores the saved checkbox state, and that handler shows the tool
            ' workplane again if it was on.
            ChkOnOffDisplayToolWorkplane.Checked = GlobalVariables.WasToolWorkplaneDisplayed
        End If

        ' The display flag is flipped only after the work above, so it always matches the branch
        ' that was just taken.
        GlobalVariables.IsRobotDisplayed = Not GlobalVariables.IsRobotDisplayed

        ButDrawMachineTool.Enabled = True
    End Sub

#End Region

    Private Sub ButRobotConfiguration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles ButRobotConfiguration.Click

        ' Opens the robot configuration form through PublicFunctions.
        PublicFunctions.DisplayRobotConfigurationForm(False)
    End Sub


    Private Sub ButUnitConverter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                            Handles ButUnitConverter.Click


        PublicFunctions.DisplaySpeedUnitConverter()
    End Sub
    Private Sub ButTeachLearn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButTeachPendant.Click
        PublicFunctions.DisplayTeachPendant()
    End Sub

    Private Sub ButToolCalibration_Click(sender As Object, e As EventArgs) Handles ButToolCalibration.Click
        ' Opens the tool calibration form in its ToolCalibration mode.
        PublicFunctions.DisplayToolCalibrationForm(frmToolCalibration.enumType.ToolCalibration)
    End Sub

    Private Sub ButTransformationConverter_Click(sender As Object, e As EventArgs) Handles ButTransformationConverter.Click
        PublicFunctions.DisplayTransformationConverter()
    End Sub

    Private Sub ChkOnOffDisplayToolWorkplane_Load(sender As Object, e As EventArgs) Handles ChkOnOffDisplayToolWorkplane.Load

    End Sub

    Private Sub ChkOnOffCollisionChecking_CheckedChanged() Handles ChkOnOffCollisionChecking.CheckedChanged

    End Sub

    Private Sub ButOption_Click(sender As Object, e As EventArgs) Handles ButOption.Click
        ' The options button and the options menu entry both open the same form, passing Nothing
        ' as the argument.
        PublicFunctions.DisplayOptionsForm(Nothing)
    End Sub

    Private Sub ButHelp_Click(sender As Object, e As EventArgs) Handles ButHelp.Click
        ' The help menu is rebuilt on each click and shown at the mouse position on the screen.
        Functions.CreateHelpMenu().Show(Control.MousePosition)
    End Sub

    Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MenuToolsHelp.Click
        PublicFunctions.OpenHelpFolder()
    End Sub

    Private Sub MenuOptions_Click(sender As Object, e As EventArgs) Handles MenuOptions.Click
        PublicFunctions.DisplayOptionsForm(Nothing)
    End Sub

    Private Sub MenuAbout_Click(sender As Object, e As EventArgs) Handles MenuAbout.Click
        ' Each click creates a new About form, stored in oAbout and shown without blocking, with
        ' this control as owner.
        oAbout = New frmAbout
        oAbout.Show(Me)
    End Sub

    Private Sub MenuLicenseCheck_Click(sender As Object, e As EventArgs) Handles MenuLicenseCheck.Click
        ' The license check is modal, with this control as owner.
        Dim oForm As New frmLicenseCheck
        oForm.ShowDialog(Me)
    End Sub

    Private Sub ButSimulationSafety_Click(sender As Object, e As EventArgs) Handles ButSimulationSafety.Click
        PublicFunctions.DisplaySimulationSafetyForm()
    End Sub

    Private Sub LabStopOnSingularityAngle_Click(sender As Object, e As EventArgs) Handles LabStopOnSingularityAngle.Click

    End Sub

    Private Sub LabWarning_Click(sender As Object, e As EventArgs) Handles LabWarning.Click

    End Sub
End Class
