''' <summary>
''' A set of CPoint, shape type 8. Its extent is widened on each Add, or set directly by the
''' shapefile reader from the record's bounding box.
''' </summary>
<System.Runtime.InteropServices.ProgId("CMultiPoint_NET.CMultiPoint")> Public Class CMultiPoint
    Implements _IShape
    Implements System.Collections.IEnumerable

    ''' <summary>
    ''' Holds the added CPoint objects in the order Add received them. Count and GetEnumerator read
    ''' this collection, and New creates it, so it is never Nothing once the object exists.
    ''' </summary>
    Private POINTS As Collection
    ''' <summary>
    ''' Bounding box of the shape. Add widens it and the Friend setters below overwrite it. The
    ''' IShape properties return its fields, and nothing in this class writes Zmin or Zmax.
    ''' </summary>
    Private uExt As udtExtent
    ''' <summary>
    ''' Set through SetNull or MakeNull and read back through IsNull. Add and the extent setters
    ''' leave it unchanged.
    ''' </summary>
    Private NullShape As Boolean

    Function ShapeType() As Integer Implements _IShape.ShapeType
        ShapeType = 8
    End Function

    Sub Add(ByVal aPoint As CPoint)
        On Error GoTo Err_Add
        ' TypeName gives the runtime class name, so Nothing and any class other than CPoint fail
        ' this test. That includes a class derived from CPoint. Such an argument raises error 527
        ' instead of being added.
        If TypeName(aPoint) = "CPoint" Then
            ' The first point seeds the extent through ExtentInit instead of being compared with
            ' whatever the extent held before.
            If POINTS.Count = 0 Then
                Call ExtentInit(uExt, aPoint.X, aPoint.Y)
            Else
                ' Example: with the box at X 5..6, Y 7..8, adding (2, 9) lowers Xmin to 2 and
                ' raises Ymax to 9, giving X 2..6, Y 7..9. A point inside the box changes nothing.
                If aPoint.X < uExt.Xmin Then uExt.Xmin = aPoint.X
                If aPoint.X > uExt.Xmax Then uExt.Xmax = aPoint.X
                If aPoint.Y < uExt.Ymin Then uExt.Ymin = aPoint.Y
                If aPoint.Y > uExt.Ymax Then uExt.Ymax = aPoint.Y
            End If
        Else
            ' The raise jumps to Err_Add, which raises again with the same number, source and
            ' description. The caller sees vbObjectError + 527 from "CMultiPoint::Add", and the
            ' point is not stored.
            Err.Raise(vbObjectError + 527, "CMultiPoint::Add", "CMultiPoint Add can only accept objects of type CPoint")
        End If
        POINTS.Add(aPoint)
Exit_Add:
        Exit Sub
Err_Add:
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume Exit_Add
    End Sub

    ReadOnly Property Count() As Integer
        Get
            Count = POINTS.Count
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = POINTS.GetEnumerator
    End Function

    Friend WriteOnly Property SetNull() As Boolean
        Set(ByVal Value As Boolean)
            NullShape = Value
        End Set
    End Property

    ''' <summary>
    ''' These setters replace single bounds without checking them against the stored points. A later
    ''' Add widens from whatever values they left.
    ''' </summary>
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
    Friend WriteOnly Property Ymin() As Double
        Set(ByVal Value As Double)
            uExt.Ymin = Value
        End Set
    End Property
    Friend WriteOnly Property Ymax() As Double
        Set(ByVal Value As Double)
            uExt.Ymax = Value
        End Set
    End Property

    Private ReadOnly Property IShape_IsNull() As Boolean Implements _IShape.IsNull
        Get
            IShape_IsNull = NullShape
        End Get
    End Property
    Private WriteOnly Property IShape_MakeNull() As Boolean Implements _IShape.MakeNull
        Set(ByVal Value As Boolean)
            NullShape = Value
        End Set
    End Property
    Private ReadOnly Property IShape_Xmin() As Double Implements _IShape.Xmin
        Get
            IShape_Xmin = uExt.Xmin
        End Get
    End Property
    Private ReadOnly Property IShape_Xmax() As Double Implements _IShape.Xmax
        Get
            IShape_Xmax = uExt.Xmax
        End Get
    End Property
    Private ReadOnly Property IShape_Ymin() As Double Implements _IShape.Ymin
        Get
            IShape_Ymin = uExt.Ymin
        End Get
    End Property
    Private ReadOnly Property IShape_Ymax() As Double Implements _IShape.Ymax
        Get
            IShape_Ymax = uExt.Ymax
        End Get
    End Property
    Private ReadOnly Property IShape_Zmin() As Double Implements _IShape.Zmin
        Get
            IShape_Zmin = uExt.Zmin
        End Get
    End Property
    Private ReadOnly Property IShape_Zmax() As Double Implements _IShape.Zmax
        Get
            IShape_Zmax = uExt.Zmax
        End Get
    End Property

    Private Function IShape_Distance(ByRef aShape As Object) As Double Implements _IShape.Distance
        Call MsgBox("NOT IMPLEMENTED")
    End Function

    Public Sub New()
        MyBase.New()
        ' Created here, so Count is 0 and the first point added takes the ExtentInit branch of
        ' Add.
        POINTS = New Collection
    End Sub
End Class
