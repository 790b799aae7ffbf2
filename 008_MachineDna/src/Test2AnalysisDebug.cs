/*
 * Builds a plain-text report of intermediate analysis values in one static StringBuilder. Reset
 * starts a new report, and each Add method appends a headed section in the order it is called.
 * Text returns everything appended so far, which DebugAnalysisWindow shows. The builder is shared
 * static state, so sections from every caller go into the same text until the next Reset.
 */
using System;
using System.Collections.Generic;
using System.Text;

namespace MachineDna
{
    class Test2AnalysisDebug
    {
        public static void Reset()
        {
            s_debug = new StringBuilder();
        }

        public static void AddRawResults(Experiment2Results results)
        {
            // Casts the values 1 to 3 to ExperimentPlane and writes one section for each plane.
            for (int plane_index = 1; plane_index <= 3; plane_index++)
            {
                ExperimentPlane plane = (ExperimentPlane)plane_index;
                s_debug.AppendLine("Raw circle results - plane " + Experiment2Results.PlaneToString(plane));
                s_debug.AppendLine("-----------------------------");
                s_debug.AppendLine("");

                MachineLimit machine_limit = results.GetMachineLimits(plane);
                // A plane without limits gets a note in place of the acceleration and jerk lines.
                if (machine_limit != null)
                {
                    s_debug.AppendLine("Machine limit, Acceleration: " + machine_limit.Acceleration.ToString());
                    s_debug.AppendLine("Machine limit, Jerk: " + machine_limit.Jerk.ToString());
                    s_debug.AppendLine("");
                }
                else
                {
                    s_debug.AppendLine("No machine limits were found.");
                    s_debug.AppendLine("");
                }

                // The list must not be null. An empty list prints the header with no rows.
                List<CircleTestResult> list = results.GetCircleResults(plane);
                s_debug.AppendLine("Circle results:");
                OutputCircleHeader();
                foreach (CircleTestResult ctr in list)
                {
                    OutputCircleDetails(ctr);
                }
                s_debug.AppendLine("");
            }
        }

        public static void AddCircleLimits(ExperimentPlane plane, CircleTestResult acc, CircleTestResult jerk)
        {
            s_debug.AppendLine("Circle limit results - plane " + Experiment2Results.PlaneToString(plane));
            s_debug.AppendLine("-------------------------------");
            s_debug.AppendLine("");
            s_debug.AppendLine("Acceleration:");
            OutputCircleHeader();
            OutputCircleDetails(acc);
            s_debug.AppendLine("");
            s_debug.AppendLine("Jerk:");
            OutputCircleHeader();
            OutputCircleDetails(jerk);
            s_debug.AppendLine("");
        }

        private static void OutputCircleHeader()
        {
            // The header's column spacing matches the 16-character left-aligned fields written by
            // OutputCircleDetails.
            s_debug.AppendLine("    Radius          Acceleration    Jerk            TimePerCircle   AchievedFeedrate");
        }
        private static void OutputCircleDetails(CircleTestResult ctr)
        {
            // Each number is left-aligned in 16 characters with up to five decimals: radius
            // 0.123456789 prints as "0.12346" followed by padding. The last column is "Yes" only
            // when the feedrate was achieved.
            string feedstring = (ctr.Feedrate == CircleTestFeedrate.Achieved) ? "Yes" : "No";
            s_debug.AppendLine("    " +
                String.Format("{0,-16:0.#####}", ctr.Radius) +
                String.Format("{0,-16:0.#####}", ctr.Acceleration) +
                String.Format("{0,-16:0.#####}", ctr.Jerk) +
                String.Format("{0,-16:0.#####}", ctr.TimePerCircle) +
                feedstring
                );
        }

