/*
 * Picks, from one plane's circle-test results, the result giving the acceleration limit and the
 * result giving the jerk limit. FindLimits keeps only results classed BelowTargetFeedrate and
 * needs at least two of them. SquareAnalysis then searches ordered pairs of distinct results for
 * the largest product of acceleration and jerk that no third result lies under.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace MachineDna
{
    public class LimitFinder
    {
        public static bool FindLimits(List<CircleTestResult> points, out CircleTestResult acc_limit, out CircleTestResult jerk_limit)
        {
            acc_limit = null;
            jerk_limit = null;

            // Ignore points that hit the target feedrate - these don't show the machine maximum,
            // and will mess up the square analysis
            List<CircleTestResult> points_sub = points.FindAll(
                p => p.Feedrate == CircleTestFeedrate.BelowTargetFeedrate);

            // With zero or one usable result no pair exists, so both out values stay null.
            if (points_sub.Count <= 1)
            {
                return false;
            }

            return SquareAnalysis(points_sub, out acc_limit, out jerk_limit);
        }

        private static bool SquareAnalysis(List<CircleTestResult> points,
            out CircleTestResult acc_limit, out CircleTestResult jerk_limit)
        {
            acc_limit = null;
            jerk_limit = null;

            // Starting below zero lets a valid pair with a zero product still be stored, but true
            // is returned only for a positive product.
            double area = -1;

            foreach (CircleTestResult cur_p in points)
            {
                double acc = cur_p.Acceleration;

                if (cur_p.Feedrate == CircleTestFeedrate.AchievedTargetFeedrate)
                {
                    throw new Exception("SquareAnalysis shouldn't encounter points that hit the target feedrate");
                }

                foreach (CircleTestResult other_p in points)
                {
                    // Compares references, so a result is never paired with itself.
                    if (cur_p != other_p)
                    {
                        double jerk = other_p.Jerk;

                        double cur_area = acc * jerk;

                        // The strict comparison keeps the earlier pair on ties.
                        if (cur_area > area)
                        {
                            bool valid = true;

                            foreach (CircleTestResult other2_p in points)
                            {
                                if ((cur_p != other2_p) &&
                                    (other_p != other2_p))
                                {
                                    // A third result lower in both acceleration and jerk rules the
                                    // pair out. Example: A(100, 1000), B(200, 500), C(50, 400).
                                    // The pair (B, A) gives 200000, but C lies under it. The pair
                                    // (B, C) gives 80000 with A not under it, so B and C are
                                    // chosen.
                                    if ((other2_p.Acceleration < acc) &&
                                        (other2_p.Jerk < jerk))
                                    {
                                        valid = false;
                                        break;
                                    }
                                }
                            }

                            if (valid)
                            {
                                acc_limit = cur_p;
                                jerk_limit = other_p;
                                area = cur_area;
                            }
                        }
                    }
                }
            }

            return area > 0;
        }
    }
}
