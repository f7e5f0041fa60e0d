// Stand-in for devDept Eyeshot's viewport settings and on-screen elements (background, toolbar and its
// buttons, progress bar, mouse settings for rotate/zoom/pan/navigation, coordinate-system icon, origin
// symbol, view cube), written from what the program's FormMBuilder designer sets. They keep what they
// are given; this plain stand-in draws none of them.
using System.Drawing;
using devDept.Geometry;
using devDept.Graphics;

namespace devDept.Graphics
{
    public class BackgroundSettings
    {
        public backgroundStyleType StyleMode = backgroundStyleType.Solid;
        public Color TopColor = Color.White, IntermediateColor = Color.White, BottomColor = Color.White;
        public BackgroundSettings() { }
        /// <summary>
        /// This stub keeps only the style and the three colours and drops the intermediate colour
        /// position, image, colour theme and gradient position, which Eyeshot's BackgroundSettings
        /// keeps as properties of the background.
        /// </summary>
        public BackgroundSettings(backgroundStyleType style, Color topColor, Color intermediateColor, Color bottomColor,
                                  double intermediateColorPosition, Image image, colorThemeType colorTheme, double gradientPosition)
        { StyleMode = style; TopColor = topColor; IntermediateColor = intermediateColor; BottomColor = bottomColor; }
    }
}

namespace devDept.Eyeshot
{
    public enum mouseButtonsZPR { None, Left, Middle, Right, XButton1, XButton2 }
    public enum modifierKeys { None, Shift, Ctrl, Alt }
    public enum rotationType { Trackball, Turntable, SimplifiedTrackball }
    public enum rotationCenterType { ViewportCenter, Point, CursorLocation }
    public enum zoomStyleType { AtCursorLocation, ViewportCenter }
    public enum coordinateSystemPositionType { TopLeft, TopRight, BottomLeft, BottomRight }
    public enum originSymbolStyleType { Ball, CoordinateSystem }

    public class ToolBarButton
    {
        public enum styleType { PushButton, ToggleButton, Separator }
        public string Name; public styleType Style; public bool Visible, Enabled;
        public ToolBarButton(string name, styleType style, bool visible, bool enabled) { Name = name; Style = style; Visible = visible; Enabled = enabled; }
    }
    public class HomeToolBarButton : ToolBarButton { public HomeToolBarButton(string n, styleType s, bool v, bool e) : base(n, s, v, e) { } }
    public class MagnifyingGlassToolBarButton : ToolBarButton { public MagnifyingGlassToolBarButton(string n, styleType s, bool v, bool e) : base(n, s, v, e) { } }
    public class ZoomWindowToolBarButton : ToolBarButton { public ZoomWindowToolBarButton(string n, styleType s, bool v, bool e) : base(n, s, v, e) { } }
    public class ZoomToolBarButton : ToolBarButton { public ZoomToolBarButton(string n, styleType s, bool v, bool e) : base(n, s, v, e) { } }
    public class PanToolBarButton : ToolBarButton { public PanToolBarButton(string n, styleType s, bool v, bool e) : base(n, s, v, e) { } }
    public class RotateToolBarButton : ToolBarButton { public RotateToolBarButton(string n, styleType s, bool v, bool e) : base(n, s, v, e) { } }
    public class ZoomFitToolBarButton : ToolBarButton { public ZoomFitToolBarButton(string n, styleType s, bool v, bool e) : base(n, s, v, e) { } }
    public class CancelToolBarButton : ToolBarButton { public CancelToolBarButton(string n, styleType s, bool v, bool e) : base(n, s, v, e) { } }

    public class ProgressBar
    {
        public enum styleType { Linear, Circular }
        public styleType Style; public string Text; public bool Visible; public ToolBarButton CancelButton;
        /// <summary>
        /// This stub keeps only the style, text, cancel button and visibility; size, colours, line
        /// weight, lighting, percentage display and refresh interval are dropped, while Eyeshot's
        /// ProgressBar keeps them.
        /// </summary>
        public ProgressBar(styleType style, int size, string text, Color textColor, Color backgroundColor, Color progressColor,
                           double lineWeight, bool lighting, ToolBarButton cancelButton, bool showPercentage, double refreshInterval, bool visible)
        { Style = style; Text = text; CancelButton = cancelButton; Visible = visible; }
    }

    public class MouseButton
    {
        public mouseButtonsZPR Button; public modifierKeys ModifierKey;
        public MouseButton(mouseButtonsZPR button, modifierKeys modifierKey) { Button = button; ModifierKey = modifierKey; }
    }

