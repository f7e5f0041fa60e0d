// Stands in for Telerik.Windows.Documents.Flow.Model.Lists.List, ListLevel and NumberingStyle: a numbering
// definition of nine levels kept with the document.
using System.Collections.Generic;
using Telerik.Windows.Documents.Flow.Model.Styles;

namespace Telerik.Windows.Documents.Flow.Model.Lists
{
    public enum NumberingStyle
    {
        None,
        Decimal,
        Bullet,
        LowerLetter,
        UpperLetter,
        LowerRoman,
        UpperRoman
    }

    public class List
    {
        public List()
        {
            for (var i = 0; i < 9; i++)
            {
                Levels.Add(new ListLevel());
            }
        }

        public List<ListLevel> Levels { get; } = new List<ListLevel>();
    }

    public class ListLevel
    {
        public int StartIndex { get; set; } = 1;

        public NumberingStyle NumberingStyle { get; set; } = NumberingStyle.Decimal;

        public string NumberTextFormat { get; set; }

        public ParagraphProperties ParagraphProperties { get; } = new ParagraphProperties();
    }
}
