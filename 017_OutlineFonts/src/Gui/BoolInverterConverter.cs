/*
 * Converts a boolean binding value to its negation, one way only.
 */
using System;
using System.Globalization;
using System.Windows.Data;

namespace OutlineFonts.Gui
{
    public class BoolInverterConverter : IValueConverter
    {
        #region IValueConverter Members

        public object Convert(Object value, Type targetType, object parameter, CultureInfo culture)
        {
            // Any input that is not a boolean, including null, yields null rather than a bool.
            if (value is Boolean)
            {
                return !((Boolean)value);
            }
            return null;
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            // Throws, so the converter only suits bindings that never write back to the source.
            throw new NotSupportedException();
        }

        #endregion
    }
}
