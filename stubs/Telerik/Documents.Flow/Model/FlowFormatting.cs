// Part of the Telerik flow-document stand-in: the formatting a run ends up with, from the document's
// defaults, then its style, then its own properties. Both the DOCX and the PDF writer use it.
using System.Windows;
using Telerik.Windows.Documents.Flow.Model.Styles;

namespace Telerik.Windows.Documents.Flow.Model
{
    internal sealed class FlowFormatting
    {
        internal string FontFamily { get; private set; } = "Verdana";

        // Device-independent units: 16 is 12 points.
        internal double FontSize { get; private set; } = 16;

        internal bool Bold { get; private set; }

        internal bool Italic { get; private set; }

        internal System.Drawing.Color Color { get; private set; } = System.Drawing.Color.Black;

        internal static FlowFormatting Character(RadFlowDocument document, CharacterProperties local)
        {
            var format = new FlowFormatting();
            var style = document.StyleRepository.GetStyle(local.StyleId);
            if (style != null)
            {
                format.Apply(style.CharacterProperties);
            }
            format.Apply(local);
            return format;
        }

        private void Apply(CharacterProperties properties)
        {
            if (properties.FontFamily.LocalValue != null)
            {
                FontFamily = properties.FontFamily.LocalValue.LocalValue.Source;
            }
            if (properties.FontSize.LocalValue.HasValue && properties.FontSize.LocalValue.Value > 0)
            {
                FontSize = properties.FontSize.LocalValue.Value;
            }
            if (properties.FontWeight.LocalValue.HasValue)
            {
                Bold = properties.FontWeight.LocalValue.Value == FontWeights.Bold;
            }
            if (properties.FontStyle.LocalValue.HasValue)
            {
                Italic = properties.FontStyle.LocalValue.Value != FontStyles.Normal;
            }
            if (properties.ForegroundColor.LocalValue != null)
            {
                Color = properties.ForegroundColor.LocalValue.ToDrawingColor();
            }
        }
    }
}
