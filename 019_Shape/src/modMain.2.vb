' Shared plane geometry helpers: point structures, larger and smaller of two doubles, seeding an
' extent from one point, point-to-point distance, and the direction angle between two points in
' radians.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module modMain

  Public Structure udtPkt
    Dim X As Double
    Dim Y As Double
  End Structure

  Public Structure udtPktZ
    Dim X As Double
    Dim Y As Double
    Dim Z As Double
  End Structure

  ' Function to get larger value
  Public Function dMax(ByRef d1 As Double, ByRef d2 As Double) As Double
    On Error GoTo errorhandler

    ' Ties return d1, and if either value is NaN the comparison is false, so d1 is returned.
    If d2 > d1 Then
      dMax = d2
    Else
      dMax = d1
    End If

  errorhandler:

  End Function

  ' Function to get smaller value
  Public Function dMin(ByRef d1 As Double, ByRef d2 As Double) As Double
    On Error GoTo errorhandler

    If d2 < d1 Then
      dMin = d2
    Else
      dMin = d1
    End If

  errorhandler:

  End Function

  ''' <summary>
  ''' Sets both bounds on each axis to the point, giving a zero-size box; Z defaults to 0 for plane
  ''' points.
  ''' </summary>
  Sub ExtentInit(ByRef uExt As udtExtent, ByRef X As Double, ByRef Y As Double, Optional ByRef Z As Double = 0)

    With uExt
      .Xmin = X
      .Xmax = X
      .Ymin = Y
      .Ymax = Y
      .Zmin = Z
      .Zmax = Z
    End With

  End Sub

  ''' <summary>
  ''' With no declared return type it returns Object; (0,0) to (3,4) gives 5.
  ''' </summary>
  Public Function DistanceXY(X1 As Double, Y1 As Double, X2 As Double, Y2 As Double)

    DistanceXY = Math.Sqrt((X2 - X1) ^ 2 + (Y2 - Y1) ^ 2)

  End Function

  Public Function Dir_Angle(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
    On Error GoTo ErrorHandler

    Dim dDirAngle As Double

    If (x1 <> x2) Then
      ' Atan covers only -Pi/2 to Pi/2, so Pi is added when x2 < x1; (0,0) to (-1,-1) gives Pi/4 +
      ' Pi = 5Pi/4.
      dDirAngle = Math.Atan((y2 - y1) / (x2 - x1))
      If x2 < x1 Then dDirAngle = Math.PI + dDirAngle

    Else      ' Special case; P1 & P2 lies on the same X value!
      ' Equal X values avoid division by zero; coincident points give Pi/2.
      If y2 < y1 Then
        dDirAngle = 4.71238898038469      ' 3*Pi/2
      Else
        dDirAngle = 0.5 * Math.PI
      End If
    End If

    Return dDirAngle

ErrorHandler:
    Dir_Angle = dDirAngle

  End Function
End Module
