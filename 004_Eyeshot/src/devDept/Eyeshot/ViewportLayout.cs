/*
 * Defines part of a WinForms control that hosts one or more 3D viewports, together with the model
 * collections, lights, clipping planes and display settings they share. The constructor builds
 * these collections and the camera and wires each clipping plane back to the control. It counts
 * the instance and refreshes the scene last. Multitouch input passes through custom event
 * accessors into private delegates, and the default handlers forward it to the inputRouter. The
 * LayoutMode property checks each requested arrangement against the current number of viewports.
 * When the window handle exists, it also re-lays the viewports, which the ClampWidth and
 * ClampHeight helpers can stretch to meet the control's right and bottom edges.
 */
#define WINFORMS

using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Runtime.InteropServices;
using devDept.Geometry;
using devDept.Eyeshot.Entities;
using ShaderManager = D3DShaders.MainClass;

namespace devDept.Eyeshot
{
    /// <summary>
    /// Provides the ability to build, display and analyze 3D models.
    /// </summary>
    [System.Drawing.ToolboxBitmap(typeof(ViewportLayout))]
    [Designer("devDept.Eyeshot.Design.ViewportLayoutControlDesigner, devDept.Eyeshot.Control.Win.v11.Design")]
    [ToolboxItem(true)]
    [Description("Provides the ability to build, display and analyze 3D models.")]
    public partial class ViewportLayout : ViewportLayoutBase
    {
        #region Private data
        /// <summary>
        /// Backing delegates for the multitouch events declared below. The custom add/remove
        /// accessors combine subscribers into these fields, and the Raise methods invoke a field
        /// only when it is non-null, so raising an event with no subscribers does nothing.
        /// </summary>
        private devDept.Eyeshot.MultiTouch.MultiTouchEventHandler touchDownHandler;
        private devDept.Eyeshot.MultiTouch.MultiTouchEventHandler touchUpHandler;
        private devDept.Eyeshot.MultiTouch.MultiTouchEventHandler touchMoveHandler;
        private System.Windows.Forms.MouseEventHandler touchDoubleClickHandler;
        private System.Windows.Forms.MouseEventHandler touchClickHandler;
        /// <summary>
        /// Backing field for LayoutMode. It is written only inside that property's setter, after
        /// the value has been checked against the viewport count.
        /// </summary>
        private viewportLayoutType layoutMode;
        /// <summary>
        /// Re-entrancy guard for the LayoutMode setter. While it is true, any nested assignment to
        /// LayoutMode returns at once and has no effect.
        /// </summary>
        private bool isLayoutModeSetting;

        /// <summary>
        /// Standard shaders used for drawing.
        /// </summary>
        public Dictionary<devDept.Graphics.shaderType, devDept.Graphics.IShaderTechnique> StandardShaders;

        private bool isRedrawPending;
        private bool isSceneLoaded;
        private bool isDisposing;
        private SceneRenderer sceneRenderer;
        internal bool IsCameraMoving;
        private devDept.Eyeshot.Mouse3D.ButtonEventHandler mouse3DButtonDownHandler;
        private devDept.Eyeshot.Mouse3D.ButtonEventHandler mouse3DButtonUpHandler;
        private devDept.Eyeshot.Mouse3D.MoveEventHandler mouse3DMoveHandler;
        internal bool IsMouse3DActive;
        private BoundingBoxChangedHandler boundingBoxChangedHandler;
        internal System.Threading.Timer animationTimer;
        internal IList<ViewportLayout> linkedViewportLayouts;
        internal DeployLX.Licensing.v5.SecureLicense secureLicense;
        internal double initialMinY;
        internal double initialMaxY;
        internal double initialMinX;
        internal double initialMaxX;
        internal EntityList EntityStore;
        internal BlockKeyedCollection BlockStore;
        internal MaterialKeyedCollection materialCollection;
        internal LayerKeyedCollection layerCollection;
        internal List<List<int>> viewportIndexGroups;
        private LineTypeKeyedCollection lineTypeCollection;
        private TextStyleKeyedCollection textStyleCollection;

        /// <summary>
        /// Contains all the fonts used by the text entities of the 3D scene.
        /// </summary>
        [NonSerialized]
        internal FontDataDictionary fontData;

        /// <summary>
        /// true if the viewport has keyboard focus.
        /// </summary>
        protected internal bool hasFocus;

