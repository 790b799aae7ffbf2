using PowerMILL;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows;
using Veltelio.ElectrodeWizardPlugin.Properties;
using Veltelio.Plugins.Framework;
using Veltelio.Plugins.Utils;

namespace Veltelio.ElectrodeWizardPlugin
{
    /// <summary>
    /// The electrode wizard plug-in, and the wizard behind its WizardForm. A command to the plug-in
    /// opens the wizard and hands the command's words to it; Finish saves the project and queues
    /// it on the project server where one is installed; Cancel and closing the window end the
    /// wizard. This GUID must stay identical to the one PluginGuid returns.
    /// </summary>
    [ComVisible(true)]
    [Guid("0B80B78E-1365-443E-9A42-2ABB894D1D45")]
    [ClassInterface(ClassInterfaceType.None)]
    public class ElectrodeWizardPlugin : PluginFrameworkWithoutPanes, IPowerMILLPluginLicensable
    {
        private WizardForm m_form;
        private List<string> m_strategyDirs;

        public ElectrodeWizardPlugin()
            : base()
        {
        }

        #region Plugin properties

        public override string PluginAssemblyName { get { return Assembly.GetExecutingAssembly().GetName().Name; } }

        public override string PluginName { get { return TranslationUtils.Translate("Electrode Wizard"); } }

        public override string PluginDescription
        {
            get { return TranslationUtils.Translate("Prepares electrode projects and queues them on the project server."); }
        }

        public override bool PluginHasOptions { get { return false; } }

        public override string PluginAuthor { get { return Globals.CompanyName; } }

        public override Guid PluginGuid { get { return new Guid("0B80B78E-1365-443E-9A42-2ABB894D1D45"); } }

        public override string PluginIconPath { get { return ""; } }

        public override Version PluginVersion { get { return new Version(Globals.Version); } }

        public override Version PowerMILLVersion { get { return new Version(21, 0, 0); } }

        #endregion

        #region Wizard

        /// <summary>
        /// The strategy template folders: each folder under Strategies beside the plug-in.
        /// </summary>
        public List<string> StrategyDirs
        {
            get
            {
                if (m_strategyDirs == null)
                {
                    string root = Path.Combine(PluginInstallPath, "Strategies");
                    m_strategyDirs = Directory.Exists(root) ? Directory.GetDirectories(root).OrderBy(d => d).ToList() : new List<string>();
                }
                return m_strategyDirs;
            }
        }

        /// <summary>
        /// Saves the project, queues it on the project server when one is installed, and ends the
        /// wizard.
        /// </summary>
        public void Finish()
        {
            Services.DoCommand(Token, "PROJECT SAVE");
            string project = Services.GetParameterValueTerse(Token, "project_pathname(0)");
            if (ProjectServerInterface.Installed && !string.IsNullOrWhiteSpace(project))
            {
                ProjectServerInterface.queue_project(project, null);
            }
            Exit();
        }

        /// <summary>
        /// Ends the wizard: closes its window if it is still open.
        /// </summary>
        public void Exit()
        {
            WizardForm form = m_form;
            m_form = null;
            if (form != null && form.IsVisible)
            {
                form.Close();
            }
        }

        #endregion

        #region PluginFramework overrides

        public override void ProcessPluginCommand(string Command)
        {
            List<string> tokens = CommandUtils.GetCommandTokens(Command);
            if (m_form == null)
            {
                m_form = new WizardForm(this);
                m_form.Show();
            }
            else
            {
                m_form.Activate();
            }

            if (tokens.Count == 0)
            {
                return;
            }
            string token = tokens[0];
            tokens.RemoveAt(0);
            try
            {
                m_form.ProcessPluginCommand(token, ref tokens);
            }
            catch (UnknownPluginCommand ex)
            {
                MessageBox.Show(TranslationUtils.Translate("Unknown command") + ": " + ex.Message);
            }
        }

        public override void shutdown_framework()
        {
            Exit();
            base.shutdown_framework();
        }

        #endregion

        /// <summary>
        /// No licence string for this plug-in is in the files, so none is asked for here.
        /// </summary>
        public string RequiredLicenses()
        {
            return "";
        }
    }
}
