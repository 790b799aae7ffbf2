using System.Windows.Controls;

namespace Veltelio.ElectrodeWizardPlugin
{
    /// <summary>
    /// To validate entry controls containing numbers.
    /// </summary>
    internal class PositiveNumericValidator : ValidationRule
    {
        // only allow positive floating-point values into entry controls.
        /// <summary>Method used to validate user entered values for dimensions in all sizing groups.</summary>
        /// <param name="value">The value to validate.</param>
        /// <param name="cultureInfo">Language-specific settings.</param>
        /// <returns>Is the value valid?</returns>
        public override ValidationResult Validate(object value, System.Globalization.CultureInfo cultureInfo)
        {
            string entry = value as string;
            if (string.IsNullOrEmpty(entry))
            {
                return new ValidationResult(false, "No value");
            }
            try
            {
                // Parses with the current thread culture, not the cultureInfo argument, so decimal
                // separators follow the system setting.
                double x = double.Parse(entry);
                // Zero passes: only values below zero are refused.
                if (x < 0)
                {
                    return new ValidationResult(false, "Negative value");
                }
            }
            catch (System.FormatException)
            {
                return new ValidationResult(false, "Not a number");
            }
            return new ValidationResult(true, null);
        }
    }
}
