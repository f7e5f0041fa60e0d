Option Strict Off
Option Explicit On

Partial Module modMain
    ''' <summary>
    ''' These settings live in the module, so every CShapeFile instance reads and writes the same
    ''' three values.
    ''' </summary>
    Friend gIsEnsureClockWise As Boolean
    Friend gIsRejectCrossingPolygon As Boolean
    Friend gdMaxClosePolygonDistance As Double

    'Sets an extent
    Public Structure udtExtent
        Dim Xmin As Double
        Dim Ymin As Double
        Dim Xmax As Double
        Dim Ymax As Double
        Dim Zmin As Double
        Dim Zmax As Double
    End Structure

    ''' <summary>
    ''' ShapeType values of the shape classes: the shapefile codes, and shpRect for the
    ''' rectangles, which no shapefile holds.
    ''' </summary>
    Public Enum enumShapeType
        shpPolyLine = 3
        shpPolyLineZ = 13
        shpRect = -1
    End Enum

    Sub DebugPrint(ByVal sMsg As String)
        Debug.Print(sMsg)
    End Sub
End Module
