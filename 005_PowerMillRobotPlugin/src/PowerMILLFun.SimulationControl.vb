Option Strict Off
Option Explicit On
Imports System.IO
Imports RobotSimulationLibrary.Enumerators
Imports RobotSimulationLibrary.MachineToolDefinition
Imports RobotSimulationLibrary.MathObjects

Partial Friend Class PowerMILLFun

    ''' <summary>
    ''' Gets the path to the PowerMILL executable held in the Windows registry.
    ''' </summary>
    Public Shared Function GetPowerMILLExecutablePath(ByRef CurrentVersion As String, ByRef CurrentVersionName As String) As String
        ' Reset first so that a failed lookup never leaves the caller's old version in place.
        CurrentVersion = ""

        '       ****     HARDWARE\DESCRIPTION\System\CentralProcessor\0      ***
        '       ***     System  32-bit OS 32-bit AIM 32-bit TIM 32-bit Exec *** 
        '       ***     System  64-bit OS 64-bit AIM 32-bit TIM 32-bit Exec *** 
        '       ***     System  64-bit OS 64-bit AIM 64-bit TIM 64-bit Exec *** 

        '*** RegistryHive:  ClassesRoot=&H80000000, CurrentUser=&H80000001, LocalMachine=&H80000002, Users=&H80000003, CurrentConfig=&H80000005
        '*** RegistryView: Default=View for the application architecture, alternatively set View to Registry32 or Registry64
        If Environment.Is64BitOperatingSystem = True Then
            '****************** 64 bit machine starts here **************************** 
            '**  1. We want 64 bit machine to use the 64 bit entries from PowerMILL Exec regisrty hive , not the 32 bit entries
            '**  2. If PowerMILL regisry Exec entries for 64 bit RobotPlugin are not available, use the 32 bit one (accprding to Autodesk, 22-June 2013)
            Try
                '       ****    64 BIT , RegistryView used for 64 bit machine testing even if not running on 32 bit system   ***
                Using baseKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry64)
                ' OpenSubKey returns Nothing for a missing key, and the chained GetValue then
                ' throws. The empty Catch swallows that and moves on to the next registry view.
                CurrentVersion = ReadRegistryString(baseKey, "SOFTWARE\Autodesk\Exec\PowerMill", "CurrentVersion")
                CurrentVersionName = ReadRegistryString(baseKey, "SOFTWARE\Autodesk\PowerMill\" & CurrentVersion, "Version Name")
                ' Doubled separators are collapsed before the existence check. For example,
                ' C:\\Prog\\pm.exe becomes C:\Prog\pm.exe, and a pair of forward slashes becomes
                ' one backslash.
                Dim s As String = ReadRegistryString(baseKey, "SOFTWARE\Autodesk\PowerMill\" & CurrentVersion, "ExecutablePath").Replace("\\", "\").Replace("//", "\")
                If File.Exists(s) Then
                    Return s
                Else
                    ' Throwing here only jumps to the empty Catch, so a registered path that is
                    ' not on disk falls through to the next view.
                    Throw New Exception("GetPowerMILLExecutablePath -> Registry library path not found on hard disc")
                End If
                End Using
            Catch ex As Exception
            End Try
            '       ****    32 BIT , RegistryView used for  dual use if running on 32 or 64 bit system      ***
            Try
                ' On a 64-bit OS the 32-bit view is tried only after the 64-bit view failed or
                ' returned a path that does not exist.
                Using baseKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry32)
                CurrentVersion = ReadRegistryString(baseKey, "SOFTWARE\Autodesk\Exec\PowerMill", "CurrentVersion")
                CurrentVersionName = ReadRegistryString(baseKey, "SOFTWARE\Autodesk\PowerMill\" & CurrentVersion, "Version Name")
                Dim s As String = ReadRegistryString(baseKey, "SOFTWARE\Autodesk\PowerMill\" & CurrentVersion, "ExecutablePath").Replace("\\", "\").Replace("//", "\")
                If File.Exists(s) Then
                    Return s
                Else
                    Throw New Exception("GetPowerMILLExecutablePath -> Registry library path not found on hard disc")
                End If
                End Using
            Catch exIn As Exception
            End Try
            '****************** 64 bit machine ends here **************************** 
        Else
            '****************** 32 bit machine starts here **************************** 
            '****    If 32 bit operating system then use 32 bit path anyway
            Try
                Using baseKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry32)
                CurrentVersion = ReadRegistryString(baseKey, "SOFTWARE\Autodesk\Exec\PowerMill", "CurrentVersion")
                CurrentVersionName = ReadRegistryString(baseKey, "SOFTWARE\Autodesk\PowerMill\" & CurrentVersion, "Version Name")
                Dim s As String = ReadRegistryString(baseKey, "SOFTWARE\Autodesk\PowerMill\" & CurrentVersion, "ExecutablePath").Replace("\\", "\").Replace("//", "\")
                If File.Exists(s) Then
                    Return s
                Else
                    Throw New Exception("GetPowerMILLExecutablePath -> Registry library path not found on hard disc")
                End If
                End Using
            Catch exIn As Exception
            End Try
        End If

        ' An empty string means no view gave an existing file, so callers must check for it.
        ' CurrentVersionName keeps whatever was last assigned, or the caller's value if no lookup
        ' reached it.
        Return ""
    End Function

    Private Shared Function ReadRegistryString(ByVal baseKey As Microsoft.Win32.RegistryKey, ByVal subKeyName As String, ByVal valueName As String) As String
        Using subKey As Microsoft.Win32.RegistryKey = baseKey.OpenSubKey(subKeyName, False)
            Return subKey.GetValue(valueName).ToString
        End Using
    End Function

    ''' <summary>
    ''' Simulates at a changed simulation speed.
    ''' </summary>
    ''' <param name="Speed">Speed value (speed will be set to this value).</param>
    ''' <remarks>Changes simulation speed.</remarks>
    Public Shared Sub SimulateSpeed(ByVal Speed As Int32)
        Pmill.EditParameter("Simulation.Speed", Speed)
    End Sub

    Public Shared Sub SimulatePlay(ByVal Mode As PowerMillRobot.SimulationPlayer.EnumSimulationPlayMode, ByVal DisplayGraphcs As Boolean, ByRef SimulationTime As String)
        SimulationTime = ""
        Dim Speed As String = "100"
        ' Fast mode forces speed 100 and turns off the movement event, and everything it changes
        ' is restored after the play. Other modes leave speed and events untouched.
        If Mode = PowerMillRobot.SimulationPlayer.EnumSimulationPlayMode.Fast Then
            '     Mode=Fast will intentionally turn off graphics rendering
            PowerMILLPlugIn.SubscribeToMachineToolMovementEvent(False)
            ' Graphics are locked only when DisplayGraphcs is False, but Fast mode always unlocks
            ' them afterwards.
            If DisplayGraphcs = False Then LockGraphics(True)
            ' The current speed is read as a string before being forced to 100 and is restored
            ' after the play. CInt throws if the stored value is not numeric.
            Speed = Pmill.GetParameterValueTerse("Simulation.Speed")
            SimulateSpeed(100)
        End If
        ' The clock is stopped, reset and restarted so that it times only the play. It is stopped
        ' again before printing, so the printed time ends when the play ends.
        Pmill.Execute("clock off quit")
        Pmill.Execute("clock reset quit")
        Pmill.Execute("clock on quit")
        ' IsSimulationPlaying and SimulationPlayMode are set before the play command and the flag
        ' is cleared after it returns, so code reading them during the play sees the current mode.
        PowerMillRobot.SimulationPlayer.IsSimulationPlaying = True
        PowerMillRobot.SimulationPlayer.SimulationPlayMode = Mode
        Pmill.Execute("SIMULATE PLAY")
        PowerMillRobot.SimulationPlayer.IsSimulationPlaying = False
        Pmill.Execute("clock off quit")
        SimulationTime = Pmill.ExecuteEx("clock print quit", True)
        If Mode = PowerMillRobot.SimulationPlayer.EnumSimulationPlayMode.Fast Then
            LockGraphics(False)
            ' Movement events are subscribed again only when UpdateOnMachineToolMovementEvent is
            ' set, so a configuration with the event off stays off.
            If PowerMillRobot.UpdateOnMachineToolMovementEvent Then PowerMILLPlugIn.SubscribeToMachineToolMovementEvent(True)
            ' Movement events were off during the fast play, so the panel is refreshed once with
            ' the final position.
            Functions.RefreshPRIwithCurrentPosition(Nothing)
            SimulateSpeed(CInt(Speed))
        End If
    End Sub

    Public Shared Sub SimulateToolpathNearestPoint(Optional ByVal sToolpathName As String = ";")
        ' An empty name does nothing, while the default ";" targets the active toolpath. The
        ' calculated check uses the active name, but the command passes ";".
        If sToolpathName = "" Then Exit Sub

        If sToolpathName.Trim = ";" Then
            If GlobalVariables.Pmill.IsToolpathCalculated(PowerMILLProject.ActiveToolpathName) Then
                GlobalVariables.Pmill.Execute("SIMULATE ATTACHTOPOINT ; NEAREST")
            End If
        Else
            If GlobalVariables.Pmill.IsToolpathCalculated(sToolpathName) Then
                GlobalVariables.Pmill.Execute("SIMULATE ATTACHTOPOINT '" & sToolpathName & "' NEAREST")
            End If

        End If
    End Sub
    ''' <summary>
    ''' Simulate this toolpathname.
    ''' </summary>
    ''' <param name="sToolpathName">Toolpath name.</param>
    ''' <returns>False if simulation has reported problems or cannot attach to starting point (toolpath or toolpath starting point does not exist) or if toolpath is not calculated.</returns>
    Public Shared Function SimulateToolPathAttach(ByVal sToolpathName As String, ByVal LockExternal As Boolean) As Boolean

        ' An uncalculated toolpath returns False before dialogs or priorities are touched, so
        ' nothing needs restoring on this path.
        If GlobalVariables.Pmill.IsToolpathCalculated(sToolpathName) = False Then
            Return False
        End If

        Dim PriorE1X As enumRobotAxisPriority, PriorE1Y As enumRobotAxisPriority, PriorE1Z As enumRobotAxisPriority, PriorE1A As enumRobotAxisPriority, PriorE1B As enumRobotAxisPriority, PriorE1C As enumRobotAxisPriority
        Dim PriorE2X As enumRobotAxisPriority, PriorE2Y As enumRobotAxisPriority, PriorE2Z As enumRobotAxisPriority, PriorE2A As enumRobotAxisPriority, PriorE2B As enumRobotAxisPriority, PriorE2C As enumRobotAxisPriority

        ' Dialogs and messages are off, so ExecuteEx returns any error as text and non-empty
        ' output means failure. They are turned back on before the result is checked, and every
        ' path from here on reaches that call.
        GlobalVariables.Pmill.DialogsAndMessagesOFF(True, False)

        'Temporary fix for RSL ... external priority one is drawn at the end of each motion block. Will require FIX in RSL.
        Dim bExtWasPr1 As Boolean = False
        ' The saved external priorities are put back further down only when this call returned
        ' True, so that return value decides whether the second restore-and-rerun happens.
        If GlobalVariables.Robot.E1.Exists And LockExternal = True Then bExtWasPr1 = Functions.SetExternalAxesSamePriority(enumRobotAxisPriority.IsLOW, PriorE1X, PriorE1Y, PriorE1Z, PriorE1A, PriorE1B, PriorE1C, PriorE2X, PriorE2Y, PriorE2Z, PriorE2A, PriorE2B, PriorE2C)

        Dim sResult As String = GlobalVariables.Pmill.ExecuteEx("SIMULATE TOOLPATH '" & sToolpathName & "'", True)

        If sResult.Trim <> "" Then
            Dim PriorXX As enumRobotAxisPriority, PriorXY As enumRobotAxisPriority, PriorXZ As enumRobotAxisPriority, PriorXA As enumRobotAxisPriority, PriorXB As enumRobotAxisPriority, PriorXC As enumRobotAxisPriority
            ' A failed first run is retried with every robot axis at the axis5 priority. The
            ' previous priorities come back through the ByRef arguments and are restored right
            ' after this retry.
            Functions.SetRobotAxesSamePriority(enumRobotAxisPriority.IsHIGH, PriorXX, PriorXY, PriorXZ, PriorXA, PriorXB, PriorXC)
            sResult = GlobalVariables.Pmill.ExecuteEx("SIMULATE TOOLPATH '" & sToolpathName & "'", True)
            Functions.SetRobotAxesPriority(PriorXX, PriorXY, PriorXZ, PriorXA, PriorXB, PriorXC)
            ' After the original priorities are back, the toolpath is simulated once more. sResult
            ' therefore reports the run under the restored settings, not the axis5 retry.
            If GlobalVariables.Robot.E1.Exists And LockExternal = True Then
                sResult = GlobalVariables.Pmill.ExecuteEx("SIMULATE TOOLPATH '" & sToolpathName & "'", True) 'Repeated to recover after an error ... May be needed owing to RSL error
            Else
                sResult = GlobalVariables.Pmill.ExecuteEx("SIMULATE TOOLPATH '" & sToolpathName & "'", True) 'Repeated to recover after an error ... May be needed owing to RSL error
            End If
        End If

        ' The external priorities are restored and the toolpath is rerun only when E1 exists,
        ' LockExternal was requested and the earlier call returned True. In that case sResult is
        ' overwritten by this rerun.
        If GlobalVariables.Robot.E1.Exists And LockExternal = True Then
            If bExtWasPr1 = True Then
                'End Temporary fix
                Call Functions.SetExternalAxesPriority(PriorE1X, PriorE1Y, PriorE1Z, PriorE1A, PriorE1B, PriorE1C, PriorE2X, PriorE2Y, PriorE2Z, PriorE2A, PriorE2B, PriorE2C)
                sResult = GlobalVariables.Pmill.ExecuteEx("SIMULATE TOOLPATH '" & sToolpathName & "'", True)
            End If
        End If

        ' Only Vector and Fixed get this extra retry. Those are the values set by
        ' SetToolWorkplaneVector and SetToolWorkplaneFixed. Failures under any other orientation
        ' mode are kept as they are.
        If sResult.Trim <> "" Then 'An error occured, try with the next tool axis constraint mode
            If GlobalVariables.oCurrentToolOrientationVectorConstraint = RobotSimulationLibrary.Enumerators.ToolConstraint.Vector Or _
                 GlobalVariables.oCurrentToolOrientationVectorConstraint = RobotSimulationLibrary.Enumerators.ToolConstraint.Fixed Then
                If GlobalVariables.oCurrentToolOrientationVectorConstraint = RobotSimulationLibrary.Enumerators.ToolConstraint.Vector Then
                    GlobalVariables.oRemote.OnToolWpVector_Click()
                ElseIf GlobalVariables.oCurrentToolOrientationVectorConstraint = RobotSimulationLibrary.Enumerators.ToolConstraint.Fixed Then
                    GlobalVariables.oRemote.OnToolWpFixed_Click()
                End If
                ' TrackBar.Value cannot be set above Maximum without an exception, so the
                ' tolerance is raised only while there is room. If the raised run still fails, the
                ' step is taken back, so a failed attempt leaves the tolerance unchanged. For
                ' example, with Value 3 and Maximum 5 it tries 4 and returns to 3 on failure.
                If GlobalVariables.oRemote.TrackAuxVarTol.Value < GlobalVariables.oRemote.TrackAuxVarTol.Maximum Then
                    GlobalVariables.oRemote.TrackAuxVarTol.Value += 1
                    sResult = GlobalVariables.Pmill.ExecuteEx("SIMULATE TOOLPATH '" & sToolpathName & "'", True) 'Repeated to recover after an error ... May be needed owing to RSL error
                    If sResult.Trim <> "" Then 'Reset tracking var tol
                        GlobalVariables.oRemote.TrackAuxVarTol.Value -= 1
                    End If
                Else
                    ' When the tolerance is already at Maximum, the toolpath is simulated once
                    ' more without any change.
                    sResult = GlobalVariables.Pmill.ExecuteEx("SIMULATE TOOLPATH '" & sToolpathName & "'", True) 'Repeated to recover after an error ... May be needed owing to RSL error
                End If
            End If
        End If

        'Locks are updated when brushes are undrawn (after each machining block). 
        '  We can't use them when the robots tries to reach a safe start point at 
        '  the beginning of the program. Thus we reset to locks after all. This will require FIX in RSL.
        GlobalVariables.Pmill.DialogsAndMessagesON(True, False)

        ' True only when the last attempt produced no output, whichever retry that was.
        If sResult.Trim = "" Then
            Return True
        End If

        ' On failure the simulation is issued once more with dialogs back on and its output not
        ' captured. The function still returns False.
        GlobalVariables.Pmill.Execute("SIMULATE TOOLPATH '" & sToolpathName & "'")
        Return False
    End Function

    ''' <summary>
    ''' Records player movements in the simulation file (.rec).
    ''' </summary>
    ''' <returns>False if the file cannot be created. True otherwise.</returns>
    Public Shared Function SimulateRecordON(ByVal sFileName As String) As Boolean
        GlobalVariables.Pmill.DialogsAndMessagesOFF(True, False)
        ' The file name is wrapped in double quotes so a path with spaces stays one argument.
        ' Dialogs are off so a failure comes back as text.
        Dim sResult As String = GlobalVariables.Pmill.ExecuteEx("SIMULATE RECORD ON """ & sFileName & """", True)
        GlobalVariables.Pmill.DialogsAndMessagesON(True, False)
        If sResult.Trim = "" Then
            Return True
        End If

        ' On failure, recording is stopped and started again without capturing output. The
        ' function returns False whatever that second attempt does.
        GlobalVariables.Pmill.Execute("SIMULATE RECORD OFF") 'Not sure it is required
        GlobalVariables.Pmill.Execute("SIMULATE RECORD ON """ & sFileName & """")
        Return False
    End Function

    ''' <summary>
    ''' Records player movements stops.
    ''' </summary>
    Public Shared Sub SimulateRecordOFF()
        GlobalVariables.Pmill.Execute("SIMULATE RECORD OFF")
    End Sub

    ''' <summary>
    ''' Select the output coordinate system for simulation.
    ''' </summary>
    ''' <param name="sWkpName">Empty string or workplane name.</param>
    Public Shared Sub SimulateOutputWorkplaneSelect(ByVal sWkpName As String)
        ' A whitespace-only name clears ModelLocation just as an empty one does. sWkpName must not
        ' be Nothing, because Trim would throw.
        If sWkpName.Trim = "" Then
            GlobalVariables.Pmill.EditParameter("SimulationState.ModelLocation", "")
            Exit Sub
        End If
        GlobalVariables.Pmill.EditParameter("SimulationState.ModelLocation", sWkpName)
    End Sub

    Public Shared Sub SetRTCP(ByVal Status As enumONOFF)
        Select Case Status
            Case enumONOFF.StatusON
                GlobalVariables.Pmill.Execute("SIMULATE JOG RTCP FULL")
            Case enumONOFF.StatusOFF
                GlobalVariables.Pmill.Execute("SIMULATE JOG RTCP NONE")
            ' Any value other than StatusON or StatusOFF leaves RTCP unchanged.
            Case Else
                'Nothing to do
        End Select
    End Sub

    Public Shared Sub DisplayToolWorkplane(ByVal DisplayIt As Boolean)
        If DisplayIt Then
            GlobalVariables.Pmill.Execute("SIMULATE TOOLWP DRAW")
            ' PRI_IsToolWorkplaneDisplayed mirrors the drawn state, so every change of the tool
            ' workplane display should go through here.
            PowerMILLProject.PRI_IsToolWorkplaneDisplayed = True
            Exit Sub
        End If
        GlobalVariables.Pmill.Execute("SIMULATE TOOLWP NODRAW")
        PowerMILLProject.PRI_IsToolWorkplaneDisplayed = False
    End Sub

    Public Shared Sub LockGraphics(ByVal Lock As Boolean)
        If Lock Then
            GlobalVariables.Pmill.Execute("Graphics lock")
            Exit Sub
        End If
        GlobalVariables.Pmill.Execute("Graphics unlock")
    End Sub

    Public Shared Sub DisplayOrientationVectors(ByVal Display As Boolean)
        If Display Then
            GlobalVariables.Pmill.Execute("EDIT TPATTRIBUTE ; ORIENTATIONS ON")
            Exit Sub
        End If
        GlobalVariables.Pmill.Execute("EDIT TPATTRIBUTE ; ORIENTATIONS OFF")
    End Sub
    Public Shared Sub DisplayRobot(ByVal DisplayIt As Boolean)
        If DisplayIt Then
            GlobalVariables.Pmill.Execute("DRAW MACHINETOOL ;")
            ' Both panels' draw buttons are updated together so their icons match the machine tool
            ' display.
            GlobalVariables.oLibrary.ButDrawMachineTool.Image = My.Resources.resIcon.DisplayRobot32
            GlobalVariables.oRobotCell.ButDrawMachineTool.Image = My.Resources.resIcon.DisplayRobot32
            Exit Sub
        End If
        GlobalVariables.Pmill.Execute("UNDRAW MACHINETOOL ;")
        GlobalVariables.oLibrary.ButDrawMachineTool.Image = My.Resources.resIcon.HideRobot32
        GlobalVariables.oRobotCell.ButDrawMachineTool.Image = My.Resources.resIcon.HideRobot32
    End Sub
    Public Shared Sub SetAuxVarAngle(ByVal Angle As Double)
        ' The aux var angle is stored as the orientation-vector angular tolerance.
        SetSimulationStateToolControlOrientationVectorAngularTolerance(Angle)

    End Sub
    Public Shared Sub SetSimulationStateToolControlOrientationVectorMode(ByVal Mode As SimulationStateToolControlOrientationVectorMode)
        GlobalVariables.Pmill.EditParameter("SimulationState.ToolControl.OrientationVector.Mode", Mode.ToString())
    End Sub

    Public Shared Sub SetSimulationStateToolControlOrientationVectorSpace(ByVal Space As SimulationStateToolControlOrientationVectorSpace)
        GlobalVariables.Pmill.EditParameter("SimulationState.ToolControl.OrientationVector.Space", Space.ToString())
    End Sub

    Public Shared Sub SetSimulationStateToolControlOrientationVectorReferenceVector(ByVal oVector As Vector)
        ' The three components are written as separate parameter edits, so the reference vector is
        ' only complete after the last one. It is passed through without normalising.
        GlobalVariables.Pmill.EditParameter("SimulationState.ToolControl.OrientationVector.ReferenceVector[0]", oVector.X)
        GlobalVariables.Pmill.EditParameter("SimulationState.ToolControl.OrientationVector.ReferenceVector[1]", oVector.Y)
        GlobalVariables.Pmill.EditParameter("SimulationState.ToolControl.OrientationVector.ReferenceVector[2]", oVector.Z)
    End Sub

    Public Shared Sub SetSimulationStateToolControlOrientationVectorReferencePoint(ByVal oPoint As Point)
        GlobalVariables.Pmill.EditParameter("SimulationState.ToolControl.OrientationVector.ReferencePoint[0]", oPoint.X)
        GlobalVariables.Pmill.EditParameter("SimulationState.ToolControl.OrientationVector.ReferencePoint[1]", oPoint.Y)
        GlobalVariables.Pmill.EditParameter("SimulationState.ToolControl.OrientationVector.ReferencePoint[2]", oPoint.Z)
    End Sub

    Public Shared Sub SetSimulationStateToolControlOrientationVectorOffsetAngle(ByVal Angle As Double)
        GlobalVariables.Pmill.EditParameter("SimulationState.ToolControl.OrientationVector.OffsetAngle", Angle)
    End Sub

    Public Shared Sub SetSimulationStateToolControlOrientationVectorAngularTolerance(ByVal Angle As Double)
        GlobalVariables.Pmill.EditParameter("SimulationState.ToolControl.OrientationVector.AngularTolerance", Angle)
    End Sub

    Public Shared Sub SetSimulationStateToolControlToolAxisConstraintMode(ByVal Mode As SimulationStateToolControlToolAxisConstraintMode)
        GlobalVariables.Pmill.EditParameter("SimulationState.ToolControl.ToolAxisConstraint.Mode", Mode.ToString())
    End Sub

    Public Shared Sub SetSimulationStateToolControlToolAxisConstraintReferenceVector(ByVal oVector As Vector)
        GlobalVariables.Pmill.EditParameter("SimulationState.ToolControl.ToolAxisConstraint.ReferenceVector[0]", oVector.X)
        GlobalVariables.Pmill.EditParameter("SimulationState.ToolControl.ToolAxisConstraint.ReferenceVector[1]", oVector.Y)
        GlobalVariables.Pmill.EditParameter("SimulationState.ToolControl.ToolAxisConstraint.ReferenceVector[2]", oVector.Z)
    End Sub

    Public Shared Sub SetToolWorkplaneFree()
        SetSimulationStateToolControlOrientationVectorMode(SimulationStateToolControlOrientationVectorMode.uncontrolled)
        GlobalVariables.oRemote.ButToolWpFree.Image = My.Resources.resIcon.Free32x40ON_1
        GlobalVariables.oRemote.ButToolWpFollow.Image = My.Resources.resIcon.Follow32x40OFF_2
        GlobalVariables.oRemote.ButToolWpVector.Image = My.Resources.resIcon.Vector32x40OFF_2
        GlobalVariables.oRemote.ButToolWpOrientationVector.Image = My.Resources.resIcon.OrientationVector32x40OFF_2
        GlobalVariables.oRemote.CboToolpathMachineSpace.Enabled = False
        GlobalVariables.oRemote.TxtToolWpAxisI.Enabled = False
        GlobalVariables.oRemote.TxtToolWpAxisJ.Enabled = False
        GlobalVariables.oRemote.TxtToolWpAxisK.Enabled = False
        GlobalVariables.oRemote.TxtToolWpYawAngle.Enabled = False
        GlobalVariables.oRemote.TrackAuxVarTol.Enabled = False
        ' Free is stored for free mode. SimulateToolPathAttach retries only for Vector and
        ' Fixed, so free mode gets no tolerance retry, and its tolerance bar is disabled.
        GlobalVariables.oCurrentToolOrientationVectorConstraint = RobotSimulationLibrary.Enumerators.ToolConstraint.Free
    End Sub

    Public Shared Sub SetToolWorkplaneGiven()
        SetSimulationStateToolControlOrientationVectorMode(SimulationStateToolControlOrientationVectorMode.as_set_on_toolpath)
        GlobalVariables.oRemote.ButToolWpFree.Image = My.Resources.resIcon.Free32x40OFF_2
        GlobalVariables.oRemote.ButToolWpFollow.Image = My.Resources.resIcon.Follow32x40OFF_2
        GlobalVariables.oRemote.ButToolWpVector.Image = My.Resources.resIcon.Vector32x40OFF_2
        GlobalVariables.oRemote.ButToolWpOrientationVector.Image = My.Resources.resIcon.OrientationVector32x40ON_1
        GlobalVariables.oRemote.CboToolpathMachineSpace.Enabled = False
        GlobalVariables.oRemote.TxtToolWpAxisI.Enabled = False
        GlobalVariables.oRemote.TxtToolWpAxisJ.Enabled = False
        GlobalVariables.oRemote.TxtToolWpAxisK.Enabled = False
        GlobalVariables.oRemote.TxtToolWpYawAngle.Enabled = False
        GlobalVariables.oRemote.TrackAuxVarTol.Enabled = True
        ' Given is stored for the as-set-on-toolpath mode, and its tolerance bar stays enabled.
        GlobalVariables.oCurrentToolOrientationVectorConstraint = RobotSimulationLibrary.Enumerators.ToolConstraint.Given
    End Sub

    Public Shared Sub SetToolWorkplaneFollow(ByVal Angle As Double)
        ' The offset angle is written before the mode, so follow mode starts with the new angle.
        ' Only the yaw box and tolerance bar are enabled.
        SetSimulationStateToolControlOrientationVectorOffsetAngle(Angle)
        SetSimulationStateToolControlOrientationVectorMode(SimulationStateToolControlOrientationVectorMode.follow_toolpath)
        GlobalVariables.oRemote.ButToolWpFree.Image = My.Resources.resIcon.Free32x40OFF_2
        GlobalVariables.oRemote.ButToolWpFollow.Image = My.Resources.resIcon.Follow32x40ON_1
        GlobalVariables.oRemote.ButToolWpVector.Image = My.Resources.resIcon.Vector32x40OFF_2
        GlobalVariables.oRemote.ButToolWpOrientationVector.Image = My.Resources.resIcon.OrientationVector32x40OFF_2
        GlobalVariables.oRemote.CboToolpathMachineSpace.Enabled = False
        GlobalVariables.oRemote.TxtToolWpAxisI.Enabled = False
        GlobalVariables.oRemote.TxtToolWpAxisJ.Enabled = False
        GlobalVariables.oRemote.TxtToolWpAxisK.Enabled = False
        GlobalVariables.oRemote.TxtToolWpYawAngle.Enabled = True
        GlobalVariables.oRemote.TrackAuxVarTol.Enabled = True
        GlobalVariables.oCurrentToolOrientationVectorConstraint = RobotSimulationLibrary.Enumerators.ToolConstraint.Follow
    End Sub

    Public Shared Sub SetToolWorkplaneVector(ByVal VectorI As Double, ByVal VectorJ As Double, ByVal VectorK As Double)
        ' Space and reference vector are written before the mode, so fixed_vector starts with its
        ' new reference in place. Vector marks toolpath space.
        SetSimulationStateToolControlOrientationVectorSpace(SimulationStateToolControlOrientationVectorSpace.toolpath)
        SetSimulationStateToolControlOrientationVectorReferenceVector(New Vector(VectorI, VectorJ, VectorK))
        SetSimulationStateToolControlOrientationVectorMode(SimulationStateToolControlOrientationVectorMode.fixed_vector)
        GlobalVariables.oRemote.ButToolWpFree.Image = My.Resources.resIcon.Free32x40OFF_2
        GlobalVariables.oRemote.ButToolWpFollow.Image = My.Resources.resIcon.Follow32x40OFF_2
        GlobalVariables.oRemote.ButToolWpVector.Image = My.Resources.resIcon.Vector32x40ON_1
        GlobalVariables.oRemote.ButToolWpOrientationVector.Image = My.Resources.resIcon.OrientationVector32x40OFF_2
        GlobalVariables.oRemote.CboToolpathMachineSpace.Enabled = True
        GlobalVariables.oRemote.TxtToolWpAxisI.Enabled = True
        GlobalVariables.oRemote.TxtToolWpAxisJ.Enabled = True
        GlobalVariables.oRemote.TxtToolWpAxisK.Enabled = True
        GlobalVariables.oRemote.TxtToolWpYawAngle.Enabled = False
        GlobalVariables.oRemote.TrackAuxVarTol.Enabled = True
        GlobalVariables.oCurrentToolOrientationVectorConstraint = RobotSimulationLibrary.Enumerators.ToolConstraint.Vector
    End Sub

    Public Shared Sub SetToolWorkplaneFixed(ByVal VectorI As Double, ByVal VectorJ As Double, ByVal VectorK As Double)
        'REM SVAR_ERROR is thrown irrespective of the set constraint when the axis vector is expressed in a given space and the axis setting violates a joint constraint on the robot
        SetSimulationStateToolControlOrientationVectorSpace(SimulationStateToolControlOrientationVectorSpace.machine)
        SetSimulationStateToolControlOrientationVectorReferenceVector(New Vector(VectorI, VectorJ, VectorK))
        SetSimulationStateToolControlOrientationVectorMode(SimulationStateToolControlOrientationVectorMode.fixed_vector)
        GlobalVariables.oRemote.ButToolWpFree.Image = My.Resources.resIcon.Free32x40OFF_2
        GlobalVariables.oRemote.ButToolWpFollow.Image = My.Resources.resIcon.Follow32x40OFF_2
        GlobalVariables.oRemote.ButToolWpVector.Image = My.Resources.resIcon.Vector32x40ON_1
        GlobalVariables.oRemote.ButToolWpOrientationVector.Image = My.Resources.resIcon.OrientationVector32x40OFF_2
        GlobalVariables.oRemote.CboToolpathMachineSpace.Enabled = True
        GlobalVariables.oRemote.TxtToolWpAxisI.Enabled = True
        GlobalVariables.oRemote.TxtToolWpAxisJ.Enabled = True
        GlobalVariables.oRemote.TxtToolWpAxisK.Enabled = True
        GlobalVariables.oRemote.TxtToolWpYawAngle.Enabled = False
        GlobalVariables.oRemote.TrackAuxVarTol.Enabled = True
        GlobalVariables.oCurrentToolOrientationVectorConstraint = RobotSimulationLibrary.Enumerators.ToolConstraint.Fixed
    End Sub
    ''' <summary>
    ''' For speed of code execution, assumes that current constraint was not toolaxis
    ''' </summary>
    Public Shared Sub SimulateToolDirectionNone()
        ' None is stored for the unconstrained tool axis. All plane radio buttons and axis
        ' boxes are disabled, since this mode uses no reference.
        SetSimulationStateToolControlToolAxisConstraintMode(SimulationStateToolControlToolAxisConstraintMode.unconstrained)
        GlobalVariables.oRemote.ButToolAxisFree.Image = My.Resources.resIcon.Free32x40ON_1
        GlobalVariables.oRemote.ButToolAxisVector.Image = My.Resources.resIcon.Vector32x40OFF_2
        GlobalVariables.oRemote.ButToolAxisPlane.Image = My.Resources.resIcon.ToolAxisPlane32x40OFF_1
        GlobalVariables.oRemote.RadXY.Enabled = False
        GlobalVariables.oRemote.RadYZ.Enabled = False
        GlobalVariables.oRemote.RadZX.Enabled = False
        GlobalVariables.oRemote.RadOther.Enabled = False
        GlobalVariables.oRemote.TxtToolAxisAxisI.Enabled = False
        GlobalVariables.oRemote.TxtToolAxisAxisJ.Enabled = False
        GlobalVariables.oRemote.TxtToolAxisAxisK.Enabled = False
        GlobalVariables.oCurrentToolAxisConstraint = RobotSimulationLibrary.Enumerators.ToolAxisConstraint.None
    End Sub

    Public Shared Sub SimulateToolDirectionVector(ByVal I As Double, ByVal J As Double, ByVal K As Double)
        ' The reference vector is written before the direction mode is switched on. The stored
        ' Direction marks the vector constraint, and None marks the unconstrained one.
        SetSimulationStateToolControlToolAxisConstraintReferenceVector(New Vector(I, J, K))
        SetSimulationStateToolControlToolAxisConstraintMode(SimulationStateToolControlToolAxisConstraintMode.direction)
        GlobalVariables.oRemote.ButToolAxisFree.Image = My.Resources.resIcon.Free32x40OFF_2
        GlobalVariables.oRemote.ButToolAxisVector.Image = My.Resources.resIcon.Vector32x40ON_1
        GlobalVariables.oRemote.ButToolAxisPlane.Image = My.Resources.resIcon.ToolAxisPlane32x40OFF_1
        GlobalVariables.oRemote.RadXY.Enabled = False
        GlobalVariables.oRemote.RadYZ.Enabled = False
        GlobalVariables.oRemote.RadZX.Enabled = False
        GlobalVariables.oRemote.RadOther.Enabled = False
        GlobalVariables.oRemote.TxtToolAxisAxisI.Enabled = True
        GlobalVariables.oRemote.TxtToolAxisAxisJ.Enabled = True
        GlobalVariables.oRemote.TxtToolAxisAxisK.Enabled = True
        GlobalVariables.oCurrentToolAxisConstraint = RobotSimulationLibrary.Enumerators.ToolAxisConstraint.Direction
    End Sub
End Class
