' Represents one named area of a project as a bounding box plus an optional ordered vertex
' polygon, mirrored into a row of the project's AreasDataTab. Load copies row columns into fields
' and UpdateRow writes them back, so field edits reach the row only through UpdateRow,
' UpdateRowKeys or SetDataSource. UpdateWKT turns vertices (or the box) into WKT,
' UpdateCoordinates turns WKT back into vertices, and UpdateTree tiles the box into nested child
' areas. Search queries up to two point databases by the box, keeps points accepted by the polygon
' test, and stores them in the area's Selection. Option Compare Text makes the string = and <>
' comparisons here case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports DBUtilities.dbMisc
Imports Utilities.WKT
Imports Utilities.Strings
Imports System.Text

Partial Public Class Area
    Inherits PointObject
    ''' <summary>
    ''' Set only by the constructor that loads an area by its AreaId.
    ''' </summary>
    Public ConnectData As String
    Public Project As Project
    ''' <summary>
    ''' Filled from child rows in Load or from parsed WKT in UpdateCoordinates; both append to the
    ''' list. UpdateWKT and Search read it in Sequence order.
    ''' </summary>
    Public AreaVertices As New List(Of AreaVertex)
    ''' <summary>
    ''' Created by Search when it is still Nothing, and its SelectionId is then written to the row.
    ''' </summary>
    Public Selection As Selection
    Public _ProjectId As Guid
    Property ProjectId As Guid
        Get
            Return _ProjectId
        End Get
        Set(ByVal Value As Guid)
            _ProjectId = Value
        End Set
    End Property

    Public _AreaId As Guid
    Property AreaId As Guid
        Get
            Return _AreaId
        End Get
        Set(ByVal Value As Guid)
            _AreaId = Value
        End Set
    End Property

    Public _Area As String
    Property Area As String
        Get
            Return _Area
        End Get
        Set(ByVal Value As String)
            _Area = Value
        End Set
    End Property

    Public _Description As String
    Property Description As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property

    ''' <summary>
    ''' Load uses -999 when the column is null; Search adds a projection condition only when the
    ''' value is above zero, so -999 disables that filter.
    ''' </summary>
    Public _Projection As Int32
    Property Projection As Int32
        Get
            Return _Projection
        End Get
        Set(ByVal Value As Int32)
            _Projection = Value
        End Set
    End Property

    ''' <summary>
    ''' The four extents default to -999 when missing. They drive the BETWEEN filter in Search, the
    ''' rectangle WKT when there are no vertices, and the grid in UpdateTree.
    ''' </summary>
    Public _XMin As Double
    Property XMin As Double
        Get
            Return _XMin
        End Get
        Set(ByVal Value As Double)
            _XMin = Value
        End Set
    End Property

    Public _YMin As Double
    Property YMin As Double
        Get
            Return _YMin
        End Get
        Set(ByVal Value As Double)
            _YMin = Value
        End Set
    End Property

    Public _XMax As Double
    Property XMax As Double
        Get
            Return _XMax
        End Get
        Set(ByVal Value As Double)
            _XMax = Value
        End Set
    End Property

    Public _YMax As Double
    Property YMax As Double
        Get
            Return _YMax
        End Get
        Set(ByVal Value As Double)
            _YMax = Value
        End Set
    End Property

    ''' <summary>
    ''' UpdateTree sets this on each generated block to the AreaId of the area it was split from,
    ''' linking children to their parent.
    ''' </summary>
    Public _sAreaId As Guid
    Property sAreaId As Guid
        Get
            Return _sAreaId
        End Get
        Set(ByVal Value As Guid)
            _sAreaId = Value
        End Set
    End Property

    Public _PhaseId As Guid
    Property PhaseId As Guid
        Get
            Return _PhaseId
        End Get
        Set(ByVal Value As Guid)
            _PhaseId = Value
        End Set
    End Property

    Public _SelectionId As Guid
    Property SelectionId As Guid
        Get
            Return _SelectionId
        End Get
        Set(ByVal Value As Guid)
            _SelectionId = Value
        End Set
    End Property

    ''' <summary>
    ''' Search reads 1 as the X1/Y1 columns, 2 as X2/Y2 and 5 as XUTM32EUREF89/YUTM32EUREF89.
    ''' </summary>
    Public _Coordinates As Integer
    Property Coordinates As Integer
        Get
            Return _Coordinates
        End Get
        Set(ByVal Value As Integer)
            _Coordinates = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, Search restricts the query to points whose ProjectId equals this area's
    ''' ProjectId.
    ''' </summary>
    Public _ProjectPointsOnly As Boolean
    Property ProjectPointsOnly As Boolean
        Get
            Return _ProjectPointsOnly
        End Get
        Set(ByVal Value As Boolean)
            _ProjectPointsOnly = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, Search deletes and clears the existing selection entries before adding new ones.
    ''' </summary>
    Public _Overwrite As Boolean
    Property Overwrite As Boolean
        Get
            Return _Overwrite
        End Get
        Set(ByVal Value As Boolean)
            _Overwrite = Value
        End Set
    End Property

    Public _DBId2 As Guid
    Property DBId2 As Guid
        Get
            Return _DBId2
        End Get
        Set(ByVal Value As Guid)
            _DBId2 = Value
        End Set
    End Property

    Public _DrawingId As Guid
    Property DrawingId As Guid
        Get
            Return _DrawingId
        End Get
        Set(ByVal Value As Guid)
            _DrawingId = Value
        End Set
    End Property

    Public _Report As String
    Property Report As String
        Get
            Return _Report
        End Get
        Set(ByVal Value As String)
            _Report = Value
        End Set
    End Property

    Public _Enclosure As String
    Property Enclosure As String
        Get
            Return _Enclosure
        End Get
        Set(ByVal Value As String)
            _Enclosure = Value
        End Set
    End Property

    ''' <summary>
    ''' Written by UpdateWKT and parsed by UpdateCoordinates.
    ''' </summary>
    Public _Wkt As String
    Property Wkt As String
        Get
            Return _Wkt
        End Get
        Set(ByVal Value As String)
            _Wkt = Value
        End Set
    End Property

    Public _Geom As String
    Property Geom As String
        Get
            Return _Geom
        End Get
        Set(ByVal Value As String)
            _Geom = Value
        End Set
    End Property

    Public _Active As Boolean
    Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            _Active = Value
        End Set
    End Property

    Public _DataSourceId As Guid
    Property DataSourceId As Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal Value As Guid)
            _DataSourceId = Value
        End Set
    End Property

    ''' <summary>
    ''' Wraps an existing row without adding it to any table; all fields come from Load.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal DataRow As DataRow)
        Try
            Me.Project = Project
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new row with defaults and a unique generated name, and adds it to AreasDataTab.
    ''' The area itself is not added to Project.Areas.
    ''' </summary>
    Public Sub New(ByVal Project As Project)
        Dim Cc As Integer
        Try
            Me.Project = Project
            DataRow = Me.Project.PointDataSet.AreasDataTab.NewRow
            Load(DataRow)
            ProjectId = Project.ProjectId
            AreaId = Guid.NewGuid
            ' Tries Area01, Area02 and so on until Project.Areas has no match. If Area01 and
            ' Area02 exist, the name becomes Area03. FindByArea trims and compares
            ' case-insensitively, and past 99 the format gives "Area100".
            Do
                Cc += 1
                Area = "Area" & Format(Cc, "00")
            Loop While Not IsNothing(Me.Project.Areas.Find(FindByArea(Area)))
            ProjectPointsOnly = False
            Coordinates = 1
            Overwrite = True
            Active = True
            ' The fields are written into the row before Rows.Add, so the added row already holds
            ' the new keys and defaults.
            UpdateRow()
            Me.Project.PointDataSet.AreasDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the parameterless-name constructor, but it takes the name as given and does no
    ''' uniqueness check.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal AreaName As String)
        Try
            Me.Project = Project
            DataRow = Me.Project.PointDataSet.AreasDataTab.NewRow
            Load(DataRow)
            ProjectId = Project.ProjectId
            AreaId = Guid.NewGuid
            Area = AreaName
            ProjectPointsOnly = False
            Coordinates = 1
            Overwrite = True
            Active = True
            UpdateRow()
            Me.Project.PointDataSet.AreasDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the bounding box to the named constructor's defaults; UpdateTree uses it to create each
    ''' grid block.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal AreaName As String, ByVal XMin As Double,
                   ByVal YMin As Double, ByVal XMax As Double, ByVal YMax As Double)
        Try
            Me.Project = Project
            DataRow = Me.Project.PointDataSet.AreasDataTab.NewRow
            Load(DataRow)
            ProjectId = Project.ProjectId
            AreaId = Guid.NewGuid
            Area = AreaName
            Me.XMin = XMin
            Me.YMin = YMin
            Me.XMax = XMax
            Me.YMax = YMax
            ProjectPointsOnly = False
            Coordinates = 1
            Overwrite = True
            Active = True
            UpdateRow()
            Me.Project.PointDataSet.AreasDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the project data set for this AreaId, then binds to the first row of AreasDataTab. If
    ''' the table is empty, only the message is shown and DataRow stays unset.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal AreaId As Guid)
        Try
            Me.Project = Project
            ConnectData = Project.ConnectData
            Me.AreaId = AreaId
            Me.Project.PointDataSet.LoadDataByAreaId(AreaId, False)
            If Not IsNothing(Me.Project.PointDataSet.AreasDataTab) AndAlso Me.Project.PointDataSet.AreasDataTab.Rows.Count > 0 Then
                DataRow = Me.Project.PointDataSet.AreasDataTab.Rows(0)
                Load(DataRow)
            Else
                MsgBox("Error loading area")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' CopyDataRow copies the other area's column values into this area's row, with OverwriteIfNull
    ''' passed through. Load then refreshes the fields from the updated row.
    ''' </summary>
    Public Sub Copy(ByVal Area As Area, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            CopyDataRow(Area.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes both the field and the row column, so no UpdateRow call is needed for this value.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' nz substitutes the given default for null columns. Text fields fall back to "", numeric
    ''' extents and Projection to -999, Guids to Guid.Empty and flags to False.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            ProjectId = nz(DataRow("ProjectId"), System.Guid.Empty)
            AreaId = nz(DataRow("AreaId"), System.Guid.Empty)
            Area = nz(DataRow("Area"), "")
            ' Change is applied to the name with CR+LF first, then CR, LF and tab, each paired
            ' with an empty string.
            Change(Area, vbCrLf, "")
            Change(Area, vbCr, "")
            Change(Area, vbLf, "")
            Change(Area, vbTab, "")
            Description = nz(DataRow("Description"), "")
            Projection = nz(DataRow("Projection"), -999)
            XMin = nz(DataRow("XMin"), -999)
            YMin = nz(DataRow("YMin"), -999)
            XMax = nz(DataRow("XMax"), -999)
            YMax = nz(DataRow("YMax"), -999)
            sAreaId = nz(DataRow("sAreaId"), System.Guid.Empty)
            PhaseId = nz(DataRow("PhaseId"), System.Guid.Empty)
            SelectionId = nz(DataRow("SelectionId"), System.Guid.Empty)
            Coordinates = nz(DataRow("Coordinates"), Project.CoordinatesType.Primary)
            ProjectPointsOnly = nz(DataRow("ProjectPointsOnly"), False)
            Overwrite = nz(DataRow("Overwrite"), False)
            DBId2 = nz(DataRow("DBId2"), System.Guid.Empty)
            DrawingId = nz(DataRow("DrawingId"), System.Guid.Empty)
            Report = nz(DataRow("Report"), "")
            Enclosure = nz(DataRow("Enclosure"), "")
            Wkt = nz(DataRow("Wkt"), "")
            Active = nz(DataRow("Active"), False)
            DataSourceId = nz(DataRow("DataSourceId"), System.Guid.Empty)
            ' Child rows are found through the DataSet relation named AreaVertices, so the row
            ' must belong to a DataSet defining it. Each child becomes an AreaVertex appended to
            ' the list.
            Dim RelatedDataRows() As DataRow = DataRow.GetChildRows("AreaVertices")
            Dim RelatedDataRow As DataRow
            For Each RelatedDataRow In RelatedDataRows
                AreaVertices.Add(New AreaVertex(Me, RelatedDataRow))
            Next RelatedDataRow
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only the two key columns and leaves the rest of the row untouched.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("ProjectId") = nulv(ProjectId, System.Guid.Empty)
            DataRow("AreaId") = nulv(AreaId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of Load. Each field is passed to nulv with the same sentinel Load uses, except
    ''' Coordinates, whose sentinel here is -999. Booleans are written as they stand.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("ProjectId") = nulv(ProjectId, System.Guid.Empty)
            DataRow("AreaId") = nulv(AreaId, System.Guid.Empty)
            DataRow("Area") = nulv(Area, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("Projection") = nulv(Projection, -999)
            DataRow("XMin") = nulv(XMin, -999)
            DataRow("YMin") = nulv(YMin, -999)
            DataRow("XMax") = nulv(XMax, -999)
            DataRow("YMax") = nulv(YMax, -999)
            DataRow("sAreaId") = nulv(sAreaId, System.Guid.Empty)
            DataRow("PhaseId") = nulv(PhaseId, System.Guid.Empty)
            DataRow("SelectionId") = nulv(SelectionId, System.Guid.Empty)
            DataRow("Coordinates") = nulv(Coordinates, -999)
            DataRow("ProjectPointsOnly") = ProjectPointsOnly
            DataRow("Overwrite") = Overwrite
            DataRow("DBId2") = nulv(DBId2, System.Guid.Empty)
            DataRow("DrawingId") = nulv(DrawingId, System.Guid.Empty)
            DataRow("Report") = nulv(Report, "")
            DataRow("Enclosure") = nulv(Enclosure, "")
            DataRow("Wkt") = nulv(Wkt, "")
            DataRow("Active") = Active
            DataRow("DataSourceId") = nulv(DataSourceId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs outside a Try block, so errors from the save reach the caller instead of a message box.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        ' Saves the whole PointDataSet, so pending changes of other rows in it are saved too.
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' DataRow.Delete marks a loaded row as Deleted until the next data set save; a row that was
    ''' only added and never saved is removed at once.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public OpenDrawing As Boolean = False
    ''' <summary>
    ''' Builds a WKT POLYGON from the vertices, or from the bounding box when there are none, and
    ''' stores it in Wkt. Str formats numbers with a period as decimal separator regardless of
    ''' culture.
    ''' </summary>
    Public Sub UpdateWKT()
        Dim MinAreaVertex As AreaVertex = Nothing
        Dim MaxAreaVertex As AreaVertex = Nothing
        Dim Coord As String
        Dim NoOfCoord As Integer = 0
        Dim Wkt1 As StringBuilder
        Try
            Wkt1 = New StringBuilder
            If AreaVertices.Count > 0 Then
                Wkt1.Append("POLYGON ((")
                ' Vertices are emitted in Sequence order, not list order; the first and last are
                ' kept for the closing check.
                For Each AreaVertex As AreaVertex In AreaVertices.OrderBy(Function(Vertex) Vertex.Sequence)
                    NoOfCoord += 1
                    If NoOfCoord = 1 Then
                        MinAreaVertex = AreaVertex
                    End If
                    Coord = Str(AreaVertex.X) & " " & Str(AreaVertex.Y)
                    If NoOfCoord > 1 Then Coord = ", " & Coord
                    Wkt1.Append(Coord)
                    MaxAreaVertex = AreaVertex
                Next AreaVertex
                ' Closes the ring by repeating the first vertex when the last differs by more than
                ' 0.1 in X or Y. For (0,0),(10,0),(10,10) it appends "0 0"; a list ending at
                ' (0.05,0) is treated as already closed.
                If Math.Abs(MaxAreaVertex.X - MinAreaVertex.X) > 0.1 OrElse Math.Abs(MaxAreaVertex.Y - MinAreaVertex.Y) > 0.1 Then
                    Coord = Str(MinAreaVertex.X) & " " & Str(MinAreaVertex.Y)
                    Wkt1.Append(", " & Coord)
                End If
                Wkt1.Append("))")
                Wkt = Wkt1.ToString
            Else
                ' With no vertices, the box is written as five corners: min/min, min/max, max/max,
                ' max/min and back to min/min.
                Wkt1.Append("POLYGON ((")
                Wkt1.Append(Str(XMin) & " " & Str(YMin) & ", ")
                Wkt1.Append(Str(XMin) & " " & Str(YMax) & ", ")
                Wkt1.Append(Str(XMax) & " " & Str(YMax) & ", ")
                Wkt1.Append(Str(XMax) & " " & Str(YMin) & ", ")
                Wkt1.Append(Str(XMin) & " " & Str(YMin))
                Wkt1.Append("))")
                Wkt = Wkt1.ToString
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Parses Wkt into a buffer of at most 5001 points and 51 part starts, writes the fields to the
    ''' row, then appends each parsed point as an AreaVertex with its buffer index.
    ''' </summary>
    Public Sub UpdateCoordinates()
        Dim Cc As Integer = 0
        Dim Vertex As System.Windows.Point()
        Dim VertexPart As Integer()
        Dim NoOfParts As Integer
        Try
            If Wkt <> "" Then
                ReDim Vertex(5000)
                ReDim VertexPart(50)
                WKTParse(Wkt, Vertex, VertexPart, NoOfParts, XMin, YMin, XMax, YMax)
                UpdateRow()
                ' Part Cc spans VertexPart(Cc) through VertexPart(Cc + 1) - 1, so the part array
                ' must hold one more entry than NoOfParts. With VertexPart = {0, 5} and one part,
                ' points 0 to 4 are added.
                For Cc = 0 To NoOfParts - 1
                    Dim PartFrom As Integer
                    Dim PartTo As Integer
                    PartFrom = VertexPart(Cc)
                    PartTo = VertexPart(Cc + 1) - 1
                    For IX As Integer = PartFrom To PartTo
                        AreaVertices.Add(New AreaVertex(Me, IX, Vertex(IX).X, Vertex(IX).Y))
                    Next IX
                Next Cc
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the extents from the vertices only in memory; UpdateRow must follow to store
    ''' them.
    ''' </summary>
    Public Sub UpdateMinMax()
        Dim Cc As Integer = 0
        Try
            ' The sentinels are replaced by the first vertex. With an empty list they remain,
            ' leaving XMin (9e9) greater than XMax (-9e9).
            XMin = 9000000000.0
            YMin = 9000000000.0
            XMax = -9000000000.0
            YMax = -9000000000.0
            For Each Vertex As AreaVertex In AreaVertices
                If Vertex.X < XMin Then XMin = Vertex.X
                If Vertex.Y < YMin Then YMin = Vertex.Y
                If Vertex.X > XMax Then XMax = Vertex.X
                If Vertex.Y > YMax Then YMax = Vertex.Y
            Next Vertex
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Covers the box with square blocks of side Width, each a new Area linked by sAreaId. It
    ''' recurses into each block with half the width while the width exceeds 250, so defaults give
    ''' widths 1000, 500 and 250.
    ''' </summary>
    Public Sub UpdateTree(Optional ByVal Level As Integer = 0, Optional ByVal Width As Double = 1000)
        Try
            Dim XMinI As Double = XMin
            Dim YMinI As Double = YMin
            ' XMaxI and YMaxI start at the minima and are set inside the loops before use.
            Dim XMaxI As Double = XMin
            Dim YMaxI As Double = YMin
            Level += 1
            Do While XMinI < XMax
                YMinI = YMin
                ' Blocks keep full width, so the last column or row can extend past XMax or YMax.
                ' With XMin 0, XMax 1500 and Width 1000, the columns span 0-1000 and 1000-2000.
                XMaxI = XMinI + Width
                Do While YMinI < YMax
                    YMaxI = YMinI + Width
                    ' Name holds level, width padded to four digits and the block's lower-left
                    ' corner, for example "Block 2 0500 1000 0".
                    Dim BlockName As String = "Block " & Format(Level, "0") & " " & Format(Width, "0000") & " " & Format(XMinI, "0") & " " & Format(YMinI, "0")
                    Dim Area As New Area(Project, BlockName, XMinI, YMinI, XMaxI, YMaxI)
                    Area.sAreaId = AreaId
                    ' Only top-level blocks are active; all deeper levels are created inactive.
                    Area.Active = (Level = 1)
                    Area.UpdateWKT()
                    Area.UpdateRow()
                    ' The child receives the already incremented Level, and it increments again on
                    ' entry. A level-1 block of 1000 therefore produces level-2 blocks of 500 and
                    ' level-3 blocks of 250, which are not split further.
                    If Width > 250 Then
                        Area.UpdateTree(Level, Width / 2)
                    End If
                    YMinI = YMaxI
                Loop
                XMinI = XMaxI
            Loop
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The two optional point databases Search queries. When DB1 is Nothing, the first pass uses
    ''' the project's own connection.
    ''' </summary>
    Public DB1 As MetaDataUtilities2.DB
    Public DB2 As MetaDataUtilities2.DB
    ''' <summary>
    ''' Selects points inside the area into Selection. A bounding-box query runs per database, then
    ''' each point returned is tested against the vertex polygon when vertices exist. The form, when
    ''' given, is updated late-bound in Finally even after an error.
    ''' </summary>
    Public Sub Search(Optional ByVal ParentForm As Object = Nothing)
        Dim XPoly(1000) As Double
        Dim YPoly(1000) As Double

        Dim IP As Integer
        Dim DBId As String

        Dim DBConnect As String
        Dim PointDataTab As DataTable
        Dim PointDataRow As DataRow
        Dim CommandStr As String = ""
        Dim ErrorString As String = ""
        Dim X As Double
        Dim Y As Double

        Dim NoPoints As Integer
        Dim NoPointsMap As Integer
        Dim SelectionId1 As SelectionId

        Try

            ' Creates the selection on first use and records its id in the row so it is stored
            ' with the area.
            If IsNothing(Selection) Then
                Selection = New Selection(Project, Area)
                SelectionId = Selection.SelectionId
                UpdateRow()
            End If

            ' Without Overwrite, new entries are added to the existing ones.
            If Overwrite Then
                Dim SelectionId2 As SelectionId
                For Each SelectionId2 In Selection.SelectionIds
                    SelectionId2.Delete()
                Next SelectionId2
                Selection.SelectionIds.Clear()
            End If

            NoPoints = 0
            ' The polygon arrays hold up to 1001 vertices, taken in Sequence order to match
            ' UpdateWKT.
            For Each Vertex As AreaVertex In AreaVertices.OrderBy(Function(AreaVertex) AreaVertex.Sequence)
                XPoly(NoPoints) = Vertex.X
                YPoly(NoPoints) = Vertex.Y
                NoPoints += 1
            Next Vertex

            ' Pass 1 uses DB1 or the project connection; pass 2 uses DB2 and is skipped when DB2
            ' or its connection is missing.
            For IP = 1 To 2
                DBId = ""
                DBConnect = ""
                If IP = 1 Then
                    If IsNothing(DB1) Then
                        DBId = "CalraVan"
                        DBConnect = Project.PointDataSet.ConnectData
                    ElseIf IsNothing(DB1) OrElse IsNothing(DB1.DBConnect) Then
                        Continue For
                    Else
                        DBId = DB1.DBFormat.DBFormat
                        DBConnect = DB1.DBConnect
                    End If
                Else
                    If IsNothing(DB2) OrElse IsNothing(DB2.DBConnect) Then
                        Continue For
                    Else
                        DBId = DB2.DBFormat.DBFormat
                        DBConnect = DB2.DBConnect
                    End If
                End If

                ' The query prefilters by the box on the chosen coordinate columns. The projection
                ' condition applies only to coordinate sets 1 and 2.
                CommandStr = "SELECT * FROM Points WHERE"
                If ProjectPointsOnly Then
                    CommandStr &= " ProjectId = '{" & ProjectId.ToString & "}' AND"
                End If
                If Coordinates = 1 Then
                    CommandStr &= " x1 BETWEEN " & Str(XMin) & " AND " & Str(XMax) & " AND y1 BETWEEN " & Str(YMin) & " AND " & Str(YMax)
                    If Projection > 0 Then
                        CommandStr = CommandStr & " AND Projection1 = " & Str(Projection)
                    End If
                ElseIf Coordinates = 2 Then
                    CommandStr = CommandStr & " x2 BETWEEN " & Str(XMin) & " AND " & Str(XMax) & " AND y2 BETWEEN " & Str(YMin) & " AND " & Str(YMax)
                    If Projection > 0 Then
                        CommandStr = CommandStr & " AND Projection2 = " & Str(Projection)
                    End If
                ElseIf Coordinates = 5 Then
                    CommandStr = CommandStr & " XUTM32EUREF89 BETWEEN " & Str(XMin) & " AND " & Str(XMax) & " AND YUTM32EUREF89 BETWEEN " & Str(YMin) & " AND " & Str(YMax)
                End If
                ' The query is run through dbTable on the chosen connection.
                PointDataTab = New DBUtilities.dbTable(DBConnect, CommandStr, "", True, False, ErrorString, Nothing).DataTable
                For Each PointDataRow In PointDataTab.Rows
                    If Coordinates = 1 Then
                        ' Null coordinates read as -1, so such points go through the same filter
                        ' at (-1,-1).
                        X = nz(PointDataRow("X1"), -1)
                        Y = nz(PointDataRow("Y1"), -1)
                    ElseIf Coordinates = 2 Then
                        X = nz(PointDataRow("X2"), -1)
                        Y = nz(PointDataRow("Y2"), -1)
                    ElseIf Coordinates = 5 Then
                        X = nz(PointDataRow("XUTM32EUREF89"), -1)
                        Y = nz(PointDataRow("YUTM32EUREF89"), -1)
                    End If
                    ' With no vertices the box query alone decides. Otherwise the point is kept
                    ' only when ChPolygon returns True for it against the polygon arrays.
                    If NoPoints = 0 OrElse Utilities.Lines.ChPolygon(XPoly, YPoly, NoPoints, X, Y, 0) Then
                        NoPointsMap += 1
                        SelectionId1 = New SelectionId(Selection)
                        ' Reuses an existing entry for the same PointId when the selection already
                        ' has one, and otherwise creates one for that point.
                        SelectionId1 = Selection.SelectionIds.Find(PointUtilities.SelectionId.FindById(PointDataRow("PointId")))
                        If IsNothing(SelectionId1) Then SelectionId1 = New SelectionId(Selection, CType(PointDataRow("PointId"), Guid))
                        Selection.SelectionIds.Add(SelectionId1)
                    End If
                Next PointDataRow
            Next IP
            ' Saves the selection once, after both databases have been processed.
            Selection.Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' ParentForm is typed Object, so Msg and ProgressEnd are resolved at run time on the
            ' object passed in.
            If Not IsNothing(ParentForm) Then
                ParentForm.Msg.Text = "Finished ..."
                ParentForm.ProgressEnd()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Predicate for List.Find that matches on AreaId.
    ''' </summary>
    Public Shared Function FindByAreaId(ByVal AreaId As Guid) As Predicate(Of Area)
        Return Function(Area2) AreaId = Area2.AreaId
    End Function

    ''' <summary>
    ''' Predicate for List.Find matching names after trimming. Under Option Compare Text, "Area01 "
    ''' matches "area01".
    ''' </summary>
    Public Shared Function FindByArea(ByVal Area As String) As Predicate(Of Area)
        Return Function(Area2) Trim(Area) = Trim(Area2.Area)
    End Function
End Class
