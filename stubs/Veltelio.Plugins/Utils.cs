// Stand-in for the maker's plug-in framework (Veltelio.Plugins.Utils): not the real SDK.
// Splits a plug-in command into tokens and reads typed values off the front of the token list.
// A reader takes the front token only when it is of the reader's kind; otherwise it leaves the
// list as it is and returns null.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;
using System.Windows.Media;

namespace Veltelio.Plugins.Utils
{
    public static class CommandUtils
    {
        /// <summary>
        /// Splits at white space; a double-quoted string (which may hold spaces) stays one token,
        /// quotes included. Example: TEXT "Hello world" 2 gives [TEXT] ["Hello world"] [2].
        /// </summary>
        public static List<string> GetCommandTokens(string command)
        {
            List<string> tokens = new List<string>();
            if (command == null) return tokens;
            StringBuilder current = new StringBuilder();
            bool in_quotes = false;
            foreach (char c in command)
            {
                if (c == '"')
                {
                    in_quotes = !in_quotes;
                    current.Append(c);
                }
                else if (char.IsWhiteSpace(c) && !in_quotes)
                {
                    if (current.Length > 0)
                    {
                        tokens.Add(current.ToString());
                        current.Clear();
                    }
                }
                else
                {
                    current.Append(c);
                }
            }
            if (current.Length > 0) tokens.Add(current.ToString());
            return tokens;
        }

        /// <summary>The front token as it stands, or null when there is none.</summary>
        public static string GetStringToken(ref List<string> tokens)
        {
            if (tokens == null || tokens.Count == 0) return null;
            string token = tokens[0];
            tokens.RemoveAt(0);
            return token;
        }

        /// <summary>The text inside a double-quoted front token, or null when the front token is not quoted.</summary>
        public static string GetDoubleQuotedStringToken(ref List<string> tokens)
        {
            if (tokens == null || tokens.Count == 0) return null;
            string token = tokens[0];
            if (token.Length < 2 || token[0] != '"' || token[token.Length - 1] != '"') return null;
            tokens.RemoveAt(0);
            return token.Substring(1, token.Length - 2);
        }

        public static int? GetIntToken(ref List<string> tokens)
        {
            if (tokens == null || tokens.Count == 0) return null;
            int value;
            if (!int.TryParse(tokens[0], NumberStyles.Integer, CultureInfo.InvariantCulture, out value)) return null;
            tokens.RemoveAt(0);
            return value;
        }

        /// <summary>A number written with a decimal point, whatever the current culture.</summary>
        public static double? GetRealToken(ref List<string> tokens)
        {
            if (tokens == null || tokens.Count == 0) return null;
            double value;
            if (!double.TryParse(tokens[0], NumberStyles.Float, CultureInfo.InvariantCulture, out value)) return null;
            tokens.RemoveAt(0);
            return value;
        }

        /// <summary>ON/OFF, YES/NO, TRUE/FALSE or 1/0, in any case.</summary>
        public static bool? GetBoolToken(ref List<string> tokens)
        {
            if (tokens == null || tokens.Count == 0) return null;
            bool? value;
            switch (tokens[0].ToUpperInvariant())
            {
                case "ON": case "YES": case "TRUE": case "1": value = true; break;
                case "OFF": case "NO": case "FALSE": case "0": value = false; break;
                default: value = null; break;
            }
            if (value.HasValue) tokens.RemoveAt(0);
            return value;
        }

        /// <summary>Three tokens red, green and blue, each 0 to 255; null (and nothing taken) unless all three are there.</summary>
        public static Color? GetColourTokens(ref List<string> tokens)
        {
            if (tokens == null || tokens.Count < 3) return null;
            byte[] rgb = new byte[3];
            for (int i = 0; i < 3; i++)
            {
                if (!byte.TryParse(tokens[i], NumberStyles.Integer, CultureInfo.InvariantCulture, out rgb[i])) return null;
            }
            tokens.RemoveRange(0, 3);
            return Color.FromRgb(rgb[0], rgb[1], rgb[2]);
        }
    }
}
