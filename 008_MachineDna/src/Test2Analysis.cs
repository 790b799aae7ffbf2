/*
 * Analyses the results of a machine tool's second profiling test and decides which profile values
 * get written back. AnalyseTest2ResultsFile reloads the machine configuration, finds and parses
 * the results files, then runs the individual checks in a fixed order. Each check adds errors,
 * warnings or info to Test2AnalysisResults, adds rows to the Extracted, Reported and Output
 * tables, and stores a value and a validity flag in the machine configuration. The final checks,
 * ValidateAnalysis and ApplyToMachineTool all read back those stored values and the accumulated
 * status, so they must run after the tests that write them. ApplyToMachineTool exports only when
 * both validation methods pass.
 */
using System;
using Veltelio.Plugins.Localisation;
using System.Collections.Generic;
using System.Linq;
using System.IO;

namespace MachineDna
{
    /// <summary>
    /// Stateless apart from the static parameter list; every method is static and shares its
    /// results through Test2AnalysisResults, Test2AnalysisDebug and the machine configuration
    /// store.
    /// </summary>
    class Test2Analysis
    {
        /// <summary>
        /// Compared with the absolute value of each signed slow-feedrate deviation. For example,
        /// -0.04 and 0.03 both fall inside 0.05, so the feedrate counts as accurate.
        /// </summary>
        static public double FeedrateTolerance { get { return 0.05; } } // Difference between programmed and output feedrate that is allowable
        /// <summary>
        /// AnalyseSlowFeedRate also applies this to the fast side. A deviation of 0.15 exceeds 0.1
        /// but not 0.2, so it gives a warning.
        /// </summary>
        static public double SlowFeedrateWarningTolerance { get { return 0.1;} } // If the slow feedrate appears inaccurate by more than this amount, a warning is given
        /// <summary>
        /// A deviation of 0.25 exceeds this and gives an error. Anything between FeedrateTolerance
        /// and the warning tolerance is reported only as info.
        /// </summary>
        static public double SlowFeedrateErrorTolerance { get { return 0.2;} } // If the slow feedrate appears inaccurate by more than this amount, an error is given

        /// <summary>
        /// Picks the wording of the warning SanityCheckValue adds. Reported has no case there, so
        /// an out-of-range reported value gets no warning but still makes the method return false.
        /// </summary>
        private enum SanityCheckOutputType
        {
            Measured = 0,
            Reported = 1,
            Output = 2,
        }

        /// <summary>
        /// Picks which pair of low and high bounds SanityCheckValue applies.
        /// </summary>
        private enum SanityCheckValueType
        {
            Acceleraton = 0,
            Jerk = 1,
        }

        #region Top level

        /// <summary>
        /// Filled once by the static constructor. AnalyseAnyMeaningfulOutput and ValidateAnalysis
        /// scan it to decide whether any output value was written with a valid flag. UseArcs is not
        /// in it, so the arc result alone never counts as meaningful output.
        /// </summary>
        static List<MachineConfigParameter> s_parameters = new List<MachineConfigParameter>();

        /// <summary>
        /// Runs once, before the first use of the class. Every later scan of s_parameters therefore
        /// sees these eight entries in this order.
        /// </summary>
        static Test2Analysis()
        {
            // Set up the list of parameters to check. There's no need to check accel and jerk,
            // as these have already been analysed by the main analysis process

            s_parameters.Add(MachineConfigParameter.MaximumAccelerationXY);
            s_parameters.Add(MachineConfigParameter.MaximumAccelerationYZ);
            s_parameters.Add(MachineConfigParameter.MaximumAccelerationZX);
            s_parameters.Add(MachineConfigParameter.MaximumJerkXY);
            s_parameters.Add(MachineConfigParameter.MaximumJerkYZ);
            s_parameters.Add(MachineConfigParameter.MaximumJerkZX);
            s_parameters.Add(MachineConfigParameter.MinimumTimePerPoint);
            s_parameters.Add(MachineConfigParameter.MinimumTestedRadius);
        }

