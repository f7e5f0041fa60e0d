// Stands in for Telerik.Windows.Documents.Fixed.Model.Editing.Flow.UnderlinePattern: whether text that
// TextProperties sets is underlined.
namespace Telerik.Windows.Documents.Fixed.Model.Editing.Flow
{
    public enum UnderlinePattern
    {
        None,
        Single
    }
}
