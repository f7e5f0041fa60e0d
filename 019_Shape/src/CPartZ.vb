''' <summary>
''' A ring of 3D points held in a 1-based array, with a running X/Y/Z extent. Slot 0 of mPktZ is
''' never written.
''' </summary>
<System.Runtime.InteropServices.ProgId("CPartZ_NET.CPartZ")> Public Class CPartZ
    Implements System.Collections.IEnumerable

    Private part As Collection

    Private uExt As udtExtent
    Private mPktZ() As udtPktZ ' Kan ændre størrelsen øjeblikkeligt
    Private mCntPkt As Integer
    ''' <summary>
    ''' Highest valid index of mPktZ. ReDim to n gives slots 0 to n, so this also equals the
    ''' capacity in points.
    ''' </summary>
    Private mCntResize As Integer


    Public Property Xmin() As Double
        Get
            Xmin = uExt.Xmin
        End Get
        Set(ByVal Value As Double)
            uExt.Xmin = Value
        End Set
    End Property
    Public Property Xmax() As Double
        Get
            Xmax = uExt.Xmax
        End Get
        Set(ByVal Value As Double)
            uExt.Xmax = Value
        End Set
    End Property

    Public Property Ymax() As Double
        Get
            Ymax = uExt.Ymax
        End Get
        Set(ByVal Value As Double)
            uExt.Ymax = Value
        End Set
    End Property
    Public Property Ymin() As Double
        Get
            Ymin = uExt.Ymin
        End Get
        Set(ByVal Value As Double)
            uExt.Ymin = Value
        End Set
    End Property

    Public Property Zmin() As Double
        Get
            Zmin = uExt.Zmin
        End Get
        Set(ByVal Value As Double)
            uExt.Zmin = Value
        End Set
    End Property
    Public Property Zmax() As Double
        Get
            Zmax = uExt.Zmax
        End Get
        Set(ByVal Value As Double)
            uExt.Zmax = Value
        End Set
    End Property
    ReadOnly Property Count() As Integer
        Get
            Count = part.Count
        End Get
    End Property

    Function Item(ByVal index As Integer) As CPointZ

        On Error GoTo Err_Item
        Return CType(part.Item(index), CPointZ)

Exit_Item:
        Exit Function

Err_Item:
        ' Raise last Error again to indicate that error occured in this
        ' function but in connected class or DLL file
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume Exit_Item

    End Function

    Function GetEnumerator() As System.Collections.IEnumerator _
                               Implements System.Collections.IEnumerable.GetEnumerator
    End Function

    Sub Remove(ByVal index As Integer)
        Call MsgBox("Obsolete sub landaVex.CpartZ.Remove")
    End Sub


    Sub Add(ByVal aPointZ As CPointZ)
        On Error GoTo Err_Add
        Call MsgBox("OBSOLETE - Public Sub Add(ByVal aPointZ As CPointZ)")

Exit_Add:
        Exit Sub

Err_Add:
        ' Raise last Error again to indicate that error occured in this
        ' function but in connected class or DLL file
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume Exit_Add
    End Sub

    Private Sub Class_Initialize_Renamed()
        mCntPkt = 0
        mCntResize = 8
        ' Slots 0 to 8, so eight points fit before the array first grows.
        ReDim mPktZ(mCntResize)
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
    End Sub

    Sub AddPointZ(ByVal X As Double, ByRef Y As Double, ByRef Z As Double)

        On Error GoTo Err_AddPointZ

        ' The first point sets the extent; later points only widen it.
        If mCntPkt = 0 Then
            Call ExtentInit(uExt, X, Y, Z)

        Else
            ' While Xmin <= Xmax, a value below Xmin cannot also exceed Xmax, so the Else chain
            ' misses nothing. The same holds for Y and Z.
            If X < uExt.Xmin Then
                uExt.Xmin = X
            Else
                If X > uExt.Xmax Then
                    uExt.Xmax = X
                End If
            End If

            If Y < uExt.Ymin Then
                uExt.Ymin = Y
            Else
                If Y > uExt.Ymax Then
                    uExt.Ymax = Y
                End If
            End If

            If Z < uExt.Zmin Then
                uExt.Zmin = Z
            Else
                If Z > uExt.Zmax Then
                    uExt.Zmax = Z
                End If
            End If

        End If

        ' The count is raised before storing because points live at 1 to mCntPkt. The ninth point
        ' doubles capacity to 16, and the seventeenth doubles it to 32.
        mCntPkt = mCntPkt + 1
        If mCntPkt > mCntResize Then
            mCntResize = mCntResize * 2
            ReDim Preserve mPktZ(mCntResize)
        End If

        With mPktZ(mCntPkt)
            .X = X
            .Y = Y
            .Z = Z
        End With

Exit_AddPointZ:
        Exit Sub

