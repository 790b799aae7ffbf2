/*
 * Shows a non-modal window with a rich-text report on a machine configuration and its analysis,
 * and holds the analysis results that the report reads. InformationManager owns the open window
 * and its document: Raise builds the window, Update fills a FlowDocument from configuration data
 * and from Test2AnalysisResults, and the window's Closed handler clears the manager's references.
 * Edits to the configuration XML rebuild the report while a window is open, and the window's open
 * button writes the same content to an RTF file in the temp folder. Test2AnalysisResults is static
 * state filled during analysis, summarised by AnalysisComplete, cleared by Reset and also queried
 * by test checks.
 */
using Veltelio.Plugins.Framework;
using Veltelio.Plugins.Localisation;
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Interop;
using System.Windows.Media;


namespace MachineDna
{
    public partial class InformationWindow : Window, ITranslationSupporter
    {
        /// <summary>
        /// Builds the window from its markup and gives it a translated title; the report itself is
        /// not set here but assigned later through InfoDocument by InformationManager.
        /// </summary>
        public InformationWindow()
        {
            // Must run before anything touches named elements such as FlowDocViewer, since it
            // creates them from the markup.
            InitializeComponent();

            var tl_utils = CommunicationUtils.PluginCommunications.TranslationUtils;
            Title = tl_utils.Translate("MachineDNA information");
        }

        /// <summary>
        /// Closing the window here still raises Closed, so Window_Closed clears the manager's state
        /// as on any other close.
        /// </summary>
        private void OKButton_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Writes the report to an RTF file and opens it; the content is rebuilt from current
        /// state, not copied from the document on screen.
        /// </summary>
        private void OpenButton_Click(object sender, RoutedEventArgs e)
        {
            InformationManager.Save();
        }

        /// <summary>
        /// Passes straight through to the viewer, so assigning a document here is what puts it on
        /// screen.
        /// </summary>
        public System.Windows.Documents.FlowDocument InfoDocument
        {
            get
            {
                return FlowDocViewer.Document;
            }

            set
            {
                FlowDocViewer.Document = value;
            }
        }

        /// <summary>
        /// Satisfies ITranslationSupporter by handing out the plugin-wide translation manager
        /// rather than holding one per window.
        /// </summary>
        public TranslationManager Translator
        {
            get
            {
                return CommunicationUtils.PluginCommunications.TranslationUtils;
            }
        }

        /// <summary>
        /// Tells the manager the window is gone so it drops its references; until then UpdateForm
        /// keeps rebuilding the report and Raise closes the window before making a new one.
        /// </summary>
        private void Window_Closed(object sender, System.EventArgs e)
        {
            InformationManager.Closed();
        }
    }

    /// <summary>
    /// Holds one report window at a time and rebuilds its document when the configuration changes;
    /// the window and document live in static fields shared by every method here.
    /// </summary>
    static class InformationManager
    {
        /// <summary>
        /// Runs once, before the first use of any member, so configuration edits made before the
        /// manager is first touched trigger no update; nothing here removes the subscription.
        /// </summary>
        static InformationManager()
        {
            MachineDna.MachineConfigurationIO.XmlDocumentContentModified += new MachineDna.DocumentModified(UpdateForm);
        }

        /// <summary>
        /// Replaces any open report window with a new one showing freshly built content.
        /// </summary>
        public static void Raise()
        {
            // Closing first means the old window does not stay open beside the new one, and its
            // Closed handler clears the static fields before they are reassigned.
            Close();

            s_win = new InformationWindow();
            s_flow_doc = CreateNewDoc();
            // Fills the document only because s_win was just assigned; Update does nothing while
            // s_win is null.
            Update(FlowDocOutputTarget.Screen, s_flow_doc);

            var com_intf = CommunicationUtils.PluginCommunications;
            // The owner is set only when a host connection and its parent window handle both
            // exist, which ties the report to the host window; standalone, the window has no
            // owner.
            if (com_intf.ConnectedToPowerMILL)
            {
                var win_interop = new System.Windows.Interop.WindowInteropHelper(s_win);
                if (com_intf.ParentWindow != null)
                {
                    win_interop.Owner = (System.IntPtr)com_intf.ParentWindow;
                }
            }

            // Shows the window non-modally, so Raise returns at once and the host stays usable.
            s_win.Show();
        }