        /// <summary>
        /// Entry point for one analysis run. path is the machine tool folder, and the results are
        /// looked for in its performance-test subfolder. Each fatal problem adds an error and
        /// returns at once, so AnalysisComplete is reached only when a results file was found and
        /// parsed. The individual checks then run even if earlier ones reported errors.
        /// </summary>
        public static void AnalyseTest2ResultsFile(string path)
        {
            TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;

            // Clears messages and table rows from any previous run, so results from two folders
            // never mix.
            Test2AnalysisResults.Reset();

            // Import the configuration file in this folder
            string warning;
            // A failed import stops the run and shows the returned text as an error. A successful
            // import may still return a non-empty text, which is kept as a warning and the run
            // continues.
            if (!MachineConfigurationUtils.ReimportConfigFile(path, out warning))
            {
                Test2AnalysisResults.AddError(warning);
                return;
            }
            else if (!string.IsNullOrEmpty(warning))
            {
                Test2AnalysisResults.AddWarning(warning);
            }

            // Get the filename of the results file

            string filename = ControllerTemplateUtils.GetTemplateInfo(ControllerTemplateInfo.MainOutput);
            // The results file name comes from the controller template. Without it nothing can be
            // located, so the run stops here.
            if (string.IsNullOrEmpty(filename))
            {
                Test2AnalysisResults.AddError(tm.Translate("The template xml document does not contain the name of the results file."));
                return;
            }

            // Check that at least one matching .rst files is present in the folder

            string exp2 = path + "\\" + ControllerTemplateUtils.PerformanceTestFolderName;
            // The folder path is joined with a backslash, so paths are Windows-style. Either
            // branch below must leave at least one full path in results_filenames before parsing.
            List<string> results_filenames = new List<string>();
            // A "%d" in the template name means the results are split over numbered files. For
            // example "res%d.rst" becomes the glob "res*.rst".
            if (filename.Contains("%d"))
            {
                // Multiple files

                // Get names of results files
                string files_glob = filename.Replace("%d","*");
                // The glob can also match names whose wildcard part is not digits, so each
                // returned path is filtered again by the regex below.
                string[] files = Directory.GetFiles(exp2,files_glob);
                foreach(string f in files)
                {
                    // Check the filename matches the expected pattern

                    string test_filename = System.Text.RegularExpressions.Regex.Escape(filename);
                    // Regex.Escape leaves '%' and 'd' untouched, so the literal "%d" survives
                    // escaping and can be swapped for a digit class. For example "res%d.rst"
                    // becomes "res[0-9]*\.rst". That pattern matches "...\res12.rst", and because
                    // '*' allows no digits it also matches "res.rst". The pattern is not anchored
                    // and is tested against the full path.
                    test_filename = test_filename.Replace("%d","[0-9]*");
                    // Case is ignored, matching the case-insensitive behaviour of Windows file
                    // names.
                    System.Text.RegularExpressions.Regex regexp = 
                        new System.Text.RegularExpressions.Regex(test_filename, System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                    System.Text.RegularExpressions.Match match = regexp.Match(f);
                    if (match.Success)
                        results_filenames.Add(f);

                }
                // No file passed the filter, so there is nothing to parse and the run stops.
                if (results_filenames.Count() == 0)
                {
                    Test2AnalysisResults.AddError(tm.Translate("The machine tool directory doesn't contain any result files matching the specified pattern") + " (" + ControllerTemplateUtils.PerformanceTestFolderName + "\\" + filename + ").");
                    return;
                }
            }
            else
            {
                // Just one file
                filename = exp2 + "\\" + filename;
                // filename now holds the full path, and this is the only file checked in the
                // single-file case.
                if (!File.Exists(filename))
                {
                    Test2AnalysisResults.AddError(tm.Translate("The machine tool directory doesn't contain the results file") + " (" + ControllerTemplateUtils.PerformanceTestFolderName + "\\" + filename + ").");
                    return;
                }
                // The single file is wrapped in a list so that both cases feed the same parser.
                results_filenames.Add(filename);
            }

            // Read in the results file
            Experiment2Results results = ProcessTest2ResultsFile.ProcessOutputFile(results_filenames);
            // The debug record is reset only after parsing succeeds, and then receives the raw
            // parsed data before any analysis adds to it.
            Test2AnalysisDebug.Reset();
            Test2AnalysisDebug.AddRawResults(results);

            // Perform the analysis
            AnalyseResults(results);

            // Add the plugin version and template identifier to the DNA table

            Test2AnalysisResults.AddDnaTableRow(DnaTableType.Output, tm.Translate("MachineDNA version"), MachineDnaVersion.Version, "");
            // The version and template rows are added after the checks, so they appear last in the
            // Output table.
            Test2AnalysisResults.AddDnaTableRow(DnaTableType.Output, tm.Translate("Template identifier"), ControllerTemplateUtils.GetTemplateInfo(ControllerTemplateInfo.Identifier), "");

            // Reached only on the full path. The early returns above leave the results without
            // this call.
            Test2AnalysisResults.AnalysisComplete();
        }

        #endregion

        #region Individual tests for Test 2

        /// <summary>
        /// The order matters. The tests from AnalyseCircleLimits to AnalyseMinimumRadius write the
        /// configuration values that AnalyseAnyMeaningfulOutput, AnalyseAnyZeroOutput and
        /// ValidateAnalysis read back afterwards. UseArcs and the unique ID do not affect those
        /// scans.
        /// </summary>
        private static void AnalyseResults(Experiment2Results results)
        {
            // Writes the acceleration and jerk values for every plane into the configuration.
            AnalyseCircleLimits(results);
            // Writes the time-per-point value, falling back to the existing MTD value when no
            // limit was found.
            AnalyseTimePerPoint(results);
            AnalyseSlowFeedRate(results);
            AnalyseEndMarker(results);
            AnalyseArcYesNo(results);
            AnalyseMinimumRadius(results);
            // Must follow every test that writes a value listed in s_parameters.
            AnalyseAnyMeaningfulOutput();
            // Depends on the status built up by all the earlier checks, including the one just
            // above.
            AnalyseAnyZeroOutput();
            AnalyseUniqueID(results);
            // Runs last and only adds an error. It does not change any stored value.
            CheckMTDPath();
        }

        /// <summary>
        /// Fails only when every listed parameter is either empty or has a valid flag of exactly
        /// "0". One non-empty value with any other flag is enough to pass.
        /// </summary>
        private static void AnalyseAnyMeaningfulOutput()
        {
            // Check that the results file actually contained some meaningful output
            bool any_meaningful_output = false;
            foreach (MachineConfigParameter parameter in s_parameters)
            {
                string value = MachineConfigurationUtils.GetConfigurationInfo(parameter);
                string valid_flag = MachineConfigurationUtils.GetConfigurationValidInfo(parameter);
                // The valid flag is read back as a string, so only the text "0" counts as invalid.
                // An empty flag string with a value present still counts as meaningful.
                if (valid_flag != "0" && !string.IsNullOrEmpty(value))
                {
                    any_meaningful_output = true;
                    break;
                }
            }

            if (!any_meaningful_output)
            {
                TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;
                Test2AnalysisResults.AddError(tm.Translate("The test results did not contain any meaningful information, so MTD writing has been disabled."));
            }
        }

        /// <summary>
        /// Reuses ValidateAnalysis. Unlike the meaningful-output check, this also runs each stored
        /// value through Utils.ValidateInputBox.
        /// </summary>
        private static void AnalyseAnyZeroOutput()
        {
            // ValidateAnalysis would return false for these statuses anyway. Returning early
            // avoids adding a second error on top of the existing one.
            if (Test2AnalysisResults.Status == Test2AnalysisStatus.Error || Test2AnalysisResults.Status == Test2AnalysisStatus.None)
                return;  // Error or no info messages already, so this test isn't necessary

            bool valid_output = ValidateAnalysis();
            if (valid_output == false)
            {
                // Zero values in there, so add an error message
                TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;
                Test2AnalysisResults.AddError(tm.Translate("The results that would be output contain a value that is zero, which means the MachineDNA is not valid."));
            }

        }

        /// <summary>
        /// Compares the unique ID in the results with the one stored in the configuration, so
        /// results from a different tape file can be detected.
        /// </summary>
        private static void AnalyseUniqueID(Experiment2Results results)
        {
            // Test 2A only: check that the Unique ID in the results matches the one in the config xml

            List<string> uniqueids = results.UniqueIDs;
            TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;
            // A missing ID is only a warning, because a match cannot be checked either way.
            if (uniqueids.Count == 0)
            {
                Test2AnalysisResults.AddWarning(tm.Translate("The results do not contain a Unique ID, so the MachineDNA profiler cannot confirm that these results correspond to the tape files that were written."));
            }
            else if (uniqueids.Count == 1)
            {
                // Both sides are trimmed and upper-cased, so " abc1 " and "ABC1" compare as equal.
                string results_id = uniqueids[0].Trim().ToUpper();
                string text_id = MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.UniqueID).Trim().ToUpper();
                // The literal "MDNATEST" is accepted in place of the configured ID.
                if (results_id != text_id && results_id != "MDNATEST")
                {
                    Test2AnalysisResults.AddError(tm.Translate("The results file contains a different Unique ID to the tape file that was supposedly used to generate it.  This suggests an incorrect results file has been used."));
                }
                   
            }
            else
            {
                // Two or more IDs in one results file give an error, even if they are all equal to
                // the configured one.
                Test2AnalysisResults.AddError(tm.Translate("The results contains multiple Unique IDs, suggesting the file contains results from multiple runs."));
            }
        }

