using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using Veltelio.Plugins.Localisation;

namespace MachineDna
{
    #region Event handling

    /// <summary>
    /// Raised by Step1 after the tape files were written; savePath is the output directory joined
    /// with the machine tool directory name.
    /// </summary>
    public delegate void TapeFilesSavedHandler(object sender, string savePath);

    #endregion

    /// <summary>
    /// Interaction logic for Step1.xaml
    /// </summary>
    public partial class Step1 : UserControl, StepInterface, ITranslationSupporter
    {
        #region StepInterface components

        /// <summary>
        /// The step is its own panel, so the wizard hosts this instance directly.
        /// </summary>
        public UserControl TheControl { get { return this; } }

        public WizardSteps Step { get { return WizardSteps.Step1; } }

        public string Title
        {
            get
            {
                // Translated on every read, so the title follows a language change without being
                // cached.
                TranslationManager translator = CommunicationUtils.PluginCommunications.TranslationUtils;
                return translator.Translate("1. Create the performance test");
            }
        }

        /// <summary>
        /// Next is always allowed here; the user may skip writing tape files and go on to an
        /// earlier run's results.
        /// </summary>
        public bool NextEnabled { get { return true; } }

        /// <summary>
        /// This is the first step, so there is nothing to go back to.
        /// </summary>
        public bool BackEnabled { get { return false; } }

        /// <summary>
        /// Nothing to revert here; the controller choice is cleared through ResetTemplateSelection
        /// instead.
        /// </summary>
        public void Reset()
        {
        }

        public StepPane ParentPane { get; set; }

        #endregion

        #region Event handling

        public event TapeFilesSavedHandler TapeFilesSaved;

        #endregion

        #region Public interface

        public TranslationManager Translator
        {
            get { return CommunicationUtils.PluginCommunications.TranslationUtils; }
        }
        private List<Veltelio.Plugins.Events.EventSubscription> eventSubscriptions = new List<Veltelio.Plugins.Events.EventSubscription>();

        #endregion

        #region Constructor

        public Step1()
        {
            InitializeComponent();

            // Build the list of available machine controllers
            ControllerTemplateUtils.BuildControllerTemplateList(CommunicationUtils.PluginCommunications);

            // Once a configuration is loaded and its bindings refreshed, the MTD radio buttons are
            // set from the stored CreateNewMtdFile value.
            MachineConfigurationIO.XmlDocumentLoadedPostUpdateBindings += MachineConfigurationIO_XmlDocumentLoadedPostUpdateBindings;

            // This runs after InitializeComponent and before BuildControllerComboBox, so the
            // placeholder item takes index 0 ahead of the template names.
            SetLocalisedText();
            GuiUtils.GuiTextChanged += SetLocalisedText;

            // Template names are added after the placeholder, so template i sits at combo index i
            // + 1.
            BuildControllerComboBox();

            MachineConfigurationIO.XmlDocumentContentModified += XmlDocumentContentModified;
            ControllerTemplateUtils.TemplatePathModified += TemplatePathModified;
        }

        // Set the state for the new MTD file checkbox
        private void MachineConfigurationIO_XmlDocumentLoadedPostUpdateBindings()
        {
            // A missing or empty value counts as "create"; only a case-insensitive "false" picks
            // the existing-file option.
            string createNewMtdFile = MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.CreateNewMtdFile);
            bool isCreate = true;

            if (!string.IsNullOrEmpty(createNewMtdFile))
            {
                createNewMtdFile = createNewMtdFile.ToLower();
                if (createNewMtdFile == "false")
                {
                    isCreate = false;
                }
            }

            if (isCreate)
            {
                ChooseCreateMtdFile();
            }
            else
            {
                ChooseSpecifyMtdFile();
            }
        }

        // Set the combo box selection when the controller template has been changed
        private void TemplatePathModified(int index)
        {
            // Index 0 of the combo box is the placeholder, so a template index is shifted by one
            // (template 2 shows at index 3).
            machineControllerComboBox.SelectedIndex = index + 1;
        }

        // Update the availability of the save tape file button
        private void XmlDocumentContentModified()
        {
            ReassessSaveButtonSensitivity();
        }

        #endregion

        #region Template selection UI control

        private void EnableSaveButton(object sender, EventArgs e)
        {
            ReassessSaveButtonSensitivity();
        }

        /// <summary>
        /// Decide whether the tape file save button is to be enabled, and configure its tooltip accordingly
        /// </summary>
        private void ReassessSaveButtonSensitivity()
        {
            // Validity comes from the configuration, not from these text boxes, so the button can
            // change state whenever the configuration is modified.
            if (MachineConfigurationUtils.IsValidForPerformanceTest)
            {
                saveTapeFileButton.IsEnabled = true;

                // This joins the directories as the save handler does; a doubled separator appears
                // when the output directory already ends in a backslash.
                string savePath = outputDirectoryBox.Text + "\\" + machineToolDirectoryBox.Text;
                // For example "C:\out\" + "\" + "mill" gives "C:\out\\mill", which becomes
                // "C:\out\mill".
                savePath = savePath.Replace("\\\\", "\\");

                saveTapeFileButton.ToolTip = CommunicationUtils.PluginCommunications.TranslationUtils.Translate("Save tape file(s) to ") + savePath;
            }
            else
            {
                saveTapeFileButton.IsEnabled = false;
                saveTapeFileButton.ToolTip = CommunicationUtils.PluginCommunications.TranslationUtils.Translate("Complete all fields to save");
            }

            // This pushes any binding source value back onto IsEnabled; with no binding on
            // IsEnabled it does nothing.
            saveTapeFileButton.UpdateTarget(Button.IsEnabledProperty);
        }

