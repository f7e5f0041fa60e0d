' Holds one map layer of a drawing area as a single drMaps record, and can load, create, save,
' copy or delete that record through dbTable queries keyed by MapId. At load time each of the nine
' expression strings is wrapped in a DrawExpr evaluator. Size, OutDataTable and SVG then read
' every row of the map's data table through those evaluators, and they share the DataTable and
' DataRow fields. Size must run before SVG, because SVG only reads rows when Size has set HasData.
' SVG writes a group element holding either a background image from the referenced Map or a row of
' section strip images built from surface values. Errors are shown in a message box, and a failed
' load sets HasError, which makes SVG do nothing.
Option Compare Text
Imports MapUtilities2
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports DrawUtilities2.Draw
Imports System.Xml
Imports Telerik.Windows.Documents.Fixed.FormatProviders
Imports DBUtilities
Imports Utilities
Imports LogUtilities
Public Class DrawMap
    Inherits DrawMapReference
    ''' <summary>
    ''' These are the public backing fields for the properties in the Properties region, so callers
    ''' can read and write them directly without going through the properties.
    ''' </summary>
    Public _AreaId As Guid
    Public _MapName As String
    Public _Sequence As Integer
    Public _DesignTitle As DrawTxt
    ''' <summary>
    ''' The map type is stored as a plain Integer; the MapType property converts it to and from
    ''' Draw.MapType.
    ''' </summary>
    Public _MapType As Integer
    Public _MapReference As Guid
    Public _MinZoom As Single
    Public _Table As String
    Public _Values As DrawValues
    Public _ProjectionExpr As String
    Public _XExpr As String
    Public _YExpr As String
    Public _X1Expr As String
    Public _Y1Expr As String
    Public _X2Expr As String
    Public _Y2Expr As String
    Public _DistanceExpr As String
    Public _MarkerExpr As String
    Public _DisplayMarker As Boolean
    Public _Marker As DrawSym
    Public _Clip As Boolean
    Public _CADLayer As String
    '
    Public ConnectMap As String
    ''' <summary>
    ''' Created in SVG, and only when MapReference is not Guid.Empty; the Area and Section branches
    ''' call GetImage on it.
    ''' </summary>
    Public Map As Map
    '
    Private p As DrawExpr
    Private x As DrawExpr
    Private y As DrawExpr
    Private x1 As DrawExpr
    Private y1 As DrawExpr
    Private x2 As DrawExpr
    Private y2 As DrawExpr
    Private d As DrawExpr
    Private m As DrawExpr
    ''' <summary>
    ''' The source table and the row currently being evaluated; Size, OutDataTable and SVG each
    ''' overwrite both on every call.
    ''' </summary>
    Public DataTable As DataTable
    Public DataRow As DataRow
    ''' <summary>
    ''' Bounding box of every numeric x, y, x1, y1, x2 and y2 value, filled in by Size. If no
    ''' coordinate is numeric, the seed values remain, so XMin is greater than XMax.
    ''' </summary>
    Public XMin As Double
    Public XMax As Double
    Public YMin As Double
    Public YMax As Double
    ''' <summary>
    ''' Set only by Size; SVG skips reading data rows while this is False.
    ''' </summary>
    Public HasData As Boolean = False
    ''' <summary>
    ''' Set when either constructor's load fails; SVG returns at once when it is True.
    ''' </summary>
    Public HasError As Boolean = False
    Public FormMap As Object
#Region "Properties"
    ''' <summary>
    ''' Each property in this region only reads or writes its matching underscore field, with no
    ''' validation and no notification.
    ''' </summary>
    Public Property AreaId As Guid
        Get
            Return _AreaId
        End Get
        Set(value As Guid)
            _AreaId = value
        End Set
    End Property
    Public Property MapName As String
        Get
            Return _MapName
        End Get
        Set(value As String)
            _MapName = value
        End Set
    End Property
    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(value As Integer)
            _Sequence = value
        End Set
    End Property
    Public Property DesignTitle As DrawTxt
        Get
            Return _DesignTitle
        End Get
        Set(value As DrawTxt)
            _DesignTitle = value
        End Set
    End Property
    ''' <summary>
    ''' Converts implicitly between the Integer field and the Draw.MapType enumeration in both
    ''' directions.
    ''' </summary>
    Public Property MapType As Draw.MapType
        Get
            Return _MapType
        End Get
        Set(value As Draw.MapType)
            _MapType = value
        End Set
    End Property
    Public Property MapReference As Guid
        Get
            Return _MapReference
        End Get
        Set(value As Guid)
            _MapReference = value
        End Set
    End Property
    Public Property MinZoom As Single
        Get
            Return _MinZoom
        End Get
        Set(value As Single)
            _MinZoom = value
        End Set
    End Property
    Public Property Table As String
        Get
            Return _Table
        End Get
        Set(value As String)
            _Table = value
        End Set
    End Property
    Public Property Values As DrawValues
        Get
            Return _Values
        End Get
        Set(value As DrawValues)
            _Values = value
        End Set
    End Property
    '
    Public Property ProjectionExpr As String
        Get
            Return _ProjectionExpr
        End Get
        Set(value As String)
            _ProjectionExpr = value
        End Set
    End Property
    '
    Public Property XExpr As String
        Get
            Return _XExpr
        End Get
        Set(value As String)
            _XExpr = value
        End Set
    End Property
    Public Property YExpr As String
        Get
            Return _YExpr
        End Get
        Set(value As String)
            _YExpr = value
        End Set
    End Property
    Public Property X1Expr As String
        Get
            Return _X1Expr
        End Get
        Set(value As String)
            _X1Expr = value
        End Set
    End Property
    Public Property Y1Expr As String
        Get
            Return _Y1Expr
        End Get
        Set(value As String)
            _Y1Expr = value
        End Set
    End Property
    Public Property X2Expr As String
        Get
            Return _X2Expr
        End Get
        Set(value As String)
            _X2Expr = value
        End Set
    End Property
    Public Property Y2Expr As String
        Get
            Return _Y2Expr
        End Get
        Set(value As String)
            _Y2Expr = value
        End Set
    End Property
    Public Property DistanceExpr As String
        Get
            Return _DistanceExpr
        End Get
        Set(value As String)
            _DistanceExpr = value
        End Set
    End Property
    Public Property MarkerExpr As String
        Get
            Return _MarkerExpr
        End Get
        Set(value As String)
            _MarkerExpr = value
        End Set
    End Property
    Public Property DisplayMarker As Boolean
        Get
            Return _DisplayMarker
        End Get
        Set(value As Boolean)
            _DisplayMarker = value
        End Set
    End Property
    Public Property Marker As DrawSym
        Get
            Return _Marker
        End Get
        Set(value As DrawSym)
            _Marker = value
        End Set
    End Property
    Public Property Clip As Boolean
        Get
            Return _Clip
        End Get
        Set(value As Boolean)
            _Clip = value
        End Set
    End Property
    Public Property CADLayer As String
        Get
            Return _CADLayer
        End Get
        Set(value As String)
            _CADLayer = value
        End Set
    End Property


