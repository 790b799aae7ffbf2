using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using PMProjectServer.Properties;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;

namespace PMProjectServer.ViewModels
{
    /// <summary>
    /// The options: the macros folder and the default macro in it, and how a processed project is
    /// validated (DEFAULT checks, a validation MACRO, or NONE). Save keeps them in the settings;
    /// Load takes the saved ones back (the options form loads them each time it opens).
    /// </summary>
    public class OptionsFormViewModel : ViewModelBase
    {
        private string macrosDirectory = "";
        private string defaultMacro = "";
        private string validationType = "";
        private string validationMacro = "";

        public OptionsFormViewModel()
        {
            Macros = new ObservableCollection<string>();
            SaveCommand = new RelayCommand(Save);
            Load();
        }

        public RelayCommand SaveCommand { get; private set; }

        public IList<string> ValidationTypes { get; } = new[] { "DEFAULT", "MACRO", "NONE" };

        /// <summary>The macro files (*.mac) of the macros folder.</summary>
        public ObservableCollection<string> Macros { get; private set; }

        public string MacrosDirectory
        {
            get { return macrosDirectory; }
            set
            {
                Set(ref macrosDirectory, value ?? "");
                Macros.Clear();
                if (Directory.Exists(macrosDirectory))
                    foreach (string file in Directory.GetFiles(macrosDirectory, "*.mac").OrderBy(f => f))
                        Macros.Add(Path.GetFileName(file));
            }
        }

        public string DefaultMacro
        {
            get { return defaultMacro; }
            set { Set(ref defaultMacro, value ?? ""); }
        }

        public string ValidationType
        {
            get { return validationType; }
            set { Set(ref validationType, value ?? ""); }
        }

        public string ValidationMacro
        {
            get { return validationMacro; }
            set { Set(ref validationMacro, value ?? ""); }
        }

        public void Load()
        {
            MacrosDirectory = Settings.Default.MacrosDirectory;
            DefaultMacro = Settings.Default.DefaultMacro;
            ValidationType = Settings.Default._ValidationType;
            ValidationMacro = Settings.Default.ValidationMacro;
        }

        public void Save()
        {
            Settings.Default.MacrosDirectory = MacrosDirectory;
            Settings.Default.DefaultMacro = DefaultMacro;
            Settings.Default._ValidationType = ValidationType;
            Settings.Default.ValidationMacro = ValidationMacro;
            Settings.Default.Save();
        }
    }
}
