using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using PMProjectServer.Help;
using PMProjectServer.Localisation;
using PMProjectServer.Models;
using PMProjectServer.Properties;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Globalization;
using System.Linq;
using System.Threading.Tasks;

namespace PMProjectServer.ViewModels
{
    /// <summary>
    /// A project in the queue: its folder, the macro it was queued with, and how processing went.
    /// </summary>
    public class QueuedProject : ObservableObject
    {
        private string status;

        public QueuedProject(string path, string? macro)
        {
            Project = new Project(path);
            Macro = macro;
            status = TranslationManager.Instance().Translate("Queued");
        }

        public Project Project { get; private set; }
        public string Path => Project.Path;
        public string? Macro { get; private set; }
        public bool Processed { get; set; }

        public string Status
        {
            get { return status; }
            set { Set(ref status, value); }
        }
    }

    /// <summary>
    /// The queue of projects (kept in the Projects setting, one "folder TAB macro" a line) and its
    /// processing: each project still to do goes through Project.Process, with its own macro, else
    /// the default macro, else none (each toolpath recalculated), and is given up after Timeout
    /// minutes. With AutoProcess set, a project is processed as soon as it is queued.
    /// </summary>
    public class MainViewModel : ViewModelBase
    {
        public const string ProjectArgument = "/proj=";
        public const string MacroArgument = "/macro=";

        public MainViewModel()
        {
            Projects = new ObservableCollection<QueuedProject>();
            foreach (string line in (Settings.Default.Projects ?? "").Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries))
            {
                string[] parts = line.Split('\t');
                Projects.Add(new QueuedProject(parts[0], parts.Length > 1 ? parts[1] : null));
            }
            ProcessCommand = new RelayCommand(StartProcessing);
            RemoveCommand = new RelayCommand<QueuedProject>(Remove);
            OpenCommand = new RelayCommand<QueuedProject>(p => p?.Project.Open());
            HelpCommand = new RelayCommand(ShowHelp);
        }

        public ObservableCollection<QueuedProject> Projects { get; private set; }

        public RelayCommand ProcessCommand { get; private set; }
        public RelayCommand<QueuedProject> RemoveCommand { get; private set; }
        public RelayCommand<QueuedProject> OpenCommand { get; private set; }
        public RelayCommand HelpCommand { get; private set; }

        /// <summary>The processing run in progress or last run, null before the first.</summary>
        public Task? Processing { get; private set; }

        public bool AutoProcess
        {
            get { return Settings.Default.AutoProcess; }
            set
            {
                Settings.Default.AutoProcess = value;
                Settings.Default.Save();
                RaisePropertyChanged(nameof(AutoProcess));
                if (value)
                    StartProcessing();
            }
        }

        /// <summary>Minutes one project may take.</summary>
        public int Timeout
        {
            get { return Settings.Default.Timeout; }
            set
            {
                Settings.Default.Timeout = value;
                Settings.Default.Save();
                RaisePropertyChanged(nameof(Timeout));
            }
        }

        /// <summary>
        /// Queues the project named by /proj= (with the macro of /macro=, if any) of a command line,
        /// and with AutoProcess set starts processing the queue.
        /// </summary>
        public void Start(string[] args)
        {
            string? project = Argument(args, ProjectArgument);
            if (!string.IsNullOrWhiteSpace(project))
                Queue(project!, Argument(args, MacroArgument));
            else if (AutoProcess)
                StartProcessing();
        }

        public void Queue(string path, string? macro)
        {
            Projects.Add(new QueuedProject(path, macro));
            SaveQueue();
            if (AutoProcess)
                StartProcessing();
        }

        public void Remove(QueuedProject? project)
        {
            if (project != null && Projects.Remove(project))
                SaveQueue();
        }

        public void StartProcessing()
        {
            if (Processing != null && !Processing.IsCompleted)
                return;
            Processing = Task.Run(() => ProcessAll());
        }

        /// <summary>
        /// Processes, in order, each queued project not yet processed, once in a run; a project
        /// queued while the run goes on is taken too.
        /// </summary>
        public void ProcessAll()
        {
            HashSet<QueuedProject> tried = new HashSet<QueuedProject>();
            QueuedProject? project;
            while ((project = Projects.FirstOrDefault(p => !p.Processed && !tried.Contains(p))) != null)
            {
                tried.Add(project);
                Process(project);
            }
            SaveQueue();
        }

        private void Process(QueuedProject project)
        {
            project.Status = tr("Processing");
            string? macro = MacroFor(project);
            Task task = Task.Run(() => project.Project.Process(macro!));
            try
            {
                if (task.Wait(TimeSpan.FromMinutes(Timeout)))
                {
                    project.Processed = true;
                    project.Status = tr("Processed");
                }
                else
                {
                    project.Status = tr("Timed out");
                }
            }
            catch (AggregateException ex)
            {
                project.Status = tr("Failed") + ": " + ex.InnerException.Message;
            }
        }

        private static string? MacroFor(QueuedProject project)
        {
            if (!string.IsNullOrWhiteSpace(project.Macro))
                return project.Macro;
            string macro = Settings.Default.DefaultMacro;
            if (string.IsNullOrWhiteSpace(macro))
                return null;
            if (!System.IO.Path.IsPathRooted(macro) && !string.IsNullOrWhiteSpace(Settings.Default.MacrosDirectory))
                macro = System.IO.Path.Combine(Settings.Default.MacrosDirectory, macro);
            return macro;
        }

        private void SaveQueue()
        {
            Settings.Default.Projects = string.Join("\n", Projects.Where(p => !p.Processed).Select(p => p.Path + "\t" + p.Macro));
            Settings.Default.Save();
        }

        private static string? Argument(string[] args, string name)
        {
            string arg = args.FirstOrDefault(a => a.StartsWith(name, StringComparison.OrdinalIgnoreCase));
            return arg?.Substring(name.Length).Trim('"');
        }

        private void ShowHelp()
        {
            System.Diagnostics.Process.Start(HelpDocumentation.DocPath(Globals.ProductName, CultureInfo.CurrentUICulture));
        }

        private static string tr(string message) => TranslationManager.Instance().Translate(message);
    }
}
