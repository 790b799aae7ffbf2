' Represents one entry of a robot NC program as a control: a toolpath loaded from a RobSim
' simulation file, a transition, a home position or a custom action. A constructor sets the entity
' type and loads points through GetRobSimFile, and Init then sets up the visible controls for that
' type. When the tool number or the tool-change position changes, the control reports back to
' GlobalVariables.oPRIPost.UpdateNCProgram and sets NcProgramHasChanged.
' RefreshToolChangePositionIndex walks the shared PowerMILLProject.PRI_ActiveNCProgramToolPathList
' to copy the nearest toolpath's tool number onto this entry and push the before/after choice onto
' neighbouring transition and home entries.
Imports System.IO

Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.Enumerators
Imports RobotSimulationLibrary.Events

Friend Class ncToolpath

#Region "Constants"

    Private Const MyHeightOpen As Integer = 95
    Private Const MyHeightClosed As Integer = 17

#End Region

#Region "Members"

    ''' <summary>
    ''' Path of the loaded RobSim file. It stays empty for Home entries, and in that case
    ''' RobSimFileName returns the post-processor's HomeDefaultName instead of a file name.
    ''' </summary>
    Private oRobSimFile As String = ""
    ''' <summary>
    ''' Loaded simulation points. It is Nothing until a load succeeds. For Home entries it holds
    ''' exactly one point, taken from Functions.GetCurrentHomePoint.
    ''' </summary>
    Private oPoints As PowerMILLSimuPointList
    ''' <summary>
    ''' Init creates the before and after transition lists empty. GetNumberOfPoints adds their
    ''' counts only when it is asked to include transitions.
    ''' </summary>
    Private oTransitionPointsBefore As PowerMILLSimuPointList
    Private oTransitionPointsAfter As PowerMILLSimuPointList
    Public oToolTip As New ToolTip
    Private oToolpathType As enumNcEntityType = enumNcEntityType.Toolpath
    Private oTransitionPosition As enumTransitionPosition = enumTransitionPosition.BEFOREToolChange
    Private oParentNCToolpath As ncToolpath = Nothing 'Pour les transitions
    Private oIsSimulationFromProject As Boolean = True
    Private oSpindleSpeed As Double = 0
#End Region

