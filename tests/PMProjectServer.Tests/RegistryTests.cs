/*
 * Writes registry keys for the host's COM class and its version, and for the help configuration
 * folder, then checks what the server makes of them. The connect test registers a ProgID whose
 * CLSID points to an executable, along with a version key naming that same executable, and expects
 * the first automation.log line to carry the version. The help test shows the fallback from a
 * localised copy under the registered ConfigDir to the copy beside the program. Dispose removes
 * each key that the tests create.
 */
using System;
using System.Globalization;
using System.IO;
using Microsoft.Win32;
using PMProjectServer.Help;
using PMProjectServer.ViewModels;
using Xunit;

// The server's registry look-ups (Mono keeps the registry under /etc/mono/registry): the host's
// version handed to the automation library, and the localised help document.
public class RegistryTests : IDisposable
{
    private readonly string folder = Path.Combine(Path.GetTempPath(), "pmserver-reg-" + Guid.NewGuid().ToString("N"));
    /// <summary>
    /// The CLSID registered under the ProgID and removed again in Dispose.
    /// </summary>
    private const string Clsid = "{0A1B2C3D-0000-4000-8000-00000000ABCD}";

    public RegistryTests()
    {
        Directory.CreateDirectory(folder);
    }

    public void Dispose()
    {
        // false makes each delete quiet when the key is absent, so the cleanup works whichever
        // test ran.
        Registry.ClassesRoot.DeleteSubKeyTree("PowerMILL.Application", false);
        Registry.ClassesRoot.DeleteSubKeyTree(@"CLSID\" + Clsid, false);
        Registry.LocalMachine.DeleteSubKeyTree(@"SOFTWARE\Autodesk\PowerMill", false);
        Registry.LocalMachine.DeleteSubKeyTree(@"SOFTWARE\Autodesk\PowerMill Project Server", false);
        Directory.Delete(folder, true);
    }

    private static void Set(RegistryKey root, string key, string name, string value)
    {
        // CreateSubKey opens the key or creates it along with any missing parents; an empty name
        // sets the key's default value.
        using (RegistryKey k = root.CreateSubKey(key))
            k.SetValue(name, value);
    }

    [Fact]
    public void ProcessedProject_ConnectsToTheRegisteredHostVersion()
    {
        string exe = Path.Combine(folder, "pmill.exe");
        Set(Registry.ClassesRoot, @"PowerMILL.Application\CLSID", "", Clsid);
        // The default value of LocalServer32 is the quoted executable path.
        Set(Registry.ClassesRoot, @"CLSID\" + Clsid + @"\LocalServer32", "", "\"" + exe + "\"");
        // The version key's ExecutablePath names the same file as the COM registration.
        Set(Registry.LocalMachine, @"SOFTWARE\Autodesk\PowerMill\2019", "ExecutablePath", exe);
        Set(Registry.LocalMachine, @"SOFTWARE\Autodesk\PowerMill\2019", "Version Name", "2019");
        Set(Registry.LocalMachine, @"SOFTWARE\Autodesk\PowerMill\2019", "Version", "1.2.3");
        string project = Path.Combine(folder, "project");
        Directory.CreateDirectory(project);
        File.WriteAllText(Path.Combine(project, "project.txt"), "Rough: calculated\n");
        // This class sets the settings itself, because it does not share the project tests'
        // constructor.
        PMProjectServer.Properties.Settings.Default.Projects = "";
        PMProjectServer.Properties.Settings.Default.AutoProcess = true;
        PMProjectServer.Properties.Settings.Default.DefaultMacro = "";
        PMProjectServer.Properties.Settings.Default._ValidationType = "NONE";

        var main = new MainViewModel();
        main.Start(new[] { "/proj=" + project });
        main.Processing.Wait();

        // The version in the first log line, 2019.2.3, is built from the registered Version Name
        // 2019 and Version 1.2.3.
        Assert.Equal("CONNECT UseExistingInstance version 2019.2.3", File.ReadAllLines(Path.Combine(project, "automation.log"))[0]);
    }

    [Fact]
    public void Help_IsTheLocalisedCopyUnderTheConfigFolder_ElseTheOneBesideTheProgram()
    {
        string beside = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Help", "PowerMill Project Server.pdf");
        // Without a registered ConfigDir, the path beside the program is returned.
        Assert.Equal(beside, HelpDocumentation.DocPath("PowerMill Project Server", new CultureInfo("pt-BR")));

        // ConfigDir under a subkey of the server's key points the help lookup at the temp folder.
        Set(Registry.LocalMachine, @"SOFTWARE\Autodesk\PowerMill Project Server\2027", "ConfigDir", folder);
        // pt-BR is looked up in the folder Portuguese-BRA.
        Directory.CreateDirectory(Path.Combine(folder, "Portuguese-BRA"));
        string localised = Path.Combine(folder, "Portuguese-BRA", "PowerMill Project Server.pdf");
        File.WriteAllText(localised, "");
        Assert.Equal(localised, HelpDocumentation.DocPath("PowerMill Project Server", new CultureInfo("pt-BR")));

        Directory.CreateDirectory(Path.Combine(folder, "German"));
        // de-AT uses the German folder, but with no PDF there yet the lookup falls back to the
        // copy beside the program.
        Assert.Equal(beside, HelpDocumentation.DocPath("PowerMill Project Server", new CultureInfo("de-AT")));
        File.WriteAllText(Path.Combine(folder, "German", "PowerMill Project Server.pdf"), "");
        // Once the German PDF exists, it is chosen.
        Assert.Equal(Path.Combine(folder, "German", "PowerMill Project Server.pdf"), HelpDocumentation.DocPath("PowerMill Project Server", new CultureInfo("de-AT")));
    }
}
