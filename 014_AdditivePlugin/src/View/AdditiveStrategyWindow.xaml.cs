using AdditivePlugin.ViewModel;
using System;
using System.Windows;
using System.Windows.Interop;

namespace AdditivePlugin.View
{
    /// <summary>
    /// The additive strategy window, owned by the host window. Showing and hiding it drives the
    /// view model's IsVisible; the view model's close request closes it.
    /// </summary>
    public partial class AdditiveStrategyWindow : Window
    {
        public AdditiveStrategyWindow(IntPtr parentWindow, AdditiveStrategyWindowViewModel viewModel)
        {
            InitializeComponent();
            new WindowInteropHelper(this).Owner = parentWindow;
            DataContext = viewModel;
            viewModel.OnRequestClose += (sender, e) => Close();
            IsVisibleChanged += (sender, e) => viewModel.IsVisible = (bool)e.NewValue;
        }
    }
}