        /// <summary>
        /// For each plane, works out a measured limit and a reported limit, drops any reported
        /// value that fails the sanity bounds, and outputs the lower of the remaining two. The
        /// Extracted, Reported and Output rows are added in that order for each plane.
        /// </summary>
        private static void AnalyseCircleLimits(Experiment2Results results)
        {
            // Test 1: acceleration and jerk results

            TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;

            // Iterates every value of ExperimentPlane, so adding a plane to the enum also requires
            // a matching case in UpdateOutputCircleLimits.
            foreach (ExperimentPlane plane in Enum.GetValues(typeof(ExperimentPlane)))
            {
                // Find limits and spreads

                double? measured_acc = null, measured_jerk = null;
                // Stays null unless FindLimits succeeds. UpdateMeasuredCircleLimits reads it only
                // when the matching limit has a value.
                SpreadAnalysisResults spreads = null;
                // Separates two cases: no circles at all, which gives a warning, and circles with
                // no limit found, which gives "No limit found." rows.
                bool found_results = false;

                if (results.GetCircleResults(plane).Count > 0)
                {
                    found_results = true;
                    List<CircleTestResult> circle_results = results.GetCircleResults(plane);
                    CircleTestResult acc_limit, jerk_limit;
                    // Both limits come from the same call, so the measured acceleration and jerk
                    // are either both set or both null.
                    if (LimitFinder.FindLimits(circle_results, out acc_limit, out jerk_limit))
                    {
                        measured_acc = acc_limit.Acceleration;
                        measured_jerk = jerk_limit.Jerk;

                        // Add results to debug xml
                        Test2AnalysisDebug.AddCircleLimits(plane, acc_limit, jerk_limit);

                        // Perform spread analysis
                        spreads = LimitsSpreadAnalysis(circle_results, acc_limit, jerk_limit);
                        // The spread results go to debug here and also shape the Extracted rows
                        // through UpdateMeasuredCircleLimits.
                        Test2AnalysisDebug.AddCircleSpreads(plane, spreads);
                    }
                }

                // Update the DNA table and debug xml with the acceleration and jerk limits
                UpdateMeasuredCircleLimits(plane, measured_acc, measured_jerk, spreads, found_results);

                // Do a basic sanity check on the values
                SanityCheckValue(SanityCheckValueType.Acceleraton, SanityCheckOutputType.Measured, plane, measured_acc);
                // The return values of the measured checks are ignored. An out-of-range measured
                // value only produces a warning and still competes for the output.
                SanityCheckValue(SanityCheckValueType.Jerk, SanityCheckOutputType.Measured, plane, measured_jerk);

                // Get the limits that the machine tool reported to the user
                double? reported_acc = null, reported_jerk = null;
                // A null result means the machine reported nothing for this plane, so both
                // reported values stay null.
                MachineLimit machine_limits = results.GetMachineLimits(plane);
                if (machine_limits != null)
                {
                    reported_acc = machine_limits.Acceleration;
                    reported_jerk = machine_limits.Jerk;
                }

                // Update the DNA table and debug xml with the reported limits
                UpdateReportedCircleLimits(plane, reported_acc, reported_jerk);

                // Do sanity checks on the reported limits
                if (!SanityCheckValue(SanityCheckValueType.Acceleraton, SanityCheckOutputType.Reported, plane, reported_acc))
                    reported_acc = null;
                // Unlike measured values, a reported value outside the bounds is discarded here.
                // It still appears in the Reported table, because that row was written just above.
                if (!SanityCheckValue(SanityCheckValueType.Jerk, SanityCheckOutputType.Reported, plane, reported_jerk))
                    reported_jerk = null;

                // Compare the two sets of values and take the lowest for output
                double? output_acc = null, output_jerk = null;
                // The lower value is chosen where both exist. For example, measured 2000 and
                // reported 1500 give 1500. Measured null and reported 1500 also give 1500, and if
                // both are null the output stays null.
                if (measured_acc.HasValue && reported_acc.HasValue)
                    output_acc = measured_acc.Value < reported_acc.Value ? measured_acc.Value : reported_acc.Value;
                else if (measured_acc.HasValue)
                    output_acc = measured_acc;
                else if (reported_acc.HasValue)
                    output_acc = reported_acc;
                // Same choice for jerk, made independently. The output acceleration and jerk can
                // therefore come from different sources.
                if (measured_jerk.HasValue && reported_jerk.HasValue)
                    output_jerk = measured_jerk.Value < reported_jerk.Value ? measured_jerk.Value : reported_jerk.Value;
                else if (measured_jerk.HasValue)
                    output_jerk = measured_jerk;
                else if (reported_jerk.HasValue)
                    output_jerk = reported_jerk;

                // These checks only warn. The value is still passed on and written as valid by
                // UpdateOutputCircleLimits.
                SanityCheckValue(SanityCheckValueType.Acceleraton, SanityCheckOutputType.Output, plane, output_acc);
                SanityCheckValue(SanityCheckValueType.Jerk, SanityCheckOutputType.Output, plane, output_jerk);

                // Update the DNA table and debug xml with the output limits
                UpdateOutputCircleLimits(plane, output_acc, output_jerk);

            }
        }

