' Keeps one circle layer of a drawing area in step with its drCircles database row and draws it as
' SVG. LoadNew copies a row into the public fields, and Save, Copy and Delete write back through
' dbTable. Drawing happens in two steps. The two-argument SVG places one center per row of the
' area's data table. For each center, the four-argument SVG draws from the rows of the circle's
' own table that match the filter. Size must run before drawing, because it sets HasData. LoadNew
' must run first, because it builds the expression evaluators. Option Compare Text makes string
' tests such as Marker.Symbol = "Auto" case-insensitive.
Option Compare Text

Imports System.Xml
Imports System.Drawing
Imports DBUtilities
Imports Utilities.Strings
Imports MetaDataUtilities2

''' <summary>
''' Stores one circle's settings as public fields, each mirrored by a pass-through property.
''' CircleId, Me.DrawArea, Me.Draw, Visible and Active are set and read here but not declared here,
''' so they come from DrawCircleReference.
''' </summary>
Public Class DrawCircle
    Inherits DrawCircleReference

    Public _AreaId As Guid
    Public _CircleName As String
    Public _Sequence As Integer
    Public _DesignTitle As DrawTxt
    ''' <summary>
    ''' In the per-row SVG overload, the Arc case is where a path element is added to the scaled
    ''' group.
    ''' </summary>
    Public _CircleType As Draw.CircleType
    Public _Caption As DrawTxt
    Public _Table As String
    Public _Filter As String
    ''' <summary>
    ''' The four expression strings are compiled into p1, p2, d1 and d2 in LoadNew. At draw time,
    ''' the primary pair gives start and end angles and the dependent pair gives radii.
    ''' </summary>
    Public _PrimaryExpr1 As String
    Public _PrimaryExpr2 As String
    Public _DependentExpr1 As String
    Public _DependentExpr2 As String
    Public _TextExpr As String
    Public _ColorExpr As String
    Public _MarkerExpr As String
    Public _IgnoreSize As Boolean
    Public _StyleId As Integer
    Public _DisplayMarker As Boolean
    Public _Marker As DrawSym
    Public _DisplayText As Boolean
    Public _Text As DrawTxt
    Public _DataFilter As DrawDataFilter
    Public _Clip As Boolean
    ''' <summary>
    ''' Numeric settings get -999 from LoadNew when their column is null, and the same value is
    ''' written back by Save.
    ''' </summary>
    Public _RadiusIncrement As Single
    ''' <summary>
    ''' Multiplies the p1 and p2 results into degrees before dCycle. A value of 4 with a scale of 15
    ''' becomes 60 degrees.
    ''' </summary>
    Public _PrimaryScale As Single
    Public _PrimaryMin As Single
    Public _PrimaryMax As Single
    Public _LogarithmicScale As Boolean
    Public _PolarCoordinates As Boolean
    ''' <summary>
    ''' Multiplies the d1 and d2 results into radii. The difference of the two scaled results
    ''' becomes the band thickness passed to dCycle.
    ''' </summary>
    Public _DependentScale As Single
    Public _DependentMin As Single
    Public _DependentMax As Single
    Public _HorzGrid As DrawGrid
    Public _VertGrid As DrawGrid
    Public _AutoArrange As Boolean
    Public _AutoArrangeDistance As Single
    Public _Hyperlink As String
    Public _Tooltip As String
    Public _CADLayer As String
    Public _FormData As DrawForm
    ''' <summary>
    ''' Used with HasData: when this is set and Size found no rows, the outer SVG returns before
    ''' creating any groups.
    ''' </summary>
    Public _SkipIfNoData As Boolean

    Public Const pi As Double = 3.1415926535
    ''' <summary>
    ''' Multiplies an angle in degrees before it goes to Math.Cos and Math.Sin, in dCycle and
    ''' dTriangle.
    ''' </summary>
    Public Const rad As Double = 0.0174532925199433

    ''' <summary>
    ''' Cache of symbol definitions keyed by symbol number. A number met for the first time is
    ''' built, added here and registered with Draw once, and later rows reuse the cached entry.
    ''' </summary>
    Public DRawSymbolDefs As New List(Of DrawSymbolDef)

    ''' <summary>
    ''' Evaluators built at the end of LoadNew. Read evaluates one against a DataRow and fills
    ''' HasValue, IsNumeric and Value, so each use must follow its own Read on the current row.
    ''' </summary>
    Private p1 As DrawExpr
    Private p2 As DrawExpr
    Private d1 As DrawExpr
    Private d2 As DrawExpr
    Private t As DrawExpr
    Private c As DrawExpr
    Private m As DrawExpr

    Public MasterDataTable As DataTable
    Public MasterDataRow As DataRow
    ''' <summary>
    ''' Reassigned by Size, OutDataTable and both SVG overloads, and reused as loop rows by those
    ''' loops, so its contents depend on the last method that ran.
    ''' </summary>
    Public DataTable As DataTable
    Public DataRow As DataRow
    Public PMin As Double
    Public PMax As Double
    Public DMin As Double
    Public DMax As Double
    ''' <summary>
    ''' Set only by Size. The inner SVG returns at once while this is False, so Size has to be
    ''' called before drawing.
    ''' </summary>
    Public HasData As Boolean = False
    ''' <summary>
    ''' Set when construction or LoadNew throws. The outer SVG then skips the circle entirely.
    ''' </summary>
    Public HasError As Boolean = False
    ''' <summary>
    ''' Layer name given to both SVG groups, worked out in LoadNew by nz from CADLayer, with
    ''' CircleName passed as the fallback.
    ''' </summary>
    Public CADLayerC As String = ""

    Public Property AreaId As Guid
        Get
            Return _AreaId
        End Get
        Set(value As Guid)
            _AreaId = value
        End Set
    End Property

    Public Property CircleName As String
        Get
            Return _CircleName
        End Get
        Set(value As String)
            _CircleName = value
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

    Public Property CircleType As Draw.CircleType
        Get
            Return _CircleType
        End Get
        Set(value As Draw.CircleType)
            _CircleType = value
        End Set
    End Property

    Public Property Caption As DrawTxt
        Get
            Return _Caption
        End Get
        Set(value As DrawTxt)
            _Caption = value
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

    Public Property Filter As String
        Get
            Return _Filter
        End Get
        Set(value As String)
            _Filter = value
        End Set
    End Property

    Public Property PrimaryExpr1 As String
        Get
            Return _PrimaryExpr1
        End Get
        Set(value As String)
            _PrimaryExpr1 = value
        End Set
    End Property

    Public Property PrimaryExpr2 As String
        Get
            Return _PrimaryExpr2
        End Get
        Set(value As String)
            _PrimaryExpr2 = value
        End Set
    End Property

    Public Property DependentExpr1 As String
        Get
            Return _DependentExpr1
        End Get
        Set(value As String)
            _DependentExpr1 = value
        End Set
    End Property

    Public Property DependentExpr2 As String
        Get
            Return _DependentExpr2
        End Get
        Set(value As String)
            _DependentExpr2 = value
        End Set
    End Property

    Public Property TextExpr As String
        Get
            Return _TextExpr
        End Get
        Set(value As String)
            _TextExpr = value
        End Set
    End Property

    Public Property ColorExpr As String
        Get
            Return _ColorExpr
        End Get
        Set(value As String)
            _ColorExpr = value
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

    Public Property IgnoreSize As Boolean
        Get
            Return _IgnoreSize
        End Get
        Set(value As Boolean)
            _IgnoreSize = value
        End Set
    End Property

    Public Property StyleId As Integer
        Get
            Return _StyleId
        End Get
        Set(value As Integer)
            _StyleId = value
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

    Public Property DisplayText As Boolean
        Get
            Return _DisplayText
        End Get
        Set(value As Boolean)
            _DisplayText = value
        End Set
    End Property

    Public Property Text As DrawTxt
        Get
            Return _Text
        End Get
        Set(value As DrawTxt)
            _Text = value
        End Set
    End Property

    Public Property DataFilter As DrawDataFilter
        Get
            Return _DataFilter
        End Get
        Set(value As DrawDataFilter)
            _DataFilter = value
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

    Public Property RadiusIncrement As Single
        Get
            Return _RadiusIncrement
        End Get
        Set(value As Single)
            _RadiusIncrement = value
        End Set
    End Property

    Public Property PrimaryScale As Single
        Get
            Return _PrimaryScale
        End Get
        Set(value As Single)
            _PrimaryScale = value
        End Set
    End Property

    Public Property PrimaryMin As Single
        Get
            Return _PrimaryMin
        End Get
        Set(value As Single)
            _PrimaryMin = value
        End Set
    End Property

    Public Property PrimaryMax As Single
        Get
            Return _PrimaryMax
        End Get
        Set(value As Single)
            _PrimaryMax = value
        End Set
    End Property

    Public Property LogarithmicScale As Boolean
        Get
            Return _LogarithmicScale
        End Get
        Set(value As Boolean)
            _LogarithmicScale = value
        End Set
    End Property

    Public Property PolarCoordinates As Boolean
        Get
            Return _PolarCoordinates
        End Get
        Set(value As Boolean)
            _PolarCoordinates = value
        End Set
    End Property

    Public Property DependentScale As Single
        Get
            Return _DependentScale
        End Get
        Set(value As Single)
            _DependentScale = value
        End Set
    End Property

    Public Property DependentMin As Single
        Get
            Return _DependentMin
        End Get
        Set(value As Single)
            _DependentMin = value
        End Set
    End Property

    Public Property DependentMax As Single
        Get
            Return _DependentMax
        End Get
        Set(value As Single)
            _DependentMax = value
        End Set
    End Property

    Public Property HorzGrid As DrawGrid
        Get
            Return _HorzGrid
        End Get
        Set(value As DrawGrid)
            _HorzGrid = value
        End Set
    End Property

    Public Property VertGrid As DrawGrid
        Get
            Return _VertGrid
        End Get
        Set(value As DrawGrid)
            _VertGrid = value
        End Set
    End Property

    Public Property AutoArrange As Boolean
        Get
            Return _AutoArrange
        End Get
        Set(value As Boolean)
            _AutoArrange = value
        End Set
    End Property

    Public Property AutoArrangeDistance As Single
        Get
            Return _AutoArrangeDistance
        End Get
        Set(value As Single)
            _AutoArrangeDistance = value
        End Set
    End Property

    Public Property Hyperlink As String
        Get
            Return _Hyperlink
        End Get
        Set(value As String)
            _Hyperlink = value
        End Set
    End Property

    Public Property Tooltip As String
        Get
            Return _Tooltip
        End Get
        Set(value As String)
            _Tooltip = value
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

    Public Property FormData As DrawForm
        Get
            Return _FormData
        End Get
        Set(value As DrawForm)
            _FormData = value
        End Set
    End Property

    Public Property SkipIfNoData As Boolean
        Get
            Return _SkipIfNoData
        End Get
        Set(value As Boolean)
            _SkipIfNoData = value
        End Set
    End Property

    ''' <summary>
    ''' Creates a new circle in the database. It takes an updatable drCircles table from dbTable and
    ''' adds a row with a fresh Guid and default name, title and visibility. It saves that row, then
    ''' loads this object from it.
    ''' </summary>
    Public Sub New(ByVal DrawArea As DrawArea)
        Dim Tbl As dbTable
        Dim DTable As DataTable
        Dim NRow As DataRow
        Dim SQLCmd As String = ""

        Try
            Me.DrawArea = DrawArea
            Me.Draw = DrawArea.Draw

            Tbl = New dbTable(Draw.ConnectDraw, "Select * from drCircles where CircleId = {" & CircleId.ToString & "}", "drCircles", True, False, SQLCmd, Nothing)

            DTable = Tbl.DataTable
            NRow = DTable.NewRow

            ' Only these five columns are set. The others stay DBNull, and LoadNew replaces them
            ' with its nz defaults.
            NRow("AreaId") = DrawArea.AreaId
            NRow("CircleId") = Guid.NewGuid
            NRow("CircleName") = "New Circle"
            NRow("DesignTitle") = "New Circle"
            NRow("Visible") = True

            DTable.Rows.Add(NRow)

            ' The row is written to the database before LoadNew reads it, so the object and the
            ' stored row start from the same values.
            Tbl.Save(SQLCmd)
            LoadNew(DrawArea, NRow)

        Catch ex As Exception
            ' Failures are shown to the user rather than thrown. HasError marks the object so SVG
            ' leaves it out.
            MsgBox(ex.ToString)
            HasError = True
        End Try

    End Sub

    ''' <summary>
    ''' Wraps a row that already exists, as Copy does with its duplicated row.
    ''' </summary>
    Public Sub New(ByVal DrawArea As DrawArea, ByVal CRow As DataRow)

        LoadNew(DrawArea, CRow)

    End Sub

    ''' <summary>
    ''' Fills every setting from CRow, using nz to give a default when a column is null. Text,
    ''' marker, filter, grid and form settings are read by their own objects from the same row.
    ''' Child rows go through LoadReference. The expression evaluators are built last, because they
    ''' take the expression strings just assigned.
    ''' </summary>
    Public Sub LoadNew(ByVal DrawArea As DrawArea, ByVal CRow As DataRow)

        Dim Save As Boolean = False

        Try
            Me.DrawArea = DrawArea
            Me.Draw = DrawArea.Draw

            AreaId = nz(CRow("AreaId"), Guid.Empty)
            CircleId = nz(CRow("CircleId"), Guid.Empty)
            CircleName = nz(CRow("CircleName"), "")
            Sequence = nz(CRow("Sequence"), -999)
            DesignTitle = New DrawTxt(DrawArea, CRow, "DesignTitle", 0)
            ' The stored CircleTypeId is converted to the Draw.CircleType enum, and null becomes
            ' 1.
            CircleType = nz(CRow("CircleTypeId"), 1)
            Caption = New DrawTxt(DrawArea, CRow, "Caption", 0)
            Table = nz(CRow("Table"), "")
            Filter = nz(CRow("Filter"), "")
            PrimaryExpr1 = nz(CRow("PrimaryExpr1"), "")
            PrimaryExpr2 = nz(CRow("PrimaryExpr2"), "")
            DependentExpr1 = nz(CRow("DependentExpr1"), "")
            DependentExpr2 = nz(CRow("DependentExpr2"), "")
            TextExpr = nz(CRow("TextExpr"), "")
            ColorExpr = nz(CRow("ColorExpr"), "")
            MarkerExpr = nz(CRow("MarkerExpr"), "")
            IgnoreSize = nz(CRow("IgnoreSize"), False)
            StyleId = nz(CRow("StyleId"), -999)
            DisplayMarker = nz(CRow("DisplayMarker"), False)
            Marker = New DrawSym(Draw, CRow, "Marker")
            DisplayText = nz(CRow("DisplayText"), False)
            Text = New DrawTxt(DrawArea, CRow, "Text", 0)
            DataFilter = New DrawDataFilter(CRow)
            Clip = nz(CRow("Clip"), False)
            RadiusIncrement = nz(CRow("RadiusIncrement"), -999)
            PrimaryScale = nz(CRow("PrimaryScale"), -999)
            PrimaryMin = nz(CRow("PrimaryMin"), -999)
            PrimaryMax = nz(CRow("PrimaryMax"), -999)
            LogarithmicScale = nz(CRow("LogarithmicScale"), False)
            PolarCoordinates = nz(CRow("PolarCoordinates"), False)
            DependentScale = nz(CRow("DependentScale"), -999)
            DependentMin = nz(CRow("DependentMin"), -999)
            DependentMax = nz(CRow("DependentMax"), -999)
            HorzGrid = New DrawGrid(DrawArea, "HorzGrid")
            VertGrid = New DrawGrid(DrawArea, "VertGrid")
            AutoArrange = nz(CRow("AutoArrange"), False)
            AutoArrangeDistance = nz(CRow("AutoArrangeDistance"), -999)
            Hyperlink = nz(CRow("Hyperlink"), "")
            Tooltip = nz(CRow("Tooltip"), "")
            CADLayer = nz(CRow("CADLayer"), "")
            ' CADLayerC is computed from the CADLayer value just read, so it has to follow that
            ' line.
            CADLayerC = nz(CADLayer, CircleName)
            FormData = New DrawForm(Me, CRow)
            SkipIfNoData = nz(CRow("SkipIfNoData"), False)
            Visible = nz(CRow("Visible"), False)
            Active = nz(CRow("Active"), False)

            ' Needs CRow to belong to a DataSet holding a relation named DrawingCircles. Each
            ' child row found through it goes to LoadReference.
            For Each CRRow As DataRow In CRow.GetChildRows("DrawingCircles")
                LoadReference(CRRow)
            Next

            ' The names passed here differ from the property names; the dependent expressions are
            ' named ValueExpr1_Eval and ValueExpr2_Eval.
            p1 = New DrawExpr(Me, "PrimaryExpr1_Eval", PrimaryExpr1)
            p2 = New DrawExpr(Me, "PrimaryExpr2_Eval", PrimaryExpr2)
            d1 = New DrawExpr(Me, "ValueExpr1_Eval", DependentExpr1)
            d2 = New DrawExpr(Me, "ValueExpr2_Eval", DependentExpr2)
            t = New DrawExpr(Me, "TextExpr_Eval", TextExpr)
            c = New DrawExpr(Me, "ColorExpr_Eval", ColorExpr)
            m = New DrawExpr(Me, "MarkerExpr_Eval", MarkerExpr)
            If Save Then Me.Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
            HasError = True
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the stored row by CircleId and overwrites each column from the current properties.
    ''' Nested objects write their own columns through their Save methods. The row is saved first
    ''' and SaveReference runs after it. If no row matches, the loop writes nothing, but
    ''' SaveReference still runs.
    ''' </summary>
    Public Sub Save()

        Dim Tbl As dbTable
        Dim DTable As DataTable
        Dim NRow As DataRow
        Dim SQLCmd As String = ""

        Try
            Tbl = New dbTable(Draw.ConnectDraw, "Select * from drCircles where CircleId = {" & CircleId.ToString & "}", "drCircles", True, False, SQLCmd, Nothing)

            DTable = Tbl.DataTable

            For Each NRow In DTable.Rows
                NRow("AreaId") = DrawArea.AreaId
                ' Each nulv fallback matches the default LoadNew passes to nz for the same column,
                ' so -999 and "" go back as they came in.
                NRow("CircleId") = nulv(CircleId, Guid.Empty)
                NRow("CircleName") = nulv(CircleName, "")
                NRow("Sequence") = nulv(Sequence, -999)
                DesignTitle.Save(NRow)
                NRow("CircleTypeId") = CircleType
                NRow("Caption") = nulv(Caption, "")
                NRow("Table") = nulv(Table, "")
                NRow("Filter") = nulv(Filter, "")
                NRow("PrimaryExpr1") = nulv(PrimaryExpr1, "")
                NRow("PrimaryExpr2") = nulv(PrimaryExpr2, "")
                NRow("DependentExpr1") = nulv(DependentExpr1, "")
                NRow("DependentExpr2") = nulv(DependentExpr2, "")
                NRow("TextExpr") = nulv(TextExpr, "")
                NRow("ColorExpr") = nulv(ColorExpr, "")
                NRow("MarkerExpr") = nulv(MarkerExpr, "")
                NRow("IgnoreSize") = IgnoreSize
                NRow("StyleId") = nulv(StyleId, -999)
                NRow("DisplayMarker") = DisplayMarker
                Marker.Save(NRow)
                NRow("DisplayText") = DisplayText
                Text.Save(NRow)
                DataFilter.Save(NRow)
                NRow("Clip") = Clip
                NRow("RadiusIncrement") = nulv(RadiusIncrement, -999)
                NRow("PrimaryScale") = nulv(PrimaryScale, -999)
                NRow("PrimaryMin") = nulv(PrimaryMin, -999)
                NRow("PrimaryMax") = nulv(PrimaryMax, -999)
                NRow("LogarithmicScale") = LogarithmicScale
                NRow("PolarCoordinates") = PolarCoordinates
                NRow("DependentScale") = nulv(DependentScale, -999)
                NRow("DependentMin") = nulv(DependentMin, -999)
                NRow("DependentMax") = nulv(DependentMax, -999)
                HorzGrid.Save(NRow)
                VertGrid.Save(NRow)
                NRow("AutoArrange") = AutoArrange
                NRow("AutoArrangeDistance") = nulv(AutoArrangeDistance, -999)
                NRow("Hyperlink") = nulv(Hyperlink, "")
                NRow("Tooltip") = nulv(Tooltip, "")
                NRow("CADLayer") = nulv(CADLayer, "")
                FormData.Save(NRow)
                NRow("SkipIfNoData") = SkipIfNoData
                NRow("Visible") = Visible
                NRow("Active") = Active
            Next

            ' Committed before SaveReference, so the circle row is stored before its references
            ' are written.
            Tbl.Save(SQLCmd)
            SaveReference()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Duplicates the stored row, not the in-memory state, so changes made since the last Save are
    ''' not carried over. The copy gets a new Guid and " Copy" appended to its name. For example,
    ''' "Flow" becomes "Flow Copy", and DesignTitle takes the same text. Returns Nothing when the
    ''' row is not found or an error occurs.
    ''' </summary>
    Public Function Copy() As DrawCircle

        Dim Tbl As dbTable
        Dim DTable As DataTable
        Dim CRow As DataRow
        Dim NRow As DataRow
        Dim SQLCmd As String = ""

        Try
            Tbl = New dbTable(Draw.ConnectDraw, "Select * from drCircles where CircleId = {" & CircleId.ToString & "}", "drCircles", True, False, SQLCmd, Nothing)

            DTable = Tbl.DataTable

            If DTable.Rows.Count > 0 Then

                CRow = DTable.Rows(0)
                NRow = DTable.NewRow
                ' ItemArray copies every column, including AreaId and CircleId. CircleId is
                ' replaced next so the copy gets a key of its own.
                NRow.ItemArray = CRow.ItemArray

                NRow("CircleId") = Guid.NewGuid
                NRow("CircleName") = nz(NRow("CircleName"), "") + " Copy"
                NRow("DesignTitle") = NRow("CircleName")

                DTable.Rows.Add(NRow)

                Tbl.Save(SQLCmd)

                ' The returned object is loaded from the new row through the two-argument
                ' constructor.
                Return New DrawCircle(DrawArea, NRow)

            Else
                Return Nothing
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Marks each matching drCircles row deleted and commits. The in-memory object keeps its values
    ''' afterwards.
    ''' </summary>
    Public Sub Delete()

        Dim Tbl As dbTable
        Dim DTable As DataTable
        Dim NRow As DataRow
        Dim SQLCmd As String = ""

        Try
            Tbl = New dbTable(Draw.ConnectDraw, "Select * from drCircles where CircleId = {" & CircleId.ToString & "}", "drCircles", True, False, SQLCmd, Nothing)

            DTable = Tbl.DataTable

            For Each NRow In DTable.Rows
                NRow.Delete()
            Next

            Tbl.Save(SQLCmd)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the circle's data table by name in Draw.DSet. HasData becomes True only when that
    ''' table exists and has at least one row.
    ''' </summary>
    Public Sub Size()

        Try
            HasData = False
            DataTable = Draw.DSet.Tables(Table)
            ' HasData was already reset to False, so a missing table leaves the circle marked as
            ' having no data.
            If IsNothing(DataTable) Then Return

            If DataTable.Rows.Count > 0 Then HasData = True

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Evaluates all seven expressions for each row of the circle's table and returns the results
    ''' as a new table with one row per source row. Numeric results are converted with Val.
    ''' Non-numeric or missing results leave DBNull in the Single columns. A failed Read on any row
    ''' makes the whole call return Nothing.
    ''' </summary>
    Public Function OutDataTable() As DataTable

        Dim nRow As DataRow
        Dim OutTable As New DataTable

        Try
            DataTable = Draw.DSet.Tables(Table)
            If IsNothing(DataTable) Then Return Nothing

            OutTable.Columns.Add("PrimaryExpr1", GetType(Single))
            OutTable.Columns.Add("PrimaryExpr2", GetType(Single))
            OutTable.Columns.Add("DependentExpr1", GetType(Single))
            OutTable.Columns.Add("DependentExpr2", GetType(Single))
            OutTable.Columns.Add("TextExpr", GetType(String))
            OutTable.Columns.Add("ColorExpr", GetType(String))
            OutTable.Columns.Add("MarkerExpr", GetType(String))

            For Each DataRow In DataTable.Rows
                ' The second Read argument is True for the number and color expressions and False
                ' for the text and marker expressions.
                If Not p1.Read(DataRow, True) Then Return Nothing
                If Not p2.Read(DataRow, True) Then Return Nothing
                If Not d1.Read(DataRow, True) Then Return Nothing
                If Not d2.Read(DataRow, True) Then Return Nothing
                If Not t.Read(DataRow, False) Then Return Nothing
                If Not c.Read(DataRow, True) Then Return Nothing
                If Not m.Read(DataRow, False) Then Return Nothing

                nRow = OutTable.NewRow
                If p1.HasValue AndAlso p1.IsNumeric Then
                    ' Val reads the leading number of the value: "12.5" or "12.5 m" both become
                    ' 12.5.
                    p1.Value = Val(p1.Value)
                    nRow("PrimaryExpr1") = p1.Value
                End If
                If p2.HasValue AndAlso p2.IsNumeric Then
                    p2.Value = Val(p2.Value)
                    nRow("PrimaryExpr2") = p2.Value
                End If
                If d1.HasValue AndAlso d1.IsNumeric Then
                    d1.Value = Val(d1.Value)
                    nRow("DependentExpr1") = d1.Value
                End If
                If d2.HasValue AndAlso d2.IsNumeric Then
                    d2.Value = Val(d2.Value)
                    nRow("DependentExpr2") = d2.Value
                End If
                ' Text is stored only when present. Color and marker values are assigned as they
                ' are.
                If t.HasValue Then nRow("TextExpr") = t.Value.ToString
                nRow("ColorExpr") = c.Value
                nRow("MarkerExpr") = m.Value

                OutTable.Rows.Add(nRow)

            Next

            Return OutTable

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Draws this circle for every row of the area's data table. It creates a static group under
    ''' pElement and a scaled group under psElement. Both groups are named from the first eight
    ''' characters of CircleId, and the scaled group is clipped when Clip is set. It then works out
    ''' or reuses a center for each row and hands it to the per-row overload.
    ''' </summary>
    Public Sub SVG(ByRef pElement As XmlElement, ByRef psElement As XmlElement)
        Dim FElement As XmlElement
        Dim SElement As XmlElement
        Dim ClipPath As String = ""
        Dim cp As New PointF
        Dim x1, x2, y1, y2 As Single
        ' These locals hide the fields of the same names and take the area's own primary and
        ' dependent expressions. Centers therefore come from the area's data, while the inner
        ' overload uses the circle's expressions.
        Dim p1 As DrawExpr
        Dim d1 As DrawExpr

        Try
            If HasError Then Return
            If Not Active Then Return
            ' Written with And, not AndAlso, so both flags are read, with the same result.
            If SkipIfNoData And Not HasData Then Return

            p1 = DrawArea.p
            d1 = DrawArea.d

            Draw.AddComment(Draw.Doc, pElement, "Circle: " & CircleName)

            FElement = Draw.NewG(Draw.Doc, pElement, Mid(CircleId.ToString, 1, 8) & "Static", CircleName, "", "", CADLayerC, "", "")

            ' The clip style points at the area's clip path id and is applied to the scaled group
            ' only.
            If Clip Then ClipPath = "clip-path:url(#" & DrawArea.ClipPath & ")"

            SElement = Draw.NewG(Draw.Doc, psElement, Mid(CircleId.ToString, 1, 8) & "Scaled", CircleName, "", "", CADLayerC, "", ClipPath)

            ' Hidden circles still get their groups and content, only marked hidden.
            If Not Visible Then
                FElement.SetAttribute("visibility", "hidden")
                SElement.SetAttribute("visibility", "hidden")
            End If

            ' Set the circle limits

            If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then       ' Circles are placed in y axis
                ' A negative dependent scale swaps the boundary edges, so y1 is always the
                ' baseline that scaled dependent values are added to.
                If DrawArea.DependentAxis.Scale > 0 Then
                    y1 = DrawArea.InnerBoundary.p1.Y
                    y2 = DrawArea.InnerBoundary.p2.Y
                Else
                    y1 = DrawArea.InnerBoundary.p2.Y
                    y2 = DrawArea.InnerBoundary.p1.Y
                End If
            Else
                ' With a vertical primary axis, x1 is the baseline and the y limits are not used.
                x1 = DrawArea.InnerBoundary.p1.X
                x2 = DrawArea.InnerBoundary.p2.X
            End If

            ' The cpx and cpy columns cache each row's final center on the area's table. Later
            ' drawings reuse it, and the overlap search runs only for rows without a cached
            ' center.
            If Not DrawArea.DataTable.Columns.Contains("cpx") Then DrawArea.DataTable.Columns.Add("cpx", GetType(Double))
            If Not DrawArea.DataTable.Columns.Contains("cpy") Then DrawArea.DataTable.Columns.Add("cpy", GetType(Double))

            For Each DataRow In DrawArea.DataTable.Rows

                If IsDBNull(DataRow("cpx")) Or IsDBNull(DataRow("cpy")) Then

                    If Not p1.Read(DataRow, True) Then Return
                    ' Rows with a missing or non-numeric primary or dependent value get no circle.
                    ' A failed Read stops the whole layer.
                    If Not (p1.HasValue And p1.IsNumeric) Then Continue For
                    If p1.HasValue And p1.IsNumeric Then p1.Value = Val(p1.Value)
                    If Not d1.Read(DataRow, True) Then Return
                    If Not (d1.HasValue And d1.IsNumeric) Then Continue For
                    If d1.HasValue And d1.IsNumeric Then d1.Value = Val(d1.Value)

                    If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
                        ' The primary value is shifted by OffsetValue before scaling, and the
                        ' scaled dependent value is added to the baseline. If ScaleValue gives 15
                        ' and y1 is 100, cp.Y is 115.
                        cp.X = Me.DrawArea.PrimaryAxis.ScaleValue(p1.Value - DrawArea.OffsetValue)
                        cp.Y = DrawArea.DependentAxis.ScaleValue(d1.Value) + y1
                    Else
                        cp.Y = Me.DrawArea.PrimaryAxis.ScaleValue(p1.Value - DrawArea.OffsetValue)
                        cp.X = DrawArea.DependentAxis.ScaleValue(d1.Value) + x1
                    End If

                    ' A 20 by 20 box is centered on the point. FindPosition is given the already
                    ' placed boxes, and AddExtent records this one so later circles take it into
                    ' account. The center is then read back from the middle of r. For example,
                    ' (50, 80) gives box (40, 70, 20, 20), whose middle is (50, 80) again.
                    Dim r = New RectangleF(cp.X - 10, cp.Y - 10, 20, 20)

                    DrawArea.FindPosition(DrawArea.CirclePositions, r, 2)
                    DrawArea.AddExtent(DrawArea.CirclePositions, r)

                    cp.X = r.X + r.Width / 2
                    cp.Y = r.Y + r.Height / 2

                    DataRow("cpx") = cp.X
                    DataRow("cpy") = cp.Y

                Else
                    cp.X = DataRow("cpx")
                    cp.Y = DataRow("cpy")
                End If

                ' The row's values are substituted into a copy, so Filter stays the template for
                ' the next row.
                Dim f As String = Filter

                metaMisc.ParameterSubstitute("", f, DataRow, False, "Is Null")

                SVG(FElement, SElement, cp, f)

            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Draws one circle at center cp from the rows of the circle's table that match Filter. For
    ''' each row it evaluates the seven expressions, applies color to the shared style, resolves the
    ''' marker symbol and scales angles and radii. An Arc then becomes a band path in the scaled
    ''' group.
    ''' </summary>
    Public Sub SVG(ByRef FElement As XmlElement, ByRef SElement As XmlElement, ByVal cp As PointF, ByVal Filter As String)

        Dim GEStyle As String = ""
        Dim pElement As XmlElement
        Dim PHasData As Boolean = True
        Dim Count As Integer
        Dim path As String = ""
        Dim HasSymbol As Integer = 0
        Dim IDSym As Boolean = False

        Dim px As Single
        Dim py As Single
        Dim dv1, dv2 As Single
        Dim Color As Color

        Try
            If Not HasData Then Return

            ' Keeps the starting symbol so rows without a marker value can go back to it. The
            ' Finally block puts "Auto" back when drawing started with it.
            Dim MSymbol As String = Marker.Symbol
            ' "Auto" means the symbol comes from MarkerExpr row by row. Any other symbol is
            ' registered once here.
            If Marker.Symbol = "Auto" Then
                IDSym = True
            Else
                Draw.AddSymbolDef(Marker.Symbol)
            End If

            DataTable = Draw.DSet.Tables(Table)
            If IsNothing(DataTable) Then Return

            ' One style object serves all rows, so a fill color set by one row stays in effect for
            ' later rows that have no color value.
            Dim Style As DrawStyle = New DrawStyle(Draw.StylesTab, StyleId, "", "stroke:black;stroke-width:0.1;fill:none")

            Dim RowSet = DataTable.Select(Filter)

            For Each DataRow In RowSet

                If Not p1.Read(DataRow, True) Then Return
                If p1.HasValue And p1.IsNumeric Then p1.Value = Val(p1.Value)
                If Not p2.Read(DataRow, True) Then Return
                If p2.HasValue And p2.IsNumeric Then p2.Value = Val(p2.Value)
                If Not d1.Read(DataRow, True) Then Return
                If d1.HasValue And d1.IsNumeric Then d1.Value = Val(d1.Value)
                If Not d2.Read(DataRow, True) Then Return
                If d2.HasValue And d2.IsNumeric Then d2.Value = Val(d2.Value)
                If Not t.Read(DataRow, False) Then Return
                If Not c.Read(DataRow, True) Then Return
                If Not m.Read(DataRow, False) Then Return

                Count += 1
                If c.HasValue Then
                    ' The color value is read as a packed ARGB integer.
                    Color = Color.FromArgb(c.Value)
                    Style.SetFillColor(Color.FromArgb(c.Value))
                End If

                If m.HasValue Then
                    ' A numeric marker value is a symbol number, resolved through the
                    ' DRawSymbolDefs cache; a non-numeric one is a full symbol definition,
                    ' registered as it is. Both branches overwrite Marker.Symbol.
                    If IsNumeric(m.Value) Then
                        Dim sd As DrawSymbolDef
                        sd = DRawSymbolDefs.Find(DrawSymbolDef.FindBySymbolNo(m.Value))
                        If IsNothing(sd) Then
                            sd = New DrawSymbolDef(DrawArea, m.Value)
                            DRawSymbolDefs.Add(sd)
                            Draw.AddSymbolDef(sd.Def)
                        End If
                        ' Falls back to the starting symbol when the built definition is null.
                        Marker.Symbol = nz(sd.Def, MSymbol)
                    Else                                                        ' Marker is a symbol definition string
                        Marker.Symbol = m.Value
                        Draw.AddSymbolDef(Marker.Symbol)
                    End If
                Else
                    ' Without a marker value, the starting symbol is put back so a previous row's
                    ' symbol does not carry over.
                    Marker.Symbol = MSymbol
                End If

                ' With p1 = 2, p2 = 8 and PrimaryScale 15, the angles are 30 and 120. With d1 = 4,
                ' d2 = 6 and DependentScale 5, the radii are 20 and 30, so the band is 10 thick. A
                ' missing value counts as 0.
                px = nz(p1.Value, 0) * PrimaryScale

                py = nz(p2.Value, 0) * PrimaryScale
                dv1 = nz(d1.Value, 0) * DependentScale
                dv2 = nz(d2.Value, 0) * DependentScale

                Select Case CircleType
                    Case Draw.CircleType.Line
                    Case Draw.CircleType.Scatter
                    Case Draw.CircleType.ScatterLine
                    Case Draw.CircleType.StepLine
                    Case Draw.CircleType.Arc
                        pElement = Draw.NewPath(Draw.Doc, SElement, "", Style.Style)
                        ' The second scaled dependent value minus the first becomes the band
                        ' thickness dr.
                        pElement.SetAttribute("d", dCycle(cp, px, py, dv1, dv2 - dv1))
                    Case Draw.CircleType.Triangle
                        path = dTriangle(cp, p1.Value, d1.Value)
                    Case Else
                End Select
            Next

            Select Case CircleType
                Case Draw.CircleType.Line
            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If IDSym Then Marker.Symbol = "Auto"
        End Try

    End Sub

    ''' <summary>
    ''' Builds a closed path for a band between radius r and r + dr, from angle a1 to a2 in degrees.
    ''' The inner edge goes forward in 5-degree steps, the outer edge comes back, and the path
    ''' closes. Adding 180 puts angle 0 to the left of the center and 90 above it. With a1 = 0 and
    ''' a2 = 12, the inner points are at 0, 5, 10 and 12, and the outer points at 12, 7, 2 and 0.
    ''' </summary>
    Private Function dCycle(ByVal cp As PointF, ByVal a1 As Single, ByVal a2 As Single, ByVal r As Single, ByVal dr As Double) As String

        Dim p As PointF
        Dim f As Double
        Dim path As String = ""

        Try
            ' A reversed range such as 90 to 30 gives Nothing instead of a path.
            If a2 - a1 < 0 Then Return Nothing

            ' Proceed in the positive direction

            f = a1
            ' The first point opens the path with M; every later point is a line segment.
            While f < a2
                p.X = cp.X + r * Math.Cos((f + 180) * rad)
                p.Y = cp.Y + r * Math.Sin((f + 180) * rad)
                If path = "" Then Draw.PathAppend(path, "M", p) Else Draw.PathAppend(path, "L", p)
                f += 5
            End While

            ' Proceed in the negative direction

            f = a2
            ' The exact end angle is added because the 5-degree steps can stop short of a2.
            p.X = cp.X + r * Math.Cos((f + 180) * rad)
            p.Y = cp.Y + r * Math.Sin((f + 180) * rad)
            Draw.PathAppend(path, "L", p)

            While f > a1
                p.X = cp.X + (r + dr) * Math.Cos((f + 180) * rad)
                p.Y = cp.Y + (r + dr) * Math.Sin((f + 180) * rad)
                Draw.PathAppend(path, "L", p)
                f -= 5
            End While

            ' The exact start angle on the outer edge joins the steps that stop above a1.
            f = a1
            p.X = cp.X + (r + dr) * Math.Cos((f + 180) * rad)
            p.Y = cp.Y + (r + dr) * Math.Sin((f + 180) * rad)
            Draw.PathAppend(path, "L", p)

            Draw.PathAppend(path, "z", 0, 0)

            Return path

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds a small closed triangle pointing outward at angle a. Its two base points lie 2
    ''' degrees either side of a, at the radius given by CycleRadius, and its tip is 0.2 * dr
    ''' further out. For a = 45 and dr = 10, the base is at radius 20 and the tip at 22.
    ''' </summary>
    Public Shared Function dTriangle(cp As PointF, a As Double, dr As Double) As String

        Dim path As String = ""
        Dim p As PointF
        Dim r As Double

        Try

            r = CycleRadius(a, dr)

            p.X = cp.X + r * Math.Cos((a - 2 + 180) * rad)
            p.Y = cp.Y + r * Math.Sin((a - 2 + 180) * rad)
            DrawUtilities2.Draw.PathAppend(path, "M", p)

            p.X = cp.X + r * Math.Cos((a + 2 + 180) * rad)
            p.Y = cp.Y + r * Math.Sin((a + 2 + 180) * rad)
            DrawUtilities2.Draw.PathAppend(path, "L", p)

            p.X = cp.X + (r + 0.2 * dr) * Math.Cos((a + 180) * rad)
            p.Y = cp.Y + (r + 0.2 * dr) * Math.Sin((a + 180) * rad)
            DrawUtilities2.Draw.PathAppend(path, "L", p)

            DrawUtilities2.Draw.PathAppend(path, "z", 0, 0)

            Return path

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Picks a ring radius as a multiple of dr from the angle. Positive angles give 2 * dr, and
    ''' each full negative turn moves out by one more dr: -400 with dr = 10 gives 40. Values at or
    ''' below -1800, and boundary values such as 0 or -360, reach the final return of 8 * dr.
    ''' </summary>
    Public Shared Function CycleRadius(a As Double, dr As Double) As Double

        Try
            If a > 0 Then Return 2 * dr
            If a < 0 And a > -360 Then Return 3 * dr
            If a < -360 And a > -720 Then Return 4 * dr
            If a < -720 And a > -1080 Then Return 5 * dr
            If a < -1080 And a > -1440 Then Return 6 * dr
            If a < -1440 And a > -1800 Then Return 7 * dr
            Return 8 * dr

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 0
        End Try

    End Function

End Class
