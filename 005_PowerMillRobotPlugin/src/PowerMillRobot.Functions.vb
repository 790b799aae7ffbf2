Imports System.IO
Imports System.Globalization
Imports RobotSimulationLibrary

Partial Friend Class PowerMillRobot

    ''' <summary>
    ''' Helpers shared by the panes and forms: axis names and priorities, the current and home
    ''' positions, the simulation files of the library, names, files and the text fields.
    ''' </summary>
    Public Class Functions

#Region "Axes"
        ''' <summary>
        ''' The name shown for a joint, in the style chosen in the options: the robot maker's name,
        ''' the axis address of the machine tool file, or A1..A6 / E1..E12.
        ''' </summary>
        Public Shared Function GetRobotAxisNameUsingCurrentConvention(ByVal Joint As Enumerators.Joint) As String
            If GlobalVariables.Robot Is Nothing OrElse GlobalVariables.oAppConfig Is Nothing Then Return Joint.ToString
            Select Case GlobalVariables.oAppConfig.AxisNameDisplayStyle
                Case Enums.DisplayStyle.RobotConvention
                    Try
                        Return GlobalVariables.Robot.AxisNameInRobotConvention(Joint)
                    Catch ex As Exception
                        Return Joint.ToString
                    End Try
                Case Enums.DisplayStyle.MTDAndRotations
                    If GlobalVariables.Robot.Axis(Joint).Address <> "" Then Return GlobalVariables.Robot.Axis(Joint).Address
                    Return Joint.ToString
                Case Else
                    Return Joint.ToString
            End Select
        End Function

        ''' <summary>
        ''' The label of a rotation (R1..R4) of a tool or base: Rz, Ry, Rx when the teach pendant
        ''' shows Euler ZYX angles, else the robot maker's name for it (R4 only for quaternions).
        ''' </summary>
        Public Shared Function GetRobotRotationsUsingCurrentConvention(ByVal Rotation As Enumerators.Rotations, ByVal ToolOrBase As Enums.ToolBase) As String
            If GlobalVariables.oAppConfig.TeachPendantRotaryConvention = Enums.RotaryConvention.EulerZYXr OrElse GlobalVariables.Robot Is Nothing Then
                Select Case Rotation
                    Case Enumerators.Rotations.R1
                        Return "Rz"
                    Case Enumerators.Rotations.R2
                        Return "Ry"
                    Case Enumerators.Rotations.R3
                        Return "Rx"
                    Case Else
                        Return ""
                End Select
            End If
            Return GlobalVariables.Robot.RotaryConventionNameInRobotConvention(Rotation)
        End Function

        ''' <summary>
        ''' Shows the axis names of the Robot Control pane in the style chosen in the options.
        ''' </summary>
        Public Shared Sub DisplayAxisNameUsingPreferences()
            If GlobalVariables.Robot Is Nothing OrElse GlobalVariables.oRemote Is Nothing Then Exit Sub
            For iLoop As Integer = 1 To GlobalVariables._TotalNumberOfAxis
                Dim Joint As Enumerators.Joint = RobotSimulationLibrary.PublicFunctions.GetJointFromIndex(iLoop)
                If GlobalVariables.Robot.Axis(Joint).Address <> "" Then GlobalVariables.oRemote(Joint).AxisName = GetRobotAxisNameUsingCurrentConvention(Joint)
            Next
        End Sub

        ''' <summary>
        ''' Sets one priority on the six robot axes and hands back the ones they had, for
        ''' SetRobotAxesPriority to restore.
        ''' </summary>
        Public Shared Sub SetRobotAxesSamePriority(ByVal Priority As MachineToolDefinition.enumRobotAxisPriority,
                                                   ByRef WasA1 As MachineToolDefinition.enumRobotAxisPriority, ByRef WasA2 As MachineToolDefinition.enumRobotAxisPriority,
                                                   ByRef WasA3 As MachineToolDefinition.enumRobotAxisPriority, ByRef WasA4 As MachineToolDefinition.enumRobotAxisPriority,
                                                   ByRef WasA5 As MachineToolDefinition.enumRobotAxisPriority, ByRef WasA6 As MachineToolDefinition.enumRobotAxisPriority)
            WasA1 = GlobalVariables.Robot.A1.UserDefinedPriority
            WasA2 = GlobalVariables.Robot.A2.UserDefinedPriority
            WasA3 = GlobalVariables.Robot.A3.UserDefinedPriority
            WasA4 = GlobalVariables.Robot.A4.UserDefinedPriority
            WasA5 = GlobalVariables.Robot.A5.UserDefinedPriority
            WasA6 = GlobalVariables.Robot.A6.UserDefinedPriority
            SetRobotAxesPriority(Priority, Priority, Priority, Priority, Priority, Priority)
        End Sub

        Public Shared Sub SetRobotAxesPriority(ByVal A1 As MachineToolDefinition.enumRobotAxisPriority, ByVal A2 As MachineToolDefinition.enumRobotAxisPriority,
                                               ByVal A3 As MachineToolDefinition.enumRobotAxisPriority, ByVal A4 As MachineToolDefinition.enumRobotAxisPriority,
                                               ByVal A5 As MachineToolDefinition.enumRobotAxisPriority, ByVal A6 As MachineToolDefinition.enumRobotAxisPriority)
            Dim Priorities() As MachineToolDefinition.enumRobotAxisPriority = {A1, A2, A3, A4, A5, A6}
            For i As Integer = 0 To 5
                PowerMILLFun.SetRobotAxisPriority(RobotSimulationLibrary.PublicFunctions.GetJointFromIndex(i + 1), Priorities(i))
            Next
        End Sub

        ''' <summary>
        ''' Same as SetRobotAxesSamePriority for the twelve external axes. True when the robot has
        ''' external axes, whose priorities were then changed.
        ''' </summary>
        Public Shared Function SetExternalAxesSamePriority(ByVal Priority As MachineToolDefinition.enumRobotAxisPriority,
                                                      ByRef WasE1 As MachineToolDefinition.enumRobotAxisPriority, ByRef WasE2 As MachineToolDefinition.enumRobotAxisPriority,
                                                      ByRef WasE3 As MachineToolDefinition.enumRobotAxisPriority, ByRef WasE4 As MachineToolDefinition.enumRobotAxisPriority,
                                                      ByRef WasE5 As MachineToolDefinition.enumRobotAxisPriority, ByRef WasE6 As MachineToolDefinition.enumRobotAxisPriority,
                                                      ByRef WasE7 As MachineToolDefinition.enumRobotAxisPriority, ByRef WasE8 As MachineToolDefinition.enumRobotAxisPriority,
                                                      ByRef WasE9 As MachineToolDefinition.enumRobotAxisPriority, ByRef WasE10 As MachineToolDefinition.enumRobotAxisPriority,
                                                      ByRef WasE11 As MachineToolDefinition.enumRobotAxisPriority, ByRef WasE12 As MachineToolDefinition.enumRobotAxisPriority)
            WasE1 = GlobalVariables.Robot.E1.UserDefinedPriority
            WasE2 = GlobalVariables.Robot.E2.UserDefinedPriority
            WasE3 = GlobalVariables.Robot.E3.UserDefinedPriority
            WasE4 = GlobalVariables.Robot.E4.UserDefinedPriority
            WasE5 = GlobalVariables.Robot.E5.UserDefinedPriority
            WasE6 = GlobalVariables.Robot.E6.UserDefinedPriority
            WasE7 = GlobalVariables.Robot.E7.UserDefinedPriority
            WasE8 = GlobalVariables.Robot.E8.UserDefinedPriority
            WasE9 = GlobalVariables.Robot.E9.UserDefinedPriority
            WasE10 = GlobalVariables.Robot.E10.UserDefinedPriority
            WasE11 = GlobalVariables.Robot.E11.UserDefinedPriority
            WasE12 = GlobalVariables.Robot.E12.UserDefinedPriority
            SetExternalAxesPriority(Priority, Priority, Priority, Priority, Priority, Priority, Priority, Priority, Priority, Priority, Priority, Priority)
            Return GlobalVariables.Robot.HasExternalAxes
        End Function

        Public Shared Sub SetExternalAxesPriority(ByVal E1 As MachineToolDefinition.enumRobotAxisPriority, ByVal E2 As MachineToolDefinition.enumRobotAxisPriority,
                                                  ByVal E3 As MachineToolDefinition.enumRobotAxisPriority, ByVal E4 As MachineToolDefinition.enumRobotAxisPriority,
                                                  ByVal E5 As MachineToolDefinition.enumRobotAxisPriority, ByVal E6 As MachineToolDefinition.enumRobotAxisPriority,
                                                  ByVal E7 As MachineToolDefinition.enumRobotAxisPriority, ByVal E8 As MachineToolDefinition.enumRobotAxisPriority,
                                                  ByVal E9 As MachineToolDefinition.enumRobotAxisPriority, ByVal E10 As MachineToolDefinition.enumRobotAxisPriority,
                                                  ByVal E11 As MachineToolDefinition.enumRobotAxisPriority, ByVal E12 As MachineToolDefinition.enumRobotAxisPriority)
            Dim Priorities() As MachineToolDefinition.enumRobotAxisPriority = {E1, E2, E3, E4, E5, E6, E7, E8, E9, E10, E11, E12}
            For i As Integer = 0 To 11
                PowerMILLFun.SetRobotAxisPriority(RobotSimulationLibrary.PublicFunctions.GetJointFromIndex(i + 7), Priorities(i))
            Next
        End Sub

        ''' <summary>
        ''' The priority as written in the cell configuration files (its enum name), and back.
        ''' An unknown text gives the PowerMill default.
        ''' </summary>
        Public Shared Function GetStringFromPriority(ByVal Priority As MachineToolDefinition.enumRobotAxisPriority) As String
            Return Priority.ToString
        End Function

        Public Shared Function GetPriorityFromString(ByVal Priority As String) As MachineToolDefinition.enumRobotAxisPriority
            Dim Result As MachineToolDefinition.enumRobotAxisPriority
            If [Enum].TryParse(Priority.Trim, True, Result) Then Return Result
            Return MachineToolDefinition.enumRobotAxisPriority.AsMTD
        End Function

        ''' <summary>
        ''' Collapses the dynamic range of every axis control to its current value.
        ''' </summary>
        Public Shared Sub ResetAxesRange()
            If GlobalVariables.oRemote Is Nothing Then Exit Sub
            For iLoop As Integer = 1 To GlobalVariables._TotalNumberOfAxis
                Dim oControl As RobotAxisControl = GlobalVariables.oRemote(RobotSimulationLibrary.PublicFunctions.GetJointFromIndex(iLoop))
                If oControl IsNot Nothing Then oControl.ResetRange()
            Next
        End Sub

        ''' <summary>
        ''' Moves A2 to TargetValue with A3 following it (linked motion), in steps of Speed degrees.
        ''' False when A3 would leave its limits.
        ''' </summary>
        Public Shared Function MoveA2A3ToPositonUsingLinkedMotion(ByVal Speed As Double, ByVal TargetValue As Double, ByVal Direction As Enumerators.Direction) As Boolean
            Dim oCurrent As PowerMILLSimuPoint = PowerMILLProject.CurrentRobotPosition(False)
            Dim A2 As Double = oCurrent.A2
            Dim NewA2 As Double = If(Direction = Enumerators.Direction.Positive, Math.Min(A2 + Math.Abs(Speed), TargetValue), Math.Max(A2 - Math.Abs(Speed), TargetValue))
            Dim NewA3 As Double = oCurrent.A3 + (NewA2 - A2) * RobotSimulationLibrary.PublicFunctions.GetRobotLinkedMotionDirection(GlobalVariables.Robot)
            Dim A3Axis As MachineToolDefinition.MachineAxis = GlobalVariables.Robot.Axis(Enumerators.Joint.A3)
            If NewA3 > A3Axis.UserDefineMax OrElse NewA3 < A3Axis.UserDefineMin Then Return False
            PowerMILLFun.GoToArticularPosition(GlobalVariables.Robot.A2.Address, NewA2, A3Axis.Address, NewA3)
            Return True
        End Function

        ''' <summary>
        ''' True when the first robot axis turns about the vertical (Z) axis of the cell, as the
        ''' robot machine tool files are designed.
        ''' </summary>
        Public Shared Function IsRobotDesignStandard() As Boolean
            If GlobalVariables.Robot Is Nothing Then Return True
            Dim oVector As MathObjects.Vector = GlobalVariables.Robot.A1.AxisVector
            Return Math.Abs(oVector.X) < 0.001 AndAlso Math.Abs(oVector.Y) < 0.001 AndAlso Math.Abs(oVector.Z) > 0.001
        End Function