        /// <summary>Checks whether, for the specified value within the specified plane, the value is within sensible bounds.
        /// If not, a warning is added to the results object</summary>
        /// <returns>True if the value is sensibly, false if not</returns>
        private static bool SanityCheckValue(SanityCheckValueType val_type, SanityCheckOutputType output_type, ExperimentPlane plane, double? value)
        {
            // The plane name is worked out up front because every warning text fills it in for
            // "%s".
            string plane_name = Experiment2Results.PlaneToString(plane);
            TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;

            // A null value skips both bound tests and falls through to return true, so "no value"
            // is never treated as out of range.
            switch (val_type)
            {
                case SanityCheckValueType.Acceleraton:
                    // Both bounds are exclusive. Exactly 300 or 25000 passes, and for example 250
                    // fails as too small.
                    double acc_low = 300, acc_high = 25000;
                    if (value.HasValue && value.Value < acc_low)
                    {
                        // Reported has no case here, so for it the method returns false silently.
                        switch (output_type)
                        {
                            case SanityCheckOutputType.Measured:
                                Test2AnalysisResults.AddWarning(tm.Translate("The extracted acceleration value in the %s plane appears to be unfeasibly small.").Replace("%s", plane_name));
                                break;
                            case SanityCheckOutputType.Output:
                                Test2AnalysisResults.AddWarning(tm.Translate("The output acceleration value in the %s plane appears to be unfeasibly small.").Replace("%s", plane_name));
                                break;
                        }
                        // This returns false for every output type, even when no warning was
                        // added.
                        return false;
                    }
                    else if (value.HasValue && value.Value > acc_high)
                    {
                        switch (output_type)
                        {
                            case SanityCheckOutputType.Measured:
                                Test2AnalysisResults.AddWarning(tm.Translate("The extracted acceleration value in the %s plane appears to be unfeasibly large.").Replace("%s", plane_name));
                                break;
                            case SanityCheckOutputType.Output:
                                Test2AnalysisResults.AddWarning(tm.Translate("The output acceleration value in the %s plane appears to be unfeasibly large.").Replace("%s", plane_name));
                                break;
                        }
                        
                        return false;
                    }

                    break;
                // Same structure as acceleration, with its own bounds.
                case SanityCheckValueType.Jerk:
                    // For example, 5000 is below the lower bound and fails, while 5196 itself
                    // passes.
                    double jerk_low = 5196, jerk_high = 988000;
                    if (value.HasValue && value.Value < jerk_low)
                    {
                        switch (output_type)
                        {
                            case SanityCheckOutputType.Measured:
                                Test2AnalysisResults.AddWarning(tm.Translate("The extracted jerk value in the %s plane appears to be unfeasibly small.").Replace("%s", plane_name));
                                break;
                            case SanityCheckOutputType.Output:
                                Test2AnalysisResults.AddWarning(tm.Translate("The output jerk value in the %s plane appears to be unfeasibly small.").Replace("%s", plane_name));
                                break;
                        }
                        return false;
                    }
                    else if (value.HasValue && value.Value > jerk_high)
                    {
                        switch (output_type)
                        {
                            case SanityCheckOutputType.Measured:
                                Test2AnalysisResults.AddWarning(tm.Translate("The extracted jerk value in the %s plane appears to be unfeasibly large.").Replace("%s", plane_name));
                                break;
                            case SanityCheckOutputType.Output:
                                Test2AnalysisResults.AddWarning(tm.Translate("The output jerk value in the %s plane appears to be unfeasibly large.").Replace("%s", plane_name));
                                break;
                        }
                        return false;
                    }

                    break;

                // Reached only if a new SanityCheckValueType member is added without a case here.
                default:
                    throw new Exception("Bad val_type");
            }

            return true; // No problems with the value
        }

        /// <summary>
        /// Uses only the time-per-point results that missed the feedrate tolerance, and takes their
        /// largest value as the limit. The limit is stored in the configuration with a validity
        /// flag, falling back to the value in the existing MTD file when no limit is found.
        /// </summary>
        private static void AnalyseTimePerPoint(Experiment2Results results)
        {
            System.Xml.XmlDocument config = MachineConfigurationIO.Document;
            System.Xml.XmlNode root = config.DocumentElement;

            TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;
            string dna_name = tm.Translate("Time per point");

            // The raw results go to debug before filtering, so the debug output includes the
            // results that are excluded below.
            Test2AnalysisDebug.AddTimePerPointResults(results.TimePerPointResults);

            // An empty string means no limit was found. The fallback steps further down rely on
            // this.
            string val = "";

            if (results.TimePerPointResults.Count > 0)
            {
                // Create the list of values 'outwith the tolerance'

                List<double> to_analyse = new List<double>();
                foreach (TimePerPointTestResult tp_result in results.TimePerPointResults)
                {
                    // Only results that failed to hold the feedrate are candidates for the limit.
                    if (!tp_result.WithinFeedrateTol)
                        to_analyse.Add(tp_result.TimePerPoint);
                }

                // Work out the maximum

                if (to_analyse.Count > 0)
                {
                    // A manual maximum over the list, which is non-empty in this branch.
                    double max = to_analyse[0];
                    foreach (double tpp in to_analyse)
                        if (max < tpp)
                            max = tpp;

                    // For example, max = 0.004 gives 4, which lies inside the 0.1 to 20 range
                    // checked below, so no warning is added.
                    double max_in_ms = max * 1000;
                    // The configuration keeps the unscaled value, while the table shows the scaled
                    // one with a "ms" label.
                    val = max.ToString();

                    // Basic sanity checking on the value
                    if (max_in_ms < 0.1)
                    {
                        Test2AnalysisResults.AddWarning(tm.Translate("The calculated time per point value appears to be unfeasibly small."));
                    }
                    else if (max_in_ms > 20)
                    {
                        Test2AnalysisResults.AddWarning(tm.Translate("The calculated time per point value appears to be unfeasibly large."));
                    }

                    // Spread analysis
                    SpreadAnalysis spread = new SpreadAnalysis(max, to_analyse);
                    // The spread is measured against the chosen maximum over the same list it came
                    // from.
                    Test2AnalysisDebug.AddTimePerPointSpread(spread);
                    // The Extracted row is added only when a limit exists. Otherwise the "No limit
                    // was found." row below is added instead.
                    Test2AnalysisResults.AddDnaTableRow(DnaTableType.Extracted, dna_name, GuiUtils.FormatDouble(max_in_ms) + " " + tm.Translate("ms"), spread.StatusExplaination);

                    if (spread.Status == SpreadAnalysis.SpreadStatus.Poor)
                    {
                        Test2AnalysisResults.AddWarning(tm.Translate("The test results for the time per point have a large spread, and may indicate a problem."));
                    }
                }
                else
                {
                    Test2AnalysisResults.AddDnaTableRow(DnaTableType.Extracted, dna_name, "", tm.Translate("No limit was found."));
                }
            }
            else
            {
                // No results at all gives a warning and no Extracted row, and the fallback below
                // still runs.
                Test2AnalysisResults.AddWarning(tm.Translate("No test results for the time per point test were found."));
            }

            // Update DNA table

            bool valid_flag = !string.IsNullOrEmpty(val);
            // When a limit was found it is written with a true flag. Otherwise the current MTD
            // value and its own flag are written back unchanged.
            string action = "";
            if (string.IsNullOrEmpty(val))
            {
                action = tm.Translate("No limit obtained, so the original value will not be overwritten.");
                // The existing MTD value is kept so that a failed measurement does not overwrite
                // it.
                val = MtdFileIO.GetCurrentValue(MachineDnaGene.MinimumTimePerPoint);
                valid_flag = MtdFileIO.GetCurrentValueValid(MachineDnaGene.MinimumTimePerPoint);  // Test 2
            }

            // This write happens before the default-value fallback below. When both sources are
            // empty, the configuration gets an empty value, which AnalyseAnyMeaningfulOutput
            // treats as not meaningful.
            MachineConfigurationUtils.SetConfigurationInfo(MachineConfigParameter.MinimumTimePerPoint, val);
            MachineConfigurationUtils.SetConfigurationValidInfo(MachineConfigParameter.MinimumTimePerPoint, valid_flag);

            if (string.IsNullOrEmpty(val))
            {
                action = tm.Translate("No limit obtained and no existing value, so the MachineDNA value will be invalid.");
                // The default value is used only for the table row, not for the configuration.
                val = MtdFileIO.GetDefaultValue(MachineDnaGene.MinimumTimePerPoint);
            }

            Test2AnalysisResults.AddDnaTableRow(DnaTableType.Output, dna_name, GuiUtils.FormatDouble(val) + " " + tm.Translate("s"), action);
            
        }

