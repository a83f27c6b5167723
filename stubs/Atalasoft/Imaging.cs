// Stand-in for Atalasoft dotImage's Atalasoft.Imaging (AtalaImage) and Atalasoft.Imaging.Drawing (the rubberband's
// pen), written from Phoenix's image editor on System.Drawing. Pixels holds the pixel helpers the other stand-ins share.
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Linq;
using System.Runtime.InteropServices;

namespace Atalasoft.Imaging
{
    // An image: a private copy of a Bitmap. Commands never change it in place; they make a new one.
    // Serializable because Mono's clipboard serializes what the editor copies.
    [Serializable]
    public class AtalaImage : IDisposable
    {
        internal Bitmap Bitmap { get; }

        public AtalaImage(Bitmap bitmap) : this(Pixels.Copy(bitmap), true) { }
        internal AtalaImage(Bitmap owned, bool own) { Bitmap = owned; }

        public static AtalaImage FromBitmap(Bitmap bitmap) => new AtalaImage(bitmap);
        public Bitmap ToBitmap() => Pixels.Copy(Bitmap);
        public int Width => Bitmap.Width;
        public int Height => Bitmap.Height;
        public void Dispose() => Bitmap.Dispose();
    }

    internal static class Pixels
    {
        // A copy that keeps the pixel format (and so an indexed image's palette).
        public static Bitmap Copy(Bitmap b) => b.Clone(new Rectangle(0, 0, b.Width, b.Height), b.PixelFormat);

        // The pixels as 32-bit ARGB values, row by row.
        public static int[] Argb(Bitmap src)
        {
            using (var b = new Bitmap(src.Width, src.Height, PixelFormat.Format32bppArgb))
            {
                using (var g = Graphics.FromImage(b))
                {
                    g.CompositingMode = System.Drawing.Drawing2D.CompositingMode.SourceCopy;
                    g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor;
                    g.DrawImage(src, new Rectangle(0, 0, b.Width, b.Height));
                }
                var px = new int[b.Width * b.Height];
                var d = b.LockBits(new Rectangle(0, 0, b.Width, b.Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
                Marshal.Copy(d.Scan0, px, 0, px.Length);
                b.UnlockBits(d);
                return px;
            }
        }

        public static Bitmap FromArgb(int[] px, int w, int h)
        {
            var b = new Bitmap(w, h, PixelFormat.Format32bppArgb);
            var d = b.LockBits(new Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb);
            Marshal.Copy(px, 0, d.Scan0, px.Length);
            b.UnlockBits(d);
            return b;
        }

        // A 32-bit copy of the pixels, turned or mirrored.
        public static Bitmap Turned(Bitmap source, RotateFlipType type)
        {
            var b = FromArgb(Argb(source), source.Width, source.Height);
            b.RotateFlip(type);
            return b;
        }

        // An 8-bit indexed bitmap; palette slots past the given colours repeat the first one.
        public static Bitmap Indexed(byte[] idx, int w, int h, Color[] palette)
        {
            var b = new Bitmap(w, h, PixelFormat.Format8bppIndexed);
            var p = b.Palette;
            for (int i = 0; i < p.Entries.Length; i++)
                p.Entries[i] = Color.FromArgb(255, palette[i < palette.Length ? i : 0]);
            b.Palette = p;
            var d = b.LockBits(new Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format8bppIndexed);
            for (int y = 0; y < h; y++) Marshal.Copy(idx, y * w, d.Scan0 + y * d.Stride, w);
            b.UnlockBits(d);
            return b;
        }

        public static int Nearest(Color[] palette, double r, double g, double b)
        {
            int best = 0; double bestD = double.MaxValue;
            for (int i = 0; i < palette.Length; i++)
            {
                double dr = r - palette[i].R, dg = g - palette[i].G, db = b - palette[i].B, dd = dr * dr + dg * dg + db * db;
                if (dd < bestD) { bestD = dd; best = i; }
            }
            return best;
        }

        // Error-diffusion kernels {dx, dy, weight}: 1 Floyd-Steinberg (/16), 2 Burkes (/32), 3 Jarvis-Judice-Ninke (/48).
        static readonly int[][,] Kernels =
        {
            null,
            new[,] { { 1, 0, 7 }, { -1, 1, 3 }, { 0, 1, 5 }, { 1, 1, 1 } },
            new[,] { { 1, 0, 8 }, { 2, 0, 4 }, { -2, 1, 2 }, { -1, 1, 4 }, { 0, 1, 8 }, { 1, 1, 4 }, { 2, 1, 2 } },
            new[,] { { 1, 0, 7 }, { 2, 0, 5 }, { -2, 1, 3 }, { -1, 1, 5 }, { 0, 1, 7 }, { 1, 1, 5 }, { 2, 1, 3 },
                     { -2, 2, 1 }, { -1, 2, 3 }, { 0, 2, 5 }, { 1, 2, 3 }, { 2, 2, 1 } },
        };

        // Maps every pixel to its nearest palette entry, spreading the given share (0..1) of each pixel's error
        // over its neighbours with the chosen kernel (0 = no diffusion). Returns the palette index of each pixel.
        public static byte[] Diffuse(int[] px, int w, int h, Color[] palette, int filter, double share)
        {
            var k = Kernels[filter];
            int kn = k == null ? 0 : k.GetLength(0);
            double div = k == null ? 1 : Enumerable.Range(0, kn).Sum(i => k[i, 2]);
            var err = new double[px.Length * 3];
            var idx = new byte[px.Length];
            for (int y = 0; y < h; y++)
                for (int x = 0; x < w; x++)
                {
                    int i = y * w + x, c = px[i];
                    double r = Clamp(((c >> 16) & 255) + err[i * 3]), g = Clamp(((c >> 8) & 255) + err[i * 3 + 1]), b = Clamp((c & 255) + err[i * 3 + 2]);
                    int n = Nearest(palette, r, g, b);
                    idx[i] = (byte)n;
                    if (kn == 0 || share <= 0) continue;
                    double er = (r - palette[n].R) * share / div, eg = (g - palette[n].G) * share / div, eb = (b - palette[n].B) * share / div;
                    for (int j = 0; j < kn; j++)
                    {
                        int xx = x + k[j, 0], yy = y + k[j, 1];
                        if (xx < 0 || xx >= w || yy >= h) continue;
                        int t = (yy * w + xx) * 3;
                        err[t] += er * k[j, 2]; err[t + 1] += eg * k[j, 2]; err[t + 2] += eb * k[j, 2];
                    }
                }
            return idx;
        }

        public static double Clamp(double v) => v < 0 ? 0 : v > 255 ? 255 : v;
    }
}

namespace Atalasoft.Imaging.Drawing
{
    public enum LineStyle { Solid, Dash }

    // The pen a rubberband is drawn with; CustomDashPattern is in pixels.
    public class AtalaPen
    {
        public Color Color { get; set; } = Color.Black;
        public float Width { get; set; } = 1;
        public LineStyle LineStyle { get; set; }
        public int[] CustomDashPattern { get; set; }

        internal Pen Create()
        {
            var p = new Pen(Color, Width);
            if (LineStyle == LineStyle.Dash && CustomDashPattern != null && CustomDashPattern.Length > 0)
                p.DashPattern = CustomDashPattern.Select(v => Math.Max(v / Width, 0.1f)).ToArray();
            else if (LineStyle == LineStyle.Dash)
                p.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash;
            return p;
        }
    }
}
