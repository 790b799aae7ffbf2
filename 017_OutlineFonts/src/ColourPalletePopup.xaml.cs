/*
 * Shows a popup of colour toggle buttons and reports the user's pick through a callback. Setup
 * stores the callback, and when the panel initialises, every ToggleButton directly inside
 * ColourSelectorPanel gets the same Click handler. A click closes the popup and reads the button's
 * Tag: "Auto" becomes null and any other text is parsed as a colour, and the result goes to the
 * callback. The handler then unchecks every other button, so at most the clicked one stays
 * checked.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Media;
using Veltelio.Plugins.Localisation;

namespace OutlineFonts
{
    public partial class ColourPalletePopup : System.Windows.Controls.Primitives.Popup, ITranslationSupporter
    {
        /// <summary>
        /// Receives the chosen colour, or null when the "Auto" button is picked.
        /// </summary>
        public delegate void ColourChangeNotify(Color? col);

        /// <summary>
        /// Static, so one manager is shared by every popup; Translator returns it, so it has to be
        /// assigned before any translation is needed.
        /// </summary>
        public static TranslationManager TranslationUtils { get; set; }

        /// <summary>
        /// Stays null until Setup is called; while it is null, clicks still close the popup and
        /// reset the buttons but nothing is reported.
        /// </summary>
        private ColourChangeNotify colour_change_notifier;
    
        public ColourPalletePopup()
        {
            this.InitializeComponent();
        }

        public void Setup(ColourChangeNotify notifier)
        {
            colour_change_notifier = notifier;
        }


        #region ITranslationSupporter Members

        /// <summary>
        /// the translation utility class.
        /// </summary>
        /// <returns>
        /// the translation utility class.
        /// </returns>
        public TranslationManager Translator
        {
            get { return TranslationUtils; }
        }

        #endregion

        /// <summary>
        /// Only direct children of the panel are scanned, so a ToggleButton nested inside another
        /// container never gets the handler.
        /// </summary>
        private void ColourSelector_Initialized(object sender, EventArgs e)
        {
            foreach (UIElement ui in ColourSelectorPanel.Children)
            {
                ToggleButton tb = ui as ToggleButton;
                if (tb != null)
                {
                    tb.Click += new RoutedEventHandler(tb_Click);
                }
            }
        }

        void tb_Click(object sender, RoutedEventArgs e)
        {
            IsOpen = false;

            ToggleButton tb_clicked = sender as ToggleButton;
            if (tb_clicked!=null)
            {
                string colour_hex_code = tb_clicked.Tag as string;
                if (colour_hex_code != null && colour_change_notifier != null)
                {
                    if (colour_hex_code == "Auto")
                    {
                        if (colour_change_notifier != null)
                        {
                            colour_change_notifier.Invoke(null);
                        }
                    }
                    else
                    {
                        System.Windows.Media.BrushConverter bc = new System.Windows.Media.BrushConverter();
                        // The Tag is parsed the way XAML parses brush text, so "#FF0000" gives a
                        // SolidColorBrush with red 255, green 0 and blue 0; a result that is not a
                        // SolidColorBrush is silently dropped.
                        SolidColorBrush scb = bc.ConvertFromString(colour_hex_code) as SolidColorBrush;
                        if (scb != null)
                        {
                            if (colour_change_notifier != null)
                            {
                                colour_change_notifier.Invoke(scb.Color);
                            }
                        }
                    }
                }

            }

            // uncheck all the buttons
            foreach (UIElement ui in ColourSelectorPanel.Children)
            {
                ToggleButton tb = ui as ToggleButton;
                if (tb != null&& tb != tb_clicked)
                {
                    tb.IsChecked = false;
                }
            }

        }
    }
}