#End Region
    '
#Region "New"
    ''' <summary>
    ''' Builds a map from an existing drMaps row, whose DataSet must also provide the DrawingMaps
    ''' child relation.
    ''' </summary>
    Public Sub New(ByVal DrawArea As DrawArea, ByVal MRow As DataRow)
        MyBase.New()
        LoadNew(DrawArea, MRow)
    End Sub
    ''' <summary>
    ''' Copies every column of the row into the properties. The nz defaults are used for DBNull:
    ''' -999 for Sequence and MinZoom, 1 for MapTypeId, empty strings, Guid.Empty and False. Title,
    ''' value and marker settings are built from the same row. The method then loads the references
    ''' from the child rows and finally creates the evaluators from the expression strings just
    ''' read. A missing column throws; the catch shows it and sets HasError, and any later steps are
    ''' skipped.
    ''' </summary>
    Public Sub LoadNew(ByVal DrawArea As DrawArea, ByVal MRow As DataRow)
        Dim SaveCrit As Boolean = False
        '
        Try
            Me.DrawArea = DrawArea
            ' Draw must be assigned before the DrawSym for Marker is built, because that
            ' constructor receives Draw.
            Draw = DrawArea.Draw
            ConnectMap = Draw.ConnectMap
            '
            AreaId = nz(MRow.Item("AreaId"), Guid.Empty)
            MapId = nz(MRow.Item("MapId"), Guid.Empty)
            MapName = nz(MRow.Item("MapName"), "")
            Sequence = nz(MRow.Item("Sequence"), -999)
            DesignTitle = New DrawTxt(DrawArea, MRow, "DesignTitle", 0)
            MapType = nz(MRow.Item("MapTypeId"), 1)
            MapReference = nz(MRow.Item("MapReference"), Guid.Empty)
            MinZoom = nz(MRow.Item("MinZoom"), -999)
            Table = nz(MRow.Item("Table"), "")
            Values = New DrawValues(MRow, "")
            ProjectionExpr = nz(MRow.Item("ProjectionExpr"), "")
            XExpr = nz(MRow.Item("XExpr"), "")
            YExpr = nz(MRow.Item("YExpr"), "")
            X1Expr = nz(MRow.Item("X1Expr"), "")
            Y1Expr = nz(MRow.Item("Y1Expr"), "")
            X2Expr = nz(MRow.Item("X2Expr"), "")
            Y2Expr = nz(MRow.Item("Y2Expr"), "")
            DistanceExpr = nz(MRow.Item("DistanceExpr"), "")
            MarkerExpr = nz(MRow.Item("MarkerExpr"), "")
            DisplayMarker = nz(MRow.Item("DisplayMarker"), False)
            Marker = New DrawSym(Draw, MRow, "Marker")
            Clip = nz(MRow.Item("Clip"), False)
            CADLayer = nz(MRow.Item("CADLayer"), "")
            Visible = nz(MRow.Item("Visible"), False)
            Active = nz(MRow.Item("Active"), False)
            '
            For Each DRow As DataRow In MRow.GetChildRows("DrawingMaps")
                LoadReference(DRow)
            Next
            '
            p = New DrawExpr(Me, "ProjectionExpr_Eval", ProjectionExpr)
            x = New DrawExpr(Me, "xExpr_Eval", XExpr)
            y = New DrawExpr(Me, "yExpr_Eval", YExpr)
            x1 = New DrawExpr(Me, "x1Expr_Eval", X1Expr)
            y1 = New DrawExpr(Me, "y1Expr_Eval", Y1Expr)
            x2 = New DrawExpr(Me, "x2Expr_Eval", X2Expr)
            y2 = New DrawExpr(Me, "y2Expr_Eval", Y2Expr)
            d = New DrawExpr(Me, "DistanceExpr_Eval", DistanceExpr)
            m = New DrawExpr(Me, "MarkerExpr_Eval", MarkerExpr)
            '
            If SaveCrit Then
                Save()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            HasError = True
        End Try
    End Sub
