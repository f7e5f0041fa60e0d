Partial Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

    Friend WithEvents DeselectAllButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents SelectMarkedButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FolderDesignGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents FolderDesignAddFolderButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FolderDesignDeleteFolderButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FolderDesignGroup2 As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents FolderDesignMoveLeft As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FolderDesignMoveRight As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FolderDesignMoveDown As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FolderDesignMoveUp As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents bEscape As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents bSetup As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents bUpdate As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryGroupByDisplayButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QuerySaveSQLFileButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryTypeGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents QuerySelectButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryAppendButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryUpdateButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryDesignGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents QueryInsertRowButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryDeleteRowButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryAddParameterButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryMakeTableQuery As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryClearButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents FormsDrawingList As Telerik.WinControls.UI.RadDropDownListElement
    Friend WithEvents FormsCloseAllButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryPropertiesDisplayButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryViewGroup1 As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents RadButtonElement9 As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ImportDisplayGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents ImportDesignViewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents ImportStandardViewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryStandardDisplayButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DeSelectMarkedButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents DatabaseScriptGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents QueryDropItemScriptButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents LayoutRefresh2Button As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MetaDBReloadButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryReloadGroup As Telerik.WinControls.UI.RadRibbonBarGroup
    Friend WithEvents QueryDeleteViewButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryReloadTableButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryReloadAllTablesButton As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents QueryReloadViewButton As Telerik.WinControls.UI.RadButtonElement
End Class
