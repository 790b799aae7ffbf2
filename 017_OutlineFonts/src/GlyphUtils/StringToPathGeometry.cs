using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using System.Globalization;
using System.Text.RegularExpressions;

namespace OutlineFonts.GlyphUtils
{
    /// <summary>
    /// Turns a compact path string (M, L, C, Z, F and numbers) into a PathGeometry, applying an
    /// offset, a scale and a skew to every point.
    /// </summary>
    public class StringToPathGeometry
    {
        private double m_x;
        private double m_y;
        private double m_sx;
        private double m_sy;
        private double m_skew;

        public StringToPathGeometry()
        {
            m_x = 0;
            m_y = 0;
            m_sx = 1;
            m_sy = 1;
            m_skew = 0;
        }
        public StringToPathGeometry(double x, double y, double sx, double sy, double skew)
        {
            m_x = x;
            m_y = y;
            m_sx = sx;
            m_sy = sy;
            m_skew = skew;
        }
        /// <summary>
        /// Any parse error stops parsing quietly and returns the figures built so far, so bad input
        /// gives a partial or empty geometry.
        /// </summary>
        public PathGeometry convert(string input)
        {
            PathGeometry result = new PathGeometry();

            try
            {
                // parse the string
                PathFigure pf = null;
                int pos = 0;

                char last_instruction = ' ';

                while (pos < input.Length)
                {
                    // skip any spaces at the beginning
                    while (pos < input.Length && input[pos] == ' ')
                    {
                        pos++;
                    }
                    if (pos == input.Length)
                    {
                        // got to the end
                        break;
                    }
                    if (input[pos] == 'M')
                    {
                        pos++;
                        last_instruction = 'M';

                        pf = new PathFigure();
                        result.Figures.Add(pf);

                        // the next two values will contain the start point
                        Point p = get_point(input, ref pos);
                        pf.StartPoint = p;
                    }
                    else if (input[pos] == 'L')
                    {
                        pos++;
                        last_instruction = 'L';

                        Point p = get_point(input, ref pos);
                        // L, C or a repeated point before any M, or after Z, finds pf null; the
                        // resulting exception ends parsing.
                        pf.Segments.Add(new LineSegment(p, true));
                    }
                    else if (input[pos] == 'C')
                    {
                        pos++;
                        last_instruction = 'C';

                        Point p = get_point(input, ref pos);
                        Point p2 = get_point(input, ref pos);
                        Point p3 = get_point(input, ref pos);
                        pf.Segments.Add(new BezierSegment(p, p2, p3, true));
                    }
                    else if (input[pos] == 'Z' || input[pos] == 'z')
                    {
                        pos++;
                        // Clears the last command, so numbers after Z are an error until the next
                        // M.
                        last_instruction = ' ';
                        pf.IsClosed = true;
                        pf = null;
                    }
                    else if (input[pos] == 'F')
                    {
                        pos++;
                        // Skips exactly one character, so a size of more than one character leaves
                        // the rest to be read as data.
                        pos++;//skip the next character as this will be the font size and performs no function apart from Solidworks stuff
                        last_instruction = ' ';
                    }
                    else if (input[pos] == ',')
                    {
                        pos++;// just ignore the comma
                    }
                    else if (last_instruction == 'L')
                    {
                        // just one point
                        Point p = get_point(input, ref pos);
                        pf.Segments.Add(new LineSegment(p, true));
                    }
                    else if (last_instruction == 'C')
                    {
                        // just three points
                        Point p = get_point(input, ref pos);
                        Point p2 = get_point(input, ref pos);
                        Point p3 = get_point(input, ref pos);
                        pf.Segments.Add(new BezierSegment(p, p2, p3, true));
                    }
                    else
                    {
                        throw new Exception("Unexpected instruction character");
                    }
                }
            }
            catch (Exception)
            {
            }

            return result;
        }
        /// <summary>
        /// function to return a point at a specified index into a string. the string can can contain a single number followed by a comma then the y value
        /// or it can just contain a value followed by a space and then the next value.
        /// </summary>
        /// <param name="input"></param>
        /// <param name="pos"></param>
        /// <returns></returns>
        private Point get_point(string input, ref int pos)
        {
            // this function reads the x. and y value
            Point p = read_point(input, ref pos);
            // we apply a scale and an offste to the point
            double y = (p.Y + m_y) * m_sy;
            // Offset first, then scale. Skew is given in degrees and shifts x by tan(skew) times
            // the scaled y, negated; e.g. with skew 45, sy 1 and y 2, x moves by -2.
            double x = ((p.X + m_x) * m_sx) + (System.Math.Tan(Math.PI*m_skew/180)*(p.Y*-m_sy));

            Point new_point = new Point(x,y);
            return new_point;
        }

        /// <summary>
        /// Funciton to read a point from a string at a specified position. the string can can contain a single number followed by a comma then the y value
        /// or it can just contain a value followed by a space and then the next value
        /// </summary>
        /// <param name="input"></param>
        /// <param name="pos"></param>
        /// <returns></returns>
        private static Point read_point(string input, ref int pos)
        {
            // we need to return two values. 
            double x = read_value(input, ref pos);

            // skip spaces and commas
            while (input[pos] == ' ')
            {
                pos++;
            }
            if (input[pos] == ',')
            {
                pos++;
            }
            while (input[pos] == ' ')
            {
                pos++;
            }
            double y = read_value(input, ref pos);

            // return the two points
            return new Point(x, y);
        }

        /// <summary>
        /// this function reads the X value and turns it into a double. the string should start with an optional '-' then any number of digits then an optional '.' followed by more digits.
        /// leading and following spaces will be ignored. at the end of the function the pos value shouuld be set to the next character after all the values you want to read
        /// </summary>
        /// <param name="input">the string to rad from</param>
        /// <param name="pos">the position in the string to start reading from. This should be output so the next readf operation will start in the correct place.</param>
        /// <returns></returns>
        private static double read_value(string input, ref int pos)
        {
            // strip any leading spaces
            while (input[pos] == ' ')
            {
                pos++;
            }
            // then the comma (if teher is one)
            if (input[pos] == ',')
            {
                pos++;
            }
            // then any more spaces
            while (input[pos] == ' ')
            {
                pos++;
            }

            // The pattern needs a digit before any decimal point, so ".5" fails while "5." parses.
            input = input.Substring(pos);
            // use a regular expression to pullout the X value
            Regex r = new Regex(@"^-?[0-9]+\.?[0-9]*([Ee][+-]?[0-9]+)?");
            Match m = r.Match(input);
            if (m.Success)
            {
                // get the string
                NumberFormatInfo provider = CultureInfo.InvariantCulture.NumberFormat;
                string xstr = m.Value;
                double actual_x = Double.Parse(xstr, provider);
                pos += xstr.Length;
                return actual_x;
            }
            throw new Exception("Failed to read value from string");
        }
    }
}