        /// <summary>
        /// With no window open this does nothing; the fields are cleared later by Closed, not here.
        /// </summary>
        public static void Close()
        {
            if (s_win != null)
            {
                s_win.Close();
            }
        }

        /// <summary>
        /// Called from the window's Closed handler; once s_win is null, UpdateForm and Update stop
        /// touching the window.
        /// </summary>
        public static void Closed()
        {
            s_win = null;
            s_flow_doc = null;
        }

        /// <summary>
        /// Handler for configuration edits; it builds into a new document instead of reusing the
        /// shown one, and is skipped entirely when no window is open.
        /// </summary>
        public static void UpdateForm()
        {
            if (s_win != null)
            {
                s_flow_doc = CreateNewDoc();
                Update(FlowDocOutputTarget.Screen, s_flow_doc);
            }
        }

        /// <summary>
        /// Rebuilds the whole report into doc: configuration summary, user-specified settings, then
        /// the analysis section, whose content depends on Test2AnalysisResults.Status. A window
        /// must exist even when building for a file, so with no window doc is left untouched.
        /// </summary>
        private static void Update(FlowDocOutputTarget target, FlowDocument doc)
        {
            if (s_win != null && doc != null)
            {
                // Set before any block is added so the shared FlowDocUtils setting matches this
                // target for the whole build; it is not restored afterwards.
                FlowDocUtils.OutputTarget = target;
                // Clearing first lets the same document be rebuilt without duplicating sections.
                doc.Blocks.Clear();

                var tl_utils = CommunicationUtils.PluginCommunications.TranslationUtils;

                // Section order here is the report's order: first-step configuration, user data, a
                // second-step heading with no body, then the fifth-step analysis.
                FlowDocUtils.AddSectionTitle(doc, StepPane.StepTitle(WizardSteps.Step1));
                MachineDna.MtdFileIO.PopulateDocWithInfo(doc);
                FlowDocUtils.AddTitle(doc, tl_utils.Translate("User-specified data"));
                var headers = new List<string>() { tl_utils.Translate("Item"), tl_utils.Translate("Value") };
                var widths = new List<double>() { 200, -1 };
                var rows = new List<List<string>>();
                // Each row pairs a translated label with a raw configuration value; the values
                // themselves are not translated.
                rows.Add(new List<string>() { tl_utils.Translate("Template path"), MachineDna.MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.Template) });
                rows.Add(new List<string>() { tl_utils.Translate("Template identifier"), ControllerTemplateUtils.GetTemplateInfo(ControllerTemplateInfo.Identifier) });
                rows.Add(new List<string>() { tl_utils.Translate("Save path"), MachineDna.MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.SavePath) });
                rows.Add(new List<string>() { tl_utils.Translate("Machine tool directory name"), MachineDna.MachineConfigurationUtils.GetConfigurationInfo(MachineConfigParameter.MachineToolDirectory) });
                FlowDocUtils.AddTable(doc, headers, widths, rows, false);

                // Only the heading is written for this step; no content follows it.
                FlowDocUtils.AddSectionTitle(doc, StepPane.StepTitle(WizardSteps.Step2));

