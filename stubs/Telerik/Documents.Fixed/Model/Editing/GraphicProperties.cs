// Stands in for Telerik.Windows.Documents.Fixed.Model.Editing.GraphicProperties: the fill and stroke that
// FixedContentEditor draws shapes with (the fill colour is also the colour of text).
using PdfSharp.Drawing;
using Telerik.Windows.Documents.Fixed.Model.ColorSpaces;
using Telerik.Windows.Documents.Fixed.Model.Graphics;

namespace Telerik.Windows.Documents.Fixed.Model.Editing
{
    public class GraphicProperties
    {
        public bool IsFilled { get; set; } = true;

        public bool IsStroked { get; set; } = true;

        public ColorBase FillColor { get; set; } = new RgbColor(0, 0, 0);

        public ColorBase StrokeColor { get; set; } = new RgbColor(0, 0, 0);

        public double StrokeThickness { get; set; } = 1;

        public LineJoin StrokeLineJoin { get; set; } = LineJoin.Miter;

        public double? MiterLimit { get; set; }

        // Dash and gap lengths in turn, in multiples of the stroke thickness; null draws solid lines.
        public System.Collections.Generic.IEnumerable<double> StrokeDashArray { get; set; }

        // What a shape drawn now is filled with, or null when it is not filled.
        internal XBrush CreateBrush()
        {
            return IsFilled && FillColor != null ? new XSolidBrush(FillColor.ToXColor()) : null;
        }

        // What a shape drawn now is outlined with, or null when it is not stroked.
        internal XPen CreatePen()
        {
            if (!IsStroked || StrokeColor == null)
            {
                return null;
            }
            var pen = new XPen(StrokeColor.ToXColor(), StrokeThickness);
            pen.LineJoin = StrokeLineJoin == LineJoin.Round ? XLineJoin.Round
                : StrokeLineJoin == LineJoin.Bevel ? XLineJoin.Bevel
                : XLineJoin.Miter;
            if (StrokeDashArray != null && System.Linq.Enumerable.Any(StrokeDashArray))
            {
                pen.DashStyle = XDashStyle.Custom;
                pen.DashPattern = System.Linq.Enumerable.ToArray(StrokeDashArray);
            }
            if (MiterLimit.HasValue)
            {
                pen.MiterLimit = MiterLimit.Value;
            }
            return pen;
        }
    }
}
