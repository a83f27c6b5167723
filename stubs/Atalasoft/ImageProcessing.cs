// Stand-in for Atalasoft dotImage's image commands (Atalasoft.Imaging.ImageProcessing and its Transforms and Effects
// namespaces), written from Phoenix's image editor on System.Drawing. Each command makes a new image from the old one.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace Atalasoft.Imaging.ImageProcessing
{
    public abstract class ImageCommand
    {
        public AtalaImage Apply(AtalaImage image) => new AtalaImage(Run(image.Bitmap), true);
        internal abstract Bitmap Run(Bitmap source);
    }

    public enum ResampleMethod { Default }

    // Adaptive palette of the given size (median cut), then Floyd-Steinberg dithering to it.
    public class ReduceColorsCommand : ImageCommand
    {
        readonly int colors;
        public ReduceColorsCommand(int colors) { this.colors = colors; }

        internal override Bitmap Run(Bitmap source)
        {
            var px = Pixels.Argb(source);
            var boxes = new List<int[]> { px.Select(c => c & 0xFFFFFF).ToArray() };
            while (boxes.Count < colors)
            {
                int best = -1, bestRange = 0, bestShift = 0;
                for (int i = 0; i < boxes.Count; i++)
                    for (int shift = 0; shift <= 16; shift += 8)
                    {
                        int lo = 255, hi = 0;
                        foreach (int c in boxes[i]) { int v = (c >> shift) & 255; if (v < lo) lo = v; if (v > hi) hi = v; }
                        if (hi - lo > bestRange) { bestRange = hi - lo; best = i; bestShift = shift; }
                    }
                if (best < 0) break;
                var box = boxes[best].OrderBy(c => (c >> bestShift) & 255).ToArray();
                boxes[best] = box.Take(box.Length / 2).ToArray();
                boxes.Add(box.Skip(box.Length / 2).ToArray());
            }
            var palette = boxes.Select(b => Color.FromArgb((int)b.Average(c => (c >> 16) & 255),
                (int)b.Average(c => (c >> 8) & 255), (int)b.Average(c => c & 255))).ToArray();
            return Pixels.Indexed(Pixels.Diffuse(px, source.Width, source.Height, palette, 1, 1), source.Width, source.Height, palette);
        }
    }
}

namespace Atalasoft.Imaging.ImageProcessing.Transforms
{
    public enum FlipDirection { Horizontal, Vertical }
    public enum InterpolationMode { Default, Best }

    public class CropCommand : ImageCommand
    {
        readonly Rectangle bounds;
        public CropCommand(Rectangle bounds) { this.bounds = bounds; }

        // The part of the rectangle that lies on the image.
        internal override Bitmap Run(Bitmap source)
        {
            var r = Rectangle.Intersect(bounds, new Rectangle(0, 0, source.Width, source.Height));
            if (r.Width <= 0 || r.Height <= 0) throw new ArgumentException("The crop rectangle is outside the image.");
            var px = Pixels.Argb(source);
            var o = new int[r.Width * r.Height];
            for (int y = 0; y < r.Height; y++) Array.Copy(px, (r.Y + y) * source.Width + r.X, o, y * r.Width, r.Width);
            return Pixels.FromArgb(o, r.Width, r.Height);
        }
    }

    public class FlipCommand : ImageCommand
    {
        readonly FlipDirection direction;
        public FlipCommand(FlipDirection direction) { this.direction = direction; }

        internal override Bitmap Run(Bitmap source) =>
            Pixels.Turned(source, direction == FlipDirection.Horizontal ? RotateFlipType.RotateNoneFlipX : RotateFlipType.RotateNoneFlipY);
    }

    // Quarter turns clockwise (the editor turns by 90 and -90 degrees); the pixels move exactly.
    public class RotateCommand : ImageCommand
    {
        readonly double angle;

        public RotateCommand(double angle, InterpolationMode mode, Color background) { this.angle = angle; }

