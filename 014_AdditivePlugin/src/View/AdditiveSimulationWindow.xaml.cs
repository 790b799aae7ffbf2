using AdditivePlugin.ViewModel;
using System;
using System.Windows;
using System.Windows.Interop;

namespace AdditivePlugin.View
{
    /// <summary>
    /// The additive simulation window, owned by the host window. However it closes, the view
    /// model's OnViewClosing takes the host out of the additive simulation.
    /// </summary>
    public partial class AdditiveSimulationWindow : Window
    {
        public AdditiveSimulationWindow(IntPtr parentWindow, AdditiveSimulationWindowViewModel viewModel, PowerMILL.PluginServices services)
        {
            InitializeComponent();
            new WindowInteropHelper(this).Owner = parentWindow;
            Title = services.Translate(Title);
            DataContext = viewModel;
            viewModel.OnRequestClose += (sender, e) => Close();
            Closing += viewModel.OnViewClosing;
        }
    }
}
