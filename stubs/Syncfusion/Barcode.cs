// Stand-in for the bar-code font that 003 Printing asks for ("MRV ITF25MA", Interleaved 2 of 5)
// where this machine lacks it: the digits are drawn as Interleaved 2 of 5 bars through PDFsharp,
// as high as the font size, starting at the text's point.
using System.Drawing;
using System.Linq;
using PdfSharp.Drawing;

namespace Syncfusion.Pdf.Graphics
{
    internal static class Barcode
    {
        // Widths of the five elements of each digit: N narrow, W wide.
        private static readonly string[] Patterns =
            { "NNWWN", "WNNNW", "NWNNW", "WWNNN", "NNWNW", "WNWNN", "NWWNN", "NNNWW", "WNNWN", "NWNWN" };

        private const double Narrow = 1.0, Wide = 2.5;

        /// <summary>Draws the digits as Interleaved 2 of 5; text that is not all digits is left to the caller.</summary>
        internal static bool TryDrawInterleaved2of5(XGraphics xg, string text, PdfFont font, PdfBrush brush, PointF point)
        {
            var digits = text.Trim();
            if (digits.Length == 0 || !digits.All(char.IsDigit)) return false;
            if (digits.Length % 2 == 1) digits = "0" + digits;

            // Start: narrow bar, narrow space, narrow bar, narrow space; each pair: the first digit's
            // bars interleaved with the second digit's spaces; stop: wide bar, narrow space, narrow bar.
            var elements = "NNNN";
            for (int i = 0; i < digits.Length; i += 2)
            {
                string bars = Patterns[digits[i] - '0'], spaces = Patterns[digits[i + 1] - '0'];
                for (int k = 0; k < 5; k++) elements += bars[k].ToString() + spaces[k];
            }
            elements += "WNN";

            var xbrush = brush.ToXBrush();
            double x = point.X, height = font.Size;
            for (int i = 0; i < elements.Length; i++)
            {
                double width = elements[i] == 'W' ? Wide : Narrow;
                if (i % 2 == 0) xg.DrawRectangle(xbrush, x, point.Y, width, height);
                x += width;
            }
            return true;
        }
    }
}
