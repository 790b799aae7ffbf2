/*
 * Runs the additive plug-in end to end against in-process host services and checks what it sends
 * to the host. xUnit builds a new instance for each test, so every test gets its own temporary
 * folder, a project holding level Part and workplane Build, and a freshly initialised plug-in.
 * Tests drive the plug-in with the same text commands the host hands on, then assert on the
 * services' command log, on the project and on view models read from private fields by reflection.
 * Message boxes a command raises are closed by a timer and their titles collected, so a test can
 * assert which messages appeared and in what order.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using AdditivePlugin.ViewModel;
using AdditivePlugin.ViewModel.Enum;
using System.Xml.Linq;
using Xunit;
using Forms = System.Windows.Forms;

namespace AdditivePlugin.Tests
{
    /// <summary>
    /// The plug-in as the host runs it: created by class, initialised with the host stand-in's
    /// services, and handed each command. The plug-in's token is its GUID, so the stand-in routes
    /// the queued "PLUGIN token ..." commands back to it.
    /// </summary>
    public class AdditivePluginTests : IDisposable
    {
        /// <summary>
        /// The "N" format gives 32 hex digits with no hyphens or braces, so the folder name is a
        /// plain path segment and no two test instances share a folder.
        /// </summary>
        private readonly string _Folder = Path.Combine(Path.GetTempPath(), "AdditivePluginTests_" + Guid.NewGuid().ToString("N"));
        /// <summary>
        /// The same project object is handed to the services below, so attributes, levels and
        /// toolpaths a test adds here are what the plug-in sees through the host services.
        /// </summary>
        private readonly PowerMILL.Project _Project = new PowerMILL.Project();
        private readonly PowerMILL.PluginServices _Services;
        private readonly AdditivePlugin _Plugin = new AdditivePlugin();
        /// <summary>
        /// Titles of the forms the timer in Command closed, in the order they were seen; most tests
        /// assert this stays empty, and the error tests compare it with an exact list.
        /// </summary>
        private readonly List<string> _Messages = new List<string>();

        public AdditivePluginTests()
        {
            // The folder must exist before Initialise, because the plug-in's config.txt is later
            // read back from PowerMillAdditive under it.
            Directory.CreateDirectory(_Folder);
            // The user's template folder (ApplicationData) goes to the test's folder.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _Folder);
            _Project.Levels.Add("Part");
            _Project.Workplanes.Add("Build");
            _Services = new PowerMILL.PluginServices(_Project);
            // Registered under the hyphenated upper-case GUID, while Initialise below is given the
            // braced "B" form of the same GUID as its token.
            _Services.Plugins[_Plugin.PluginGuid.ToString().ToUpperInvariant()] = _Plugin;
            _Plugin.PreInitialise("en-GB");
            _Plugin.Initialise(_Plugin.PluginGuid.ToString("B").ToUpperInvariant(), _Services, 0);
        }

        /// <summary>
        /// Uninitialise comes before the folder is deleted, so nothing the plug-in still holds open
        /// is removed under it; imported path files are deleted by the tests that make them.
        /// </summary>
        public void Dispose()
        {
            _Plugin.Uninitialise();
            Directory.Delete(_Folder, true);
        }

        /// <summary>Runs a command as the host hands it on, closing (and noting) any message box it shows.</summary>
        private void Command(string command)
        {
            // A Windows Forms timer ticks on this thread's message loop, so it can fire only while
            // ProcessCommand is blocked in a modal form that pumps messages; each tick notes and
            // closes every open form, which lets the command return. The using block stops the
            // timer once the command is done.
            using (Forms.Timer timer = new Forms.Timer { Interval = 50 })
            {
                timer.Tick += (sender, e) =>
                {
                    // ToList copies OpenForms first, because closing a form changes that
                    // collection while it is being enumerated.
                    foreach (Forms.Form form in Forms.Application.OpenForms.Cast<Forms.Form>().ToList())
                    {
                        _Messages.Add(form.Text);
                        form.Close();
                    }
                };
                timer.Start();
                // Each command is passed with a leading space; a lone space makes ProcessCommand
                // throw, as the test of commands the plug-in cannot take shows.
                _Plugin.ProcessCommand(" " + command);
            }
        }

        /// <summary>The strategy window's view model, which the window binds (WPF does not run here).</summary>
        private AdditiveStrategyWindowViewModel Strategy => (AdditiveStrategyWindowViewModel)typeof(AdditivePlugin)
            .GetField("_additiveStrategyWindowViewModel", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(_Plugin);

        private static void WriteCube(string file, double size, double height)
        {
            // Corner i takes its x from bit 0, y from bit 1 and z from bit 2; for example i = 5
            // (binary 101) with size 10 and height 4 gives (10, 0, 4).
            double[][] c = Enumerable.Range(0, 8).Select(i => new[] { (i & 1) * size, ((i >> 1) & 1) * size, ((i >> 2) & 1) * height }).ToArray();
            int[][] faces = { new[] { 0, 2, 3, 1 }, new[] { 4, 5, 7, 6 }, new[] { 0, 1, 5, 4 }, new[] { 2, 6, 7, 3 }, new[] { 0, 4, 6, 2 }, new[] { 1, 3, 7, 5 } };
            using (StreamWriter w = new StreamWriter(file))
            {
                w.WriteLine("solid cube");
                foreach (int[] f in faces)
                {
                    // Each quad face is split along its diagonal into the triangles (f0, f1, f2)
                    // and (f0, f2, f3), so the six faces give twelve facets.
                    foreach (int[] t in new[] { new[] { f[0], f[1], f[2] }, new[] { f[0], f[2], f[3] } })
                    {
                        // The embedded newline writes two STL lines in one call; every normal is
                        // written as zero.
                        w.WriteLine("facet normal 0 0 0\nouter loop");
                        foreach (int v in t)
                        {
                            // InvariantCulture keeps a decimal point in the coordinates whatever
                            // the machine's culture.
                            w.WriteLine(string.Format(CultureInfo.InvariantCulture, "vertex {0} {1} {2}", c[v][0], c[v][1], c[v][2]));
                        }
                        w.WriteLine("endloop\nendfacet");
                    }
                }
                w.WriteLine("endsolid cube");
            }
        }

        /// <summary>Sets the parameters by command and calculates a toolpath on a 10 x 10 x 4 cube.</summary>
        private void CalculateOnACube(string stepover, string tolerance, string thickness)
        {
            // The level's model geometry, as the project file names it (level Part / stl = ...).
            string model = Path.Combine(_Folder, "cube.stl");
            WriteCube(model, 10, 4);
            _Project.Levels["Part"].Attributes["stl"] = model;

            // The level and build style are set first, and all three layering values before
            // CalculateToolpath, so the calculation runs with exactly the values the caller
            // passed.
            Command("SetLevel Part");
            Command("SetBuildstyle Ti64_DED_1mm");
            Command("SetStepover " + stepover);
            Command("SetLayerSlicingTolerance " + tolerance);
            Command("SetDefaultLayerThickness " + thickness);
            Command("CalculateToolpath");
        }

        [Fact]
        public void CalculateToolpathRunsThroughTheQueuedCommandsToAnImportedPathFile()
        {
            CalculateOnACube("2.5", "0.5", "1");

            Assert.Empty(_Messages);
            List<string> log = _Services.CommandLog;
            // The log keeps the order of the queued commands, so comparing indices checks the
            // sequence: export of the level, then the plug-in's calculation, then the import, then
            // its post-calculation step.
            int docalculation = log.FindIndex(c => c.StartsWith("plugin ") && c.Contains(" docalculation \""));
            int import = log.FindIndex(c => c.StartsWith("IMPORT TOOLPATH FILE"));
            int postcalculation = log.FindIndex(c => c.EndsWith(" postcalculation"));
            Assert.True(log.FindIndex(c => c.StartsWith("EXPORT LEVEL \"Part\"")) < docalculation);
            Assert.True(docalculation < import && import < postcalculation);
            // The first command after the post-calculation step must be the build style's first
            // point parameter, at index 0.
            Assert.Equal("EDIT TOOLPATH ; POINTPARAMETER 0 SINGLE \"laser_power\" \"Laser power (W)\" \"1000\"", log[postcalculation + 1]);
            Assert.Contains("GRAPHICS UNLOCK", log.Skip(postcalculation));
            Assert.Equal("1", _Project.Toolpaths.Active.Name);

            // The path file: four 1 mm layers of the 10 x 10 x 4 cube, hatched 2.5 mm apart.
            string pathFile = Regex.Match(log[import], "FILE \"(.+?)\"").Groups[1].Value;
            List<XElement> layers = XDocument.Load(pathFile).Root.Elements("Layer").ToList();
            // Four layers follow from the 4 mm cube height over 1 mm layers, and four hatch paths
            // a layer from its 10 mm width over the 2.5 mm stepover.
            Assert.Equal(4, layers.Count);
            Assert.All(layers, l => Assert.Equal(4, l.Elements("Path").Count(p => (string)p.Attribute("type") == "hatch")));
            // The imported file's folder is removed here, because Dispose deletes only the test's
            // own folder.
            Directory.Delete(Path.GetDirectoryName(pathFile), true);
        }

        [Fact]
        public void ACalculatedToolpathIsSelectedAsTheSourceOfTheNextOne()
        {
            CalculateOnACube("2.5", "0.25", "0.5");

            // "1" is listed and selected; chosen as the process source, its user parameters and
            // layering give back the values it was made with.
            Assert.Equal(new[] { "1" }, Strategy.BuildStyleCompatibleToolpaths.Select(t => t.Name));
            Assert.Same(Strategy.BuildStyleCompatibleToolpaths[0], Strategy.SelectedBuildStyleCompatibleToolpath);
            // The stepover is changed to 3 before "1" is chosen again, so the 2.5 read back
            // afterwards can only have come from the toolpath, not from the last command.
            Command("SetStepover 3");
            Strategy.SelectedBuildStyleCompatibleToolpath = Strategy.BuildStyleCompatibleToolpaths[0];
            Assert.Equal(ProcessParameterType.FromExistingToolpath, Strategy.ProcessParType);
            Assert.Equal(new[] { "2.5", "0.25", "0.5" }, new[] { Strategy.StepoverPar, Strategy.LayerTolerancePar, Strategy.LayerHeightPar });

            Command("CalculateToolpath");
            Assert.Empty(_Messages);
            // Choosing an existing toolpath as the source copies its point parameters by name
            // rather than writing them one by one, and the new toolpath is named after its source
            // with a "_1" suffix.
            Assert.Contains("EDIT TOOLPATH ; POINTPARAMETERS COPY \"1\"", _Services.CommandLog);
            Assert.Equal("1_1", Strategy.SelectedBuildStyleCompatibleToolpath.Name);
            // Both calculations imported a path file, so every IMPORT line in the log is cleaned
            // up, not just the last one.
            foreach (string import in _Services.CommandLog.Where(c => c.StartsWith("IMPORT TOOLPATH FILE")))
            {
                Directory.Delete(Path.GetDirectoryName(Regex.Match(import, "FILE \"(.+?)\"").Groups[1].Value), true);
            }
        }

        [Fact]
        public void AfterACalculationTheProcessTableCanBeChosenAgain()
        {
            CalculateOnACube("2.5", "0.5", "1");

            // The window's "From defined process" and its Process box, after the reselection of "1".
            Strategy.ProcessParType = ProcessParameterType.FromProcessTable;
            Strategy.SelectedProcess = Strategy.Processes.Single(p => p.Name == "WAAM");
            // The log length before the second calculation, so the assertions below see only the
            // commands that calculation sent.
            int calculated = _Services.CommandLog.Count;
            Command("CalculateToolpath");

            List<string> log = _Services.CommandLog.Skip(calculated).ToList();
            Assert.Empty(_Messages);
            // The second toolpath still takes the "1_1" name, even though its parameters come from
            // the process table.
            Assert.Equal("1_1", _Project.Toolpaths.Active.Name);
            // WAAM's parameters, one by one, and no POINTPARAMETERS COPY from "1".
            Assert.Equal(new[] { "EDIT TOOLPATH ; POINTPARAMETER 0 SINGLE \"arc_current\" \"Arc current (A)\" \"180\"",
                "EDIT TOOLPATH ; POINTPARAMETER 1 SINGLE \"wire_feed\" \"Wire feed rate (m/min)\" \"6\"",
                "EDIT TOOLPATH ; POINTPARAMETER 2 SINGLE \"shield_gas\" \"Shielding gas flow (l/min)\" \"15\"" },
                log.Where(c => c.StartsWith("EDIT TOOLPATH ; POINTPARAMETER")));
            foreach (string import in _Services.CommandLog.Where(c => c.StartsWith("IMPORT TOOLPATH FILE")))
            {
                Directory.Delete(Path.GetDirectoryName(Regex.Match(import, "FILE \"(.+?)\"").Groups[1].Value), true);
            }
        }

        [Fact]
        public void AToolpathWithoutTheBuildStylesExposureValuesIsNotCompatible()
        {
            // As the project file gives them: "Made" carries the build style's exposure values and
            // three initial steps, "Plain" nothing, "Wrong" a contour count that is no whole number.
            string buildStyle = Path.Combine(Path.GetDirectoryName(typeof(AdditivePlugin).Assembly.Location), "BuildStyles", "Ti64_DED_1mm.ebpa");
            foreach (string name in new[] { "Made", "Plain", "Wrong" })
            {
                PowerMILL.Entity toolpath = _Project.Toolpaths.Add(name);
                // The loop condition leaves "Plain" without any initial steps, while "Made" and
                // "Wrong" get three, at indices 0 to 2.
                for (int index = 0; index < 3 && name != "Plain"; index++)
                {
                    toolpath.Attributes[$"Layering.InitialSteps[{index}]"] = "1";
                }
                // Each nf_ line is split on '|', with column 0 taken as the parameter name and
                // column 3 as the value stored on the toolpath.
                foreach (string[] item in File.ReadLines(buildStyle).Where(l => name != "Plain" && l.StartsWith("nf_")).Select(l => l.Split('|')))
                {
                    toolpath.Attributes["UserParameters." + item[0]] = item[3];
                }
            }
            // Overwritten after the loop, so "Wrong" differs from "Made" only in this one value.
            _Project.Toolpaths["Wrong"].Attributes["UserParameters.nf_contours"] = "1.5";

            // Raising the window is what fills the compatible list, after all three toolpaths
            // exist in the project.
            Command("RaiseAdditiveWindow");
            Assert.Equal(new[] { "Made" }, Strategy.BuildStyleCompatibleToolpaths.Select(t => t.Name));
        }

        [Fact]
        public void AToolpathCompatibleWithTwoBuildStylesIsListedOnceAndReselected()
        {
            // A build style library holding the style twice, under two names: "1" fits both.
            string library = Path.Combine(_Folder, "BuildStyles");
            Directory.CreateDirectory(library);
            string buildStyle = Path.Combine(Path.GetDirectoryName(typeof(AdditivePlugin).Assembly.Location), "BuildStyles", "Ti64_DED_1mm.ebpa");
            File.Copy(buildStyle, Path.Combine(library, "Ti64_DED_1mm.ebpa"));
            File.Copy(buildStyle, Path.Combine(library, "Ti64_DED_1mm_copy.ebpa"));
            ((PathGeneration.IPathGenerationModel)typeof(AdditiveStrategyWindowViewModel).GetField("_PathGenerationModel", BindingFlags.NonPublic | BindingFlags.Instance)
                .GetValue(Strategy)).BuildStyleLibrary.LibraryPath = library;

            CalculateOnACube("2.5", "0.5", "1");

            Assert.Equal(new[] { "1" }, Strategy.BuildStyleCompatibleToolpaths.Select(t => t.Name));
            Assert.Same(Strategy.BuildStyleCompatibleToolpaths[0], Strategy.SelectedBuildStyleCompatibleToolpath);
            // The calculation must have finished and left the view model out of its calculating
            // state once the reselection is done.
            Assert.False(Strategy.IsCalculating);
            foreach (string import in _Services.CommandLog.Where(c => c.StartsWith("IMPORT TOOLPATH FILE")))
            {
                Directory.Delete(Path.GetDirectoryName(Regex.Match(import, "FILE \"(.+?)\"").Groups[1].Value), true);
            }
        }

        [Fact]
        public void ACommandThePluginCannotTakeIsAnsweredWithAMessage()
        {
            // Called directly rather than through Command, because the exception comes back from
            // ProcessCommand itself and no form is shown.
            Assert.Throws<IndexOutOfRangeException>(() => _Plugin.ProcessCommand(" "));

            Command("NoSuchCommand now");
            Command("SetStepover");
            Command("SetStepover wide");
            Command("SetBuildstyle No such style");
            // A missing value and a non-numeric one both give the same stepover message, and the
            // four messages arrive in the order the commands were run.
            Assert.Equal(new[] { "Command not recognised", "Stepover not specified or invalid", "Stepover not specified or invalid", "Buildstyle invalid" }, _Messages);
        }

        [Fact]
        public void EveryRibbonButtonReachesItsJob()
        {
            // The first definition runs before the handler is added, so only the second
            // definition's calls are captured in log.
            _Plugin.DefineTranslatedRibbon();
            List<string> log = new List<string>();
            _Services.Logged += text => log.Add(text);
            _Plugin.DefineTranslatedRibbon();

            Assert.Equal(log.Count(l => l.StartsWith("StartRibbonEntry")), log.Count(l => l == "EndRibbonEntry"));
            // Only lines of the exact form SetRibbonEntryResource(uiCOMMAND, name) count, and the
            // captured word is the command the button sends.
            List<string> commands = log.Select(l => Regex.Match(l, @"^SetRibbonEntryResource\(uiCOMMAND, (\w+)\)$")).Where(m => m.Success).Select(m => m.Groups[1].Value).ToList();
            Assert.Equal(17, commands.Count);
            foreach (string command in commands)
            {
                Command(command);
                // _Messages keeps growing, so checking after each command points to the first
                // command that raised a message.
                Assert.Empty(_Messages);
            }
            Assert.Contains("FORM LAYERSPLITTER", _Services.CommandLog);
            // Each unescaped dot in the pattern matches any character, including the path
            // separator between StrategyTemplates and SurfaceCoating, so the check passes
            // whichever separator the platform uses.
            Assert.Contains(_Services.CommandLog, c => Regex.IsMatch(c, "^CREATE TOOLPATH FROM TEMPLATE \".*StrategyTemplates.SurfaceCoating.ptf\"$"));
        }

        [Fact]
        public void ACancelledTemplateBrowseKeepsTheChosenTemplates()
        {
            var options = (AdditiveOptionsWindowViewModel)typeof(AdditivePlugin)
                .GetField("_additiveOptionsWindowViewModel", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(_Plugin);
            // The defaults the options window holds before any browse, kept to compare with
            // afterwards.
            string[] templates = { options.SurfaceCoatingTemplateFile, options.FeatureConstructionTemplateFile };

            // No user picks a file here: each browse dialog is cancelled.
            options.BrowseSurfaceCoatingTemplateFileCommand.Execute(null);
            options.BrowseFeatureConstructionTemplateFileCommand.Execute(null);

            Assert.Equal(templates, new[] { options.SurfaceCoatingTemplateFile, options.FeatureConstructionTemplateFile });
            // config.txt under the redirected configuration folder must hold the two unchanged
            // templates, one a line, surface coating first.
            Assert.Equal(templates, File.ReadAllLines(Path.Combine(_Folder, "PowerMillAdditive", "config.txt")));
        }

        [Fact]
        public void ClosingTheSimulationWindowLeavesTheAdditiveSimulation()
        {
            Command("RaiseAdditiveSimWindow");
            Command("CloseAdditiveSimWindow");
            // Closing the simulation window must leave the host's additive simulation as the very
            // last command sent.
            Assert.Equal("ADDITIVE SIMULATION EXIT", _Services.CommandLog.Last());
        }

        [Fact]
        public void AToolpathPickedInTheSimulationWindowWhileNoneIsActiveIsActivatedInTheHost()
        {
            _Project.Toolpaths.Add("Wall");
            Command("RaiseAdditiveSimWindow");
            var simulation = (AdditiveSimulationWindowViewModel)typeof(AdditivePlugin)
                .GetField("_additiveSimulationWindowViewModel", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(_Plugin);

            // Single fails unless "Wall" is the only toolpath listed, and no toolpath is active
            // before it is picked.
            simulation.SelectedSimulatable = simulation.Toolpaths.Single();

            Assert.Equal("ACTIVATE TOOLPATH \"Wall\"", _Services.CommandLog.Last());
        }

        [Fact]
        public void TheSimulationExportTakesTheDepositionProcessByName()
        {
            _Project.Toolpaths.Active = _Project.Toolpaths.Add("Wall");
            string output = Path.Combine(_Folder, "wall.sim");
            Command("RaiseExportWindow");
            Command("SetOutputFilename " + output);
            // "Laser" is rejected with a message and "WAAM" then accepted, so exactly one message
            // is expected and WAAM's arc current reaches the export.
            Command("SetDepositionProcess Laser");
            Command("SetDepositionProcess WAAM");
            Command("ExportToNetfabbSim");

            Assert.Equal(new[] { "Deposition process invalid" }, _Messages);
            Assert.Contains("EDIT ADDITIVE SIMULATION PARAMETER \"arc_current\" \"180\"", _Services.CommandLog);
            // The active toolpath "Wall" is exported to the output file that was set, as the final
            // command.
            Assert.Equal($"EXPORT ADDITIVE SIMULATION TOOLPATH \"Wall\" FILE \"{output}\"", _Services.CommandLog.Last());
        }

        [Fact]
        public void TheHostVersionMustBe2019Point2OrLater()
        {
            string message;
            // The boundary is 2019.2: 2019.1 fails with the message shown, while 2019.2 itself and
            // 2020.0 both pass.
            Assert.False(_Plugin.PowerMILLVersionSuitable(2019, 1, 0, 0, out message));
            Assert.Equal("Plugin designed to work with PowerMill 2019.2 or newer", message);
            Assert.True(_Plugin.PowerMILLVersionSuitable(2019, 2, 0, 0, out message));
            Assert.True(_Plugin.PowerMILLVersionSuitable(2020, 0, 0, 0, out message));
        }
    }
}
