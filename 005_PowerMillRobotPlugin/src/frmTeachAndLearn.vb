''' <summary>
''' Builds a taught list of robot positions that the user can capture, reorder, delete, save to a
''' RobSim text file, reload and replay. The stored points in oMemory and the text rows in
''' ListPoints are kept aligned by index, and every edit changes both in the same way. Selecting a
''' single row drives the robot to the matching point, so playback and reordering move the robot
''' just by changing the selection. The remote's teach button is disabled while the form is loaded
''' and re-enabled when it closes. Playback runs on the UI thread, pumping messages so that the
''' pause button can set bStop.
''' </summary>
Friend Class frmTeachAndLearn

    ''' <summary>
    ''' Points held in the same order as the ListPoints rows: index i here matches row i, which is
    ''' what GoToArticularPosition, delete and the swaps rely on.
    ''' </summary>
    Private oMemory As RobotSimulationLibrary.PowerMILLSimuPointList


    ''' <summary>
    ''' Set by the pause button and checked by the play loop after each step; it is reset at the
    ''' start of every playback.
    ''' </summary>
    Private bStop As Boolean = False

    Private Sub frmTeachAndLearn_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' se la form è chiusa 
        PowerMILLFun.SimulateTrace(PowerMILLFun.enumONOFF.StatusOFF)
        PowerMILLFun.SimulateTraceClear()
        ' Turns the trace off and clears it, then re-enables the remote's button so the form can
        ' be opened again.
        GlobalVariables.oRemote.ButTeachLearn.Enabled = True
    End Sub

    Private Sub frmTeachAndLearn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' carica la finestra e inizializza le variabili 
        GlobalVariables.oRemote.ButTeachLearn.Enabled = False
        ' Each load starts with an empty point list.
        oMemory = New RobotSimulationLibrary.PowerMILLSimuPointList
        TranslateMe()
        UpdateButtonStatus()
    End Sub
    Private Sub TranslateMe()
        ' traduce le etichette e i tasti della finestra 
        Me.Text = Translations.Translate("Teach and learn")
        TSNew.Text = Translations.Translate("New")
        TSOpen.Text = Translations.Translate("Open")
        TSSave.Text = Translations.Translate("Save")
        TSAdd.Text = Translations.Translate("Add current position")
        TSUp.Text = Translations.Translate("Move up")
        TSDown.Text = Translations.Translate("Move down")
        TSRemove.Text = Translations.Translate("Delete")
        TSPlay.Text = Translations.Translate("Play")
        TStrackSpeed.Text = Translations.Translate("Speed")
    End Sub

    Private Sub ButGetPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSAdd.Click
        ' aggiunta della posizione corrente del robot alla lista 
        AddCurrentPosition()
    End Sub
    Private Sub AddCurrentPosition()
        ' funzione che aggiunga la posizione corrente alla lista 
        TSAdd.Enabled = False
        Dim oPm As RobotSimulationLibrary.PowerMILLSimuPoint = PowerMILLProject.CurrentRobotPosition(False)
        ' The point and its text row are appended together so that both lists keep the same length
        ' and order.
        oMemory.Points.Add(oPm)
        ListPoints.Items.Add(oPm.TextLine(False))
        UpdateButtonStatus()
        TSAdd.Enabled = True
    End Sub

    Private Sub ButSaveFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSSave.Click
        ' salva la lista delle posizioni e tutte le informazioni aggiuntive necessarie al file della simulazione

        ' controlla qui se un progetto è caricato

        If Not Functions.PowerMILLProjectExists(True) Then Exit Sub

        TSSave.Enabled = False
        Dim f As New frmGetFileSave(GlobalVariables.oAppConfig.LibraryOfTransitions, "*.RobSim", False)

        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' preparati a scriverlo 
            Dim sFileName As String = f.FileName
            ' False overwrites an existing file. The header and end lines are wrapped in
            ' parentheses, and TSOpen skips such lines, so only point lines are read back.
            Dim oStream As New IO.StreamWriter(sFileName, False)
            oStream.WriteLine("(" & Translations.Translate("Simulation") & " " & Translations.Translate("Teach And Learn") & " " & Translations.Translate("File") & ")")
            For Each oPmPoint As RobotSimulationLibrary.PowerMILLSimuPoint In oMemory.Points
                oStream.WriteLine(oPmPoint.TextLine(False))
            Next
            oStream.WriteLine("(" & Translations.Translate("End") & ")")
            oStream.Close()
            ' qui inserisci le informazioni del Software 
            Functions.PatchRobSimFileWithSoftwareInformations(sFileName, PowerMILLProject.ActiveMachineToolName, PowerMILLProject.ActiveToolpathName)
        End If
        TSSave.Enabled = True
    End Sub

    Private Sub ButPlaySimulation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSPlay.Click
        ' legge la lista dei punti e effettua la simulazione 
        If ListPoints.SelectedItems.Count < 1 Then Exit Sub
        bStop = False
        TSPlay.Enabled = False
        TSPause.Enabled = True
        TSMainToolbar.Refresh()
        Dim start As Integer
        ' Starts from the single selected row unless it is the last one, in which case playback
        ' restarts from the top. With 5 points, selecting row 2 plays rows 2, 3 and 4, while
        ' selecting row 4 plays from row 0.
        If ListPoints.SelectedItems.Count = 1 And ListPoints.SelectedIndex <> ListPoints.Items.Count - 1 Then
            start = ListPoints.SelectedIndex
        Else
            start = 0
            ListPoints.SelectedIndex = 0
        End If

        Dim iCounter As Integer
        ' clear the simulation trace if active 
        PowerMILLFun.SimulateTraceClear()
        PowerMILLFun.SimulateTraceColor(GlobalVariables.oAppConfig.SimulationTraceColour)
        If GlobalVariables.oAppConfig.SimulationTraceEnabled Then PowerMILLFun.SimulateTrace(PowerMILLFun.enumONOFF.StatusON)

        For iCounter = start To ListPoints.Items.Count - 1
            ' The For bound is evaluated once, so this guards against rows removed during
            ' DoEvents.
            If iCounter >= ListPoints.Items.Count Then Exit For
            ' Setting the index raises SelectedIndexChanged, which moves the robot to this point.
            ListPoints.SelectedIndex = iCounter

            ' Lets pending clicks, including pause, run between steps.
            System.Windows.Forms.Application.DoEvents()
            ' The delay is 1000 minus the speed value times 100 milliseconds, so a value of 3
            ' waits 700 ms. At the maximum value there is no wait at all.
            If TStrackSpeed.Value <> TStrackSpeed.Maximum Then System.Threading.Thread.Sleep(1000 - TStrackSpeed.Value * 100)
            If bStop = True Then Exit For
        Next
        PowerMILLFun.SimulateTrace(PowerMILLFun.enumONOFF.StatusOFF)
        TSPlay.Enabled = True
        TSPause.Enabled = False
    End Sub

    ''' <summary>
    ''' Play needs exactly one selected row and at least two rows. Up is off on the first row and
    ''' Down is off on the last. Save and New need any rows at all.
    ''' </summary>
    Private Sub UpdateButtonStatus()
        ' aggiorna lo stato dei pulsanti 
        ' in base alla posizione e alla selezione 

        If ListPoints.Items.Count > 0 Then
            TSSave.Enabled = True
            TSNew.Enabled = True

            If ListPoints.SelectedItems.Count = 1 Then
                TSRemove.Enabled = True
                If ListPoints.SelectedIndex = 0 Then
                    TSUp.Enabled = False
                Else
                    TSUp.Enabled = True
                End If
                If ListPoints.SelectedIndex = ListPoints.Items.Count - 1 Then
                    TSDown.Enabled = False
                Else
                    TSDown.Enabled = True
                End If
                If ListPoints.Items.Count <= 1 Then
                    TSPlay.Enabled = False
                Else
                    TSPlay.Enabled = True
                End If
            Else
                TSPlay.Enabled = False
                TSRemove.Enabled = False
                TSUp.Enabled = False
                TSDown.Enabled = False
            End If
        Else
            TSPlay.Enabled = False
            TSRemove.Enabled = False
            TSUp.Enabled = False
            TSDown.Enabled = False
            TSSave.Enabled = False
            TSNew.Enabled = False
        End If

    End Sub
    Private Sub ListPoints_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListPoints.SelectedIndexChanged
        UpdateButtonStatus()
        If ListPoints.SelectedItems.Count = 1 Then
            ' Drives the robot to the stored point at the selected index, relying on the two lists
            ' staying aligned.
            PowerMILLFun.GoToArticularPosition(oMemory.Points.Item(ListPoints.SelectedIndex))
        End If
    End Sub

    Private Sub ButDeletePoint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSRemove.Click
        If ListPoints.SelectedItems.Count = 1 Then
            ' The point is removed first, while SelectedIndex still refers to the row being
            ' deleted.
            oMemory.Points.Remove(oMemory.Points.Item(ListPoints.SelectedIndex))
            ListPoints.Items.RemoveAt(ListPoints.SelectedIndex)
        End If
        UpdateButtonStatus()
    End Sub

    Private Sub ButMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSUp.Click
        ' sposta su 
        If ListPoints.SelectedItems.Count = 1 Then
            Dim iIndex As Integer = ListPoints.SelectedIndex
            If iIndex = 0 Then Exit Sub
            Dim oTemp1 As RobotSimulationLibrary.PowerMILLSimuPoint
            Dim oTemp2 As RobotSimulationLibrary.PowerMILLSimuPoint
            ' The neighbouring points are swapped in memory, then the same two text rows are
            ' swapped below.
            oTemp1 = oMemory.Points.Item(iIndex - 1)
            oTemp2 = oMemory.Points.Item(iIndex)
            oMemory.Points.Item(iIndex - 1) = oTemp2
            oMemory.Points.Item(iIndex) = oTemp1
            ' crea una copia e modifica la GUI 
            Dim oTmpS1 As String
            Dim oTmpS2 As String
            oTmpS1 = ListPoints.Items.Item(iIndex - 1).ToString
            oTmpS2 = ListPoints.Items.Item(iIndex).ToString
            ListPoints.Items.Item(iIndex - 1) = oTmpS2
            ListPoints.Items.Item(iIndex) = oTmpS1
            ' Moving the selection raises SelectedIndexChanged, which moves the robot to the moved
            ' point and refreshes the buttons.
            ListPoints.SelectedIndex = iIndex - 1

        End If
        UpdateButtonStatus()
    End Sub

    Private Sub ButMoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSDown.Click
        ' sposta giu 
        If ListPoints.SelectedItems.Count = 1 Then
            Dim iIndex As Integer = ListPoints.SelectedIndex
            If iIndex = ListPoints.Items.Count - 1 Then Exit Sub
            Dim oTemp1 As RobotSimulationLibrary.PowerMILLSimuPoint
            Dim oTemp2 As RobotSimulationLibrary.PowerMILLSimuPoint
            ' This mirrors the move-up swap with the row below.
            oTemp1 = oMemory.Points.Item(iIndex + 1)
            oTemp2 = oMemory.Points.Item(iIndex)
            oMemory.Points.Item(iIndex + 1) = oTemp2
            oMemory.Points.Item(iIndex) = oTemp1
            ' crea una copia e modifica la GUI 
            Dim oTmpS1 As String
            Dim oTmpS2 As String
            oTmpS1 = ListPoints.Items(iIndex + 1).ToString
            oTmpS2 = ListPoints.Items(iIndex).ToString
            ListPoints.Items(iIndex + 1) = oTmpS2
            ListPoints.Items(iIndex) = oTmpS1
            ListPoints.SelectedIndex = iIndex + 1
        End If
        UpdateButtonStatus()
    End Sub

    Private Sub frmTeachAndLearn_MouseEnter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter
    End Sub

    Private Sub ListPoints_MouseEnter(sender As Object, e As EventArgs) Handles ListPoints.MouseEnter
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles TSMainToolbar.MouseEnter
    End Sub

    Private Sub TSNew_Click(sender As Object, e As EventArgs) Handles TSNew.Click
        ' cancella la collezione di punti e lista 
        oMemory = New RobotSimulationLibrary.PowerMILLSimuPointList
        ListPoints.Items.Clear()
        ' risincronizza 
        UpdateButtonStatus()
    End Sub

    Private Sub TSOpen_Click(sender As Object, e As EventArgs) Handles TSOpen.Click
        ' carica un file ".Robsim" che contenga delle posizioni 
        Dim f As New frmGetFileOpen(GlobalVariables.oAppConfig.LibraryOfTransitions, "*.RobSim", False, Nothing)
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim sFileName As String = f.FileName
            ' non uso interpolazioni in questa funzione ' non deve accadere, è un Ptp per definizione 
            PowerMillRobot.GlobalProperties.RTCP = False

            Using oStream As New IO.StreamReader(sFileName)
            Dim sTextLine As String = ""
            ' Loaded points are appended after any existing rows, because the list is not cleared
            ' first.
            Do While oStream.Peek() <> -1
                sTextLine = oStream.ReadLine
                ' Lines starting with "(" are the header and end markers written by Save, and they
                ' are skipped.
                If Not sTextLine.Trim().StartsWith("(") Then
                    ' non sono commenti 
                    PowerMILLFun.GoToPowerMILLPoint(New RobotSimulationLibrary.PowerMILLSimuPoint(sTextLine, Nothing, Nothing, False), RobotSimulationLibrary.Enumerators.JogType.JOINT)
                    AddCurrentPosition()
                End If
            Loop
            oStream.Close()
            End Using
        End If
        UpdateButtonStatus()
    End Sub

    Private Sub TSPause_Click(sender As Object, e As EventArgs) Handles TSPause.Click
        ' Only sets the flag; the play loop stops at its next check, after the current step's
        ' wait.
        bStop = True
    End Sub
End Class
