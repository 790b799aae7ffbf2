/*
 * Represents one curve of a shape, either a line or a Bezier, together with its points, and writes
 * it out as text. WriteInstruction gives a header with a type code and the point count, and
 * WritePixels gives one line per point.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Windows;
using System.Globalization;


namespace OutlineFonts.Pic
{
    public class PicInstruction
    {
        public enum CurveType
        {
            Line = 0,
            Bezier = 1
        }

        private CurveType m_curve_type;
        private List<Point> m_points;

        #region constructor
        public PicInstruction(CurveType curve_type, List<Point> pts)
        {
            m_curve_type = curve_type;
            m_points = pts;
        }
        #endregion
        #region public methods
        public string WriteInstruction()
        {
            // Example: a Bezier with 3 points gives "3072" right-aligned in 12 characters, then
            // "3" right-aligned in 7; lines use 2048 instead.
            string res = String.Format("{0,12}{1,7}", (m_curve_type == CurveType.Line ? 2048 : 3072), PixelCount);

            return res;
        }
        #endregion

        #region public properties
        public CurveType InstructionType
        {
            get { return m_curve_type; }
        }
        public List<Point> CurvePoints
        {
            get { return m_points; }
        }
        #endregion

        public string WritePixels(double scale_x, double scale_y)
        {
            StringBuilder sb = new StringBuilder();
            string res;
            foreach (Point p in m_points)
            {
                // Example: X 1.5 with scale_x 2 is written as 3.000000E+000; Z is always zero, and
                // the invariant culture keeps the decimal separator a dot.
                res = String.Format(
                    CultureInfo.InvariantCulture,
                    "  {0:0.000000E+000}  {1:0.000000E+000}  {2:0.000000E+000}",
                    p.X * scale_x,
                    p.Y * scale_y,
                    0.0
                    );
                // now each value is immediately followed by a new line
                sb.AppendLine(res);
            }
            return sb.ToString();
        }

        public int PixelCount
        {
            get { return m_points.Count; }
        }
    }
}
