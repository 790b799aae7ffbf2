// Stand-in for Microsoft.Windows.Controls.DoubleUpDown of the old Extended WPF Toolkit 1.x, which
// no registry serves. A text box holding a number: Value and Text follow each other, the Up and
// Down keys step by Increment within Minimum..Maximum, and ValueChanged is raised on each change.
using System;
using System.Globalization;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace Microsoft.Windows.Controls
{
    /// <summary>
    /// The toolkit's control draws spinner buttons beside its text; this stub is a bare text box,
    /// so stepping is possible only with the Up and Down keys.
    /// </summary>
    public class DoubleUpDown : TextBox
    {
        public static readonly DependencyProperty MinimumProperty = DependencyProperty.Register(
            "Minimum", typeof(double), typeof(DoubleUpDown), new PropertyMetadata(double.MinValue));
        public static readonly DependencyProperty MaximumProperty = DependencyProperty.Register(
            "Maximum", typeof(double), typeof(DoubleUpDown), new PropertyMetadata(double.MaxValue));
        public static readonly DependencyProperty IncrementProperty = DependencyProperty.Register(
            "Increment", typeof(double), typeof(DoubleUpDown), new PropertyMetadata(1.0));
        public static readonly DependencyProperty ValueProperty = DependencyProperty.Register(
            "Value", typeof(double?), typeof(DoubleUpDown), new PropertyMetadata(null, OnValueChanged));
        public static readonly RoutedEvent ValueChangedEvent = EventManager.RegisterRoutedEvent(
            "ValueChanged", RoutingStrategy.Bubble, typeof(RoutedEventHandler), typeof(DoubleUpDown));

        private bool m_syncing = false;

        public double Minimum { get { return (double)GetValue(MinimumProperty); } set { SetValue(MinimumProperty, value); } }
        public double Maximum { get { return (double)GetValue(MaximumProperty); } set { SetValue(MaximumProperty, value); } }
        public double Increment { get { return (double)GetValue(IncrementProperty); } set { SetValue(IncrementProperty, value); } }
        public double? Value { get { return (double?)GetValue(ValueProperty); } set { SetValue(ValueProperty, value); } }

        public event RoutedEventHandler ValueChanged
        {
            add { AddHandler(ValueChangedEvent, value); }
            remove { RemoveHandler(ValueChangedEvent, value); }
        }

        private static void OnValueChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            DoubleUpDown ud = (DoubleUpDown)d;
            if (!ud.m_syncing)
            {
                ud.m_syncing = true;
                ud.Text = ud.Value.HasValue ? ud.Value.Value.ToString(CultureInfo.CurrentCulture) : "";
                ud.m_syncing = false;
            }
            ud.RaiseEvent(new RoutedEventArgs(ValueChangedEvent, ud));
        }

        protected override void OnTextChanged(TextChangedEventArgs e)
        {
            base.OnTextChanged(e);
            double v;
            if (!m_syncing && Double.TryParse(Text, NumberStyles.Float, CultureInfo.CurrentCulture, out v))
            {
                m_syncing = true;
                Value = v;
                m_syncing = false;
            }
        }

        protected override void OnPreviewKeyDown(KeyEventArgs e)
        {
            if (e.Key == Key.Up || e.Key == Key.Down)
            {
                double step = e.Key == Key.Up ? Increment : -Increment;
                Value = Math.Max(Minimum, Math.Min(Maximum, (Value ?? 0) + step));
                e.Handled = true;
            }
            base.OnPreviewKeyDown(e);
        }
    }
}