        /// <summary>
        /// The slow-feedrate results are signed fractional deviations: negative means the program
        /// ran slower than programmed, positive faster. Only the extremes are judged against the
        /// tolerances at the top of the class.
        /// </summary>
        private static void AnalyseSlowFeedRate(Experiment2Results results)
        {
            TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;

            List<double> vals = results.SlowFeedrateResults;

            // An empty list gives a warning and no other message.
            if (vals.Count == 0)
            {
                // No feedrate test performed
                Test2AnalysisResults.AddWarning(tm.Translate("The machine feedrate test was not performed - please ensure the machine was running at exactly 100%%."));
            }
            else
            {
                // Sort the values and take the largest & smallest
                vals.Sort();
                // After the ascending sort, the first value is the most negative or least positive
                // and the last is the largest. With a single value, both are that value.
                double slow = vals[0];
                double fast = vals[vals.Count - 1];

                // Format for output in plain-English and debug xml
                string slow_percent = GuiUtils.FormatDouble(Math.Abs(slow) * 100);
                // Percentages are shown as absolute values, and the message wording supplies the
                // direction.
                string fast_percent = GuiUtils.FormatDouble(Math.Abs(fast) * 100);
                Test2AnalysisDebug.AddSlowFeedrateResults(vals, slow_percent, fast_percent, FeedrateTolerance);

                // Accurate only if both extremes lie inside the tolerance. For [-0.03, 0.02] this
                // gives just an info message.
                if (Math.Abs(slow) < FeedrateTolerance && Math.Abs(fast) < FeedrateTolerance)
                {
                    // Feedrate appeared accurate
                    string msg = tm.Translate("The machine tool appeared to run at approximately 100%%.");
                    Test2AnalysisResults.AddInfo(tm.Translate("Machine feedrate"), msg);
                }
                else
                {
                    // Feedrate did not appear accurate

                    // Add slow error
                    if (slow < 0 && Math.Abs(slow) > FeedrateTolerance)
                    {
                        // Tool executed program more slowly than it should have
                        string msg = tm.Translate("The machine tool appeared to run %s%% slower than expected in at least one test.").Replace("%s", slow_percent);

                        // The severity of a slow deviation grows with its size. For example, -0.12
                        // passes the 0.05 test and exceeds 0.1 but not 0.2, so it gives a warning
                        // saying 12% slower.
                        if (System.Math.Abs(slow) > SlowFeedrateErrorTolerance)
                            Test2AnalysisResults.AddError(msg);
                        else if (System.Math.Abs(slow) > SlowFeedrateWarningTolerance)
                            Test2AnalysisResults.AddWarning(msg);
                        else
                            Test2AnalysisResults.AddInfo(tm.Translate("Machine feedrate"),msg);
                    }

                    // Add fast error
                    if (fast > FeedrateTolerance)
                    {
                        // Tool exceuted program faster than it should have
                        string msg = tm.Translate("The machine tool appeared to run %s%% faster than expected in at least one test.").Replace("%s", fast_percent);
                        // Fast deviations use the same warning and error thresholds as slow ones.
                        // For example, 0.08 is only info, while 0.25 is an error.
                        if (System.Math.Abs(fast) > SlowFeedrateErrorTolerance)
                            Test2AnalysisResults.AddError(msg);
                        else if (System.Math.Abs(fast) > SlowFeedrateWarningTolerance)
                            Test2AnalysisResults.AddWarning(msg);
                        else
                            Test2AnalysisResults.AddInfo(tm.Translate("Machine feedrate"),msg);
                    }
                }
            }
        }

        /// <summary>
        /// Exactly one end marker is the only count that adds no message.
        /// </summary>
        private static void AnalyseEndMarker(Experiment2Results results)
        {
            // Test for End of Test blocks

            TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;

            // A missing marker is only a warning, so the results are still processed.
            if (results.NumberEndMarkers == 0)
            {
                Test2AnalysisResults.AddWarning(tm.Translate("The end marker is missing from the results file, which suggests that the tests were stopped before they ended. If this was because the machine tool was vibrating, the MachineDNA will contain the last safe minimum radius to protect against excessive vibration."));
            }
            else if (results.NumberEndMarkers > 1)
            {
                // More than one marker is an error, because the file cannot be split into separate
                // runs.
                string msg = tm.Translate("The end marker is present in the results file %s times - this means the results file contains results from multiple tests and cannot be processed correctly.");
                msg = msg.Replace("%s", results.NumberEndMarkers.ToString());
                Test2AnalysisResults.AddError(msg);
            }

        }