#Region "Properties"

    Public Property ParentNCToolpath() As ncToolpath
        Get
            Return oParentNCToolpath
        End Get
        Set(ByVal value As ncToolpath)
            oParentNCToolpath = value
        End Set
    End Property

    ''' <summary>
    ''' Set when the NC program's tool change transition was moved onto this entry.
    ''' </summary>
    Public Property IsToolTransitionShifted As Boolean

    ''' <summary>
    ''' Setting the combo index raises SelectedIndexChanged, so this setter can itself run
    ''' RefreshToolChangePositionIndex on this entry while the combo is visible. Index 0 stands for
    ''' BEFORE and index 1 for AFTER, matching the order Init adds the items in.
    ''' </summary>
    Public Property TransitionPosition() As enumTransitionPosition
        Get
            Return oTransitionPosition
        End Get
        Set(ByVal value As enumTransitionPosition)
            oTransitionPosition = value
            If value = enumTransitionPosition.BEFOREToolChange Then
                Me.CboToolChangePosition.SelectedIndex = 0
            Else
                Me.CboToolChangePosition.SelectedIndex = 1
            End If
        End Set
    End Property

    Public ReadOnly Property ToolpathType() As enumNcEntityType
        Get
            Return oToolpathType
        End Get
    End Property

    Public Property IsSimulationFromProject() As Boolean
        Get
            Return oIsSimulationFromProject
        End Get
        Set(ByVal value As Boolean)
            oIsSimulationFromProject = value
        End Set
    End Property

    Public Property TransitionPointsBefore() As PowerMILLSimuPointList
        Get
            Return oTransitionPointsBefore
        End Get
        Set(ByVal value As PowerMILLSimuPointList)
            oTransitionPointsBefore = value
        End Set
    End Property

    Public Property TransitionPointsAfter() As PowerMILLSimuPointList
        Get
            Return oTransitionPointsAfter
        End Get
        Set(ByVal value As PowerMILLSimuPointList)
            oTransitionPointsAfter = value
        End Set
    End Property

    Public Property PowerMILLPointList() As PowerMILLSimuPointList
        Get
            Return oPoints
        End Get
        Set(ByVal value As PowerMILLSimuPointList)
            oPoints = value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing for an empty list. PowerMILLPointList must already be set, because Points is
    ''' read without a null check.
    ''' </summary>
    Public ReadOnly Property FirstPoint() As PowerMILLSimuPoint
        Get
            If PowerMILLPointList.Points.Count > 0 Then
                Return PowerMILLPointList.Points.Item(0)
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property LastPoint() As PowerMILLSimuPoint
        Get
            If PowerMILLPointList.Points.Count > 0 Then
                Return PowerMILLPointList.Points.Item(PowerMILLPointList.Count - 1)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' The getter converts TxtTool.Value with CInt. The setter writes the text, which raises
    ''' TxtTool_TextChanged. That handler calls UpdateNCProgram only while the box is focused, and
    ''' this setter calls it only while the box is not focused, so the NC program is updated once
    ''' either way.
    ''' </summary>
    Public Property ToolNumber() As Integer
        Get
            Return CInt(TxtTool.Value)
        End Get
        Set(ByVal value As Integer)
            TxtTool.Text = value
            If TxtTool.Focused = False Then
                GlobalVariables.oPRIPost.UpdateNCProgram(False, True)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the second point's CollisionState as the marker for a completed check. A list with zero
    ''' or one point always reports False.
    ''' </summary>
    Public ReadOnly Property IsCollisionChecked() As Boolean
        Get
            If PowerMILLPointList.Points.Count > 1 Then
                If PowerMILLPointList.Points.Item(1).CollisionState = CollisionState.None Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If
        End Get
    End Property

    Public Property SpindleSpeed() As Double
        Get
            Return oSpindleSpeed
        End Get
        Set(ByVal value As Double)
            oSpindleSpeed = value
        End Set
    End Property

    Public ReadOnly Property RobSimFilePath() As String
        Get
            Return oRobSimFile
        End Get
    End Property

    ''' <summary>
    ''' For example, a loaded file Pocket1.RobSim gives Pocket1. Home entries never read the path.
    ''' </summary>
    Public ReadOnly Property RobSimFileName() As String
        Get
            If ToolpathType = enumNcEntityType.Home Then 'Transition
                Return GlobalVariables.Robot.PostProcessor.HomeDefaultName
            Else
                Return IO.Path.GetFileNameWithoutExtension(oRobSimFile)
            End If
        End Get
    End Property

    Public ReadOnly Property ParentToolpathName() As String
        Get
            ' Looks up the project toolpath that produced this simulation. When the map returns an
            ' empty string, the entry's own file name is used instead.
            Dim s As String = GlobalVariables.oPRIProject.ToolpathSimulationMap.GetSimulationParentToolpath(Me.RobSimFileName)
            If s = "" Then
                Return Me.RobSimFileName
            Else
                Return s
            End If
        End Get
    End Property

#End Region

#Region "Display"

    ''' <summary>
    ''' Default write-only indexed property, used as entry(IsOptionEnabled) = show. A Toolpath
    ''' always hides the combo. Transition and Home show it and enable it according to the index. A
    ''' value of False hides it and re-enables it for every type. A CustomAction with True leaves
    ''' the combo unchanged.
    ''' </summary>
    Default Public WriteOnly Property DisplayTransitionPositionOption(ByVal IsOptionEnabled As Boolean) As Boolean
        Set(value As Boolean)
            If value = True Then
                If ToolpathType = enumNcEntityType.Toolpath Then
                    Me.CboToolChangePosition.Visible = False
                    Me.CboToolChangePosition.Enabled = True
                ElseIf ToolpathType = enumNcEntityType.Transition Then
                    Me.CboToolChangePosition.Visible = True
                    Me.CboToolChangePosition.Enabled = IsOptionEnabled
                ElseIf ToolpathType = enumNcEntityType.Home Then
                    Me.CboToolChangePosition.Visible = True
                    Me.CboToolChangePosition.Enabled = IsOptionEnabled
                End If
            Else
                Me.CboToolChangePosition.Visible = False
                Me.CboToolChangePosition.Enabled = True
            End If
            Me.CboToolChangePosition.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' A blank tool box shows the warning icon whatever ToolWillChange is. Otherwise the tool icon
    ''' shows only when a change is announced. The picture is made visible after every call.
    ''' </summary>
    Public Sub SetToolChangeIcon(ByVal ToolWillChange As Boolean)
        If TxtTool.Text.Trim = "" Then
            Me.PicToolChange.Image = My.Resources.resIcon.Warning16
        Else
            If ToolWillChange = True Then
                Me.PicToolChange.Image = My.Resources.resIcon.Tool16_1
            Else
                Me.PicToolChange.Image = Nothing
            End If
        End If
        Me.PicToolChange.Visible = True
    End Sub

    ''' <summary>
    ''' Splitting applies only when SplitValue is positive and the point count is strictly above it.
    ''' For example, SplitValue 1000 with 2500 points gives Int(2.5) + 1 = 3 files, while exactly
    ''' 1000 points stays a single program. oPoints must be loaded before this is called.
    ''' </summary>
    Public Sub SetFileSplittedIcon()
        If GlobalVariables.Robot.PostProcessor.SplitValue > 0 Then
            If oPoints.Count > GlobalVariables.Robot.PostProcessor.SplitValue Then
                Me.PicFileSplitted.Image = My.Resources.resIcon.FileSplitted16_2
                Me.oToolTip.SetToolTip(Me.PicFileSplitted, Translate("This toolpath will be split") & ": " & Int(oPoints.Count / GlobalVariables.Robot.PostProcessor.SplitValue) + 1 & " " & Translate("files"))
            Else
                Me.PicFileSplitted.Image = My.Resources.resIcon.FileUnique16_1
                Me.oToolTip.SetToolTip(Me.PicFileSplitted, Translate("This toolpath will be a single program"))
            End If
        Else
            Me.PicFileSplitted.Image = My.Resources.resIcon.FileUnique16_1
            Me.oToolTip.SetToolTip(Me.PicFileSplitted, Translate("This toolpath will be a single program"))
        End If
        Me.PicFileSplitted.Visible = True
    End Sub

    'Permet de recharger les informations du fichier RobSim
    Public Function RefreshSimulationFile(ByVal UpdateNCInformations As Boolean, Optional ByVal MoveToStartPoint As Boolean = False) As Boolean
        ' Home entries simply rebuild their single home point. Other entries reload from disk only
        ' if the stored file still exists, and return False when the file is gone or the load
        ' fails.
        If ToolpathType = enumNcEntityType.Home Then
            'Transition
            Return Me.GetRobSimFile()
        Else
            If System.IO.File.Exists(oRobSimFile) Then
                ' The trimmed tool text is captured before the reload and written back afterwards
                ' for toolpaths, so a non-empty user entry survives the reload.
                Dim s As String = TxtTool.Text.Trim
                If GetRobSimFile(oRobSimFile, MoveToStartPoint, UpdateNCInformations, False) Then
                    If ToolpathType = enumNcEntityType.Toolpath Then
                        If s <> "" Then
                            TxtTool.Text = s
                        End If
                        DisplayInformations(ToolNumber)
                    End If
                    ' All six feedrate fields of the reloaded list are reset to 0 after each
                    ' successful reload.
                    PowerMILLPointList.Feedrate_Cut = 0
                    PowerMILLPointList.Feedrate_LeadIn = 0
                    PowerMILLPointList.Feedrate_LeadOut = 0
                    PowerMILLPointList.Feedrate_RampLeadIn = 0
                    PowerMILLPointList.Feedrate_Plunge = 0
                    PowerMILLPointList.Feedrate_Rapid = 0
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Re-evaluates the tool warning icon against the current tool database without reloading
    ''' anything.
    ''' </summary>
    Public Sub RefreshToolIcon()
        DisplayInformations(ToolNumber)
    End Sub

