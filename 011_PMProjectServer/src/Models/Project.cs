/*
 * Drives an external application through PMAutomation to open, process, validate and save the
 * project directory held in Path. Open attaches to an existing instance, loads the project and
 * runs a plugin initialise command, and it reports failures in message boxes. Process attaches,
 * hides the application and turns dialogs off, then loads the project. It either runs a given
 * macro or recalculates every toolpath, then initialises the project, validates it as the
 * _ValidationType setting selects, and saves and quits. Validation failures save and quit before
 * throwing a ProcessingException.
 */
using Veltelio.FileSystem;
using Veltelio.ProductInterface.Automation;
using Veltelio.ProductInterface.PowerMILL;
using PMProjectServer.Exceptions;
using PMProjectServer.Localisation;
using PMProjectServer.Utils;
using PMProjectServer.ViewModels;
using System;
using System.Runtime.InteropServices;
using System.Windows;

namespace PMProjectServer.Models
{
    public class Project
    {
        public string Path { get; private set; }
        public Project(string path)
        {
            Path = path;
        }

        public void Open()
        {
            PMAutomation? powerMILL = null;
            try
            {
                // Any exception from the registry version lookup or from the connection ends Open
                // after a translated error message, so nothing gets loaded.
                Version? appVersion = PowerMILLVersion.ApplicationVersion();
                powerMILL = new PMAutomation(InstanceReuse.UseExistingInstance, appVersion);
            }
            catch (Exception)
            {
                MessageBox.Show(tr("Error connecting to PowerMILL"), tr("Error"), MessageBoxButton.OK, MessageBoxImage.Error);
                return;
            }

            try
            {
                // A load failure is also reported and ends Open, so the plugin command runs only
                // on a loaded project.
                powerMILL.LoadProject(new Directory(Path));
            }
            catch (Exception)
            {
                MessageBox.Show(tr("Error loading PowerMILL project"), tr("Error"), MessageBoxButton.OK, MessageBoxImage.Error);
                return;
            }

            // Initialise Plugins
            if (powerMILL != null)
                Execute(powerMILL, "PLUGIN INITIALISE");
        }

        private string tr(string message) => TranslationManager.Instance().Translate(message);

        /// <summary>
        /// Process catches no errors itself. Failures reach the caller as ProcessingException from
        /// the helpers or as whatever PMAutomation throws. A null or whitespace macro selects the
        /// toolpath recalculation branch.
        /// </summary>
        public void Process(string macro)
        {
            var version = PowerMILLVersion.ApplicationVersion();
            PMAutomation powerMILL = new PMAutomation(InstanceReuse.UseExistingInstance, version);
            powerMILL.IsVisible = false;
            powerMILL.DialogsOff();

            // Open current project
            powerMILL.LoadProject(new Directory(Path));

            // Perform the requested macro or toolpath thicknesses calculation.
            if (!string.IsNullOrWhiteSpace(macro))
            {
                Execute(powerMILL, "MACRO \"" + macro + "\"");
            }
            else
            {
                // Update the thickness of each toolpath and recalculate it
                foreach (var toolpath in powerMILL.ActiveProject.Toolpaths)
                {
                    // For each toolpath in turn, the three EDIT commands run right after it is
                    // activated. A COM failure on any command stops the loop with a
                    // ProcessingException.
                    Execute(powerMILL, "ACTIVATE TOOLPATH \"" + toolpath.Name + "\"");
                    Execute(powerMILL, "EDIT TOOLPATH THICKNESS LIST UPDATE\r 7 NEW");
                    Execute(powerMILL, "EDIT TOOLPATH ; THICKNESS SELECT");
                    Execute(powerMILL, "EDIT TOOLPATH ; CALCULATE");
                }
            }

            // Initalise Project
            powerMILL.ActiveProject.Initialise();

            // Validate project
            switch (Properties.Settings.Default._ValidationType)
            {
                // Any setting value other than DEFAULT or MACRO skips validation and goes straight
                // to saving.
                case "DEFAULT":
                    Validate(powerMILL);
                    break;
                case "MACRO":
                    string validationMacro = Properties.Settings.Default.ValidationMacro;
                    Validate(powerMILL, validationMacro);
                    break;
            }

            // Save and close PowerMILL
            SaveAndQuit(powerMILL);
        }


