' Declares the main window as a Telerik ribbon form and holds one field for each piece of its
' designer-built interface. That interface is the ribbon bar with its tabs, groups and command
' elements, a plain panel, a docking manager with a split container and a tool tab strip, and a
' theme component. Every field is Friend and WithEvents, so other code in the same assembly can
' reach each control, and handlers bound with Handles follow a field when it is reassigned. The
' groups and elements are declared by feature area: databases, forms, drawings, charts, maps,
' reports, settings, help and the model builder. Their order here has no effect at run time,
' because only the parent-child links made when the form is built decide where each element
' appears.
Imports System.ComponentModel

Imports Telerik.Pivot.Core
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI.Export

Imports DBUtilities
Imports DrawUtilities2
Imports ChartUtilities2
Imports ImportUtilities2
Imports JupiterUtilities3
Imports MapUtilities2
Imports MailUtilities3
Imports GISUtilities2
Imports MarkerUtilities
Imports ProjectionUtilities
Imports MetaDataUtilities2
Imports MBuilderUtilities
Imports Telerik.WinControls.Accessibility
Imports QuickImportUtilities
Imports ReportUtilities2
Imports SharpMap
Imports SharpMap.Api.Wfs
Imports SharpMap.Api
Imports SystemUtilities2
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Primitives
Imports Utilities
Imports Telerik.WinForms.Documents.Model.Styles

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

    'Required by the Telerik WinForms Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The ribbon bar is the Windows Forms control that hosts every tab, group and button element
    ''' below. Those elements live in its element tree, not in the form's Controls collection, so
    ''' code that walks Controls will not find them.
    ''' </summary>
    Friend WithEvents RadRibbonBar As Telerik.WinControls.UI.RadRibbonBar
    ''' <summary>
    ''' A standard WinForms Panel, the only System.Windows.Forms control type among these fields.
    ''' Its children are laid out by ordinary docking and anchoring, independent of the ribbon.
    ''' </summary>
    Friend WithEvents PanelMain As Panel
    ''' <summary>
    ''' Each RibbonTab is a page of the ribbon that shows only the groups placed in its items.
    ''' Moving a group between tabs is therefore a change to those parent links, not to these
    ''' declarations.
    ''' </summary>
    Friend WithEvents DatabasesTab As Telerik.WinControls.UI.RibbonTab
    Friend WithEvents FormsTab As Telerik.WinControls.UI.RibbonTab
    Friend WithEvents DrawTab As Telerik.WinControls.UI.RibbonTab
    ''' <summary>
    ''' RadDock arranges its windows inside split containers and tab strips, which can be nested and
    ''' resized by the user.
    ''' </summary>
    Friend WithEvents DockMain As Telerik.WinControls.UI.Docking.RadDock
    ''' <summary>
    ''' A RadSplitContainer divides its area into SplitPanel children separated by draggable
    ''' splitters, sharing space according to each panel's size settings.
    ''' </summary>
    Friend WithEvents RadSplitContainer1 As Telerik.WinControls.UI.RadSplitContainer
    ''' <summary>
    ''' Windows8Theme is a component, not a visible control. Creating it registers the theme with
    ''' Telerik's theme resolution service, so any Telerik control whose ThemeName matches can take
    ''' its styles.
    ''' </summary>
    Friend WithEvents Windows8Theme As Telerik.WinControls.Themes.Windows8Theme
    Friend WithEvents UtilitiesTab As Telerik.WinControls.UI.RibbonTab
    ''' <summary>
    ''' A group lays out only the elements in its Items collection. A button field declared here but
    ''' never added to a group is never shown.
    ''' </summary>
    Friend WithEvents DatabaseLinkGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents DatabaseAddLinkButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DatabaseRemoveLinkButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DatabaseCreateGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents DatabaseSQLManager As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DatabaseToolsGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    ''' <summary>
    ''' A ToolTabStrip holds tool windows, which can float, auto-hide or dock to an edge. Document
    ''' windows sit in a DocumentTabStrip instead.
    ''' </summary>
    Friend WithEvents ToolTabStrip3 As Telerik.WinControls.UI.Docking.ToolTabStrip
    ''' <summary>
    ''' Each RadRibbonBarGroup can collapse into a single drop-down button when the ribbon runs out
    ''' of width. Its elements then appear only when that button is opened.
    ''' </summary>
    Friend WithEvents FormsEditGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents FormsClipBoardGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents FormsSearchGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents FormsNavigateGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents FormsPrintGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents FormsExportGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents FormsRefreshGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    ''' <summary>
    ''' A RadButtonElement raises Click like a normal button. Because the field is WithEvents, a
    ''' handler can bind with Handles FormsDataRefreshButton.Click and stays attached if the field
    ''' gets a new instance.
    ''' </summary>
    Friend WithEvents FormsDataRefreshButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormsLayoutRefreshButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DatabaseCompactAndRepairButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DatabaseCheckButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DatabaseClearCacheButton As Telerik.WinControls.UI.RadButtonElement
    ''' <summary>
    ''' Drawing navigation is split over DrawingNavigate0Group, DrawingNavigate1Group and
    ''' DrawingNavigate2Group, which are declared out of numeric order. The digits are part of the
    ''' names only and do not set the on-screen order.
    ''' </summary>
    Friend WithEvents DrawingNavigate1Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents DrawingGeneralGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents DrawingExportGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    ''' <summary>
    ''' ChartsTab is declared among the drawing fields. Any tab, group or element may be declared
    ''' anywhere in this list, since only its parent's Items collection places it.
    ''' </summary>
    Friend WithEvents ChartsTab As Telerik.WinControls.UI.RibbonTab
    ''' <summary>
    ''' FoldersStandardViewButton and FoldersDesignViewButton are plain push buttons, not toggle
    ''' elements. Any marking of the current view has to be kept by the code that handles their
    ''' clicks.
    ''' </summary>
    Friend WithEvents FolderGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents FoldersStandardViewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FoldersDesignViewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawingInfoButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawingNewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawingDeleteButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawingAddItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawingCopyItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawingPrintGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents DrawingPrintButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawingPrintPreviewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormsDrawOrderGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents FormsExecuteDrawingButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawingRefreshGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents FormSettingsGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents FormSaveLayoutButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawingDesign1Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents DrawingCopyButton As Telerik.WinControls.UI.RadButtonElement
    ''' <summary>
    ''' The theme choices are four push buttons. Among these fields, only Windows8 has a matching
    ''' theme component.
    ''' </summary>
    Friend WithEvents SettingsThemesGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents SettingsGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents Windows8ThemeButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents BlueThemeButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents BlackThemeButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents SilverThemeButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormsSearchButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormsFindAndReplaceButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormsUpLevelButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormsDuplicateFormButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawingThumbnailGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents DrawingAddThumbnailButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawingClearThumbnailButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawingDeleteItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsGeneralGroup1 As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ChartsNewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsDeleteButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents Draw3DGeneralGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents Draw3DAddButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents Draw3DCopyButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents Draw3DDesignGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents Draw3DAddItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents Draw3DCopyItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents Draw3DDeleteItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsDesignGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ChartsAddItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsCopyItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsDeleteItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents HelpAboutGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents HelpBugsGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents HelpDownloadGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents HelpGeoMailGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents DrawingNavigate2Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents DrawFirstPageButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawNextPageButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawPreviousPageButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawLastPageButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawingRefreshButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawingNavigate0Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents DrawingDisplayGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    ''' <summary>
    ''' Horizontal and vertical scale have separate drop-down list elements, so the two axes can
    ''' hold different values. Each list reports SelectedIndex -1 while nothing is chosen, which any
    ''' reader of the selection must allow for.
    ''' </summary>
    Friend WithEvents DrawingHorzScaleDropDownList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents DrawingVertScaleDropDownList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents DrawingViewGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents DrawingViewDrawingButton As Telerik.WinControls.UI.RadButtonElement
    ''' <summary>
    ''' RadButtonElement26, like Space1 and RadButtonElement29, is a button element whose name ties
    ''' it to no command. Check which group holds it before reusing or removing it.
    ''' </summary>
    Friend WithEvents RadButtonElement26 As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsZoomOutButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsInfoGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MapsInfoPointButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsInfoAreaButton As Telerik.WinControls.UI.RadButtonElement
    ''' <summary>
    ''' A drop-down list element raises SelectedIndexChanged when its selection is changed from code
    ''' or its items are reset, not only when the user picks a value. Handlers on this zoom list and
    ''' the scale lists run in both cases.
    ''' </summary>
    Friend WithEvents ReportZoomGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ReportZoomDropDownList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents JupiterHelperGroup3 As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ChartsStatisticsGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ChartsArrangeGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    ''' <summary>
    ''' Regression line, moving average and the normal distribution check box further down are
    ''' separate check box elements. Any combination can be on at once. Each holds a ToggleState and
    ''' raises ToggleStateChanged when it flips.
    ''' </summary>
    Friend WithEvents ChartsRegressionLineCheckBox As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents ChartsMovingAverageCheckBox As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents MapsDesignGroup2 As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MapsUpdateItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsGroupEditorButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsCategoriesButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsPrintbutton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsPrintPreviewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsPrintSettingsButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents Space1 As Telerik.WinControls.UI.RadButtonElement
    ''' <summary>
    ''' A single check box element. Its state persists between clicks without any handler code,
    ''' unlike the push buttons around it.
    ''' </summary>
    Friend WithEvents AdvancedViewCheckBox As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents ChartsLayoutGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ChartsCategoriesButton As Telerik.WinControls.UI.RadButtonElement
    ''' <summary>
    ''' A drop-down list element. Its value is read from the selected item, not from a click.
    ''' </summary>
    Friend WithEvents DrawingSetupDropDownList As Telerik.WinControls.UI.RadDropDownListElement
    ''' <summary>
    ''' Unlike the drop-down lists, a drop-down button element holds menu items with their own Click
    ''' events and has no selected value of its own.
    ''' </summary>
    Friend WithEvents DrawingPageViewDropDownButton As Telerik.WinControls.UI.RadDropDownButtonElement
    ''' <summary>
    ''' Radio elements that share a parent uncheck each other. Keeping all three split options in
    ''' one group is what makes them act as a single choice.
    ''' </summary>
    Friend WithEvents ChartsNoSplitOptionButton As Telerik.WinControls.UI.RadRadioButtonElement
    Friend WithEvents ChartsSplitIntoSeriesOptionButton As Telerik.WinControls.UI.RadRadioButtonElement
    Friend WithEvents ChartsSplitIntoAreasOptionButton As Telerik.WinControls.UI.RadRadioButtonElement
    Friend WithEvents ChartsQuickAxisButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawingSectionGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    ''' <summary>
    ''' The auto-arrange distance list and the DrawingAutoArrange check box are independent
    ''' elements. The distance keeps its selection even while the check box is off.
    ''' </summary>
    Friend WithEvents DrawingAutoArrangeDistanceDropDownList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents DrawingAutoArrange As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents RadButtonElement29 As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents JupiterHelperGroup1 As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents JupiterSearchButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsNormalDistributionCheckBox As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents GeoGISHelperGroup1 As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents LayersHelperButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MoveAnalysisSampleButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents JupiterAnalysisSearchButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents JupiterApproveButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormPivotLayoutButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBuilderTab As Telerik.WinControls.UI.RibbonTab
    Friend WithEvents MBuilderViewGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBuilderGeneralGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBuilderDesignGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBuilderDesign2Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBuilderClipGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBuilderSelectGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBViewModelButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBViewDesignButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBAddButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBCopyButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBDeleteButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBAddItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBCopyItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBDeleteItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBSaveItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBAddClipButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBuilderExportGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBExportSelectedButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBSelectButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBExportAllButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBLoadItemButton As Telerik.WinControls.UI.RadButtonElement
    ''' <summary>
    ''' Wireframe, shaded, rendered and flat are push buttons, as are parallel and perspective
    ''' below. None of these elements records which mode is current.
    ''' </summary>
    Friend WithEvents MBuilderShadingGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBuilderProjectionGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBuilderHideShowGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBWireframeButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBShadedButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBRenderedButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBFlatButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBParallelButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBPerspectiveButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBOriginButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBExtentsButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBGridButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBClearLayerButton As Telerik.WinControls.UI.RadButtonElement
    ''' <summary>
    ''' MBuilderList only holds a choice, and loading is the separate MBLoadButton. Changing the
    ''' selection starts nothing unless a SelectedIndexChanged handler is attached.
    ''' </summary>
    Friend WithEvents MBuilderModelLoadGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBuilderList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents MBLoadButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBuilder1Group As Telerik.WinControls.UI.RadRibbonBarGroup
    ''' <summary>
    ''' MBGroup1SelectorButton and MBGroup4SelectorButton are the only toggle button elements here.
    ''' Each keeps its own ToggleState between clicks, and they do not exclude each other, so both
    ''' can be on together.
    ''' </summary>
    Friend WithEvents MBGroup1SelectorButton As Telerik.WinControls.UI.RadToggleButtonElement
    Friend WithEvents MBuilder4Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBGroup4SelectorButton As Telerik.WinControls.UI.RadToggleButtonElement
    ''' <summary>
    ''' Execute and view-data are separate push buttons. Neither element carries state about the
    ''' other.
    ''' </summary>
    Friend WithEvents MBExecuteButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBViewDataButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ImportExecuteOnRowsButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBuilder2Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBuilder3Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents AlignmentHelperButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBRemoveClipButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBImportSingleLayerButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DatabaseSynchronizeJupiterToJGeoGISButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents StanCodeConverterButton As Telerik.WinControls.UI.RadButtonElement
    ''' <summary>
    ''' FormsToggleRowGroupingButton is a plain RadButtonElement, not a toggle element, so it keeps
    ''' no pressed state. The on/off state of row grouping is not held by this button.
    ''' </summary>
    Friend WithEvents FormsRowsGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents FormsToggleRowGroupingButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormsExpandAllGroupsButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormsSaveGroupingButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormsCloseAllGroupsButton As Telerik.WinControls.UI.RadButtonElement

End Class
