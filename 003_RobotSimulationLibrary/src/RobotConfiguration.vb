' Reads and writes a robot configuration XML document through an XmlDOM wrapper, exposing robot,
' simulation, tool-change, post-processor, home and workplane settings as properties whose getters
' mostly fall back to fixed defaults when an attribute is missing or cannot be converted. The
' constructor opens the document and builds the point parameter list once. Workplanes, tools,
' spindle calibrations and rotary table calibrations are parsed again from the XML on every
' property access, so each read returns fresh objects. Save methods clear a whole section, rebuild
' its children and then call Save on the DOM. The nested calibration classes read their data from
' GlobalVariables.oRobot.Configuration instead of from the instance that listed them, so loading
' only finds the right data when that global configuration holds the same document.
Imports System.IO
Imports System.Xml
Imports RobotSimulationLibrary.MathTools

''' <summary>
''' Holds one configuration document and groups the data types built from it (calibrations, tools,
''' point parameters, calibration positions and workplanes) as nested classes, so callers refer to
''' them as RobotConfiguration.Workplane and so on.
''' </summary>
Public Class RobotConfiguration

    ''' <summary>
    ''' Created once in the constructor from the file path; every property getter and setter and
    ''' every list reader goes through this object, either via ReadAttribute/WriteAttribute or by
    ''' running XPath on its Xml document directly.
    ''' </summary>
    Private oXml As XmlDOM                                          'XML file class
    ''' <summary>
    ''' Filled only by LoadPointParameterList during construction; PointParameterList hands out this
    ''' same instance, so any change a caller makes to it is seen by all other callers but is never
    ''' written back to the XML.
    ''' </summary>
    Private oPointParameterList As New List(Of PointParameter)       'List of point parameter output in the NC code (at each NC block)
    ''' <summary>
    ''' Kept only so FilePath can report it; the DOM wrapper receives the same path in the
    ''' constructor.
    ''' </summary>
    Private oRobConfigFilePath As String                             'Full file path of the "RobotConfiguration.XML" file
    Private oRobotManufacturer As RobotSimulation.emunRobotManufacturer 'Robot manufacturer (Staubli, Denso, Fanuc...)
    ''' <summary>
    ''' Lives only in memory: PostProcessorFilePath reads and writes this field and never touches
    ''' the XML, so it starts empty for every new instance and is lost when the instance is
    ''' discarded.
    ''' </summary>
    Private oPPath As String = ""                                    'Local property to save the path of the post processor file used

#Region " XML Configuration"

    ''' <summary>
    ''' Returns a "RobotConfiguration.XML" file path as a xml DOM. Only XPath statements can be used in this DOM
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property XmlDOM() As XmlDOM
        Get
            ' Returns the live wrapper rather than a copy, so callers such as the calibration
            ' classes can run XPath queries against the same document this instance writes to.
            Return oXml
        End Get
    End Property

    ''' <summary>
    ''' Returns the "RobotConfiguration.XML" file path
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property FilePath() As String
        Get
            Return oRobConfigFilePath
        End Get
    End Property

    ''' <summary>
    ''' Returns/sets the current "RobotConfiguration.XML" file version
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FileVersion() As Double
        Get
            Try
                ' The VERSION attribute of the File node is parsed with the _nfi provider and
                ' clamped from below, so "0.5" reads as 1 while "1.2" reads as 1.2.
                Dim version As Double = Convert.ToDouble(oXml.ReadAttribute("File", "VERSION"), _nfi)
                If version < 1 Then version = 1
                Return version
            Catch ex As Exception
                ' A missing File node, a missing attribute or non-numeric text all report version
                ' 1, so a document with no version information is treated the same as a version 1
                ' document.
                Return 1
            End Try
        End Get
        Set(ByVal value As Double)
            oXml.WriteAttribute("File", "VERSION", value.ToString)
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Private function returning a list of the calibrated workplane from the Robot Configuration XML file
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetListOfWorkplanes() As List(Of Workplane)
        ' Builds one Workplane for each element under /Config/Workplanes; a missing section
        ' returns an empty list rather than Nothing, so callers can loop over the result without a
        ' check.
        Dim oList As New List(Of Workplane)
        Try
            Dim Node As XmlNode
            Node = oXml.Xml.DocumentElement.SelectSingleNode("/Config/Workplanes")
            If Node Is Nothing Then Return oList
            If Node.HasChildNodes Then
                For Each xChildNode As XmlNode In Node.ChildNodes
                    ' XML comments are child nodes named "#comment" and carry no attributes, so
                    ' they are skipped before any attribute lookup that would otherwise fail on
                    ' them.
                    If xChildNode.Name.ToUpper <> "#COMMENT" Then
                        Dim sName As String = xChildNode.Attributes("Name").InnerText
                        ' Commas are replaced by dots before parsing with _nfi, so a coordinate
                        ' stored as "12,5" is read the same as "12.5"; X, Y and Z are required and
                        ' a missing one throws into the outer catch.
                        Dim dX As Double = Convert.ToDouble(xChildNode.Attributes("X").InnerText.Replace(",", "."), _nfi)
                        Dim dY As Double = Convert.ToDouble(xChildNode.Attributes("Y").InnerText.Replace(",", "."), _nfi)
                        Dim dZ As Double = Convert.ToDouble(xChildNode.Attributes("Z").InnerText.Replace(",", "."), _nfi)
                        ' Rotations stay as text here because each one may hold the keyword AUTO
                        ' instead of a number; Rz feeds R1, Ry feeds R2 and Rx feeds R3, the same
                        ' mapping SaveWorkplanes writes back.
                        Dim sR1 As String = xChildNode.Attributes("Rz").InnerText.Replace(",", ".")
                        Dim sR2 As String = xChildNode.Attributes("Ry").InnerText.Replace(",", ".")
                        Dim sR3 As String = xChildNode.Attributes("Rx").InnerText.Replace(",", ".")
                        Dim sType As String
                        ' Type is optional: when the attribute is absent the lookup yields
                        ' Nothing, the InnerText access throws, and the empty string chosen here
                        ' is later mapped to RobotWorld by GetWorkplaneTypeFromString.
                        Try
                            sType = xChildNode.Attributes("Type").InnerText
                        Catch ex As Exception
                            sType = ""
                        End Try
                        ' Entries with a blank or whitespace-only name are dropped without error,
                        ' after their coordinates have already been parsed.
                        If sName.Trim <> "" Then
                            Dim oWkp As Workplane
                            ' One AUTO among the three rotations is enough to make the whole
                            ' orientation automatic; the numeric text in the other two is then
                            ' ignored entirely.
                            If sR3.ToUpper = "AUTO" Or sR2.ToUpper = "AUTO" Or sR1.ToUpper = "AUTO" Then
                                'automatic orientation
                                Dim oEuler As New MathObjects.EulerAngle
                                ' Only the ROBOTAXIS6 type receives a concrete orientation, copied
                                ' from the global robot's Workplane6AxisOrientation at the moment
                                ' of reading; every other type gets the position-only constructor
                                ' and a zero Euler angle.
                                Select Case sType.Trim.ToUpper
                                    Case "ROBOTAXIS6"
                                        oEuler.R1 = GlobalVariables.oRobot.Workplane6AxisOrientation.R1
                                        oEuler.R2 = GlobalVariables.oRobot.Workplane6AxisOrientation.R2
                                        oEuler.R3 = GlobalVariables.oRobot.Workplane6AxisOrientation.R3
                                        oWkp = New Workplane(sName, New MathObjects.Point(dX, dY, dZ), oEuler, sType)
                                    Case Else
                                        oWkp = New Workplane(sName, New MathObjects.Point(dX, dY, dZ), sType)
                                End Select
                                ' Set after construction because the constructor taking an Euler
                                ' angle sets OrientationAuto to False; keeping it True makes
                                ' SaveWorkplanes write AUTO again instead of freezing the copied
                                ' axis-6 angles into the file.
                                oWkp.OrientationAuto = True
                            Else
                                'normal orientation
                                Dim oEuler As New MathObjects.EulerAngle
                                oEuler.R1 = Convert.ToDouble(sR1.Replace(",", "."), _nfi)
                                oEuler.R2 = Convert.ToDouble(sR2.Replace(",", "."), _nfi)
                                oEuler.R3 = Convert.ToDouble(sR3.Replace(",", "."), _nfi)
                                oWkp = New Workplane(sName, New MathObjects.Point(dX, dY, dZ), oEuler, sType)
                            End If

                            ' Entries are appended in document order, which is the order
                            ' WorkplaneWorld and WorkplaneAxis6 search when they return the first
                            ' match of a type.
                            oList.Add(oWkp)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' Any failure, such as a missing Name or a non-numeric coordinate in one element,
            ' discards the entries already collected, so the caller receives an empty list rather
            ' than a partial one.
            oList.Clear()
        End Try
        Return oList
    End Function

    ''' <summary>
    ''' Private function returning the calibration set up from the "RobotConfiguration.XML" file
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetWorkplaneCalibrationPosition() As RobotCalibrationPosition
        ' Starts from the parameterless constructor, which leaves every axis at 0 with IsAutomatic
        ' True; this is what the caller gets when the Workplanes section does not exist.
        Dim oPosition As New RobotCalibrationPosition

        Try
            Dim Node As XmlNode = oXml.Xml.DocumentElement.SelectSingleNode("/Config/Workplanes")
            If Node Is Nothing Then Return oPosition

            ' The eighteen joint values are attributes on the Workplanes element itself, named
            ' after the Joint enum members; A1 to E6 are required, and a missing one makes
            ' InnerText throw into the outer catch.
            Dim sA1 As String = Node.Attributes(Enumerators.Joint.A1.ToString).InnerText
            Dim sA2 As String = Node.Attributes(Enumerators.Joint.A2.ToString).InnerText
            Dim sA3 As String = Node.Attributes(Enumerators.Joint.A3.ToString).InnerText
            Dim sA4 As String = Node.Attributes(Enumerators.Joint.A4.ToString).InnerText
            Dim sA5 As String = Node.Attributes(Enumerators.Joint.A5.ToString).InnerText
            Dim sA6 As String = Node.Attributes(Enumerators.Joint.A6.ToString).InnerText
            Dim sE1 As String = Node.Attributes(Enumerators.Joint.E1.ToString).InnerText
            Dim sE2 As String = Node.Attributes(Enumerators.Joint.E2.ToString).InnerText
            Dim sE3 As String = Node.Attributes(Enumerators.Joint.E3.ToString).InnerText
            Dim sE4 As String = Node.Attributes(Enumerators.Joint.E4.ToString).InnerText
            Dim sE5 As String = Node.Attributes(Enumerators.Joint.E5.ToString).InnerText
            Dim sE6 As String = Node.Attributes(Enumerators.Joint.E6.ToString).InnerText
            Dim sE7, sE8, sE9, sE10, sE11, sE12 As String
            ' E7 to E12 are optional only as a group: if any one of them is missing, all six
            ' become AUTO, which in turn forces the whole position to automatic in the test below.
            Try
                sE7 = Node.Attributes(Enumerators.Joint.E7.ToString).InnerText
                sE8 = Node.Attributes(Enumerators.Joint.E8.ToString).InnerText
                sE9 = Node.Attributes(Enumerators.Joint.E9.ToString).InnerText
                sE10 = Node.Attributes(Enumerators.Joint.E10.ToString).InnerText
                sE11 = Node.Attributes(Enumerators.Joint.E11.ToString).InnerText
                sE12 = Node.Attributes(Enumerators.Joint.E12.ToString).InnerText
            Catch ex As Exception
                sE7 = "AUTO"
                sE8 = "AUTO"
                sE9 = "AUTO"
                sE10 = "AUTO"
                sE11 = "AUTO"
                sE12 = "AUTO"
            End Try

            ' A single AUTO among the eighteen values switches the position to automatic and
            ' discards all numeric values; the comparison uses ToUpper, so "Auto" as written by
            ' SaveWorkplanes matches.
            If sA1.ToUpper = "AUTO" Or sA2.ToUpper = "AUTO" Or sA3.ToUpper = "AUTO" Or sA4.ToUpper = "AUTO" Or sA5.ToUpper = "AUTO" Or sA6.ToUpper = "AUTO" Or
                sE1.ToUpper = "AUTO" Or sE2.ToUpper = "AUTO" Or sE3.ToUpper = "AUTO" Or sE4.ToUpper = "AUTO" Or sE5.ToUpper = "AUTO" Or sE6.ToUpper = "AUTO" Or
                sE7.ToUpper = "AUTO" Or sE8.ToUpper = "AUTO" Or sE9.ToUpper = "AUTO" Or sE10.ToUpper = "AUTO" Or sE11.ToUpper = "AUTO" Or sE12.ToUpper = "AUTO" Then
                'automatic values: each axis reachs at its home or its positive limit
                oPosition = New RobotCalibrationPosition(GlobalVariables.oRobot.A1.Value, GlobalVariables.oRobot.A2.Value, GlobalVariables.oRobot.A3.Value, GlobalVariables.oRobot.A4.Value, GlobalVariables.oRobot.A5.Value, GlobalVariables.oRobot.A6.Value,
                                                         GlobalVariables.oRobot.E1.Value, GlobalVariables.oRobot.E2.Value, GlobalVariables.oRobot.E3.Value, GlobalVariables.oRobot.E4.Value, GlobalVariables.oRobot.E5.Value, GlobalVariables.oRobot.E6.Value,
                                                         GlobalVariables.oRobot.E7.Value, GlobalVariables.oRobot.E8.Value, GlobalVariables.oRobot.E9.Value, GlobalVariables.oRobot.E10.Value, GlobalVariables.oRobot.E11.Value, GlobalVariables.oRobot.E12.Value)
                ' The eighteen-argument constructor sets IsAutomatic to False, so the flag has to
                ' be set back to True after building the position from the global robot's current
                ' joint values.
                oPosition.IsAutomatic = True

            Else
                ' Every value goes through the comma-to-dot replacement before parsing, so one
                ' non-numeric, non-AUTO value throws and the catch below replaces the whole
                ' position.
                oPosition = New RobotCalibrationPosition(Convert.ToDouble(sA1.Replace(",", "."), _nfi), Convert.ToDouble(sA2.Replace(",", "."), _nfi), Convert.ToDouble(sA3.Replace(",", "."), _nfi), Convert.ToDouble(sA4.Replace(",", "."), _nfi), Convert.ToDouble(sA5.Replace(",", "."), _nfi), Convert.ToDouble(sA6.Replace(",", "."), _nfi),
                                                         Convert.ToDouble(sE1.Replace(",", "."), _nfi), Convert.ToDouble(sE2.Replace(",", "."), _nfi), Convert.ToDouble(sE3.Replace(",", "."), _nfi), Convert.ToDouble(sE4.Replace(",", "."), _nfi), Convert.ToDouble(sE5.Replace(",", "."), _nfi), Convert.ToDouble(sE6.Replace(",", "."), _nfi),
                                                         Convert.ToDouble(sE7.Replace(",", "."), _nfi), Convert.ToDouble(sE8.Replace(",", "."), _nfi), Convert.ToDouble(sE9.Replace(",", "."), _nfi), Convert.ToDouble(sE10.Replace(",", "."), _nfi), Convert.ToDouble(sE11.Replace(",", "."), _nfi), Convert.ToDouble(sE12.Replace(",", "."), _nfi))
                oPosition.IsAutomatic = False
            End If
        Catch ex As Exception
            ' On any failure the caller receives the default position: all zeros and marked
            ' automatic.
            oPosition = New RobotCalibrationPosition
        End Try
        Return oPosition
    End Function


    ''' <summary>
    ''' Returns/sets the robot part position (HEAD or TABLE)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PartPosition() As Enumerators.PartPosition
        Get
            Try
                ' Case-insensitive: HEAD or ROBOT means the part is on the head; any other text,
                ' including an empty string, means Table. The setter only ever writes HEAD or
                ' TABLE, so ROBOT reads back as HEAD after the next write.
                If oXml.ReadAttribute("Robot", "PART").ToUpper(_InvariantCulture) = "HEAD" OrElse oXml.ReadAttribute("Robot", "PART").ToUpper(_InvariantCulture) = "ROBOT" Then
                    Return Enumerators.PartPosition.Head
                Else
                    Return Enumerators.PartPosition.Table
                End If
            Catch ex As Exception
                ' A missing Robot node or PART attribute defaults to Table.
                Return Enumerators.PartPosition.Table
            End Try
        End Get
        Set(ByVal value As Enumerators.PartPosition)
            If value = Enumerators.PartPosition.Table Then
                oXml.WriteAttribute("Robot", "PART", "TABLE")
            Else
                oXml.WriteAttribute("Robot", "PART", "HEAD")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets the robot manufacturer (Staubli, Denso, Fanuc...)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RobotManufacturer As RobotSimulation.emunRobotManufacturer
        Get
            Try
                ' Converting the MANUFACTURER text to the enum is left to
                ' RobotSimulation.GetRobotManufacturerFromName; unlike most getters here there is
                ' no default value, and any exception reaches the caller.
                Return RobotSimulation.GetRobotManufacturerFromName(oXml.ReadAttribute("Robot", "MANUFACTURER"))
            Catch ex As Exception
                Throw ex
            End Try
        End Get
        Set(ByVal value As RobotSimulation.emunRobotManufacturer)
            oXml.WriteAttribute("Robot", "MANUFACTURER", value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets the list of point parameters output in the NC code (at each NC block) (M code on Staubli robot)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PointParameterList() As List(Of PointParameter)
        Get
            ' Returns the list built at construction; re-reading the XML after it changes needs a
            ' new RobotConfiguration instance.
            Return oPointParameterList
        End Get
    End Property

    ''' <summary>
    ''' Returns/sets if an external rotary axis is modulo, 360 deg = home. Rotation direction is chosen to follow the closest way (ex: 358 deg, the axis will rotate in the clockwise direction)
    ''' </summary>
    ''' <param name="ExternalAxis"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IsSimulationExternalAxisModulo(ByVal ExternalAxis As Enumerators.Joint) As Boolean
        Get
            Try
                ' The attribute text is converted to Boolean by Visual Basic, so "True" and
                ' "False" work in any letter case and numeric text is accepted with 0 meaning
                ' False; any other text or a missing attribute lands in the catch.
                Return oXml.ReadAttribute("Simulation/ExternalRotaryAxisModulo", ExternalAxis.ToString)
            Catch ex As Exception
                ' Without a setting an external rotary axis is treated as modulo.
                Return True
            End Try
        End Get
        Set(ByVal value As Boolean)
            ' One attribute per axis, named after the Joint enum member (for example E1), on the
            ' ExternalRotaryAxisModulo node.
            oXml.WriteAttribute("Simulation/ExternalRotaryAxisModulo", ExternalAxis.ToString, value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets if the robot can go to 360 deg (no return) between 2 toolpath using same tool (M202 instruction on Staubli robots)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IsSimulationExternalAxisModuloBetweenConsecutiveToolpathWithSameTool() As Boolean
        Get
            Try
                ' Same implicit text-to-Boolean conversion as the other simulation flags; missing
                ' or unreadable defaults to False.
                Return oXml.ReadAttribute("Simulation", "ModuloBetweenToolpath")
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            oXml.WriteAttribute("Simulation", "ModuloBetweenToolpath", value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' returns/sets the state of the 'Use global Home' property in the XML file 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UseGlobalHome() As Boolean
        Get
            Try
                ' Missing or unreadable defaults to False, so the global home is only used when
                ' the file enables it explicitly.
                Return oXml.ReadAttribute("Home", "UseGlobalHome")
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            oXml.WriteAttribute("Home", "UseGlobalHome", value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets the global home value in the XML file
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property GlobalHome() As AxisSet
        Get
            Try
                ' All eighteen axes must be present and numeric; the text is parsed with _nfi
                ' without comma replacement, which matches the dot format the setter writes.
                Dim dA1 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "A1"), _nfi)
                Dim dA2 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "A2"), _nfi)
                Dim dA3 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "A3"), _nfi)
                Dim dA4 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "A4"), _nfi)
                Dim dA5 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "A5"), _nfi)
                Dim dA6 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "A6"), _nfi)
                Dim dE1 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "E1"), _nfi)
                Dim dE2 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "E2"), _nfi)
                Dim dE3 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "E3"), _nfi)
                Dim dE4 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "E4"), _nfi)
                Dim dE5 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "E5"), _nfi)
                Dim dE6 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "E6"), _nfi)
                Dim dE7 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "E7"), _nfi)
                Dim dE8 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "E8"), _nfi)
                Dim dE9 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "E9"), _nfi)
                Dim dE10 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "E10"), _nfi)
                Dim dE11 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "E11"), _nfi)
                Dim dE12 As Double = Convert.ToDouble(oXml.ReadAttribute("Home", "E12"), _nfi)
                Dim oAxes As New AxisSet(dA1, dA2, dA3, dA4, dA5, dA6, dE1, dE2, dE3, dE4, dE5, dE6, dE7, dE8, dE9, dE10, dE11, dE12)
                Return oAxes
            Catch ex As Exception
                ' Any missing or unreadable axis discards the whole set and falls back to
                ' oRobot.HomeFromMTD, so the XML cannot supply only some of the axes.
                Return oRobot.HomeFromMTD
            End Try
        End Get
        Set(ByVal value As AxisSet)
            'Set each axis value
            oXml.WriteAttribute("Home", "A1", value.A1.ToString.Replace(",", "."))
            ' Each value is turned to text and a comma decimal separator is swapped for a dot, so
            ' 12,5 under a comma culture is stored as "12.5" and the getter's _nfi parse can read
            ' it back.
            oXml.WriteAttribute("Home", "A2", value.A2.ToString.Replace(",", "."))
            oXml.WriteAttribute("Home", "A3", value.A3.ToString.Replace(",", "."))
            oXml.WriteAttribute("Home", "A4", value.A4.ToString.Replace(",", "."))
            oXml.WriteAttribute("Home", "A5", value.A5.ToString.Replace(",", "."))
            oXml.WriteAttribute("Home", "A6", value.A6.ToString.Replace(",", "."))
            oXml.WriteAttribute("Home", "E1", value.E1.ToString.Replace(",", "."))
            oXml.WriteAttribute("Home", "E2", value.E2.ToString.Replace(",", "."))
            oXml.WriteAttribute("Home", "E3", value.E3.ToString.Replace(",", "."))
            oXml.WriteAttribute("Home", "E4", value.E4.ToString.Replace(",", "."))
            oXml.WriteAttribute("Home", "E5", value.E5.ToString.Replace(",", "."))
            oXml.WriteAttribute("Home", "E6", value.E6.ToString.Replace(",", "."))
            oXml.WriteAttribute("Home", "E7", value.E7.ToString.Replace(",", "."))
            oXml.WriteAttribute("Home", "E8", value.E8.ToString.Replace(",", "."))
            oXml.WriteAttribute("Home", "E9", value.E9.ToString.Replace(",", "."))
            oXml.WriteAttribute("Home", "E10", value.E10.ToString.Replace(",", "."))
            oXml.WriteAttribute("Home", "E11", value.E11.ToString.Replace(",", "."))
            oXml.WriteAttribute("Home", "E12", value.E12.ToString.Replace(",", "."))
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets if an external axis is controlled
    ''' </summary>
    ''' <param name="ExternalAxis"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IsExternalAxisControlled(ByVal ExternalAxis As Enumerators.Joint) As Boolean
        Get
            ' The six robot joints A1 to A6 always report controlled without any XML lookup; the
            ' setter still writes an attribute for them, but the getter never reads it.
            If (ExternalAxis = Enumerators.Joint.A1 OrElse ExternalAxis = Enumerators.Joint.A2 OrElse ExternalAxis = Enumerators.Joint.A3 OrElse ExternalAxis = Enumerators.Joint.A4 OrElse ExternalAxis = Enumerators.Joint.A5 OrElse ExternalAxis = Enumerators.Joint.A6) Then Return True
            Try
                ' The ExternalAxisControl node is read first; if that read or conversion fails, an
                ' attribute of the same axis name under ExternalAxisHome is tried, and only when
                ' both fail is the axis reported as controlled.
                Return oXml.ReadAttribute("Simulation/ExternalAxisControl", ExternalAxis.ToString)
            Catch ex As Exception
                Try
                    Return oXml.ReadAttribute("Simulation/ExternalAxisHome", ExternalAxis.ToString)
                Catch ex2 As Exception
                    Return True
                End Try
            End Try
        End Get
        Set(ByVal value As Boolean)
            ' Writes only to ExternalAxisControl; the ExternalAxisHome fallback in the getter is
            ' not updated.
            oXml.WriteAttribute("Simulation/ExternalAxisControl", ExternalAxis.ToString, value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Returns the number of controlled external axis
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property NumberOfExternalAxesControlled() As Integer
        Get
            ' Counts E1 to E12 that both exist on oRobot and are controlled, giving 0 to 12; an
            ' axis missing from the robot is never counted, while an existing axis with no XML
            ' entry counts because the getter defaults to True.
            Dim num As Integer = 0
            If oRobot.Axis(Enumerators.Joint.E1).Exists Then If IsExternalAxisControlled(Enumerators.Joint.E1) Then num += 1
            If oRobot.Axis(Enumerators.Joint.E2).Exists Then If IsExternalAxisControlled(Enumerators.Joint.E2) Then num += 1
            If oRobot.Axis(Enumerators.Joint.E3).Exists Then If IsExternalAxisControlled(Enumerators.Joint.E3) Then num += 1
            If oRobot.Axis(Enumerators.Joint.E4).Exists Then If IsExternalAxisControlled(Enumerators.Joint.E4) Then num += 1
            If oRobot.Axis(Enumerators.Joint.E5).Exists Then If IsExternalAxisControlled(Enumerators.Joint.E5) Then num += 1
            If oRobot.Axis(Enumerators.Joint.E6).Exists Then If IsExternalAxisControlled(Enumerators.Joint.E6) Then num += 1
            If oRobot.Axis(Enumerators.Joint.E7).Exists Then If IsExternalAxisControlled(Enumerators.Joint.E7) Then num += 1
            If oRobot.Axis(Enumerators.Joint.E8).Exists Then If IsExternalAxisControlled(Enumerators.Joint.E8) Then num += 1
            If oRobot.Axis(Enumerators.Joint.E9).Exists Then If IsExternalAxisControlled(Enumerators.Joint.E9) Then num += 1
            If oRobot.Axis(Enumerators.Joint.E10).Exists Then If IsExternalAxisControlled(Enumerators.Joint.E10) Then num += 1
            If oRobot.Axis(Enumerators.Joint.E11).Exists Then If IsExternalAxisControlled(Enumerators.Joint.E11) Then num += 1
            If oRobot.Axis(Enumerators.Joint.E12).Exists Then If IsExternalAxisControlled(Enumerators.Joint.E12) Then num += 1
            Return num
        End Get
    End Property

    ''' <summary>
    ''' Returns/sets if A2 and A3axes are linked with a value of +90 on A2 in order to rotate with A3 axis. Spheric wrist rotates instead.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LinkedMotionA2A3() As Boolean
        Get
            Try
                ' Missing or unreadable defaults to False, meaning A2 and A3 move independently.
                Return oXml.ReadAttribute("Simulation", "LinkedMotionA2A3")
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            oXml.WriteAttribute("Simulation", "LinkedMotionA2A3", value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets if the tool is picked at the beginning of the toolpath trajectory or when starting to machine
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Simulation_PickToolAtStart() As Boolean
        Get
            Try
                ' Missing or unreadable defaults to False.
                Return oXml.ReadAttribute("Simulation/ToolChange", "PickToolAtStart")
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            oXml.WriteAttribute("Simulation/ToolChange", "PickToolAtStart", value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets if the tool is dropped at the end of the last toolpath that use it
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Simulation_DropToolAtEnd() As Boolean
        Get
            Try
                ' Missing or unreadable defaults to False.
                Return oXml.ReadAttribute("Simulation/ToolChange", "DropToolAtEnd")
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            oXml.WriteAttribute("Simulation/ToolChange", "DropToolAtEnd", value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets if intermediate tool change is allowed between toolpaths
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Simulation_IntermediateToolChange() As Boolean
        Get
            Try
                ' Missing or unreadable defaults to False.
                Return oXml.ReadAttribute("Simulation/ToolChange", "Intermediate")
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            oXml.WriteAttribute("Simulation/ToolChange", "Intermediate", value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets if tool change has to move all axes to home before changing the tool
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Simulation_ToolChangeAtHome() As Boolean
        Get
            Try
                ' Unlike the neighbouring tool-change flags this one defaults to True, so tool
                ' changes go through home unless the file says otherwise.
                Return oXml.ReadAttribute("Simulation/ToolChange", "ChangeAtHome")
            Catch ex As Exception
                Return True
            End Try
        End Get
        Set(ByVal value As Boolean)
            oXml.WriteAttribute("Simulation/ToolChange", "ChangeAtHome", value.ToString)
        End Set
    End Property


    ''' <summary>
    ''' Returns/sets if tool change has to move all axes except external axes to home before changing the tool
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Simulation_ToolChangeAtHomeExcludeExternalAxes() As Boolean
        Get
            Try
                ' Missing or unreadable defaults to False, so external axes are included in the
                ' home move unless excluded explicitly.
                Return oXml.ReadAttribute("Simulation/ToolChange", "ChangeAtHomeExcludeExternalAxes")
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            oXml.WriteAttribute("Simulation/ToolChange", "ChangeAtHomeExcludeExternalAxes", value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets the simulation speed percentage used when tool goes from home to change position
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Simulation_ToolChangeSpeed() As Integer
        Get
            Try
                ' The text is converted to Integer implicitly; a missing attribute or text that
                ' cannot become an integer gives the default of 20.
                Return oXml.ReadAttribute("Simulation/ToolChange", "Speed")
            Catch ex As Exception
                Return 20
            End Try
        End Get
        Set(ByVal value As Integer)
            oXml.WriteAttribute("Simulation/ToolChange", "Speed", value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets the solver to use for inverse kinematic calculation
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Solver As Enumerators.Solver
        Get
            Try
                ' Matching uses Contains on the upper-cased text, so order matters: SIMPOST.2 is
                ' tested before the bare SIMPOST, otherwise "simpost.2" would also match the last
                ' test; for example "SIMPOST.2" gives Simpost2 and "MYSIMPOST" gives Simpost1.
                Dim sSolver As String = oXml.ReadAttribute("Simulation/Solver", "Post")
                If sSolver.ToUpper(_InvariantCulture).Contains("SIMPOST.2") Then
                    Return Enumerators.Solver.Simpost2
                ElseIf sSolver.ToUpper(_InvariantCulture).Contains("PIEPER") Then
                    Return Enumerators.Solver.Pieper
                ElseIf sSolver.ToUpper(_InvariantCulture).Contains("SIMPOST.1") Then
                    Return Enumerators.Solver.Simpost1
                ElseIf sSolver.ToUpper(_InvariantCulture).Contains("SIMPOST") Then
                    Return Enumerators.Solver.Simpost1
                Else
                    ' Thrown only to reach the catch below, so an unknown solver name ends up as
                    ' Simpost1 just like a missing attribute.
                    Throw New Exception("Unknown solver: " & sSolver)
                End If
            Catch ex As Exception
                Return Enumerators.Solver.Simpost1
            End Try

        End Get
        Set(ByVal value As Enumerators.Solver)
            ' Each enum member is written with the text the getter recognises; any other member is
            ' written as SIMPOST, which reads back as Simpost1.
            If value = Enumerators.Solver.Simpost1 Then
                oXml.WriteAttribute("Simulation/Solver", "Post", "SIMPOST.1")
            ElseIf value = Enumerators.Solver.Simpost2 Then
                oXml.WriteAttribute("Simulation/Solver", "Post", "SIMPOST.2")
            ElseIf value = Enumerators.Solver.Pieper Then
                oXml.WriteAttribute("Simulation/Solver", "Post", "PIEPER")
            Else
                oXml.WriteAttribute("Simulation/Solver", "Post", "SIMPOST")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets the robot name
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RobotName() As String
        Get
            ' No default here: a failure inside ReadAttribute reaches the caller. Only the setter
            ' trims the name.
            Return oXml.ReadAttribute("Robot", "NAME")
        End Get
        Set(ByVal value As String)
            oXml.WriteAttribute("Robot", "NAME", value.Trim)
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets the tool database type
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ToolDatabaseType As Enumerators.ToolDatabaseType
        Get
            Try
                Dim sDatabaseType As String = oXml.ReadAttribute("Tool", "Database")
                ' Case-insensitive; two texts map to SpindleCalibration_ToolLengthDatabase, and
                ' any unknown text or read failure gives RobotControler. The setter writes the
                ' enum member name, which for the four members named here matches one of these
                ' cases after upper-casing.
                Select Case sDatabaseType.ToUpper(_InvariantCulture)
                    Case "ROBOTCONTROLER"
                        Return Enumerators.ToolDatabaseType.RobotControler
                    Case "SPINDLECALIBRATION", "SPINDLECALIBRATION_TOOLLENGTHDATABASE"
                        Return Enumerators.ToolDatabaseType.SpindleCalibration_ToolLengthDatabase
                    Case "SPINDLECALIBRATION_TOOLGAUGELENGTH"
                        Return Enumerators.ToolDatabaseType.SpindleCalibration_ToolGaugeLength
                    Case "TOOLDATABASE"
                        Return Enumerators.ToolDatabaseType.ToolDatabase
                    Case Else
                        Return Enumerators.ToolDatabaseType.RobotControler
                End Select
            Catch ex As Exception
                Return Enumerators.ToolDatabaseType.RobotControler
            End Try
        End Get
        Set(ByVal value As Enumerators.ToolDatabaseType)
            oXml.WriteAttribute("Tool", "Database", value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets the post processor name
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PostProcessorName() As String
        Get
            Try
                ' A missing PostProcessor node or Name attribute yields an empty string instead of
                ' an exception.
                Return oXml.ReadAttribute("PostProcessor", "Name")
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(ByVal value As String)
            oXml.WriteAttribute("PostProcessor", "Name", value.Trim)
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets the coordinate system used to store fixture offset values. Used with post-processor UF devices
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FixtureOffsetCoordinateSystem As RobotConfiguration.Workplane.enumtype
        Get
            Try
                ' The attribute holds the workplane type name, not a number; an unknown name maps
                ' to RobotWorld inside GetWorkplaneTypeFromString, and a read failure gives the
                ' same result through the catch.
                Return GetWorkplaneTypeFromString(oXml.ReadAttribute("PostProcessor", "FixtureOffsetCoordinateSystemIndex"))
            Catch ex As Exception
                Return RobotConfiguration.Workplane.enumtype.RobotWorld
            End Try
        End Get
        Set(ByVal value As RobotConfiguration.Workplane.enumtype)
            oXml.WriteAttribute("PostProcessor", "FixtureOffsetCoordinateSystemIndex", value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets the state of the Fixture offset output in the post-processor
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FixtureOffsetOutput As Boolean
        Get
            Try
                ' Only text equal to TRUE in any letter case counts as True, so "1" or "yes" read
                ' as False; a missing attribute reads as True through the catch.
                If oXml.ReadAttribute("PostProcessor", "FixtureOffsetOutput").ToUpper(_InvariantCulture) = "TRUE" Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Return True
            End Try
        End Get
        Set(ByVal value As Boolean)
            oXml.WriteAttribute("PostProcessor", "FixtureOffsetOutput", value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets the state of 'Part origin as output workplane' in post-processor dialog box
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UsePartOriginAsOutputWorkplane As Boolean
        Get
            Try
                ' Only TRUE in any letter case counts; a missing attribute reads as False, unlike
                ' FixtureOffsetOutput.
                If oXml.ReadAttribute("PostProcessor", "UsePartOriginAsOutputWorkplane").ToUpper(_InvariantCulture) = "TRUE" Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            oXml.WriteAttribute("PostProcessor", "UsePartOriginAsOutputWorkplane", value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Returns/sets the full path of the post processor file used
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PostProcessorFilePath() As String
        Get
            ' Not stored in the XML; see the oPPath field.
            Return oPPath
        End Get
        Set(ByVal value As String)
            oPPath = value
        End Set
    End Property


    ''' <summary>
    ''' Save all the workplanes in the "RobotConfiguration.XML" file: calibration setup, part origin, table origin...
    ''' </summary>
    ''' <param name="oCalibration"></param>
    ''' <param name="WkpList"></param>
    ''' <remarks></remarks>
    Public Sub SaveWorkplanes(ByVal oCalibration As RobotCalibrationPosition, ByVal WkpList As List(Of Workplane))
        ' Rewrites the Workplanes section in place; the section is appended under /Config when
        ' absent, which needs a /Config element, and nothing here catches a failure.
        Dim Node As XmlNode = oXml.Xml.DocumentElement.SelectSingleNode("/Config/Workplanes")

        If Node Is Nothing Then
            Dim workPlanesNode As XmlNode
            workPlanesNode = oXml.Xml.CreateElement("Workplanes")
            Node = oXml.Xml.DocumentElement.SelectSingleNode("/Config").AppendChild(workPlanesNode)
        End If
        ' On an element, RemoveAll drops both its children and its attributes, so the old
        ' calibration attributes, old workplanes and any XML comments are gone before the section
        ' is written again.
        If Node.HasChildNodes Then Node.RemoveAll()

        'calibration setup
        If oCalibration.IsAutomatic = True Then
            ' Writes the text Auto for every joint from index 1 to _TotalNumberOfAxis;
            ' GetWorkplaneCalibrationPosition treats one AUTO as enough to make the whole position
            ' automatic.
            For i As Integer = 1 To GlobalVariables._TotalNumberOfAxis
                Dim oCal As Enumerators.Joint = PublicFunctions.GetJointFromIndex(i)
                oXml.WriteAttribute("Workplanes", oCal.ToString, "Auto")
            Next
        Else
            For i As Integer = 1 To GlobalVariables._TotalNumberOfAxis
                Dim oCal As Enumerators.Joint = PublicFunctions.GetJointFromIndex(i)
                ' Numeric case: each joint's value is taken through the Axis indexer of the
                ' calibration position and written under the joint's enum name, the same names the
                ' reader looks up.
                oXml.WriteAttribute("Workplanes", oCal.ToString, oCalibration.Axis(oCal))
            Next
        End If

        'workplanes
        For Each oWkp As Workplane In WkpList
            ' One Workplane element per entry, written in list order; the reader returns them in
            ' the same order.
            Dim Child As XmlNode = oXml.Xml.CreateElement("Workplane")

            oXml.WriteNodeAttribute(Child, "Name", oWkp.Name)
            oXml.WriteNodeAttribute(Child, "X", oWkp.Position.X)
            oXml.WriteNodeAttribute(Child, "Y", oWkp.Position.Y)
            oXml.WriteNodeAttribute(Child, "Z", oWkp.Position.Z)
            ' An automatic orientation writes Auto for all three rotations so the reader takes its
            ' AUTO branch and recomputes the orientation rather than reading stale angles.
            If oWkp.OrientationAuto Then
                oXml.WriteNodeAttribute(Child, "Rz", "Auto")
                oXml.WriteNodeAttribute(Child, "Ry", "Auto")
                oXml.WriteNodeAttribute(Child, "Rx", "Auto")
            Else
                ' R1 goes to Rz, R2 to Ry and R3 to Rx, mirroring the mapping used when reading.
                oXml.WriteNodeAttribute(Child, "Rz", oWkp.Orientation.R1)
                oXml.WriteNodeAttribute(Child, "Ry", oWkp.Orientation.R2)
                oXml.WriteNodeAttribute(Child, "Rx", oWkp.Orientation.R3)
            End If

            ' The type text written here is matched case-insensitively by
            ' GetWorkplaneTypeFromString on reading. An unknown type throws before Save is
            ' reached, so the file on disk is unchanged while the in-memory document already holds
            ' the cleared section.
            Select Case oWkp.Type
                Case Workplane.enumtype.RobotWorld
                    oXml.WriteNodeAttribute(Child, "Type", "RobotWorld")
                Case Workplane.enumtype.RobotAxis6
                    oXml.WriteNodeAttribute(Child, "Type", "RobotAxis6")
                Case Workplane.enumtype.User1
                    oXml.WriteNodeAttribute(Child, "Type", "User1")
                Case Workplane.enumtype.User2
                    oXml.WriteNodeAttribute(Child, "Type", "User2")
                Case Workplane.enumtype.User3
                    oXml.WriteNodeAttribute(Child, "Type", "User3")
                Case Else
                    Throw New Exception("SaveWorkplanes -> oWkp.Type not defined")
            End Select

            Node.AppendChild(Child)
        Next
        ' Persists the whole document, including any other pending attribute changes made through
        ' the setters.
        oXml.Save()
    End Sub


#Region "Tool database"

    ''' <summary>
    ''' Returns the list of tool in the tool database
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetListOfDatabaseTools() As List(Of Tool)
        ' Reads /Config/ToolDatabase into Tool objects; only Name is required, every numeric field
        ' falls back to 0 on its own, and the tool number falls back from Number to ID to 1.
        Dim oTools As New List(Of Tool)
        Try
            Dim Node As XmlNode = oXml.Xml.DocumentElement.SelectSingleNode("/Config/ToolDatabase")
            If Node Is Nothing Then Return oTools
            If Node.HasChildNodes Then
                For Each xChildNode As XmlNode In Node.ChildNodes
                    If xChildNode.Name.ToUpper <> "#COMMENT" Then
                        Dim sName As String = xChildNode.Attributes("Name").InnerText
                        Dim iNumber As Integer
                        Try
                            ' The text is converted to Integer implicitly, so a non-numeric Number
                            ' attribute also triggers the ID fallback, and only when both fail is
                            ' the number 1.
                            iNumber = xChildNode.Attributes("Number").InnerText
                        Catch ex As Exception
                            Try
                                iNumber = xChildNode.Attributes("ID").InnerText
                            Catch ex2 As Exception
                                iNumber = 1
                            End Try
                        End Try
                        Dim dX As Double
                        Try
                            ' Each coordinate and rotation is parsed independently with comma
                            ' replacement, so one bad value becomes 0 without affecting the
                            ' others.
                            dX = Convert.ToDouble(xChildNode.Attributes("X").InnerText.Replace(",", "."), _nfi)
                        Catch ex As Exception
                            dX = 0
                        End Try
                        Dim dY As Double
                        Try
                            dY = Convert.ToDouble(xChildNode.Attributes("Y").InnerText.Replace(",", "."), _nfi)
                        Catch ex As Exception
                            dY = 0
                        End Try
                        Dim dZ As Double
                        Try
                            dZ = Convert.ToDouble(xChildNode.Attributes("Z").InnerText.Replace(",", "."), _nfi)
                        Catch ex As Exception
                            dZ = 0
                        End Try
                        Dim dR1 As Double
                        Try
                            dR1 = Convert.ToDouble(xChildNode.Attributes("R1").InnerText.Replace(",", "."), _nfi)
                        Catch ex As Exception
                            dR1 = 0
                        End Try
                        Dim dR2 As Double
                        Try
                            dR2 = Convert.ToDouble(xChildNode.Attributes("R2").InnerText.Replace(",", "."), _nfi)
                        Catch ex As Exception
                            dR2 = 0
                        End Try
                        Dim dR3 As Double
                        Try
                            dR3 = Convert.ToDouble(xChildNode.Attributes("R3").InnerText.Replace(",", "."), _nfi)
                        Catch ex As Exception
                            dR3 = 0
                        End Try
                        Dim dR4 As Double
                        Try
                            dR4 = Convert.ToDouble(xChildNode.Attributes("R4").InnerText.Replace(",", "."), _nfi)
                        Catch ex As Exception
                            dR4 = 0
                        End Try
                        Dim dDiameter As Double
                        Try
                            dDiameter = Convert.ToDouble(xChildNode.Attributes("Diameter").InnerText.Replace(",", "."), _nfi)
                        Catch ex As Exception
                            dDiameter = 0
                        End Try
                        Dim dLength As Double
                        Try
                            dLength = Convert.ToDouble(xChildNode.Attributes("Length").InnerText.Replace(",", "."), _nfi)
                        Catch ex As Exception
                            dLength = 0
                        End Try
                        ' The constructor takes length before diameter; the Length attribute
                        ' becomes MeasuredLength, the same field SaveDatabaseTools writes back
                        ' under Length.
                        oTools.Add(New Tool(sName, iNumber, dX, dY, dZ, dR1, dR2, dR3, dR4, dLength, dDiameter))
                    End If
                Next
            End If
        Catch ex As Exception
            ' Reached only by failures outside the per-field catches, such as a child without a
            ' Name attribute; the whole list is then discarded.
            oTools.Clear()
        End Try
        Return oTools
    End Function

    ''' <summary>
    ''' Save the tool database list in the "RobotConfiguration.XML" file
    ''' </summary>
    ''' <param name="ToolList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SaveDatabaseTools(ByVal ToolList As List(Of Tool)) As Boolean
        ' Replaces the entire ToolDatabase section with the given list, creating it under /Config
        ' when missing; any exception, including one from Save, returns False instead of
        ' propagating.
        Try
            Dim Node As XmlNode = oXml.Xml.DocumentElement.SelectSingleNode("/Config/ToolDatabase")
            If Node Is Nothing Then
                Dim newNode As XmlNode = oXml.Xml.CreateElement("ToolDatabase")
                Node = oXml.Xml.DocumentElement.SelectSingleNode("/Config").AppendChild(newNode)
            End If
            ' RemoveAll also clears attributes and comments of the section element before the
            ' tools are appended again.
            If Node.HasChildNodes Then Node.RemoveAll()
            For Each oTool As Tool In ToolList
                Dim Child As XmlNode = oXml.Xml.CreateElement("Tool")
                oXml.WriteNodeAttribute(Child, "Number", oTool.Number.ToString)
                oXml.WriteNodeAttribute(Child, "Name", oTool.Name)
                oXml.WriteNodeAttribute(Child, "X", oTool.X)
                oXml.WriteNodeAttribute(Child, "Y", oTool.Y)
                oXml.WriteNodeAttribute(Child, "Z", oTool.Z)
                oXml.WriteNodeAttribute(Child, "R1", oTool.R1)
                oXml.WriteNodeAttribute(Child, "R2", oTool.R2)
                oXml.WriteNodeAttribute(Child, "R3", oTool.R3)
                oXml.WriteNodeAttribute(Child, "R4", oTool.R4)
                oXml.WriteNodeAttribute(Child, "Diameter", oTool.Diameter)
                ' MeasuredLength is stored under the attribute name Length, which is what
                ' GetListOfDatabaseTools reads.
                oXml.WriteNodeAttribute(Child, "Length", oTool.MeasuredLength)
                Node.AppendChild(Child)
            Next
            oXml.Save()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region

#Region "Spindle calibration"

    ''' <summary>
    ''' Loads the list of point parameter printed in the code at each nc block
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadPointParameterList()
        Dim i As Integer
        Dim xParam As PointParameter
        Dim Node As XmlNode
        ' Cleared first so the list only reflects the document being read; this runs from the
        ' constructor after oXml has been created.
        oPointParameterList.Clear()
        ' The catch is empty: a malformed child stops the loop, but parameters added before it
        ' stay in the list, unlike the other readers here which clear everything on failure.
        Try
            'Read the list of Parameters outputs (Tool orientation, trunion angle...)
            Node = oXml.Xml.DocumentElement.SelectSingleNode("/Config/PointParameters")
            ' No PointParameters section leaves the list empty.
            If Node Is Nothing Then Exit Sub
            If Node.HasChildNodes Then
                For Each xChildNode As XmlNode In Node.ChildNodes
                    If xChildNode.Name.ToUpper <> "#COMMENT" Then
                        Dim sName As String = xChildNode.Attributes("Name").InnerText
                        Dim sVar As String = xChildNode.Attributes("Variable").InnerText
                        ' The element's inner text is run through NcProgram.ReplaceCommonVariables
                        ' once, at load time, and the result is what PointParameter.Value returns
                        ' afterwards.
                        Dim sValue As String = NcProgram.ReplaceCommonVariables(xChildNode.InnerText)
                        Dim oPrint As PointParameter.enumPrintPosition
                        ' Only AFTER, in any letter case, gives After; every other value gives
                        ' Before, so During is never produced here. A missing PrintPosition
                        ' attribute throws and ends the loading.
                        If xChildNode.Attributes("PrintPosition").InnerText.ToUpper = "AFTER" Then
                            oPrint = PointParameter.enumPrintPosition.After
                        Else
                            oPrint = PointParameter.enumPrintPosition.Before
                        End If
                        Dim bEnabled As Boolean
                        ' Enabled is required, and only TRUE in any letter case enables the
                        ' parameter.
                        If xChildNode.Attributes("Enabled").InnerText.ToUpper = "TRUE" Then bEnabled = True Else bEnabled = False
                        Dim bModal As Boolean
                        ' Modal is optional and defaults to False when missing.
                        Try
                            If xChildNode.Attributes("Modal").InnerText.ToUpper = "TRUE" Then bModal = True Else bModal = False
                        Catch ex As Exception
                            bModal = False
                        End Try

                        xParam = New PointParameter(sName, bEnabled, sVar, oPrint, sValue, bModal)
                        oPointParameterList.Add(xParam)
                    End If
                Next

            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns the list of spindle calibration set in the "RobotConfiguration.XML" file
    ''' </summary>
    ''' <param name="LoadCalibrationDataFromRobConfig"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetListOfSpindleCalibration(ByVal LoadCalibrationDataFromRobConfig As Boolean) As List(Of SpindleCalibrationObj)
        ' Lists the calibrations under /Config/SpindleCalibrations; a missing section gives an
        ' empty list.
        Dim oList As New List(Of SpindleCalibrationObj)
        Try
            Dim Node As XmlNode
            Node = oXml.Xml.DocumentElement.SelectSingleNode("/Config/SpindleCalibrations")
            Dim sDefault As String = ""
            Try
                ' The Default attribute names the default calibration; when it or the section is
                ' missing the empty string stays, and no calibration is flagged because blank
                ' names are skipped below.
                sDefault = oXml.Xml.DocumentElement.SelectSingleNode("/Config/SpindleCalibrations").Attributes("Default").InnerText
            Catch ex As Exception
            End Try
            If Node Is Nothing Then Return oList
            If Node.HasChildNodes Then
                For Each xChildNode As XmlNode In Node.ChildNodes
                    If xChildNode.Name.ToUpper <> "#COMMENT" Then
                        Dim sName As String = xChildNode.Attributes("Name").InnerText
                        If sName.Trim <> "" Then
                            ' With LoadCalibrationDataFromRobConfig True, each object reads its
                            ' data from the global robot's configuration and throws on bad data;
                            ' the catch below then turns that into an empty list.
                            Dim oSpinnde As New SpindleCalibrationObj(sName, LoadCalibrationDataFromRobConfig)
                            ' Name comparison is exact and case-sensitive, and every entry sharing
                            ' the default name is flagged.
                            If oSpinnde.Name = sDefault Then oSpinnde.IsDefault = True
                            oList.Add(oSpinnde)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            oList.Clear()
        End Try
        Return oList
    End Function

#Region "spindle calibration"

    ''' <summary>
    ''' Returns the list of spindle calibration in the "RobotConfiguration.XML" file
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SpindleCalibrations(Optional ByVal LoadCalibrationDataFromRobConfig As Boolean = True) As List(Of SpindleCalibrationObj)
        Get
            ' Parsed again on each access, so two reads return separate objects and changes made
            ' to one returned object do not appear in the next read.
            Return GetListOfSpindleCalibration(LoadCalibrationDataFromRobConfig)
        End Get
    End Property

    ''' <summary>
    ''' system object which store the spindle calibration set up in the "RobotConfiguration.XML" file
    ''' </summary>
    ''' <remarks></remarks>
    Public Class SpindleCalibrationObj
        ''' <summary>
        ''' Name is also the key LoadCalibrationData uses to find this calibration's element.
        ''' </summary>
        Public Name As String = ""
        Public ShortProbe As New ProbeMeasureObj
        Public LongProbe As New ProbeMeasureObj
        Public ToolWorkplane As New ToolWorkplaneObj
        Public Note As String = ""
        Public IsDefault As Boolean = False
        ''' <summary>
        ''' When True, GetToolWorkplane ignores the probe measures for the tool point and frame and
        ''' uses the three override values instead; set only by LoadCalibrationData or by a caller.
        ''' </summary>
        Public IsOverrideSpindleData As Boolean = False
        ''' <summary>
        ''' The three override values start as new default objects and are filled from the Spindle
        ''' element when its Override attribute is true.
        ''' </summary>
        Private oOverrideToolAxisVector As New MathObjects.Vector
        Private oOverrideOrientationVector As New MathObjects.Vector
        Private oOverrideToolAttachPoint As New MathObjects.Point

        ''' <summary>
        ''' Creates and initializes a new instance of the SpindleCalibrationObj Class.
        ''' </summary>
        ''' <param name="sName">spindle calibration name</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal sName As String)
            ' Leaves every probe measure unused and at zero, so GetToolWorkplane on such an object
            ' can only succeed with override data set by the caller.
            Name = sName
        End Sub

        ''' <summary>
        ''' Creates and initializes a new instance of the SpindleCalibrationObj Class.
        ''' </summary>
        ''' <param name="sName">spindle calibration name</param>
        ''' <param name="LoadCalibrationDataFromRobConfig">if set as True, load the calibration data set up stored in the "RobotConfiguration.XML" file</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal sName As String, ByVal LoadCalibrationDataFromRobConfig As Boolean)
            Name = sName
            ' Loading runs in the constructor, so a load failure escapes from New and no object is
            ' created.
            If LoadCalibrationDataFromRobConfig Then LoadCalibrationData(sName)
        End Sub

        ''' <summary>
        ''' Returns/sets the tool axis vector used when spindle data are overridden
        ''' </summary>
        Public Property OverrideToolAxisVector As MathObjects.Vector
            Get
                Return oOverrideToolAxisVector
            End Get
            Set(ByVal value As MathObjects.Vector)
                oOverrideToolAxisVector = value
            End Set
        End Property

        ''' <summary>
        ''' Returns/sets the orientation vector used when spindle data are overridden
        ''' </summary>
        Public Property OverrideOrientationVector As MathObjects.Vector
            Get
                Return oOverrideOrientationVector
            End Get
            Set(ByVal value As MathObjects.Vector)
                oOverrideOrientationVector = value
            End Set
        End Property

        ''' <summary>
        ''' Returns/sets the tool attach point used when spindle data are overridden
        ''' </summary>
        Public Property OverrideToolAttachPoint As MathObjects.Point
            Get
                Return oOverrideToolAttachPoint
            End Get
            Set(ByVal value As MathObjects.Point)
                oOverrideToolAttachPoint = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the measure errors of the short probe, the long probe and the spindle
        ''' </summary>
        Public Sub GetErrors(ByRef ShortProbeError As Double, ByRef LongProbeError As Double, ByRef SpindleError As Double)
            ' A tool length of 0 is enough for the errors, because the length only shifts the
            ' resulting point; the workplane itself is discarded. If the calculation fails before
            ' an error is assigned, the caller's variables keep their previous values.
            GetToolWorkplane(0, ShortProbeError, LongProbeError, SpindleError)
        End Sub

        ''' <summary>
        ''' Returns the tool workplane for the given tool length
        ''' </summary>
        Public Function GetToolWorkplane(ByVal ToolLength As Double) As ToolWorkplaneResultObj
            Dim dShortProbeError, dLongProbeError, dSpindleError As Double
            ' The three error values are computed but dropped; the result is Nothing when the
            ' calculation fails.
            Return GetToolWorkplane(ToolLength, dShortProbeError, dLongProbeError, dSpindleError)
        End Function

        ''' <summary>
        ''' Returns the average point of the short probe measures
        ''' </summary>
        Public Function GetShortProbeAveragePoint() As MathObjects.Point
            Dim oPoint As New MathObjects.Point
            Dim dX, dY, dZ As Double
            ' Measure1 is always part of the average; Measure2 joins only when used, and Measure3
            ' only when Measure2 is also used. For example Measure1 (0,0,0) and Measure2 (2,0,0)
            ' in use with Measure3 unused give (1,0,0).
            If ShortProbe.Measure1.Used AndAlso ShortProbe.Measure2.Used AndAlso ShortProbe.Measure3.Used Then
                dX = (ShortProbe.Measure1.X + ShortProbe.Measure2.X + ShortProbe.Measure3.X) / 3
                dY = (ShortProbe.Measure1.Y + ShortProbe.Measure2.Y + ShortProbe.Measure3.Y) / 3
                dZ = (ShortProbe.Measure1.Z + ShortProbe.Measure2.Z + ShortProbe.Measure3.Z) / 3
            ElseIf ShortProbe.Measure1.Used AndAlso ShortProbe.Measure2.Used Then
                dX = (ShortProbe.Measure1.X + ShortProbe.Measure2.X) / 2
                dY = (ShortProbe.Measure1.Y + ShortProbe.Measure2.Y) / 2
                dZ = (ShortProbe.Measure1.Z + ShortProbe.Measure2.Z) / 2
            Else
                dX = ShortProbe.Measure1.X
                dY = ShortProbe.Measure1.Y
                dZ = ShortProbe.Measure1.Z
            End If
            oPoint.X = dX
            oPoint.Y = dY
            oPoint.Z = dZ
            Return oPoint
        End Function

        ''' <summary>
        ''' Returns the average point of the long probe measures
        ''' </summary>
        Public Function GetLongProbeAveragePoint() As MathObjects.Point
            Dim oPoint As New MathObjects.Point
            Dim dX, dY, dZ As Double
            ' Same averaging rules as the short probe, applied to the long probe measures.
            If LongProbe.Measure1.Used AndAlso LongProbe.Measure2.Used AndAlso LongProbe.Measure3.Used Then
                dX = (LongProbe.Measure1.X + LongProbe.Measure2.X + LongProbe.Measure3.X) / 3
                dY = (LongProbe.Measure1.Y + LongProbe.Measure2.Y + LongProbe.Measure3.Y) / 3
                dZ = (LongProbe.Measure1.Z + LongProbe.Measure2.Z + LongProbe.Measure3.Z) / 3
            ElseIf LongProbe.Measure1.Used AndAlso LongProbe.Measure2.Used Then
                dX = (LongProbe.Measure1.X + LongProbe.Measure2.X) / 2
                dY = (LongProbe.Measure1.Y + LongProbe.Measure2.Y) / 2
                dZ = (LongProbe.Measure1.Z + LongProbe.Measure2.Z) / 2
            Else
                dX = LongProbe.Measure1.X
                dY = LongProbe.Measure1.Y
                dZ = LongProbe.Measure1.Z
            End If
            oPoint.X = dX
            oPoint.Y = dY
            oPoint.Z = dZ
            Return oPoint
        End Function

        ''' <summary>
        ''' Calculates the tool workplane and the measure errors
        ''' </summary>
        Private Function GetToolWorkplane(ByVal ToolLength As Double, ByRef ShortProbeError As Double, ByRef LongProbeError As Double, ByRef SpindleError As Double) As ToolWorkplaneResultObj
            ' Averages each probe's measures, derives the tool axis from the short-probe average
            ' to the long-probe average, locates the spindle point, offsets it by the tool length
            ' and builds the rotation frame; ToolLength only affects the position.
            Dim oResult As New ToolWorkplaneResultObj
            oResult.ToolLength = ToolLength
            Try
                'short probe average point
                Dim dShortX, dShortY, dShortZ As Double
                ' Same averaging as GetShortProbeAveragePoint, repeated inline because the result
                ' feeds the error and axis calculations below.
                If ShortProbe.Measure1.Used AndAlso ShortProbe.Measure2.Used AndAlso ShortProbe.Measure3.Used Then
                    dShortX = (ShortProbe.Measure1.X + ShortProbe.Measure2.X + ShortProbe.Measure3.X) / 3
                    dShortY = (ShortProbe.Measure1.Y + ShortProbe.Measure2.Y + ShortProbe.Measure3.Y) / 3
                    dShortZ = (ShortProbe.Measure1.Z + ShortProbe.Measure2.Z + ShortProbe.Measure3.Z) / 3
                ElseIf ShortProbe.Measure1.Used AndAlso ShortProbe.Measure2.Used Then
                    dShortX = (ShortProbe.Measure1.X + ShortProbe.Measure2.X) / 2
                    dShortY = (ShortProbe.Measure1.Y + ShortProbe.Measure2.Y) / 2
                    dShortZ = (ShortProbe.Measure1.Z + ShortProbe.Measure2.Z) / 2
                Else
                    dShortX = ShortProbe.Measure1.X
                    dShortY = ShortProbe.Measure1.Y
                    dShortZ = ShortProbe.Measure1.Z
                End If

                'short probe error
                Dim dShortError As Double = 0
                ' The error is the mean distance of the used measures from their average. For
                ' example measures at (0,0,0) and (2,0,0) average to (1,0,0), both distances are
                ' 1, so the error is 1.
                Dim dShortDist1 As Double = MathTools.GetDistanceBetween2Points(ShortProbe.Measure1.X, ShortProbe.Measure1.Y, ShortProbe.Measure1.Z, dShortX, dShortY, dShortZ)
                Dim dShortDist2 As Double = MathTools.GetDistanceBetween2Points(ShortProbe.Measure2.X, ShortProbe.Measure2.Y, ShortProbe.Measure2.Z, dShortX, dShortY, dShortZ)
                Dim dShortDist3 As Double = MathTools.GetDistanceBetween2Points(ShortProbe.Measure3.X, ShortProbe.Measure3.Y, ShortProbe.Measure3.Z, dShortX, dShortY, dShortZ)
                If ShortProbe.Measure1.Used AndAlso ShortProbe.Measure2.Used AndAlso ShortProbe.Measure3.Used Then
                    dShortError = (dShortDist1 + dShortDist2 + dShortDist3) / 3
                    ShortProbeError = dShortError
                ElseIf ShortProbe.Measure1.Used AndAlso ShortProbe.Measure2.Used Then
                    dShortError = (dShortDist1 + dShortDist2) / 2
                    ShortProbeError = dShortError
                Else
                    dShortError = 0
                    ' With only one measure there is no spread to report, so -1 is returned to the
                    ' caller as a marker while the internal error is 0.
                    ShortProbeError = -1
                End If

                'long probe average point
                Dim dLongX, dLongY, dLongZ As Double
                ' Long probe averaging follows the same Used rules as the short probe.
                If LongProbe.Measure1.Used AndAlso LongProbe.Measure2.Used AndAlso LongProbe.Measure3.Used Then
                    dLongX = (LongProbe.Measure1.X + LongProbe.Measure2.X + LongProbe.Measure3.X) / 3
                    dLongY = (LongProbe.Measure1.Y + LongProbe.Measure2.Y + LongProbe.Measure3.Y) / 3
                    dLongZ = (LongProbe.Measure1.Z + LongProbe.Measure2.Z + LongProbe.Measure3.Z) / 3
                ElseIf LongProbe.Measure1.Used AndAlso LongProbe.Measure2.Used Then
                    dLongX = (LongProbe.Measure1.X + LongProbe.Measure2.X) / 2
                    dLongY = (LongProbe.Measure1.Y + LongProbe.Measure2.Y) / 2
                    dLongZ = (LongProbe.Measure1.Z + LongProbe.Measure2.Z) / 2
                Else
                    dLongX = LongProbe.Measure1.X
                    dLongY = LongProbe.Measure1.Y
                    dLongZ = LongProbe.Measure1.Z
                End If

                'long probe error
                Dim dLongError As Double = 0
                ' Same mean-distance error as for the short probe, with -1 returned when only one
                ' measure is used.
                Dim dLongDist1 As Double = MathTools.GetDistanceBetween2Points(LongProbe.Measure1.X, LongProbe.Measure1.Y, LongProbe.Measure1.Z, dLongX, dLongY, dLongZ)
                Dim dLongDist2 As Double = MathTools.GetDistanceBetween2Points(LongProbe.Measure2.X, LongProbe.Measure2.Y, LongProbe.Measure2.Z, dLongX, dLongY, dLongZ)
                Dim dLongDist3 As Double = MathTools.GetDistanceBetween2Points(LongProbe.Measure3.X, LongProbe.Measure3.Y, LongProbe.Measure3.Z, dLongX, dLongY, dLongZ)
                If LongProbe.Measure1.Used AndAlso LongProbe.Measure2.Used AndAlso LongProbe.Measure3.Used Then
                    dLongError = (dLongDist1 + dLongDist2 + dLongDist3) / 3
                    LongProbeError = dLongError
                ElseIf LongProbe.Measure1.Used AndAlso LongProbe.Measure2.Used Then
                    dLongError = (dLongDist1 + dLongDist2) / 2
                    LongProbeError = dLongError
                Else
                    dLongError = 0
                    LongProbeError = -1
                End If

                Dim vX, vY, vZ As MathObjects.Vector
                Dim oEuler As MathObjects.EulerAngle
                Dim oQuaternion As MathObjects.Quaternion
                Dim oAxisAngle As MathObjects.AxisAngle4
                Dim oMatrix As MathObjects.Matrix3x3
                ' Override branch: X comes from the orientation vector and Z from the tool axis
                ' vector, with Y as their cross product; the vectors are used as stored, and only
                ' Z is normalised, for the position calculation.
                If IsOverrideSpindleData Then
                    'overridden spindle data
                    vX = OverrideOrientationVector
                    vZ = OverrideToolAxisVector
                    vY = MathTools.VectorProduct(vZ, vX)
                    Dim vNormZ As MathObjects.Vector = MathTools.NormalizeVector(vZ)
                    ' The tool point is the attach point moved along the unit tool axis by the
                    ' tool length; for example attach point (0,0,100), axis (0,0,2) and length 50
                    ' give (0,0,150).
                    oResult.X = vNormZ.X * ToolLength + oOverrideToolAttachPoint.X
                    oResult.Y = vNormZ.Y * ToolLength + oOverrideToolAttachPoint.Y
                    oResult.Z = vNormZ.Z * ToolLength + oOverrideToolAttachPoint.Z
                Else
                    'tool axis from the short probe to the long probe
                    Dim dI As Double = dLongX - dShortX
                    ' The vector runs from the short-probe average to the long-probe average; if
                    ' both averages coincide its norm is 0 and the exception below makes the
                    ' method return Nothing.
                    Dim dJ As Double = dLongY - dShortY
                    Dim dK As Double = dLongZ - dShortZ
                    Dim dNorm As Double = Math.Sqrt(dI ^ 2 + dJ ^ 2 + dK ^ 2)
                    If dNorm = 0 Then Throw New Exception("GetToolWorkplane -> The norm of a vector cannot be equal to zero")
                    ' The frame's Z axis is the reverse direction, pointing from the long-probe
                    ' average back toward the short-probe average.
                    Dim dAxisI As Double = -dI / dNorm
                    Dim dAxisJ As Double = -dJ / dNorm
                    Dim dAxisK As Double = -dK / dNorm
                    ' Each probe tip is its average moved back along the short-to-long direction
                    ' by the probe length; for example short average (0,0,100), long average
                    ' (0,0,200) and short length 30 give a short tip at (0,0,70).
                    Dim dShortTipX As Double = dShortX - ShortProbe.Length * dI / dNorm
                    Dim dShortTipY As Double = dShortY - ShortProbe.Length * dJ / dNorm
                    Dim dShortTipZ As Double = dShortZ - ShortProbe.Length * dK / dNorm
                    Dim dSpindleX As Double = 0
                    Dim dSpindleY As Double = 0
                    Dim dSpindleZ As Double = 0
                    Dim vRefX, vRefY As MathObjects.Vector
                    ' When the long probe length is used, the spindle point is the midpoint of
                    ' both tips and the error is the mean distance of the tips from it, which is
                    ' half their separation; tips at (0,0,70) and (0,0,72) give (0,0,71) and an
                    ' error of 1.
                    If LongProbe.LengthUsed Then
                        Dim dLongTipX As Double = dLongX - LongProbe.Length * dI / dNorm
                        Dim dLongTipY As Double = dLongY - LongProbe.Length * dJ / dNorm
                        Dim dLongTipZ As Double = dLongZ - LongProbe.Length * dK / dNorm
                        Dim dMidX As Double = (dShortTipX + dLongTipX) / 2
                        Dim dMidY As Double = (dShortTipY + dLongTipY) / 2
                        Dim dMidZ As Double = (dShortTipZ + dLongTipZ) / 2
                        dSpindleX = dMidX
                        dSpindleY = dMidY
                        dSpindleZ = dMidZ
                        Dim dShortTipError As Double = MathTools.GetDistanceBetween2Points(dShortTipX, dShortTipY, dShortTipZ, dMidX, dMidY, dMidZ)
                        Dim dLongTipError As Double = MathTools.GetDistanceBetween2Points(dLongTipX, dLongTipY, dLongTipZ, dMidX, dMidY, dMidZ)
                        SpindleError = (dShortTipError + dLongTipError) / 2
                    Else
                        ' Without a long probe length only the short tip locates the spindle, and
                        ' -1 tells the caller that no spindle error could be computed.
                        dSpindleX = dShortTipX
                        dSpindleY = dShortTipY
                        dSpindleZ = dShortTipZ
                        SpindleError = -1
                    End If
                    ' The result point is the spindle point moved by ToolLength along the
                    ' short-to-long direction; continuing the example, spindle (0,0,70) and length
                    ' 50 give (0,0,120).
                    oResult.X = dI / dNorm * ToolLength + dSpindleX
                    oResult.Y = dJ / dNorm * ToolLength + dSpindleY
                    oResult.Z = dK / dNorm * ToolLength + dSpindleZ
                    ' The text comparison is case-sensitive: only "X" takes the first branch,
                    ' crossing Z with the stored I, J, K as vRefY; any other value, including the
                    ' default "Y", crosses the stored vector as vRefX. Both results are
                    ' normalised.
                    If ToolWorkplane.AxisDefined = "X" Then
                        vZ = New MathObjects.Vector(dAxisI, dAxisJ, dAxisK)
                        vRefY = New MathObjects.Vector(ToolWorkplane.I, ToolWorkplane.J, ToolWorkplane.K)
                        vY = MathTools.NormalizeVector(MathTools.VectorProduct(vZ, vRefY))
                        vX = MathTools.NormalizeVector(MathTools.VectorProduct(vY, vZ))
                    Else
                        vZ = New MathObjects.Vector(dAxisI, dAxisJ, dAxisK)
                        vRefX = New MathObjects.Vector(ToolWorkplane.I, ToolWorkplane.J, ToolWorkplane.K)
                        vX = MathTools.NormalizeVector(MathTools.VectorProduct(vRefX, vZ))
                        vY = MathTools.NormalizeVector(MathTools.VectorProduct(vZ, vX))
                    End If
                End If
                ' The three vectors fill the matrix, and the Euler angles come from the global
                ' robot's GetToolWorkplaneAngles; R4 is fixed at 0 and the matrix itself is also
                ' returned.
                oEuler = New MathObjects.EulerAngle
                oQuaternion = New MathObjects.Quaternion
                oAxisAngle = New MathObjects.AxisAngle4
                oMatrix = New MathObjects.Matrix3x3
                oMatrix.VectorX = vX
                oMatrix.VectorY = vY
                oMatrix.VectorZ = vZ
                oEuler = GlobalVariables.oRobot.GetToolWorkplaneAngles(oMatrix, oQuaternion, oAxisAngle)
                oResult.R1 = oEuler.R1
                oResult.R2 = oEuler.R2
                oResult.R3 = oEuler.R3
                oResult.R4 = 0
                oResult.RotationMatrix = oMatrix
                Return oResult
            Catch ex As Exception
                ' Any exception, including the zero-norm case, gives Nothing, so every caller of
                ' the public overloads has to check for it.
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' load the calibration data set up stored in the "RobotConfiguration.XML" file
        ''' </summary>
        ''' <param name="sName"></param>
        ''' <remarks></remarks>
        Private Sub LoadCalibrationData(ByVal sName As String)
            ' Reads from GlobalVariables.oRobot.Configuration because this nested class holds no
            ' reference to the RobotConfiguration that listed it. Every SpindleCalibration element
            ' with a matching name is applied in turn, so a later duplicate overwrites the fields
            ' set by an earlier one.
            Try
                Dim Node As XmlNode = GlobalVariables.oRobot.Configuration.XmlDOM.Xml.DocumentElement.SelectSingleNode("/Config/SpindleCalibrations")
                If Node Is Nothing Then Exit Sub
                If Node.HasChildNodes Then
                    For Each xChildNode As XmlNode In Node.ChildNodes
                        If xChildNode.Name = "SpindleCalibration" And xChildNode.Attributes("Name").InnerText = sName Then
                            For Each xChildChildNode As XmlNode In xChildNode.ChildNodes
                                Select Case xChildChildNode.Name
                                    Case "ShortProbe"
                                        ' A ShortProbe element always marks its length as used;
                                        ' only the long probe reads a LengthUsed flag.
                                        ShortProbe.Length = Convert.ToDouble(xChildChildNode.Attributes("Length").InnerText, _nfi)
                                        ShortProbe.LengthUsed = True
                                        For Each xMeasureNode As XmlNode In xChildChildNode.ChildNodes
                                            Select Case xMeasureNode.Name
                                                Case "Meas1"
                                                    ' Meas1 has no Used attribute: its presence alone
                                                    ' marks it used, which matches the averaging code's
                                                    ' assumption that Measure1 always takes part.
                                                    ShortProbe.Measure1.Used = True
                                                    ShortProbe.Measure1.X = Convert.ToDouble(xMeasureNode.Attributes("X").InnerText, _nfi)
                                                    ShortProbe.Measure1.Y = Convert.ToDouble(xMeasureNode.Attributes("Y").InnerText, _nfi)
                                                    ShortProbe.Measure1.Z = Convert.ToDouble(xMeasureNode.Attributes("Z").InnerText, _nfi)
                                                Case "Meas2"
                                                    ' Meas2 and Meas3 carry an explicit Used attribute
                                                    ' converted with CBool, so a measure can be stored
                                                    ' but excluded from the averages.
                                                    ShortProbe.Measure2.Used = CBool(xMeasureNode.Attributes("Used").InnerText)
                                                    ShortProbe.Measure2.X = Convert.ToDouble(xMeasureNode.Attributes("X").InnerText, _nfi)
                                                    ShortProbe.Measure2.Y = Convert.ToDouble(xMeasureNode.Attributes("Y").InnerText, _nfi)
                                                    ShortProbe.Measure2.Z = Convert.ToDouble(xMeasureNode.Attributes("Z").InnerText, _nfi)
                                                Case "Meas3"
                                                    ShortProbe.Measure3.Used = CBool(xMeasureNode.Attributes("Used").InnerText)
                                                    ShortProbe.Measure3.X = Convert.ToDouble(xMeasureNode.Attributes("X").InnerText, _nfi)
                                                    ShortProbe.Measure3.Y = Convert.ToDouble(xMeasureNode.Attributes("Y").InnerText, _nfi)
                                                    ShortProbe.Measure3.Z = Convert.ToDouble(xMeasureNode.Attributes("Z").InnerText, _nfi)
                                            End Select
                                        Next
                                    Case "LongProbe"
                                        LongProbe.Length = Convert.ToDouble(xChildChildNode.Attributes("Length").InnerText, _nfi)
                                        ' This flag decides in GetToolWorkplane whether the
                                        ' spindle point is the midpoint of both tips or the short
                                        ' tip alone.
                                        LongProbe.LengthUsed = CBool(xChildChildNode.Attributes("LengthUsed").InnerText)
                                        For Each xMeasureNode As XmlNode In xChildChildNode.ChildNodes
                                            Select Case xMeasureNode.Name
                                                Case "Meas1"
                                                    LongProbe.Measure1.Used = True
                                                    LongProbe.Measure1.X = Convert.ToDouble(xMeasureNode.Attributes("X").InnerText, _nfi)
                                                    LongProbe.Measure1.Y = Convert.ToDouble(xMeasureNode.Attributes("Y").InnerText, _nfi)
                                                    LongProbe.Measure1.Z = Convert.ToDouble(xMeasureNode.Attributes("Z").InnerText, _nfi)
                                                Case "Meas2"
                                                    LongProbe.Measure2.Used = CBool(xMeasureNode.Attributes("Used").InnerText)
                                                    LongProbe.Measure2.X = Convert.ToDouble(xMeasureNode.Attributes("X").InnerText, _nfi)
                                                    LongProbe.Measure2.Y = Convert.ToDouble(xMeasureNode.Attributes("Y").InnerText, _nfi)
                                                    LongProbe.Measure2.Z = Convert.ToDouble(xMeasureNode.Attributes("Z").InnerText, _nfi)
                                                Case "Meas3"
                                                    LongProbe.Measure3.Used = CBool(xMeasureNode.Attributes("Used").InnerText)
                                                    LongProbe.Measure3.X = Convert.ToDouble(xMeasureNode.Attributes("X").InnerText, _nfi)
                                                    LongProbe.Measure3.Y = Convert.ToDouble(xMeasureNode.Attributes("Y").InnerText, _nfi)
                                                    LongProbe.Measure3.Z = Convert.ToDouble(xMeasureNode.Attributes("Z").InnerText, _nfi)
                                            End Select
                                        Next
                                    Case "ToolWorkplane"
                                        ' Stored exactly as written, so the case-sensitive "X"
                                        ' test in GetToolWorkplane depends on the file's spelling.
                                        ToolWorkplane.AxisDefined = xChildChildNode.Attributes("AxisDefined").InnerText
                                        ToolWorkplane.Reversed = CBool(xChildChildNode.Attributes("Reverse").InnerText)
                                        ToolWorkplane.Direction = xChildChildNode.Attributes("Direction").InnerText
                                        ToolWorkplane.I = Convert.ToDouble(xChildChildNode.Attributes("I").InnerText, _nfi)
                                        ToolWorkplane.J = Convert.ToDouble(xChildChildNode.Attributes("J").InnerText, _nfi)
                                        ToolWorkplane.K = Convert.ToDouble(xChildChildNode.Attributes("K").InnerText, _nfi)
                                    Case "Note"
                                        Note = xChildChildNode.InnerText
                                    Case "Spindle"
                                        Try
                                            ' The override fields are mutated on the existing
                                            ' objects returned by the properties. If Override is
                                            ' missing or any value fails to parse, the flag is
                                            ' cleared, and values parsed before the failure remain
                                            ' but are ignored.
                                            If CBool(xChildChildNode.Attributes("Override").InnerText) Then
                                                OverrideToolAttachPoint.X = Convert.ToDouble(xChildChildNode.Attributes("X").InnerText, _nfi)
                                                OverrideToolAttachPoint.Y = Convert.ToDouble(xChildChildNode.Attributes("Y").InnerText, _nfi)
                                                OverrideToolAttachPoint.Z = Convert.ToDouble(xChildChildNode.Attributes("Z").InnerText, _nfi)
                                                OverrideToolAxisVector.X = Convert.ToDouble(xChildChildNode.Attributes("I").InnerText, _nfi)
                                                OverrideToolAxisVector.Y = Convert.ToDouble(xChildChildNode.Attributes("J").InnerText, _nfi)
                                                OverrideToolAxisVector.Z = Convert.ToDouble(xChildChildNode.Attributes("K").InnerText, _nfi)
                                                OverrideOrientationVector.X = Convert.ToDouble(xChildChildNode.Attributes("U").InnerText, _nfi)
                                                OverrideOrientationVector.Y = Convert.ToDouble(xChildChildNode.Attributes("V").InnerText, _nfi)
                                                OverrideOrientationVector.Z = Convert.ToDouble(xChildChildNode.Attributes("W").InnerText, _nfi)
                                                IsOverrideSpindleData = True
                                            End If
                                        Catch ex As Exception
                                            IsOverrideSpindleData = False
                                        End Try
                                End Select
                            Next
                        End If
                    Next
                End If
            Catch ex As Exception
                ' Any parse or lookup failure is rethrown with the calibration name added, as a
                ' plain Exception carrying only the original message.
                Throw New Exception("LoadCalibrationData -> Error in Spindle Calibration '" & Name & "': " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' system object which store the calculated tool workplane
        ''' </summary>
        ''' <remarks></remarks>
        Public Class ToolWorkplaneResultObj
            ''' <summary>
            ''' Filled by GetToolWorkplane: X, Y, Z are the tool point, R1 to R3 the Euler angles
            ''' from the robot, R4 stays 0, and RotationMatrix holds the frame vectors.
            ''' </summary>
            Public X As Double = 0
            Public Y As Double = 0
            Public Z As Double = 0
            Public R1 As Double = 0
            Public R2 As Double = 0
            Public R3 As Double = 0
            Public R4 As Double = 0
            Public RotationMatrix As New MathObjects.Matrix3x3
            Public ToolDiameter As Double = 0
            Public ToolLength As Double = 0
        End Class

        ''' <summary>
        ''' system object which store the measures of a probe
        ''' </summary>
        ''' <remarks></remarks>
        Public Class ProbeMeasureObj
            ''' <summary>
            ''' Length is the distance subtracted along the probe direction to find the probe tip;
            ''' LengthUsed only matters for the long probe.
            ''' </summary>
            Public Length As Double = 0
            Public LengthUsed As Boolean = False
            Public Measure1 As New MeasureObj
            Public Measure2 As New MeasureObj
            Public Measure3 As New MeasureObj
        End Class

        ''' <summary>
        ''' system object which store a probe measure
        ''' </summary>
        ''' <remarks></remarks>
        Public Class MeasureObj
            ''' <summary>
            ''' Used decides whether a measure takes part in the averages and errors; its
            ''' coordinates are still read when it does not.
            ''' </summary>
            Public Used As Boolean = False
            Public X As Double = 0
            Public Y As Double = 0
            Public Z As Double = 0
        End Class

        ''' <summary>
        ''' system object which store the tool workplane definition
        ''' </summary>
        ''' <remarks></remarks>
        Public Class ToolWorkplaneObj
            ''' <summary>
            ''' The default "Y" sends GetToolWorkplane into the branch that treats I, J, K as the
            ''' reference X vector; with I, J, K all 0 that cross product has zero length.
            ''' </summary>
            Public AxisDefined As String = "Y"
            Public Reversed As Boolean = False
            Public Direction As String = "ZX"
            Public I As Double = 0
            Public J As Double = 0
            Public K As Double = 0
        End Class
    End Class

#End Region

#Region "Spindle tool list"


    ''' <summary>
    ''' Save the calibration tool database (measured tool length using gauging method calibration) in the "RobotConfiguration.XML" file
    ''' </summary>
    ''' <param name="ToolList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SaveCalibrationTools(ByVal ToolList As List(Of Tool)) As Boolean
        ' Replaces the whole /Config/Tools section, creating it when missing, and writes only
        ' Number, Name and MeasuredLength; any failure returns False.
        Try
            Dim Node As XmlNode = oXml.Xml.DocumentElement.SelectSingleNode("/Config/Tools")
            If Node Is Nothing Then
                Dim newNode As XmlNode = oXml.Xml.CreateElement("Tools")
                Node = oXml.Xml.DocumentElement.SelectSingleNode("/Config").AppendChild(newNode)
            End If
            If Node.HasChildNodes Then Node.RemoveAll()
            For Each oTool As Tool In ToolList
                Dim Child As XmlNode = oXml.Xml.CreateElement("Tool")
                oXml.WriteNodeAttribute(Child, "Number", oTool.Number.ToString)
                oXml.WriteNodeAttribute(Child, "Name", oTool.Name)
                ' The comma-to-dot replacement keeps the stored length readable by the _nfi parse
                ' in GetListOfCalibrationTools.
                oXml.WriteNodeAttribute(Child, "MeasuredLength", oTool.MeasuredLength.ToString.Replace(",", "."))
                Node.AppendChild(Child)
            Next
            oXml.Save()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the list of tool calibrated by the gauging method (fixed length in the "RobotConfiguration.XML" file)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetListOfCalibrationTools() As List(Of Tool)
        ' Reads /Config/Tools; a missing section gives an empty list and a child without a Name
        ' discards the whole list.
        Dim oTools As New List(Of Tool)
        Try
            Dim Node As XmlNode = oXml.Xml.DocumentElement.SelectSingleNode("/Config/Tools")
            If Node Is Nothing Then Return oTools
            If Node.HasChildNodes Then
                For Each xChildNode As XmlNode In Node.ChildNodes
                    If xChildNode.Name.ToUpper <> "#COMMENT" Then
                        Dim sName As String = xChildNode.Attributes("Name").InnerText
                        Dim iNumber As Integer
                        Try
                            ' Same Number, then ID, then 1 fallback as for the tool database.
                            iNumber = xChildNode.Attributes("Number").InnerText
                        Catch ex As Exception
                            Try
                                iNumber = xChildNode.Attributes("ID").InnerText
                            Catch ex2 As Exception
                                iNumber = 1
                            End Try
                        End Try
                        Dim dMeasuredLength As Double
                        Try
                            ' A missing or unreadable length becomes 0 for that tool only.
                            dMeasuredLength = Convert.ToDouble(xChildNode.Attributes("MeasuredLength").InnerText.Replace(",", "."), _nfi)
                        Catch ex As Exception
                            dMeasuredLength = 0
                        End Try
                        ' This constructor marks the tool as
                        ' SpindleCalibration_ToolLengthDatabase, which separates these tools from
                        ' the ones read by GetListOfDatabaseTools.
                        oTools.Add(New Tool(sName, dMeasuredLength, iNumber))
                    End If
                Next
            End If
        Catch ex As Exception
            oTools.Clear()
        End Try
        Return oTools
    End Function

#End Region

#End Region

    ''' <summary>
    ''' Returns/sets the list of tool calibrated by the gauging method (fixed length in the "RobotConfiguration.XML" file)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ToolsFromCalibration As List(Of Tool)
        Get
            ' Parsed again on every access; the returned list is not connected to the XML, so
            ' saving changes goes through SaveCalibrationTools.
            Return GetListOfCalibrationTools()
        End Get
    End Property

    ''' <summary>
    ''' Returns/sets the list of tool in the tool database
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ToolsFromDatabase As List(Of Tool)
        Get
            ' Parsed again on every access; changes are saved through SaveDatabaseTools.
            Return GetListOfDatabaseTools()
        End Get
    End Property

    ''' <summary>
    ''' Returns/sets the list of calibrated workplanes
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Workplanes As List(Of Workplane)
        Get
            ' Parsed again on every access, including for each WorkplaneWorld or WorkplaneAxis6
            ' call, and automatic axis-6 orientations are taken from the global robot at that
            ' moment.
            Return GetListOfWorkplanes()
        End Get
    End Property

    ''' <summary>
    ''' Returns the first RobotWorld workplane in document order, or Nothing when there is none;
    ''' entries without a Type attribute count as RobotWorld.
    ''' </summary>
    Public ReadOnly Property WorkplaneWorld As Workplane
        Get
            Dim oList As List(Of Workplane) = Workplanes
            For Each oWkp As Workplane In oList
                If oWkp.Type = Workplane.enumtype.RobotWorld Then Return oWkp
            Next
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Returns the first RobotAxis6 workplane in document order, or Nothing when there is none.
    ''' </summary>
    Public ReadOnly Property WorkplaneAxis6 As Workplane
        Get
            Dim oList As List(Of Workplane) = Workplanes
            For Each oWkp As Workplane In oList
                If oWkp.Type = Workplane.enumtype.RobotAxis6 Then Return oWkp
            Next
            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' Returns/sets the calibration set up used. If the calibration position is set as 'Automatic', each axes are at their positive limit or home position
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property WorkplanesCalibrationPosition As RobotCalibrationPosition
        Get
            ' Parsed on every access; an automatic result carries the global robot's joint values
            ' at the time of the call.
            Return GetWorkplaneCalibrationPosition()
        End Get
    End Property

    ''' <summary>
    ''' Creates and initializes a new instance of the RobotConfiguration class.
    ''' </summary>
    ''' <param name="RobConfigFilePath">The path of the "RobotConfiguration.XML" file</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal RobConfigFilePath As String)
        ' The order matters: the DOM has to exist before LoadPointParameterList runs its XPath
        ' query on it.
        oRobConfigFilePath = RobConfigFilePath
        oXml = New XmlDOM(RobConfigFilePath)
        LoadPointParameterList()
    End Sub

    ''' <summary>
    ''' Returns the list of rotary table calibration in the "RobotConfiguration.XML" file
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetListOfRotaryTableCalibration(ByVal LoadCalibrationDataFromRobConfig As Boolean) As List(Of RotaryTableCalibrationObj)
        ' Mirrors the spindle calibration listing for /Config/RotaryTableCalibrations, including
        ' the Default flag and the empty-list result on any failure.
        Dim oList As New List(Of RotaryTableCalibrationObj)
        Try
            Dim Node As XmlNode
            Node = oXml.Xml.DocumentElement.SelectSingleNode("/Config/RotaryTableCalibrations")

            Dim sDefault As String = ""
            Try
                ' Missing Default leaves the empty string, which never matches because blank names
                ' are skipped.
                sDefault = oXml.Xml.DocumentElement.SelectSingleNode("/Config/RotaryTableCalibrations").Attributes("Default").InnerText
            Catch ex As Exception
            End Try

            If Node Is Nothing Then Return oList
            If Node.HasChildNodes Then
                For Each xChildNode As XmlNode In Node.ChildNodes
                    If xChildNode.Name.ToUpper <> "#COMMENT" Then
                        Dim sName As String = xChildNode.Attributes("Name").InnerText
                        If sName.Trim <> "" Then
                            ' With loading enabled, each table reads its data from the global
                            ' robot's configuration and a failure empties the whole list through
                            ' the catch.
                            Dim oTable As New RotaryTableCalibrationObj(sName, LoadCalibrationDataFromRobConfig)
                            If oTable.Name = sDefault Then oTable.IsDefault = True
                            oList.Add(oTable)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            oList.Clear()
        End Try
        Return oList
    End Function

#Region "Rotary table calibration"

    ''' <summary>
    ''' Returns/sets the list of rotary table calibration in the "RobotConfiguration.XML" file
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property RotaryTableCalibrations(Optional ByVal LoadCalibrationDataFromRobConfig As Boolean = True) As List(Of RotaryTableCalibrationObj)
        Get
            ' Parsed again on each access, so each read returns new objects.
            Return GetListOfRotaryTableCalibration(LoadCalibrationDataFromRobConfig)
        End Get
    End Property

    ''' <summary>
    ''' system object which store the rotary table calibration set up in the "RobotConfiguration.XML" file
    ''' </summary>
    ''' <remarks></remarks>
    Public Class RotaryTableCalibrationObj
        ''' <summary>
        ''' Point1 to Point4 are filled from elements of the same names; fields whose elements are
        ''' missing keep their default values.
        ''' </summary>
        Public Name As String = ""
        Public Point1 As New MathObjects.Point
        Public Point2 As New MathObjects.Point
        Public Point3 As New MathObjects.Point
        Public Point4 As New MathObjects.Point
        ''' <summary>
        ''' Starts True, so a calibration without a ZDirection element keeps the automatic Z
        ''' direction.
        ''' </summary>
        Public AutomaticZAxisDirection As Boolean = True
        Public ReverseZAxis As Boolean = False
        Public Note As String = ""
        Public IsDefault As Boolean = False

        ''' <summary>
        ''' Creates and initializes a new instance of the RotaryTableCalibrationObj Class.
        ''' </summary>
        ''' <param name="sName">rotary table name</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal sName As String)
            Name = sName
        End Sub

        ''' <summary>
        ''' Creates and initializes a new instance of the RotaryTableCalibrationObj Class.
        ''' </summary>
        ''' <param name="sName">rotary table name</param>
        ''' <param name="LoadCalibrationDataFromRobConfig">if set as True, load the calibration data set up stored in the "RobotConfiguration.XML" file</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal sName As String, ByVal LoadCalibrationDataFromRobConfig As Boolean)
            Name = sName
            ' Loading runs inside the constructor, so a failure escapes from New.
            If LoadCalibrationDataFromRobConfig Then LoadCalibrationData(sName)
        End Sub

        ''' <summary>
        ''' load the calibration data set up stored in the "RobotConfiguration.XML" file
        ''' </summary>
        ''' <param name="sName"></param>
        ''' <remarks></remarks>
        Private Sub LoadCalibrationData(ByVal sName As String)
#Disable Warning BC42016
            Try
                ' Reads from the global robot's configuration, like the spindle calibration, and
                ' every matching element is applied in document order.
                Dim Node As XmlNode = GlobalVariables.oRobot.Configuration.XmlDOM.Xml.DocumentElement.SelectSingleNode("/Config/RotaryTableCalibrations")
                If Node Is Nothing Then Exit Sub
                If Node.HasChildNodes Then
                    For Each xChildNode As XmlNode In Node.ChildNodes
                        If xChildNode.Name = "RotaryTableCalibration" And xChildNode.Attributes("Name").InnerText = sName Then
                            For Each xChildChildNode As XmlNode In xChildNode.ChildNodes
                                Select Case xChildChildNode.Name
                                    Case "Point1"
                                        Point1.X = Convert.ToDouble(xChildChildNode.Attributes("X").InnerText, _nfi)
                                        Point1.Y = Convert.ToDouble(xChildChildNode.Attributes("Y").InnerText, _nfi)
                                        Point1.Z = Convert.ToDouble(xChildChildNode.Attributes("Z").InnerText, _nfi)
                                    Case "Point2"
                                        Point2.X = Convert.ToDouble(xChildChildNode.Attributes("X").InnerText, _nfi)
                                        Point2.Y = Convert.ToDouble(xChildChildNode.Attributes("Y").InnerText, _nfi)
                                        Point2.Z = Convert.ToDouble(xChildChildNode.Attributes("Z").InnerText, _nfi)
                                    Case "Point3"
                                        Point3.X = Convert.ToDouble(xChildChildNode.Attributes("X").InnerText, _nfi)
                                        Point3.Y = Convert.ToDouble(xChildChildNode.Attributes("Y").InnerText, _nfi)
                                        Point3.Z = Convert.ToDouble(xChildChildNode.Attributes("Z").InnerText, _nfi)
                                    Case "Point4"
                                        Point4.X = Convert.ToDouble(xChildChildNode.Attributes("X").InnerText, _nfi)
                                        Point4.Y = Convert.ToDouble(xChildChildNode.Attributes("Y").InnerText, _nfi)
                                        Point4.Z = Convert.ToDouble(xChildChildNode.Attributes("Z").InnerText, _nfi)
                                    Case "ZDirection"
                                        ' Both attributes are converted from text to Boolean
                                        ' implicitly; a missing attribute or unconvertible text
                                        ' throws and is wrapped below with the table name.
                                        AutomaticZAxisDirection = xChildChildNode.Attributes("Auto").InnerText
                                        ReverseZAxis = xChildChildNode.Attributes("Reversed").InnerText
                                    Case "Note"
                                        Note = xChildChildNode.InnerText
                                End Select
                            Next
                        End If
                    Next
                End If
            Catch ex As Exception
                ' The rethrown exception carries the table name and the original message.
                Throw New Exception("LoadCalibrationData -> Error in rotary table Calibration '" & Name & "': " & ex.Message)
            End Try
        End Sub
    End Class

#End Region

#Region "Tool list"


    ''' <summary>
    ''' system object which store a tool set up
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Tool
        ''' <summary>
        ''' Records which source a tool came from: each constructor sets it, the short one to
        ''' SpindleCalibration_ToolLengthDatabase and the full one to ToolDatabase.
        ''' </summary>
        Public DatabaseType As Enumerators.ToolDatabaseType = Enumerators.ToolDatabaseType.ToolDatabase
        Public Name As String = ""
        Public Number As Integer = 1
        Public X As Double = 0
        Public Y As Double = 0
        Public Z As Double = 0
        Public R1 As Double = 0
        Public R2 As Double = 0
        Public R3 As Double = 0
        Public R4 As Double = 0
        ''' <summary>
        ''' Shared by both sources: the gauged length from the Tools section or the Length attribute
        ''' from the tool database.
        ''' </summary>
        Public MeasuredLength As Double = 0
        Public Diameter As Double = 0

        ''' <summary>
        ''' Creates and initializes a new instance of the Tool Class.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal sName As String, ByVal dMeasuredLength As Double, ByVal iNumber As Integer)
            ' Used for tools from the Tools section; position and rotation fields keep their zero
            ' defaults.
            DatabaseType = Enumerators.ToolDatabaseType.SpindleCalibration_ToolLengthDatabase
            Name = sName
            MeasuredLength = dMeasuredLength
            Number = iNumber
        End Sub


        ''' <summary>
        ''' Creates and initializes a new instance of the Tool Class.
        ''' </summary>
        ''' <param name="sName">Tool name</param>
        ''' <param name="iNumber">Tool number</param>
        ''' <param name="dX">X value of the tool attach point</param>
        ''' <param name="dY">Y value of the tool attach point</param>
        ''' <param name="dZ">Z value of the tool attach point</param>
        ''' <param name="dR1">tool orientation value R1</param>
        ''' <param name="dR2">tool orientation value R2</param>
        ''' <param name="dR3">tool orientation value R3</param>
        ''' <param name="dR4">tool orientation value R4</param>
        ''' <param name="dLength">Tool length measured from the tool attach point</param>
        ''' <param name="dDiameter">Tool diameter</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal sName As String, ByVal iNumber As Integer, ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, ByVal dR1 As Double, ByVal dR2 As Double, ByVal dR3 As Double, ByVal dR4 As Double, ByVal dLength As Double, ByVal dDiameter As Double)
            ' Used for tools from the ToolDatabase section, carrying attach point, four
            ' orientation values, length and diameter.
            DatabaseType = Enumerators.ToolDatabaseType.ToolDatabase
            Name = sName
            Number = iNumber
            X = dX
            Y = dY
            Z = dZ
            R1 = dR1
            R2 = dR2
            R3 = dR3
            R4 = dR4
            Diameter = dDiameter
            ' The length argument is stored as MeasuredLength, the same field the short
            ' constructor fills.
            MeasuredLength = dLength
        End Sub

    End Class

#End Region


    ''' <summary>
    ''' Read-only after construction; Value already holds the text produced by
    ''' NcProgram.ReplaceCommonVariables when the list was loaded.
    ''' </summary>
    Public Class PointParameter
        Private oName As String = ""
        Private oVariable As String = ""
        Private oPrintPosition As enumPrintPosition = enumPrintPosition.Before
        Private oValue As String = ""
        Private oEnabled As Boolean = False
        Private oIsModal As Boolean = False
        ''' <summary>
        ''' LoadPointParameterList only produces Before and After; During can only come from other
        ''' code calling the constructor.
        ''' </summary>
        Public Enum enumPrintPosition
            Before
            After
            During
        End Enum


        ''' <summary>
        ''' Every value is fixed here; the class exposes no setters.
        ''' </summary>
        Public Sub New(ByVal Name As String, ByVal Enabled As Boolean, ByVal Variable As String, ByVal PrintPosition As enumPrintPosition, ByVal Value As String, ByVal IsModal As Boolean)
            oName = Name
            oEnabled = Enabled
            oVariable = Variable
            oPrintPosition = PrintPosition
            oValue = Value
            oIsModal = IsModal
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return oName
            End Get
        End Property

        Public ReadOnly Property Enabled() As Boolean
            Get
                Return oEnabled
            End Get
        End Property

        Public ReadOnly Property Variable() As String
            Get
                Return oVariable
            End Get
        End Property

        Public ReadOnly Property PrintPosition() As enumPrintPosition
            Get
                Return oPrintPosition
            End Get
        End Property

        Public ReadOnly Property Value() As String
            Get
                Return oValue
            End Get
        End Property

        Public ReadOnly Property IsModal() As Boolean
            Get
                Return oIsModal
            End Get
        End Property

    End Class

    ''' <summary>
    ''' system object which store the position of the robot during workplane calibration
    ''' </summary>
    ''' <remarks></remarks>
    Public Class RobotCalibrationPosition
        ''' <summary>
        ''' The eighteen joint values used during workplane calibration, addressable by name or
        ''' through the Axis indexer.
        ''' </summary>
        Public A1 As Double = 0
        Public A2 As Double = 0
        Public A3 As Double = 0
        Public A4 As Double = 0
        Public A5 As Double = 0
        Public A6 As Double = 0
        Public E1 As Double = 0
        Public E2 As Double = 0
        Public E3 As Double = 0
        Public E4 As Double = 0
        Public E5 As Double = 0
        Public E6 As Double = 0
        Public E7 As Double = 0
        Public E8 As Double = 0
        Public E9 As Double = 0
        Public E10 As Double = 0
        Public E11 As Double = 0
        Public E12 As Double = 0
        ''' <summary>
        ''' True after the parameterless constructor and False after the eighteen-value constructor;
        ''' GetWorkplaneCalibrationPosition sets it again after construction.
        ''' </summary>
        Public IsAutomatic As Boolean = True

        ''' <summary>
        ''' Returns/sets the calibration position value for the given axis
        ''' </summary>
        ''' <param name="Joint"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Axis(ByVal Joint As Enumerators.Joint) As Double
            Get
                ' Maps each Joint member to its field; any other member throws, which also stops
                ' SaveWorkplanes when _TotalNumberOfAxis reaches such a joint.
                Select Case Joint
                    Case Enumerators.Joint.A1 : Return A1
                    Case Enumerators.Joint.A2 : Return A2
                    Case Enumerators.Joint.A3 : Return A3
                    Case Enumerators.Joint.A4 : Return A4
                    Case Enumerators.Joint.A5 : Return A5
                    Case Enumerators.Joint.A6 : Return A6
                    Case Enumerators.Joint.E1 : Return E1
                    Case Enumerators.Joint.E2 : Return E2
                    Case Enumerators.Joint.E3 : Return E3
                    Case Enumerators.Joint.E4 : Return E4
                    Case Enumerators.Joint.E5 : Return E5
                    Case Enumerators.Joint.E6 : Return E6
                    Case Enumerators.Joint.E7 : Return E7
                    Case Enumerators.Joint.E8 : Return E8
                    Case Enumerators.Joint.E9 : Return E9
                    Case Enumerators.Joint.E10 : Return E10
                    Case Enumerators.Joint.E11 : Return E11
                    Case Enumerators.Joint.E12 : Return E12
                    Case Else : Throw New Exception("RobotCalibrationPosition.Axis -> unknown axis: " & Joint.ToString)
                End Select
            End Get
            Set(ByVal value As Double)
                ' The setter uses the same mapping and throws for the same unmapped joints.
                Select Case Joint
                    Case Enumerators.Joint.A1 : A1 = value
                    Case Enumerators.Joint.A2 : A2 = value
                    Case Enumerators.Joint.A3 : A3 = value
                    Case Enumerators.Joint.A4 : A4 = value
                    Case Enumerators.Joint.A5 : A5 = value
                    Case Enumerators.Joint.A6 : A6 = value
                    Case Enumerators.Joint.E1 : E1 = value
                    Case Enumerators.Joint.E2 : E2 = value
                    Case Enumerators.Joint.E3 : E3 = value
                    Case Enumerators.Joint.E4 : E4 = value
                    Case Enumerators.Joint.E5 : E5 = value
                    Case Enumerators.Joint.E6 : E6 = value
                    Case Enumerators.Joint.E7 : E7 = value
                    Case Enumerators.Joint.E8 : E8 = value
                    Case Enumerators.Joint.E9 : E9 = value
                    Case Enumerators.Joint.E10 : E10 = value
                    Case Enumerators.Joint.E11 : E11 = value
                    Case Enumerators.Joint.E12 : E12 = value
                    Case Else : Throw New Exception("RobotCalibrationPosition.Axis -> unknown axis: " & Joint.ToString)
                End Select
            End Set
        End Property

        ''' <summary>
        ''' Creates and initializes a new instance of the RobotCalibrationPosition Class.
        ''' Position is set as automatic (one axes at its positive limit)
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Creates and initializes a new instance of the RobotCalibrationPosition Class.
        ''' </summary>
        ''' <param name="oA1"></param>
        ''' <param name="oA2"></param>
        ''' <param name="oA3"></param>
        ''' <param name="oA4"></param>
        ''' <param name="oA5"></param>
        ''' <param name="oA6"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal oA1 As Double, ByVal oA2 As Double, ByVal oA3 As Double, ByVal oA4 As Double, ByVal oA5 As Double, ByVal oA6 As Double, ByVal oE1 As Double, ByVal oE2 As Double, ByVal oE3 As Double, ByVal oE4 As Double, ByVal oE5 As Double, ByVal oE6 As Double, ByVal oE7 As Double, ByVal oe8 As Double, ByVal oE9 As Double, ByVal oE10 As Double, ByVal oE11 As Double, ByVal oE12 As Double)
            A1 = oA1
            A2 = oA2
            A3 = oA3
            A4 = oA4
            A5 = oA5
            A6 = oA6


            E1 = oE1
            E2 = oE2
            E3 = oE3
            E4 = oE4
            E5 = oE5
            E6 = oE6
            E7 = oE7
            E8 = oe8
            E9 = oE9
            E10 = oE10
            E11 = oE11
            E12 = oE12

            ' Supplying explicit values marks the position as not automatic.
            IsAutomatic = False
        End Sub

    End Class


    ''' <summary>
    ''' system object which store a workplane
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Workplane
        ''' <summary>
        ''' Name is trimmed by every constructor, so stored names never carry leading or trailing
        ''' spaces.
        ''' </summary>
        Public Name As String
        Public Position As MathObjects.Point
        Public Orientation As MathObjects.EulerAngle
        Public Type As enumtype
        ''' <summary>
        ''' Every constructor assigns this flag explicitly, so the initial True only matters for
        ''' code that changes it later.
        ''' </summary>
        Public OrientationAuto As Boolean = True 'set to TRUE if orientation defined as "AUTO" in Robot Configuration file

        'Calibration workplane types
        Public Enum enumtype
            ''' <summary>
            ''' Explicit values 0 to 4; SaveWorkplanes writes the member name as text rather than
            ''' the number.
            ''' </summary>
            RobotWorld = 0
            RobotAxis6 = 1
            User1 = 2
            User2 = 3
            User3 = 4
        End Enum

#Disable Warning BC42016
        ''' <summary>
        ''' An explicit orientation means the flag is False and the angles are saved as numbers.
        ''' </summary>
        Public Sub New(ByVal oName As String, ByVal oPosition As MathObjects.Point, ByVal oOrientation As MathObjects.EulerAngle, ByVal oType As enumtype)
            Name = oName.Trim
            Position = oPosition
            Orientation = oOrientation
            Type = oType
            OrientationAuto = False
        End Sub

        ''' <summary>
        ''' The type text goes through GetWorkplaneTypeFromString, so an unknown or empty text
        ''' becomes RobotWorld.
        ''' </summary>
        Public Sub New(ByVal oName As String, ByVal oPosition As MathObjects.Point, ByVal oOrientation As MathObjects.EulerAngle, ByVal oType As String)
            Name = oName.Trim
            Position = oPosition
            Orientation = oOrientation
            Type = GetWorkplaneTypeFromString(oType)
            OrientationAuto = False
        End Sub

        ''' <summary>
        ''' No orientation given: a zero Euler angle is stored and OrientationAuto is set, so
        ''' SaveWorkplanes writes AUTO.
        ''' </summary>
        Public Sub New(ByVal oName As String, ByVal oPosition As MathObjects.Point, ByVal oType As enumtype)
            Name = oName.Trim
            Position = oPosition
            Orientation = New MathObjects.EulerAngle(0, 0, 0)
            Type = oType
            OrientationAuto = True
        End Sub

        ''' <summary>
        ''' String-typed version of the automatic constructor; an empty type text, as produced when
        ''' the Type attribute is missing, gives RobotWorld.
        ''' </summary>
        Public Sub New(ByVal oName As String, ByVal oPosition As MathObjects.Point, ByVal oType As String)
            Name = oName.Trim
            Position = oPosition
            Orientation = New MathObjects.EulerAngle(0, 0, 0)
            Type = GetWorkplaneTypeFromString(oType)
            OrientationAuto = True
        End Sub

    End Class

    ''' <summary>
    ''' Returns a specified workplane type from a string value (workplane name)
    ''' </summary>
    ''' <param name="Workplane"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetWorkplaneTypeFromString(ByVal Workplane As String) As RobotConfiguration.Workplane.enumtype
        ' Trimmed and upper-cased with the invariant culture, so " user2 " gives User2; any
        ' unknown or empty text gives RobotWorld, while Nothing throws at Trim.
        Select Case Workplane.Trim.ToUpper(_InvariantCulture)
            Case "ROBOTWORLD" : Return RobotConfiguration.Workplane.enumtype.RobotWorld
            Case "ROBOTAXIS6" : Return RobotConfiguration.Workplane.enumtype.RobotAxis6
            Case "USER1" : Return RobotConfiguration.Workplane.enumtype.User1
            Case "USER2" : Return RobotConfiguration.Workplane.enumtype.User2
            Case "USER3" : Return RobotConfiguration.Workplane.enumtype.User3
            Case Else : Return RobotConfiguration.Workplane.enumtype.RobotWorld
        End Select
    End Function

End Class
