/*
 * Asks the user for a replacement .mtd file. The window shows the configured path and lets the
 * user type a new path or browse for one. Pressing OK sets DialogResult to true and copies the
 * typed text into NewMTDPath. Cancel only closes the window, so NewMTDPath keeps the empty string
 * set in the constructor.
 */
using System.Windows;
using System.Windows.Controls;
using System.IO;

namespace MachineDna
{
    /// <summary>
    /// Interaction logic for LocateMTDWindow.xaml
    /// </summary>
    public partial class LocateMTDWindow : Window, Veltelio.Plugins.Localisation.ITranslationSupporter
    {
        public LocateMTDWindow()
        {
            InitializeComponent();
            Veltelio.Plugins.Localisation.TranslationManager translator = Translator;
            Title = translator.Translate("Error locating .mtd file");
            OldMTDPathTextBlock.Text = MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.MtdPath);
            // Starts as an empty string rather than null, so a caller that reads it after Cancel
            // gets "".
            NewMTDPath = "";
        }

        public Veltelio.Plugins.Localisation.TranslationManager Translator { get { return CommunicationUtils.PluginCommunications.TranslationUtils; } }

        public string NewMTDPath { get; private set; }

        private void CancelButton_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        private void OKButton_Click(object sender, RoutedEventArgs e)
        {
            // DialogResult is set first and the path copied next; the caller treats NewMTDPath as
            // chosen only when the dialog returned true.
            DialogResult = true;
            NewMTDPath = NewMTDPathTextBox.Text;
            Close();
        }

        private void MtdPathOpenButton_Click(object sender, RoutedEventArgs e)
        {
            // Uses a Windows Forms file dialog restricted to *.mtd. A confirmed choice is written
            // into the text box, which raises TextChanged and so runs the existence check below.
            System.Windows.Forms.OpenFileDialog mtd_ofd = new System.Windows.Forms.OpenFileDialog();
            mtd_ofd.DefaultExt = ".mtd";
            mtd_ofd.Filter = "MTD files (.mtd)|*.mtd";
            if (mtd_ofd.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                NewMTDPathTextBox.Text = mtd_ofd.FileName;
            }
        }

        private void NewMTDPathTextBox_TextChanged(object sender, TextChangedEventArgs e)
        {
            // File.Exists returns false for empty, partial or malformed paths, so OK is enabled
            // only when the text names a file that exists at that moment.
            if (File.Exists(NewMTDPathTextBox.Text))
            {
                OKButton.IsEnabled = true;
            }
        }
    }
}
