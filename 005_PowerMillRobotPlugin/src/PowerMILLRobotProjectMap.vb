''' <summary>
''' Keeps a per-project XML map from toolpaths to their saved robot simulations, under one Toolpaths
''' node that the constructor finds or creates and every other method then walks. Each Toolpath
''' element is keyed by an ID attribute derived from the toolpath name and also carries the current
''' name. Inside it, a Simulations element holds Simulation children, each storing a name, units, an
''' issue flag and the full simulation strategy. Most entry points first turn the name into an ID,
''' usually refresh the stored name, then locate nodes through GetToolpathNode or
''' GetToolpathSimulationNode. Each change is written through oXML.Save as it happens, not batched.
''' </summary>
Friend Class PowerMILLRobotProjectMap
    'MEMORY ALLOCATION
    Private oXML As RobotSimulationLibrary.XmlDOM


    'STATIC PARAMETERS
    Private oToolpathsNode As Xml.XmlNode
    ''' <summary>
    ''' Absolute XPath of the node that oToolpathsNode holds. The constructor uses it both to look
    ''' the node up and to create it, and every search in the class starts from that node.
    ''' </summary>
    Private Const XmlToolpathMapPath As String = "/RobotInterfaceProject/SimulationMap/Toolpaths"


#Region "INITIALIZATION FUNCTIONS"


    ''' <summary>
    ''' Binds the map to an already-loaded XmlDOM and resolves the Toolpaths node before any other
    ''' method runs, since they all dereference oToolpathsNode without a null check. The document is
    ''' saved even when nothing was created.
    ''' </summary>
    Public Sub New(ByVal XMLFile As RobotSimulationLibrary.XmlDOM)

        'Set XML MAP File
        oXML = XMLFile

        Try


            ' SelectSingleNode returns Nothing when the path is absent, which the next check
            ' handles. A thrown exception, such as a document with no root element making
            ' DocumentElement Nothing, falls to the Catch, which creates the path the same way.
            oToolpathsNode = oXML.Xml.DocumentElement.SelectSingleNode(XmlToolpathMapPath)

            If oToolpathsNode Is Nothing Then
                oToolpathsNode = oXML.CreateXmlPath(XmlToolpathMapPath)
            End If

        Catch ex As Exception

            oToolpathsNode = oXML.CreateXmlPath(XmlToolpathMapPath)

        End Try

        'Save XMLFile
        oXML.Save()

        'Check if Parent Robot Node not defined
        If oToolpathsNode Is Nothing Then
            ' Reached only when CreateXmlPath also gave no node; the object would be unusable, so
            ' construction aborts.
            Throw New Exception("PowerMILLRobotProjectMap -> Error reading/creating simulation map: " & Environment.NewLine & XmlToolpathMapPath)
        End If

    End Sub


#End Region


