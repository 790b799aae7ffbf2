using System.Windows.Controls;
using Veltelio.Plugins.Localisation;
using System.Windows.Data;
using System.Windows;

namespace MachineDna
{
    // The available steps in the user interface
    public enum WizardSteps
    {
        /// <summary>
        /// The order matches the wizard sequence; Step3 and Step4 are listed even though the steps
        /// here go from Step2 to Step5.
        /// </summary>
        Step1,
        Step2,
        Step3,
        Step4,
        Step5
    }

    //  Defines the interface requirements for a "load next step"
    public interface StepInterface
    {
        // Returns the control containing the panel
        UserControl TheControl { get; }

        // Returns the step concerned with this content
        WizardSteps Step { get; }

        // Returns the step title for use with the StepPane's step selector
        string Title { get; }

        /// <summary>
        /// Returns whether to enable the next button assuming no error condition
        /// </summary>
        bool NextEnabled { get; }

        /// <summary>
        /// Returns whether to enable the back button
        /// </summary>
        bool BackEnabled { get; }

        /// <summary>
        /// Revert the UI to the initial values
        /// </summary>
        void Reset();

        /// <summary>
        /// Save the parent pane to allow step switching
        /// </summary>
        StepPane ParentPane { get; set; }
    }

    internal static class BindingExtensions
    {
        /// <summary>
        /// This does nothing when the property has no binding, so it is fine to call on controls
        /// that may not be bound.
        /// </summary>
        public static void UpdateTarget(this FrameworkElement element, DependencyProperty property)
        {
            BindingExpression be = element.GetBindingExpression(property);
            if (be != null)
            {
                be.UpdateTarget();
            }
        }

        /// <summary>
        /// This writes the control's current value to its binding source now, so the change does
        /// not have to wait for the binding's own trigger.
        /// </summary>
        public static void UpdateSource(this FrameworkElement element, DependencyProperty property)
        {
            BindingExpression be = element.GetBindingExpression(property);
            if (be != null)
            {
                be.UpdateSource();
            }
        }
    }
}
