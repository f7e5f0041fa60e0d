Partial Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

    Friend WithEvents MBReflectionsButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBShadowbutton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBuilderRotateGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBRotateList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents RadButtonElement30 As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadButtonElement31 As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBRotateButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadButtonElement32 As Telerik.WinControls.UI.RadButtonElement
    Public WithEvents MBLayoutsList As Telerik.WinControls.UI.RadDropDownListElement
    Public WithEvents MBLayoutTypesList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents GeologyTranslateButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBuilderBuildGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents MBBuildButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents Tester3Button As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents GeoGISHelperGroup3 As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents DatabaseScriptGroup2 As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents QueryCreateTriggersScriptButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryCreateTriggersScript2Button As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryDropTriggersScriptButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryDropTriggersScript2Button As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents KortforsyningenButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents AttachFilesButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents CPTCalculateButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents JupiterAttachFilesButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ReportEditSQLButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadButtonElement12 As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ReportColumnEditSQLButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents PointTemplateButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents JupiterAddDRWFirmButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents JupiterAnalysisHelperButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents JupiterAnalysisPlanningButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ImportWriteDataSetXMLButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ImportWriteDataSetExcelButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ReportExecuteExcelButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBImportMultiLayerButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBAddConstructionButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBAddTestButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MBClearEditButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents GeoGISHelperGroup3a As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents AnalysisMeasurementsButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents AnalysisPlanningButton As Telerik.WinControls.UI.RadButtonElement
End Class
