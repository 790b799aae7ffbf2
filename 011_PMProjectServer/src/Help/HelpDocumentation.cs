/*
 * Works out which copy of the help PDF to open. DocPath starts from the copy in the application's
 * Help folder and swaps in a localized copy only when all three lookups succeed: ProductPath finds
 * a ConfigDir in the registry, LocaleDir finds a folder there named after the culture, and that
 * folder holds a file of the same name. If any step comes up empty, the bundled copy is returned.
 */
using Microsoft.Win32;
using System;
using System.Globalization;
using System.IO;

namespace PMProjectServer.Help
{
	class HelpDocumentation
	{
		#region public methods
		public static string DocPath(string product, CultureInfo cultureInfo)
		{
			// Fallback path, returned unchanged whenever any step of the localized lookup fails.
			string docPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Help", "PowerMill Project Server.pdf");
			var productPath = ProductPath(product);
			if (!string.IsNullOrWhiteSpace(productPath))
			{
				var localeDir = LocaleDir(productPath, cultureInfo);
				if (!string.IsNullOrWhiteSpace(localeDir))
				{
					string str = Path.Combine(localeDir, "PowerMill Project Server.pdf");
					// The locale folder can exist without the PDF, so the file itself is checked
					// before it replaces the default.
					if (File.Exists(str))
					{
						docPath = str;
					}
				}
			}
			return docPath;
		}
		#endregion //public methods

		#region private methods
		private static string ProductPath(string product)
		{
			string helpMachinePath = null;

			// Tries Autodesk then Veltelio keys in the default view, then both again in the 32-bit
			// view; the first key found wins.
			String softwareKeyName = "SOFTWARE\\Autodesk\\" + product;
			RegistryKey localMachine32 = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Default);
			RegistryKey baseKey = localMachine32.OpenSubKey(softwareKeyName);

			if (baseKey == null)
			{
				softwareKeyName = "SOFTWARE\\Veltelio\\" + product;
				localMachine32 = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Default);
				baseKey = localMachine32.OpenSubKey(softwareKeyName);
			}

			if (baseKey == null)
			{
				//Not having found our product of any sort, try the 32-bit Autodesk key
				softwareKeyName = "SOFTWARE\\Autodesk\\" + product;
				localMachine32 = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32);
				baseKey = localMachine32.OpenSubKey(softwareKeyName);
			}

			if (baseKey == null)
			{
				//Not having found our product of any sort, try the 32-bit Veltelio key
				softwareKeyName = "SOFTWARE\\Veltelio\\" + product;
				localMachine32 = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32);
				baseKey = localMachine32.OpenSubKey(softwareKeyName);
			}

			// Takes ConfigDir from the first subkey, in enumeration order, that has one; a value
			// that is not a string still stops the loop and yields null.
			if (null != baseKey)
			{
				var products = baseKey.GetSubKeyNames();
				foreach(var productname in products)
				{
					var configKey = baseKey.OpenSubKey(productname);
					object configdir = configKey.GetValue("ConfigDir");
					if(null != configdir)
					{
						helpMachinePath = configdir as String;
						break;
					}
				}
			}

			return helpMachinePath;
		}

		private static string LocaleDir(string docpath, CultureInfo cultureInfo)
		{
			string ret = null;

			var englishName = cultureInfo.EnglishName;

			string baseLanguage = englishName;
			// Keeps the language part of the English name, so "Portuguese (Brazil)" becomes
			// "Portuguese"; a name without " (" is used whole.
			int idx = englishName.IndexOf(" (");
			if (-1 != idx)
			{
				baseLanguage = englishName.Substring(0, idx);
			}

			var cultureName = cultureInfo.Name;
			idx = cultureName.IndexOf("-");
			string locale = null;
			if (-1 != idx)
			{
				locale = cultureName.Substring(idx + 1);
				// For "pt-BR", "BR" becomes "BRA", so the folder tried is "Portuguese-BRA". Other
				// region codes pass through unchanged, and a culture name with no hyphen leaves
				// locale null.
				if (locale == "BR")
				{
					locale = "BRA";
				}
				else if (locale == "TW")
				{
					locale = "TWN";
				}
				else if (locale == "CN")
				{
					locale = "CHN";
				}
			}

			string localeDir = baseLanguage;
			if (null != locale)
			{
				localeDir = baseLanguage + "-" + locale;
			}

			var str = Path.Combine(docpath, localeDir);
			if (Directory.Exists(str))
			{
				ret = str;
			}
			else if (locale != null)
			{
				// try just the language
				str = Path.Combine(docpath, baseLanguage);
				// Reached only when a region part existed, because otherwise this path was just
				// checked; null is returned if neither folder exists.
				if (Directory.Exists(str))
				{
					ret = str;
				}
			}

			return ret;
		}
		#endregion //private methods
	}
}
