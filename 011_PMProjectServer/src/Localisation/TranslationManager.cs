/*
 * Keeps one shared translation table for the program. Setting CurrentLanguage clears the table,
 * reloads it from the language's XML file and only then raises LanguageChanged, so listeners
 * re-read texts once the new strings are in place. Translate is a dictionary lookup that falls
 * back to the text itself.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Xml;

namespace PMProjectServer.Localisation
{
    /// <summary>
    /// The program's one translator. The language's strings are read from
    /// Languages\&lt;culture&gt;.xml beside the program (or the file of its neutral language):
    /// &lt;Translations&gt;&lt;Translation&gt;&lt;Source&gt;Error&lt;/Source&gt;&lt;Text&gt;...&lt;/Text&gt;&lt;/Translation&gt;...
    /// A text with no translation is returned as it is.
    /// </summary>
    public class TranslationManager
    {
        private static TranslationManager? instance;
        private readonly Dictionary<string, string> translations = new Dictionary<string, string>();
        private CultureInfo currentLanguage = CultureInfo.InvariantCulture;

        public event EventHandler? LanguageChanged;

        /// <summary>
        /// Creates the instance on the first call and returns that same one afterwards.
        /// </summary>
        public static TranslationManager Instance()
        {
            if (instance == null)
                instance = new TranslationManager();
            return instance;
        }

        /// <summary>
        /// Read at each Load, so a change takes effect only when CurrentLanguage is next set.
        /// </summary>
        public string LanguagesDirectory { get; set; } = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Languages");

        public CultureInfo CurrentLanguage
        {
            get { return currentLanguage; }
            set
            {
                currentLanguage = value;
                Load(value);
                LanguageChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public string Translate(string text)
        {
            string? translated;
            return translations.TryGetValue(text, out translated) ? translated : text;
        }

        private void Load(CultureInfo culture)
        {
            translations.Clear();
            // Tries the full culture name first, then the two-letter language: for de-AT it tries
            // de-AT.xml, then de.xml. With neither file the table stays empty and every text comes
            // back unchanged.
            string file = Path.Combine(LanguagesDirectory, culture.Name + ".xml");
            if (!File.Exists(file))
                file = Path.Combine(LanguagesDirectory, culture.TwoLetterISOLanguageName + ".xml");
            if (!File.Exists(file))
                return;

            var document = new XmlDocument();
            document.Load(file);
            XmlNode root = document.SubNode("Translations");
            if (root == null)
                return;
            foreach (XmlNode node in root.ChildNodes)
            {
                XmlNode source = node.SubNode("Source");
                XmlNode text = node.SubNode("Text");
                // Entries without both a Source and a Text node are skipped; a repeated Source
                // keeps its last Text.
                if (source != null && text != null)
                    translations[source.InnerText] = text.InnerText;
            }
        }
    }
}