#End Region
#Region "New"
    ''' <summary>
    ''' Creates a new map. It appends a row to drMaps with a fresh MapId and a few defaults, saves
    ''' that row, and then loads it through LoadNew exactly as an existing row would be loaded.
    ''' </summary>
    Public Sub New(ByVal DrawArea As DrawArea)
        MyBase.New()
        Dim Db1 As dbTable
        Dim DTable As DataTable
        Dim MRow As DataRow
        Dim ErrorString As String = ""
        '
        Try
            Me.DrawArea = DrawArea
            Draw = DrawArea.Draw
            '
            Db1 = New dbTable(Draw.ConnectDraw, "Select * from drMaps where MapId = {" & MapId.ToString & "}", "drMaps", True, False, ErrorString, Nothing)
            DTable = Db1.DataTable
            MRow = DTable.NewRow
            ' Columns not set here stay DBNull, so LoadNew gives them its nz defaults. For
            ' example, Sequence and MinZoom become -999 and the expressions become empty.
            MRow.Item("AreaId") = DrawArea.AreaId
            MRow.Item("MapId") = Guid.NewGuid
            MRow.Item("MapName") = "New Map"
            MRow.Item("DesignTitle") = "New Map"
            MRow.Item("MapTypeId") = 1
            MRow.Item("Visible") = True
            DTable.Rows.Add(MRow)
            ' The row is written before LoadNew, so that a later Save, Copy or Delete that queries
            ' by MapId can find it.
            Db1.Save(ErrorString)
            '
            LoadNew(DrawArea, MRow)

            '
        Catch ex As Exception
            MsgBox(ex.ToString)
            HasError = True
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Re-reads the drMaps row for MapId and overwrites every column except MapId from the current
    ''' property values, then saves it and the references. If no row has this MapId, nothing is
    ''' written to drMaps, but SaveReference still runs.
    ''' </summary>
    Public Sub Save()
        Dim Db1 As dbTable
        Dim DTable As DataTable
        Dim MRow As DataRow
        Dim ErrorString As String = ""
        '
        Try
            Db1 = New dbTable(Draw.ConnectDraw, "Select * from drMaps where MapId = {" & MapId.ToString & "}", "drMaps", True, False, ErrorString, Nothing)
            DTable = Db1.DataTable
            For Each MRow In DTable.Rows
                MRow.Item("AreaId") = DrawArea.AreaId
                ' The defaults passed to nulv match those LoadNew passes to nz, so a saved and
                ' reloaded map keeps values such as -999 unchanged.
                MRow.Item("MapName") = nulv(MapName, "")
                MRow.Item("Sequence") = nulv(Sequence, -999)
                ' DesignTitle, Values and Marker each write their own columns into the same row.
                DesignTitle.Save(MRow)
                MRow.Item("MapTypeId") = MapType
                MRow.Item("MapReference") = nulv(MapReference, Guid.Empty)
                MRow.Item("MinZoom") = nulv(MinZoom, -999)
                MRow.Item("Table") = nulv(Table, "")
                Values.Save(MRow)
                MRow.Item("ProjectionExpr") = nulv(ProjectionExpr, "")
                MRow.Item("XExpr") = nulv(XExpr, "")
                MRow.Item("YExpr") = nulv(YExpr, "")
                MRow.Item("X1Expr") = nulv(X1Expr, "")
                MRow.Item("Y1Expr") = nulv(Y1Expr, "")
                MRow.Item("X2Expr") = nulv(X2Expr, "")
                MRow.Item("Y2Expr") = nulv(Y2Expr, "")
                MRow.Item("DistanceExpr") = nulv(DistanceExpr, "")
                MRow.Item("MarkerExpr") = nulv(MarkerExpr, "")
                MRow.Item("DisplayMarker") = DisplayMarker
                Marker.Save(MRow)
                MRow.Item("Clip") = Clip
                MRow.Item("CADLayer") = nulv(CADLayer, "")
                MRow.Item("Visible") = Visible
                MRow.Item("Active") = Active
            Next
            Db1.Save(ErrorString)
            SaveReference()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Duplicates the stored drMaps row, not the in-memory properties, so unsaved edits are not
    ''' copied. The copy gets a new MapId, has " Copy" appended to its name, and uses that name as
    ''' its design title. For example, "Pipes" becomes "Pipes Copy" for both. Returns the new
    ''' DrawMap, or Nothing when no row exists or the copy fails.
    ''' </summary>
    Public Function Copy() As DrawMap
        Dim Db1 As dbTable
        Dim DTable As DataTable
        Dim MRow As DataRow
        Dim NrRow As DataRow
        Dim ErrorString As String = ""
        '
        Try
            Db1 = New dbTable(Draw.ConnectDraw, "Select * from drMaps where MapId = {" & MapId.ToString & "}", "drMaps", True, False, ErrorString, Nothing)
            DTable = Db1.DataTable
            If DTable.Rows.Count > 0 Then
                MRow = DTable.Rows(0)
                NrRow = DTable.NewRow
                ' ItemArray copies every column value at once, and the key and name are then
                ' replaced.
                NrRow.ItemArray = MRow.ItemArray
                NrRow.Item("MapId") = Guid.NewGuid
                NrRow.Item("MapName") = NrRow.Item("MapName") + " Copy"
                NrRow.Item("DesignTitle") = NrRow.Item("MapName")
                DTable.Rows.Add(NrRow)
                Db1.Save(ErrorString)
                Copy = New DrawMap(DrawArea, NrRow)
            Else
                Copy = Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Copy = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Deletes every drMaps row with this MapId. Only drMaps is touched here, and this object stays
    ''' in memory unchanged.
    ''' </summary>
    Public Sub Delete()
        Dim Db1 As dbTable
        Dim DTable As DataTable
        Dim MRow As DataRow
        Dim ErrorString As String = ""
        '
        Try
            Db1 = New dbTable(Draw.ConnectDraw, "Select * from drMaps where MapId = {" & MapId.ToString & "}", "drMaps", True, False, ErrorString, Nothing)
            DTable = Db1.DataTable
            For Each MRow In DTable.Rows
                MRow.Delete()
            Next
            Db1.Save(ErrorString)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Works out the data extents and HasData. The source is Values.DataTable when Values.Text is
    ''' not empty; otherwise it is the DSet table named by Table; otherwise the method exits with
    ''' HasData False. Only the projection and the six coordinate expressions are read. A failed
    ''' Read exits the method, leaving the extents as they stood for the rows read so far.
    ''' </summary>
    Public Sub Size()
        Dim Row As DataRow
        '
        Try
            HasData = False
            If Values.Text <> "" Then
                DataTable = Values.DataTable
            ElseIf Draw.DSet.Tables.Contains(Table) Then
                DataTable = Draw.DSet.Tables(Table)
            Else
                Exit Sub
            End If
            If IsNothing(DataTable) Then
                Exit Sub
            End If
            ' The extents are seeded outside any expected range so that the first numeric value
            ' replaces both the minimum and the maximum.
            XMin = 9000000000.0#
            XMax = -9000000000.0#
            YMin = 9000000000.0#
            YMax = -9000000000.0#
            '
            For Each Row In DataTable.Rows
                DataRow = Row
                If Not p.Read(DataRow, True) Then
                    Exit Sub
                End If
                If Not x.Read(DataRow, True) Then
                    Exit Sub
                End If
                If Not y.Read(DataRow, True) Then
                    Exit Sub
                End If
                If Not x1.Read(DataRow, True) Then
                    Exit Sub
                End If
                If Not y1.Read(DataRow, True) Then
                    Exit Sub
                End If
                If Not x2.Read(DataRow, True) Then
                    Exit Sub
                End If
                If Not y2.Read(DataRow, True) Then
                    Exit Sub
                End If
                '
                If Not p.HasValue Then
                    p.Value = 25832
                    p.HasValue = True
                End If
                If p.HasValue And p.IsNumeric Then
                    HasData = True
                End If
                ' The start, end and point coordinates all widen the same box. For example, rows
                ' with (x=10, y=5) and (x=30, y=-2) give XMin 10, XMax 30, YMin -2 and YMax 5.
                If x.HasValue And x.IsNumeric Then
                    HasData = True
                    If x.Value < XMin And x.IsNumeric Then
                        XMin = x.Value
                    End If
                    If x.Value > XMax And x.IsNumeric Then
                        XMax = x.Value
                    End If
                End If
                If y.HasValue And y.IsNumeric Then
                    HasData = True
                    If y.Value < YMin And y.IsNumeric Then
                        YMin = y.Value
                    End If
                    If y.Value > YMax And y.IsNumeric Then
                        YMax = y.Value
                    End If
                End If
                If x1.HasValue And x1.IsNumeric Then
                    HasData = True
                    If x1.Value < XMin And x1.IsNumeric Then
                        XMin = x1.Value
                    End If
                    If x1.Value > XMax And x1.IsNumeric Then
                        XMax = x1.Value
                    End If
                End If
                If y1.HasValue And y1.IsNumeric Then
                    HasData = True
                    If y1.Value < YMin And y1.IsNumeric Then
                        YMin = y1.Value
                    End If
                    If y1.Value > YMax And y1.IsNumeric Then
                        YMax = y1.Value
                    End If
                End If
                If x2.HasValue And x2.IsNumeric Then
                    HasData = True
                    If x2.Value < XMin And x2.IsNumeric Then
                        XMin = x2.Value
                    End If
                    If x2.Value > XMax And x2.IsNumeric Then
                        XMax = x2.Value
                    End If
                End If
                If y2.HasValue And y2.IsNumeric Then
                    HasData = True
                    If y2.Value < YMin And y2.IsNumeric Then
                        YMin = y2.Value
                    End If
                    If y2.Value > YMax And y2.IsNumeric Then
                        YMax = y2.Value
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Evaluates all nine expressions for each source row and returns them as a new table, with one
    ''' column per expression name and one row per source row. It returns Nothing when the source
    ''' table is missing, when any Read fails, or when an exception occurs. The source rule is the
    ''' same as in Size, except that a missing table name makes the indexer return Nothing, and the
    ''' IsNothing test then catches it.
    ''' </summary>
    Public Function OutDataTable() As DataTable
        Dim Row As DataRow
        Dim DRow As DataRow
        Dim DTable As New DataTable
        '
        Try
            If Values.Text <> "" Then
                DataTable = Values.DataTable
            Else
                DataTable = Draw.DSet.Tables(Table)
            End If
            If IsNothing(DataTable) Then
                Return Nothing
            End If
            ' The X columns are typed Single and the others String, so each evaluated value is
            ' converted on assignment. A value that cannot be converted throws, and the catch then
            ' returns Nothing.
            DTable.Columns.Add("ProjectionExpr", GetType(String))
            DTable.Columns.Add("XExpr", GetType(Single))
            DTable.Columns.Add("YExpr", GetType(String))
            DTable.Columns.Add("X1Expr", GetType(Single))
            DTable.Columns.Add("Y1Expr", GetType(String))
            DTable.Columns.Add("X2Expr", GetType(Single))
            DTable.Columns.Add("Y2Expr", GetType(String))
            DTable.Columns.Add("DistanceExpr", GetType(String))
            DTable.Columns.Add("MarkerExpr", GetType(String))
            '
            For Each Row In DataTable.Rows
                DataRow = Row
                If Not p.Read(DataRow, True) Then
                    Return Nothing
                End If
                If Not x.Read(DataRow, True) Then
                    Return Nothing
                End If
                If Not y.Read(DataRow, True) Then
                    Return Nothing
                End If
                If Not x1.Read(DataRow, True) Then
                    Return Nothing
                End If
                If Not y1.Read(DataRow, True) Then
                    Return Nothing
                End If
                If Not x2.Read(DataRow, True) Then
                    Return Nothing
                End If
                If Not y2.Read(DataRow, True) Then
                    Return Nothing
                End If
                If Not d.Read(DataRow, True) Then
                    Return Nothing
                End If
                ' The marker expression is read with False, while every other expression is read
                ' with True.
                If Not m.Read(DataRow, False) Then
                    Return Nothing
                End If
                DRow = DTable.NewRow
                DRow.Item("ProjectionExpr") = p.Value
                DRow.Item("XExpr") = x.Value
                DRow.Item("YExpr") = y.Value
                DRow.Item("X1Expr") = x1.Value
                DRow.Item("Y1Expr") = y1.Value
                DRow.Item("X2Expr") = x2.Value
                DRow.Item("Y2Expr") = y2.Value
                DRow.Item("DistanceExpr") = d.Value
                DRow.Item("MarkerExpr") = m.Value
                DTable.Rows.Add(DRow)
            Next
            Return DTable
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Adds this map's SVG to pElement. It writes a comment, an optional clip path to the drawing's
    ''' inner boundary, and a group tagged with CADLayer. It then re-reads the data rows when
    ''' HasData is set, loads the referenced Map, and branches on MapType. Point maps produce only
    ''' the empty group. Area maps get one image for the axis window. Section maps get a row of
    ''' 50-unit-wide strip images.
    ''' </summary>
    Public Sub SVG(ByRef pElement As XmlElement)
        Dim DEle As XmlElement
        Dim clip_path As String = ""
        Dim clip_image As String = ""
        Dim cx1, cy1, cx2, cy2, s1, s2, ds As Double
        Dim xa(10) As Double, ya(10) As Double
        Dim s, s_min, s_max, d_min, d_max, x_min, y_min, x_max, y_max As Double
        Dim ix, iy As Double
        Dim iws, ihs As Single
        Dim angle As Double
        Dim clipId As String
        Dim Row As DataRow
        Dim im As Integer
        Dim spx As Double
        '
        Try
            If HasError Then
                Exit Sub
            End If
            Draw.AddComment(Draw.Doc, pElement, "Map: " & MapName)
            'Clip Path To DrawingBoundary
            If Clip Then
                ' The ID is the first eight characters of the MapId text, for example "1a2b3c4d"
                ' from "1a2b3c4d-…". The same eight characters also become the group ID below.
                clipId = Mid(MapId.ToString, 1, 8)
                NewClipPath(Draw.Doc, Draw.ClipElement, clipId, MapName, PathRect(DrawArea.InnerBoundary.p1.X, DrawArea.InnerBoundary.p1.Y, DrawArea.InnerBoundary.p2.X, DrawArea.InnerBoundary.p2.Y))
                clip_path = "clip-path:url(#" & clipId & ")"
            End If
            DEle = NewG(Draw.Doc, pElement, Mid(MapId.ToString, 1, 8), MapName, "", "", CADLayer, "", clip_path)
            '
            If HasData Then
                DataTable = Draw.DSet.Tables(Table)
                If IsNothing(DataTable) Then
                    Exit Sub
                End If
                ' Every row is read, but only the values from the last row remain in the
                ' evaluators, and those are the values the branches below use.
                For Each Row In DataTable.Rows
                    DataRow = Row
                    If Not p.Read(DataRow, True) Then
                        Exit Sub
                    End If
                    If Not x.Read(DataRow, True) Then
                        Exit Sub
                    End If
                    If Not y.Read(DataRow, True) Then
                        Exit Sub
                    End If
                    If Not x1.Read(DataRow, True) Then
                        Exit Sub
                    End If
                    If Not y1.Read(DataRow, True) Then
                        Exit Sub
                    End If
                    If Not x2.Read(DataRow, True) Then
                        Exit Sub
                    End If
                    If Not y2.Read(DataRow, True) Then
                        Exit Sub
                    End If
                    If Not d.Read(DataRow, True) Then
                        Exit Sub
                    End If
                    If Not m.Read(DataRow, False) Then
                        Exit Sub
                    End If
                Next
                ' Gives the projection the same default that Size gives, so that the Area branch
                ' proceeds even when the expression produced no value.
                If Not p.HasValue Then
                    p.Value = 25832
                    p.HasValue = True
                End If
            End If
            '
            If MapReference <> Guid.Empty Then
                Map = New Map(Draw.ConnectMap, MapReference, Draw.DBList, Draw.Sys)
                Map.LoadMap(Nothing)
            End If

            '
            If MapType = Draw.MapType.Point Then
            ElseIf MapType = Draw.MapType.Area Then
                ' The requested window is the current axis range. Width and height in drawing
                ' units are both the range multiplied by PrimaryAxis.Scale. For example, x from
                ' 1000 to 1200 at scale 2 gives an image 400 units wide. The image is anchored at
                ' the inner boundary's p1.X and p2.Y.
                If p.HasValue Then
                    x_min = DrawArea.PrimaryAxis.StartValue
                    x_max = DrawArea.PrimaryAxis.EndValue
                    y_min = DrawArea.DependentAxis.StartValue
                    y_max = DrawArea.DependentAxis.EndValue
                    iws = (x_max - x_min) * DrawArea.PrimaryAxis.Scale
                    ihs = (y_max - y_min) * DrawArea.PrimaryAxis.Scale
                    clip_image = ImageToBase64String(Map.GetImage(p.Value, x_min, y_min, x_max, y_max, iws, ihs, 150), Imaging.ImageFormat.Png)
                    If clip_image <> "" Then
                        NewImage(Draw.Doc, DEle, "", "Image", Transform(DrawArea.InnerBoundary.p1.X, DrawArea.InnerBoundary.p2.Y), iws, ihs, "data:image/png;base64;" & clip_image, clip_path)
                    End If
                End If
            ElseIf MapType = Draw.MapType.Section Then
                ' A section needs a projection, both end points of the section line and a
                ' distance, all taken from the last data row. If any of them is missing, the
                ' method stops after creating the group.
                If Not p.HasValue Then
                    Exit Sub
                End If
                If Not x1.HasValue Then
                    Exit Sub
                End If
                If Not y1.HasValue Then
                    Exit Sub
                End If
                If Not x2.HasValue Then
                    Exit Sub
                End If
                If Not y2.HasValue Then
                    Exit Sub
                End If
                If Not d.HasValue Then
                    Exit Sub
                End If
                '
                cx1 = x1.Value
                cy1 = y1.Value
                cx2 = x2.Value
                cy2 = y2.Value
                angle = LAngle(cx1, cy1, cx2, cy2)
                ds = d.Value
                '
                s_min = DrawArea.PrimaryAxis.StartValue
                s_max = DrawArea.PrimaryAxis.EndValue
                d_min = DrawArea.DependentAxis.StartValue
                d_max = DrawArea.DependentAxis.EndValue
                '
                s1 = s_min
                ' The strip length s2 is chosen so that each strip is 50 drawing units wide. For
                ' example, at scale 0.5, s2 is 100 axis units. Starting s at -50 and using ix = 50
                ' places the first strip at p1.X and each later strip 50 units further right.
                s2 = 50 / DrawArea.PrimaryAxis.Scale
                s = -s2 * DrawArea.PrimaryAxis.Scale
                '
                ix = s2 * DrawArea.PrimaryAxis.Scale
                iy = 0
                angle = 0

                im = 0
                ' Strips are added until s1 passes s_max + s2. For example, with s_min 0, s_max
                ' 200 and s2 100, strips start at 0, 100 and 200, so the last strip reaches past
                ' the axis end.
                While s1 < s_max + s2
                    im += 1
                    SectionMinMax(cx1, cy1, cx2, cy2, s1, s1 + s2, d_min, d_max, xa, ya, x_min, y_min, x_max, y_max)
                    iws = (x_max - x_min) * DrawArea.PrimaryAxis.Scale
                    ihs = (y_max - y_min) * DrawArea.PrimaryAxis.Scale
                    '
                    iws = s2 * DrawArea.PrimaryAxis.Scale
                    ihs = (d_max - d_min) * DrawArea.PrimaryAxis.Scale
                    ' The arguments map onto GetSurfaceImage's parameters as follows: s_min
                    ' becomes s1, s_max becomes s2, the strip start s1 becomes s, and the strip
                    ' length s2 becomes ds.
                    Dim sImage As Bitmap = GetSurfaceImage(cx1, cy1, cx2, cy2, s_min, s_max, s1, s2, d_min, d_max)

                    clip_image = ImageToBase64String(sImage, Imaging.ImageFormat.Png)


                    ' An empty string from the conversion means there is no image, and nothing is
                    ' added for this strip.
                    If clip_image <> "" Then
                        NewImage(Draw.Doc, DEle, "", "Image", Transform(DrawArea.InnerBoundary.p1.X + s + ix, DrawArea.InnerBoundary.p2.Y + iy, angle), iws, ihs, "data:image/png;base64;" & clip_image, clip_path)
                    End If
                    s1 = s1 + s2
                    s = s + s2 * DrawArea.PrimaryAxis.Scale
                End While
            ElseIf MapType = Draw.MapType.Section Then
                If Not p.HasValue Then
                    Exit Sub
                End If
                If Not x1.HasValue Then
                    Exit Sub
                End If
                If Not y1.HasValue Then
                    Exit Sub
                End If
                If Not x2.HasValue Then
                    Exit Sub
                End If
                If Not y2.HasValue Then
                    Exit Sub
                End If
                If Not d.HasValue Then
                    Exit Sub
                End If
                '
                cx1 = x1.Value
                cy1 = y1.Value
                cx2 = x2.Value
                cy2 = y2.Value
                ds = d.Value
                '
                s_min = DrawArea.PrimaryAxis.StartValue
                s_max = DrawArea.PrimaryAxis.EndValue
                d_min = DrawArea.DependentAxis.StartValue
                d_max = DrawArea.DependentAxis.EndValue
                '
                SectionMinMax(cx1, cy1, cx2, cy2, s_min, s_max, d_min, d_max, xa, ya, x_min, y_min, x_max, y_max)

                '
                iws = (x_max - x_min) * DrawArea.PrimaryAxis.Scale
                ihs = (y_max - y_min) * DrawArea.PrimaryAxis.Scale

                If iws > 0 And iws < 600 And ihs > 0 And ihs < 600 Then
                    clip_image = ImageToBase64String(Map.GetImage(p.Value, x_min, y_min, x_max, y_max, iws, ihs, 150), Imaging.ImageFormat.Png)
                Else
                    clip_image = ""
                End If
                '
                If clip_image <> "" Then
                    angle = LAngle(cx1, cy1, cx2, cy2)
                    If angle >= 0 And angle < 90 Then
                        spx = Me.DrawArea.iWidth * Math.Sin(angle * 3.14159265 / 180)
                        ix = Math.Sin(angle * 3.14159265 / 180) * spx
                        iy = Math.Cos(angle * 3.14159265 / 180) * spx
                    ElseIf angle >= 90 And angle < 180 Then
                        spx = Me.DrawArea.iWidth * Math.Sin(angle * 3.14159265 / 180)
                        ix = Math.Sin(angle * 3.14159265 / 180) * spx
                        iy = Math.Cos(angle * 3.14159265 / 180) * spx
                        ix += Me.DrawArea.iWidth

                    ElseIf angle < 0 And angle >= -90 Then
                        spx = Me.DrawArea.iHeight * Math.Sin(angle * 3.14159265 / 180)
                        ix = Math.Cos(angle * 3.14159265 / 180) * spx
                        iy = -1 * Math.Sin(angle * 3.14159265 / 180) * spx

                    ElseIf angle < -90 And angle >= -180 Then
                        spx = Me.DrawArea.iWidth * Math.Cos(angle * 3.14159265 / 180)
                        ix = Math.Cos(angle * 3.14159265 / 180) * spx
                        iy = -1 * Math.Sin(angle * 3.14159265 / 180) * spx
                        iy -= 1 * Me.DrawArea.iHeight
                    End If

                    NewImage(Draw.Doc, DEle, "", "Image", Transform(DrawArea.InnerBoundary.p1.X + ix, DrawArea.InnerBoundary.p2.Y + iy, angle), iws, ihs, "data:image/png;base64;" & clip_image, clip_path)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the rectangle that runs along the line from (x1,y1) toward (x2,y2), from distance s1
    ''' to s2, and is offset between d1 and d2 along the left-hand normal (-dY, dX). Its four
    ''' corners plus a closing copy of the first corner go into xa and ya, which therefore need at
    ''' least five slots, and the bounding box goes into the ByRef extents. For example, a line from
    ''' (0,0) to (10,0) with s from 2 to 4 and d from -1 to 1 gives corners (2,-1), (2,1), (4,1) and
    ''' (4,-1). Returns False and leaves every output unchanged when the two end points coincide.
    ''' </summary>
    Public Shared Function SectionMinMax(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal s1 As Double, ByVal s2 As Double, ByVal d1 As Double, ByVal d2 As Double, ByRef xa() As Double, ByRef ya() As Double, ByRef XMin As Double, ByRef YMin As Double, ByRef XMax As Double, ByRef YMax As Double) As Boolean
        Dim dX As Double
        Dim dY As Double
        Dim m As Double
        Dim i As Integer
        '
        dX = x2 - x1
        dY = y2 - y1
        m = dX * dX + dY * dY

        If m = 0 Then
            Return (False)
        End If
        m = Math.Sqrt(m)
        ' Dividing by the length makes (dX, dY) a unit direction, so s and d are measured in the
        ' same units as the coordinates.
        dX = dX / m
        dY = dY / m
        '
        xa(0) = x1 + s1 * dX + d1 * ((-1) * dY)
        ya(0) = y1 + s1 * dY + d1 * (dX)
        '
        xa(1) = x1 + s1 * dX + d2 * ((-1) * dY)
        ya(1) = y1 + s1 * dY + d2 * (dX)
        '
        xa(2) = x1 + s2 * dX + d2 * ((-1) * dY)
        ya(2) = y1 + s2 * dY + d2 * (dX)
        '
        xa(3) = x1 + s2 * dX + d1 * ((-1) * dY)
        ya(3) = y1 + s2 * dY + d1 * (dX)
        '
        xa(4) = x1 + s1 * dX + d1 * ((-1) * dY)
        ya(4) = y1 + s1 * dY + d1 * (dX)
        '
        XMin = 9.0E+20
        XMax = -9.0E+20
        YMin = 9.0E+20
        YMax = -9.0E+20
        For i = 0 To 4
            If xa(i) < XMin Then
                XMin = xa(i)
            End If
            If ya(i) < YMin Then
                YMin = ya(i)
            End If
            If xa(i) > XMax Then
                XMax = xa(i)
            End If
            If ya(i) > YMax Then
                YMax = ya(i)
            End If
        Next
        Return (True)
    End Function
    ''' <summary>
    ''' Renders one section strip as a 200-pixel-wide bitmap from stored surface points. The strip
    ''' covers distances from s - s1 to s - s1 + ds along the line and offsets from d1 to d2 across
    ''' it. The method fetches the points inside the strip's bounding box, converts each one to
    ''' coordinates along and across the line, and paints a small block in a colour chosen by its Z
    ''' code. Returns Nothing when the end points coincide or when an exception occurs.
    ''' </summary>
    Private Function GetSurfaceImage(ByVal cx1 As Double, ByVal cy1 As Double, ByVal cx2 As Double, ByVal cy2 As Double, ByVal s1 As Double, ByVal s2 As Double, ByVal s As Double, ByVal ds As Double, ByVal d1 As Double, ByVal d2 As Double) As Bitmap
        Dim xa(10) As Double
        Dim ya(10) As Double
        '
        Try
            Dim dX As Double = cx2 - cx1
            Dim dY As Double = cy2 - cy1
            Dim m As Double = dX * dX + dY * dY
            '
            If m > 0 Then
                m = Math.Sqrt(m)
            Else
                Return Nothing
            End If
            dX /= m
            dY /= m
            '
            Dim XMin, YMin, XMax, YMax As Double
            '
            SectionMinMax(cx1, cy1, cx2, cy2, s - s1, s - s1 + ds, d1, d2, xa, ya, XMin, YMin, XMax, YMax)

            Dim connectstr As String = DrawArea.Draw.ConnectData

            ' The query uses a fixed SurfaceId. Str formats the numbers with a decimal point
            ' whatever the locale, and adds a leading space for non-negative values.
            Dim sDataTable As DataTable = New dbTable(DrawArea.Draw.ConnectData, "SELECT X, Y, Z FROM SurfaceValues WHERE SurfaceId = '{B3DCD62F-8E07-4C75-80FF-F24629E23251}' AND X BETWEEN " & Str(XMin) & " AND " & Str(XMax) & " AND Y BETWEEN " & Str(YMin) & " AND " & Str(YMax)).DataTable

            Dim ldx As Double = ds
            Dim ldy As Double = d2 - d1

            Dim ibmpx As Integer = 200
            ' The height keeps the strip's proportions. For example, ds 100 and a dependent range
            ' of 50 give 200 × 50 / 100 = 100 pixels, rounded when converted to Integer.
            Dim ibmpy As Integer = ibmpx * ldy / ldx

            Dim sImage As New Bitmap(ibmpx, ibmpy)

            ' Every pixel is then painted white, so the background ends up opaque white, not
            ' transparent.
            sImage.MakeTransparent()

            For px = 0 To ibmpx - 1
                For py = 0 To ibmpy - 1
                    sImage.SetPixel(px, py, Color.White)
                Next
            Next

            ' Declared outside the loop, so a Z value that matches none of the listed codes (9, or
            ' a fractional value) reuses the previous point's colour, or Transparent for the first
            ' point.
            Dim cColor As Color = Color.Transparent
            '
            For Each sRow As DataRow In sDataTable.Rows
                Dim xpos As Double = sRow.Item("X")
                Dim ypos As Double = sRow.Item("Y")
                Dim lvalue As Double = sRow.Item("Z")

                ' Projects each point onto the line: tx is the signed offset along the left-hand
                ' normal and ty is the distance from (cx1,cy1) along the line. These are the same
                ' axes SectionMinMax uses.
                Dim tx As Double = dX * ypos - dY * xpos + dY * cx1 - dX * cy1
                Dim ty As Double = dY * ypos + dX * xpos - dX * cx1 - dY * cy1

                '
                If lvalue = 1 Then
                    cColor = Color.FromArgb(&HFF93CED6)
                ElseIf lvalue = 2 Then
                    cColor = Color.FromArgb(&HFFFF0000)
                ElseIf lvalue = 3 Then
                    cColor = Color.FromArgb(&HFFFFFE00)
                ElseIf lvalue = 4 Then
                    cColor = Color.FromArgb(&HFF0066FF)
                ElseIf lvalue = 5 Then
                    cColor = Color.FromArgb(&HFFE48AE0)
                ElseIf lvalue = 6 Then
                    cColor = Color.FromArgb(&HFFFF9933)
                ElseIf lvalue = 7 Then
                    cColor = Color.FromArgb(&HFF05FAE6)
                ElseIf lvalue = 8 Then
                    cColor = Color.FromArgb(&HFF01FE08)
                ElseIf lvalue = 10 Then
                    cColor = Color.FromArgb(&HFFFFFFFF)
                End If

                ' Makes the along-line distance relative to the start of this strip, so that 0
                ' falls at the left edge of the bitmap.
                ty = ty - (s - s1)

                ' Each point covers 0.35 units on each side of its position, scaled to pixels at
                ' 200 / ds pixels per unit. Block edges within two pixels of a bitmap edge are
                ' snapped to that edge.
                Dim pi1x As Integer = ibmpx / ldx * (ty - 0.35)
                Dim pi2x As Integer = ibmpx / ldx * (ty + 0.35)

                If pi1x < 2 Then pi1x = 0
                If pi2x > ibmpx - 3 Then pi2x = ibmpx - 1

                ' Shifts the across-line offset by d2 before it is scaled into rows.
                tx = d2 + tx

                Dim pi1y As Integer = ibmpy / ldy * (tx - 0.35)
                Dim pi2y As Integer = ibmpy / ldy * (tx + 0.35)

                If pi1y < 2 Then pi1y = 0
                If pi2y > ibmpy - 3 Then pi2y = ibmpy - 1

                For pi = pi1x To pi2x
                    For pk = pi1y To pi2y
                        ' Rows are flipped, so larger offsets appear nearer the top of the image.
                        sImage.SetPixel(pi, ibmpy - pk - 1, cColor)
                    Next
                Next
            Next
            '
            Return sImage
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
#Region "Code"
#End Region
End Class
