Partial Public Class FormJSearch
    Inherits Telerik.WinControls.UI.RadForm

End Class
