' Converts rows of an ADO.NET DataTable into SharpMap feature tables for the map layer, with one
' builder per geometry kind: points (from WKT or from X/Y columns with optional reprojection),
' two-point lines with optional extra strokes, axis-aligned rectangles and circles. Each builder
' replaces the layer's FeatureDataTable with a new one and filters the source rows with
' DataTable.Select. A feature row is added only when its geometry can be built, so skipped rows
' are simply absent from the layer. Checks on column names only show a message box and processing
' goes on; an exception that escapes a row is shown in a message box and leaves the table partly
' filled. DefaultLabel reads the FeatureDataTable a builder produced, so it is called after one of
' them, and Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports MapUtilities2.GeometryUtilities
Imports NetTopologySuite
Imports NetTopologySuite.Geometries
Imports SharpMap.Data

Partial Public Class MapLayer

    ''' <summary>
    ''' Builds point features, or any geometry given as WKT. When EpsgColumn is given, each row
    ''' carries its own EPSG code, and rows in another system are reprojected into the layer's
    ''' Me.Epsg. Rows whose code matches, or whose reprojection fails, keep their raw X/Y. Pass ""
    ''' for WKTColumn to use X/Y only, or "" for the X/Y columns to use WKT only.
    ''' </summary>
    Public Sub CreatePointFeatureDataTable(ByVal DataTable As DataTable, ByVal Filter As String, ByVal EpsgColumn As String, ByVal XColumn As String, ByVal YColumn As String, ByVal WKTColumn As String)
        Dim Epsg As Integer = 0
        Try
            ' One transformation targeting the layer's EPSG is created up front and reused for
            ' every row that needs reprojecting.
            Dim Transformation As New ProjectionUtilities.Transformation(Map.ProjectionList, Me.Epsg, "")
            If IsNothing(DataTable) Then Exit Sub
            ' Replaces any previous feature table of the layer. The columns are then recreated
            ' with the source names and types in the same order, which the positional ItemArray
            ' copy below depends on.
            FeatureDataTable = New SharpMap.Data.FeatureDataTable(DataTable)
            For Each Column As DataColumn In DataTable.Columns
                Dim NewColumn As New DataColumn(Column.ColumnName, Column.DataType)
                FeatureDataTable.Columns.Add(NewColumn)
            Next
            ' A missing coordinate column only produces a warning and the loop still runs. A bad
            ' name then fails on the first row access and ends in the outer handler.
            If WKTColumn <> "" Then
                If Not DataTable.Columns.Contains(WKTColumn) Then
                    MsgBox("Error in coordinate definitions for datatable: " & DataTable.TableName)
                End If
            End If
            If XColumn <> "" And YColumn <> "" Then
                If Not (DataTable.Columns.Contains(XColumn) Or DataTable.Columns.Contains(YColumn)) Then
                    MsgBox("Error in coordinate definitions for datatable: " & DataTable.TableName)
                End If
            End If
            ' An empty Filter selects every row.
            Dim FilterRows As DataRow() = DataTable.Select(Filter)
            For i = 0 To FilterRows.Length - 1
                Dim Row As DataRow = FilterRows(i)
                Dim NewFeatureDataRow As SharpMap.Data.FeatureDataRow = FeatureDataTable.NewRow
                ' Copies all attribute values by position. The coordinates are later read back
                ' from this copy rather than from Row.
                NewFeatureDataRow.ItemArray = Row.ItemArray
                ' WKT takes precedence when present. A row whose WKT cell is null falls through to
                ' the X/Y branch, so one table may mix both kinds.
                If WKTColumn <> "" AndAlso Not IsDBNull(Row.Item(WKTColumn)) Then
                    Try
                        ' If parsing throws, the empty handler skips the row silently. The Add
                        ' sits inside the Try, so no row without a geometry is added.
                        NewFeatureDataRow.Geometry = SharpMap.Converters.WellKnownText.GeometryFromWKT.Parse(Row.Item(WKTColumn))
                        FeatureDataTable.Rows.Add(NewFeatureDataRow)
                    Catch ex As Exception
                    End Try
                ElseIf XColumn <> "" And YColumn <> "" AndAlso Not IsDBNull(Row.Item(XColumn)) And Not IsDBNull(Row.Item(YColumn)) Then
                    ' Points at or near the origin are treated as missing: the row is skipped when
                    ' both |X| and |Y| are at most 0.0001. For example, (0, 0) is dropped while
                    ' (0, 5) is kept.
                    If Math.Abs(Row.Item(XColumn)) > 0.0001 OrElse Math.Abs(Row.Item(YColumn)) > 0.0001 Then
                        Try
                            ' With no EPSG column, every row is assumed to be in the layer's own
                            ' system.
                            If EpsgColumn <> "" Then
                                Epsg = Utilities.Strings.nz(Row.Item(EpsgColumn), Me.Epsg)
                            Else
                                Epsg = Me.Epsg
                            End If
                            ' In the same system no transform is done. CDbl throws on non-numeric
                            ' cell text, and the inner handler turns that into a skipped row.
                            If Epsg = Me.Epsg Then
                                NewFeatureDataRow.Geometry = New Geometries.Point(CDbl(NewFeatureDataRow(XColumn)), CDbl(NewFeatureDataRow(YColumn)))
                            Else
                                Dim DX As Double, DY As Double
                                ' The reprojected point is read from DX and DY only when Transform
                                ' returns True; otherwise the raw coordinates are used unchanged.
                                If Transformation.Transform(Epsg, NewFeatureDataRow(XColumn), NewFeatureDataRow(YColumn), 0, DX, DY, 0, "") Then
                                    NewFeatureDataRow.Geometry = New Geometries.Point(DX, DY)
                                Else
                                    NewFeatureDataRow.Geometry = New Geometries.Point(CDbl(NewFeatureDataRow(XColumn)), CDbl(NewFeatureDataRow(YColumn)))
                                End If
                            End If
                            FeatureDataTable.Rows.Add(NewFeatureDataRow)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Next
        Catch ex As Exception
            ' Any error outside the per-row handlers ends the whole load here, leaving the rows
            ' added so far in FeatureDataTable.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one MultiLineString per row from the two end points. When a DistanceColumn is
    ''' present, two extra strokes are added to each feature: a five-point line from
    ''' Utilities.Lines.MinMax and a three-point mark at the middle of the segment, sized by the
    ''' row's distance value.
    ''' </summary>
    Public Sub CreateLineFeatureDataTable(ByVal DataTable As DataTable, ByVal Filter As String, ByVal X1Column As String, ByVal Y1Column As String, ByVal X2Column As String, ByVal Y2Column As String, ByVal DistanceColumn As String)
        Dim X1 As Double, Y1 As Double, X2 As Double, Y2 As Double
        Dim XMin As Double, XMax As Double, YMin As Double, YMax As Double
        ' Scratch buffers reused for every row. Despite their names, they hold the X values
        ' (Angle) and Y values (Distance) of the extra stroke points; only the first five slots
        ' are read.
        Dim Angle(10) As Double, Distance(10) As Double
        Try
            If IsNothing(DataTable) Then Exit Sub
            FeatureDataTable = New SharpMap.Data.FeatureDataTable(DataTable)
            For Each Column As DataColumn In DataTable.Columns
                Dim NewColumn As New DataColumn(Column.ColumnName, Column.DataType)
                FeatureDataTable.Columns.Add(NewColumn)
            Next
            ' Each end-point column is checked for being blank or absent, and both cases only
            ' warn.
            If X1Column = "" Then
                MsgBox("Error in X1 column coordinate definitions for datatable: " & DataTable.TableName)
            Else
                If Not DataTable.Columns.Contains(X1Column) Then
                    MsgBox("Error in X1 column coordinate definitions for datatable: " & DataTable.TableName)
                End If
            End If
            If Y1Column = "" Then
                MsgBox("Error in Y1 column coordinate definitions for datatable: " & DataTable.TableName)
            Else
                If Not DataTable.Columns.Contains(Y1Column) Then
                    MsgBox("Error in Y1 column coordinate definitions for datatable: " & DataTable.TableName)
                End If
            End If
            If X2Column = "" Then
                MsgBox("Error in X2 column coordinate definitions for datatable: " & DataTable.TableName)
            Else
                If Not DataTable.Columns.Contains(X2Column) Then
                    MsgBox("Error in X2 column coordinate definitions for datatable: " & DataTable.TableName)
                End If
            End If
            If Y2Column = "" Then
                MsgBox("Error in Y2 column coordinate definitions for datatable: " & DataTable.TableName)
            Else
                If Not DataTable.Columns.Contains(Y2Column) Then
                    MsgBox("Error in Y2 column coordinate definitions for datatable: " & DataTable.TableName)
                End If
            End If

            Dim FilterRows As DataRow() = DataTable.Select(Filter)
            For i = 0 To FilterRows.Length - 1
                Dim Row As DataRow = FilterRows(i)
                Dim NewFeatureDataRow As SharpMap.Data.FeatureDataRow = FeatureDataTable.NewRow
                NewFeatureDataRow.ItemArray = Row.ItemArray
                ' Rows with any null end coordinate are skipped. The And operators evaluate every
                ' IsDBNull, so all four columns must exist, or the outer handler ends the load.
                If Not IsDBNull(Row.Item(X1Column)) And Not IsDBNull(Row.Item(Y1Column)) And Not IsDBNull(Row.Item(X2Column)) And Not IsDBNull(Row.Item(Y2Column)) Then
                    X1 = Row.Item(X1Column)
                    Y1 = Row.Item(Y1Column)
                    X2 = Row.Item(X2Column)
                    Y2 = Row.Item(Y2Column)
                    ' The X extent and the Y extent must each reach 0.01, so horizontal and
                    ' vertical segments are dropped as well as zero-length ones; (0,0)-(10,0.005)
                    ' is skipped. This also keeps the length L below away from zero.
                    If Math.Abs(X2 - X1) < 0.01 Then Continue For
                    If Math.Abs(Y2 - Y1) < 0.01 Then Continue For

                    ' Lines grows to either one or three members, and Lines(0) is always the plain
                    ' segment.
                    Dim Lines(0) As NetTopologySuite.Geometries.LineString
                    Dim Coordinates(1) As Coordinate
                    Coordinates(0) = New Coordinate
                    Coordinates(0).X = X1
                    Coordinates(0).Y = Y1
                    Coordinates(1) = New Coordinate
                    Coordinates(1).X = X2
                    Coordinates(1).Y = Y2
                    Lines(0) = New NetTopologySuite.Geometries.LineString(Coordinates)

                    If DistanceColumn <> "" Then
                        ' A DistanceColumn name that is not in the table is ignored without a
                        ' warning, and the feature gets only the base segment.
                        If DataTable.Columns.Contains(DistanceColumn) Then
                            Dim DX As Double = Utilities.Strings.nz(Row.Item(DistanceColumn), 0)
                            ' MinMax fills Angle(0..4) and Distance(0..4), which are read below as
                            ' the X and Y of five points.
                            Utilities.Lines.MinMax(X1, Y1, X2, Y2, DX, Angle, Distance, XMin, XMax, YMin, YMax)
                            ' ReDim without Preserve allocates a fresh array, so the coordinate
                            ' array handed to Lines(0) is left as it was.
                            ReDim Coordinates(4)
                            Coordinates(0) = New Coordinate(Angle(0), Distance(0))
                            Coordinates(1) = New Coordinate(Angle(1), Distance(1))
                            Coordinates(2) = New Coordinate(Angle(2), Distance(2))
                            Coordinates(3) = New Coordinate(Angle(3), Distance(3))
                            Coordinates(4) = New Coordinate(Angle(4), Distance(4))
                            ReDim Preserve Lines(1)
                            Lines(1) = New NetTopologySuite.Geometries.LineString(Coordinates)

                            ReDim Coordinates(2)
                            Dim H As Double
                            ' H and V become the unit direction of the segment, and L becomes its
                            ' length.
                            H = X2 - X1 ' = Dx
                            Dim V As Double
                            V = Y2 - Y1 ' = Dy
                            Dim L As Double
                            L = H * H + V * V
                            ' L is never zero here because of the 0.01 checks above, so the
                            ' divisions that follow are defined.
                            If L > 0 Then L = Math.Sqrt(L)
                            H = H / L
                            V = V / L
                            ' Builds a three-point mark centred on the midpoint: two points on the
                            ' segment DX/8 before and after it, and an apex DX/6 off the segment
                            ' on its left side (direction (-V, H)). Example: (0,0)-(30,40) with DX
                            ' = 48 gives L = 50, H = 0.6 and V = 0.8, so the points are (11.4,
                            ' 15.2), (8.6, 24.8) and (18.6, 24.8).
                            Angle(0) = X1 + (0.5 * L - 0.125 * DX) * H
                            Distance(0) = Y1 + (0.5 * L - 0.125 * DX) * V
                            Angle(1) = X1 + 0.5 * H * L - 1 / 6 * DX * V
                            Distance(1) = Y1 + 0.5 * V * L + 1 / 6 * DX * H
                            Angle(2) = X1 + (0.5 * L + 0.125 * DX) * H
                            Distance(2) = Y1 + (0.5 * L + 0.125 * DX) * V
                            Coordinates(0) = New Coordinate(Angle(0), Distance(0))
                            Coordinates(1) = New Coordinate(Angle(1), Distance(1))
                            Coordinates(2) = New Coordinate(Angle(2), Distance(2))
                            ReDim Preserve Lines(2)
                            Lines(2) = New NetTopologySuite.Geometries.LineString(Coordinates)
                        End If
                    End If
                    ' All lines of the row become one feature, so the segment and its strokes form
                    ' a single geometry.
                    NewFeatureDataRow.Geometry = New Geometries.MultiLineString(Lines)
                    FeatureDataTable.Rows.Add(NewFeatureDataRow)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Turns two opposite corner coordinates per row into an axis-aligned rectangle polygon,
    ''' copying the row's attributes as the point and line builders do.
    ''' </summary>
    Public Sub CreateRectangleFeatureDataTable(ByVal DataTable As DataTable, ByVal Filter As String, ByVal X1Column As String, ByVal Y1Column As String, ByVal X2Column As String, ByVal Y2Column As String)
        Dim X1 As Double, Y1 As Double, X2 As Double, Y2 As Double
        Try
            If IsNothing(DataTable) Then Exit Sub
            FeatureDataTable = New SharpMap.Data.FeatureDataTable(DataTable)
            For Each Column As DataColumn In DataTable.Columns
                Dim NewColumn As New DataColumn(Column.ColumnName, Column.DataType)
                FeatureDataTable.Columns.Add(NewColumn)
            Next
            If X1Column = "" Then
                MsgBox("Error in X1 column coordinate definitions for datatable: " & DataTable.TableName)
            Else
                If Not DataTable.Columns.Contains(X1Column) Then
                    MsgBox("Error in X1 column coordinate definitions for datatable: " & DataTable.TableName)
                End If
            End If
            If Y1Column = "" Then
                MsgBox("Error in Y1 column coordinate definitions for datatable: " & DataTable.TableName)
            Else
                If Not DataTable.Columns.Contains(Y1Column) Then
                    MsgBox("Error in Y1 column coordinate definitions for datatable: " & DataTable.TableName)
                End If
            End If
            If X2Column = "" Then
                MsgBox("Error in X2 column coordinate definitions for datatable: " & DataTable.TableName)
            Else
                If Not DataTable.Columns.Contains(X2Column) Then
                    MsgBox("Error in X2 column coordinate definitions for datatable: " & DataTable.TableName)
                End If
            End If
            If Y2Column = "" Then
                MsgBox("Error in Y2 column coordinate definitions for datatable: " & DataTable.TableName)
            Else
                If Not DataTable.Columns.Contains(Y2Column) Then
                    MsgBox("Error in Y2 column coordinate definitions for datatable: " & DataTable.TableName)
                End If
            End If

            Dim FilterRows As DataRow() = DataTable.Select(Filter)
            For i = 0 To FilterRows.Length - 1
                Dim Row As DataRow = FilterRows(i)
                Dim NewFeatureDataRow As SharpMap.Data.FeatureDataRow = FeatureDataTable.NewRow
                NewFeatureDataRow.ItemArray = Row.ItemArray
                If Not IsDBNull(Row.Item(X1Column)) And Not IsDBNull(Row.Item(Y1Column)) And Not IsDBNull(Row.Item(X2Column)) And Not IsDBNull(Row.Item(Y2Column)) Then
                    X1 = Row.Item(X1Column)
                    Y1 = Row.Item(Y1Column)
                    X2 = Row.Item(X2Column)
                    Y2 = Row.Item(Y2Column)
                    ' Rectangles narrower or lower than 0.01 are skipped, so no zero-area ring is
                    ' built.
                    If Math.Abs(X2 - X1) < 0.01 Then Continue For
                    If Math.Abs(Y2 - Y1) < 0.01 Then Continue For

                    ' Five coordinates: the corners (X1,Y1), (X2,Y1), (X2,Y2) and (X1,Y2), then
                    ' the first corner again, because a LinearRing must be closed. The corners may
                    ' come in either order; for example, (0,0) and (10,5) give a 10 by 5 box.
                    Dim Coordinates(4) As Coordinate
                    Coordinates(0) = New Coordinate(X1, Y1)
                    Coordinates(1) = New Coordinate(X2, Y1)
                    Coordinates(2) = New Coordinate(X2, Y2)
                    Coordinates(3) = New Coordinate(X1, Y2)
                    Coordinates(4) = New Coordinate(X1, Y1)
                    Dim Ring As New LinearRing(Coordinates)
                    Dim Polygon As New NetTopologySuite.Geometries.Polygon(Ring)
                    NewFeatureDataRow.Geometry = Polygon
                    FeatureDataTable.Rows.Add(NewFeatureDataRow)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the first of PointNo, Phase, Section, Area, Alignment and ProjectNo found in the
    ''' feature table as the label column and turns labelling on. With none present, LabelColumn and
    ''' LabelActive keep their current values. FeatureDataTable must already be set by a builder;
    ''' otherwise the error is shown in a message box.
    ''' </summary>
    Public Sub DefaultLabel()
        Try
            If FeatureDataTable.Columns.Contains("PointNo") Then
                LabelColumn = "PointNo"
                LabelActive = True
            ElseIf FeatureDataTable.Columns.Contains("Phase") Then
                LabelColumn = "Phase"
                LabelActive = True
            ElseIf FeatureDataTable.Columns.Contains("Section") Then
                LabelColumn = "Section"
                LabelActive = True
            ElseIf FeatureDataTable.Columns.Contains("Area") Then
                LabelColumn = "Area"
                LabelActive = True
            ElseIf FeatureDataTable.Columns.Contains("Alignment") Then
                LabelColumn = "Alignment"
                LabelActive = True
            ElseIf FeatureDataTable.Columns.Contains("ProjectNo") Then
                LabelColumn = "ProjectNo"
                LabelActive = True
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one circle polygon per row, sized from ValueColumn. Unlike the point, line and
    ''' rectangle builders, this method adds no columns and copies no attribute values, so each
    ''' feature row holds only its geometry.
    ''' </summary>
    Public Sub CreateCircleFeatureDataTable(ByVal DataTable As DataTable, ByVal Filter As String, ByVal XColumn As String, ByVal YColumn As String, ByVal ValueColumn As String, Optional ByVal Scale As Double = 40)

        Try
            If IsNothing(DataTable) Then Exit Sub
            FeatureDataTable = New SharpMap.Data.FeatureDataTable(DataTable)

            If XColumn = "" Then
                MsgBox("Error in X column coordinate definitions for datatable: " & DataTable.TableName)
            Else
                If Not DataTable.Columns.Contains(XColumn) Then
                    MsgBox("Error in X column coordinate definitions for datatable: " & DataTable.TableName)
                End If
            End If
            If YColumn = "" Then
                MsgBox("Error in Y1 column coordinate definitions for datatable: " & DataTable.TableName)
            Else
                If Not DataTable.Columns.Contains(YColumn) Then
                    MsgBox("Error in Y1 column coordinate definitions for datatable: " & DataTable.TableName)
                End If
            End If
            If ValueColumn = "" Then
                MsgBox("Error in Value column definitions for datatable: " & DataTable.TableName)
            Else
                If Not DataTable.Columns.Contains(ValueColumn) Then
                    MsgBox("Error in Value column definitions for datatable: " & DataTable.TableName)
                End If
            End If

            Dim FilterRows As DataRow() = DataTable.Select(Filter)
            For i = 0 To FilterRows.Length - 1
                Dim Row As DataRow = FilterRows(i)
                Dim NewFeatureDataRow As SharpMap.Data.FeatureDataRow = FeatureDataTable.NewRow
                ' Rows with a null X, Y or value are skipped.
                If Not IsDBNull(Row.Item(XColumn)) And Not IsDBNull(Row.Item(YColumn)) And Not IsDBNull(Row.Item(ValueColumn)) Then
                    Dim X As Double = Row.Item(XColumn)
                    Dim Y As Double = Row.Item(YColumn)
                    ' The radius is the row value times the layer's ValueScale member; for
                    ' example, a value of 5 with ValueScale 2 gives radius 10.
                    Dim Radius As Double = Row.Item(ValueColumn) * ValueScale
                    ' Circle receives the centre, the values 0 and 360 and the radius, and the
                    ' polygon it returns becomes the row's geometry.
                    Dim C As NetTopologySuite.Geometries.Polygon = Circle(New Coordinate(X, Y), 0, 360, Radius)
                    NewFeatureDataRow.Geometry = C
                    FeatureDataTable.Rows.Add(NewFeatureDataRow)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Like the overload above, but without a value column: every row gets a circle at (X, Y) built
    ''' with the single Radius variable, and rows again carry only their geometry.
    ''' </summary>
    Public Sub CreateCircleFeatureDataTable(ByVal DataTable As DataTable, ByVal Filter As String, ByVal XColumn As String, ByVal YColumn As String, Optional ByVal dr As Double = 10, Optional ByVal Scale As Double = 40)

        Try
            If IsNothing(DataTable) Then Exit Sub
            FeatureDataTable = New SharpMap.Data.FeatureDataTable(DataTable)

            If XColumn = "" Then
                MsgBox("Error in X column coordinate definitions for datatable: " & DataTable.TableName)
            Else
                If Not DataTable.Columns.Contains(XColumn) Then
                    MsgBox("Error in X column coordinate definitions for datatable: " & DataTable.TableName)
                End If
            End If
            If YColumn = "" Then
                MsgBox("Error in Y1 column coordinate definitions for datatable: " & DataTable.TableName)
            Else
                If Not DataTable.Columns.Contains(YColumn) Then
                    MsgBox("Error in Y1 column coordinate definitions for datatable: " & DataTable.TableName)
                End If
            End If

            Dim X As Double, Y As Double, Radius As Double
            Dim row As DataRow
            Dim FilterRows As DataRow() = DataTable.Select(Filter)
            For I = 0 To FilterRows.Length - 1
                row = FilterRows(I)
                Dim NewFeatureDataRow As SharpMap.Data.FeatureDataRow = FeatureDataTable.NewRow
                If Not IsDBNull(row.Item(XColumn)) And Not IsDBNull(row.Item(YColumn)) Then
                    X = row.Item(XColumn)
                    Y = row.Item(YColumn)
                    ' Radius is declared once before the loop and passed unchanged for each row,
                    ' so every circle from this call gets the same size.
                    Dim C As NetTopologySuite.Geometries.Polygon = Circle(New Coordinate(X, Y), 0, 360, Radius)
                    NewFeatureDataRow.Geometry = C
                    FeatureDataTable.Rows.Add(NewFeatureDataRow)
                End If
            Next
        Catch ex As Exception
            ' As in the other builders, an error here ends the load and leaves the circles built
            ' so far in the table.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
