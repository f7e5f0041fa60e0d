// Stand-in for SharpMap.Rendering.Thematics (SharpMap is not served): themes that give each feature
// its own style.
using System;
using System.Drawing;
using SharpMap.Data;
using SharpMap.Styles;

namespace SharpMap.Rendering.Thematics
{
    public interface ITheme
    {
        IStyle GetStyle(FeatureDataRow attribute);
    }

    /// <summary>The style a delegate picks for each feature; DefaultStyle where it gives none.</summary>
    public class CustomTheme : ITheme
    {
        public delegate IStyle GetStyleMethod(FeatureDataRow dr);

        private readonly GetStyleMethod method;
        public CustomTheme(GetStyleMethod getStyleMethod) { method = getStyleMethod; }
        public IStyle DefaultStyle { get; set; } = new VectorStyle();
        public IStyle GetStyle(FeatureDataRow row) => method(row) ?? DefaultStyle;
    }

    /// <summary>Colours running through a list of colours at positions 0..1.</summary>
    public class ColorBlend
    {
        public ColorBlend() { }
        public ColorBlend(Color[] colors, float[] positions) { Colors = colors; Positions = positions; }
        public Color[] Colors { get; set; }
        public float[] Positions { get; set; }

        public Color GetColor(float pos)
        {
            if (Colors == null || Colors.Length == 0) return Color.Black;
            if (pos <= Positions[0]) return Colors[0];
            for (int i = 1; i < Positions.Length; i++)
            {
                if (pos <= Positions[i])
                {
                    float f = (pos - Positions[i - 1]) / (Positions[i] - Positions[i - 1]);
                    Color a = Colors[i - 1], b = Colors[i];
                    return Color.FromArgb((int)(a.A + (b.A - a.A) * f), (int)(a.R + (b.R - a.R) * f), (int)(a.G + (b.G - a.G) * f), (int)(a.B + (b.B - a.B) * f));
                }
            }
            return Colors[Colors.Length - 1];
        }
    }

    /// <summary>
    /// Styles graded by a numeric column between a minimum and a maximum value; the colour blends,
    /// where set, give the fill, line and text colours.
    /// </summary>
    public class GradientTheme : ITheme
    {
        public GradientTheme(string columnName, double minValue, double maxValue, IStyle minStyle, IStyle maxStyle)
        {
            ColumnName = columnName; Min = minValue; Max = maxValue; MinStyle = minStyle; MaxStyle = maxStyle;
        }

        public string ColumnName { get; set; }
        public double Min { get; set; }
        public double Max { get; set; }
        public IStyle MinStyle { get; set; }
        public IStyle MaxStyle { get; set; }
        public ColorBlend FillColorBlend { get; set; }
        public ColorBlend LineColorBlend { get; set; }
        public ColorBlend TextColorBlend { get; set; }

        public IStyle GetStyle(FeatureDataRow row)
        {
            object v = row[ColumnName];
            if (v == null || v is DBNull) return MinStyle;
            double value = Convert.ToDouble(v);
            float f = Max > Min ? (float)Math.Max(0, Math.Min(1, (value - Min) / (Max - Min))) : 0f;
            // For vector styles, this stub grades only the fill, the line colour (at the minimum
            // style's width) and the point size. For label styles, it grades only the text colour.
            // SharpMap's GradientTheme also interpolates more of the style, such as the line
            // width, the outline and the symbol scale and rotation.
            if (MinStyle is VectorStyle min && MaxStyle is VectorStyle max)
            {
                var s = min.Clone();
                s.Fill = new SolidBrush(FillColorBlend != null ? FillColorBlend.GetColor(f) : Blend(min.Fill, max.Fill, f));
                if (LineColorBlend != null) s.Line = new Pen(LineColorBlend.GetColor(f), min.Line.Width);
                s.PointSize = min.PointSize + (max.PointSize - min.PointSize) * f;
                return s;
            }
            if (MinStyle is LabelStyle lmin)
            {
                var s = lmin.Clone();
                if (TextColorBlend != null) s.ForeColor = TextColorBlend.GetColor(f);
                return s;
            }
            return f < 0.5 ? MinStyle : MaxStyle;
        }

        private static Color Blend(Brush a, Brush b, float f)
        {
            Color ca = (a as SolidBrush)?.Color ?? Color.Black, cb = (b as SolidBrush)?.Color ?? Color.Black;
            return new ColorBlend(new[] { ca, cb }, new[] { 0f, 1f }).GetColor(f);
        }
    }
}
