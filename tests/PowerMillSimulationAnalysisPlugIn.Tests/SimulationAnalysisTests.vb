Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' The simulation analysis plug-in run in the host stand-in, the way a user runs it: through its
''' pane, its window and the host's command box.
''' </summary>
Public Class SimulationAnalysisTests

    ''' <summary>
    ''' Starting the host with a 50-point toolpath must dock the plug-in's pane, subscribe it to
    ''' entity activation, and make it answer PING commands.
    ''' </summary>
    <Fact>
    Public Sub HostStartsPluginDocksPaneAndPassesCommands()
        HostRun.Run(50, Sub(r)
                            ' The pane is docked in the host window.
                            Dim pane As Control = r.Find(Of Control)("GraphPreview")
                            ' Only the direct parent is checked, by its type name. The preview
                            ' must be added straight to usrMainPane, not to a container inside it.
                            Assert.Equal("usrMainPane", pane.Parent.GetType().Name)
                            ' This is checked right after start-up, before any command is sent, so
                            ' the plug-in must subscribe while it starts.
                            Assert.True(r.Services.IsSubscribed("EntityActivated"))
                            ' PING answers with a PONG command to the host.
                            ' PING.GRAPH answers only while the analysis window is open.
                            r.Command("PING.GRAPH")
                            ' The search covers the whole log, so this check has to come before
                            ' the PING on the next line, which does add a PONG line.
                            Assert.Empty(r.Services.CommandLog.Where(Function(l) l.Contains("PONG")))
                            r.Command("PING")
                            ' This compares the exact command text. Both identifiers, the spacing
                            ' and the PONG= prefix must match what the plug-in sends.
                            Assert.Contains("PLUGIN {80F45F46-D932-4431-8424-F972B1B4E61B} PONG=6F69BD81-0AB0-4F66-AB2D-6291CC0BCCE0", r.Services.CommandLog)
                        End Sub)
    End Sub

    <Fact>
    Public Sub RobSimCommandLoadsPointsIntoPreview()
        ' With 200 points the preview thins the series. Traced: 200 points, every 10th kept, gives
        ' 20 points at X 10, 20, … 200.
        HostRun.Run(200, Sub(r)
                             r.Command("ROBSIM=" & Path.Combine(r.Folder, "tp1.sim"))
                             Dim preview As Chart = r.Find(Of Chart)("GraphPreview")
                             ' More than 100 points: every 10th point, X its 1-based number.
                             Dim a0 As DataPointCollection = preview.Series("A0").Points
                             ' The first kept point has X 10, the 1-based number of 0-based point
                             ' 9. Its Y is axis 0 of that point.
                             Assert.Equal(20, a0.Count)
                             Assert.Equal(10.0, a0(0).XValue)
                             Assert.Equal(HostRun.AxisValues(9)(0), a0(0).YValues(0), 3)
                             ' The last kept point (index 19) is 1-based point 200, so its value
                             ' comes from 0-based point 199, axis 2. Values are compared to 3
                             ' decimals.
                             Assert.Equal(HostRun.AxisValues(199)(2), preview.Series("A2").Points(19).YValues(0), 3)
                         End Sub)
    End Sub

End Class

