/*
 * Cleans one line of a result file in place and reports whether the line still holds data. Control
 * characters other than CR and LF, non-ASCII characters and every '%' are removed. The text is
 * then trimmed and upper-cased, comment lines are rejected, and commas become points.
 */
using System;
using System.Text;

namespace MachineDna
{
    class ResultFileUtils
    {
        public static bool SanitiseLine(ref string line)
        {
            if (string.IsNullOrEmpty(line))
                return false;

            //Remove invalid characters
            StringBuilder sb = new StringBuilder("");
            // Keeps printable ASCII plus CR and LF. For example "g1 x1,5%\t" loses the tab and the
            // '%', and later becomes "G1 X1.5".
            foreach (char c in line)
            {
                if ((c != '\n') && (c != '\r') && ((c < ' ') || (c > '~'))) continue;
                if (c == '%') continue;
                sb.Append(c);
            }
            line = sb.ToString();

            // Trim removes the CR and LF kept above when they sit at the ends of the line.
            line = line.Trim().ToUpper();
            // A line that is empty after cleaning is rejected. Next, a line that is exactly "C",
            // or starts with "#", "//", "C ", "=~" or "~=", counts as a comment and is rejected.
            if (string.IsNullOrEmpty(line))
                return false;

            //Remove comments
            if (line[0].Equals('#') ||
                (line == "C") ||
                ((line.Length >= 2) && (
                 (line.Substring(0, 2) == "//") ||
                 (line.Substring(0, 2) == "C ") ||
                 (line.Substring(0, 2) == "=~") ||
                 (line.Substring(0, 2) == "~="))))
                return false;


            // Decimal commas become points, as the numbers are read in the invariant culture.
            line = line.Replace(',', '.');
            // True means the line is now upper-case, trimmed and uses points as decimal
            // separators.
            return true;
        }
    }
}
