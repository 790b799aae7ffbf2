/*
 * Drives the final wizard page, where the user picks the directory holding the raw performance
 * test results, runs the analysis and applies the outcome to the controller configuration. The
 * analysis and its stored results live in Test2Analysis and Test2AnalysisResults; this control
 * triggers them and renders their status as an icon, a message and a flow document. Button
 * availability is recomputed after each change. Analyse and info follow whether the chosen
 * directory exists, and apply follows Test2Analysis.ValidateAnalysis. A change to the directory
 * text clears the stored results and refreshes the display and buttons.
 */
using System;
using System.IO;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Reflection;
using Veltelio.Plugins.Localisation;
using System.Windows.Media.Imaging;

namespace MachineDna
{
    /// <summary>
    /// Interaction logic for Step5.xaml
    /// </summary>
    public partial class Step5 : UserControl, StepInterface, ITranslationSupporter
    {
        #region StepInterface and ITranslationSupporter components

        public UserControl TheControl { get { return this; } }

        public WizardSteps Step { get { return WizardSteps.Step5; } }

        public string Title
        {
            get
            {
                TranslationManager translator = CommunicationUtils.PluginCommunications.TranslationUtils;
                // Shown to the user as step 3, although its enum value is Step5.
                return translator.Translate("3. Create MachineDNA");
            }
        }

        /// <summary>
        /// Next stays disabled because this is the enum's last step; only Back is offered.
        /// </summary>
        public bool NextEnabled { get { return false; } }

        public bool BackEnabled { get { return true; } }

        public StepPane ParentPane { get; set; }

        #endregion

        # region Constructor

        public Step5()
        {
            InitializeComponent();
            // Button states are computed from the directory box's initial text before the status
            // document from Test2AnalysisResults is attached to the viewer.
            ReassessAnalyseButton();
            StatusFlowDoc.Document = Test2AnalysisResults.NewStatusDocument();
        }

        #endregion

        #region Event handling

        // Apply the results of the performance test to the controller configuration (though this can be undone if
        // subsequent analyse operations do not succeed)
        private void applyButton_Click(object sender, RoutedEventArgs e)
        {
            // Applies the latest analysis through Test2Analysis with a null argument; nothing on
            // this page is refreshed afterwards.
            Test2Analysis.ApplyToMachineTool( null );
        }

        // Update the import location
        private void ImportMachineToolDir(object sender, TextChangedEventArgs e)
        {
            // Refresh UI
            Test2AnalysisResults.Reset();
            // Results are reset first, so UpdateResults and ReassessApplyButton see the cleared
            // state rather than the previous directory's results.
            UpdateResults();
            ReassessAnalyseButton();
            ReassessApplyButton();
        }

        // Callback for "open directory" to identify raw test results
        private void OpenImportDirectoryButton_Click(object sender, RoutedEventArgs e)
        {
            // Open a Folder browser dialog
            System.Windows.Forms.FolderBrowserDialog folderBrowserDialog = new System.Windows.Forms.FolderBrowserDialog();
            // A typed path that no longer exists leaves the dialog at its own default start
            // folder; only an empty box falls back to the user's documents folder.
            if (!string.IsNullOrEmpty(machineToolDirectoryTextBox.Text))
            {
                if (System.IO.Directory.Exists(machineToolDirectoryTextBox.Text))
                {
                    folderBrowserDialog.SelectedPath = machineToolDirectoryTextBox.Text;
                }
            }
            else
            {
                folderBrowserDialog.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            }
            if (folderBrowserDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                // Update the path and flag that we wish to associate the chosen directory with a machine tool once a valid model is obtained
                machineToolDirectoryTextBox.Text = folderBrowserDialog.SelectedPath;
                // Warn if any import issues
                if (!String.IsNullOrEmpty(m_import_error))
                {
                    // m_import_error is shown only after the new path is set, and only when it is
                    // non-empty.
                    System.Windows.Forms.MessageBox.Show(m_import_error);
                }
            }
        }

        #endregion

        #region Reassessment of button availability

        private void ReassessApplyButton()
        {
            // Apply is enabled only when Test2Analysis reports a valid analysis, regardless of the
            // directory box.
            applyButton.IsEnabled = Test2Analysis.ValidateAnalysis();
        }

