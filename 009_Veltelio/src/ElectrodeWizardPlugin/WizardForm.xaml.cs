namespace Veltelio.ElectrodeWizardPlugin
{
    public partial class WizardForm
    {
        private readonly ElectrodeWizardPlugin m_wizard;

        /// <summary>
        /// The wizard window of the plug-in that opens it; its Finish and Cancel go to that
        /// plug-in.
        /// </summary>
        public WizardForm(ElectrodeWizardPlugin wizard)
        {
            m_wizard = wizard;
            InitializeComponent();
        }
    }
}
