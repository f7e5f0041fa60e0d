''' <summary>
''' Holds a 3-D point as an _IShape. X, Y and Z are plain stored coordinates, the 2-D extent getters
''' collapse to X and Y, and a null flag set through SetNull or MakeNull is reported by IsNull. The
''' constructor always starts that flag at False.
''' </summary>
<System.Runtime.InteropServices.ProgId("CPointZ_NET.CPointZ")> Public Class CPointZ
    Implements _IShape

    Dim Xcoord As Double, Ycoord As Double, Zcoord As Double

    Function ShapeType() As Integer Implements _IShape.ShapeType
        ' Type code 11 sets this class apart from the 2-D CPoint, which returns 1.
        ShapeType = 11
    End Function

    Public Property X() As Double
        Get
            X = Xcoord
        End Get
        Set(ByVal Value As Double)
            Xcoord = Value
        End Set
    End Property

    Public Property Y() As Double
        Get
            Y = Ycoord
        End Get
        Set(ByVal Value As Double)
            Ycoord = Value
        End Set
    End Property

    ''' <summary>
    ''' Z has no validation; any Double, including a negative one, is stored exactly as given.
    ''' </summary>
    Public Property Z() As Double
        Get
            Z = Zcoord
        End Get
        Set(ByVal Value As Double)
            Zcoord = Value
        End Set
    End Property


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
            ' Friend, so only code in the same assembly can set the flag this way; other callers
            ' go through the interface MakeNull, which writes the same field.
            NullShape = Value
        End Set
    End Property
    '
    Private ReadOnly Property IShape_Ymin() As Double Implements _IShape.Ymin
        Get
            ' Each 2-D extent getter returns the point's own coordinate, so min and max coincide
            ' and the box has zero width and height.
            IShape_Ymin = Ycoord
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
            IShape_Xmin = Xcoord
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
            IShape_Xmax = Xcoord
        End Get
    End Property
    '
    Private ReadOnly Property IShape_Ymax() As Double Implements _IShape.Ymax
        Get
            IShape_Ymax = Ycoord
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

    Private Function IShape_Distance(ByRef aShape As Object) As Double Implements _IShape.Distance

    End Function

    Private Sub Class_Initialize_Renamed()
        ' This runs on every construction, so a new point reports IsNull as False until SetNull or
        ' MakeNull changes it.
        NullShape = False
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

End Class
