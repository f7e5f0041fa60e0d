' Holds one surface value at a point and mirrors it to a row of
' Project.PointDataSet.SurfaceValuesDataTab. The value carries project X and Y, latitude and
' longitude, depth D, elevation Z, and links to a string and a point. Load copies row columns into
' the backing fields and UpdateRow copies them back, so after changing a property a caller must
' call UpdateRow before the row reflects it. Three constructors take a fresh row, fill it, stamp
' SurfaceId and a new ValueId, and only then add it to the table. The shared Find functions return
' predicates for searching lists by point id or by near-equal X and Y.
Partial Public Class SurfaceValue
    Inherits PointObject

    Public _SurfaceId As Guid
    Public _ValueId As Guid
    Public _X As Double  'X project coordinates
    Public _Y As Double  'Y project coordinates
    Public _lat As Double  'X latitude coordinates
    Public _lon As Double  'Y longitude coordinates
    Public _D As Double  'Depth along drillhole at X, Y
    Public _Z As Double  'Elevation above vertical datum at X, Y
    Public _StringId As Guid
    Public _PointType As String
    Public _PointId As Guid
    Public _PointNo As String

    Public Project As Project
    Public Surface As Surface

    Public Property SurfaceId As Guid
        Get
            Return _SurfaceId
        End Get
        Set(value As Guid)
            _SurfaceId = value
        End Set
    End Property

    Public Property ValueId As Guid
        Get
            Return _ValueId
        End Get
        Set(value As Guid)
            _ValueId = value
        End Set
    End Property
    Public Property X As Double
        Get
            X = _X
        End Get
        Set(value As Double)
            _X = value
        End Set
    End Property
    Public Property Y As Double
        Get
            Y = _Y
        End Get
        Set(value As Double)
            _Y = value
        End Set
    End Property
    Public Property lat As Double
        Get
            lat = _lat
        End Get
        Set(value As Double)
            _lat = value
        End Set
    End Property
    Public Property lon As Double
        Get
            lon = _lon
        End Get
        Set(value As Double)
            _lon = value
        End Set
    End Property
    ''' <summary>
    ''' The backing field is Double but this property is Single, so a value set or read here is
    ''' converted to Single and keeps about seven significant digits; 1234.56789 comes back as about
    ''' 1234.5679.
    ''' </summary>
    Public Property D As Single
        Get
            D = _D
        End Get
        Set(value As Single)
            _D = value
        End Set
    End Property
    ''' <summary>
    ''' The same Single conversion as D applies to elevation.
    ''' </summary>
    Public Property Z As Single
        Get
            Z = _Z
        End Get
        Set(value As Single)
            _Z = value
        End Set
    End Property

    Public Property StringId As Guid
        Get
            StringId = _StringId
        End Get
        Set(value As Guid)
            _StringId = value
        End Set
    End Property
    Public Property PointType As String
        Get
            PointType = _PointType
        End Get
        Set(value As String)
            _PointType = value
        End Set
    End Property

    Public Property PointId As Guid
        Get
            PointId = _PointId
        End Get
        Set(value As Guid)
            _PointId = value
        End Set
    End Property
    Public Property PointNo As String
        Get
            PointNo = _PointNo
        End Get
        Set(value As String)
            _PointNo = value
        End Set
    End Property
    Public R As Double
    Public Octet As Integer

