/*
 * Code behind the options dialog: its buttons pick the macros folder and the validation macro into
 * the shared view model, whose properties update at once, and OK closes the dialog with a true
 * result.
 */
using PMProjectServer.Properties;
using PMProjectServer.ViewModels;
using System.Windows;

namespace PMProjectServer.Views
{
    public partial class OptionsForm : Window
    {
        public OptionsForm()
        {
            InitializeComponent();
            // The view model is one for the application: edits left unsaved (Cancel, Esc or the
            // title bar's close) are dropped by loading the saved options as the form opens.
            Loaded += (sender, e) => ViewModel.Load();
        }

        private OptionsFormViewModel ViewModel => (OptionsFormViewModel)DataContext;

        private void MacrosDirectory_Click(object sender, RoutedEventArgs e)
        {
            // Setting MacrosDirectory through the view model also refills its Macros list from the
            // *.mac files of the chosen folder.
            using (var dialog = new System.Windows.Forms.FolderBrowserDialog { SelectedPath = ViewModel.MacrosDirectory })
            {
                if (dialog.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                    ViewModel.MacrosDirectory = dialog.SelectedPath;
            }
        }

        private void ValidationMacro_Click(object sender, RoutedEventArgs e)
        {
            var dialog = new Microsoft.Win32.OpenFileDialog
            {
                Filter = "Macros (*.mac)|*.mac|All files (*.*)|*.*",
                InitialDirectory = Settings.Default._LastFileDialogDir
            };
            // ShowDialog returns a nullable bool, so comparing with true treats both a cancel and
            // a null result as no choice.
            if (dialog.ShowDialog(this) == true)
            {
                Settings.Default._LastFileDialogDir = System.IO.Path.GetDirectoryName(dialog.FileName);
                ViewModel.ValidationMacro = dialog.FileName;
            }
        }

        private void Ok_Click(object sender, RoutedEventArgs e)
        {
            // Setting DialogResult on a window shown with ShowDialog closes it and hands true back
            // to the caller.
            DialogResult = true;
        }
    }
}
