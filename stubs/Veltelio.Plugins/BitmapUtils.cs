// Stand-in for the maker's plug-in framework: reads a plug-in or pane icon (an image file) into
// the pixel form the host's bitmap calls take (BGRA, 4 bytes a pixel, rows top down).
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;
using PowerMILL;

namespace Veltelio.Plugins.Framework
{
    internal static class BitmapUtils
    {
        public static void Load(string path, out PluginBitmapFormat format, out byte[] pixels, out int width, out int height)
        {
            format = PluginBitmapFormat.PMILL_BITMAP_FORMAT_FAIL;
            pixels = new byte[0];
            width = 0;
            height = 0;
            if (!File.Exists(path)) return;
            try
            {
                using (Bitmap image = new Bitmap(path))
                {
                    width = image.Width;
                    height = image.Height;
                    BitmapData data = image.LockBits(new Rectangle(0, 0, width, height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
                    try
                    {
                        pixels = new byte[width * height * 4];
                        for (int y = 0; y < height; y++)
                        {
                            Marshal.Copy(data.Scan0 + y * data.Stride, pixels, y * width * 4, width * 4);
                        }
                    }
                    finally
                    {
                        image.UnlockBits(data);
                    }
                    format = PluginBitmapFormat.PMILL_BITMAP_FORMAT_BGRA32;
                }
            }
            catch (System.Exception)
            {
                format = PluginBitmapFormat.PMILL_BITMAP_FORMAT_FAIL;
                pixels = new byte[0];
                width = 0;
                height = 0;
            }
        }
    }
}
