// Stand-in for Syncfusion.Pdf.Graphics' drawing types (PdfGraphics with its saved states, PdfBrush,
// PdfSolidBrush, PdfBrushes, PdfPen, PdfColor, PdfStringFormat, PdfTextAlignment, PdfImage,
// PdfBitmap): only the members that 003 Printing calls. Text, lines, rectangles, images and
// transformations are handed on to PDFsharp's XGraphics, in points, with the origin at the top
// left of the page's client area and Y growing downwards.
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using PdfSharp.Drawing;

namespace Syncfusion.Pdf.Graphics
{
    public struct PdfColor
    {
        private readonly Color _color;

        public PdfColor(Color color)
        {
            _color = color;
        }

        internal XColor ToXColor() => XColor.FromArgb(_color.A, _color.R, _color.G, _color.B);
    }

    public abstract class PdfBrush
    {
        internal abstract XBrush ToXBrush();
        internal abstract XColor Color { get; }
    }

    public class PdfSolidBrush : PdfBrush
    {
        private readonly XColor _color;

        public PdfSolidBrush(Color color) : this(new PdfColor(color))
        {
        }

        public PdfSolidBrush(PdfColor color)
        {
            _color = color.ToXColor();
        }

        internal override XColor Color => _color;

        internal override XBrush ToXBrush() => new XSolidBrush(_color);
    }

    /// <summary>Solid brushes of the named colours the program paints with.</summary>
    public sealed class PdfBrushes
    {
        public static PdfBrush Black => new PdfSolidBrush(System.Drawing.Color.Black);
        public static PdfBrush White => new PdfSolidBrush(System.Drawing.Color.White);
        public static PdfBrush Gray => new PdfSolidBrush(System.Drawing.Color.Gray);
        public static PdfBrush DarkGray => new PdfSolidBrush(System.Drawing.Color.DarkGray);
        public static PdfBrush LightGray => new PdfSolidBrush(System.Drawing.Color.LightGray);
        public static PdfBrush LightBlue => new PdfSolidBrush(System.Drawing.Color.LightBlue);
        public static PdfBrush PaleGreen => new PdfSolidBrush(System.Drawing.Color.PaleGreen);
        public static PdfBrush DarkGreen => new PdfSolidBrush(System.Drawing.Color.DarkGreen);
        public static PdfBrush ForestGreen => new PdfSolidBrush(System.Drawing.Color.ForestGreen);
        public static PdfBrush Khaki => new PdfSolidBrush(System.Drawing.Color.Khaki);
        public static PdfBrush Chocolate => new PdfSolidBrush(System.Drawing.Color.Chocolate);
        public static PdfBrush Coral => new PdfSolidBrush(System.Drawing.Color.Coral);
    }

    /// <summary>A pen one point wide.</summary>
    public class PdfPen
    {
        private readonly XColor _color;

        public PdfPen(Color color)
        {
            _color = XColor.FromArgb(color.A, color.R, color.G, color.B);
        }

        public PdfPen(PdfBrush brush)
        {
            _color = brush.Color;
        }

        public float Width { get; set; } = 1f;

        internal XPen ToXPen() => new XPen(_color, Width);
    }

    public enum PdfTextAlignment
    {
        Left,
        Center,
        Right
    }

    public class PdfStringFormat
    {
        public PdfStringFormat()
        {
        }

        public PdfStringFormat(PdfTextAlignment alignment)
        {
            Alignment = alignment;
        }

        public PdfTextAlignment Alignment { get; set; }
    }

    /// <summary>An image to draw, kept as PNG.</summary>
    public abstract class PdfImage
    {
        private readonly byte[] _png;

        protected PdfImage(Image image)
        {
            if (image == null) throw new ArgumentNullException(nameof(image));
            using (var buffer = new MemoryStream())
            {
                image.Save(buffer, ImageFormat.Png);
                _png = buffer.ToArray();
            }
        }

        public static PdfImage FromImage(Image image) => new PdfBitmap(image);

        internal XImage ToXImage() => XImage.FromStream(new MemoryStream(_png));
    }

    public class PdfBitmap : PdfImage
    {
        public PdfBitmap(Image image) : base(image)
        {
        }
    }

    /// <summary>A saved transformation, for <see cref="PdfGraphics.Restore"/>.</summary>
    public class PdfGraphicsState
    {
        internal PdfGraphicsState(XGraphicsState inner)
        {
            Inner = inner;
        }

        internal XGraphicsState Inner { get; }
    }

    public class PdfGraphics
    {
        private XGraphics _xg;

        internal PdfGraphics(XGraphics xg)
        {
            _xg = xg;
        }

        internal void End()
        {
            _xg?.Dispose();
            _xg = null;
        }

        public void DrawString(string s, PdfFont font, PdfBrush brush, float x, float y)
        {
            DrawString(s, font, brush, new PointF(x, y), null);
        }

        public void DrawString(string s, PdfFont font, PdfBrush brush, PointF point)
        {
            DrawString(s, font, brush, point, null);
        }

        /// <summary>
        /// Draws the text with its top at the point; each line of a text with line breaks one font
        /// height lower. Centred or right-aligned text is centred on, or ends at, the point's X.
        /// </summary>
        public void DrawString(string s, PdfFont font, PdfBrush brush, PointF point, PdfStringFormat format)
        {
            if (string.IsNullOrEmpty(s)) return;
            if (font.IsBarcode && Barcode.TryDrawInterleaved2of5(_xg, s, font, brush, point)) return;
            var xfont = font.XFont;
            var xbrush = brush.ToXBrush();
            double y = point.Y;
            foreach (var line in s.Replace("\r\n", "\n").Replace('\r', '\n').Split('\n'))
            {
                double x = point.X;
                if (format != null && format.Alignment != PdfTextAlignment.Left && line.Length > 0)
                {
                    double width = _xg.MeasureString(line, xfont).Width;
                    x -= format.Alignment == PdfTextAlignment.Center ? width / 2 : width;
                }
                if (line.Length > 0)
                    _xg.DrawString(line, xfont, xbrush, new XPoint(x, y), XStringFormats.TopLeft);
                y += font.Height;
            }
        }

        public void DrawLine(PdfPen pen, PointF start, PointF end)
        {
            _xg.DrawLine(pen.ToXPen(), start.X, start.Y, end.X, end.Y);
        }

        /// <summary>Fills the rectangle.</summary>
        public void DrawRectangle(PdfBrush brush, RectangleF rectangle)
        {
            _xg.DrawRectangle(brush.ToXBrush(), rectangle.X, rectangle.Y, rectangle.Width, rectangle.Height);
        }

        /// <summary>Fills the rectangle and draws its outline.</summary>
        public void DrawRectangle(PdfPen pen, PdfBrush brush, RectangleF rectangle)
        {
            _xg.DrawRectangle(pen.ToXPen(), brush.ToXBrush(), rectangle.X, rectangle.Y, rectangle.Width, rectangle.Height);
        }

        public void DrawImage(PdfImage image, PointF point, SizeF size)
        {
            _xg.DrawImage(image.ToXImage(), point.X, point.Y, size.Width, size.Height);
        }

        public PdfGraphicsState Save() => new PdfGraphicsState(_xg.Save());

        public void Restore(PdfGraphicsState state) => _xg.Restore(state.Inner);

        public void TranslateTransform(float offsetX, float offsetY) => _xg.TranslateTransform(offsetX, offsetY);

        /// <summary>Turns by the angle in degrees, clockwise on the page.</summary>
        public void RotateTransform(float angle) => _xg.RotateTransform(angle);
    }
}