        public static void AddCircleSpreads(ExperimentPlane plane, SpreadAnalysisResults spreads)
        {
            s_debug.AppendLine("Circle spread results - plane " + Experiment2Results.PlaneToString(plane));
            s_debug.AppendLine("--------------------------------");
            s_debug.AppendLine("");

            OutputSpread("Acceleration", spreads.Acceleration);
            OutputSpread("Jerk", spreads.Jerk);

            s_debug.AppendLine("");
        }

        private static void OutputSpread(string name, SpreadAnalysis sa)
        {
            s_debug.AppendLine("Spread in " + name + ":");

            List<double> list = sa.Values;
            double? limit = sa.Limit;
            double factor = sa.SpreadFactor;
            s_debug.Append("     Values: ");
            foreach (double d in list)
            {
                // Values are printed with up to eight decimals, separated by two spaces.
                s_debug.Append(d.ToString("0.########") + "  ");
            }
            s_debug.AppendLine("");
            s_debug.Append("     Limit: ");
            // A null limit prints "None". Because Append is used, the spread factor follows on the
            // same line, for example "Limit: 0.5     Spread Factor: 2".
            if (limit == null)
            {
                s_debug.Append("None");
            }
            else
            {
                s_debug.Append(((double)limit).ToString("0.########"));
            }
            s_debug.AppendLine("     Spread Factor: " + factor);
            s_debug.AppendLine("");
        }

        /// <summary>
        /// Writes the proportions on one line, the two percentage strings exactly as passed in, and
        /// the tolerance rounded to three decimals.
        /// </summary>
        public static void AddSlowFeedrateResults(List<double> proportions, string percent_string_slow, string percent_string_fast, double tol)
        {
            s_debug.AppendLine("Slow feed rate results");
            s_debug.AppendLine("----------------------");
            s_debug.AppendLine("");
            s_debug.Append("Proportions: ");
            foreach (double d in proportions)
            {
                s_debug.Append(d.ToString("0.########") + " ");
            }
            s_debug.AppendLine("");

            s_debug.AppendLine("Smallest percentage: " + percent_string_slow);
            s_debug.AppendLine("Largest percentage: " + percent_string_fast);
            s_debug.AppendLine("Tolerance for noticing: " + tol.ToString("0.###"));
            s_debug.AppendLine("");
        }

        public static void AddTimePerPointResults(List<TimePerPointTestResult> results)
        {
            s_debug.AppendLine("Time per point results");
            s_debug.AppendLine("----------------------");
            s_debug.AppendLine("");
            s_debug.Append("Raw: ");
            List<double> tpp_lim = new List<double>();
            // Every time is listed under Raw. Those with WithinFeedrateTol false are also
            // collected under Limiting, so 0.002 (within) and 0.004 (not within) give Raw "0.002
            // 0.004" and Limiting "0.004".
            foreach (TimePerPointTestResult tpp in results)
            {
                s_debug.Append(tpp.TimePerPoint.ToString("0.########") + " ");
                if (!tpp.WithinFeedrateTol)
                {
                    tpp_lim.Add(tpp.TimePerPoint);
                }
            }
            s_debug.AppendLine("");
            s_debug.Append("Limiting: ");
            foreach (double d in tpp_lim)
            {
                s_debug.Append(d.ToString("0.########") + " ");
            }
            s_debug.AppendLine("");
            s_debug.AppendLine("");
        }

        public static void AddTimePerPointSpread(SpreadAnalysis spread)
        {
            s_debug.AppendLine("Spread in Time per point");
            s_debug.AppendLine("------------------------");
            s_debug.AppendLine("");
            // Adds its own heading around OutputSpread, so the name appears both in the heading
            // and in the "Spread in Time per point:" line.
            OutputSpread("Time per point", spread);
            s_debug.AppendLine("");
        }

        public static string Text { get { return s_debug.ToString(); } }

        /// <summary>
        /// Created when the class loads, so the Add methods work even if Reset has not been called.
        /// </summary>
        private static StringBuilder s_debug = new StringBuilder();
    }
}