#End Region

#Region "Positions"
        ''' <summary>
        ''' Shows a robot position (by default the current one) in the Robot Control pane, the
        ''' teach pendant and the workplane calculator.
        ''' </summary>
        Public Shared Sub RefreshPRIwithCurrentPosition(Optional ByVal oPoint As PowerMILLSimuPoint = Nothing)
            If GlobalVariables.Robot Is Nothing OrElse GlobalVariables.oRemote Is Nothing Then Exit Sub
            If oPoint Is Nothing Then oPoint = PowerMILLProject.CurrentRobotPosition(True)
            If oPoint Is Nothing Then Exit Sub
            For iLoop As Integer = 1 To GlobalVariables._TotalNumberOfAxis
                Dim Joint As Enumerators.Joint = RobotSimulationLibrary.PublicFunctions.GetJointFromIndex(iLoop)
                Dim oControl As RobotAxisControl = GlobalVariables.oRemote(Joint)
                If oControl IsNot Nothing AndAlso GlobalVariables.Robot.Axis(Joint).Exists Then oControl.Value(False) = oPoint.Axis(Joint)
            Next
            GlobalVariables.oRemote.DisplayCurrentRobotConfig(oPoint)
            If GlobalVariables.oTeachPendant IsNot Nothing AndAlso PowerMillRobot.IsTeachPendantOpen Then GlobalVariables.oTeachPendant.UpdateTeachPendantDisplay(oPoint)
            UpdateWorkplaneCalculator()
        End Sub

        ''' <summary>
        ''' The robot's home position as a point of type Home, with the tool position and axes that the
        ''' host computes there (the transitions are linearized in space): the robot goes home, the
        ''' position is read, and the robot goes back where it was.
        ''' </summary>
        Public Shared Function GetCurrentHomePoint() As PowerMILLSimuPoint
            Dim oPrevious As PowerMILLSimuPoint = PowerMILLFun.GetCurrentPowerMILLRobotPosition(True)
            PowerMILLFun.GoToArticularPosition(GlobalVariables.Robot.HomePosition)
            Dim oHome As PowerMILLSimuPoint = PowerMILLFun.GetCurrentPowerMILLRobotPosition(True)
            PowerMILLFun.GoToArticularPosition(oPrevious)
            oHome.PointType = PowerMILLSimuPoint.enumPointType.Home
            Return oHome
        End Function

        Public Shared Sub UpdateWorkplaneCalculator()
            If GlobalVariables.oWorkplaneCalculator IsNot Nothing AndAlso Not GlobalVariables.oWorkplaneCalculator.IsDisposed Then
                GlobalVariables.oWorkplaneCalculator.UpdateAllData()
            End If
        End Sub

        ''' <summary>
        ''' The frame (axes as columns) of a tool or base rotation given in the robot's own
        ''' convention (quaternion, or three angles with R4 unused).
        ''' </summary>
        Public Shared Function GetMatrix3x3UsingCurrentRobotConvention(ByVal R1 As Double, ByVal R2 As Double, ByVal R3 As Double, Optional ByVal R4 As Double = 0) As MathObjects.Matrix3x3
            Return MathTools.Matrix.GetInvertMatrix(GetMatrix3x3UsingCurrentRobotConvention2017(R1, R2, R3, R4))
        End Function

        ''' <summary>
        ''' The same rotation as part positioning reads it: the transition matrix, as
        ''' Matrix.GetMatrix3x3FromEulerAngles gives it, which the form inverts.
        ''' </summary>
        Public Shared Function GetMatrix3x3UsingCurrentRobotConvention2017(ByVal R1 As Double, ByVal R2 As Double, ByVal R3 As Double, ByVal R4 As Double) As MathObjects.Matrix3x3
            Select Case GlobalVariables.Robot.BaseDataConventionType
                Case Enumerators.RotaryConventionType.Quaternion
                    Return MathTools.Matrix.GetMatrix3x3FromQuaternion(New MathObjects.Quaternion(R1, R2, R3, R4))
                Case Enumerators.RotaryConventionType.AxisAngle
                    Return MathTools.Matrix.GetInvertMatrix(MathTools.AxisAngles.GetMatrix3x3FromAxisAngle(New MathObjects.AxisAngle3(R1, R2, R3)))
                Case Else
                    Return MathTools.EulerAngles.GetMatrix3x3FromEulerAngles(New MathObjects.EulerAngle2 With {.EulerConvention = GlobalVariables.Robot.BaseDataEulerConvention, .R1 = R1, .R2 = R2, .R3 = R3})
            End Select
        End Function

        ''' <summary>
        ''' Creates the calibration workplane in the host from a point and its Z and X axes, given in
        ''' the frame of the robot workplane RobotWkp.
        ''' </summary>
        Public Shared Function CreateRobotWorkplane(ByVal Name As String, ByVal Origin As MathObjects.Point, ByVal ZAxis As MathObjects.Vector, ByVal XAxis As MathObjects.Vector, ByVal RobotWkp As RobotConfiguration.Workplane) As String
            Dim WkpName As String = PowerMILLFun.CreateRobotWorkplane(RobotWkp)
            Return PowerMILLFun.CreateWorkplane(WkpName, Name, Origin, ZAxis, XAxis)
        End Function
#End Region

#Region "Simulation files"
        ''' <summary>
        ''' The first point recorded in a .RobSim file; Nothing when the file is missing or empty.
        ''' </summary>
        Public Shared Function GetFirstPointOfRobSimFile(ByVal FilePath As String) As PowerMILLSimuPoint
            If Not File.Exists(FilePath) Then Return Nothing
            For Each sLine As String In File.ReadLines(FilePath)
                If sLine.Trim <> "" AndAlso Not sLine.Trim.StartsWith("(") Then Return New PowerMILLSimuPoint(sLine, Nothing, Nothing, False)
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The names (without extension) of the .RobSim files in the simulation library.
        ''' </summary>
        Public Shared Function GetListOfRobSimFileInLibrary() As List(Of String)
            Dim oList As New List(Of String)
            For Each sFile As String In Directory.GetFiles(GlobalVariables.oAppConfig.LibraryOfSimulations, "*.RobSim")
                oList.Add(Path.GetFileNameWithoutExtension(sFile))
            Next
            Return oList
        End Function

        ''' <summary>
        ''' Lets the user pick one of the listed simulations of the library and loads it in the replay
        ''' toolbar. False when nothing was picked.
        ''' </summary>
        Public Shared Function ReplaySimulationFileOpen(ByVal oListOfRobSim As List(Of String)) As Boolean
            Dim oDialog As New frmGetFileOpen(GlobalVariables.oAppConfig.LibraryOfSimulations, "*.RobSim", True, oListOfRobSim)
            If oDialog.ShowDialog() <> DialogResult.OK OrElse oDialog.FileName = "" Then Return False
            GlobalVariables.oReplayToolBarTP.FileToSimulate = oDialog.FileName
            Return True
        End Function

        ''' <summary>
        ''' The menu of the "open and play" button: one entry a simulation of the library.
        ''' </summary>
        Public Shared Function CreateSimulationMenu() As ContextMenuStrip
            Dim oMenu As New ContextMenuStrip
            For Each sName As String In GetListOfRobSimFileInLibrary()
                Dim sFile As String = Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, sName & ".RobSim")
                Dim oItem As New ToolStripMenuItem(sName)
                AddHandler oItem.Click, Sub() GlobalVariables.oReplayToolBarTP.RefreshToolPathSimulation(False, sFile)
                oMenu.Items.Add(oItem)
            Next
            If oMenu.Items.Count = 0 Then oMenu.Items.Add(New ToolStripMenuItem(Translations.Translate("No simulation")) With {.Enabled = False})
            Return oMenu
        End Function

        ''' <summary>
        ''' Writes, at the top of a .RobSim file, comment lines naming the software, the machine tool
        ''' and the toolpath it was recorded with. Comment lines are skipped when the file is read.
        ''' </summary>
        Public Shared Sub PatchRobSimFileWithSoftwareInformations(ByVal FilePath As String, ByVal MachineToolName As String, ByVal ToolpathName As String)
            If Not File.Exists(FilePath) Then Exit Sub
            Dim oLines As New List(Of String) From {
                "(Software: " & clsApplication._ApplicationPluginName & " " & GetProductVersion() & ")",
                "(MachineTool: " & MachineToolName & ")",
                "(Toolpath: " & ToolpathName & ")"}
            For Each sLine As String In File.ReadAllLines(FilePath)
                If Not (sLine.StartsWith("(Software: ") OrElse sLine.StartsWith("(MachineTool: ") OrElse sLine.StartsWith("(Toolpath: ")) Then oLines.Add(sLine)
            Next
            File.WriteAllLines(FilePath, oLines)
        End Sub

        ''' <summary>
        ''' Seconds as h:mm:ss.
        ''' </summary>
        Public Shared Function GetTimeFromSeconds(ByVal Seconds As Double) As String
            Dim oTime As TimeSpan = TimeSpan.FromSeconds(Math.Max(0, Seconds))
            Return CInt(Math.Floor(oTime.TotalHours)).ToString & ":" & oTime.Minutes.ToString("00") & ":" & oTime.Seconds.ToString("00")
        End Function

        Public Shared Function GetRelativeTraceSpace(ByVal Reference As PowerMILLFun.enumTraceReference) As PowerMILLFun.enumTraceReference
            ' Automatic: relative to the model when the part moves with the robot or a table,
            ' otherwise relative to the machine.
            If Reference <> PowerMILLFun.enumTraceReference.Automatic Then Return Reference
            If GlobalVariables.Robot IsNot Nothing AndAlso (GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Head OrElse GlobalVariables.Robot.HasExternalAxes) Then
                Return PowerMILLFun.enumTraceReference.Model
            End If
            Return PowerMILLFun.enumTraceReference.Machine
        End Function
#End Region

#Region "Solver strings"
        ''' <summary>
        ''' The solver settings of a simulation strategy are written as their enum names.
        ''' </summary>
        Public Shared Function GetSimulationSolverFromString(ByVal Text As String) As Enumerators.Solver
            Return ParseEnum(Of Enumerators.Solver)(Text)
        End Function

        Public Shared Function GetSpaceFromString(ByVal Text As String) As Enumerators.SpaceConstraint
            Return ParseEnum(Of Enumerators.SpaceConstraint)(Text)
        End Function

        Public Shared Function GetConstraintFromString(ByVal Text As String) As Enumerators.ToolConstraint
            Return ParseEnum(Of Enumerators.ToolConstraint)(Text)
        End Function

        Public Shared Function GetPlaneFromString(ByVal Text As String) As Enumerators.Plane
            Return ParseEnum(Of Enumerators.Plane)(Text)
        End Function

        Public Shared Function GetToolAxisConstraintFromString(ByVal Text As String) As Enumerators.ToolAxisConstraint
            Return ParseEnum(Of Enumerators.ToolAxisConstraint)(Text)
        End Function

        Private Shared Function ParseEnum(Of T As Structure)(ByVal Text As String) As T
            Dim Result As T
            [Enum].TryParse(Text.Trim, True, Result)
            Return Result
        End Function
