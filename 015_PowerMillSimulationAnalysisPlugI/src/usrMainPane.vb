' Records PowerMILL simulations to a temporary file, saves or opens simulation files, and turns
' them into a point list held in VarPublic.oMemory, which feeds a thinned six-series preview chart
' and a full graph window. All state is shared through VarPublic: the current file path, the
' parsed points, the graph form, and the temporary recording path. LoadRobSimFile sets the order:
' dispose the old graph, reload the machine definition, parse the file, fill the preview, reset
' the status label, then store the track bar choice.
Imports System.IO

Public Class usrMainPane

#Region "Local Variables"
#End Region



#Region "Public Read Only"

    ''' <summary>
    ''' Reads the shared VarPublic path rather than a field of the pane, so any code that writes
    ''' CurrentRobSimFileRecorded changes what this returns.
    ''' </summary>
    Public ReadOnly Property CurrentRobSimFile() As String
        Get
            CurrentRobSimFile = VarPublic.CurrentRobSimFileRecorded
        End Get
    End Property

#End Region

#Region "Local Sub / Functions"

    ''' <summary>
    ''' Although named for a button, this handles clicks on the GraphPreview chart. The machine
    ''' definition is rebuilt on every click from PowerMILL's active machine tool path before the
    ''' graph opens.
    ''' </summary>
    Private Sub ButShowGraph_Click(sender As Object, e As EventArgs) Handles GraphPreview.Click
        If VarPublic.CurrentRobSimFileRecorded = "" Then
            Return
        End If
        LoadMachineToolDefinition(IO.Path.GetFileNameWithoutExtension(PowerMILLProject.ActiveMachineToolPath), PowerMILLProject.ActiveMachineToolPath)
        ' Leaves without opening a graph when the parsed list has no points.
        Try
            If VarPublic.oMemory.Points.Count < 1 Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' Calling Dispose on a graph that was never created throws, and the exception is
        ' swallowed. Finally always clears the reference and raises IsGraphLoading, so a new
        ' frmGraph is built each time.
        Try
            VarPublic.oGraph.Dispose()
        Catch ex As Exception

        Finally
            VarPublic.oGraph = Nothing
            VarPublic.IsGraphLoading = True
        End Try
        ' The red "Loading" text stays visible while frmGraph is built, then UpdateInfo("")
        ' restores the file name.
        UpdateInfo(Translations.Translate("Loading") & "...", True)
        VarPublic.oGraph = New frmGraph
        VarPublic.oGraph.Show(Me)
        UpdateInfo("")
    End Sub

    Private Sub ButOpenExistingRobSim_Click(sender As Object, e As EventArgs) Handles ButOpenExistingRobSim.Click
        Dim oOpenFile As System.Windows.Forms.OpenFileDialog
        ' Refresh repaints the disabled button before the modal dialog takes over. If the dialog
        ' is cancelled, nothing is loaded and the button is enabled again.
        ButOpenExistingRobSim.Enabled = False
        ButOpenExistingRobSim.Refresh()
        oOpenFile = New System.Windows.Forms.OpenFileDialog()
        oOpenFile.Filter = "Simulation files *.RobSim;*.pmsim|*.RobSim;*.pmsim"
        If VarPublic.oAppConfig.WorkingDirectory <> "" Then oOpenFile.InitialDirectory = VarPublic.oAppConfig.WorkingDirectory
        If oOpenFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            VarPublic.CurrentRobSimFileRecorded = oOpenFile.FileName
            LoadRobSimFile(VarPublic.CurrentRobSimFileRecorded, True)
            GraphPreview.Enabled = True
        End If
        ButOpenExistingRobSim.Enabled = True
    End Sub

    ''' <summary>
    ''' An empty text shows "../" plus the current file's name in grey. Other text is red only when
    ''' ImportantMessage is set. Refresh repaints the label at once, even inside long handlers.
    ''' </summary>
    Public Sub UpdateInfo(Optional ByVal TextToDisplay As String = "", Optional ByVal ImportantMessage As Boolean = False)
        If TextToDisplay = "" Then
            LabInfo.ForeColor = Color.DimGray
            LabInfo.Text = "../" & System.IO.Path.GetFileName(VarPublic.CurrentRobSimFileRecorded)
        Else
            If ImportantMessage Then
                LabInfo.ForeColor = Color.Red
            Else
                LabInfo.ForeColor = Color.DimGray
            End If
            LabInfo.Text = TextToDisplay
        End If
        LabInfo.Refresh()
    End Sub

    Private Sub LoadMachineToolDefinition(ByVal Name As String, ByVal MtdFilePath As String)
        'Load the machine definition
        VarPublic.oMachine = New MachineToolDefinition(Name, MtdFilePath)
    End Sub

    Public Sub LoadRobSimFile(ByVal RobSimFilePath As String, ByVal DisplayTheTrackBar As Boolean)
        ' Strips one pair of surrounding double quotes before the existence check, so "C:\a.pmsim"
        ' in quotes becomes C:\a.pmsim. A path quoted on one side only is left as it is and fails
        ' the check.
        If RobSimFilePath.StartsWith("""") AndAlso RobSimFilePath.EndsWith("""") Then
            RobSimFilePath = RobSimFilePath.Substring(1, RobSimFilePath.Length - 2)
        End If
        If Not IO.File.Exists(RobSimFilePath) Then
            MessageBox.Show("File not found: " & RobSimFilePath, "PowerMill Simulation Analysis", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The shared path is updated only after the file is confirmed to exist.
        VarPublic.CurrentRobSimFileRecorded = RobSimFilePath
        UpdateInfo(Translations.Translate("Loading") & "...", True)
        Try
            VarPublic.oGraph.Dispose()
        Catch ex As Exception

        Finally
            VarPublic.oGraph = Nothing
            VarPublic.IsGraphLoading = True
        End Try
        LoadMachineToolDefinition(IO.Path.GetFileNameWithoutExtension(PowerMILLProject.ActiveMachineToolPath), PowerMILLProject.ActiveMachineToolPath)
        ' No transform matrix is passed, so each point gets Nothing for it.
        LoadFile(RobSimFilePath, Nothing)
        LoadPreviewGraph()
        UpdateInfo()
        ' oGraph was cleared above, so here only the flag is stored for the next graph window.
        DisplayTrackBar(DisplayTheTrackBar)
    End Sub


    ''' <summary>
    ''' Stores the choice globally and applies it at once only if a graph window exists.
    ''' </summary>
    Private Sub DisplayTrackBar(ByVal DisplayIt As Boolean)
        VarPublic.oDisplayGraphTrackBar = DisplayIt
        If Not VarPublic.oGraph Is Nothing Then
            VarPublic.oGraph.GraphPane.DisplayTrackBar(VarPublic.oDisplayGraphTrackBar)
        End If
    End Sub

    ''' <summary>
    ''' The chart must already contain series named A0 to A5, because Series() is looked up by name.
    ''' </summary>
    Public Sub ClearPreviewGraph()
        GraphPreview.Series("A0").Points.Clear()
        GraphPreview.Series("A1").Points.Clear()
        GraphPreview.Series("A2").Points.Clear()
        GraphPreview.Series("A3").Points.Clear()
        GraphPreview.Series("A4").Points.Clear()
        GraphPreview.Series("A5").Points.Clear()
    End Sub

    ''' <summary>
    ''' Thins the preview: more than 100 points plots every tenth point, otherwise every point. X
    ''' keeps the original 1-based index. With 250 points and step 10, the offset counter reaches 10
    ''' at points 10, 20, …, 250, giving 25 points per series. With step 1, the counter equals 1 on
    ''' each pass.
    ''' </summary>
    Private Sub LoadPreviewGraph()
        Dim PointStep As Integer = 10
        If VarPublic.oMemory.Points.Count <= 100 Then
            PointStep = 1
        End If
        ClearPreviewGraph()
        Dim PointCounter As Integer = 1
        Dim PointOffsetCounter As Integer = 1
        For Each iPtr As PowerMILLSimuPoint In VarPublic.oMemory.Points
            If PointOffsetCounter = PointStep Then
                PointOffsetCounter = 0
                GraphPreview.Series("A0").Points.AddXY(PointCounter, iPtr.A0)
                GraphPreview.Series("A1").Points.AddXY(PointCounter, iPtr.A1)
                GraphPreview.Series("A2").Points.AddXY(PointCounter, iPtr.A2)
                GraphPreview.Series("A3").Points.AddXY(PointCounter, iPtr.A3)
                GraphPreview.Series("A4").Points.AddXY(PointCounter, iPtr.A4)
                GraphPreview.Series("A5").Points.AddXY(PointCounter, iPtr.A5)
            End If
            PointOffsetCounter += 1
            PointCounter += 1
        Next

    End Sub

    ''' <summary>
    ''' Returns quietly, leaving the previous oMemory untouched, when the file is missing. Each new
    ''' point is built with the previous one (Nothing for the first), so the list order matters.
    ''' </summary>
    Private Sub LoadFile(ByVal sFileToSimulate As String, ByVal TransformMatrix As MathObjects.WorkplaneMatrix)
        If Not System.IO.File.Exists(sFileToSimulate) Then
            Exit Sub
        End If

        Dim _Point As PowerMILLSimuPoint = Nothing
        ' The old list is replaced before reading, so an exception partway through the file leaves
        ' only the points parsed so far.
        VarPublic.oMemory = Nothing
        VarPublic.oMemory = New PowerMILLSimuPointList
        VarPublic.oMemory.Points.Clear()

        ' Encoding.Default reads the file in the system ANSI code page on .NET Framework.
        Using sr As New System.IO.StreamReader(sFileToSimulate, System.Text.Encoding.Default)
            Do While sr.Peek <> -1
                Dim CurrentLine As String = sr.ReadLine
                ' Blank lines and lines whose trimmed text starts with "(" are skipped and create
                ' no point.
                If Not CurrentLine.Trim.StartsWith("(") AndAlso CurrentLine.Trim <> "" Then
                    Dim iNewPoint As PowerMILLSimuPoint = New PowerMILLSimuPoint(CurrentLine, TransformMatrix, _Point)
                    VarPublic.oMemory.Points.Add(iNewPoint)
                    _Point = iNewPoint
                End If
            Loop
        End Using

    End Sub


    ''' <summary>
    ''' Removes the last temporary recording when the pane is disposed.
    ''' </summary>
    Private Sub usrMainPane_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If System.IO.File.Exists(VarPublic.oCurrentTemporaryRobSimFile) Then
            System.IO.File.Delete(VarPublic.oCurrentTemporaryRobSimFile)
        End If
    End Sub

    Private Sub usrMainPane_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = Color.White
        TranslateMe()

    End Sub

    ''' <summary>
    ''' Tooltips are set through VarPublic.oMainPane rather than Me, so that reference must be
    ''' assigned before Load runs.
    ''' </summary>
    Private Sub TranslateMe()
        VarPublic.oToolTip.SetToolTip(VarPublic.oMainPane.ButSimulateRewind, Translations.Translate("Attach tool to start"))
        VarPublic.oToolTip.SetToolTip(VarPublic.oMainPane.ButSimulatePlay, Translations.Translate("Play the simulation"))
        VarPublic.oToolTip.SetToolTip(VarPublic.oMainPane.ButSaveToFile, Translations.Translate("Save simulation to a file..."))
        VarPublic.oToolTip.SetToolTip(VarPublic.oMainPane.ButOpenExistingRobSim, Translations.Translate("Load an existing simulation file..."))
        VarPublic.oToolTip.SetToolTip(VarPublic.oMainPane.ButOptions, Translations.Translate("Options"))
        VarPublic.oToolTip.SetToolTip(VarPublic.oMainPane.ButHelp, Translations.Translate("Help"))

    End Sub

    ''' <summary>
    ''' ButHelp is not touched, so help stays usable while a simulation runs.
    ''' </summary>
    Private Sub EnableControls(ByVal IsEnabled As Boolean)
        ButSimulateRewind.Enabled = IsEnabled
        ButSimulateRewind.Refresh()
        ButSimulatePlay.Enabled = IsEnabled
        ButSimulatePlay.Refresh()
        ButSaveToFile.Enabled = IsEnabled
        ButSaveToFile.Refresh()
        ButOpenExistingRobSim.Enabled = IsEnabled
        ButOpenExistingRobSim.Refresh()
        ButOptions.Enabled = IsEnabled
        ButOptions.Refresh()
    End Sub


    ''' <summary>
    ''' Order: switch recording off to close any active recording, create a fresh temp file,
    ''' register it for deletion at shutdown, record while playing, then switch recording off. The
    ''' previous temp file is deleted first, so only one recording is kept.
    ''' </summary>
    Private Sub ButSimulatePlay_Click(sender As Object, e As EventArgs) Handles ButSimulatePlay.Click
        EnableControls(False)
        VarPublic.IsRecording = True
        If IO.File.Exists(VarPublic.oCurrentTemporaryRobSimFile) Then
            IO.File.Delete(VarPublic.oCurrentTemporaryRobSimFile)
        End If
        PowerMILLFun.SimulateRecordOFF()
        ' GetTempFileName creates a unique empty file and returns its path.
        VarPublic.oCurrentTemporaryRobSimFile = System.IO.Path.GetTempFileName()
        VarPublic.oFileToDeleteWhenShutDown.Add(VarPublic.oCurrentTemporaryRobSimFile)
        PowerMILLFun.SimulateRecordON(VarPublic.oCurrentTemporaryRobSimFile)
        PowerMILLFun.SimulatePlay(False)
        PowerMILLFun.SimulateRecordOFF()
        VarPublic.IsRecording = False
        EnableControls(True)
    End Sub

    Private Sub ButSimulateRewind_Click(sender As Object, e As EventArgs) Handles ButSimulateRewind.Click
        EnableControls(False)
        PowerMILLFun.SimulateActiveToolpathAttach()
        EnableControls(True)
    End Sub

    Private Sub ButOptions_Click(sender As Object, e As EventArgs) Handles ButOptions.Click
        VarPublic.oOptions = New frmOptions
        VarPublic.oOptions.ShowDialog(VarPublic.oMainPane)

    End Sub

    ''' <summary>
    ''' Saves by copying the temporary recording, so a recording made with Play must exist.
    ''' Otherwise only an error text is shown. The suggested name is the active toolpath's name.
    ''' </summary>
    Private Sub ButSaveToFile_Click(sender As Object, e As EventArgs) Handles ButSaveToFile.Click
        Dim oSaveFile As System.Windows.Forms.SaveFileDialog
        ButSaveToFile.Enabled = False
        ButSaveToFile.Refresh()
        oSaveFile = New System.Windows.Forms.SaveFileDialog()
        oSaveFile.Filter = "PowerMILL simulation file *.pmsim|*.pmsim"
        oSaveFile.FileName = PowerMILLProject.ActiveToolpathName
        If VarPublic.oAppConfig.WorkingDirectory <> "" Then oSaveFile.InitialDirectory = VarPublic.oAppConfig.WorkingDirectory
        If oSaveFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            If System.IO.File.Exists(VarPublic.oCurrentTemporaryRobSimFile) Then
                VarPublic.CurrentRobSimFileRecorded = oSaveFile.FileName
                ' The temporary file is patched in place before copying, so the saved file carries
                ' the added information.
                Functions.PatchRobSimFileWithSoftwareInformations(VarPublic.oCurrentTemporaryRobSimFile)
                ' Append is False, so an existing target file is overwritten.
                Dim sw As StreamWriter = New StreamWriter(VarPublic.CurrentRobSimFileRecorded, False)
                Dim sr As StreamReader = New StreamReader(VarPublic.oCurrentTemporaryRobSimFile)
                sw.Write(sr.ReadToEnd)
                sr.Close()
                sw.Close()
                ' Reloads from the saved copy, so the preview and the current path refer to the
                ' saved file.
                LoadRobSimFile(VarPublic.CurrentRobSimFileRecorded, True)
                GraphPreview.Enabled = True
                UpdateInfo(Translations.Translate("Click on the preview to enlarge"))
            Else
                UpdateInfo(Translations.Translate("Error saving .pmsim file!"))
            End If
            ' Opening files is enabled again whether or not the save succeeded.
            ButOpenExistingRobSim.Enabled = True
        Else
            'Cancel
        End If
        ButSaveToFile.Enabled = True

    End Sub

    ''' <summary>
    ''' Looks in a Help folder beside the executing assembly. It opens the named PDF if present,
    ''' else the folder itself, else shows a warning.
    ''' </summary>
    Private Sub DisplayHelp()
        Dim sHelpFolder As String

        sHelpFolder = IO.Path.Combine(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location), "Help")
        Dim sHelpPDF As String = IO.Path.Combine(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location), "Help", "SA-Simulation Analysis.pdf")
        If IO.File.Exists(sHelpPDF) Then
            Process.Start(sHelpPDF)
            Exit Sub
        End If
        If IO.Directory.Exists(sHelpFolder) Then
            Process.Start(sHelpFolder)
            Exit Sub
        End If
        System.Windows.Forms.MessageBox.Show(Translations.Translate("Help not found"), "PowerMill Simulation Analysis", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)

    End Sub

#End Region

    Private Sub ButHelp_Click(sender As Object, e As EventArgs) Handles ButHelp.Click
        DisplayHelp()
    End Sub
End Class
