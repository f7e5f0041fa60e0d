/*
 * Holds a border's color, corner radius and visibility, with a dirty flag that every setter raises
 * and only SetDirty(false) clears.
 */
using devDept.Eyeshot.Converters;
using devDept.Graphics;
using System;
using System.ComponentModel;
using System.Drawing;

namespace devDept.Eyeshot
{
	[Serializable]
	[TypeConverter(typeof(BorderConverter))]
	public class BorderSettings
	{
		#region Constructors

		public BorderSettings() : this(CreateDefaultColor(), CreateDefaultCornerRadius(), true) {}

		public BorderSettings(Color color,int cornerRadius,bool visible)
		{
			// Only the constructor converts the color; the Color setter stores what it is given.
			// The constructor ends by marking the instance dirty, so a new instance always reads
			// as changed.
			Color = RenderContextUtility.ConvertColor(color);
			CornerRadius = cornerRadius;
			Visible = visible;
			SetDirty(true);
		}

		#endregion

		#region Properties

		[Description("Border's color.")]
		public Color Color
		{
			get { return _color; }
			set
			{
				_color = value;
				SetDirty(true);
			}
		}

		[Description("Visibility status.")]
		public bool Visible
		{
			get { return _visible; }
			set
			{
				_visible = value;
				SetDirty(true);
			}
		}

		[Description("Border's corner radius.")]
		public int CornerRadius
		{
			get { return _cornerRadius; }
			set
			{
				_cornerRadius = value;
				SetDirty(true);
			}
		}

		Color _color;
		bool _visible;
		int _cornerRadius; 
		bool _isDirty;
		#endregion

		#region Private methods

		static Color CreateDefaultColor()
		{
			return Color.FromArgb(255, 130, 130, 130);
		}

		static int CreateDefaultCornerRadius()
		{
			return 0;
		}

		internal bool IsDirty()
		{
			return _isDirty;
		}

		internal void SetDirty(bool value)
		{
			_isDirty = value;
		}

		internal bool HasNonDefaultValues()
		{
			// Compares ARGB after conversion, so grey 255,130,130,130 with radius 0 and visible
			// true counts as default. Hiding the border alone makes this return true.
			return RenderContextUtility.ConvertColor(Color).ToArgb() != CreateDefaultColor().ToArgb() ||
				   CornerRadius != CreateDefaultCornerRadius() || !Visible;
		}
		#endregion
	}
}
