/*
 * Hosts the welcome page and the step pane in one grid and switches between them by visibility.
 * Both are created once, given this pane, and stay in the grid, so ShowWelcome and ShowSteps only
 * change which one is visible.
 */
using System.Windows;
using System.Windows.Controls;

using Veltelio.Plugins.Localisation;

namespace MachineDna
{
  /// <summary>
  /// Interaction logic for MasterPane.xaml
  /// </summary>
  public partial class MasterPane : UserControl, ITranslationSupporter
  {
    public WelcomePage Welcome { get; private set; }

    public StepPane Steps { get; private set; }

    public TranslationManager Translator { get { return CommunicationUtils.PluginCommunications.TranslationUtils; } }

    public MasterPane()
    {
      InitializeComponent();

      Welcome = new WelcomePage(this);
      Steps = new StepPane(this);

      ShowWelcome();

      PaneContentGrid.Children.Add(Welcome);
      PaneContentGrid.Children.Add(Steps);
    }

    public void ShowWelcome()
    {
      Steps.Visibility = System.Windows.Visibility.Hidden;
      Welcome.Visibility = System.Windows.Visibility.Visible;
    }

    public void ShowSteps(WizardSteps step)
    {
      Welcome.Visibility = System.Windows.Visibility.Hidden;
      Steps.Visibility = System.Windows.Visibility.Visible;
      // The step pane is made visible before it is told which step to show.
      Steps.ShowStep(step);
    }
  }
}
