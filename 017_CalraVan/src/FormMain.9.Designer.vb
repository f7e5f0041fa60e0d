Partial Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

    Friend WithEvents FormsAddDocumentButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsAddAlignmentButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsAddPointsButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsAddAreaButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsZoomLayerButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormsGISCenterButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsClearSelectionButton As Telerik.WinControls.UI.RadButtonElement

    Friend WithEvents Draw3DDesign2Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents Drawing3DSaveButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadButtonElement20 As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents Draw3DToggleBackground As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MapsClearButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ReportExportGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ReportExportPdfButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ReportExportDocxButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ReportGeneralGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ReportDesign2Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ReportNewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ReportCopyButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ReportDeleteButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ReportSaveButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents HelpGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents FormsReportOrderGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents FormsReportList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents FormsReportDisplayList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents FormsExecuteReportButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents HelpOnlineButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadButtonElement22 As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ManageLicenses As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents CreateAnalysisSampleButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DatabaseViewGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents DatabaseStandardViewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DatabaseDesignViewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsZoomGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ChartsZoomButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsFitAllButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsDataViewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsNavigateGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents RadRibbonBarButtonGroup10 As Telerik.WinControls.UI.RadRibbonBarButtonGroup
    Friend WithEvents ChartsNavigateUpButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadRibbonBarButtonGroup11 As Telerik.WinControls.UI.RadRibbonBarButtonGroup
    Friend WithEvents ChartsNavigateLeftButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsNavigateRightButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadRibbonBarButtonGroup12 As Telerik.WinControls.UI.RadRibbonBarButtonGroup
    Friend WithEvents ChartsNavigateDownButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadButtonElement24 As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadButtonElement25 As Telerik.WinControls.UI.RadButtonElement
End Class