        private ProgressChangedEventHandler progressChangedHandler;
        private bool isDesignTime;
        internal devDept.Graphics.TextureBase defaultTexture;
        private devDept.Graphics.TextureBase[] textureArray;
        private string instanceName;
        internal bool IsRenderingPaused;
        private bool isRegenerating;
        internal InputRouter inputRouter;
        private System.Drawing.Bitmap cachedBitmapA;
        private System.Drawing.Bitmap cachedBitmapB;
        private System.Drawing.Bitmap cachedBitmapC;
        private System.Drawing.Bitmap cachedBitmapD;
        private System.Drawing.Bitmap cachedBitmapE;
        internal devDept.Graphics.IEnvironment environment;
        private devDept.Graphics.TextureMosaic textureMosaicA;
        private devDept.Graphics.TextureMosaic textureMosaicB;
        internal bool IsBackgroundDirty;
        internal System.Drawing.Bitmap snapshotBitmap;
        private bool isRedrawRequested;
        private bool isResizing;
        private ErrorEventHandler errorEventHandler;
        internal System.Threading.Timer refreshTimer;
        private bool isSnapshotting;
        private bool isUpdatingBounds;
        private System.Drawing.Size controlSize;
        private bool isDrawingEnabled;
        internal bool IsHandleRecreating;
        internal devDept.Graphics.TextureBase backgroundTexture;

        #region Background worker
        private System.ComponentModel.IContainer componentContainer;

        private System.ComponentModel.RunWorkerCompletedEventHandler workerCompletedHandler;
        private System.ComponentModel.DoWorkEventHandler workerDoWorkHandler;
        private System.ComponentModel.ProgressChangedEventHandler workerProgressHandler;

        /// <summary>
        /// A multithreading worker.
        /// </summary>
        protected System.ComponentModel.BackgroundWorker backgroundWorker;

        private WorkUnit currentWorkUnit;
        private System.Threading.AutoResetEvent workCompletedSignal;
        private WorkCompletedEventHandler workCompletedEventHandler;
        private WorkCancelledEventHandler workCancelledEventHandler;
        private WorkFailedEventHandler workFailedEventHandler;
        private bool isWorkRunning;
        #endregion

        #region Interaction
        private Dictionary<cursorType, System.Windows.Forms.Cursor> cursorMap;
        private System.Drawing.Point lastMousePosition;
        private System.Drawing.Point mouseDownPosition;
        private actionType currentAction;
        internal bool IsSelectionDirty;
        private assemblySelectionType assemblySelectionMode;
        internal Stack<BlockReference> blockReferenceStack;
        private bool isDragging;
        private actionType previousAction;
        internal actionType pendingAction;
        private actionType queuedAction;
        private IList<Entity> selectedEntityList;
        internal IList<Entity> selectedEntities;
        internal Entity[] selectedEntityArray;
        private bool isSelectionChanged;
        private SelectionHelper selectionHelper;
        internal bool IsRubberBandActive;
        private SelectionChangedEventArgs selectionChangedArgs;
        private bool isPanning;
        internal bool IsZoomingWindow;
        internal bool IsOrbiting;
        private CameraMoveEventHandler cameraMoveHandler;
        private CameraMoveEventHandler cameraMoveEndHandler;
        private int navigationStepCount;
        internal bool IsAnimating;
        private bool isAutoFitting;
        private System.Windows.Forms.Timer formsTimer;
        private bool isTimerRunning;
        private ViewportList viewportCollection;
        private int activeViewportIndex;
        private DesignTimeFuncHandler designTimeFuncHandlerA;
        private DesignTimeFuncHandler designTimeFuncHandlerB;
        private bool isDesignTimeSetup;
        internal BoundingBox boundingBoxValue;
        private BorderSettings borderSettings;
        private System.Drawing.Color backgroundColor;
        internal bool IsFrameVisible;
        internal bool IsGridVisible;
        private Camera.perspectiveFitType perspectiveFitMode;
        internal bool IsCameraLocked;
        internal bool IsSilhouetteVisible;

        /// <summary>
        /// Frames per second.
        /// </summary>
        protected float fps;

        private int frameCounter;
        private bool isFrameCounted;
        private Camera cameraInstance;
        private double minimumFrameTime;
        private devDept.Graphics.rasterizerStateType rasterizerState;
        private bool isWireframe;
        private devDept.Graphics.shaderType shaderKind;
        private Camera cameraBackup;
        private devDept.Geometry.Vector3D viewDirection;
        private int[] selectionIndices;
        internal bool IsTransparencyEnabled;
        private bool isHovering;
        private bool isClipped;
        private System.Drawing.Color highlightColor;
        private System.Drawing.Color selectionColor;
        private devDept.Graphics.shaderType currentShader;
        private devDept.Graphics.TextureMosaic overlayTexture;
        private ObjectManipulator objectManipulatorInstance;
        private bool isManipulating;
        internal System.Drawing.Printing.PrintDocument printDocumentInstance;
        private int lastFrameTick;
        private int hoverIndex;
        private int selectionIndex;
        internal bool IsHiddenLinesActive;
        internal HiddenLinesViewOnPaper hiddenLinesView;
        private ViewChangedEventHandler viewChangedHandler;
        private SelectionChangedEventHandler selectionChangedHandler;
        private bool isKeyboardNavigating;
        private bool isLongPress;
        private SelectedItem selectedItem;
        private bool isNavigationTimerActive;
        private bool isShiftPressed;
        private System.Threading.Timer navigationTimer;
        private NavigationTimerHandler navigationTimerDelegate;
        private bool isNavigationPending;
        #endregion

