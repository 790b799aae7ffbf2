/*
 * Sets up a per-user, editable copy of the additive templates and exposes their paths to a bound
 * window. On construction it copies default files from a read-only location into an editable
 * location when folders are missing, then resolves four template paths in order of priority: a
 * saved config file (two of the paths only), files of the default names already in the editable
 * location, and finally fresh copies of the defaults. Two browse commands let the user pick a
 * different surface coating or feature construction template and save both choices back to the
 * config file. A close command raises an event for subscribers.
 */
namespace AdditivePlugin.ViewModel
{
    using global::AdditivePlugin.ViewModel.Command;
    using Microsoft.Win32;
    using PowerMILLInterface.Utilities;
    using System;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.IO;
    using System.Runtime.CompilerServices;
    using System.Windows;
    using System.Windows.Input;



    public class AdditiveOptionsWindowViewModel : INotifyPropertyChanged
    {


        /// <summary>
        /// Path of config.txt in the editable location: line one holds the surface coating template
        /// path and line two the feature construction path. It is read in the constructor and
        /// rewritten by both browse commands in that same order.
        /// </summary>
        private readonly string _configFile;
        private string _surfaceCoatingTemplateFile;
        private string _featureConstructionTemplateFile;
        private string _powderProcessFile;
        private string _WAAMProcessFile;

