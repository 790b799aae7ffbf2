/*
 * Turns scripted text commands into actions on the MachineDNA wizard. ProcessCommand splits a
 * command into tokens and consumes them keyword by keyword, so several keywords can be chained in
 * one command. The keywords fill step 1 fields, write tape files, run the step 5 analysis, save
 * results to a machine tool file and check results. The static constructor subscribes to project
 * save-as and project-closed events when the plugin is connected to its host. Those events keep
 * s_last_project_saved up to date, and the *_PROJECT keywords use it as a base folder.
 */
using System.Collections.Generic;
using System.Windows.Controls;
using Veltelio.Plugins.Events;
using Veltelio.Plugins.Utils;

namespace MachineDna
{
    public class MachineDnaCommands
    {
        /// <summary>
        /// Runs once, on first use of the class. Without a host connection no events are
        /// subscribed, so s_last_project_saved stays null and every *_PROJECT keyword is skipped.
        /// </summary>
        static MachineDnaCommands()
        {
            s_event_subscriptions = new List<EventSubscription>();
            s_last_project_saved = null;
            if (CommunicationUtils.PluginCommunications.ConnectedToPowerMILL)
            {
                EventSubscription es;

                es = new EventSubscription("ProjectSavedAs", ListenProjectSavedAs);
                CommunicationUtils.PluginCommunications.EventUtils.Subscribe(es);
                s_event_subscriptions.Add(es);

                es = new EventSubscription("ProjectClosed", ListenProjectClosed);
                CommunicationUtils.PluginCommunications.EventUtils.Subscribe(es);
                s_event_subscriptions.Add(es);
            }
        }

        /// <summary>
        /// Any call to a static member forces the static constructor to run. Calling this early
        /// registers the event listeners before the first project Save As; otherwise a save made
        /// before the first command would be missed.
        /// </summary>
        public static void Initialise()
        {
            //Nothing to do other than invoke the static constructor
        }

