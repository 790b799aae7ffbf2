' Groups helpers that drive a running PowerMILL session through the automation object in
' GlobalVariables.Pmill. Most of them build macro expressions as strings, evaluate them with
' GetParameterValueTerse or EditParameter, and parse the text that comes back.
' TransformPointUsingMTD shifts a simulated point's TCP data by the gap between its stored joint
' value and the robot's current one. PointParameters finds toolpath points from coordinates,
' creates points, and reads or writes their named parameters. Collisions switches and reads the
' simulation's collision-checking settings and updates a status label, while the enums and the
' smoothing structure hold option values for the rest of the class.
Option Strict Off

Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.MathObjects
Imports RobotSimulationLibrary.MathTools


Partial Friend Class PowerMILLFun

    ''' <summary>
    ''' Compensate the TCP data of a point with the difference between the point's axis value and the current value of the selected linear or rotary joint.
    ''' </summary>
    Private Shared Function TransformPointUsingMTD(ByVal oPoint As PowerMILLSimuPoint, ByVal Joint As RobotSimulationLibrary.Enumerators.Joint, ByVal TranformUsingLinearAxis As Boolean, ByVal TranformUsingRotaryAxis As Boolean) As PowerMILLSimuPoint
        ' A missing point yields Nothing, and a joint the robot does not have leaves the point
        ' untouched, so any joint value can be passed in without checking first.
        If oPoint Is Nothing Then
            Return Nothing
        End If

        'Si le joint sélectionné n'existe pas: exit
        If Not GlobalVariables.Robot.Axis(Joint).Exists Then
            Return oPoint
        End If
        'Get the local mastering data of tcp (assume: using the first tool, wkp and user frame).
        Dim TcpPosition As New Point(oPoint.X, oPoint.Y, oPoint.Z)
        Dim TcpToolDirection As New Vector(oPoint.I, oPoint.J, oPoint.K)
        Dim TcpWkpDirection As New Vector(oPoint.U, oPoint.V, oPoint.W)

        'Compensate the mastering data.
        If GlobalVariables.Robot.Axis(Joint).AxisType = RobotSimulationLibrary.Enumerators.AxisType.Linear Then
            'Compensate the mastering data using the linear per after transforming it into the right value
            If TranformUsingLinearAxis Then
                Dim oVector As New Vector
                oVector = GlobalVariables.Robot.Axis(Joint).AxisVector
                TranslatePointAndVector(TcpPosition, TcpToolDirection, TcpWkpDirection, oVector, oPoint.Axis(Joint) - GlobalVariables.Robot.Axis(Joint).Value)
            End If
        ElseIf TranformUsingRotaryAxis Then
            'Compensate the mastering data using the rotary per after transforming it into the right value
            Dim AxePosition As New Point
            Dim AxeVector As New Vector

            AxePosition = GlobalVariables.Robot.Axis(Joint).AxisOrigin
            AxeVector = GlobalVariables.Robot.Axis(Joint).AxisVector
            RotatePointAndVector(TcpPosition, TcpToolDirection, TcpWkpDirection, AxePosition, AxeVector, oPoint.Axis(Joint) - GlobalVariables.Robot.Axis(Joint).Value)
        End If
        ' The incoming point object itself is updated and returned, so the caller's reference
        ' already holds the new TCP data.
        oPoint.UpdatePointWithNewTransformedTCPData(TcpPosition, TcpToolDirection, TcpWkpDirection)
        Return oPoint
    End Function


    ''' <summary>
    ''' A collection of functions for Toolpath Point functions
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Friend Class PointParameters
        ''' <summary>
        ''' Result of a closest-point lookup. IsValid stays False unless both queries and
        ''' conversions succeed, so Segment and Distance are meaningful only when it is True.
        ''' </summary>
        Class ToolpathSegmentInfo
            Public Segment As Integer = 0
            Public Distance As Double = 0
            Public IsValid As Boolean = False
            Sub New()
                IsValid = False
            End Sub
        End Class
        ''' <summary>
        ''' Return the closest segment and point number close to the PowerMILL coordinates.
        ''' </summary>
        ''' <param name="X">X coordinate</param>
        ''' <param name="Y">Y coordinate</param>
        ''' <param name="Z">Z coordinate</param>
        ''' <returns>the SegmentInfo structure (Segment, Point and value IsValid)</returns>
        ''' <remarks></remarks>
        Shared Function GetSegmentInfoFromCartesianCoordinates(ByVal ToolpathName As String, ByVal X As Double, ByVal Y As Double, ByVal Z As Double) As ToolpathSegmentInfo
            ' Coordinates are formatted with the invariant culture, so the macro expression gets a
            ' dot as decimal separator whatever the machine's regional settings are.
            Dim value As New ToolpathSegmentInfo

            If GlobalVariables.Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Toolpath, ToolpathName) Then
                ' Two separate evaluations of the same closest-point expression supply the segment
                ' number and the distance. The distance text has commas turned into dots before it
                ' is parsed with the shared number format. Any failure in either query or
                ' conversion is caught and reported through IsValid instead of being thrown.
                Try
                    value.Segment = CInt(GlobalVariables.Pmill.GetParameterValueTerse("closest_point_on_toolpath({" & X.ToString(GlobalVariables._InvariantCulture) & "," & Y.ToString(GlobalVariables._InvariantCulture) & "," & Z.ToString(GlobalVariables._InvariantCulture) & "}).Segment"))
                    value.Distance = System.Convert.ToDouble(GlobalVariables.Pmill.GetParameterValueTerse("closest_point_on_toolpath({" & X.ToString(GlobalVariables._InvariantCulture) & "," & Y.ToString(GlobalVariables._InvariantCulture) & "," & Z.ToString(GlobalVariables._InvariantCulture) & "}).Distance").Replace(",", "."), GlobalVariables._nfi)
                    value.IsValid = True
                Catch ex As Exception
                    value.IsValid = False
                End Try
            Else
                value.IsValid = False
            End If
            Return value
        End Function

        ''' <summary>
        ''' Create a new toolpath point from a distance from the start point of the segment (if the position exist yet, only return the point number)
        ''' </summary>
        ''' <param name="ToolpathName">Toolpath name</param>
        ''' <param name="Segment">Segment number</param>
        ''' <param name="Distance">Distance between the point and the start pint of the segment</param>
        ''' <param name="ProximityTolerance">Tolerance in mm</param>
        ''' <returns>The last point number (can be the created point or the closest)</returns>
        ''' <remarks></remarks>
        Shared Function GetOrCreatePointAtDistance(ByVal ToolpathName As String, ByVal Segment As Integer, ByVal Distance As Double, ByVal ProximityTolerance As Double) As Integer
            ' Numbers are formatted with the current culture and then have commas replaced by
            ' dots, so 12,5 on a comma-decimal system becomes 12.5 in the macro call. The
            ' tolerance lets an existing nearby point be reused, and the returned text is
            ' converted with CInt into the point number.
            Return CInt(GlobalVariables.Pmill.GetParameterValueTerse("segment_create_point_at_distance('toolpath','" & ToolpathName & "'," & Segment.ToString & "," & Distance.ToString.Replace(",", ".") & "," & ProximityTolerance.ToString.Replace(",", ".") & ")"))
        End Function
        ''' <summary>
        ''' Name and value are embedded between single quotes in the macro call. The expression is
        ''' evaluated only for its side effect, and its returned text is discarded.
        ''' </summary>
        Shared Sub AddToolpathPointParameter(ByVal ToolpathName As String, ByVal Segment As Integer, ByVal Point As Integer, ByVal ParameterName As String, ByVal ParameterValue As String)
            GlobalVariables.Pmill.GetParameterValueTerse("point_add_parameter('toolpath','" & ToolpathName & "'," & Segment.ToString & "," & Point.ToString & ",'" & ParameterName & "','" & ParameterValue & "')")
        End Sub
        ''' <summary>
        ''' Removes the named parameter from the point, using the same quoted-argument macro form as
        ''' AddToolpathPointParameter.
        ''' </summary>
        Shared Sub DeleteToolpathPointParameter(ByVal ToolpathName As String, ByVal Segment As Integer, ByVal Point As Integer, ByVal ParameterName As String)
            GlobalVariables.Pmill.GetParameterValueTerse("point_remove_parameter('toolpath','" & ToolpathName & "'," & Segment.ToString & "," & Point.ToString & ",'" & ParameterName & "')")
        End Sub
        ''' <summary>
        ''' The full map text (GetParameterValue, not the terse form) is turned into a dictionary by
        ''' ConvertMapToDictionary.
        ''' </summary>
        Shared Function GetToolpathPointParameters(ByVal ToolpathName As String, ByVal Segment As Integer, ByVal Point As Integer) As Dictionary(Of String, String)
            Return ConvertMapToDictionary(GlobalVariables.Pmill.GetParameterValue("point_parameters('toolpath','" & ToolpathName & "'," & Segment.ToString & "," & Point.ToString & ")"))
        End Function

        ''' <summary>
        ''' Parses map text line by line and skips the first line. Each later non-blank line is
        ''' split on single spaces: its first token with colons removed becomes the key and its
        ''' third token the value, so Speed : 100 maps Speed to 100. A line with fewer than three
        ''' tokens makes the indexing throw, and when a key repeats only its first value is kept.
        ''' </summary>
        Private Shared Function ConvertMapToDictionary(ByVal sMap As String) As Dictionary(Of String, String)
            Dim oDictionary As New Dictionary(Of String, String)
            Dim ValueArray() As String = sMap.Split(Chr(10))
            For i As Integer = 1 To ValueArray.Length - 1
                If Not ValueArray(i).Trim = "" Then
                    Dim v() As String = ValueArray(i).Trim.Split(" "c)
                    Dim Name As String = v(0).Replace(":", "")
                    Dim value As String = v(2)
                    If Not oDictionary.ContainsKey(Name) Then
                        oDictionary.Add(Name, value)
                    End If
                End If
            Next
            Return oDictionary
        End Function

        ''' <summary>
        ''' Extract the list of powerMILL parameters to export
        ''' </summary>
        ''' <returns>A Dictionary</returns>
        Public Shared Function ExtractPowerMILLPointParametersFromPowerMILL() As Dictionary(Of String, String)
            ' Builds a name-to-value table of the post-processor's point parameters. An empty
            ' table is returned when no robot or post-processor is loaded.
            Dim oPointParameterDictionary As New Dictionary(Of String, String)

            'The table have not been initialised 
            If GlobalVariables.Robot Is Nothing OrElse GlobalVariables.Robot.PostProcessor Is Nothing Then
                Return oPointParameterDictionary
            End If

            'Extract the point parameters list
            For Each oPointParameter As RobotSimulationLibrary.NcProgram.PointParameter In GlobalVariables.Robot.PostProcessor.PointParameters
                ' Only enabled parameters that name a PowerMILL expression are read. An expression
                ' that PowerMILL reports as an error falls back to the parameter's InitValue.
                If oPointParameter.Enabled AndAlso Not oPointParameter.PowerMILLParameter = "" Then
                    Dim Value As String = ""
                    If GlobalVariables.Pmill.IsErrorParameter(oPointParameter.PowerMILLParameter) Then
                        Value = oPointParameter.InitValue
                    Else
                        Value = GlobalVariables.Pmill.GetParameterValueTerse(oPointParameter.PowerMILLParameter)
                    End If
                    ' Spaces become underscores, so my tool becomes my_tool. Values that IsNumeric
                    ' accepts get commas turned into dots, so 2,5 becomes 2.5. Names must be
                    ' unique, since Dictionary.Add throws on a repeated key.
                    Value = Value.Replace(" ", "_")
                    If IsNumeric(Value) Then
                        Value = Value.Replace(",", ".")
                    End If
                    oPointParameterDictionary.Add(oPointParameter.Name, Value)
                End If
            Next
            Return oPointParameterDictionary
        End Function
    End Class

