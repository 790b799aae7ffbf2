/*
 * Registers the plugin assembly for COM when the setup package installs it, and removes that
 * registration on uninstall. Install runs the base step, then regasm with /codebase, then adds the
 * component-category key. Uninstall runs the base step, deletes the key, then runs regasm /u. Each
 * external step is a hidden child process that LaunchProcess starts and waits for.
 */
using System;
using System.IO;
using System.Configuration.Install;
using System.ComponentModel;
using System.Diagnostics;
using System.Runtime.InteropServices;
using System.Reflection;

namespace AdditivePlugin
{
    [RunInstaller(true)]
    public partial class AdditiveInstaller : Installer
    {
        /// <summary>
        /// The CLSID whose Implemented Categories subkey receives the category GUID below.
        /// </summary>
        private static string plugin_guid = "{9F16420E-987D-4368-B427-4386F9951546}";
        private static string plugin_comp_category = "{311B0135-1826-4A8C-98DE-F313289F815E}";
        public AdditiveInstaller(): base()
        {
            InitializeComponent();
        }
        /// <summary>
        /// This override is called when your msi file runs. You typically find it in the 
        /// setup file's property as InstallerClass = true.
        /// </summary>
        /// <param name="stateSaver"></param>
        public override void Install(System.Collections.IDictionary stateSaver)
        {
            base.Install(stateSaver);

            RegAsm("/codebase");
            RegisterCOMCategory(true);
        }
        /// <summary>
        /// This override is called when the msi file is removed
        /// </summary>
        /// <param name="savedState"></param>
        public override void Uninstall(System.Collections.IDictionary savedState)
    {
        base.Uninstall(savedState);
            RegisterCOMCategory(false);
            RegAsm("/u");
        }
        /// <summary>
        /// Call regasm.exe to register the plugin
        /// </summary>
        private static void RegAsm(string parameters)
        {
            // Goes two levels up from the runtime directory so that both the Framework and
            // Framework64 folders for the same runtime version can be probed.
            var netFXPath = Path.GetFullPath(Path.Combine(RuntimeEnvironment.GetRuntimeDirectory(), @"..\.."));

            var regasmpaths = new[]
                                  {
                                      netFXPath + @"\Framework\" + RuntimeEnvironment.GetSystemVersion()  + @"\regasm.exe",
                                      netFXPath + @"\Framework64\" + RuntimeEnvironment.GetSystemVersion() + @"\regasm.exe",
                                  };

            // The DLL is expected in the same folder as the running assembly. It is quoted in the
            // command line so that spaces in the path survive.
            var assemblyLocation = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) + @"\AdditivePlugin.dll";

            // Regasm runs once for each folder that exists, so on a machine with both folders the
            // assembly is registered in both registry views.
            foreach (var regasmpath in regasmpaths)
            {
                if (!File.Exists(regasmpath))
                {
                    continue;
                }

                var cmdline = string.Format("\"{0}\" {1}", assemblyLocation, parameters);
                LaunchProcess(regasmpath, cmdline);
            }
        }

        private static void LaunchProcess(string path, string arguments)
        {
            var p = new Process { StartInfo = { CreateNoWindow = true, ErrorDialog = false, UseShellExecute = false, FileName = path, Arguments = arguments } };
            using (p)
            {
                p.Start();
                // Waiting for exit keeps the steps in sequence, so the category key is added only
                // after regasm has finished.
                p.WaitForExit();
            }
        }
        private static void RegisterCOMCategory(bool register)
        {
            var keyPath = @"HKCR\CLSID\" + plugin_guid + @"\Implemented Categories\" + plugin_comp_category;
            var systemDirectory = Environment.SystemDirectory;
            var regExe = systemDirectory + @"\reg.exe";
            var viewParams = new[] { "32", "64" };
            foreach (var viewParam in viewParams)
            {
                var paramsStr = register ? "ADD" : "DELETE";
                // When registering, this yields ADD "HKCR\CLSID\...\Implemented Categories\..."
                // /reg:32 /f, then the same command with /reg:64. The /f switch suppresses
                // reg.exe's confirmation prompt.
                paramsStr += " \"" + keyPath + "\" /reg:" + viewParam + " /f";
                LaunchProcess(regExe, paramsStr);
            }
        }
    }
}
