namespace MachineDna
{
    static class Utils
    {
        /// <summary>
        /// True when the text is a number above zero (read in the current culture, as the values
        /// are written).
        /// </summary>
        public static bool ValidateInputBox(string text)
        {
            double value;
            return double.TryParse(text, out value) && value > 0;
        }

        /// <summary>
        /// The WPF message box, in a method of its own so that its callers (loading, the .mtd
        /// export, a test failure) run where WPF cannot.
        /// </summary>
        public static void ShowMessage(string text)
        {
            System.Windows.MessageBox.Show(text);
        }
    }
}
