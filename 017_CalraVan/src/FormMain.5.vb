Imports DBUtilities
Imports DrawUtilities2
Imports GISUtilities2
Imports LogUtilities
Imports QuickImportUtilities
Imports MetaDataUtilities2
Imports PointUtilities
Imports SQLUtilities
Imports SystemUtilities2
Imports Telerik.WinControls.UI
Imports Utilities
Imports ImportUtilities2

Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

End Class
