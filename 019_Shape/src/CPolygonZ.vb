''' <summary>
''' Collects CPartZ rings into one 3-D polygon shape, keeping a running X, Y and Z extent in uExt
''' and a null flag, both exposed through _IShape. Add rejects anything that is not a CPartZ and
''' merges the part's six bounds into uExt. It then closes the part, checks its turning direction
''' and stores it in a 1-based Collection. The Friend setters overwrite single bounds directly, and
''' Remove leaves the extent unchanged.
''' </summary>
<System.Runtime.InteropServices.ProgId("CPolygonZ_NET.CPolygonZ")> Public Class CPolygonZ
    Implements _IShape
    Implements System.Collections.IEnumerable

    Private uExt As udtExtent
    Private POLYG As Collection

    Function ShapeType() As Integer Implements _IShape.ShapeType
        ' Type code 15 marks this 3-D polygon, as opposed to 5 for CPolygon.
        ShapeType = 15
    End Function

    '
    'To ensure that this Shape was "made" by
    'the Append command or the Update command. This value (False) should
    'be saved as part of a private variable that will be converted to a
    'public Null property in the concrete classes when using implements
    '

    '
    ReadOnly Property Count() As Integer
        Get
            Count = POLYG.Count
        End Get
    End Property
    Dim NullShape As Boolean
    '
    Friend WriteOnly Property SetNull() As Boolean
        Set(ByVal Value As Boolean)
            NullShape = Value
        End Set
    End Property
    '
    ' Danske sub til brug internt

    Friend WriteOnly Property Xmin() As Double
        Set(ByVal Value As Double)
            uExt.Xmin = Value
        End Set
    End Property

    Friend WriteOnly Property Xmax() As Double
        Set(ByVal Value As Double)
            uExt.Xmax = Value
        End Set
    End Property
    Friend WriteOnly Property Ymax() As Double
        Set(ByVal Value As Double)
            uExt.Ymax = Value
        End Set
    End Property
    Friend WriteOnly Property Ymin() As Double
        Set(ByVal Value As Double)
            uExt.Ymin = Value
        End Set
    End Property
    Friend WriteOnly Property Zmin() As Double
        Set(ByVal Value As Double)
            uExt.Zmin = Value
        End Set
    End Property
    Friend WriteOnly Property Zmax() As Double
        Set(ByVal Value As Double)
            uExt.Zmax = Value
        End Set
    End Property
    '
    Private ReadOnly Property IShape_Ymin() As Double Implements _IShape.Ymin
        Get
            IShape_Ymin = uExt.Ymin
        End Get
    End Property
    '
    Private ReadOnly Property IShape_IsNull() As Boolean Implements _IShape.IsNull
        Get
            IShape_IsNull = NullShape
        End Get
    End Property
    '
    Private ReadOnly Property IShape_Xmin() As Double Implements _IShape.Xmin
        Get
            IShape_Xmin = uExt.Xmin
        End Get
    End Property
    '
    Private WriteOnly Property IShape_MakeNull() As Boolean Implements _IShape.MakeNull
        Set(ByVal Value As Boolean)
            NullShape = Value

        End Set
    End Property
    '
    Private ReadOnly Property IShape_Xmax() As Double Implements _IShape.Xmax
        Get
            IShape_Xmax = uExt.Xmax
        End Get
    End Property
    '
    Private ReadOnly Property IShape_Ymax() As Double Implements _IShape.Ymax
        Get
            IShape_Ymax = uExt.Ymax
        End Get
    End Property
    '
    Private ReadOnly Property IShape_Zmin() As Double Implements _IShape.Zmin
        Get
            ' Here the Z range is available, taken from the Zmin and Zmax of the parts merged by
            ' Add.
            IShape_Zmin = uExt.Zmin
        End Get
    End Property
    '
    Private ReadOnly Property IShape_Zmax() As Double Implements _IShape.Zmax
        Get
            IShape_Zmax = uExt.Zmax
        End Get
    End Property
    '
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
    End Function

    '
    Function Item(ByVal index As Integer) As CPartZ

        On Error GoTo Err_Item
        ' Indexes start at 1; the Collection raises an error for an out-of-range index, and the
        ' handler re-raises it unchanged.
        Return CType(POLYG.Item(index), CPartZ)
Exit_Item:
        Exit Function

Err_Item:
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume Exit_Item

    End Function

    ' Meget grov konstruktør, som sætter EXTENT !!!
    Sub Add(ByVal aPartZ As CPartZ)
        On Error GoTo Err_Add

        If TypeName(aPartZ) = "CPartZ" Then
            With uExt
                ' The first part copies its six bounds in; later parts are merged axis by axis
                ' through dMin and dMax.
                If POLYG.Count = 0 Then
                    .Xmin = aPartZ.Xmin
                    .Xmax = aPartZ.Xmax
                    .Ymin = aPartZ.Ymin
                    .Ymax = aPartZ.Ymax
                    .Zmin = aPartZ.Zmin
                    .Zmax = aPartZ.Zmax
                Else
                    .Xmin = dMin(.Xmin, aPartZ.Xmin)
                    .Xmax = dMax(.Xmax, aPartZ.Xmax)
                    .Ymin = dMin(.Ymin, aPartZ.Ymin)
                    .Ymax = dMax(.Ymax, aPartZ.Ymax)
                    .Zmin = dMin(.Zmin, aPartZ.Zmin)
                    .Zmax = dMax(.Zmax, aPartZ.Zmax)
                End If
            End With

        Else
            Err.Raise(vbObjectError + 527, "CPolygon::Add", _
            "CPolygon Add can only accept objects of type CPart")

        End If

        ' This changes the caller's own part. If its end points differ by more than
        ' gdMaxClosePolygonDistance, the first point is appended; otherwise the first point moves
        ' to the midpoint of the two and is copied to the end. A ring already closed is left as it
        ' is.
        aPartZ.EnsureClosed()
        Dim ClockWise As Integer
        ' Results: 0 for no points, 1 for clockwise, 2 for counter-clockwise (reversed in place
        ' when gIsEnsureClockWise is set), 3 for undecided. A closed square whose four turns each
        ' measure +90 degrees sums to 360 and gives 1; traced the other way, it sums to -360 and
        ' gives 2.
        ClockWise = aPartZ.EnsureClockWise()

        ' With the flag set, only results 1 and 2 are stored; 0 for an empty part and 3 both raise
        ' 531. With it clear, every part is stored.
        If gIsRejectCrossingPolygon Then
            Select Case ClockWise
                Case 1, 2 : POLYG.Add(aPartZ)        ' 1 = KORREKT, 2 = VENDT RÆKKEFØLGE
                Case Else
                    ' 3 = KAN IKKE SKELNES
                    Err.Raise(vbObjectError + 531, _
                     "CPolygonZ::Add", "Polygon krydser sig selv")
            End Select

        Else
            POLYG.Add(aPartZ)

        End If

Exit_Add:
        Exit Sub

Err_Add:
        ' Errors from the checks above and from the part's own methods return to the caller with
        ' their number, source and description unchanged.
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume Exit_Add
    End Sub

    Sub Remove(ByVal index As Integer)
        On Error GoTo Err_Remove
        ' Removing shifts later parts down one index, while the extent keeps the removed part's
        ' bounds.
        POLYG.Remove(index)
Exit_Remove:
        Exit Sub

Err_Remove:
        Err.Source = "C_Polygon::Remove"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume Exit_Remove
    End Sub


    Private Function IShape_Distance(ByRef aShape As Object) As Double Implements _IShape.Distance
        Call MsgBox("NOT IMPLEMENTED")
    End Function

    '
    Private Sub Class_Initialize_Renamed()
        ' Only the Collection and the flag are set up here; uExt gets its values from the first
        ' Add or from the Friend setters.
        POLYG = New Collection
        NullShape = False
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        POLYG = Nothing
    End Sub


End Class
