// Stands in for Telerik.Windows.Documents.Flow.Model.Editing.RadFlowDocumentEditor: inserts runs, breaks,
// images, bookmarks and fields at its position in a paragraph, each run taking the editor's
// CharacterFormatting as it stands at the time.
using System.IO;
using System.Windows;
using Telerik.Windows.Documents.Flow.Model.Styles;

namespace Telerik.Windows.Documents.Flow.Model.Editing
{
    public class RadFlowDocumentEditor
    {
        private Paragraph paragraph;
        private int index;

        public RadFlowDocumentEditor(RadFlowDocument document)
        {
            Document = document;
        }

        public RadFlowDocument Document { get; }

        public CharacterProperties CharacterFormatting { get; } = new CharacterProperties();

        public void MoveToParagraphStart(Paragraph paragraph)
        {
            this.paragraph = paragraph;
            index = 0;
        }

        public Run InsertText(string text)
        {
            var run = new Run(Document) { Text = text };
            CharacterFormatting.CopyTo(run.Properties);
            run.StyleId = CharacterFormatting.StyleId;
            Insert(run);
            return run;
        }

        // The text, then a new paragraph after the current one, where the editor goes on.
        public Run InsertLine(string text)
        {
            var run = InsertText(text);
            var next = new Paragraph(Document);
            var blocks = CurrentParagraph.Parent.Blocks;
            blocks.Insert(blocks.IndexOf(CurrentParagraph) + 1, next);
            MoveToParagraphStart(next);
            return run;
        }

        public Break InsertBreak(BreakType breakType)
        {
            var inline = new Break(Document) { BreakType = breakType };
            Insert(inline);
            return inline;
        }

        public ImageInline InsertImageInline(Stream stream, string extension, Size size)
        {
            var data = new MemoryStream();
            stream.Position = 0;
            stream.CopyTo(data);
            var image = new ImageInline(Document) { Data = data.ToArray(), Extension = extension, Size = size };
            Insert(image);
            return image;
        }

        // An empty bookmark at the editor's position.
        public Bookmark InsertBookmark(string name)
        {
            var bookmark = new Bookmark(name);
            Insert(new BookmarkRangeStart(Document, bookmark));
            Insert(new BookmarkRangeEnd(Document, bookmark));
            return bookmark;
        }

        public FieldInfo InsertField(string code, string result)
        {
            var field = new FieldInfo(Document, code, result);
            CharacterFormatting.CopyTo(field.Properties);
            field.Properties.StyleId = CharacterFormatting.StyleId;
            // In this stub the field goes into the paragraph as a single inline that holds its
            // code and result, while Telerik inserts start, separator and end field characters
            // with runs for the code and the result between them.
            Insert(field);
            return field;
        }

        private Paragraph CurrentParagraph
        {
            get
            {
                // Unlike Telerik, where an editor made on an empty document can insert text at
                // once and the needed section and paragraph are created for it, this stub throws
                // here until MoveToParagraphStart or InsertLine has given the editor a paragraph.
                if (paragraph == null)
                {
                    throw new System.InvalidOperationException("The editor has no position: move it to a paragraph first.");
                }
                return paragraph;
            }
        }

        private void Insert(InlineBase inline)
        {
            CurrentParagraph.Inlines.Insert(index, inline);
            index++;
        }
    }
}
