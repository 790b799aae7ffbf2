using AdditivePlugin.ViewModels;
using System;
using System.Windows;
using System.Windows.Interop;

namespace AdditivePlugin.View
{
    /// <summary>
    /// The simulation export window, owned by the host window; the view model's close request
    /// closes it.
    /// </summary>
    public partial class SimulationExportWindow : Window
    {
        public SimulationExportWindow(IntPtr parentWindow, SimulationExportViewModel viewModel, PowerMILL.PluginServices services)
        {
            InitializeComponent();
            new WindowInteropHelper(this).Owner = parentWindow;
            DataContext = viewModel;
            viewModel.OnRequestClose += (sender, e) => Close();
        }
    }
}
