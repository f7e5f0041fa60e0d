using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms;
using System.ComponentModel;
using devDept.Geometry;
using devDept.Graphics;
using vw = devDept.Eyeshot.Entities;
using System.Linq;

namespace devDept.Eyeshot
{
    public partial class ViewportLayout : ViewportLayoutBase
    {
        #region Methods

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetClippingPlane4()
        {
            ClippingPlane4 = new ClippingPlane(Vector3D.AxisZ, 0, false);
        }
        #endregion

        #region Properties

        /// <summary>
        /// Clipping plane 5 attributes.
        /// </summary>
        [Description("Clipping plane 5 attributes.")]
        [Category("ViewportLayout - Clipping planes")]
        public ClippingPlane ClippingPlane5
        {
            get { return (ClippingPlane)clippingPlanes[4]; }
            set
            {
                // The plane is stored before viewportLayout is set on it, so UpdateViewportLayout
                // runs while the new plane does not yet refer to this layout.
                clippingPlanes[4] = value;
                UpdateViewportLayout();
                ((ClippingPlane)clippingPlanes[4]).viewportLayout = this;
            }
        }

        private bool ShouldSerializeClippingPlane5()
        {
            // Serialized only when the plane differs from the reset state: inactive, normal along
            // Z, distance 0. ResetClippingPlane5 restores the same state.
            return clippingPlanes[4].Active || (Point3D)clippingPlanes[4].Normal != (Point3D)Vector3D.AxisZ || clippingPlanes[4].Distance != 0;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetClippingPlane5()
        {
            ClippingPlane5 = new ClippingPlane(Vector3D.AxisZ, 0, false);
        }

        /// <summary>
        /// Clipping plane 6 attributes.
        /// </summary>
        [Description("Clipping plane 6 attributes.")]
        [Category("ViewportLayout - Clipping planes")]
        public ClippingPlane ClippingPlane6
        {
            get { return (ClippingPlane)clippingPlanes[5]; }
            set
            {
                clippingPlanes[5] = value;
                UpdateViewportLayout();
                ((ClippingPlane)clippingPlanes[5]).viewportLayout = this;
            }
        }

        private bool ShouldSerializeClippingPlane6()
        {
            // Same rule as plane 5: written only when active, not along Z, or at a non-zero
            // distance.
            return clippingPlanes[5].Active || (Point3D)clippingPlanes[5].Normal != (Point3D)Vector3D.AxisZ || clippingPlanes[5].Distance != 0;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetClippingPlane6()
        {
            ClippingPlane6 = new ClippingPlane(Vector3D.AxisZ, 0, false);
        }

        internal bool HasAnyShadowedViewport()
        {
            // True if any viewport's effective display mode uses shadows.
            for (int i = 0; i < Viewports.Count; i++)
                if (GetDisplayModeSettings(Viewports[i].EffectiveDisplayMode).shadowMode != shadowType.None)
                    return true;

            return false;
        }

        internal void PrepareEntitiesForDisplay()
        {
            // Transparency sorting is done once for all viewports here; PrepareDisplayMode only
            // sorts when this step was skipped.
            if (NeedsTransparencySorting())
                Entities.ProcessSemiTransparent();

            if (HasHiddenLinesViewport())
                HiddenLinesView.PreProcessSilhouettes(Entities.baseList, new PreProcessSilhouettesParams() { Parents = null, Blocks = BlockStore });
        }

        /// <summary>
        /// Prepares the entities for one display mode that the viewports did not already need, so
        /// nothing done in PrepareEntitiesForDisplay is repeated. Nothing happens without an
        /// EntityStore.
        /// </summary>
        internal void PrepareDisplayMode(displayType mode)
        {
            if (EntityStore == null)
                return;

            if (!NeedsTransparencySorting() && AccurateTransparency && NeedsAccurateTransparency(mode))
                Entities.ProcessSemiTransparent();

            if (!HasHiddenLinesViewport() && mode == displayType.HiddenLines)
                HiddenLinesView.PreProcessSilhouettes(Entities, new PreProcessSilhouettesParams() { Parents = null, Blocks = BlockStore });
        }

        private bool NeedsAccurateTransparency(displayType mode)
        {
            // Wireframe never needs it; HiddenLines needs it only when its colour method is not
            // SingleColor.
            return mode != displayType.Wireframe && (mode != displayType.HiddenLines || hiddenLinesSettings.ColorMethod != hiddenLinesColorMethodType.SingleColor);
        }

        private bool HasHiddenLinesViewport()
        {
            foreach (Viewport vp in Viewports)
                if (vp.EffectiveDisplayMode == displayType.HiddenLines)
                    return true;

            return false;
        }

        private bool NeedsTransparencySorting()
        {
            // Uses DisplayMode, whereas HasHiddenLinesViewport uses EffectiveDisplayMode.
            if (AccurateTransparency)
            {
                foreach (Viewport vp in Viewports)
                    if (NeedsAccurateTransparency(vp.DisplayMode))
                        return true;
            }

            return false;
        }

        /// <summary>
        /// Viewport border setting.
        /// </summary>
        [Description("Border settings.")]
        [Category("ViewportLayout")]
        public BorderSettings ViewportBorder
        {
            get { return borderSettings; }
            set
            {
                borderSettings = value;
                ApplyBorderSettings();
                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeViewportBorder()
        {
            return borderSettings.IsNonDefault();
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetViewportBorder()
        {
            borderSettings = new BorderSettings();
            ApplyBorderSettings();
            UpdateViewportLayout();
        }

        #region Appearance

        [Category("ViewportLayout")]
        [Description("Backface color, shared by all viewports.")]
        public BackfaceSettings Backface
        {
            get { return backfaceSettings; }
            set
            {
                backfaceSettings = value;
                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeBackface()
        {
            // Must match the defaults in ResetBackface: ByEntity and LightGreen.
            return backfaceSettings.ColorMethod != backfaceColorMethodType.ByEntity || backfaceSettings.Color != Color.LightGreen;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetBackface()
        {
            backfaceSettings = new BackfaceSettings(backfaceColorMethodType.ByEntity, Color.LightGreen);
            UpdateViewportLayout();
        }

        /// <summary>
        /// Selection color.
        /// </summary>
        [Description("Color of selected entities, shared by all viewports.")]
        [Category("ViewportLayout - Selection")]
        public Color SelectionColor
        {
            get { return highlightGold; }
            set
            {
                // The value is stored before the alpha check, so a colour with alpha below 255
                // stays set even though the setter throws.
                highlightGold = value;

                if (highlightGold.A < 255)
                    throw new EyeshotException(ErrorMessages.GetString(1686889016));
            }
        }

        private bool ShouldSerializeSelectionColor()
        {
            return highlightGold != Color.Gold;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetSelectionColor()
        {
            highlightGold = Color.Gold;
        }

        private static Color DefaultDynamicSelectionColor()
        {
            return Color.OrangeRed;
        }

        /// <summary>
        /// Dynamic selection color.
        /// </summary>
        [Category("ViewportLayout - Selection")]
        [Description("Color of dynamic selection, shared by all viewports.")]
        public Color SelectionColorDynamic
        {
            get { return defaultWireColor; }
            set
            {
                // Stored before the check, as with SelectionColor; a colour that is not fully
                // opaque stays set after the exception.
                defaultWireColor = value;

                if (defaultWireColor.A < 255)
                    throw new EyeshotException(ErrorMessages.GetString(1686888990));
            }
        }

        private bool ShouldSerializeSelectionColorDynamic()
        {
            return defaultWireColor != DefaultDynamicSelectionColor();
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetSelectionColorDynamic()
        {
            defaultWireColor = DefaultDynamicSelectionColor();
        }

        /// <summary>
        /// Selection wireframe line weight maximum factor. Default = 1.
        /// </summary>
        [Category("ViewportLayout - Selection")]
        [Description("Line weight scale factor for selected entities, shared by all viewports.")]
        public float SelectionLineWeightScaleFactor
        {
            get { return lineWidth; }
            set
            {
                // Stored before the check; zero or a negative value stays set after the exception.
                lineWidth = value;

                if (value <= 0)
                    throw new EyeshotException(ErrorMessages.GetString(1686889036));
            }
        }

        private bool ShouldSerializeSelectionLineWeightScaleFactor()
        {
            return SelectionLineWeightScaleFactor != 1;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetSelectionLineWeightScaleFactor()
        {
            SelectionLineWeightScaleFactor = 1;
        }

        /// <summary>
        /// Simbol color for <see cref="vw.Force"/> entity. (Shared by all viewports)
        /// </summary>
        public Color ForceSymbolColor
        {
            get { return forceSymbolColorStore; }
            set { forceSymbolColorStore = value; }
        }

        private bool ShouldSerializeForceSymbolColor()
        {
            return forceSymbolColorStore != Color.Magenta;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetForceSymbolColor()
        {
            forceSymbolColorStore = Color.Magenta;
        }

        /// <summary>
        /// Simbol color for <see cref="vw.Pressure"/> entity. (Shared by all viewports)
        /// </summary>
        public Color PressureSymbolColor
        {
            get { return cyanAccent; }
            set { cyanAccent = value; }
        }

        private bool ShouldSerializePressureSymbolColor()
        {
            return cyanAccent != Color.Cyan;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetPressureSymbolColor()
        {
            cyanAccent = Color.Cyan;
        }

        /// <summary>
        /// Simbol color for <see cref="vw.PunctualForce"/> entity. (Shared by all viewports)
        /// </summary>
        public Color PunctualForceSymbolColor
        {
            get { return cornflowerAccent; }
            set { cornflowerAccent = value; }
        }

        private bool ShouldSerializePunctualForceSymbolColor()
        {
            return cornflowerAccent != Color.CornflowerBlue;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetPunctualForceSymbolColor()
        {
            cornflowerAccent = Color.CornflowerBlue;
        }

        /// <summary>
        /// Simbol color for <see cref="vw.Restraint"/> entity. (Shared by all viewports)
        /// </summary>
        public Color RestraintSymbolColor
        {
            get { return greenAccent; }
            set { greenAccent = value; }
        }

        private bool ShouldSerializeRestraintSymbolColor()
        {
            return greenAccent != Color.Green;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetRestraintSymbolColor()
        {
            greenAccent = Color.Green;
        }

        /// <summary>
        /// Display Settings for Wireframe mode, shared by all viewports.
        /// </summary>
        [Description("Display Settings for Wireframe mode, shared by all viewports.")]
        [Category("ViewportLayout - Display Settings")]
        public DisplayModeSettings Wireframe
        {
            get { return displayModeSettings; }
            set
            {
                displayModeSettings = value;
                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeWireframe()
        {
            return displayModeSettings.DiffersFrom(CreateDefaultWireframe());
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetWireframe()
        {
            // The setter already calls UpdateViewportLayout, so the layout is updated twice.
            Wireframe = CreateDefaultWireframe();
            UpdateViewportLayout();
        }
        private static DisplayModeSettings CreateDefaultWireframe()
        {
            return new DisplayModeSettings();
        }

        private static DisplayModeSettingsShaded CreateDefaultShaded()
        {
            return new DisplayModeSettingsShaded();
        }
        private static DisplayModeSettingsFlat CreateDefaultFlat()
        {
            return new DisplayModeSettingsFlat();
        }

        /// <summary>
        /// Display Settings for Shaded mode, shared by all viewports.
        /// </summary>
        [Category("ViewportLayout - Display Settings")]
        [Description("Display Settings for Shaded mode, shared by all viewports.")]
        public DisplayModeSettingsShaded Shaded
        {
            get { return shadedSettings; }
            set
            {
                shadedSettings = value;
                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeShaded()
        {
            return shadedSettings.DiffersFrom(CreateDefaultShaded());
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetShaded()
        {
            Shaded = CreateDefaultShaded();
            UpdateViewportLayout();
        }

        /// <summary>
        /// Display Settings for Flat mode, shared by all viewports.
        /// </summary>
        [Description("Display Settings for Flat mode, shared by all viewports.")]
        [Category("ViewportLayout - Display Settings")]
        public DisplayModeSettingsFlat Flat
        {
            get { return flatSettings; }
            set
            {
                flatSettings = value;
                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeFlat()
        {
            return flatSettings.DiffersFrom(CreateDefaultFlat());
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetFlat()
        {
            Flat = CreateDefaultFlat();
            UpdateViewportLayout();
        }

        private static DisplayModeSettingsRendered CreateDefaultRendered()
        {
            return new DisplayModeSettingsRendered();
        }

        /// <summary>
        /// Display Settings for Rendered mode, shared by all viewports.
        /// </summary>
        [Category("ViewportLayout - Display Settings")]
        [Description("Display Settings for Rendered mode, shared by all viewports.")]
        public DisplayModeSettingsRendered Rendered
        {
            get { return renderedSettings; }
            set
            {
                renderedSettings = value;
                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeRendered()
        {
            return Rendered.DiffersFrom(CreateDefaultRendered());
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetRendered()
        {
            Rendered = CreateDefaultRendered();
            UpdateViewportLayout();
        }

        /// <summary>
        /// Coordinate system orientation mode.
        /// </summary>
        [Description("Coordinate system orientation mode.")]
        [Category("ViewportLayout")]
        public orientationType OrientationMode
        {
            get { return orientation; }
            set
            {
                // Worked out before the assignment, so the screen bitmaps below are recompiled
                // only when the mode really changes.
                bool orientationModeChanged = orientation != value;

                orientation = value;

                // With no viewports there are no cameras or bitmaps to update; the new value is
                // stored and nothing else happens.
                if (Viewports.Count == 0)
                    return;

                if (renderContext != null && renderContext.ShadersSupported)
                    UpdateShadersOrientation();

                #region Design mode

                // In the designer every camera is turned 90 degrees about X, +90 for YUp and -90
                // otherwise, so the view keeps facing the same way after the up axis changes.
                // Setting the same mode twice turns the cameras again.
                if (IsDesignMode())
                {
                    Quaternion q;
                    if (orientation == orientationType.YUp)
                        q = new Quaternion(Vector3D.AxisX, 90);
                    else
                        q = new Quaternion(Vector3D.AxisX, -90);

                    foreach (Viewport vp in Viewports)
                        vp.Camera.Rotation = q * vp.Camera.Rotation;
                }

                #endregion

                // Runs after the design-time camera rotation, so the orientation update works from
                // the rotated cameras.
                UpdateOrientation();

                foreach (Viewport vp in Viewports)
                    if (vp.screenBitmap != null && orientationModeChanged)
                        if (renderContext != null)
                            vp.screenBitmap.CompileData(vp, new CompileParams(this), new RegenParams(EntityStore), OrientationMode);

                if (IsDesignMode())
                    UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeOrientationMode()
        {
            return orientation != orientationType.ZUp;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetOrientationMode()
        {
            // Sets the field directly, so unlike the setter it neither rotates design-time cameras
            // nor updates shaders or screen bitmaps.
            orientation = orientationType.ZUp;

            UpdateOrientation();
            UpdateViewportLayout();
        }

        /// <summary>
        /// Frame per second rate text visibility status.
        /// </summary>
        [Category("ViewportLayout")]
        [Description("Frame per second rate text visibility status.")]
        public bool ShowFps
        {
            get { return IsFrameVisible; }
            set
            {
                
                IsFrameVisible = value;
                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeShowFps()
        {
            return IsFrameVisible;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetShowFps()
        {
            IsFrameVisible = false;
            UpdateViewportLayout();
        }
        
        /// <summary>
        /// Unit system.
        /// </summary>
        public linearUnitsType Units
        {
            get { return linearUnits; }
            set
            {
                linearUnits = value;

                // Check for auto option
                if (linearUnits == linearUnitsType.Auto)
                    linearUnits = linearUnitsType.Unitless;
            }
        }

        private bool ShouldSerializeUnits()
        {
            return linearUnits != linearUnitsType.Meters;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetUnits()
        {
            linearUnits = linearUnitsType.Meters;
        }

        /// <summary>
        /// Wait cursor mode. Controls if and when the wait cursor is displayed.
        /// </summary>
        [Description("Wait cursor mode. Controls if and when the wait cursor is displayed.")]
        [Category("ViewportLayout")]
        public waitCursorType WaitCursorMode
        {
            get { return waitCursor; }
            set { waitCursor = value; }
        }

        private bool ShouldSerializeWaitCursorMode()
        {
            return waitCursor != waitCursorType.RegenAndBoundingBox;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetWaitCursorMode()
        {
            waitCursor = waitCursorType.RegenAndBoundingBox;
        }

        /// <summary>
        /// Asks for hardwareware acceleration options during viewport initialization.
        /// </summary>
        [Category("ViewportLayout - Initialization")]
        [Description("If true, OpenGL accelerated hardware modes are requested during viewport initialization. Set to false if the OpenGL hardware acceleration causes display problems.")]
        public bool AskForHardwareAcceleration
        {
            get { return controlData.askForHwAcc; }
            set { controlData.askForHwAcc = value; }
        }

        private bool ShouldSerializeAskForHardwareAcceleration()
        {
            return controlData.askForHwAcc != DefaultAskForHardwareAcceleration();
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetAskForHardwareAcceleration()
        {
            controlData.askForHwAcc = DefaultAskForHardwareAcceleration();
        }

        private static bool DefaultAskForHardwareAcceleration()
        {
            // Hardware acceleration is requested by default except on a virtual machine, so the
            // default depends on the machine running the designer.
            return !ControlData.IsVirtualMachine();
        }

        /// <summary>
        /// If true, asks for the Direct3D feature level 9_3
        /// </summary>
        [Category("ViewportLayout - Initialization")]
        [Description("Asks for the Direct3D feature level 9_3.")]
        public bool AskForDirect3DLevel9_3
        {
            get { return controlData.askForLevel9_3; }
            set { controlData.askForLevel9_3 = value; }
        }

        private bool ShouldSerializeAskForDirect3DLevel9_3()
        {
            return controlData.askForLevel9_3;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetAskForDirect3DLevel9_3()
        {
            controlData.askForLevel9_3 = false;
        }

        /// <summary>
        /// Asks for Full Screen Anti-Aliasing options during viewport initialization.
        /// </summary>
        [Description("If true, Full Screen Anti-Aliasing modes are requested during viewport initialization. The number of samples can be set with the AntiAliasingSamples property.")]
        [Category("ViewportLayout - Initialization")]
        public bool AskForAntiAliasing
        {
            get { return controlData.askForAntiAliasing; }
            set { controlData.askForAntiAliasing = value; }
        }

        private bool ShouldSerializeAskForAntiAliasing()
        {
            return controlData.askForAntiAliasing;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetAskForAntiAliasing()
        {
            controlData.askForAntiAliasing = false;
        }

        /// <summary>
        /// Gets or sets a value indicating if full screen anti-aliasing is enabled. Available only if <see cref="AskForAntiAliasing"/> property is set to true in the constructor.
        /// </summary>
        [Category("ViewportLayout")]
        [Description("Gets or sets a value indicating if full screen anti-aliasing is enabled. Available only if AskForAntiAliasing property is set to true in the constructor.")]
        public bool AntiAliasing
        {
            get { return controlData.AntiAliasing; }
            set
            {
                controlData.AntiAliasing = value;

                if (renderContext != null)
                    renderContext.UpdateAntialiasing();

                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeAntiAliasing()
        {
            return AntiAliasing;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetAntiAliasing()
        {
            // Goes through the setter, so the antialiasing state in the render context is updated
            // too.
            AntiAliasing = false;
            UpdateViewportLayout();
        }

        /// <summary>
        /// Gets or sets the number of desired samples for Full Screen Anti-Aliasing. The Full Screen Anti-alasing can be set with the <see cref="AskForAntiAliasing"/> property.
        /// </summary>
        [Category("ViewportLayout - Initialization")]
        [Description("Gets or sets the number of desired samples for Full Screen Anti-Aliasing. The Full Screen Anti-alasing can be set with the AskForAntiAliasing property.")]
        public antialiasingSamplesNumberType AntiAliasingSamples
        {
            get { return controlData.antialiasingSamples; }
            set { controlData.antialiasingSamples = value; }
        }

        private bool ShouldSerializeAntiAliasingSamples()
        {
            return AntiAliasingSamples != antialiasingSamplesNumberType._4;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        private void ResetAntiAliasingSamples()
        {
            AntiAliasingSamples = antialiasingSamplesNumberType._4;
        }

        /// <summary>
        /// The company responsible for this GL implementation. This name does not change from release to release.
        /// </summary>
        [Description("The company responsible for this GL implementation. This name does not change from release to release.")]
        [Category("ViewportLayout - OpenGL")]
        public string RendererVendor
        {
            // Direct3D has no vendor string here, so it gives an empty string; OpenGL returns the
            // driver's vendor.
            get { return renderContext.IsDirect3D ? string.Empty : ((OglRenderContext)renderContext).OpenglVendor; }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Version ShadingLanguageVersion
        {
            get { return renderContext.IsDirect3D ? new Version() : ((OglRenderContext)renderContext).ShadingLanguageVersion; }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string OpenglExtensions
        {
            get { return renderContext.IsDirect3D ? string.Empty : ((OglRenderContext)renderContext).OpenglExtensions; }
        }

        /// <summary>
        /// The maximum texture size allowed on current OpenGL implementation (in pixel).
        /// </summary>
        [Description("The maximum texture size allowed on current OpenGL implementation (in pixel).")]
        [Category("ViewportLayout - Graphics")]
        public int MaxTextureSize
        {
            get { return renderContext.MaxTextureSize(); }
        }

        /// <summary>
        /// Name of the renderer. This name is typically specific to a particular configuration of a hardware platform. It does not change from release to release.
        /// </summary>
        [Category("ViewportLayout - Graphics")]
        [Description("Name of the renderer. This name is typically specific to a particular configuration of a hardware platform. It does not change from release to release.")]
        public string RendererName
        {
            // Trailing null characters are removed from the name.
            get { return renderContext.RendererName.TrimEnd('\x00'); }
        }

        /// <summary>
        /// Renderer version.
        /// </summary>
        [Description("Renderer version.")]
        [Category("ViewportLayout - Graphics")]
        public Version RendererVersion
        {
            get { return renderContext.RendererVersion; }
        }

        /// <summary>
        /// If true, entities with a size on screen less than <see cref="SmallSize"/> are not drawn.
        /// </summary>
        [Category("ViewportLayout - Performance")]
        [Description("If true, entities with a size on screen less than SmallSize are not drawn.")]
        public bool HideSmall 
        {
            get { return IsGridVisible; }
            set { IsGridVisible = value; }
        }

        private bool ShouldSerializeHideSmall()
        {
            return IsGridVisible;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetHideSmall()
        {
            IsGridVisible = false;
        }

        /// <summary>
        /// The minium acceptable framerate for dynamic movements.
        /// </summary>
        [Description("The minium acceptable framerate for dynamic movements.")]
        [Category("ViewportLayout - Performance")]
        public int MinimumFramerate 
        {
            get { return defaultAnimationDelay; }
            set 
            { 
                defaultAnimationDelay = value;

                UpdateFrameTimeLimit();
            }
        }

        private void UpdateFrameTimeLimit()
        {
            // Frame time limit in milliseconds: 10 fps gives 100 ms, 25 fps gives 40 ms. A value
            // of 0 gives no limit (Double.MaxValue), which also avoids dividing by zero.
            minimumFrameTime = defaultAnimationDelay == 0 ? System.Double.MaxValue : 1000 / (double)MinimumFramerate;
        }

        private bool ShouldSerializeMinimumFramerate()
        {
            return MinimumFramerate != DefaultMinimumFramerate();
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetMinimumFramerate()
        {
            MinimumFramerate = DefaultMinimumFramerate();
        }
        private static int DefaultMinimumFramerate()
        {
            return 10;
        }

        /// <summary>
        /// Gets or sets the maximum number of pattern repetitions allowed between two vertices of a curve.
        /// </summary>
        [Category("ViewportLayout - Performance")]
        [Description("Gets or sets the maximum number of pattern repetitions allowed between two vertices of a curve.")]
        public int MaxPatternRepetitions 
        {
            get { return defaultAnimationLength; }
            set { defaultAnimationLength = value; }
        }

        private bool ShouldSerializeMaxPatternRepetitions()
        {
            return MaxPatternRepetitions != DefaultMaxPatternRepetitions();
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetMaxPatternRepetitions()
        {
            MaxPatternRepetitions = DefaultMaxPatternRepetitions();
        }
        private static int DefaultMaxPatternRepetitions()
        {
            return 1000;
        }

        /// <summary>
        /// Gets or sets the size (in pixel) of small entities.
        /// </summary>
        [Category("ViewportLayout - Performance")]
        [Description("Gets or sets the size (in pixel) of small entities.")]
        public int SmallSize
        {
            get { return animationDelay; }
            set { animationDelay = value; }
        }

        private bool ShouldSerializeSmallSize()
        {
            return animationDelay != 10;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetSmallSize()
        {
            animationDelay = 10;
        }

        /// <summary>
        /// Gets or sets the modality used by IsInFrustum() method.
        /// </summary>
        [Category("ViewportLayout - Performance")]
        [Description("Gets or sets the modality used by IsInFrustum() method.")]
        public Camera.perspectiveFitType IsInFrustumMode 
        {
            get { return perspectiveFitMode; }
            set { perspectiveFitMode = value; }
        }

        private bool ShouldSerializeIsInFrustumMode()
        {
            return perspectiveFitMode != Camera.perspectiveFitType.Quick;
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetIsInFrustumMode()
        {
            perspectiveFitMode = Camera.perspectiveFitType.Quick;
        }

        /// <summary>
        /// Default color for top entities with ByParent ColorMethod.
        /// </summary>
        [Category("ViewportLayout - Display Settings")]
        [Description("Default color for top entities with ByParent ColorMethod.")]
        public Color DefaultColor 
        {
            get { return defaultColorStore; }
            set { defaultColorStore = value; }
        }

        private bool ShouldSerializeDefaultColor()
        {
            // Compared by ARGB value, so a colour with the same value as Black but a different
            // name is still treated as the default.
            return defaultColorStore.ToArgb() != Color.Black.ToArgb();
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetDefaultColor()
        {
            defaultColorStore = Color.Black;
        }

        /// <summary>
        /// Hidden Lines settings.
        /// </summary>
        [Category("ViewportLayout - Display Settings")]
        [Description("Hidden Lines settings.")]
        public HiddenLinesSettings HiddenLines
        {
            get { return hiddenLinesSettings; }
            set 
            { 
                hiddenLinesSettings = value;

                // The user interface elements can be compiled only with a render context; the
                // reset below compiles them without this check.
                if (renderContext != null)
                    CompileUserInterfaceElements();

                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeHiddenLines()
        {
            return hiddenLinesSettings.DiffersFrom(CreateDefaultHiddenLines());
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetHiddenLines()
        {
            hiddenLinesSettings = CreateDefaultHiddenLines();

            CompileUserInterfaceElements();
            UpdateViewportLayout();
        }
        private static HiddenLinesSettings CreateDefaultHiddenLines()
        {
            return new HiddenLinesSettings();
        }

        /// <summary>
        /// The camera is locked for the whole handler and unlocked at the end. Mode buttons set
        /// changeMode; ZoomFit and Home only act when checked and then resync the toolbar.
        /// </summary>
        internal void OnToolBarButtonClicked(object sender, EventArgs e)
        {
            IsCameraLocked = true;

            bool changeMode = false;
            actionType newMode = actionType.None;
            ToolBarButton tb = (ToolBarButton)sender;

            #region Zoom

            if (tb is ZoomWindowToolBarButton)
            {
                if (tb.GetButtonState() == ToolBarButton.ButtonState.Checked)
                    newMode = actionType.ZoomWindow;

                changeMode = true;
            }
            else if (tb is MagnifyingGlassToolBarButton)
            {
                if (tb.GetButtonState() == ToolBarButton.ButtonState.Checked)
                    newMode = actionType.MagnifyingGlass;

                changeMode = true;
            }
            else if (tb is ZoomToolBarButton)
            {
                // With Zoom, Pan or Rotate disabled, changeMode stays false, so the click changes
                // neither the action mode nor the button states.
                if (Zoom.Enabled)
                {
                    if (tb.GetButtonState() == ToolBarButton.ButtonState.Checked)
                        newMode = actionType.Zoom;

                    changeMode = true;
                }
            }

            #endregion

            #region Pan

            else if (tb is PanToolBarButton)
            {
                if (Pan.Enabled)
                {
                    if (tb.GetButtonState() == ToolBarButton.ButtonState.Checked)
                        newMode = actionType.Pan;

                    changeMode = true;
                }
            }

            #endregion

            #region Rotate

            else if (tb is RotateToolBarButton)
            {
                if (Rotate.Enabled)
                {
                    if (tb.GetButtonState() == ToolBarButton.ButtonState.Checked)
                        newMode = actionType.Rotate;

                    changeMode = true;
                }
            }

            #endregion

            #region ZoomFit

            else if (tb is ZoomFitToolBarButton)
            {
                if (tb.GetButtonState() == ToolBarButton.ButtonState.Checked)
                {
                    ZoomFit();
                    tb.ParentToolBar.SyncButtons(this);
                }
            }

            #endregion

            #region GoHome

            else if (tb is HomeToolBarButton)
            {
                if (tb.GetButtonState() == ToolBarButton.ButtonState.Checked)
                {
                    // Goes back to the active viewport's InitialView, animated when AnimateCamera
                    // is set.
                    SetView(Viewports[ActiveViewport].InitialView, true, AnimateCamera);
                    tb.ParentToolBar.SyncButtons(this);
                }
            }

            #endregion

            // A checked button sets its action mode; an unchecked one leaves ActionMode as it is
            // and resyncs the toolbar to the current state.
            if (changeMode)
            {

                if (tb.GetButtonState() == ToolBarButton.ButtonState.Checked)
                    ActionMode = newMode;
                else
                    tb.ParentToolBar.SyncButtons(this);
            }

            IsCameraLocked = false;
        }

        /// <summary>
        /// Progress bar settings.
        /// </summary>
        [Category("ViewportLayout - User Interface")]
        [Description("Progress bar settings.")]
        public ProgressBar ProgressBar
        {
            get { return progressBarInstance; }
            set
            {
                // The parent is set on the new progress bar before the layout is updated.
                progressBarInstance = value;
                progressBarInstance.ParentViewportLayout = this;
                progressBarInstance.UpdateParent(this, null);

                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeProgressBar()
        {
            return progressBarInstance.IsNonDefault();
        }

        /// <summary>
        /// Resets (method for the visual design tool to consider also the default value when the property has been changed and needs to revert back to default)
        /// </summary>
        internal void ResetProgressBar()
        {
            // The reset sets the parent but does not call UpdateParent, unlike the setter.
            progressBarInstance = new ProgressBar();
            progressBarInstance.ParentViewportLayout = this;

            UpdateViewportLayout();
        }

        #region misc

        /// <summary>
        /// Normals visibility.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool ShowNormals
        {
            get { return IsSilhouetteVisible; }
            set { IsSilhouetteVisible = value; }
        }

        /// <summary>
        /// Frame per second rate value.
        /// </summary>
        [Browsable(false)]
        public float FramesPerSecond
        {
            get { return fps; }
        }

        /// <summary>
        /// Invalidates the entire surface of the control and causes the control to be redrawn.
        /// </summary>
        internal void RefreshAll()
        {
            Invalidate();
            ClearAndRenderBackground();
        }

        /// <summary>
        /// Invalidates the entire surface of the control and causes the control to be redrawn.
        /// </summary>
        public new void Invalidate()
        {
            // Marks the back buffer as stale so the next InvalidateViewport re-renders every other
            // viewport before painting.
            invalidated = true;
            lastActiveIndex = -1;

            base.Invalidate();
        }

        internal void RefreshActiveViewport()
        {
            InvalidateViewport(ActiveViewport);
        }

        /// <summary>
        /// Invalidates the control, repainting first the other viewports when needed.
        /// </summary>
        /// <param name="viewportIndex">Index of the viewport to be repaint.</param>
        internal void InvalidateViewport(int viewportIndex)
        {
            // Only after a full Invalidate are the other viewports re-rendered into the back
            // buffer; later calls reuse the stored copy until Invalidate runs again.
            if (invalidated)
                RenderInvalidatedViewports(viewportIndex);

            // Read by the paint path to redraw just this viewport; Invalidate and
            // RenderViewportIndex set it back to -1, meaning redraw all.
            lastActiveIndex = viewportIndex; // used for partial repaint during checkable items selection

            invalidated = false;

            base.Invalidate();
        }

        /// <summary>
        /// Renders every viewport except viewportIndex and reads the whole surface back, so the
        /// active viewport can later be redrawn alone over the stored back buffer. Does nothing
        /// when there are no viewports or no render context yet.
        /// </summary>
        private void RenderInvalidatedViewports(int viewportIndex)
        {
            if (viewportCollection.Count == 0 || renderContext == null)
                return;

            renderContext.MakeCurrent();
            this.PrepareForDrawing();

            if (!IsErrorInPaint())
            {
                for (int i = 0; i < Viewports.Count; i++)
                    if (i != viewportIndex)
                    {
                        Viewports[i].Camera.InvalidateZRange(true);
                        RenderViewport(Viewports[i], 1, 1, new RectangleF(), false, false, false, true, false, null);
                    }
            }

            // The back buffer is read even when IsErrorInPaint skipped the drawing, so the stored
            // surface always follows the last attempt.
            ReadBackBuffer(true);
            invalidated = false;
        }

        /// <summary>
        /// Clears to white and renders all viewports (-1), which also refreshes the back buffer.
        /// </summary>
        internal void ClearAndRenderBackground()
        {
            if (viewportCollection.Count == 0 || renderContext == null)
                return;

            renderContext.MakeCurrent();

            // Sets the background colour to white before every viewport is rendered.
            renderContext.ClearColor(Color.White);

            RenderScene(-1);

            invalidated = false;
        }

        /// <summary>
        /// With more than one viewport and a single target index, the non-active viewports are
        /// painted from the stored back buffer texture instead of being rendered again.
        /// </summary>
        internal void RenderViewportIndex(int viewportIndex)
        {
            if (viewportIndex != -1 && Viewports.Count > 1)
                // Redraw non-active viewports from backbuffer texture
                PaintBackBuffer();

            invalidated = false;
            RenderScene(viewportIndex);

            // Back to -1 so the next paint is not taken as a partial repaint of this viewport.
            lastActiveIndex = -1;
        }

        internal static bool IsValidSize(Size size)
        {
            // A side below 2 pixels counts as invalid, so zero-sized or minimised controls are not
            // rendered.
            if (size.Width < 2 || size.Height < 2)
                return false;

            return true;
        }

        /// <summary>
        /// Pass -1 to render all viewports, or an index to render only that one. Sizes below 2
        /// pixels on either side skip rendering, see IsValidSize.
        /// </summary>
        private void RenderScene(int viewportIndex)
        {
            if (!IsValidSize(Size))
                return;

            this.PrepareForDrawing();

            // Each camera's Z range is invalidated so near and far planes are recomputed for the
            // current entities before drawing.
            if (viewportIndex == -1)
                for (int i = 0; i < Viewports.Count; i++)
                    Viewports[i].Camera.InvalidateZRange(true);
            else
            {
                Viewport vp = Viewports[viewportIndex];
                if (vp == null)
                    return;

                vp.Camera.InvalidateZRange(true);
            }

            if (!IsErrorInPaint())            
                RenderViewport(viewportIndex == -1 ? null : Viewports[viewportIndex], 1, 1, new RectangleF(), false, false, false, true, false, null);

            // The surface is read after the colour pass and before the depth pass below, so the
            // stored back buffer holds the colour image.
            ReadBackBuffer(true);

            // An extra depth-only pass of the active viewport, done only when the render context
            // asks for it. useProjectionMatrixForSelected is turned off just for this pass and
            // turned on again afterwards.
            if (renderContext.NeedsToCaptureDepth())
            {
                renderContext.BeginDrawForDepth();
                Viewport actVp = Viewports[ActiveViewport];
                actVp.Camera.useProjectionMatrixForSelected = false;
                RenderViewport(actVp, 1, 1, new RectangleF(), false, false, false, true, true, null);
                actVp.Camera.useProjectionMatrixForSelected = true;
                renderContext.EndDrawForDepth();
            }
        }

        /// <summary>
        /// Skips the read when the render context client area or the active viewport has no pixels,
        /// since there is no surface to copy.
        /// </summary>
        private void ReadBackBuffer(bool readAll)
        {
            if (RenderContextClientWidth() <= 0 || RenderContextClientHeight() <= 0)
                return;

            Size s = Viewports[ActiveViewport].Size;
            if (s.Width > 0 && s.Height > 0)
                renderContext.ReadSurface(Size, readAll, controlData.IsAntiAliasingEnabled());
        }

        protected void DrawScene(Viewport viewport, float drawScale, float lineWeightFactor, RectangleF zoomRect, bool drawOverlay, bool swapBuffer, bool designTime)
        {
            RenderViewport(viewport, drawScale, lineWeightFactor, zoomRect, drawOverlay, swapBuffer, designTime, false, false, null);
        }

        /// <summary>
        /// Draws only the given entities with the blend state locked to Default, so nested state
        /// changes during the draw cannot alter it. The lock is released and the state set to
        /// Deferred when done, which keeps these two calls paired.
        /// </summary>
        internal void DrawViewportEntities(Viewport viewport, IList<vw.Entity> entities)
        {
            if (renderContext != null)
                renderContext.MakeCurrent();

            // renderContext is used here even when the null check above skipped MakeCurrent.
            renderContext.SetState(blendStateType.Default);
            renderContext.LockBlendState(true);

            this.RenderViewport(viewport, 1, 1, RectangleF.Empty, false, false, false, false, true, entities);

            // Resetting
            renderContext.LockBlendState(false);
            renderContext.SetState(blendStateType.Deferred);
        }

        /// <summary>
        /// Shows the stored back buffer; when the client area is empty or painting has failed, it
        /// returns without drawing.
        /// </summary>
        internal void PaintBackBuffer()
        {
            if (RenderContextClientWidth() <= 0 || RenderContextClientHeight() <= 0 || IsErrorInPaint())
                return;

            renderContext.SetState(blendStateType.Deferred);

            renderContext.PaintBackBuffer(Size, Camera, controlData.IsAntiAliasingEnabled());
        }

        /// <summary>
        /// entities == null means draw the full list from Entities.GetEntitiesToDraw(); a non-null
        /// list, even an empty one, is drawn as given.
        /// </summary>
        internal void RenderViewport(Viewport viewport, float drawScale, float lineWeightFactor, RectangleF zoomRect, bool drawOverlay, bool swapBuffer, bool designTime, bool forBackBuffer, bool zBufferOnly, IList<vw.Entity> entities)
        {
            IList<vw.Entity> entityList = entities;

            BlockKeyedCollection blocks = GetBlocksForDrawing();

            if (entities == null)
                entityList = Entities.GetEntitiesToDraw();

            ViewportLayout.DrawSceneParams drawParams;
            drawParams = new ViewportLayout.DrawSceneParams()
            {
                Viewport = viewport,
                DrawScale = drawScale,
                LineWeightFactor = lineWeightFactor,
                DrawOverlay = drawOverlay,
				
                DesignTime = designTime,
                SwapBuffer = swapBuffer,
				ZoomRect = zoomRect,
				
                ForBackBuffer = forBackBuffer,
                ZBufferOnly = zBufferOnly,

                Entities = entityList
            };

            drawParams.SetBlocks(blocks);

            drawParams.RenderContext = renderContext;
            this.DrawSceneCore(drawParams);
        }
        #endregion

        #endregion

        #endregion
    }
}
