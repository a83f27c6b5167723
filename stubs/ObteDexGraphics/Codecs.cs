// Stand-in for ObteDexGraphics' CoCo image codecs (the author's library, not available), written from Phoenix's
// image editor on the Atalasoft stand-in's decoder/encoder bases.
// .mge/.mgc, ColorMax Deluxe, as documented: a 51-byte header (0 image type 0 = 320x200x16; 1-16 palette, one CoCo 3
//   colour byte each, 00RGBrgb; 17 colour space 0 = RGB, 1 = composite; 18 compression 0 = compressed, else not;
//   19-48 title, zero-terminated; 49 cycle delay; 50 cycle range), then 32000 bytes of 4-bit pixels (left pixel in
//   the high nibble), or for compressed files (count, byte) pairs ending with a count of 0. Composite palettes are
//   read as RGB ones.
// .cbm and .332: no documentation of either was found, so they use the plainest layout their names and the editor
//   imply. .cbm ("CoCo 3, bitmap only"): the 16 palette bytes as in .mge, then rows of 160 bytes of 4-bit pixels
//   (320 wide, height from the file's length). .332 ("RRRGGGBB DAC bitmap"): width and height as big-endian 16-bit
//   words, then one RRRGGGBB byte a pixel.
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using Atalasoft.Imaging;
using Atalasoft.Imaging.Codec;

namespace ObteDexGraphics
{
    internal static class CoCo3
    {
        // 00RGBrgb: bit 5/2 red high/low, 4/1 green, 3/0 blue; each channel 0, 85, 170 or 255.
        public static Color ToColor(int b) => Color.FromArgb((((b >> 4) & 2) | ((b >> 2) & 1)) * 85,
            (((b >> 3) & 2) | ((b >> 1) & 1)) * 85, (((b >> 2) & 2) | (b & 1)) * 85);

        static int ToCode(int argb)
        {
            int r = (((argb >> 16) & 255) + 42) / 85, g = (((argb >> 8) & 255) + 42) / 85, b = ((argb & 255) + 42) / 85;
            return ((r & 2) << 4) | ((g & 2) << 3) | ((b & 2) << 2) | ((r & 1) << 2) | ((g & 1) << 1) | (b & 1);
        }

        public static bool IsPalette(byte[] h, int at) => Enumerable.Range(at, 16).All(i => h[i] < 64);

        // The image as 4-bit pixels on a 16-colour CoCo 3 palette: each pixel is moved to its nearest CoCo 3 colour;
        // if more than 16 remain, the 16 most used are kept and the others go to their nearest kept colour.
        public static byte[] Pack(AtalaImage image, int width, int height, byte[] palette)
        {
            if (image.Width != width || (height > 0 && image.Height != height))
                throw new ArgumentException($"This CoCo format holds {width}x{(height > 0 ? height.ToString() : "any")} images.");
            var codes = Pixels.Argb(image.Bitmap).Select(ToCode).ToArray();
            var used = codes.GroupBy(c => c).OrderByDescending(g => g.Count()).Take(16).Select(g => g.Key).ToArray();
            var colors = used.Select(ToColor).ToArray();
            var map = Enumerable.Range(0, 64).Select(c => Pixels.Nearest(colors, ToColor(c).R, ToColor(c).G, ToColor(c).B)).ToArray();
            Array.Clear(palette, 0, 16);
            for (int i = 0; i < used.Length; i++) palette[i] = (byte)used[i];
            var packed = new byte[codes.Length / 2];
            for (int i = 0; i < packed.Length; i++) packed[i] = (byte)(map[codes[2 * i]] << 4 | map[codes[2 * i + 1]]);
            return packed;
        }

        public static AtalaImage Unpack(byte[] data, int at, int width, int height, byte[] h, int paletteAt)
        {
            var idx = new byte[width * height];
            for (int i = 0; i < idx.Length; i++) idx[i] = (byte)((data[at + i / 2] >> (i % 2 == 0 ? 4 : 0)) & 15);
            var palette = Enumerable.Range(paletteAt, 16).Select(i => ToColor(h[i])).ToArray();
            return new AtalaImage(Pixels.Indexed(idx, width, height, palette), true);
        }
    }

