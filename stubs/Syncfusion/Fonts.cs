// Stand-in for Syncfusion.Pdf.Graphics' fonts (PdfFont, PdfTrueTypeFont made from a
// System.Drawing.Font): only the members that 003 Printing calls. The text is set by PDFsharp in
// the family, size and style asked for; the font files are found by the resolver below in the
// system's font folders (the Windows fonts folder, /usr/share/fonts, ~/.fonts), by the family and
// style names that the files themselves hold. A family that is not installed is set in a sans
// serif that is (DejaVu Sans first).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text;
using PdfSharp.Drawing;
using PdfSharp.Fonts;

namespace Syncfusion.Pdf.Graphics
{
    public abstract class PdfFont
    {
        internal PdfFont(string familyName, float size, bool bold, bool italic)
        {
            SystemFontResolver.EnsureRegistered();
            FamilyName = familyName;
            Size = size;
            var style = (bold ? XFontStyleEx.Bold : XFontStyleEx.Regular) | (italic ? XFontStyleEx.Italic : XFontStyleEx.Regular);
            XFont = new XFont(familyName, size, style);
        }

        internal XFont XFont { get; }

        internal string FamilyName { get; }

        public float Size { get; }

        /// <summary>The line height in points.</summary>
        public float Height => (float)XFont.GetHeight();

        /// <summary>A bar-code font that this machine does not have: its text is drawn as bars.</summary>
        internal bool IsBarcode =>
            FamilyName.IndexOf("ITF", StringComparison.OrdinalIgnoreCase) >= 0 && !SystemFontResolver.IsInstalled(FamilyName);
    }

    public class PdfTrueTypeFont : PdfFont
    {
        /// <summary>
        /// Only the name, the size in points, bold and italic are taken from the
        /// System.Drawing.Font, so underline and strikeout are dropped in this stub, while
        /// Syncfusion's PdfTrueTypeFont made from a Font keeps them as PdfFontStyle flags.
        /// </summary>
        public PdfTrueTypeFont(Font font)
            : base(string.IsNullOrEmpty(font.OriginalFontName) ? font.Name : font.OriginalFontName, font.SizeInPoints, font.Bold, font.Italic)
        {
        }
    }

    /// <summary>Finds TrueType files by the family and style names in their name tables.</summary>
    internal sealed class SystemFontResolver : IFontResolver
    {
        private static readonly object Gate = new object();
        private static SystemFontResolver _instance;
        private static readonly string[] Fallbacks = { "DejaVu Sans", "Liberation Sans", "Arial", "Verdana", "FreeSans" };

        // family (lower case) -> style (0 regular, 1 bold, 2 italic, 3 bold italic) -> file
        private readonly Dictionary<string, string[]> _families = new Dictionary<string, string[]>();

        internal static void EnsureRegistered()
        {
            lock (Gate)
            {
                if (_instance != null) return;
                _instance = new SystemFontResolver();
                _instance.Scan();
                if (GlobalFontSettings.FontResolver == null)
                    GlobalFontSettings.FontResolver = _instance;
            }
        }

        internal static bool IsInstalled(string family)
        {
            EnsureRegistered();
            return _instance._families.ContainsKey(family.ToLowerInvariant());
        }