    public class RotateSettings
    {
        public MouseButton MouseButton; public rotationType RotationMode; public rotationCenterType RotationCenter; public Point3D Center; public bool Enabled;
        /// <summary>
        /// Step angle, rotation sensitivity and showCenter are dropped in this stub; Eyeshot's
        /// RotateSettings keeps them for rotating the view.
        /// </summary>
        public RotateSettings(MouseButton mouseButton, double stepAngle, bool enabled, double rotationSensitivity, rotationType rotationMode,
                              rotationCenterType rotationCenter, Point3D center, bool showCenter)
        { MouseButton = mouseButton; Enabled = enabled; RotationMode = rotationMode; RotationCenter = rotationCenter; Center = center; }
    }

    public class ZoomSettings
    {
        public MouseButton MouseButton; public zoomStyleType Style; public bool Enabled;
        /// <summary>
        /// This stub keeps only the mouse button, the enabled flag and the zoom style, and drops
        /// the step factors, inversion, selection colour, perspective fit mode, acceleration and
        /// zoomFitOnEmpty that Eyeshot's ZoomSettings keeps.
        /// </summary>
        public ZoomSettings(MouseButton mouseButton, int stepFactor, bool enabled, zoomStyleType style, bool invert, double selectionColorAlpha,
                            Color selectionColor, Camera.perspectiveFitType perspectiveFitMode, bool acceleration, int acceleratedStepFactor, bool zoomFitOnEmpty)
        { MouseButton = mouseButton; Enabled = enabled; Style = style; }
    }

    public class PanSettings
    {
        public MouseButton MouseButton; public bool Enabled;
        public PanSettings(MouseButton mouseButton, int stepFactor, bool enabled) { MouseButton = mouseButton; Enabled = enabled; }
    }

    public class NavigationSettings
    {
        public Camera.navigationType Mode; public MouseButton MouseButton; public Point3D Min, Max;
        public NavigationSettings(Camera.navigationType mode, MouseButton mouseButton, Point3D min, Point3D max, double speed, double rotationSpeed, double zoomSpeed)
        { Mode = mode; MouseButton = mouseButton; Min = min; Max = max; }
    }

    public class CoordinateSystemIcon
    {
        public bool Visible, Lighting = true; public Font LabelFont; public coordinateSystemPositionType Position;
        /// <summary>
        /// The label and arrow colours, label texts and size are dropped in this stub, and
        /// LabelFont stays null; Eyeshot's CoordinateSystemIcon keeps them.
        /// </summary>
        public CoordinateSystemIcon(Color labelColor, Color arrowColorX, Color arrowColorY, Color arrowColorZ, string labelOrigin, string labelX, string labelY,
                                    string labelZ, bool visible, coordinateSystemPositionType position, int size, bool lighting)
        { Visible = visible; Position = position; Lighting = lighting; }
    }

    public class OriginSymbol
    {
        public bool Visible; public Font LabelFont; public originSymbolStyleType Style;
        public OriginSymbol(int size, originSymbolStyleType style, Color labelColor, Color colorX, Color colorY, Color colorZ, string labelOrigin,
                            string labelX, string labelY, string labelZ, bool visible, Font labelFont, bool lighting)
        { Style = style; Visible = visible; LabelFont = labelFont; }
    }

    public class ViewCubeIcon
    {
        public bool Visible, Lighting = true; public Font Font; public Quaternion InitialRotation; public coordinateSystemPositionType Position;
        /// <summary>
        /// This stub keeps only position, visibility and lighting; the face texts, colours and
        /// images, compass letters, ring and roll options and size are dropped, while Eyeshot's
        /// ViewCubeIcon keeps them.
        /// </summary>
        public ViewCubeIcon(coordinateSystemPositionType position, bool visible, Color highlightColor, bool showRing,
                            string frontText, string backText, string leftText, string rightText, string topText, string bottomText,
                            Color frontColor, Color backColor, Color leftColor, Color rightColor, Color topColor, Color bottomColor,
                            char southText, char northText, char westText, char eastText, bool showRoll, Color ringColor, Color textColor,
                            int size, bool lighting, bool textureImages,
                            Image frontImage, Image backImage, Image leftImage, Image rightImage, Image topImage, Image bottomImage, bool b)
        { Position = position; Visible = visible; Lighting = lighting; }
    }
}
