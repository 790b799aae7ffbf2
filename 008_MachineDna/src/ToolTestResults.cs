/*
 * Reads the plain-text result files of the second experiment and turns each recognised line into a
 * measurement stored in an Experiment2Results object. ProcessOutputFile sorts the file paths,
 * reads every line, lets ResultFileUtils.SanitiseLine decide which to keep, splits kept lines on
 * whitespace and dispatches on the first token to a handler that checks the token count, parses
 * numbers in invariant culture and stores a derived value. Parsing problems are not thrown to the
 * caller: wrong counts and bad numbers become errors, unknown keywords become warnings, and all go
 * to Test2AnalysisResults. The two small classes at the end only carry results.
 */
using System.Collections.Generic;
using Veltelio.Plugins.Localisation;


namespace MachineDna
{
    internal class ProcessTest2ResultsFile
    {
        /// <summary>
        /// Returns whatever was gathered, even after a failure, so callers must look at
        /// Test2AnalysisResults for errors; an empty list of files gives an empty result.
        /// </summary>
        public static Experiment2Results ProcessOutputFile(List<string> result_files)
        {
            var translation_utils = CommunicationUtils.PluginCommunications.TranslationUtils;
            var results = new Experiment2Results();

            // Sorts the caller's list in place by string order, so files are read in name order;
            // e.g. 'run10.txt' comes before 'run2.txt'.
            result_files.Sort();

            // One try around all files means an exception such as a missing file, or a number too
            // large for an int, stops reading the rest and adds one generic error; lines already
            // read keep their results.
            try
            {
                foreach (var result_file in result_files)
                {
                    using (var reader = new System.IO.StreamReader(result_file))
                    {
                        // Counts every physical line, including ones SanitiseLine rejects, so the
                        // numbers in messages match the file; it restarts for each file.
                        var line_count = 0;
                        while (!reader.EndOfStream)
                        {
                            var line = reader.ReadLine();
                            line_count++;
                            // SanitiseLine may rewrite line through ref; when it returns false the
                            // line is skipped with no message.
                            if (ResultFileUtils.SanitiseLine(ref line))
                            {
                                // If the line still starts with whitespace, Regex.Split yields an
                                // empty first token, which falls through to the invalid-line
                                // warning.
                                var tokens = System.Text.RegularExpressions.Regex.Split(line, @"\s+");
                                // Keywords are matched exactly and case-sensitively, so 'limits'
                                // is not recognised.
                                if (tokens[0].Equals("LIMITS"))
                                {
                                    ProcessLineLimits(line_count, tokens, results);
                                }
                                else if (tokens[0].Equals("CIRCLE"))
                                {
                                    ProcessLineCircle(line_count, tokens, results);
                                }
                                else if (tokens[0].Equals("POINTS"))
                                {
                                    ProcessLinePoints(line_count, tokens, results);
                                }
                                else if (tokens[0].Equals("SLOWFEEDRATE"))
                                {
                                    ProcessLineSlowFeedRate(line_count, tokens, results);
                                }
                                else if (tokens[0].Equals("ARCSYES"))
                                {
                                    ProcessLineArcYes(line_count, tokens, results);
                                }
                                else if (tokens[0].Equals("ARCSNO"))
                                {
                                    ProcessLineArcNo(line_count, tokens, results);
                                }
                                else if (tokens[0].Equals("END"))
                                {
                                    ProcessLineEnd(line_count, tokens, results);
                                }
                                else if (tokens[0].Equals("UNIQUEID"))
                                {
                                    ProcessUniqueID(line_count, tokens, results);
                                }
                                else
                                {
                                    // An unrecognised keyword is only a warning, so by itself it
                                    // cannot make the status Error; the full line follows after a
                                    // newline.
                                    Test2AnalysisResults.AddWarning(
                                        translation_utils.Translate(
                                            "The results file contains the following line, which isn't valid:") +
                                        "\n" + line);
                                }
                            }
                        }
                    }
                }
            }
            catch (System.Exception)
            {
                Test2AnalysisResults.AddError(translation_utils.Translate("Error processing the results file"));
            }

            return results;
        }

