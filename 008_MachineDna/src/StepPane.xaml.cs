using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Xml;

using Veltelio.Plugins.Events;
using Veltelio.Plugins.Localisation;

namespace MachineDna
{
	public partial class StepPane : UserControl, ITranslationSupporter
	{
		/// <summary>
		/// This dictionary is static and shared by every StepPane, so a second pane replaces the
		/// entries and re-parents them to itself.
		/// </summary>
		static Dictionary<WizardSteps, StepInterface> s_steps = new Dictionary<WizardSteps, StepInterface>();

		MasterPane m_master;

		/// <summary>
		/// Step1 is shown at the end of the constructor.
		/// </summary>
		WizardSteps currentStep = 0;
		
		public	TranslationManager	Translator
		{
			get
			{
				return CommunicationUtils.PluginCommunications.TranslationUtils;
			}
		}

		public StepPane(MasterPane master)
		{
			m_master = master;
			InitializeComponent();

			try
			{
				// Only these three steps exist; showing any other WizardSteps value throws
				// KeyNotFoundException.
				s_steps[WizardSteps.Step1] = new Step1();
				s_steps[WizardSteps.Step2] = new Step2();
				s_steps[WizardSteps.Step5] = new Step5();

				foreach (var item in s_steps)
				{
					ContentGrid.Children.Add(item.Value.TheControl);
					item.Value.ParentPane = this;
				}
			}
			catch (Exception ex)
			{
				// After this message the lookup of Step1 below can still throw if construction
				// failed.
				MessageBox.Show(CommunicationUtils.PluginCommunications.TranslationUtils.Translate("Error initialising wizard") + ":\n" + ex.ToString());
			}
			

			SetLocalisedText();
			// This handler stays subscribed to the static event, which keeps this pane alive.
			GuiUtils.GuiTextChanged += new GuiUpdateHandler(SetLocalisedText);
			
			Step1 s1 = s_steps[WizardSteps.Step1] as Step1;
			s1.TapeFilesSaved += new TapeFilesSavedHandler(step1_TapeFilesSaved);

			UpdatePageBindings();
			MachineConfigurationIO.XmlDocumentLoadedUpdateBindings += new DocumentLoaded(UpdatePageBindings);
			ShowStep(WizardSteps.Step1);
		}
		
		void step1_TapeFilesSaved(object sender, string path)
		{
			// Passing null for e is fine because nextButton_Click does not read it.
			nextButton_Click(sender, null);

			// Don't show these instructions by default as they are getting a little long
			Step2 s2 = s_steps[WizardSteps.Step2] as Step2;
			s2.ShowInstructions();
			
			// Show the Machine Dna directory for the analysis page.
			Step5 s5 = s_steps[WizardSteps.Step5] as Step5;
			s5.SetMachineDir(path);
		}
		
		void ListenLocaleChanged(string eventName, Dictionary<string, string> eventArguments)
		{
			SetLocalisedText();
		}

		private void SetLocalisedText()
		{
			// If this only changes when the plugin loads, why are we changing it here? We have to do it
			// here now since we don't know what step we are on before we load each one
			stepLabel.Text = s_steps[currentStep].Title;
		}

		public void ShowStep(WizardSteps step)
		{
			currentStep = step;

			var newRoot = s_steps[currentStep];

			// Hide the other children
			foreach (var child in s_steps)
			{
				if (child.Key == currentStep)
				{
					// Make it visible
					child.Value.TheControl.Visibility = Visibility.Visible;
				}
				else
				{
					// Collapse the others
					child.Value.TheControl.Visibility = Visibility.Hidden;
				}
			}

			stepLabel.Text = newRoot.Title;
			nextButton.IsEnabled = newRoot.NextEnabled;
			backButton.IsEnabled = newRoot.BackEnabled;

			Button[] buttons = { nextButton, backButton };
			foreach (Button button in buttons)
			{
				// Disabled buttons are hidden as well as greyed out.
				if (button.IsEnabled)
					button.Visibility = Visibility.Visible;
				else
					button.Visibility = Visibility.Hidden;
			}
		}

		private void backButton_Click(object sender, RoutedEventArgs e)
		{
			// Backing up goes one enum value at a time, passing over the steps this wizard lacks
			// (Step3, Step4).
			int next = (int)currentStep;
			--next;
			while (next > 0 && !s_steps.ContainsKey((WizardSteps)next))
				--next;
			if (next < 0)
				next = 0;

			ShowStep((WizardSteps)next);
		}
		
		private void nextButton_Click(object sender, RoutedEventArgs e)
		{
			int next = (int)currentStep;
			++next;
			// The index skips steps that do not exist and is clamped to the number of enum values.
			int num_steps = Enum.GetValues(typeof(WizardSteps)).Length;
			while (next < num_steps - 1 && !s_steps.ContainsKey((WizardSteps)next))
				++next;
			if (next >= num_steps)
				next = num_steps - 1;

			ShowStep((WizardSteps)next);
		}
		
		void UpdatePageBindings()
		{
			var doc = MachineConfigurationIO.Document;
			if (doc != null)
			{
				// The namespace manager on both steps lets their XPath bindings use the "config"
				// prefix.
				var nsmgr = new XmlNamespaceManager(doc.NameTable);
				nsmgr.AddNamespace("config", MachineConfigurationIO.Namespace);

				Step1 step1 = s_steps[WizardSteps.Step1] as Step1;
				Step5 step5 = s_steps[WizardSteps.Step5] as Step5;

				Binding.SetXmlNamespaceManager(step1, nsmgr);
				Binding.SetXmlNamespaceManager(step5, nsmgr);
              
				Binding binding = new Binding();
				binding.XPath = "/config:MachineDnaConfiguration";
				binding.Source = doc;
				// This Source replaces the document set on the line before.
				binding.Source = doc.DocumentElement;
				step1.SetBinding(TextBox.DataContextProperty, binding);
				step5.SetBinding(TextBox.DataContextProperty, binding);
              
				step1.ResetTemplateSelection();
			}
		}

		private void ResetButtonClick(object sender, RoutedEventArgs e)
		{
			Reset();
		}

		private void Reset()
		{
			// The order matters: a new document first, then the shared analysis results, then each
			// step, then the welcome view.
			MachineConfigurationIO.NewDocument();

			// Need to reset this bit of shared data so that it can be reset for each
			// new configuration that is loaded, otherwise all results from all
			// pages will be incorrect.
			Test2AnalysisResults.Reset();

			foreach (var item in s_steps)
			{
				item.Value.Reset();
			}

			m_master.ShowWelcome();

			// Be sneaky and clear the results page too - we are detonating the
			// underlying DB which it uses.
			InformationManager.Close();
		}

		public static string StepTitle(WizardSteps step)
		{
			return s_steps[step].Title;
		}
		
		/// <summary>
		/// Updates the step2 instructions if visible (typically used when scrapping the old instructions).
		/// </summary>
		public void UpdateInstructions()
		{
			Step2 step2 = s_steps[WizardSteps.Step2] as Step2;
			step2.ShowInstructions();
		}

		public StepInterface GetStep(WizardSteps step)
		{
			return s_steps[step];
		}

		private void HelpButtonClick(object sender, RoutedEventArgs e)
		{
			if (CommunicationUtils.PluginCommunications.ConnectedToPowerMILL)
			{
				// Help is only available inside PowerMILL; otherwise the button does nothing.
				CommunicationUtils.PluginCommunications.issue_command("PMILLHELP ALIAS MachineDNAProfiler");
				return;
			}
		}
	}
}
