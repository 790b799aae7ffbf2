/*
 * Keeps the unit system shown in the GUI and converts lengths between millimetres, the unit bound
 * data is held in, and that display unit, with results formatted to about five significant digits.
 * Initialise resolves the unit lazily by asking the host for "Units" when connected, or settles on
 * millimetres otherwise. Later UnitsChanged events overwrite it through UpdateUnits. Unit and
 * locale changes both raise GuiTextChanged so that subscribers can refresh their text. The static
 * constructor subscribes to host events, so PluginCommunications must be assigned before this
 * class is first used.
 */
using System.Collections.Generic;

using Veltelio.Plugins.Framework;
using Veltelio.Plugins.Events;

namespace MachineDna
{
	public delegate void GuiUpdateHandler();

	public class GuiUtils
	{
		/// <summary>
		/// Stays NotSet until Initialise or UpdateUnits assigns it.
		/// </summary>
		public static UnitSystem Units { get; private set; }

		public static string UnitsString
		{
			get
			{
				// Yay more translation conflatenation
				var manager = CommunicationUtils.PluginCommunications.TranslationUtils;

				Initialise();

				switch (Units)
				{
					case UnitSystem.MM:
						return manager.Translate("mm");
					case UnitSystem.Inches:
						return manager.Translate("in");
				}

				throw new System.Exception("Weird unit system");
			}
		}

		public static void UpdateLocale(string locale)
		{
			if (GuiTextChanged != null)
			{
				GuiTextChanged();
			}
		}

		public static void UpdateUnits(string units)
		{
			// The comparison ignores case. Any value other than "mm" selects inches.
			if (units.ToLower() == "mm")
			{
				Units = UnitSystem.MM;
			}
			else
			{
				Units = UnitSystem.Inches;
			}

			if (GuiTextChanged != null)
			{
				GuiTextChanged();
			}
		}

		public static double ConvertFromMM(double mm)
		{
			Initialise();

			switch (Units)
			{
				case UnitSystem.MM:
					return mm;
				case UnitSystem.Inches:
					// Example: 25.4 mm becomes 1 inch.
					return mm / 25.4;
			}

			throw new System.Exception("Weird unit system");
		}

		public static double ConvertToMM(double val)
		{
			Initialise();

			switch (Units)
			{
				case UnitSystem.MM:
					return val;
				case UnitSystem.Inches:
					return val * 25.4;
			}

			throw new System.Exception("Weird unit system");
		}

		public static string ConvertToMM(string val_string)
		{
			double val;
			// Text that does not parse yields an empty string rather than an exception.
			if (double.TryParse(val_string, out val))
			{
				return FormatDouble(ConvertToMM(val));
			}

			return "";
		}

		public static string ConvertFromMM(string mm_string)
		{
			double mm;
			if (double.TryParse(mm_string, out mm))
			{
				return FormatDouble(ConvertFromMM(mm));
			}

			return "";
		}

		public static string FormattedConvertFromMM(double mm)
		{
			return FormatDouble(ConvertFromMM(mm)) + " " + UnitsString;
		}

		public static string FormattedConvertFromMM(string mm_string)
		{			
			double mm;
			if (double.TryParse(mm_string, out mm))
			{
				return FormattedConvertFromMM(mm);
			}

			return "";
		}

		public static event GuiUpdateHandler GuiTextChanged;

		static List<EventSubscription> event_subscriptions = new List<EventSubscription>();

		/// <summary>
		/// Subscriptions are only made when connected to PowerMILL. Otherwise the unit comes from
		/// Initialise alone.
		/// </summary>
		static GuiUtils()
		{
			Units = UnitSystem.NotSet;

			if (CommunicationUtils.PluginCommunications.ConnectedToPowerMILL == true)
			{
				var sub1 = new EventSubscription("UnitsChanged", ListenUnitsChanged);
				CommunicationUtils.PluginCommunications.EventUtils.Subscribe(sub1);
				
				var sub2 = new EventSubscription("LocaleChanged", ListenLocaleChanged);
				CommunicationUtils.PluginCommunications.EventUtils.Subscribe(sub2);
				
				// Keep a reference so that we can close them outselves when we want to (events leak).
				event_subscriptions.Add(sub1);
				event_subscriptions.Add(sub2);
			}
		}

		static private void ListenLocaleChanged(string eventName, Dictionary<string, string> eventArguments)
		{
			if (eventName != "LocaleChanged")
				return;

			// The indexer throws if the event carries no "Locale" argument.
			var locale = eventArguments["Locale"];
			UpdateLocale(locale);
		}

		static private void ListenUnitsChanged(string eventName, Dictionary<string, string> eventArguments)
		{
			if (eventName != "UnitsChanged")
				return;

			var units = eventArguments["Units"];

			UpdateUnits(units);
		}

		static public string FormatDouble(double number)
		{
			// Zero is handled first because Log10(0) is negative infinity and would break the
			// scaling below.
			if (number == 0.0)
				return "0.0";

			const int num_significand = 5;

			double r;

			// Values of 10000 or more already have five integer digits, so they are just rounded
			// to one decimal place.
			if (number >= System.Math.Pow(10, num_significand - 1))
			{
				r = System.Math.Round(number, 1);
			}
			else
			{
				double absNumber = number < 0 ? -number : number;
				// Example: 1234.5678 gives Log10 3.09, ceiling 4, scale 10^1, so Round(12345.678)
				// / 10 = 1234.6.
				double val = System.Math.Ceiling(System.Math.Log10(absNumber));
				int x = num_significand - (int)val;
				double y = System.Math.Pow(10, x);
				var num = System.Math.Round(number * y);
				r = num / y;
			}

			// ToString uses the current culture, so the decimal separator follows the user's
			// locale.
			return r.ToString();
		}

		public static string FormatDouble(string number)
		{
			double val;

			if (double.TryParse(number, out val))
			{
				return FormatDouble(val);
			}

			return "";
		}
		
		public static void Initialise()
		{
			// Only the first call does any work. After that the unit changes only through
			// UpdateUnits.
			if (Units == UnitSystem.NotSet)
			{
				if (CommunicationUtils.PluginCommunications.ConnectedToPowerMILL == true)
				{
					string units = CommunicationUtils.PluginCommunications.Services.RequestInformation("Units");
					if (units.ToLower() == "mm")
						Units = UnitSystem.MM;
					else
						Units = UnitSystem.Inches;
				}
				else
				{
					// If we are not connected to powermill then this must be 
					// a POGRE situation. In which case we can't tell what the 
					// units are - so I guess 'tis a pretty safe bet to just 
					// return metric.
					Units = UnitSystem.MM;
				}
			}
		}
	}
}