        /// <summary>
        /// Expects the keyword, a plane number and two limit values; both values are multiplied by
        /// 1000, e.g. '0.25' gives 250. If the plane already has limits, AddMachineLimits returns
        /// false and a warning names the plane and the line.
        /// </summary>
        private static void ProcessLineLimits(int line_count, string[] tokens, Experiment2Results results)
        {
            if (tokens.Length == 4)
            {
                try
                {
                    // The cast accepts any integer, even one with no matching ExperimentPlane
                    // member.
                    var plane = (ExperimentPlane)System.Convert.ToInt32(tokens[1], s_invariant_format);
                    var success = results.AddMachineLimits(plane,
                        1000.0 * System.Convert.ToDouble(tokens[2], s_invariant_format),
                        1000.0 * System.Convert.ToDouble(tokens[3], s_invariant_format));

                    if (!success)
                    {
                        var translation_utils = CommunicationUtils.PluginCommunications.TranslationUtils;
                        var msg = translation_utils.Translate(
                            "A limit has already been processed for the %s plane.\nThe second definition on line %d has been ignored.");
                        // Placeholders are replaced after translation, so translated text must
                        // keep %s and %d.
                        msg = msg.Replace("%s", Experiment2Results.PlaneToString(plane));
                        msg = msg.Replace("%d", line_count.ToString());
                        Test2AnalysisResults.AddWarning(msg);
                    }
                }
                catch (System.FormatException)
                {
                    DisplayOutputFileError(OutputFileErrors.NaN, line_count, tokens[0]);
                }
            }
            else
            {
                DisplayOutputFileError(OutputFileErrors.InvalidNumArguments, line_count, tokens[0]);
            }
        }

        /// <summary>
        /// Expects "CIRCLE plane cycles radius feedrate enable disable", which is seven tokens with the
        /// keyword included.
        /// </summary>
        private static void ProcessLineCircle(int line_count, string[] tokens, Experiment2Results results)
        {
            if (tokens.Length == 7)
            {
                try
                {
                    var plane = (ExperimentPlane)System.Convert.ToInt32(tokens[1], s_invariant_format);
                    var cycles = System.Convert.ToInt32(tokens[2], s_invariant_format);
                    var rad = System.Convert.ToDouble(tokens[3], s_invariant_format);
                    var programmed_feedrate = System.Convert.ToDouble(tokens[4], s_invariant_format);
                    var ena = System.Convert.ToDouble(tokens[5], s_invariant_format);
                    var dis = System.Convert.ToDouble(tokens[6], s_invariant_format);

                    // Time for one circle is the enable-to-disable span split over the cycles:
                    // enable 1.0, disable 3.0, cycles 2 gives 1.0. With cycles 0 the division is
                    // done in double and gives infinity or NaN instead of throwing.
                    var time_per_circle = (dis - ena) / cycles;
                    // Circumference times 60 over that time: radius 10 and 1.0 per circle gives
                    // about 3769.9.
                    var measured_feedrate = System.Math.PI * 2.0 * rad * 60.0 / time_per_circle;

                    results.AddCircleResult(plane, programmed_feedrate, measured_feedrate, rad, time_per_circle);
                }
                catch (System.FormatException)
                {
                    DisplayOutputFileError(OutputFileErrors.NaN, line_count, tokens[0]);
                }
            }
            else
            {
                DisplayOutputFileError(OutputFileErrors.InvalidNumArguments, line_count, tokens[0]);
            }
        }