        /// <summary>
        /// Apply localisation
        /// </summary>
        private void SetLocalisedText()
        {
            TranslationManager translator = CommunicationUtils.PluginCommunications.TranslationUtils;

            // The selection is saved first because inserting at 0 shifts every item and the
            // selection with it.
            int selectedController = machineControllerComboBox.SelectedIndex;
            // The translated placeholder goes in at the top; on a repeat call, the old placeholder
            // is pushed to index 1.
            machineControllerComboBox.Items.Insert(0, "[" + translator.Translate("Select machine controller") + "]");
            // On a repeat call the outdated placeholder now sits at index 1 and is removed, so the
            // template indices stay the same as before.
            if (machineControllerComboBox.Items.Count > 1)
            {
                machineControllerComboBox.Items.RemoveAt(1);
                machineControllerComboBox.SelectedIndex = selectedController;
            }
            else
            {
                // On the first call the list is empty apart from the new placeholder, so it is
                // selected.
                machineControllerComboBox.SelectedIndex = 0;
            }
            maxFeedrateUnitsLabel.Content = GuiUtils.UnitsString + translator.Translate("/min");
        }

        /// <summary>
        /// No subscription to this handler appears in this file, so it is only reachable if it is
        /// wired elsewhere.
        /// </summary>
        private void ListenLocaleChanged(string eventName, Dictionary<string, string> eventArguments)
        {
            SetLocalisedText();
        }

        private void ListenUnitsChanged(string eventName, Dictionary<string, string> eventArguments)
        {
            SetLocalisedText();
        }

        #endregion

        #region Controller chooser interface

        /// <summary>
        /// Path of the template for the selected controller
        /// </summary>
        public string SelectedControllerXml
        {
            // The placeholder at index 0 maps to template index -1; the result can be null, which
            // the selection handler turns into an empty string.
            get { return ControllerTemplateUtils.TemplatePath(machineControllerComboBox.SelectedIndex - 1); }
        }

        /// <summary>
        /// Configure the list of available controllers
        /// </summary>
        private void BuildControllerComboBox()
        {
            // Retrieve the list of available controller
            List<string> templateFiles = ControllerTemplateUtils.TemplateNames;

            // Apply this list  to the UI
            foreach (string templateName in templateFiles)
            {
                machineControllerComboBox.Items.Add(templateName);
            }
        }
        #endregion

        #region Event trigger: Save tape file

        /// <summary>
        /// Save the selected template to the configured save folder with the configured file name
        /// </summary>
        /// <param name="sender"> Not used </param>
        /// <param name="e"> Not used </param>
        internal void saveTapeFileButton_Click(object sender, RoutedEventArgs e)
        {
            // A null id means the standard file names, which a repeated press may overwrite.
            SaveTapeFile(null);
        }

        /// <summary>
        /// Unique ID can be provided for the performance test file when called by the verification
        /// plugin as we don't want the file to be automatically overwritten when the user presses the button
        /// </summary>
        /// <param name="unique_id">Optional unique id to append to the file name</param>
        internal void SaveTapeFile(string unique_id)
        {
            // In the meantime, as the button is actually disabled, we cannot be invalid
            if (!MachineConfigurationUtils.IsValidForPerformanceTest) return;

            // Save the selected template to the path configured
            if (ControllerTemplateUtils.WriteTapeFiles(unique_id))
            {
                // Indicate that the tape file(s) have been saved
                string savePath = outputDirectoryBox.Text + "\\" + machineToolDirectoryBox.Text;
                // This is raised with no null check, so at least one subscriber must be attached
                // before the files are saved.
                TapeFilesSaved(this, savePath);
            }
        }

        #endregion

        #region Event handling: Browse for new destination

        /// <summary>
        /// Launch the directory browser window and configure UI and underlying storage for save location selection
        /// </summary>
        /// <param name="sender"> Not used </param>
        /// <param name="e"> Not used </param>
        private void browseButton_Click(object sender, RoutedEventArgs e)
        {
            // Open a Folder browser dialog
            System.Windows.Forms.FolderBrowserDialog folderBrowserDialog = new System.Windows.Forms.FolderBrowserDialog();
            // An existing but missing directory leaves the dialog with no start path; only an
            // empty box falls back to Documents.
            if (!string.IsNullOrEmpty(outputDirectoryBox.Text))
            {
                if (System.IO.Directory.Exists(outputDirectoryBox.Text))
                {
                    folderBrowserDialog.SelectedPath = outputDirectoryBox.Text;
                }
            }
            else
            {
                folderBrowserDialog.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            }
            if (folderBrowserDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                // Update the path
                outputDirectoryBox.Text = folderBrowserDialog.SelectedPath;
            }
            // This runs even when the dialog is cancelled, so the configuration is brought into
            // line with whatever the box holds.
            outputDirectoryBox.UpdateSource(TextBox.TextProperty);
        }

