Partial Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

    Friend WithEvents ChartsDesignViewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ManageSystemDatabases As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DatabaseSynchronizeGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents DatabaseSynchronizeButton As Telerik.WinControls.UI.RadButtonElement
    Public WithEvents DBList As Telerik.WinControls.UI.RadTreeView
    Public WithEvents DBShortcutList As Telerik.WinControls.UI.RadTreeView
    Public WithEvents ImportList As Telerik.WinControls.UI.RadTreeView
    Public WithEvents DrawingList As Telerik.WinControls.UI.RadTreeView
    Public WithEvents ChartList As Telerik.WinControls.UI.RadTreeView
    Public WithEvents MapList As Telerik.WinControls.UI.RadTreeView
    Public WithEvents ReportList As Telerik.WinControls.UI.RadTreeView
    Friend WithEvents FormsRemoveSortButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadButtonElement10 As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsDesignViewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsZoomAreaButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsZoomInButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsZoomOutButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsNavigateGroup2 As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MapsSelectPointButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsSelectAreaButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsSelectLayerButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsRefreshGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MapsRefreshDesignButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsDesignGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MapsAddItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsCopyItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsDeleteItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsZoomExtentButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsSaveExtentButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsZoomSelectedButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsAddProjectItemGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MapsAddSectionButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsDataViewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ReportViewGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ReportStandardViewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ReportDesignViewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents PointsButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsPrintGroup As Telerik.WinControls.UI.RadRibbonBarGroup
End Class