        /**
         * private void Validate(PMAutomation powerMILL)
         *
         * Validates the current processed project. Ensures that all toolpaths have been calcaluted.
         * Runs necessary tool gouge and collision checking. If any check fails, validation stops and
         * throws an exception indicating the failure.
         *
         * @PRE   powerMILL != null
         *
         * @PARAM powerMILL the automation interface to run validation with
         */
        private void Validate(PMAutomation powerMILL)
        {
            // Ensure that there are actually toolpaths in the solution
            if (powerMILL.ActiveProject.Toolpaths.Count == 0)
            {
                // Unlike the per-toolpath failures below, this throw happens without saving or
                // quitting.
                throw new ProcessingException(tr("No toolpaths to calculate"));
            }

            // Validate Toolpaths - Ensure they have all been calculated and have no collisions
            foreach (PMToolpath toolpath in powerMILL.ActiveProject.Toolpaths)
            {
                bool calculated = toolpath.IsCalculated;
                bool toolGouges = toolpath.DetectToolGouges() == true;
                bool holderCollisions = toolpath.DetectHolderCollisions() == true;

                // All three values are computed before this test, so both detections run on every
                // toolpath, even one that is not calculated.
                if (!calculated | toolGouges | holderCollisions)
                {
                    // Saves and quits before throwing. When a toolpath fails several checks, only
                    // the first one in the order calculated, gouges, collisions is reported. For
                    // example, an uncalculated toolpath with gouges throws "Toolpath not
                    // calculated".
                    SaveAndQuit(powerMILL);

                    if (!calculated)
                    {
                        throw new ProcessingException(tr("Toolpath not calculated"));
                    }

                    if (toolGouges)
                    {
                        throw new ProcessingException(tr("Tool gouges detected"));
                    }

                    if (holderCollisions)
                    {
                        throw new ProcessingException(tr("Holder collisions detected"));
                    }
                }
            }
        }

        /// <summary>
        /// Runs the configured validation macro, then reads two project values and checks the
        /// calculation value first. A printed value of exactly "0" fails that check. A null reply,
        /// or any other text such as "1", passes.
        /// </summary>
        private void Validate(PMAutomation powerMILL, string macro)
        {
            // Perform validation checks
            Execute(powerMILL, "MACRO \"" + macro + "\"");

            // Calculation and Safety check
            object? resultCalcCheck = ExecuteEx(powerMILL, "PRINT $project.CalcCheck");
            if (resultCalcCheck != null && resultCalcCheck.ToString() == "0")
            {
                SaveAndQuit(powerMILL);
                throw new ProcessingException("Failed calculation check");
            }

            object? resultSafetyCheck = ExecuteEx(powerMILL, "PRINT $project.SafeCheck");
            if (resultSafetyCheck != null && resultSafetyCheck.ToString() == "0")
            {
                SaveAndQuit(powerMILL);
                throw new ProcessingException(tr("Failed safety check"));
            }
        }

        /// <summary>
        /// Turns a COMException into a ProcessingException whose message ends with the command in
        /// angle brackets, for example "&lt;PLUGIN INITIALISE&gt;". Other exception types pass
        /// through unchanged.
        /// </summary>
        private void Execute(PMAutomation powerMILL, string command)
        {
            try
            {
                powerMILL.Execute(command);
            }
            catch (COMException)
            {
                throw new ProcessingException(tr("Error from PowerMILL: Failed to execute command") + " <" + command + ">");
            }
        }

        private object ExecuteEx(PMAutomation powerMILL, string command)
        {
            try
            {
                return powerMILL.ExecuteEx(command);
            }
            catch (COMException)
            {
                throw new ProcessingException(tr("Error from PowerMILL: Failed to execute command") + " <" + command + ">");
            }
        }

        /// <summary>
        /// Save runs before Quit. A failed save throws before Quit is tried, so the instance stays
        /// running.
        /// </summary>
        private void SaveAndQuit(PMAutomation powerMILL)
        {
            try
            {
                powerMILL.ActiveProject.Save();
            }
            catch (COMException)
            {
                throw new ProcessingException(tr("Error from PowerMILL: Error during project save"));
            }

            try
            {
                powerMILL.Quit();
            }
            catch (COMException)
            {
                throw new ProcessingException(tr("Error from PowerMILL: Error during PowerMILL quit"));
            }
        }
    }
}