#End Region

#Region "Globalization"

    Private Sub TranslateMe()
        Me.LabTool.Text = Translate("Tool")
        Me.oToolTip.SetToolTip(Me.PicToolChange, Translate("A tool change will be performed"))
    End Sub

    ''' <summary>
    ''' Labels are translated on Load, after the controls exist.
    ''' </summary>
    Private Sub ncToolpath_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TranslateMe()
    End Sub

#End Region

#Region "New/Dispose"

    ''' <summary>
    ''' Loads the file with a move to the start point and no NC program update, and takes the tool
    ''' number from the project (UpdateToolNumber True). An empty path opens a file dialog. Init
    ''' runs after the load attempt in both outcomes, so the type-specific layout is applied last.
    ''' </summary>
    Public Sub New(ByVal Type As enumNcEntityType, ByVal RobSimFilePath As String)
        InitializeComponent()
        oToolpathType = Type
        If Not GetRobSimFile(RobSimFilePath, True, False, True) Then
            MyBase.Dispose()
        End If
        Init()
    End Sub

    Public Sub New(ByVal Type As enumNcEntityType)
        InitializeComponent()

        ' Only Home entries may use this overload; any other type throws.
        If Type <> enumNcEntityType.Home Then
            Throw New Exception("Invalid Home point")
        End If

        oToolpathType = Type

        ' RobSimFilePath here is the still-empty property. That is acceptable because
        ' GetRobSimFile returns before reading the path for Home entries.
        If Not GetRobSimFile(RobSimFilePath, True, True, True) Then
            MyBase.Dispose()
        End If
        Init()
    End Sub

    ''' <summary>
    ''' Calling Init again replaces both transition lists with new empty ones.
    ''' </summary>
    Public Sub Init()
        'Pour les transitions
        oTransitionPointsBefore = New PowerMILLSimuPointList
        oTransitionPointsAfter = New PowerMILLSimuPointList

        Select Case ToolpathType
            Case enumNcEntityType.Toolpath
                Me.NcEntityType = enumNcEntityType.Toolpath
                CboToolChangePosition.Visible = False
                LabTool.Visible = True
                TxtTool.Visible = True
                PicTool.Visible = True
            Case enumNcEntityType.Transition
                Me.NcEntityType = enumNcEntityType.Transition
                CboToolChangePosition.Items.Clear()
                ' The items are added in the same order as enumTransitionPosition (0 = before, 1 =
                ' after), so SelectedIndex maps straight onto the enum. The combo stays hidden
                ' until DisplayTransitionPositionOption shows it. While it is hidden,
                ' RefreshToolChangePositionIndex returns without doing anything.
                CboToolChangePosition.Items.Add(Translate("Transition before tool change"))
                CboToolChangePosition.Items.Add(Translate("Transition after tool change"))
                LabTool.Visible = False
                PicTool.Visible = False
                TxtTool.Visible = False
                CboToolChangePosition.Visible = False
                CboToolChangePosition.SelectedIndex = 0

            Case enumNcEntityType.Home
                Me.NcEntityType = enumNcEntityType.Home
                CboToolChangePosition.Items.Clear()
                CboToolChangePosition.Items.Add(Translate("Home before tool change"))
                CboToolChangePosition.Items.Add(Translate("Home after tool change"))
                LabTool.Visible = False
                PicTool.Visible = False
                TxtTool.Visible = False
                CboToolChangePosition.Visible = False
                CboToolChangePosition.SelectedIndex = 0
            ' Custom actions keep the layout built by InitializeComponent.
            Case enumNcEntityType.CustomAction
                'Pas de traitement
            Case Else
                Throw New Exception("NcToolpath.Init -> Unsupported case: " & ToolpathType.ToString)
        End Select
    End Sub

    ''' <summary>
    ''' Replaces any loaded points with a single current home point, then updates the title.
    ''' </summary>
    Private Sub InitaliseHomePoint()
        oPoints = New PowerMILLSimuPointList
        oPoints.Points.Add(Functions.GetCurrentHomePoint)
        RefreshRobSimFileName()
    End Sub

    ''' <summary>
    ''' Parameterless overload that only rebuilds Home entries. For every other type it returns
    ''' False and changes nothing.
    ''' </summary>
    Public Function GetRobSimFile() As Boolean
        If ToolpathType = enumNcEntityType.Home Then
            'Transition
            InitaliseHomePoint()
            Return True
        Else
            Return False
        End If
    End Function

    'Ajoute un fichier RobSimFile au toolpath
    Public Function GetRobSimFile(ByVal RobSimFilePath As String, ByVal MoveToStartPoint As Boolean, ByVal bUpdateNCInformations As Boolean, ByVal UpdateToolNumber As Boolean) As Boolean
        ' Home entries return before any file handling. For other types, an empty path opens a
        ' dialog filtered to RobSim files. Cancelling returns False without touching oRobSimFile
        ' or the loaded points.
        If ToolpathType = enumNcEntityType.Home Then
            'Transition
            InitaliseHomePoint()
            Return True
        End If

        Dim b As Boolean = True
        If RobSimFilePath = "" Then
            Dim FileDialog As New OpenFileDialog
            FileDialog.Filter = Translate("Robot simulation files") & " *.RobSim|*.RobSim|*.*|*.*"
            ' If the configured library folder cannot be read, the dialog simply opens at its
            ' default directory.
            Try
                FileDialog.InitialDirectory = GlobalVariables.oAppConfig.LibraryOfSimulations
            Catch ex As Exception

            End Try

            If FileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                oRobSimFile = FileDialog.FileName
                FileDialog.Dispose()
            Else
                FileDialog.Dispose()
                Return False
            End If
        Else
            oRobSimFile = RobSimFilePath
        End If

        LabTitle.Text = Translate("Loading") & "..."
        Me.LabTitle.Refresh()

        ' These handlers are attached only for this load and removed right after, also when it
        ' throws, so repeated loads do not stack duplicate progress handlers.
        AddHandler RobotSimulationLibrary.Events.LoadingSimulationStarted, AddressOf EventsActions.LoadingProgressStartedHandler
        AddHandler RobotSimulationLibrary.Events.LoadingSimulationInProgress, AddressOf EventsActions.LoadingProgressInProgressHandler
        AddHandler RobotSimulationLibrary.Events.LoadingSimulationFinished, AddressOf EventsActions.LoadingProgressFinishedHandler
        Try
            ' A Nothing result from the loader makes this method return False, but the title is
            ' still refreshed below.
            Me.oPoints = NcProgram.LoadPowerMILLPointList(Me.oRobSimFile, Nothing, False)
        Finally
            RemoveHandler RobotSimulationLibrary.Events.LoadingSimulationStarted, AddressOf EventsActions.LoadingProgressStartedHandler
            RemoveHandler RobotSimulationLibrary.Events.LoadingSimulationInProgress, AddressOf EventsActions.LoadingProgressInProgressHandler
            RemoveHandler RobotSimulationLibrary.Events.LoadingSimulationFinished, AddressOf EventsActions.LoadingProgressFinishedHandler
        End Try

        If Not Me.oPoints Is Nothing Then
            ' Every point of a transition is forced to LinkMove, whatever type the file gave it.
            If Me.ToolpathType = enumNcEntityType.Transition Then
                'Transition forcée
                For Each P As PowerMILLSimuPoint In Me.oPoints.Points
                    P.PointType = PowerMILLSimuPoint.enumPointType.LinkMove
                Next
            ElseIf Me.ToolpathType = enumNcEntityType.Home Then
                'Home
                InitaliseHomePoint()
                Return True
            ElseIf Me.ToolpathType = enumNcEntityType.Toolpath Then
                'Toolpath
                If UpdateToolNumber = True OrElse TxtTool.Text.Trim = "" Then
                    ' Tool number priority is: first the project toolpath's tool, then the tool
                    ' stored in the file when the project gives less than 1, then 1 when the file
                    ' holds 0. For example, project 0 and file 5 give 5. This step runs only when
                    ' asked to, or when the box is blank.
                    Dim i As Integer = GetToolpathToolNumber(GlobalVariables.oPRIProject.ToolpathSimulationMap.GetSimulationParentToolpath(Me.RobSimFileName))
                    If i < 1 Then
                        If oPoints.Tool = 0 Then
                            TxtTool.Text = 1
                        Else
                            TxtTool.Text = oPoints.Tool
                        End If
                    Else
                        TxtTool.Text = i.ToString
                    End If
                End If

                ' Spindle speed is refreshed from the parent project toolpath on every toolpath
                ' load, unlike the tool number.
                Me.SpindleSpeed = GetToolpathSpindleSpeed(GlobalVariables.oPRIProject.ToolpathSimulationMap.GetSimulationParentToolpath(Me.RobSimFileName))

                If MoveToStartPoint = True Then
                    ' Jogs the robot in joint mode to the first loaded point.
                    Me.GoToPoint(0)
                End If

                If bUpdateNCInformations Then
                    GlobalVariables.oPRIPost.UpdateNCProgram(True, True)
                End If
            End If
        Else
            b = False
        End If
        ' Runs after both a successful and a failed load, so the title no longer shows
        ' "Loading...".
        RefreshRobSimFileName()
        Return b
    End Function

    ''' <summary>
    ''' The title for a loaded file reads like "Pocket1 (250 points)". Without points only the file
    ''' name is shown.
    ''' </summary>
    Public Sub RefreshRobSimFileName()
        If Me.ToolpathType = enumNcEntityType.Home Then 'Transition
            Me.LabTitle.Text = Translate("Home position")
        ElseIf Me.oPoints Is Nothing Then
            Me.LabTitle.Text = Me.RobSimFileName
        Else
            Me.LabTitle.Text = Me.RobSimFileName & " (" & Me.oPoints.Points.Count & " " & Translate("points") & ")"
        End If
    End Sub

