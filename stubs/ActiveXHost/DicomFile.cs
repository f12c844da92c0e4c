// Part of the stand-in for the DICOM viewer control DcmView (DICOMLib): reads a DICOM file (Part 10
// with or without preamble; implicit VR little endian, explicit VR little or big endian) and
// renders one frame of its uncompressed pixel data: MONOCHROME1/2 with 8 or 16 bits, windowed by
// the file's window centre/width or else by the frame's value range, and 8-bit RGB.
// Compressed (encapsulated) pixel data is not read.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;

namespace ActiveXHost
{
    internal sealed class DicomFile
    {
        private const uint PixelData = 0x7FE00010;
        private static readonly string[] LongVrs = { "OB", "OD", "OF", "OL", "OV", "OW", "SQ", "SV", "UC", "UN", "UR", "UT", "UV" };

        private readonly byte[] data;
        private readonly Dictionary<uint, byte[]> values = new Dictionary<uint, byte[]>();
        private int pos;
        private bool explicitVr = true, bigEndian, encapsulated;

        private DicomFile(byte[] data)
        {
            this.data = data;
        }

        public static DicomFile Read(string path)
        {
            var file = new DicomFile(File.ReadAllBytes(path));
            file.Parse();
            return file;
        }

        private void Parse()
        {
            bool preamble = data.Length > 132 && Encoding.ASCII.GetString(data, 128, 4) == "DICM";
            pos = preamble ? 132 : 0;
            // Without the meta header, explicit VR shows as two capital letters after the tag.
            explicitVr = preamble || data.Length > 6 && char.IsUpper((char)data[4]) && char.IsUpper((char)data[5]);
            bool meta = preamble;
            while (pos + 8 <= data.Length && !encapsulated)
            {
                if (meta && (data[pos] | data[pos + 1] << 8) != 0x0002)
                {
                    meta = false;
                    string syntax = Text(0x00020010);
                    explicitVr = syntax != "1.2.840.10008.1.2";
                    bigEndian = syntax == "1.2.840.10008.1.2.2";
                    if (syntax != "1.2.840.10008.1.2" && syntax != "1.2.840.10008.1.2.1" && syntax != "1.2.840.10008.1.2.2")
                    {
                        throw new NotSupportedException("DICOM-Übertragungssyntax " + syntax + " (komprimiert) wird nicht gelesen.");
                    }
                }
                ReadElement(false);
            }
            if (encapsulated || !values.ContainsKey(PixelData))
            {
                throw new NotSupportedException("Die DICOM-Datei enthält keine unkomprimierten Bilddaten.");
            }
        }

        /// <summary>Reads one element; returns false at an item or sequence delimiter.</summary>
        private bool ReadElement(bool inItem)
        {
            // The meta group (0002) is always explicit VR little endian.
            bool metaGroup = (data[pos] | data[pos + 1] << 8) == 0x0002;
            bool big = bigEndian && !metaGroup;
            uint tag = (uint)U16(pos, big) << 16 | U16(pos + 2, big);
            pos += 4;
            uint length;
            if (tag >> 16 == 0xFFFE)
            {
                length = U32(pos, big);
                pos += 4;
                return tag != 0xFFFEE00D && tag != 0xFFFEE0DD;
            }
            if (explicitVr || metaGroup)
            {
                string vr = Encoding.ASCII.GetString(data, pos, 2);
                if (Array.IndexOf(LongVrs, vr) >= 0)
                {
                    length = U32(pos + 4, big);
                    pos += 8;
                }
                else
                {
                    length = U16(pos + 2, big);
                    pos += 4;
                }
            }
            else
            {
                length = U32(pos, big);
                pos += 4;
            }
            if (length == 0xFFFFFFFF)
            {
                if (tag == PixelData && !inItem)
                {
                    encapsulated = true;
                    return true;
                }
                SkipSequence();
                return true;
            }
            length = Math.Min(length, (uint)(data.Length - pos));
            if (!inItem)
            {
                var value = new byte[length];
                Buffer.BlockCopy(data, pos, value, 0, (int)length);
                values[tag] = value;
            }
            pos += (int)length;
            return true;
        }

        /// <summary>Steps over a sequence of undefined length, item by item.</summary>
        private void SkipSequence()
        {
            while (pos + 8 <= data.Length)
            {
                uint tag = (uint)U16(pos, bigEndian) << 16 | U16(pos + 2, bigEndian);
                uint length = U32(pos + 4, bigEndian);
                pos += 8;
                if (tag == 0xFFFEE0DD)
                {
                    return;
                }
                if (length != 0xFFFFFFFF)
                {
                    pos += (int)length;
                    continue;
                }
                while (pos + 8 <= data.Length && ReadElement(true))
                {
                }
            }
        }

        private ushort U16(int p, bool big)
        {
            return big ? (ushort)(data[p] << 8 | data[p + 1]) : (ushort)(data[p] | data[p + 1] << 8);
        }

