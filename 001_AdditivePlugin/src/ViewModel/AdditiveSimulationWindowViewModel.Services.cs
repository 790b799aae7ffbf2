/*
 * Adds the simulation window view model's read-only PowerMILL services field.
 */
using PowerMILLInterface;

namespace AdditivePlugin.ViewModel
{
    public partial class AdditiveSimulationWindowViewModel
    {
        private readonly IPowerMILLServices _PowerMILLServices;
    }
}
