/*
 * Wraps the host project so the plug-in's view models can list and select entities by name. Each
 * list property asks the host project for its current names and maps each one through Get, which
 * reuses the object cached under that name or makes and stores a new one, so repeated reads hand
 * back the same instances. Selection getters ask the host for the active entity's name, and
 * setters send an ACTIVATE or DEACTIVATE command and then raise change notification. The toolpath
 * list reruns ReadToolpath on every toolpath, while the selected toolpath is read only when its
 * name is first cached.
 */
using PathGeneration;
using PowerMILLInterface.PowerMILLTypes;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Text.RegularExpressions;

namespace PowerMILLInterface
{
    /// <summary>
    /// The host project's entities, read from the project each time a list is asked for; one
    /// object stands for each name. The selected toolpath, tool, NC program and workplane are the
    /// host's active ones (selecting one activates it in the host); the level is chosen here. A
    /// toolpath's user parameters and layering are read afresh with the toolpath list.
    /// </summary>
    public class PowerMILLEntities : NotifyPropertyChanged, IPowerMILLEntities
    {
        private readonly IPowerMILLServices _Services;
        /// <summary>
        /// Caches keyed by name. Entries are never removed, so a name deleted in the host keeps its
        /// object here, and a name that comes back later gets that same object.
        /// </summary>
        private readonly Dictionary<string, Toolpath> _Toolpaths = new Dictionary<string, Toolpath>();
        private readonly Dictionary<string, Tool> _Tools = new Dictionary<string, Tool>();
        private readonly Dictionary<string, NCProgram> _NCPrograms = new Dictionary<string, NCProgram>();
        private readonly Dictionary<string, Level> _Levels = new Dictionary<string, Level>();
        private readonly Dictionary<string, Workplane> _Workplanes = new Dictionary<string, Workplane>();
        /// <summary>
        /// Not tied to the host: only this property's setter changes it.
        /// </summary>
        private Level _SelectedLevel;
        private double _FocalLengthPar;
        private double _BeadWidthPar;

        public PowerMILLEntities(IPowerMILLServices services)
        {
            _Services = services;
        }

        /// <summary>
        /// Fetched on each use, so every query goes to the project the host holds at that moment.
        /// </summary>
        private PowerMILL.Project Project => _Services.PluginServices.Project;

        /// <summary>
        /// Unlike the other lists, each toolpath also passes through ReadToolpath, so every read of
        /// this list queries the host for the parameters and layering of every toolpath.
        /// </summary>
        public IList<Toolpath> Toolpaths => Names(Project.Toolpaths.Cast<PowerMILL.Toolpath>().Select(e => e.Name), _Toolpaths, name => new Toolpath(name)).Select(ReadToolpath).ToList();
        public IList<Tool> Tools => Names(Project.Tools.Cast<PowerMILL.Tool>().Select(e => e.Name), _Tools, name => new Tool(name));
        public IList<NCProgram> NCPrograms => Names(Project.NCPrograms.Cast<PowerMILL.NCProgram>().Select(e => e.Name), _NCPrograms, name => new NCProgram(name));
        public IList<Level> Levels => Names(Project.Levels.Cast<PowerMILL.Level>().Select(e => e.Name), _Levels, name => new Level(name));
        public IList<Workplane> Workplanes => Names(Project.Workplanes.Cast<PowerMILL.Workplane>().Select(e => e.Name), _Workplanes, name => new Workplane(name));

        /// <summary>
        /// The getter builds a host expression with the lowercase type word, and the setter a
        /// command with the uppercase one. A null value sends DEACTIVATE.
        /// </summary>
        public Toolpath SelectedToolpath { get => Active("toolpath", _Toolpaths, MakeToolpath); set => Activate("TOOLPATH", value?.Name); }
        public Tool SelectedTool { get => Active("tool", _Tools, name => new Tool(name)); set => Activate("TOOL", value?.Name); }
        public NCProgram SelectedNCProgram { get => Active("ncprogram", _NCPrograms, name => new NCProgram(name)); set => Activate("NCPROGRAM", value?.Name); }
        public Workplane SelectedWorkplane { get => Active("workplane", _Workplanes, name => new Workplane(name)); set => Activate("WORKPLANE", value?.Name); }
        public Level SelectedLevel { get => _SelectedLevel; set => Set(ref _SelectedLevel, value); }
        /// <summary>
        /// Plain stored values with change notification; nothing in this class reads them.
        /// </summary>
        public double FocalLengthPar { get => _FocalLengthPar; set => Set(ref _FocalLengthPar, value); }
        public double BeadWidthPar { get => _BeadWidthPar; set => Set(ref _BeadWidthPar, value); }