#End Region

#Region "Project, names and files"
        ''' <summary>
        ''' True when the host has a saved project; otherwise, if asked, tells the user to save one.
        ''' </summary>
        Public Shared Function PowerMILLProjectExists(ByVal DisplayMessage As Boolean) As Boolean
            Dim sPath As String = GlobalVariables.Pmill.GetPowerMILLProjectPath
            If sPath <> "" AndAlso Directory.Exists(sPath) Then Return True
            If DisplayMessage Then
                MessageBox.Show(Translations.Translate("Save the PowerMill project first"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return False
        End Function

        Public Shared Sub CheckAndDisplayProjectReadOnlyError()
            If PowerMILLProject.Path <> "" AndAlso Directory.Exists(PowerMILLProject.Path) AndAlso Not IsDirectoryWriteAccess(PowerMILLProject.Path) Then
                MessageBox.Show(Translations.Translate("The project folder is read-only: the robot data of this project cannot be saved") & Environment.NewLine & PowerMILLProject.Path,
                                "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Sub

        ''' <summary>
        ''' True when a file can be created in the folder.
        ''' </summary>
        Public Shared Function IsDirectoryWriteAccess(ByVal DirectoryPath As String) As Boolean
            Try
                Dim sTestFile As String = Path.Combine(DirectoryPath, Path.GetRandomFileName)
                Using oStream As FileStream = File.Create(sTestFile, 1, FileOptions.DeleteOnClose)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Shared Function IsValidFileName(ByVal FileName As String) As Boolean
            If FileName Is Nothing OrElse FileName.Trim = "" Then Return False
            Return FileName.IndexOfAny(Path.GetInvalidFileNameChars) < 0 AndAlso FileName.IndexOfAny({"\"c, "/"c, ":"c, "*"c, "?"c, """"c, "<"c, ">"c, "|"c}) < 0
        End Function

        ''' <summary>
        ''' Name, or Name_1, Name_2... the first that is not in the list.
        ''' </summary>
        Public Shared Function GetValidName(ByVal Name As String, ByVal ExistingNames As List(Of String)) As String
            If Not ExistingNames.Contains(Name) Then Return Name
            Dim Index As Integer = 1
            While ExistingNames.Contains(Name & "_" & Index)
                Index += 1
            End While
            Return Name & "_" & Index
        End Function

        Public Shared Function GetProductVersion() As String
            Return clsApplication._ApplicationVersion
        End Function

        ''' <summary>
        ''' True when the host has the workplane user parameters that tool and base results are sent
        ''' to.
        ''' </summary>
        Public Shared Function UserParametersWorkplaneExists() As Boolean
            Return Not GlobalVariables.Pmill.IsErrorParameter("project.UserParameters.WkpToolNumber")
        End Function
#End Region

#Region "Forms"
        ''' <summary>
        ''' Evaluates every expression field on a form or panel before its values are read.
        ''' </summary>
        Public Shared Sub ValidateAllEvaluatedFields(ByVal Container As Control)
            For Each oControl As Control In Container.Controls
                If TypeOf oControl Is TextBoxEx Then DirectCast(oControl, TextBoxEx).ForceEvaluate()
                If oControl.HasChildren Then ValidateAllEvaluatedFields(oControl)
            Next
        End Sub

        ''' <summary>
        ''' A tool strip text box holds a number; if not, it is marked red.
        ''' </summary>
        Public Shared Function IsControlNumberValid(ByVal oControl As ToolStripTextBox) As Boolean
            Dim Value As Double
            Dim IsValid As Boolean = Double.TryParse(oControl.Text.Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture, Value)
            oControl.BackColor = If(IsValid, SystemColors.Window, Color.MistyRose)
            Return IsValid
        End Function

        ''' <summary>
        ''' The tool calibration button shows a warning icon while the loaded robot has no spindle
        ''' calibration.
        ''' </summary>
        Public Shared Sub SetSpindleCalibrationIcon()
            If GlobalVariables.oRobotCell Is Nothing Then Exit Sub
            If GlobalVariables.Robot IsNot Nothing AndAlso GlobalVariables.Robot.Configuration.SpindleCalibrations(False).Count > 0 Then
                GlobalVariables.oRobotCell.ButToolCalibration.Image = My.Resources.resIcon.ToolCalib32_1
            Else
                GlobalVariables.oRobotCell.ButToolCalibration.Image = My.Resources.resIcon.ToolCalibWarning32_1
            End If
        End Sub

        Public Shared Function CreateHelpMenu() As ContextMenuStrip
            Dim oMenu As New ContextMenuStrip
            Dim oHelp As New ToolStripMenuItem(Translations.Translate("Help"), My.Resources.resIcon.Help32_1)
            AddHandler oHelp.Click, Sub() PublicFunctions.OpenHelpFolder()
            Dim oOptions As New ToolStripMenuItem(Translations.Translate("Options..."), My.Resources.resIcon.Gear32_2)
            AddHandler oOptions.Click, Sub() PublicFunctions.DisplayOptionsForm()
            oMenu.Items.AddRange(New ToolStripItem() {oHelp, New ToolStripSeparator, oOptions})
            Return oMenu
        End Function

        ''' <summary>
        ''' Closes the plug-in's tool windows (not the panes and not the debug window).
        ''' </summary>
        Public Shared Sub CloseAllForms()
            Dim oForms As Form() = {GlobalVariables.oTeachPendant, GlobalVariables.oTeachAndLearn, GlobalVariables.oRobotConfiguration, GlobalVariables.oDisplayTransformationConverter,
                                    GlobalVariables.oOrientationVectorsEditor, GlobalVariables.oWorkplaneCalculator, GlobalVariables.oUnitConverter, GlobalVariables.oSimulationInfo,
                                    GlobalVariables.oPartPositioning, GlobalVariables.oCartesianPositionner, GlobalVariables.oRotaryTableCalibration, GlobalVariables.oBatchSimulate,
                                    GlobalVariables.oSpaceBallSettings, GlobalVariables.oToolDatabase, GlobalVariables.oToolCalibration, GlobalVariables.oSpindleCalibration,
                                    GlobalVariables.oFixtureOffsetDatabase, GlobalVariables.oNCFileImport, GlobalVariables.oSimulationSafetyForm, GlobalVariables.oWarning}
            For Each oForm As Form In oForms
                If oForm IsNot Nothing AndAlso Not oForm.IsDisposed AndAlso oForm.Visible Then oForm.Close()
            Next
        End Sub
#End Region

#Region "Third party applications"
        ''' <summary>
        ''' Commands run for other applications once a simulation is recorded.
        ''' </summary>
        Public Class ThirdPartyApplications
            ''' <summary>
            ''' Hands the recorded simulation of the toolpath to the abrasive finishing macro of the
            ''' host (ABRASIVEFINISHINGSIMULATIONPATCHING ON).
            ''' </summary>
            Public Shared Sub RunAbrasiveFinishingSimulationPatchingCommands(ByVal ToolpathName As String, ByVal RobSimFilePath As String)
                GlobalVariables.Pmill.Execute("MACRO 'AbrasiveFinishingSimulationPatching.mac' """ & ToolpathName & """ """ & RobSimFilePath & """")
            End Sub
        End Class
#End Region

    End Class

End Class
