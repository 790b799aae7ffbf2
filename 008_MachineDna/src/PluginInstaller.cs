/*
 * Runs under the .NET installer tooling because of RunInstaller(true). On install and uninstall
 * the base installer acts first, and then the plugin GUID is registered or removed through
 * InstallationUtils against this assembly's file location.
 */
using System.Collections.Generic;
using System.Reflection;
using System.ComponentModel;
using System.Configuration.Install;
using PowerMILL;

using Veltelio.Plugins.Installation;

namespace MachineDna
{
  [RunInstaller(true)]
  public class PluginInstaller : System.Configuration.Install.Installer
  {
    private System.ComponentModel.IContainer components;

    public PluginInstaller()
    {
      InitializeComponent();
    }

    /// <summary>
    /// The same GUID as the Guid attribute on Main, here in braces; registration uses it to
    /// identify the plugin.
    /// </summary>
    private static string plugin_guid = "{C03089DB-B09A-4CBB-A6FF-85C834A5EB0A}";

    public override void Install(System.Collections.IDictionary stateSaver)
    {
      base.Install(stateSaver);

      // This points to the location of the current assembly
      string path = Assembly.GetExecutingAssembly().Location;

      InstallationUtils.Install(plugin_guid, path);
    }

    public override void Uninstall(System.Collections.IDictionary savedState)
    {
      base.Uninstall(savedState);

      // This points to the location of the current assembly
      string path = Assembly.GetExecutingAssembly().Location;

      InstallationUtils.Uninstall(plugin_guid, path);
    }

    protected override void Dispose(bool disposing)
    {
      // components comes from InitializeComponent and is disposed only on an explicit Dispose, not
      // during finalization.
      if (disposing && components != null)
      {
        components.Dispose();
      }
      base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
      components = new System.ComponentModel.Container();
    }
  }
}