        // RotateFlipType's first four values are 0 to 3 quarter turns clockwise.
        internal override Bitmap Run(Bitmap source) => Pixels.Turned(source, (RotateFlipType)(int)(((angle % 360) + 360) % 360 / 90));
    }

    public class ResampleCommand : ImageCommand
    {
        readonly Size size;
        public ResampleCommand(Size size, ResampleMethod method) { this.size = size; }

        // Same size: an exact copy, so a crop at the screen size keeps its colours.
        internal override Bitmap Run(Bitmap source)
        {
            if (source.Size == size) return Pixels.Copy(source);
            var b = new Bitmap(size.Width, size.Height);
            using (var g = Graphics.FromImage(b))
            using (var wrap = new System.Drawing.Imaging.ImageAttributes())
            {
                wrap.SetWrapMode(System.Drawing.Drawing2D.WrapMode.TileFlipXY);
                g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
                g.DrawImage(source, new Rectangle(Point.Empty, size), 0, 0, source.Width, source.Height, GraphicsUnit.Pixel, wrap);
            }
            return b;
        }
    }
}

namespace Atalasoft.Imaging.ImageProcessing.Effects
{
    // Maps brightness linearly so that the darkest lowCut percent of pixels become black and the brightest
    // highCut percent white; the same map is applied to R, G and B, so hues are kept.
    public class BrightnessHistogramStretchCommand : ImageCommand
    {
        readonly int lowCut, highCut;

        // option: the editor passes False; it has no use here.
        public BrightnessHistogramStretchCommand(int lowCut, int highCut, bool option) { this.lowCut = lowCut; this.highCut = highCut; }

        // Every command here works on any pixel format; the flag is kept for the caller.
        public bool ApplyToAnyPixelFormat { get; set; }

        internal override Bitmap Run(Bitmap source) => Stretch(source, lowCut, highCut);

        internal static Bitmap Stretch(Bitmap source, double lowCut, double highCut)
        {
            var px = Pixels.Argb(source);
            var hist = new int[256];
            foreach (int c in px) hist[Luma(c)]++;
            int lo = 0, hi = 255;
            for (long n = 0; lo < 255 && (n += hist[lo]) <= px.Length * lowCut / 100; lo++) { }
            for (long n = 0; hi > 0 && (n += hist[hi]) <= px.Length * highCut / 100; hi--) { }
            if (hi <= lo) return Pixels.Copy(source);
            var map = Enumerable.Range(0, 256).Select(v => (int)Pixels.Clamp((v - lo) * 255.0 / (hi - lo))).ToArray();
            return Pixels.FromArgb(px.Select(c => (int)(c & 0xFF000000) | map[(c >> 16) & 255] << 16 | map[(c >> 8) & 255] << 8 | map[c & 255]).ToArray(),
                source.Width, source.Height);
        }

        static int Luma(int c) => (((c >> 16) & 255) * 299 + ((c >> 8) & 255) * 587 + (c & 255) * 114) / 1000;
    }

    // Stretches brightness from the darkest to the brightest pixel.
    public class AutoContrastCommand : ImageCommand
    {
        internal override Bitmap Run(Bitmap source) => BrightnessHistogramStretchCommand.Stretch(source, 0, 0);
    }

    // Grey world: scales each channel so that the three channel averages meet.
    public class AutoWhiteBalanceCommand : ImageCommand
    {
        internal override Bitmap Run(Bitmap source)
        {
            var px = Pixels.Argb(source);
            double r = px.Average(c => (c >> 16) & 255), g = px.Average(c => (c >> 8) & 255), b = px.Average(c => c & 255), grey = (r + g + b) / 3;
            if (r == 0 || g == 0 || b == 0) return Pixels.Copy(source);
            return Pixels.FromArgb(px.Select(c => (int)(c & 0xFF000000) | (int)Pixels.Clamp(((c >> 16) & 255) * grey / r) << 16
                | (int)Pixels.Clamp(((c >> 8) & 255) * grey / g) << 8 | (int)Pixels.Clamp((c & 255) * grey / b)).ToArray(), source.Width, source.Height);
        }
    }
}
