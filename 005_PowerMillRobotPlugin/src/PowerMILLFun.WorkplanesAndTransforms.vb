' Shared helpers connect the robot simulation model to the open PowerMILL session. They read and
' write the opacity of the axis 6 model, parse the plugin list that PowerMILL returns as XML, and
' build PowerMILL workplanes for robot workplanes. They also move the robot to a calibration pose
' and re-express TCP simulation points in table-attach, static-robot and dynamic-table frames. The
' point transforms share global state: SimulationPlayer.TableAttachPoint,
' GlobalProperties.CellOriginWorkplaneMatrix and the Robot axes. Every frame here is built the
' same way: the I,J,K vector is Z, the U,V,W vector is X, Y comes from VectorProduct(Z, X), and
' the matrix is then normalized. The dynamic-table transform calls the static-robot transform
' first and builds its result from that output.
Imports RobotSimulationLibrary

Partial Friend Class PowerMILLFun

    ''' <summary>
    ''' Gets the opacity of the axis 6 model
    ''' </summary>
    Public Shared Function GetMachineAxis6Opacity() As Integer
        ' 100 is the fallback value, returned when axis 6 does not exist or when its parameter
        ' cannot be read.
        Dim _Opacity As Integer = 100
        If Robot.A6.Exists Then
            Try
                ' Any failure, whether from the PowerMILL call or from CInt on the returned text,
                ' is caught below and resets the value to 100, so callers always get a number.
                _Opacity = CInt(Pmill.GetMachineAxisParentParameter(Robot.A6.Address, "ModelList.Opacity"))
            Catch ex As Exception

                _Opacity = 100
            End Try
        End If
        Return _Opacity
    End Function
    ''' <summary>
    ''' Does nothing when axis 6 does not exist; otherwise it writes the value into the same
    ''' "ModelList.Opacity" parent parameter that the getter reads, as a decimal string.
    ''' </summary>
    Public Shared Sub SetMachineAxis6Opacity(ByVal Value As Integer)
        If Robot.A6.Exists Then
            Pmill.EditMachineAxisParentParameter(Robot.A6.Address, "ModelList.Opacity", CInt(Value).ToString)
        End If
    End Sub

    ''' <summary>
    ''' Returns one PluginInfoItem for each second-level node of the XML returned by PowerMILL,
    ''' reading its Guid, Name, Version, Status and Path children by element name.
    ''' </summary>
    Public Shared Function GetPluginInformation() As List(Of PluginInfoItem)
        Dim doc As Xml.XmlDocument, path As String
        Dim settings As New Xml.XmlReaderSettings()
        ' The reader is set to fragment conformance, so the returned text is not required to carry
        ' an XML declaration.
        settings.ConformanceLevel = Xml.ConformanceLevel.Fragment
        Dim obj As New List(Of PluginInfoItem)
        ' Despite its name, path holds the XML text returned by the plugin-information request; it
        ' is parsed from memory through a StringReader.
        path = Pmill.RequestInformation(PowerMILLAutomation.enumRequestInformation.PluginInformation)
        doc = New Xml.XmlDocument
        doc.Load(Xml.XmlReader.Create(New System.IO.StringReader(path), settings))
        For Each xmlVariableSet As Xml.XmlNode In doc.ChildNodes
            ' Each child of each top-level node becomes one item, whether or not any recognised
            ' field is found inside it.
            For Each xmlVariable As Xml.XmlNode In xmlVariableSet.ChildNodes
                Dim _guid As String = "", _Name As String = "", _Version As String = "", _Status As String = "", _Path As String = ""
                ' Unrecognised child names are ignored and missing fields stay "". For example, an
                ' entry with only <Name>A</Name> yields an item with Name "A" and the other four
                ' fields empty.
                For Each itm As Xml.XmlNode In xmlVariable.ChildNodes
                    Select Case itm.Name
                        Case "Guid" : _guid = itm.InnerText
                        Case "Name" : _Name = itm.InnerText
                        Case "Version" : _Version = itm.InnerText
                        Case "Status" : _Status = itm.InnerText
                        Case "Path" : _Path = itm.InnerText
                    End Select
                Next
                Dim infoItm As New PluginInfoItem(_guid, _Name, _Version, _Status, _Path)
                obj.Add(infoItm)
            Next
        Next
        Return obj
    End Function

    ''' <summary>
    ''' Maps the world origin and the unit X and Z vectors from the reference frame into the
    ''' selected frame, then packs the mapped origin and orientation into a new WorkplaneMatrix.
    ''' </summary>
    Public Shared Function GetWorkplanesOffsetMatrix(ByVal CoordinateSystemReference As MathObjects.WorkplaneMatrix, ByVal CoordinateSystemSelected As MathObjects.WorkplaneMatrix) As MathObjects.WorkplaneMatrix
        Dim o As MathObjects.Point, V As MathObjects.Vector, W As MathObjects.Vector
        o = MathTools.GetPointInNewCoordinateSystem(New MathObjects.Point, CoordinateSystemReference, CoordinateSystemSelected)
        V = MathTools.GetVectorInNewCoordinateSystem(New MathObjects.Vector(1, 0, 0), CoordinateSystemReference, CoordinateSystemSelected)
        W = MathTools.GetVectorInNewCoordinateSystem(New MathObjects.Vector(0, 0, 1), CoordinateSystemReference, CoordinateSystemSelected)
        ' Only the X and Z images are computed; the Y column is passed as a default-constructed
        ' vector, and Normalize runs before the matrix is used.
        Dim OrientationMatrix As New MathObjects.Matrix3x3(V, New MathObjects.Vector, W)
        OrientationMatrix.Normalize()
        GetWorkplanesOffsetMatrix = New MathObjects.WorkplaneMatrix(o, OrientationMatrix)
    End Function
    ''' <summary>
    ''' Creates a Workplane inside the PowerMill environment, takes into account the Table Tcp offset point set in RobotCell
    ''' Returns the actual name given of the new Robot Workplane inserted (Example for duplicates name : "Name" -> "Name_01" ->...
    ''' </summary>
    ''' <param name="RobotWkp">The robot workplane to be added inside PowerMILL</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateRobotWorkplane(ByVal RobotWkp As RobotConfiguration.Workplane) As String
        ' Graphics stay locked while the temporary and final workplanes are created and deleted,
        ' and are unlocked just before the name is returned.
        LockGraphics(True)
        'Verify if a Workplane Is already created in PowerMill, that can be selected as parent in order to define the new Wkp
        Dim RobotOriginWkpName As String = ""
        ' The robot-origin combo text is used as parent only when a workplane of that name exists;
        ' otherwise RobotOriginWkpName stays "".
        If Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Workplane, oRobotCell.CboRobotOrigin.Text) Then
            RobotOriginWkpName = oRobotCell.CboRobotOrigin.Text
        End If
        'Verify if the Table Tcp Offset point is set using Robot Cell interface
        Dim FirstTempWkpName As String = "", IsRobotWkpCreationHandledUsingShift As Boolean = False
        ' When the attach point differs from the default pose, two temporary workplanes are
        ' chained under the chosen parent. The robot workplane is then created under the second
        ' one instead of directly under the parent.
        If IsTableAttachedPointSetUsingRobotCell() Then
            '-----------------------------------------------------------------------------------------------------------
            'If the table Tcp coordinates are defined using Robot Cell facility, then the position and orientation of
            'the table Tcp will be created as additional temporary workplanes
            '-----------------------------------------------------------------------------------------------------------
            Dim tcpPosition As MathObjects.Point
            Dim tcpOrientation As New MathObjects.Matrix3x3()
            ' A zero position means the first temporary workplane shares its origin with the
            ' parent and differs only by the attach point's orientation.
            tcpPosition = New MathObjects.Point(0, 0, 0)
            tcpOrientation = New MathObjects.Matrix3x3
            ' Z comes from the attach point's I,J,K and X from its U,V,W, matching the frame
            ' convention of the transforms below.
            tcpOrientation.VectorZ = New MathObjects.Vector(PowerMillRobot.SimulationPlayer.TableAttachPoint.I, PowerMillRobot.SimulationPlayer.TableAttachPoint.J, PowerMillRobot.SimulationPlayer.TableAttachPoint.K)
            tcpOrientation.VectorX = New MathObjects.Vector(PowerMillRobot.SimulationPlayer.TableAttachPoint.U, PowerMillRobot.SimulationPlayer.TableAttachPoint.V, PowerMillRobot.SimulationPlayer.TableAttachPoint.W)
            tcpOrientation.Normalize()
            'Creates the workplane located in the table Tcp
            FirstTempWkpName = CreateWorkplane(RobotOriginWkpName, "WORLD_WORKPLANE_ORIENTED", tcpPosition, tcpOrientation.VectorZ, tcpOrientation.VectorX)
            'The robot world workplane is created as a shift with respect to the table Tcp workplane
            tcpPosition = New MathObjects.Point(-PowerMillRobot.SimulationPlayer.TableAttachPoint.X, -PowerMillRobot.SimulationPlayer.TableAttachPoint.Y, -PowerMillRobot.SimulationPlayer.TableAttachPoint.Z)
            ' Identity orientation: the second temporary workplane is a pure translation by the
            ' negated attach X,Y,Z inside the first one.
            tcpOrientation = New MathObjects.Matrix3x3
            tcpOrientation.VectorX = New MathObjects.Vector(1, 0, 0)
            tcpOrientation.VectorY = New MathObjects.Vector(0, 1, 0)
            tcpOrientation.VectorZ = New MathObjects.Vector(0, 0, 1)
            'create the second temporary workplane, used as parent of the robot workplane
            RobotOriginWkpName = CreateWorkplane(FirstTempWkpName, "ACTUAL_ROBOT_WORLD", tcpPosition, tcpOrientation.VectorZ, tcpOrientation.VectorX)
            ' This flag alone decides whether the temporary workplanes are deleted after the robot
            ' workplane exists.
            IsRobotWkpCreationHandledUsingShift = True
        End If
        'Creates the robot workplane in powermill
        Dim RobotWorkplaneName = RobotWkp.Name
        ' The name returned by CreateWorkplane is the one kept, activated and returned, so the
        ' caller gets the name PowerMILL actually holds.
        RobotWorkplaneName = CreateWorkplane(RobotOriginWkpName, RobotWorkplaneName, RobotWkp.Position.X, RobotWkp.Position.Y, RobotWkp.Position.Z, _
                                            RobotWkp.Orientation.R1, RobotWkp.Orientation.R2, RobotWkp.Orientation.R3)
        'Delete the temporary workplanes used in the creation of the robot workplane
        If IsRobotWkpCreationHandledUsingShift Then
            ' After the reassignment inside the branch, RobotOriginWkpName names the second
            ' temporary workplane, not the user's origin workplane, so both deletions remove only
            ' temporaries. Each one is checked with EntityExists first.
            If Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Workplane, FirstTempWkpName) Then DeleteWorkplane(FirstTempWkpName)
            If Pmill.EntityExists(PowerMILLAutomation.enumEntityType.Workplane, RobotOriginWkpName) Then DeleteWorkplane(RobotOriginWkpName)
        End If
        ActivateWorkplane(RobotWorkplaneName, False)
        LockGraphics(False)
        Return RobotWorkplaneName
    End Function

    ''' <summary>
    ''' Test whether the Point of attachement of the table Tcp is set or not using Robot Cell dialog
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function IsTableAttachedPointSetUsingRobotCell() As Boolean
        ' Returns False only when no attach point exists or when it has exactly the default pose:
        ' X=Y=Z=0, I,J,K=(0,0,1) and U,V,W=(1,0,0). Any other value in any field returns True; for
        ' example, Z=5 with default vectors counts as set.
        If PowerMillRobot.SimulationPlayer.TableAttachPoint Is Nothing Then
            Return False
        ElseIf PowerMillRobot.SimulationPlayer.TableAttachPoint.X = 0 And PowerMillRobot.SimulationPlayer.TableAttachPoint.Y = 0 And _
               PowerMillRobot.SimulationPlayer.TableAttachPoint.Z = 0 Then
            If PowerMillRobot.SimulationPlayer.TableAttachPoint.I = 0 And PowerMillRobot.SimulationPlayer.TableAttachPoint.J = 0 And _
                   PowerMillRobot.SimulationPlayer.TableAttachPoint.K = 1 Then
                If PowerMillRobot.SimulationPlayer.TableAttachPoint.U = 1 And PowerMillRobot.SimulationPlayer.TableAttachPoint.V = 0 And _
                PowerMillRobot.SimulationPlayer.TableAttachPoint.W = 0 Then
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Starts from Robot.CalibrationPosition and lets the "Workplanes" element of the robot
    ''' configuration override each existing axis, keyed by the joint name. Blank or AUTO keeps the
    ''' axis at its current value, and a number replaces the calibration value.
    ''' </summary>
    Public Shared Sub GotoCalibrationPosition()
        Try
            ' -----------------------------------------
            ' GET CALIBRATION POSITION FROM ROBOT FILE
            ' -----------------------------------------
            Dim NewCalibrationPosition As RobotSimulationLibrary.AxisSet, Repeat As String, Current As Double
            NewCalibrationPosition = New RobotSimulationLibrary.AxisSet(Robot.CalibrationPosition)
            ' Indexes 1 to _TotalNumberOfAxis are mapped to joints, and axes that do not exist
            ' keep the calibration value.
            For I As Integer = 1 To GlobalVariables._TotalNumberOfAxis
                Dim X As Enumerators.Joint = RobotSimulationLibrary.PublicFunctions.GetJointFromIndex(I)
                If Robot.Axis(X).Exists Then
                    Repeat = Robot.Configuration.XmlDOM.ReadAttribute("Workplanes", X.ToString)
                    ' The comparison trims the text and ignores case, so " auto " matches; the
                    ' matched axis takes its current value, leaving it where it is.
                    If Repeat.Trim = "" Or Repeat.ToUpper(GlobalVariables._InvariantCulture).Trim = "AUTO" Then
                        Current = Robot.Axis(X).Value
                        NewCalibrationPosition.Axis(X) = Current
                    Else
                        Try
                            ' The text is parsed with _nfi, so "12.5" sets the axis to 12.5. An
                            ' unparsable value is swallowed and the axis keeps its calibration
                            ' value.
                            Current = Convert.ToDouble(Repeat, _nfi)
                            NewCalibrationPosition.Axis(X) = Current
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Next
            ' Any exception up to and including this move falls through to a second attempt that
            ' uses the unmodified calibration position.
            GoToArticularPosition(NewCalibrationPosition)
        Catch ex As Exception
            Try
                GoToArticularPosition(Robot.CalibrationPosition)
            Catch ex2 As Exception
                ' Reached only when both moves fail; the message shows the first exception's text,
                ' not the second's.
                MessageBox.Show(Translations.Translate("Error while moving to calibration position") & vbCrLf & ex.Message, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Takes the point from the cell origin into world when the cell origin is not identity, then
    ''' re-expresses it in the table attach frame. It then applies the axis transforms from E12 down
    ''' to E1 and finally converts the result back through the inverse of the attach-frame step.
    ''' </summary>
    Public Shared Function TransformPowerMILLPointInTableAttachPointCoordinateSystem(ByVal oPoint As RobotSimulationLibrary.PowerMILLSimuPoint) As RobotSimulationLibrary.PowerMILLSimuPoint
        Dim NewPoint As New RobotSimulationLibrary.PowerMILLSimuPoint(oPoint, 0)
        'Tranform point from cellorigin in World CS
        If Not PowerMillRobot.GlobalProperties.CellOriginWorkplaneMatrix.IsIdentityMatrix Then
            Dim n_P1 As New MathObjects.Point(NewPoint.X, NewPoint.Y, NewPoint.Z)
            Dim n_V1 As New MathObjects.Vector(NewPoint.I, NewPoint.J, NewPoint.K)
            Dim n_V2 As New MathObjects.Vector(NewPoint.U, NewPoint.V, NewPoint.W)
            'convert point in world coordinates
            n_P1 = MathTools.GetPointInNewCoordinateSystem(n_P1, New MathObjects.WorkplaneMatrix, PowerMillRobot.GlobalProperties.CellOriginWorkplaneMatrix)
            n_V1 = MathTools.GetVectorInNewCoordinateSystem(n_V1, New MathObjects.WorkplaneMatrix, PowerMillRobot.GlobalProperties.CellOriginWorkplaneMatrix)
            n_V2 = MathTools.GetVectorInNewCoordinateSystem(n_V2, New MathObjects.WorkplaneMatrix, PowerMillRobot.GlobalProperties.CellOriginWorkplaneMatrix)
            'update the powermill simulation point
            NewPoint.UpdatePointWithNewTransformedTCPData(n_P1, n_V1, n_V2)
        End If
        '--------------------------------------------------------------------------------
        '  The unit vectors matrix in the table attach point coordinate system
        '--------------------------------------------------------------------------------
        Dim VZ As New MathObjects.Vector(PowerMillRobot.SimulationPlayer.TableAttachPoint.I, PowerMillRobot.SimulationPlayer.TableAttachPoint.J, PowerMillRobot.SimulationPlayer.TableAttachPoint.K)
        Dim VX As New MathObjects.Vector(PowerMillRobot.SimulationPlayer.TableAttachPoint.U, PowerMillRobot.SimulationPlayer.TableAttachPoint.V, PowerMillRobot.SimulationPlayer.TableAttachPoint.W)
        ' VY is rebuilt from the primary Z and the X direction, so the attach frame depends only
        ' on the two stored vectors and is normalized afterwards.
        Dim VY As MathObjects.Vector = MathTools.VectorProduct(VZ, VX)
        Dim AttachMatrix As New MathObjects.Matrix3x3(VX, VY, VZ)
        AttachMatrix.Normalize()
        Dim AttachOrigin As New MathObjects.Point(PowerMillRobot.SimulationPlayer.TableAttachPoint.X, PowerMillRobot.SimulationPlayer.TableAttachPoint.Y, PowerMillRobot.SimulationPlayer.TableAttachPoint.Z)
        Dim TableAttachMatrixInWorld As New MathObjects.WorkplaneMatrix(AttachOrigin, AttachMatrix)
        Dim TCP_I_VectorInWorld As New MathObjects.Vector(NewPoint.I, NewPoint.J, NewPoint.K), TCP_U_VectorInWorld As New MathObjects.Vector(NewPoint.U, NewPoint.V, NewPoint.W)
        Dim TCP_V_VectorInWorld As MathObjects.Vector = MathTools.VectorProduct(TCP_I_VectorInWorld, TCP_U_VectorInWorld)
        '  The TCP matrix in world
        Dim TCPMatrixInWorld As New MathObjects.Matrix3x3(TCP_U_VectorInWorld, TCP_V_VectorInWorld, TCP_I_VectorInWorld)
        TCPMatrixInWorld.Normalize()
        Dim N2_In_N1 As MathObjects.Matrix3x3
        'transform the TCP matrix in the table attach point coordinate system
        N2_In_N1 = MathTools.GetMatrixInNewCoordinateSystem(TCPMatrixInWorld, TableAttachMatrixInWorld, New MathObjects.WorkplaneMatrix)
        ' The (attach, identity) argument order used here is reversed, as (identity, attach), in
        ' the back conversion at the end of the method.
        Dim Point1_InTCPCoordinates As MathObjects.Point = MathTools.GetPointInNewCoordinateSystem(New MathObjects.Point(NewPoint.X, NewPoint.Y, NewPoint.Z), TableAttachMatrixInWorld, New MathObjects.WorkplaneMatrix)
        NewPoint.UpdatePointWithNewTransformedTCPData(Point1_InTCPCoordinates, N2_In_N1.VectorZ, N2_In_N1.VectorX)
        '--------------------------------------------------------------------------------
        'Apply the transformations of the axes A18 to A7
        '--------------------------------------------------------------------------------
        NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E12, False, True)
        ' The axis chain runs in order from E12 to E1, each call consuming the previous result;
        ' here the third argument is False for every axis, unlike the static transform, which
        ' picks it per axis.
        NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E11, False, True)
        NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E10, False, True)
        NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E9, False, True)
        NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E8, False, True)
        NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E7, False, True)
        NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E6, False, True)
        NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E5, False, True)
        NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E4, False, True)
        NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E3, False, True)
        NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E2, False, True)
        NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E1, False, True)

        'Bring back the point in the world coordinate system
        '--------------------------------------------------------------------------------
        TCP_I_VectorInWorld = New MathObjects.Vector(NewPoint.I, NewPoint.J, NewPoint.K) : TCP_U_VectorInWorld = New MathObjects.Vector(NewPoint.U, NewPoint.V, NewPoint.W)
        ' The frame is rebuilt from the point's vectors after the axis chain, because the chain
        ' may have changed them.
        Dim TCPMatrixAfterAxes As New MathObjects.Matrix3x3(TCP_U_VectorInWorld, MathTools.VectorProduct(TCP_I_VectorInWorld, TCP_U_VectorInWorld), TCP_I_VectorInWorld)
        TCPMatrixAfterAxes.Normalize()
        ' Reversing the argument order takes the orientation and position from the attach frame
        ' back out, so the returned point is expressed in the same frame as the point after the
        ' cell-origin step.
        N2_In_N1 = MathTools.GetMatrixInNewCoordinateSystem(TCPMatrixAfterAxes, New MathObjects.WorkplaneMatrix, TableAttachMatrixInWorld)
        Point1_InTCPCoordinates = MathTools.GetPointInNewCoordinateSystem(New MathObjects.Point(NewPoint.X, NewPoint.Y, NewPoint.Z), New MathObjects.WorkplaneMatrix, TableAttachMatrixInWorld)
        NewPoint.UpdatePointWithNewTransformedTCPData(Point1_InTCPCoordinates, N2_In_N1.VectorZ, N2_In_N1.VectorX)
        Return NewPoint
    End Function
    ''' <summary>
    ''' First expresses the point in the static robot frame. It then builds a frame from the
    ''' original world point's own vectors, inverts it, and expresses that inverse and a derived
    ''' origin inside the static-frame pose of the point.
    ''' </summary>
    Public Shared Function TransformPowerMILLPointInDynamicTableCoordinateSystem(ByVal oTCPInWorldCS As RobotSimulationLibrary.PowerMILLSimuPoint) As RobotSimulationLibrary.PowerMILLSimuPoint
        '----------------------------------------------------------------------------------------------------------------------
        'The current point must be transformed in the dynamic workplane system ( we will call it Wc the dynamic workplane matrix)
        '-----------------------------------------------------------------------------------------------------------------------
        'Get the point coordinates in the static work frame
        Dim oCurrentpoint As RobotSimulationLibrary.PowerMILLSimuPoint = TransformPowerMILLPointInStaticRobotCoordinateSystem(oTCPInWorldCS)
        'Get workplane Matrix
        Dim I_Zp As New MathObjects.Vector(oTCPInWorldCS.I, oTCPInWorldCS.J, oTCPInWorldCS.K)
        Dim I_Xp As New MathObjects.Vector(oTCPInWorldCS.U, oTCPInWorldCS.V, oTCPInWorldCS.W)
        Dim I_Yp As MathObjects.Vector = MathTools.VectorProduct(I_Zp, I_Xp)
        Dim Wcp As New MathObjects.Matrix3x3(I_Xp, I_Yp, I_Zp)
        Wcp.Normalize()
        '2. convert the original point to the new dynamic workplane system
        Dim M3p As MathObjects.Matrix3x3 = MathTools.Matrix.GetInvertMatrix(Wcp)
        ' The transition matrix has its origin at the point's own position and uses the point's X
        ' and Y vectors; its X,Y,Z are read with the True argument, unlike the other methods in
        ' this file.
        Dim MT As MathObjects.TransitionMatrix = New MathObjects.TransitionMatrix(New MathObjects.Point(oTCPInWorldCS.X(True), oTCPInWorldCS.Y(True), oTCPInWorldCS.Z(True)), I_Xp, I_Yp)
        Dim pTemp As MathObjects.Point = MT.GetPointVectorInBase(New MathObjects.Point(oTCPInWorldCS.X(True), oTCPInWorldCS.Y(True), oTCPInWorldCS.Z(True)))
        ' POrigin is pTemp with every coordinate negated, and it is the point transformed into the
        ' static TCP pose below.
        Dim POrigin As New MathObjects.Point(-pTemp.X, -pTemp.Y, -pTemp.Z)
        'Get the workplane matrix of the point in the static work frame
        Dim I_Z As New MathObjects.Vector(oCurrentpoint.I, oCurrentpoint.J, oCurrentpoint.K)
        Dim I_X As New MathObjects.Vector(oCurrentpoint.U, oCurrentpoint.V, oCurrentpoint.W)
        Dim I_Y As MathObjects.Vector = MathTools.VectorProduct(I_Z, I_X)
        Dim RobotWP As New MathObjects.Matrix3x3(I_X, I_Y, I_Z)
        RobotWP.Normalize()
        ' The static-frame pose of the point, built with the same Z/X/Y convention as the other
        ' frames in this file, is the frame the inverse matrix and POrigin are expressed in.
        Dim TrDynamicTCPPosition As New MathObjects.WorkplaneMatrix(New MathObjects.Point(oCurrentpoint.X(True), oCurrentpoint.Y(True), oCurrentpoint.Z(True)), RobotWP)
        Dim N_I_VectorTool As MathObjects.Matrix3x3 = MathTools.GetMatrixInNewCoordinateSystem(M3p, TrDynamicTCPPosition, New MathObjects.WorkplaneMatrix)
        Dim NewPointInTCP As MathObjects.Point = MathTools.GetPointInNewCoordinateSystem(POrigin, TrDynamicTCPPosition, New MathObjects.WorkplaneMatrix)
        ' The result starts from the original world point, not from oCurrentpoint, and only its
        ' position and vectors are then replaced.
        Dim PointInDynamicTcpCoordinates As New RobotSimulationLibrary.PowerMILLSimuPoint(oTCPInWorldCS)
        PointInDynamicTcpCoordinates.UpdatePointWithNewTransformedTCPData(NewPointInTCP, N_I_VectorTool.VectorZ, N_I_VectorTool.VectorX)
        Return PointInDynamicTcpCoordinates
    End Function
    ''' <summary>
    ''' Performs the same attach-frame conversion as the table attach point transform, but with no
    ''' cell-origin step and no conversion back. Its axis chain passes True as the third argument
    ''' only for axes whose MachinePart is Table.
    ''' </summary>
    Public Shared Function TransformPowerMILLPointInStaticRobotCoordinateSystem(ByVal oPoint As RobotSimulationLibrary.PowerMILLSimuPoint) As RobotSimulationLibrary.PowerMILLSimuPoint
        Dim NewPoint As New RobotSimulationLibrary.PowerMILLSimuPoint(oPoint, 0)
        ' VX Vector direction , VZ primary Vector direction
        Dim VZ As New MathObjects.Vector(PowerMillRobot.SimulationPlayer.TableAttachPoint.I, PowerMillRobot.SimulationPlayer.TableAttachPoint.J, PowerMillRobot.SimulationPlayer.TableAttachPoint.K)
        Dim VX As New MathObjects.Vector(PowerMillRobot.SimulationPlayer.TableAttachPoint.U, PowerMillRobot.SimulationPlayer.TableAttachPoint.V, PowerMillRobot.SimulationPlayer.TableAttachPoint.W)
        ' Y is derived from the attach point's Z and X, and the matrix is normalized on the next
        ' line.
        Dim VY As MathObjects.Vector = MathTools.VectorProduct(VZ, VX)

        Dim AttachMatrix As New MathObjects.Matrix3x3(VX, VY, VZ) : AttachMatrix.Normalize()
        Dim AttachOrigin As New MathObjects.Point(PowerMillRobot.SimulationPlayer.TableAttachPoint.X, PowerMillRobot.SimulationPlayer.TableAttachPoint.Y, PowerMillRobot.SimulationPlayer.TableAttachPoint.Z)
        'Simulation point expression relative to workplan
        Dim TableAttachMatrixInWorld As New MathObjects.WorkplaneMatrix(AttachOrigin, AttachMatrix)

        Dim TCP_I_VectorInWorld As New MathObjects.Vector(NewPoint.I, NewPoint.J, NewPoint.K), TCP_U_VectorInWorld As New MathObjects.Vector(NewPoint.U, NewPoint.V, NewPoint.W)
        Dim TCP_V_VectorInWorld As MathObjects.Vector = MathTools.VectorProduct(TCP_I_VectorInWorld, TCP_U_VectorInWorld)
        ' Columns are ordered X=U, Y, Z=I, matching the attach matrix, so the conversion below
        ' compares like with like.
        Dim TCPMatrixInWorld As New MathObjects.Matrix3x3(TCP_U_VectorInWorld, TCP_V_VectorInWorld, TCP_I_VectorInWorld)
        TCPMatrixInWorld.Normalize()
        ' Convert the TCP Matrix into wkp expression
        Dim n_NewPointTCPMatrix As MathObjects.Matrix3x3 = MathTools.GetMatrixInNewCoordinateSystem(TCPMatrixInWorld, TableAttachMatrixInWorld, New MathObjects.WorkplaneMatrix)
        'Convert point into new coordinate system
        Dim n_P2ascoord As MathObjects.Point = MathTools.GetPointInNewCoordinateSystem(New MathObjects.Point(NewPoint.X, NewPoint.Y, NewPoint.Z), TableAttachMatrixInWorld, New MathObjects.WorkplaneMatrix)
        ' From here each axis from E12 down to E1 is applied in turn to the previous result.
        NewPoint.UpdatePointWithNewTransformedTCPData(n_P2ascoord, n_NewPointTCPMatrix.VectorZ, n_NewPointTCPMatrix.VectorX)

        'Apply the transformations of the axes A18 to A7, depending on whether each axis is a table part
        If Robot.Axis(Enumerators.Joint.E12).MachinePart = Enumerators.MachinePart.Table Then
            ' Table axes get True, others False. For example, if only E1 is a Table part, E1 gets
            ' True and every other axis gets False.
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E12, True, True)
        Else
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E12, False, True)
        End If
        If Robot.Axis(Enumerators.Joint.E11).MachinePart = Enumerators.MachinePart.Table Then
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E11, True, True)
        Else
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E11, False, True)
        End If
        If Robot.Axis(Enumerators.Joint.E10).MachinePart = Enumerators.MachinePart.Table Then
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E10, True, True)
        Else
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E10, False, True)
        End If
        If Robot.Axis(Enumerators.Joint.E9).MachinePart = Enumerators.MachinePart.Table Then
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E9, True, True)
        Else
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E9, False, True)
        End If
        If Robot.Axis(Enumerators.Joint.E8).MachinePart = Enumerators.MachinePart.Table Then
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E8, True, True)
        Else
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E8, False, True)
        End If
        If Robot.Axis(Enumerators.Joint.E7).MachinePart = Enumerators.MachinePart.Table Then
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E7, True, True)
        Else
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E7, False, True)
        End If
        If Robot.Axis(Enumerators.Joint.E6).MachinePart = Enumerators.MachinePart.Table Then
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E6, True, True)
        Else
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E6, False, True)
        End If
        If Robot.Axis(Enumerators.Joint.E5).MachinePart = Enumerators.MachinePart.Table Then
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E5, True, True)
        Else
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E5, False, True)
        End If
        If Robot.Axis(Enumerators.Joint.E4).MachinePart = Enumerators.MachinePart.Table Then
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E4, True, True)
        Else
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E4, False, True)
        End If
        If Robot.Axis(Enumerators.Joint.E3).MachinePart = Enumerators.MachinePart.Table Then
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E3, True, True)
        Else
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E3, False, True)
        End If
        If Robot.Axis(Enumerators.Joint.E2).MachinePart = Enumerators.MachinePart.Table Then
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E2, True, True)
        Else
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E2, False, True)
        End If
        If Robot.Axis(Enumerators.Joint.E1).MachinePart = Enumerators.MachinePart.Table Then
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E1, True, True)
        Else
            NewPoint = TransformPointUsingMTD(NewPoint, Enumerators.Joint.E1, False, True)
        End If
        ' Unlike the table attach point transform, the point is returned still expressed in the
        ' attach frame after the axis chain.
        Return NewPoint
    End Function

End Class
