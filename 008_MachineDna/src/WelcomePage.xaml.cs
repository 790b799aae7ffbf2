/*
 * Start page whose two buttons hand control to the master pane. One opens the wizard at its first
 * step, and the other jumps straight to Step5, the analysis page.
 */
using System.Windows;
using System.Windows.Controls;

using Veltelio.Plugins.Events;
using Veltelio.Plugins.Localisation;

namespace MachineDna
{
	public partial class WelcomePage : UserControl, ITranslationSupporter
	{
		MasterPane m_master;

		/// <summary>
		/// Exposes the shared translation manager held by the plugin communications object.
		/// </summary>
		public	TranslationManager	Translator
		{
			get
			{
				return CommunicationUtils.PluginCommunications.TranslationUtils;
			}
		}

		public WelcomePage(MasterPane master)
		{
			m_master = master;
			InitializeComponent();
		}

		void CreateNewButtonClick(object sender, RoutedEventArgs e)
		{
			m_master.ShowSteps(WizardSteps.Step1);
		}

		void AnalyseButtonClick(object sender, RoutedEventArgs e)
		{
			m_master.ShowSteps(WizardSteps.Step5);
		}
	}
}