        /// <summary>
        /// The four default file names are matched against file names only, not full paths;
        /// services is only passed through to folderCreator.
        /// </summary>
        public AdditiveOptionsWindowViewModel(IFolderCreator folderCreator, string editableStorageLocation, string readOnlyDefaultStorageLocation, string defaultSurfaceCoatingTemplateFileName, string defaultFeatureConstructionTemplateFileName, string defaultPowderProcessFileName, string defaultWAAMProcessFileName, PowerMILL.PluginServices services)
        {

            _configFile = Path.Combine(editableStorageLocation, "config.txt");
            var surfaceTemplateLocation = Path.Combine(editableStorageLocation, "StrategyTemplates");
            var processTemplateLocation = Path.Combine(editableStorageLocation, "ProcessTemplates");
            var defaultProcessTemplateLocation = Path.Combine(readOnlyDefaultStorageLocation, "ProcessTemplates");
            var defaultStrategyTemplatesLocation = Path.Combine(readOnlyDefaultStorageLocation, "StrategyTemplates");


            //Create target folder and copy default files
            if (!Directory.Exists(editableStorageLocation))
            {
                // Only top-level files are copied, because EnumerateFiles without a SearchOption
                // does not recurse; the two template subfolders are seeded by the blocks below.
                folderCreator.CreateFolder(editableStorageLocation, services);
                var files = Directory.EnumerateFiles(readOnlyDefaultStorageLocation);
                foreach (var file in files)
                {
                    File.Copy(file, Path.Combine(editableStorageLocation, Path.GetFileName(file)));
                }
            }

            //Create Strategy Template folder and copy default files
            if (!Directory.Exists(surfaceTemplateLocation))
            {
                // Each subfolder is checked on its own, so a deleted StrategyTemplates folder is
                // rebuilt from the defaults on the next construction even when the root folder
                // already exists.
                folderCreator.CreateFolder(surfaceTemplateLocation, services);
                var files = Directory.EnumerateFiles(defaultStrategyTemplatesLocation);
                foreach (var file in files)
                {
                    File.Copy(file, Path.Combine(surfaceTemplateLocation, Path.GetFileName(file)));
                }
            }

            //Create Process Template folder and copy default files
            if (!Directory.Exists(processTemplateLocation))
            {
                folderCreator.CreateFolder(processTemplateLocation, services);
                var files = Directory.EnumerateFiles(defaultProcessTemplateLocation);
                foreach (var file in files)
                {
                    File.Copy(file, Path.Combine(processTemplateLocation, Path.GetFileName(file)));
                }
            }

            //Load existing config
            if (File.Exists(_configFile))
            {
                var configFile = File.ReadAllLines(_configFile);
                // The config is used only when it has exactly two lines; any other line count is
                // ignored and all four paths come from the scan or the fallback copies.
                if (configFile != null && configFile.Length == 2)
                {
                    // A saved path is applied only if that file still exists; otherwise the
                    // property stays null and the scan below fills it.
                    if (File.Exists(configFile[0]))
                        SurfaceCoatingTemplateFile = configFile[0];

                    if (File.Exists(configFile[1]))
                        FeatureConstructionTemplateFile = configFile[1];
                }
            }

            //Look for editable copies of the default templates where not already set
            var templates = Directory.EnumerateFiles(editableStorageLocation, "*", SearchOption.AllDirectories);

            // Config values take precedence because each branch assigns only while its property is
            // still empty, and within the scan the first file found in enumeration order wins. For
            // example, if config line two names a deleted file, the feature construction path
            // becomes the first file named defaultFeatureConstructionTemplateFileName found under
            // the editable location. The powder and WAAM paths are never read from the config, so
            // they always come from this scan or the fallback.
            foreach (var template in templates)
            {
                // The names are compared with ordinal, case-sensitive ==, and the else-if chain
                // lets one file fill at most one property.
                if (Path.GetFileName(template) == defaultSurfaceCoatingTemplateFileName)
                {
                    if (string.IsNullOrEmpty(SurfaceCoatingTemplateFile))
                        SurfaceCoatingTemplateFile = template;
                }
                else if (Path.GetFileName(template) == defaultFeatureConstructionTemplateFileName)
                {
                    if (string.IsNullOrEmpty(FeatureConstructionTemplateFile))
                        FeatureConstructionTemplateFile = template;
                }
                else if (Path.GetFileName(template) == defaultPowderProcessFileName)
                {
                    if (string.IsNullOrEmpty(PowderProcessFile))
                        PowderProcessFile = template;
                }
                else if (Path.GetFileName(template) == defaultWAAMProcessFileName)
                {
                    if (string.IsNullOrEmpty(WAAMProcessFile))
                        WAAMProcessFile = template;
                }
            }

            //If still not set copy over defaults
            if (string.IsNullOrEmpty(SurfaceCoatingTemplateFile))
            {
                var original = Path.Combine(defaultStrategyTemplatesLocation, defaultSurfaceCoatingTemplateFileName);
                var copy = Path.Combine(surfaceTemplateLocation, defaultSurfaceCoatingTemplateFileName);
                File.Copy(original, copy);
                SurfaceCoatingTemplateFile = copy;
            }
            if (string.IsNullOrEmpty(FeatureConstructionTemplateFile))
            {
                var original = Path.Combine(defaultStrategyTemplatesLocation, defaultFeatureConstructionTemplateFileName);
                var copy = Path.Combine(surfaceTemplateLocation, defaultFeatureConstructionTemplateFileName);
                File.Copy(original, copy);
                FeatureConstructionTemplateFile = copy;
            }
            if (string.IsNullOrEmpty(PowderProcessFile))
            {
                var original = Path.Combine(defaultProcessTemplateLocation, defaultPowderProcessFileName);
                var copy = Path.Combine(processTemplateLocation, defaultPowderProcessFileName);
                File.Copy(original, copy);
                PowderProcessFile = copy;
            }
            if (string.IsNullOrEmpty(WAAMProcessFile))
            {
                var original = Path.Combine(defaultProcessTemplateLocation, defaultWAAMProcessFileName);
                var copy = Path.Combine(processTemplateLocation, defaultWAAMProcessFileName);
                File.Copy(original, copy);
                WAAMProcessFile = copy;
            }


        }