Err_AddPointZ:

        ' Raise last Error again to indicate that error occured in this
        ' function but in connected class or DLL file
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume Exit_AddPointZ
    End Sub

    ''' <summary>
    ''' idx is 1-based. An index above CountPkt but within capacity returns an unset point instead
    ''' of raising.
    ''' </summary>
    Function PointN(ByRef idx As Integer, ByRef X As Double, ByRef Y As Double, _
                                                            ByRef Z As Double)
        X = mPktZ(idx).X
        Y = mPktZ(idx).Y
        Z = mPktZ(idx).Z
    End Function

    Friend Sub PointNXY(ByRef idx As Integer, ByRef X As Double, ByRef Y As Double)
        X = mPktZ(idx).X
        Y = mPktZ(idx).Y
    End Sub
    Friend Function PointNX(ByRef idx As Integer) As Double
        PointNX = mPktZ(idx).X
    End Function
    Friend Function PointNY(ByRef idx As Integer) As Double
        PointNY = mPktZ(idx).Y
    End Function
    Function PointNZ(ByRef idx As Integer) As Double
        PointNZ = mPktZ(idx).Z
    End Function
    Function CountPkt() As Integer
        CountPkt = mCntPkt
    End Function
    Function Width() As Double
        Width = Xmax - Xmin
    End Function
    Function Height() As Double
        Height = Ymax - Ymin
    End Function
    Sub EnsureClosed()

        If mCntPkt > 0 Then
            ' Closing may need slot mCntPkt + 1. A full array grows by one slot only, e.g. eight
            ' points in 0..8 become 0..9.
            If mCntPkt = mCntResize Then
                mCntResize = mCntResize + 1
                ReDim Preserve mPktZ(mCntResize)
            End If

            ' HVIS (X, Y) i første og sidste punkt ikke er identiske,
            ' tilføjes det første punkt som det sidste.
            '
            ' I stedet for et nyt punkt tages *midtpunktet* mellem første
            ' og sidste punkt, hvis afstanden ikke er større end
            ' gdMaxClosePolygonDistance.

            If mPktZ(mCntPkt).X <> mPktZ(1).X Or _
               mPktZ(mCntPkt).Y <> mPktZ(1).Y Then

                ' Only X and Y are compared, and exactly, so a Z difference alone leaves the ring
                ' as it is. If the points are far apart, a copy of the first point is appended. If
                ' they are close, the first point becomes the midpoint, Z included: first (0,0)
                ' and last (0.2,0) both become (0.1,0), and the count stays the same.
                If DistanceXY(mPktZ(1).X, mPktZ(1).Y, mPktZ(mCntPkt).X, mPktZ(mCntPkt).Y) > gdMaxClosePolygonDistance Then
                    mCntPkt = mCntPkt + 1
                Else
                    mPktZ(1).X = (mPktZ(1).X + mPktZ(mCntPkt).X) / 2
                    mPktZ(1).Y = (mPktZ(1).Y + mPktZ(mCntPkt).Y) / 2
                    mPktZ(1).Z = (mPktZ(1).Z + mPktZ(mCntPkt).Z) / 2
                End If
                ' Both branches end with the last slot equal to the first, which EnsureClockWise
                ' relies on.
                mPktZ(mCntPkt) = mPktZ(1)
            End If
        End If

    End Sub

    Function EnsureClockWise() As Integer
        ' FORUDSÆTNING :
        '   Der er mindst 3 forskellige punkter, og første og sidste
        '   punkt er identiske (se EnsureClosed)

        ' EnsureClockWise
        '   0   ingen punkter
        '   1   allerede i klokkeretningens rækkefølge
        '   2   tegnet mod klokken - vendes, hvis gIsEnsureClockWise er sat
        '   3   kan ikke skelnes

        Dim i As Integer
        Dim iBefore As Integer
        Dim iAfter As Integer

        Dim DirAngle# = 0
        Dim DirAnglePrior#
        Dim DirAngleDif#
        Dim DirAngleSum As Double

        ' An empty ring returns 0 and is never reversed.
        If mCntPkt = 0 Then Exit Function

        For i = 2 To mCntPkt
            iBefore = i - 1
            iAfter = i + 1
            ' The last point repeats the first, so the edge after the closing vertex goes to point
            ' 2, not point 1.
            If iAfter > mCntPkt Then iAfter = 2

            ' DirAnglePrior is the direction of the edge leaving point i, and DirAngle is the
            ' direction of the edge arriving at it, in degrees clockwise (Dir_Angle gives radians
            ' counterclockwise).
            DirAnglePrior = -Dir_Angle(mPktZ(i).X, mPktZ(i).Y, mPktZ(iAfter).X, mPktZ(iAfter).Y) * 180 / Math.PI
            DirAngle = -Dir_Angle(mPktZ(iBefore).X, mPktZ(iBefore).Y, mPktZ(i).X, mPktZ(i).Y) * 180 / Math.PI

            DirAngleDif = DirAnglePrior - DirAngle
            ' The turn at this vertex is folded into -180..180. Leaving at 10 and arriving at 350
            ' gives -340, then +20. Leaving at 350 and arriving at 10 gives 340, then -20. A full
            ' reversal stays at 180.
            If DirAngleDif < 0 Then DirAngleDif += 360
            If DirAngleDif > 180 Then DirAngleDif -= 360

            ' Summer gradene sammen
            DirAngleSum += DirAngleDif

        Next i

        ' A simple closed ring turns 360 degrees in total one way, allowing one degree for
        ' rounding; +360 counts as clockwise. A figure-eight sums to about 0 and returns 3.
        Select Case DirAngleSum
            Case 359 To 361
                EnsureClockWise = 1
            Case -361 To -359
                ' 2 is returned whether or not the ring was reversed.
                If gIsEnsureClockWise Then Call ReversePartZ()
                EnsureClockWise = 2
            Case Else
                EnsureClockWise = 3

        End Select

    End Function

    Sub ReversePartZ()
        Dim i As Integer
        Dim iBefore As Integer
        Dim uPkt As udtPktZ
        ' CInt rounds halves to even. Seven points give 3.5, so 4 swaps, the last swapping point 4
        ' with itself; five points give 2.5, so 2 swaps. A closed ring stays closed, since first
        ' and last swap with each other.
        For i = 1 To CInt(mCntPkt / 2)
            iBefore = mCntPkt + 1 - i

            uPkt = mPktZ(i)
            mPktZ(i) = mPktZ(iBefore)
            mPktZ(iBefore) = uPkt
        Next i
    End Sub
End Class
