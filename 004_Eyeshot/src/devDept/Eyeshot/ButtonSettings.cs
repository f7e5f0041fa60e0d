/*
 * Holds toolbar button size, corner radius, gap and highlight color. Each property is paired with
 * ShouldSerialize and Reset methods in the pattern designers use to persist only non-default
 * values and to restore the defaults. The defaults come from static methods: size 32, radius 0,
 * gap 5 and DeepPink.
 */
using devDept.Eyeshot.Converters;
using devDept.Graphics;
using System.ComponentModel;
using System.Drawing;

namespace devDept.Eyeshot
{
	[TypeConverter(typeof(ButtonSettingsConverter))]
	public class ButtonSettings
	{
		#region Constructors

		public ButtonSettings() : this(DefaultSize(), DefaultCornerRadius(), DefaultGap(), DefaultHighlightColor()) { }

		/// <summary>
		/// Size goes through its setter, so a non-positive buttonSize throws from the constructor.
		/// </summary>
		public ButtonSettings(int buttonSize, int buttonCornerRadius, int gap, Color buttonHighlightColor)
		{
			Size = buttonSize;
			CornerRadius = buttonCornerRadius;
			HighlightColor = RenderContextUtility.ConvertColor(buttonHighlightColor);
			Gap = gap;
		}

		#endregion

		#region Properties

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Description("Button size.")]
		public int Size
		{
			get { return _size; }
			set
			{
				// Zero and negative sizes are rejected, e.g. 0 or -1 throws while 1 is accepted.
				// CornerRadius and Gap have no such check.
				if (value <= 0)
				{
					throw new EyeshotException(StringResources.fjn(1687085684));
				}
				_size = value;
			}
		}

		internal bool ShouldSerializeSize()
		{
			return (Size != DefaultSize());
		}

		internal void ResetSize()
		{
			Size = DefaultSize();
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Description("Button corner radius.")]
		public int CornerRadius { get; set;}

		internal bool ShouldSerializeCornerRadius()
		{
			return (CornerRadius != DefaultCornerRadius());
		}

		internal void ResetCornerRadius()
		{
			CornerRadius = DefaultCornerRadius();
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Description("Button highlight color.")]
		public Color HighlightColor
		{
			// The color is converted on the way in and again on the way out.
			get { return RenderContextUtility.ConvertColor(_highlightColor); }
			set { _highlightColor = RenderContextUtility.ConvertColor(value); }
		}

		internal bool ShouldSerializeHighlightColor()
		{
			// Compares the stored field by ARGB value, so a color equal in ARGB to DeepPink counts
			// as default even if it was created differently.
			return (_highlightColor.ToArgb() != DefaultHighlightColor().ToArgb());
		}

		internal void ResetHighlightColor()
		{
			// The default is converted here and again by the setter.
			HighlightColor = RenderContextUtility.ConvertColor(DefaultHighlightColor());
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Description("Distance between ToolBar Buttons.")]
		public int Gap { get; set; }

		internal bool ShouldSerializeGap()
		{
			return (Gap != DefaultGap());
		}

		internal void ResetGap()
		{
			Gap = DefaultGap();
		}

		internal bool IsDefault()
		{
			return (ShouldSerializeSize() || ShouldSerializeCornerRadius() || ShouldSerializeHighlightColor() || ShouldSerializeGap());
		}

		int _size;
		Color _highlightColor;
		#endregion

		#region Private methods

		/// <summary>
		/// These defaults are also what the ShouldSerialize methods compare against, so changing
		/// one changes which values are persisted.
		/// </summary>
		internal static int DefaultSize()
		{
			return 32;
		}

		internal static int DefaultCornerRadius()
		{
			return 0;
		}

		internal static Color DefaultHighlightColor()
		{
			return Color.DeepPink;
		}

		internal static int DefaultGap()
		{
			return 5;
		}
		#endregion
	}
}