        /// <summary>
        /// Field initializers run before the constructor body, so these settings already exist when
        /// InitializeViewport is called. Each comes from the same factory that the matching Reset
        /// method uses, so a reset restores exactly this starting state.
        /// </summary>
        private MultiTouchSettings multiTouchSettings = CreateDefaultMultiTouch();
        private Mouse3DSettings mouse3DSettings = CreateDefaultMouse3D();

        private devDept.Graphics.ControlData controlData = new devDept.Graphics.ControlData()
        {
            askForHwAcc = DefaultAskForHardwareAcceleration()
        };

        /// <summary>
        /// Both block collections compare keys with the current culture and ignore case, so "Door"
        /// and "DOOR" are treated as the same block name.
        /// </summary>
        private BlockKeyedCollection blockCollectionByName = new BlockKeyedCollection(StringComparer.CurrentCultureIgnoreCase);
        private BlockKeyedCollection blockCollectionAlt = new BlockKeyedCollection(StringComparer.CurrentCultureIgnoreCase);

        internal Camera.CameraCore camera = new Camera.CameraCore();

        internal string instanceTitle = ErrorMessages.GetString(1686890975);

        private Stopwatch renderStopwatch = new Stopwatch();

        private int selectionTolerance = 4;

        private SelectionBoxColorsSettings selectionBoxColors = new SelectionBoxColorsSettings();

        private double magnifyScale = 0.5;

        private MagnifyingGlassSettings magnifyingGlassSettings = new MagnifyingGlassSettings();

        private attributeReferenceVisibilityType attributeVisibility = attributeReferenceVisibilityType.Normal;

        internal int hitTestRadius = 8;

        /// <summary>
        /// Starts empty and holds actionType values in last-in, first-out order.
        /// </summary>
        internal Stack<actionType> actionStack = new Stack<actionType>();

        private selectionFilterType selectionFilter = selectionFilterType.Entity;

        internal System.Windows.Forms.Cursor currentCursor = System.Windows.Forms.Cursors.Default;

        internal ViewportCore viewportCore = new ViewportCore();

        /// <summary>
        /// Holds eight light entries, each built by its own factory. The position in this array
        /// identifies which light an entry configures, so the order of these calls matters to any
        /// code that indexes the array.
        /// </summary>
        internal devDept.Graphics.LightSettings[] lightSettings = new devDept.Graphics.LightSettings[]
        {
            CreateKeyLight(),
            CreateFillLight(),
            CreateBackLight(),
            CreateTopLight(),
            CreateBottomLight(),
            CreateSideLight(),
            CreateSpotLight(),
            CreateAmbientLight()
        };

        /// <summary>
        /// FromArgb with three components gives an opaque color, so the ambient color starts as a
        /// dark gray at full alpha.
        /// </summary>
        internal System.Drawing.Color ambientColor = System.Drawing.Color.FromArgb(50, 50, 50);

        private double defaultNearPlaneDistance = DefaultNearPlaneValue();
        private double nearPlaneRatio = 0.2;

        /// <summary>
        /// Six clipping planes are created here. The constructor later gives each one a
        /// back-reference to this layout before InitializeClippingPlanes runs.
        /// </summary>
        internal devDept.Graphics.ClippingPlaneBase[] clippingPlanes = new ClippingPlane[] { new ClippingPlane(), new ClippingPlane(), new ClippingPlane(), new ClippingPlane(), new ClippingPlane(), new ClippingPlane() };

        internal RenderCore renderCore = new RenderCore();

        internal devDept.Graphics.BackfaceSettings backfaceSettings = new devDept.Graphics.BackfaceSettings();

        internal System.Drawing.Color highlightGold = System.Drawing.Color.Gold;

