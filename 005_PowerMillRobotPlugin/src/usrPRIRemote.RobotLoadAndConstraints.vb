Imports System.Windows.Forms
Imports System.IO
Imports PowerMILL
Imports PowerMillRobot
Imports RobotSimulationLibrary
Imports System.Runtime.InteropServices


Partial Friend Class usrPRIRemote
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Mirrors this label to the robot cell, the replay toolbar and the postprocessor dialog
    ''' whenever its visibility changes. A change of text alone does not trigger this handler.
    ''' </summary>
    Private Sub LabWarning_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabWarning.VisibleChanged

        'Exit function if oRemote is Nothing
        If oRemote Is Nothing Then
            Exit Sub
        End If

        'Display the warning message in the Robot cell
        If Not oRobotCell Is Nothing Then
            ' The text comes from oRemote's label, while visibility comes from this instance's
            ' label. The oRemote check above guards that read.
            oRobotCell.LabWarning.Text = oRemote.LabWarning.Text
            oRobotCell.LabWarning.Visible = LabWarning.Visible

            'Refresh form to update the controls
            oRobotCell.Refresh()
        End If

        'Display the warning message in the Replay toolbar
        If Not oReplayToolBarTP Is Nothing Then
            oReplayToolBarTP.LabWarning.Text = oRemote.LabWarning.Text
            oReplayToolBarTP.LabWarning.Visible = LabWarning.Visible

            'Refresh form to update the controls
            oReplayToolBarTP.Refresh()
        End If

        'Display the warning message in the PRI postprocessor dialog
        Try
            ' Any exception from the postprocessor dialog is swallowed, so this handler never
            ' throws.
            If Not oPRIPost Is Nothing Then
                oPRIPost.DisplayWarning(LabWarning.Visible, oRemote.LabWarning.Text)
            End If
        Catch ex As Exception
            'do nothing, this test is required to avoid error
        End Try

    End Sub

    ''' <summary>
    ''' Returns True or throws. It has no path that returns False.
    ''' </summary>
    Private Function AutomaticallyCreateNewRobConfigFile(ByVal RobConfigPath As String) As Boolean

        'Check if default RobConfig file exists
        If Not File.Exists(oFiles.RobotDefaultRobConfigFile) Then
            Throw New Exception("AutomaticallyCreateNewRobConfigFile -> " & Translate("The file is missing in the install directory") & " : " & oFiles.RobotDefaultRobConfigFile)
        End If

        'Copy default RobConfig file as new RobConfig file for the new robot
        Try
            ' Overwrite is False, so an existing RobConfig file is never replaced. If the target
            ' already exists, the copy throws.
            System.IO.File.Copy(oFiles.RobotDefaultRobConfigFile, RobConfigPath, False)
            Return True
        Catch ex As Exception
            ' Only the message is kept. The original exception type and stack trace are not passed
            ' on.
            Throw New Exception(ex.Message)
        End Try

    End Function


    ''' <summary>
    ''' Returns False with ErrorMessage set when the path is blank, the mtd file is missing, the
    ''' RobConfig file is missing after creation, or the robot fails to load.
    ''' </summary>
    Public Function LoadRobotObject(ByVal RobotMTDPath As String, ByRef ErrorMessage As String) As Boolean

        'Initialisation
        ErrorMessage = ""

        ' Path.GetDirectoryName throws on an empty string, so a blank path gives an empty folder
        ' here and is rejected just below.
        Dim RobFolder As String = If(RobotMTDPath.Trim = "", "", System.IO.Path.GetDirectoryName(RobotMTDPath))
        Dim RobName As String = System.IO.Path.GetFileNameWithoutExtension(RobotMTDPath)
        ' The RobConfig file sits beside the mtd file with the same base name, e.g. Cell\R1.mtd
        ' gives Cell\R1.RobConfig.
        Dim RobConfigPath As String = System.IO.Path.Combine(RobFolder, RobName & ".RobConfig")

        'Load the selected robot
        If RobotMTDPath.Trim = "" Then
            ErrorMessage = Translate("The *.mtd file does not exist") & Environment.NewLine & Environment.NewLine & Translate("Path") & " = " & RobotMTDPath
            Return False
        End If

        If Not File.Exists(RobotMTDPath) Then
            ErrorMessage = Translate("The *.mtd file does not exist") & Environment.NewLine & Environment.NewLine & Translate("Path") & " = " & RobotMTDPath
            Return False
        End If

        'Allow to display configuration warning message
        DisplayRobotConfigurationWarning = False
        ' The configuration warning is enabled only when the RobConfig file had to be created from
        ' the default one.
        If Not File.Exists(RobConfigPath) Then
            ' This call has no False path. A missing default file or a failed copy throws, and
            ' that exception is not caught here but reaches the caller of LoadRobotObject.
            If Not AutomaticallyCreateNewRobConfigFile(RobConfigPath) Then
                ErrorMessage = Translate("Impossible to create *.RobConfig file") & Environment.NewLine & Environment.NewLine & Translate("Path") & " = " & RobConfigPath
                Return False
            End If
            If Not File.Exists(RobConfigPath) Then
                ErrorMessage = Translate("The *.RobConfig file does not exist") & Environment.NewLine & Environment.NewLine & Translate("Path") & " = " & RobConfigPath
                Return False
            End If
            DisplayRobotConfigurationWarning = True
        End If

        'Load robot using robot library. Build the tool constraints later after the PostProcessor is loaded
        Try
            ' If the constructor throws, Robot keeps the previously loaded robot and none of the
            ' steps below run.
            Robot = New RobotSimulation(RobotMTDPath, RobConfigPath)
            oDEBUG.AddMessage("Machine tool type : " & Robot.MTDFile.MachineType.ToString, frmDEBUG.EnumDebugType.IsOther, Nothing)
            oDEBUG.AddMessage("Robot type        : " & Robot.MTDFile.RobotType.ToString, frmDEBUG.EnumDebugType.IsOther, Nothing)
        Catch ex As Exception
            ErrorMessage = Translate("Error while loading robot simulation") & Environment.NewLine & Environment.NewLine & Translate("Path") & " = " & RobotMTDPath & Environment.NewLine & Environment.NewLine & ex.Message
            Return False
        End Try

        'Clear PostProcessor form
        Try
            ' A failure while clearing the form is ignored so that loading continues.
            oPRIPost.ClearForm()
        Catch ex As Exception
        End Try

        'Load Postprocessor data
        Dim PostprocessorName As String = ""
        ' When loading fails, PostprocessorName is shown as the warning text.
        If oPRIPost.LoadPostProcessor(PostprocessorName) Then
            'Successfully loaded PRI postprocessor
            oPRIPost.DisplayWarning(False, "")
        Else
            'Failed to load PRI postprocessor
            oPRIPost.DisplayWarning(True, PostprocessorName)
        End If

        'Display the toolbar for replay
        oReplayToolBarContainer.ShowReplayToolbarTP()

        'Load remote control configuration for the current robot
        LoadRemoteControlConfiguration()

        'Load configuration list
        Call LoadRobotCellConfigurationList()

        'Load Postprocessor user parameters list
        Call LoadUserParametersAndSettingsList()

        'Define the simulation solver for the selected robot (if multiple robot was selected before to change the solver). 
        Call PowerMILLFun.SetSimulationSolver(Robot.Configuration.Solver)

        'Initialize axes control
        InitializeAxesControl()

        'Enable/disable solver types and Path limit control
        EnableDisableSolverFunctionalities()

        'Init the output workplane
        Pmill.DialogsAndMessagesOFF(True, False)
        ' Host dialogs and messages are off only for these two steps. The origin box is blanked
        ' before the output workplane selection is reset.
        oRobotCell.CboRobotOrigin.Text = " "
        PowerMILLFun.SimulateOutputWorkplaneSelect("")
        Pmill.DialogsAndMessagesON(True, False)

        'Reset RTCP property
        GlobalProperties.RTCP = False

        'Initialize "ToolConstraint" and "ToolAxisConstraint" with "Free" constraints
        PowerMILLFun.DisplayToolWorkplane(True)
        PowerMILLFun.SetToolWorkplaneFree()
        PowerMILLFun.SimulateToolDirectionNone()

        'Display the robot
        PowerMILLFun.DisplayRobot(True)
        ' This flag is kept in step with the DisplayRobot call above.
        IsRobotDisplayed = True

        'Display solver (if exists)
        If Robot.MTDFile.Solver <> Enumerators.Solver.Unknown Then
            ' For robots, this text is later replaced by DisplayCurrentRobotConfig.
            TxtRobotCurrentConfig.Text = " (" & Robot.MTDFile.Solver.ToString & ")"
        Else
            TxtRobotCurrentConfig.Text = "Unknown solver!"
        End If

        oLibrary.TxtRobotMTDName.Text = Path.GetFileNameWithoutExtension(Robot.MTDFile.MTDFilePath)

        'Clear ReplayToolbar textbox and combobox that was modified for the previous Robot
        oReplayToolBarTP.FileToSimulate = ""

        'Enable loaded form
        oRemote.Enabled = True
        oRemote.Refresh()

        ' Robot was assigned above, so this is True whenever this line is reached.
        Return Not Robot Is Nothing

    End Function
    Private Sub LoadUserParametersAndSettingsList()

        'Exit if a robot file is not loaded
        If Robot Is Nothing OrElse Robot.PostProcessor Is Nothing OrElse Not Robot.PostProcessor.Exists Then
            Exit Sub
        End If

        'Load userparameters from Defaults or POWERMILL NC postprocessor objects
        oPRIPost.LoadPostprocessorUserParameters(False, Nothing)

    End Sub

    ''' <summary>
    ''' Does nothing without a robot or with an invalid point, which leaves the last text shown.
    ''' </summary>
    Public Sub DisplayCurrentRobotConfig(ByVal oPoint As PowerMILLSimuPoint)

        'Display current machine or robot current cinematic config
        If Robot Is Nothing OrElse oPoint Is Nothing OrElse Not oPoint.IsValid Then
            Exit Sub
        End If

        'Display current machine or robot current cinematic config
        If Robot.IsARobot Then
            TxtRobotCurrentConfig.Text = Robot.GetRobotConfigurationInformation(oPoint, RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.AUTODESK)

            DisplaySingularityState(oPoint)


        Else
            TxtRobotCurrentConfig.Text = Translate("Machine tool")
        End If

    End Sub

    Private Sub ButTeachPendant_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButTeachPendant.Click
        PublicFunctions.DisplayTeachPendant()
    End Sub
    Private Sub ButBackToPreviousStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButBackToPreviousStart.Click
        SimulateUndo()
    End Sub

    ''' <summary>
    ''' Stops the running move and returns to RobotToolpathSimulationStartPosition with collision
    ''' checking off, then disables the play buttons.
    ''' </summary>
    Friend Sub SimulateUndo()

        'Stop current move
        GlobalStop = True

        'Desactivate Colision checking
        Dim CollisionCheckingInit As Boolean = GlobalProperties.CollisionChecking
        ' Collision checking is restored only if it was on before, so the return move itself is
        ' never collision checked.
        If CollisionCheckingInit Then
            GlobalProperties.CollisionChecking = False
        End If

        'Go to the saved robot position
        PowerMILLFun.GoToPowerMILLPoint(RobotToolpathSimulationStartPosition, Enumerators.JogType.TCP)

        'Disable controls
        oRemote.EnablePlayButtons(False)

        'Restore previous colision checking value
        If CollisionCheckingInit Then
            GlobalProperties.CollisionChecking = True
        End If

    End Sub
    Public Sub SetToolConstraint(ByVal Space As Enumerators.SpaceConstraint, ByVal Constraint As Enumerators.ToolConstraint, ByVal Vector As MathObjects.Vector, ByVal Angle As Double, ByVal AuxVar As Double)
        ' TrackBar.Value takes an Integer, so AuxVar is rounded. A value outside Minimum..Maximum
        ' throws ArgumentOutOfRangeException before any other field is set.
        TrackAuxVarTol.Value = AuxVar
        TxtToolWpYawAngle.Text = Angle.ToString
        TxtToolWpAxisI.Text = Vector.X.ToString
        TxtToolWpAxisJ.Text = Vector.Y.ToString
        TxtToolWpAxisK.Text = Vector.Z.ToString
        ' MachineTool selects the first entry; any other value selects the second.
        If Space = Enumerators.SpaceConstraint.MachineTool Then
            CboToolpathMachineSpace.SelectedIndex = 0
        Else
            CboToolpathMachineSpace.SelectedIndex = 1
        End If
        SetToolConstraint(Constraint)
    End Sub
    ''' <summary>
    ''' The vector and plane handlers read the I, J, K fields, so these are filled before the
    ''' constraint is applied.
    ''' </summary>
    Public Sub SetToolAxisConstraint(ByVal Constraint As Enumerators.ToolAxisConstraint, ByVal Plane As Enumerators.Plane, ByVal Vector As MathObjects.Vector)
        TxtToolAxisAxisI.Text = Vector.X.ToString
        TxtToolAxisAxisJ.Text = Vector.Y.ToString
        TxtToolAxisAxisK.Text = Vector.Z.ToString
        ' Checking XY, YZ or ZX fires its CheckedChanged handler, which overwrites the I, J, K
        ' fields just filled from Vector. Only Other keeps the passed vector. The handler fires
        ' only when the checked state actually changes.
        Select Case Plane
            Case Enumerators.Plane.XY
                RadXY.Checked = True
            Case Enumerators.Plane.YZ
                RadYZ.Checked = True
            Case Enumerators.Plane.ZX
                RadZX.Checked = True
            Case Else
                RadOther.Checked = True
                TxtToolAxisAxisI.Text = Vector.X.ToString
                TxtToolAxisAxisJ.Text = Vector.Y.ToString
                TxtToolAxisAxisK.Text = Vector.Z.ToString
        End Select
        SetToolAxisConstraint(Constraint)
    End Sub
    ''' <summary>
    ''' Applies the constraint through the same handlers that the buttons use.
    ''' </summary>
    Public Sub SetToolConstraint(ByVal Constraint As Enumerators.ToolConstraint)
        Select Case Constraint
            Case Enumerators.ToolConstraint.Free
                oRemote.OnToolWpFree_Click()
            Case Enumerators.ToolConstraint.Follow
                oRemote.OnToolWpFollow_Click()
            Case Enumerators.ToolConstraint.Vector
                oRemote.OnToolWpVector_Click()
            Case Enumerators.ToolConstraint.Given
                oRemote.OnToolWpOrientationVector_Click()
            Case Enumerators.ToolConstraint.Fixed
                oRemote.OnToolWpFixed_Click()
            ' Away, Point and Towards leave the current constraint
            ' untouched. Every other unmatched value falls back to Free.
            Case Enumerators.ToolConstraint.Away, Enumerators.ToolConstraint.Point, Enumerators.ToolConstraint.Towards
            Case Else
                oRemote.OnToolWpFree_Click()
        End Select
    End Sub
    Public Sub SetToolAxisConstraint(ByVal Constraint As Enumerators.ToolAxisConstraint)
        Select Case Constraint
            Case Enumerators.ToolAxisConstraint.None
                oRemote.OnToolAxisFree_Click()
            Case Enumerators.ToolAxisConstraint.Direction
                oRemote.OnToolAxisVector_Click()
            Case Enumerators.ToolAxisConstraint.Plane
                oRemote.OnToolAxisPlane_Click()
            Case Else
                oRemote.OnToolAxisFree_Click()
        End Select
    End Sub
    Public Sub SetAxisConstraint(ByVal Joint As Enumerators.Joint, ByVal Min As Double, ByVal Max As Double, ByVal Priority As MachineToolDefinition.enumRobotAxisPriority)
        PowerMILLFun.SetRobotAxisLimit(Joint, Enumerators.RobotAxisLimit.Min, Min)
        PowerMILLFun.SetRobotAxisLimit(Joint, Enumerators.RobotAxisLimit.Max, Max)
        PowerMILLFun.SetRobotAxisPriority(Joint, Priority)
    End Sub


    Private Sub ButNCFileImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButNCFileImport.Click
        PublicFunctions.DisplayTapeFileImport()
    End Sub
    Private Sub ButSimulationSafety_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButSimulationSafety.Click
        PublicFunctions.DisplaySimulationSafetyForm()
    End Sub

    ''' <summary>
    ''' Both singularity options put the rewind button into its warning state.
    ''' </summary>
    Private Sub ChkAutomaticWristLimit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAutomaticSingularityAvoidance.CheckedChanged
        SetRewindButtonToWarningState()
    End Sub
    Private Sub ChkWristSingularityAvoidance_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkWristSingularityAvoidance.CheckedChanged
        SetRewindButtonToWarningState()
    End Sub

    ''' <summary>
    ''' Exits quietly when no project exists; otherwise the menu opens at the mouse position.
    ''' </summary>
    Private Sub ButOpenAndPlaySimulation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOpenAndPlaySimulation.Click

        'Do nothing if no project found
        If Not PowerMILLProjectExists(True) Then
            Exit Sub
        End If

        'Display complete simulation menu
        CreateSimulationMenu().Show(MousePosition)

    End Sub

    Private Sub RobotAxisA1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RobotAxisA1.Load

    End Sub

    Private Sub TrackAuxVarTol_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles TrackAuxVarTol.Scroll

    End Sub

    ''' <summary>
    ''' Entry point for calls from code. The click handler does not use sender or e, so Nothing is
    ''' passed for both.
    ''' </summary>
    Public Sub OnToolAxisFree_Click()
        ButToolAxisFree_Click(Nothing, Nothing)
    End Sub
    Private Sub ButToolAxisFree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButToolAxisFree.Click

        'Validate not evaluated field
        ValidateAllEvaluatedFields(PnlToolAxisZ)

        'Stop simulation if started
        oReplayToolBarTP.StopSimulation()


        'Set PowerMILL toolaxis constraint to free
        PowerMILLFun.SimulateToolDirectionNone()

        'Set constraint graphic state
        SetConstraintHasBeenApplied(PowerMillRobotPlugin.usrPRIRemote.enumConstraintType.ToolConstraint)

    End Sub

    Public Sub OnToolAxisVector_Click()
        ButToolAxisVector_Click(Nothing, Nothing)
    End Sub
    Private Sub ButToolAxisVector_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButToolAxisVector.Click

        'Validate not evaluated field
        ValidateAllEvaluatedFields(PnlToolAxisZ)

        ' Focused is true only after the user clicks the button. Calls through
        ' OnToolAxisVector_Click leave it unfocused, so the vector already in the I, J, K fields
        ' is kept instead of being read from the current position.
        If ButToolAxisVector.Focused Then
            'The new contraint has to be obtained from the last
            'On Screen PowerMILL solution
            GetToolAxisVectorConstrantFromCurrentPosition(False)
        End If

        'Stop simulation if started
        oReplayToolBarTP.StopSimulation()


        'Set PowerMILL toolaxis constraint to vactor
        PowerMILLFun.SimulateToolDirectionVector(TxtToolAxisAxisI.Value, TxtToolAxisAxisJ.Value, TxtToolAxisAxisK.Value)

        'Set constraint graphic state
        SetConstraintHasBeenApplied(PowerMillRobotPlugin.usrPRIRemote.enumConstraintType.ToolConstraint)

    End Sub

    Public Sub OnToolAxisPlane_Click()
        ButToolAxisPlane_Click(Nothing, Nothing)
    End Sub
    Private Sub ButToolAxisPlane_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButToolAxisPlane.Click

        'Validate not evaluated field
        ValidateAllEvaluatedFields(PnlToolAxisZ)

        'Stop simulation if started
        oReplayToolBarTP.StopSimulation()

        'Set PowerMILL toolaxis constraint to plane
        PowerMILLFun.SimulateToolDirectionPlane(TxtToolAxisAxisI.Value, TxtToolAxisAxisJ.Value, TxtToolAxisAxisK.Value)

        'Set constraint graphic state
        SetConstraintHasBeenApplied(PowerMillRobotPlugin.usrPRIRemote.enumConstraintType.ToolConstraint)

    End Sub

    ''' <summary>
    ''' Runs on checking and on unchecking, since Checked is not tested. XY writes (0,0,1), the axis
    ''' perpendicular to that plane.
    ''' </summary>
    Private Sub RadXY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadXY.CheckedChanged
        TxtToolAxisAxisI.Text = "0"
        TxtToolAxisAxisJ.Text = "0"
        TxtToolAxisAxisK.Text = "1"
    End Sub
    ''' <summary>
    ''' YZ writes (1,0,0), the axis perpendicular to that plane, again on both check and uncheck.
    ''' </summary>
    Private Sub RadYZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadYZ.CheckedChanged
        TxtToolAxisAxisI.Text = "1"
        TxtToolAxisAxisJ.Text = "0"
        TxtToolAxisAxisK.Text = "0"
    End Sub
    ''' <summary>
    ''' ZX writes (0,1,0), the axis perpendicular to that plane, again on both check and uncheck.
    ''' </summary>
    Private Sub RadZX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadZX.CheckedChanged
        TxtToolAxisAxisI.Text = "0"
        TxtToolAxisAxisJ.Text = "1"
        TxtToolAxisAxisK.Text = "0"
    End Sub
    ''' <summary>
    ''' The vector fields are editable only while Other is checked.
    ''' </summary>
    Private Sub RadOther_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadOther.CheckedChanged
        TxtToolAxisAxisI.Enabled = RadOther.Checked
        TxtToolAxisAxisJ.Enabled = RadOther.Checked
        TxtToolAxisAxisK.Enabled = RadOther.Checked
    End Sub


    Private Sub ButBatchSimulate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButBatchSimulate.Click
        PublicFunctions.DisplayBatchSimulateForm()
    End Sub
    Private Sub PicSingularityState_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicSingularityState.Click
        'Do nothing
    End Sub

    'CONSTANTS
    Enum enumConstraintType
        'Next values have to be sorted as displayed in the user interface
        Priority = 0
        AxisLimit = 1
        ''' <summary>
        ''' The tool-axis handlers also report this value when their constraint is applied.
        ''' </summary>
        ToolConstraint = 2
    End Enum
    Private Enum enumUserSettings
        'Next values have to be sorted as displayed in the user interface
        UserDefineSettings = 0
        UserParameters = 1
    End Enum

End Class
