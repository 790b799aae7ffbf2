using PowerMILLInterface.PowerMILLTypes;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;

namespace PowerMILLInterface
{
    /// <summary>
    /// The host project's entities, read from the project each time a list is asked for, and the
    /// selection made in the additive windows.
    /// </summary>
    public class PowerMILLEntities : IPowerMILLEntities
    {
        private readonly IPowerMILLServices _Services;
        private Toolpath _SelectedToolpath;
        private Tool _SelectedTool;
        private NCProgram _SelectedNCProgram;
        private Level _SelectedLevel;
        private Workplane _SelectedWorkplane;
        private double _FocalLengthPar;
        private double _BeadWidthPar;

        public PowerMILLEntities(IPowerMILLServices services)
        {
            _Services = services;
        }

        public event PropertyChangedEventHandler PropertyChanged;

        private PowerMILL.Project Project => _Services.PluginServices.Project;

        public IList<Toolpath> Toolpaths => List(Project.Toolpaths.Cast<PowerMILL.Toolpath>().Select(t => t.Name), _SelectedToolpath, t => t.Name,
            name => new Toolpath(name) { UserParameters = new UserParameters(), Layering = new Layering() });
        public IList<Tool> Tools => List(Project.Tools.Cast<PowerMILL.Tool>().Select(t => t.Name), _SelectedTool, t => t.Name, name => new Tool(name));
        public IList<NCProgram> NCPrograms => List(Project.NCPrograms.Cast<PowerMILL.NCProgram>().Select(t => t.Name), _SelectedNCProgram, t => t.Name, name => new NCProgram(name));
        public IList<Level> Levels => List(Project.Levels.Cast<PowerMILL.Level>().Select(t => t.Name), _SelectedLevel, t => t.Name, name => new Level(name));
        public IList<Workplane> Workplanes => List(Project.Workplanes.Cast<PowerMILL.Workplane>().Select(t => t.Name), _SelectedWorkplane, t => t.Name, name => new Workplane(name));

        public Toolpath SelectedToolpath { get => _SelectedToolpath; set => Set(ref _SelectedToolpath, value); }
        public Tool SelectedTool { get => _SelectedTool; set => Set(ref _SelectedTool, value); }
        public NCProgram SelectedNCProgram { get => _SelectedNCProgram; set => Set(ref _SelectedNCProgram, value); }
        public Level SelectedLevel { get => _SelectedLevel; set => Set(ref _SelectedLevel, value); }
        public Workplane SelectedWorkplane { get => _SelectedWorkplane; set => Set(ref _SelectedWorkplane, value); }
        public double FocalLengthPar { get => _FocalLengthPar; set => Set(ref _FocalLengthPar, value); }
        public double BeadWidthPar { get => _BeadWidthPar; set => Set(ref _BeadWidthPar, value); }

        // The selected object stands in the list under its name, so a list and its selection agree.
        private static IList<T> List<T>(IEnumerable<string> names, T selected, System.Func<T, string> nameOf, System.Func<string, T> make) where T : class
        {
            return names.Select(name => selected != null && nameOf(selected) == name ? selected : make(name)).ToList();
        }

        private void Set<T>(ref T field, T value, [CallerMemberName] string propertyName = "")
        {
            if (!EqualityComparer<T>.Default.Equals(field, value))
            {
                field = value;
                PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
