// Stand-in for the maker's plug-in framework (Veltelio.Plugins.Framework): not the real SDK.
// A plug-in derives from PluginFrameworkWithPanes or PluginFrameworkWithoutPanes. The base class
// implements the host's plug-in interfaces (stubs/PowerMILL) and hands the host's calls on:
// PreInitialise to setup_locale, Initialise to register_panes, ProcessCommand to
// ProcessPluginCommand, ProcessEvent to the subscribed callbacks, Uninitialise to
// shutdown_framework, and the pane calls to the panes given to register_pane.
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Controls;
using PowerMILL;
using Veltelio.Plugins.Events;
using Veltelio.Plugins.Installation;
using Veltelio.Plugins.Localisation;

namespace Veltelio.Plugins.Framework
{
    /// <summary>What a plug-in's code uses of its connection to the host.</summary>
    public interface IPluginCommunicationsInterface
    {
        /// <summary>False until the host has called Initialise with its services (and in a run without host).</summary>
        bool ConnectedToPowerMILL { get; }
        PluginServices Services { get; }
        string Token { get; }
        /// <summary>Window handle of the host's main window.</summary>
        int ParentWindow { get; }
        EventUtils EventUtils { get; }
        TranslationManager TranslationUtils { get; }
        /// <summary>The folder the plug-in's assembly is in.</summary>
        string PluginInstallPath { get; }
        /// <summary>Runs a host command and waits for it.</summary>
        void issue_command(string command);
        /// <summary>The host's answer to an information request such as "Units".</summary>
        string get_pmill_info(string info);
        /// <summary>The value of a host parameter such as "Tool.Name".</summary>
        string get_string_par(string parameter);
    }

    public abstract class PluginFrameworkBase : IPowerMILLPlugin, IPluginCommunicationsInterface
    {
        private EventUtils m_event_utils;

        protected PluginFrameworkBase()
        {
            m_event_utils = new EventUtils(() => Services, () => Token);
        }

        #region What the plug-in gives

        public abstract string PluginName { get; }
        public abstract string PluginAuthor { get; }
        public abstract string PluginDescription { get; }
        /// <summary>Icon path relative to the plug-in's folder.</summary>
        public abstract string PluginIconPath { get; }
        public abstract Version PluginVersion { get; }
        /// <summary>The lowest host version the plug-in runs in.</summary>
        public abstract Version PowerMILLVersion { get; }
        public abstract bool PluginHasOptions { get; }
        public abstract string PluginAssemblyName { get; }
        public abstract Guid PluginGuid { get; }

        /// <summary>A command the host passes on to the plug-in ("PLUGIN {guid} ..." with the prefix taken off).</summary>
        public virtual void ProcessPluginCommand(string command)
        {
        }

        /// <summary>Called before Initialise with the host's locale.</summary>
        public virtual void setup_locale(string locale)
        {
            TranslationManager.Instance(PluginGuid).locale_from_iso_string = locale;
        }

        /// <summary>Called in Initialise, once the services are there: a plug-in registers its panes here.</summary>
        protected virtual void register_panes()
        {
        }

        public virtual void DisplayOptionsForm()
        {
        }

        /// <summary>Called when the host unloads the plug-in.</summary>
        public virtual void shutdown_framework()
        {
            ConnectedToPowerMILL = false;
        }

        /// <summary>The folder of the plug-in installed under this GUID (InstallationUtils.Install), or null when none is.</summary>
        public static string plugin_install_path(Guid plugin_guid)
        {
            string assembly_path = InstallationUtils.InstalledAssemblyPath(plugin_guid);
            return assembly_path == null ? null : Path.GetDirectoryName(assembly_path);
        }

        #endregion

        #region IPluginCommunicationsInterface

        public bool ConnectedToPowerMILL { get; private set; }
        public PluginServices Services { get; private set; }
        public string Token { get; private set; }
        public int ParentWindow { get; private set; }
        public EventUtils EventUtils { get { return m_event_utils; } }
        public TranslationManager TranslationUtils { get { return TranslationManager.Instance(PluginGuid); } }

        public string PluginInstallPath
        {
            get { return Path.GetDirectoryName(GetType().Assembly.Location); }
        }

        public void issue_command(string command)
        {
            if (Services != null) Services.DoCommand(Token, command);
        }

        public string get_pmill_info(string info)
        {
            return Services == null ? null : Services.RequestInformation(info);
        }

        public string get_string_par(string parameter)
        {
            return Services == null ? null : Services.GetParameterValueTerse(Token, parameter);
        }

        #endregion

        #region IPowerMILLPlugin

        public void PreInitialise(string locale)
        {
            setup_locale(locale);
        }