        /// <summary>
        /// Works out the UseArcs setting. ArcYesResults holds (tolerance, feedrate) pairs and
        /// ArcNoResults holds feedrates, and the two lists are paired by index.
        /// </summary>
        private static void AnalyseArcYesNo(Experiment2Results results)
        {
            // Test 6: Arc Yes/No

            TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;
            // The two counts must match, because entry i of each list is compared as a pair.
            int num_yes_results = results.ArcYesResults.Count;
            int num_no_results = results.ArcNoResults.Count;

            // Check equal number of listed results
            if (num_yes_results != num_no_results)
            {
                // An unmatched count returns before anything is written, so UseArcs keeps whatever
                // the configuration already held.
                Test2AnalysisResults.AddError(tm.Translate("There are unmatched 'ArcsYes' and 'ArcsNo' lines within the results file."));
                return;
            }

            // Give warnings depending upon how often the tests occur
            string output_str = "";
            // A missing test still continues, using the MTD fallback further down.
            if (num_yes_results == 0)
            {
                Test2AnalysisResults.AddWarning(tm.Translate("The test to check if arcs should be used is missing."));
            }
            if (num_yes_results > 1)
            {
                Test2AnalysisResults.AddWarning(tm.Translate("The test to check if arcs should be used occurs more than once - is this expected?"));
            }

            // Check each until we find one that doesn't show any bonus
            string extracted_value = "", unfrm_extracted_value = tm.Translate("No result found.");
            bool found_results = false;
            // i is reused after the loop as the integer parsed from the existing MTD value.
            int i;
            // Every pair must pass for the result to stay "true". The first failing pair sets
            // "false" and ends the loop.
            for (i = 0; i < num_yes_results; i++)
            {
                // Get the results
                KeyValuePair<double, double> p = results.ArcYesResults[i];
                // The key is the relative margin allowed for this pair.
                double tolerance = p.Key;
                double yes_feedrate = results.ArcYesResults[i].Value, no_feedrate = results.ArcNoResults[i];
                // Set as soon as any pair exists. It later becomes the validity flag for UseArcs.
                found_results = true;

                // Test
                if (yes_feedrate < no_feedrate * (1.0 + tolerance))
                {
                    // Found a case where '0' performs at least as well as '1' within a tolerance
                    output_str = "true";
                    // For example, tolerance 0.1 and a no-feedrate of 100 give a threshold of 110.
                    // A yes-feedrate of 105 lands here, giving "true"/"Yes".
                    extracted_value = tm.Translate("Yes");
                    unfrm_extracted_value = "";
                }
                else
                {
                    // '1' performs better => '0' is not as fast
                    output_str = "false";
                    // A yes-feedrate of 120 against that same threshold of 110 lands here instead,
                    // giving "false"/"No".
                    extracted_value = tm.Translate("No");
                    unfrm_extracted_value = "";
                    break;
                }
            }

            // Process the output for updating the DNA table
            string dna_value = extracted_value;
            // action stays empty when the tests produced a result, and is set only by the fallback
            // below.
            string action = "";
            // With no test pairs, the existing MTD value decides the output and found_results is
            // overwritten by whether that value parses.
            if (num_yes_results == 0)
            {
                // No result, so need to find a substitute value
                string temp_val;
                temp_val = MtdFileIO.GetCurrentValue(MachineDnaGene.MachineArcs);
                action = tm.Translate("No arc test results, so the original value will not be overwritten." );
                // Any non-zero integer reads as "true" and zero as "false". An unparseable or
                // empty value also becomes zero, with the flag false.
                found_results = Int32.TryParse(temp_val, out i);
                if (!found_results)
                {
                    action = tm.Translate("No arc test results and no existing value, so the MachineDNA value will be invalid.");
                    i = 0;
                }

                if (i == 0)
                {
                    output_str = "false";
                    dna_value = tm.Translate("No");
                }
                else
                {
                    output_str = "true";
                    dna_value = tm.Translate("Yes");
                }
            }

            // Update the table
            Test2AnalysisResults.AddDnaTableRow(DnaTableType.Extracted, tm.Translate("Use arcs"), extracted_value, unfrm_extracted_value);
            // The Extracted row shows the raw test outcome, while the Output row may carry the
            // fallback value.
            Test2AnalysisResults.AddDnaTableRow(DnaTableType.Output, tm.Translate("Use arcs"), dna_value, action);

            // Add the values in the config xml
            MachineConfigurationUtils.SetConfigurationInfo(MachineConfigParameter.UseArcs, output_str);
            // The flag is true only if test pairs existed or the existing MTD value parsed as an
            // integer.
            MachineConfigurationUtils.SetConfigurationValidInfo(MachineConfigParameter.UseArcs, found_results);
        }

        /// <summary>
        /// Stores the minimum tested radius from the results, with a valid flag, when the results
        /// provide one. Otherwise the stored value is empty and flagged invalid.
        /// </summary>
        private static void AnalyseMinimumRadius(Experiment2Results results)
        {
            // Test 7 -- minimum tested radius. Leave the bend radius parameter to the user, but provide useful info.
            TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;
            // This is null when the results hold no radius common to all planes.
            double? max_r = results.MinimumTestedRadius;

            string val = "";
            bool valid_flag = false;

            string extracted_val = "", action = "";
            if (max_r.HasValue)
            {
                // Stored in millimetres as a plain number, and converted only for display.
                val = max_r.ToString();
                valid_flag = true;
                extracted_val = GuiUtils.FormattedConvertFromMM(max_r.Value);
            }
            else
            {
                // No minimum radius found in common to all three planes, so need to look for a value to overwrite with:
                // first, maybe it is in the config file already
                string max_r_str;
                double d;
                max_r_str = MtdFileIO.GetCurrentValue(MachineDnaGene.MinimumTestedRadius);  
                if (!string.IsNullOrEmpty(max_r_str) && Double.TryParse(max_r_str, out d))
                {
                    extracted_val = GuiUtils.FormattedConvertFromMM(d);
                    action = tm.Translate("No minimum radius was found that was common to all three planes, so keeping the existing value.");
                    valid_flag = false;
                }
            }

            // If no sensible value found anywhere, need to use an invalid value
            if (val == "")
            {
                // This runs whenever the results gave no radius. The table then shows zero
                // converted from millimetres, and the configuration gets an empty value with a
                // false flag.
                extracted_val = GuiUtils.FormattedConvertFromMM(0);
                action = tm.Translate("No minimum radius was found that was common to all three planes.");
                valid_flag = false;
            }

            MachineConfigurationUtils.SetConfigurationInfo(MachineConfigParameter.MinimumTestedRadius, val);
            MachineConfigurationUtils.SetConfigurationValidInfo(MachineConfigParameter.MinimumTestedRadius, valid_flag);

            // Update the DNA table

            string table_name = tm.Translate("Minimum tested radius");
            // The Extracted and Output rows are the same here, since no other source is compared.
            Test2AnalysisResults.AddDnaTableRow(DnaTableType.Extracted, table_name, extracted_val, action);
            Test2AnalysisResults.AddDnaTableRow(DnaTableType.Output, table_name, extracted_val, action);
        }

        /// <summary>Given the circle results with the specified acceleration and jerk limits, performs spread analysis on both the
        /// acceleration & jerk parameters to help judge how the acceleration and jerk could have got their values.</summary>
        private static SpreadAnalysisResults LimitsSpreadAnalysis(List<CircleTestResult> circle_results, CircleTestResult acc_limit, CircleTestResult jerk_limit)
        {
            // Sorts the successful circles into an acceleration-limited group and a jerk-limited
            // group, then measures each group's spread around its limit.
            SpreadAnalysisResults spreads = new SpreadAnalysisResults();

            // Take the circles that were completed at close to their target feedrates
            List<CircleTestResult> sensible_results = circle_results.FindAll(delegate(CircleTestResult p) { return p.Feedrate == CircleTestFeedrate.BelowTargetFeedrate; });

            // Split the results into those where we'd expect the acceleration to be the limiting factor...
            List<double> accel_limited = new List<double>();
            // Only circles whose Feedrate is BelowTargetFeedrate reach these groups.
            List<double> jerk_limited = new List<double>();

            // 'Break even' angle where the tangents are equal
            double split_angle = Math.Atan(acc_limit.Acceleration / jerk_limit.Jerk);

            // Circles with a different Feedrate value were filtered out above and appear in
            // neither group.
            foreach(CircleTestResult ctr in sensible_results)
            {
                // If this is the limit result that was the acceleration limit, add it to the acceleration limited, other set.
                // Do the safest thing, the same for the jerk limit result.
                if (object.ReferenceEquals(ctr, acc_limit))
                {
                    // The limit circles are placed by identity, not by angle. If one object is
                    // both limits, it lands only in the acceleration group, because this branch is
                    // tested first.
                    accel_limited.Add(ctr.Acceleration);
                }
                else if (object.ReferenceEquals(ctr, jerk_limit))
                {
                    // Reached only when the circle is the jerk limit and not also the acceleration
                    // limit.
                    jerk_limited.Add(ctr.Jerk);
                }

                else
                {
                    // Work out the angle that this set of data gives, compare it to the break even angle and add it to the appropriate set.

                    double ctr_angle = Math.Atan(ctr.Acceleration / ctr.Jerk);

                    // Atan is increasing, so this amounts to comparing acceleration/jerk ratios.
                    // With limits of 2000 and 40000 (ratio 0.05), a circle with 1800 and 30000
                    // (ratio 0.06) goes to the acceleration group. A zero jerk makes the ratio
                    // infinite and the angle π/2, which also lands here.
                    if (ctr_angle >= split_angle)
                    {
                        accel_limited.Add(ctr.Acceleration);
                    }
                    else
                    {
                        // Circles with a lower ratio than the break-even one are counted against
                        // the jerk limit.
                        jerk_limited.Add(ctr.Jerk);
                    }
                }
            }


            // Do the two analyses

            spreads.Acceleration = new SpreadAnalysis(acc_limit.Acceleration, accel_limited);
            // Either group may be empty if no filtered circle falls into it. Each SpreadAnalysis
            // is still built from the limit value.
            spreads.Jerk = new SpreadAnalysis(jerk_limit.Jerk, jerk_limited);

            return spreads;
        }