        /// <summary>
        /// Expects a point count, distance, programmed feedrate and enable and disable times;
        /// stores the time per point and whether the measured feedrate lies within tolerance.
        /// </summary>
        private static void ProcessLinePoints(int line_count, string[] tokens, Experiment2Results results)
        {
            if (tokens.Length == 6)
            {
                try
                {
                    var numPoints = System.Convert.ToInt32(tokens[1], s_invariant_format);
                    var distance = System.Convert.ToDouble(tokens[2], s_invariant_format);
                    var feedrate = System.Convert.ToDouble(tokens[3], s_invariant_format);
                    var timeEnable = System.Convert.ToDouble(tokens[4], s_invariant_format);
                    var timeDisable = System.Convert.ToDouble(tokens[5], s_invariant_format);

                    var feedrateMeas = distance * 60.0 / (timeDisable - timeEnable);
                    // The span is split into numPoints+1 intervals: 9 points over 0 to 5 gives 0.5
                    // each.
                    var timePerPoint = (timeDisable - timeEnable) / (numPoints + 1);
                    // Passes when the gap is at most FeedrateTolerance times the programmed rate;
                    // e.g. feedrate 1000 with a tolerance of 0.05 accepts measurements from 950 to
                    // 1050.
                    var success = System.Math.Abs(feedrate - feedrateMeas) <= (feedrate * Test2Analysis.FeedrateTolerance);
                    results.TimePerPointResults.Add(new TimePerPointTestResult(timePerPoint, success));
                }
                catch (System.FormatException)
                {
                    DisplayOutputFileError(OutputFileErrors.NaN, line_count, tokens[0]);
                }
            }
            else
            {
                DisplayOutputFileError(OutputFileErrors.InvalidNumArguments, line_count, tokens[0]);
            }
        }

        /// <summary>
        /// Stores the relative feedrate error measured on a slow circular move.
        /// </summary>
        private static void ProcessLineSlowFeedRate(int line_count, string[] tokens, Experiment2Results results)
        {
            if (tokens.Length == 6)
            {
                try
                {
                    var cycles = System.Convert.ToInt32(tokens[1], s_invariant_format);
                    var radius = System.Convert.ToDouble(tokens[2], s_invariant_format);
                    var feedrate = System.Convert.ToDouble(tokens[3], s_invariant_format);
                    var ena = System.Convert.ToDouble(tokens[4], s_invariant_format);
                    var dis = System.Convert.ToDouble(tokens[5], s_invariant_format);

                    // E.g. 1 cycle, radius 1, feedrate 60 and a span of about 6.283 measure 60, so
                    // 0 is stored; a span twice as long stores -0.5.
                    var feedrateMeas = 60 * (cycles * 2 * System.Math.PI * radius) / (dis - ena);
                    results.SlowFeedrateResults.Add((feedrateMeas - feedrate) / feedrate);
                }
                catch (System.FormatException)
                {
                    DisplayOutputFileError(OutputFileErrors.NaN, line_count, tokens[0]);
                }
            }
            else
            {
                DisplayOutputFileError(OutputFileErrors.InvalidNumArguments, line_count, tokens[0]);
            }
        }

        /// <summary>
        /// Stores the speed paired with AccelLength minus AccelMean; e.g. speed 500, mean 2.0,
        /// length 2.5 adds (500, 0.5).
        /// </summary>
        private static void ProcessLineArcYes(int line_count, string[] tokens, Experiment2Results results)
        {
            if (tokens.Length == 4)
            {
                try
                {
                    var Speed = System.Convert.ToDouble(tokens[1], s_invariant_format);
                    var AccelMean = System.Convert.ToDouble(tokens[2], s_invariant_format);
                    var AccelLength = System.Convert.ToDouble(tokens[3], s_invariant_format);
                    var AccelDifference = AccelLength - AccelMean;
                    results.ArcYesResults.Add(new System.Collections.Generic.KeyValuePair<double, double>(Speed, AccelDifference));
                }
                catch (System.FormatException)
                {
                    DisplayOutputFileError(OutputFileErrors.NaN, line_count, tokens[0]);
                }
            }
            else
            {
                DisplayOutputFileError(OutputFileErrors.InvalidNumArguments, line_count, tokens[0]);
            }
        }

