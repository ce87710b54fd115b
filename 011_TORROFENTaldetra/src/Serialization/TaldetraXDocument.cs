/*
 * Extends XDocument with a fixed MKS_Root root, a "version" attribute on that root and an encoding
 * taken from the XML declaration. Loading goes through an XmlReader into a new instance. Writing
 * turns ToString, which puts the declaration in front of the markup, into bytes in the declared
 * encoding with that encoding's preamble in front. The encoding falls back to the shared default
 * declaration whenever the document has none or its encoding is empty.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Xml;
using System.Xml.Linq;
using TORROFEN.Taldetra.Interfaces.MksV1;
using TORROFEN.Taldetra.Models;
using Version = System.Version;

namespace TORROFEN.Taldetra.Serialization
{
    public class TaldetraXDocument : XDocument
    {
        /// <summary>
        /// shared by every instance: version 1.0, the UTF-8 header name, no standalone value.
        /// </summary>
        private static readonly XDeclaration defaultDeclaration = new XDeclaration("1.0", Encoding.UTF8.HeaderName, null);

        /// <summary>
        /// the declaration is copied, so later edits on this instance leave the shared default
        /// unchanged.
        /// </summary>
        public TaldetraXDocument()
            : base(new XDeclaration(defaultDeclaration), XElement.Parse("<MKS_Root xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\"></MKS_Root>"))
        {
        }

        /// <summary>
        /// the loaded root already belongs to doc, so LINQ to XML adds a copy of it to this
        /// document.
        /// </summary>
        private TaldetraXDocument(XDocument doc)
            : base(doc.Declaration, doc.Root)
        {
        }

        public Version TaldetraVersion
        {
            // throws if the attribute text is not a valid version; a missing attribute yields the
            // default version without being added to the root.
            get
            {
                // ReSharper disable once IntroduceOptionalParameters.Global
                return new Version(GetTaldetraVersionAttribute().Value);
            }
            set
            {
                // null is ignored and leaves any existing attribute as it is.
                if (value == null)
                    return;

                // passing true attaches a new attribute to the root when none exists yet.
                GetTaldetraVersionAttribute(true).Value = value.ToString();
            }
        }

        public Encoding Encoding
        {
            get
            {
                return GetDocumentEncoding(this);
            }
            set
            {
                // Falls back to a copy of the default declaration, so changing its encoding here
                // leaves the default used by every other instance as it is.
                if (Declaration == null)
                {
                    Declaration = new XDeclaration(defaultDeclaration);
                }

                // stores the encoding's header name, e.g. Encoding.UTF8 becomes "utf-8", which
                // GetDocumentEncoding later matches.
                Declaration.Encoding = value.HeaderName;
            }
        }

        public override string ToString()
        {
            // XDocument.ToString leaves out the declaration, so it is added in front here.
            return (Declaration == null ? string.Empty : Declaration + Environment.NewLine) +
                   base.ToString();
        }

        public void WriteTo(Stream stream)
        {
            Encoding encoding = GetDocumentEncoding(this);

            // the preamble, such as a byte-order mark, comes before the text bytes.
            List<byte> buffer = new List<byte>(encoding.GetPreamble());
            buffer.AddRange(encoding.GetBytes(ToString()));

            stream.Write(buffer.ToArray(), 0, buffer.Count);
        }

        public void WriteTo(FileInfo file, bool overwrite = true)
        {
            // overwrite true truncates an existing file; false makes FileMode.CreateNew throw if
            // the file already exists.
            using (FileStream fileStream = new FileStream(file.FullName, overwrite ? FileMode.Create : FileMode.CreateNew, FileAccess.Write))
            {
                try
                {
                    WriteTo((Stream) fileStream);
                }
                finally 
                {
                    fileStream.Close();
                }
            }
        }

        protected XAttribute GetTaldetraVersionAttribute(bool addIfNew = false)
        {
            // when the attribute is missing, a detached attribute carrying the default version is
            // built and is added only if addIfNew is true, so reading the version leaves the
            // document unchanged.
            XAttribute attr = Root.Attribute("version");
            if (attr == null)
            {
                attr = new XAttribute("version", GetDefaultVersionString());
                if (addIfNew)
                {
                    Root.Add(attr);
                }
            }

            return attr;
        }

        // ReSharper disable once VirtualMemberNeverOverriden.Global
        protected virtual string GetDefaultVersionString()
        {
            // used for documents without a version attribute; a subclass can override it to supply
            // another default.
            return Metadata.TaldetraVersion.ToString();
        }

        private static Encoding GetDocumentEncoding(TaldetraXDocument doc)
        {
            // falls back to the default declaration when the document has none or its encoding is
            // empty.
            var decl = doc.Declaration ?? defaultDeclaration;

            var encHeader = decl.Encoding;
            if (string.IsNullOrEmpty(encHeader))
            {
                encHeader = defaultDeclaration.Encoding;
            }

            // header names are matched case-insensitively among the registered encodings; the
            // result is null when no encoding has that name.
            return
                Encoding.GetEncodings()
                    .Select(e => e.GetEncoding())
                    .FirstOrDefault(e => string.Equals(e.HeaderName, encHeader, StringComparison.OrdinalIgnoreCase));
        }

        private static XDocument ReadDocument(Stream inputStream)
        {
            // DTDs are parsed but, with no resolver, external resources are not fetched;
            // whitespace-only nodes are dropped, so ToString reformats the loaded text.
            var settings = new XmlReaderSettings
            {
                DtdProcessing = DtdProcessing.Parse,
                XmlResolver = null,
                IgnoreWhitespace = true
            };

            using (var reader = XmlReader.Create(inputStream, settings))
            {
                return XDocument.Load(reader);
            }
        }

        /// <summary>
        /// hides XDocument.Load so callers get a TaldetraXDocument wrapping a copy of the loaded
        /// root.
        /// </summary>
        public new static TaldetraXDocument Load(Stream inputStream)
        {
            var xDoc = ReadDocument(inputStream);

            return new TaldetraXDocument(xDoc);
        }

        public new static TaldetraXDocument Load(FileInfo file)
        {
            // XDocument.Load reads the whole stream, so the document stays usable after the file
            // is closed.
            using (var fileStream = new FileStream(file.FullName, FileMode.Open, FileAccess.Read))
            {
                var xDoc = ReadDocument(fileStream);

                return new TaldetraXDocument(xDoc);
            }
        }
    }
}
