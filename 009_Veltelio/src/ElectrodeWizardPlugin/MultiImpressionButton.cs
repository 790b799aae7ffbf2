using System.Windows.Media;
using System.Windows.Media.Imaging;
using System.Drawing;
using System.Windows.Controls;

namespace Veltelio.ElectrodeWizardPlugin
{
    // winforms ToggleButton = WPF Grid based, does not have ActiveImage, so make our own derived class.
    /// <summary>
    /// Checkbox with an image and no text
    /// </summary>
    internal class MultiImpressionButton : ElectrodeImageToggleButton
    {
        private int m_region = -1;

        /// <summary>
        /// Construct a MultiImpressionButton for a given UI region
        /// </summary>
        /// <param name="region">A region (0-14)</param>
        public MultiImpressionButton(int region)
        {
            ImageSource source = GetImage(region);
            System.Windows.Controls.Image image = new System.Windows.Controls.Image();
            image.Source = source;
            AddChild(image);
            m_region = region;
        }

        /// <summary>
        /// Gets the region (in UI 0-14) that this button is used for
        /// </summary>
        public int Region
        {
            get { return m_region; }
        }

        // Combine an impression and an outline to give us various images showing which can be selected to use.
        private BitmapImage GetImage(int region)
        {
            // Region 0-14 splits into impression (region % 6) and outline (region / 6 + 1); region
            // 13 gives impression 1 (image 2) and outline 3.
            int impr = region % 6;
            int outline = region / 6 + 1; // from 1
            System.Drawing.Image image = Images[impr + 1];
            // Outline 1 means no overlay, so regions 0-5 show the plain impression image.
            if (outline > 1 && outline <= 6)
            {
                System.Drawing.Image over = Overlays[outline];
                // Draws onto a copy of the Images entry, so the shared image stays plain for later
                // buttons.
                image = new Bitmap(image);
                Graphics g = Graphics.FromImage(image);
                g.DrawImage(over, new Point(0, 0));
            }
            return ConvertImage(image);
        }
    }
}
