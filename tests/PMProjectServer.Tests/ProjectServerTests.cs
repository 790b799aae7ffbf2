/*
 * Runs end-to-end checks of the project server's queue. Each test writes project folders whose
 * project.txt lists toolpaths and their state, queues them through MainViewModel as the command
 * line would, waits on its Processing task, then reads back the status, the automation log and the
 * rewritten project.txt. The constructor resets the shared Settings.Default values and the
 * language before each test, because a value saved by one test would otherwise reach the next.
 * Dispose deletes the test's folder.
 */
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Threading;
using PMProjectServer.Localisation;
using PMProjectServer.Properties;
using PMProjectServer.ViewModels;
using Xunit;

// Runs the server's queue as its App does (MainViewModel.Start with the command line of
// ProjectServerInterface.queue_project, AutoProcess set) on project folders made for each test,
// against the automation stand-in, which logs each command to automation.log in the project.
public class ProjectServerTests : IDisposable
{
    /// <summary>
    /// xUnit makes a new instance for each test, so each test gets its own GUID-named folder.
    /// </summary>
    private readonly string folder = Path.Combine(Path.GetTempPath(), "pmserver-" + Guid.NewGuid().ToString("N"));

    public ProjectServerTests()
    {
        Directory.CreateDirectory(folder);
        // Projects holds the queue that is left unprocessed; clearing it keeps a project that
        // failed in an earlier test out of this run.
        Settings.Default.Projects = "";
        Settings.Default.DefaultMacro = "";
        Settings.Default.MacrosDirectory = "";
        Settings.Default._ValidationType = "DEFAULT";
        Settings.Default.ValidationMacro = "";
        Settings.Default.AutoProcess = true;
        Settings.Default.Timeout = 1;
        // The invariant culture gives the untranslated status texts that the asserts compare with.
        TranslationManager.Instance().CurrentLanguage = CultureInfo.InvariantCulture;
    }

    public void Dispose()
    {
        Directory.Delete(folder, true);
    }

    private string MakeProject(string name, params string[] lines)
    {
        string dir = Path.Combine(folder, name);
        Directory.CreateDirectory(dir);
        // Lines take the form "name: flags", with words such as calculated, gouges and collisions
        // as the flags, as the tests below use them.
        File.WriteAllLines(Path.Combine(dir, "project.txt"), lines);
        return dir;
    }

    private string MakeFile(string name, params string[] lines)
    {
        string file = Path.Combine(folder, name);
        File.WriteAllLines(file, lines);
        return file;
    }

    private static QueuedProject Run(params string[] args)
    {
        var main = new MainViewModel();
        main.Start(args);
        // Waiting on Processing blocks until the run ends, so the status and the log are final
        // when they are read.
        main.Processing.Wait();
        return main.Projects.Last();
    }

    private static string[] Log(string project) => File.ReadAllLines(Path.Combine(project, "automation.log"));

    [Fact]
    public void QueuedWithMacro_RunsMacroValidatesSavesAndQuits()
    {
        string project = MakeProject("withmacro", "Rough:", "Finish:");
        // The space in the macro name checks that the path is quoted in the MACRO command.
        string macro = MakeFile("calc all.mac", "ACTIVATE TOOLPATH \"Rough\"", "EDIT TOOLPATH ; CALCULATE",
                                "ACTIVATE TOOLPATH \"Finish\"", "EDIT TOOLPATH ; CALCULATE");

        QueuedProject result = Run("/proj=" + project, "/macro=" + macro);

        Assert.Equal("Processed", result.Status);
        string[] log = Log(project);
        // After the first three log lines come the load and then the macro, in that order.
        Assert.Equal(new[] { "LOAD PROJECT \"" + project + "\"", "MACRO \"" + macro + "\"" }, log.Skip(3).Take(2));
        // With a macro given, the per-toolpath THICKNESS recalculation is not issued.
        Assert.DoesNotContain(log, l => l.Contains("THICKNESS"));
        // Default validation then runs gouge and collision detection, starting with Rough.
        Assert.Equal(new[] { "PROJECT INITIALISE", "DETECT GOUGES \"Rough\"", "DETECT COLLISIONS \"Rough\"" }, log.Skip(9).Take(3));
        Assert.Equal(new[] { "PROJECT SAVE", "QUIT" }, log.Skip(log.Length - 2));
        Assert.Equal(new[] { "Rough: calculated", "Finish: calculated" }, File.ReadAllLines(Path.Combine(project, "project.txt")));
        // A processed project is removed from the saved queue.
        Assert.Equal("", Settings.Default.Projects);
    }

    [Fact]
    public void QueuedWithoutMacro_RecalculatesEachToolpath()
    {
        string project = MakeProject("nomacro", "Rough:", "Finish: calculated");

        QueuedProject result = Run("/proj=" + project);

        Assert.Equal("Processed", result.Status);
        string log = File.ReadAllText(Path.Combine(project, "automation.log"));
        Assert.DoesNotContain("MACRO", log);
        foreach (string toolpath in new[] { "Rough", "Finish" })
            Assert.Contains(string.Join(Environment.NewLine, "ACTIVATE TOOLPATH \"" + toolpath + "\"", "EDIT TOOLPATH THICKNESS LIST UPDATE\r 7 NEW",
                                        "EDIT TOOLPATH ; THICKNESS SELECT", "EDIT TOOLPATH ; CALCULATE"), log);
        // Finish was already calculated but is recalculated as well.
        Assert.Equal(new[] { "Rough: calculated", "Finish: calculated" }, File.ReadAllLines(Path.Combine(project, "project.txt")));
    }

