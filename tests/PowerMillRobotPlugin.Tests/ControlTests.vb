Imports System.Reflection
Imports PowerMillRobotPlugin

''' <summary>
''' The Robot Control pane's windows: NC file import, batch simulation.
''' </summary>
Public Class ControlTests

    ''' <summary>The user picks a file in the system's open-file dialog (its name typed, then Open).</summary>
    Private Shared Sub PickFile(ByVal Dialog As Form, ByVal FilePath As String)
        ' PickFile reaches the dialog's private fields by reflection: it walks from the form's own
        ' type up through its base types until one declares an instance field named "owner", and
        ' takes that field's value as the FileDialog that owns the shown form.
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim owner As Object = Nothing
        Dim t As Type = Dialog.GetType()
        While owner Is Nothing AndAlso t IsNot Nothing
            Dim fo As FieldInfo = t.GetField("owner", flags)
            If fo IsNot Nothing Then owner = fo.GetValue(Dialog)
            t = t.BaseType
        End While
        ' A form with no such field anywhere in its type chain is not a file dialog; the message
        ' names its type and title so the window that came up instead can be told.
        If owner Is Nothing Then Throw New Exception("not a file dialog: " & Dialog.GetType().FullName & " " & Dialog.Text)
        ' The path goes into FileDialog's private file-name combo box, then its private Open
        ' button is clicked, as a user typing the name and pressing Open would.
        CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(owner), ComboBox).Text = FilePath
        CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(owner), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub AptFileIsConvertedAndImportedAsATapeFile()
        ' The run's project has one tool, t1, marked active.
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        Dim apt As String = Path.Combine(r.Folder, "part.apt")
                        File.WriteAllLines(apt, {"UNITS/MM", "SPINDL/12000", "FEDRAT/500", "RAPID", "GOTO/100,0,50,0,0,1", "GOTO/100,20,60,0,0,1", "END"})
                        r.Click(GlobalVariables.oRemote.ButNCFileImport)
                        Dim import As frmNCFileImport = GlobalVariables.oNCFileImport
                        ' The answer is set before the tape-file button is clicked, so the
                        ' open-file dialog that the click brings up is answered with the APT file.
                        r.DialogAnswer = Sub(d) PickFile(d, apt)
                        CType(import.Controls.Find("ButTapeFile", True)(0), Button).PerformClick()
                        r.Pump()
                        ' The APT file became a tape file beside it.
                        Dim converted As String = apt & ".nc"
                        Assert.Equal(converted, import.Controls.Find("TxtTapeFile", True)(0).Text)
                        ' After the first two lines of the output are skipped, SPINDL/12000 gives
                        ' S12000 M3 and FEDRAT/500 gives F500 on each move. RAPID makes only the
                        ' next GOTO a G0, and the one after it is G1. The tool axis is written as
                        ' I J K with nine decimals, and END gives M9 M30.
                        Assert.Equal({"S12000 M3", "G0 X100 Y0 Z50 I0.000000000 J0.000000000 K1.000000000 F500", "G1 X100 Y20 Z60 I0.000000000 J0.000000000 K1.000000000 F500", "M9 M30"},
                                     File.ReadAllLines(converted).Skip(2).ToArray())
                        Assert.Equal("12000", import.Controls.Find("TxtSpindleSpeed", True)(0).Text)
                        CType(import.Controls.Find("ButImport", True)(0), Button).PerformClick()
                        r.Pump()
                        ' The import must send the host a SIMULATE TAPE FILE command naming the
                        ' converted file.
                        Assert.Contains(r.Services.CommandLog, Function(l) l.StartsWith("SIMULATE TAPE FILE '" & converted & "' TOOL_AXIS"))
                    End Sub, WithRobot:=True, ProjectLines:="tool t1 active" & vbLf)
    End Sub

    <Fact>
    Public Sub AptFilesAreConvertedAsWritten_AnArc_NoUnitsAfterAnInchFile_ACommaLocale()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        Dim inch As String = Path.Combine(r.Folder, "inch.apt")
                        File.WriteAllLines(inch, {"UNITS/INCH", "GOTO/1,0,2,0,0,1"})
                        Dim converted As String = ""
                        ' converted starts empty; the converter sets it to the path of the file it
                        ' wrote, which the next line reads.
                        APTConverter.ConvertAPTFiletoStandardInputFile(inch, converted)
                        ' UNITS/INCH scales coordinates by 25.4, so GOTO/1,0,2 becomes X25.4 Y0
                        ' Z50.8, while the unit tool-axis components are not scaled.
                        Assert.Equal("G1 X25.4 Y0 Z50.8 I0.000000000 J0.000000000 K1.000000000", File.ReadAllLines(converted).Last())
                        ' A file without UNITS is in millimetres; an arc is kept as a warning.
                        Dim plain As String = Path.Combine(r.Folder, "plain.apt")
                        File.WriteAllLines(plain, {"GOTO/100.5,0,50,0,0,1", "CIRC/100,0,50,0,0,1,10", "END"})
                        ' The second conversion runs under a German culture, whose decimal
                        ' separator is a comma, so 100.5 must still be read and written with a
                        ' point. The thread's culture is put back in Finally whatever the
                        ' converter does.
                        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
                        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                        Try
                            APTConverter.ConvertAPTFiletoStandardInputFile(plain, converted)
                        Finally
                            Threading.Thread.CurrentThread.CurrentCulture = culture
                        End Try
                        ' With no UNITS line, the file is in millimetres even after the inch file
                        ' (100.5 stays 100.5). The CIRC record becomes a warning comment quoting
                        ' the line, and END gives M9 M30.
                        Assert.Equal({"G1 X100.5 Y0 Z50 I0.000000000 J0.000000000 K1.000000000", "(==> WARNING: 'CIRC' NOT SUPPORTED: 'CIRC/100,0,50,0,0,1,10')", "M9 M30"},
                                     File.ReadAllLines(converted))
                    End Sub)
    End Sub

    <Fact>
    Public Sub OrientationVectorTypedInMachineSpaceConstrainsTheTool()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        Dim remote As usrPRIRemote = GlobalVariables.oRemote
                        remote.CboToolpathMachineSpace.SelectedIndex = 0
                        remote.TxtToolWpAxisI.Text = "0"
                        remote.TxtToolWpAxisJ.Text = "1"
                        remote.TxtToolWpAxisK.Text = "0"
                        r.Click(remote.ButToolWpVector)
                        ' For each OrientationVector part, the last command that sets it must
                        ' carry the typed values: mode fixed_vector, space machine, and
                        ' ReferenceVector[i] ending with the i-th digit of "010". For i = 1 that
                        ' is "ReferenceVector[1]' 1".
                        Dim log As List(Of String) = r.Services.CommandLog
                        Assert.EndsWith("'fixed_vector'", log.Last(Function(l) l.Contains("OrientationVector.Mode")))
                        Assert.EndsWith("'machine'", log.Last(Function(l) l.Contains("OrientationVector.Space")))
                        For i As Integer = 0 To 2
                            Assert.EndsWith("ReferenceVector[" & i & "]' " & "010".Chars(i), log.Last(Function(l) l.Contains("OrientationVector.ReferenceVector[" & i & "]")))
                        Next
                    End Sub, WithRobot:=True)
    End Sub

    <Fact>
    Public Sub ShortClickOnAJogButtonJogsTheToolOnceByTheIncrement()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        Dim remote As usrPRIRemote = GlobalVariables.oRemote
                        remote.TxtJogIncrement.Text = "5"
                        Dim button As Button = remote.ButJogXPos
                        ' The args are left button, one click, at point (5, 5) of the button, with
                        ' no wheel delta.
                        Dim args As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
                        ' The button is let go at once: the release waits in the message queue.
                        button.BeginInvoke(Sub() button.GetType().GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(button, New Object() {args}))
                        ' MouseDown is raised directly while the queued MouseUp waits. The count
                        ' must be exactly one SIMULATE JOG UP 5 line, so both a missing jog and a
                        ' repeated jog fail the test.
                        r.Raise(button, "MouseDown", args)
                        ' The part is on the table: +X jogs the tool up.
                        Assert.Equal(1, r.Services.CommandLog.Where(Function(l) l = "SIMULATE JOG UP 5").Count())
                    End Sub, WithRobot:=True)
    End Sub

    <Fact>
    Public Sub BatchSimulationSavesASimulationOfEachCheckedToolpath()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        ' Each toolpath gets a two-point recording in the run folder; the
                        ' project's tp2 entry names its file through its simulation attribute.
                        For Each tp As String In {"tp1", "tp2"}
                            File.WriteAllLines(Path.Combine(r.Folder, tp & ".points"),
                                               {"A0 B0 C0 D0 E0 F0 (1075,0,1250,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0",
                                                "A5 B10 C-10 D0 E20 F0 (1000,50,1200,1,0,0,0,0,-1) MOVETYPE=1 FEED=1000 TIME=0.5"})
                        Next
                        r.Click(GlobalVariables.oRemote.ButBatchSimulate)
                        Dim batch As frmBatchSimulate = GlobalVariables.oBatchSimulate
                        ' Checking ChkAll before Simulate selects every listed toolpath for the
                        ' batch.
                        CType(batch.Controls.Find("ChkAll", True)(0), CheckBox).Checked = True
                        CType(batch.Controls.Find("ButSimulate", True)(0), Button).PerformClick()
                        r.Pump()
                        For Each tp As String In {"tp1", "tp2"}
                            ' Each saved .RobSim in the simulation library must hold the second
                            ' point's axis values.
                            Assert.Contains("A5 B10 C-10", File.ReadAllText(Path.Combine(GlobalVariables.oAppConfig.LibraryOfSimulations, tp & ".RobSim")))
                        Next
                        ' The status label must begin with "2 / 2", meaning both toolpaths were
                        ' simulated.
                        Assert.StartsWith("2 / 2", batch.Controls.Find("LabStatus", True)(0).Text)
                    End Sub, WithRobot:=True, ProjectLines:="toolpath tp2" & vbLf & "  ID = 12" & vbLf & "  simulation = {folder}/tp2.points" & vbLf)
    End Sub

End Class
