using Veltelio.Plugins.Framework;
using PowerMILL;
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Windows;
using System.Windows.Controls;
using Veltelio.Plugins.Localisation;

namespace Veltelio.ElectrodeWizardPlugin
{
     public partial class WizardForm : Window, ITranslationSupporter     // For Wizard Forms
    {
        // To support switching between languages whilst the application is running
        // you should use the Translator property in UI code to translate static strings.
        public TranslationManager Translator => m_wizard.TranslationUtils;

        // Typically the Finish button's event handler...
        protected void Finish_Click(object sender, RoutedEventArgs e)
        {
            // While the host reports busy, Finish does nothing, so the wizard stays open and the
            // user can press Finish again later.
            if (m_wizard.Services.Busy) return;

            m_wizard.Finish();
        }
        // ...and the Cancel button's event handler
        protected void Cancel_Click(object sender, RoutedEventArgs e)
        {
            // Cancel and closing the window both end in Exit, so each path leaves the wizard the
            // same way.
            m_wizard.Exit();
        }
        private void Wizard_Closed(object sender, EventArgs e)
        {
            m_wizard.Exit();
        }

        // Handles commands passed from the Plugin button's scripted command syntax.
        public virtual void ProcessPluginCommand(string token, ref List<string> tokens)
        {
            // Any token a derived form does not handle ends here as an UnknownPluginCommand, so
            // override this to accept new commands.
            throw new UnknownPluginCommand(token);
        }

        /// <summary>
        /// False when no strategy folders were found, which lets the UI tell that case apart from
        /// an empty choice.
        /// </summary>
        public bool HasStrategyDirs => m_wizard.StrategyDirs.Count > 0;
        }
}
