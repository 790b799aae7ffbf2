' Shared helper routines for the plugin. They write log lines, copy a project's SimulationAnalysis
' data folder, and choose a language file that matches the thread culture. They also put a header
' block at the top of a simulation file, format durations, and query the points held in oMemory.
' The point helpers all read oMemory.Points, which is indexed from zero, while callers pass
' 1-based point numbers. In DEBUG builds they can also offer to attach a debugger.
Imports System.Windows.Forms
Imports System.Diagnostics
Imports System.IO
Imports System.Threading


Public Class Functions
    ''' <summary>
    ''' Each call opens the log in append mode, which creates the file if it is absent, writes one
    ''' line and closes it. Hour, minute and second are not zero-padded, so 9:05:07 is written as
    ''' "9:5:7".
    ''' </summary>
    Public Shared Sub AddToLogFile(ByVal Text As String)

        Dim FileLog As New StreamWriter("c:\temp\PRIGraph.log", True)

        FileLog.WriteLine(Now.Date & " " & Now.Hour & ":" & Now.Minute & ":" & Now.Second & " | " & Text)

        FileLog.Close()

    End Sub

#If DEBUG Then


    Public Shared Sub DEBUG_____________MESSAGEBOX(ByVal sMessage As String)
        ' Answering Yes calls Debugger.Launch, which asks to attach a debugger at this point;
        ' answering No simply returns.
        If MessageBox.Show("Debug now?" & vbCrLf & vbCrLf & sMessage, "DEBUG", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
            Debugger.Launch()
        End If
    End Sub
    Public Shared Sub DEBUG_____________MESSAGEBOX()
        If MessageBox.Show("Debug now?", "DEBUG", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
            Debugger.Launch()
        End If
    End Sub
#End If

    ''' <summary>
    ''' The whole plugin_data\SimulationAnalysis subfolder is copied into the same relative place in
    ''' the new project, and files that already exist there are overwritten.
    ''' </summary>
    Public Shared Sub CopySimulationFolderToNewProject(OldProjectPath As String, NewProjectpath As String)
        'plugin_data\SimulationAnalysis
        Dim oldpath As String = Path.Combine(OldProjectPath, "plugin_data", "SimulationAnalysis")
        Dim newpath As String = Path.Combine(NewProjectpath, "plugin_data", "SimulationAnalysis")

        ' The copy only runs when the source folder and the new project root both exist;
        ' CopyDirectory creates the target subfolders itself.
        If Directory.Exists(oldpath) AndAlso Directory.Exists(NewProjectpath) Then
            FileIO.FileSystem.CopyDirectory(oldpath, newpath, True)
        End If


    End Sub

    Public Shared Function GetCurrentCulture() As String
        Return Thread.CurrentThread.CurrentCulture.Name
    End Function

    ''' <summary>
    ''' Returns a language file name (without extension) for the current culture. The first pass
    ''' looks for an exact match, ignoring case. The second pass matches only the part before the
    ''' dash and returns the first file that matches in GetFiles order. For example, culture "fr-CA"
    ''' with en-US.xml and fr-FR.xml gives "fr-FR". If nothing matches, the result is "en-US"
    ''' whether or not that file exists.
    ''' </summary>
    Public Shared Function GetAvailableCulture() As String
        Dim aList As String() = Directory.GetFiles(oAppConfig.LanguageFolder, "*.xml")

        Dim Culture As String = GetCurrentCulture()

        For Each tf As String In aList
            Dim t As String = Path.GetFileNameWithoutExtension(tf)
            If t.ToUpper = Culture.ToUpper Then Return t
        Next

        'Rebuild Culture
        Dim cc = Culture.Split("-")

        For Each tf As String In aList
            Dim t As String = Path.GetFileNameWithoutExtension(tf)
            Dim c = t.Split("-")
            If c(0).ToUpper = cc(0).ToUpper Then Return Path.GetFileNameWithoutExtension(tf)
        Next


        'Fallback
        Return "en-US"

    End Function


    ''' <summary>
    ''' Puts a block of parenthesised header lines at the top of the file, keeping the old content
    ''' after it. A missing file is left alone. Each call adds another header block.
    ''' </summary>
    Public Shared Sub PatchRobSimFileWithSoftwareInformations(RobSimFilePath As String)
        If File.Exists(RobSimFilePath) Then
            Dim oStr As New Text.StringBuilder

            oStr.AppendLine("(*******************************************)")
            oStr.AppendLine("(******* Simulation File Information *******)")
            oStr.AppendLine("(*******************************************)")
            oStr.AppendLine("(Software.Name: PowerMill.SimulationAnalysis)")
            oStr.AppendLine("(Software.Version: 2027)")
            ' Removing the dots turns "2.2.12" into "2212".
            oStr.AppendLine("(Software.Codebase: " & "2.2.12".Replace(".", "") & ")")
            oStr.AppendLine("(PowerMILL.Version: " & CStr(Pmill.Version) & ")")
            oStr.AppendLine("(PowerMILL.Codebase: " & CStr(Pmill.Codebase) & ")")
            oStr.AppendLine("(PowerMILL.Project: " & PowerMILLProject.Name & ")")
            oStr.AppendLine("(PowerMILL.MachineTool.Name: " & PowerMILLProject.ActiveMachineToolName & ")")
            oStr.AppendLine("(PowerMILL.Toolpath.Name: " & PowerMILLProject.ActiveToolpathName & ")")
            oStr.AppendLine("(Computer.Name: " & My.Computer.Name & ")")
            oStr.AppendLine("(Computer.Date: " & Date.UtcNow.ToString & " UTC)")
            oStr.AppendLine("(*******************************************)")

            ' The whole file is read and the reader closed before the writer opens the same path
            ' in overwrite mode, which would otherwise truncate the file before it was read.
            Dim sr As New StreamReader(RobSimFilePath)

            oStr.Append(sr.ReadToEnd)

            sr.Close()

            Dim swriter As New StreamWriter(RobSimFilePath, False)

            swriter.Write(oStr.ToString)

            swriter.Close()
        End If

    End Sub

    ''' <summary>
    ''' Example: 3723 seconds gives "01:02:03", and 93784 seconds (1 day 2 h 3 min 4 s) gives
    ''' "01:02:03:04". Fractions of a second are dropped, and a day count above 99 takes three
    ''' digits.
    ''' </summary>
    Public Shared Function GetTimeFromSeconds(ByVal Seconds As Double) As String
        Dim ts As TimeSpan = TimeSpan.FromSeconds(Seconds)

        Dim days As String = ts.Days.ToString.PadLeft(2, "0")
        Dim hours As String = ts.Hours.ToString.PadLeft(2, "0")
        Dim minutes As String = ts.Minutes.ToString.PadLeft(2, "0")
        Dim seconds1 As String = ts.Seconds.ToString.PadLeft(2, "0")

        Dim ToReturn As String

        If ts.Days >= 1 Then
            'Cas d'un programme de plusieurs jours      '00:01:10:23
            ToReturn = days & ":" & hours & ":" & minutes & ":" & seconds1
        Else
            'Cas d'un programme de moins d'un jour      '01:10:23
            ToReturn = hours & ":" & minutes & ":" & seconds1
        End If
        'Retour du résultat
        Return ToReturn
    End Function

    ''' <summary>
    ''' PointNumber is 1-based, so point 1 is Points item 0.
    ''' </summary>
    Public Shared Function GetTimefromPoint(ByVal PointNumber As Integer) As Double
        Return oMemory.Points.Item(PointNumber - 1).Time
    End Function

    ''' <summary>
    ''' Collects the points within Tolerance of the 1-based Position, with the window clipped to the
    ''' list bounds. For example, Position 2 and Tolerance 3 on a 10-point list covers indexes
    ''' -2..4, which clips to 0..4 and gives five points. The result is Nothing when oMemory is
    ''' Nothing and an empty list when the window lies outside the list.
    ''' </summary>
    Public Shared Function GetLocalPointList(ByVal Position As Integer, ByVal Tolerance As Integer) As PowerMILLSimuPointList
        If oMemory Is Nothing Then
            Return Nothing
        End If

        Dim oList As New PowerMILLSimuPointList

        'oList essaye de renvoyer une liste de point de index-tolerance à index+tolerance

        Dim Index As Integer = Position - 1

        For i As Integer = Index - Tolerance To Index + Tolerance
            If i >= 0 And i < oMemory.Points.Count Then
                oList.Points.Add(oMemory.Points.Item(i))
            End If
        Next

        Return oList

    End Function

    ''' <summary>
    ''' Finds the smallest positive gap between consecutive point times, rounded to six decimals.
    ''' Gaps of zero or less are skipped, so times 0, 0.5, 0.5, 0.7 give gaps 0.5, 0 and 0.2, and
    ''' the result is 0.2. The result is -1 when the data is not time-based compatible, and 99999
    ''' when there are fewer than two points or no positive gap.
    ''' </summary>
    Public Shared Function GetMinTimeBetweenPoints() As Double
        If oMemory.IsTimeBasedCompatible = False Then Return -1

        Dim ToReturn As Double = 99999

        For i As Integer = 1 To oMemory.Points.Count - 1
            Dim t As Double = oMemory.Points.Item(i).Time - oMemory.Points.Item(i - 1).Time
            If t > 0 AndAlso t < ToReturn Then
                ToReturn = t
            End If
        Next

        Return Math.Round(ToReturn, 6)

    End Function

End Class
