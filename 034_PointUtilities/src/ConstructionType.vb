' Wraps one ADO.NET DataRow that describes a construction type, copying its columns into typed
' properties on construction and writing them back on request. A constructor stores the row and
' calls Load. Load reads each column, filling nulls with a fallback through nz. UpdateRow sends
' the property values back into the same row through nulv. Most measurement and appearance values
' come as a flag property paired with a value property, and the shared Find functions return
' predicates for searching lists of these objects. The GeometryType enum gives the stored geometry
' id its names.
Imports Utilities
Public Class ConstructionType
    Inherits PointObject
    ''' <summary>
    ''' Returns a closure over the requested id for use with List(Of ConstructionType).Find or
    ''' FindAll; each call tests one candidate's ConstructionTypeId for equality.
    ''' </summary>
    Public Shared Function FindByConstructionTypeId(ByVal ConstructionTypeId As Integer) As Predicate(Of ConstructionType)
        Return Function(ConstructionType2 As ConstructionType) ConstructionTypeId = ConstructionType2.ConstructionTypeId
    End Function

    ''' <summary>
    ''' Same pattern as the id search but compares the name text with VB's "=" operator, so case
    ''' handling follows the file's Option Compare setting and a Nothing name matches an empty
    ''' string.
    ''' </summary>
    Public Shared Function FindByConstructionType(ByVal ConstructionType As String) As Predicate(Of ConstructionType)
        Return Function(ConstructionType2 As ConstructionType) ConstructionType = ConstructionType2.ConstructionType
    End Function

#Region "Class Member Variables"
    ''' <summary>
    ''' The fields are Public, so callers can bypass the properties below; the properties only get
    ''' and set these fields with no checks. Each "b" flag sits beside the value it accompanies,
    ''' such as _bHeight1 with _Height1.
    ''' </summary>
    Public _ConstructionTypeId As Integer
    Public _ConstructionType As String
    Public _ConstructionGroup As String
    Public _Description As String
    Public _GeometryTypeId As GeometryType
    Public _ClampToGround As Boolean
    Public _bSurface1 As Boolean
    Public _Surface1 As String
    Public _bSurface2 As Boolean
    Public _Surface2 As String
    Public _bHeight1 As Boolean
    Public _Height1 As Double
    Public _bHeight2 As Boolean
    Public _Height2 As Double
    Public _bWidth As Boolean
    Public _Width As Double
    Public _bDepth As Boolean
    Public _Depth As Double
    Public _bDiameter As Boolean
    Public _Diameter As Double
    Public _bAngle1 As Boolean
    Public _Angle1 As Single
    Public _bAngle2 As Boolean
    Public _Angle2 As Single
    Public _bColor1 As Boolean
    Public _Color1 As System.Drawing.Color
    Public _bColor2 As Boolean
    Public _Color2 As System.Drawing.Color
    Public _Clip As Boolean
    ''' <summary>
    ''' Set only by the two-argument constructor; an object built from a row alone keeps this as
    ''' Nothing.
    ''' </summary>
    Public PointDataSet As PointDataSet
#End Region