#Region "SIMULATION FUNCTIONS"


    ''' <summary>
    ''' Stores one simulation under a toolpath, replacing any earlier simulation of the same name.
    ''' The order matters: the stored toolpath name is refreshed, the simulation name is cleared
    ''' from every toolpath, and only then is the toolpath node fetched or created, so re-adding a
    ''' name moves it to the new toolpath. Always returns True; the document is saved at the end
    ''' besides the saves made by the helpers.
    ''' </summary>
    Friend Function AddToolpathSimulation(ByVal ToolpathName As String, ByVal SimulationName As String, ByVal oSimulationStrategy As SimulationStrategy, ByVal oContainsIssue As Boolean) As Boolean

        'Check if tool has not been deleted
        If SimulationName.Trim = "" Then
            ' A blank or whitespace-only simulation name such as "  " counts as nothing to store:
            ' no node is touched and the call still reports success.
            Return True
        End If

        'Remove dots from the ID
        Dim ToolpathID As String = PowerMILLFun.GetToolpathID(ToolpathName)
        ' 使用名字更新.
        UpdateToolpathWithItsName(ToolpathID, ToolpathName)

        'First, check and delete if a simulation with the same name
        RemoveToolpathSimulation(SimulationName)

        'Get the existing Toolpath node or create a new one
        Dim oToolpathNode As Xml.XmlNode = GetToolpathNode(ToolpathID, True)

        'Get the existing Toolpath node or create a new one
        Dim oSimulationsNode As Xml.XmlNode = Nothing

        'Try to get the existing simulations node
        If oToolpathNode.HasChildNodes Then
            ' Only the first Simulations child is reused, so a toolpath built through this method
            ' keeps a single container.
            For Each Node As Xml.XmlNode In oToolpathNode.ChildNodes
                If Node.Name = "Simulations" Then
                    oSimulationsNode = Node
                    Exit For
                End If
            Next
        End If

        'Check if toolpath simulation node must be created

        If oSimulationsNode Is Nothing Then
            ' AppendChild returns the node it appended, so oSimulationsNode refers to the node now
            ' in the tree.
            oSimulationsNode = oToolpathNode.AppendChild(oXML.Xml.CreateElement("Simulations"))
        End If

        'Add new toolpath simulation
        Dim oSimulationNode As Xml.XmlNode = oXML.Xml.CreateElement("Simulation")
        oSimulationNode = oSimulationsNode.AppendChild(oSimulationNode)

        Dim oXmlAtt As Xml.XmlAttribute
        oXmlAtt = oXML.Xml.CreateAttribute("Name")
        oXmlAtt.InnerText = SimulationName
        oSimulationNode.Attributes.Append(oXmlAtt)

        oXmlAtt = oXML.Xml.CreateAttribute("Units")
        ' Units are recorded from the project's current setting; GetToolpathSimulationStrategy
        ' does not read this attribute back.
        oXmlAtt.InnerText = PowerMILLProject.Units.ToString
        oSimulationNode.Attributes.Append(oXmlAtt)

        Dim oIssueStateNode As Xml.XmlNode = oXML.Xml.CreateElement("Issues")
        oIssueStateNode = oSimulationNode.AppendChild(oIssueStateNode)
        Dim IssueStateAtt As Xml.XmlAttribute
        IssueStateAtt = oXML.Xml.CreateAttribute("State")
        ' Boolean.ToString writes "True" or "False", the exact text that
        ' UpdateSimulationIssueState overwrites and GetToolpathSimulationStrategy converts back
        ' with CType.
        IssueStateAtt.InnerText = oContainsIssue.ToString
        oIssueStateNode.Attributes.Append(IssueStateAtt)

        'Save simulation strategy
        If oSimulationStrategy IsNot Nothing Then
            ' Without a strategy, the Simulation node has only Name, Units and Issues. Reading it
            ' back then yields a strategy holding whatever SimulationStrategy sets in its
            ' constructor, plus the issue flag.
            SaveSimulationStrategy(oSimulationNode, oSimulationStrategy)
        End If

        'Save XML
        oXML.Save()

        'Return Confirmation
        Return True

    End Function


    ''' <summary>
    ''' Overwrites the State of an existing simulation's Issues child and saves. Returns False, with
    ''' nothing changed, when the simulation is not found or has no Issues child. Unlike most
    ''' lookups here it does not refresh the toolpath name, so it never creates a Toolpath node.
    ''' </summary>
    Friend Function UpdateSimulationIssueState(ByVal ToolpathName As String, ByVal SimulationName As String, ByVal oContainsIssue As Boolean) As Boolean

        Dim ToolpathID As String = PowerMILLFun.GetToolpathID(ToolpathName)
        'GET SIMULATION NODE
        Dim oSimulationNode As Xml.XmlNode = GetToolpathSimulationNode(ToolpathID, SimulationName)
        If oSimulationNode Is Nothing Then
            Return False
        End If

        'Get Tool State Node.
        For Each oNode As Xml.XmlNode In oSimulationNode.ChildNodes
            If oNode.Name = "Issues" Then
                ' Only the first Issues child is updated; the State attribute is expected to
                ' exist, as AddToolpathSimulation always writes it.
                oNode.Attributes("State").InnerText = oContainsIssue.ToString
                oXML.Save()
                Return True
            End If
        Next


        'If not added, then add state node
        Return False

    End Function

    ''' <summary>
    ''' Writes the strategy as child elements of the Simulation node in a fixed layout.
    ''' GetToolpathSimulationStrategy parses that layout back by element and attribute name, so any
    ''' name changed here must change there too. Does not save; the caller does.
    ''' </summary>
    Private Sub SaveSimulationStrategy(ByVal oSimulationNode As Xml.XmlNode, ByVal oSimulationStrategy As SimulationStrategy)

        'Save cell info
        Dim oNode As Xml.XmlNode = oXML.Xml.CreateElement("Robot")
        oNode = oSimulationNode.AppendChild(oNode)
        Dim oAttribute As Xml.XmlAttribute = oXML.Xml.CreateAttribute("Name")
        oAttribute.InnerText = oSimulationStrategy.RobotName
        oNode.Attributes.Append(oAttribute)

        oNode = oXML.Xml.CreateElement("Cell")
        oNode = oSimulationNode.AppendChild(oNode)
        oAttribute = oXML.Xml.CreateAttribute("OriginID")
        oAttribute.InnerText = oSimulationStrategy.CellOriginID
        oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("Configuration")
        oAttribute.InnerText = oSimulationStrategy.CellConfiguration
        oNode.Attributes.Append(oAttribute)


        oNode = oXML.Xml.CreateElement("HeadAttachPoint")
        oNode = oSimulationNode.AppendChild(oNode)
        ' Numbers are formatted with the current culture and any decimal comma is swapped for a
        ' point. For example, 12,5 written on a comma-decimal system is stored as "12.5", which
        ' the reader converts with GlobalVariables._nfi.
        oAttribute = oXML.Xml.CreateAttribute("X") : oAttribute.InnerText = oSimulationStrategy.HeadAttachedPoint.X.ToString.Replace(",", ".") : oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("Y") : oAttribute.InnerText = oSimulationStrategy.HeadAttachedPoint.Y.ToString.Replace(",", ".") : oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("Z") : oAttribute.InnerText = oSimulationStrategy.HeadAttachedPoint.Z.ToString.Replace(",", ".") : oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("I") : oAttribute.InnerText = oSimulationStrategy.HeadAttachedPoint.I.ToString.Replace(",", ".") : oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("J") : oAttribute.InnerText = oSimulationStrategy.HeadAttachedPoint.J.ToString.Replace(",", ".") : oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("K") : oAttribute.InnerText = oSimulationStrategy.HeadAttachedPoint.K.ToString.Replace(",", ".") : oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("U") : oAttribute.InnerText = oSimulationStrategy.HeadAttachedPoint.U.ToString.Replace(",", ".") : oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("V") : oAttribute.InnerText = oSimulationStrategy.HeadAttachedPoint.V.ToString.Replace(",", ".") : oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("W") : oAttribute.InnerText = oSimulationStrategy.HeadAttachedPoint.W.ToString.Replace(",", ".") : oNode.Attributes.Append(oAttribute)

        'Save solver info
        oNode = oXML.Xml.CreateElement("Solver")
        oNode = oSimulationNode.AppendChild(oNode)

        oAttribute = oXML.Xml.CreateAttribute("I")
        ' The solver direction is stored as I, J and K attributes taken from the vector's X, Y and
        ' Z components.
        oAttribute.InnerText = oSimulationStrategy.Solver.Vector.X.ToString.Replace(",", ".")
        oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("J")
        oAttribute.InnerText = oSimulationStrategy.Solver.Vector.Y.ToString.Replace(",", ".")
        oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("K")
        oAttribute.InnerText = oSimulationStrategy.Solver.Vector.Z.ToString.Replace(",", ".")
        oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("Angle")
        oAttribute.InnerText = oSimulationStrategy.Solver.Angle.ToString.Replace(",", ".")
        oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("Type")
        oAttribute.InnerText = oSimulationStrategy.Solver.Type.ToString.Replace(",", ".")
        oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("AuxVar")
        oAttribute.InnerText = oSimulationStrategy.Solver.AuxVar.ToString.Replace(",", ".")
        oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("Space")
        oAttribute.InnerText = oSimulationStrategy.Solver.Space.ToString
        oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("Constraint")
        oAttribute.InnerText = oSimulationStrategy.Solver.Constraint.ToString
        oNode.Attributes.Append(oAttribute)

        ' The tool axis components get distinct names because I, J and K on this element already
        ' hold the solver vector.
        oAttribute = oXML.Xml.CreateAttribute("ToolAxisI")
        oAttribute.InnerText = oSimulationStrategy.Solver.ToolAxisVector.X.ToString.Replace(",", ".")
        oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("ToolAxisJ")
        oAttribute.InnerText = oSimulationStrategy.Solver.ToolAxisVector.Y.ToString.Replace(",", ".")
        oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("ToolAxisK")
        oAttribute.InnerText = oSimulationStrategy.Solver.ToolAxisVector.Z.ToString.Replace(",", ".")
        oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("ToolAxisPlane")
        oAttribute.InnerText = oSimulationStrategy.Solver.ToolAxisPlane.ToString
        oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("ToolAxisConstraint")
        oAttribute.InnerText = oSimulationStrategy.Solver.ToolAxisConstraint.ToString
        oNode.Attributes.Append(oAttribute)

        'Save Singularity avoidance options
        oNode = oXML.Xml.CreateElement("SingularityAvoidance")
        oNode = oSimulationNode.AppendChild(oNode)
        oAttribute = oXML.Xml.CreateAttribute("Wrist")
        oAttribute.InnerText = oSimulationStrategy.Singularities.Wrist.ToString
        oNode.Attributes.Append(oAttribute)
        oAttribute = oXML.Xml.CreateAttribute("Automatic")
        oAttribute.InnerText = oSimulationStrategy.Singularities.Automatic.ToString
        oNode.Attributes.Append(oAttribute)

        'Save Axis constraints
        For i As Integer = 1 To GlobalVariables._TotalNumberOfAxis
            ' Joints are visited by index from 1 to _TotalNumberOfAxis and mapped through
            ' GetJointFromIndex. Only enabled constraints are written, so the absence of an Axis
            ' element is how a disabled joint is represented in the file.
            Dim oAxis As SimulationStrategy.AxisConstraint = oSimulationStrategy(RobotSimulationLibrary.PublicFunctions.GetJointFromIndex(i))
            'Save Axis constraint if enabled
            If oAxis.IsEnabled Then
                oNode = oXML.Xml.CreateElement("Axis")
                oNode = oSimulationNode.AppendChild(oNode)
                oAttribute = oXML.Xml.CreateAttribute("Name")
                oAttribute.InnerText = oAxis.Joint.ToString
                oNode.Attributes.Append(oAttribute)
                oAttribute = oXML.Xml.CreateAttribute("Min")
                oAttribute.InnerText = oAxis.Min.ToString.Replace(",", ".")
                oNode.Attributes.Append(oAttribute)
                oAttribute = oXML.Xml.CreateAttribute("Max")
                oAttribute.InnerText = oAxis.Max.ToString.Replace(",", ".")
                oNode.Attributes.Append(oAttribute)
                oAttribute = oXML.Xml.CreateAttribute("Value")
                ' Value is rounded to six decimals before formatting, e.g. 1.23456789 is stored as
                ' "1.234568"; Min and Max are written unrounded.
                oAttribute.InnerText = Math.Round(oAxis.Value, 6).ToString.Replace(",", ".")
                oNode.Attributes.Append(oAttribute)
                oAttribute = oXML.Xml.CreateAttribute("Priority")
                ' Priority goes through GetStringFromPriority, paired with GetPriorityFromString
                ' on reading.
                oAttribute.InnerText = Functions.GetStringFromPriority(oAxis.Priority)
                oNode.Attributes.Append(oAttribute)
            End If
        Next


    End Sub

    ''' <summary>
    ''' Reports the collision status recorded for one simulation, or NOT_CHECKED when the simulation
    ''' is missing or has no Collisions child. Because the name is refreshed first, this read can
    ''' create and save an empty Toolpath node for a toolpath not yet in the map.
    ''' </summary>
    Friend Function GetToolpathSimulationCollisionState(ByVal ToolpathName As String, ByVal SimulationName As String) As RobotSimulationLibrary.Enumerators.CollisionState

        Dim ToolpathID As String = PowerMILLFun.GetToolpathID(ToolpathName)

        ' 使用名称更新，确保项目组件的名称最新.
        UpdateToolpathWithItsName(ToolpathID, ToolpathName)

        'Check if exist a tool with the same name
        Dim oSimulationNode As Xml.XmlNode = GetToolpathSimulationNode(ToolpathID, SimulationName)

        'Exit if simulation node not available
        If oSimulationNode Is Nothing Then
            Return RobotSimulationLibrary.Enumerators.CollisionState.NOT_CHECKED
        End If

        Dim oCollisionState As RobotSimulationLibrary.Enumerators.CollisionState = RobotSimulationLibrary.Enumerators.CollisionState.NOT_CHECKED

        If oSimulationNode.HasChildNodes Then
            For Each Node As Xml.XmlNode In oSimulationNode.ChildNodes
                If Node.Name = "Collisions" Then
                    ' The first Collisions child decides and later ones are never examined. Status
                    ' "True" gives Collision, "False" gives NONE, and any other text gives
                    ' NOT_CHECKED.
                    Select Case Node.Attributes("Status").InnerText
                        Case "True" : Return RobotSimulationLibrary.Enumerators.CollisionState.Collision
                        Case "False" : Return RobotSimulationLibrary.Enumerators.CollisionState.NONE
                        Case Else : Return RobotSimulationLibrary.Enumerators.CollisionState.NOT_CHECKED
                    End Select
                End If
            Next
        End If

        Return oCollisionState

    End Function

    ''' <summary>
    ''' Rebuilds a SimulationStrategy from a stored Simulation node, or returns Nothing when none
    ''' matches. Each attribute group is parsed in its own Try, so one missing or malformed
    ''' attribute resets just that group to a fallback instead of failing the whole load. Child
    ''' elements with other names, such as Collisions, are ignored.
    ''' </summary>
    Friend Function GetToolpathSimulationStrategy(ByVal ToolpathName As String, ByVal SimulationName As String) As SimulationStrategy
        Dim ToolpathID As String = PowerMILLFun.GetToolpathID(ToolpathName)
        ' 由于项目未开工，导致名称不匹配.
        UpdateToolpathWithItsName(ToolpathID, ToolpathName)

        'Check if exist a tool with the same name
        Dim oSimulationNode As Xml.XmlNode = GetToolpathSimulationNode(ToolpathID, SimulationName)
        'Exit if tool node not available
        If oSimulationNode Is Nothing Then
            Return Nothing
        End If
        'Create a new simulation strategy
        Dim oSimulationStrategy As New SimulationStrategy(SimulationName, GlobalVariables.Robot)

        If oSimulationNode.HasChildNodes Then
            For Each Node As Xml.XmlNode In oSimulationNode.ChildNodes
                Select Case Node.Name
                    Case "Robot"
                        Try
                            ' Indexing a missing attribute yields Nothing, and reading its
                            ' InnerText then throws; that is what sends absent attributes into
                            ' these Catch blocks.
                            oSimulationStrategy.RobotName = Node.Attributes("Name").InnerText
                        Catch ex As Exception
                            oSimulationStrategy.RobotName = ""
                        End Try
                    Case "Cell"
                        Try
                            oSimulationStrategy.CellOriginID = Node.Attributes("OriginID").InnerText
                        Catch ex As Exception
                            oSimulationStrategy.CellOriginID = ""
                        End Try
                        Try
                            oSimulationStrategy.CellConfiguration = Node.Attributes("Configuration").InnerText
                        Catch ex As Exception
                            oSimulationStrategy.CellConfiguration = ""
                        End Try
                    Case "Solver"
                        Try
                            ' The three components share one Try, so if any one fails, all three
                            ' fall back to zero and no partially read vector is kept. The comma
                            ' swap matches the writer's formatting.
                            oSimulationStrategy.Solver.Vector.X = Convert.ToDouble(Node.Attributes("I").InnerText.Replace(",", "."), GlobalVariables._nfi)
                            oSimulationStrategy.Solver.Vector.Y = Convert.ToDouble(Node.Attributes("J").InnerText.Replace(",", "."), GlobalVariables._nfi)
                            oSimulationStrategy.Solver.Vector.Z = Convert.ToDouble(Node.Attributes("K").InnerText.Replace(",", "."), GlobalVariables._nfi)
                        Catch ex As Exception
                            oSimulationStrategy.Solver.Vector.X = 0
                            oSimulationStrategy.Solver.Vector.Y = 0
                            oSimulationStrategy.Solver.Vector.Z = 0
                        End Try
                        Try
                            oSimulationStrategy.Solver.Angle = Convert.ToDouble(Node.Attributes("Angle").InnerText.Replace(",", "."), GlobalVariables._nfi)
                        Catch ex As Exception
                            oSimulationStrategy.Solver.Angle = 0
                        End Try
                        Try
                            oSimulationStrategy.Solver.Type = Functions.GetSimulationSolverFromString(Node.Attributes("Type").InnerText)
                        Catch ex As Exception
                            oSimulationStrategy.Solver.Type = Nothing
                        End Try
                        Try
                            oSimulationStrategy.Solver.AuxVar = Convert.ToDouble(Node.Attributes("AuxVar").InnerText.Replace(",", "."), GlobalVariables._nfi)
                        Catch ex As Exception
                            oSimulationStrategy.Solver.AuxVar = 0
                        End Try
                        Try
                            ' Enumerated settings fall back one by one: a Fixed tool constraint,
                            ' MachineTool space, no tool axis constraint and the XY plane.
                            oSimulationStrategy.Solver.Constraint = Functions.GetConstraintFromString(Node.Attributes("Constraint").InnerText)
                        Catch ex As Exception
                            oSimulationStrategy.Solver.Constraint = RobotSimulationLibrary.Enumerators.ToolConstraint.Fixed
                        End Try
                        Try
                            oSimulationStrategy.Solver.Space = Functions.GetSpaceFromString(Node.Attributes("Space").InnerText)
                        Catch ex As Exception
                            oSimulationStrategy.Solver.Space = RobotSimulationLibrary.Enumerators.SpaceConstraint.MachineTool
                        End Try

                        Try
                            ' Unlike the solver vector, a failed tool axis read falls back to the
                            ' unit Z direction 0, 0, 1.
                            oSimulationStrategy.Solver.ToolAxisVector.X = Convert.ToDouble(Node.Attributes("ToolAxisI").InnerText.Replace(",", "."), GlobalVariables._nfi)
                            oSimulationStrategy.Solver.ToolAxisVector.Y = Convert.ToDouble(Node.Attributes("ToolAxisJ").InnerText.Replace(",", "."), GlobalVariables._nfi)
                            oSimulationStrategy.Solver.ToolAxisVector.Z = Convert.ToDouble(Node.Attributes("ToolAxisK").InnerText.Replace(",", "."), GlobalVariables._nfi)
                        Catch ex As Exception
                            oSimulationStrategy.Solver.ToolAxisVector.X = 0
                            oSimulationStrategy.Solver.ToolAxisVector.Y = 0
                            oSimulationStrategy.Solver.ToolAxisVector.Z = 1
                        End Try

                        Try
                            oSimulationStrategy.Solver.ToolAxisConstraint = Functions.GetToolAxisConstraintFromString(Node.Attributes("ToolAxisConstraint").InnerText)
                        Catch ex As Exception
                            oSimulationStrategy.Solver.ToolAxisConstraint = RobotSimulationLibrary.Enumerators.ToolAxisConstraint.None
                        End Try

                        Try
                            oSimulationStrategy.Solver.ToolAxisPlane = Functions.GetPlaneFromString(Node.Attributes("ToolAxisPlane").InnerText)
                        Catch ex As Exception
                            oSimulationStrategy.Solver.ToolAxisPlane = RobotSimulationLibrary.Enumerators.Plane.XY
                        End Try

                    Case "SingularityAvoidance"
                        Try
                            ' Convert.ToBoolean accepts the "True"/"False" text that
                            ' Boolean.ToString wrote; anything unreadable falls back to False.
                            oSimulationStrategy.Singularities.Wrist = Convert.ToBoolean(Node.Attributes("Wrist").InnerText)
                        Catch ex As Exception
                            oSimulationStrategy.Singularities.Wrist = False
                        End Try
                        Try
                            oSimulationStrategy.Singularities.Automatic = Convert.ToBoolean(Node.Attributes("Automatic").InnerText)
                        Catch ex As Exception
                            oSimulationStrategy.Singularities.Automatic = False
                        End Try
                    Case "HeadAttachPoint"
                        Try
                            ' A fresh HeadAttachPoint is created before filling it. If any of the
                            ' nine coordinates fails, HeadAttachedPoint is left as Nothing rather
                            ' than half filled.
                            oSimulationStrategy.HeadAttachedPoint = New RobotSimulationLibrary.MachineToolDefinition.HeadAttachPoint()
                            oSimulationStrategy.HeadAttachedPoint.X = Convert.ToDouble(Node.Attributes("X").InnerText.Replace(",", "."), GlobalVariables._nfi)
                            oSimulationStrategy.HeadAttachedPoint.Y = Convert.ToDouble(Node.Attributes("Y").InnerText.Replace(",", "."), GlobalVariables._nfi)
                            oSimulationStrategy.HeadAttachedPoint.Z = Convert.ToDouble(Node.Attributes("Z").InnerText.Replace(",", "."), GlobalVariables._nfi)
                            oSimulationStrategy.HeadAttachedPoint.I = Convert.ToDouble(Node.Attributes("I").InnerText.Replace(",", "."), GlobalVariables._nfi)
                            oSimulationStrategy.HeadAttachedPoint.J = Convert.ToDouble(Node.Attributes("J").InnerText.Replace(",", "."), GlobalVariables._nfi)
                            oSimulationStrategy.HeadAttachedPoint.K = Convert.ToDouble(Node.Attributes("K").InnerText.Replace(",", "."), GlobalVariables._nfi)
                            oSimulationStrategy.HeadAttachedPoint.U = Convert.ToDouble(Node.Attributes("U").InnerText.Replace(",", "."), GlobalVariables._nfi)
                            oSimulationStrategy.HeadAttachedPoint.V = Convert.ToDouble(Node.Attributes("V").InnerText.Replace(",", "."), GlobalVariables._nfi)
                            oSimulationStrategy.HeadAttachedPoint.W = Convert.ToDouble(Node.Attributes("W").InnerText.Replace(",", "."), GlobalVariables._nfi)
                        Catch ex As Exception
                            oSimulationStrategy.HeadAttachedPoint = Nothing
                        End Try

                    Case "Axis"
                        Try
                            ' The joint name selects the strategy's constraint through its
                            ' indexer, and the element's presence turns it on. Joints without an
                            ' Axis element keep what the new SimulationStrategy set.
                            Dim axisConstraint As SimulationStrategy.AxisConstraint = oSimulationStrategy(RobotSimulationLibrary.PublicFunctions.GetJointFromString(Node.Attributes("Name").InnerText))
                            axisConstraint.IsEnabled = True
                            axisConstraint.Min = Convert.ToDouble(Node.Attributes("Min").InnerText.Replace(",", "."), GlobalVariables._nfi)
                            axisConstraint.Max = Convert.ToDouble(Node.Attributes("Max").InnerText.Replace(",", "."), GlobalVariables._nfi)
                            axisConstraint.Value = Convert.ToDouble(Node.Attributes("Value").InnerText.Replace(",", "."), GlobalVariables._nfi)
                            axisConstraint.Priority = Functions.GetPriorityFromString(Node.Attributes("Priority").InnerText)
                        Catch ex As Exception
                            Try
                                ' If a value fails, the joint is switched off instead of keeping a
                                ' partial range. If even the name cannot be resolved, the element
                                ' is skipped silently.
                                oSimulationStrategy(RobotSimulationLibrary.PublicFunctions.GetJointFromString(Node.Attributes("Name").InnerText)).IsEnabled = False
                            Catch ex2 As Exception
                            End Try
                        End Try


                    Case "Issues"
                        Try
                            ' CType from String to Boolean parses "True" or "False"; unreadable
                            ' text leaves the issue flag False.
                            oSimulationStrategy.IssueState = CType(Node.Attributes("State").InnerText, Boolean)
                        Catch ex As Exception
                            oSimulationStrategy.IssueState = False
                        End Try


                End Select
            Next
        End If

        Return oSimulationStrategy

    End Function

    ''' <summary>
    ''' Removes one named simulation from one toolpath and always returns True, including when the
    ''' toolpath is unknown. The name refresh runs first and creates the Toolpath node when missing,
    ''' so the lookup that follows normally finds a node, possibly an empty one.
    ''' </summary>
    Friend Function RemoveToolpathSimulation(ByVal ToolpathName As String, ByVal SimulationName As String) As Boolean

        'Remove dots from the ID
        Dim ToolpathID As String = PowerMILLFun.GetToolpathID(ToolpathName)
        ' 使用最新名称更新.
        UpdateToolpathWithItsName(ToolpathID, ToolpathName)

        'Get the existing Toolpath node if already exist 
        Dim oToolpathNode As Xml.XmlNode = GetToolpathNode(ToolpathID, False)

        'Check if the node needs to be removed If the Toolpath node is not availbale, it means that the simulation is already not assigned to the toolpath
        If oToolpathNode Is Nothing Then
            'Simulation name is not nmore in the ROBOT MAP, so, NOTHING to remove
            Return True
        End If

        'Check if exist a simulation with the same each the name is not found node will be removed from the map
        If oToolpathNode.HasChildNodes Then
            ' Only the first Simulations child is searched, and only the first Simulation with
            ' that name is removed. The document is saved even when nothing matched.
            For Each Node As Xml.XmlNode In oToolpathNode.ChildNodes
                If Node.Name = "Simulations" Then
                    'Check if any child node has the simulation name
                    For Each NodeChild As Xml.XmlNode In Node.ChildNodes
                        If NodeChild.Name = "Simulation" And NodeChild.Attributes("Name").InnerText = SimulationName Then
                            Node.RemoveChild(NodeChild)
                            Exit For
                        End If
                    Next
                    Exit For
                End If
            Next
        End If

        'Save XML
        oXML.Save()

        'Return Confirmation
        Return True

    End Function

    ''' <summary>
    ''' Removes a simulation by name from every toolpath in the map, taking the first match inside
    ''' each Simulations element. This is what lets AddToolpathSimulation move a name from one
    ''' toolpath to another. Always returns True and saves whether or not anything was removed.
    ''' </summary>
    Friend Function RemoveToolpathSimulation(ByVal SimulationName As String) As Boolean

        If oToolpathsNode.HasChildNodes Then
            For Each Node As Xml.XmlNode In oToolpathsNode.ChildNodes
                If Node.Name = "Toolpath" Then
                    For Each Node2 As Xml.XmlNode In Node.ChildNodes
                        If Node2.Name = "Simulations" Then
                            'Check if any child node has the simulation name
                            For Each Node3 As Xml.XmlNode In Node2.ChildNodes
                                If Node3.Name = "Simulation" And Node3.Attributes("Name").InnerText = SimulationName Then
                                    Node2.RemoveChild(Node3)
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        End If

        'Save XML
        oXML.Save()

        'Return Confirmation
        Return True

    End Function