        private System.Drawing.Color defaultWireColor = DefaultDynamicSelectionColor();
        private float lineWidth = 1f;
        private System.Drawing.Color forceSymbolColorStore = System.Drawing.Color.Magenta;
        private System.Drawing.Color cyanAccent = System.Drawing.Color.Cyan;
        private System.Drawing.Color cornflowerAccent = System.Drawing.Color.CornflowerBlue;
        private System.Drawing.Color greenAccent = System.Drawing.Color.Green;

        /// <summary>
        /// Each display mode starts from its own factory-built settings object, so every instance
        /// gets separate settings rather than shared ones.
        /// </summary>
        internal DisplayModeSettings displayModeSettings = CreateDefaultWireframe();
        internal DisplayModeSettingsShaded shadedSettings = CreateDefaultShaded();
        internal DisplayModeSettingsFlat flatSettings = CreateDefaultFlat();
        internal DisplayModeSettingsRendered renderedSettings = CreateDefaultRendered();

        internal devDept.Graphics.orientationType orientation = devDept.Graphics.orientationType.Up;

        /// <summary>
        /// Linear units type of the model.
        /// </summary>
        [Category("ViewportLayout")]
        private devDept.Geometry.linearUnitsType linearUnits = devDept.Geometry.linearUnitsType.Meters;

        internal waitCursorType waitCursor = waitCursorType.RegenAndBoundingBox;

        private int defaultAnimationDelay = DefaultMinimumFramerate();
        private int defaultAnimationLength = DefaultMaxPatternRepetitions();
        private int animationDelay = 10;

        private System.Drawing.Color defaultColorStore = System.Drawing.Color.Black;

        internal HiddenLinesSettings hiddenLinesSettings = CreateDefaultHiddenLines();

        private ProgressBar progressBarInstance = new ProgressBar();
        /// <summary>
        /// Starts true, so a newly built control begins in the invalidated state. lastActiveIndex
        /// starts at -1, which lies outside any valid index.
        /// </summary>
        internal bool invalidated = true;
        internal int lastActiveIndex = -1;

        private Stopwatch inputStopwatch = new Stopwatch();

        private string resourceTokenA = ErrorMessages.GetString(1686890553);
        private string resourceTokenB = ErrorMessages.GetString(1686890498);
        private string resourceTokenC = ErrorMessages.GetString(1686890594);

        internal ButtonSettings buttonSettings = new ButtonSettings();

        private int doubleClickTime = 200;
        private int lastPickedIndex = -1;
        private object syncLock = new object();
        private bool isHoverEnabled = true;
        private int tooltipDelay = 300;
        private ShortcutKeysSettings shortcutKeys = new ShortcutKeysSettings();

        private devDept.Graphics.EntityGraphicsData entityGraphicsA = new devDept.Graphics.EntityGraphicsData();
        private bool isSnapEnabled = true;
        private bool isOrthoEnabled = true;
        private bool isGridSnapEnabled = true;
        private devDept.Graphics.EntityGraphicsData entityGraphicsB = new devDept.Graphics.EntityGraphicsData();
        private devDept.Graphics.EntityGraphicsData entityGraphicsC = new devDept.Graphics.EntityGraphicsData();
        private devDept.Graphics.EntityGraphicsData entityGraphicsD = new devDept.Graphics.EntityGraphicsData();
        private devDept.Graphics.EntityGraphicsData entityGraphicsE = new devDept.Graphics.EntityGraphicsData();
        private devDept.Graphics.EntityGraphicsData entityGraphicsF = new devDept.Graphics.EntityGraphicsData();
        private devDept.Graphics.EntityGraphicsData entityGraphicsG = new devDept.Graphics.EntityGraphicsData();
        private devDept.Graphics.EntityGraphicsData entityGraphicsH = new devDept.Graphics.EntityGraphicsData();

        /// <summary>
        /// Static fields are shared by every ViewportLayout in the process. instanceCount goes up
        /// by one at the end of each successful constructor.
        /// </summary>
        static int instanceCount = 0;
        static string defaultInstanceName = ErrorMessages.GetString(1686890975);

        static float defaultScaleX = 1f;
        static float defaultScaleY = 1f;
        static float defaultOffsetX = 0.5f;
        static float defaultOffsetY = 0.5f;
        static float defaultRotationX = 0f;
        static float defaultRotationY = 0f;
        static float defaultMinOffset = -0.5f;
        static float defaultMinScale = -1f;

