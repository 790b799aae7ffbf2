using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Media;
using System.IO;
using System.Linq;
using System.Windows.Shapes;
using System.Text;
using System.Globalization;



namespace OutlineFonts.Pic {

     

    class PicWriter {


        

        private List<PicInstruction> m_instructions = new List<PicInstruction>();
        private double m_coinc_tol = 0.00001;


        /// <summary>
        /// Builds one cutting instruction per straight or Bezier piece. Only a GeometryGroup is
        /// read, so any other geometry yields no instructions, and children that are not
        /// PathGeometry are skipped.
        /// </summary>
        public PicWriter(Geometry geom, bool strip_duplicates) {
            
                       

            GeometryGroup geom_grp = geom as GeometryGroup;
            if (geom_grp != null) {

                GeometryCollection geoms = geom_grp.Children;
                int num_geoms = geoms.Count;

                foreach (Geometry g in geoms) {

                    PathGeometry path_geom = g as PathGeometry;
                    if (path_geom != null) {

                        PathFigureCollection pfcol = path_geom.Figures;
                        int num_figures = pfcol.Count;
                        foreach (PathFigure pf in pfcol) {


                            // The start point is carried from segment to segment, because each WPF
                            // segment stores only its end points. Each instruction therefore
                            // begins where the last one ended.
                            Point start_point = pf.StartPoint;

                            PathSegmentCollection psc = pf.Segments;
                            int num_segments = psc.Count;
                            foreach (PathSegment ps in psc) {

                                // In general, each type of segment could cosnist of a number of
                                // bezier curves, or straight lines. We check for these two types
                                // and add them to the list of instructions to cut.

                                if (ps is BezierSegment) {

                                    BezierSegment bs = (BezierSegment)ps; ;
                                    
                                    List<Point> cutting_points = new List<Point>(4);
                                    cutting_points.Add(start_point);
                                    cutting_points.Add(bs.Point1);
                                    cutting_points.Add(bs.Point2);
                                    cutting_points.Add(bs.Point3);
                                    m_instructions.Add(new PicInstruction(
                                            PicInstruction.CurveType.Bezier, cutting_points));

                                    start_point = bs.Point3;

                                }
                                else if (ps is LineSegment) {

                                    LineSegment ls = (LineSegment)ps;

                                    List<Point> cutting_points = new List<Point>(2);
                                    cutting_points.Add(start_point);
                                    cutting_points.Add(ls.Point);
                                    m_instructions.Add(new PicInstruction(
                                            PicInstruction.CurveType.Line, cutting_points));

                                    start_point = ls.Point;

                                }       
                                else if (ps is PolyBezierSegment) {

                                    PolyBezierSegment pbs = (PolyBezierSegment)ps;
                                    PointCollection pts = pbs.Points;
                                    // Points come in groups of three (two control points and an
                                    // end point), each making one cubic Bezier from the current
                                    // start point. With 7 points, groups 0-2 and 3-5 are cut and
                                    // the last point is dropped.
                                    for (int ppbs = 0; ppbs < (pts.Count-2); ppbs+=3) {

                                        List<Point> cutting_points = new List<Point>(4);
                                        cutting_points.Add(start_point);
                                        cutting_points.Add(pts[ppbs]);
                                        cutting_points.Add(pts[ppbs+1]);
                                        cutting_points.Add(pts[ppbs+2]);
                                        m_instructions.Add(new PicInstruction(
                                                PicInstruction.CurveType.Bezier, cutting_points));

                                        start_point = pts[ppbs+2];

                                    }

                                }
                                else if (ps is PolyLineSegment) {

                                    PolyLineSegment pls = (PolyLineSegment)ps;
                                    PointCollection pts = pls.Points;
                                    // A whole polyline becomes one Line instruction holding the
                                    // start point followed by every polyline point.
                                    List<Point> cutting_points = new List<Point>(pts.Count);
                                    cutting_points.Add(start_point);
                                    cutting_points.AddRange(pts.ToArray());
                                    m_instructions.Add(new PicInstruction(
                                            PicInstruction.CurveType.Line, cutting_points));

                                    start_point = pts[pts.Count-1];

                                }        
                                else {
                                    // Arc and quadratic segments end up here, so the whole
                                    // conversion fails rather than leaving part of a shape uncut.
                                    throw (new Exception("Encountered unsupported segment type"));
                                }

                            }

                        }

                    }

                }

            }

            if (strip_duplicates) {
                this.strip_duplicate_instructions();
            }


        }


