/*
 * Collects test results for each motion plane. These are the first acceleration and jerk limits
 * recorded per plane, and circle-test results whose acceleration and jerk are derived from radius
 * and period. It also holds several result lists and an end-marker count. The constructor seeds an
 * empty circle list for YZ, XZ and XY, and AddCircleResult and GetCircleResults index those lists.
 * MinimumTestedRadius reads them to find a radius tested in all three planes. Two static helpers
 * map a plane to a short key or to translated text.
 */
using System;
using System.Collections.Generic;
using Veltelio.Plugins.Localisation;

namespace MachineDna
{
    public class Experiment2Results
    {
        public System.Collections.Generic.List<TimePerPointTestResult> TimePerPointResults { get; private set; }
        public List<string> UniqueIDs { get; private set; }
        /// <summary>
        /// Keyed by plane. AddMachineLimits only inserts, so the first limits recorded for a plane
        /// are kept.
        /// </summary>
        private Dictionary<ExperimentPlane, MachineLimit> m_machine_limits = new Dictionary<ExperimentPlane, MachineLimit>();
        private Dictionary<ExperimentPlane, List<CircleTestResult>> m_circle_limits = new Dictionary<ExperimentPlane, List<CircleTestResult>>();

        public Experiment2Results()
        {
            // The circle methods index this dictionary directly, so a plane not seeded here would
            // throw KeyNotFoundException.
            m_circle_limits.Add(ExperimentPlane.YZ, new List<CircleTestResult>());
            m_circle_limits.Add(ExperimentPlane.XZ, new List<CircleTestResult>());
            m_circle_limits.Add(ExperimentPlane.XY, new List<CircleTestResult>());

            UniqueIDs = new List<string>();

            TimePerPointResults = new List<TimePerPointTestResult>();
            SlowFeedrateResults = new List<double>();
            NumberEndMarkers = 0;
            ArcYesResults = new List<KeyValuePair<double, double>>();
            ArcNoResults = new List<double>();
        }

        /// <summary>
        /// Returns false and leaves the stored limits unchanged when the plane already has an
        /// entry.
        /// </summary>
        public bool AddMachineLimits(ExperimentPlane plane, double acceleration, double jerk)
        {
            if (m_machine_limits.ContainsKey(plane) == false)
            {
                m_machine_limits.Add(plane, new MachineLimit(acceleration, jerk));
                return true;
            }
            return false;
        }

        /// <summary>
        /// Returns null rather than throwing when no limits were added for the plane.
        /// </summary>
        public MachineLimit GetMachineLimits(ExperimentPlane plane)
        {
            if (m_machine_limits.ContainsKey(plane))
            {
                return m_machine_limits[plane];
            }
            return null;
        }

        public void AddCircleResult(ExperimentPlane plane, double programmed_feedrate,
            double measured_feedrate, double radius, double time_per_circle)
        {
            CircleTestFeedrate feedrate_enum;
            // Only a strictly greater measurement counts as achieved. An exact match falls to the
            // else branch with zero shortfall.
            if (measured_feedrate > programmed_feedrate)
            {
                feedrate_enum = CircleTestFeedrate.AchievedTargetFeedrate;
            }
            else
            {
                // Shortfall is taken as a fraction of the programmed value. For example,
                // programmed 1000 and measured 950 give 0.05, which is compared against
                // Test2Analysis.FeedrateTolerance.
                feedrate_enum = ((programmed_feedrate - measured_feedrate) / programmed_feedrate) <= Test2Analysis.FeedrateTolerance
                    ? CircleTestFeedrate.BelowTargetFeedrate : CircleTestFeedrate.VeryBelowTargetFeedrate;
            }

            // Centripetal acceleration 4π²r/T² for a circle of radius r run once in time T; the
            // /1000 and *1000 cancel. For r = 10 and T = 1 this gives about 394.8, in radius units
            // per second squared if T is in seconds.
            double acc = (1000.0 * (4.0 * System.Math.Pow(System.Math.PI, 2) * (radius / 1000.0))) /
                System.Math.Pow(time_per_circle, 2);

            // Jerk is that acceleration times the angular rate 2π/T, giving 8π³r/T³. For r = 10
            // and T = 1 this is about 2480.5.
            double jerk = (1000.0 * (8.0 * System.Math.Pow(System.Math.PI, 3) * (radius / 1000.0))) /
                System.Math.Pow(time_per_circle, 3);

            m_circle_limits[plane].Add(new CircleTestResult(acc, jerk, time_per_circle, feedrate_enum, radius));
        }

