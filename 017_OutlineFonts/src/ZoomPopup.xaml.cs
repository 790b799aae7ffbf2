/*
 * Each button in ZoomSelectorPanel is wired to one click handler when the panel is initialised; a
 * click closes the popup, then passes the Tag as an integer to the notifier that Setup stored.
 */
using System;
using System.Windows;
using System.Windows.Controls;

namespace OutlineFonts
{
    /// <summary>
    /// A drop-down list of zoom levels. The chosen level, a percentage taken from the button's Tag,
    /// goes to the notifier that Setup gave.
    /// </summary>
    public partial class ZoomPopup : System.Windows.Controls.Primitives.Popup
    {
        public delegate void ZoomChangeNotify(int zoom);

        private ZoomChangeNotify zoom_change_notifier;

        public ZoomPopup()
        {
            this.InitializeComponent();
        }

        public void Setup(ZoomChangeNotify notifier)
        {
            zoom_change_notifier = notifier;
        }

        private void ZoomSelector_Initialized(object sender, EventArgs e)
        {
            // Only buttons that are direct children of the panel are wired.
            foreach (UIElement ui in ZoomSelectorPanel.Children)
            {
                Button b = ui as Button;
                if (b != null)
                {
                    b.Click += new RoutedEventHandler(b_Click);
                }
            }
        }

        void b_Click(object sender, RoutedEventArgs e)
        {
            IsOpen = false;
            Button b = sender as Button;
            int zoom;
            // A click before Setup, or on a button whose Tag is not an integer string such as
            // "150", still closes the popup but passes nothing on.
            if (b != null && zoom_change_notifier != null && Int32.TryParse(b.Tag as string, out zoom))
            {
                zoom_change_notifier.Invoke(zoom);
            }
        }
    }
}
