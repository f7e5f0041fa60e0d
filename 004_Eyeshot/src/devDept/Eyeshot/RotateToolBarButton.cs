using System.ComponentModel;
using System.Drawing;
using System.Drawing.Design;

using devDept.Graphics;
using devDept.Eyeshot.Converters;


namespace devDept.Eyeshot
{
	/// <summary>
	/// Class that represents the rotate button in toolBar
	/// </summary>
	[TypeConverter(typeof(DefaultToolBarButtonConverter<RotateToolBarButton>))]
	public sealed class RotateToolBarButton : DefaultToolBarButton
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="RotateToolBarButton"/> class.
		/// </summary>
		public RotateToolBarButton()
			: this(DefaultToolTipText(), styleTypeDefault, visibleDefault, enabledDefault) { }

		/// <summary>
		/// Initializes a new instance of the <see cref="RotateToolBarButton"/> class, using specified parameters.
		/// </summary>
		/// <param name="toolTipText">Represents an instance of the class that encapsulates the text of the tooltip shown when the mouse hovers over the buttom.</param>
		/// <param name="style">Buttom's style.</param>
		/// <param name="visible">Indicates whether buttom is visible.</param>
		/// <param name="enabled">Indicates whether is enabled.</param>
		public RotateToolBarButton(string toolTipText, styleType style, bool visible, bool enabled)
			: base(null, DefaultImageName(), toolTipText, style, visible, enabled) {}

		/// <summary>
		/// The image name and the tooltip are both "Rotate"; the image name is handed to the base
		/// constructor.
		/// </summary>
		private static string DefaultImageName() {
			return "Rotate";
		}

		private static string DefaultToolTipText() {
			return "Rotate";
		}

		/// <summary>
		/// An explicit Light or Dark theme decides the image by itself; Background.IsDark is
		/// consulted only for any other theme value.
		/// </summary>
		protected override void DrawImage(Graphics g, ViewportLayout viewport, int x, int y, int width, int height) {
			bool isDarkTheme = viewport.Background.IsDark;

			switch (viewport.Background.ColorTheme) {
				case colorThemeType.Light:
					DrawImage(g, ThemeImages.Rotate_dark(), x, y, width, height);
					return;

				case colorThemeType.Dark:
					DrawImage(g, ThemeImages.Rotate_light(), x, y, width, height);
					return;

				default:
					if (isDarkTheme) DrawImage(g, ThemeImages.Rotate_dark(), x, y, width, height);
					else DrawImage(g, ThemeImages.Rotate_light(), x, y, width, height);
					break;
			}

		}
	}
}