        /// <summary>
        /// Gray with its alpha set explicitly to 255, so the default material below is fully
        /// opaque.
        /// </summary>
        static System.Drawing.Color defaultGray = System.Drawing.Color.FromArgb(255, System.Drawing.Color.Gray);
        /// <summary>
        /// A single static material shared by all instances. It passes defaultGray for the first
        /// two colors, black for the third, zero for both numeric arguments and null for both
        /// images.
        /// </summary>
        static devDept.Graphics.Material defaultMaterial = new devDept.Graphics.Material(ErrorMessages.GetString(1686890630), defaultGray, defaultGray, System.Drawing.Color.Black, 0f, 0f, (System.Drawing.Image)null, (System.Drawing.Image)null);
        #endregion

        /// <summary>
        /// Win32 GDI import. SelectObject puts a GDI object, such as a bitmap, into a device
        /// context and returns the object it replaced.
        /// </summary>
        [DllImport("gdi32.dll", EntryPoint = "SelectObject")]
        public static extern IntPtr SelectObject(IntPtr hdc, IntPtr bmp);

        /// <summary>
        /// Win32 GDI import. DeleteObject releases a GDI object handle once it is no longer
        /// selected into any device context.
        /// </summary>
        [DllImport("gdi32.dll", EntryPoint = "DeleteObject")]
        public static extern IntPtr DeleteObject(IntPtr bmp);

        /// <summary>
        /// Initializes a new instance of the ViewportLayout class.
        /// </summary>
        public ViewportLayout()
        {
            // Runs before any collection or camera is created. Everything that follows assumes the
            // state it sets up.
            InitializeViewport();
            devDept.Diagnostic.Logger.Instance.Trace(InstanceId, ErrorMessages.GetString(1686890664), new object[0]);
            // Registers this instance by adding it to UtilityEx.lzb.
            devDept.Geometry.UtilityEx.lzb.Add(this);
            // ShaderManager is the alias for D3DShaders.MainClass declared in the using
            // directives.
            var sm = new ShaderManager();

            // LicenseManager reports Designtime while the control is hosted in a forms designer.
            // The flag is recorded once, at construction.
            if (LicenseManager.UsageMode == LicenseUsageMode.Designtime)
                isDesignTime = true;

            LoadCursors();

            // The viewport list receives this control as its owner, so viewports created through
            // it know their layout.
            ViewportBorder = new BorderSettings();
            Viewports = new ViewportList(this);
            viewportIndexGroups = new System.Collections.Generic.List<List<int>>();

            // Records the control's size as it stands at construction time.
            controlSize = this.Size;

            // The model collections are created before ResetCamera and before the clipping planes
            // are set up, so later steps find them non-null.
            Materials = new MaterialKeyedCollection();
            Blocks = new BlockKeyedCollection();
            Entities = new EntityList();

            Layers = new LayerKeyedCollection();
            viewportIndexGroups = new System.Collections.Generic.List<List<int>>();

            TextStyles = new TextStyleKeyedCollection();
            LineTypes = new LineTypeKeyedCollection();

            fontData = new FontDataDictionary();
            BoundingBox = new BoundingBox();

            // Called with all-null arguments and both flags false, which gives the camera its
            // initial state before any entity exists.
            ResetCamera(null, null, null, false, false);

            // Gives every clipping plane a back-reference to this layout. This runs before
            // InitializeClippingPlanes, so each plane already refers to this control when that
            // call executes.
            for (int v = 0; v < clippingPlanes.Length; v++)
            {
                ((ClippingPlane)clippingPlanes[v]).viewportLayout = this;
            }

            InitializeClippingPlanes();

            // Animation starts at frame 0 and advances one frame per step.
            AnimationFrameNumber = 0;
            AnimationStep = 1;

            ApplyInitialState();

            // The count rises only after all the setup above has finished. If an earlier step
            // throws, the constructor exits and this instance is not counted.
            instanceCount++;

            // Runs last, so the first refresh sees fully built collections, camera, clipping
            // planes and initial state.
            RefreshScene();
        }

        #region MultiTouch
        /// <summary>
        /// Multitouch settings.
        /// </summary>
        [Description("Multitouch settings.")]
        [Category("ViewportLayout - Input Devices")]
        public MultiTouchSettings MultiTouch
        {
            // The getter returns the stored settings object itself rather than a copy, so changing
            // its members changes this control's settings.
            get { return multiTouchSettings; }
            set
            {
                multiTouchSettings = value;
                // Links the settings back to this control. Assigning null throws a
                // NullReferenceException on this line.
                multiTouchSettings.Parent = this;
            }
        }
        /// <summary>
        /// The forms designer calls ShouldSerializeMultiTouch to decide whether to write the
        /// property. This method returns the result of comparing the current settings with a
        /// freshly created default.
        /// </summary>
        private bool ShouldSerializeMultiTouch()
        {
            return MultiTouch.Equals(CreateDefaultMultiTouch());
        }
        private void ResetMultiTouch()
        {
            // Goes through the property rather than the field, so the new settings also get their
            // Parent set.
            MultiTouch = CreateDefaultMultiTouch();
        }
        private static MultiTouchSettings CreateDefaultMultiTouch()
        {
            // Builds a new settings object on each call, so callers never share a default
            // instance.
            return new MultiTouchSettings(true);
        }

