// Stand-in for Telerik's rich-text document model of UI for WinForms (Telerik.WinForms.Documents): RadDocument as
// paragraphs with bookmarks, and the DOCX format provider reading and writing them through DocumentFormat.OpenXml.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using DocumentFormat.OpenXml;
using DocumentFormat.OpenXml.Packaging;
using W = DocumentFormat.OpenXml.Wordprocessing;

namespace Telerik.WinForms.Documents.Model
{
    public enum PaperTypes { A0, A1, A2, A3, A4, A5, Letter, Legal }

    /// <summary>Stands in for Telerik's RadDocument: the text of a document, paragraph by paragraph.</summary>
    public class RadDocument
    {
        public List<string> Paragraphs { get; } = new List<string>();
        /// <summary>Bookmark name → index of the paragraph it starts in.</summary>
        public Dictionary<string, int> Bookmarks { get; } = new Dictionary<string, int>(StringComparer.OrdinalIgnoreCase);
        internal System.Windows.Forms.RichTextBox Editor;
        public bool GoToBookmark(string name)
        {
            if (!Bookmarks.TryGetValue(name ?? "", out var p) || Editor == null) return false;
            int pos = Paragraphs.Take(p).Sum(s => s.Length + 1);
            Editor.SelectionStart = Math.Min(pos, Editor.TextLength);
            Editor.SelectionLength = 0;
            Editor.ScrollToCaret();
            return true;
        }
    }
}

namespace Telerik.WinForms.Documents.FormatProviders
{
    using Telerik.WinForms.Documents.Model;

    /// <summary>Stands in for Telerik's IDocumentFormatProvider.</summary>
    public interface IDocumentFormatProvider
    {
        RadDocument Import(Stream input);
        void Export(RadDocument document, Stream output);
        IEnumerable<string> SupportedExtensions { get; }
    }
    /// <summary>Stands in for Telerik's DocumentFormatProvidersManager: the provider for a file extension.</summary>
    public static class DocumentFormatProvidersManager
    {
        private static readonly List<IDocumentFormatProvider> providers = new List<IDocumentFormatProvider> { new OpenXml.Docx.DocxFormatProvider() };
        public static IDocumentFormatProvider GetProviderByExtension(string extension) =>
            providers.FirstOrDefault(p => p.SupportedExtensions.Contains((extension ?? "").ToLowerInvariant()));
        public static void RegisterFormatProvider(IDocumentFormatProvider provider) => providers.Add(provider);
    }
}

namespace Telerik.WinForms.Documents.FormatProviders.OpenXml.Docx
{
    using Telerik.WinForms.Documents.Model;

    /// <summary>Stands in for Telerik's DocxFormatProvider, through DocumentFormat.OpenXml.</summary>
    public class DocxFormatProvider : IDocumentFormatProvider
    {
        public IEnumerable<string> SupportedExtensions => new[] { ".docx" };
        /// <summary>
        /// Import keeps only each paragraph's plain text and the paragraph each bookmark starts in.
        /// Runs, formatting, styles, tables and images are dropped, whereas Telerik's DOCX provider
        /// builds the full document model from them.
        /// </summary>
        public RadDocument Import(Stream input)
        {
            var doc = new RadDocument();
            var ms = new MemoryStream(); input.CopyTo(ms); ms.Position = 0;
            using (var w = WordprocessingDocument.Open(ms, false))
            {
                var body = w.MainDocumentPart?.Document?.Body;
                if (body == null) return doc;
                foreach (var p in body.Descendants<W.Paragraph>())
                {
                    foreach (var b in p.Descendants<W.BookmarkStart>()) if (b.Name != null && !doc.Bookmarks.ContainsKey(b.Name)) doc.Bookmarks[b.Name] = doc.Paragraphs.Count;
                    doc.Paragraphs.Add(p.InnerText);
                }
            }
            return doc;
        }
        /// <summary>
        /// Export writes one plain-text run per paragraph plus empty bookmarks, taking the editor's
        /// text when an editor is attached. Telerik's provider writes the document's formatting and
        /// structure.
        /// </summary>
        public void Export(RadDocument document, Stream output)
        {
            var ms = new MemoryStream();
            using (var w = WordprocessingDocument.Create(ms, WordprocessingDocumentType.Document))
            {
                var main = w.AddMainDocumentPart();
                var body = new W.Body();
                int id = 0;
                var text = document.Editor != null ? document.Editor.Text.Split('\n').ToList() : document.Paragraphs;
                for (int i = 0; i < text.Count; i++)
                {
                    var p = new W.Paragraph();
                    foreach (var b in document.Bookmarks.Where(x => x.Value == i))
                    { p.Append(new W.BookmarkStart { Name = b.Key, Id = (id).ToString() }); p.Append(new W.BookmarkEnd { Id = (id++).ToString() }); }
                    p.Append(new W.Run(new W.Text(text[i]) { Space = SpaceProcessingModeValues.Preserve }));
                    body.Append(p);
                }
                main.Document = new W.Document(body);
                main.Document.Save();
            }
            ms.Position = 0; ms.CopyTo(output);
        }
    }
}
