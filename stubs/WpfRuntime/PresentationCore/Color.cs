// Run-time stand-in for System.Windows.Media.Color of WPF's PresentationCore under Mono, which has
// no WPF: an sRGB colour with alpha, made by FromRgb (what the plug-in framework stand-in's
// CommandUtils.GetColourTokens calls for 017's COLOUR command).
namespace System.Windows.Media
{
    public struct Color
    {
        public byte A { get; set; }
        public byte R { get; set; }
        public byte G { get; set; }
        public byte B { get; set; }

        public static Color FromRgb(byte r, byte g, byte b)
        {
            Color c = new Color();
            c.A = 255;
            c.R = r;
            c.G = g;
            c.B = b;
            return c;
        }

        public override string ToString()
        {
            return string.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", A, R, G, B);
        }
    }
}
