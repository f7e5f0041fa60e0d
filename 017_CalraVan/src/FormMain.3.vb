Imports Telerik.WinControls.UI

Partial Public Class FormMain
    Inherits RadRibbonForm

End Class
