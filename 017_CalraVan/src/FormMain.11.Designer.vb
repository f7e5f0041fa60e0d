Partial Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm


    Friend WithEvents MBGroup2SelectorButton As Telerik.WinControls.UI.RadToggleButtonElement
    Friend WithEvents MBGroup3SelectorButton As Telerik.WinControls.UI.RadToggleButtonElement
    Friend WithEvents MBuilderStyleGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBCategoriesButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsCombiGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ChartsAddToCombiButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBuilderSurface2Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBDigitizeSurfaceButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsPDFButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents Charts1Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents Charts2Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ChartsGroup2SelectorButton As Telerik.WinControls.UI.RadToggleButtonElement
    Friend WithEvents Charts4Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ChartsGroup4SelectorButton As Telerik.WinControls.UI.RadToggleButtonElement
    Friend WithEvents ChartsGroup1SelectorButton As Telerik.WinControls.UI.RadToggleButtonElement
    Friend WithEvents ChartsDecorationGroup3 As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ChartsDisplayAreaTitlesCheckBox As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents RadButtonElement19 As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ChartsDisplayLegendsCheckBox2 As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents ChartsDisplayLegendAtAxis As Telerik.WinControls.UI.RadCheckBoxElement
    Friend WithEvents Charts3Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ChartsGroup3SelectorButton As Telerik.WinControls.UI.RadToggleButtonElement
    Friend WithEvents MBMaterialsButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadButtonElement27 As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadButtonElement28 As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBCenterSelectedButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBInfoButtton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBuilderZoomGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBuilderPanGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBZoomButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBZoomWindowButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBZoomSelectedButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBPanButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBFitButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBMoveSurfacePointButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBDeleteSurfacePointButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBLabelsButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBuilderSurface1Group As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBImportSurfaceButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBuilderScreenLayoutGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBuilderSectionGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBAddSectionButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents JupiterAddWatLevelButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBCameraSettingsButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBSaveLayoutButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBGetLayoutButton As Telerik.WinControls.UI.RadButtonElement
End Class