        /// <summary>
        /// Compares every pair once, keeping the earlier instruction when two match. A match can
        /// come from the same points in the same order or in reverse order, within m_coinc_tol.
        /// </summary>
        private void strip_duplicate_instructions() {


            // First strip-out identical (or equivalent, but in a different order)
            // instructions that would heat the same points, twice.

            for (int p1 = 0; p1 < m_instructions.Count; p1++) {

                PicInstruction pi1 = m_instructions[p1];

                for (int p2 = p1+1; p2 < m_instructions.Count; p2++) {

                    PicInstruction pi2 = m_instructions[p2];
                    if (pi1.InstructionType == pi2.InstructionType) {

                        int n = pi1.CurvePoints.Count;
                        if (n == pi2.CurvePoints.Count) {

                            List<Point> c2 = pi2.CurvePoints;
                            // A copy is reversed so that c2 itself, which belongs to the stored
                            // instruction, stays unchanged.
                            List<Point> rev_c2 = c2.ToList<Point>();
                            rev_c2.Reverse();

                            bool all_match = true;
                            bool all_rev_match = true;
                            for (int n1 = 0; n1 < n; n1++) {
                                    
                                // Start with the assumption that both match,
                                // (i.e., either 'p1-points' match 'p2-points'
                                // or, 'p1-points' match 'p2-reversed-points').
                                // Then, bit by bit, we rule out both possibilities
                                // until ultimately we have either of the two
                                // possibilities proven:
                                if (!coincident(pi1.CurvePoints[n1], c2[n1])) {
                                    all_match = false;
                                }

                                if (!coincident(pi1.CurvePoints[n1], rev_c2[n1])) {
                                    all_rev_match = false;
                                }
                                    
                                // As soon as we have ruled out both options we can
                                // stop checking.
                                if (!all_match && !all_rev_match) {
                                    break;
                                }

                            }

                            // If either of the possibilities is true, then delete the
                            // second instruction. We should not need to examine the first
                            // one anymore and it will not get deleted at any time because
                            // it is always the same, no matter how many instructions we
                            // compare agains.
                            if (all_rev_match || all_match) {
                                    
                                // Remove, but then we have to update loop counters
                                // so that we check correctly.
                                m_instructions.RemoveAt(p2);
                                // Moving p2 back one place makes the next pass look at the element
                                // that slid into the removed slot.
                                p2--;

                                continue;
                            }
                                
                             
                            // Otherwise, we can check whether or not one set of points
                            // is a subset (two points only) of the other two points, and
                            // delete the one that contains the other.

                            // Option 1 - pi2 is redundant
                            if (subset(pi1, pi2)) {

                                m_instructions.RemoveAt(p2);
                                p2--;

                                continue;

                            }
                                
                                
                            // Option 2 - pi1 is redundant
                            if (subset(pi2, pi1)) {

                                // pi1 is covered by pi2, so pi1 is removed. p1 is moved back and
                                // the inner loop stops, so the outer loop checks again the element
                                // that now sits at p1.
                                m_instructions.RemoveAt(p1);
                                p1--;

                                break;

                            }


                        }
                    }

                }

            }


        }


        /// <summary>
        /// True when pi2 is a line lying wholly on line pi1, so pi2 heats nothing new. Only pi1 is
        /// checked for being a two-point Line. The caller has already made sure both have the same
        /// type and point count.
        /// </summary>
        private bool subset(PicInstruction pi1, PicInstruction pi2) {
            
            // This only makes sense of both instructions are lines
            // i.e., have only two points.
            if (pi1.InstructionType != PicInstruction.CurveType.Line ||
                pi1.PixelCount != 2) {

                return false;

            }

            // Points of the first line.
            Point l1_p1 = pi1.CurvePoints[0];
            Point l1_p2 = pi1.CurvePoints[1];


            // Points of the second line.
            Point l2_p1 = pi2.CurvePoints[0];
            Point l2_p2 = pi2.CurvePoints[1];


            // Check if one of the points is the same (apparently was not
            // caught by the code that assumed that instruction needs to have
            // exactly the same points to be equal).
            if (coincident(l1_p1, l2_p1)) {


                // The lines share one end, so pi2 lies inside pi1 if its other end matches pi1's
                // other end or lies strictly between pi1's two ends.
                return coincident(l1_p2, l2_p2) || between(l1_p1, l1_p2, l2_p2);


            }
            else if (coincident(l1_p1, l2_p2)) {


                return coincident(l1_p2, l2_p1) || between(l1_p1, l1_p2, l2_p1);


            }
            else if (coincident(l1_p2, l2_p1)) {


                return coincident(l1_p1, l2_p2) || between(l1_p1, l1_p2, l2_p2);


            }

            else if (coincident(l1_p2, l2_p2)) {


                return coincident(l1_p1, l2_p1) || between(l1_p1, l1_p2, l2_p1);


            }
            


            // Main check for when no points are coincident - 
            // check if both points of the second line lie in between
            // the points of the first line. 
            if (between(l1_p1, l1_p2, l2_p1)) {

                // With no shared end, both ends of pi2 must lie strictly inside pi1.
                if (between(l1_p1, l1_p2, l2_p2)) {

                    return true;

                }

            }


            return false;

        }