        /// <summary>With the measured acceleration and jerk limit values, update the DNA table and debug xml file to reflect these values.</summary>
        private static void UpdateMeasuredCircleLimits(ExperimentPlane plane, double? acc_limit, double? jerk_limit, SpreadAnalysisResults spread, bool found_results)
        {
            // Adds the Extracted rows for one plane. It relies on the caller passing a non-null
            // spread whenever a limit has a value.
            TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;

            string plane_name = Experiment2Results.PlaneToString(plane);

            // With no circles at all, only a warning is added and no Extracted rows are written
            // for this plane.
            if (!found_results)
            {
                Test2AnalysisResults.AddWarning(tm.Translate("No test results exist for circles in ")+plane_name+".");
                return;
            }

            string dna_table_name = tm.Translate("Maximum acceleration") + " " + plane_name;
            // This happens when circles existed but FindLimits found no limit, and the spread is
            // never touched in this case.
            if (!acc_limit.HasValue)
            {
                Test2AnalysisResults.AddDnaTableRow(DnaTableType.Extracted, dna_table_name, "", tm.Translate("No limit found."));
            }
            else
            {
                string formatted_limit = GuiUtils.FormattedConvertFromMM(acc_limit.Value);
                // The spread status explanation goes in the row's note column.
                Test2AnalysisResults.AddDnaTableRow(DnaTableType.Extracted, dna_table_name, formatted_limit + "/" + tm.Translate("s")+"²", spread.Acceleration.StatusExplaination);

                // A poor spread keeps the value but adds a warning.
                if (spread.Acceleration.Status == SpreadAnalysis.SpreadStatus.Poor)
                {
                    Test2AnalysisResults.AddWarning(tm.Translate("The test results for circles in the %s plane have a large spread in acceleration, and may indicate a problem.").Replace("%s",plane_name));
                }
            }


            dna_table_name = tm.Translate("Maximum jerk") + " " + plane_name;
            // The same pattern as acceleration, with a cubed-seconds unit.
            if (!jerk_limit.HasValue)
            {
                Test2AnalysisResults.AddDnaTableRow(DnaTableType.Extracted, dna_table_name, "", tm.Translate("No limit found."));
            }
            else
            {
                string formatted_limit = GuiUtils.FormattedConvertFromMM(jerk_limit.Value);
                Test2AnalysisResults.AddDnaTableRow(DnaTableType.Extracted, dna_table_name, formatted_limit + "/" + tm.Translate("s")+"³", spread.Jerk.StatusExplaination);

                if (spread.Jerk.Status == SpreadAnalysis.SpreadStatus.Poor)
                {
                    Test2AnalysisResults.AddWarning(tm.Translate("The test results for circles in the %s plane have a large spread in jerk, and may indicate a problem.").Replace("%s", plane_name));
                }
            }

        }

        /// <summary>With the limit reported by the machine tool, give the user a 2nd opinion on the figures that the MachineDNA profiler came up with.</summary>
        private static void UpdateReportedCircleLimits(ExperimentPlane plane, double? acc_limit_reported, double? jerk_limit_reported)
        {
            // Adds the Reported rows for one plane. The caller passes these values before the
            // sanity check, so a value later discarded still shows here.
            TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;

            string dna_table_name = tm.Translate("Maximum acceleration") + " " + Experiment2Results.PlaneToString(plane);
            string dna_table_name_jerk = tm.Translate("Maximum jerk") + " " + Experiment2Results.PlaneToString(plane);

            // A null value still gets a row with an empty value, so every plane shows both rows.
            if (acc_limit_reported.HasValue)
            {
                string formatted_limit = GuiUtils.FormattedConvertFromMM(acc_limit_reported.Value);
                Test2AnalysisResults.AddDnaTableRow(DnaTableType.Reported, dna_table_name, formatted_limit + "/" + tm.Translate("s")+"²", "");
            }
            else
            {
                Test2AnalysisResults.AddDnaTableRow(DnaTableType.Reported, dna_table_name, "", tm.Translate("No limit reported."));
            }

            if (jerk_limit_reported.HasValue)
            {
                string formatted_limit = GuiUtils.FormattedConvertFromMM(jerk_limit_reported.Value);
                Test2AnalysisResults.AddDnaTableRow(DnaTableType.Reported, dna_table_name_jerk, formatted_limit + "/" + tm.Translate("s")+"³", "");
            }
            else
            {
                Test2AnalysisResults.AddDnaTableRow(DnaTableType.Reported, dna_table_name_jerk, "", tm.Translate("No limit reported."));
            }
        }

