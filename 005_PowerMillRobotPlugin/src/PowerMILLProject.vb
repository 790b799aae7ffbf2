' Holds the plugin's view of the open PowerMILL project in shared fields: names of the active
' machine tool, toolpath, tool and workplanes, the robot position, and the NC program toolpath
' list with its cycle time, plus display flags. Most properties are plain accessors, but some do
' more. Setting the active toolpath name also pulls the toolpath workplane from PowerMILL. The
' version and cycle time are computed on first read and cached, and the robot position is fetched
' on demand. The refresh helpers read entity lists from PowerMILL and push them into whichever
' forms are open, raising IsComboBoxRefreshing while they run.
Option Strict Off

Imports PowerMILLAutomation
Imports RobotSimulationLibrary

Class PowerMILLProject

#Region "Fields"
    ''' <summary>
    ''' Set True at the start of each refresh helper and False at its end. While it is True,
    ''' combobox selection changes come from a refresh rather than from the user.
    ''' </summary>
    Private Shared _IsComboBoxRefreshing As Boolean = False
    Private Shared oCurrentPosition As PowerMILLSimuPoint                                                            'Position: as return by the function GetCurrentPowerMILLRobotPosition
    Private Shared oPowerMILLVersion As Enums.PowerMILLVersion = Enums.PowerMILLVersion.Unknown         'Version of PowerMILL
    Private Shared oName As String = ""                                                                 'Project name
    Private Shared oPath As String = ""                                                                 'Project path
    Private Shared oActiveMachineToolName As String = ""                                                'Active machine tool
    Private Shared oActiveToolpathName As String = ""                                                   'Active toolpath
    Private Shared oDrawnToolpathName As String = ""
    Private Shared oActiveToolpathWorkplaneName As String = ""                                          'Active workplane
    Private Shared oActiveToolName As String = ""                                                       'Active tool
    Private Shared oActiveWorkplaneName As String = ""                                                  'Active workplane
    Private Shared oPRI_ActiveNCProgramToolPathList As New List(Of ncToolpath)                          'Contains the list of TOOLPATH from the coragem file
    Private Shared oPRI_ActiveNCProgramToolpathTime As Double = 0                                       'Cycle time in seconds        
    Private Shared oNcProgramHasChanged As Boolean = False                                              'Set to True when NcProgram has changed (UserFrame of InducedJoint), set to False once a Rofile is saved
    Private Shared oPRI_IsToolWorkplaneDisplayed As Boolean = True
    Private Shared oPRI_IsTraceOn As Boolean = False
    ''' <summary>
    ''' Starts as a new PartPosition rather than Nothing, so its getter returns an object before
    ''' anything has been stored.
    ''' </summary>
    Private Shared oPRI_PartPositionLast As PartPosition = New PartPosition
    Private Shared oUnits As PowerMILLAutomation.enumUnit = enumUnit.Metric                             'Project unit METRIC/INCH    ROBOT JOINT VALUE 

    Public Shared Property IsComboBoxRefreshing As Boolean
        Get
            Return _IsComboBoxRefreshing
        End Get
        Set(value As Boolean)
            _IsComboBoxRefreshing = value
        End Set
    End Property

    ''' <summary>
    ''' Update the workplane combobox
    ''' </summary>
    Public Shared Sub UpdateAllWorkplaneCombobox()
        ' The workplane list is read from PowerMILL once and reused for every combobox. Each form
        ' is checked for Nothing, and workplane lists get an empty first entry so an empty choice
        ' is offered.
        IsComboBoxRefreshing = True
        Dim oWorkplaneList As List(Of String) = GlobalVariables.Pmill.GetListOf(enumEntityType.Workplane)
        ' The post form refreshes its output workplane list through its own method instead of
        ' UpdateComboBox.
        If Not GlobalVariables.oPRIPost Is Nothing Then
            GlobalVariables.oPRIPost.RefreshOutputWorkplaneList()
        End If
        If Not GlobalVariables.oRobotCell Is Nothing Then
            PowerMILLProject.UpdateComboBox(GlobalVariables.oRobotCell.CboRobotOrigin, oWorkplaneList, True)
        End If
        If Not GlobalVariables.oCartesianPositionner Is Nothing Then
            PowerMILLProject.UpdateComboBox(GlobalVariables.oCartesianPositionner.CboWorldWkp, oWorkplaneList, True)
        End If
        If Not GlobalVariables.oPartPositioning Is Nothing Then
            PowerMILLProject.UpdateComboBox(GlobalVariables.oPartPositioning.CboReferenceWkp, oWorkplaneList, True)
        End If
        If Not GlobalVariables.oPartPositioning Is Nothing Then
            PowerMILLProject.UpdateComboBox(GlobalVariables.oPartPositioning.CboPartOriginWkp, oWorkplaneList, True)
        End If
        If Not GlobalVariables.oSimulationInfo Is Nothing Then
            PowerMILLProject.UpdateComboBox(GlobalVariables.oSimulationInfo.CboWorldWkp, oWorkplaneList, True)
        End If
        If Not GlobalVariables.oWorkplaneCalculator Is Nothing Then
            PowerMILLProject.UpdateComboBox(GlobalVariables.oWorkplaneCalculator.CboWorldWkp, oWorkplaneList, True)
        End If
        If Not GlobalVariables.oWorkplaneCalculator Is Nothing Then
            PowerMILLProject.UpdateComboBox(GlobalVariables.oWorkplaneCalculator.Cbo6thAxisWkp, oWorkplaneList, True)
        End If
        If Not GlobalVariables.oWorkplaneCalculator Is Nothing Then
            PowerMILLProject.UpdateComboBox(GlobalVariables.oWorkplaneCalculator.CboOriginWkp, oWorkplaneList, True)
        End If
        If Not GlobalVariables.oWorkplaneCalculator Is Nothing Then
            PowerMILLProject.UpdateComboBox(GlobalVariables.oWorkplaneCalculator.CboToolFrame, oWorkplaneList, True)
        End If
        If Not GlobalVariables.oNCFileImport Is Nothing Then
            PowerMILLProject.UpdateComboBox(GlobalVariables.oNCFileImport.CboWorkplane, oWorkplaneList, True)
        End If
        IsComboBoxRefreshing = False
    End Sub

    ''' <summary>
    ''' Update the Boundary combobox
    ''' </summary>
    Public Shared Sub UpdateAllBoundaryCombobox()
        ' Same pattern as UpdateAllWorkplaneCombobox, limited to the orientation-vector editor's
        ' area boundary list and without an empty entry.
        IsComboBoxRefreshing = True
        Dim oBoundaryList As List(Of String) = GlobalVariables.Pmill.GetListOf(enumEntityType.Boundary)
        If Not GlobalVariables.oOrientationVectorsEditor Is Nothing Then
            PowerMILLProject.UpdateComboBox(GlobalVariables.oOrientationVectorsEditor.CboAreaBoundary, oBoundaryList, False)
        End If
        IsComboBoxRefreshing = False

    End Sub

    ''' <summary>
    ''' Fills the Robot Cell pane's setup list from the robot configuration: "Default (as *.mtd)"
    ''' first, then the setups, and selects the default setup when one is set.
    ''' </summary>
    Public Shared Sub LoadRobotCellConfigurationList()
        ' The Robot Cell form must already exist, since it is used here without a Nothing check.
        Dim oCombo As ComboBox = GlobalVariables.oRobotCell.CboRobotSetup
        oCombo.Items.Clear()
        oCombo.Items.Add(Translate("Default (as *.mtd)"))
        Dim SetupNode As Xml.XmlNode = Robot.Configuration.XmlDOM.Xml.DocumentElement.SelectSingleNode("/Config/Setups")
        If SetupNode IsNot Nothing Then
            ' XML comment nodes report their name as #comment and are skipped. Every other child
            ' must carry a Name attribute, whose text becomes the list entry.
            For Each oSetup As Xml.XmlNode In SetupNode.ChildNodes
                If oSetup.Name.ToUpper(GlobalVariables._InvariantCulture) <> "#COMMENT" Then oCombo.Items.Add(oSetup.Attributes("Name").InnerText)
            Next
        End If
        ' A Default attribute that names a listed setup is selected. An empty or unknown one falls
        ' back to index 0, the .mtd entry.
        Dim sDefault As String = Robot.Configuration.XmlDOM.ReadAttribute("Setups", "Default")
        If sDefault <> "" AndAlso oCombo.Items.Contains(sDefault) Then
            oCombo.SelectedItem = sDefault
        Else
            oCombo.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Update the tool combobox
    ''' </summary>
    Public Shared Sub UpdateAllToolCombobox()
        ' Tool calibration refreshes through its own UpdateToolList, and the NC import tool list
        ' gets no empty entry.
        IsComboBoxRefreshing = True
        Dim oToolList As List(Of String) = GlobalVariables.Pmill.GetListOf(enumEntityType.Tool)
        If Not GlobalVariables.oToolCalibration Is Nothing Then
            GlobalVariables.oToolCalibration.UpdateToolList()
        End If
        If Not GlobalVariables.oNCFileImport Is Nothing Then
            PowerMILLProject.UpdateComboBox(GlobalVariables.oNCFileImport.CboTool, oToolList, False)
        End If
        IsComboBoxRefreshing = False
    End Sub

    ''' <summary>
    ''' Update a combobox filling it with a list of strings
    ''' </summary>
    ''' <param name="oComboBox">The combobox to update</param>
    ''' <param name="oItemList">The item to add in the combobox </param>
    ''' <param name="IncludeEmptyEntry">add an empty string as the first element if true </param>
    Public Shared Sub UpdateComboBox(ByVal oComboBox As ComboBox, ByVal oItemList As List(Of String), ByVal IncludeEmptyEntry As Boolean)
        ' Keeps the user's choice across a refill. The saved text is restored if it is still
        ' present; failing that, the saved index is reused only when the item count is unchanged;
        ' otherwise the first item is chosen. Example: items A, B, C with B selected, refilled
        ' with A and C, gives index 0, because B is gone and the count changed from 3 to 2. A
        ' single item is always selected, and an empty refill leaves no selection.
        If Not oComboBox Is Nothing Then
            Dim oSavedText As String = oComboBox.Text
            Dim oSavedIndex As Integer = oComboBox.SelectedIndex
            Dim OldCount As Integer = oComboBox.Items.Count()
            oComboBox.Items.Clear()

            If IncludeEmptyEntry Then
                oComboBox.Items.Add("")
            End If

            For Each Item As String In oItemList
                oComboBox.Items.Add(Item)
            Next
            If oComboBox.Items.Count <> 0 Then
                If oComboBox.Items.Count = 1 Then
                    oComboBox.SelectedIndex = 0
                ElseIf oComboBox.Items.Contains(oSavedText) Then
                    oComboBox.Text = oSavedText
                    Exit Sub
                ElseIf oSavedIndex <= oComboBox.Items.Count Then
                    If oComboBox.Items.Count = OldCount Then
                        oComboBox.SelectedIndex = oSavedIndex
                        Exit Sub
                    Else
                        oComboBox.SelectedIndex = 0
                    End If
                Else
                    oComboBox.SelectedIndex = 0
                End If
            End If
        End If
    End Sub
#End Region
#Region "Property"

    ''' <summary>
    ''' Get or set the current position of the robot
    ''' </summary>
    ''' <value>A PowerMILLSimuPoint object</value>
    Public Shared Property CurrentRobotPosition(Optional ByVal ForceGettingPositionFromRobSimFile As Boolean = False) As PowerMILLSimuPoint
        Get
            ' The position is fetched once and cached, and passing True forces a fresh call to
            ' GetCurrentPowerMILLRobotPosition even when a cached value exists. The setter
            ' replaces the cache without reading from PowerMILL.
            If ForceGettingPositionFromRobSimFile Or oCurrentPosition Is Nothing Then
                oCurrentPosition = PowerMILLFun.GetCurrentPowerMILLRobotPosition(True)
            End If
            Return oCurrentPosition
        End Get
        Set(value As PowerMILLSimuPoint)
            oCurrentPosition = value
        End Set
    End Property
    Friend Shared ReadOnly Property PowerMILLVersion() As Enums.PowerMILLVersion
        Get
            ' The numeric version is mapped to a release once and cached. For example, 21500 is
            ' above 21000 but not above 22000, so it gives PM2017. Values of 19000 or less stay
            ' Unknown, which is also the not-yet-read marker, so such versions are queried again
            ' on every call.
            If oPowerMILLVersion = Enums.PowerMILLVersion.Unknown Then
                Dim version As Double = GlobalVariables.Pmill.Version
                If version > 22000 Then
                    oPowerMILLVersion = Enums.PowerMILLVersion.PM2018
                ElseIf version > 21000 Then
                    oPowerMILLVersion = Enums.PowerMILLVersion.PM2017
                ElseIf version > 20000 Then
                    oPowerMILLVersion = Enums.PowerMILLVersion.PM2016
                ElseIf version > 19000 Then
                    oPowerMILLVersion = Enums.PowerMILLVersion.PM2015R2
                Else
                    oPowerMILLVersion = Enums.PowerMILLVersion.Unknown
                End If
                Return oPowerMILLVersion
            Else
                Return oPowerMILLVersion
            End If
        End Get

    End Property
    Public Shared Property Name As String
        Get
            Return oName
        End Get
        Set(value As String)
            oName = value
        End Set
    End Property
    Public Shared Property Path As String
        Get
            Return oPath
        End Get
        Set(value As String)
            oPath = value
        End Set
    End Property
    Public Shared Property ActiveMachineToolName() As String
        Get
            Return oActiveMachineToolName
        End Get
        Set(ByVal value As String)
            oActiveMachineToolName = value
        End Set
    End Property
    Public Shared Property ActiveToolpathName() As String
        Get
            Return oActiveToolpathName
        End Get
        Set(ByVal value As String)
            oActiveToolpathName = value
            ' Setting the toolpath also reads the Workplane.Name parameter from PowerMILL and
            ' stores it as the toolpath workplane. That setter may clear the name and updates the
            ' orientation-vector editor.
            ActiveToolpathWorkplaneName = GlobalVariables.Pmill.GetParameterValueTerse("Workplane.Name")
            ' The simulation attach button is enabled once both a machine tool and a toolpath are
            ' set; this setter never disables it.
            If Not ActiveMachineToolName = "" AndAlso Not oActiveToolpathName = "" Then
                GlobalVariables.oRemote.ButSimulationAttach.Enabled = True
            End If
        End Set
    End Property
    Public Shared Property DrawnToolpathName() As String
        Get
            Return oDrawnToolpathName
        End Get
        Set(ByVal value As String)
            oDrawnToolpathName = value
        End Set
    End Property
    Public Shared Property ActiveToolpathWorkplaneName() As String
        Get
            Return oActiveToolpathWorkplaneName
        End Get
        Set(ByVal value As String)
            oActiveToolpathWorkplaneName = value
            ' A name that PowerMILL does not know as a workplane is stored as an empty string. The
            ' resulting name is shown in the orientation-vector editor when that form exists.
            If Not GlobalVariables.Pmill.EntityExists(enumEntityType.Workplane, oActiveToolpathWorkplaneName) Then
                oActiveToolpathWorkplaneName = ""
            End If
            If Not GlobalVariables.oOrientationVectorsEditor Is Nothing Then
                GlobalVariables.oOrientationVectorsEditor.DisplayLocalToolpathWorkplaneName(oActiveToolpathWorkplaneName)
            End If
        End Set
    End Property
    Public Shared Property ActiveToolName() As String
        Get
            Return oActiveToolName
        End Get
        Set(ByVal value As String)
            oActiveToolName = value
        End Set
    End Property
    Public Shared Property ActiveWorkplaneName() As String
        Get
            Return oActiveWorkplaneName
        End Get
        Set(ByVal value As String)
            oActiveWorkplaneName = value
        End Set
    End Property

    Friend Shared Property PRI_ActiveNCProgramToolPathList() As List(Of ncToolpath)
        Get
            Return oPRI_ActiveNCProgramToolPathList
        End Get
        Set(value As List(Of ncToolpath))
            ' Replacing the list zeroes the cached cycle time, so the next read recomputes it.
            oPRI_ActiveNCProgramToolPathList = value
            oPRI_ActiveNCProgramToolpathTime = 0
        End Set
    End Property

    Friend Shared ReadOnly Property PRI_ActiveNCProgramToolpathTime() As Double
        Get
            ' Zero marks the time as not computed. The total is the sum of each toolpath's
            ' last-point time, so toolpaths ending at 120 and 45 seconds give 165. A list whose
            ' total is zero is summed again on every read.
            If oPRI_ActiveNCProgramToolpathTime = 0 Then
                For Each oToolpath As ncToolpath In PRI_ActiveNCProgramToolPathList
                    oPRI_ActiveNCProgramToolpathTime += oToolpath.LastPoint.Time
                Next
                Return oPRI_ActiveNCProgramToolpathTime
            Else
                Return oPRI_ActiveNCProgramToolpathTime
            End If
        End Get
    End Property


    ''' <summary>
    ''' Set to true when the user has modiefied the tool, workplane or induced joint of the CORAGEM file.  set to false when the file is saved.
    ''' </summary>
    ''' <returns></returns>
    Public Shared Property NcProgramHasChanged() As Boolean
        Get
            Return oNcProgramHasChanged
        End Get
        Set(ByVal value As Boolean)
            oNcProgramHasChanged = value
        End Set
    End Property

    Public Shared Property PRI_IsToolWorkplaneDisplayed() As Boolean
        Get
            Return oPRI_IsToolWorkplaneDisplayed
        End Get
        Set(value As Boolean)
            oPRI_IsToolWorkplaneDisplayed = value
        End Set
    End Property

    Public Shared Property PRI_IsTraceOn() As Boolean
        Get
            Return oPRI_IsTraceOn
        End Get
        Set(value As Boolean)
            oPRI_IsTraceOn = value
        End Set
    End Property
    Friend Shared Property PRI_PartPositionLast() As PartPosition
        Get
            Return oPRI_PartPositionLast
        End Get
        Set(value As PartPosition)
            oPRI_PartPositionLast = value
        End Set
    End Property
    Friend Shared Property Units As PowerMILLAutomation.enumUnit
        Get
            Return oUnits
        End Get
        Set(value As PowerMILLAutomation.enumUnit)
            oUnits = value
        End Set
    End Property
#End Region
End Class