        #endregion

        #region Event handling: Browse for new input file

        /// <summary>
        /// Launch a standard file open dialog and configure UI and underlying storage for input MTD file selection
        /// </summary>
        /// <param name="sender"> Not used </param>
        /// <param name="e"> Not used </param>
        private void MtdFileOpenButton_Click(object sender, RoutedEventArgs e)
        {
            // Open a file open dialog
            System.Windows.Forms.OpenFileDialog ofd = new System.Windows.Forms.OpenFileDialog();
            // This restricts browsing to .mtd files; the extension is added when the user types a
            // bare name.
            ofd.DefaultExt = ".mtd";
            ofd.Filter = "MTD files (.mtd)|*.mtd";
            if (ofd.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                // Update the path
                mtdFileTextBox.Text = ofd.FileName;
            }
            // This pushes the text into the bound configuration whether or not the user picked a
            // file.
            mtdFileTextBox.UpdateSource(TextBox.TextProperty);
        }

        #endregion

        #region Event handling: template selection control

        /// <summary>
        /// Callback for template file selection change events
        /// </summary>
        /// <param name="sender">Not used</param>
        /// <param name="e">Not used</param>
        private void ControllerComboBoxSelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // New selection has been performed, extract template information

            // Retrieve the selected template file name
            string templateFileName = SelectedControllerXml;
            // When the placeholder is selected there is no template, and an empty string is stored
            // so the configuration value is never null.
            if (templateFileName == null) templateFileName = "";

            // Store this name in the MachineConfigData class
            MachineConfigurationUtils.SetConfigurationInfo(MachineConfigParameter.Template, templateFileName);

            // Extract the template identifier and store this in the MachineConfigData class
            string templateIdentifier = ControllerTemplateUtils.GetTemplateInfo(ControllerTemplateInfo.Identifier);
            // The identifier is read after Template is stored, since it comes from the template
            // that was just selected.
            MachineConfigurationUtils.SetConfigurationInfo(MachineConfigParameter.TemplateIdentifier, templateIdentifier);

            // Reset the "save controller configuration" button tooltip
            ReassessSaveButtonSensitivity();
        }

        #endregion

        #region Event handling: Re-assess availability of save button on changes to target path

        /// <summary>
        /// Callback for control field updates, with dirty data being synchronised with underlying storage
        /// </summary>
        /// <param name="sender">Not used</param>
        /// <param name="e">Not used</param>
        private void MtdFileBindingSourceUpdated(object sender, DataTransferEventArgs e)
        {
            ReassessSaveButtonSensitivity();
        }

        /// <summary>
        /// Callback for control field updates, with dirty data being synchronised with underlying storage
        /// </summary>
        /// <param name="sender">Not used</param>
        /// <param name="e">Not used</param>
        private void OutputDirBindingSourceUpdated(object sender, DataTransferEventArgs e)
        {
            ReassessSaveButtonSensitivity();
        }

        #endregion


        #region Public manipulation of wizard state

        /// <summary>
        /// Return the controller selection to its initial state
        /// Used on the configuration is reloaded from disk by the user
        /// </summary>
        public void ResetTemplateSelection()
        {
            // Selecting the placeholder fires the selection handler, which clears the stored
            // template.
            machineControllerComboBox.SelectedIndex = 0;
        }

        private void InfoButton_Click(object sender, RoutedEventArgs e)
        {
            // Displays info for start page
            InformationManager.Raise();
        }

        #endregion

        #region Implementation of EventHandler for mtd file radio button

        private void UseExistingMtdRadioButton_Checked(object sender, RoutedEventArgs e)
        {
            // Checked can fire during InitializeComponent, before the second radio button field is
            // assigned.
            if ( UseExistingMtdRadioButton == null)
            {
                return;
            }

            // Both radio buttons share this handler, so the stored flag always comes from the
            // state of the "use existing" button.
            bool? useExistingMtdFile = UseExistingMtdRadioButton.IsChecked;

            if (useExistingMtdFile.HasValue)
            {
                if (useExistingMtdFile.Value)
                {
                    MachineConfigurationUtils.SetConfigurationInfo(MachineConfigParameter.CreateNewMtdFile, "false");
                }
                else
                {
                    MachineConfigurationUtils.SetConfigurationInfo(MachineConfigParameter.CreateNewMtdFile, "true");
                }
            }
        }

        public void ChooseCreateMtdFile()
        {
            CreateMtdRadioButton.IsChecked = true;
        }

        public void ChooseSpecifyMtdFile()
        {
            UseExistingMtdRadioButton.IsChecked = true;
        }
        #endregion
    }
}
