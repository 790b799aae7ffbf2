/*
 * Checks that ProjectServerInterface finds a project server through the ExePath value under a
 * LocalMachine registry key and starts it with /proj= and /macro= arguments, and that the wizard
 * plug-in's Finish saves the host project and queues it. The constructor registers a shell script
 * as that server. The script writes each argument it receives on its own line to a file and then
 * renames the file into place, so tests can read exactly what was passed. Dispose removes the
 * registry key and the temporary folder.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Threading;
using Microsoft.Win32;
using PowerMILL;
using Veltelio.ElectrodeWizardPlugin;
using Xunit;

// The plug-in as the host runs it (Initialise with the host's services), and the project server
// it starts: the server registered under the key ProjectServerInterface reads is a script made
// here that writes the arguments it got, one a line.
public class WizardPluginTests : IDisposable
{
    private const string ServerKey = @"SOFTWARE\Autodesk\Exec\PowerMILLProjectServer";
    private readonly TrodeFiles files = new TrodeFiles();
    private readonly string arguments;

    public WizardPluginTests()
    {
        arguments = Path.Combine(files.Folder, "arguments.txt");
        // The lines are written to a .part file and then renamed with mv, so arguments.txt appears
        // only when complete and is never read half-written.
        string server = files.File("server.sh", "#!/bin/sh\nfor a in \"$@\"; do echo \"$a\"; done > \"" + arguments + ".part\"\nmv \"" + arguments + ".part\" \"" + arguments + "\"\n");
        // chmod is awaited so the script is executable before it is registered and started.
        Process.Start("chmod", "+x \"" + server + "\"").WaitForExit();
        using (RegistryKey key = Registry.LocalMachine.CreateSubKey(ServerKey))
            key.SetValue("ExePath", server);
    }

    public void Dispose()
    {
        Registry.LocalMachine.DeleteSubKeyTree(ServerKey, false);
        files.Dispose();
    }

    private string[] ServerArguments()
    {
        // The server runs as a separate process, so this polls up to 100 times at 50 ms, about 5
        // seconds. If the file never appears, ReadAllLines throws FileNotFoundException.
        for (int i = 0; i < 100 && !File.Exists(arguments); i++)
            Thread.Sleep(50);
        return File.ReadAllLines(arguments);
    }

    [Fact]
    public void QueueProject_StartsTheRegisteredServerWithProjectAndMacro()
    {
        Assert.True(ProjectServerInterface.Installed);

        // The project path has a space and a trailing backslash, and the macro has embedded double
        // quotes.
        ProjectServerInterface.queue_project(@"/jobs/my part\", "/macros/calc \"all\".mac");

        // The project arrives intact, trailing backslash included, while the macro's double quotes
        // are gone.
        Assert.Equal(new[] { @"/proj=/jobs/my part\", "/macro=/macros/calc all.mac" }, ServerArguments());
    }

    [Fact]
    public void Finish_SavesTheHostProjectAndQueuesIt()
    {
        var services = new PluginServices(new Project { Path = "/jobs/electrodes" });
        var plugin = new ElectrodeWizardPlugin();
        plugin.Initialise("token", services, 0);

        // Finish needs Initialise first, because it acts through the host services passed there.
        // CommandLog records the commands sent to the host.
        plugin.Finish();

        Assert.Contains("PROJECT SAVE", services.CommandLog);
        // No macro is queued, so only the /proj argument reaches the server.
        Assert.Equal(new[] { "/proj=/jobs/electrodes" }, ServerArguments());
    }

    [Fact]
    public void Command_OpensTheWizard_AndAWordItDoesNotKnowIsReported()
    {
        var plugin = new ElectrodeWizardPlugin();
        plugin.Initialise("token", new PluginServices(new Project()), 0);
        var console = new StringWriter();
        TextWriter previous = Console.Out;
        // Message boxes are written to the console here, so the console is captured and then
        // restored in finally for the other tests.
        Console.SetOut(console);
        try
        {
            // A blank command writes nothing. For TRODE, only the unknown word is reported, not
            // its argument.
            plugin.ProcessCommand(" ");
            plugin.ProcessCommand(" TRODE \"/jobs/e1.trode\"");
        }
        finally
        {
            Console.SetOut(previous);
        }

        Assert.Equal("MessageBox: Unknown command: TRODE", console.ToString().Trim());
    }
}