        /// <summary>
        /// Runs only on a cache miss for the active toolpath, so a toolpath that is already cached
        /// comes back with whatever it was last read with.
        /// </summary>
        private Toolpath MakeToolpath(string name)
        {
            return ReadToolpath(new Toolpath(name));
        }

        /// <summary>
        /// The host toolpath's user parameters (printed as "name: (type) value" lines, keyed by
        /// name as the build style names them) and its Layering.Step and Layering.InitialSteps[0..2]
        /// where the host answers them.
        /// </summary>
        private Toolpath ReadToolpath(Toolpath toolpath)
        {
            string entity = $"entity('toolpath','{toolpath.Name}')";
            toolpath.UserParameters = new UserParameters();
            // For example, the line "Width: (real) 2.5" gives key "Width" and value "2.5". The
            // optional space after the type and a trailing \r are dropped, and a parameter with no
            // value maps to "". A repeated name keeps its last value.
            foreach (Match match in Regex.Matches(Value(entity + ".UserParameters"), @"^(\S+): \(\w+\) ?(.*?)\r?$", RegexOptions.Multiline))
            {
                toolpath.UserParameters.ParMap[match.Groups[1].Value] = match.Groups[2].Value;
            }
            // A fresh Layering on each read. When the host's answer doesn't parse, Step stays 0
            // and that index is left out of LayeringInformation.
            toolpath.Layering = new Layering();
            double value;
            if (double.TryParse(Value(entity + ".Layering.Step"), NumberStyles.Float, CultureInfo.InvariantCulture, out value))
            {
                toolpath.Layering.Step = value;
            }
            // Only indices 0 to 2 are asked for; any further initial steps are not read.
            for (int index = 0; index < 3; index++)
            {
                if (double.TryParse(Value($"{entity}.Layering.InitialSteps[{index}]"), NumberStyles.Float, CultureInfo.InvariantCulture, out value))
                {
                    toolpath.Layering.LayeringInformation[index] = value;
                }
            }
            return toolpath;
        }

        /// <summary>
        /// Every host query in this class goes through here, with the token the host issued.
        /// </summary>
        private string Value(string expression)
        {
            return _Services.PluginServices.GetParameterValueTerse(_Services.Token, expression);
        }

        /// <summary>
        /// Keeps the host's order and builds a new list on each call, so callers may change the
        /// list they get without touching the cache.
        /// </summary>
        private static IList<T> Names<T>(IEnumerable<string> names, Dictionary<string, T> objects, Func<string, T> make)
        {
            return names.Select(name => Get(objects, name, make)).ToList();
        }

        /// <summary>
        /// For example, the first call for "TP1" makes and stores it, and a second call returns
        /// that same object without calling make.
        /// </summary>
        private static T Get<T>(Dictionary<string, T> objects, string name, Func<string, T> make)
        {
            T item;
            if (!objects.TryGetValue(name, out item))
            {
                item = make(name);
                objects[name] = item;
            }
            return item;
        }

        private T Active<T>(string entityType, Dictionary<string, T> objects, Func<string, T> make) where T : class
        {
            string name = Value($"entity('{entityType}','').Name");
            // A null or empty name means nothing of that type is active, which gives null.
            return string.IsNullOrEmpty(name) ? null : Get(objects, name, make);
        }

        /// <summary>
        /// CallerMemberName fills in the calling property, e.g. "SelectedTool", so the notification
        /// names the property that was set. It is raised after the command whether or not the host
        /// activated anything.
        /// </summary>
        private void Activate(string entityType, string name, [CallerMemberName] string propertyName = "")
        {
            _Services.PluginServices.DoCommand(_Services.Token, name == null ? $"DEACTIVATE {entityType}" : $"ACTIVATE {entityType} \"{name}\"");
            RaisePropertyChanged(propertyName);
        }
    }
}
