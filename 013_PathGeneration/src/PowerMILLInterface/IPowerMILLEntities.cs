using PowerMILLInterface.PowerMILLTypes;
using System.Collections.Generic;
using System.ComponentModel;

namespace PowerMILLInterface
{
    /// <summary>
    /// The host project's entities and the selection the additive windows work on. A change
    /// raises PropertyChanged with the property's name.
    /// </summary>
    public interface IPowerMILLEntities : INotifyPropertyChanged
    {
        IList<Toolpath> Toolpaths { get; }
        Toolpath SelectedToolpath { get; set; }

        IList<Tool> Tools { get; }
        Tool SelectedTool { get; set; }

        IList<NCProgram> NCPrograms { get; }
        NCProgram SelectedNCProgram { get; set; }

        IList<Level> Levels { get; }
        Level SelectedLevel { get; set; }

        IList<Workplane> Workplanes { get; }
        Workplane SelectedWorkplane { get; set; }

        double FocalLengthPar { get; set; }
        double BeadWidthPar { get; set; }
    }
}
