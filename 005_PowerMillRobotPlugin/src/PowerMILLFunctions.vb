' Pushes robot settings from the plugin into the host and reads toolpath, tool, machine-tool and
' simulation values back, all as shared helpers of PowerMILLFun. The setters edit host parameters
' through GlobalVariables.Pmill. They then mirror the same values into GlobalVariables.Robot or
' PowerMillRobot.SimulationPlayer, and into the RobotAxisControl items in
' GlobalVariables.oRemote.PnlSimulation, so host, model and panel stay in step. The plugin keeps
' lengths in millimetres and converts linear values to inches only when sending them to a project
' whose Units are Imperial. The per-toolpath getters check that the named entity exists and return
' a fallback value instead of querying a missing one.
Option Strict On

Partial Class PowerMILLFun

    ''' <summary>
    ''' Works in three passes over one joint. First, the slider whose Joint matches receives the
    ''' requested value, and Value is replaced by what the slider then holds. Second, that value is
    ''' written to the host and stored as UserDefineMin or UserDefineMax. Third, the slider with the
    ''' same axis Address is reloaded from the stored user limits, and its label is coloured to show
    ''' whether they differ from the axis defaults.
    ''' </summary>
    Public Shared Sub SetRobotAxisLimit(ByVal Joint As RobotSimulationLibrary.Enumerators.Joint, ByVal LimitType As RobotSimulationLibrary.Enumerators.RobotAxisLimit, _
                                        ByVal Value As Double)
        ' Robot is checked before Axis(Joint) is read, and the Exists check keeps an absent joint
        ' away from any control or host edit.
        If GlobalVariables.Robot Is Nothing Then Exit Sub
        If GlobalVariables.Robot.Axis(Joint).Exists = False Then Exit Sub
        ' Limits are not applied when there is no robot, the joint is absent, or the solver is
        ' Unknown.
        If GlobalVariables.Robot.Configuration.Solver = RobotSimulationLibrary.Enumerators.Solver.Unknown Then Exit Sub
#Region " Update User Interface "
        ' This pass finds the slider by Joint, while the final pass finds it by Address. Only the
        ' first matching control is changed, because of the Exit For.
        For Each ctrl As System.Windows.Forms.Control In GlobalVariables.oRemote.PnlSimulation.Controls
            If ctrl.GetType Is GetType(RobotAxisControl) = True Then
                If (CType(ctrl, RobotAxisControl).Joint = Joint) Then

                    Select Case LimitType
                        Case RobotSimulationLibrary.Enumerators.RobotAxisLimit.Min
                            ' CInt rounds to the nearest whole number, with halves going to even,
                            ' so 12.6 becomes 13 and 12.5 becomes 12. Reading Minimum back means
                            ' the host and UserDefineMin receive the whole number the control
                            ' holds, not the raw input.
                            CType(ctrl, RobotAxisControl).Minimum = CInt(Value)
                            Value = CType(ctrl, RobotAxisControl).Minimum
                        Case RobotSimulationLibrary.Enumerators.RobotAxisLimit.Max
                            ' As with Minimum, Value becomes the control's whole-number Maximum
                            ' before it reaches the host and UserDefineMax.
                            CType(ctrl, RobotAxisControl).Maximum = CInt(Value)
                            Value = CType(ctrl, RobotAxisControl).Maximum
                        Case RobotSimulationLibrary.Enumerators.RobotAxisLimit.AsMTD, RobotSimulationLibrary.Enumerators.RobotAxisLimit.UnSet
                            ' A reset (AsMTD or UnSet) restores both bounds of the control to the axis Min
                            ' and Max.
                            CType(ctrl, RobotAxisControl).Minimum = CInt(GlobalVariables.Robot.Axis(Joint).Min)
                            CType(ctrl, RobotAxisControl).Maximum = CInt(GlobalVariables.Robot.Axis(Joint).Max)
                    End Select
                    Exit For
                End If
            End If
        Next
#End Region

        ' The host edit happens before the user field is assigned, so if the edit throws,
        ' UserDefineMin and UserDefineMax keep their previous values.
        Select Case LimitType
            Case RobotSimulationLibrary.Enumerators.RobotAxisLimit.Min
                Dim dValue As Double = Value
                ' Only linear axes are converted, and only in an Imperial project. A rotary axis
                ' is sent unchanged in either unit system, and UserDefineMin always keeps the
                ' unconverted millimetre value used by the slider.
                If PowerMILLProject.Units = PowerMILLAutomation.enumUnit.Imperial Then
                    If GlobalVariables.Robot.Axis(Joint).AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                        dValue = RobotSimulationLibrary.MathTools.MmToInch(Value)
                    End If
                End If
                ' ControlInformation.Min is edited on the machine axis identified by the axis
                ' Address, not by the joint enum.
                GlobalVariables.Pmill.EditMachineAxisParameter(GlobalVariables.Robot.Axis(Joint).Address, "ControlInformation.Min", dValue)
                GlobalVariables.Robot.Axis(Joint).UserDefineMin = Value

            Case RobotSimulationLibrary.Enumerators.RobotAxisLimit.Max
                Dim dValue As Double = Value
                ' Same unit handling as the Min case: a linear Max is converted for an Imperial
                ' host, while the stored UserDefineMax stays in millimetres.
                If PowerMILLProject.Units = PowerMILLAutomation.enumUnit.Imperial Then
                    If GlobalVariables.Robot.Axis(Joint).AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
                        dValue = RobotSimulationLibrary.MathTools.MmToInch(Value)
                    End If
                End If
                GlobalVariables.Pmill.EditMachineAxisParameter(GlobalVariables.Robot.Axis(Joint).Address, "ControlInformation.Max", dValue)
                GlobalVariables.Robot.Axis(Joint).UserDefineMax = Value

            ' A reset (AsMTD or UnSet) writes both Min and Max back to the host and the user
            ' fields.
            Case RobotSimulationLibrary.Enumerators.RobotAxisLimit.AsMTD, RobotSimulationLibrary.Enumerators.RobotAxisLimit.UnSet
                ' The reset copies the axis Min and Max into both the host and the user fields.
                ' This makes the equality test in the final pass true, so a reset always ends with
                ' the defaults.
                GlobalVariables.Pmill.EditMachineAxisParameter(GlobalVariables.Robot.Axis(Joint).Address, "ControlInformation.Min", GlobalVariables.Robot.Axis(Joint).Min)
                GlobalVariables.Robot.Axis(Joint).UserDefineMin = GlobalVariables.Robot.Axis(Joint).Min
                GlobalVariables.Pmill.EditMachineAxisParameter(GlobalVariables.Robot.Axis(Joint).Address, "ControlInformation.Max", GlobalVariables.Robot.Axis(Joint).Max)
                GlobalVariables.Robot.Axis(Joint).UserDefineMax = GlobalVariables.Robot.Axis(Joint).Max
        End Select
        ' Final pass: both bounds are set from the stored user limits. After a reset this gives
        ' the axis Min and Max, and after a Min or Max edit the unchanged bound is reapplied as it
        ' was.
        For Each ctrl As System.Windows.Forms.Control In GlobalVariables.oRemote.PnlSimulation.Controls
            If ctrl.GetType Is GetType(RobotAxisControl) = True Then
                If CType(ctrl, RobotAxisControl).Address = GlobalVariables.Robot.Axis(Joint).Address Then
                    CType(ctrl, RobotAxisControl).Minimum = CInt(GlobalVariables.Robot.Axis(Joint).UserDefineMin)
                    CType(ctrl, RobotAxisControl).Maximum = CInt(GlobalVariables.Robot.Axis(Joint).UserDefineMax)
                    ' Gray marks limits at their defaults and Firebrick marks limits that differ.
                    ' For example, with axis limits -180 and 180, setting Max to 170 gives
                    ' Firebrick, and setting it back to 180 gives Gray because both user limits
                    ' again equal the defaults.
                    If LimitType = RobotSimulationLibrary.Enumerators.RobotAxisLimit.AsMTD OrElse LimitType = RobotSimulationLibrary.Enumerators.RobotAxisLimit.UnSet Then
                        CType(ctrl, RobotAxisControl).LabLimits.ForeColor = System.Drawing.Color.Gray
                    Else
                        If GlobalVariables.Robot.Axis(Joint).UserDefineMin = GlobalVariables.Robot.Axis(Joint).Min AndAlso
                           GlobalVariables.Robot.Axis(Joint).UserDefineMax = GlobalVariables.Robot.Axis(Joint).Max Then
                            CType(ctrl, RobotAxisControl).LabLimits.ForeColor = System.Drawing.Color.Gray
                        Else
                            CType(ctrl, RobotAxisControl).LabLimits.ForeColor = System.Drawing.Color.Firebrick
                        End If
                    End If
                    ' Called after the bounds and colour are set, so the limits label shows the
                    ' final values.
                    CType(ctrl, RobotAxisControl).UpdateMinMaxLimitsDisplay()
                    Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the table attach point as a position X, Y, Z plus the triples I, J, K and U, V, W,
    ''' which default to (0,0,1) and (1,0,0). Only the position is converted to inches for an
    ''' Imperial host; the six other values are sent as given. The simulation player then receives a
    ''' fresh TableAttachPoint holding the unconverted values.
    ''' </summary>
    Public Shared Sub SetRobotTableAttachPoint(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, Optional ByVal I As Double = 0.0, Optional ByVal J As Double = 0.0, _
                                               Optional ByVal K As Double = 1.0, Optional ByVal U As Double = 1.0, Optional ByVal V As Double = 0.0, Optional ByVal W As Double = 0.0)
        ' Nothing changes unless the robot file name is non-empty and a machine tool with that
        ' name exists in the host. That machine tool is then activated, because the following
        ' EditParameter calls name only the MachineTool type and not an entity.
        If GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.MachineTool, GlobalVariables.Robot.FileName) = True AndAlso GlobalVariables.Robot.FileName <> "" Then
            GlobalVariables.Pmill.Execute("ACTIVATE MachineTool '" & GlobalVariables.Robot.FileName & "'")
            ' Graphics stay locked for the whole set of nine edits and are unlocked before the
            ' simulation player is updated.
            LockGraphics(True)
            If PowerMILLProject.Units = PowerMILLAutomation.enumUnit.Imperial Then
                GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "TableAttachPoint.X", RobotSimulationLibrary.MathTools.MmToInch(X))
                GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "TableAttachPoint.Y", RobotSimulationLibrary.MathTools.MmToInch(Y))
                GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "TableAttachPoint.Z", RobotSimulationLibrary.MathTools.MmToInch(Z))
            Else
                GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "TableAttachPoint.X", X)
                GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "TableAttachPoint.Y", Y)
                GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "TableAttachPoint.Z", Z)
            End If
            GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "TableAttachPoint.I", I)
            GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "TableAttachPoint.J", J)
            GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "TableAttachPoint.K", K)
            GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "TableAttachPoint.U", U)
            GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "TableAttachPoint.V", V)
            GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "TableAttachPoint.W", W)
            LockGraphics(False)
            ' A new object replaces the player's attach point instead of changing the old one in
            ' place, so fields not assigned here take the type's defaults.
            PowerMillRobot.SimulationPlayer.TableAttachPoint = New RobotSimulationLibrary.MachineToolDefinition.TableAttachPoint
            PowerMillRobot.SimulationPlayer.TableAttachPoint.X = X
            PowerMillRobot.SimulationPlayer.TableAttachPoint.Y = Y
            PowerMillRobot.SimulationPlayer.TableAttachPoint.Z = Z
            PowerMillRobot.SimulationPlayer.TableAttachPoint.I = I
            PowerMillRobot.SimulationPlayer.TableAttachPoint.J = J
            PowerMillRobot.SimulationPlayer.TableAttachPoint.K = K
            PowerMillRobot.SimulationPlayer.TableAttachPoint.U = U
            PowerMillRobot.SimulationPlayer.TableAttachPoint.V = V
            PowerMillRobot.SimulationPlayer.TableAttachPoint.W = W
        End If
    End Sub

    ''' <summary>
    ''' Unpacks a HeadAttachPoint into the full overload. A Nothing argument is ignored instead of
    ''' raising an error.
    ''' </summary>
    Public Shared Sub SetRobotHeadAttachPoint(ByVal HeadAttachPoint As RobotSimulationLibrary.MachineToolDefinition.HeadAttachPoint)
        If HeadAttachPoint Is Nothing Then Exit Sub
        SetRobotHeadAttachPoint(HeadAttachPoint.X, HeadAttachPoint.Y, HeadAttachPoint.Z, HeadAttachPoint.I, HeadAttachPoint.J, HeadAttachPoint.K, HeadAttachPoint.U, HeadAttachPoint.V, HeadAttachPoint.W)
    End Sub

    ''' <summary>
    ''' Unlike the table version, this requires I, J and K, and only U, V and W have defaults. The
    ''' guard checks that the host's active machine tool name is non-empty and exists, and the robot
    ''' file name is checked separately before that machine tool is activated.
    ''' </summary>
    Public Shared Sub SetRobotHeadAttachPoint(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal I As Double, ByVal J As Double, ByVal K As Double, Optional ByVal U As Double = 1.0, Optional ByVal V As Double = 0.0, Optional ByVal W As Double = 0.0)
        If GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.MachineTool, PowerMILLProject.ActiveMachineToolName) = True AndAlso _
            PowerMILLProject.ActiveMachineToolName <> "" Then

            If GlobalVariables.Robot.FileName <> "" Then
                GlobalVariables.Pmill.Execute("ACTIVATE MachineTool '" & GlobalVariables.Robot.FileName & "'")
                Dim bTracing As Boolean = False
                ' The trace state is read once before editing. Trace is switched off during the
                ' edits and switched back on afterwards only if it was on, and this happens before
                ' graphics are unlocked.
                If PowerMILLProject.PRI_IsTraceOn = True Then
                    SimulateTrace(enumONOFF.StatusOFF)
                    bTracing = True
                End If
                LockGraphics(True)
                ' As with the table point, only X, Y and Z are converted for an Imperial host, and
                ' the player below keeps the millimetre values.
                If PowerMILLProject.Units = PowerMILLAutomation.enumUnit.Imperial Then
                    GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "HeadAttachPoint.X", RobotSimulationLibrary.MathTools.MmToInch(X))
                    GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "HeadAttachPoint.Y", RobotSimulationLibrary.MathTools.MmToInch(Y))
                    GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "HeadAttachPoint.Z", RobotSimulationLibrary.MathTools.MmToInch(Z))
                Else
                    GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "HeadAttachPoint.X", X)
                    GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "HeadAttachPoint.Y", Y)
                    GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "HeadAttachPoint.Z", Z)
                End If
                GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "HeadAttachPoint.I", I)
                GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "HeadAttachPoint.J", J)
                GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "HeadAttachPoint.K", K)
                GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "HeadAttachPoint.U", U)
                GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "HeadAttachPoint.V", V)
                GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "HeadAttachPoint.W", W)
                If bTracing = True Then
                    SimulateTrace(enumONOFF.StatusON)
                End If
                LockGraphics(False)
                PowerMillRobot.SimulationPlayer.HeadAttachPoint = New RobotSimulationLibrary.MachineToolDefinition.HeadAttachPoint
                PowerMillRobot.SimulationPlayer.HeadAttachPoint.X = X
                PowerMillRobot.SimulationPlayer.HeadAttachPoint.Y = Y
                PowerMillRobot.SimulationPlayer.HeadAttachPoint.Z = Z
                PowerMillRobot.SimulationPlayer.HeadAttachPoint.I = I
                PowerMillRobot.SimulationPlayer.HeadAttachPoint.J = J
                PowerMillRobot.SimulationPlayer.HeadAttachPoint.K = K
                PowerMillRobot.SimulationPlayer.HeadAttachPoint.U = U
                PowerMillRobot.SimulationPlayer.HeadAttachPoint.V = V
                PowerMillRobot.SimulationPlayer.HeadAttachPoint.W = W
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the points query with dialogs and messages suppressed, then splits the reply on '=' and
    ''' scans the pieces from last to first. It returns the first non-empty numeric piece it finds.
    ''' For example, "Points = 1500" splits into "Points " and " 1500", giving 1500. A reply with no
    ''' numeric piece returns 0.0.
    ''' </summary>
    Public Shared Function GetActiveToolpathPointsNumber() As Double
        Dim dNumPointSim As Double
        Dim tString As String
        ' Dialogs and messages are switched off only around this one command and are restored
        ' straight after it, before the reply is parsed.
        GlobalVariables.Pmill.DialogsAndMessagesOFF(True, False)
        tString = GlobalVariables.Pmill.ExecuteEx("EDIT TOOLPATH NUM_POINTS", True)
        GlobalVariables.Pmill.DialogsAndMessagesON(True, False)
        Dim str As String = tString
        Dim strArr As String() = str.Split(New Char() {CChar("=")})
        Dim count As Int32 = 0
        For count = strArr.Length - 1 To 0 Step -1
            Dim Tstr As String
            Tstr = strArr(count).Trim
            If Tstr <> "" Then
                If IsNumeric(Tstr) Then
                    dNumPointSim = Convert.ToDouble(Tstr, GlobalVariables._nfi)
                    Return dNumPointSim
                End If
            End If
        Next
        Return 0.0
    End Function

    ''' <summary>
    ''' Maps the requested priority to a host keyword, writes it to the axis's
    ''' ControlInformation.Priority, records the enum value as UserDefinedPriority and shows it on
    ''' the slider with the matching Address. Each early exit leaves the host, the model and the
    ''' panel untouched.
    ''' </summary>
    Public Shared Sub SetRobotAxisPriority(ByVal Joint As RobotSimulationLibrary.Enumerators.Joint, ByVal Priority As RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority)
        If GlobalVariables.Robot Is Nothing Then Exit Sub
        If GlobalVariables.Robot.Axis(Joint).Exists = False Then Exit Sub
        ' NotDefine and the Unknown solver leave the priority untouched.
        If Priority = RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.NotDefine Then Exit Sub
        If GlobalVariables.Robot.Configuration.Solver = RobotSimulationLibrary.Enumerators.Solver.Unknown Then Exit Sub

        ' Every case that reaches the host edit overwrites this initial keyword. A value without a
        ' case exits through Case Else before anything is written.
        Dim PriorityString As String = "auto_priority"
        Select Case Priority
            Case RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsLOW
                PriorityString = "low_priority"
            Case RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsMEDIUM
                PriorityString = "medium_priority"
            Case RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsHIGH
                PriorityString = "high_priority"
            Case RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsAUTO
                PriorityString = "auto_priority"
            Case RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.IsSTATIC
                PriorityString = "static_priority"
            Case RobotSimulationLibrary.MachineToolDefinition.enumRobotAxisPriority.AsMTD
                ' Re-enters with the axis's stored Priority. If that is NotDefine it returns at
                ' the guard; any value without a case changes nothing.
                SetRobotAxisPriority(Joint, GlobalVariables.Robot.Axis(Joint).Priority)
                Exit Sub
            Case Else
                Exit Sub
        End Select
        ' The host edit happens before UserDefinedPriority is set, so a failed edit leaves the
        ' stored priority as it was.
        GlobalVariables.Pmill.EditMachineAxisParameter(GlobalVariables.Robot.Axis(Joint).Address, "ControlInformation.Priority", PriorityString)
        GlobalVariables.Robot.Axis(Joint).UserDefinedPriority = Priority

        ' The slider is matched by axis Address, and only the first match is updated.
        For Each ctrl As System.Windows.Forms.Control In GlobalVariables.oRemote.PnlSimulation.Controls
            If ctrl.GetType Is GetType(RobotAxisControl) = True Then
                If CType(ctrl, RobotAxisControl).Address = GlobalVariables.Robot.Axis(Joint).Address Then
                    CType(ctrl, RobotAxisControl).Priority = Priority
                    Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Get the user parameter dictionary of the Active ToolPath (PowerMill)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetUserParametersDictionary(ByVal EntityType As PowerMILLAutomation.enumEntityType, ByVal EntityName As String) As Dictionary(Of String, String)
        ' Reads the UserParameters text of the active entity of the given type, because the entity
        ' name in each query is the empty string. Any type other than NC program, toolpath or tool
        ' throws before the host is queried.
        Dim tString As String = ""
        Select Case EntityType
            Case PowerMILLAutomation.enumEntityType.NcProgram
                tString = GlobalVariables.Pmill.GetParameterValue("entity('ncprogram','').UserParameters")
            Case PowerMILLAutomation.enumEntityType.Toolpath
                tString = GlobalVariables.Pmill.GetParameterValue("entity('toolpath','').UserParameters")
            Case PowerMILLAutomation.enumEntityType.Tool
                tString = GlobalVariables.Pmill.GetParameterValue("entity('tool','').UserParameters")
            Case Else
                Throw New Exception("GetUserParametersDictionary -> Entity not supported:" & EntityType.ToString)
        End Select
        ' Carriage returns are removed and the text is split on line feeds. The loop starts at
        ' index 1, so the first line is always skipped.
        Dim Split1() As String = tString.Replace(vbCr, "").Split(ControlChars.Lf)
        Dim Dictionary As New Dictionary(Of String, String)
        For ctr As Integer = 1 To Split1.Length - 1
            If Split1(ctr).Trim <> "" Then
                Dim tLine As String = Split1(ctr).Trim
                If tLine <> "" Then
                    ' Each line is split on ':'. The first piece is the key, and only the second
                    ' piece is parsed, so any text after a second ':' is dropped.
                    Dim Split2() As String = tLine.Split(CChar(":"))
                    'skip configuration variables like the solver.
                    If IsVariableInTheList(Split2(0), GlobalVariables.RobotConfigurationVariableList) = False Then
                        ' The value is whatever follows the first ')'. For example, "Speed: (real)
                        ' 1200" gives key "Speed" and value "1200". A line with no ':' or no ')'
                        ' throws on the index access, and a repeated key throws from
                        ' Dictionary.Add.
                        Dim SplitValue() As String = Split2(1).Split(New String() {")"}, 2, StringSplitOptions.None)
                        Dictionary.Add(Split2(0), SplitValue(1).Trim)
                    End If
                End If
            End If
        Next
        Return Dictionary
    End Function

    ''' <summary>
    ''' Walks List and compares each entry with Var using an exact, case-sensitive string
    ''' comparison.
    ''' </summary>
    Private Shared Function IsVariableInTheList(ByVal Var As String, ByVal List() As String) As Boolean
        For Each V In List
            If V = Var Then Return True
        Next
        Return False
    End Function

    Public Shared Function GetActiveMachineToolMTDPath() As String
        ' The empty entity name selects the active machine tool, and the returned path is trimmed
        ' of surrounding spaces.
        Return GlobalVariables.Pmill.GetEntityParameterValueTerse(PowerMILLAutomation.enumEntityType.MachineTool, "", "PathName").Trim
    End Function


    Public Shared Sub Preview_LinkMoveType(ByVal State As RobotSimulationLibrary.Enumerators.OnOffState)

    End Sub

    Public Shared Function GetToolpathToolNumber(ByVal ToolPathName As String) As Integer
        ' Returns -1 for a missing toolpath. The reply is converted with Convert.ToInt32, so text
        ' that is not a whole number throws.
        If GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName) = False Then Return -1
        Return Convert.ToInt32(GlobalVariables.Pmill.GetEntityParameterValueTerse(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName, "Tool.Number.Value"))
    End Function

    Public Shared Function GetToolpathToolDiameter(ByVal ToolPathName As String) As Double
        If GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName) = False Then Return -1.0
        ' Commas are replaced by dots before parsing with _nfi, so a reply of "6,5" is read the
        ' same way as "6.5". A missing toolpath gives -1.0.
        Return Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName, "Tool.Diameter").Replace(",", "."), GlobalVariables._nfi)
    End Function
    Public Shared Function GetToolpathToolName(ByVal ToolPathName As String) As String
        If GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName) = False Then Return ""
        Return GlobalVariables.Pmill.GetEntityParameterValueTerse(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName, "Tool.Name")
    End Function

    ''' <summary>
    ''' Looks up the tool name first and then asks the host for that tool's gauge length. A missing
    ''' toolpath gives -1.0.
    ''' </summary>
    Public Shared Function GetToolpathToolGaugeLength(ByVal ToolPathName As String) As Double
        If GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName) = False Then Return -1.0
        Dim ToolName As String = GetToolpathToolName(ToolPathName)
        Return GlobalVariables.Pmill.GetToolGaugeLength(ToolName)
    End Function

    Public Shared Function GetToolpathSpindleSpeed(ByVal ToolPathName As String) As Double
        If GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName) = False Then Return -1.0
        ' Parsed like the diameter, with the same comma-to-dot replacement and a -1.0 result for a
        ' missing toolpath.
        Return Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName, "SpindleSpeed.Value").Replace(",", "."), GlobalVariables._nfi)
    End Function

    Public Shared Function GetToolpathFeedrateCut(ByVal ToolPathName As String) As Double
        If GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName) = False Then Return -1.0
        Return Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName, "FeedRate.Cutting.Value").Replace(",", "."), GlobalVariables._nfi)
    End Function

    Public Shared Function GetToolpathLeadInFactor(ByVal ToolPathName As String) As Double
        ' The lead factors fall back to 1.0 for a missing toolpath, while the feed and speed
        ' getters return -1.0.
        If GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName) = False Then Return 1.0
        Return Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName, "FeedRate.LeadInFactor").Replace(",", "."), GlobalVariables._nfi)
    End Function

    Public Shared Function GetToolpathLeadOutFactor(ByVal ToolPathName As String) As Double
        If GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName) = False Then Return 1.0
        Return Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName, "FeedRate.LeadOutFactor").Replace(",", "."), GlobalVariables._nfi)
    End Function

    Public Shared Function GetToolpathRampLeadInFactor(ByVal ToolPathName As String) As Double
        If GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName) = False Then Return 1.0
        Return Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName, "FeedRate.RampLeadInFactor").Replace(",", "."), GlobalVariables._nfi)
    End Function

    Public Shared Function GetToolpathFeedratePlunge(ByVal ToolPathName As String) As Double
        If GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName) = False Then Return -1.0
        Return Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName, "FeedRate.Plunging.Value").Replace(",", "."), GlobalVariables._nfi)
    End Function

    Public Shared Function GetToolpathFeedrateRapidSkim(ByVal ToolPathName As String) As Double
        If GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName) = False Then Return -1.0
        ' The value is read from FeedRate.Rapid and parsed like the other feed rates.
        Return Convert.ToDouble(GlobalVariables.Pmill.GetEntityParameterValueTerse(PowerMILLAutomation.enumEntityType.Toolpath, ToolPathName, "FeedRate.Rapid").Replace(",", "."), GlobalVariables._nfi)
    End Function

    Public Shared Function GetToolpathID(ByVal ToolpathName As String) As String
        ' Returns the host's ID text, or an empty string when the toolpath does not exist.
        If GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Toolpath, ToolpathName) = False Then Return ""
        Return GlobalVariables.Pmill.GetEntityParameterValueTerse(PowerMILLAutomation.enumEntityType.Toolpath, ToolpathName, "ID")
    End Function

    Public Shared Function GetWorkplaneID(ByVal WorkplaneName As String) As String
        ' Same pattern as GetToolpathID, but for a workplane.
        If GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Workplane, WorkplaneName) = False Then Return ""
        Return GlobalVariables.Pmill.GetEntityParameterValueTerse(PowerMILLAutomation.enumEntityType.Workplane, WorkplaneName, "ID")
    End Function

    Friend Shared Sub SimulatePauseOnIssue(ByVal PlaybackSetting As enumSimulationPlaybackSetting)
        ' The enum member's name is written as the setting's text, so the names in
        ' enumSimulationPlaybackSetting must be values the host accepts.
        GlobalVariables.Pmill.EditParameter("Powermill.Simulation.Issues.PlaybackSetting", PlaybackSetting.ToString)
    End Sub

    Friend Shared Sub SimulateIssueClear()
        GlobalVariables.Pmill.Execute("SIMULATE ISSUES CLEAR")
    End Sub

    Friend Shared Sub CheckReconfiguringMoves(ByVal CheckIt As Boolean)
        If CheckIt Then
            ' The check is switched on or off with the numbers 1.0 and 0.0, not with text.
            GlobalVariables.Pmill.EditParameter("SimulationState.Issues.CheckReconfigurations", 1.0)
        Else
            GlobalVariables.Pmill.EditParameter("SimulationState.Issues.CheckReconfigurations", 0.0)
        End If
    End Sub
    ''' <summary>
    ''' When switching on, avoidance is first turned off, then the angle and step values are
    ''' written, and avoidance is turned on last, so the new settings are all in place before it
    ''' runs. Numbers are formatted with the invariant culture, so 0.5 is always sent as "0.5".
    ''' </summary>
    Friend Shared Sub SingularityAvoidance(ByVal State As enumONOFF, ByVal Angle As Double, ByVal dStep As Double, ByVal MaxStep As Double, ByVal DistPerDegree As Double)
        If State = enumONOFF.StatusOFF Then
            GlobalVariables.Pmill.EditParameter("SimulationState.Singularity.Avoidance.On", "0")
        Else
            GlobalVariables.Pmill.EditParameter("SimulationState.Singularity.Avoidance.On", "0")
            GlobalVariables.Pmill.EditParameter("SimulationState.Singularity.Angle", Angle.ToString(GlobalVariables._InvariantCulture))
            GlobalVariables.Pmill.EditParameter("SimulationState.Singularity.Avoidance.Step", dStep.ToString(GlobalVariables._InvariantCulture))
            GlobalVariables.Pmill.EditParameter("SimulationState.Singularity.Avoidance.MaxStep", MaxStep.ToString(GlobalVariables._InvariantCulture))
            GlobalVariables.Pmill.EditParameter("SimulationState.Singularity.Avoidance.DistPerDegree", DistPerDegree.ToString(GlobalVariables._InvariantCulture))
            GlobalVariables.Pmill.EditParameter("SimulationState.Singularity.Avoidance.On", "1")
        End If
    End Sub

    Friend Shared Sub SingularityAvoidance(ByVal State As enumONOFF)
        ' Switching off also sets the angle to 0. Switching on only sets the flag and reuses
        ' whatever angle and step values the host already holds.
        If State = enumONOFF.StatusOFF Then
            GlobalVariables.Pmill.EditParameter("SimulationState.Singularity.Avoidance.On", "0")
            GlobalVariables.Pmill.EditParameter("SimulationState.Singularity.Angle", "0")
        Else
            GlobalVariables.Pmill.EditParameter("SimulationState.Singularity.Avoidance.On", "1")
        End If
    End Sub


    Public Shared Sub SimulateSinguarityAngle(ByVal Angle As Double)
        ' Unlike the SingularityAvoidance overload above, the angle is formatted with the current
        ' culture's ToString.
        GlobalVariables.Pmill.EditParameter("SimulationState.Singularity.Angle", Angle.ToString)
    End Sub

    Public Shared Sub SetSimulationSolver(ByVal Solver As RobotSimulationLibrary.Enumerators.Solver)
        ' Each supported solver is written to the active machine tool's Post parameter as its own
        ' post string.
        Select Case Solver
            Case RobotSimulationLibrary.Enumerators.Solver.Simpost1
                GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "Post", "SimPost.1")
            Case RobotSimulationLibrary.Enumerators.Solver.Simpost2
                GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "Post", "SimPost.2")
            Case RobotSimulationLibrary.Enumerators.Solver.Pieper
                GlobalVariables.Pmill.EditParameter(PowerMILLAutomation.enumEntityType.MachineTool, "Post", "Pieper.")
            Case Else
                ' Only the three solvers with a post string can be set; Unknown and any other
                ' value throw.
                Throw New Exception("Unsupported solver: " & Solver.ToString)
        End Select
    End Sub

    Public Shared Function GetSimulationSolver() As RobotSimulationLibrary.Enumerators.Solver
        ' The empty entity name reads the Post parameter of the active machine tool.
        Dim Stringa As String = GlobalVariables.Pmill.GetEntityParameterValueTerse(PowerMILLAutomation.enumEntityType.MachineTool, "", "Post")
        ' SIMPOST.2 and PIEPER are tested before the bare SIMPOST match, which would otherwise
        ' catch them too. Any other SIMPOST post is read as Simpost1. The match is
        ' case-insensitive.
        If Stringa.ToUpper(GlobalVariables._InvariantCulture).Contains("SIMPOST.2") Then
            Return RobotSimulationLibrary.Enumerators.Solver.Simpost2
        ElseIf Stringa.ToUpper(GlobalVariables._InvariantCulture).Contains("PIEPER") Then
            Return RobotSimulationLibrary.Enumerators.Solver.Pieper
        ElseIf Stringa.ToUpper(GlobalVariables._InvariantCulture).Contains("SIMPOST.1") Then
            Return RobotSimulationLibrary.Enumerators.Solver.Simpost1
        ElseIf Stringa.ToUpper(GlobalVariables._InvariantCulture).Contains("SIMPOST") Then
            Return RobotSimulationLibrary.Enumerators.Solver.Simpost1
        Else
            ' Unknown is never returned; a post that matches none of these throws.
            Throw New Exception("Unknown solver: " & Stringa)
        End If
    End Function

End Class