#End Region

#Region "Move"

    ''' <summary>
    ''' Does nothing on an empty list. Number must be a valid index otherwise.
    ''' </summary>
    Private Sub GoToPoint(ByVal Number As Integer)
        If oPoints.Points.Count = 0 Then Exit Sub
        GoToPowerMILLPoint(oPoints.Points.Item(Number), JogType.Joint)
    End Sub

#End Region

#Region "Tool"

    ''' <summary>
    ''' If TxtTool.Value cannot be converted, DisplayInformations(-1) sets the warning icon, and the
    ''' question icon then replaces it. NcProgramHasChanged is set only once the NC panel holds
    ''' controls, so filling the panel does not mark the program as changed.
    ''' </summary>
    Private Sub TxtTool_TextChanged(sender As Object, e As EventArgs) Handles TxtTool.TextChanged

        Try
            DisplayInformations(TxtTool.Value)
        Catch ex As Exception
            DisplayInformations(-1)
            PicTool.Image = My.Resources.resIcon.Question16
        End Try
        If TxtTool.Text <> "" Then
            If TxtTool.Focused = True Then
                GlobalVariables.oPRIPost.UpdateNCProgram(False, True)
            End If
            If GlobalVariables.oPRIPost.FlowLayoutPanelNC.Controls.Count > 0 Then
                NcProgramHasChanged = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts from the warning icon and clears it only when the configured tool source confirms the
    ''' number. A value of -1 skips the lookup.
    ''' </summary>
    Private Sub DisplayInformations(ByVal ToolNumber As Integer)
        If ToolNumber = -1 Then
            Me.PicTool.Image = My.Resources.resIcon.Warning16
            Exit Sub
        End If

        'Verification avec informations utilisateur
        Me.PicTool.Image = My.Resources.resIcon.Warning16
        If GlobalVariables.Robot.Configuration.ToolDatabaseType = ToolDatabaseType.Calibration Then
            ' The calibration search stops at the first matching number. A match with no positive
            ' MeasuredLength keeps the warning.
            For Each T As RobotSimulationLibrary.RobotConfiguration.Tool In GlobalVariables.Robot.Configuration.ToolsFromCalibration
                If T.Number = ToolNumber Then
                    If T.MeasuredLength > 0 Then
                        PicTool.Image = Nothing
                        Exit Sub
                    Else
                        Exit For
                    End If
                End If
            Next
        ElseIf GlobalVariables.Robot.Configuration.ToolDatabaseType = ToolDatabaseType.ToolDatabase Then
            ' The database search keeps going past matches whose name is blank, and clears the
            ' warning on the first match with a non-blank name.
            For Each T As RobotSimulationLibrary.RobotConfiguration.Tool In GlobalVariables.Robot.Configuration.ToolsFromDatabase
                If T.Number = ToolNumber Then
                    If T.Name.Trim <> "" Then
                        PicTool.Image = Nothing
                        Exit Sub
                    End If
                End If
            Next
        Else
            ' For any other database type there is nothing to check, so no warning is shown.
            PicTool.Image = Nothing
        End If
    End Sub

