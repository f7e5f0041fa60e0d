' Defines the contract a shape object offers through the _IShape interface: a null flag that can
' be read and set, minimum and maximum bounds on the X, Y and Z axes, a shape type code and a
' distance to another shape. The IShape class implements every member of that interface and also
' carries the error codes. The ProgId attribute exposes the class to COM clients under that
' identifier.
Option Strict Off
Option Explicit On

Public Interface _IShape
  ReadOnly Property IsNull() As Boolean
  ''' <summary>
  ''' Write-only, so callers set the null state here but read it back through IsNull.
  ''' </summary>
  WriteOnly Property MakeNull() As Boolean

  ReadOnly Property Xmin() As Double
  ReadOnly Property Xmax() As Double
  ReadOnly Property Ymin() As Double
  ReadOnly Property Ymax() As Double
  ReadOnly Property Zmin() As Double
  ReadOnly Property Zmax() As Double

  Function ShapeType() As Integer
  ''' <summary>
  ''' The other shape arrives as an untyped Object, so with Option Strict Off any object can be
  ''' passed and its members are bound late.
  ''' </summary>
  Function Distance(ByRef aShape As Object) As Double
End Interface

<System.Runtime.InteropServices.ProgId("IShape_NET.IShape")> _
Public Class IShape
    Implements _IShape

    ''' <summary>
    ''' Values rise by one from NoSuchRecord to CrossingPolygon, skipping one value after
    ''' InvalidShapeFile and one after WrongShapeType; each is distinct, so a number maps back to
    ''' one member.
    ''' </summary>
    Public Enum ERRORCODES As Integer

        NoSuchRecord = -2147220988
        RecordsNotMatch = -2147220987
        OffsetPastEOF = -2147220986
        InvalidShapeFile = -2147220985
        WrongShapeType = -2147220983
        TypeNotSupported = -2147220981
        FileDoesNotExist = -2147220980
        ArgNoYmaxtional = -2147220979
        ShapeNotMatch = -2147220978
        InvalidObject = -2147220977
        CollectionERROR = -2147220976
        InvalidShapeType = -2147220975
        NullShape = -2147220974
        CrossingPolygon = -2147220973

    End Enum

    Public ReadOnly Property Ymax() As Double Implements _IShape.Ymax
        Get

        End Get
    End Property

    Public ReadOnly Property Ymin() As Double Implements _IShape.Ymin
        Get

        End Get
    End Property

    Public ReadOnly Property Xmin() As Double Implements _IShape.Xmin
        Get

        End Get
    End Property

    Public ReadOnly Property Xmax() As Double Implements _IShape.Xmax
        Get

        End Get
    End Property


    Public ReadOnly Property Zmin() As Double Implements _IShape.Zmin
        Get

        End Get
    End Property

    Public ReadOnly Property Zmax() As Double Implements _IShape.Zmax
        Get

        End Get
    End Property


    Public ReadOnly Property IsNull() As Boolean Implements _IShape.IsNull
        Get

        End Get
    End Property

    Public WriteOnly Property MakeNull() As Boolean Implements _IShape.MakeNull
        Set(value As Boolean)

        End Set
    End Property


    Public Function ShapeType() As Integer Implements _IShape.ShapeType

    End Function

    Public Function Distance(ByRef aShape As Object) As Double Implements _IShape.Distance

    End Function

End Class