                FlowDocUtils.AddSectionTitle(doc, StepPane.StepTitle(WizardSteps.Step5));
                // With no analysis, the step shows a single sentence instead of status, lists and
                // tables.
                if (MachineDna.Test2AnalysisResults.Status != Test2AnalysisStatus.NotAnalysed)
                {
                    FlowDocUtils.AddTitle(doc, tl_utils.Translate("Summary"));
                    // Green stays for any status the switch does not list, which includes OK;
                    // Warning gives orange and Error red, e.g. Status Warning yields an orange
                    // size-15 heading.
                    var statusColor = Colors.Green;
                    switch (MachineDna.Test2AnalysisResults.Status)
                    {
                        case Test2AnalysisStatus.Warning: statusColor = Colors.Orange; break;
                        case Test2AnalysisStatus.Error:
                            {
                                statusColor = Colors.Red; break;
                            }
                    }
                    var status = MachineDna.Test2AnalysisResults.StatusMessage;
                         
                    // Uses the overload taking a colour and size 15, unlike the plain titles
                    // around it.
                    FlowDocUtils.AddTitle(doc, status, statusColor, 15);
                    MachineDna.Test2AnalysisResults.PopulateFlowDocWithErrorsAndWarnings(doc);

                    MachineDna.Test2AnalysisResults.PopulateFlowDocWithInfo(doc);
                    MachineDna.Test2AnalysisResults.PopulateFlowDocWithInfoTable(doc, DnaTableType.Extracted);
                    MachineDna.Test2AnalysisResults.PopulateFlowDocWithInfoTable(doc, DnaTableType.Reported);

                    // The export table is shown only when the analysis has no errors; on Error an
                    // explanation takes its place.
                    if (MachineDna.Test2AnalysisResults.Status != Test2AnalysisStatus.Error)
                    {
                        MachineDna.Test2AnalysisResults.PopulateFlowDocWithInfoTable(doc, DnaTableType.Output);
                    }
                    else
                    {
                        FlowDocUtils.AddTitle(doc, tl_utils.Translate("Exporting the MachineDNA"));
                        FlowDocUtils.AddParagraph(doc, tl_utils.Translate("The MachineDNA cannot be exported to a .mtd file, because the analysis resulted in an error."));
                    }
                }
                else
                {
                    FlowDocUtils.AddParagraph(doc, tl_utils.Translate("No analysis has been performed."));
                }