        private static void ProcessLineArcNo(int line_count, string[] tokens, Experiment2Results results)
        {
            if (tokens.Length == 3)
            {
                try
                {
                    var AccelArc = System.Convert.ToDouble(tokens[1], s_invariant_format);
                    var AccelLine = System.Convert.ToDouble(tokens[2], s_invariant_format);
                    var TRCError = AccelLine- AccelArc;
                    results.ArcNoResults.Add(TRCError);
                }
                catch (System.FormatException)
                {
                    DisplayOutputFileError(OutputFileErrors.NaN, line_count, tokens[0]);
                }
            }
            else
            {
                DisplayOutputFileError(OutputFileErrors.InvalidNumArguments, line_count, tokens[0]);
            }
        }

        /// <summary>
        /// Counts END markers; an extra token is reported as an error and the marker is not
        /// counted.
        /// </summary>
        private static void ProcessLineEnd(int line_count, string[] tokens, Experiment2Results results)
        {
            if (tokens.Length == 1)
            {
                results.NumberEndMarkers++;
            }
            else
            {
                DisplayOutputFileError(OutputFileErrors.InvalidNumArguments, line_count, tokens[0]);
            }
        }

        /// <summary>
        /// Takes the single token after the keyword as the identifier; any other token count is an
        /// error.
        /// </summary>
        private static void ProcessUniqueID(int line_count, string[] tokens, Experiment2Results results)
        {
            if (tokens.Length == 2)
            {
                results.UniqueIDs.Add(tokens[1].Trim());
            }
            else
            {
                DisplayOutputFileError(OutputFileErrors.InvalidNumArguments, line_count, tokens[0]);
            }
        }

        /// <summary>
        /// Builds 'Error on line N, starting with token T:' plus a reason and records it as an
        /// error, which sets Status to Error. Here %s holds the line number, unlike
        /// ProcessLineLimits, where it holds the plane.
        /// </summary>
        private static void DisplayOutputFileError(OutputFileErrors error, int line, string start_token)
        {
            var tl_utils = CommunicationUtils.PluginCommunications.TranslationUtils;
            var msg = tl_utils.Translate("Error on line %s, starting with token '%t':") + " ";
            msg = msg.Replace("%s", line.ToString());
            msg = msg.Replace("%t", start_token);

            switch (error)
            {
                case OutputFileErrors.InvalidNumArguments:
                    msg += tl_utils.Translate("invalid number of arguments.");
                    break;
                case OutputFileErrors.NaN:
                    msg += tl_utils.Translate("argument is not a number.");
                    break;
                default:
                    msg += tl_utils.Translate("unknown error.");
                    break;
            }

            Test2AnalysisResults.AddError(msg);
        }

        /// <summary>
        /// Parsing with the invariant culture reads '1.5' as one and a half whatever the system's
        /// decimal separator.
        /// </summary>
        static readonly System.Globalization.CultureInfo s_invariant_format =
            System.Globalization.CultureInfo.InvariantCulture;

        /// <summary>
        /// Selects the reason text that DisplayOutputFileError appends.
        /// </summary>
        private enum OutputFileErrors
        {
            InvalidNumArguments = 0,
            NaN
        }
    }

    /// <summary>
    /// One POINTS measurement: the time per point and whether its feedrate was within tolerance;
    /// both are set only through the constructor.
    /// </summary>
    public class TimePerPointTestResult
    {
        public double TimePerPoint { get; private set; }
        public bool WithinFeedrateTol { get; private set; }

        public TimePerPointTestResult(double time_per_point, bool within_feedrate_tol)
        {
            TimePerPoint = time_per_point;
            WithinFeedrateTol = within_feedrate_tol;
        }
    }

    /// <summary>
    /// Holds the acceleration and jerk spread analyses together; both properties can be set freely.
    /// </summary>
    public class SpreadAnalysisResults
    {
        public SpreadAnalysis Acceleration { get; set; }
        public SpreadAnalysis Jerk { get; set; }
    }
}