    [Fact]
    public void DefaultValidation_FailsOnUncalculatedToolpath_AfterSaveAndQuit()
    {
        string project = MakeProject("uncalculated", "Rough: calculated", "Finish:");
        string macro = MakeFile("nothing.mac", "// does nothing");

        QueuedProject result = Run("/proj=" + project, "/macro=" + macro);

        // The status is the word Failed, a colon and the reason.
        Assert.Equal("Failed: Toolpath not calculated", result.Status);
        Assert.False(result.Processed);
        // The project is saved and the host quit even though validation failed.
        Assert.Equal(new[] { "PROJECT SAVE", "QUIT" }, Log(project).Skip(Log(project).Length - 2));
        // The failed project stays in the saved queue for a later run.
        Assert.Contains(project, Settings.Default.Projects);
    }

    [Fact]
    public void DefaultValidation_ReportsGougesAndAnEmptyProject()
    {
        string gouging = MakeProject("gouges", "Rough: calculated gouges collisions");
        // With both gouges and collisions flagged, the gouge failure is the one reported.
        Assert.Equal("Failed: Tool gouges detected", Run("/proj=" + gouging).Status);

        string empty = MakeProject("empty", "# no toolpaths");
        Assert.Equal("Failed: No toolpaths to calculate", Run("/proj=" + empty).Status);
        // For a project with no toolpaths, no QUIT is logged.
        Assert.DoesNotContain("QUIT", Log(empty));
    }

    [Fact]
    public void MacroValidation_FailsWhenTheMacroSetsACheckToZero()
    {
        string project = MakeProject("macrocheck", "Rough: calculated");
        // Save writes the options to Settings.Default, which the next MainViewModel reads.
        var options = new OptionsFormViewModel();
        options.ValidationType = "MACRO";
        // CalcCheck is 1 and SafeCheck is 0, so the calculation check passes and the safety check
        // fails.
        options.ValidationMacro = MakeFile("validate.mac", "$project.CalcCheck = 1", "$project.SafeCheck = 0");
        options.Save();

        QueuedProject result = Run("/proj=" + project);

        Assert.Equal("Failed: Failed safety check", result.Status);
        // The server reads each check by sending a PRINT of the variable.
        Assert.Contains("PRINT $project.CalcCheck", Log(project));
        // With macro validation chosen, the default gouge and collision detection does not run.
        Assert.DoesNotContain(Log(project), l => l.StartsWith("DETECT"));
    }

    [Fact]
    public void DefaultMacroOfTheOptions_IsUsedWhenNoneIsQueued()
    {
        string macros = Path.Combine(folder, "macros");
        Directory.CreateDirectory(macros);
        File.WriteAllLines(Path.Combine(macros, "calc.mac"), new[] { "ACTIVATE TOOLPATH \"Rough\"", "EDIT TOOLPATH ; CALCULATE" });
        var options = new OptionsFormViewModel { MacrosDirectory = macros };
        // Setting MacrosDirectory fills Macros with the names of the macro files found there,
        // without their folder.
        Assert.Equal(new[] { "calc.mac" }, options.Macros);
        options.DefaultMacro = "calc.mac";
        options.Save();
        string project = MakeProject("defaultmacro", "Rough:");

        Assert.Equal("Processed", Run("/proj=" + project).Status);
        // The stored name is joined to MacrosDirectory to form the full path in the MACRO command.
        Assert.Contains("MACRO \"" + Path.Combine(macros, "calc.mac") + "\"", Log(project));
    }

    [Fact]
    public void ProjectQueuedDuringARun_IsProcessedInThatRun()
    {
        string first = MakeProject("first", "Rough:");
        string second = MakeProject("second", "Rough:");
        var main = new MainViewModel();
        main.Start(new[] { "/proj=" + first });
        // Waits until the first project has left the Queued state, so the second is queued while
        // the run is in progress.
        SpinWait.SpinUntil(() => main.Projects[0].Status != "Queued");
        main.Queue(second, null);
        main.Processing.Wait();

        Assert.Equal(new[] { "Processed", "Processed" }, main.Projects.Select(p => p.Status));
        // Both are processed by the same Processing task, and the saved queue ends empty.
        Assert.Equal("", Settings.Default.Projects);
    }

    [Fact]
    public void ProjectThatCannotBeLoaded_IsReportedAndStaysQueued()
    {
        string missing = Path.Combine(folder, "no such project");

        QueuedProject result = Run("/proj=" + missing);

        Assert.Equal("Failed: Cannot load project " + missing, result.Status);
        // A fresh view model reloads the queue from the settings, where the failed project was
        // kept.
        var reloaded = new MainViewModel();
        Assert.Equal(missing, reloaded.Projects.Single().Path);
    }

    [Fact]
    public void Statuses_AreTranslatedFromTheLanguageFile()
    {
        string languages = Path.Combine(folder, "Languages");
        Directory.CreateDirectory(languages);
        // Each Translation maps an English Source text to its translated Text.
        File.WriteAllText(Path.Combine(languages, "de.xml"),
            "<Translations><Translation><Source>Failed</Source><Text>Fehlgeschlagen</Text></Translation>" +
            "<Translation><Source>No toolpaths to calculate</Source><Text>Keine Werkzeugwege</Text></Translation></Translations>");
        var manager = TranslationManager.Instance();
        manager.LanguagesDirectory = languages;
        int changed = 0;
        manager.LanguageChanged += (s, e) => changed++;
        // For de-DE the manager uses de.xml, and this one change raises LanguageChanged exactly
        // once.
        manager.CurrentLanguage = new CultureInfo("de-DE");

        string empty = MakeProject("empty", "");
        // The word Failed and the reason are translated separately, then joined with a colon.
        Assert.Equal("Fehlgeschlagen: Keine Werkzeugwege", Run("/proj=" + empty).Status);
        Assert.Equal(1, changed);
    }
}
