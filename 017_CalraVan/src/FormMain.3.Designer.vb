Partial Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

    Friend WithEvents ImportTab As Telerik.WinControls.UI.RibbonTab
    Friend WithEvents ImportEdit2Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents UtilitiesImportGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ImportAddItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ImportDeleteItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ImportCopyItemButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ImportRefreshGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ImportRefreshAllButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ImportRefreshDefinitionButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DatabaseMetaGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MetaDBLoadButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ImportExecuteGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ImportExecuteButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ImportAbortButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ImportDataMapperGroup1 As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ImportDataMapperLoadColumnsButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ImportDataMapperDeleteColumnButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ImportDataMapperUpdateButton As Telerik.WinControls.UI.RadButtonElement


    Public WithEvents StatusStrip As Telerik.WinControls.UI.RadStatusStrip
    Public WithEvents Msg As Telerik.WinControls.UI.RadLabelElement
    Public WithEvents Tool As Telerik.WinControls.UI.RadLabelElement
    Public WithEvents xy As Telerik.WinControls.UI.RadLabelElement
    Public WithEvents ProgressLabel As Telerik.WinControls.UI.RadLabelElement
    Public WithEvents ProgressCounter As Telerik.WinControls.UI.RadLabelElement
    Public WithEvents ProgressBar As Telerik.WinControls.UI.RadProgressBarElement

    Friend WithEvents PageContainer As Telerik.WinControls.UI.Docking.DocumentContainer
    Friend WithEvents QueryExecuteGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents QueryParseButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryExecuteButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ApplicationReloadMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents QueryReOrderGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents QueryGridMoveUp As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryGridMoveDown As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryDisplayGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents QueryAdvancedDisplayButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DBFormatList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents FormsFindList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents ImportTest As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ImportExportExcel As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DatabaseEditLinkButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormsNewSelectionButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormsExportExcelButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormsExportCSVButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormsExportPdfButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ImportSelectGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents SelectAllButton As Telerik.WinControls.UI.RadButtonElement
End Class
