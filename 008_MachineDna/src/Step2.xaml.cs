/*
 * Shows the performance test instructions for the second wizard step in an embedded web browser.
 * It also offers buttons that open that page in the default program and open the test output
 * folder. The instruction path is fetched from ControllerTemplateUtils.InstructionHtmlPath each
 * time it is needed, so nothing is cached here. Construction and browser loads put up a translated
 * placeholder message. ShowInstructions, which also runs whenever GuiUtils.GuiTextChanged fires,
 * replaces that message with the page once a path is known. ReassessOpenButtonAvailability enables
 * the two buttons only when that file exists on disk.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Windows;
using System.Windows.Controls;
using Veltelio.Plugins.Localisation;

namespace MachineDna
{
    /// <summary>
    /// Interaction logic for Step2.xaml
    /// </summary>
    public partial class Step2 : UserControl, StepInterface, ITranslationSupporter
    {
        #region StepInterface components

        public UserControl TheControl { get { return this; } }

        public WizardSteps Step { get { return WizardSteps.Step2; } }

        public string Title
        {
            get
            {
                TranslationManager translator = CommunicationUtils.PluginCommunications.TranslationUtils;
                // Translated on each read rather than stored, so a read after a language change
                // returns the new text.
                return translator.Translate("2. Conduct the performance test");
            }
        }

        public bool NextEnabled { get { return true; } }

        public bool BackEnabled { get { return true; } }

        public void Reset()
        {
            // Resetting shows the placeholder text instead of the instructions and disables the
            // open-in-browser button.
            HideInstructions();
        }

        public StepPane ParentPane { get; set; }

        #endregion

        #region Public interface

        public TranslationManager Translator
        {
            get { return CommunicationUtils.PluginCommunications.TranslationUtils; }
        }
        private List<Veltelio.Plugins.Events.EventSubscription> eventSubscriptions = new List<Veltelio.Plugins.Events.EventSubscription>();

        #endregion

        #region Constructor

        public Step2()
        {
            InitializeComponent();
            // Subscribed before Reset, so a later GUI text change reloads the instructions page in
            // place of the placeholder that Reset puts up.
            GuiUtils.GuiTextChanged += ShowInstructions;
            Reset();
        }

        #endregion

        #region Instruction browser interface

        /// <summary>
        /// Enable the open and view buttons when the instruction page exists
        /// </summary>
        public void ReassessOpenButtonAvailability()
        {
            bool available = false;
            // A null or empty path leaves both buttons disabled without touching the disk;
            // otherwise availability follows File.Exists, which also returns false for paths that
            // cannot be accessed.
            string path = ControllerTemplateUtils.InstructionHtmlPath();
            if ( !string.IsNullOrEmpty( path ) )
            {
                available = File.Exists(path);
            }
            OpenInBrowserButton.IsEnabled = available;
            ViewFilesButton.IsEnabled = available;
        }

        /// <summary>
        /// Display instructions for the performance test from the instruction HTML page
        /// </summary>
        public void ShowInstructions()
        {
            string path = ControllerTemplateUtils.InstructionHtmlPath();
            // With no path yet, this falls back to the placeholder rather than navigating to an
            // empty file URI.
            if (string.IsNullOrEmpty(path))
            {
                HideInstructions();
            }
            else
            {
                Step2Browser.Navigate(new Uri("file://" + path));
                ReassessOpenButtonAvailability();
            }
        }

        /// <summary>
        /// Hide the instruction page in the performance test and display an explanation about tape file creation in its place
        /// </summary>
        public void HideInstructions()
        {
            // Only the open-in-browser button is disabled here; the view-files button keeps
            // whatever state it had.
            OpenInBrowserButton.IsEnabled = false;

            TranslationManager translator = CommunicationUtils.PluginCommunications.TranslationUtils;
            // Only the paragraph sentence goes through the translator; the title and styling are
            // fixed markup.
            Step2Browser.NavigateToString(
                "<html xmlns=\"http://www.w3.org/1999/xhtml\" lang=\"en\" xml:lang=\"en\">\n" +
                "<head>\n" +
                "<title>Vibration test instructions</title>\n" +
                "<style type=\"text/css\">  \n" +
                "p {color: black; font-size: 15px; font-family: \"Segoe UI\", Frutiger, \"Frutiger Linotype\"}\n" +
                "</style>\n" +
                "</head>\n" +
                "<body>\n" +
                "<p>"+translator.Translate("Please write the test tape files on the previous step before viewing the instructions.")+"</p>\n"+
                "</body>\n" +
                "</html>" );
        }

        #endregion

        #region Event handling

        // Open the test instructions using the registered default browser
        private void OpenButton_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                string path = ControllerTemplateUtils.InstructionHtmlPath();
                if (!string.IsNullOrEmpty(path) && File.Exists(path))
                {
                    // Process.Start hands the file path to the shell. Any exception is caught and
                    // dropped, so a failed launch gives the user no feedback.
                    Process.Start( path );
                }
            }
            catch (Exception)
            {
            }
        }

        // Open Windows explorer at saved performance test location
        private void ViewFilesButton_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // The folder path joins the configured output path and the performance test folder
                // name, e.g. C:\Out and PerfTest give C:\Out\PerfTest. Nothing is launched unless
                // that directory exists.
                string perfTestPath = MachineConfigurationUtils.OutputPath + '\\';
                perfTestPath += ControllerTemplateUtils.PerformanceTestFolderName;
                if (!string.IsNullOrEmpty(perfTestPath) && Directory.Exists(perfTestPath))
                {
                    Process.Start(perfTestPath);
                }
            }
            catch (Exception)
            {

            }
        }

        // Refresh the page, the fastest workaround to date (no proper support in WPF for this)
        private void Step2Browser_Loaded(object sender, RoutedEventArgs e)
        {
            // Loaded can fire again whenever the control re-enters the visual tree. Each such load
            // replaces any shown instructions with the placeholder until ShowInstructions runs
            // again.
            HideInstructions();
        }

        #endregion


    }
}
