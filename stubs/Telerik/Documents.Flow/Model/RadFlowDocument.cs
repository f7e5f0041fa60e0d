// Stands in for Telerik.Windows.Documents.Flow.Model: a flow document (RadFlowDocument) of sections, each
// with its page setup, headers, footers and blocks (paragraphs and tables); paragraphs hold inlines (runs,
// breaks, images, bookmarks, fields). DocxFormatProvider and PdfFormatProvider write it out.
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows;
using Telerik.Windows.Documents.Flow.Model.Lists;
using Telerik.Windows.Documents.Flow.Model.Styles;
using Telerik.Windows.Documents.Model;
using Telerik.Windows.Documents.Primitives;

namespace Telerik.Windows.Documents.Flow.Model
{
    public class RadFlowDocument
    {
        public RadFlowDocument()
        {
            Sections = new SectionCollection();
        }

        public SectionCollection Sections { get; }

        public StyleRepository StyleRepository { get; } = new StyleRepository();

        public List<List> Lists { get; } = new List<List>();
    }

    public class SectionCollection : IEnumerable<Section>
    {
        private readonly List<Section> sections = new List<Section>();

        public void Add(Section section) => sections.Add(section);

        public int Count => sections.Count;

        public Section First() => sections.First();

        public IEnumerator<Section> GetEnumerator() => sections.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    // Anything that holds blocks: a section, a header or footer, a table cell.
    public abstract class BlockContainerBase
    {
        protected BlockContainerBase(RadFlowDocument document)
        {
            Document = document;
            Blocks = new BlockCollection(this);
        }

        public RadFlowDocument Document { get; }

        public BlockCollection Blocks { get; }
    }

    public abstract class BlockBase
    {
        protected BlockBase(RadFlowDocument document)
        {
            Document = document;
        }

        public RadFlowDocument Document { get; }

        public BlockContainerBase Parent { get; internal set; }
    }

    public class BlockCollection : IEnumerable<BlockBase>
    {
        private readonly BlockContainerBase owner;
        private readonly List<BlockBase> blocks = new List<BlockBase>();

        internal BlockCollection(BlockContainerBase owner)
        {
            this.owner = owner;
        }

        public Paragraph AddParagraph()
        {
            var paragraph = new Paragraph(owner.Document);
            Add(paragraph);
            return paragraph;
        }

        public void Add(BlockBase block)
        {
            block.Parent = owner;
            blocks.Add(block);
        }

        internal void Insert(int index, BlockBase block)
        {
            block.Parent = owner;
            blocks.Insert(index, block);
        }

        internal int IndexOf(BlockBase block) => blocks.IndexOf(block);

        public int Count => blocks.Count;

        public IEnumerator<BlockBase> GetEnumerator() => blocks.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class SectionProperties
    {
        public string StyleId { get; set; }
    }

    public class Section : BlockContainerBase
    {
        public Section(RadFlowDocument document) : base(document)
        {
            Headers = new Headers(this);
            Footers = new Footers(this);
        }

        public Size PageSize { get; set; } = PaperTypeConverter.ToSize(PaperTypes.A4);

        public PageOrientation PageOrientation { get; set; }

        public Padding PageMargins { get; set; } = new Padding(96);

        public SectionProperties Properties { get; } = new SectionProperties();

        public Headers Headers { get; }

        public Footers Footers { get; }
    }

    public class Header : BlockContainerBase
    {
        internal Header(RadFlowDocument document) : base(document)
        {
        }
    }

    public class Footer : BlockContainerBase
    {
        internal Footer(RadFlowDocument document) : base(document)
        {
        }
    }

    // A section's default header; adding one again replaces it.
    public class Headers
    {
        private readonly Section section;

        internal Headers(Section section)
        {
            this.section = section;
        }

        public Header Default { get; private set; }

        public Header Add()
        {
            Default = new Header(section.Document);
            return Default;
        }
    }

    public class Footers
    {
        private readonly Section section;

        internal Footers(Section section)
        {
            this.section = section;
        }

        public Footer Default { get; private set; }

        public Footer Add()
        {
            Default = new Footer(section.Document);
            return Default;
        }
    }

    public class Paragraph : BlockBase
    {
        public Paragraph(RadFlowDocument document) : base(document)
        {
            Inlines = new InlineCollection(this);
        }

        public InlineCollection Inlines { get; }

        public Alignment TextAlignment { get; set; }

        public string StyleId { get; set; }

        public ParagraphProperties Properties { get; } = new ParagraphProperties();
    }

    public abstract class InlineBase
    {
        protected InlineBase(RadFlowDocument document)
        {
            Document = document;
        }

        public RadFlowDocument Document { get; }

        public Paragraph Paragraph { get; internal set; }
    }

    public class InlineCollection : IEnumerable<InlineBase>
    {
        private readonly Paragraph owner;
        private readonly List<InlineBase> inlines = new List<InlineBase>();

        internal InlineCollection(Paragraph owner)
        {
            this.owner = owner;
        }

        public void Add(InlineBase inline) => Insert(inlines.Count, inline);

        internal void Insert(int index, InlineBase inline)
        {
            inline.Paragraph = owner;
            inlines.Insert(index, inline);
        }

        public int Count => inlines.Count;

        public IEnumerator<InlineBase> GetEnumerator() => inlines.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class Run : InlineBase
    {
        public Run(RadFlowDocument document) : base(document)
        {
        }

        public string Text { get; set; }

        public CharacterProperties Properties { get; } = new CharacterProperties();

        public string StyleId
        {
            get => Properties.StyleId;
            set => Properties.StyleId = value;
        }
    }

    public enum BreakType
    {
        LineBreak,
        PageBreak,
        ColumnBreak
    }

    public class Break : InlineBase
    {
        public Break(RadFlowDocument document) : base(document)
        {
        }

        public BreakType BreakType { get; set; }
    }

    public class ImageInline : InlineBase
    {
        public ImageInline(RadFlowDocument document) : base(document)
        {
        }

        // The encoded image and its kind ("png", "jpeg" ...).
        internal byte[] Data { get; set; }

        internal string Extension { get; set; }

        public Size Size { get; set; }
    }

    public class Bookmark
    {
        internal Bookmark(string name)
        {
            Name = name;
        }

        public string Name { get; }
    }

    // Where a bookmark starts or ends in a paragraph.
    public class BookmarkRangeStart : InlineBase
    {
        internal BookmarkRangeStart(RadFlowDocument document, Bookmark bookmark) : base(document)
        {
            Bookmark = bookmark;
        }

        public Bookmark Bookmark { get; }
    }

    public class BookmarkRangeEnd : InlineBase
    {
        internal BookmarkRangeEnd(RadFlowDocument document, Bookmark bookmark) : base(document)
        {
            Bookmark = bookmark;
        }

        public Bookmark Bookmark { get; }
    }

    // A field such as PAGE: its code and the result shown until it is updated.
    public class FieldInfo : InlineBase
    {
        internal FieldInfo(RadFlowDocument document, string code, string result) : base(document)
        {
            Code = code;
            Result = result;
        }

        public string Code { get; }

        public string Result { get; }

        public CharacterProperties Properties { get; } = new CharacterProperties();
    }
}