        /// <summary>
        /// Two points count as the same when they are no farther apart than m_coinc_tol (0.00001 in
        /// drawing units).
        /// </summary>
        private bool coincident(Point a, Point b) {

            return ((a-b).Length <= m_coinc_tol);

        }


        /// <summary>
        /// True when c lies strictly inside segment ab, which happens when the vectors from c to a
        /// and from c to b point in opposite directions (cosine -1). For a=(0,0), b=(2,0), c=(1,0),
        /// the vectors are (-1,0) and (1,0), giving a cosine of -1. If c equals a or b, one vector
        /// has zero length, the cosine is NaN, and the comparison is false.
        /// </summary>
        private bool between(Point a, Point b, Point c) {

            Vector bc = a-c;
            Vector bd = b-c;
            double dot_prod = dot(bc, bd);

            return (Math.Abs(dot_prod + 1.0) < m_coinc_tol);

        }


        private double dot(Vector v1, Vector v2) {

            // Returns the cosine of the angle between the two vectors, in [-1, 1], not the raw dot
            // product.
            double dot_prod =  (v1.X*v2.X + v1.Y*v2.Y) / (
                    Math.Sqrt(Math.Pow(v1.X, 2) + Math.Pow(v1.Y, 2)) *
                    Math.Sqrt(Math.Pow(v2.X, 2) + Math.Pow(v2.Y, 2))
                );

            return dot_prod;

        }


        public void write_file(string file_path, double scale_x, double scale_y) {


            
            StringBuilder sb = new StringBuilder();

            // Create the "File identification header"
            sb.Append("   DuctPicture PICTURE FILE  ");

            // ^ File name with last parts of the path removed
            int last_folder_pos = file_path.LastIndexOf("/");
            int last_back_pos = file_path.LastIndexOf("\\");
            // Takes the last separator of either kind. A separator at index 0 is not treated as
            // one, so the full string is kept.
            int last_associated_pos = Math.Max(last_folder_pos, last_back_pos);
            string file_name = file_path;
            if (last_associated_pos > 0) {
                // Substring starts at the separator itself, so the name written keeps its leading
                // slash or backslash.
                file_name = file_path.Substring(last_associated_pos);
            }
            sb.Append(file_name); 
                        

            // ^ Date of creation
            // dd MMM yyyy HH.mm.ss
            DateTime date_created = System.DateTime.Now;
            // The culture is fixed to en-GB so the month abbreviation does not depend on the
            // machine's settings.
            sb.AppendLine(date_created.ToString("dd MMM yyyy HH.mm.ss",
                    System.Globalization.CultureInfo.CreateSpecificCulture("en-GB")));


            // This part seems unknown
            sb.AppendLine("PART:");
            sb.AppendLine(" * ");



            // Count the instructions and the points they cut.
            int num_instructions = m_instructions.Count;
            // The total is written in record 1 and must agree with what WritePixels writes later.
            int num_pixels = 0;
            foreach (PicInstruction pi in m_instructions) {
                num_pixels += pi.PixelCount;
            }


            // Create record 1 in the file
            sb.Append(string.Format(CultureInfo.InvariantCulture,
                    " {0,6}{1,6}{2,6}{3,6}{4,6}{5,6}{6,6}{7,6}{8,6}{9,6}\n",
                    4, 3, -1, num_instructions, num_pixels, 0, 2, 0, 0, 0));



            // Create record 2 in the file
            double 
                v1 = 0.0,
                v2 = 0.0,
                v3 = 0.0,
                v4 = 0.0,
                v5 = 0.0,
                v6 = 0.0,
                v7 = 0.0;

            // Seven fields, each 10 characters wide with four decimals, so 0.0 is written as "
            // 0.0000".
            sb.Append(string.Format(CultureInfo.InvariantCulture,
                    "{0,10:0.0000}{1,10:0.0000}{2,10:0.0000}{3,10:0.0000}" + 
                    "{4,10:0.0000}{5,10:0.0000}{6,10:0.0000}\n",
                    v1, v2, v3, v4, v5, v6, v7));


            
            // Create the record of instructions.
            foreach (PicInstruction pi in m_instructions) {
                // All instruction lines come before all point records. Both loops walk
                // m_instructions in the same order, so the nth point block belongs to the nth
                // instruction.
                sb.AppendLine(pi.WriteInstruction());
            }


            // Create the record of points cut by each instruction.
            foreach (PicInstruction pi in m_instructions) {
                // Scaling is applied only here, at output time. The stored points and the
                // duplicate checks use unscaled drawing units.
                sb.Append(pi.WritePixels(scale_x, scale_y));
            }


            // The whole text is built in memory first and written in one go, replacing any
            // existing file at file_path.
            using (StreamWriter sw = new StreamWriter(file_path)) {

                string written = sb.ToString();
                sw.Write(written);

            }

        }


    }

}
