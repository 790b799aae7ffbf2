// Run-time stand-in for WPF's PresentationCore under Mono, which has no WPF: the members the
// additive plug-in's code calls on its windows, so that the plug-in's classes load and its window
// logic runs without a screen. Nothing is drawn.
namespace System.Windows
{
    public enum Visibility
    {
        Visible = 0,
        Hidden = 1,
        Collapsed = 2
    }

    public class UIElement
    {
        private bool _IsVisible;

        public Visibility Visibility { get; set; }

        public bool IsVisible
        {
            get { return _IsVisible; }
            protected set
            {
                if (_IsVisible != value)
                {
                    _IsVisible = value;
                    IsVisibleChanged?.Invoke(this, new DependencyPropertyChangedEventArgs(null, !value, value));
                }
            }
        }

        public event DependencyPropertyChangedEventHandler IsVisibleChanged;
    }
}
