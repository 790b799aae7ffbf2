/*
 * Connects an additive-manufacturing toolset to PowerMill as a COM-visible plugin. It reports its
 * identity and version, checks whether the host version is suitable, builds a ribbon tab, and
 * turns command strings from the host into actions. Each ribbon button carries a command name that
 * comes back through ProcessPluginCommand. There the first word picks a case and any further words
 * are its arguments. Most cases do one of three things: raise a modeless window over the host's
 * parent window, set a value on one of the view models those windows share, or call through
 * _powerMILLFactory.PowerMILLFunctions. The factories are disposed in shutdown_framework before
 * the base framework shuts down, and user-facing text goes through the host's Translate call when
 * the factory exists.
 */
using System;
using System.IO;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Interop;
using PowerMILL;
using Veltelio.Plugins.Framework;
using AdditivePlugin.View;
using System.Windows.Forms;
using AdditivePlugin.ViewModels;

namespace AdditivePlugin
{
    [Guid("9F16420E-987D-4368-B427-4386F9951546")]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class AdditivePlugin : PluginFrameworkWithoutPanes, IPowerMILLPluginVersionable, IPowerMILLPluginRibbonTab, IPowerMILLPluginLicensable
    {
        public static int VersionMajor
        {
            get
            {
                return typeof(AdditivePlugin).Assembly.GetName().Version.Major;
            }
        }
        public static int VersionMinor
        {
            get
            {
                return typeof(AdditivePlugin).Assembly.GetName().Version.Minor;
            }
        }
        public static int VersionRevision
        {
            get
            {
                return typeof(AdditivePlugin).Assembly.GetName().Version.Build;
            }
        }

        /// <summary>
        /// Accepts any host whose major number is above 2019, or equal to 2019 with a minor of at
        /// least 2; Issue and Codebase are not consulted. For example, 2019.1 fails, 2019.2 passes
        /// and 2020.0 passes whatever its minor. The message is set on both outcomes, so the caller
        /// can show it when the result is false.
        /// </summary>
        public bool PowerMILLVersionSuitable(int Major, int Minor, int Issue, int Codebase, out string pMessage)
        {
            int reqMajor = 2019;
            int reqMinor = 2;
            // Untranslated fallback, so the out parameter is assigned even when no factory exists
            // yet.
            pMessage = string.Format("Plugin designed to work with PowerMill {0}.{1} or newer", reqMajor, reqMinor);
            if (_powerMILLFactory != null)
            {
                // Translate receives the format string with its placeholders, so the translation
                // keeps {0}.{1} and the numbers are inserted afterwards.
                pMessage = string.Format(_powerMILLFactory.PowerMILLServices.PluginServices.Translate("Plugin designed to work with PowerMill {0}.{1} or newer"), reqMajor, reqMinor);
            }
            // Major is compared first, so a larger major passes without looking at the minor at
            // all.
            if ((Major > reqMajor) || ((Major == reqMajor) && (Minor >= reqMinor)))
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        public AdditivePlugin() : base() { }
        ~AdditivePlugin() { }


        
        /// <summary>
        /// Gives the simple name only, without version or culture, taken from the assembly that is
        /// running.
        /// </summary>
        public override string PluginAssemblyName
        {
            get
            {
                return Assembly.GetExecutingAssembly().GetName().Name;
            }
        }

        public override string PluginDescription
        {
            get
            {
                // The English text doubles as the lookup key passed to Translate, and it is
                // returned unchanged when no factory is available.
                string pluginDescription = "Utility for generating additive toolpaths using directed energy deposition on CNC machines and robots.";
                if (_powerMILLFactory != null)
                {
                    pluginDescription = _powerMILLFactory.PowerMILLServices.PluginServices.Translate(pluginDescription);
                }
                return pluginDescription;
            }
        }
        /// <summary>
        /// Reports that the plugin has options; DisplayOptionsForm is the override that opens them.
        /// </summary>
        public override bool PluginHasOptions
        {
            get
            {
                return true;
            }
        }
        public override string PluginAuthor
        {
            get
            {
                return "Autodesk, Inc.";
            }
        }
        public override Guid PluginGuid
        {
            get
            {
                // Same value as the class's Guid attribute; DefineTranslatedRibbon keys every
                // ribbon entry with its string form.
                return new Guid("9F16420E-987D-4368-B427-4386F9951546");
            }
        }
        public override string PluginIconPath
        {
            get
            {
                // A relative path with forward slashes, unlike the absolute backslash paths built
                // for the ribbon icons in DefineTranslatedRibbon.
                return "Resources/Images/plugin_icon.png";
            }
        }
        public override string PluginName
        {
            get
            {
                // Same translate-if-possible pattern as PluginDescription.
                string pluginName = "PowerMill Additive";
                if (_powerMILLFactory != null)
                {
                    pluginName = _powerMILLFactory.PowerMILLServices.PluginServices.Translate(pluginName);
                }
                return pluginName;
            }
        }
        public override Version PluginVersion
        {
            get
            {
                return new Version(VersionMajor, VersionMinor, VersionRevision);
            }
        }
        public override Version PowerMILLVersion
        {
            get
            {
                // A fixed value; PowerMILLVersionSuitable makes its own check against 2019.2 and
                // does not use this property.
                return new Version(21, 0, 0);
            }
        }
        /// <summary>
        /// Splitting on spaces with empty entries removed collapses runs of spaces, so "SetLevel
        /// Top   Face" yields three words. Command names are matched case-sensitively against the
        /// labels below, which is why "docalculation" and "postcalculation" must arrive in lower
        /// case. Nothing runs after the switch, so each case's break and the default's return both
        /// end the call.
        /// </summary>
        public override void ProcessPluginCommand(string CommandString)
        {
            //split arguments
            string[] commands = CommandString.Trim().Split(new char[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
            //first word is always command name
            switch (commands[0].Trim())
            {
                #region AdditiveStrategyWindow commands
                //Raise Additive Window
                case "RaiseAdditiveWindow":
                    // A window that is still visible is brought to the front instead of opening a
                    // second copy. Once it is closed, IsVisible is false and a new window is built
                    // around the same _additiveStrategyWindowViewModel, so values set by
                    // SetStepover and the other Set commands carry over to the reopened window.
                    if ((_additiveStrategyWindow != null) && _additiveStrategyWindow.IsVisible)
                    {
                        _additiveStrategyWindow.Activate();
                    }
                    else
                    {
                        _additiveStrategyWindow = new AdditiveStrategyWindow(_powerMILLFactory.PowerMILLServices.ParentWindow, _additiveStrategyWindowViewModel);
                        _additiveStrategyWindow.Show();

                    }
                    break;
                
                case "SetStepover":
                    // A missing argument and text that fails to parse show the same message, so
                    // the user sees one wording for either mistake.
                    if (commands.Length > 1)
                    {
                        // Only the second word is read. TryParse uses the current culture and
                        // ToString writes the value back in that culture, so "0.50" is stored as
                        // "0.5" where '.' is the decimal separator.
                        if (Double.TryParse(commands[1], out double stepover))
                        {
                            // The view model holds the parameter as text, so the parsed number is
                            // formatted back into a string before it is assigned.
                            _additiveStrategyWindowViewModel.StepoverPar = stepover.ToString();
                        }
                        else
                        {
                            MessageBox.Show(Services.Translate("Please specify a valid Stepover value"),
                                 Services.Translate("Stepover not specified or invalid"),
                                 MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        }
                    }
                    else
                    {
                        MessageBox.Show(Services.Translate("Please specify a valid Stepover value"),
                             Services.Translate("Stepover not specified or invalid"),
                             MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    }
                    break;
                // Follows the same parse-then-store pattern as SetStepover, writing
                // LayerHeightPar; any words after the second are ignored.
                case "SetDefaultLayerThickness":
                    if (commands.Length > 1)
                    {
                        if (Double.TryParse(commands[1], out double layerThickness))
                        {
                            _additiveStrategyWindowViewModel.LayerHeightPar = layerThickness.ToString();
                        }
                        else
                        {
                            MessageBox.Show(Services.Translate("Please specify a valid Default layer thickness value"),
                                 Services.Translate("Default layer thickness not specified or invalid"),
                                 MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        }
                    }
                    else
                    {
                        MessageBox.Show(Services.Translate("Please specify a valid Default layer thickness value"),
                             Services.Translate("Default layer thickness not specified or invalid"),
                             MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    }
                    break;
                // Same pattern again, this time writing LayerTolerancePar.
                case "SetLayerSlicingTolerance":
                    if (commands.Length > 1)
                    {
                        if (Double.TryParse(commands[1], out double layerTolerance))
                        {
                            _additiveStrategyWindowViewModel.LayerTolerancePar = layerTolerance.ToString();
                        }
                        else
                        {
                            MessageBox.Show(Services.Translate("Please specify a valid Layer slicing tolerance value"),
                                 Services.Translate("Layer slicing tolerance not specified or invalid"),
                                 MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        }
                    }
                    else
                    {
                        MessageBox.Show(Services.Translate("Please specify a valid Layer slicing tolerance value"),
                             Services.Translate("Layer slicing tolerance not specified or invalid"),
                             MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    }
                    break;
                case "SetBuildstyle":
                    if (commands.Length > 1)
                    {
                        string selectedBuildstyle = "";
                        // Buildstyle names may contain spaces, so every word after the command is
                        // rejoined with single spaces and the trailing space is trimmed;
                        // "SetBuildstyle Fine  Infill" asks for "Fine Infill".
                        for (int i = 1; i < commands.Length; i++)
                        {
                            selectedBuildstyle += commands[i] + " ";
                        }
                        // The view model decides whether the name is accepted. Only a false result
                        // needs handling, so the true branch is empty.
                        if (_additiveStrategyWindowViewModel.TrySetSelectedBuildstyle(selectedBuildstyle.Trim()))
                        {
                        }
                        else
                        {
                            MessageBox.Show(Services.Translate("Invalid Buildstyle"),
                                 Services.Translate("Buildstyle invalid"),
                                 MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        }
                    }
                    else
                    {
                        MessageBox.Show(Services.Translate("Please specify a valid Buildstyle name"),
                             Services.Translate("Buildstyle not specified or invalid"),
                             MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    }
                    break;

                // Rebuilds the level name from the remaining words in the same way SetBuildstyle
                // does, then lets TrySetSelectedLevel accept or reject it.
                case "SetLevel":
                    if (commands.Length > 1)
                    {
                        string selectedLevel = "";
                        for (int i = 1; i < commands.Length; i++)
                        {
                            selectedLevel += commands[i] + " ";
                        }
                        if (_additiveStrategyWindowViewModel.TrySetSelectedLevel(selectedLevel.Trim()))
                        {
                        }
                        else
                        {
                            MessageBox.Show(Services.Translate("Invalid Level"),
                                 Services.Translate("Level invalid"),
                                 MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        }
                    }
                    else
                    {
                        MessageBox.Show(Services.Translate("Please specify a valid Level name"),
                             Services.Translate("Level not specified or invalid"),
                             MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    }
                    break;
                // Calls PreCalculate on the strategy view model; the docalculation and
                // postcalculation cases below call its DoCalculation and PostCalculation.
                case "CalculateToolpath":
                    _additiveStrategyWindowViewModel.PreCalculate();
                    break;
                //Close Additive Window
                case "CloseAdditiveWindow":
                    // Closing goes through the view model rather than the window field, so this
                    // case does not dereference _additiveStrategyWindow.
                    _additiveStrategyWindowViewModel.Close();
                    break;
                #endregion

                #region Main commands
                //Load Surface Coating Template
                case "LoadSurfaceCoatingTemplate":
                    // The template path comes from the options view model. When it is empty, the
                    // button does nothing and shows no message.
                    if (!String.IsNullOrEmpty(_additiveOptionsWindowViewModel.SurfaceCoatingTemplateFile))
                    {
                        _powerMILLFactory.PowerMILLFunctions.CreatePowerMillToolpathFromTemplate(_additiveOptionsWindowViewModel.SurfaceCoatingTemplateFile);
                    }
                    break;
                //Load Feature Construction Template
                case "LoadFeatureConstructionTemplate":
                    if (!String.IsNullOrEmpty(_additiveOptionsWindowViewModel.FeatureConstructionTemplateFile))
                    {
                        _powerMILLFactory.PowerMILLFunctions.CreatePowerMillToolpathFromTemplate(_additiveOptionsWindowViewModel.FeatureConstructionTemplateFile);
                    }
                    break;

                #endregion

                #region AdditiveSimulationWindow commands
                //Raise Additive Sim Window
                case "RaiseAdditiveSimWindow":
                    // Uses the same raise-or-reuse rule as the strategy window; this window also
                    // receives the host's plugin services.
                    if ((_additiveSimulationWindow != null) && _additiveSimulationWindow.IsVisible)
                    {
                        _additiveSimulationWindow.Activate();
                    }
                    else
                    {
                        _additiveSimulationWindow = new AdditiveSimulationWindow(_powerMILLFactory.PowerMILLServices.ParentWindow, _additiveSimulationWindowViewModel, _powerMILLFactory.PowerMILLServices.PluginServices);
                        _additiveSimulationWindow.Show();
                    }
                    break;
                //Close Additive Sim Window
                case "CloseAdditiveSimWindow":
                    // As with CloseAdditiveWindow, the close request is sent to the view model,
                    // not to the window object.
                    _additiveSimulationWindowViewModel.Close();
                    break;
                #endregion

                // From here to EditLayering, each case forwards straight to PowerMILLFunctions
                // with no arguments and no checks of its own.
                case "Help":
                    _powerMILLFactory.PowerMILLFunctions.ShowHelp();
                    break;
                case "EditPointParameterMethods":
                    _powerMILLFactory.PowerMILLFunctions.ShowPointParameterWindow();
                    break;
                case "LayerSplitterWindow":
                    _powerMILLFactory.PowerMILLFunctions.SplitLayers();
                    break;
                case "LayerCombinerWindow":
                    _powerMILLFactory.PowerMILLFunctions.CombineLayers();
                    break;
                case "ViewLayers":
                    _powerMILLFactory.PowerMILLFunctions.ViewLayers();
                    break;
                case "ImportNetfabb":
                    _powerMILLFactory.PowerMILLFunctions.ImportNetfabb();
                    break;
                case "ConvertToAdditive":
                    _powerMILLFactory.PowerMILLFunctions.ConvertToAdditive();
                    break;
                case "CurveEditor":
                    _powerMILLFactory.PowerMILLFunctions.LaunchCurveEditor();
                    break;
                case "MedialAxis":
                    _powerMILLFactory.PowerMILLFunctions.LaunchMedialAxis();
                    break;
                case "EditLayering":
                    _powerMILLFactory.PowerMILLFunctions.EditLayering();
                    break;

                #region SimulationExportWindow commands
                //Raise Simulation Export Window
                case "RaiseExportWindow":
                    // Same raise-or-reuse rule, built around _simulationExportViewModel, which the
                    // SetOutputFilename, SetDepositionProcess, ExportToNetfabbSim and
                    // CloseExportWindow cases also act on.
                    if ((_simulationExportWindow != null) && _simulationExportWindow.IsVisible)
                    {
                        _simulationExportWindow.Activate();
                    }
                    else
                    {
                        _simulationExportWindow = new SimulationExportWindow(_powerMILLFactory.PowerMILLServices.ParentWindow, _simulationExportViewModel, _powerMILLFactory.PowerMILLServices.PluginServices);
                        _simulationExportWindow.Show();
                    }
                    break;

                case "SetOutputFilename":
                    // Only the second word becomes the output file, and later words are dropped;
                    // the whitespace test also runs when an argument is present.
                    if (commands.Length > 1 && !string.IsNullOrWhiteSpace(commands[1]))
                    {
                        _simulationExportViewModel.OutputFile = commands[1];                        
                    }
                    else
                    {
                        MessageBox.Show(Services.Translate("Please specify an Output filename"),
                             Services.Translate("Simulation export filename not specified"),
                             MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    }
                    break;
                case "SetDepositionProcess":
                    if (commands.Length > 1)
                    {
                        // Only commands[1] is passed, so the deposition process is given as a
                        // single word; the view model returns false for a name it does not accept.
                        if (!_simulationExportViewModel.TrySetDepositionProcess(commands[1]))
                        {
                            MessageBox.Show(Services.Translate("Invalid Deposition process"),
                                 Services.Translate("Deposition process invalid"),
                                 MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        }
                    }
                    else
                    {
                        MessageBox.Show(Services.Translate("Please specify a Deposition process"),
                             Services.Translate("Deposition process not specified"),
                             MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    }
                    break;
                case "ExportToNetfabbSim":
                    // Runs the export through the simulation export view model, so it works
                    // without the export window being open.
                    _simulationExportViewModel.Export();
                    break;
                case "CloseExportWindow":
                    _simulationExportViewModel.Close();
                    break;
                #endregion
                // Like the earlier forwarding cases, these two call PowerMILLFunctions directly.
                case "ReverseLayers":
                    _powerMILLFactory.PowerMILLFunctions.ReverseLayers();
                    break;
                case "PlanarSection":
                    _powerMILLFactory.PowerMILLFunctions.PlanarSection();
                    break;

                case "ShowAllControls":
                    // Acts on the AllParameters element of the strategy window object last created
                    // by RaiseAdditiveWindow, not on the view model.
                    _additiveStrategyWindow.AllParameters.Visibility = System.Windows.Visibility.Visible;
                    break;
                case "HideAllControls":
                    _additiveStrategyWindow.AllParameters.Visibility = System.Windows.Visibility.Collapsed;
                    break;
                // Quote characters are stripped from both ends of each word, so a quoted argument
                // split at its spaces, such as "a b" in quotes followed by 'c', comes back as "a b
                // c"; quotes inside a word stay. With no arguments this case does nothing.
                case "docalculation":
                    if (commands.Length > 1)
                    {
                        string calcParams = "";
                        char[] charsToTrim = { '\"', '\'' };
                        for (int i = 1; i < commands.Length; i++)
                        {
                            calcParams += commands[i].Trim(charsToTrim);
                            calcParams += " ";
                        }
                        // The joined text is trimmed of its trailing space before DoCalculation
                        // receives it.
                        _additiveStrategyWindowViewModel.DoCalculation(calcParams.Trim());
                    }
                    break;
                case "postcalculation":
                    _additiveStrategyWindowViewModel.PostCalculation();
                    break;
                default:
                    // Shows the trimmed first word inside the translated format string, so the
                    // user sees exactly which command name failed to match.
                    MessageBox.Show(string.Format(Services.Translate("Command \"{0}\" not recognised"),
                         commands[0].Trim()),
                         Services.Translate("Command not recognised"),
                         MessageBoxButtons.OK,
                         MessageBoxIcon.Asterisk);
                    return;
            }
        }
        
        /// <summary>
        /// Applies the same reuse rule as the other windows. A visible options window is activated;
        /// otherwise a new one is built around _additiveOptionsWindowViewModel, the view model that
        /// also supplies the template paths used by the Load...Template commands.
        /// </summary>
        public override void DisplayOptionsForm()
        {
            if ((_additiveOptionsWindow != null) && _additiveOptionsWindow.IsVisible)
            {
                _additiveOptionsWindow.Activate();
            }
            else
            {
                _additiveOptionsWindow = new AdditiveOptionsWindow(_powerMILLFactory.PowerMILLServices.ParentWindow, _additiveOptionsWindowViewModel, _powerMILLFactory.PowerMILLServices.PluginServices);
                _additiveOptionsWindow.Show();
            }
        }

        public override void shutdown_framework()
        {
            // Both factories are disposed before base.shutdown_framework runs, in this order.
            _powerMILLFactory.Dispose();
            _pathGenerationFactory.Dispose();
            base.shutdown_framework();
        }


        //IPowerMILLPluginRibbonTab
        public void DefineTranslatedRibbon()
        {
            // Icons are looked up on disk in Resources\Images under the folder that holds the
            // plugin assembly.
            string executingDirectory = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
            string imageDirectory = executingDirectory + "\\Resources\\Images\\";
            // Every ribbon call below is keyed by this string, the form of PluginGuid.
            string pluginGuid = PluginGuid.ToString();
            PluginServices ps = _powerMILLFactory.PowerMILLServices.PluginServices;

            // Entries nest. Each StartRibbonEntry opens a category, panel or button, the
            // SetRibbonEntryResource calls that follow configure it, and EndRibbonEntry closes it.
            // The category opened here stays open until the final EndRibbonEntry, and each panel
            // stays open until its own End, so moving or dropping an End call would attach later
            // buttons to the wrong parent.
            ps.StartRibbonEntry(pluginGuid, "uiCATEGORY", "Additive");
            ps.SetRibbonEntryResource(pluginGuid, "uiLABELSTRING", ps.Translate("Additive"));
            //Create Toolpaths panel
            ps.StartRibbonEntry(pluginGuid, "uiPANEL", ps.Translate("Create Toolpaths"));
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("Netfabb Strategies"));
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", imageDirectory + "Netfabb_Buildstyle.ico");
            // uiCOMMAND values are the command strings sent back to ProcessPluginCommand, so each
            // must match one of its case labels exactly.
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "RaiseAdditiveWindow");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("Netfabb Strategies"));
            // Status-bar text is translated when the ribbon is defined, so it follows the host's
            // language at that moment.
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP", ps.Translate("Use a Netfabb strategy to create a 2.5D part."));
            ps.EndRibbonEntry();
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("Surface Coating"));
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", imageDirectory + "Surface_Coating.ico");
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "LoadSurfaceCoatingTemplate");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("Surface Coating"));
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP", ps.Translate("Use a Surface Coating strategy to deposit single or multiple layers on a specified region of a base surface, which may be non-planar."));
            ps.EndRibbonEntry();
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("Feature Construction"));
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", imageDirectory + "FeatureConstruction.ico");
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "LoadFeatureConstructionTemplate");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("Feature Construction"));
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP", ps.Translate("Use a Feature Construction strategy to build features on a base surface, which may be non-planar."));
            ps.EndRibbonEntry();
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("Convert to Additive"));
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", imageDirectory + "Convert_to_additive.ico");
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "ConvertToAdditive");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("Convert to Additive"));
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP", ps.Translate("Add the meta-data necessary to enable a subtractive toolpath to be used for additive operations."));
            ps.EndRibbonEntry();
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("Import Netfabb Toolpath"));
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", imageDirectory + "Import_NF_toolpath.ico");
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "ImportNetfabb");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("Import Netfabb Toolpath"));
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP", ps.Translate("Import a toolpath produced by Netfabb as a Feature Construction toolpath."));
            ps.EndRibbonEntry();
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("Curve Editor"));
            // This bitmap is given as a plain name rather than a file joined to imageDirectory.
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", "CEPATTERNU");
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "CurveEditor");
            // Asks for small images for this button, as is also done for Planar Section and Medial
            // Axis.
            ps.SetRibbonEntryResource(pluginGuid, "uiRIBALWAYSSMALLIMAGES", "True");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("Curve editor"));
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP", ps.Translate("Open the Curve Editor for the active pattern."));
            ps.EndRibbonEntry();
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("Planar Section"));
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", imageDirectory + "PlanarSection.ico");
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "PlanarSection");
            ps.SetRibbonEntryResource(pluginGuid, "uiRIBALWAYSSMALLIMAGES", "True");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("Planar Section"));
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP", ps.Translate("Create a pattern that contains curves from the intersection of a 2D plane with the surfaces of a model."));
            ps.EndRibbonEntry();
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("Medial Axis"));
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", imageDirectory + "MedialAxis.ico");
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "MedialAxis");
            ps.SetRibbonEntryResource(pluginGuid, "uiRIBALWAYSSMALLIMAGES", "True");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("Medial Axis"));
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP", ps.Translate("Calculate the medial axis of each closed segment within the active pattern."));
            ps.EndRibbonEntry();

            // Closes the Create Toolpaths panel after its seven buttons.
            ps.EndRibbonEntry();

            //Editing panel
            ps.StartRibbonEntry(pluginGuid, "uiPANEL", ps.Translate("Editing"));
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("Reverse Layers"));
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", imageDirectory + "Reverse_Layers.ico");
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "ReverseLayers");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("Reverse Layers"));
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP",
                ps.Translate("Reverse the direction of segments depending on the layers in which they are in."));
            ps.EndRibbonEntry();
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("Layer Indices"));
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", imageDirectory + "Edit_Layering.ico");
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "EditLayering");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("Layer Indices"));
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP", ps.Translate("Change the layering indices assigned to the segments within an additive toolpath."));
            ps.EndRibbonEntry();
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("Split Layers"));
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", imageDirectory + "Edit-Split_by_layer.ico");
            // The Split and Combine buttons send LayerSplitterWindow and LayerCombinerWindow,
            // which reach SplitLayers and CombineLayers.
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "LayerSplitterWindow");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("Split Layers"));
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP", ps.Translate("Split selected toolpaths into their constituent layer-bands."));
            ps.EndRibbonEntry();
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("Combine Layers"));
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", imageDirectory + "Edit-Merge_by_layer.ico");
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "LayerCombinerWindow");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("Combine Layers"));
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP", ps.Translate("Combine selected toolpaths into a single multi-layer toolpath"));
            ps.EndRibbonEntry();
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("Process Parameters"));
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", imageDirectory + "Edit_Process_Parameters.ico");
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "EditPointParameterMethods");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("Process Parameters"));
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP", ps.Translate("View and edit the process parameters within the active toolpath."));
            ps.EndRibbonEntry();

            // Closes the Editing panel.
            ps.EndRibbonEntry();

            //Visualisation panel
            ps.StartRibbonEntry(pluginGuid, "uiPANEL", ps.Translate("Visualisation"));
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("View Layers"));
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", imageDirectory + "View_by_layer.ico");
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "ViewLayers");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("View Layers"));
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP", ps.Translate("View the active toolpath layer by layer."));
            ps.EndRibbonEntry();
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("View Deposition"));
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", imageDirectory + "View_Deposition.ico");
            // The View Deposition button opens the simulation window through
            // RaiseAdditiveSimWindow.
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "RaiseAdditiveSimWindow");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("View Deposition"));
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP", ps.Translate("An Additive ViewMill animation of deposition along the specified toolpaths."));
            ps.EndRibbonEntry();
            // Closes the Visualisation panel after its two buttons.
            ps.EndRibbonEntry();

            //Export panel
            ps.StartRibbonEntry(pluginGuid, "uiPANEL", ps.Translate("Export"));
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("Netfabb Simulation"));
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", imageDirectory + "Export_for_NF_Sim.ico");
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "RaiseExportWindow");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("Nefabb Simulation"));
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP", ps.Translate("Export the active toolpath so that it can be simulated within Netfabb Simulation."));
            ps.EndRibbonEntry();
            // Closes the Export panel.
            ps.EndRibbonEntry();

            //Help panel
            ps.StartRibbonEntry(pluginGuid, "uiPANEL", ps.Translate("Help"));
            ps.StartRibbonEntry(pluginGuid, "uiICONBUTTON", ps.Translate("Help"));
            ps.SetRibbonEntryResource(pluginGuid, "uiBITMAP", imageDirectory + "Help_NF.ico");
            ps.SetRibbonEntryResource(pluginGuid, "uiCOMMAND", "Help");
            ps.SetRibbonEntryResource(pluginGuid, "uiDYNAMICHELP", ps.Translate("Help"));
            ps.SetRibbonEntryResource(pluginGuid, "uiSTATUSBARHELP", ps.Translate("Help on how to use PowerMill Additive."));
            ps.EndRibbonEntry();
            ps.EndRibbonEntry(); // End Help

            // This last End matches the uiCATEGORY start, so every panel above belongs to the one
            // Additive tab.
            ps.EndRibbonEntry(); // End category

        }

        /// <summary>
        /// Answers the IPowerMILLPluginLicensable query with an empty string and computes nothing
        /// else.
        /// </summary>
        public string RequiredLicenses()
        {
            return "";
        }
    }
}
