namespace Veltelio.ElectrodeWizardPlugin.Properties
{
    // Include this namespace in your code and use these Globals constants instead of hard-coding.
    internal class Globals
    {
        public const string CopyrightYear = "2026";
        public const string ProductYear = "2027";
        /// <summary>
        /// Version is kept apart from ProductYear, so update both of them together.
        /// </summary>
        public const string Version = "27.0.0.0";
        public const string HelpYear = "2026";

        public const string CompanyName = "Autodesk";
        /// <summary>
        /// nameof keeps this name tied to the namespace identifier, so a rename updates it and
        /// translation never touches it.
        /// </summary>
        public const string ProductName = nameof(ElectrodeWizardPlugin);           // Don't localise this
        public const string FullProductName = "PowerMill " + nameof(ElectrodeWizardPlugin);
        public const string Copyright = "Copyright © 2026 Autodesk";
    }
}
