// Stands in for Telerik.Windows.Documents.Fixed.Model.RadFixedPage: one page, sized in device-independent
// units (96 per inch), holding what a FixedContentEditor drew on it in drawing order.
using System.Collections.Generic;
using System.Windows;
using Telerik.Windows.Documents.Fixed.Model.Objects;

namespace Telerik.Windows.Documents.Fixed.Model
{
    public class RadFixedPage
    {
        // A4 portrait until the caller sets a size.
        public Size Size { get; set; } = new Size(793.7, 1122.5);

        internal List<ContentElementBase> Content { get; } = new List<ContentElementBase>();
    }
}
