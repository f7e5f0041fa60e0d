Partial Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

    Friend WithEvents MovePointsButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents CommunityOnlineButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MailHelpButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DrawingDisplayMap As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents DrawingGridLinesGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents DrawingHorzMajorGridIntervalDropDownList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents DrawingHorzMinorGridIntervalDropDownList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents DrawingVertMajorGridIntervalDropDownList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents DrawingVertMinorGridIntervalDropDownList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents DatabaseSynchronizeGeoGISToJupiterButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DatabaseSynchronizeJarButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsGridLayoutGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ChartsGridRowsDropDownList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents ChartsGridColumnsDropDownList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents ChartsSizesDropDownList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents ChartsPages As Telerik.WinControls.UI.RadTextBoxElement
    Public WithEvents SearchBox As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ChartsRefreshDesignButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsRefreshAllButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsDisplayLegendsCheckBox As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents ChartsDisplayLabelsCheckBox As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents ChartsDisplayLimitsCheckBox As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents ChartsMaxIncrementCheckBox As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents ChartsDisplayDataCheckBox As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents ChartsDecorationGroup2 As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ChartsDisplayChartTitleCheckBox As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents ChartsDisplayShapesCheckBox As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents JupiterHelperGroup2 As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents JupiterAddDRWPlantButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents bDBUsername As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadButtonElement21 As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsHorzAxisAlignCheckBox As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents ChartsVertAxisAlignCheckBox As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents ChartsExtendedSplitCheckBox As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents FormsImageGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents FormsDisplayImageButton As Telerik.WinControls.UI.RadToggleButtonElement
    Friend WithEvents Tester2Button As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormPivotGroup As Telerik.WinControls.UI.RadRibbonBarGroup
End Class