#End Region

#Region "Transitions"

    ''' <summary>
    ''' The values equal the CboToolChangePosition item indices set in Init.
    ''' </summary>
    Public Enum enumTransitionPosition As Integer
        BEFOREToolChange = 0
        AFTERToolChange = 1
    End Enum

    Public Sub RefreshToolChangePositionIndex()
        'Changement de position

        'Verifie pas si le nouveau positionnement est possible !
        Dim i As Integer
        ' Needs at least two entries in the active list, because with fewer there is no neighbour
        ' to take a tool from.
        If PowerMILLProject.PRI_ActiveNCProgramToolPathList Is Nothing OrElse PowerMILLProject.PRI_ActiveNCProgramToolPathList.Count < 2 Then
            'Pas assez d'objet dans la liste pour réaliser quoi que ce soit
            Exit Sub
        End If

        If Me.CboToolChangePosition.Visible = True Then
            If CboToolChangePosition.SelectedIndex = 0 Then
                'On passe les transitions AVANT le changement d'outil
                oTransitionPosition = enumTransitionPosition.BEFOREToolChange
                'On verifie avec qu'on a le nouvel outil
                For i = 0 To PowerMILLProject.PRI_ActiveNCProgramToolPathList.Count - 1
                    ' Finds this entry by reference in the active list.
                    If PowerMILLProject.PRI_ActiveNCProgramToolPathList(i) Is Me Then
                        'On l'a trouve ! Maintenant il faut que l'on reparte avant pour voir si l'on trouve un autre outil
                        Dim j As Integer
                        ' The backward scan starts at this entry itself. Each Transition or Home
                        ' entry it passes gets the new position, up to the nearest earlier
                        ' Toolpath, whose tool number is copied here. For example, in [toolpath
                        ' tool 3, transition A, this home], both this entry and A become BEFORE
                        ' and the tool becomes 3.
                        For j = i To 0 Step -1
                            If PowerMILLProject.PRI_ActiveNCProgramToolPathList(j).ToolpathType = enumNcEntityType.Toolpath Then
                                Me.ToolNumber = PowerMILLProject.PRI_ActiveNCProgramToolPathList(j).ToolNumber
                                Exit For
                            ElseIf PowerMILLProject.PRI_ActiveNCProgramToolPathList(j).ToolpathType = enumNcEntityType.Transition Or PowerMILLProject.PRI_ActiveNCProgramToolPathList(j).ToolpathType = enumNcEntityType.Home Then
                                PowerMILLProject.PRI_ActiveNCProgramToolPathList(j).TransitionPosition = oTransitionPosition
                            End If
                        Next
                    End If
                Next
            Else
                'On passe les transitions APRES le changement d'outil
                oTransitionPosition = enumTransitionPosition.AFTERToolChange
                'On verifie avec qu'on a le nouvel outil
                For i = 0 To PowerMILLProject.PRI_ActiveNCProgramToolPathList.Count - 1
                    ' This mirrors the BEFORE branch, but scans forward towards the next toolpath.
                    If PowerMILLProject.PRI_ActiveNCProgramToolPathList(i) Is Me Then
                        'On l'a trouve ! Maintenant il faut que l'on reparte après pour voir si l'on trouve un autre outil
                        Dim j As Integer
                        ' The forward scan also starts at this entry. If no Toolpath follows, only
                        ' the position is propagated and the tool number is left unchanged.
                        For j = i To PowerMILLProject.PRI_ActiveNCProgramToolPathList.Count - 1 Step 1
                            If PowerMILLProject.PRI_ActiveNCProgramToolPathList(j).ToolpathType = enumNcEntityType.Toolpath Then
                                Me.ToolNumber = PowerMILLProject.PRI_ActiveNCProgramToolPathList(j).ToolNumber
                                Exit For
                            ElseIf PowerMILLProject.PRI_ActiveNCProgramToolPathList(j).ToolpathType = enumNcEntityType.Transition Or PowerMILLProject.PRI_ActiveNCProgramToolPathList(j).ToolpathType = enumNcEntityType.Home Then
                            PowerMILLProject.PRI_ActiveNCProgramToolPathList(j).TransitionPosition = oTransitionPosition
                            End If
                        Next
                    End If
                Next
            End If
            ' The change is flagged only when the NC panel already holds entries.
            If GlobalVariables.oPRIPost.FlowLayoutPanelNC.Controls.Count > 0 Then
                NcProgramHasChanged = True
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' User changes to the before/after choice are propagated right away.
    ''' </summary>
    Private Sub CboToolChangePosition_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboToolChangePosition.SelectedIndexChanged
        RefreshToolChangePositionIndex()
    End Sub

    ''' <summary>
    ''' Counts points by NcEntityType. For example, 120 toolpath points with 5 before and 3 after
    ''' give 128 when transitions are included, and 120 otherwise. Custom actions count 0, and an
    ''' unknown type throws.
    ''' </summary>
    Public Function GetNumberOfPoints(ByVal IncludingTransitionsAndTooChange As Boolean) As Integer
        Dim i As Integer = 0
        Select Case Me.NcEntityType
            Case enumNcEntityType.Toolpath, enumNcEntityType.Home, enumNcEntityType.Transition
                i = Me.PowerMILLPointList.Count
                If IncludingTransitionsAndTooChange = True Then
                    i += Me.TransitionPointsBefore.Count
                    i += Me.TransitionPointsAfter.Count
                End If
            Case enumNcEntityType.CustomAction
            Case Else
                Throw New Exception("GetNumberOfPoints -> Control not supported!" & vbNewLine & Me.NcEntityType.ToString)
        End Select
        Return i
    End Function

End Class
