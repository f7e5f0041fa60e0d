' Wraps one row of the project's alignments table as an Alignment object. Load copies every column
' into a property and UpdateRow writes the properties back, so a property change reaches the table
' only after UpdateRow or Save. Child rows are wrapped into the AlignmentVertices and
' AlignmentEvents lists. The geometry methods work on those vertices: they recompute stations,
' interpolate coordinates and levels, densify, offset, reverse and project project points onto the
' line. The value -999 marks a missing number throughout, and Option Compare Text makes every
' string = comparison here case-insensitive.
Option Compare Text

Imports Utilities.Strings
Imports Utilities.Lines

''' <summary>
''' DataRow is used throughout but not declared in this class, so it comes from PointObject. Every
''' method that touches the table assumes a constructor has already set it.
''' </summary>
Public Class Alignment
    Inherits PointObject
    ''' <summary>
    ''' Filled only by the constructor that loads by AlignmentId, which copies it from
    ''' Project.ConnectData; the other constructors leave it Nothing.
    ''' </summary>
    Public ConnectData As String
    ''' <summary>
    ''' Each property below is a plain pass-through to a public backing field, so writing either
    ''' form has the same effect. Neither form touches DataRow until UpdateRow runs.
    ''' </summary>
    Public _ProjectId As Guid
    Public Property ProjectId() As Guid
        Get
            Return _ProjectId
        End Get
        Set(ByVal value As Guid)
            _ProjectId = value
        End Set
    End Property
    Public _AlignmentId As Guid
    Public Property AlignmentId() As Guid
        Get
            Return _AlignmentId
        End Get
        Set(ByVal value As Guid)
            _AlignmentId = value
        End Set
    End Property
    Public _Alignment As String
    Public Property Alignment() As String
        Get
            Return _Alignment
        End Get
        Set(ByVal value As String)
            _Alignment = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the id of the alignment whose stations this one was matched to by
    ''' UpdateToMasterStations. The point-based constructors set it to Guid.Empty.
    ''' </summary>
    Public _sAlignmentId As Guid
    Public Property sAlignmentId() As Guid
        Get
            Return _sAlignmentId
        End Get
        Set(ByVal value As Guid)
            _sAlignmentId = value
        End Set
    End Property
    Public _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
    ''' <summary>
    ''' DescriptionZ to DescriptionZ3 map one-to-one to columns of the same name, and CopyOffset
    ''' carries them to the offset copy together with Description.
    ''' </summary>
    Public _DescriptionZ As String
    Public Property DescriptionZ() As String
        Get
            Return _DescriptionZ
        End Get
        Set(ByVal value As String)
            _DescriptionZ = value
        End Set
    End Property
    Public _DescriptionZ1 As String
    Public Property DescriptionZ1() As String
        Get
            Return _DescriptionZ1
        End Get
        Set(ByVal value As String)
            _DescriptionZ1 = value
        End Set
    End Property
    Public _DescriptionZ2 As String
    Public Property DescriptionZ2() As String
        Get
            Return _DescriptionZ2
        End Get
        Set(ByVal value As String)
            _DescriptionZ2 = value
        End Set
    End Property
    Public _DescriptionZ3 As String
    Public Property DescriptionZ3() As String
        Get
            Return _DescriptionZ3
        End Get
        Set(ByVal value As String)
            _DescriptionZ3 = value
        End Set
    End Property
    Public _Label1 As String
    Public Property Label1() As String
        Get
            Return _Label1
        End Get
        Set(ByVal value As String)
            _Label1 = value
        End Set
    End Property
    Public _Label2 As String
    Public Property Label2() As String
        Get
            Return _Label2
        End Get
        Set(ByVal value As String)
            _Label2 = value
        End Set
    End Property
    Public _AlignmentType As String
    Public Property AlignmentType() As String
        Get
            Return _AlignmentType
        End Get
        Set(ByVal value As String)
            _AlignmentType = value
        End Set
    End Property
    ''' <summary>
    ''' Read from the row with -999 when null. The constructor that generates a name copies
    ''' Project.Projection1 here, and CopyOffset copies this value to the new alignment.
    ''' </summary>
    Public _Projection As Long
    Public Property Projection() As Long
        Get
            Return _Projection
        End Get
        Set(ByVal value As Long)
            _Projection = value
        End Set
    End Property
    ''' <summary>
    ''' Station1 and Station2 bound the alignment. Length returns Station2 - Station1,
    ''' UpdateStations and UpdateStationsAtStartAndEnd reset both from the first and last vertex in
    ''' list order, and Reverse mirrors vertex stations about Station2.
    ''' </summary>
    Public _Station1 As Double
    Public Property Station1() As Double
        Get
            Return _Station1
        End Get
        Set(ByVal value As Double)
            _Station1 = value
        End Set
    End Property
    Public _Station2 As Double
    Public Property Station2() As Double
        Get
            Return _Station2
        End Get
        Set(ByVal value As Double)
            _Station2 = value
        End Set
    End Property
    ''' <summary>
    ''' Apart from Load and UpdateRow, nothing in this class uses CrossAt or the Offset property;
    ''' method parameters and locals named Offset are separate variables.
    ''' </summary>
    Public _CrossAt As Double
    Public Property CrossAt() As Double
        Get
            Return _CrossAt
        End Get
        Set(ByVal value As Double)
            _CrossAt = value
        End Set
    End Property
    Public _Offset As Double
    Public Property Offset() As Double
        Get
            Return _Offset
        End Get
        Set(ByVal value As Double)
            _Offset = value
        End Set
    End Property
    Public _LinkId As Long
    Public Property LinkId() As Long
        Get
            Return _LinkId
        End Get
        Set(ByVal value As Long)
            _LinkId = value
        End Set
    End Property
    ''' <summary>
    ''' Holds LINESTRING text built by UpdateWKT from the vertices. Load rebuilds it when the stored
    ''' value is empty.
    ''' </summary>
    Public _WKT As String
    Public Property WKT() As String
        Get
            Return _WKT
        End Get
        Set(ByVal value As String)
            _WKT = value
        End Set
    End Property
    ''' <summary>
    ''' UpdateRow writes this to the row directly with no null substitute; Load reads a null as
    ''' False.
    ''' </summary>
    Public _Active As Boolean
    Public Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            _Active = value
        End Set
    End Property
    Public _DataSourceId As Guid
    Public Property DataSourceId() As Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal value As Guid)
            _DataSourceId = value
        End Set
    End Property
    ''' <summary>
    ''' The owning project supplies PointDataSet for table access, Alignments for the
    ''' name-uniqueness check and Points for the point-update methods.
    ''' </summary>
    Public Project As Project
    ''' <summary>
    ''' Vertices are kept in load or insertion order. Several methods sort by Station with LINQ, but
    ''' these rely on the list order as it stands: GetXYZ without offset, GetCellCrossings,
    ''' UpdateCoordinates, UpdateXYCoordinates, UpdateStationsAtStartAndEnd and the Station2 default
    ''' in Reverse.
    ''' </summary>
    Public AlignmentVertices As New List(Of AlignmentVertex)
    ''' <summary>
    ''' Events are read from child rows in Load, and Reverse is the only method here that changes
    ''' existing ones.
    ''' </summary>
    Public AlignmentEvents As New List(Of AlignmentEvent)

    ''' <summary>
    ''' Wraps an existing row. As in most methods here, a failure is shown in a message box and
    ''' swallowed, leaving the object partly loaded.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal DataRow As DataRow)
        Try
            Me.Project = Project
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new row with a generated unique name and adds it to the table. Load first fills
    ''' the properties from the fresh row's initial values, with the nz fallbacks where those are
    ''' null, and the keys and name are set afterwards.
    ''' </summary>
    Public Sub New(ByVal Project As Project)
        Dim Ctr As Integer = 0
        Try
            Me.Project = Project
            DataRow = Me.Project.PointDataSet.AlignmentsDataTab.NewRow
            Load(DataRow)
            ProjectId = Project.ProjectId
            AlignmentId = Guid.NewGuid
            ' Counts up until no alignment in Project.Alignments matches the name under
            ' FindByAlignment. With Alignment01 and Alignment02 present, the loop settles on
            ' Alignment03. Format gives two digits up to 99, then Alignment100 and so on.
            Do
                Ctr += 1
                Alignment = "Alignment" & Format(Ctr, "00")
            Loop Until IsNothing(Me.Project.Alignments.Find(FindByAlignment(Alignment)))
            Projection = Me.Project.Projection1
            Active = True
            ' The row is filled before Rows.Add so it enters the table with its keys and name
            ' already set.
            UpdateRow()
            Me.Project.PointDataSet.AlignmentsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the generated-name constructor but takes the name as given, with no check against
    ''' existing alignments. Projection keeps the value Load read from the new row.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal Alignment As String)
        Dim Ctr As Integer = 0
        Try
            Me.Project = Project
            DataRow = Me.Project.PointDataSet.AlignmentsDataTab.NewRow
            Load(DataRow)
            ProjectId = Project.ProjectId
            AlignmentId = Guid.NewGuid
            Me.Alignment = Alignment
            Active = True
            UpdateRow()
            Me.Project.PointDataSet.AlignmentsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a single alignment through the data set and wraps the first row of AlignmentsDataTab,
    ''' so it depends on LoadDataByAlignmentId leaving the requested alignment at index 0. An empty
    ''' or missing table produces the message rather than an exception.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal AlignmentId As Guid)
        Try
            Me.Project = Project
            ConnectData = Project.ConnectData
            ProjectId = Project.ProjectId
            Me.AlignmentId = AlignmentId
            Me.Project.PointDataSet.LoadDataByAlignmentId(AlignmentId, False)
            If Not IsNothing(Me.Project.PointDataSet.AlignmentsDataTab) AndAlso Me.Project.PointDataSet.AlignmentsDataTab.Rows.Count > 0 Then
                Me.DataRow = Me.Project.PointDataSet.AlignmentsDataTab.Rows(0)
                Load(DataRow)
            Else
                MsgBox("Error loading alignment")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a straight two-point alignment. The row is added to the table before the two vertices
    ''' are created, and each vertex gets this alignment as parent and Internal False.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal Alignment As String, ByVal station1 As Double, ByVal x1 As Double, ByVal y1 As Double, ByVal station2 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal Active As Boolean)
        Dim RowFilter As String = ""
        Try
            Me.Project = Project
            DataRow = Me.Project.PointDataSet.AlignmentsDataTab.NewRow
            Load(DataRow)
            ProjectId = Me.Project.ProjectId
            AlignmentId = Guid.NewGuid
            Me.Alignment = Alignment
            sAlignmentId = Guid.Empty
            Description = ""
            AlignmentType = ""
            ' nz receives 0 for the start station and, for the end station, the straight-line
            ' distance between the two points, with -999 as the third argument. For points (0,0)
            ' and (30,40) that distance is 50.
            Me.Station1 = nz(station1, 0, -999)
            Me.Station2 = nz(station2, DistanceBetweenPoints(x1, y1, x2, y2), -999)
            Me.Active = Active
            UpdateRow()
            Me.Project.PointDataSet.AlignmentsDataTab.Rows.Add(DataRow)
            AlignmentVertices.Add(New AlignmentVertex(Me, Me.Station1, x1, y1, False))
            AlignmentVertices.Add(New AlignmentVertex(Me, Me.Station2, x2, y2, False))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Three-point variant with elevations. The vertices get sequence numbers 10, 1 and 20, so when
    ''' ordered by Sequence the station1 point comes before the station0 point. station0 does not
    ''' pass through nz and does not affect Station1 or Station2.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal Alignment As String, ByVal station0 As Double, ByVal x0 As Double, ByVal y0 As Double, ByVal z0 As Double, ByVal station1 As Double, ByVal x1 As Double, ByVal y1 As Double, ByVal Z1 As Double, ByVal station2 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double, ByVal Active As Boolean)
        Dim RowFilter As String = ""
        Try
            Me.Project = Project
            DataRow = Me.Project.PointDataSet.AlignmentsDataTab.NewRow
            Load(DataRow)
            ProjectId = Me.Project.ProjectId
            AlignmentId = Guid.NewGuid
            Me.Alignment = Alignment
            sAlignmentId = Guid.Empty
            Description = ""
            AlignmentType = ""
            Me.Station1 = nz(station1, 0, -999)
            Me.Station2 = nz(station2, DistanceBetweenPoints(x1, y1, x2, y2), -999)
            Me.Active = Active
            UpdateRow()
            Me.Project.PointDataSet.AlignmentsDataTab.Rows.Add(DataRow)
            AlignmentVertices.Add(New AlignmentVertex(Me, 10, station0, x0, y0, z0, False))
            AlignmentVertices.Add(New AlignmentVertex(Me, 1, Me.Station1, x1, y1, Z1, False))
            AlignmentVertices.Add(New AlignmentVertex(Me, 20, Me.Station2, x2, y2, z2, False))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the other alignment's column values into this row through CopyDataRow, passing
    ''' OverwriteIfNull on, then reloads every property from the row.
    ''' </summary>
    Public Sub Copy(ByVal Alignment As Alignment, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            DBUtilities.dbMisc.CopyDataRow(Alignment.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Hands duplication of this row to PointDataSet.CopyAlignment; this object and its lists are
    ''' not touched.
    ''' </summary>
    Public Sub CopyMe()
        Try
            Project.PointDataSet.CopyAlignment(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same as above, but also passes AlignmentId2 to CopyAlignment.
    ''' </summary>
    Public Sub CopyMe(ByVal AlignmentId2 As Guid)
        Try
            Project.PointDataSet.CopyAlignment(DataRow, AlignmentId2)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the property setters, this writes the column immediately, so DataSourceId needs no
    ''' later UpdateRow to reach the row.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow.Item("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each column is read through nz with a fallback for null: Guid.Empty for ids, an empty string
    ''' for text, -999 for numbers and False for Active. UpdateRow writes the same columns, giving
    ''' nulv the same fallbacks.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim RowFilter As String = ""
        Try
            ProjectId = nz(DataRow.Item("ProjectId"), Guid.Empty)
            AlignmentId = nz(DataRow.Item("AlignmentId"), Guid.Empty)
            Alignment = nz(DataRow.Item("Alignment"), "")
            ' Line breaks and tabs in the name are replaced by empty strings. The vbCrLf pass runs
            ' before the single vbCr and vbLf passes.
            change(Alignment, vbCrLf, "")
            change(Alignment, vbCr, "")
            change(Alignment, vbLf, "")
            change(Alignment, vbTab, "")
            sAlignmentId = nz(DataRow.Item("sAlignmentId"), Guid.Empty)
            Description = nz(DataRow.Item("Description"), "")
            DescriptionZ = nz(DataRow.Item("DescriptionZ"), "")
            DescriptionZ1 = nz(DataRow.Item("DescriptionZ1"), "")
            DescriptionZ2 = nz(DataRow.Item("DescriptionZ2"), "")
            DescriptionZ3 = nz(DataRow.Item("DescriptionZ3"), "")
            Label1 = nz(DataRow.Item("Label1"), "")
            Label2 = nz(DataRow.Item("Label2"), "")
            AlignmentType = nz(DataRow.Item("AlignmentType"), "")
            Projection = nz(DataRow.Item("Projection"), -999)
            Station1 = nz(DataRow.Item("Station1"), -999)
            Station2 = nz(DataRow.Item("Station2"), -999)
            CrossAt = nz(DataRow.Item("CrossAt"), -999)
            Offset = nz(DataRow.Item("Offset"), -999)
            LinkId = nz(DataRow.Item("LinkId"), -999)
            WKT = nz(DataRow.Item("WKT"), "")
            Active = nz(DataRow.Item("Active"), False)
            DataSourceId = nz(DataRow.Item("DataSourceId"), Guid.Empty)

            ' Child rows come through the data relation named AlignmentVertices, which must exist
            ' in the data set. Each row is wrapped with this alignment as parent and appended in
            ' the order GetChildRows returns them.
            Dim AlignmentVertices() As DataRow = DataRow.GetChildRows("AlignmentVertices")
            For Each AlignmentVertex As DataRow In AlignmentVertices
                Me.AlignmentVertices.Add(New AlignmentVertex(Me, AlignmentVertex))
            Next

            ' WKT is regenerated only when the stored text is empty and there are 1 to 99
            ' vertices. UpdateRow then writes it back, so the row becomes modified just from
            ' loading. With 100 or more vertices an empty WKT stays empty.
            If WKT = "" AndAlso Me.AlignmentVertices.Count > 0 AndAlso Me.AlignmentVertices.Count < 100 Then
                UpdateWKT()
                UpdateRow()
            End If

            ' Events come through the AlignmentEvents relation in the same way as vertices.
            Dim AlignmentEvents() As DataRow = DataRow.GetChildRows("AlignmentEvents")
            For Each ChildRow As DataRow In AlignmentEvents
                Me.AlignmentEvents.Add(New AlignmentEvent(Me, ChildRow))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only the two key columns; every other column keeps its current row value.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow.Item("ProjectId") = nulv(ProjectId, Guid.Empty)
            DataRow.Item("AlignmentId") = nulv(AlignmentId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every property back to its column, the inverse of Load. DataSourceId is written here
    ''' too, so calling this after SetDataSource keeps that value.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow.Item("ProjectId") = nulv(ProjectId, Guid.Empty)
            DataRow.Item("AlignmentId") = nulv(AlignmentId, Guid.Empty)
            DataRow.Item("Alignment") = nulv(Alignment, "")
            DataRow.Item("sAlignmentId") = nulv(sAlignmentId, Guid.Empty)
            DataRow.Item("Description") = nulv(Description, "")
            DataRow.Item("DescriptionZ") = nulv(DescriptionZ, "")
            DataRow.Item("DescriptionZ1") = nulv(DescriptionZ1, "")
            DataRow.Item("DescriptionZ2") = nulv(DescriptionZ2, "")
            DataRow.Item("DescriptionZ3") = nulv(DescriptionZ3, "")
            DataRow.Item("Label1") = nulv(Label1, "")
            DataRow.Item("Label2") = nulv(Label2, "")
            DataRow.Item("AlignmentType") = nulv(AlignmentType, "")
            DataRow.Item("Projection") = nulv(Projection, -999)
            DataRow.Item("Station1") = nulv(Station1, -999)
            DataRow.Item("Station2") = nulv(Station2, -999)
            DataRow.Item("CrossAt") = nulv(CrossAt, -999)
            DataRow.Item("Offset") = nulv(Offset, -999)
            DataRow.Item("LinkId") = nulv(LinkId, -999)
            DataRow.Item("WKT") = nulv(WKT, "")
            DataRow.Item("Active") = Active
            DataRow.Item("DataSourceId") = nulv(DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Pushes the properties into the row and asks PointDataSet to save. Vertex and event objects
    ''' are not written here, so their own UpdateRow must already have run. Unlike most methods
    ''' here, exceptions from the save are not caught and reach the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Marks the row deleted in its table. This object and its vertex and event lists are left
    ''' unchanged.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds WKT as LINESTRING (x y, x y, ...) from non-internal vertices with known X and Y, in
    ''' list order. Str puts a leading space before non-negative numbers and always uses a period
    ''' for decimals. So vertices (10, 20.5) and (30, 40) give LINESTRING ( 10  20.5,  30  40). If
    ''' every vertex is filtered out, the text is LINESTRING ().
    ''' </summary>
    Public Sub UpdateWKT()
        Dim Ctr As Integer = 0
        Try
            Dim sb As New System.Text.StringBuilder
            If AlignmentVertices.Count > 0 Then
                sb.Append("LINESTRING (")
                For Each AlignmentVertex As AlignmentVertex In AlignmentVertices
                    If AlignmentVertex.Internal = False _
                        AndAlso AlignmentVertex.X <> -999 _
                        AndAlso AlignmentVertex.Y <> -999 Then
                        ' Ctr counts only emitted vertices, so the first emitted vertex gets no
                        ' comma even when earlier vertices were filtered out.
                        Ctr += 1
                        Dim s As String = Str(AlignmentVertex.X) & " " & Str(AlignmentVertex.Y)
                        If Ctr > 1 Then
                            s = ", " & s
                        End If
                        sb.Append(s)
                    End If
                Next
                sb.Append(")")
                WKT = sb.ToString
            Else
                ' An empty vertex list gives an empty string, not an empty LINESTRING.
                WKT = ""
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes vertex stations as running planar distance along the vertices, sorted by current
    ''' Station then Sequence, starting from Station1. For vertices at (0,0), (3,4) and (6,8) with
    ''' Station1 0, the stations become 0, 5 and 10. Internal vertices take part like any other.
    ''' </summary>
    Public Sub UpdateStations()
        Dim Ctr As Integer
        Dim dx As Double
        Dim dy As Double
        Dim l As Double
        Dim AlignmentVertex As AlignmentVertex = Nothing
        Dim AV1 As AlignmentVertex
        Dim AV2 As AlignmentVertex
        Try
            Ctr = 0
            AlignmentVertex = Nothing
            ' this updates all stations with non-zero distances if not ordered in stational order
            For Each AV As AlignmentVertex In (From V In AlignmentVertices Order By V.Station, V.Sequence)
                If Ctr = 0 Then
                    ' The first sorted vertex takes Station1 through nz with 0 and -999. Its row
                    ' is written only on the next pass, when its station is rounded.
                    AV.Station = nz(Station1, 0, -999)
                Else
                    dx = AV.X - AlignmentVertex.X
                    dy = AV.Y - AlignmentVertex.Y
                    ' This is the squared distance. The square root is taken only when it is
                    ' positive, so coincident vertices add 0.
                    l = dx * dx + dy * dy
                    If l > 0 Then
                        l = Math.Sqrt(l)
                    End If
                    AV.Station = AlignmentVertex.Station + l
                    AV.UpdateRow()
                    ' The previous vertex is rounded to 2 decimals only after its unrounded
                    ' station has been used for this vertex, so rounding does not accumulate. The
                    ' last vertex keeps its unrounded station.
                    AlignmentVertex.Station = Math.Round(AlignmentVertex.Station, 2)
                    AlignmentVertex.UpdateRow()
                End If
                AlignmentVertex = AV
                Ctr += 1
            Next
            ' Station1 and Station2 come from the first and last vertex in list order, not the
            ' sorted order used above. They match the ends only when the list is already in
            ' station order.
            If AlignmentVertices.Count > 0 Then
                AV1 = AlignmentVertices(0)
                Station1 = AV1.Station
                AV2 = AlignmentVertices(AlignmentVertices.Count - 1)
                Station2 = AV2.Station
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the coordinates of internal vertices by linear interpolation over station. The span
    ''' runs from the nearest earlier non-internal vertex to the next later non-internal vertex that
    ''' has X, Y and Z. Example: earlier vertex at station 100, (0,0), Z 10; later vertex at station
    ''' 200, (100,0), Z 20. An internal vertex at station 150 then becomes (50,0), Z 15, Length 50.
    ''' </summary>
    Public Sub UpdateCoordinates()
        Try
            Dim Ctr As Integer = 0
            Dim Ctr2 As Integer
            Dim dx As Double
            Dim dy As Double
            Dim dz As Double
            Dim dz1 As Double
            Dim dz2 As Double
            Dim dz3 As Double
            Dim ds As Double
            Dim AV As AlignmentVertex
            Dim AV2 As AlignmentVertex
            Dim AV1 As AlignmentVertex = Nothing
            Dim AV3 As AlignmentVertex = Nothing
            For Ctr = 0 To AlignmentVertices.Count - 1
                AV = AlignmentVertices(Ctr)
                ' Only internal vertices missing at least one of X, Y, Z or Length are refilled.
                ' Because this test already requires Internal, every OrElse AV.Internal below
                ' holds, so every coordinate of such a vertex is rewritten.
                If (AV.X = -999 OrElse AV.Y = -999 OrElse AV.Z = -999 OrElse AV.Length = -999) AndAlso AV.Internal Then
                    AV3 = Nothing
                    ' Searches forward in list order for the next non-internal vertex with X, Y
                    ' and Z all known.
                    For Ctr2 = Ctr + 1 To AlignmentVertices.Count - 1
                        AV2 = AlignmentVertices(Ctr2)
                        If AV2.Internal = False Then
                            If AV2.X <> -999 AndAlso AV2.Y <> -999 AndAlso AV2.Z <> -999 Then
                                AV3 = AV2
                                Exit For
                            End If
                        End If
                    Next
                    If Not IsNothing(AV1) AndAlso Not IsNothing(AV3) Then
                        dx = AV3.X - AV1.X
                        dy = AV3.Y - AV1.Y
                        ' A level difference is marked -999 when either end lacks that level.
                        If AV1.Z = -999 OrElse AV3.Z = -999 Then
                            dz = -999
                        Else
                            dz = AV3.Z - AV1.Z
                        End If
                        If AV1.Z1 = -999 OrElse AV3.Z1 = -999 Then
                            dz1 = -999
                        Else
                            dz1 = AV3.Z1 - AV1.Z1
                        End If
                        If AV1.Z2 = -999 OrElse AV3.Z2 = -999 Then
                            dz2 = -999
                        Else
                            dz2 = AV3.Z2 - AV1.Z2
                        End If
                        If AV1.Z3 = -999 OrElse AV3.Z3 = -999 Then
                            dz3 = -999
                        Else
                            dz3 = AV3.Z3 - AV1.Z3
                        End If
                        ds = (AV3.Station - AV1.Station)
                        ' A zero or negative station span copies the earlier vertex's values
                        ' instead of dividing by the span.
                        If ds > 0 Then
                            If (AV.X = -999 OrElse AV.Y = -999) OrElse AV.Internal Then
                                AV.X = AV1.X + dx / ds * (AV.Station - AV1.Station)
                                AV.Y = AV1.Y + dy / ds * (AV.Station - AV1.Station)
                            End If
                            If AV.Z = -999 OrElse AV.Internal Then
                                AV.Z = AV1.Z + dz / ds * (AV.Station - AV1.Station)
                            End If
                            If AV.Z1 = -999 OrElse AV.Internal Then
                                AV.Z1 = AV1.Z1 + dz1 / ds * (AV.Station - AV1.Station)
                            End If
                            If AV.Z2 = -999 OrElse AV.Internal Then
                                AV.Z2 = AV1.Z2 + dz2 / ds * (AV.Station - AV1.Station)
                            End If
                            If AV.Z3 = -999 OrElse AV.Internal Then
                                AV.Z3 = AV1.Z3 + dz3 / ds * (AV.Station - AV1.Station)
                            End If
                            AV.Length = (AV.Station - AV1.Station)
                        Else
                            If (AV.X = -999 OrElse AV.Y = -999) OrElse AV.Internal Then
                                AV.X = AV1.X
                                AV.Y = AV1.Y
                            End If
                            If AV.Z = -999 OrElse AV.Internal Then
                                AV.Z = AV1.Z
                            End If
                            If AV.Z1 = -999 OrElse AV.Internal Then
                                AV.Z1 = AV1.Z1
                            End If
                            If AV.Z2 = -999 OrElse AV.Internal Then
                                AV.Z2 = AV1.Z2
                            End If
                            If AV.Z3 = -999 OrElse AV.Internal Then
                                AV.Z3 = AV1.Z3
                            End If
                            AV.Length = 0
                        End If
                        AV.UpdateRow()
                    End If
                End If
                ' AV1 advances only on non-internal vertices, whether or not their coordinates are
                ' known, so consecutive internal vertices share the same earlier anchor.
                If Not AV.Internal Then
                    AV1 = AV
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Interpolates X and Y for each vertex between the previous non-internal vertex and the next
    ''' non-internal vertex with known X and Y and a larger station. It also stores Length, the
    ''' station difference, and LengthXY, the planar distance to the previous vertex rounded to 2
    ''' decimals. Example: previous vertex at station 0, (0,0); next at station 50, (30,40). An
    ''' internal vertex at station 25 becomes (15,20) with Length 25 and LengthXY 25.
    ''' </summary>
    Public Sub UpdateXYCoordinates()
        Try
            Dim Ctr As Integer = 0
            Dim Ctr2 As Integer
            Dim dx As Double
            Dim dy As Double
            Dim ds As Double
            Dim l As Double
            Dim AV As AlignmentVertex
            Dim AV2 As AlignmentVertex
            Dim AV1 As AlignmentVertex = Nothing
            Dim AV3 As AlignmentVertex = Nothing
            For Ctr = 0 To AlignmentVertices.Count - 1
                AV = AlignmentVertices(Ctr)
                AV3 = Nothing
                For Ctr2 = Ctr + 1 To AlignmentVertices.Count - 1
                    AV2 = AlignmentVertices(Ctr2)
                    If AV2.Internal = False Then
                        If AV2.X <> -999 AndAlso AV2.Y <> -999 AndAlso AV2.Station > AV.Station Then
                            AV3 = AV2
                            Exit For
                        End If
                    End If
                Next
                ' The first vertex has no earlier anchor and the last has no later one, so both
                ' are skipped. Non-internal vertices with known X and Y keep their position but
                ' still get Length and LengthXY recomputed.
                If Not IsNothing(AV1) AndAlso Not IsNothing(AV3) Then
                    dx = AV3.X - AV1.X
                    dy = AV3.Y - AV1.Y
                    ds = (AV3.Station - AV1.Station)
                    If ds > 0 Then
                        If (AV.X = -999 OrElse AV.Y = -999) OrElse AV.Internal Then
                            AV.X = AV1.X + dx / ds * (AV.Station - AV1.Station)
                            AV.Y = AV1.Y + dy / ds * (AV.Station - AV1.Station)
                        End If
                        AV.Length = (AV.Station - AV1.Station)
                    Else
                        If (AV.X = -999 OrElse AV.Y = -999) OrElse AV.Internal Then
                            AV.X = AV1.X
                            AV.Y = AV1.Y
                        End If
                        AV.Length = 0
                    End If
                    dx = AV.X - AV1.X
                    dy = AV.Y - AV1.Y
                    l = dx * dx + dy * dy
                    If l > 0 Then
                        AV.LengthXY = Math.Round(Math.Sqrt(l), 2)
                    Else
                        AV.LengthXY = 0
                    End If
                    AV.UpdateRow()
                End If
                If Not AV.Internal Then
                    AV1 = AV
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Renumbers Sequence as 100, 200, 300, ... in station order, leaving 99 free numbers between
    ''' neighbours. AddStations numbers the points it inserts by counting up from the earlier
    ''' vertex's Sequence.
    ''' </summary>
    Public Sub UpdateSequences()
        Dim Sequence As Integer
        Try
            Sequence = 0
            For Each AV As AlignmentVertex In (From AlignmentVertex In AlignmentVertices Order By AlignmentVertex.Station)
                Sequence += 100
                AV.Sequence = Sequence
                AV.UpdateRow()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Densifies the alignment with internal vertices at every multiple of Interval between
    ''' consecutive non-internal vertices. It first removes the existing internal vertices from the
    ''' list and the table.
    ''' </summary>
    Public Sub AddStations(ByVal Interval As Double)
        Dim Ctr As Integer
        Dim Sequence As Integer
        Dim ds As Double
        Dim l As Double
        Dim dx As Double
        Dim dy As Double
        Dim dz As Double
        Dim cl As Double
        Dim st As Double
        Dim nx As Double
        Dim ny As Double
        Dim nz As Double
        Dim z As Double
        Dim z1 As Double
        Dim z2 As Double
        Dim AV3 As AlignmentVertex = Nothing
        Dim AV2 As AlignmentVertex = Nothing
        Dim AV1 As AlignmentVertex = Nothing
        Dim AV As AlignmentVertex = Nothing
        Try
            ' A non-positive Interval is chosen from Length(). For example, a length of 600 gives
            ' 3 and 2200 gives 10, while a length of 5000 or more adds nothing.
            If Interval <= 0 Then
                If Length() < 250 Then
                    Interval = 1
                ElseIf Length() < 500 Then
                    Interval = 2
                ElseIf Length() < 750 Then
                    Interval = 3
                ElseIf Length() < 1000 Then
                    Interval = 4
                ElseIf Length() < 1250 Then
                    Interval = 5
                ElseIf Length() < 1500 Then
                    Interval = 6
                ElseIf Length() < 1750 Then
                    Interval = 7
                ElseIf Length() < 2000 Then
                    Interval = 8
                ElseIf Length() < 2500 Then
                    Interval = 10
                ElseIf Length() < 5000 Then
                    Interval = 20
                Else
                    Exit Sub
                End If
            End If
            ' Walking backwards lets Remove take items out without shifting the indexes still to
            ' be visited.
            For Ctr = AlignmentVertices.Count - 1 To 0 Step -1
                AV = AlignmentVertices(Ctr)
                If AV.Internal Then
                    AV.Delete()
                    AlignmentVertices.Remove(AV)
                End If
            Next
            Ctr = 0
            ' Pairs consecutive non-internal vertices with known position, ordered by Sequence and
            ' then Station. AV3 is the earlier vertex of each pair and AV2 the later.
            For Each AV In (From AlignmentVertex In AlignmentVertices Where AlignmentVertex.Internal = False _
                    AndAlso AlignmentVertex.X > -998 _
                    AndAlso AlignmentVertex.Y > -998 Order By AlignmentVertex.Sequence, AlignmentVertex.Station)
                AV2 = AV
                If Ctr > 0 Then
                    cl = (AV2.Station - AV3.Station)
                    dx = AV2.X - AV3.X
                    dy = AV2.Y - AV3.Y
                    dz = AV2.Z - AV3.Z
                    ' The later vertex's Length is the station span of the pair, stored even when
                    ' no points are inserted.
                    AV2.Length = cl
                    AV2.UpdateRow()
                    l = dx * dx + dy * dy
                    Sequence = AV3.Sequence
                    ' l is the squared planar distance, so pairs less than 1 unit apart get no
                    ' intermediate points.
                    If l > 1 Then
                        l = Math.Sqrt(l)
                        ' dx and dy become a unit direction, and dz becomes a change in Z per unit
                        ' of planar distance.
                        dx = dx / l
                        dy = dy / l
                        dz = dz / l
                        If cl > 0 Then
                            ' ds converts a station distance into a planar distance along the
                            ' segment. Stations 0 and 100 over a planar length of 50 give ds 0.5,
                            ' so station 20 lands 10 units from the earlier vertex. A zero station
                            ' span uses 1.
                            ds = l / cl
                        Else
                            ds = 1
                        End If
                        ' Gives the first multiple of Interval strictly above the earlier vertex's
                        ' station. With Interval 5, station 12.5 gives 15, and station 10 also
                        ' gives 15 because a vertex already sits at 10. A multiple equal to
                        ' AV2.Station is still produced, since the loop test is <=.
                        st = (Int(AV3.Station / Interval) + 1) * Interval
                        Do While st <= AV2.Station
                            Sequence += 1
                            nx = AV3.X + dx * (st - AV3.Station) * ds
                            ny = AV3.Y + dy * (st - AV3.Station) * ds
                            ' The straight-line Z is computed only when both ends have a Z above
                            ' -990.
                            If AV3.Z > -990 AndAlso AV2.Z > -990 Then
                                nz = AV3.Z + dz * (st - AV3.Station) * ds
                            Else
                                nz = -999
                            End If
                            ' GetZ fills its four ByRef outputs from the vertical profile at st,
                            ' starting each at -999. nz, z, z1 and z2 are passed in that order, so
                            ' all four values handed to the constructor come from GetZ.
                            GetZ(st, nz, z, z1, z2)
                            ' Each inserted point is flagged Internal, the flag tested by the
                            ' removal loop above and by the filters in UpdateWKT, GetPts and
                            ' GetStationOffset. Sequence counts up from the earlier vertex's
                            ' number.
                            AV1 = New AlignmentVertex(Me, Sequence, st, nx, ny, nz, z, z1, z2, True)
                            st += Interval
                        Loop
                    End If
                End If
                AV3 = AV2
                Ctr += 1
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Re-stations this alignment's vertices against a master alignment. Each vertex is projected
    ''' onto the master's non-internal vertices in station order: its station becomes the master
    ''' station where it falls plus the distance along that segment, and its Offset becomes the
    ''' perpendicular distance. The master id is stored and written first.
    ''' </summary>
    Public Sub UpdateToMasterStations(ByVal sAlignment As Alignment)
        Dim AV1 As AlignmentVertex = Nothing
        Dim AV2 As AlignmentVertex = Nothing
        Dim AV3 As AlignmentVertex = Nothing
        Dim d0 As Double
        Dim s0 As Double
        Dim d1 As Double
        Dim s1 As Double
        Dim d2 As Double
        Dim s2 As Double
        Try
            sAlignmentId = sAlignment.AlignmentId
            UpdateRow()
            ' A vertex that no master segment accepts keeps its previous station and offset.
            For Each AV As AlignmentVertex In AlignmentVertices
                Dim Ctr = 0
                ' AV1, AV2 and AV3 slide over the master vertices as a three-vertex window. When
                ' Ctr is 1 only the first master segment is tested; after that, the two segments
                ' meeting at AV2 are tested.
                For Each AV4 As AlignmentVertex In (From AlignmentVertex In sAlignment.AlignmentVertices Where AlignmentVertex.Internal = False Order By AlignmentVertex.Station)
                    AV1 = AV2
                    AV2 = AV3
                    AV3 = AV4
                    If Ctr > 1 Then
                        ' Debug.WriteLine output appears only in builds with DEBUG defined.
                        Debug.WriteLine(Format(AV1.Station, "0.00") & " - " & Format(AV2.Station, "0.00") & " - " & Format(AV3.Station, "0.00"))
                        ' LDist returns the offset and the along-segment position of the vertex in
                        ' d and s, and returns True when it accepts the projection. The first
                        ' accepted segment ends the search for this vertex.
                        If LDist(AV1.X, AV1.Y, AV2.X, AV2.Y, AV.X, AV.Y, d1, s1) Then
                            AV.Station = AV1.Station + s1
                            AV.Offset = d1
                            AV.UpdateRow()
                            Debug.WriteLine(Format(AV.Station, "0.00") & " - " & Format(AV.Offset, "0.00"))
                            Exit For
                        ElseIf LDist(AV2.X, AV2.Y, AV3.X, AV3.Y, AV.X, AV.Y, d2, s2) Then
                            AV.Station = AV2.Station + s2
                            AV.Offset = d2
                            AV.UpdateRow()
                            Debug.WriteLine(Format(AV.Station, "0.00") & " - " & Format(AV.Offset, "0.00"))
                            Exit For
                        ElseIf s1 > 0 AndAlso s2 < 0 Then
                            AV.Station = AV2.Station
                            AV.Offset = d2
                            AV.UpdateRow()
                            Exit For
                        End If
                    ElseIf Ctr > 0 Then
                        Debug.WriteLine(Format(AV2.Station, "0.00") & " - " & Format(AV3.Station, "0.00"))
                        If LDist(AV2.X, AV2.Y, AV3.X, AV3.Y, AV.X, AV.Y, d0, s0) Then
                            AV.Station = AV2.Station + s0
                            AV.Offset = d0
                            AV.UpdateRow()
                            Debug.WriteLine(Format(AV.Station, "0.00") & " - " & Format(AV.Offset, "0.00"))
                            Exit For
                        End If
                    End If
                    Ctr += 1
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new alignment parallel to this one at the given offset, named after this one plus
    ''' the offset. The copy gets one vertex per non-internal vertex with known position, plus
    ''' copies of vertices without X and Y. LExtrapolate places a point at a distance along a
    ''' segment and a perpendicular offset from it.
    ''' </summary>
    Public Sub CopyOffset(ByVal Offset As Double)
        Dim AVA As AlignmentVertex = Nothing
        Dim AVB As AlignmentVertex = Nothing
        Dim AVC As AlignmentVertex = Nothing
        Dim AVD As AlignmentVertex = Nothing
        Dim x As Double, y As Double
        Dim dx As Double, dy As Double
        Dim l1 As Double, l2 As Double
        Dim NewAlignment As Alignment
        Try
            ' This constructor adds the new row to AlignmentsDataTab at once. The property copies
            ' below reach that row through the UpdateRow at the end.
            NewAlignment = New Alignment(Project, Alignment & " - Offset: " & Offset.ToString)
            NewAlignment.Projection = Projection
            NewAlignment.Station1 = Station1
            NewAlignment.Station2 = Station2
            NewAlignment.Description = Description
            NewAlignment.DescriptionZ = DescriptionZ
            NewAlignment.DescriptionZ1 = DescriptionZ1
            NewAlignment.DescriptionZ2 = DescriptionZ2
            NewAlignment.DescriptionZ3 = DescriptionZ3
            Dim Ctr As Integer = 0
            For Each AV In (From AlignmentVertex In AlignmentVertices Where AlignmentVertex.Internal = False _
                                AndAlso AlignmentVertex.X > -998 _
                                AndAlso AlignmentVertex.Y > -998 Order By AlignmentVertex.Station)
                ' AVA, AVB and AVC slide over the sorted vertices, and each iteration emits the
                ' offset vertex for AVB, one step behind. The last vertex is handled after the
                ' loop.
                AVA = AVB
                AVB = AVC
                AVC = AV
                If Ctr = 1 Then
                    ' The first vertex has only an outgoing segment, so its offset point is taken
                    ' at the start of that segment, unrounded.
                    LExtrapolate(AVB.X, AVB.Y, AVC.X, AVC.Y, Offset, 0, x, y)
                ElseIf Ctr > 1 Then
                    l1 = DistanceBetweenPoints(AVA.X, AVA.Y, AVB.X, AVB.Y)
                    l2 = DistanceBetweenPoints(AVB.X, AVB.Y, AVC.X, AVC.Y)
                    ' At a bend, the offset points at the end of the incoming segment and at the
                    ' start of the outgoing one differ, so their midpoint is used, rounded to 2
                    ' decimals. On a straight run both points coincide. A zero-length segment on
                    ' one side uses only the other side.
                    If l1 > 0 AndAlso l2 > 0 Then
                        LExtrapolate(AVA.X, AVA.Y, AVB.X, AVB.Y, Offset, l1, dx, dy)
                        LExtrapolate(AVB.X, AVB.Y, AVC.X, AVC.Y, Offset, 0, x, y)
                        x = Math.Round((dx + x) / 2, 2)
                        y = Math.Round((dy + y) / 2, 2)
                    ElseIf l1 > 0 Then
                        LExtrapolate(AVA.X, AVA.Y, AVB.X, AVB.Y, Offset, l1, dx, dy)
                        x = Math.Round(dx, 2)
                        y = Math.Round(dy, 2)
                    ElseIf l2 > 0 Then
                        LExtrapolate(AVB.X, AVB.Y, AVC.X, AVC.Y, Offset, 0, dx, dy)
                        x = Math.Round(dx, 2)
                        y = Math.Round(dy, 2)
                    End If
                End If
                If Ctr > 0 Then
                    Debug.WriteLine(AVB.Sequence.ToString & " - " & AVB.StationNo & " - " & AVB.Station.ToString("0.00") & " - " & x.ToString("0.0") & " - " & y.ToString("0.0"))
                    ' The offset vertex keeps the source station, sequence, station number,
                    ' levels, description and labels; only X and Y are moved.
                    AVD = New AlignmentVertex(NewAlignment, AVB.Station, x, y, False)
                    AVD.Sequence = AVB.Sequence
                    AVD.StationNo = AVB.StationNo
                    AVD.Z = AVB.Z
                    AVD.Z1 = AVB.Z1
                    AVD.Z2 = AVB.Z2
                    AVD.Z3 = AVB.Z3
                    AVD.Description = AVB.Description
                    AVD.Vertical = AVB.Vertical
                    AVD.Horizontal = AVB.Horizontal
                    AVD.VLabel = AVB.VLabel
                    AVD.HLabel = AVB.HLabel
                    AVD.UpdateRow()
                    NewAlignment.AlignmentVertices.Add(AVD)
                End If
                Ctr += 1
            Next
            ' With two or more vertices, the last one gets the offset point at the end of the
            ' final segment.
            If Ctr > 1 Then
                l2 = DistanceBetweenPoints(AVB.X, AVB.Y, AVC.X, AVC.Y)
                LExtrapolate(AVB.X, AVB.Y, AVC.X, AVC.Y, Offset, l2, x, y)
                AVD = New AlignmentVertex(NewAlignment, AVC.Station, x, y, False)
                AVD.Sequence = AVC.Sequence
                AVD.StationNo = AVC.StationNo
                AVD.Z = AVC.Z
                AVD.Z1 = AVC.Z1
                AVD.Z2 = AVC.Z2
                AVD.Z3 = AVC.Z3
                AVD.Description = AVC.Description
                AVD.UpdateRow()
                NewAlignment.AlignmentVertices.Add(AVD)
            End If
            ' Vertices with both X and Y at -999 cannot be offset, so they are copied across
            ' unchanged and profile-only data carries over to the new alignment.
            For Each AV In (From AlignmentVertex In AlignmentVertices Where AlignmentVertex.Internal = False _
                                AndAlso AlignmentVertex.X = -999 _
                                AndAlso AlignmentVertex.Y = -999 Order By AlignmentVertex.Station)
                AVD = New AlignmentVertex(NewAlignment, AV.Station, AV.X, AV.Y, False)
                AVD.Sequence = AV.Sequence
                AVD.StationNo = AV.StationNo
                AVD.Z = AV.Z
                AVD.Z1 = AV.Z1
                AVD.Z2 = AV.Z2
                AVD.Z3 = AV.Z3
                AVD.Description = AV.Description
                AVD.Vertical = AV.Vertical
                AVD.Horizontal = AV.Horizontal
                AVD.VLabel = AV.VLabel
                AVD.HLabel = AV.HLabel
                AVD.UpdateRow()
                NewAlignment.AlignmentVertices.Add(AVD)
            Next
            ' The new alignment's WKT and row are refreshed last, after all its vertices exist.
            NewAlignment.UpdateWKT()
            NewAlignment.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Flips stations so the alignment runs the other way, mirroring each station s to Station2 -
    ''' s. With Station1 0 and Station2 100, a vertex at 30 moves to 70 and an event from 20 to 40
    ''' becomes 60 to 80. The list order of vertices is left unchanged.
    ''' </summary>
    Public Sub Reverse()
        Try
            ' A missing start station is taken as 0, and a missing end station as the station of
            ' the last vertex in list order.
            If Station1 = -999 Then
                Station1 = 0
            End If
            If Station2 = -999 AndAlso AlignmentVertices.Count > 0 Then
                Station2 = AlignmentVertices.Last.Station
            End If
            For Each AlignmentVertex In AlignmentVertices
                AlignmentVertex.Station = Station2 - AlignmentVertex.Station
                AlignmentVertex.UpdateRow()
            Next
            For Each AlignmentEvent In AlignmentEvents
                ' Start and end are swapped while mirroring, so an event that had Station1 at or
                ' below Station2 keeps that order.
                Dim NewStation1 As Double = Station2 - AlignmentEvent.Station2
                Dim NewStation2 As Double = Station2 - AlignmentEvent.Station1
                AlignmentEvent.Station1 = NewStation1
                AlignmentEvent.Station2 = NewStation2
                AlignmentEvent.UpdateRow()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Thins the alignment by flagging as Internal each middle vertex that lies less than 100
    ''' planar units from the last kept vertex, so it drops out of the WKT and the filters that skip
    ''' internal vertices. Flagged vertices stay in the list, and the first and last sorted
    ''' non-internal vertices are never flagged. At least one non-internal vertex is needed, since
    ''' AVs(0) is read directly.
    ''' </summary>
    Public Sub Compress()
        Dim AVs As New List(Of AlignmentVertex)
        Dim Ctr As Integer = 0
        Dim l1 As Double = 0
        Dim l2 As Double = 0
        Dim d As Double = 0
        Dim AV1 As AlignmentVertex = Nothing
        Dim AV2 As AlignmentVertex = Nothing
        Dim AV3 As AlignmentVertex = Nothing
        Try
            For Each AV In (From AlignmentVertex In AlignmentVertices Where AlignmentVertex.Internal = False Order By AlignmentVertex.Station)
                AVs.Add(AV)
            Next
            AV1 = AVs(0)
            ' Example on a straight line: with the kept vertex at 0 and middle vertices at 40, 90
            ' and 130, the first two are flagged and 130 becomes the new anchor AV1.
            For Ctr = 1 To AVs.Count - 2
                AV2 = AVs(Ctr)
                AV3 = AVs(Ctr + 1)
                l1 = DistanceBetweenPoints(AV1.X, AV1.Y, AV2.X, AV2.Y)
                l2 = DistanceBetweenPoints(AV2.X, AV2.Y, AV3.X, AV3.Y)
                If d > 1 Then
                ElseIf l1 < 100 Then
                    AV2.Internal = True
                End If
                If AV2.Internal Then
                    AV2.UpdateRow()
                Else
                    AV1 = AV2
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the list-adjacent pair whose stations bracket Station, with A at or below it and B
    ''' above it. LInterpolate then computes the position at distance Station - A.Station from A
    ''' with no offset, plus the direction in dx, dy and dz. A station equal to the last vertex's
    ''' station falls in no interval and returns False. Vertices are used in list order with no
    ''' checks for -999.
    ''' </summary>
    Public Function GetXYZ(ByVal Station As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double, ByRef dx As Double, ByRef dy As Double, ByRef dz As Double) As Boolean
        Dim Ctr As Integer
        Dim t As Double
        Dim AlignmentVertexA As AlignmentVertex = Nothing
        Dim AlignmentVertexB As AlignmentVertex = Nothing
        Try
            For Ctr = 0 To AlignmentVertices.Count - 2
                AlignmentVertexA = AlignmentVertices.Item(Ctr)
                AlignmentVertexB = AlignmentVertices.Item(Ctr + 1)
                If AlignmentVertexA.Station <= Station And AlignmentVertexB.Station > Station Then
                    t = Station - AlignmentVertexA.Station
                    Return LInterpolate(AlignmentVertexA.X, AlignmentVertexA.Y, AlignmentVertexA.Z, AlignmentVertexB.X, AlignmentVertexB.Y, AlignmentVertexB.Z, t, 0, x, y, z, dx, dy, dz)
                End If
            Next
            Return False
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Works like the overload above, but sorts by station, skips vertices lacking X, Y or Z, and
    ''' passes Offset to LInterpolate to get a point beside the line. A vertex without Z cannot
    ''' bound an interval.
    ''' </summary>
    Public Function GetXYZ(ByVal Station As Double, ByVal Offset As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Dim t As Double
        Dim AlignmentVertexA As AlignmentVertex = Nothing
        Dim AlignmentVertexB As AlignmentVertex = Nothing
        Dim dx As Double
        Dim dy As Double
        Dim dz As Double
        Try
            For Each AV In (From AlignmentVertex In AlignmentVertices Where AlignmentVertex.X > -998 AndAlso AlignmentVertex.Y > -998 AndAlso AlignmentVertex.Z > -998 Order By AlignmentVertex.Station)
                AlignmentVertexB = AV
                If Not IsNothing(AlignmentVertexA) AndAlso (AlignmentVertexA.Station <= Station And AlignmentVertexB.Station > Station) Then
                    t = Station - AlignmentVertexA.Station
                    Return LInterpolate(AlignmentVertexA.X, AlignmentVertexA.Y, AlignmentVertexA.Z, AlignmentVertexB.X, AlignmentVertexB.Y, AlignmentVertexB.Z, t, Offset, x, y, z, dx, dy, dz)
                End If
                AlignmentVertexA = AlignmentVertexB
            Next
            Return False
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Uses the same search as the previous overload but returns only X and Y; the bracketing
    ''' vertices still need a Z.
    ''' </summary>
    Public Function GetXYZ(ByVal Station As Double, ByVal Offset As Double, ByRef x As Double, ByRef y As Double) As Boolean
        Dim t As Double
        Dim AlignmentVertexA As AlignmentVertex = Nothing
        Dim AlignmentVertexB As AlignmentVertex = Nothing
        Dim z As Double
        Dim dx As Double
        Dim dy As Double
        Dim dz As Double
        Try
            For Each AV In (From AlignmentVertex In AlignmentVertices Where AlignmentVertex.X > -998 AndAlso AlignmentVertex.Y > -998 AndAlso AlignmentVertex.Z > -998 Order By AlignmentVertex.Station)
                AlignmentVertexB = AV
                If Not IsNothing(AlignmentVertexA) AndAlso (AlignmentVertexA.Station <= Station And AlignmentVertexB.Station > Station) Then
                    t = Station - AlignmentVertexA.Station
                    Return LInterpolate(AlignmentVertexA.X, AlignmentVertexA.Y, AlignmentVertexA.Z, AlignmentVertexB.X, AlignmentVertexB.Y, AlignmentVertexB.Z, t, Offset, x, y, z, dx, dy, dz)
                End If
                AlignmentVertexA = AlignmentVertexB
            Next
            Return False
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Interpolates the four levels at Station between the sorted vertices that have Z and Z1,
    ''' using the fraction of the station span. With A at station 0, Z 10 and B at station 20, Z 14,
    ''' station 5 gives t 0.25 and Z 11. All outputs start at -999, which is what callers see when
    ''' the function returns False.
    ''' </summary>
    Public Function GetZ(ByVal Station As Double, ByRef Z As Double, ByRef Z1 As Double, ByRef Z2 As Double, ByRef Z3 As Double) As Boolean
        Dim t As Double
        Dim v As Double
        Dim dZ As Double
        Dim dZ1 As Double
        Dim dZ2 As Double
        Dim dZ3 As Double
        Dim AlignmentVertexA As AlignmentVertex = Nothing
        Dim AlignmentVertexB As AlignmentVertex = Nothing
        Dim AV As AlignmentVertex
        Try
            Z = -999
            Z1 = -999
            Z2 = -999
            Z3 = -999
            For Each AV In (From AlignmentVertex In AlignmentVertices Where AlignmentVertex.Z > -998 AndAlso AlignmentVertex.Z1 > -998 Order By AlignmentVertex.Station)
                AlignmentVertexB = AV
                If Not IsNothing(AlignmentVertexA) AndAlso (AlignmentVertexA.Station <= Station And AlignmentVertexB.Station > Station) Then
                    t = Station - AlignmentVertexA.Station
                    v = AlignmentVertexB.Station - AlignmentVertexA.Station
                    ' A zero-length span is passed over, and the search continues with B as the
                    ' next A.
                    If v > 0 Then
                        t = t / v
                        dZ = AlignmentVertexB.Z - AlignmentVertexA.Z
                        dZ1 = AlignmentVertexB.Z1 - AlignmentVertexA.Z1
                        dZ2 = AlignmentVertexB.Z2 - AlignmentVertexA.Z2
                        dZ3 = AlignmentVertexB.Z3 - AlignmentVertexA.Z3
                        If AlignmentVertexA.Z > -999 AndAlso AlignmentVertexB.Z > -999 Then Z = AlignmentVertexA.Z + dZ * t
                        If AlignmentVertexA.Z > -999 AndAlso AlignmentVertexB.Z > -999 Then Z1 = AlignmentVertexA.Z1 + dZ1 * t
                        If AlignmentVertexA.Z > -999 AndAlso AlignmentVertexB.Z > -999 Then Z2 = AlignmentVertexA.Z2 + dZ2 * t
                        If AlignmentVertexA.Z > -999 AndAlso AlignmentVertexB.Z > -999 Then Z3 = AlignmentVertexA.Z3 + dZ3 * t
                        Return True
                    End If
                End If
                AlignmentVertexA = AlignmentVertexB
            Next
            Return False
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Gets X and Y at Station from the non-internal vertices with known position, then gets the
    ''' four levels from the vertices with Z and Z1. It returns True only when both passes find an
    ''' interval. LExtrapolate places X and Y at distance Station - A.Station along the segment with
    ''' no offset, so the station span is treated as planar distance. If the second pass finds
    ''' nothing, Z to Z3 keep the values the caller passed in.
    ''' </summary>
    Public Function GetXYZA(ByVal Station As Double, ByRef X As Double, ByRef Y As Double, ByRef Z As Double, ByRef Z1 As Double, ByRef Z2 As Double, ByRef Z3 As Double) As Boolean
        Dim t As Double
        Dim v As Double
        Dim dZ As Double
        Dim dZ1 As Double
        Dim dZ2 As Double
        Dim dZ3 As Double
        Dim AV As AlignmentVertex
        Dim AlignmentVertexA As AlignmentVertex = Nothing
        Dim AlignmentVertexB As AlignmentVertex = Nothing
        Dim Found As Boolean = False
        Try
            For Each AV In (From AlignmentVertex In AlignmentVertices Where AlignmentVertex.Internal = False _
                AndAlso AlignmentVertex.X > -998 _
                AndAlso AlignmentVertex.Y > -998 Order By AlignmentVertex.Station)
                AlignmentVertexB = AV
                If Not IsNothing(AlignmentVertexA) AndAlso (AlignmentVertexA.Station <= Station And AlignmentVertexB.Station > Station) Then
                    t = Station - AlignmentVertexA.Station
                    v = AlignmentVertexB.Station - AlignmentVertexA.Station
                    If v > 0 Then
                        LExtrapolate(AlignmentVertexA.X, AlignmentVertexA.Y, AlignmentVertexB.X, AlignmentVertexB.Y, 0, t, X, Y)
                        Found = True
                        Exit For
                    End If
                End If
                AlignmentVertexA = AlignmentVertexB
            Next
            If Not Found Then
                Return False
            End If

            For Each AV In (From AlignmentVertex In AlignmentVertices Where AlignmentVertex.Internal = False _
                AndAlso AlignmentVertex.Z > -998 _
                AndAlso AlignmentVertex.Z1 > -998 Order By AlignmentVertex.Station)
                AlignmentVertexB = AV
                If Not IsNothing(AlignmentVertexA) AndAlso (AlignmentVertexA.Station <= Station And AlignmentVertexB.Station > Station) Then
                    t = Station - AlignmentVertexA.Station
                    v = AlignmentVertexB.Station - AlignmentVertexA.Station
                    If v > 0 Then
                        t = t / v
                        dZ = AlignmentVertexB.Z - AlignmentVertexA.Z
                        dZ1 = AlignmentVertexB.Z1 - AlignmentVertexA.Z1
                        dZ2 = AlignmentVertexB.Z2 - AlignmentVertexA.Z2
                        dZ3 = AlignmentVertexB.Z3 - AlignmentVertexA.Z3
                        If AlignmentVertexA.Z > -999 AndAlso AlignmentVertexB.Z > -999 Then Z = AlignmentVertexA.Z + dZ * t
                        If AlignmentVertexA.Z > -999 AndAlso AlignmentVertexB.Z > -999 Then Z1 = AlignmentVertexA.Z1 + dZ1 * t
                        If AlignmentVertexA.Z > -999 AndAlso AlignmentVertexB.Z > -999 Then Z2 = AlignmentVertexA.Z2 + dZ2 * t
                        If AlignmentVertexA.Z > -999 AndAlso AlignmentVertexB.Z > -999 Then Z3 = AlignmentVertexA.Z3 + dZ3 * t
                        Return True
                    End If
                End If
                AlignmentVertexA = AlignmentVertexB
            Next
            Return False
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes the stations and coordinates of the non-internal vertices whose stations bracket
    ''' Station into the ByRef outputs. When no positive-length pair brackets Station, the outputs
    ''' keep the caller's values.
    ''' </summary>
    Public Function GetPts(ByVal Station As Double, ByRef Station1 As Double, ByRef X1 As Double, ByRef Y1 As Double, ByRef Station2 As Double, ByRef X2 As Double, ByRef Y2 As Double) As Boolean
        Dim AlignmentVertexA As AlignmentVertex = Nothing
        Dim AlignmentVertexB As AlignmentVertex = Nothing
        Dim dx As Double
        Dim dy As Double
        Try
            For Each AV In (From AlignmentVertex In AlignmentVertices Where AlignmentVertex.Internal = False _
                AndAlso AlignmentVertex.X > -998 _
                AndAlso AlignmentVertex.Y > -998 Order By AlignmentVertex.Station)
                AlignmentVertexB = AV
                If Not IsNothing(AlignmentVertexA) AndAlso (AlignmentVertexA.Station <= Station And AlignmentVertexB.Station > Station) Then
                    dx = Station - AlignmentVertexA.Station
                    dy = AlignmentVertexB.Station - AlignmentVertexA.Station
                    If dy > 0 Then
                        Station1 = AlignmentVertexA.Station
                        X1 = AlignmentVertexA.X
                        Y1 = AlignmentVertexA.Y
                        Station2 = AlignmentVertexB.Station
                        X2 = AlignmentVertexB.X
                        Y2 = AlignmentVertexB.Y
                    End If
                End If
                AlignmentVertexA = AlignmentVertexB
            Next
            Return False
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets X1 and Y1 for project points that have a station and offset but no coordinates, using
    ''' the offset form of GetXYZ. Points with no alignment are included, and this alignment claims
    ''' them when a position is found. Returns True unless an exception is caught.
    ''' </summary>
    Public Function UpdatePointCoordinates(ByVal Project As Project) As Boolean
        Dim x As Double
        Dim y As Double
        Dim z As Double
        Try
            For Each Point As Point In Project.Points
                If Point.AlignmentId = AlignmentId Or Point.AlignmentId = Guid.Empty Then
                    If Point.Station <> -999 AndAlso Point.Offset <> -999 AndAlso Point.X1 = -999 AndAlso Point.Y1 = -999 Then
                        If GetXYZ(Point.Station, Point.Offset, x, y, z) Then
                            If Point.AlignmentId = Guid.Empty Then Point.AlignmentId = AlignmentId
                            Point.X1 = x
                            Point.Y1 = y
                            Point.UpdateRow()
                        End If
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Projects each active point on this alignment, or on none, onto the line with
    ''' GetStationOffset, stores the station and offset, and claims unassigned points. The vertex at
    ''' that station is then marked as a cross-section, or an internal vertex is created there.
    ''' </summary>
    Public Function UpdatePointStationAndOffset(ByVal Project As Project) As Boolean
        Dim Station As Double
        Dim Offset As Double
        Dim x As Double
        Dim y As Double
        Dim z As Double
        Dim zz As Double
        Dim vv As Double
        Dim s As Double
        Dim AV As AlignmentVertex
        Dim Sequence As Integer
        Try
            ' Created vertices are numbered from 50000 upward, restarting at each call.
            Sequence = 50000
            For Each Point As Point In (From P In Project.Points Where P.Active)
                If Point.AlignmentId = Guid.Empty OrElse Point.AlignmentId = AlignmentId Then
                    If GetStationOffset(Point.X1, Point.Y1, Station, Offset) Then
                        Point.AlignmentId = AlignmentId
                        Point.Station = Station
                        Point.Offset = Offset
                        Point.UpdateRow()
                        ' Looks for a vertex matching the predicate that FindByStationInternal
                        ' builds from the station and 1.
                        AV = AlignmentVertices.Find(AlignmentVertex.FindByStationInternal(Station, 1))
                        If Not IsNothing(AV) Then
                            AV.CrossSection = True
                            ' The point number is appended only when the description does not
                            ' already contain it, compared without regard to case.
                            If AV.Description = "" Then
                                AV.Description = "Point: " & Point.PointNo
                            ElseIf InStr(AV.Description, Point.PointNo, CompareMethod.Text) = 0 Then
                                AV.Description &= ", " & Point.PointNo
                            End If
                            AV.UpdateRow()
                        ElseIf GetXYZA(Station, x, y, z, zz, vv, s) Then
                            AV = New AlignmentVertex(Me, Sequence, Station, x, y, z, zz, vv, s, True)
                            AV.CrossSection = True
                            AV.Description = "Point: " & Point.PointNo
                            AV.UpdateRow()
                            AlignmentVertices.Add(AV)
                            Sequence += 1
                        End If
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds the strata labelled Alignment on every active point. Old ones are first removed
    ''' from all active points, then points on this alignment or none get four new strata from the
    ''' vertical profile at their station.
    ''' </summary>
    Public Function AddLevelsToPoints(ByVal Project As Project) As Boolean
        Dim Strata As New List(Of Stratum)
        Try
            For Each Point As Point In (From P In Project.Points Where P.Active)
                ' After each removal the scan restarts through Continue Do, so the For Each never
                ' carries on over a collection it has just changed. Exit Do runs once a full pass
                ' finds none.
                Do
                    For Each Stratum In Point.Strata
                        If Stratum.Interpretation = "Alignment" Then
                            Stratum.Delete()
                            Point.Strata.Remove(Stratum)
                            Continue Do
                        End If
                    Next
                    Exit Do
                Loop
                If Point.AlignmentId = Guid.Empty OrElse Point.AlignmentId = AlignmentId Then
                    Dim z As Double = -999
                    Dim z1 As Double = -999
                    Dim z2 As Double = -999
                    Dim z3 As Double = -999
                    ' Each stratum's first value is the point's Z1 minus the profile level: with
                    ' Point.Z1 12.0 and profile Z 10.5 it is 1.5. Points whose station falls
                    ' outside the profile get no new strata.
                    If GetZ(Point.Station, z, z1, z2, z3) Then
                        Strata.Add(New Stratum(Point, "Alignment", Point.Z1 - z, -999, z, 0, "Z", "Vert. Alignment Z: " & z.ToString("0.00")))
                        Strata.Add(New Stratum(Point, "Alignment", Point.Z1 - z1, -999, z1, 1, "Z1", "Vert. Alignment Z1: " & z1.ToString("0.00")))
                        Strata.Add(New Stratum(Point, "Alignment", Point.Z1 - z2, -999, z2, 2, "Z2", "Vert. Alignment Z2: " & z2.ToString("0.00")))
                        Strata.Add(New Stratum(Point, "Alignment", Point.Z1 - z3, -999, z3, 3, "Z3", "Vert. Alignment Z3: " & z3.ToString("0.00")))
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the stored Station1 and Station2 as they are, so a -999 end takes part in the
    ''' subtraction: Station1 0 and Station2 -999 give -999. AddStations picks its interval from
    ''' this value.
    ''' </summary>
    Public Function Length() As Double
        Return Station2 - Station1
    End Function

    ''' <summary>
    ''' Parses coordinate text into new vertices appended to the list. CR LF and the
    ''' closing-bracket-plus-comma forms become record separators, and the remaining brackets,
    ''' braces and parentheses are stripped, so [[10,20,5],[30,40,6]] reduces to 10,20,5;30,40,6. A
    ''' record with three fields gives a vertex with X, Y and Z, one with two fields gets Z 0, and
    ''' records with fewer fields are skipped.
    ''' </summary>
    Public Function Import(ByVal Data As String) As Boolean
        Try
            Dim cmd As String
            Dim cmds() As String
            Dim XX As String
            Dim YY As String
            Dim ZZ As String
            Dim xy() As String
            Dim Ctr As Integer
            Dim AV As AlignmentVertex
            change(Data, vbCrLf, ";")
            ' The closing-plus-comma replacements must run before the bare brackets are removed,
            ' or the record boundaries would be lost.
            change(Data, "],", ";")
            change(Data, "]", "")
            change(Data, "[", "")
            change(Data, "),", ";")
            change(Data, ")", "")
            change(Data, "(", "")
            change(Data, "},", ";")
            change(Data, "}", "")
            change(Data, "{", "")
            cmds = Data.Split(";"c)
            For Each cmd In cmds
                xy = cmd.Split(","c)
                If xy.Length > 2 Then
                    Ctr += 1
                    XX = Trim(xy(0))
                    YY = Trim(xy(1))
                    ZZ = Trim(xy(2))
                    ' Ctr supplies both the sequence and the station, so imported vertices get
                    ' stations 1, 2, 3, ..., counting only accepted records and restarting at 1 on
                    ' every call. Val reads the leading number with a period as decimal point and
                    ' gives 0 for text that does not start with a number.
                    AV = New AlignmentVertex(Me, Ctr, Ctr, Val(XX), Val(YY), Val(ZZ), False)
                    AlignmentVertices.Add(AV)
                ElseIf xy.Length > 1 Then
                    Ctr += 1
                    XX = Trim(xy(0))
                    YY = Trim(xy(1))
                    AV = New AlignmentVertex(Me, Ctr, Ctr, Val(XX), Val(YY), 0, False)
                    AlignmentVertices.Add(AV)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Sets Station1 and Station2 from the first and last vertex in list order, whether or not the
    ''' list is sorted by station.
    ''' </summary>
    Public Sub UpdateStationsAtStartAndEnd()
        Dim AV1 As AlignmentVertex
        Dim AV2 As AlignmentVertex
        Try
            If AlignmentVertices.Count > 0 Then
                AV1 = AlignmentVertices(0)
                Station1 = AV1.Station
                AV2 = AlignmentVertices(AlignmentVertices.Count - 1)
                Station2 = AV2.Station
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the station and offset of point (x, y) by walking the non-internal vertices with known
    ''' position in station order and asking LDist about each segment. The first accepted segment
    ''' gives the station as its start station plus the position along it, rounded to 3 decimals.
    ''' Vertices lacking X or Y are skipped without breaking the chain, so a segment bridges over
    ''' them.
    ''' </summary>
    Public Function GetStationOffset(ByVal x As Double, ByVal y As Double, ByRef Station As Double, ByRef Offset As Double) As Boolean
        Dim Ctr As Integer
        Dim Position As Double
        Dim AlignmentVertex As AlignmentVertex = Nothing
        Dim AlignmentVertex2 As AlignmentVertex = Nothing
        Try
            ' Both outputs start at -999 before the search.
            Station = -999
            Offset = -999
            Ctr = 0
            For Each AV In (From V In AlignmentVertices Where V.Internal = False Order By V.Station)
                If AV.X = -999 Or AV.Y = -999 Then
                Else
                    AlignmentVertex2 = AV
                    If Ctr > 0 Then
                        If LDist(AlignmentVertex.X, AlignmentVertex.Y, AlignmentVertex2.X, AlignmentVertex2.Y, x, y, Offset, Position) Then
                            Station = Math.Round(AlignmentVertex.Station + Position, 3)
                            Return True
                        End If
                    End If
                    AlignmentVertex = AlignmentVertex2
                    Ctr += 1
                End If
            Next
            Return False
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reports the station range of the alignment inside a rectangular model cell, with the lowest
    ''' station in Station1 and the highest in Station2. An end vertex inside the cell contributes
    ''' its own station. Each crossing of a cell edge by a list-adjacent segment contributes the
    ''' segment's start station plus the planar distance to the crossing. At least one vertex is
    ''' needed.
    ''' </summary>
    Public Function GetCellCrossings(ByVal ModelCell As ModelCell, ByRef Station1 As Double, ByRef Station2 As Double) As Boolean
        Dim AlignmentVertex As AlignmentVertex = Nothing
        Dim AlignmentVertex2 As AlignmentVertex = Nothing
        Dim px As Double = 0
        Dim py As Double = 0
        Dim s As Double
        Try
            ' These starting values lie far outside any station, so the first hit replaces them. A
            ' side with no hit keeps its starting value, so Station2 stays -9999999 when only the
            ' start vertex lies in the cell and no edge is crossed.
            Station1 = 9999999
            Station2 = -9999999
            GetCellCrossings = False
            AlignmentVertex = AlignmentVertices(0)
            If ModelCell.Contains(AlignmentVertex.X, AlignmentVertex.Y) Then
                Station1 = AlignmentVertex.Station
                GetCellCrossings = True
            End If
            AlignmentVertex = AlignmentVertices(AlignmentVertices.Count - 1)
            If ModelCell.Contains(AlignmentVertex.X, AlignmentVertex.Y) Then
                Station2 = AlignmentVertex.Station
                GetCellCrossings = True
            End If
            For Ctr = 0 To AlignmentVertices.Count - 2
                AlignmentVertex = AlignmentVertices.Item(Ctr)
                AlignmentVertex2 = AlignmentVertices.Item(Ctr + 1)
                If AlignmentVertex.X <> -999 AndAlso AlignmentVertex.Y <> -999 AndAlso AlignmentVertex2.X <> -999 AndAlso AlignmentVertex2.Y <> -999 Then
                    ' The four edges are tested in turn: bottom (XE1,YE1)-(XE2,YE1), then right,
                    ' top and left. Example: a segment from station 100 at (0,0) to (50,0),
                    ' through a cell spanning x 10 to 20 and y -5 to 5, crosses the left edge at
                    ' 110 and the right edge at 120, giving Station1 110 and Station2 120.
                    If LCross(ModelCell.XE1, ModelCell.YE1, ModelCell.XE2, ModelCell.YE1, AlignmentVertex.X, AlignmentVertex.Y, AlignmentVertex2.X, AlignmentVertex2.Y, px, py) Then
                        s = PDist(AlignmentVertex.X, AlignmentVertex.Y, px, py) + AlignmentVertex.Station
                        If s < Station1 Then Station1 = s
                        If s > Station2 Then Station2 = s
                        GetCellCrossings = True
                    End If
                    If LCross(ModelCell.XE2, ModelCell.YE1, ModelCell.XE2, ModelCell.YE2, AlignmentVertex.X, AlignmentVertex.Y, AlignmentVertex2.X, AlignmentVertex2.Y, px, py) Then
                        s = PDist(AlignmentVertex.X, AlignmentVertex.Y, px, py) + AlignmentVertex.Station
                        If s < Station1 Then Station1 = s
                        If s > Station2 Then Station2 = s
                        GetCellCrossings = True
                    End If
                    If LCross(ModelCell.XE2, ModelCell.YE2, ModelCell.XE1, ModelCell.YE2, AlignmentVertex.X, AlignmentVertex.Y, AlignmentVertex2.X, AlignmentVertex2.Y, px, py) Then
                        s = PDist(AlignmentVertex.X, AlignmentVertex.Y, px, py) + AlignmentVertex.Station
                        If s < Station1 Then Station1 = s
                        If s > Station2 Then Station2 = s
                        GetCellCrossings = True
                    End If
                    If LCross(ModelCell.XE1, ModelCell.YE2, ModelCell.XE1, ModelCell.YE1, AlignmentVertex.X, AlignmentVertex.Y, AlignmentVertex2.X, AlignmentVertex2.Y, px, py) Then
                        s = PDist(AlignmentVertex.X, AlignmentVertex.Y, px, py) + AlignmentVertex.Station
                        If s < Station1 Then Station1 = s
                        If s > Station2 Then Station2 = s
                        GetCellCrossings = True
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes a fixed profile template around station 0, using the vertex at station 0 for the
    ''' reference levels. Vertices from 0 to 41.25 copy those levels, a vertex at exactly 43.25 gets
    ''' only Z1 raised by 2, and vertices beyond 41.25 are cleared to -999. The second loop does the
    ''' same on the negative side: station -2 gets the raised Z1 and other negative stations are
    ''' cleared. A vertex exactly at station 0 must exist, or profile stays Nothing and the first
    ''' assignment fails into the message box.
    ''' </summary>
    Public Sub UpdateVerticalAlignment()
        Dim profile As AlignmentVertex = Nothing
        Try
            For Each vertex In (From AlignmentVertex In AlignmentVertices Where AlignmentVertex.Station >= 0 Order By AlignmentVertex.Station)
                If vertex.Station = 0 Then
                    profile = vertex
                    ' A reference without Z stops the pass. A missing Z1 is filled from Z: with Z
                    ' 5 the levels become Z1 4.4, Z2 4.6 and Z3 4.1, and when Z is below -25 the
                    ' Z3 step is 1.1 instead of 0.9.
                    If profile.Z < -990 Then
                        Exit For
                    ElseIf profile.Z1 < -990 Then
                        If profile.Z >= -25 Then
                            profile.Z1 = vertex.Z - 0.6
                            profile.Z2 = vertex.Z - 0.4
                            profile.Z3 = vertex.Z - 0.9
                        Else
                            profile.Z1 = vertex.Z - 0.6
                            profile.Z2 = vertex.Z - 0.4
                            profile.Z3 = vertex.Z - 1.1
                        End If
                        vertex.UpdateRow()
                    End If

                End If
                If vertex.Station <= 41.25 Then
                    vertex.Z = profile.Z
                    vertex.Z1 = profile.Z1
                    vertex.Z2 = profile.Z2
                    vertex.Z3 = profile.Z3
                    vertex.UpdateRow()
                ElseIf vertex.Station = 43.25 Then
                    vertex.Z = -999
                    vertex.Z1 = profile.Z1 + 2
                    vertex.Z2 = -999
                    vertex.Z3 = -999
                    vertex.UpdateRow()
                ElseIf vertex.Station > 41.25 Then
                    vertex.Z = -999
                    vertex.Z1 = -999
                    vertex.Z2 = -999
                    vertex.Z3 = -999
                    vertex.UpdateRow()
                End If
            Next
            ' Sorting in descending order puts the station-0 vertex first, so it sets profile
            ' before any negative station is handled.
            For Each vertex In (From AlignmentVertex In AlignmentVertices Where AlignmentVertex.Station <= 0 Order By AlignmentVertex.Station Descending)
                If vertex.Station = 0 Then
                    profile = vertex
                    If profile.Z < -990 Then
                        Exit For
                    ElseIf profile.Z1 < -990 Then
                        If profile.Z >= -25 Then
                            profile.Z1 = vertex.Z - 0.6
                            profile.Z2 = vertex.Z - 0.4
                            profile.Z3 = vertex.Z - 0.9
                        Else
                            profile.Z1 = vertex.Z - 0.6
                            profile.Z2 = vertex.Z - 0.4
                            profile.Z3 = vertex.Z - 1.1
                        End If
                        vertex.UpdateRow()
                    End If
                End If
                If vertex.Station = -2 Then
                    vertex.Z = -999
                    vertex.Z1 = profile.Z1 + 2
                    vertex.Z2 = -999
                    vertex.Z3 = -999
                    vertex.UpdateRow()
                ElseIf vertex.Station < 0 Then
                    vertex.Z = -999
                    vertex.Z1 = -999
                    vertex.Z2 = -999
                    vertex.Z3 = -999
                    vertex.UpdateRow()
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a predicate for List.Find and similar methods that matches on AlignmentId.
    ''' </summary>
    Public Shared Function FindByAlignmentId(ByVal AlignmentId As Guid) As Predicate(Of Alignment)
        Return Function(Alignment2 As Alignment) AlignmentId = Alignment2.AlignmentId
    End Function

    ''' <summary>
    ''' Matches names after trimming both sides, and Option Compare Text makes the comparison ignore
    ''' case, so " alignment01" matches "Alignment01". The generated-name constructor relies on this
    ''' for uniqueness.
    ''' </summary>
    Public Shared Function FindByAlignment(ByVal Alignment As String) As Predicate(Of Alignment)
        Return Function(Alignment2 As Alignment) Trim(Alignment) = Trim(Alignment2.Alignment)
    End Function

End Class