        /// <summary>
        /// Each keyword reads its own arguments from the front of the token list, and the keywords
        /// run in order against the same step objects. A keyword whose arguments are missing or
        /// invalid does nothing, and processing continues with the tokens that remain. An
        /// unrecognised keyword is skipped.
        /// </summary>
        public static void ProcessCommand(MasterPane master, string command)
        {
            var tokens = CommandUtils.GetCommandTokens(command);
            Step1 step1 = master.Steps.GetStep(WizardSteps.Step1) as Step1;
            master.Steps.GetStep(WizardSteps.Step2);
            Step5 step5 = master.Steps.GetStep(WizardSteps.Step5) as Step5;

            while (tokens.Count > 0)
            {
                string action = CommandUtils.GetStringToken(ref tokens);
                switch (action)
                {
                    case "WELCOME":
                        {
                            master.ShowWelcome();
                            break;
                        }

                    case "STEP":
                        {
                            int? step_num = CommandUtils.GetIntToken(ref tokens);
                            // Only 1 to 5 are accepted, and the number is shifted to zero-based:
                            // STEP 3 casts 2 to WizardSteps. A missing or non-integer value, or
                            // one out of range, is ignored.
                            if (!step_num.HasValue || step_num.Value < 1 || step_num.Value > 5)
                            {
                                break;
                            }
                            master.ShowSteps((WizardSteps)(step_num.Value - 1));
                            break;
                        }

                    case "CREATE_MTD":
                        {
                            step1.ChooseCreateMtdFile();
                            break;
                        }
                    case "SPECIFY_MTD":
                        {
                            step1.ChooseSpecifyMtdFile();
                            break;
                        }
                    case "MTD":
                        {
                            string mtd = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                            if (string.IsNullOrEmpty(mtd))
                            {
                                break;
                            }
                            // Switches step 1 to the specify-a-file mode before writing the path
                            // into its text box.
                            step1.ChooseSpecifyMtdFile();
                            UpdateTextBox(step1.mtdFileTextBox, mtd);
                            break;
                        }
                    case "MTD_PROJECT":
                        {
                            string mtd = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                            // Needs both a project saved since the last close and a file name. The
                            // two are joined with a backslash, so project folder C:\Jobs\P1 with
                            // "m.mtd" gives C:\Jobs\P1\m.mtd.
                            if (string.IsNullOrEmpty(s_last_project_saved) || string.IsNullOrEmpty(mtd))
                            {
                                break;
                            }
                            step1.ChooseSpecifyMtdFile();
                            UpdateTextBox(step1.mtdFileTextBox, s_last_project_saved + "\\" + mtd);
                            break;
                        }
                    case "TEMPLATE":
                        {
                            string template = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                            if (string.IsNullOrEmpty(template))
                            {
                                break;
                            }
                            // Compares each combo box item with the argument after trimming and
                            // lower-casing both, so "  Abc " matches "abc". The first match is
                            // selected. Items that are not strings are skipped, and with no match
                            // the current selection stays as it is.
                            ItemCollection ic = step1.machineControllerComboBox.Items;
                            for (int i = 0; i < ic.Count; i++)
                            {
                                string item = ic[i] as string;
                                //Case-insensitive
                                if (item != null && item.ToLower().Trim() == template.ToLower().Trim())
                                {
                                    step1.machineControllerComboBox.SelectedIndex = i;
                                    // This break leaves only the for loop; the break after it
                                    // leaves the switch.
                                    break;
                                }
                            }
                            break;
                        }
                    case "OUTPUT_PATH":
                        {
                            string output_path = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                            if (string.IsNullOrEmpty(output_path))
                            {
                                break;
                            }
                            UpdateTextBox(step1.outputDirectoryBox, output_path);
                            break;
                        }
                    case "OUTPUT_PATH_PROJECT":
                        {
                            // Takes no argument and uses the last saved project folder itself as
                            // the output directory.
                            if (string.IsNullOrEmpty(s_last_project_saved))
                            {
                                break;
                            }
                            UpdateTextBox(step1.outputDirectoryBox, s_last_project_saved);
                            break;
                        }
                    case "FOLDER":
                        {
                            string folder = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                            if (string.IsNullOrEmpty(folder))
                            {
                                break;
                            }
                            UpdateTextBox(step1.machineToolDirectoryBox, folder);
                            break;
                        }
                    case "FEEDRATE":
                        {
                            double? feedrate = CommandUtils.GetRealToken(ref tokens);
                            if (feedrate == null)
                            {
                                break;
                            }
                            // The parsed number is turned back into text with double.ToString,
                            // which follows the current culture, before the binding parses it
                            // again.
                            UpdateTextBox(step1.maxFeedrateBox, ((double)feedrate).ToString());
                            break;
                        }

                    case "WRITE_PERFORMANCE":
                        {
                            // WRITE_PERFORMANCE passes null as the ID. WRITE_PERFORMANCE_WITH_ID
                            // passes whatever it read, and unlike the other keywords it does not
                            // skip an empty or missing argument.
                            step1.SaveTapeFile(null);
                            break;
                        }
                    case "WRITE_PERFORMANCE_WITH_ID":
                        {
                            string id = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                            step1.SaveTapeFile(id);
                            break;
                        }

                    case "ANALYSE_PERFORMANCE":
                        {
                            // Calls the step 5 analyse button handler directly, with null sender
                            // and event arguments, as if the button had been clicked.
                            step5.analyseButton_Click(null, null);
                            break;
                        }

                    case "SAVE_MTD":
                        {
                            string mtd = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                            if (string.IsNullOrEmpty(mtd))
                            {
                                break;
                            }
                            // Writes the analysis results into the named machine tool file.
                            Test2Analysis.ApplyToMachineTool(mtd);
                            break;
                        }
                    case "SAVE_MTD_PROJECT":
                        {
                            string mtd = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                            if (string.IsNullOrEmpty(s_last_project_saved) || string.IsNullOrEmpty(mtd))
                            {
                                break;
                            }
                            // Joins the path in the same way as MTD_PROJECT.
                            Test2Analysis.ApplyToMachineTool(s_last_project_saved + "\\" + mtd);
                            break;
                        }
                    case "DEBUG":
                        {
                            // Pauses execution in an attached debugger.
                            System.Diagnostics.Debugger.Break();
                            break;
                        }
                    case "DEBUG_ANALYSIS":
                        {
                            // Opens the debug window with the analysis text gathered so far.
                            DebugAnalysisWindow.Raise();
                            break;
                        }
                    case "CHECK_WARNING":
                        {
                            string warning = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                            if (string.IsNullOrEmpty(warning))
                            {
                                break;
                            }
                            // CHECK_WARNING and CHECK_NO_WARNING call the same checker and differ
                            // only in the boolean: false here, true for the NO form. The error
                            // pair below follows the same pattern.
                            Test2AnalysisResults.CheckWarning(warning, false);
                            break;
                        }
                    case "CHECK_NO_WARNING":
                        {
                            string warning = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                            if (string.IsNullOrEmpty(warning))
                            {
                                break;
                            }
                            Test2AnalysisResults.CheckWarning(warning, true);
                            break;
                        }
                    case "CHECK_ERROR":
                        {
                            string error = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                            if (string.IsNullOrEmpty(error))
                            {
                                break;
                            }
                            Test2AnalysisResults.CheckError(error, false);
                            break;
                        }
                    case "CHECK_NO_ERROR":
                        {
                            string error = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                            if (string.IsNullOrEmpty(error))
                            {
                                break;
                            }
                            Test2AnalysisResults.CheckError(error, true);
                            break;
                        }
                    case "CHECK_VALUE":
                        {
                            // All three arguments are read in order (type, column, value). The
                            // check runs only when every one of them is present and non-empty.
                            string type = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                            int? column = CommandUtils.GetIntToken(ref tokens);
                            string value = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                            if (!string.IsNullOrEmpty(type) && column != null && !string.IsNullOrEmpty(value))
                            {
                                Test2AnalysisResults.CheckExtractedValue(type, (int)column, value);
                            }
                            break;
                        }
                }
            }
        }

        /// <summary>
        /// Writes the text and then pushes it straight into the bound source. A TextBox Text
        /// binding normally updates its source only on lost focus, so without this step the
        /// wizard's data would not see the value. The box must have a binding on Text, because
        /// GetBindingExpression returns null otherwise.
        /// </summary>
        private static void UpdateTextBox(TextBox tb, string value)
        {
            tb.Text = value;
            tb.GetBindingExpression(TextBox.TextProperty).UpdateSource();
        }

        /// <summary>
        /// Ignores any other event name and stores the event's "Path" argument. That argument must
        /// be present in the dictionary.
        /// </summary>
        private static void ListenProjectSavedAs(string eventName, Dictionary<string, string> eventArguments)
        {
            if (eventName != "ProjectSavedAs")
            {
                return;
            }
            s_last_project_saved = eventArguments["Path"];
        }
        /// <summary>
        /// Clears the saved path so that the *_PROJECT keywords are skipped until the next Save As.
        /// </summary>
        private static void ListenProjectClosed(string eventName, Dictionary<string, string> eventArguments)
        {
            if (eventName != "ProjectClosed")
            {
                return;
            }
            s_last_project_saved = null;
        }

        private static List<EventSubscription> s_event_subscriptions;
        /// <summary>
        /// Folder of the most recent project Save As, or null when there is none.
        /// </summary>
        private static string s_last_project_saved;
    }
}
