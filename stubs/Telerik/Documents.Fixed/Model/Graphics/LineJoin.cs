// Stands in for Telerik.Windows.Documents.Fixed.Model.Graphics.LineJoin: how stroked corners are joined.
namespace Telerik.Windows.Documents.Fixed.Model.Graphics
{
    public enum LineJoin
    {
        Miter,
        Round,
        Bevel
    }
}
