// Stands in for Telerik.Windows.Documents.Fixed.Model.RadFixedDocument (Telerik Document Processing,
// fixed documents): a document of pages that PdfFormatProvider writes out as PDF.
using System.Collections;
using System.Collections.Generic;

namespace Telerik.Windows.Documents.Fixed.Model
{
    public class RadFixedDocument
    {
        public RadFixedDocument()
        {
            Pages = new PageCollection();
        }

        public PageCollection Pages { get; }
    }

    public class PageCollection : IEnumerable<RadFixedPage>
    {
        private readonly List<RadFixedPage> pages = new List<RadFixedPage>();

        public RadFixedPage AddPage()
        {
            var page = new RadFixedPage();
            pages.Add(page);
            return page;
        }

        public int Count => pages.Count;

        public RadFixedPage this[int index] => pages[index];

        public IEnumerator<RadFixedPage> GetEnumerator() => pages.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => pages.GetEnumerator();
    }
}
