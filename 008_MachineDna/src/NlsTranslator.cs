using System;
using System.Collections.Generic;
using System.Globalization;
using System.Windows;

using Veltelio.Plugins.Localisation;
using Veltelio.Plugins.Framework;

using PowerMILL;

namespace MachineDna
{
	/// <summary>
	/// This class implements ITranslationProvider and handles communication between the
	/// translation manager system and the external translator libraries.
	/// </summary>
	public class NlsTranslator : ITranslationProvider
	{
		#region ITranslationProvider Members

		/// <summary>
		/// Return the translated equivalent of a key, or if we can't find that key, the key itself.
		/// </summary>
		public string Translate(string key)
		{
			// Don't try to communicate unless connected to PowerMill
			var pmConn = CommunicationUtils.PluginCommunications;
			// Outside PowerMILL, or with no connection set, the key is returned untranslated.
			if (pmConn != null && pmConn.ConnectedToPowerMILL == true)
			{
				var service = CommunicationUtils.PluginCommunications.Services;

				// Any exception from the service is swallowed so the key is returned instead.
				try
				{
					// Check that translation is actually available (the plugin may be run against a 
					// version of PowerMILL that is lower than 15.10).
					var response = service.RequestInformation("SupportsTranslation");

					// If an empty response is returned then the service is not available or 
					// there is some other problem, so just return the key.
					if (!String.IsNullOrEmpty(response))
					{
						// Note that we need to torment the text etc here - somewhere in 
						// the chain currently something turns percentages into 
						// placeholders or somesuch.
						var trans = service.Translate(key);
						// Translated text comes back with doubled percent signs, which are
						// collapsed to one here.
						trans = trans.Replace("%%", "%");
						return trans;
					}
				}
				catch (Exception)
				{
				}
			}

			return key;
		}

		/// <summary>
		/// Get a list of supported languages.
		/// </summary>
		public List<CultureInfo> Languages
		{
			get
			{
				// A new empty list is returned on every call.
				return new List<CultureInfo>();
			}
		}

		/// <summary>
		/// This option controls whether or not the dictionary lookup should
		/// include the presence or absence of a postfix like {en="Exit"}.
		/// </summary>
		public bool UseCheckLanguage { get; set; }

		#endregion
	}
}
