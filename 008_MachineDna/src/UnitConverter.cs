/*
 * WPF binding converter that shows millimetre strings in the current display unit and turns edited
 * text back into millimetres through GuiUtils. Null, empty or non-string values, and text that
 * does not parse, all come out as an empty string.
 */
using System;
using System.Globalization;
using System.Windows.Data;

namespace MachineDna
{
	public class UnitConverter : IValueConverter
	{
		public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
		{
			string val_string = value as string;
			if (!String.IsNullOrEmpty(val_string))
			{
				return MachineDna.GuiUtils.ConvertFromMM(val_string);
			}

			return "";
		}

		public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
		{
			string val_string = value as string;
			if (!String.IsNullOrEmpty(val_string))
			{
				return MachineDna.GuiUtils.ConvertToMM(val_string);
			}

			return "";
		}
	}
}
