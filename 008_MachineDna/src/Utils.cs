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
    }
}
