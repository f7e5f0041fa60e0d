''' <summary>
''' Collects CPart rings into one polygon shape, keeping a running CRect extent and a null flag that
''' it exposes through _IShape. Add checks the argument and grows the extent to cover the new part.
''' It then closes the part and asks it for its orientation before storing it. A global flag decides
''' whether an orientation result other than 1 or 2 is rejected. Item, Remove, Count and For Each
''' all work on the underlying 1-based Collection. The Friend extent setters overwrite the box
''' directly without looking at the parts.
''' </summary>
<System.Runtime.InteropServices.ProgId("CPolygon_NET.CPolygon")> Public Class CPolygon
    Implements _IShape
    Implements System.Collections.IEnumerable

    Private Extent As CRect
    Private POLYG As Collection

    Function ShapeType() As Integer Implements _IShape.ShapeType
        ' Type code 5 marks this polygon; CPolygonZ uses 15.
        ShapeType = 5
    End Function

    '
    'To ensure that this Shape was "made" by
    'the Append command or the Update command. This value (False) should
    'be saved as part of a private variable that will be converted to a
    'public Null property in the concrete classes when using implements
    '
    Dim NullShape As Boolean
    '
    Friend WriteOnly Property SetNull() As Boolean
        Set(ByVal Value As Boolean)
            NullShape = Value
        End Set
    End Property
    '
    ReadOnly Property Count() As Integer
        Get
            Count = POLYG.Count
        End Get
    End Property

    '
    ' Danske sub til brug internt
    '
    Friend WriteOnly Property Xmin() As Double
        Set(ByVal Value As Double)
            Extent.Xmin = Value
        End Set
    End Property

    Friend WriteOnly Property Xmax() As Double
        Set(ByVal Value As Double)
            Extent.Xmax = Value
        End Set
    End Property
    Friend WriteOnly Property Ymax() As Double
        Set(ByVal Value As Double)
            Extent.Ymax = Value
        End Set
    End Property
    Friend WriteOnly Property Ymin() As Double
        Set(ByVal Value As Double)
            Extent.Ymin = Value
        End Set
    End Property
    '
    Private ReadOnly Property IShape_Ymin() As Double Implements _IShape.Ymin
        Get
            ' This is read straight from Extent, so it reflects only the parts merged by Add and
            ' any later Friend setter writes; Remove does not shrink it.
            IShape_Ymin = Extent.Ymin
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
            IShape_Xmin = Extent.Xmin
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
            IShape_Xmax = Extent.Xmax
        End Get
    End Property
    '
    Private ReadOnly Property IShape_Ymax() As Double Implements _IShape.Ymax
        Get
            IShape_Ymax = Extent.Ymax
        End Get
    End Property

    Private ReadOnly Property IShape_Zmin() As Double Implements _IShape.Zmin
        Get
            If True Then
                Call MsgBox("SNot Implemented")
            End If
        End Get
    End Property
    Private ReadOnly Property IShape_Zmax() As Double Implements _IShape.Zmax
        Get
            If True Then
                Call MsgBox("SNot Implemented")
            End If
        End Get
    End Property
    '
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' Hands out the Collection's own enumerator, so For Each yields the stored CPart objects
        ' in insertion order.
        GetEnumerator = POLYG.GetEnumerator
    End Function

    '
    Function Item(ByVal index As Integer) As CPart

        On Error GoTo Err_Item
        ' Collection indexes start at 1; an out-of-range index raises an error, and the handler
        ' re-raises it unchanged to the caller.
        Return CType(POLYG.Item(index), CPart)
Exit_Item:
        Exit Function

Err_Item:
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume Exit_Item

    End Function

    ' Meget grov konstruktør, som sætter EXTENT !!!
    Sub Add(ByVal aPart As CPart)

        On Error GoTo Err_Add

        ' A Nothing argument has the TypeName "Nothing", so it lands in the Else branch and raises
        ' error 527.
        If TypeName(aPart) = "CPart" Then
            ' The first part seeds all four bounds, and later parts only widen them; e.g. an X
            ' range of 0..10 plus a part spanning -2..5 becomes -2..10.
            If POLYG.Count = 0 Then
                Extent.Xmin = aPart.Xmin
                Extent.Xmax = aPart.Xmax
                Extent.Ymin = aPart.Ymin
                Extent.Ymax = aPart.Ymax

            Else
                If aPart.Xmin < Extent.Xmin Then
                    Extent.Xmin = aPart.Xmin
                End If
                If aPart.Xmax > Extent.Xmax Then
                    Extent.Xmax = aPart.Xmax
                End If
                If aPart.Ymin < Extent.Ymin Then
                    Extent.Ymin = aPart.Ymin
                End If
                If aPart.Ymax > Extent.Ymax Then
                    Extent.Ymax = aPart.Ymax
                End If

            End If

        Else
            Err.Raise(vbObjectError + 527, _
            "CPolygon::Add", "CPolygon Add can only accept objects of type CPart")

        End If

        ' aPart refers to the caller's object, so closing it and any reordering change the
        ' caller's own CPart.
        aPart.EnsureClosed()
        Dim ClockWise As Integer
        ClockWise = aPart.EnsureClockWise()


        ' With the flag set, only results 1 and 2 are stored and anything else raises 531; with it
        ' clear, every part is stored. The extent was already widened above in either case.
        If gIsRejectCrossingPolygon Then
            Select Case ClockWise
                Case 1, 2 : POLYG.Add(aPart)        ' 1 = KORREKT, 2 = VENDT RÆKKEFØLGE
                Case Else
                    ' 3 = KAN IKKE SKELNES
                    Err.Raise(vbObjectError + 531, _
                     "CPolygon::Add", "Polygon krydser sig selv")
            End Select

        Else
            POLYG.Add(aPart)

        End If

Exit_Add:
        Exit Sub

Err_Add:
        ' Errors raised above, including 527 and 531, reach the caller with their number, source
        ' and description intact.
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume Exit_Add
    End Sub

    Sub Remove(ByVal index As Integer)
        On Error GoTo Err_Remove
        ' Collection.Remove shifts later parts down one index.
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
    '
    Private Sub Class_Initialize_Renamed()
        ' Extent is created and MakeEmpty is called on it before any Add; the first Add then
        ' replaces all four bounds.
        Extent = New CRect
        Extent.MakeEmpty()
        POLYG = New Collection
        NullShape = False
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        Extent = Nothing
        POLYG = Nothing
    End Sub

End Class
