using PathGeneration;
using PowerMILLInterface.PowerMILLTypes;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;

namespace PowerMILLInterface
{
    /// <summary>
    /// The host project's entities, read from the project each time a list is asked for; one
    /// object stands for each name. The selected toolpath, tool, NC program and workplane are the
    /// host's active ones (selecting one activates it in the host); the level is chosen here.
    /// </summary>
    public class PowerMILLEntities : NotifyPropertyChanged, IPowerMILLEntities
    {
        private readonly IPowerMILLServices _Services;
        private readonly Dictionary<string, Toolpath> _Toolpaths = new Dictionary<string, Toolpath>();
        private readonly Dictionary<string, Tool> _Tools = new Dictionary<string, Tool>();
        private readonly Dictionary<string, NCProgram> _NCPrograms = new Dictionary<string, NCProgram>();
        private readonly Dictionary<string, Level> _Levels = new Dictionary<string, Level>();
        private readonly Dictionary<string, Workplane> _Workplanes = new Dictionary<string, Workplane>();
        private Level _SelectedLevel;
        private double _FocalLengthPar;
        private double _BeadWidthPar;

        public PowerMILLEntities(IPowerMILLServices services)
        {
            _Services = services;
        }

        private PowerMILL.Project Project => _Services.PluginServices.Project;

        public IList<Toolpath> Toolpaths => Names(Project.Toolpaths.Cast<PowerMILL.Toolpath>().Select(e => e.Name), _Toolpaths, MakeToolpath);
        public IList<Tool> Tools => Names(Project.Tools.Cast<PowerMILL.Tool>().Select(e => e.Name), _Tools, name => new Tool(name));
        public IList<NCProgram> NCPrograms => Names(Project.NCPrograms.Cast<PowerMILL.NCProgram>().Select(e => e.Name), _NCPrograms, name => new NCProgram(name));
        public IList<Level> Levels => Names(Project.Levels.Cast<PowerMILL.Level>().Select(e => e.Name), _Levels, name => new Level(name));
        public IList<Workplane> Workplanes => Names(Project.Workplanes.Cast<PowerMILL.Workplane>().Select(e => e.Name), _Workplanes, name => new Workplane(name));

        public Toolpath SelectedToolpath { get => Active("toolpath", _Toolpaths, MakeToolpath); set => Activate("TOOLPATH", value?.Name); }
        public Tool SelectedTool { get => Active("tool", _Tools, name => new Tool(name)); set => Activate("TOOL", value?.Name); }
        public NCProgram SelectedNCProgram { get => Active("ncprogram", _NCPrograms, name => new NCProgram(name)); set => Activate("NCPROGRAM", value?.Name); }
        public Workplane SelectedWorkplane { get => Active("workplane", _Workplanes, name => new Workplane(name)); set => Activate("WORKPLANE", value?.Name); }
        public Level SelectedLevel { get => _SelectedLevel; set => Set(ref _SelectedLevel, value); }
        public double FocalLengthPar { get => _FocalLengthPar; set => Set(ref _FocalLengthPar, value); }
        public double BeadWidthPar { get => _BeadWidthPar; set => Set(ref _BeadWidthPar, value); }

        private static Toolpath MakeToolpath(string name)
        {
            return new Toolpath(name) { UserParameters = new UserParameters(), Layering = new Layering() };
        }

        private static IList<T> Names<T>(IEnumerable<string> names, Dictionary<string, T> objects, Func<string, T> make)
        {
            return names.Select(name => Get(objects, name, make)).ToList();
        }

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
            string name = _Services.PluginServices.GetParameterValueTerse(_Services.Token, $"entity('{entityType}','').Name");
            return string.IsNullOrEmpty(name) ? null : Get(objects, name, make);
        }

        private void Activate(string entityType, string name, [CallerMemberName] string propertyName = "")
        {
            _Services.PluginServices.DoCommand(_Services.Token, name == null ? $"DEACTIVATE {entityType}" : $"ACTIVATE {entityType} \"{name}\"");
            RaisePropertyChanged(propertyName);
        }
    }
}
