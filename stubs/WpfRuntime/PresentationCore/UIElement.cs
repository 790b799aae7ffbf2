// Run-time stand-in for WPF's PresentationCore under Mono, which has no WPF: the members the
// additive and electrode plug-ins' code calls on their windows, so that their classes load and
// their window logic runs without a screen. Nothing is drawn.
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