''' <summary>
''' Tests that drive the plug-in through its buttons, file answers, the analysis window and host
''' events. Each test starts from its own generated toolpath folder.
''' </summary>
Public Class SimulationAnalysisJobTests

    <Fact>
    Public Sub PlayRecordsTheSimulationAndRewindAttachesTheToolpath()
        HostRun.Run(30, Sub(r)
                            Dim play As Button = r.Find(Of Button)("ButSimulatePlay")
                            Assert.True(play.Enabled)
                            ' Pump lets the queued UI and host work run after the click, before
                            ' the command log is read.
                            play.PerformClick()
                            r.Pump()
                            Dim log As List(Of String) = r.Services.CommandLog
                            ' The last RECORD ON line is taken and must come before SIMULATE PLAY.
                            ' RECORD OFF must be the very last command, which closes the
                            ' recording.
                            Dim recordOn As String = log.Last(Function(l) l.StartsWith("SIMULATE RECORD ON"))
                            Assert.True(log.IndexOf(recordOn) < log.IndexOf("SIMULATE PLAY"))
                            Assert.Equal("SIMULATE RECORD OFF", log.Last())
                            ' The recording path follows the command word, possibly in quotes. The
                            ' quotes are trimmed before the file is opened.
                            Dim recorded As String = recordOn.Substring("SIMULATE RECORD ON ".Length).Trim(""""c)
                            ' The recorded file must match tp1.sim line for line.
                            Assert.Equal(File.ReadAllLines(Path.Combine(r.Folder, "tp1.sim")), File.ReadAllLines(recorded))

                            r.Find(Of Button)("ButSimulateRewind").PerformClick()
                            ' Rewinding has to send this command last, with the trailing " ;"
                            ' included.
                            Assert.Equal("SIMULATE TOOLPATH ;", r.Services.CommandLog.Last())

                            ' Save: the recording, with its header, as a .pmsim, loaded into the preview.
                            Dim saved As String = Path.Combine(r.Folder, "saved.pmsim")
                            ' FileAnswer is set before the click, so the save dialog returns this
                            ' path instead of waiting for a user.
                            r.FileAnswer = saved
                            r.Find(Of Button)("ButSaveToFile").PerformClick()
                            r.Pump()
                            Assert.True(File.Exists(saved))
                            Dim lines As String() = File.ReadAllLines(saved)
                            ' The header line comes first and starts with "(".
                            Assert.StartsWith("(", lines(0))
                            ' The last line is PointLine(29), the 30th point (0-based).
                            Assert.Equal(HostRun.PointLine(29), lines.Last())
                            ' 30 points is not more than 100, so every saved point shows in the
                            ' preview unthinned.
                            Assert.Equal(30, r.Find(Of Chart)("GraphPreview").Series("A0").Points.Count)
                        End Sub)
    End Sub

    <Fact>
    Public Sub OpenButtonLoadsAChosenFile()
        HostRun.Run(40, Sub(r)
                            ' The path is prepared before the click, so the open dialog answers at
                            ' once.
                            r.FileAnswer = Path.Combine(r.Folder, "tp1.sim")
                            r.Find(Of Button)("ButOpenExistingRobSim").PerformClick()
                            r.Pump()
                            ' Traced: 40 points is under the thinning threshold, so series A1 has
                            ' all 40.
                            Assert.Equal(40, r.Find(Of Chart)("GraphPreview").Series("A1").Points.Count)
                        End Sub)
    End Sub

    <Fact>
    Public Sub LoadErrors_MissingFileIsReported_BadLineFailsTheLoad()
        HostRun.Run(30, Sub(r)
                            r.Command("ROBSIM=" & Path.Combine(r.Folder, "missing.pmsim"))
                            ' A missing file is reported to the user in a message whose text
                            ' contains the plug-in's title. The preview stays empty.
                            Assert.Contains("PowerMill Simulation Analysis", r.Messages)
                            Assert.Equal(0, r.Find(Of Chart)("GraphPreview").Series("A0").Points.Count)

                            Dim bad As String = Path.Combine(r.Folder, "bad.pmsim")
                            ' The file is one well-formed point line followed by a line with joint
                            ' words but no readable coordinates part.
                            File.WriteAllLines(bad, {HostRun.PointLine(0), "A1 B2 C3 (1,2)"})
                            Dim errors As New List(Of String)
                            ' The handler is attached only after the missing-file step, so only
                            ' errors from the bad file are counted.
                            AddHandler r.Services.Logged, Sub(l) If l.StartsWith("plug-in error") Then errors.Add(l)
                            r.Command("ROBSIM=" & bad)
                            ' Exactly one error is logged: the whole load fails once, rather than
                            ' once per line.
                            Assert.Single(errors)
                        End Sub)
    End Sub

    <Fact>
    Public Sub AnalysisWindow_AxisButtonsSwitchSeries_TimeOrPointBase_Zoom_ExtraChart_LimitMarker()
        HostRun.Run(200, Sub(r)
                             Dim f As Form = r.OpenGraph()
                             Dim zoomPane As Control = r.Find(Of Control)("ChartWithZoom", f)
                             Dim graph As Chart = r.Find(Of Chart)("Graph", zoomPane)
                             ' Six axes: six buttons, all on; the graph opens time based.
                             Assert.True(r.Find(Of CheckBox)("ChkA6", f).Checked)
                             Assert.False(r.Find(Of CheckBox)("ChkA7", f).Visible)
                             ' Time-based series are named T*, point-based series A*. Only the
                             ' current base's series are enabled.
                             Assert.True(graph.Series("T0").Enabled)
                             Assert.False(graph.Series("A0").Enabled)

                             ' ChkA1 controls index 0, so unchecking it disables T0 while T1 stays
                             ' on.
                             r.Find(Of CheckBox)("ChkA1", f).Checked = False
                             Assert.False(graph.Series("T0").Enabled)
                             Assert.True(graph.Series("T1").Enabled)

                             ' Switching the base to points keeps the axis choices. A0 stays off
                             ' because ChkA1 is unchecked.
                             r.Find(Of RadioButton)("RadPointBasedMainGraph", zoomPane).Checked = True
                             r.Pump()
                             Assert.False(graph.Series("A0").Enabled)
                             Assert.True(graph.Series("A1").Enabled)
                             Assert.False(graph.Series("T1").Enabled)
                             ' On the point base the X axis runs to the point count, 200.
                             Assert.Equal(200.0, graph.ChartAreas(0).AxisX.Maximum)

                             ' Dragging the end of the zoom selection to point 100 zooms the main graph.
                             Dim zoom As Chart = r.Find(Of Chart)("ZoomGraph", zoomPane)
                             Dim za As ChartArea = zoom.ChartAreas(0)
                             ' The vertical middle of the zoom chart, so the mouse stays inside
                             ' its plot area.
                             Dim y As Integer = zoom.Height \ 2
                             ' The drag starts at value 200, the end of the selection, and is
                             ' released at value 100.
                             r.Raise(zoom, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, CInt(za.AxisX.ValueToPixelPosition(200)), y, 0))
                             r.Raise(zoom, "MouseMove", New MouseEventArgs(MouseButtons.Left, 0, CInt(za.AxisX.ValueToPixelPosition(100)), y, 0))
                             r.Raise(zoom, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, CInt(za.AxisX.ValueToPixelPosition(100)), y, 0))
                             ' CInt rounds the pixel positions, so the new maximum is only
                             ' expected near 100.
                             Assert.InRange(graph.ChartAreas(0).AxisX.Maximum, 98.0, 102.0)

                             ' The extra chart shows a point parameter and follows the current point.
                             Dim extra As Chart = r.Find(Of Chart)("GraphExtra", zoomPane)
                             ' Choosing SPINDLE fills series P0 of the extra chart with that point
                             ' parameter.
                             r.Find(Of ComboBox)("CboExtraPointData", zoomPane).SelectedItem = "SPINDLE"
                             r.Pump()
                             ' Traced: the point with index 5 carries the value 1005.
                             Assert.Equal(1005.0, extra.Series("P0").Points(5).YValues(0))
                             r.Find(Of TrackBar)("TrackSimulation", f).Value = 10
                             r.Pump()
                             ' Slider value 10 places the marker line at 11. Positions are
                             ' 0-based, while chart X values are 1-based point numbers.
                             Assert.Equal(11.0, extra.ChartAreas(0).AxisX.StripLines(0).IntervalOffset)

                             ' Limits +-100, tolerance 5: axis C is below -95 up to point 25, axis A above 95
                             ' from point 190: two markers.
                             Dim markers As Integer = r.Find(Of Control)("GraphPane", f).Controls.Find("SplitContainerMain", True)(0).Controls.Cast(Of Control)() _
                                 .SelectMany(Function(c) c.Controls.Cast(Of Control)()).Count(Function(c) c.GetType().Name = "usrSimulationToolBarPictureBox")
                             ' A run of out-of-tolerance points gives one marker, not one per
                             ' point. Points 0 to 25 on axis C therefore count once.
                             Assert.Equal(2, markers)
                         End Sub)
    End Sub

    <Fact>
    Public Sub MachineWhoseBasePartHasNoAxisOpensWithItsAxes()
        HostRun.Run(20, Sub(r)
                            Dim mtd As String = Path.Combine(r.Folder, "robot.mtd")
                            ' The file is rewritten before OpenGraph so the window reads it. All
                            ' machine content is wrapped in an extra part that has no axis of its
                            ' own.
                            File.WriteAllText(mtd, File.ReadAllText(mtd).Replace("""SIMPOST"">", """SIMPOST""><machine_part>").Replace("</machine>", "</machine_part></machine>"))
                            Dim f As Form = r.OpenGraph()
                            ' The axes must still be found inside the nested part: six buttons,
                            ' with ChkA7 hidden.
                            Assert.True(r.Find(Of CheckBox)("ChkA6", f).Checked)
                            Assert.False(r.Find(Of CheckBox)("ChkA7", f).Visible)
                        End Sub)
    End Sub

    <Fact>
    Public Sub PointsWithoutTimeShowOnlyThePointBase()
        HostRun.Run(20, Sub(r)
                            ' Renaming TIME= to T= leaves the points without time values.
                            File.WriteAllLines(Path.Combine(r.Folder, "notime.pmsim"), Enumerable.Range(0, 20).Select(Function(k) HostRun.PointLine(k).Replace("TIME=", "T=")))
                            Dim f As Form = r.OpenGraph("notime.pmsim")
                            Dim zoomPane As Control = r.Find(Of Control)("ChartWithZoom", f)
                            ' Without time the time-based option is hidden, and the graph opens
                            ' point-based with A0 on.
                            Assert.False(r.Find(Of RadioButton)("RadTimeBasedMainGraph", zoomPane).Visible)
                            Assert.True(r.Find(Of Chart)("Graph", zoomPane).Series("A0").Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub JogAndGotoPositionCommandsMoveTheSlider()
        HostRun.Run(50, Sub(r)
                            Dim f As Form = r.OpenGraph()
                            Dim track As TrackBar = r.Find(Of TrackBar)("TrackSimulation", f)
                            ' With the window now open, PING.GRAPH is answered; before, as in the
                            ' first test, it was not.
                            r.Command("PING.GRAPH")
                            Assert.Contains("PONG=6F69BD81", r.Services.CommandLog.Last())
                            ' Jogging to position 5 moves the slider and sends an absolute jog
                            ' with that point's joint values.
                            r.Command("JOGPOSITION=5")
                            Assert.Equal(5, track.Value)
                            Assert.StartsWith("SIMULATE JOG ABS A2.5 B40.5", r.Services.CommandLog.Last())
                            ' The log length is taken first, so only the lines added by
                            ' GOTOPOSITION are checked.
                            Dim before As Integer = r.Services.CommandLog.Count
                            r.Command("GOTOPOSITION=7")
                            Assert.Equal(7, track.Value)
                            ' GOTOPOSITION only moves the slider and sends no jog.
                            Assert.DoesNotContain(r.Services.CommandLog.Skip(before), Function(l) l.StartsWith("SIMULATE JOG"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub HostEventsEnableAndDisableTheRecordingAndTrackTheProject()
        HostRun.Run(10, Sub(r)
                            Dim play As Button = r.Find(Of Button)("ButSimulatePlay")
                            ' The host command raises the event, and Pump lets the plug-in handle
                            ' it before the button state is checked.
                            r.Services.Execute("DEACTIVATE TOOLPATH")
                            r.Pump()
                            Assert.False(play.Enabled)
                            r.Services.Execute("ACTIVATE TOOLPATH ""tp1""")
                            r.Pump()
                            Assert.True(play.Enabled)
                            r.Services.Execute("DEACTIVATE MACHINETOOL")
                            r.Pump()
                            ' With no machine tool active, opening an existing file is disabled.
                            Assert.False(r.Find(Of Control)("ButOpenExistingRobSim").Enabled)
                            ' Project events keep the project's name and path.
                            r.Services.Execute("PROJECT SAVE AS """ & Path.Combine(r.Folder, "newproj") & """")
                            r.Pump()
                            ' The project path kept by the plug-in follows a save-as and is
                            ' emptied on close.
                            Assert.EndsWith("newproj", PowerMillSimulationAnalysisPlugIn.PowerMILLProject.Path)
                            r.Services.Execute("PROJECT CLOSE")
                            r.Pump()
                            Assert.Equal("", PowerMillSimulationAnalysisPlugIn.PowerMILLProject.Path)
                        End Sub)
    End Sub

    <Fact>
    Public Sub OptionsFormStoresTheTolerances()
        HostRun.Run(10, Sub(r)
                            ' The options form is opened by calling the plug-in's DisplayOptions
                            ' member by name on its first loaded instance.
                            Dim plugin As Object = r.Services.Plugins.Values.First()
                            PowerMILL.PluginServices.CallMember(plugin, "DisplayOptions")
                            r.Pump()
                            ' The form is found by type name among the open forms, so no reference
                            ' to its type is needed.
                            Dim f As Form = Application.OpenForms.Cast(Of Form)().First(Function(x) x.GetType().Name = "frmOptions")
                            Dim rotary As TextBox = r.Find(Of TextBox)("TxtAxisLimitTolRotary", f)
                            Try
                                ' Traced: "7,5" typed with a comma is stored as "7.5" with a
                                ' point.
                                rotary.Text = "7,5"
                                r.Find(Of Button)("ButOK", f).PerformClick()
                                ' The configuration file is searched for recursively under the
                                ' common application data folder, in a path containing the
                                ' plug-in's name.
                                Dim cfg As String = Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Application.cfg", SearchOption.AllDirectories).First(Function(p) p.Contains("PowerMillSimulationAnalysis"))
                                Assert.Contains("ToleranceRotary=""7.5""", File.ReadAllText(cfg))
                                ' Opened again, the form shows the stored value.
                                PowerMILL.PluginServices.CallMember(plugin, "DisplayOptions")
                                r.Pump()
                                Dim again As Form = Application.OpenForms.Cast(Of Form)().First(Function(x) x.GetType().Name = "frmOptions")
                                ' The comma is replaced before parsing, so the check holds
                                ' whichever separator the form shows.
                                Assert.Equal(7.5, Double.Parse(r.Find(Of TextBox)("TxtAxisLimitTolRotary", again).Text.Replace(",", "."), Globalization.CultureInfo.InvariantCulture))
                                again.Close()
                            Finally
                                ' Finally copies the configuration back from the build output's
                                ' Config folder, so later tests start from the default tolerances.
                                File.WriteAllText(Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Application.cfg", SearchOption.AllDirectories).First(Function(p) p.Contains("PowerMillSimulationAnalysis")),
                                                  File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Config", "Application.cfg")))
                            End Try
                        End Sub)
    End Sub

End Class