        /// <summary>Determines the final acceleration and jerk values to use and outputs this to the plain-English DNA table and
        /// puts the relevant value in the MachineDNA xml so it can be written to file.</summary>
        private static void UpdateOutputCircleLimits(ExperimentPlane plane, double? acc_limit_output, double? jerk_limit_output)
        {
            // Writes one Output row and one configuration value with a flag for each of
            // acceleration and jerk.
            TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;

            // Pass 0 handles acceleration and pass 1 handles jerk. Every ternary below picks its
            // variant from i.
            for (int i = 0; i < 2; i++)
            {
                double? val = (i == 0) ? acc_limit_output : jerk_limit_output;
                string dna_table_name = (i == 0) ? tm.Translate("Maximum acceleration") + " " + Experiment2Results.PlaneToString(plane) : tm.Translate("Maximum jerk") + " " + Experiment2Results.PlaneToString(plane);
                MachineConfigParameter dna_parameter = (i == 0) ? MachineConfigurationUtils.AccelerationParameter(plane) : MachineConfigurationUtils.JerkParameter(plane);

                string formatted_limit;
                string str_val;
                bool valid_flag;

                // A value here has already been chosen by AnalyseCircleLimits and is written as
                // valid.
                if (val.HasValue)
                {
                    // Value found and passed sanity checks => write value & validity flag
                    formatted_limit = GuiUtils.FormattedConvertFromMM(val.Value);
                    // Stored unconverted. Only the displayed text goes through the millimetre
                    // conversion.
                    str_val = val.Value.ToString();
                    valid_flag = true;
                }
                else
                {
                    // Need to look for a value
                    MachineDnaGene plane_parameter;
                    // The XZ plane maps to the genes named ZX.
                    switch (plane)
                    {
                        case ExperimentPlane.XY:
                            plane_parameter = (i == 0) ? MachineDnaGene.MaximumAccelerationXY : MachineDnaGene.MaximumJerkXY;
                            break;
                        case ExperimentPlane.YZ:
                            plane_parameter = (i == 0) ? MachineDnaGene.MaximumAccelerationYZ : MachineDnaGene.MaximumJerkYZ;
                            break;
                        case ExperimentPlane.XZ:
                            plane_parameter = (i == 0) ? MachineDnaGene.MaximumAccelerationZX : MachineDnaGene.MaximumJerkZX;
                            break;
                        default:
                            // Reached only if ExperimentPlane gains a member without a case here.
                            throw new Exception("Invalid plane enum");
                    }

                    string action = tm.Translate("No limit obtained, so the original value will not be overwritten.");
                    // With no output value, the existing MTD value and its flag are carried over,
                    // so a failed measurement does not overwrite it.
                    str_val = MtdFileIO.GetCurrentValue(plane_parameter);  // Test 1A
                    valid_flag = MtdFileIO.GetCurrentValueValid(plane_parameter);   // Test 1B

                    // With nothing in the MTD file, the default value is used but marked invalid.
                    if (string.IsNullOrEmpty(str_val))
                    {
                        action = tm.Translate("No limit obtained and no existing value, so the MachineDNA value will be invalid.");
                        str_val = MtdFileIO.GetDefaultValue(plane_parameter);
                        valid_flag = false;
                    }
                    // Ensure the original value is sensible
                    double test;
                    // If neither the current value nor the default parses as a number, "0.0" is
                    // stored and marked invalid. This makes the table and the configuration agree.
                    if (Double.TryParse(str_val, out test))
                    {
                        formatted_limit = GuiUtils.FormattedConvertFromMM(test);
                    }
                    else
                    {
                        formatted_limit = "0.0";
                        str_val = "0.0";
                        valid_flag = false;
                    }


                }
                // The squared or cubed seconds unit follows from the pass index.
                Test2AnalysisResults.AddDnaTableRow(DnaTableType.Output, dna_table_name, formatted_limit + "/" + tm.Translate("s") + ((i == 0) ? "²" : "³"), "");

                // The configuration receives the value and flag chosen above. ValidateAnalysis
                // later reads them back.
                MachineConfigurationUtils.SetConfigurationInfo(dna_parameter, str_val);
                MachineConfigurationUtils.SetConfigurationValidInfo(dna_parameter, valid_flag);
            }
        }

        #endregion

        #region Validation/applying to tool methods

        /// <summary>
        /// Returns true only when the status is neither None nor Error, every listed parameter that
        /// holds a value with a flag other than "0" passes Utils.ValidateInputBox, and at least one
        /// parameter does so. AnalyseAnyZeroOutput and ApplyToMachineTool both depend on it.
        /// </summary>
        public static bool ValidateAnalysis()
        {
            System.Xml.XmlDocument config = MachineConfigurationIO.Document;
            System.Xml.XmlNode root = config.DocumentElement;

            // Returns true if there are no error messages AND there's at least one NON-ZERO valid flag set
            if (Test2AnalysisResults.Status == Test2AnalysisStatus.None || Test2AnalysisResults.Status == Test2AnalysisStatus.Error)
                return false;

            // This stays true until at least one set, flagged parameter is seen. With an empty or
            // all-invalid list, the method returns false.
            bool all_zeros = true;
            foreach (MachineConfigParameter parameter in s_parameters)
            {
                string val = MachineConfigurationUtils.GetConfigurationInfo(parameter);
                string valid = MachineConfigurationUtils.GetConfigurationValidInfo(parameter);

                // The same test as AnalyseAnyMeaningfulOutput uses: a non-empty value whose flag
                // string is not "0".
                if (valid != "0" && !string.IsNullOrEmpty(val))
                {
                    // Found a non-zero value
                    if (!Utils.ValidateInputBox(val))
                    {
                        // A single value failing ValidateInputBox makes the whole analysis
                        // invalid, whatever the other parameters hold.
                        return false;
                    }
                    else
                    {
                        all_zeros = false;
                    }
                }
            }

            if (all_zeros)
                return false;

            return true;
        }

        /// <summary>
        /// Passes when the CreateNewMtdFile setting reads as true. Otherwise, including when it is
        /// missing or cannot be read, a file must already exist at MTDPath.
        /// </summary>
        public static bool ValidateMTDPath()
        {

            // The result is null when the stored text cannot be read as a boolean. That case is
            // treated the same as false.
            bool? create_new_mtd = XmlNodeUtils.InterpretXmlBool(MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.CreateNewMtdFile));
            if (!create_new_mtd.HasValue || create_new_mtd.Value == false)
            {
                // Check that there's an MTD file in the specified folder
                string mtd_path = MachineConfigurationUtils.MTDPath;
                // Only existence is checked here. The file's contents are not read.
                if (!File.Exists(mtd_path))
                {
                    return false;
                }
            }

            return true;
        }

        public static void CheckMTDPath()
        {

            // Turns a failed path check into an analysis error, which in turn makes
            // ValidateAnalysis return false on later calls.
            if (!ValidateMTDPath())
            {
                TranslationManager tm = CommunicationUtils.PluginCommunications.TranslationUtils;
                Test2AnalysisResults.AddError(tm.Translate("The MTD file cannot be located, and the option to create a new one was not selected."));
            }
        }

        /// <summary>Takes the existing MTD file in the specified location, deletes the existing controller
        /// profile parameters and writes the adapted values that have just been profiled.</summary>
        public static void ApplyToMachineTool(string new_mtd_filename)
        {
            // The export runs only after a fresh validation. A failure returns silently, without
            // adding any message.
            bool valid_dna = ValidateAnalysis();
            if (!valid_dna)
                return;

            // Both checks are repeated here because the user may have changed the settings after
            // the analysis finished.
            valid_dna = ValidateMTDPath();
            if (!valid_dna)
                return;

            // Write the DNA
            MtdFileIO.ExportValidDNA(new_mtd_filename);
        }

        #endregion
    }
}