#Region "Class Properties"
    Public Property ConstructionTypeId() As Integer
        Get
            Return Me._ConstructionTypeId
        End Get
        Set(ByVal Value As Integer)
            Me._ConstructionTypeId = Value
        End Set
    End Property
    Public Property ConstructionType() As String
        Get
            Return Me._ConstructionType
        End Get
        Set(ByVal Value As String)
            Me._ConstructionType = Value
        End Set
    End Property
    Public Property ConstructionGroup() As String
        Get
            Return Me._ConstructionGroup
        End Get
        Set(ByVal Value As String)
            Me._ConstructionGroup = Value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property GeometryTypeId() As GeometryType
        Get
            Return Me._GeometryTypeId
        End Get
        Set(ByVal Value As GeometryType)
            Me._GeometryTypeId = Value
        End Set
    End Property
    Public Property ClampToGround() As Boolean
        Get
            Return Me._ClampToGround
        End Get
        Set(ByVal Value As Boolean)
            Me._ClampToGround = Value
        End Set
    End Property
    Public Property bSurface1() As Boolean
        Get
            Return Me._bSurface1
        End Get
        Set(ByVal Value As Boolean)
            Me._bSurface1 = Value
        End Set
    End Property
    Public Property Surface1() As String
        Get
            Return Me._Surface1
        End Get
        Set(ByVal Value As String)
            Me._Surface1 = Value
        End Set
    End Property
    Public Property bSurface2() As Boolean
        Get
            Return Me._bSurface2
        End Get
        Set(ByVal Value As Boolean)
            Me._bSurface2 = Value
        End Set
    End Property
    Public Property Surface2() As String
        Get
            Return Me._Surface2
        End Get
        Set(ByVal Value As String)
            Me._Surface2 = Value
        End Set
    End Property
    Public Property bHeight1() As Boolean
        Get
            Return Me._bHeight1
        End Get
        Set(ByVal Value As Boolean)
            Me._bHeight1 = Value
        End Set
    End Property
    Public Property Height1() As Double
        Get
            Return Me._Height1
        End Get
        Set(ByVal Value As Double)
            Me._Height1 = Value
        End Set
    End Property
    Public Property bHeight2() As Boolean
        Get
            Return Me._bHeight2
        End Get
        Set(ByVal Value As Boolean)
            Me._bHeight2 = Value
        End Set
    End Property
    Public Property Height2() As Double
        Get
            Return Me._Height2
        End Get
        Set(ByVal Value As Double)
            Me._Height2 = Value
        End Set
    End Property
    Public Property bWidth() As Boolean
        Get
            Return Me._bWidth
        End Get
        Set(ByVal Value As Boolean)
            Me._bWidth = Value
        End Set
    End Property
    Public Property Width() As Double
        Get
            Return Me._Width
        End Get
        Set(ByVal Value As Double)
            Me._Width = Value
        End Set
    End Property
    Public Property bDepth() As Boolean
        Get
            Return Me._bDepth
        End Get
        Set(ByVal Value As Boolean)
            Me._bDepth = Value
        End Set
    End Property
    Public Property Depth() As Double
        Get
            Return Me._Depth
        End Get
        Set(ByVal Value As Double)
            Me._Depth = Value
        End Set
    End Property
    Public Property bDiameter() As Boolean
        Get
            Return Me._bDiameter
        End Get
        Set(ByVal Value As Boolean)
            Me._bDiameter = Value
        End Set
    End Property
    Public Property Diameter() As Double
        Get
            Return Me._Diameter
        End Get
        Set(ByVal Value As Double)
            Me._Diameter = Value
        End Set
    End Property
    Public Property bAngle1() As Boolean
        Get
            Return Me._bAngle1
        End Get
        Set(ByVal Value As Boolean)
            Me._bAngle1 = Value
        End Set
    End Property
    Public Property Angle1() As Single
        Get
            Return Me._Angle1
        End Get
        Set(ByVal Value As Single)
            Me._Angle1 = Value
        End Set
    End Property
    Public Property bAngle2() As Boolean
        Get
            Return Me._bAngle2
        End Get
        Set(ByVal Value As Boolean)
            Me._bAngle2 = Value
        End Set
    End Property
    Public Property Angle2() As Single
        Get
            Return Me._Angle2
        End Get
        Set(ByVal Value As Single)
            Me._Angle2 = Value
        End Set
    End Property
    Public Property bColor1() As Boolean
        Get
            Return Me._bColor1
        End Get
        Set(ByVal Value As Boolean)
            Me._bColor1 = Value
        End Set
    End Property
    Public Property Color1() As System.Drawing.Color
        Get
            Return Me._Color1
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Me._Color1 = Value
        End Set
    End Property
    Public Property bColor2() As Boolean
        Get
            Return Me._bColor2
        End Get
        Set(ByVal Value As Boolean)
            Me._bColor2 = Value
        End Set
    End Property
    Public Property Color2() As System.Drawing.Color
        Get
            Return Me._Color2
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Me._Color2 = Value
        End Set
    End Property
    Public Property Clip() As Boolean
        Get
            Return Me._Clip
        End Get
        Set(ByVal Value As Boolean)
            Me._Clip = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Stores the row before loading so that UpdateRow later writes back into this same row; any
    ''' exception is shown in a message box and swallowed, leaving a partly filled object.
    ''' </summary>
    Public Sub New(ByVal DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            Me.Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same as the row-only constructor, but also keeps the owning PointDataSet.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet, ByVal DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Me.Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the columns in order inside one Try; if a column is missing or its value will not
    ''' convert, the properties after it keep their defaults and only a message box reports the
    ''' problem.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim ErrorString As String = ""

        Try
            ' Numeric columns fall back to -999, text columns to "", and flag columns to False.
            Me.ConstructionTypeId = nz(DataRow("ConstructionTypeId"), -999)
            Me.ConstructionType = nz(DataRow("ConstructionType"), "")
            Me.ConstructionGroup = nz(DataRow("ConstructionGroup"), "")
            Me.Description = nz(DataRow("Description"), "")
            ' The -999 fallback is converted to the enum even though it matches no GeometryType
            ' member.
            Me.GeometryTypeId = nz(DataRow("GeometryTypeId"), -999)
            Me.ClampToGround = nz(DataRow("ClampToGround"), False)
            Me.bSurface1 = nz(DataRow("bSurface1"), False)
            Me.Surface1 = nz(DataRow("Surface1"), "")
            Me.bSurface2 = nz(DataRow("bSurface2"), False)
            Me.Surface2 = nz(DataRow("Surface2"), "")
            Me.bHeight1 = nz(DataRow("bHeight1"), False)
            Me.Height1 = nz(DataRow("Height1"), -999)
            Me.bHeight2 = nz(DataRow("bHeight2"), False)
            Me.Height2 = nz(DataRow("Height2"), -999)
            Me.bWidth = nz(DataRow("bWidth"), False)
            Me.Width = nz(DataRow("Width"), -999)
            Me.bDepth = nz(DataRow("bDepth"), False)
            Me.Depth = nz(DataRow("Depth"), -999)
            Me.bDiameter = nz(DataRow("bDiameter"), False)
            Me.Diameter = nz(DataRow("Diameter"), -999)
            Me.bAngle1 = nz(DataRow("bAngle1"), False)
            Me.Angle1 = nz(DataRow("Angle1"), -999)
            Me.bAngle2 = nz(DataRow("bAngle2"), False)
            Me.Angle2 = nz(DataRow("Angle2"), -999)
            Me.bColor1 = nz(DataRow("bColor1"), False)
            ' Colour columns are checked with IsDBNull rather than nz: null gives Color.Empty,
            ' otherwise the stored integer is read as packed ARGB, e.g. -16777216 (0xFF000000)
            ' becomes opaque black.
            If IsDBNull(DataRow("Color1")) Then : Me.Color1 = System.Drawing.Color.Empty : Else : Me.Color1 = Drawing.Color.FromArgb(CInt(DataRow("Color1"))) : End If
            Me.bColor2 = nz(DataRow("bColor2"), False)
            If IsDBNull(DataRow("Color2")) Then : Me.Color2 = System.Drawing.Color.Empty : Else : Me.Color2 = Drawing.Color.FromArgb(CInt(DataRow("Color2"))) : End If
            Me.Clip = nz(DataRow("Clip"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The reverse of Load, writing every property into the row held in Me.DataRow; that row must
    ''' already have been set by a constructor. Errors are reported with a message box and not
    ''' rethrown.
    ''' </summary>
    Public Sub UpdateRow()
        Dim ErrorString As String = ""

        Try
            Me.DataRow("ConstructionTypeId") = nulv(Me.ConstructionTypeId, -999)
            Me.DataRow("ConstructionType") = nulv(Me.ConstructionType, "")
            Me.DataRow("ConstructionGroup") = nulv(Me.ConstructionGroup, "")
            Me.DataRow("Description") = nulv(Me.Description, "")
            ' When writing, the geometry fallback is 2 (Line), not the -999 that Load uses.
            Me.DataRow("GeometryTypeId") = nulv(Me.GeometryTypeId, 2)
            ' Boolean properties are written directly without nulv, so these columns always
            ' receive True or False.
            Me.DataRow("ClampToGround") = Me.ClampToGround
            Me.DataRow("bSurface1") = Me.bSurface1
            Me.DataRow("Surface1") = nulv(Me.Surface1, "")
            Me.DataRow("bSurface2") = Me.bSurface2
            Me.DataRow("Surface2") = nulv(Me.Surface2, "")
            Me.DataRow("bHeight1") = Me.bHeight1
            Me.DataRow("Height1") = nulv(Me.Height1, -999)
            Me.DataRow("bHeight2") = Me.bHeight2
            Me.DataRow("Height2") = nulv(Me.Height2, -999)
            Me.DataRow("bWidth") = Me.bWidth
            Me.DataRow("Width") = nulv(Me.Width, -999)
            Me.DataRow("bDepth") = Me.bDepth
            Me.DataRow("Depth") = nulv(Me.Depth, -999)
            Me.DataRow("bDiameter") = Me.bDiameter
            Me.DataRow("Diameter") = nulv(Me.Diameter, -999)
            Me.DataRow("bAngle1") = Me.bAngle1
            Me.DataRow("Angle1") = nulv(Me.Angle1, -999)
            Me.DataRow("bAngle2") = Me.bAngle2
            Me.DataRow("Angle2") = nulv(Me.Angle2, -999)
            Me.DataRow("bColor1") = Me.bColor1
            ' ToArgb packs the colour back into the same signed integer form that FromArgb reads
            ' in Load; Color.Empty packs to 0.
            Me.DataRow("Color1") = nulv(Me.Color1.ToArgb, -999)
            Me.DataRow("bColor2") = Me.bColor2
            Me.DataRow("Color2") = nulv(Me.Color2.ToArgb, -999)
            Me.DataRow("Clip") = Me.Clip
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The integer values match the numbers stored in the GeometryTypeId column, from 1 for Point
    ''' through 5 for Polygon.
    ''' </summary>
    Public Enum GeometryType
        Point = 1
        Line = 2
        Polyline = 3
        Quadrant = 4
        Polygon = 5
    End Enum
End Class
