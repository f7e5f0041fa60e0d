' Declares, for this Telerik form, a three-mode drawing display enum and a parameterless delegate
' type.
Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    Public Enum DrawingDisplayType As Integer
        Simple = 0
        Design = 1
        Data = 2
    End Enum

    Public Delegate Sub MyEventEventHandler()

End Class
