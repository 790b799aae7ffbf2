/*
 * Checks the plug-in's performance-test flow without its WPF pane. The flow writes an NC test
 * program from a controller template into a machine tool folder, analyses the results file that
 * program would produce, derives acceleration, jerk and related limits, and writes them into an
 * .mtd machine file. HostedPlugin gives all tests one connected plug-in. Configuration and
 * analysis results live in static state shared by all steps, so each test starts a new document,
 * resets results, and calls WritePerformanceTest before WriteResults and the analysis. Separate
 * checks cover the limit finder, spread grading, unit switching and error reporting.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Xml;
using PowerMILL;
using Veltelio.Plugins.Framework;
using Xunit;

namespace MachineDna.Tests
{
    /// <summary>
    /// The plug-in as the host sees it, without its WPF pane: the framework stand-in, initialised
    /// by the host stand-in's services. (MachineDna.Main itself cannot be loaded without WPF.)
    /// </summary>
    public class HostedPlugin : PluginFrameworkWithoutPanes
    {
        public override string PluginName { get { return "MachineDNA Profiler"; } }
        public override string PluginAuthor { get { return "Veltelio"; } }
        public override string PluginDescription { get { return ""; } }
        public override string PluginIconPath { get { return "Images/plugin_icon.png"; } }
        public override Version PluginVersion { get { return new Version(1, 1, 35); } }
        public override Version PowerMILLVersion { get { return new Version(15, 0, 13); } }
        public override bool PluginHasOptions { get { return false; } }
        public override string PluginAssemblyName { get { return "MachineDna"; } }
        public override Guid PluginGuid { get { return new Guid("C03089DB-B09A-4CBB-A6FF-85C834A5EB0A"); } }

        /// <summary>
        /// Static, so the plug-in is created and initialised once per process and every test shares
        /// it.
        /// </summary>
        private static HostedPlugin s_plugin;

        /// <summary>The one plug-in, connected to a host whose units are mm.</summary>
        public static HostedPlugin Connect()
        {
            if (s_plugin == null)
            {
                Project project = new Project();
                // The project starts in mm, so conversions begin metric; the units test switches
                // to inch and back.
                project.Information["Units"] = "mm";
                s_plugin = new HostedPlugin();
                IPowerMILLPlugin plugin = s_plugin;
                // PreInitialise with a language runs before Initialise, in the order the host
                // uses.
                plugin.PreInitialise("en");
                PluginServices services = new PluginServices(project);
                // the host hands each event it raises to the plug-in's ProcessEvent
                services.EventSink = (token, xml) => plugin.ProcessEvent(xml);
                plugin.Initialise("MDNA", services, 0);
            }
            // These run on every Connect, so each test points the communications at this plug-in
            // and rebuilds the template list even when the plug-in already exists.
            CommunicationUtils.PluginCommunications = s_plugin;
            ControllerTemplateUtils.BuildControllerTemplateList(s_plugin);
            return s_plugin;
        }
    }

    public class MachineDnaTests : IDisposable
    {
        private readonly string m_dir;

        /// <summary>
        /// xUnit builds a new instance per test, so this resets the shared configuration and
        /// analysis results and makes a fresh temporary folder every time.
        /// </summary>
        public MachineDnaTests()
        {
            HostedPlugin.Connect();
            m_dir = Path.Combine(Path.GetTempPath(), "mdna_" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(m_dir);
            MachineConfigurationIO.NewDocument();
            Test2AnalysisResults.Reset();
        }

        public void Dispose()
        {
            Directory.Delete(m_dir, true);
        }

        /// <summary>
        /// Matches the MachineToolDirectory value set below, which is where the test and its
        /// config.xml are written.
        /// </summary>
        private string MachineDir { get { return Path.Combine(m_dir, "Mill1"); } }
        private string TestDir { get { return Path.Combine(MachineDir, ControllerTemplateUtils.PerformanceTestFolderName); } }

        /// <summary>Step 1 as its text boxes and controller list fill the configuration; writes the test.</summary>
        private void WritePerformanceTest(string mtd_path)
        {
            // A null path asks for a new .mtd file; otherwise the given file is the one the
            // analysis is later applied to.
            MachineConfigurationUtils.SetConfigurationInfo(MachineConfigParameter.CreateNewMtdFile, mtd_path == null ? "true" : "false");
            MachineConfigurationUtils.SetConfigurationInfo(MachineConfigParameter.MtdPath, mtd_path ?? "");
            // Template 0 is the first in the list built by Connect, and its identifier is later
            // written into the .mtd.
            MachineConfigurationUtils.SetConfigurationInfo(MachineConfigParameter.Template, ControllerTemplateUtils.TemplatePath(0));
            MachineConfigurationUtils.SetConfigurationInfo(MachineConfigParameter.TemplateIdentifier, ControllerTemplateUtils.GetTemplateInfo(ControllerTemplateInfo.Identifier));
            MachineConfigurationUtils.SetConfigurationInfo(MachineConfigParameter.SavePath, m_dir);
            MachineConfigurationUtils.SetConfigurationInfo(MachineConfigParameter.MachineToolDirectory, "Mill1");
            // 5000 is the feedrate the tape carries in #100 and the feedrate every circle and
            // point line of WriteResults uses.
            MachineConfigurationUtils.SetConfigurationInfo(MachineConfigParameter.MaximumFeedrate, "5000");
            Assert.True(MachineConfigurationUtils.IsValidForPerformanceTest);
            // IsValidForPerformanceTest must hold first. Passing null writes MDNATEST.NC; passing
            // an id adds it to the name.
            Assert.True(ControllerTemplateUtils.WriteTapeFiles(null));
        }

        /// <summary>A results file as the test program writes it: three planes of circles (radius 0.5 well
        /// below, 1 above, 2 and 5 just below the feedrate), points, slow feedrate, arcs.</summary>
        private void WriteResults(string unique_id, params string[] extra)
        {
            WriteResults(3, unique_id, extra);
        }

        private void WriteResults(int planes, string unique_id, params string[] extra)
        {
            // Planes are numbered from 1. The test with two planes expects no XY results, so XY is
            // plane 3.
            string circles = "";
            for (int plane = 1; plane <= planes; plane++)
            {
                circles +=
                    "CIRCLE " + plane + " 3 0.5 5000 1.0 1.141372\n" +
                    "CIRCLE " + plane + " 3 1 5000 1.0 1.221759\n" +
                    "CIRCLE " + plane + " 3 2 5000 1.0 1.466381\n" +
                    "CIRCLE " + plane + " 3 5 5000 1.0 2.165952\n";
            }
            File.WriteAllText(Path.Combine(TestDir, "MDNARES.TXT"),
                "# MachineDNA results\n" +
                "UNIQUEID " + unique_id + "\n" +
                circles +
                "POINTS 10 100 5000 0 1.2\n" +
                "POINTS 200 100 5000 0 2.01\n" +
                "POINTS 400 100 5000 0 4.02\n" +
                "SLOWFEEDRATE 2 20 1000 0 15,08\n" +
                "ARCSYES 0.05 10.0 12.0\n" +
                "ARCSNO 20.0 22.5\n" +
                string.Join("\n", extra) + "\n" +
                "END\n");
        }

        private static double ConfigValue(MachineConfigParameter p)
        {
            // Configuration values are stored as text and parsed with the current culture.
            return double.Parse(MachineConfigurationUtils.GetConfigurationInfo(p));
        }

        [Fact]
        public void WritePerformanceTestFillsTheTemplateIntoTheMachineToolDirectory()
        {
            WritePerformanceTest(null);

            string tape = File.ReadAllText(Path.Combine(TestDir, "MDNATEST.NC"));
            string id = MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.UniqueID);
            // The unique ID is eight uppercase letters, and it appears in the DPRNT line and in
            // the header comment of the tape.
            Assert.Matches("^[A-Z]{8}$", id);
            Assert.Contains("#100=5000 ", tape);
            Assert.Contains("DPRNT[UNIQUEID*" + id + "]", tape);
            Assert.Contains("(MACHINE TOOL Mill1  UNIQUE ID " + id + ")", tape);
            Assert.DoesNotContain("<", tape);
            Assert.True(File.Exists(ControllerTemplateUtils.InstructionHtmlPath()));
            Assert.True(File.Exists(Path.Combine(MachineDir, ControllerTemplateUtils.TemplateFileName)));

            // the configuration kept beside it is the one the analysis reloads
            XmlDocument config = new XmlDocument();
            config.Load(Path.Combine(MachineDir, "config.xml"));
            Assert.Equal(id, XmlNodeUtils.GetChildXmlNodeText(config.DocumentElement, "UniqueID"));

            // a second test with an id (and a new unique ID) leaves the first one's tape file
            Assert.True(ControllerTemplateUtils.WriteTapeFiles("R2"));
            string id2 = MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.UniqueID);
            Assert.Contains("DPRNT[UNIQUEID*" + id2 + "]", File.ReadAllText(Path.Combine(TestDir, "MDNATEST_R2.NC")));
            Assert.Equal(tape, File.ReadAllText(Path.Combine(TestDir, "MDNATEST.NC")));
        }

        [Fact]
        public void AnalysePerformanceFindsTheLimitsAndDebugReport()
        {
            WritePerformanceTest(null);
            // The results carry the configuration's own unique ID so the ID check passes.
            // NewDocument then clears the configuration in memory, so the analysis has to reload
            // config.xml from MachineDir.
            WriteResults(MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.UniqueID));
            MachineConfigurationIO.NewDocument();

            Test2Analysis.AnalyseTest2ResultsFile(MachineDir);

            Assert.Equal(Test2AnalysisStatus.OK, Test2AnalysisResults.Status);
            // acceleration from the radius 5 circle, jerk from the radius 2 one (the largest rectangle)
            foreach (MachineConfigParameter p in new[] { MachineConfigParameter.MaximumAccelerationXY, MachineConfigParameter.MaximumAccelerationYZ, MachineConfigParameter.MaximumAccelerationZX })
            {
                // The precision argument rounds both values to that many decimals before
                // comparing.
                Assert.Equal(1306.81, ConfigValue(p), 1);
            }
            Assert.Equal(132041.8, ConfigValue(MachineConfigParameter.MaximumJerkZX), 0);
            Assert.Equal(0.01, ConfigValue(MachineConfigParameter.MinimumTimePerPoint), 4);
            // 0.5 is the smallest circle radius in the results.
            Assert.Equal(0.5, ConfigValue(MachineConfigParameter.MinimumTestedRadius), 6);
            Assert.Equal("true", MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.UseArcs));
            Assert.True(Test2Analysis.ValidateAnalysis());

            // CHECK_VALUE / CHECK_NO_ERROR pass silently
            Test2AnalysisResults.CheckExtractedValue("Maximum acceleration XY", 1, "1306.8 mm/s");
            Test2AnalysisResults.CheckError("slower", true);

            string debug = Test2AnalysisDebug.Text;
            Assert.Contains("Circle limit results - plane XY", debug);
            Assert.Contains("Limiting: 0.01 0.01", debug);
        }

        [Fact]
        public void SaveMtdWritesTheMachineDnaIntoACopyWithItsData()
        {
            // The .mtd has two parts whose data files are both named table.dmt but live in
            // different folders.
            string old_mtd = Path.Combine(m_dir, "mill.mtd");
            Directory.CreateDirectory(Path.Combine(m_dir, "data"));
            File.WriteAllText(Path.Combine(m_dir, "data", "table.dmt"), "solid");
            Directory.CreateDirectory(Path.Combine(m_dir, "data", "rotary"));
            File.WriteAllText(Path.Combine(m_dir, "data", "rotary", "table.dmt"), "rotary solid");
            File.WriteAllText(old_mtd,
                "<?xml version=\"1.0\"?>\n<machine xmlns=\"x-schema:PowermillMachineTool\">\n" +
                "  <head_attach_point PART=\"head\" X=\"0\" Y=\"0\" Z=\"100\" />\n" +
                "  <machine_part NAME=\"table\">\n    <path FILE=\"data/table.dmt\" />\n  </machine_part>\n" +
                "  <machine_part NAME=\"rotary\">\n    <path FILE=\"data/rotary/table.dmt\" />\n  </machine_part>\n</machine>\n");
            WritePerformanceTest(old_mtd);
            WriteResults(MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.UniqueID));
            Test2Analysis.AnalyseTest2ResultsFile(MachineDir);

            string new_mtd = Path.Combine(m_dir, "profiled.mtd");
            // Given a new path, the .mtd is written there, and the data it points at is copied
            // into a folder named after the new file without its extension.
            Test2Analysis.ApplyToMachineTool(new_mtd);

            XmlDocument doc = new XmlDocument();
            doc.Load(new_mtd);
            // Dotted names walk nested children, so MachineDNA, Mode, MaximumAcceleration and XY
            // are each a level down.
            XmlNode dna = XmlNodeUtils.GetChildXmlNode(doc.DocumentElement, "MachineDNA");
            // Version is the plug-in's PluginVersion, 1.1.35, and TemplateIdentifier comes from
            // template 0.
            Assert.Equal("1.1.35", XmlNodeUtils.GetXmlNodeAttributeText(dna, "Version"));
            Assert.Equal("GENERIC_ISO_MACRO_B_1", XmlNodeUtils.GetXmlNodeAttributeText(dna, "TemplateIdentifier"));
            XmlNode acc = XmlNodeUtils.GetChildXmlNode(dna, "Mode.MaximumAcceleration.XY");
            Assert.Equal(1306.81, double.Parse(XmlNodeUtils.GetXmlNodeAttributeText(acc, "Value")), 1);
            Assert.Equal("1", XmlNodeUtils.GetXmlNodeAttributeText(acc, "Valid"));
            Assert.Equal("1", XmlNodeUtils.GetXmlNodeAttributeText(XmlNodeUtils.GetChildXmlNode(dna, "Mode.MachineArcs"), "Value"));
            // the data the .mtd points at is copied beside the new file
            Assert.True(File.Exists(Path.Combine(m_dir, "profiled", "table.dmt")));
            Assert.Equal("profiled/table.dmt", XmlNodeUtils.GetXmlNodeAttributeText(XmlNodeUtils.GetChildXmlNode(doc.DocumentElement, "machine_part.path"), "FILE"));
            // a second file of the same name gets its own copy
            Assert.Equal("profiled/table_1.dmt", XmlNodeUtils.GetXmlNodeAttributeText(doc.GetElementsByTagName("path")[1], "FILE"));
            Assert.Equal("rotary solid", File.ReadAllText(Path.Combine(m_dir, "profiled", "table_1.dmt")));
        }

        [Fact]
        public void SaveMtdKeepsTheValidDnaOfTheFileWhereTheTestFoundNone()
        {
            string old_mtd = Path.Combine(m_dir, "mill.mtd");
            // The old .mtd already has a valid XY acceleration of 2000 and a minimum tested radius
            // of 3.
            File.WriteAllText(old_mtd,
                "<?xml version=\"1.0\"?>\n<machine>\n  <MachineDNA Version=\"1.1.0\">\n    <Mode>\n" +
                "      <MaximumAcceleration>\n        <XY Value=\"2000\" Valid=\"1\" />\n      </MaximumAcceleration>\n" +
                "      <MinimumTestedRadius Value=\"3\" Valid=\"1\" />\n    </Mode>\n  </MachineDNA>\n</machine>\n");
            WritePerformanceTest(old_mtd);
            // no circles in the XY plane, so no common radius either
            WriteResults(2, MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.UniqueID));
            Test2Analysis.AnalyseTest2ResultsFile(MachineDir);
            Test2AnalysisResults.CheckWarning("No test results exist for circles in XY", false);

            // Applied to the same file, valid old values are kept wherever the test found nothing.
            Test2Analysis.ApplyToMachineTool(old_mtd);

            XmlDocument doc = new XmlDocument();
            doc.Load(old_mtd);
            XmlNode mode = XmlNodeUtils.GetChildXmlNode(doc.DocumentElement, "MachineDNA.Mode");
            // XY acceleration stays 2000 and the radius stays 3, because the test had no XY
            // circles and no common radius.
            Assert.Equal("2000", XmlNodeUtils.GetXmlNodeAttributeText(XmlNodeUtils.GetChildXmlNode(mode, "MaximumAcceleration.XY"), "Value"));
            Assert.Equal("3", XmlNodeUtils.GetXmlNodeAttributeText(XmlNodeUtils.GetChildXmlNode(mode, "MinimumTestedRadius"), "Value"));
            XmlNode jerk = XmlNodeUtils.GetChildXmlNode(mode, "MaximumJerk.XY");
            // XY jerk was absent from the old file and the test found none, so it is written as
            // 0.0 and marked invalid.
            Assert.Equal("0.0", XmlNodeUtils.GetXmlNodeAttributeText(jerk, "Value"));
            Assert.Equal("0", XmlNodeUtils.GetXmlNodeAttributeText(jerk, "Valid"));
            // YZ was measured, so it takes the new value, and the version is updated to the
            // plug-in's.
            Assert.Equal(1306.81, double.Parse(XmlNodeUtils.GetXmlNodeAttributeText(XmlNodeUtils.GetChildXmlNode(mode, "MaximumAcceleration.YZ"), "Value")), 1);
            Assert.Equal("1.1.35", XmlNodeUtils.GetXmlNodeAttributeText(XmlNodeUtils.GetChildXmlNode(doc.DocumentElement, "MachineDNA"), "Version"));
        }

        [Fact]
        public void LimitFinderRejectsARectangleThatHoldsAFailedCircle()
        {
            // The arguments are acceleration, jerk, radius and feedrate result. The circle that
            // reached its feedrate is not used as a limit.
            CircleTestResult p = new CircleTestResult(1000, 100000, 0.5, CircleTestFeedrate.BelowTargetFeedrate, 5);
            CircleTestResult q = new CircleTestResult(3000, 20000, 0.5, CircleTestFeedrate.BelowTargetFeedrate, 5);
            CircleTestResult r = new CircleTestResult(500, 10000, 0.5, CircleTestFeedrate.BelowTargetFeedrate, 5);
            CircleTestResult reached = new CircleTestResult(9000, 900000, 0.5, CircleTestFeedrate.AchievedTargetFeedrate, 5);
            CircleTestResult acc, jerk;

            // q's acceleration with p's jerk is the largest product, but r failed inside it
            Assert.True(LimitFinder.FindLimits(new List<CircleTestResult> { p, q, r, reached }, out acc, out jerk));
            // q's acceleration of 3000 with p's jerk of 100000 gives the largest product, but r's
            // 500 and 10000 lie below both, so that pair is refused. The result pairs r's
            // acceleration of 500 with p's jerk of 100000.
            Assert.Same(r, acc);
            Assert.Same(p, jerk);

            // one circle short of its feedrate is no pair
            Assert.False(LimitFinder.FindLimits(new List<CircleTestResult> { p, reached }, out acc, out jerk));
            Assert.Null(acc);
        }

        [Fact]
        public void SpreadOverHalfTheLimitIsPoor()
        {
            // With a limit of 10, the values 9 and 13 stay within 30 percent.
            Assert.Equal(SpreadAnalysis.SpreadStatus.OK, new SpreadAnalysis(10, new List<double> { 9, 13 }).Status);
            SpreadAnalysis poor = new SpreadAnalysis(10, new List<double> { 9, 16 });
            Assert.Equal(SpreadAnalysis.SpreadStatus.Poor, poor.Status);
            // 16 lies 6 above the limit of 10, which is 60 percent, over half, so the spread is
            // Poor.
            Assert.Equal("60", poor.SpreadPercentage);
            // A single value gives SinglePoint, and a null limit gives NoLimit whatever the
            // values.
            Assert.Equal(SpreadAnalysis.SpreadStatus.SinglePoint, new SpreadAnalysis(10, new List<double> { 16 }).Status);
            Assert.Equal(SpreadAnalysis.SpreadStatus.NoLimit, new SpreadAnalysis(null, new List<double> { 9, 16 }).Status);
        }

        [Fact]
        public void UnitsChangedInTheHostSwitchesTheShownUnits()
        {
            HostedPlugin plugin = HostedPlugin.Connect();
            GuiUtils.Initialise();
            // The event reaches ProcessEvent through the EventSink set in Connect. 25.4 mm is then
            // shown as 1 inch.
            plugin.Services.RaiseHostEvent("UnitsChanged", "Units", "inch");
            try
            {
                Assert.Equal("1 in", GuiUtils.FormattedConvertFromMM(25.4));
            }
            finally
            {
                // The plug-in is shared, so it is switched back to mm even when the assert fails,
                // and other tests keep metric output.
                plugin.Services.RaiseHostEvent("UnitsChanged", "Units", "mm");
            }
            Assert.Equal("25.4 mm", GuiUtils.FormattedConvertFromMM(25.4));
        }

        [Fact]
        public void AnalysisErrorsStopTheExportAndFailScriptedChecks()
        {
            // a machine tool directory without its configuration
            Test2Analysis.AnalyseTest2ResultsFile(m_dir);
            Test2AnalysisResults.CheckError("doesn't contain the configuration file", false);

            // no results file yet
            WritePerformanceTest(null);
            // The test is written, but no MDNARES.TXT exists yet.
            Test2Analysis.AnalyseTest2ResultsFile(MachineDir);
            Test2AnalysisResults.CheckError("doesn't contain the results file", false);

            // results of another test, with a line that is no number
            WriteResults("ABCDEFGH", "POINTS 10 100 fast 0 1");
            Test2Analysis.AnalyseTest2ResultsFile(MachineDir);
            Assert.Equal(Test2AnalysisStatus.Error, Test2AnalysisResults.Status);
            Test2AnalysisResults.CheckError("different Unique ID", false);
            Test2AnalysisResults.CheckError("argument is not a number", false);
            // When the analysis has errors, applying it writes no .mtd file.
            Test2Analysis.ApplyToMachineTool(Path.Combine(m_dir, "bad.mtd"));
            Assert.False(File.Exists(Path.Combine(m_dir, "bad.mtd")));

            // CHECK_WARNING of a warning that is not there fails the script
            Exception e = Assert.ThrowsAny<Exception>(() => Test2AnalysisResults.CheckWarning("unfeasibly large", false));
            Assert.Contains("Plugin test failure", e.Message);
        }
    }
}
