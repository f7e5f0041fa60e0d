/*
 * A picture entity that stands in for an OLE frame. It shows a generated 256 by 256 white bitmap
 * with the text "Ole2Frame" centered on it, drawn without lighting.
 */
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;
using devDept.Graphics;
using devDept.Serialization;
using System;
using System.Drawing;
using System.Runtime.Serialization;

namespace devDept.Eyeshot.Translators {
    [Serializable]
    public class Ole2Frame : Picture
	{
		/// <summary>
		/// The base receives a null image, which is replaced at once by the generated placeholder.
		/// </summary>
		public Ole2Frame(Geometry.Plane plane, double width, double height):base(plane, width, height, null) {
            Image = createDefaultImage();
            Lighted = false;
        }

        /// <summary>
        /// Used by Clone, so a copy keeps the Picture state of the original.
        /// </summary>
        protected Ole2Frame(Ole2Frame another) : base(another) { }

        public Ole2Frame(SerializationInfo info, StreamingContext context) : base(info, context) { }
        private System.Drawing.Bitmap createDefaultImage() {
            int dim = 256;
            var bitmap = new Bitmap(dim, dim, System.Drawing.Imaging.PixelFormat.Format24bppRgb);
            // The Graphics object and the font are disposed here. The bitmap is returned
            // undisposed and becomes the entity's Image.
            using (var g = System.Drawing.Graphics.FromImage(bitmap)) {
                using (var font = new Font("Arial", 10.0f, FontStyle.Regular)) {
                    var rect = new Rectangle(0, 0, dim, dim);
                    var format = new StringFormat() {
                        Alignment = StringAlignment.Center,
                        LineAlignment = StringAlignment.Center
                    };

                    g.FillRectangle(Brushes.White, rect);
                    g.DrawString("Ole2Frame", font, Brushes.Black, rect, format);
                }
            }

            return bitmap;
        }

        public override object Clone() {
            return new Ole2Frame(this);
        }

        public override EntitySurrogate ConvertToSurrogate() {
            return new Ole2FrameSurrogate(this);
        }
    }
}
