/*
 * Locates an external project server through the registry and starts it to queue a project. RegKey
 * searches a fixed list of subkeys under HKLM, ExePath reads the executable path from whichever
 * key it finds, and queue_project builds a quoted /proj argument and an optional /macro argument
 * before starting that executable. Installed only reports whether a key was found. Each call reads
 * the registry again.
 */
using Microsoft.Win32;
using System;
using System.Diagnostics;
using System.Windows;

namespace Veltelio.ElectrodeWizardPlugin
{
    class ProjectServerInterface
    {
        public static bool Installed
        {
            get
            {
                return RegKey != null;
            }
        }
        public static void queue_project(string project_path, string macro)
        {
            string exePath = ExePath;
            // When no key or no ExePath value exists, the call returns silently without starting
            // anything or telling the user.
            if (exePath != null)
            {
                string arguments = string.Format("\"/proj={0}\"", EscapeArgument(project_path));
                if (!string.IsNullOrWhiteSpace(macro))
                {
                    arguments += string.Format(" \"/macro={0}\"", EscapeArgument(macro));
                }
                try
                {
                    Process.Start(exePath, arguments);
                }
                catch (Exception ex)
                {
                    // Any exception from starting the process is shown in a message box and not
                    // rethrown.
                    MessageBox.Show(string.Format("Error invoking command <{0} {1}>: {2}", exePath, arguments, ex.Message));
                }
            }
        }

        // Keep a value inside its quoted argument: drop quotes and double trailing backslashes.
        private static string EscapeArgument(string value)
        {
            if (value == null)
            {
                return null;
            }
            string escaped = value.Replace("\"", string.Empty);
            // Counts the backslashes at the end: for C:\jobs\ this is 1, giving C:\jobs\\, so the
            // closing quote added by the caller is not read as escaped.
            int trailing = escaped.Length - escaped.TrimEnd('\\').Length;
            return escaped + new string('\\', trailing);
        }

        private static RegistryKey RegKey
        {
            get
            {
                string[] identifiers = new string[] { @"SOFTWARE\Autodesk\Exec\PowerMILLProjectServer", // hklm 32bit? - new 2016
                                                      @"SOFTWARE\Veltelio\Exec\PowerMILLProjectServer", // hklm 32bit? - older
                                                      @"SOFTWARE\Veltelio\PowerMILL Project Server"     // hklm 64bit  - older
                                                    };
                RegistryKey localMachine = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Default);
                RegistryKey localMachine32 = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32);
                // The search order is the first identifier in the default view, then in the 32-bit
                // view, then the second identifier in both views, then the third in the default
                // view only; the first match wins.
                RegistryKey regKey = localMachine.OpenSubKey(identifiers[0]);
                if (regKey == null)
                    regKey = localMachine32.OpenSubKey(identifiers[0]);
                if (regKey == null)
                {
                    regKey = localMachine.OpenSubKey(identifiers[1]);
                    if (regKey == null)
                        regKey = localMachine32.OpenSubKey(identifiers[1]);
                    if (regKey == null)
                        regKey = localMachine.OpenSubKey(identifiers[2]);
                }
                return regKey;
            }
        }

        private static string ExePath
        {
            get
            {
                RegistryKey key = RegKey;
                if (key == null)
                {
                    return null;
                }
                // A missing value gives null, which makes queue_project do nothing.
                Object oValue = key.GetValue("ExePath");
                if (oValue == null)
                {
                    return null;
                }
                return oValue.ToString();
            }
        }
    }
}
