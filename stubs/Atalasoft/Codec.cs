// Stand-in for Atalasoft dotImage's Atalasoft.Imaging.Codec (decoder/encoder bases, the decoder registry and the
// encoders Phoenix's image editor saves with), written from Phoenix's callers. System.Drawing reads and writes BMP,
// JPEG, GIF, PNG and TIFF; PNM, TGA, WBMP, PCX and PSD are written here as header + pixels. TLA and WMF are not
// written: their encoders throw NotSupportedException (the editor reports "There was a problem trying to save").
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Text;

namespace Atalasoft.Imaging.Codec
{
    public abstract class ImageDecoder
    {
        // Whether the stream holds this decoder's format; RegisteredDecoders puts the position back.
        public abstract bool IsValidFormat(Stream stream);
        // progress: the editor passes Nothing; no progress is reported.
        public abstract AtalaImage Read(Stream stream, object progress);

        protected static byte[] ReadAll(Stream s)
        {
            var ms = new MemoryStream();
            s.CopyTo(ms);
            return ms.ToArray();
        }
    }

    public abstract class ImageEncoder
    {
        public abstract void Save(Stream stream, AtalaImage image, object progress);

        protected static void Gdi(Stream s, AtalaImage image, ImageFormat format) => image.Bitmap.Save(s, format);

        protected static void BE(Stream s, int value, int bytes)
        {
            for (int i = bytes - 1; i >= 0; i--) s.WriteByte((byte)(value >> (8 * i)));
        }
    }

    public static class RegisteredDecoders
    {
        public static List<ImageDecoder> Decoders { get; } = new List<ImageDecoder> { new GdiDecoder() };

        // The first registered decoder that recognises the stream, or Nothing.
        public static ImageDecoder GetDecoder(Stream stream)
        {
            foreach (var d in Decoders)
            {
                long at = stream.Position;
                bool ok;
                try { ok = d.IsValidFormat(stream); } finally { stream.Position = at; }
                if (ok) return d;
            }
            return null;
        }
    }

    // BMP, JPEG, GIF, PNG and TIFF, told apart by their signatures.
    internal class GdiDecoder : ImageDecoder
    {
        public override bool IsValidFormat(Stream stream)
        {
            var h = new byte[4];
            if (stream.Read(h, 0, 4) < 4) return false;
            return (h[0] == 'B' && h[1] == 'M') || (h[0] == 0x89 && h[1] == 'P' && h[2] == 'N' && h[3] == 'G')
                || (h[0] == 'G' && h[1] == 'I' && h[2] == 'F') || (h[0] == 0xFF && h[1] == 0xD8)
                || (h[0] == 'I' && h[1] == 'I' && h[2] == 42 && h[3] == 0) || (h[0] == 'M' && h[1] == 'M' && h[2] == 0 && h[3] == 42);
        }

        // The Bitmap keeps reading from its own memory copy, so the file can be closed.
        public override AtalaImage Read(Stream stream, object progress) =>
            new AtalaImage(new Bitmap(new MemoryStream(ReadAll(stream))), true);
    }

    public class BmpEncoder : ImageEncoder
    {
        public override void Save(Stream s, AtalaImage image, object progress) => Gdi(s, image, ImageFormat.Bmp);
    }

    public class PngEncoder : ImageEncoder
    {
        public override void Save(Stream s, AtalaImage image, object progress) => Gdi(s, image, ImageFormat.Png);
    }

    // Written from a 32-bit copy: libgdiplus writes no indexed TIFF.
    public class TiffEncoder : ImageEncoder
    {
        public override void Save(Stream s, AtalaImage image, object progress)
        {
            using (var b = Pixels.FromArgb(Pixels.Argb(image.Bitmap), image.Width, image.Height)) b.Save(s, ImageFormat.Tiff);
        }
    }

    // An image of up to 256 colours is written with exactly its colours; System.Drawing picks a palette for others.
    // The editor passes (False, True); System.Drawing's GIF writer takes no options, so both are kept unused.
    public class GifEncoder : ImageEncoder
    {
        public GifEncoder(bool option1, bool option2) { }

        public override void Save(Stream s, AtalaImage image, object progress)
        {
            var px = Pixels.Argb(image.Bitmap);
            var colors = px.Distinct().Take(257).ToArray();
            if (colors.Length > 256) { Gdi(s, image, ImageFormat.Gif); return; }
            var index = Enumerable.Range(0, colors.Length).ToDictionary(i => colors[i], i => (byte)i);
            using (var b = Pixels.Indexed(px.Select(c => index[c]).ToArray(), image.Width, image.Height, colors.Select(Color.FromArgb).ToArray()))
                b.Save(s, ImageFormat.Gif);
        }
    }

    public class JpegEncoder : ImageEncoder
    {
        readonly int quality;
        public JpegEncoder(int quality) { this.quality = quality; }

        public override void Save(Stream s, AtalaImage image, object progress)
        {
            var codec = ImageCodecInfo.GetImageEncoders().First(c => c.FormatID == ImageFormat.Jpeg.Guid);
            var p = new EncoderParameters(1);
            p.Param[0] = new EncoderParameter(System.Drawing.Imaging.Encoder.Quality, (long)quality);
            image.Bitmap.Save(s, codec, p);
        }
    }

