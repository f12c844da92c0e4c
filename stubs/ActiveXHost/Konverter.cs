// Stands in for the Archilino "konverter" ActiveX control (lorvaDex, wrapped by
// AxlorvaDex.Axkonverter). ArchilinoExtractFile reads an archive file that holds a picture as it
// is; ArchilinoExtractFilev6 looks for the picture behind a header, as the newer files keep it.
// What can be read is what System.Drawing reads: a TIFF is copied as it is, with all its pages; a
// JPEG, PNG, GIF or BMP picture is written as a one-page TIFF. Both return "OK", or else the
// reason, which the import shows. Other content (encrypted or LEAD-compressed pages) cannot be
// read here. PictureMode and the members the program does not call are not reproduced.
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace ActiveXHost
{
    [Guid("EFB9B151-A502-4A2B-B8E4-ACE3BF2D7B10")]
    public class Konverter : lorvaDex._konverter, IConnectionPointContainer
    {
        private readonly ConnectionPoint events;

        public Konverter()
        {
            events = new ConnectionPoint(this, typeof(lorvaDex.__konverter));
        }

        public string ArchilinoExtractFile(ref string InputFile, ref string OutputFile, ref bool PictureMode)
        {
            return Extract(InputFile, OutputFile, false);
        }

        public string ArchilinoExtractFilev6(ref string InputFile, ref string OutputFile, ref bool PictureMode)
        {
            return Extract(InputFile, OutputFile, true);
        }

        private static string Extract(string inputFile, string outputFile, bool afterHeader)
        {
            byte[] data;
            try
            {
                data = File.ReadAllBytes(inputFile);
            }
            catch (Exception ex) when (ex is IOException || ex is UnauthorizedAccessException || ex is ArgumentException)
            {
                return ex.Message;
            }
            int last = afterHeader ? data.Length - 1 : 0;
            for (int start = afterHeader ? 1 : 0; start <= last; start++)
            {
                string format = Signature(data, start);
                Image image = format == null ? null : Decode(data, start);
                if (image == null)
                {
                    continue;
                }
                try
                {
                    using (var output = File.Create(outputFile))
                    {
                        if (format == "TIFF")
                        {
                            output.Write(data, start, data.Length - start);
                        }
                        else
                        {
                            image.Save(output, ImageFormat.Tiff);
                        }
                    }
                    return "OK";
                }
                catch (Exception ex) when (ex is IOException || ex is UnauthorizedAccessException || ex is ExternalException)
                {
                    return ex.Message;
                }
                finally
                {
                    image.Dispose();
                }
            }
            return "Kein lesbares Bild in " + inputFile;
        }

        private static string Signature(byte[] data, int start)
        {
            if (Starts(data, start, 0x49, 0x49, 0x2A, 0x00) || Starts(data, start, 0x4D, 0x4D, 0x00, 0x2A)) return "TIFF";
            if (Starts(data, start, 0xFF, 0xD8, 0xFF)) return "JPEG";
            if (Starts(data, start, 0x89, 0x50, 0x4E, 0x47, 0x0D, 0x0A, 0x1A, 0x0A)) return "PNG";
            if (Starts(data, start, 0x47, 0x49, 0x46, 0x38)) return "GIF";
            if (Starts(data, start, 0x42, 0x4D)) return "BMP";
            return null;
        }

        private static bool Starts(byte[] data, int start, params byte[] signature)
        {
            if (start + signature.Length > data.Length) return false;
            for (int i = 0; i < signature.Length; i++)
            {
                if (data[start + i] != signature[i]) return false;
            }
            return true;
        }

        /// <summary>The picture from start on, or null where the bytes there are none.</summary>
        private static Image Decode(byte[] data, int start)
        {
            try
            {
                using (var stream = new MemoryStream(data, start, data.Length - start))
                using (Image image = Image.FromStream(stream))
                {
                    return new Bitmap(image);
                }
            }
            catch (Exception ex) when (ex is ArgumentException || ex is OutOfMemoryException || ex is ExternalException)
            {
                return null;
            }
        }

        public Array DeCrypt(ref Array InputByte)
        {
            throw new NotImplementedException();
        }

        public bool LeadSavePage(ref Array InputByte, ref short Seite, ref string Dateiname)
        {
            throw new NotImplementedException();
        }

        public short LeadGetPages(ref Array InputByte)
        {
            throw new NotImplementedException();
        }

        public object DeCryptFile(ref string Quelle, ref string Ziel)
        {
            throw new NotImplementedException();
        }

        public string FileRead(string sFile, int nStartPos, int nBytesToRead)
        {
            throw new NotImplementedException();
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
        {
            throw new NotImplementedException();
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            events.Find(ref riid, out ppCP);
        }
    }
}