#Region "Surface Value Constructor"
    Sub New()
    End Sub

    ''' <summary>
    ''' Wraps an existing table row: the row is stored and Load fills the fields from it, and
    ''' nothing is written back or added to the table.
    ''' </summary>
    Sub New(ByVal Surface As Surface, ByVal DataRow As DataRow)
        Try
            Me.Surface = Surface
            ' A Nothing Surface throws here, and the Catch only shows a message box, so the
            ' constructor still returns an object with Project, DataRow and the fields left unset.
            Project = Surface.Project
            Me.DataRow = DataRow
            Me.Load(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a blank value: the row comes from the project's table, Load pulls the new row's
    ''' initial contents into the fields, then SurfaceId and a fresh ValueId are set.
    ''' </summary>
    Sub New(ByVal Surface As Surface)
        Try
            Me.Surface = Surface
            Project = Surface.Project
            DataRow = Project.PointDataSet.SurfaceValuesDataTab.NewRow
            Load(DataRow)
            Me.SurfaceId = Surface.SurfaceId
            Me.ValueId = System.Guid.NewGuid
            ' UpdateRow runs before Rows.Add so the row joins the table already carrying SurfaceId
            ' and ValueId.
            UpdateRow()
            Project.PointDataSet.SurfaceValuesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Works as the Surface-only overload, but X and Y are set before UpdateRow so they reach the
    ''' row, while D and Z keep what Load read.
    ''' </summary>
    Sub New(ByVal Surface As Surface, ByVal x As Double, ByVal y As Double)
        Try
            Me.Surface = Surface
            Project = Surface.Project
            DataRow = Project.PointDataSet.SurfaceValuesDataTab.NewRow
            Me.Load(DataRow)
            Me.SurfaceId = Surface.SurfaceId
            Me.ValueId = System.Guid.NewGuid
            Me.X = x
            Me.Y = y
            Me.UpdateRow()
            Project.PointDataSet.SurfaceValuesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the fields only: this overload creates no DataRow and adds nothing to
    ''' SurfaceValuesDataTab, and D stays at the field default of 0.
    ''' </summary>
    Sub New(ByVal Surface As Surface, ByVal x As Double, ByVal y As Double, ByVal z As Double)
        Try
            Me.Surface = Surface
            Project = Surface.Project
            Me.SurfaceId = Surface.SurfaceId
            Me.ValueId = System.Guid.NewGuid
            Me.X = x
            Me.Y = y
            Me.Z = z
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Sub New(ByVal Surface As Surface, ByVal x As Double, ByVal y As Double, ByVal d As Double, ByVal z As Double)
        Try
            Me.Surface = Surface
            Project = Surface.Project
            DataRow = Project.PointDataSet.SurfaceValuesDataTab.NewRow
            Me.Load(DataRow)
            Me.SurfaceId = Surface.SurfaceId
            Me.ValueId = System.Guid.NewGuid
            Me.X = x
            Me.Y = y
            Me.D = d
            Me.Z = z
            Me.UpdateRow()
            Project.PointDataSet.SurfaceValuesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Each column goes through Utilities.Strings.nz with a fallback of its type: Guid.Empty for
    ''' ids, an empty string for text, and a negative number for X, Y, D and Z. A missing column
    ''' name throws, and the Catch leaves the later fields unread.
    ''' </summary>
    Sub Load(ByVal DataRow As DataRow)
        Try
            Me.SurfaceId = Utilities.Strings.nz(DataRow("SurfaceId"), System.Guid.Empty)
            Me.ValueId = Utilities.Strings.nz(DataRow("ValueId"), System.Guid.Empty)
            Me.X = Utilities.Strings.nz(DataRow("X"), -999)
            Me.Y = Utilities.Strings.nz(DataRow("Y"), -999)
            Me.D = Utilities.Strings.nz(DataRow("D"), -99999)
            Me.Z = Utilities.Strings.nz(DataRow("Z"), -99998)
            Me.StringId = Utilities.Strings.nz(DataRow("StringId"), System.Guid.Empty)
            Me.PointType = Utilities.Strings.nz(DataRow("PointType"), "")
            Me.PointId = Utilities.Strings.nz(DataRow("PointId"), System.Guid.Empty)
            Me.PointNo = Utilities.Strings.nz(DataRow("PointNo"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the same ten columns Load reads and requires DataRow to be assigned, which the x, y,
    ''' z constructor does not do.
    ''' </summary>
    Sub UpdateRow()
        Try
            DataRow("SurfaceId") = Utilities.Strings.nulv(Me.SurfaceId, System.Guid.Empty)
            DataRow("ValueId") = Utilities.Strings.nulv(Me.ValueId, System.Guid.Empty)
            DataRow("X") = Utilities.Strings.nulv(Me.X, -999)
            DataRow("Y") = Utilities.Strings.nulv(Me.Y, -999)
            DataRow("D") = Utilities.Strings.nulv(Me.D, -99999)
            DataRow("Z") = Utilities.Strings.nulv(Me.Z, -99999)
            DataRow("StringId") = Utilities.Strings.nulv(Me.StringId, System.Guid.Empty)
            DataRow("PointType") = Utilities.Strings.nulv(Me.PointType, "")
            DataRow("PointId") = Utilities.Strings.nulv(Me.PointId, System.Guid.Empty)
            DataRow("PointNo") = Utilities.Strings.nulv(Me.PointNo, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' DataRow.Delete marks a row already in the table as Deleted until changes are accepted, and
    ''' removes a row still in the Added state; the fields are untouched.
    ''' </summary>
    Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns a closure over PointId for use with List(Of SurfaceValue).Find or FindAll, and the
    ''' Guid comparison is exact.
    ''' </summary>
    Public Shared Function FindByPointId(ByVal PointId As Guid) As Predicate(Of SurfaceValue)
        Return Function(SurfaceValue2) SurfaceValue2.PointId = PointId
    End Function

    ''' <summary>
    ''' Matches within a square window, not a circle, because each axis must differ by less than
    ''' 0.015 on its own. For a target (100, 200), a value at (100.01, 200.014) matches, one at
    ''' (100.02, 200) does not, and a difference of exactly 0.015 fails the strict test.
    ''' </summary>
    Public Shared Function FindByXY(ByVal X As Double, ByVal Y As Double) As Predicate(Of SurfaceValue)
        Return Function(SurfaceValue2) Math.Abs(SurfaceValue2.X - X) < 0.015 AndAlso Math.Abs(SurfaceValue2.Y - Y) < 0.015
    End Function
End Class