    public class Codec_ColorMaxDeluxe_Decoder : ImageDecoder
    {
        public override bool IsValidFormat(Stream stream)
        {
            var h = ReadAll(stream);
            return h.Length > 51 && h[0] == 0 && CoCo3.IsPalette(h, 1) && h[17] <= 1 && (h[18] == 0 || h.Length >= 51 + 32000);
        }

        public override AtalaImage Read(Stream stream, object progress)
        {
            var f = ReadAll(stream);
            if (f.Length < 51 || f[0] != 0) throw new InvalidDataException("Not a 320x200 ColorMax Deluxe image.");
            var data = new byte[32000];
            if (f[18] != 0) Array.Copy(f, 51, data, 0, Math.Min(32000, f.Length - 51));
            else
                for (int i = 51, o = 0; i + 1 < f.Length && f[i] != 0 && o < data.Length; i += 2)
                    for (int n = 0; n < f[i] && o < data.Length; n++) data[o++] = f[i + 1];
            return CoCo3.Unpack(data, 0, 320, 200, f, 1);
        }
    }

    public class Codec_ColorMaxDeluxe_Encoder : ImageEncoder
    {
        readonly bool compressed;
        public Codec_ColorMaxDeluxe_Encoder(bool compressed) { this.compressed = compressed; }

        public override void Save(Stream s, AtalaImage image, object progress)
        {
            var h = new byte[51];
            var palette = new byte[16];
            var data = CoCo3.Pack(image, 320, 200, palette);
            palette.CopyTo(h, 1);
            h[18] = (byte)(compressed ? 0 : 0xFF);
            s.Write(h, 0, h.Length);
            if (!compressed) { s.Write(data, 0, data.Length); return; }
            for (int i = 0; i < data.Length;)
            {
                int n = 1;
                while (i + n < data.Length && n < 255 && data[i + n] == data[i]) n++;
                s.WriteByte((byte)n); s.WriteByte(data[i]);
                i += n;
            }
            s.WriteByte(0);
        }
    }

    public class Codec_CoCoBitmap_Decoder : ImageDecoder
    {
        public override bool IsValidFormat(Stream stream)
        {
            var f = ReadAll(stream);
            return f.Length > 16 && (f.Length - 16) % 160 == 0 && CoCo3.IsPalette(f, 0);
        }

        public override AtalaImage Read(Stream stream, object progress)
        {
            var f = ReadAll(stream);
            if (f.Length <= 16 || (f.Length - 16) % 160 != 0) throw new InvalidDataException("Not a CoCo bitmap.");
            return CoCo3.Unpack(f, 16, 320, (f.Length - 16) / 160, f, 0);
        }
    }

    public class Codec_CoCoBitmap_Encoder : ImageEncoder
    {
        public override void Save(Stream s, AtalaImage image, object progress)
        {
            var palette = new byte[16];
            var data = CoCo3.Pack(image, 320, 0, palette);
            s.Write(palette, 0, 16);
            s.Write(data, 0, data.Length);
        }
    }

    public class Codec332_Decoder : ImageDecoder
    {
        static readonly Color[] Colors = Enumerable.Range(0, 256)
            .Select(c => Color.FromArgb((c >> 5) * 255 / 7, ((c >> 2) & 7) * 255 / 7, (c & 3) * 85)).ToArray();

        public override bool IsValidFormat(Stream stream)
        {
            var f = ReadAll(stream);
            return f.Length > 4 && 4L + (f[0] << 8 | f[1]) * (f[2] << 8 | f[3]) == f.Length;
        }

        public override AtalaImage Read(Stream stream, object progress)
        {
            var f = ReadAll(stream);
            int w = f[0] << 8 | f[1], h = f[2] << 8 | f[3];
            return new AtalaImage(Pixels.Indexed(f.Skip(4).Take(w * h).ToArray(), w, h, Colors), true);
        }
    }

    public class Codec332_Encoder : ImageEncoder
    {
        // The editor passes False; this stand-in writes the one layout described above.
        public Codec332_Encoder(bool option) { }

        public override void Save(Stream s, AtalaImage image, object progress)
        {
            BE(s, image.Width, 2); BE(s, image.Height, 2);
            foreach (int c in Pixels.Argb(image.Bitmap))
                s.WriteByte((byte)((((c >> 16) & 255) >> 5) << 5 | (((c >> 8) & 255) >> 5) << 2 | (c & 255) >> 6));
        }
    }
}