        public void Initialise(string Token, PluginServices pServices, int ParentWindow)
        {
            this.Token = Token;
            this.Services = pServices;
            this.ParentWindow = ParentWindow;
            ConnectedToPowerMILL = pServices != null;
            register_panes();
        }

        public void Uninitialise()
        {
            shutdown_framework();
        }

        public string Name { get { return PluginName; } }

        public void Version(out int pMajor, out int pMinor, out int pIssue)
        {
            VersionParts(PluginVersion, out pMajor, out pMinor, out pIssue);
        }

        public void MinPowerMILLVersion(out int pMajor, out int pMinor, out int pIssue)
        {
            VersionParts(PowerMILLVersion, out pMajor, out pMinor, out pIssue);
        }

        /// <summary>Major, minor and issue (the build number, 0 when unset) of a version.</summary>
        private static void VersionParts(Version v, out int pMajor, out int pMinor, out int pIssue)
        {
            pMajor = v.Major;
            pMinor = v.Minor;
            pIssue = Math.Max(v.Build, 0);
        }

        public string Description { get { return PluginDescription; } }
        public string Author { get { return PluginAuthor; } }
        public bool HasOptions { get { return PluginHasOptions; } }

        public void DisplayOptions()
        {
            DisplayOptionsForm();
        }

        public void PluginIconBitmap(out PluginBitmapFormat pFormat, out byte[] pPixelData, out int pWidth, out int pHeight)
        {
            BitmapUtils.Load(Path.Combine(PluginInstallPath, PluginIconPath), out pFormat, out pPixelData, out pWidth, out pHeight);
        }

        public void SerializeProjectData(string Path, bool Saving)
        {
        }

        public void ProcessEvent(string EventData)
        {
            EventUtils.ProcessEvent(EventData);
        }

        public void ProcessCommand(string Command)
        {
            ProcessPluginCommand(Command);
        }

        #endregion
    }

    /// <summary>A plug-in that only takes commands, events and ribbon entries.</summary>
    public abstract class PluginFrameworkWithoutPanes : PluginFrameworkBase
    {
    }

    /// <summary>A plug-in with panes (WPF user controls) docked in the host's window.</summary>
    public abstract class PluginFrameworkWithPanes : PluginFrameworkBase, IPowerMILLPluginPane
    {
        private List<PaneDefinition> m_panes;
        private List<PaneHost> m_hosts;

        protected abstract override void register_panes();

        protected void register_pane(PaneDefinition pane)
        {
            if (m_panes == null) m_panes = new List<PaneDefinition>();
            m_panes.Add(pane);
        }

        public override void shutdown_framework()
        {
            if (m_hosts != null)
            {
                foreach (PaneHost host in m_hosts) if (host != null) host.Dispose();
                m_hosts = null;
            }
            base.shutdown_framework();
        }

        public int NumberOfPanes()
        {
            return m_panes == null ? 0 : m_panes.Count;
        }

        public int PaneHeight(int PaneIndex)
        {
            return m_panes[PaneIndex].Height;
        }

        public int MinimumPaneWidth(int PaneIndex)
        {
            return m_panes[PaneIndex].Width;
        }

        public string PaneTitle(int PaneIndex)
        {
            return m_panes[PaneIndex].Title;
        }

        public void InitialisePane(int PaneIndex, int ParentWindow, int width, int Height)
        {
            if (m_hosts == null) m_hosts = new List<PaneHost>();
            while (m_hosts.Count <= PaneIndex) m_hosts.Add(null);
            if (m_hosts[PaneIndex] != null) m_hosts[PaneIndex].Dispose();
            m_hosts[PaneIndex] = new PaneHost(m_panes[PaneIndex].Control, ParentWindow, width, Height);
        }

        public void PaneResized(int PaneIndex, int width, int Height)
        {
            if (m_hosts != null && PaneIndex < m_hosts.Count && m_hosts[PaneIndex] != null)
            {
                m_hosts[PaneIndex].Resize(width, Height);
            }
        }

        public void PaneTitleBitmap(int PaneIndex, out PluginBitmapFormat pFormat, out byte[] pPixelData, out int pWidth, out int pHeight)
        {
            BitmapUtils.Load(Path.Combine(PluginInstallPath, m_panes[PaneIndex].IconPath), out pFormat, out pPixelData, out pWidth, out pHeight);
        }
    }

    /// <summary>A pane of a plug-in: its control, size, title and title icon (relative to the plug-in's folder).</summary>
    public class PaneDefinition
    {
        public PaneDefinition(UserControl control, int width, int height, string title, string icon_path)
        {
            Control = control;
            Width = width;
            Height = height;
            Title = title;
            IconPath = icon_path;
        }

        public UserControl Control { get; private set; }
        public int Width { get; private set; }
        public int Height { get; private set; }
        public string Title { get; private set; }
        public string IconPath { get; private set; }
    }
}