    // Netpbm binary PPM (P6).
    public class PnmEncoder : ImageEncoder
    {
        public override void Save(Stream s, AtalaImage image, object progress)
        {
            var h = Encoding.ASCII.GetBytes($"P6\n{image.Width} {image.Height}\n255\n");
            s.Write(h, 0, h.Length);
            foreach (int c in Pixels.Argb(image.Bitmap))
            {
                s.WriteByte((byte)(c >> 16)); s.WriteByte((byte)(c >> 8)); s.WriteByte((byte)c);
            }
        }
    }

    // Truevision TGA, uncompressed 24-bit true colour (type 2), rows from the top.
    public class TgaEncoder : ImageEncoder
    {
        public override void Save(Stream s, AtalaImage image, object progress)
        {
            var h = new byte[18];
            h[2] = 2;
            h[12] = (byte)image.Width; h[13] = (byte)(image.Width >> 8);
            h[14] = (byte)image.Height; h[15] = (byte)(image.Height >> 8);
            h[16] = 24; h[17] = 0x20;
            s.Write(h, 0, h.Length);
            foreach (int c in Pixels.Argb(image.Bitmap))
            {
                s.WriteByte((byte)c); s.WriteByte((byte)(c >> 8)); s.WriteByte((byte)(c >> 16));
            }
        }
    }

    // WAP WBMP type 0: header, then 1 bit a pixel (1 = white), rows padded to a byte.
    public class WbmpEncoder : ImageEncoder
    {
        public override void Save(Stream s, AtalaImage image, object progress)
        {
            s.WriteByte(0); s.WriteByte(0);
            MultiByte(s, image.Width); MultiByte(s, image.Height);
            var px = Pixels.Argb(image.Bitmap);
            for (int y = 0; y < image.Height; y++)
                for (int x = 0; x < image.Width; x += 8)
                {
                    int b = 0;
                    for (int i = 0; i < 8; i++)
                    {
                        int c = x + i < image.Width ? px[y * image.Width + x + i] : 0;
                        if ((((c >> 16) & 255) * 299 + ((c >> 8) & 255) * 587 + (c & 255) * 114) >= 128000) b |= 0x80 >> i;
                    }
                    s.WriteByte((byte)b);
                }
        }

        static void MultiByte(Stream s, int v)
        {
            int n = 0;
            while (v >> (7 * (n + 1)) != 0) n++;
            for (; n > 0; n--) s.WriteByte((byte)(0x80 | ((v >> (7 * n)) & 0x7F)));
            s.WriteByte((byte)(v & 0x7F));
        }
    }

    // ZSoft PCX version 5, 24-bit as three 8-bit planes, run-length encoded.
    public class PcxEncoder : ImageEncoder
    {
        public override void Save(Stream s, AtalaImage image, object progress)
        {
            int w = image.Width, hgt = image.Height, line = (w + 1) & ~1;
            var h = new byte[128];
            h[0] = 10; h[1] = 5; h[2] = 1; h[3] = 8;
            Le(h, 8, w - 1); Le(h, 10, hgt - 1); Le(h, 12, 72); Le(h, 14, 72);
            h[65] = 3; Le(h, 66, line); Le(h, 68, 1);
            s.Write(h, 0, h.Length);
            var px = Pixels.Argb(image.Bitmap);
            var row = new byte[line];
            for (int y = 0; y < hgt; y++)
                for (int shift = 16; shift >= 0; shift -= 8)
                {
                    for (int x = 0; x < w; x++) row[x] = (byte)(px[y * w + x] >> shift);
                    for (int x = 0; x < line;)
                    {
                        int n = 1;
                        while (x + n < line && n < 63 && row[x + n] == row[x]) n++;
                        if (n > 1 || row[x] >= 0xC0) s.WriteByte((byte)(0xC0 | n));
                        s.WriteByte(row[x]);
                        x += n;
                    }
                }
        }

        static void Le(byte[] h, int at, int v) { h[at] = (byte)v; h[at + 1] = (byte)(v >> 8); }
    }

    // Photoshop PSD version 1: header, empty colour-mode/resource/layer sections, raw RGB planes.
    public class PsdEncoder : ImageEncoder
    {
        public override void Save(Stream s, AtalaImage image, object progress)
        {
            s.Write(Encoding.ASCII.GetBytes("8BPS"), 0, 4);
            BE(s, 1, 2); BE(s, 0, 6); BE(s, 3, 2);
            BE(s, image.Height, 4); BE(s, image.Width, 4);
            BE(s, 8, 2); BE(s, 3, 2);
            BE(s, 0, 4); BE(s, 0, 4); BE(s, 0, 4);
            BE(s, 0, 2);
            var px = Pixels.Argb(image.Bitmap);
            for (int shift = 16; shift >= 0; shift -= 8)
                foreach (int c in px) s.WriteByte((byte)(c >> shift));
        }
    }

    public class TlaEncoder : ImageEncoder
    {
        public override void Save(Stream s, AtalaImage image, object progress) =>
            throw new NotSupportedException("TLA images can't be written in this build.");
    }

    public class WmfEncoder : ImageEncoder
    {
        public override void Save(Stream s, AtalaImage image, object progress) =>
            throw new NotSupportedException("WMF images can't be written in this build.");
    }
}
