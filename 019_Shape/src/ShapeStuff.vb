''' <summary>
''' Groups geometry shapes that share the _IShape contract: polylines built from parts (plain and
''' with Z), rectangles held as two corner points, and a shape that holds a CRect extent. A polyline
''' keeps a running bounding box that each Add widens, and For Each walks its parts in insertion
''' order. Rectangles store their corners directly, and each reported bound maps to one field of one
''' corner. Every shape carries a null flag that only its callers set and read.
''' </summary>
<System.Runtime.InteropServices.ProgId("CPolyLine_NET.CPolyLine")> Public Class CPolyLine
  Implements _IShape
  Implements IEnumerable

  ''' <summary>
  ''' Parts in insertion order; the VB Collection is 1-based, so Item and Remove expect indexes from
  ''' 1 to Count.
  ''' </summary>
  Private POLYL As Collection

  ''' <summary>
  ''' Bounding box of all parts added so far. Until the first Add it holds the structure's default
  ''' zeros.
  ''' </summary>
  Private uExt As modMain.udtExtent
  ''' <summary>
  ''' Null flag read through _IShape.IsNull and written through MakeNull or SetNull. It starts
  ''' False, and nothing else in the class changes it.
  ''' </summary>
  Private NullShape As Boolean

  Public Function ShapeType() As Integer Implements _IShape.ShapeType
    ShapeType = enumShapeType.shpPolyLine
  End Function


  ''' <summary>
  ''' Copies the extent of the first part, then only widens it. Example: a first part with X 0..5
  ''' and a second with X -2..3 give Xmin -2 and Xmax 5.
  ''' </summary>
  Public Sub Add(ByVal aPart As CPart)
    On Error GoTo AddErr
    ' TypeName returns the runtime class name, so a derived class or Nothing (TypeName "Nothing")
    ' is rejected here.
    If TypeName(aPart) = "CPart" Then
      ' With no parts yet, the stored extent is replaced outright, so any value set through the
      ' Friend setters before the first Add is discarded.
      If POLYL.Count = 0 Then
        With aPart
          uExt.Xmin = .Xmin
          uExt.Xmax = .Xmax
          uExt.Ymin = .Ymin
          uExt.Ymax = .Ymax
        End With
      Else
        ' Each bound is compared on its own, so the result is the union box even when parts only
        ' partly overlap.
        With aPart
          If .Xmin < uExt.Xmin Then uExt.Xmin = .Xmin
          If .Xmax > uExt.Xmax Then uExt.Xmax = .Xmax
          If .Ymin < uExt.Ymin Then uExt.Ymin = .Ymin
          If .Ymax > uExt.Ymax Then uExt.Ymax = .Ymax
        End With
      End If
    Else
      ' The raise jumps to AddErr, which re-raises with the same number, source and description,
      ' so the caller sees this error unchanged.
      Err.Raise(vbObjectError + 527, "CPolyLine::Add", "CPolyLine Add can only accept objects of type CPart")
    End If
    ' The part is appended with no key, so duplicates are allowed and each one stays a separate
    ' entry.
    POLYL.Add(aPart, Nothing, Nothing, Nothing)

    Exit Sub
AddErr:
    ' Re-raising keeps the original error details while passing the failure up to the caller.
    Err.Raise(Err.Number, Err.Source, Err.Description)
  End Sub

  ''' <summary>
  ''' Removes the part at a 1-based index. The extent is not recomputed, so it can stay larger than
  ''' the remaining parts.
  ''' </summary>
  Public Sub Remove(ByVal index As Integer)
    On Error GoTo RemoveErr
    POLYL.Remove(index)
    Exit Sub
RemoveErr:
    ' Overwrites the source with this method's name, keeping the original number and description.
    Err.Source = "CPolyLine::Remove"
    Err.Raise(Err.Number, Err.Source, Err.Description)
  End Sub

  ''' <summary>
  ''' Hands out the collection's own enumerator, so For Each over a polyline yields its parts in the
  ''' order they were added.
  ''' </summary>
  Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
    GetEnumerator = POLYL.GetEnumerator
  End Function

  ''' <summary>
  ''' Returns the part at a 1-based index. An out-of-range index raises an error that is passed back
  ''' to the caller.
  ''' </summary>
  Public Function Item(ByVal index As Integer) As CPart
    On Error GoTo ItemErr
    Item = POLYL.Item(index)
    Exit Function
ItemErr:
    Err.Raise(Err.Number, Err.Source, Err.Description)
  End Function

  Public ReadOnly Property Count() As Integer
    Get
      Count = POLYL.Count
    End Get

  End Property

  Private Function _IShape_Distance(ByRef aShape As Object) As Double Implements _IShape.Distance
    MsgBox("NOT IMPLEMENTED")
  End Function

  Private ReadOnly Property _IShape_IsNull() As Boolean Implements _IShape.IsNull
    Get
      _IShape_IsNull = NullShape
    End Get
  End Property

  Private WriteOnly Property _IShape_MakeNull() As Boolean Implements _IShape.MakeNull
    Set(ByVal Value As Boolean)
      NullShape = Value
    End Set
  End Property

  ''' <summary>
  ''' Writes the same flag as _IShape.MakeNull, for code in the same assembly that does not go
  ''' through the interface.
  ''' </summary>
  Friend WriteOnly Property SetNull() As Boolean
    Set(ByVal Value As Boolean)
      NullShape = Value
    End Set
  End Property

  Private ReadOnly Property _IShape_Xmax() As Double Implements _IShape.Xmax
    Get
      _IShape_Xmax = uExt.Xmax
    End Get

  End Property

  Private ReadOnly Property _IShape_Ymax() As Double Implements _IShape.Ymax
    Get
      _IShape_Ymax = uExt.Ymax
    End Get

  End Property

  Private ReadOnly Property _IShape_Zmax() As Double Implements _IShape.Zmax
    Get
      MsgBox("SNot Implemented")
    End Get

  End Property

  Private ReadOnly Property _IShape_Xmin() As Double Implements _IShape.Xmin
    Get
      _IShape_Xmin = uExt.Xmin
    End Get

  End Property

  ''' <summary>
  ''' Friend extent setters overwrite one bound without checking the others. If parts already exist,
  ''' a later Add widens from the value set here.
  ''' </summary>
  Friend WriteOnly Property Xmax() As Double
    Set(ByVal Value As Double)
      uExt.Xmax = Value
    End Set
  End Property

  Private ReadOnly Property _IShape_Ymin() As Double Implements _IShape.Ymin
    Get
      _IShape_Ymin = uExt.Ymin
    End Get

  End Property

  Private ReadOnly Property _IShape_Zmin() As Double Implements _IShape.Zmin
    Get
      MsgBox("SNot Implemented")
    End Get

  End Property

  Friend WriteOnly Property Xmin() As Double
    Set(ByVal Value As Double)
      uExt.Xmin = Value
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

  ''' <summary>
  ''' Runs from New, so the collection exists before any other member is called.
  ''' </summary>
  Private Sub Class_Initialize_Renamed()
    POLYL = New Collection()
  End Sub
  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub
  ''' <summary>
  ''' Called from Finalize, dropping the reference to the part collection.
  ''' </summary>
  Private Sub Class_Terminate_Renamed()
    POLYL = Nothing
  End Sub
  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub
End Class

''' <summary>
''' Counterpart of CPolyLine whose parts carry Z. Its extent tracks Zmin and Zmax along with X and
''' Y, using the same first-part-copies, later-parts-widen rule.
''' </summary>
<System.Runtime.InteropServices.ProgId("CPolyLineZ_NET.CPolyLineZ")> Public Class CPolyLineZ
  Implements _IShape
  Implements IEnumerable

  Private POLYL As Collection

  ''' <summary>
  ''' Bounding box of all parts, including Z. It stays at zeros until the first Add.
  ''' </summary>
  Dim uExt As modMain.udtExtent
  Private NullShape As Boolean

  Public Function ShapeType() As Integer Implements _IShape.ShapeType
    ShapeType = modMain.enumShapeType.shpPolyLineZ
  End Function


  ''' <summary>
  ''' Same flow as CPolyLine.Add, with two more comparisons for the Z range. Example: Z ranges 1..4
  ''' then 0..2 give Zmin 0 and Zmax 4.
  ''' </summary>
  Public Sub Add(ByVal aPartZ As CPartZ)
    On Error GoTo AddErr
    ' Only an object whose runtime class name is exactly CPartZ passes this check.
    If TypeName(aPartZ) = "CPartZ" Then
      If POLYL.Count = 0 Then
        With aPartZ
          uExt.Xmin = .Xmin
          uExt.Xmax = .Xmax
          uExt.Ymin = .Ymin
          uExt.Ymax = .Ymax
          uExt.Zmax = .Zmax
          uExt.Zmin = .Zmin
        End With
      Else
        With aPartZ
          If .Xmin < uExt.Xmin Then uExt.Xmin = .Xmin
          If .Xmax > uExt.Xmax Then uExt.Xmax = .Xmax
          If .Ymin < uExt.Ymin Then uExt.Ymin = .Ymin
          If .Ymax > uExt.Ymax Then uExt.Ymax = .Ymax
          If .Zmin < uExt.Zmin Then uExt.Zmin = .Zmin
          If .Zmax > uExt.Zmax Then uExt.Zmax = .Zmax
        End With
      End If
    Else
      Err.Raise(vbObjectError + 527, "CPolyLine::Add", "CPolyLine Add can only accept objects of type CPart")
    End If
    POLYL.Add(aPartZ, Nothing, Nothing, Nothing)

    Exit Sub
AddErr:
    Err.Raise(Err.Number, Err.Source, Err.Description)
  End Sub

  ''' <summary>
  ''' Removes the part at a 1-based index without shrinking the extent.
  ''' </summary>
  Public Sub Remove(ByVal index As Integer)
    On Error GoTo RemoveErr
    POLYL.Remove(index)
    Exit Sub
RemoveErr:
    Err.Source = "CPolyLine::Remove"
    Err.Raise(Err.Number, Err.Source, Err.Description)
  End Sub

  Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
    GetEnumerator = POLYL.GetEnumerator
  End Function

  ''' <summary>
  ''' Reads the part through the collection's default member, using a 1-based index.
  ''' </summary>
  Public Function Item(ByVal index As Integer) As CPartZ
    On Error GoTo ItemErr
    Item = POLYL(index)
    Exit Function
ItemErr:
    Err.Raise(Err.Number, Err.Source, Err.Description)
  End Function

  Public ReadOnly Property Count() As Integer
    Get
      Count = POLYL.Count
    End Get

  End Property

  Private Function _IShape_Distance(ByRef aShape As Object) As Double Implements _IShape.Distance
    MsgBox("NOT IMPLEMENTED")
  End Function

  Private ReadOnly Property _IShape_IsNull() As Boolean Implements _IShape.IsNull
    Get
      _IShape_IsNull = NullShape
    End Get
  End Property

  Private WriteOnly Property _IShape_MakeNull() As Boolean Implements _IShape.MakeNull
    Set(ByVal Value As Boolean)
      NullShape = Value
    End Set
  End Property

  Friend WriteOnly Property SetNull() As Boolean
    Set(ByVal Value As Boolean)
      NullShape = Value
    End Set
  End Property

  Private ReadOnly Property _IShape_Xmax() As Double Implements _IShape.Xmax
    Get
      _IShape_Xmax = uExt.Xmax
    End Get

  End Property

  Private ReadOnly Property _IShape_Ymax() As Double Implements _IShape.Ymax
    Get
      _IShape_Ymax = uExt.Ymax
    End Get

  End Property

  Private ReadOnly Property _IShape_Zmax() As Double Implements _IShape.Zmax
    Get
      _IShape_Zmax = uExt.Zmax
    End Get

  End Property

  Private ReadOnly Property _IShape_Xmin() As Double Implements _IShape.Xmin
    Get
      _IShape_Xmin = uExt.Xmin
    End Get

  End Property

  Friend WriteOnly Property Xmax() As Double
    Set(ByVal Value As Double)
      uExt.Xmax = Value
    End Set
  End Property

  Private ReadOnly Property _IShape_Ymin() As Double Implements _IShape.Ymin
    Get
      _IShape_Ymin = uExt.Ymin
    End Get

  End Property

  Private ReadOnly Property _IShape_Zmin() As Double Implements _IShape.Zmin
    Get
      _IShape_Zmin = uExt.Zmin
    End Get

  End Property

  Friend WriteOnly Property Xmin() As Double
    Set(ByVal Value As Double)
      uExt.Xmin = Value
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
  ''' <summary>
  ''' Unlike the X and Y setters, the Z bounds can also be read inside the assembly. Writing them
  ''' bypasses Add's widening rule.
  ''' </summary>
  Friend Property Zmax() As Double
    Get
      Zmax = uExt.Zmax
    End Get
    Set(ByVal Value As Double)
      uExt.Zmax = Value
    End Set
  End Property
  Friend Property Zmin() As Double
    Get
      Zmin = uExt.Zmin
    End Get
    Set(ByVal Value As Double)
      uExt.Zmin = Value
    End Set
  End Property
  ''' <summary>
  ''' Called by New so the part collection exists before any Add, Item or Count.
  ''' </summary>
  Private Sub Class_Initialize_Renamed()
    POLYL = New Collection()
  End Sub
  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub
  Private Sub Class_Terminate_Renamed()
    POLYL = Nothing
  End Sub
  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub
End Class

''' <summary>
''' Rectangle stored as two corners. POINT1 holds Xmin and Ymax, and POINT2 holds Xmax and Ymin. The
''' public properties and the _IShape bounds read the same fields.
''' </summary>
Class CRect
  Implements _IShape
  'Simple rectangle in Map Units not screen units
  Dim POINT1 As modMain.udtPkt
  Dim POINT2 As modMain.udtPkt
  Private NullShape As Boolean

  Public Function ShapeType() As Integer Implements _IShape.ShapeType
    ShapeType = modMain.enumShapeType.shpRect
  End Function
  ''' <summary>
  ''' Each bound reads and writes one field of one corner. Setting Xmin only changes POINT1.X, and
  ''' nothing reorders corners or enforces Xmin &lt;= Xmax.
  ''' </summary>
  Public Property Xmin() As Double
    Get
      Xmin = POINT1.X
    End Get
    Set(ByVal Value As Double)
      POINT1.X = Value
    End Set
  End Property
  Public Property Xmax() As Double
    Get
      Xmax = POINT2.X
    End Get
    Set(ByVal Value As Double)
      POINT2.X = Value
    End Set
  End Property
  Public Property Ymin() As Double
    Get
      Ymin = POINT2.Y
    End Get
    Set(ByVal Value As Double)
      POINT2.Y = Value
    End Set
  End Property
  Public Property Ymax() As Double
    Get
      Ymax = POINT1.Y
    End Get
    Set(ByVal Value As Double)
      POINT1.Y = Value
    End Set
  End Property
  ''' <summary>
  ''' Writes the same flag as _IShape.MakeNull.
  ''' </summary>
  Friend WriteOnly Property SetNull() As Boolean
    Set(ByVal Value As Boolean)
      NullShape = Value
    End Set
  End Property
  Private Function _IShape_Distance(ByRef aShape As Object) As Double Implements _IShape.Distance
    MsgBox("NOT IMPLEMENTED")
  End Function

  Private ReadOnly Property _IShape_Ymin() As Double Implements _IShape.Ymin
    Get
      _IShape_Ymin = POINT2.Y
    End Get

  End Property

  Private ReadOnly Property _IShape_IsNull() As Boolean Implements _IShape.IsNull
    Get
      _IShape_IsNull = NullShape
    End Get
  End Property

  Private ReadOnly Property _IShape_Xmin() As Double Implements _IShape.Xmin
    Get
      _IShape_Xmin = POINT1.X
    End Get

  End Property

  Private WriteOnly Property _IShape_MakeNull() As Boolean Implements _IShape.MakeNull
    Set(ByVal Value As Boolean)
      NullShape = Value
    End Set
  End Property

  Private ReadOnly Property _IShape_Xmax() As Double Implements _IShape.Xmax
    Get
      _IShape_Xmax = POINT2.X
    End Get

  End Property

  Private ReadOnly Property _IShape_Ymax() As Double Implements _IShape.Ymax
    Get
      _IShape_Ymax = POINT1.Y
    End Get

  End Property

  Private ReadOnly Property _IShape_Zmin() As Double Implements _IShape.Zmin
    Get
      MsgBox("SNot Implemented")
    End Get

  End Property

  Private ReadOnly Property _IShape_Zmax() As Double Implements _IShape.Zmax
    Get
      MsgBox("SNot Implemented")
    End Get

  End Property
  ''' <summary>
  ''' Sets both corners to zero, giving a rectangle with all four bounds 0. The null flag is left as
  ''' it was.
  ''' </summary>
  Public Sub MakeEmpty()
    POINT1.X = 0
    POINT1.Y = 0
    POINT2.X = 0
    POINT2.Y = 0
  End Sub
  ''' <summary>
  ''' Coordinates are copied as given. sizePoint becomes the opposite corner rather than being added
  ''' to originPoint, so originPoint should hold Xmin and Ymax.
  ''' </summary>
  Sub Make(ByVal originPoint As CPoint, ByVal sizePoint As CPoint)
    POINT1.X = originPoint.X
    POINT1.Y = originPoint.Y
    POINT2.X = sizePoint.X
    POINT2.Y = sizePoint.Y

  End Sub
  ''' <summary>
  ''' The argument order matches the corner layout: x1 becomes Xmin, y1 Ymax, x2 Xmax and Y2 Ymin.
  ''' Example: MakeXY(0, 10, 5, 2) gives X 0..5 and Y 2..10. Nothing swaps reversed values.
  ''' </summary>
  Public Sub MakeXY(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal Y2 As Double)
    POINT1.X = x1
    POINT1.Y = y1
    POINT2.X = x2
    POINT2.Y = Y2
  End Sub


    ''' <summary>
    ''' The body does nothing before Exit Sub, so the error block is reached only if code is added
    ''' above it.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        On Error GoTo ErrBlock

        Exit Sub

ErrBlock:
        Err.Source = "CRect::Class_Initialize"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()

    End Sub
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class

''' <summary>
''' Rectangle whose corners also carry Z. X and Y follow CRect's layout, while the reported Z range
''' comes from two separate fields.
''' </summary>
<System.Runtime.InteropServices.ProgId("CrectZ_NET.CrectZ")> Public Class CrectZ
    Implements _IShape
    'Simple rectangle in Map Units not screen units
    Dim POINT1 As modMain.udtPktZ
    Dim POINT2 As modMain.udtPktZ
    Private NullShape As Boolean
    ''' <summary>
    ''' Backing fields for Zmin and Zmax. They are independent of POINT1.Z and POINT2.Z, which Make
    ''' and MakeXYZ set.
    ''' </summary>
    Dim mdZmin As Double
    Dim mdZmax As Double

    ''' <summary>
    ''' Returns the same type code as CRect, so ShapeType alone cannot tell the two apart.
    ''' </summary>
    Public Function ShapeType() As Integer Implements _IShape.ShapeType
        ShapeType = modMain.enumShapeType.shpRect
    End Function
    ''' <summary>
    ''' As in CRect, POINT1 holds Xmin and Ymax, and POINT2 holds Xmax and Ymin.
    ''' </summary>
    Public Property Ymax() As Double
        Get
            Ymax = POINT1.Y
        End Get
        Set(ByVal Value As Double)
            POINT1.Y = Value
        End Set
    End Property
    Public Property Xmin() As Double
        Get
            Xmin = POINT1.X
        End Get
        Set(ByVal Value As Double)
            POINT1.X = Value
        End Set
    End Property
    Public Property Ymin() As Double
        Get
            Ymin = POINT2.Y
        End Get
        Set(ByVal Value As Double)
            POINT2.Y = Value
        End Set
    End Property
    Public Property Xmax() As Double
        Get
            Xmax = POINT2.X
        End Get
        Set(ByVal Value As Double)
            POINT2.X = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes mdZmin only. Corner Z values never feed into it.
    ''' </summary>
    Public Property Zmin() As Double
        Get
            Zmin = mdZmin
        End Get
        Set(ByVal Value As Double)
            mdZmin = Value
        End Set
    End Property
    Public Property Zmax() As Double
        Get
            Zmax = mdZmax
        End Get
        Set(ByVal Value As Double)
            mdZmax = Value
        End Set
    End Property
    Friend WriteOnly Property SetNull() As Boolean
        Set(ByVal Value As Boolean)
            NullShape = Value
        End Set
    End Property
    Private Function _IShape_Distance(ByRef aShape As Object) As Double Implements _IShape.Distance
        MsgBox("NOT IMPLEMENTED")
    End Function

    Private ReadOnly Property _IShape_Ymin() As Double Implements _IShape.Ymin
        Get
            _IShape_Ymin = POINT2.Y

        End Get
    End Property

    Private ReadOnly Property _IShape_IsNull() As Boolean Implements _IShape.IsNull
        Get
            _IShape_IsNull = NullShape
        End Get
    End Property

    Private ReadOnly Property _IShape_Xmin() As Double Implements _IShape.Xmin
        Get
            _IShape_Xmin = POINT1.X
        End Get
    End Property

    Private WriteOnly Property _IShape_MakeNull() As Boolean Implements _IShape.MakeNull
        Set(ByVal Value As Boolean)
            NullShape = Value
        End Set
    End Property

    Private ReadOnly Property _IShape_Xmax() As Double Implements _IShape.Xmax
        Get
            _IShape_Xmax = POINT2.X
        End Get
    End Property

    Private ReadOnly Property _IShape_Ymax() As Double Implements _IShape.Ymax
        Get
            _IShape_Ymax = POINT1.Y

        End Get
    End Property

    Private ReadOnly Property _IShape_Zmin() As Double Implements _IShape.Zmin
        Get
            _IShape_Zmin = mdZmin
        End Get

    End Property

    Private ReadOnly Property _IShape_Zmax() As Double Implements _IShape.Zmax
        Get
            _IShape_Zmax = mdZmax
        End Get

    End Property
    ''' <summary>
    ''' Zeroes all corner coordinates, including the corner Z values, but leaves mdZmin and mdZmax
    ''' as they were, so Zmin and Zmax keep their old values.
    ''' </summary>
    Public Sub MakeEmpty()
        POINT1.X = 0
        POINT1.Y = 0
        POINT1.Z = 0
        POINT2.X = 0
        POINT2.Y = 0
        POINT2.Z = 0
    End Sub
    ''' <summary>
    ''' Copies both points as given, including their Z. The reported Zmin and Zmax stay unchanged.
    ''' </summary>
    Sub Make(ByVal originPoint As CPointZ, ByVal sizePoint As CPointZ)
        POINT1.X = originPoint.X
        POINT1.Y = originPoint.Y
        POINT1.Z = originPoint.Z
        POINT2.X = sizePoint.X
        POINT2.Y = sizePoint.Y
        POINT2.Z = sizePoint.Z

    End Sub
    ''' <summary>
    ''' x1 becomes Xmin, y1 Ymax, x2 Xmax and y2 Ymin. Z1 and z2 go only into the corners, not into
    ''' Zmin or Zmax.
    ''' </summary>
    Public Sub MakeXYZ(ByVal x1 As Double, ByVal y1 As Double, ByVal Z1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double)
        POINT1.X = x1
        POINT1.Y = y1
        POINT1.Z = Z1
        POINT2.X = x2
        POINT2.Y = y2
        POINT2.Z = z2
    End Sub


    Private Sub Class_Initialize_Renamed()
        On Error GoTo ErrBlock

        Exit Sub

ErrBlock:
        Err.Source = "CRect::Class_Initialize"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()

    End Sub
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub


End Class

''' <summary>
''' Shape whose reported bounds come entirely from a private CRect created in the constructor.
''' </summary>
Class CShape
  ''' <summary>
  ''' Private, and this class only creates it and releases it, so its corners keep their default
  ''' zeros.
  ''' </summary>
  Dim Extent As CRect

  Private Sub Class_Initialize_Renamed()
    Extent = New CRect()
  End Sub
  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub
  Private Sub Class_Terminate_Renamed()

    Extent = Nothing
  End Sub
  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub
  ''' <summary>
  ''' Delegates to Extent.Ymax, which is POINT1.Y of the held rectangle.
  ''' </summary>
  Public ReadOnly Property Ymax() As Double
    Get
      Ymax = Extent.Ymax

    End Get

  End Property
  ''' <summary>
  ''' Delegates to Extent.Ymin, which is POINT2.Y of the held rectangle.
  ''' </summary>
  Public ReadOnly Property Ymin() As Double

    Get
      Ymin = Extent.Ymin

    End Get

  End Property
  Public ReadOnly Property Xmin() As Double
    Get
      Xmin = Extent.Xmin
    End Get

  End Property
  Public ReadOnly Property Xmax() As Double
    Get
      Xmax = Extent.Xmax

    End Get

  End Property
End Class
