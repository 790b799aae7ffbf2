using AdditivePlugin.ViewModel;
using System;
using System.Windows;
using System.Windows.Interop;

namespace AdditivePlugin.View
{
    /// <summary>
    /// The options window (the host's options entry for the plug-in), owned by the host window;
    /// the view model's close request closes it.
    /// </summary>
    public partial class AdditiveOptionsWindow : Window
    {
        public AdditiveOptionsWindow(IntPtr parentWindow, AdditiveOptionsWindowViewModel viewModel, PowerMILL.PluginServices services)
        {
            InitializeComponent();
            new WindowInteropHelper(this).Owner = parentWindow;
            Title = services.Translate(Title);
            DataContext = viewModel;
            viewModel.OnRequestClose += (sender, e) => Close();
        }
    }
}
