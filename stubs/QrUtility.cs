// Stand-in for the QR code library behind BelvoRo.QrUtility (a licensed Windows library that is
// not available here). The encoding is handed to the NuGet package QRCoder; this file only draws
// the modules into a bitmap file. It checks no licence: the key is kept and not used.
using System;
using System.Drawing;
using System.Drawing.Imaging;
using QRCoder;

namespace BelvoRo
{
    public static class QrUtilityAPI
    {
        /// <summary>Error correction level: about 7, 15, 25 and 30 % of the code can be restored.</summary>
        public enum QR_LEVEL { L, M, Q, H }
    }

    public class QrUtility
    {
        private readonly string mLicenseKey;

        public QrUtility(string licenseKey) { mLicenseKey = licenseKey; }

        /// <summary>Writes text as a QR code to a bitmap (BMP) file: each module cellSize pixels
        /// (3 when 0), margin modules of white around it, resolution dpi. The version is the
        /// smallest that holds the text, from version up when autoExtend, else exactly version.</summary>
        /// <returns>The number of modules on a side, margin not counted.</returns>
        public int EncodeBitmap(string path, string text, int cellSize, QrUtilityAPI.QR_LEVEL level, int version, bool autoExtend, int margin, int dpi)
        {
            var cell = cellSize > 0 ? cellSize : 3;
            var eccLevel = (QRCodeGenerator.ECCLevel)Enum.Parse(typeof(QRCodeGenerator.ECCLevel), level.ToString());
            using (var generator = new QRCodeGenerator())
            using (var data = generator.CreateQrCode(text, eccLevel, false, false, QRCodeGenerator.EciMode.Default, autoExtend ? -1 : version))
            {
                // The module matrix holds a quiet zone of 4 modules on each side; the margin replaces it.
                var modules = data.ModuleMatrix.Count - 8;
                var side = (modules + 2 * margin) * cell;
                using (var bmp = new Bitmap(side, side, PixelFormat.Format24bppRgb))
                {
                    using (var g = Graphics.FromImage(bmp))
                    {
                        g.Clear(Color.White);
                        for (var y = 0; y < modules; y++)
                            for (var x = 0; x < modules; x++)
                                if (data.ModuleMatrix[y + 4][x + 4])
                                    g.FillRectangle(Brushes.Black, (x + margin) * cell, (y + margin) * cell, cell, cell);
                    }
                    bmp.Save(path, ImageFormat.Bmp);
                }
                // The resolution goes into the header's pixels-per-metre fields (offsets 38 and 42).
                var bytes = System.IO.File.ReadAllBytes(path);
                var ppm = BitConverter.GetBytes((int)Math.Round(dpi / 0.0254));
                Array.Copy(ppm, 0, bytes, 38, 4);
                Array.Copy(ppm, 0, bytes, 42, 4);
                System.IO.File.WriteAllBytes(path, bytes);
                return modules;
            }
        }
    }
}
