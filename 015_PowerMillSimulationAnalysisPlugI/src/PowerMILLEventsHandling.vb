' Turns host entity events into plugin state changes. Each event arrives as a string dictionary
' read by the keys "EntityType", "Name" and, for renames, "PreviousName". Renames and activations
' update the active entity names on PowerMILLProject. Activation and deactivation also enable or
' disable main pane controls. Activating a machine tool whose MTD file is missing hands the same
' arguments to EntityDeactivated, so both paths share oGraph, IsGraphLoading,
' CurrentRobSimFileRecorded and the preview graph.
Imports System.IO

Public Class PowerMILLEventsHandling

    ''' <summary>
    ''' A stored name changes only when the renamed entity was the active one of its type. Renames
    ''' of other entities, and unlisted types, change nothing. Dictionary.Item throws
    ''' KeyNotFoundException if any of the three keys is absent.
    ''' </summary>
    Public Shared Sub EntityRenamed(Arguments As Dictionary(Of String, String))
        Dim Type As String = Arguments.Item("EntityType")
        Dim NewName As String = Arguments.Item("Name")
        Dim PreviousName As String = Arguments.Item("PreviousName")
        Select Case Type
            Case "Machinetool"
                If PreviousName = PowerMILLProject.ActiveMachineToolName Then
                    PowerMILLProject.ActiveMachineToolName = NewName
                End If
            Case "Toolpath"
                If PreviousName = PowerMILLProject.ActiveToolpathName Then
                    PowerMILLProject.ActiveToolpathName = NewName
                End If
            Case "Ncprogram"
                If PreviousName = PowerMILLProject.ActiveNCProgramName Then
                    PowerMILLProject.ActiveNCProgramName = NewName
                End If
            Case "Tool"
                If PreviousName = PowerMILLProject.ActiveToolName Then
                    PowerMILLProject.ActiveToolName = NewName
                End If
        End Select
    End Sub

    Public Shared Sub EntityActivated(Arguments As Dictionary(Of String, String))
        Dim Type As String = Arguments.Item("EntityType")
        Dim ActivatedName As String = Arguments.Item("Name")
        ' A blank or whitespace-only name exits before any state changes. A Nothing name would
        ' throw here on Trim.
        If ActivatedName.Trim = "" Then Exit Sub
        Select Case Type
            Case "Machinetool"
                PowerMILLProject.ActiveMachineToolName = ActivatedName
                ' The MTD path is read back from the host after the name is stored. File.Exists
                ' below relies on this path.
                PowerMILLProject.ActiveMachineToolPath = PowerMILLFun.GetActiveMachineToolMTDPath()
                ' Clears any recording and preview left from the previous machine tool, whether or
                ' not the new MTD file exists.
                CurrentRobSimFileRecorded = ""
                oMainPane.ClearPreviewGraph()
                Dim IsMtdFileFound As Boolean = False
                If File.Exists(PowerMILLProject.ActiveMachineToolPath) = True Then
                    oMainPane.LabError.Visible = False
                Else
                    ' The flag is set only in the missing-file branch, and a set flag routes the
                    ' call to deactivation.
                    IsMtdFileFound = True
                    oMainPane.LabError.Text = Translations.Translate("The machine tool has not been found") & "   " & PowerMILLProject.ActiveMachineToolPath
                    oMainPane.LabError.Visible = True
                End If
                If IsMtdFileFound = True Then
                    ' Because the name is already known to be non-blank, this clears the name just
                    ' stored, disables recording and disposes oGraph.
                    EntityDeactivated(Arguments)
                Else
                    ' Recording and preview controls are enabled only when the MTD file exists on
                    ' disk.
                    oMainPane.PnlRecording.Enabled = True
                    oMainPane.ButOpenExistingRobSim.Enabled = True
                    oMainPane.GraphPreview.Enabled = True
                End If
            Case "Toolpath"
                PowerMILLProject.ActiveToolpathName = ActivatedName
                ' A toolpath must be active before simulation, recording and saving can start;
                ' EntityDeactivated disables these same four buttons.
                oMainPane.ButSimulateRewind.Enabled = True
                oMainPane.ButSimulatePlay.Enabled = True
                oMainPane.ButSimulationRecord.Enabled = True
                oMainPane.ButSaveToFile.Enabled = True
            Case "Ncprogram"
                PowerMILLProject.ActiveNCProgramName = ActivatedName
            Case "Tool"
                PowerMILLProject.ActiveToolName = ActivatedName
        End Select
    End Sub

    Public Shared Sub EntityDeactivated(Arguments As Dictionary(Of String, String))
        Dim Type As String = Arguments.Item("EntityType")
        Dim DeactivatedName As String = Arguments.Item("Name")
        If DeactivatedName.Trim = "" Then Exit Sub
        Select Case Type
            Case "Machinetool"
                PowerMILLProject.ActiveMachineToolName = ""
                oMainPane.PnlRecording.Enabled = False
                oMainPane.ButOpenExistingRobSim.Enabled = False
                oMainPane.GraphPreview.Enabled = False
                ' Any exception from Dispose, including oGraph already being Nothing, is
                ' swallowed. Finally still clears the reference and sets IsGraphLoading, so the
                ' next graph load starts from a known state.
                Try
                    oGraph.Dispose()
                Catch ex As Exception
                Finally
                    oGraph = Nothing
                    IsGraphLoading = True
                End Try
                CurrentRobSimFileRecorded = ""
                oMainPane.ClearPreviewGraph()
                oMainPane.UpdateInfo("...", False)
            Case "Toolpath"
                PowerMILLProject.ActiveToolpathName = ""
                oMainPane.ButSimulateRewind.Enabled = False
                oMainPane.ButSimulatePlay.Enabled = False
                oMainPane.ButSimulationRecord.Enabled = False
                oMainPane.ButSaveToFile.Enabled = False
            Case "Ncprogram"
                PowerMILLProject.ActiveNCProgramName = ""
            Case "Tool"
                PowerMILLProject.ActiveToolName = ""
        End Select
    End Sub

End Class
