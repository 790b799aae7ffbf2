using System;
using System.Windows;
using System.Runtime.InteropServices;
using System.Windows.Controls;
using System.Reflection;

using PowerMILL;

using Veltelio.Plugins.Framework;
using Veltelio.Plugins.Localisation;
using Veltelio.Plugins.Installation;

namespace MachineDna
{
  #region COM Guids
  // These  GUIDs provide the COM identity for this class and its COM
  // interfaces. If you change them, existing clients will no longer be
  // able to access the class.
  #endregion COM GUIDs

  /// <summary>
  /// Main class for the MachineDNA plugin
  /// </summary>
  [ClassInterface(ClassInterfaceType.None)]
  [Guid("C03089DB-B09A-4CBB-A6FF-85C834A5EB0A")]
  [ComVisible(true)]
  public class Main : PluginFrameworkWithPanes, IPowerMILLPluginTranslatable, IPowerMILLPluginLicensable
  {
    private MasterPane m_master_pane;

    public Main()
    {
    }

    protected override void register_panes()
    {
      // Set the singleton instance first.
      CommunicationUtils.PluginCommunications = this;

      m_master_pane = new MasterPane();
      // 530 and 300 are passed to the framework as the pane's size values.
      base.register_pane(new PaneDefinition(m_master_pane, 530, 300, base.TranslationUtils.Translate("MachineDNA profiler"), "Images/pane_icon.png"));

      //  Realise that we have to initialise after our panes are setup
      MachineDnaCommands.Initialise();
    }

    public override string PluginName
    {
      get { return base.TranslationUtils.Translate("MachineDNA Profiler"); }
    }

    public override string PluginAuthor
    {
      get { return "Veltelio"; }
    }

    public override string PluginDescription
    {
      get { return base.TranslationUtils.Translate("MachineDNA profiling tool to ascertain specific machine tool characteristics and set the MachineDNA in an .mtd file."); }
    }

    /// <summary>
    /// Relative path to the icon
    /// </summary>
    public override string PluginIconPath
    {
      get { return "Images/plugin_icon.png"; }
    }

    public override Version PluginVersion
    {
      get
      {
        return new Version(MachineDnaVersion.Major, MachineDnaVersion.Minor, MachineDnaVersion.Revision);
      }
    }

    public override Version PowerMILLVersion
    {
      get
      {
        return new Version(15, 0, 13);
      }
    }

    /// <summary>
    /// Tells the framework whether or not we want an option panel
    /// </summary>
    public override bool PluginHasOptions
    {
      get { return false; }
    }

    /// <summary>
    /// Assembly name provided to register plugin with
    /// </summary>
    public override string PluginAssemblyName
    {
      get
      {
        return (Assembly.GetExecutingAssembly().GetName().Name);
      }
    }

    /// <summary>
    /// A guid based on the one from the COM class
    /// </summary>
    public override Guid PluginGuid
    {
      // Must equal the class's Guid attribute and the installer's plugin_guid, or registration and
      // translation lookup use different identities.
      get
      {
        return new Guid("C03089DB-B09A-4CBB-A6FF-85C834A5EB0A");
      }
    }

    public override void ProcessPluginCommand(string Command)
    {
      // Commands act on the single pane created in register_panes. They are only valid after the
      // framework has called it.
      MachineDnaCommands.ProcessCommand(m_master_pane, Command);
    }

    public override void setup_locale(string locale)
    {
      // Translation manager instance keyed by this plugin's GUID.
      TranslationManager tm = TranslationManager.Instance(PluginGuid);
      tm.locale_from_iso_string = locale;
      tm.TranslationProvider = new NlsTranslator();
    }

    public string RequiredLicenses()
    {
      // Returned to the host unchanged. The text must not be edited.
      return "$>[IlgOlg2KdAoWS1o;Ba2?J01:l_TCK?ail#gFU:J/P";
    }
  }
}