        /// <summary>
        /// Each of the four setters stores the value and raises PropertyChanged only when the value
        /// differs; CallerMemberName supplies the property name, so bindings refresh without an
        /// explicit string.
        /// </summary>
        public string SurfaceCoatingTemplateFile
        {
            get { return _surfaceCoatingTemplateFile; }
            set
            {
                if (_surfaceCoatingTemplateFile != value)
                {
                    _surfaceCoatingTemplateFile = value;
                    OnPropertyChanged();
                }
            }
        }
        public string FeatureConstructionTemplateFile
        {
            get { return _featureConstructionTemplateFile; }
            set
            {
                if (_featureConstructionTemplateFile != value)
                {
                    _featureConstructionTemplateFile = value;
                    OnPropertyChanged();
                }
            }
        }
        public string PowderProcessFile
        {
            get { return _powderProcessFile; }
            set
            {
                if (_powderProcessFile != value)
                {
                    _powderProcessFile = value;
                    OnPropertyChanged();
                }
            }
        }
        public string WAAMProcessFile
        {
            get { return _WAAMProcessFile; }
            set
            {
                if (_WAAMProcessFile != value)
                {
                    _WAAMProcessFile = value;
                    OnPropertyChanged();
                }
            }
        }

        private RelayCommand _browseSurfaceCoatingTemplateFileCommand;
        public ICommand BrowseSurfaceCoatingTemplateFileCommand
        {
            get
            {
                if (_browseSurfaceCoatingTemplateFileCommand == null)
                {
                    // The command is created on first access and cached. After the dialog, both
                    // paths are written even when the dialog was cancelled, so the config always
                    // holds the current pair in the order the constructor reads.
                    _browseSurfaceCoatingTemplateFileCommand = new RelayCommand(obj =>
                    {
                        SurfaceCoatingTemplateFile = FileBrowseDialog(SurfaceCoatingTemplateFile);
                        File.WriteAllLines(_configFile, new string[] { SurfaceCoatingTemplateFile, FeatureConstructionTemplateFile });
                    });
                }
                return _browseSurfaceCoatingTemplateFileCommand;
            }
        }

        private RelayCommand _browseFeatureConstructionTemplateFileCommand;
        public ICommand BrowseFeatureConstructionTemplateFileCommand
        {
            get
            {
                if (_browseFeatureConstructionTemplateFileCommand == null)
                {
                    // Same pattern as the surface coating command, with the feature construction
                    // path taken from the dialog; the config file still receives both lines.
                    _browseFeatureConstructionTemplateFileCommand = new RelayCommand(obj =>
                    {
                        FeatureConstructionTemplateFile = FileBrowseDialog(FeatureConstructionTemplateFile);
                        File.WriteAllLines(_configFile, new string[] { SurfaceCoatingTemplateFile, FeatureConstructionTemplateFile });
                    });
                }
                return _browseFeatureConstructionTemplateFileCommand;
            }
        }

        private RelayCommand _CloseCommand;
        public ICommand CloseCommand
        {
            get
            {
                if (_CloseCommand == null)
                {
                    // Close ignores the command parameter.
                    _CloseCommand = new RelayCommand(Close);
                }
                return _CloseCommand;
            }
        }

        /// <summary>
        /// Raised by Close; this class does not close any window itself, so the view must subscribe
        /// to it.
        /// </summary>
        public event EventHandler OnRequestClose;

        private string FileBrowseDialog(string initialFile)
        {
            var fileDialog = new OpenFileDialog();
            if (!string.IsNullOrEmpty(initialFile))
                fileDialog.InitialDirectory = System.IO.Path.GetDirectoryName(initialFile);
            fileDialog.DefaultExt = ".ptf";
            fileDialog.Filter = "PowerMill Templates (*.ptf)|*.ptf";

            // ShowDialog returns a nullable bool, so comparing it with true treats both false and
            // null as a cancel.
            if (fileDialog.ShowDialog() == true)
            {
                return fileDialog.FileName;
            }
            // A cancelled dialog returns the current file, so the chosen template is kept.
            return initialFile;
        }

        private void Close(object obj)
        {
            // Nothing happens when no handler is attached.
            OnRequestClose?.Invoke(this, new EventArgs());
        }



        public event PropertyChangedEventHandler PropertyChanged;

        private void OnPropertyChanged([CallerMemberName] string PropertyName = "")
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(PropertyName));
        }
    }
}