        private void ReassessAnalyseButton()
        {
            // Directory.Exists returns false for an empty or missing path, so analyse and info
            // stay disabled together until a real directory is chosen.
            analyseButton.IsEnabled = System.IO.Directory.Exists( machineToolDirectoryTextBox.Text );
            infoButton.IsEnabled = analyseButton.IsEnabled;
        }

        #endregion

        #region Test 2 results analysis

        // Analyse the results set
        internal void analyseButton_Click(object sender, RoutedEventArgs e)
        {
            // Order matters: the analysis runs before the display, the information form, the apply
            // button and the parent pane's instructions are refreshed from its results. ParentPane
            // must already have been set by the hosting pane, or the last call fails.
            Test2Analysis.AnalyseTest2ResultsFile(machineToolDirectoryTextBox.Text);

            // Configure the display
            UpdateResults();
            InformationManager.UpdateForm();
            ReassessApplyButton();
            ParentPane.UpdateInstructions();
        }

        // Configure UI for display
        private void UpdateResults()
        {
            // If no data, then reset the display
            Test2AnalysisStatus status = Test2AnalysisResults.Status;
            // Unspecified means there are no results: the icon, message and flow document are
            // hidden and nothing else is built.
            if (status == Test2AnalysisStatus.Unspecified)
            {
                StatusImage.Visibility = Visibility.Hidden;
                StatusMessage.Visibility = Visibility.Hidden;
                StatusFlowDoc.Visibility = Visibility.Hidden;
                return;
            }

            StatusImage.Visibility = Visibility.Visible;
            StatusMessage.Visibility = Visibility.Visible;
            StatusFlowDoc.Visibility = Visibility.Visible;

            // Set the status image
            string statusImageUri = "Images/Status";
            // Maps the status to an image name, e.g. Warning gives Images/StatusWarning.png. Any
            // status other than OK, Warning or Error throws.
            switch (status)
            {
                case Test2AnalysisStatus.OK:
                    statusImageUri += "OK.png";
                    break;
                case Test2AnalysisStatus.Warning:
                    statusImageUri += "Warning.png";
                    break;
                case Test2AnalysisStatus.Error:
                    statusImageUri += "Error.png";
                    break;
                default:
                    throw new Exception("Unknown status enum state");
            }
            // Build absolute uri
            String assemblyName = Assembly.GetExecutingAssembly().GetName().Name;
            String resourceLocater = "pack://application:,,,/" + assemblyName + ";component/" + statusImageUri;
            // Set image resource
            BitmapImage bitmapImage = new BitmapImage();
            // UriSource has to be set between BeginInit and EndInit for the BitmapImage to load
            // from it.
            bitmapImage.BeginInit();
            bitmapImage.UriSource = new Uri(resourceLocater);
            bitmapImage.EndInit();
            StatusImage.Source = bitmapImage;

            // Set the status text
            StatusMessage.Text = Test2AnalysisResults.StatusMessage;

            // Post the status FlowDocument
            Test2AnalysisResults.RebuildFlowDoc();
        }

        #endregion

        private void infoButton_Click(object sender, RoutedEventArgs e)
        {
            // Displays info for start page
            InformationManager.Raise();
        }

        #region Model directory interface

        // Update the model path to a new value
        public void SetMachineDir(string path)
        {
            // Assigning Text raises the box's TextChanged event when the value differs, so
            // handlers attached there run just as they do for typed input.
            machineToolDirectoryTextBox.Text = path;
        }

        #endregion

        #region Public interface

        /// <summary>
        /// Supplies the shared translation manager that ITranslationSupporter requires.
        /// </summary>
        public Veltelio.Plugins.Localisation.TranslationManager Translator
        {
            get { return CommunicationUtils.PluginCommunications.TranslationUtils; }
        }
        private List<Veltelio.Plugins.Events.EventSubscription> eventSubscriptions = new List<Veltelio.Plugins.Events.EventSubscription>();

        #endregion

        #region Public manipulation of wizard state

        /// <summary>
        /// Wipe results
        /// </summary>
        public void Reset()
        {
            // Clears the directory, then refreshes the display and buttons directly. The apply
            // button still follows ValidateAnalysis, which this method does not reset.
            machineToolDirectoryTextBox.Text = "";
            UpdateResults();
            ReassessAnalyseButton();
            ReassessApplyButton();
        }

        #endregion

        #region Cross-class "defines"

        /// <summary>
        /// Message shown after an import directory is chosen; an empty string means there is
        /// nothing to report.
        /// </summary>
        private string m_import_error = "";

        #endregion
    }
}
