// Stand-in for the maker's host automation library (Veltelio.ProductInterface.Automation /
// .PowerMILL), which no registry serves, and for the host it drives: the CAM host is not rebuilt.
// PMAutomation loads a project folder that the user made, whose toolpaths and project variables
// are read from the plain file project.txt in it:
//     Rough: calculated                one line a toolpath: its name, then any of the words
//     Finish: gouges collisions        calculated, gouges, collisions
//     $project.CalcCheck = 1           a project variable, as a macro sets it
// Every call and command is logged to automation.log in the project folder.
// Commands it knows change the project (ACTIVATE TOOLPATH "n", EDIT TOOLPATH ; CALCULATE,
// MACRO "file" runs the file's lines as commands, $name = value); PRINT $name answers a variable.
// Others are only logged. Save writes project.txt back; failures throw COMException, as the host's.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using Veltelio.ProductInterface.Automation;

namespace Veltelio.ProductInterface.Automation
{
    public enum InstanceReuse
    {
        CreateNewInstance,
        UseExistingInstance,
        CreateSingleInstance
    }
}

namespace Veltelio.ProductInterface.PowerMILL
{
    public class PMAutomation
    {
        public const string ProjectFileName = "project.txt";
        public const string LogFileName = "automation.log";

        private readonly List<string> pending = new List<string>();
        private PMProject project;
        private bool quit;
        private bool visible = true;

        /// <summary>
        /// Unlike the host library, which connects to a running host or starts one as instanceReuse
        /// asks, this stub starts and attaches to nothing: the constructor only logs the request.
        /// </summary>
        public PMAutomation(InstanceReuse instanceReuse, Version version)
        {
            Log("CONNECT " + instanceReuse + " version " + (version == null ? "(any)" : version.ToString()));
        }

        public bool IsVisible
        {
            get { return visible; }
            // The setter here only stores and logs the value: no window is shown or hidden,
            // whereas setting the host library's property shows or hides the host's window.
            set { visible = value; Log("VISIBLE " + (value ? "ON" : "OFF")); }
        }

        public PMProject ActiveProject
        {
            get
            {
                Alive();
                if (project == null)
                    throw new COMException("No project is loaded");
                return project;
            }
        }

        /// <summary>
        /// The host library's call turns the host's dialogs off; this stub only logs the call.
        /// </summary>
        public void DialogsOff()
        {
            Alive();
            Log("DIALOGS OFF");
        }

        public void LoadProject(Veltelio.FileSystem.Directory directory)
        {
            Alive();
            string file = System.IO.Path.Combine(directory.Path, ProjectFileName);
            if (!directory.Exists || !File.Exists(file))
            {
                Log("LOAD PROJECT \"" + directory.Path + "\" failed: no " + ProjectFileName);
                throw new COMException("Cannot load project " + directory.Path);
            }
            project = PMProject.Read(this, directory.Path, file);
            Log("LOAD PROJECT \"" + directory.Path + "\"");
        }

        public void Execute(string command)
        {
            Alive();
            Log(command);
            Run(command);
        }

        public object ExecuteEx(string command)
        {
            Alive();
            Log(command);
            string text = command.Trim();
            if (text.StartsWith("PRINT ", StringComparison.OrdinalIgnoreCase))
            {
                string value = ActiveProject.Variable(text.Substring(6).Trim());
                Log("  = " + value);
                return value;
            }
            Run(command);
            return string.Empty;
        }

        public void Quit()
        {
            Alive();
            Log("QUIT");
            quit = true;
        }

        private void Alive()
        {
            if (quit)
                throw new COMException("The host has quit");
        }

        private void Run(string command)
        {
            string text = command.Trim();
            if (text.StartsWith("MACRO ", StringComparison.OrdinalIgnoreCase))
            {
                string file = text.Substring(6).Trim().Trim('"');
                if (!File.Exists(file))
                    throw new COMException("Macro not found: " + file);
                foreach (string line in File.ReadAllLines(file))
                {
                    string l = line.Trim();
                    if (l.Length > 0 && !l.StartsWith("//"))
                        Execute(l);
                }
            }
            else if (text.StartsWith("$"))
            {
                int eq = text.IndexOf('=');
                if (eq < 0)
                    throw new COMException("Syntax error: " + text);
                ActiveProject.Variables[text.Substring(1, eq - 1).Trim()] = text.Substring(eq + 1).Trim().Trim('"');
            }
            else if (text.StartsWith("ACTIVATE TOOLPATH ", StringComparison.OrdinalIgnoreCase))
            {
                string name = text.Substring(18).Trim().Trim('"');
                ActiveProject.Active = ActiveProject.Toolpaths.FirstOrDefault(t => t.Name == name)
                    ?? throw new COMException("No toolpath " + name);
            }
            else if (text.Equals("EDIT TOOLPATH ; CALCULATE", StringComparison.OrdinalIgnoreCase))
            {
                PMToolpath active = ActiveProject.Active ?? throw new COMException("No active toolpath");
                active.IsCalculated = true;
            }
        }

