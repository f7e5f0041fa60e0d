/*
 * Provides a cancel button for the viewport toolbar. The parameterless constructor feeds the
 * Default* factories into the full constructor, which passes a null image, the name and the
 * tooltip to the base class and flags the button as default. The picture is drawn at render time
 * from a themed cancel image chosen by the viewport background. HasCustomizations compares the
 * current properties against the same factories.
 */
using devDept.Graphics;
using System.Drawing;

namespace devDept.Eyeshot
{
    /// <summary>
    /// A button with an user-customizable picture, title and action. Default is the cancel picture.
    /// </summary>
    [System.ComponentModel.TypeConverter(typeof(Converters.DefaultToolBarButtonConverter<CancelToolBarButton>))]
    public sealed class CancelToolBarButton : DefaultToolBarButton
    {
        /// <summary>
        /// Constructor.
        /// </summary>
        public CancelToolBarButton()
            : this(DefaultToolTip(), DefaultStyleMode(), DefaultVisible(), DefaultEnabled())
        { }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="toolTipText">Tooltip text.</param>
        /// <param name="style">Style mode (FLAT, RAISED, etc.).</param>
        /// <param name="visible">Visible (true or false).</param>
        /// <param name="enabled">Enabled (true or false).</param>
        public CancelToolBarButton(string toolTipText, ToolBarButton.styleType style, bool visible, bool enabled)
            : base(DefaultImage(), DefaultName(), toolTipText, style, visible, enabled)
        {
            // Set after the base constructor runs, so every instance, whichever constructor built
            // it, starts flagged as a default button.
            isDefault = true;
        }

        /// <summary>
        /// No stored image by default, so the visible picture comes only from the DrawImage
        /// override below.
        /// </summary>
        static Image DefaultImage() => null;
        static string DefaultName() => "Cancel";
        static string DefaultToolTip() => "Cancel";

        protected override void DrawImage(System.Drawing.Graphics g, ViewportLayout viewport, int x, int y, int width, int height)
        {
            bool isDarkBackground = viewport.Background.IsDark;

            // LightGray takes the dark image and DarkGray the light one. For any other theme the
            // choice follows IsDark: a dark background takes Cancel_Dark, otherwise Cancel_Light.
            switch (viewport.Background.ColorTheme)
            {
                case colorThemeType.LightGray:
                    DrawImage(g, (Image)ThemeImages.Cancel_Dark(), x, y, width, height);
                    break;
                case colorThemeType.DarkGray:
                    DrawImage(g, (Image)ThemeImages.Cancel_Light(), x, y, width, height);
                    break;
                default:
                    if (isDarkBackground)
                        DrawImage(g, (Image)ThemeImages.Cancel_Dark(), x, y, width, height);
                    else
                        DrawImage(g, (Image)ThemeImages.Cancel_Light(), x, y, width, height);
                    break;
            }
        }

        /// <summary>
        /// Returns true as soon as any property differs from its default factory value. Image is
        /// compared by reference against null, so any assigned image counts as a customization.
        /// </summary>
        internal bool HasCustomizations()
        {
            return    Image != DefaultImage()
                   || Name != DefaultName()
                   || ToolTipText != DefaultToolTip()
                   || StyleMode != DefaultStyleMode()
                   || Visible != DefaultVisible()
                   || Enabled != DefaultEnabled();
        }
    }
}