#Region "Collisions"
    ''' <summary>
    ''' Wraps the simulation's collision settings. Every property reads or writes a live
    ''' SimulationState parameter, and nothing is cached in this class.
    ''' </summary>
    Class Collisions
        ''' <summary>
        ''' Display a message when the collision is activated or when it is inactivated
        ''' </summary>
        ''' <param name="State">ON/OFF</param>
        Friend Shared Sub SetCollisionStateMessageInfo(ByVal State As enumONOFF)
            ' Only the translated text of the Robot Cell status label changes here; the PowerMILL
            ' setting itself is not touched.
            If State = enumONOFF.StatusON Then
                GlobalVariables.oRobotCell.LabCollisionStateMessage.Text = Translations.Translate("Collision checking is ON")
            Else
                GlobalVariables.oRobotCell.LabCollisionStateMessage.Text = Translations.Translate("Collision checking is OFF")
            End If
        End Sub

        ''' <summary>
        ''' Display a message for the state of the PowerMILL variable
        ''' </summary>
        Public Shared Sub UpdateCollisionStateDisplay()
            ' Copies PowerMILL's current collision-detection state into the global
            ' CollisionChecking property.
            If GlobalVariables.Pmill.RequestInformation(PowerMILLAutomation.enumRequestInformation.CollisionDetectionOn) Then
                PowerMillRobot.GlobalProperties.CollisionChecking = True
            Else
                PowerMillRobot.GlobalProperties.CollisionChecking = False
            End If
        End Sub

        ''' <summary>
        ''' Activate or desactivate the PowerMILL variable for check collision (realtime or at the end)
        ''' </summary>
        ''' <param name="CheckIt">Activate/Desactivate</param>
        Public Shared Sub CheckCollision(ByVal CheckIt As Boolean)
            ' Switching on updates the label before editing the parameter. Switching off makes the
            ' edit with PowerMILL dialogs and messages suppressed, then turns them back on and
            ' updates the label.
            If CheckIt Then
                SetCollisionStateMessageInfo(enumONOFF.StatusON)
                GlobalVariables.Pmill.EditParameter("SimulationState.Issues.Collisions.CheckCollisions", 1)
            Else
                GlobalVariables.Pmill.DialogsAndMessagesOFF(True)
                GlobalVariables.Pmill.EditParameter("SimulationState.Issues.Collisions.CheckCollisions", 0)
                GlobalVariables.Pmill.DialogsAndMessagesON(True)
                SetCollisionStateMessageInfo(enumONOFF.StatusOFF)
            End If
        End Sub

        ''' <summary>
        ''' Same switch as the one-argument overload, except that the clearance and the
        ''' tool-and-holder flag are written in every case, even when checking is turned off.
        ''' </summary>
        Public Shared Sub CheckCollision(ByVal CheckIt As Boolean, ByVal CheckToolAndHolder As Boolean, ByVal Clearance As Double)
            If CheckIt Then
                SetCollisionStateMessageInfo(enumONOFF.StatusON)
                GlobalVariables.Pmill.EditParameter("SimulationState.Issues.Collisions.CheckCollisions", 1)
            Else
                GlobalVariables.Pmill.DialogsAndMessagesOFF(True)
                GlobalVariables.Pmill.EditParameter("SimulationState.Issues.Collisions.CheckCollisions", 0)
                GlobalVariables.Pmill.DialogsAndMessagesON(True)
                SetCollisionStateMessageInfo(enumONOFF.StatusOFF)
            End If
            CollisionClearance = Clearance
            CollisionCheckToolAndHolder = CheckToolAndHolder
        End Sub
        ''' <summary>
        ''' Read back by converting PowerMILL's terse text with CBool, and written as 1 or 0.
        ''' </summary>
        Public Shared Property CollisionCheckToolAndHolder As Boolean
            Get
                Return CBool(GlobalVariables.Pmill.GetParameterValueTerse("SimulationState.Issues.Collisions.CheckToolAndHolder"))
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    GlobalVariables.Pmill.EditParameter("SimulationState.Issues.Collisions.CheckToolAndHolder", 1)
                Else
                    GlobalVariables.Pmill.EditParameter("SimulationState.Issues.Collisions.CheckToolAndHolder", 0)
                End If
            End Set
        End Property
        Public Shared Property CollisionClearance As Double
            Get
                ' Commas are replaced by dots before parsing with the shared number format, so a
                ' value returned as 0,5 reads as 0.5.
                Return System.Convert.ToDouble(GlobalVariables.Pmill.GetParameterValueTerse("SimulationState.Issues.Collisions.Clearance").Replace(",", "."), GlobalVariables._nfi)
            End Get
            Set(ByVal value As Double)
                GlobalVariables.Pmill.EditParameter("SimulationState.Issues.Collisions.Clearance", value)
            End Set
        End Property
        ''' <summary>
        ''' Holder and shank clearances use the same parse-on-read, write-through pattern as
        ''' CollisionClearance.
        ''' </summary>
        Public Shared Property CollisionHolderClearance As Double
            Get
                Return System.Convert.ToDouble(GlobalVariables.Pmill.GetParameterValueTerse("SimulationState.Issues.Collisions.HolderClearance").Replace(",", "."), GlobalVariables._nfi)
            End Get
            Set(ByVal value As Double)
                GlobalVariables.Pmill.EditParameter("SimulationState.Issues.Collisions.HolderClearance", value)
            End Set
        End Property
        Public Shared Property CollisionShankClearance As Double
            Get
                Return System.Convert.ToDouble(GlobalVariables.Pmill.GetParameterValueTerse("SimulationState.Issues.Collisions.ShankClearance").Replace(",", "."), GlobalVariables._nfi)
            End Get
            Set(ByVal value As Double)
                GlobalVariables.Pmill.EditParameter("SimulationState.Issues.Collisions.ShankClearance", value)
            End Set
        End Property
        ''' <summary>
        ''' displlay collision message
        ''' </summary>
        ''' <param name="DispalyIt">oN/OFF</param>
        Public Shared Sub DispalyPMCollisionMessage(ByVal DispalyIt As Boolean)
            If DispalyIt Then
                ' Sends the HALTCOLL ON or OFF simulation command directly as a macro, instead of
                ' editing a parameter.
                GlobalVariables.Pmill.Execute("SIMULATE HALTCOLL ON")
            Else
                GlobalVariables.Pmill.Execute("SIMULATE HALTCOLL OFF")
            End If
        End Sub


        ''' <summary>
        ''' Display the collision form message
        ''' </summary>
        Public Shared Sub DisplayCollisionForm()
            GlobalVariables.Pmill.Execute("FORM MACHINEISSUES")
        End Sub

        ''' <summary>
        ''' Clear the collision list
        ''' </summary>
        Public Shared Sub ClearCollisionList()
            GlobalVariables.Pmill.Execute("SIMULATE DISPLAY CLEAR")
        End Sub

        ''' <summary>
        ''' Return true if issues were found
        ''' </summary>
        Public Shared Function IsIssueFound() As Boolean
            ' The macro's size of the simulation issues list is converted with CInt, and any count
            ' above zero counts as issues found.
            Dim value As String = GlobalVariables.Pmill.GetParameterValueTerse("size(simulation_issues())")
            If CInt(value) > 0 Then
                Return True
            Else
                Return False
            End If
        End Function
    End Class
#End Region

    Public Enum SimulationStateToolControlOrientationVectorMode
        as_set_on_toolpath = 0
        uncontrolled = 1
        fixed_vector = 2
        follow_toolpath = 3
        toward_point = 4
    End Enum

    Public Enum SimulationStateToolControlOrientationVectorSpace
        machine = 0
        toolpath = 1
    End Enum

    Public Enum SimulationStateToolControlToolAxisConstraintMode
        unconstrained = 0
        direction = 1
        plane = 2
    End Enum

    ''' <summary>
    ''' ON is 1 and OFF is 2, so an unset enumONOFF variable, whose value is 0, matches neither.
    ''' </summary>
    Public Enum enumONOFF
        StatusON = 1
        StatusOFF = 2
    End Enum

    Public Enum enumPowerMILLColour
        Black = 0
        White = 1
        Red = 2
        Green = 3
        Blue = 4
        Cyan = 5
        Magenta = 6
        Yellow = 7
        RedYellow = 8
        GreenYellow = 9
        GreenCyan = 10
        BlueCyan = 11
        BlueMagenta = 12
        RedMagenta = 13
        DarkGrey = 14
        LightGrey = 15
    End Enum

    ''' <summary>
    ''' DELETE_SCALE is -1, outside the 0 to 9 range used by the view orientations.
    ''' </summary>
    Public Enum enumPowerMILLView
        DELETE_SCALE = -1
        ROTATE_TRANSFORM_BOTTOM = 0
        ROTATE_TRANSFORM_ISO1 = 1
        ROTATE_TRANSFORM_FRONT = 2
        ROTATE_TRANSFORM_ISO2 = 3
        ROTATE_TRANSFORM_LEFT = 4
        ROTATE_TRANSFORM_TOP = 5
        ROTATE_TRANSFORM_RIGHT = 6
        ROTATE_TRANSFORM_ISO4 = 7
        ROTATE_TRANSFORM_BACK = 8
        ROTATE_TRANSFORM_ISO3 = 9
    End Enum

    Public Enum enumSimulationPlaybackSetting
        always = 0
        firstonly = 1
        never = 2
    End Enum

    Public Enum enumToolWkp
        Draw = 1
        NoDraw = 2
        Free = 10
        Follow = 11
        Vector = 12
    End Enum

    Public Enum enumTraceReference
        Machine = 0
        Model = 1
        Automatic = 2
    End Enum

    ''' <summary>
    ''' Pairs a flag saying smoothing is needed with the kind of entity it applies to. A default
    ''' instance holds False and None.
    ''' </summary>
    Private Structure structSmoothingResult
        Public NeedSmoothing As Boolean
        Public SmoothingEntity As enumType

        ''' <summary>
        ''' Posiible Smoothing transformation
        ''' </summary>
        Public Enum enumType
            None = 0
            Joint = 1
            Coordinate = 2
            ToolAxis = 3
            OrientationVector = 4
        End Enum
    End Structure
End Class
