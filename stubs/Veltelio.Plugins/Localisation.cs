// Stand-in for the maker's plug-in framework (Veltelio.Plugins.Localisation): not the real SDK.
// One TranslationManager per plug-in GUID; it hands each key to the plug-in's ITranslationProvider
// and gives the key back when there is none.
using System;
using System.Collections.Generic;
using System.Globalization;

namespace Veltelio.Plugins.Localisation
{
    /// <summary>Turns a key (the English text) into the text of the current language.</summary>
    public interface ITranslationProvider
    {
        string Translate(string key);
        List<CultureInfo> Languages { get; }
        bool UseCheckLanguage { get; set; }
    }

    /// <summary>A window or control that translates its texts through a TranslationManager.</summary>
    public interface ITranslationSupporter
    {
        TranslationManager Translator { get; }
    }

    public class TranslationManager
    {
        private static readonly Dictionary<Guid, TranslationManager> s_instances = new Dictionary<Guid, TranslationManager>();

        /// <summary>The one manager of the plug-in with this GUID.</summary>
        public static TranslationManager Instance(Guid plugin_guid)
        {
            lock (s_instances)
            {
                TranslationManager tm;
                if (!s_instances.TryGetValue(plugin_guid, out tm))
                {
                    tm = new TranslationManager();
                    s_instances.Add(plugin_guid, tm);
                }
                return tm;
            }
        }

        public ITranslationProvider TranslationProvider { get; set; }

        public CultureInfo CurrentLanguage { get; private set; } = CultureInfo.InvariantCulture;

        /// <summary>The host's locale as an ISO string ("en", "de-DE", "en_GB"); an unknown one leaves the language as it was.</summary>
        public string locale_from_iso_string
        {
            get { return CurrentLanguage.Name; }
            set
            {
                if (string.IsNullOrEmpty(value)) return;
                try
                {
                    CurrentLanguage = CultureInfo.GetCultureInfo(value.Replace('_', '-'));
                }
                catch (CultureNotFoundException)
                {
                }
            }
        }

        public string Translate(string key)
        {
            if (key == null) return null;
            ITranslationProvider provider = TranslationProvider;
            if (provider == null) return key;
            string text = provider.Translate(key);
            return string.IsNullOrEmpty(text) ? key : text;
        }
    }
}