        private void Scan()
        {
            var folders = new List<string>
            {
                Environment.GetFolderPath(Environment.SpecialFolder.Fonts),
                "/usr/share/fonts",
                "/usr/local/share/fonts",
                Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".fonts"),
                Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".local", "share", "fonts")
            };
            foreach (var folder in folders.Where(f => !string.IsNullOrEmpty(f) && Directory.Exists(f)))
            {
                IEnumerable<string> files;
                try
                {
                    files = Directory.EnumerateFiles(folder, "*.*", SearchOption.AllDirectories)
                        .Where(f => f.EndsWith(".ttf", StringComparison.OrdinalIgnoreCase) || f.EndsWith(".otf", StringComparison.OrdinalIgnoreCase))
                        .ToList();
                }
                catch (Exception)
                {
                    continue;
                }
                foreach (var file in files)
                {
                    if (!TryReadNames(file, out var family, out var subfamily)) continue;
                    var style = StyleIndex(subfamily);
                    if (style < 0) continue;
                    var key = family.ToLowerInvariant();
                    if (!_families.TryGetValue(key, out var styles))
                        _families[key] = styles = new string[4];
                    if (styles[style] == null) styles[style] = file;
                }
            }
        }

        private static int StyleIndex(string subfamily)
        {
            var s = subfamily.ToLowerInvariant().Replace(" ", "");
            bool bold = s.Contains("bold"), italic = s.Contains("italic") || s.Contains("oblique");
            if (bold || italic)
                return s == "bold" || s == "italic" || s == "oblique" || s == "bolditalic" || s == "boldoblique"
                    ? (bold ? 1 : 0) + (italic ? 2 : 0)
                    : -1;
            return s == "regular" || s == "book" || s == "normal" || s == "roman" || s == "medium" ? 0 : -1;
        }

        public FontResolverInfo ResolveTypeface(string familyName, bool isBold, bool isItalic)
        {
            var names = new[] { familyName }.Concat(Fallbacks).Select(n => n.ToLowerInvariant());
            foreach (var name in names)
            {
                if (!_families.TryGetValue(name, out var styles)) continue;
                var wanted = (isBold ? 1 : 0) + (isItalic ? 2 : 0);
                if (styles[wanted] != null) return new FontResolverInfo(styles[wanted]);
                if (isBold && styles[1] != null) return new FontResolverInfo(styles[1], false, isItalic);
                if (isItalic && styles[2] != null) return new FontResolverInfo(styles[2], isBold, false);
                var any = styles[0] ?? styles.FirstOrDefault(f => f != null);
                if (any != null) return new FontResolverInfo(any, isBold, isItalic);
            }
            var first = _families.Values.SelectMany(v => v).FirstOrDefault(f => f != null);
            return first == null ? null : new FontResolverInfo(first, isBold, isItalic);
        }

        /// <summary>The face name is the font file's path.</summary>
        public byte[] GetFont(string faceName) => File.ReadAllBytes(faceName);

        /// <summary>Reads the family (name ID 1) and subfamily (name ID 2) from a TrueType/OpenType file.</summary>
        private static bool TryReadNames(string file, out string family, out string subfamily)
        {
            family = subfamily = null;
            try
            {
                using (var stream = File.OpenRead(file))
                using (var reader = new BinaryReader(stream))
                {
                    stream.Position = 4;
                    int numTables = ReadUInt16(reader);
                    stream.Position = 12;
                    long nameOffset = -1;
                    for (int i = 0; i < numTables; i++)
                    {
                        var tag = Encoding.ASCII.GetString(reader.ReadBytes(4));
                        reader.ReadBytes(4);
                        long offset = ReadUInt32(reader);
                        reader.ReadBytes(4);
                        if (tag == "name") nameOffset = offset;
                    }
                    if (nameOffset < 0) return false;
                    stream.Position = nameOffset + 2;
                    int count = ReadUInt16(reader);
                    long strings = nameOffset + ReadUInt16(reader);
                    var found = new Dictionary<int, string>();
                    for (int i = 0; i < count; i++)
                    {
                        int platform = ReadUInt16(reader), encoding = ReadUInt16(reader), language = ReadUInt16(reader);
                        int nameId = ReadUInt16(reader), length = ReadUInt16(reader), offset = ReadUInt16(reader);
                        if (nameId != 1 && nameId != 2) continue;
                        bool windows = platform == 3 && (language & 0x3FF) == 0x09;
                        bool mac = platform == 1 && encoding == 0 && language == 0;
                        if (!windows && !(mac && !found.ContainsKey(nameId))) continue;
                        var back = stream.Position;
                        stream.Position = strings + offset;
                        var bytes = reader.ReadBytes(length);
                        found[nameId] = windows ? Encoding.BigEndianUnicode.GetString(bytes) : Encoding.ASCII.GetString(bytes);
                        stream.Position = back;
                    }
                    if (!found.TryGetValue(1, out family) || !found.TryGetValue(2, out subfamily)) return false;
                    return true;
                }
            }
            catch (Exception)
            {
                return false;
            }
        }

        private static int ReadUInt16(BinaryReader r)
        {
            var b = r.ReadBytes(2);
            return (b[0] << 8) | b[1];
        }

        private static long ReadUInt32(BinaryReader r)
        {
            var b = r.ReadBytes(4);
            return ((long)b[0] << 24) | ((long)b[1] << 16) | ((long)b[2] << 8) | b[3];
        }
    }
}
