' Holds one value row of a section: either a surface elevation sampled at an alignment vertex, or
' a pair of elevations taken from a model cell layer. Its typed properties mirror a row of the
' project's SectionSurfaceValuesDataTab. Load copies the row's columns into the properties and
' UpdateRow writes them back, so a property change reaches the row only after UpdateRow runs. The
' first constructor wraps an existing row. The other two create a row with NewRow, fill the
' properties, write them back and only then add the row to the table. Elevation fields use -999 as
' a no-value marker, which Thickness and the vertex constructor test for.
Imports System.Data.SqlClient
Imports Utilities
Partial Public Class SectionSurfaceValue
    Inherits PointObject
    Public _SectionId As Guid
    Public Property SectionId As Guid
        Get
            Return _SectionId
        End Get
        Set(value As Guid)
            _SectionId = value
        End Set
    End Property
    Public _ValueId As Guid
    Public Property ValueId As Guid
        Get
            Return _ValueId
        End Get
        Set(value As Guid)
            _ValueId = value
        End Set
    End Property
    Public _Station As Double
    Public Property Station As Double
        Get
            Return _Station
        End Get
        Set(value As Double)
            _Station = value
        End Set
    End Property
    Public _Distance1 As Double
    Public Property Distance1 As Double
        Get
            Return _Distance1
        End Get
        Set(value As Double)
            _Distance1 = value
        End Set
    End Property
    Public _Distance2 As Double
    Public Property Distance2 As Double
        Get
            Return _Distance2
        End Get
        Set(value As Double)
            _Distance2 = value
        End Set
    End Property
    Public _SurfaceId As Guid
    Public Property SurfaceId As Guid
        Get
            Return _SurfaceId
        End Get
        Set(value As Guid)
            _SurfaceId = value
        End Set
    End Property
    Public _CellId As Guid
    Public Property CellId As Guid
        Get
            Return _CellId
        End Get
        Set(value As Guid)
            _CellId = value
        End Set
    End Property
    Public _LayerId As Guid
    Public Property LayerId As Guid
        Get
            Return _LayerId
        End Get
        Set(value As Guid)
            _LayerId = value
        End Set
    End Property
    Public _VertexId As Guid
    Public Property VertexId As Guid
        Get
            Return _VertexId
        End Get
        Set(value As Guid)
            _VertexId = value
        End Set
    End Property
    Public _X As Double
    Public Property X As Double
        Get
            Return _X
        End Get
        Set(value As Double)
            _X = value
        End Set
    End Property
    Public _Y As Double
    Public Property Y As Double
        Get
            Return _Y
        End Get
        Set(value As Double)
            _Y = value
        End Set
    End Property
    Public _Z As Single
    Public Property Z As Single
        Get
            Return _Z
        End Get
        Set(value As Single)
            _Z = value
        End Set
    End Property
    Public _D As Single
    Public Property D As Single
        Get
            Return _D
        End Get
        Set(value As Single)
            _D = value
        End Set
    End Property
    Public _SurfaceId2 As Guid
    Public Property SurfaceId2 As Guid
        Get
            Return _SurfaceId2
        End Get
        Set(value As Guid)
            _SurfaceId2 = value
        End Set
    End Property
    Public _Z2 As Single
    Public Property Z2 As Single
        Get
            Return _Z2
        End Get
        Set(value As Single)
            _Z2 = value
        End Set
    End Property
    Public _D2 As Single
    Public Property D2 As Single
        Get
            Return _D2
        End Get
        Set(value As Single)
            _D2 = value
        End Set
    End Property
    Public _TP As Integer
    Public Property TP As Integer
        Get
            Return _TP
        End Get
        Set(value As Integer)
            _TP = value
        End Set
    End Property
    Public _Label As Boolean
    Public Property Label As Integer
        Get
            Return _Label
        End Get
        Set(value As Integer)
            _Label = value
        End Set
    End Property
    ''' <summary>
    ''' References to related objects. Only the constructors set them, and Load and UpdateRow never
    ''' read or write them.
    ''' </summary>
    Public Project As Project
    Public Section As Section
    Public Surface As Surface
    Public AlignmentVertex As AlignmentVertex
    ''' <summary>
    ''' Wraps a row that is already stored. Nothing is written back and the row is not added again,
    ''' so the properties simply reflect the stored columns.
    ''' </summary>
    Public Sub New(ByVal Section As Section,
                   ByVal DataRow As DataRow)
        Try
            Me.Section = Section
            ' Project is taken from the section, so Section must not be Nothing. Any exception
            ' here is shown in a message box and leaves the object partly filled.
            Project = Section.Project
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a value for a surface sampled at an alignment vertex. Station, X and Y come from the
    ''' vertex, ValueId is a fresh Guid, and the new row is added to the table before the
    ''' constructor returns.
    ''' </summary>
    Public Sub New(ByVal Section As Section,
                   ByVal Surface As Surface,
                   ByVal AlignmentVertex As AlignmentVertex,
                   ByVal Z As Single,
                   ByVal TP As Integer)
        Try
            Me.Section = Section
            Project = Section.Project
            Me.Surface = Surface
            Me.AlignmentVertex = AlignmentVertex
            DataRow = Project.PointDataSet.SectionSurfaceValuesDataTab.NewRow
            ' Loading the blank row first sets every property from its columns, so properties not
            ' assigned below, such as Distance1, Z2 or CellId, still get a value.
            Load(DataRow)
            SectionId = Me.Section.SectionId
            SurfaceId = Me.Surface.SurfaceId
            LayerId = Me.Surface.LayerId
            VertexId = Me.AlignmentVertex.VertexId
            ValueId = Guid.NewGuid
            Station = Me.AlignmentVertex.Station
            X = Me.AlignmentVertex.X
            Y = Me.AlignmentVertex.Y
            ' The sampled elevation is kept to two decimals, so 12.3456 becomes 12.35.
            Me.Z = Math.Round(Z, 2)
            ' A vertex elevation of -990 or below counts as missing, and D then gets the -999
            ' marker. Otherwise D is the vertex elevation minus the rounded surface elevation: a
            ' vertex at 15.00 and a Z of 12.35 give 2.65.
            If AlignmentVertex.Z > -990 Then
                D = Math.Round(AlignmentVertex.Z - Me.Z, 2)
            Else
                D = -999
            End If
            Me.TP = TP
            ' Properties are written into the row before it joins the table, so the table never
            ' holds the blank version of the row.
            UpdateRow()
            Project.PointDataSet.SectionSurfaceValuesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a value from a model cell layer at a given station and pair of distances. No vertex
    ''' is involved, so VertexId is Guid.Empty, and both elevation pairs (Z with D, Z2 with D2) come
    ''' from the layer.
    ''' </summary>
    Public Sub New(ByVal Section As Section,
                   ByVal ModelCellLayer As ModelCellLayer,
                   ByVal Station As Double,
                   ByVal Distance1 As Double,
                   ByVal Distance2 As Double)
        Try
            Me.Section = Section
            Project = Section.Project
            Surface = ModelCellLayer.Surface
            AlignmentVertex = Me.AlignmentVertex
            DataRow = Project.PointDataSet.SectionSurfaceValuesDataTab.NewRow
            Load(DataRow)
            SectionId = Me.Section.SectionId
            SurfaceId = ModelCellLayer.SurfaceId
            CellId = ModelCellLayer.CellId
            LayerId = ModelCellLayer.LayerId
            VertexId = Guid.Empty
            ValueId = Guid.NewGuid
            Me.Station = Station
            Me.Distance1 = Distance1
            Me.Distance2 = Distance2
            Z = ModelCellLayer.Z1
            D = ModelCellLayer.D1
            Z2 = ModelCellLayer.Z2
            D2 = ModelCellLayer.D2
            ' TP is fixed at 9 for values built from a cell layer, whereas the vertex constructor
            ' takes TP from its caller.
            TP = 9
            UpdateRow()
            Project.PointDataSet.SectionSurfaceValuesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads every column into its property, pairing each column in the nz call with Guid.Empty,
    ''' -999 or False. It is private, so only the constructors call it.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Try
            SectionId = nz(DataRow.Item("SectionId"), Guid.Empty)
            ValueId = nz(DataRow.Item("ValueId"), Guid.Empty)
            Station = nz(DataRow.Item("Station"), -999)
            Distance1 = nz(DataRow.Item("Distance1"), -999)
            Distance2 = nz(DataRow.Item("Distance2"), -999)
            SurfaceId = nz(DataRow.Item("SurfaceId"), Guid.Empty)
            CellId = nz(DataRow.Item("CellId"), Guid.Empty)
            LayerId = nz(DataRow.Item("LayerId"), Guid.Empty)
            VertexId = nz(DataRow.Item("VertexId"), Guid.Empty)
            X = nz(DataRow.Item("X"), -999)
            Y = nz(DataRow.Item("Y"), -999)
            Z = nz(DataRow.Item("Z"), -999)
            D = nz(DataRow.Item("D"), -999)
            SurfaceId2 = nz(DataRow.Item("SurfaceId2"), Guid.Empty)
            Z2 = nz(DataRow.Item("Z2"), -999)
            D2 = nz(DataRow.Item("D2"), -999)
            TP = nz(DataRow.Item("TP"), -999)
            Label = nz(DataRow.Item("Label"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every property back to its column of the current DataRow. Callers must run it after
    ''' changing properties, because the setters touch only the fields.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow.Item("SectionId") = nulv(SectionId, Guid.Empty)
            DataRow.Item("ValueId") = nulv(ValueId, Guid.Empty)
            DataRow.Item("Station") = nulv(Station, -999)
            DataRow.Item("Distance1") = nulv(Distance1, -999)
            DataRow.Item("Distance2") = nulv(Distance2, -999)
            DataRow.Item("SurfaceId") = nulv(SurfaceId, Guid.Empty)
            DataRow.Item("CellId") = nulv(CellId, Guid.Empty)
            DataRow.Item("LayerId") = nulv(LayerId, Guid.Empty)
            DataRow.Item("VertexId") = nulv(VertexId, Guid.Empty)
            DataRow.Item("X") = nulv(X, -999)
            DataRow.Item("Y") = nulv(Y, -999)
            DataRow.Item("Z") = nulv(Z, -999)
            DataRow.Item("D") = nulv(D, -999)
            DataRow.Item("SurfaceId2") = nulv(SurfaceId2, Guid.Empty)
            DataRow.Item("Z2") = nulv(Z2, -999)
            DataRow.Item("D2") = nulv(D2, -999)
            DataRow.Item("TP") = nulv(TP, -999)
            DataRow.Item("Label") = Label
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns Z minus Z2, or -999 when either elevation is below -998 and so holds the missing
    ''' marker. For example, Z 12.35 and Z2 10.00 give 2.35.
    ''' </summary>
    Public Function Thickness() As Single
        Try
            If (Z < -998) Then
                Return -999
            End If
            If (Z2 < -998) Then
                Return -999
            End If
            Return Z - Z2
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return -999
        End Try
    End Function
    ''' <summary>
    ''' Builds a predicate for List.Find and similar calls that matches values whose VertexId equals
    ''' the given id. Every value built from a cell layer carries Guid.Empty here.
    ''' </summary>
    Public Shared Function FindByVertexId(ByVal VertexId As Guid) As Predicate(Of SectionSurfaceValue)
        Return Function(SectionSurfaceValue2 As SectionSurfaceValue) VertexId = SectionSurfaceValue2.VertexId
    End Function
End Class
