// Stand-in for ObteDexGraphics (the author's CoCo graphics library, not available): gfx's palettes and dithering,
// and Palette, written from Phoenix's image editor. The palette tables themselves are not documented; those here
// are: Ideal = the 16 IBM CGA colours (all on the CoCo 3's 64-colour grid), B&W, LView = the 16 Windows VGA colours,
// 16 greys, Skin = a ramp of 16 skin tones.
using System.Drawing;
using System.Linq;
using Atalasoft.Imaging;

namespace ObteDexGraphics
{
    public class gfx
    {
        static Color[] Rgb(params int[] v) => v.Select(c => Color.FromArgb(255, Color.FromArgb(c))).ToArray();

        public Color[] IdealPalette16 => Rgb(0x000000, 0x0000AA, 0x00AA00, 0x00AAAA, 0xAA0000, 0xAA00AA, 0xAA5500, 0xAAAAAA,
            0x555555, 0x5555FF, 0x55FF55, 0x55FFFF, 0xFF5555, 0xFF55FF, 0xFFFF55, 0xFFFFFF);
        public Color[] BWPalette2 => Rgb(0x000000, 0xFFFFFF);
        public Color[] LViewPalette16 => Rgb(0x000000, 0x800000, 0x008000, 0x808000, 0x000080, 0x800080, 0x008080, 0xC0C0C0,
            0x808080, 0xFF0000, 0x00FF00, 0xFFFF00, 0x0000FF, 0xFF00FF, 0x00FFFF, 0xFFFFFF);
        public Color[] Grays16 => Enumerable.Range(0, 16).Select(i => Color.FromArgb(i * 17, i * 17, i * 17)).ToArray();
        public Color[] SkinPalette16 => Enumerable.Range(0, 16).Select(i => Color.FromArgb(40 + i * 14, 20 + i * 13, 10 + i * 13)).ToArray();

        // Each pixel becomes its nearest palette colour. filter: 0 none, 1 Floyd-Steinberg, 2 Burkes, 3 Jarvis;
        // errorLevel 0..255 is the share of each pixel's error passed on (255 = all). The result is 8-bit indexed.
        public Bitmap DitherToNewPalette(Bitmap source, Color[] palette, int filter, short errorLevel) =>
            Pixels.Indexed(Pixels.Diffuse(Pixels.Argb(source), source.Width, source.Height, palette, filter, errorLevel / 255.0),
                source.Width, source.Height, palette);
    }

    public class Palette
    {
        public Palette(int size) { }
    }
}
