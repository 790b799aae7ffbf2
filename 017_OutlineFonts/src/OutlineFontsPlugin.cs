/*
 * Defines a COM-visible plugin that describes itself to the host through the base framework's
 * override properties and supplies a single pane. register_panes builds one OutlineFontsPane,
 * keeps it in m_pane and registers it at 370 by 250 with a translated title. ProcessPluginCommand
 * later forwards every command string, together with that same pane, to OutlineFontsCommands.
 */
using System;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows;
using Veltelio.Plugins.Framework;
using OutlineFonts.Properties;
using Veltelio.Plugins.Localisation;

namespace OutlineFonts {
    /// <summary>
    /// The Guid attribute repeats the value returned by PluginGuid, so a change to one must be made
    /// in the other as well.
    /// </summary>
    [ComVisible(true)]
    [Guid("DB03D7F5-ACEC-4E4D-824B-094C7645975D")]
    [ClassInterface(ClassInterfaceType.None)]
    public class OutlineFontsPlugin : PluginFrameworkWithPanes
    {
        #region private data members

        /// <summary>
        /// Stays null until register_panes runs; ProcessPluginCommand passes it on as it stands, so
        /// a command arriving earlier reaches OutlineFontsCommands with null.
        /// </summary>
        private OutlineFontsPane m_pane = null;

        #endregion

        #region constructor and destructor
        public OutlineFontsPlugin()
            : base()
        {
            // Constructor: Nothing is safe to do here
        }

        ~OutlineFontsPlugin()
        {
            // Destructor: Nothing is safe to do here
        }
        #endregion

        #region Plugin properties

        /// <summary>
        /// These three values make up PluginVersion, which with them reports 1.0.7.
        /// </summary>
        public static int TextCreatorVersionMajor { get { return 1; } }
        public static int TextCreatorVersionMinor { get { return 0; } }
        public static int TextCreatorVersionRevision { get { return 7; } }

        /// <summary>
        /// Read from the assembly running this getter, so it names the assembly that holds this
        /// class.
        /// </summary>
        public override string PluginAssemblyName { get { return System.Reflection.Assembly.GetExecutingAssembly().GetName().Name; } }

        public override string PluginDescription
        {
            // Description and name go through TranslationUtils on every read, so they follow
            // whichever translation is active at that moment.
            get { return TranslationUtils.Translate("Creates outline text, using any TrueType font, or centre-line (engraving) text, either of which can be imported into PowerMILL as Patterns or Toolpaths."); }
        }

        public override bool PluginHasOptions { get { return false; } }

        public override string PluginAuthor { get { return "Sam Sample (Example Software Ltd)"; } }

        public override Guid PluginGuid { get { return new Guid("DB03D7F5-ACEC-4E4D-824B-094C7645975D"); } }

        public override string PluginIconPath { get { return "Images/plugin_icon.png"; } }

        public override string PluginName { get { return TranslationUtils.Translate("Text Creator"); } }

        public override Version PluginVersion { get { return new Version(TextCreatorVersionMajor, TextCreatorVersionMinor, TextCreatorVersionRevision); } }

        public override Version PowerMILLVersion { get { return new Version(13, 1, 1); } }
        #endregion

        #region PluginFramework overrides

        protected override void register_panes()
        { 
            m_pane = new OutlineFontsPane(this);
            base.register_pane(new PaneDefinition(m_pane, 370, 250, TranslationUtils.Translate("Text Creator"), "Images/pane_icon.png"));
        }
      
        public override void ProcessPluginCommand(string Command)
        {
            OutlineFontsCommands.ProcessCommand(m_pane, Command);
        }

        public override void shutdown_framework()
        {
            // Called by PluginFramework base class.

            base.shutdown_framework();
        }

        #endregion
    }
}
