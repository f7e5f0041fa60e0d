// Part of the Telerik fixed-document stand-in: what FixedContentEditor puts on a RadFixedPage (paths, text,
// images, clipping), each with the position and properties in force when it was drawn, painted onto the PDF page
// through PDFsharp by PdfFormatProvider.
using System.IO;
using System.Windows.Media;
using PdfSharp.Drawing;
using Telerik.Windows.Documents.Fixed.Model.Fonts;

namespace Telerik.Windows.Documents.Fixed.Model.Objects
{
    internal abstract class ContentElementBase
    {
        protected ContentElementBase(Matrix position)
        {
            Position = position;
        }

        internal Matrix Position { get; }

        internal virtual void Paint(XGraphics gfx, System.Collections.Generic.Stack<XGraphicsState> clips)
        {
            var state = gfx.Save();
            gfx.MultiplyTransform(new XMatrix(Position.M11, Position.M12, Position.M21, Position.M22, Position.OffsetX, Position.OffsetY));
            PaintAtPosition(gfx);
            gfx.Restore(state);
        }

        protected abstract void PaintAtPosition(XGraphics gfx);
    }

    internal sealed class PathElement : ContentElementBase
    {
        private readonly XGraphicsPath path;
        private readonly XPen pen;
        private readonly XBrush brush;

        internal PathElement(Matrix position, XGraphicsPath path, XPen pen, XBrush brush) : base(position)
        {
            this.path = path;
            this.pen = pen;
            this.brush = brush;
        }

        protected override void PaintAtPosition(XGraphics gfx)
        {
            if (pen != null && brush != null)
            {
                gfx.DrawPath(pen, brush, path);
            }
            else if (pen != null)
            {
                gfx.DrawPath(pen, path);
            }
            else if (brush != null)
            {
                gfx.DrawPath(brush, path);
            }
        }
    }

    internal sealed class TextElement : ContentElementBase
    {
        private readonly string text;
        private readonly FontBase font;
        private readonly double fontSize;
        private readonly XBrush brush;

        internal TextElement(Matrix position, string text, FontBase font, double fontSize, XBrush brush) : base(position)
        {
            this.text = text;
            this.font = font;
            this.fontSize = fontSize;
            this.brush = brush;
        }

        // The position is the top left corner of the text's line box.
        protected override void PaintAtPosition(XGraphics gfx)
        {
            if (brush != null && !string.IsNullOrEmpty(text))
            {
                gfx.DrawString(text, font.ToXFont(fontSize), brush, 0, 0, XStringFormats.TopLeft);
            }
        }
    }

    internal sealed class ImageElement : ContentElementBase
    {
        private readonly byte[] data;
        private readonly double width;
        private readonly double height;

        internal ImageElement(Matrix position, byte[] data, double width, double height) : base(position)
        {
            this.data = data;
            this.width = width;
            this.height = height;
        }

        // The position is the image's top left corner.
        protected override void PaintAtPosition(XGraphics gfx)
        {
            // PDFsharp may read the image again while it writes the file, so the stream stays open.
            var image = XImage.FromStream(new MemoryStream(data));
            gfx.DrawImage(image, 0, 0, width, height);
        }
    }

    // Starts a clipping region, given in page units (the editor's Position does not apply to it).
    // PDFsharp keeps a clip in the graphics state, so the state saved here is restored by the matching
    // PopClipElement.
    internal sealed class ClipElement : ContentElementBase
    {
        private readonly System.Windows.Rect clip;
        private readonly XGraphicsPath path;

        internal ClipElement(System.Windows.Rect clip) : base(Matrix.Identity)
        {
            this.clip = clip;
        }

        internal ClipElement(XGraphicsPath path) : base(Matrix.Identity)
        {
            this.path = path;
        }

        internal override void Paint(XGraphics gfx, System.Collections.Generic.Stack<XGraphicsState> clips)
        {
            clips.Push(gfx.Save());
            if (path != null)
            {
                gfx.IntersectClip(path);
            }
            else
            {
                gfx.IntersectClip(new XRect(clip.X, clip.Y, clip.Width, clip.Height));
            }
        }

        protected override void PaintAtPosition(XGraphics gfx)
        {
        }
    }

    internal sealed class PopClipElement : ContentElementBase
    {
        internal PopClipElement() : base(Matrix.Identity)
        {
        }

        internal override void Paint(XGraphics gfx, System.Collections.Generic.Stack<XGraphicsState> clips)
        {
            if (clips.Count > 0)
            {
                gfx.Restore(clips.Pop());
            }
        }

        protected override void PaintAtPosition(XGraphics gfx)
        {
        }
    }
}
