// Stand-in for SharpMap.Styles (SharpMap is not served): how a layer draws its features and labels.
using System.Drawing;

namespace SharpMap.Styles
{
    public interface IStyle
    {
        double MinVisible { get; set; }
        double MaxVisible { get; set; }
        bool Enabled { get; set; }
    }

    public class Style : IStyle
    {
        public double MinVisible { get; set; } = 0;
        public double MaxVisible { get; set; } = double.MaxValue;
        public bool Enabled { get; set; } = true;
    }

    public class VectorStyle : Style
    {
        public Brush Fill { get; set; } = new SolidBrush(Color.FromArgb(192, Color.Red));
        public Pen Line { get; set; } = new Pen(Color.Black, 1);
        public Pen Outline { get; set; } = new Pen(Color.Black, 1);
        public bool EnableOutline { get; set; }
        public Image Symbol { get; set; }
        public float SymbolScale { get; set; } = 1f;
        public PointF SymbolOffset { get; set; }
        public float SymbolRotation { get; set; }
        public Brush PointColor { get; set; } = new SolidBrush(Color.Red);
        public float PointSize { get; set; } = 10f;
        public SharpMap.Rendering.Symbolizer.IPointSymbolizer PointSymbolizer { get; set; }
        public VectorStyle Clone() => (VectorStyle)MemberwiseClone();
    }

    public class LabelStyle : Style
    {
        public enum HorizontalAlignmentEnum : short { Left = 0, Right = 2, Center = 1 }
        public enum VerticalAlignmentEnum : short { Bottom = 2, Top = 0, Middle = 1 }

        public Font Font { get; set; } = new Font(FontFamily.GenericSerif, 12);
        public Color ForeColor { get; set; } = Color.Black;
        public Brush BackColor { get; set; }
        public Pen Halo { get; set; }
        public PointF Offset { get; set; }
        public bool CollisionDetection { get; set; }
        public SizeF CollisionBuffer { get; set; }
        public HorizontalAlignmentEnum HorizontalAlignment { get; set; } = HorizontalAlignmentEnum.Center;
        public VerticalAlignmentEnum VerticalAlignment { get; set; } = VerticalAlignmentEnum.Middle;
        public float Rotation { get; set; }
        public bool IgnoreLength { get; set; }
        public LabelStyle Clone() => (LabelStyle)MemberwiseClone();
    }
}