        internal void Log(string line)
        {
            pending.Add(line);
            if (project != null)
            {
                File.AppendAllLines(System.IO.Path.Combine(project.Path, LogFileName), pending);
                pending.Clear();
            }
        }
    }

    public class PMProject
    {
        private readonly PMAutomation host;
        private readonly string file;

        internal PMProject(PMAutomation host, string path, string file)
        {
            this.host = host;
            this.file = file;
            Path = path;
            Toolpaths = new PMToolpathsCollection();
            Variables = new Dictionary<string, string>();
        }

        public string Path { get; private set; }
        public PMToolpathsCollection Toolpaths { get; private set; }
        internal Dictionary<string, string> Variables { get; private set; }
        internal PMToolpath Active { get; set; }

        public void Initialise()
        {
            host.Log("PROJECT INITIALISE");
        }

        public void Save()
        {
            host.Log("PROJECT SAVE");
            var lines = Toolpaths.Select(t => t.ToString())
                .Concat(Variables.Select(v => "$" + v.Key + " = " + v.Value));
            File.WriteAllLines(file, lines);
        }

        internal string Variable(string name)
        {
            string value;
            if (!Variables.TryGetValue(name.TrimStart('$'), out value))
                throw new COMException("Unknown variable " + name);
            return value;
        }

        internal static PMProject Read(PMAutomation host, string path, string file)
        {
            var project = new PMProject(host, path, file);
            foreach (string raw in File.ReadAllLines(file))
            {
                string line = raw.Trim();
                if (line.Length == 0 || line.StartsWith("#"))
                    continue;
                int eq = line.IndexOf('=');
                int colon = line.LastIndexOf(':');
                if (line.StartsWith("$") && eq > 0)
                {
                    project.Variables[line.Substring(1, eq - 1).Trim()] = line.Substring(eq + 1).Trim();
                }
                else
                {
                    string name = colon < 0 ? line : line.Substring(0, colon).Trim();
                    string[] words = colon < 0 ? new string[0] : line.Substring(colon + 1).Split(new[] { ' ', ',' }, StringSplitOptions.RemoveEmptyEntries);
                    project.Toolpaths.Add(new PMToolpath(host, name,
                        words.Contains("calculated"), words.Contains("gouges"), words.Contains("collisions")));
                }
            }
            return project;
        }
    }

    public class PMToolpathsCollection : IEnumerable<PMToolpath>
    {
        private readonly List<PMToolpath> items = new List<PMToolpath>();

        public int Count => items.Count;
        public PMToolpath this[int index] => items[index];

        internal void Add(PMToolpath toolpath) => items.Add(toolpath);

        public IEnumerator<PMToolpath> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => items.GetEnumerator();
    }

    public class PMToolpath
    {
        private readonly PMAutomation host;
        private readonly bool gouges;
        private readonly bool collisions;

        internal PMToolpath(PMAutomation host, string name, bool calculated, bool gouges, bool collisions)
        {
            this.host = host;
            Name = name;
            IsCalculated = calculated;
            this.gouges = gouges;
            this.collisions = collisions;
        }

        public string Name { get; private set; }
        public bool IsCalculated { get; internal set; }

        public bool? DetectToolGouges()
        {
            host.Log("DETECT GOUGES \"" + Name + "\"");
            if (!IsCalculated)
                return null;
            return gouges;
        }

        public bool? DetectHolderCollisions()
        {
            host.Log("DETECT COLLISIONS \"" + Name + "\"");
            if (!IsCalculated)
                return null;
            return collisions;
        }

        public override string ToString()
        {
            var words = new List<string>();
            if (IsCalculated) words.Add("calculated");
            if (gouges) words.Add("gouges");
            if (collisions) words.Add("collisions");
            return Name + ": " + string.Join(" ", words);
        }
    }
}
