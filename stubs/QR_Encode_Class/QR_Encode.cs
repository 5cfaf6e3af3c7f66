// Stand-in for QR_Encode_Class (the QR image writer that 001 and 004 call): writes the QR code of a
// text as a grayscale JPEG. The encoding is QRCoder's, the JPEG is BitMiracle.LibJpeg.NET's; it is
// written through a FileStream (GDI+'s own Save would take ".\outpics.jpg" literally on Linux).
// Grayscale, since Mono's double-buffered PictureBox paints no 24-bit image that fills it.
using System;
using System.IO;
using BitMiracle.LibJpeg;
using QRCoder;

namespace QR_Encode_Class
{
	public class QR_Encode
	{
		/// <summary>
		/// Writes the QR code of text to path. level 0–3 is ECC L/M/Q/H, version the smallest
		/// version to use, moduleSize the pixels of one module. autoExtent, masking and the last
		/// three values are taken as the callers pass them and not used. Returns 0, or -1 when
		/// there is no text, -2 when the text does not fit, -3 when path can't be written.
		/// </summary>
		public int EncodeData(int level, int version, bool autoExtent, int masking, int moduleSize, string text, string path,
			bool option1, byte option2, byte option3)
		{
			if (string.IsNullOrEmpty(text)) return -1;
			QRCodeData data;
			try
			{
				var generator = new QRCodeGenerator();
				var ecc = (QRCodeGenerator.ECCLevel)Math.Max(0, Math.Min(3, level));
				data = generator.CreateQrCode(text, ecc);
				if (data.Version < version)
					data = generator.CreateQrCode(text, ecc, false, false, QRCodeGenerator.EciMode.Default, version);
			}
			catch (Exception e) when (e is QRCoder.Exceptions.DataTooLongException || e is ArgumentException)
			{
				return -2;
			}
			int modules = data.ModuleMatrix.Count, size = Math.Max(1, moduleSize);
			var rows = new SampleRow[modules * size];
			for (int y = 0; y < rows.Length; y++)
			{
				var row = new byte[modules * size];
				for (int x = 0; x < row.Length; x++)
					row[x] = data.ModuleMatrix[y / size][x / size] ? (byte)0 : (byte)255;
				rows[y] = new SampleRow(row, row.Length, 8, 1);
			}
			try
			{
				using (var image = new JpegImage(rows, Colorspace.Grayscale))
				using (var stream = new FileStream(path.Replace('\\', Path.DirectorySeparatorChar), FileMode.Create))
					image.WriteJpeg(stream);
			}
			catch (Exception e) when (e is IOException || e is UnauthorizedAccessException || e is ArgumentException)
			{
				return -3;
			}
			return 0;
		}
	}
}
