''' <summary>
''' A 2D ring or line part, as CPolygon, CPolyLine and the shapefile reader use it: a CPartZ whose
''' points all lie at Z = 0.
''' </summary>
<System.Runtime.InteropServices.ProgId("CPart_NET.CPart")> Public Class CPart
    Inherits CPartZ

    Sub AddPoint(ByVal X As Double, ByVal Y As Double)
        Call AddPointZ(X, Y, 0)
    End Sub
End Class
