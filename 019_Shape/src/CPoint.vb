''' <summary>
''' Represents a 2-D point as a shape that reports itself through _IShape. Its bounding box
''' collapses to its own X and Y, it carries a null flag, and it can measure its distance to another
''' shape. X and Y write straight into Xcoord and Ycoord, and the interface extent getters return
''' those fields unchanged. The null flag starts False in the constructor and can be changed through
''' SetNull or MakeNull. Distance refuses to run when either shape has the flag set; otherwise it
''' dispatches on the runtime type name of the other shape.
''' </summary>
<System.Runtime.InteropServices.ProgId("CPoint_NET.CPoint")> Public Class CPoint
    Implements _IShape

    Dim Xcoord As Double, Ycoord As Double

    ''' <summary>
    ''' Fixed type code; CPointZ returns 11, CPolygon 5 and CPolygonZ 15, so each of the four shape
    ''' classes reports a different number.
    ''' </summary>
    Function ShapeType() As Integer Implements _IShape.ShapeType
        ShapeType = 1
    End Function

    Public Property X() As Double
        Get
            X = Xcoord
        End Get
        Set(ByVal Value As Double)
            On Error GoTo Err_X
            Xcoord = Value
Exit_X:
            Exit Property
Err_X:
            Resume Exit_X
        End Set
    End Property

    Public Property Y() As Double
        Get
            Y = Ycoord
        End Get
        Set(ByVal Value As Double)
            On Error GoTo Err_Y
            Ycoord = Value
Exit_Y:
            Exit Property
Err_Y:
            Resume Exit_Y
        End Set
    End Property

    ''' <summary>
    ''' SetNull and the interface MakeNull both write this flag, and IShape_IsNull reads it back;
    ''' Distance checks it on both shapes before measuring.
    ''' </summary>
    Dim NullShape As Boolean 'To ensure that this Shape was "made" by
    'the Append command or the Update command. This value (False) should
    'be saved as part of a private variable that will be converted to a
    'public Null property in the concrete classes when using implements

    Friend WriteOnly Property SetNull() As Boolean
        Set(ByVal Value As Boolean)
            NullShape = Value
        End Set
    End Property

    ''' <summary>
    ''' A point's extent is degenerate: Ymin and Ymax both return Ycoord, and Xmin and Xmax both
    ''' return Xcoord.
    ''' </summary>
    Private ReadOnly Property IShape_Ymin() As Double Implements _IShape.Ymin
        Get
            IShape_Ymin = Ycoord
        End Get
    End Property

    Private ReadOnly Property IShape_IsNull() As Boolean Implements _IShape.IsNull
        Get
            IShape_IsNull = NullShape
        End Get
    End Property

    Private ReadOnly Property IShape_Xmin() As Double Implements _IShape.Xmin
        Get
            IShape_Xmin = Xcoord
        End Get
    End Property

    Private WriteOnly Property IShape_MakeNull() As Boolean Implements _IShape.MakeNull
        Set(ByVal Value As Boolean)
            NullShape = Value
        End Set
    End Property

    Private ReadOnly Property IShape_Xmax() As Double Implements _IShape.Xmax
        Get
            IShape_Xmax = Xcoord
        End Get
    End Property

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
        On Error GoTo Err_IShape_Distance
        Dim ThisShape As _IShape
        ' This assignment needs aShape to implement _IShape; any other object fails here, and the
        ' handler below re-raises that error to the caller.
        ThisShape = aShape
        'Distance functions are only defined between two
        'points, or between a point and a polygon's boundary
        If ThisShape.IsNull Or NullShape Then
            Err.Raise(vbObjectError + 530, "CPoint::IShape_Distance", _
            "Cannot compute distance to a null shape")
        End If
        ' Only the three names listed are handled; any other type falls through, and the function
        ' returns the Double default, 0.
        Select Case TypeName(aShape)
            Case "CPoint"
                Dim pPoint As CPoint
                pPoint = aShape
                IShape_Distance = DistanceToPoint(pPoint)
                aShape = pPoint
            Case "CPolyLine"
                Dim pPolyLine As CPolyLine
                pPolyLine = aShape
                IShape_Distance = DistanceToPolyLine(pPolyLine)
                aShape = pPolyLine
            Case "CPolygon"
                Dim pPolygon As CPolygon
                pPolygon = aShape
                IShape_Distance = DistanceToPolygon(pPolygon)
                aShape = pPolygon
        End Select
Exit_IShape_Distance:
        Exit Function
Err_IShape_Distance:
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume Exit_IShape_Distance
    End Function

    Private Function DistanceToPoint(ByRef aPoint As CPoint) As Double
        'distance between two points is (dx^2+dy^2)1/2

        On Error GoTo Err_DistanceToPoint

        ' Equal coordinates short-circuit to exactly 0; otherwise the Euclidean formula runs, e.g.
        ' (0,0) to (3,4) gives Sqrt(9 + 16) = 5.
        If Xcoord = aPoint.X And Ycoord = aPoint.Y Then
            DistanceToPoint = 0
        Else
            DistanceToPoint = Math.Sqrt((Xcoord - aPoint.X) ^ 2 + (Ycoord - aPoint.Y) ^ 2)
        End If

Exit_DistanceToPoint:
        Exit Function

Err_DistanceToPoint:
        ' Source is overwritten before re-raising, so the caller sees this method's name together
        ' with the original error number and description.
        Err.Source = "CPoint::DistanceToPoint"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume Exit_DistanceToPoint
    End Function

    Private Function DistanceToPolyLine(ByRef aPolyLine As CPolyLine) As Double
        Call MsgBox("Obsolete sub landaVex.CpartZ.DistanceToPolyLine")

    End Function

    Private Function DistanceToPolygon(ByRef aPolygon As CPolygon) As Double
        Call MsgBox("Obsolete sub landaVex.CpartZ.DistanceToPolygon")

    End Function

    Private Sub Class_Initialize_Renamed()
        NullShape = False
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

End Class
