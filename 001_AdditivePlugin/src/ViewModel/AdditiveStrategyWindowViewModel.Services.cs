/*
 * Adds the strategy window view model's read-only PowerMILL services field.
 */
using PowerMILLInterface;

namespace AdditivePlugin.ViewModel
{
    public partial class AdditiveStrategyWindowViewModel
    {
        private readonly IPowerMILLServices _PowerMILLServices;
    }
}
