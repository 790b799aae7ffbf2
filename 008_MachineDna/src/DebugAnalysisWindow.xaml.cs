/*
 * Shows the debug text gathered by Test2AnalysisDebug in a read-only style window whose title is
 * translated through the plugin's shared translation manager; each call to Raise replaces the
 * previous window with a new one.
 */
using System.Windows;

namespace MachineDna
{
    /// <summary>
    /// Interaction logic for DebugAnalysisWindow.xaml
    /// </summary>
    public partial class DebugAnalysisWindow : Window, Veltelio.Plugins.Localisation.ITranslationSupporter
    {
        private static DebugAnalysisWindow s_win = null;

        private DebugAnalysisWindow()
        {
            InitializeComponent();
            Veltelio.Plugins.Localisation.TranslationManager translator = Translator;
            Title = translator.Translate("MachineDNA Debug Analysis");
        }

        /// <summary>
        /// Closes the window opened by the previous call, if there was one, and then opens a new
        /// window, so the text shown is a snapshot of Test2AnalysisDebug.Text taken at the moment
        /// of the call.
        /// </summary>
        public static void Raise()
        {
            if (s_win != null)
            {
                s_win.Close();
            }
            s_win = new DebugAnalysisWindow();
            s_win.DebugTextBox.Text = Test2AnalysisDebug.Text;
            s_win.Show();
        }

        private void OKButton_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        public Veltelio.Plugins.Localisation.TranslationManager Translator { get { return CommunicationUtils.PluginCommunications.TranslationUtils; } }

    }
}