        /// <summary>
        /// Occurs when a multitouch surface is pressed.
        /// </summary>
        [Category("ViewportLayout")]
        [Description("Occurs when a multitouch surface is pressed.")]
        public event devDept.Eyeshot.MultiTouch.MultiTouchEventHandler MultiTouchDown
        {
            // Plain delegate combination. Adding the same handler twice makes it run twice, and
            // removing a handler that is not subscribed leaves the list unchanged.
            add { touchDownHandler += value; }
            remove { touchDownHandler -= value; }
        }

        /// <summary>
        /// Occurs when a multitouch surface is released.
        /// </summary>
        [Category("ViewportLayout")]
        [Description("Occurs when a multitouch surface is released.")]
        public event devDept.Eyeshot.MultiTouch.MultiTouchEventHandler MultiTouchUp
        {
            add { touchUpHandler += value; }
            remove { touchUpHandler -= value; }
        }

        /// <summary>
        /// Occurs when a multitouch movement is performed.
        /// </summary>
        [Description("Occurs when a multitouch movement is performed.")]
        [Category("ViewportLayout")]
        public event devDept.Eyeshot.MultiTouch.MultiTouchEventHandler MultiTouchMove
        {
            add { touchMoveHandler += value; }
            remove { touchMoveHandler -= value; }
        }

        /// <summary>
        /// Occurs when a multitouch surface is double-clicked.
        /// </summary>
        [Description("Occurs when a multitouch surface is double-clicked.")]
        [Category("ViewportLayout")]
        public event System.Windows.Forms.MouseEventHandler MultiTouchDoubleClick
        {
            add { touchDoubleClickHandler += value; }
            remove { touchDoubleClickHandler -= value; }
        }

        /// <summary>
        /// Occurs when a multitouch surface is clicked.
        /// </summary>
        [Description("Occurs when a multitouch surface is clicked.")]
        [Category("ViewportLayout")]
        public event System.Windows.Forms.MouseEventHandler MultiTouchClick
        {
            add { touchClickHandler += value; }
            remove { touchClickHandler -= value; }
        }

        internal void RaiseMultiTouchDown(devDept.Eyeshot.Multitouch.TouchEventArgs e)
        {
            // The null check skips the call when nobody has subscribed. The down, up and move
            // raisers below follow the same pattern.
            if (touchDownHandler != null)
                touchDownHandler(this, e);
        }

        internal void RaiseMultiTouchUp(devDept.Eyeshot.Multitouch.TouchEventArgs e)
        {
            if (touchUpHandler != null)
                touchUpHandler(this, e);
        }

        internal void RaiseMultiTouchMove(devDept.Eyeshot.Multitouch.TouchEventArgs e)
        {
            if (touchMoveHandler != null)
                touchMoveHandler(this, e);
        }

        internal void RaiseMultiTouchDoubleClick(System.Windows.Forms.MouseEventArgs e)
        {
            if (touchDoubleClickHandler != null)
                touchDoubleClickHandler(this, e);
        }

        internal void RaiseMultiTouchClick(System.Windows.Forms.MouseEventArgs e)
        {
            if (touchClickHandler != null)
                touchClickHandler(this, e);
        }

        /// <summary>
        /// Removes the layout's own handlers first and then re-adds them only when
        /// MultiTouch.Enabled is true. Removing a delegate that is not present does nothing in
        /// .NET, so repeated calls never leave duplicates. For example, two calls with Enabled true
        /// leave each handler subscribed exactly once, and a call with Enabled false leaves none.
        /// </summary>
        internal void SubscribeMultiTouchHandlers()
        {
            // Unsubscribes multitouch events.
            MultiTouchMove -= OnMultiTouchMove;
            MultiTouchDown -= OnMultiTouchDown;
            MultiTouchUp -= OnMultiTouchUp;
            MultiTouchClick -= OnMultiTouchClick;
            MultiTouchDoubleClick -= OnMultiTouchDoubleClick;

            if (MultiTouch.Enabled)
            {
                MultiTouchMove += OnMultiTouchMove;
                MultiTouchDown += OnMultiTouchDown;
                MultiTouchUp += OnMultiTouchUp;
                MultiTouchClick += OnMultiTouchClick;
                MultiTouchDoubleClick += OnMultiTouchDoubleClick;
            }
        }

