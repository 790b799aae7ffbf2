/*
 * The main window's handlers: Add picks a project folder and queues it on the main view model, and
 * Options opens the options form as a modal child of this window.
 */
using PMProjectServer.Properties;
using PMProjectServer.ViewModels;
using System.Windows;

namespace PMProjectServer.Views
{
    public partial class MainWindow : Window
    {
        public MainWindow()
        {
            InitializeComponent();
        }

        private MainViewModel ViewModel => (MainViewModel)DataContext;

        private void Add_Click(object sender, RoutedEventArgs e)
        {
            using (var dialog = new System.Windows.Forms.FolderBrowserDialog())
            {
                // The picker starts at the last chosen folder; the new choice is stored only after
                // OK, so a cancel keeps the old one.
                dialog.SelectedPath = Settings.Default._LastProjectDir;
                if (dialog.ShowDialog() != System.Windows.Forms.DialogResult.OK)
                    return;
                Settings.Default._LastProjectDir = dialog.SelectedPath;
                ViewModel.Queue(dialog.SelectedPath, null);
            }
        }

        private void Options_Click(object sender, RoutedEventArgs e)
        {
            new OptionsForm { Owner = this }.ShowDialog();
        }
    }
}
