' Shared handlers turn simulation loading, analysis and postprocessing events into feedback for
' the user. They drive the host progress bar through Pmill's ProgressStart, ProgressUpdate and
' ProgressEnd, update the LabProgress label on oPRIPost, write debug log entries, and open a
' warning window when a finishing message is not empty. Each family expects a Started event, then
' any number of progress events, then a Finished event, because only Started opens the host
' progress bar and only Finished closes it. The initialisation and postprocessing progress
' handlers share CurrenDisplayPercentage so they can skip updates that would show the same
' percentage again.
Imports PowerMillRobotPlugin.EventsObjects
Imports RobotSimulationLibrary

Class EventsActions
    ''' <summary>
    ''' Last percentage put on screen by the initialisation or postprocessing progress handlers.
    ''' Both share it and no Started handler resets it, so each progress handler decides for itself
    ''' when a new run has begun.
    ''' </summary>
    Shared CurrenDisplayPercentage As Integer = 0

    Public Shared Sub LoadingProgressStartedHandler(ByVal o As Object, ByVal e As LoadingStarted)
        PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressStart(Translations.Translate("Loading toolpath simulation"))
    End Sub

    Public Shared Sub LoadingProgressInProgressHandler(ByVal o As Object, ByVal e As LoadingProgress)
        ' Percentages above 100 are clamped to 100 before they reach the host progress bar; lower
        ' values, including negative ones, pass through unchanged.
        If e.Percentage > 100 Then
            PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressUpdate(100)
        Else
            PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressUpdate(e.Percentage)
        End If
    End Sub

    Public Shared Sub LoadingProgressFinishedHandler(ByVal o As Object, ByVal e As LoadingFinished)
        ' Setting 100 before ending makes the bar read complete even when the last progress event
        ' stopped short, for example at 97.
        PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressUpdate(100)
        PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressEnd()
    End Sub

    Public Shared Sub AnalysisProgressStartedHandler(ByVal o As Object, ByVal e As AnalysisStarted)
        ' An empty name falls back to the generic translated caption, and so does Nothing, because
        ' VB compares Nothing as equal to an empty string.
        If e.Name = "" Then
            PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressStart(Translations.Translate("Analysing toolpath simulation"))
        Else
            PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressStart(e.Name)
        End If
    End Sub

    Public Shared Sub AnalysisProgressInProgressHandler(ByVal o As Object, ByVal e As AnalysisProgress)
        If e.Percentage > 100 Then
            PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressUpdate(100)
        Else
            PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressUpdate(e.Percentage)
        End If
    End Sub

    Public Shared Sub AnalysisProgressFinishedHandler(ByVal o As Object, ByVal e As AnalysisFinished)
        PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressUpdate(100)
        PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressEnd()
    End Sub

    Public Shared Sub DisplayPostprocessingInitialisationStarted(ByVal o As Object, ByVal e As PostprocessingInitialisationStarted)
        GlobalVariables.oDEBUG.AddMessage("DisplayPostprocessingInitialisationStarted", PowerMillRobotPlugin.frmDEBUG.EnumDebugType.IsEvent, Nothing)
        PowerMillRobotPlugin.GlobalVariables.oPRIPost.LabProgress.Text = Translations.Translate("Initialisation") & "..."
        PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressStart(Translations.Translate("Initialising PowerMill Robot post engine") & "...")
        PowerMillRobotPlugin.GlobalVariables.oPRIPost.LabProgress.Refresh()
    End Sub

    Public Shared Sub DisplayPostprocessingInitialisationInProgress(ByVal o As Object, ByVal e As PostprocessingInitialisationProgress)
        ' Scales the point number to a whole percentage: / gives a Double and CInt rounds it, so
        ' point 37 of 120 gives 30.83 and shows 31. Math.Abs keeps the result non-negative.
        Dim TmpPercent As Integer = CInt(Math.Abs(e.PointNumber * 100 / e.TotalNumberOfPoints))
        GlobalVariables.oDEBUG.AddMessage("DisplayPostprocessingInitialisationInProgress " & TmpPercent & "%", PowerMillRobotPlugin.frmDEBUG.EnumDebugType.IsEvent, Nothing)
        ' A previous run that ended at 100 would block every later value at the check below, so
        ' reaching 100 resets the tracker; a new run at 5% then compares 5 > 0 and is shown.
        If CurrenDisplayPercentage = 100 Then CurrenDisplayPercentage = 0
        ' Only increases are displayed, so repeated percentages across many points cost no label
        ' repaint or host update; with 1000 points there are at most about 100 refreshes.
        If TmpPercent > CurrenDisplayPercentage Then
            CurrenDisplayPercentage = TmpPercent
            PowerMillRobotPlugin.GlobalVariables.oPRIPost.LabProgress.Text = Translations.Translate("Initialisation") & "... " & TmpPercent & "%"
            PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressUpdate(TmpPercent)
            PowerMillRobotPlugin.GlobalVariables.oPRIPost.LabProgress.Refresh()
        End If
    End Sub

    Public Shared Sub DisplayPostprocessingInitialisationFinished(ByVal o As Object, ByVal e As PostprocessingInitialisationFinished)
        PowerMillRobotPlugin.GlobalVariables.oDEBUG.AddMessage("DisplayPostprocessingInitialisationFinished", PowerMillRobotPlugin.frmDEBUG.EnumDebugType.IsEvent, Nothing)
        PowerMillRobotPlugin.GlobalVariables.oPRIPost.LabProgress.Text = Translations.Translate("Initialisation complete")
        If e.Message <> String.Empty Then
            ' Each incoming message creates a new warning form, which replaces the one held
            ' globally.
            PowerMillRobotPlugin.GlobalVariables.oWarning = New PowerMillRobotPlugin.frmWarning
            PowerMillRobotPlugin.GlobalVariables.oWarning.TxtMessage.Text = e.Message
            Try
                'To avoid a known bug which raises an exception when the window is already being displayed
                PowerMillRobotPlugin.GlobalVariables.oWarning.Show(PowerMillRobotPlugin.GlobalVariables.oPRIPost)
            Catch ex As Exception
            End Try
            ' Clears the text selection so the message is not shown highlighted.
            PowerMillRobotPlugin.GlobalVariables.oWarning.TxtMessage.DeselectAll()
        End If
        PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressUpdate(100)
        PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressEnd()
        ' Refresh repaints the label at once rather than waiting for the form's next paint.
        PowerMillRobotPlugin.GlobalVariables.oPRIPost.LabProgress.Refresh()
    End Sub

    Public Shared Sub DisplayPostprocessingStarted(ByVal o As Object, ByVal e As PostprocessingStarted)
        PowerMillRobotPlugin.GlobalVariables.oDEBUG.AddMessage("DisplayPostprocessingStarted", PowerMillRobotPlugin.frmDEBUG.EnumDebugType.IsEvent, Nothing)
        PowerMillRobotPlugin.GlobalVariables.oPRIPost.LabProgress.Text = Translations.Translate("Initialisation") & "..."
        PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressStart(Translations.Translate("Robot postprocessing in progress") & "... " & e.ToolpathName)
        PowerMillRobotPlugin.GlobalVariables.oPRIPost.LabProgress.Refresh()
    End Sub

    Public Shared Sub DisplayPostprocessingProgress(ByVal o As Object, ByVal e As PostprocessingProgress)
        Dim TmpPercent As Integer = CInt(Math.Abs(e.PointNumber * 100 / e.TotalNumberOfPoints))
        PowerMillRobotPlugin.GlobalVariables.oDEBUG.AddMessage("DisplayPostprocessingProgress " & TmpPercent & "%", PowerMillRobotPlugin.frmDEBUG.EnumDebugType.IsEvent, Nothing)
        ' Any change is shown, not only increases, so a new toolpath starting at 0 still updates
        ' after a previous one left the tracker at 100, with no reset needed.
        If TmpPercent <> CurrenDisplayPercentage Then
            CurrenDisplayPercentage = TmpPercent
            ' The label reads, for example, "Pocket1 - 42%  -  Point 420 / 1000", using the
            ' translated word for Point.
            PowerMillRobotPlugin.GlobalVariables.oPRIPost.LabProgress.Text = e.ToolpathName & " - " & TmpPercent & "%  -  " & Translations.Translate("Point") & " " & e.PointNumber & " / " & e.TotalNumberOfPoints
            PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressUpdate(TmpPercent)
            PowerMillRobotPlugin.GlobalVariables.oPRIPost.LabProgress.Refresh()
        End If
    End Sub

    Public Shared Sub DisplayPostprocessingFinished(ByVal o As Object, ByVal e As PostprocessingFinished)
        PowerMillRobotPlugin.GlobalVariables.oDEBUG.AddMessage("DisplayPostprocessingFinished", PowerMillRobotPlugin.frmDEBUG.EnumDebugType.IsEvent, Nothing)
        PowerMillRobotPlugin.GlobalVariables.oPRIPost.LabProgress.Text = Translations.Translate("Complete")
        ' Warning handling matches the initialisation finish: only a non-empty message opens a new
        ' window owned by oPRIPost, and any failure to show it is ignored.
        If e.Message <> String.Empty Then
            PowerMillRobotPlugin.GlobalVariables.oWarning = New PowerMillRobotPlugin.frmWarning
            PowerMillRobotPlugin.GlobalVariables.oWarning.TxtMessage.Text = e.Message
            Try
                'To avoid a known bug which raises an exception when the window is already being displayed
                PowerMillRobotPlugin.GlobalVariables.oWarning.Show(PowerMillRobotPlugin.GlobalVariables.oPRIPost)
            Catch ex As Exception
            End Try
            PowerMillRobotPlugin.GlobalVariables.oWarning.TxtMessage.DeselectAll()
        End If
        PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressUpdate(100)
        PowerMillRobotPlugin.GlobalVariables.Pmill.ProgressEnd()
        PowerMillRobotPlugin.GlobalVariables.oPRIPost.LabProgress.Refresh()
    End Sub

End Class