        internal void UnsubscribeMultiTouchHandlers()
        {
            // Detaches the layout's handlers only when an inputRouter exists. When it is null, the
            // subscriptions are left as they are.
            if (inputRouter != null)
            {
                MultiTouchMove -= OnMultiTouchMove;
                MultiTouchDown -= OnMultiTouchDown;
                MultiTouchUp -= OnMultiTouchUp;
                MultiTouchClick -= OnMultiTouchClick;
                MultiTouchDoubleClick -= OnMultiTouchDoubleClick;
            }
        }

        /// <summary>
        /// A single argument object can fire several events. The checks run in the order down,
        /// move, up, so an argument with both IsTouchDown and IsTouchUp set raises MultiTouchDown
        /// and then MultiTouchUp.
        /// </summary>
        internal void RaiseMultiTouchEvents(devDept.Eyeshot.Multitouch.TouchEventArgs e)
        {
            if (touchDownHandler != null)
            {
                if (e.IsTouchDown)
                    touchDownHandler(this, e);
            }

            if (touchMoveHandler != null)
            {
                if (e.IsTouchMove)
                    touchMoveHandler(this, e);
            }

            if (touchUpHandler != null)
            {
                if (e.IsTouchUp)
                    touchUpHandler(this, e);
            }
        }

        /// <summary>
        /// Override this method to handle Multitouch move events.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">A TouchEventArgs that contains the event data.</param>
        /// <seealso cref="MultiTouch"/>
        protected internal virtual void OnMultiTouchMove(object sender, devDept.Eyeshot.Multitouch.TouchEventArgs e)
        {
            // Forwards straight to inputRouter, which must be non-null whenever these handlers are
            // subscribed. Overrides can replace this routing.
            inputRouter.OnMultiTouchMove(sender, e);
        }

        /// <summary>
        /// Override this method to handle Multitouch down events.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">A TouchEventArgs that contains the event data.</param>
        /// <seealso cref="MultiTouch"/>
        protected internal virtual void OnMultiTouchDown(object sender, devDept.Eyeshot.Multitouch.TouchEventArgs e)
        {
            inputRouter.OnMultiTouchDown(sender, e);
        }

        /// <summary>
        /// Override this method to handle Multitouch up events.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">A TouchEventArgs that contains the event data.</param>
        /// <seealso cref="MultiTouch"/>
        protected internal virtual void OnMultiTouchUp(object sender, devDept.Eyeshot.Multitouch.TouchEventArgs e)
        {
            inputRouter.OnMultiTouchUp(sender, e);
        }

        /// <summary>
        /// Override this method to handle Multitouch click events.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">A MouseEventArgs that contains the event data.</param>
        /// <seealso cref="MultiTouch"/>
        protected internal virtual void OnMultiTouchClick(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            inputRouter.OnMultiTouchMove(sender, e);
        }

        /// <summary>
        /// Override this method to handle Multitouch doubleclick events.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">A MouseEventArgs that contains the event data.</param>
        /// <seealso cref="MultiTouch"/>
        protected internal virtual void OnMultiTouchDoubleClick(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            inputRouter.OnMultiTouchDown(sender, e);
        }
        #endregion

        #region viewportLayoutType LayoutMode

