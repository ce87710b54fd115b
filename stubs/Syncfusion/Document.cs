// Stand-in for Syncfusion.Pdf's document, page and page-settings types (PdfDocumentBase, PdfDocument,
// PdfPageSettings, PdfMargins, PdfPageSize, PdfPageOrientation, the page collection with its
// PageAdded event, PdfPageBase, PdfPage): only the members that 003 Printing calls. Pages, sizes,
// margins and saving are handed on to PDFsharp.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using PdfSharp;
using PdfSharp.Drawing;
using PdfSharp.Pdf.IO;
using Sharp = PdfSharp.Pdf;

namespace Syncfusion.Pdf
{
    public enum PdfPageOrientation
    {
        Portrait,
        Landscape
    }

    /// <summary>Page sizes in points (1/72 inch).</summary>
    public sealed class PdfPageSize
    {
        public static readonly SizeF A4 = new SizeF(595f, 842f);
    }

    public class PdfMargins
    {
        public float Left { get; set; }
        public float Top { get; set; }
        public float Right { get; set; }
        public float Bottom { get; set; }

        /// <summary>Sets all four margins.</summary>
        public float All
        {
            set { Left = Top = Right = Bottom = value; }
        }

        internal PdfMargins Clone() => (PdfMargins)MemberwiseClone();
    }

    /// <summary>The settings that the next added page takes.</summary>
    public class PdfPageSettings
    {
        public SizeF Size { get; set; } = PdfPageSize.A4;
        public PdfPageOrientation Orientation { get; set; } = PdfPageOrientation.Portrait;
        public PdfMargins Margins { get; set; } = new PdfMargins { All = 40f };
    }

    /// <summary>What is common to a new and a loaded document: saving and merging.</summary>
    public abstract class PdfDocumentBase
    {
        internal Sharp.PdfDocument Inner { get; set; }

        /// <summary>Appends the pages of the given PDF files to <paramref name="dest"/> and returns it.</summary>
        public static PdfDocumentBase Merge(PdfDocumentBase dest, string[] sourcePaths)
        {
            if (dest == null) throw new ArgumentNullException(nameof(dest));
            dest.Flush();
            foreach (var path in sourcePaths ?? new string[0])
            {
                using (var source = PdfReader.Open(new MemoryStream(File.ReadAllBytes(path)), PdfDocumentOpenMode.Import))
                {
                    foreach (var page in source.Pages)
                        dest.Inner.AddPage(page);
                }
            }
            return dest;
        }

        public void Save(string fileName)
        {
            Flush();
            // Written to memory first, so a document loaded from the same file can be saved over it.
            using (var buffer = new MemoryStream())
            {
                Inner.Save(buffer, false);
                File.WriteAllBytes(fileName, buffer.ToArray());
            }
        }

        internal virtual void Flush()
        {
        }

        /// <summary>Releases the document; it is not used after that.</summary>
        public void Close(bool completely)
        {
            Inner.Dispose();
        }
    }

    public class PdfDocument : PdfDocumentBase
    {
        public PdfDocument()
        {
            Inner = new Sharp.PdfDocument();
            Pages = new PdfPageCollection(this);
        }

        public PdfPageSettings PageSettings { get; } = new PdfPageSettings();

        public PdfPageCollection Pages { get; }

        internal override void Flush()
        {
            foreach (var page in Pages.All) page.EndDrawing();
        }
    }

    public class PageAddedEventArgs : EventArgs
    {
        public PageAddedEventArgs(PdfPage page)
        {
            Page = page;
        }

        public PdfPage Page { get; }
    }

    public delegate void PageAddedEventHandler(object sender, PageAddedEventArgs args);

    public class PdfPageCollection
    {
        private readonly PdfDocument _document;
        private readonly List<PdfPage> _pages = new List<PdfPage>();

        internal PdfPageCollection(PdfDocument document)
        {
            _document = document;
        }

        public event PageAddedEventHandler PageAdded;

        internal IEnumerable<PdfPage> All => _pages;

        public int Count => _pages.Count;

        public PdfPage this[int index] => _pages[index];

        /// <summary>Adds a page in the document's current page settings.</summary>
        public PdfPage Add()
        {
            var settings = _document.PageSettings;
            var size = settings.Size;
            // The size is given portrait; landscape turns it.
            float width = Math.Min(size.Width, size.Height), height = Math.Max(size.Width, size.Height);
            if (settings.Orientation == PdfPageOrientation.Landscape)
            {
                var t = width; width = height; height = t;
            }
            var inner = _document.Inner.AddPage();
            inner.Width = XUnit.FromPoint(width);
            inner.Height = XUnit.FromPoint(height);
            var page = new PdfPage(inner, new SizeF(width, height), settings.Margins.Clone());
            _pages.Add(page);
            PageAdded?.Invoke(this, new PageAddedEventArgs(page));
            return page;
        }
    }

    public abstract class PdfPageBase
    {
        public abstract Graphics.PdfGraphics Graphics { get; }
    }

    /// <summary>A page of a new document. Its graphics start at the top left inside the margins.</summary>
    public class PdfPage : PdfPageBase
    {
        private readonly Sharp.PdfPage _inner;
        private readonly SizeF _size;
        private readonly PdfMargins _margins;
        private Graphics.PdfGraphics _graphics;

        internal PdfPage(Sharp.PdfPage inner, SizeF size, PdfMargins margins)
        {
            _inner = inner;
            _size = size;
            _margins = margins;
        }

        public SizeF Size => _size;

        public override Graphics.PdfGraphics Graphics
        {
            get
            {
                if (_graphics == null)
                {
                    var xg = XGraphics.FromPdfPage(_inner);
                    xg.TranslateTransform(_margins.Left, _margins.Top);
                    _graphics = new Graphics.PdfGraphics(xg);
                }
                return _graphics;
            }
        }

        /// <summary>The page size less the margins.</summary>
        public SizeF GetClientSize()
        {
            return new SizeF(_size.Width - _margins.Left - _margins.Right, _size.Height - _margins.Top - _margins.Bottom);
        }

        internal void EndDrawing()
        {
            _graphics?.End();
            _graphics = null;
        }
    }
}

namespace Syncfusion.Pdf.Parsing
{
    /// <summary>An existing PDF file, opened so that pages can be added and it can be saved again.</summary>
    public class PdfLoadedDocument : PdfDocumentBase
    {
        public PdfLoadedDocument(string fileName)
        {
            Inner = PdfReader.Open(new MemoryStream(File.ReadAllBytes(fileName)), PdfDocumentOpenMode.Modify);
        }
    }
}