        private uint U32(int p, bool big)
        {
            return big ? (uint)U16(p, true) << 16 | U16(p + 2, true) : U16(p, false) | (uint)U16(p + 2, false) << 16;
        }

        private string Text(uint tag)
        {
            return values.TryGetValue(tag, out byte[] value) ? Encoding.ASCII.GetString(value).TrimEnd('\0', ' ') : null;
        }

        private int Short(uint tag, int fallback)
        {
            return values.TryGetValue(tag, out byte[] value) && value.Length >= 2 ? (int)U16PixelOrder(value, 0) : fallback;
        }

        private ushort U16PixelOrder(byte[] value, int p)
        {
            return bigEndian ? (ushort)(value[p] << 8 | value[p + 1]) : (ushort)(value[p] | value[p + 1] << 8);
        }

        /// <summary>First value of a decimal or integer string element.</summary>
        private double? Number(uint tag)
        {
            string text = Text(tag);
            return text != null && double.TryParse(text.Split('\\')[0].Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out double number) ? number : (double?)null;
        }

        public int Frames
        {
            get { return (int)(Number(0x00280008) ?? 1); }
        }

        /// <summary>Renders frame (0-based) as a 24-bit bitmap.</summary>
        public Bitmap Render(int frame)
        {
            int rows = Short(0x00280010, 0), columns = Short(0x00280011, 0);
            int samples = Short(0x00280002, 1), bitsAllocated = Short(0x00280100, 8);
            int bitsStored = Short(0x00280101, bitsAllocated), signed = Short(0x00280103, 0);
            string photometric = Text(0x00280004) ?? "MONOCHROME2";
            byte[] pixels = values[PixelData];
            int pixelCount = rows * columns, bytes = bitsAllocated / 8;
            int offset = frame * pixelCount * samples * bytes;
            if (rows == 0 || columns == 0 || bitsAllocated != 8 && bitsAllocated != 16 || offset + pixelCount * samples * bytes > pixels.Length
                || !(samples == 1 && photometric.StartsWith("MONOCHROME") || samples == 3 && photometric == "RGB" && bitsAllocated == 8))
            {
                throw new NotSupportedException("DICOM-Bildformat " + photometric + ", " + samples + "x" + bitsAllocated + " Bit, " + columns + "x" + rows + " wird nicht gelesen.");
            }
            var rgb = new byte[pixelCount * 3];
            if (samples == 3)
            {
                bool planar = Short(0x00280006, 0) == 1;
                for (int i = 0; i < pixelCount; i++)
                {
                    for (int c = 0; c < 3; c++)
                    {
                        rgb[i * 3 + c] = pixels[offset + (planar ? c * pixelCount + i : i * 3 + c)];
                    }
                }
            }
            else
            {
                double slope = Number(0x00281053) ?? 1, intercept = Number(0x00281052) ?? 0;
                var v = new double[pixelCount];
                double min = double.MaxValue, max = double.MinValue;
                for (int i = 0; i < pixelCount; i++)
                {
                    int raw = bytes == 1 ? pixels[offset + i] : U16PixelOrder(pixels, offset + i * 2);
                    raw &= (1 << bitsStored) - 1;
                    if (signed == 1 && (raw & 1 << bitsStored - 1) != 0)
                    {
                        raw -= 1 << bitsStored;
                    }
                    v[i] = raw * slope + intercept;
                    min = Math.Min(min, v[i]);
                    max = Math.Max(max, v[i]);
                }
                double center = Number(0x00281050) ?? (min + max) / 2, width = Number(0x00281051) ?? Math.Max(max - min, 1);
                for (int i = 0; i < pixelCount; i++)
                {
                    double gray = ((v[i] - (center - 0.5)) / Math.Max(width - 1, 1) + 0.5) * 255;
                    byte g = (byte)Math.Max(0, Math.Min(255, Math.Round(gray)));
                    if (photometric == "MONOCHROME1")
                    {
                        g = (byte)(255 - g);
                    }
                    rgb[i * 3] = rgb[i * 3 + 1] = rgb[i * 3 + 2] = g;
                }
            }
            var bitmap = new Bitmap(columns, rows, PixelFormat.Format24bppRgb);
            BitmapData locked = bitmap.LockBits(new Rectangle(0, 0, columns, rows), ImageLockMode.WriteOnly, PixelFormat.Format24bppRgb);
            var line = new byte[locked.Stride];
            for (int y = 0; y < rows; y++)
            {
                for (int x = 0; x < columns; x++)
                {
                    int i = (y * columns + x) * 3;
                    line[x * 3] = rgb[i + 2];
                    line[x * 3 + 1] = rgb[i + 1];
                    line[x * 3 + 2] = rgb[i];
                }
                Marshal.Copy(line, 0, locked.Scan0 + y * locked.Stride, locked.Stride);
            }
            bitmap.UnlockBits(locked);
            return bitmap;
        }
    }
}
