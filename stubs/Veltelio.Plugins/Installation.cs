// Stand-in for the maker's plug-in framework (Veltelio.Plugins.Installation): not the real SDK.
// Registers a plug-in with the host's plug-in manager by writing its assembly path under the
// plug-in GUID in the current user's registry (file-backed under Mono).
using System;
using Microsoft.Win32;

namespace Veltelio.Plugins.Installation
{
    public static class InstallationUtils
    {
        /// <summary>The key under HKEY_CURRENT_USER that holds one subkey per installed plug-in.</summary>
        public const string PluginsKey = @"Software\Veltelio\Plugins";

        public static void Install(string plugin_guid, string assembly_path)
        {
            using (RegistryKey key = Registry.CurrentUser.CreateSubKey(PluginKey(new Guid(plugin_guid))))
            {
                key.SetValue("Path", assembly_path);
            }
        }

        public static void Uninstall(string plugin_guid, string assembly_path)
        {
            string sub = PluginKey(new Guid(plugin_guid));
            using (RegistryKey key = Registry.CurrentUser.OpenSubKey(sub))
            {
                if (key == null) return;
                // Only the registration made from this assembly is removed.
                string registered = key.GetValue("Path") as string;
                if (registered != null && !string.Equals(registered, assembly_path, StringComparison.OrdinalIgnoreCase)) return;
            }
            Registry.CurrentUser.DeleteSubKeyTree(sub, false);
        }

        /// <summary>The assembly path registered for the plug-in, or null when it is not installed.</summary>
        internal static string InstalledAssemblyPath(Guid plugin_guid)
        {
            using (RegistryKey key = Registry.CurrentUser.OpenSubKey(PluginKey(plugin_guid)))
            {
                return key == null ? null : key.GetValue("Path") as string;
            }
        }

        /// <summary>The plug-in's subkey: its GUID in braces, upper case, under PluginsKey.</summary>
        private static string PluginKey(Guid plugin_guid)
        {
            return PluginsKey + "\\" + plugin_guid.ToString("B").ToUpperInvariant();
        }
    }
}