#End Region


#Region "TOOLPATH FUNCTIONS"


    ''' <summary>
    ''' Removes the whole Toolpath element, with all its simulations, and returns True even when
    ''' there was none. It skips the name refresh and asks GetToolpathNode not to create, so
    ''' deleting an unknown toolpath leaves the document unchanged and unsaved.
    ''' </summary>
    Friend Function DeleteToolpath(ByVal ToolpathName As String) As Boolean

        'Delete Tool parameters
        Dim ToolpathID As String = PowerMILLFun.GetToolpathID(ToolpathName)

        'Get the existing Toolpath node or create a new one
        Dim oToolpathNode As Xml.XmlNode = GetToolpathNode(ToolpathID, False)

        'Check if the node needs to be removed
        If oToolpathNode Is Nothing Then
            'Tool name is not nmore in the ROBOT MAP, so, NOTHING to remove
            Return True
        End If

        'Remove tool node from the map
        oToolpathsNode.RemoveChild(oToolpathNode)

        'Save XML
        oXML.Save()

        'Return Confirmation
        Return True

    End Function

    ''' <summary>
    ''' Returns the names of the simulations stored under a toolpath, or an empty list when there
    ''' are none. The search stops at the first Simulations element that has children, so
    ''' simulations in any later container are not listed.
    ''' </summary>
    Friend Function GetToolpathSimulationList(ByVal ToolpathName As String) As List(Of String)

        Dim oSimulationList As New List(Of String)

        Dim ToolpathID As String = PowerMILLFun.GetToolpathID(ToolpathName)
        ' 使用最新名称更新.
        UpdateToolpathWithItsName(ToolpathID, ToolpathName)

        If oToolpathsNode.HasChildNodes Then
            For Each Node As Xml.XmlNode In oToolpathsNode.ChildNodes
                ' Toolpath elements without an ID attribute are skipped rather than throwing.
                If Node.Name = "Toolpath" AndAlso Node.Attributes("ID") IsNot Nothing AndAlso Node.Attributes("ID").InnerText = ToolpathID Then
                    If Node.HasChildNodes Then
                        For Each Node2 As Xml.XmlNode In Node.ChildNodes
                            If Node2.Name = "Simulations" AndAlso Node2.HasChildNodes Then

                                'Search all Saved simulations for the specified toolpath
                                For Each Node3 As Xml.XmlNode In Node2.ChildNodes
                                    If Node3.Name = "Simulation" Then oSimulationList.Add(Node3.Attributes("Name").InnerText)
                                Next

                                'Return Simulation for the specified toolpath
                                Return oSimulationList

                            End If
                        Next
                    End If
                End If
            Next
        End If

        Return oSimulationList

    End Function

    ''' <summary>
    ''' Finds which toolpath owns a simulation and returns that toolpath's current name, as
    ''' GlobalVariables.Pmill reports it for the stored ID, not the Name attribute kept in the map.
    ''' A match whose ID is no longer reported as existing is passed over and the search continues.
    ''' "" means no live owner was found.
    ''' </summary>
    Friend Function GetSimulationParentToolpath(ByVal SimulationName As String) As String

        Dim oSimulationList As New List(Of String)

        If oToolpathsNode.HasChildNodes Then
            For Each Node As Xml.XmlNode In oToolpathsNode.ChildNodes
                If Node.Name = "Toolpath" AndAlso Node.HasChildNodes Then
                    For Each Node2 As Xml.XmlNode In Node.ChildNodes
                        If Node2.Name = "Simulations" AndAlso Node2.HasChildNodes Then

                            'Search all Saved simulations for the specified toolpath
                            For Each Node3 As Xml.XmlNode In Node2.ChildNodes
                                If Node3.Name = "Simulation" AndAlso Node3.Attributes("Name").InnerText = SimulationName AndAlso Node.Attributes("ID") IsNot Nothing Then
                                    Dim ToolpathID As String = Node.Attributes("ID").InnerText
                                    If GlobalVariables.Pmill.EntityIDExist(ToolpathID) Then Return GlobalVariables.Pmill.GetEntityNameFromID(ToolpathID)
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        End If

        Return ""

    End Function

    ''' <summary>
    ''' Central lookup by ID: returns the first Toolpath child of oToolpathsNode whose ID attribute
    ''' equals ToolpathID exactly. When nothing matches, it either returns Nothing or, with
    ''' CreateIfDoNotExists, appends a new Toolpath carrying only the ID and saves at once.
    ''' </summary>
    Private Function GetToolpathNode(ByVal ToolpathID As String, ByVal CreateIfDoNotExists As Boolean) As Xml.XmlNode

        'Try to get the desired node
        If oToolpathsNode.HasChildNodes Then
            For Each Node As Xml.XmlNode In oToolpathsNode.ChildNodes
                If Node.Name = "Toolpath" AndAlso Node.Attributes("ID") IsNot Nothing AndAlso Node.Attributes("ID").InnerText = ToolpathID Then
                    Return Node
                End If
            Next
        End If

        ' CreateIfDoNotExists 为 true 时需要创建新的节点
        If CreateIfDoNotExists Then

            'Add tool xml node
            Dim oToolpathNode As Xml.XmlNode = oXML.Xml.CreateElement("Toolpath")
            Dim nodeAttribute As Xml.XmlAttribute = oXML.Xml.CreateAttribute("ID")
            nodeAttribute.InnerText = ToolpathID
            oToolpathNode = oToolpathsNode.AppendChild(oToolpathNode)
            oToolpathNode.Attributes.Append(nodeAttribute)

            'Save XML
            oXML.Save()

            Return oToolpathNode

        Else

            ' 返回 null 
            Return Nothing

        End If

    End Function

    ''' <summary>
    ''' Searches every Toolpath element carrying the ID, and every Simulations element inside each,
    ''' for a Simulation whose Name equals SimulationName exactly. Returns the first one found, or
    ''' Nothing, and never creates nodes.
    ''' </summary>
    Private Function GetToolpathSimulationNode(ByVal ToolpathID As String, ByVal SimulationName As String) As Xml.XmlNode

        'Try to get the desired node
        If oToolpathsNode.HasChildNodes Then
            For Each Node As Xml.XmlNode In oToolpathsNode.ChildNodes

                'Return the toolpath entity if exist
                If Node.Name = "Toolpath" AndAlso Node.Attributes("ID") IsNot Nothing AndAlso Node.Attributes("ID").InnerText = ToolpathID Then
                    If Node.HasChildNodes Then

                        For Each Node2 As Xml.XmlNode In Node.ChildNodes
                            If Node2.Name = "Simulations" Then

                                'Search all Saved simulations for the specified toolpath
                                For Each Node3 As Xml.XmlNode In Node2.ChildNodes
                                    If Node3.Name = "Simulation" And Node3.Attributes("Name").InnerText = SimulationName Then
                                        Return Node3
                                    End If
                                Next

                            End If
                        Next
                    End If
                End If

            Next
        End If

        'If not added, then add tool
        Return Nothing

    End Function

    ''' <summary>
    ''' Changes only the Name attribute of a stored simulation, keeping its strategy and issue data,
    ''' then saves. An unknown previous name leaves the simulations untouched, though the name
    ''' refresh beforehand may still create an empty Toolpath node.
    ''' </summary>
    Friend Sub RenameToolpathSimulation(ByVal ToolpathName As String, ByVal PreviousSimulationName As String, ByVal NewSimulationName As String)

        'Get the toolpath unique ID
        Dim ToolpathID As String = PowerMILLFun.GetToolpathID(ToolpathName)

        UpdateToolpathWithItsName(ToolpathID, ToolpathName)

        Dim oSimulationNode As Xml.XmlNode = GetToolpathSimulationNode(ToolpathID, PreviousSimulationName)
        If oSimulationNode IsNot Nothing Then
            oSimulationNode.Attributes("Name").InnerText = NewSimulationName
            oXML.Save()
        End If
    End Sub

    ' 更新项目文件中的Toolpath信息,把id对应的名称更新到最新,如果没id则使用名称获取id
    Friend Sub UpdateToolpathWithItsName(ByVal ToolpathID As String, ByVal ToolpathName As String)
        ' Check for empty ID and get it from name if empty
        If ToolpathID = "" Then
            ' Keeps the stored Name of a toolpath in step with the live name. An empty ID is
            ' derived from the name, which is how the single-argument overload reaches this
            ' method.
            ToolpathID = PowerMILLFun.GetToolpathID(ToolpathName)
        End If

        ' Get or create the toolpath node
        Dim ToolpathNode As Xml.XmlNode = GetToolpathNode(ToolpathID, True)

        ' GetToolpathNode runs with creation enabled, so after this call the Toolpath node exists
        ' and a caller's next lookup by the same ID finds it.
        If ToolpathNode IsNot Nothing Then
            Dim NameAttribute As Xml.XmlAttribute = ToolpathNode.Attributes("Name")
            If NameAttribute Is Nothing Then
                NameAttribute = oXML.Xml.CreateAttribute("Name")
                ToolpathNode.Attributes.Append(NameAttribute)
            End If
            ' The stored Name is overwritten on each call so it follows renames while the ID stays
            ' the key. The file is saved every time, even when the name is unchanged.
            NameAttribute.InnerText = ToolpathName
            oXML.Save()
        End If
    End Sub

    ''' <summary>
    ''' Convenience overload for callers that have only the name; the empty ID makes the main
    ''' overload derive it.
    ''' </summary>
    Friend Sub UpdateToolpathWithItsName(ByVal ToolpathName As String)
        UpdateToolpathWithItsName("", ToolpathName)
    End Sub

#End Region


End Class
