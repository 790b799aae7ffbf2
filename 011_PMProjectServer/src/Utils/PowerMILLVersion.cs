/*
 * Finds the installed application's version in the local-machine registry. ApplicationCLSID reads
 * the class ID registered for the application's COM ProgID, and ApplicationPath turns it into the
 * LocalServer32 executable path. ApplicationVersion then scans the version subkeys under two
 * vendor paths for one whose ExecutablePath names the same file. It searches the OS-native
 * registry view first and the 32-bit view second. Values from the matching key are built into a
 * Version, which is null when no key matches.
 */
using Microsoft.Win32;
using System;
using System.IO;

namespace PMProjectServer.Utils
{
    class PowerMILLVersion
    {
        public static Version ApplicationVersion()
        {
            Version? res = null;
            RegistryKey? rgkIKey = null;

            // Both sides of the path comparison go through FileInfo.FullName, so different
            // spellings of the same absolute path compare equal.
            string? strAppPath = ApplicationPath();
            if (strAppPath != null)
            {
                FileInfo fiAppFile = new FileInfo(strAppPath);

                RegistryKey? scKeys = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, Environment.Is64BitOperatingSystem ? RegistryView.Registry64 : RegistryView.Registry32);
                if (scKeys != null)
                {
                    // Check both 2018 and earlier versions.
                    RegistryKey? adKeys = scKeys.OpenSubKey("SOFTWARE\\Autodesk\\PowerMill");
                    // The second vendor path is read only when the first subkey is absent, not
                    // when the first one holds no match.
                    if (adKeys == null)
                        adKeys = scKeys.OpenSubKey("SOFTWARE\\Veltelio\\PowerMILL");

                    if (adKeys != null)
                    {
                        foreach (string strSVer in adKeys.GetSubKeyNames())
                        {
                            RegistryKey rgkKey = adKeys.OpenSubKey(strSVer);
                            string? strPath = (string?)rgkKey.GetValue("ExecutablePath");
                            // This match ignores case, while the 32-bit search below uses plain ==
                            // and is case-sensitive.
                            if (strPath != null && string.Equals(new FileInfo(strPath).FullName, fiAppFile.FullName, StringComparison.OrdinalIgnoreCase))
                            {
                                rgkIKey = rgkKey;
                                break;
                            }
                        }
                    }
                }

                // 32-bit versions are stored in a 32-bit location.
                if (rgkIKey == null)
                {
                    // On a 32-bit OS this searches the same view a second time.
                    scKeys = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32);
                    if (scKeys != null)
                    {
                        RegistryKey? adKeys = scKeys.OpenSubKey("SOFTWARE\\Autodesk\\PowerMill");
                        if (adKeys == null)
                            adKeys = scKeys.OpenSubKey("SOFTWARE\\Veltelio\\PowerMILL");

                        if (adKeys != null)
                        {
                            foreach (string strSVer in adKeys.GetSubKeyNames())
                            {
                                RegistryKey rgkKey = adKeys.OpenSubKey(strSVer);
                                string? strPath = (string?)rgkKey.GetValue("ExecutablePath");
                                if (strPath != null && new FileInfo(strPath).FullName == fiAppFile.FullName)
                                {
                                    rgkIKey = rgkKey;
                                    break;
                                }
                            }
                        }
                    }
                }

                if (rgkIKey != null)
                {
                    int nVerName;
                    // A missing or non-numeric "Version Name" leaves the result null.
                    if (int.TryParse((string)rgkIKey.GetValue("Version Name"), out nVerName))
                    {
                        // Names below 2018 use the "Version Number" value as the whole version.
                        // From 2018 on, the name becomes the major part.
                        if (nVerName < 2018)
                        {
                            string? strVerName = (string?)rgkIKey.GetValue("Version Number");
                            if (strVerName != null)
                                res = new Version(strVerName);
                        }
                        else
                        {
                            // Example: a name of "2020" with a Version of "20.1.3" gives 2020.1.3.
                            // A malformed string makes new Version throw, and that exception
                            // reaches the caller.
                            string? strVerName = (string?)rgkIKey.GetValue("Version");
                            if (strVerName != null)
                            {
                                Version temp = new Version(strVerName);
                                res = new Version(nVerName, temp.Minor, temp.Build);    // Construct version with PowerMILL version + Version file minor/build.
                            }
                        }
                    }
                }
            }

            // The null-forgiving operator hides a null result, which Project passes straight to
            // PMAutomation.
            return res!;
        }

        public static string? ApplicationPath()
        {
            string? strRes = null;

            string? strAppCLSID = ApplicationCLSID();
            if (strAppCLSID != null)
            {
                // Always reads the 64-bit view of the classes root, whatever the OS.
                RegistryKey rgkCLSIDs = RegistryKey.OpenBaseKey(RegistryHive.ClassesRoot, RegistryView.Registry64);
                string strSubKey = string.Format("CLSID\\{0}\\LocalServer32", strAppCLSID);
                RegistryKey? rgkAppInfo = rgkCLSIDs.OpenSubKey(strSubKey);
                if (rgkAppInfo != null)
                {
                    // Get executable path (without quotes)
                    strRes = (string?)rgkAppInfo.GetValue(null!);
                    if (strRes != null)
                        strRes = strRes.Trim(new Char[] { '"' });
                }
            }

            return strRes;
        }

        private static string? ApplicationCLSID()
        {
            string? res = null;

            // The CLSID is the default value of the ProgID's CLSID subkey, read in the default
            // view. A missing subkey gives null.
            RegistryKey? rgkCLSIDInfo = RegistryKey.OpenBaseKey(RegistryHive.ClassesRoot, RegistryView.Default).OpenSubKey("PowerMILL.Application\\CLSID");
            if (rgkCLSIDInfo != null)
            {
                res = (string?)rgkCLSIDInfo.GetValue(null!);
            }

            return res!;
        }
    }
}
