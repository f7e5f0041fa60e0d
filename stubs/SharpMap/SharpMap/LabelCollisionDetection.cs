// Stand-in for SharpMap.Rendering.LabelCollisionDetection (SharpMap is not served): filters that hide
// labels whose boxes overlap a label already kept.
using System.Collections.Generic;
using System.Drawing;
using SharpMap.Styles;

namespace SharpMap.Rendering
{
    /// <summary>One label placed on the map image.</summary>
    public class Label
    {
        public Label(string text, PointF location, RectangleF box, LabelStyle style) { Text = text; Location = location; Box = box; Style = style; }
        public string Text { get; set; }
        public PointF Location { get; set; }
        public RectangleF Box { get; set; }
        public LabelStyle Style { get; set; }
        public bool Show { get; set; } = true;
    }

    public static class LabelCollisionDetection
    {
        public delegate void LabelFilterMethod(List<Label> labels);

        /// <summary>Keeps labels in order; a label overlapping one already kept is hidden.</summary>
        public static void SimpleCollisionDetection(List<Label> labels)
        {
            var kept = new List<RectangleF>();
            foreach (var l in labels)
            {
                var box = l.Box;
                box.Inflate(l.Style?.CollisionBuffer ?? SizeF.Empty);
                if (kept.Exists(k => k.IntersectsWith(box))) { l.Show = false; continue; }
                kept.Add(box);
            }
        }

        /// <summary>As SimpleCollisionDetection, placing the shorter texts first.</summary>
        public static void ThoroughCollisionDetection(List<Label> labels)
        {
            var ordered = new List<Label>(labels);
            ordered.Sort((a, b) => a.Text.Length.CompareTo(b.Text.Length));
            SimpleCollisionDetection(ordered);
        }
    }
}