        /// <summary>
        /// Gets or sets how viewports are positioned within the viewport layout.
        /// </summary>
        [Category("ViewportLayout - Viewports")]
        [Description("Viewports configuration.")]
        public virtual viewportLayoutType LayoutMode
        {
            get { return layoutMode; }
            set
            {
                // Re-entrant assignments are ignored. This covers changes that a step further down
                // might trigger on LayoutMode while the outer assignment is still running.
                if (isLayoutModeSetting) return;

                isLayoutModeSetting = true;

                // While the handle is being recreated, the requested value is kept as given.
                // Otherwise, a mode that does not fit the viewport count is replaced by the
                // default for that count. For example, asking for FourViewports with two viewports
                // yields TwoViewportsVertical.
                if (!IsHandleRecreating)
                {
                    if (!IsLayoutModeMatching(value))
                        value = GetDefaultLayoutMode();
                }

                // The change is detected before the field is overwritten, so
                // CompileUserInterfaceElements runs only when the stored mode actually differs.
                bool layoutChanged = layoutMode != value;
                layoutMode = value;
                // Keeps the active index within range. With three viewports and ActiveViewport
                // equal to 3, the first viewport becomes active.
                if (ActiveViewport >= Viewports.Count)
                    ActiveViewport = 0;

                // Viewports are resized and the progress bar moved only once a window handle
                // exists. Before that, only the field is updated.
                if (IsHandleCreated)
                {
                    UpdateViewportsSizeAndLocation();
                    if (layoutChanged) CompileUserInterfaceElements();
                    progressBarInstance.SetPosition();
                }

                // The designer view is rebuilt and repainted only in design mode and never while a
                // snapshot is being taken.
                if (IsDesignMode() && !isSnapshotting)
                {
                    UpdateDesignModeScene();
                    Invalidate();
                }

                isLayoutModeSetting = false;
            }
        }
        internal void EnsureLayoutMode()
        {
            // Replaces the current mode with the default for the viewport count whenever it no
            // longer fits, for example after viewports are added or removed.
            if (!IsLayoutModeValid())
                ResetLayoutMode();
        }
        internal bool IsLayoutModeValid()
        {
            return IsLayoutModeMatching(LayoutMode);
        }
        internal bool IsLayoutModeMatching(viewportLayoutType mode)
        {
            // Modes without a case here, such as Stacked, fall through to true and so fit any
            // count. For example, three viewports with SingleViewport returns false, while five
            // viewports with Stacked returns true.
            int count = Viewports.Count;

            switch (mode)
            {
                case viewportLayoutType.None:
                    if (count != 0) return false;
                    break;
                case viewportLayoutType.SingleViewport:
                    if (count != 1) return false;
                    break;
                case viewportLayoutType.TwoViewportsVertical:
                case viewportLayoutType.TwoViewportsHorizontal:
                    if (count != 2) return false;
                    break;
                case viewportLayoutType.ThreeViewportsWithOneOnLeft:
                case viewportLayoutType.ThreeViewportsWithOneOnTop:
                case viewportLayoutType.ThreeViewportsWithOneOnRight:
                case viewportLayoutType.ThreeViewportsWithOneOnBottom:
                    if (count != 3) return false;
                    break;
                case viewportLayoutType.FourViewports:
                    if (count != 4) return false;
                    break;
            }

            return true;
        }

        /// <summary>
        /// Returns the default layout mode given the number of viewports.
        /// </summary>
        /// <returns>The default layout mode.</returns>
        public viewportLayoutType GetDefaultLayoutMode()
        {
            // Counts 1 to 4 map to fixed layouts. Zero viewports and five or more fall to the
            // default case and get Stacked.
            switch (Viewports.Count)
            {
                case 1: return viewportLayoutType.SingleViewport;
                case 2: return viewportLayoutType.TwoViewportsVertical;
                case 3: return viewportLayoutType.ThreeViewportsWithOneOnLeft;
                case 4: return viewportLayoutType.FourViewports;
                default: return viewportLayoutType.Stacked;
            }
        }

        private bool ShouldSerializeLayoutMode()
        {
            // The forms designer writes LayoutMode only when it differs from the default for the
            // current viewport count.
            return LayoutMode != GetDefaultLayoutMode();
        }

        internal void ResetLayoutMode()
        {
            // Assigns through the property, so validation, viewport re-layout and the design-time
            // refresh all run.
            LayoutMode = GetDefaultLayoutMode();
        }

        private System.Drawing.Size ClampWidth(Viewport viewport, System.Drawing.Size size)
        {
            int parentWidth = Size.Width;
            // The gap between the viewport's right edge and the control's right edge. A positive
            // gap widens the size and a negative one narrows it, so the right edge lands exactly
            // on the control's edge. For example, with a parent width of 800, X at 400 and a width
            // of 390, the gap is 10 and the width becomes 400. With a width of 410, the gap is -10
            // and the width again becomes 400.
            int remaining = parentWidth - viewport.Location.X - size.Width;
            if (remaining != 0)
                return new System.Drawing.Size(size.Width + remaining, size.Height);
            else
                return size;
        }

        private System.Drawing.Size ClampHeight(Viewport viewport, System.Drawing.Size size)
        {
            int parentHeight = Size.Height;
            // The same adjustment applied vertically. With a parent height of 600, Y at 300 and a
            // height of 290, the gap is 10 and the height becomes 300.
            int bottom = parentHeight - viewport.Location.Y - size.Height;

            if (bottom != 0)
                return new System.Drawing.Size(size.Width, size.Height + bottom);
            else
                return size;
        }

        private System.Drawing.Size ClampSize(Viewport viewport, System.Drawing.Size size)
        {
            // Width is fixed first and height second. The result always ends at the control's
            // right and bottom edges, whatever the size passed in.
            System.Drawing.Size ret = ClampWidth(viewport, size);
            return ClampHeight(viewport, ret);
        }

        #endregion
    }
}
