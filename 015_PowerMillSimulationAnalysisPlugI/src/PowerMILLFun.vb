' Wraps PowerMILL macro commands sent through Pmill. ExecuteEx supplies the host's text output,
' and Execute only issues the command. The project helpers normalise slashes and map a "NONE" or
' blank reply to an empty string. SimulatePlay brackets the blocking play command with disabling
' and re-enabling the main pane buttons, and it optionally locks graphics at full speed.
Imports System.IO

Public Class PowerMILLFun

    Public Shared Function GetCurrentPowerMILLProjectName() As String
        ' Example: "C:/Jobs/Part1" becomes "C:\Jobs\Part1" and yields the name "Part1". The "NONE"
        ' check ignores case.
        Dim ProjectPath As String = Pmill.ExecuteEx("PRINT VALUE PROJECTPATH").Trim.Replace("/", "\")
        Dim ProjectName As String
        If ProjectPath.ToUpper.Trim = "NONE" OrElse ProjectPath.Trim = "" Then
            ProjectName = ""
        Else
            ProjectName = Path.GetFileName(ProjectPath)
        End If
        Return ProjectName
    End Function

    Public Shared Function GetCurrentPowerMILLProjectPath() As String
        Dim ProjectPath As String = Pmill.ExecuteEx("PRINT VALUE PROJECTPATH").Trim.Replace("/", "\")
        If ProjectPath.ToUpper.Trim = "NONE" OrElse ProjectPath.Trim = "" Then
            Return ""
        Else
            Return ProjectPath
        End If
    End Function

    Public Shared Function GetActiveMachineToolMTDPath() As String
        ' The result is trimmed because EntityActivated passes it straight to File.Exists.
        Return Pmill.API_GetParameterValueTerse("entity('machinetool','').PathName").Trim
    End Function

    Public Shared Sub GoToPowerMILLPoint(oPoint As PowerMILLSimuPoint)
        Pmill.Execute("SIMULATE JOG ABS " & oPoint.JointPositionsExact)
    End Sub

    Public Shared Sub SimulateRecordON(sFileName As String)

        ' Chr(34) quotes the file name so a path containing spaces reaches the host as one
        ' argument.
        Pmill.Execute("SIMULATE RECORD ON " & Chr(34) & sFileName & Chr(34))
    End Sub

    Public Shared Sub SimulateRecordOFF()
        Pmill.Execute("SIMULATE RECORD OFF")
    End Sub

    Public Shared Function SimulatePlay(LockGUIGraphics As Boolean) As String
        oMainPane.ButSimulatePlay.Enabled = False
        oMainPane.ButSimulateRewind.Enabled = False
        If IsRecording = True Then
            oMainPane.ButSimulationRecordStop.Enabled = False
        End If
        ' Full speed is set only when graphics are locked; otherwise the current speed is kept.
        If LockGUIGraphics = True Then
            PowerMILLFun.LockGraphics(True)
            Pmill.Execute("SIMULATE SPEED 100")
        End If
        ' ExecuteEx returns only when playback finishes, and its output is passed back to the
        ' caller.
        Dim RetVal As String = Pmill.ExecuteEx("SIMULATE PLAY")
        ' Unlock is sent on every call, even when no lock was requested.
        PowerMILLFun.LockGraphics(False)
        oMainPane.ButSimulatePlay.Enabled = True
        oMainPane.ButSimulateRewind.Enabled = True
        If IsRecording = True Then
            oMainPane.ButSimulationRecordStop.Enabled = True
        End If
        Return RetVal
    End Function

    Public Shared Sub SimulateActiveToolpathAttach()
        Pmill.Execute("SIMULATE TOOLPATH ;")
    End Sub


    Public Shared Sub SimulateRewind()
        Pmill.Execute("SIMULATE REWIND")
    End Sub

    Public Shared Sub LockGraphics(Lock As Boolean)
        If Lock = True Then
            Pmill.Execute("Graphics lock")
        Else
            Pmill.Execute("Graphics unlock")
        End If
    End Sub

End Class