                // Only a screen build is put into the window; an RTF build stays in the caller's
                // document, so the displayed one is untouched.
                if (target == FlowDocOutputTarget.Screen)
                {
                    s_win.InfoDocument = doc;
                }
            }
        }

        /// <summary>
        /// Builds a separate copy of the report, saves it as RTF to a fixed file name in the temp
        /// folder, replacing any earlier file, and opens it. Any exception while creating, writing
        /// or opening the file is caught and nothing is shown.
        /// </summary>
        public static void Save()
        {
            var pathFolder = System.IO.Path.GetTempPath();
            var pathTo = pathFolder + "MachineDNAInfo.rtf";

            var doc = CreateNewDoc();

            // Uses the same Update as the screen, so the file only gets content while the report
            // window exists.
            Update(FlowDocOutputTarget.RtfFile, doc);
            // Blocks are copied to a list first because inserting into doc.Blocks while
            // enumerating it would change the collection being walked.
            List<Block> blocks = new List<Block>();
            foreach (Block element in doc.Blocks)
            {
                blocks.Add(element);
            }

            // Adds an empty paragraph after every block, e.g. blocks Title, Table become Title,
            // empty, Table, empty.
            foreach (Block element in blocks)
            {
                Paragraph paragraph = new Paragraph(new Run(""));
                doc.Blocks.InsertAfter(element, paragraph);
            }

            // The range spans the whole document, so every block, lists and tables included, goes
            // into the file.
            TextRange tr = new TextRange(doc.ContentStart, doc.ContentEnd);

            // If the content cannot be saved as RTF, nothing is written and nothing opens.
            if (tr.CanSave(System.Windows.DataFormats.Rtf))
            {
                try
                {
                    using (System.IO.Stream sf = System.IO.File.Create(pathTo))
                    {
                        tr.Save(sf, System.Windows.DataFormats.Rtf);
                    }
                    // Opens the saved file with whatever the shell associates with .rtf.
                    System.Diagnostics.Process.Start(pathTo);
                }
                catch (Exception)
                {
                }
            }

        }

        /// <summary>
        /// All report documents start with the same font, size and alignment; RebuildFlowDoc in
        /// Test2AnalysisResults applies the same three values.
        /// </summary>
        private static FlowDocument CreateNewDoc()
        {
            return new FlowDocument()
            {
                FontFamily = new FontFamily("Segoe UI"),
                FontSize = 12.0,
                TextAlignment = TextAlignment.Left
            };
        }

        /// <summary>
        /// Current window, or null when none is open; Close, UpdateForm and Update check it first.
        /// </summary>
        private static InformationWindow s_win;
        /// <summary>
        /// The document last built for the screen; cleared together with the window on close.
        /// </summary>
        private static FlowDocument s_flow_doc;
    }

    /// <summary>
    /// Static store for one analysis run: errors, warnings, info entries and three DNA tables, plus
    /// a status derived from them. AddError forces Error, AddWarning raises the status to Warning
    /// unless it is already Error, AnalysisComplete recomputes it from the counts, and Reset
    /// returns everything to NotAnalysed.
    /// </summary>
    static class Test2AnalysisResults
    {
        /// <summary>
        /// Remembers the new document so Reset can rebuild it; a second call replaces the
        /// remembered one, and the earlier document is no longer refreshed.
        /// </summary>
        public static FlowDocument NewStatusDocument()
        {
            FlowDocument doc = new FlowDocument();
            s_flow_doc = doc;
            return doc;
        }

        /// <summary>
        /// Set only inside this class, by AddWarning, AddError, AnalysisComplete and Reset.
        /// </summary>
        public static Test2AnalysisStatus Status { get; private set; }

        /// <summary>
        /// Maps each status to a translated heading for the report; NotAnalysed maps to an empty
        /// string, and a status outside the four listed throws.
        /// </summary>
        public static string StatusMessage
        {
            get
            {
                var trans_utils = CommunicationUtils.PluginCommunications.TranslationUtils;
                switch (Status)
                {
                    case Test2AnalysisStatus.NotAnalysed: return "";
                    case Test2AnalysisStatus.OK: return trans_utils.Translate("MachineDNA succesfully extracted!");
                    case Test2AnalysisStatus.Warning: return trans_utils.Translate("MachineDNA extracted, but some warnings were encountered.");
                    case Test2AnalysisStatus.Error: return trans_utils.Translate("Errors encountered whilst extracting MachineDNA!");
                    default: throw new System.Exception("Unknown table type enum");
                }
            }
        }

        /// <summary>
        /// Everything is cleared and set to NotAnalysed before any rebuild, so a rebuilt status
        /// document shows no errors or warnings.
        /// </summary>
        public static void Reset()
        {
            Status = Test2AnalysisStatus.NotAnalysed;
            s_warnings.Clear();
            s_errors.Clear();
            s_extracted_dna.Clear();
            s_reported_dna.Clear();
            s_output_dna.Clear();
            s_info.Clear();
            // Only a status document that is on show needs rebuilding; without one (no pane) the
            // results are used without WPF.
            if (s_flow_doc != null) RebuildFlowDoc();
        }

        /// <summary>
        /// Adds the message and raises the status to Warning but never lowers Error; e.g. Error
        /// followed by AddWarning stays Error, while OK or NotAnalysed becomes Warning.
        /// </summary>
        public static void AddWarning(string warning)
        {
            s_warnings.Add(warning);
            if (Status != Test2AnalysisStatus.Error)
            {
                Status = Test2AnalysisStatus.Warning;
            }
        }

        /// <summary>
        /// Entries keep insertion order and duplicate titles are kept; each later becomes a title
        /// and a paragraph in the report.
        /// </summary>
        public static void AddInfo(string title, string info)
        {
            s_info.Add(new System.Collections.Generic.KeyValuePair<string, string>(title, info));
        }

        /// <summary>
        /// Rows always hold exactly three cells in the order given, which CheckExtractedValue
        /// relies on when it indexes a column. An unknown table type throws before anything is
        /// stored.
        /// </summary>
        public static void AddDnaTableRow(DnaTableType table_type, string c1, string c2, string c3)
        {
            var row = new System.Collections.Generic.List<string>(3);
            row.Add(c1);
            row.Add(c2);
            row.Add(c3);

            switch (table_type)
            {
                case DnaTableType.Extracted:
                    {
                        s_extracted_dna.Add(row);
                    }
                    break;
                case DnaTableType.Reported:
                    {
                        s_reported_dna.Add(row);
                    }
                    break;
                case DnaTableType.Output:
                    {
                        s_output_dna.Add(row);
                    }
                    break;
                default: throw new System.Exception("");
            }
        }

        /// <summary>
        /// Any error sets Error at once, whatever warnings came before.
        /// </summary>
        public static void AddError(string error)
        {
            s_errors.Add(error);
            Status = Test2AnalysisStatus.Error;
        }

        /// <summary>
        /// Recomputes status from what was collected, errors winning over warnings: 0 errors and 2
        /// warnings give Warning, 1 error and 5 warnings give Error, none of either gives OK. This
        /// is the only place OK is set.
        /// </summary>
        public static void AnalysisComplete()
        {
            if (s_errors.Count > 0)
            {
                Status = Test2AnalysisStatus.Error;
            }
            else if (s_warnings.Count > 0)
            {
                Status = Test2AnalysisStatus.Warning;
            }
            else
            {
                Status = Test2AnalysisStatus.OK;
            }
        }

        /// <summary>
        /// Requires s_flow_doc to have been set by NewStatusDocument; Reset checks this before
        /// calling. The content and formatting are reset and refilled with only the error and
        /// warning summary.
        /// </summary>
        public static void RebuildFlowDoc()
        {
            FlowDocument doc = (FlowDocument)s_flow_doc;
            doc.Blocks.Clear();
            doc.FontFamily = new System.Windows.Media.FontFamily("Segoe UI");
            doc.FontSize = 12.0;
            doc.TextAlignment = TextAlignment.Left;
            PopulateFlowDocWithSummary(doc);
        }

        /// <summary>
        /// Writes errors, then warnings, each under a bold heading paragraph built here rather than
        /// through FlowDocUtils; an empty list produces no heading.
        /// </summary>
        public static void PopulateFlowDocWithSummary(FlowDocument doc)
        {
            var tl_utils = CommunicationUtils.PluginCommunications.TranslationUtils;
            if (s_errors.Count > 0)
            {
                var title = new System.Windows.Documents.Paragraph();
                title.Inlines.Add(new System.Windows.Documents.Bold(new Run(tl_utils.Translate("Errors"))));
                doc.Blocks.Add(title);

                PopulateFlowDocWithErrors(doc);
            }

            if (s_warnings.Count > 0)
            {
                var title = new System.Windows.Documents.Paragraph();
                title.Inlines.Add(new System.Windows.Documents.Bold(new Run(tl_utils.Translate("Warnings"))));
                doc.Blocks.Add(title);

                PopulateFlowDocWithWarnings(doc);
            }
        }

        /// <summary>
        /// Same order and skipping as PopulateFlowDocWithSummary, but headings go through
        /// FlowDocUtils.AddTitle, the helper the rest of the report also uses.
        /// </summary>
        public static void PopulateFlowDocWithErrorsAndWarnings(FlowDocument doc)
        {
            var tl_utils = CommunicationUtils.PluginCommunications.TranslationUtils;
            if (s_errors.Count > 0)
            {
                FlowDocUtils.AddTitle(doc, tl_utils.Translate("Errors"));
                PopulateFlowDocWithErrors(doc);
            }

            if (s_warnings.Count > 0)
            {
                FlowDocUtils.AddTitle(doc, tl_utils.Translate("Warnings"));
                PopulateFlowDocWithWarnings(doc);
            }
        }

        /// <summary>
        /// Writes each info entry as a title followed by a paragraph, in the order added; the
        /// stored text is used as it is.
        /// </summary>
        public static void PopulateFlowDocWithInfo(FlowDocument doc)
        {
            var translator = CommunicationUtils.PluginCommunications.TranslationUtils;
            foreach(var info in s_info)
            {
                FlowDocUtils.AddTitle(doc, info.Key);
                FlowDocUtils.AddParagraph(doc, info.Value);
            }
        }

        static void PopulateFlowDocWithErrors(FlowDocument doc)
        {
            PopulateFlowDocWithList(doc, s_errors);
        }

        static void PopulateFlowDocWithWarnings(FlowDocument doc)
        {
            PopulateFlowDocWithList(doc, s_warnings);
        }

        /// <summary>
        /// The list is added to the document before it is filled, so an empty item_list still
        /// leaves an empty numbered list; each string becomes one paragraph in its own item,
        /// numbered 1, 2, 3 in order.
        /// </summary>
        static void PopulateFlowDocWithList(FlowDocument doc, System.Collections.Generic.List<string> item_list)
        {
            var list = new List();
            list.MarkerStyle = TextMarkerStyle.Decimal;
            list.Padding = new Thickness(20, double.NaN, double.NaN, double.NaN);
            doc.Blocks.Add(list);

            foreach (var item in item_list)
            {
                var par = new System.Windows.Documents.Paragraph();
                par.Inlines.Add(new Run(item));

                var list_item = new ListItem(par);
                list.ListItems.Add(list_item);
            }
        }

        /// <summary>
        /// Chooses the title, introduction and source list for one of the three DNA tables, then
        /// writes them as a three-column table; the header texts are the same for all three.
        /// </summary>
        public static void PopulateFlowDocWithInfoTable(FlowDocument doc, DnaTableType table_type)
        {
            var tl_utils = CommunicationUtils.PluginCommunications.TranslationUtils;
            string title;
            string introduction;
            string[] headers;
            var widths = new System.Collections.Generic.List<double>() { 200, 150, -1 };
            System.Collections.Generic.List<System.Collections.Generic.List<string>> rows;

            switch (table_type)
            {
                case DnaTableType.Extracted:
                    {
                        title = tl_utils.Translate("Extracted MachineDNA");
                        introduction = tl_utils.Translate("The following MachineDNA parameters were determined by experimentation on the actual machine tool, and obtained by analysing the results file:");
                        headers = new string[] { tl_utils.Translate("MachineDNA parameter"), tl_utils.Translate("Parameter value"), tl_utils.Translate("Notes") };
                        // rows refers to the stored list itself, not a copy.
                        rows = s_extracted_dna;
                    }
                    break;
                case DnaTableType.Reported:
                    {
                        title = tl_utils.Translate("Reported DNA");
                        introduction = tl_utils.Translate("The machine tool controller reported the following MachineDNA parameters:");
                        headers = new string[] { tl_utils.Translate("MachineDNA parameter"), tl_utils.Translate("Parameter value"), tl_utils.Translate("Notes") };
                        rows = s_reported_dna;
                    }
                    break;
                case DnaTableType.Output:
                    {
                        title = tl_utils.Translate("MachineDNA that will be exported");
                        introduction = tl_utils.Translate("The following MachineDNA parameters will be output when the .mtd file is saved, and consist of the minimum values reported by the machine tool controller, or obtained by experimentation:");
                        headers = new string[] { tl_utils.Translate("MachineDNA parameter"), tl_utils.Translate("Parameter value"), tl_utils.Translate("Notes") };
                        rows = s_output_dna;
                    }
                    break;
                default: throw new System.Exception("Unknown table type enum");
            }
            FlowDocUtils.AddTitle(doc, title);
            FlowDocUtils.AddParagraph(doc, introduction);
            FlowDocUtils.AddTable(doc, new System.Collections.Generic.List<string>(headers), widths, rows, true);

        }

        /// <summary>
        /// Searches the warnings for one containing the given text, ignoring case. With invert
        /// false the test fails if none contains it; with invert true it fails if one does. E.g.
        /// 'LIMIT' matches 'A limit has already been processed...'. An empty string matches any
        /// stored warning.
        /// </summary>
        public static void CheckWarning(string warning, bool invert)
        {
            var warn_l2r = warning.ToLower();
            foreach (var str in s_warnings)
            {
                if (str.ToLower().Contains(warn_l2r))
                {
                    if (invert)
                    {
                        TestUtils.fail_test("The warning string '" + warning + "' was found.");
                    }

                    // Stops at the first match, so each call reaches fail_test at most once.
                    return;
                }
            }

            if (!invert)
            {
                TestUtils.fail_test("The warning string '" + warning + "' was not found.");
            }
        }

        /// <summary>
        /// Same search and invert rule as CheckWarning, applied to the errors.
        /// </summary>
        public static void CheckError(string error, bool invert)
        {
            var error_l2r = error.ToLower();
            foreach (var str in s_errors)
            {
                if (str.ToLower().Contains(error_l2r))
                {
                    if (invert)
                    {
                        TestUtils.fail_test("The error string '" + error + "' was  found.");
                    }

                    return;
                }
            }

            if (!invert)
            {
                TestUtils.fail_test("The error string '" + error + "' was not found.");
            }
        }

        /// <summary>
        /// Passes if some extracted row has param inside its first cell and value inside cell col,
        /// both compared case-insensitively as substrings; rows with no cell at col are skipped.
        /// E.g. param 'jerk', col 1, value '500' matches a row 'Max jerk', '5000', since '5000'
        /// contains '500'.
        /// </summary>
        public static void CheckExtractedValue(string param, int col, string value)
        {
            var param_l2r = param.ToLower();
            var value_l2r = value.ToLower();
            foreach (var row in s_extracted_dna)
            {
                if (row.Count > col)
                {
                    var param_compare = row[0].ToLower();
                    var value_compare = row[col].ToLower();
                    if (param_compare.Contains(param_l2r) && value_compare.Contains(value_l2r))
                    {
                        // Found the value in the correct row/col
                        return;
                    }
                }
            }

            // Param/Val combination NOT found..
            TestUtils.fail_test("The value '" + value + "' was not found in the row starting with '" + param + "'.");

        }

        // The document handed out by NewStatusDocument. Held as an object, so that the class's data
        // can be loaded where WPF cannot (the analysis under Mono).
        private static object s_flow_doc;
        /// <summary>
        /// These lists are created once and only cleared by Reset, never replaced, so references
        /// handed out, such as the rows passed to the info tables, stay current.
        /// </summary>
        private static System.Collections.Generic.List<string> s_warnings = new System.Collections.Generic.List<string>();
        private static System.Collections.Generic.List<string> s_errors = new System.Collections.Generic.List<string>();
        private static System.Collections.Generic.List<System.Collections.Generic.KeyValuePair<string, string>> s_info = new System.Collections.Generic.List<System.Collections.Generic.KeyValuePair<string, string>>();
        private static System.Collections.Generic.List<System.Collections.Generic.List<string>> s_extracted_dna = new System.Collections.Generic.List<System.Collections.Generic.List<string>>();
        private static System.Collections.Generic.List<System.Collections.Generic.List<string>> s_reported_dna = new System.Collections.Generic.List<System.Collections.Generic.List<string>>();
        private static System.Collections.Generic.List<System.Collections.Generic.List<string>> s_output_dna = new System.Collections.Generic.List<System.Collections.Generic.List<string>>();
    }

}
