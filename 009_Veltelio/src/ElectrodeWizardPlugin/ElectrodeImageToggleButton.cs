using System.IO;
using System.Windows.Controls.Primitives;
using System.Windows.Media.Imaging;

namespace Veltelio.ElectrodeWizardPlugin
{
    /// <summary>
    /// A toggle button that shows an image and no text. Images holds the impression pictures
    /// (1-6) and Overlays the outlines drawn over them (2-6), shared by every button. The artwork
    /// is not in the files: each picture is a blank placeholder of the button's size.
    /// </summary>
    internal class ElectrodeImageToggleButton : ToggleButton
    {
        private const int ImageSize = 48;

        protected static readonly System.Drawing.Image[] Images = Placeholders();
        protected static readonly System.Drawing.Image[] Overlays = Placeholders();

        private static System.Drawing.Image[] Placeholders()
        {
            var images = new System.Drawing.Image[7];
            for (int i = 1; i < images.Length; i++)
                images[i] = new System.Drawing.Bitmap(ImageSize, ImageSize);
            return images;
        }

        /// <summary>
        /// Converts a drawing image to an image source that WPF can show.
        /// </summary>
        protected static BitmapImage ConvertImage(System.Drawing.Image image)
        {
            var stream = new MemoryStream();
            image.Save(stream, System.Drawing.Imaging.ImageFormat.Png);
            stream.Position = 0;
            var result = new BitmapImage();
            result.BeginInit();
            result.CacheOption = BitmapCacheOption.OnLoad;
            result.StreamSource = stream;
            result.EndInit();
            return result;
        }
    }
}