        /// <summary>
        /// Returns the stored list itself, so changes made by the caller alter these results.
        /// </summary>
        public List<CircleTestResult> GetCircleResults(ExperimentPlane plane)
        {
            return m_circle_limits[plane];
        }

        public List<double> SlowFeedrateResults { get; private set; }
        public int NumberEndMarkers { get; set; }

        public List<KeyValuePair<double, double>> ArcYesResults { get; private set; }

        public List<double> ArcNoResults { get; private set; }

        /// <summary>
        /// XZ maps to the key "ZX", the same text PlaneToString translates. Any other enum value
        /// throws.
        /// </summary>
        public static string PlaneToKey(ExperimentPlane plane)
        {
            switch (plane)
            {
                case ExperimentPlane.YZ: return "YZ";
                case ExperimentPlane.XZ: return "ZX";
                case ExperimentPlane.XY: return "XY";
                default: throw new System.Exception("Unknown plane enum");
            }
        }

        /// <summary>
        /// The translation manager is fetched from the plugin communications on every call.
        /// </summary>
        public static string PlaneToString(ExperimentPlane plane)
        {
            TranslationManager translationsManager = CommunicationUtils.PluginCommunications.TranslationUtils;
            switch (plane)
            {
                case ExperimentPlane.YZ: return translationsManager.Translate("YZ");
                case ExperimentPlane.XZ: return translationsManager.Translate("ZX");
                case ExperimentPlane.XY: return translationsManager.Translate("XY");
                default: throw new System.Exception("Unknown plane enum");
            }
        }

        /// <summary>
        /// Recomputed on every get. Returns the smallest XY radius that also appears, within 0.001,
        /// in both YZ and XZ, using the XY value. Returns null when there is no such radius or XY
        /// has no results.
        /// </summary>
        public double? MinimumTestedRadius
        {
            get
            {
                Dictionary<ExperimentPlane, List<double>> all_radii = new Dictionary<ExperimentPlane, List<double>>();

                foreach (KeyValuePair<ExperimentPlane, List<CircleTestResult>> circle_results in m_circle_limits)
                {
                    ExperimentPlane plane = circle_results.Key;
                    List<CircleTestResult> results = circle_results.Value;

                    all_radii[plane] = new List<double>();

                    foreach (CircleTestResult t_results in results)
                    {
                        all_radii[plane].Add(t_results.Radius);
                    }

                    // Ascending order makes the XY loop below meet, and return, the smallest
                    // common radius first.
                    all_radii[plane].Sort();
                }

                // see if any radius is present on all circles
                foreach (double r in all_radii[ExperimentPlane.XY])
                {
                    double test_radius = r;

                    double epsilon = 0.001; // we are working in millimetres

                    // check for presence of this radius in planes 2 and 3
                    Dictionary<ExperimentPlane, bool> is_affected = new Dictionary<ExperimentPlane, bool>();
                    // For example, with XY {5, 10, 20}, YZ {10, 20} and XZ {20.0005}: 5 fails YZ,
                    // 10 fails XZ, and 20 matches both and is returned.
                    foreach (ExperimentPlane plane in new ExperimentPlane[] { ExperimentPlane.YZ, ExperimentPlane.XZ })
                    {
                        is_affected[plane] = false;
                        foreach (double v in all_radii[plane])
                        {
                            double check_radius = v;

                            if (System.Math.Abs(check_radius - test_radius) < epsilon)
                            {
                                is_affected[plane] = true;
                                break;
                            }
                        }
                        // Stopping after a failed YZ check leaves no XZ entry. The && below
                        // short-circuits on the false YZ value, so the absent key is never read.
                        if (is_affected[plane] == false)
                        {
                            break;
                        }
                    }

                    if (is_affected[ExperimentPlane.YZ] && is_affected[ExperimentPlane.XZ])
                    {
                        return test_radius;
                    }
                }
                return null;
            }
        }
    }
}
