' ChartBlock keeps one row of the chart blocks table, plus its reference row, as editable
' properties, and builds its child areas, shapes and tables from that row's related rows. A new
' block gets fresh rows and a unique name, and is added to the chart's data set. UpdateRow copies
' the properties back into the rows, and Save sends the data set to storage. ApplyDefault restyles
' every area and series, then saves. Option Compare Text makes the string "=" in this file ignore
' case, including the name match in FindByBlockname.
Option Compare Text

Imports Utilities.Strings

Public Class ChartBlock
    Inherits ChartBlockReference

#Region "Declarations"
    'Database Table
    Public _DBFormat As String
    ''' <summary>
    ''' Copied to and from the "Sequence" column; Load falls back to -999 when the column gives
    ''' nothing usable.
    ''' </summary>
    Public _Sequence As Integer
    Public _BlockName As String
    Public _Description As String
    Public _Locked As Boolean

    'Object Properties
    Public DataRow As DataRow
    ''' <summary>
    ''' Filled only by Load, one entry per child row under the matching relation; the row-creating
    ''' constructor adds no children.
    ''' </summary>
    Public ChartAreas As New List(Of ChartArea)
    Public ChartShapes As New List(Of ChartShape)
    Public ChartTables As New List(Of ChartTable)
#End Region

#Region "Properties"
    Public Property DBFormat() As String
        Get
            Return _DBFormat
        End Get
        Set(ByVal value As String)
            _DBFormat = value
        End Set
    End Property
    Public Property Sequence() As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal value As Integer)
            _Sequence = value
        End Set
    End Property
    Public Property BlockName() As String
        Get
            Return _BlockName
        End Get
        Set(ByVal value As String)
            _BlockName = value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
    Public Property Locked() As Boolean
        Get
            Return _Locked
        End Get
        Set(ByVal value As Boolean)
            _Locked = value
        End Set
    End Property
#End Region

#Region "Constructors"
    Sub New()
    End Sub
    ''' <summary>
    ''' Builds a brand-new block: the block and reference rows are created from the chart's tables,
    ''' loaded to set defaults, given fresh ids and a free name, written back, and only then added
    ''' to the tables. Errors are shown in a message box, and the object may be left half set up.
    ''' </summary>
    Sub New(ByVal Chart As Chart)
        Dim I As Integer = 0
        Try
            Me.Chart = Chart
            DataRow = Me.Chart.ChartDataSet.ChartBlocksDataTab.NewRow
            RRow = Me.Chart.ChartDataSet.ChartBlockReferencesDataTab.NewRow
            Load(DataRow)
            LoadReference(RRow)
            DBFormat = Me.Chart.DBFormat
            ChartId = Me.Chart.ChartId
            BlockId = System.Guid.NewGuid
            ChartBlockId = System.Guid.NewGuid
            Sequence = 0
            Do
                I += 1
                BlockName = "Block " & Format(I, "00")
            Loop Until IsNothing(Me.Chart.ChartBlocks.Find(FindByBlockname(BlockName)))
            ' Must run before the rows are added, so they go into the tables already holding the
            ' new ids, name and chart id.
            UpdateRow()
            Me.Chart.ChartDataSet.ChartBlocksDataTab.Rows.Add(DataRow)
            Me.Chart.ChartDataSet.ChartBlockReferencesDataTab.Rows.Add(RRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Wraps an existing stored row; the reference row is picked up through the
    ''' "ChartBlockReferences" child rows in Load, not passed in.
    ''' </summary>
    Sub New(ByVal Chart As Chart, ByVal DataRow As DataRow)
        Try
            Me.Chart = Chart
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Keeps the row first so later UpdateRow calls write to the same row, then reads each column
    ''' through nz with a fallback of matching type. After that it walks the child relations to
    ''' build references, areas, shapes and tables. The child lists are appended to, not cleared, so
    ''' each call adds to what they already hold.
    ''' </summary>
    Sub Load(ByVal DataRow As DataRow)
        Try
            Me.DataRow = DataRow

            'Database Table
            DBFormat = nz(DataRow("DBFormat"), "")
            BlockId = nz(DataRow("BlockId"), System.Guid.Empty)
            Sequence = nz(DataRow("Sequence"), -999)
            BlockName = nz(DataRow("BlockName"), "")
            Description = nz(DataRow("Description"), "")
            Locked = nz(DataRow("Locked"), False)

            'Load References
            For Each DR As DataRow In DataRow.GetChildRows("ChartBlockReferences")
                LoadReference(DR)
            Next

            'Load Chart Areas
            For Each DR As DataRow In DataRow.GetChildRows("ChartBlockAreas")
                ChartAreas.Add(New ChartArea(Me, DR))
            Next

            'Load Chart Shapes
            For Each DR As DataRow In DataRow.GetChildRows("ChartBlockShapes")
                ChartShapes.Add(New ChartShape(Me, DR))
            Next

            'Load Chart Table
            For Each DR As DataRow In DataRow.GetChildRows("ChartBlockTables")
                ChartTables.Add(New ChartTable(Me, DR))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' The reverse of Load: each property is written back to its column through nulv with the same
    ''' fallbacks Load uses. Locked is written as is. The base class then updates the reference row.
    ''' </summary>
    Sub UpdateRow()
        Try
            'Database Table
            DataRow("DBFormat") = nulv(DBFormat, "")
            DataRow("BlockId") = nulv(BlockId, System.Guid.Empty)
            DataRow("Sequence") = nulv(Sequence, -999)
            DataRow("BlockName") = nulv(BlockName, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("Locked") = Locked

            'Update References
            UpdateReferenceRow()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub
    ''' <summary>
    ''' Starts from a new block, which already has rows in the tables and a unique name. It
    ''' overwrites the new block row with every column value of this row, then sets a fresh BlockId
    ''' and appends " Copy" to the copy's BlockName property. Child areas, shapes and tables are not
    ''' copied. Returns Nothing after an error.
    ''' </summary>
    Public Function Copy() As ChartBlock
        Dim ErrorMsg As String = ""
        Try
            Copy = New ChartBlock(Chart)
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.BlockId = System.Guid.NewGuid
            Copy.BlockName &= " Copy"
            Return Copy

        Catch ex As Exception
            MsgBox(ex.ToString)
            Copy = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Only the block row is deleted here. DataRow.Delete marks a stored row for removal at the
    ''' next save and drops a row that was never saved; the reference row and child objects are left
    ''' alone.
    ''' </summary>
    Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' UpdateRow comes first so property changes made since the last load reach the row before the
    ''' data set is saved.
    ''' </summary>
    Sub Save()
        UpdateRow()
        Chart.ChartDataSet.Save(Nothing)

    End Sub

    ''' <summary>
    ''' Puts one fixed style on every area of the block and on every series in each area, writing
    ''' each object back to its row as it goes. Save then runs once at the end, so an exception
    ''' partway through means nothing is saved.
    ''' </summary>
    Sub ApplyDefault()
        Dim ErrorMsg As String = ""

        Try
            For Each Area As ChartArea In ChartAreas
                Area.TitleFont = GetFont("FontName=""Verdana"" Size=""12"" Unit=""3"" Style=""1"" GdiCharSet=""1"" GdiVerticalFont=""1""")
                Area.TitleForeColor = Color.Black
                Area.DisplayTitle = True
                Area.AutoTitle = False
                Area.PrimaryAxisDirection = Chart.AxisDirection.X
                Area.AlignXAxes = True
                Area.AlignYAxes = True
                Area.FillColor = Color.White
                Area.EnableOutline = True
                Area.OutlineColor = Color.Black
                Area.OutlineWidth = 0.3
                Area.DisplayData = True
                Area.DisplayLegend = True
                Area.DisplayLabels = True
                Area.DisplayLimits = False
                Area.UpdateRow()

                Dim I As Integer = 0
                ' Series are handled in ascending Series order, and Sequence is renumbered from 1
                ' in that order. An area with series 5, 2 and 9 gets sequences 1, 2 and 3 for 2, 5
                ' and 9.
                For Each Series As ChartSeries In (From ChartSeries In Area.ChartSeries Order By ChartSeries.Series)
                    I += 1
                    Series.Sequence = I
                    Series.ChartType = Chart.ChartType.ScatterLine
                    Series.IgnoreSize = False
                    Series.BreakMaskA = "&[PointNo] - &[IntakeNo]"
                    Series.BreakMaskB = "&[PointNo]"
                    Series.SplitSeries = Chart.SplitSeriesType.NoSplit
                    Series.ExtendedSplit = False
                    Series.RepeatOnSplit = False
                    Series.LegendTitleFont = GetFont("FontName=""Verdana"" Size=""10"" Unit=""3"" Style=""0"" GdiCharSet=""1"" GdiVerticalFont=""1""")
                    Series.LegendTitleForeColor = Color.Black
                    Series.DisplayLegendA = True
                    Series.LegendAFont = GetFont("FontName=""Verdana"" Size=""10"" Unit=""3"" Style=""0"" GdiCharSet=""1"" GdiVerticalFont=""1""")
                    Series.LegendAForeColor = Color.Black
                    Series.DisplayLegendB = True
                    Series.LegendBFont = GetFont("FontName=""Verdana"" Size=""10"" Unit=""3"" Style=""0"" GdiCharSet=""1"" GdiVerticalFont=""1""")
                    Series.LegendBForeColor = Color.Black
                    Series.DisplayData = True
                    Series.DisplayLabels = True
                    ' The label shows the series' first dependent column; a column named Depth
                    ' gives the mask "&[Depth]".
                    Series.LabelMask = "&[" & Series.DependentColumn1 & "]"
                    Series.LabelFont = GetFont("FontName=""Verdana"" Size=""8.25"" Unit=""3"" Style=""0"" GdiCharSet=""1"" GdiVerticalFont=""1""")
                    Series.LabelForeColor = Color.Black
                    Series.LabelAnchor = Chart.LabelAnchor.Point
                    Series.LabelPosition = Chart.Position.BottomCenter
                    Series.LabelOffset = 2
                    Series.LabelAngle = 0
                    Series.Marker = "Circle"
                    Series.MarkerByBreakA = True
                    Series.MarkerByBreakB = True
                    Series.PointColor = Color.White
                    Series.PointSize = 7
                    ' Line color depends on the series' position in the sorted order; only the
                    ' first ten get a color here, so from the eleventh on the series keep their
                    ' current LineColor.
                    If I = 1 Then
                        Series.LineColor = Color.DarkGreen
                    ElseIf I = 2 Then
                        Series.LineColor = Color.DarkBlue
                    ElseIf I = 3 Then
                        Series.LineColor = Color.DarkRed
                    ElseIf I = 4 Then
                        Series.LineColor = Color.DarkCyan
                    ElseIf I = 5 Then
                        Series.LineColor = Color.DarkMagenta
                    ElseIf I = 6 Then
                        Series.LineColor = Color.DarkGray
                    ElseIf I = 7 Then
                        Series.LineColor = Color.Black
                    ElseIf I = 8 Then
                        Series.LineColor = Color.DarkGoldenrod
                    ElseIf I = 9 Then
                        Series.LineColor = Color.DarkGoldenrod
                    ElseIf I = 10 Then
                        Series.LineColor = Color.DarkKhaki
                    End If
                    Series.LineWidth = 0.8
                    Series.FillColor = Color.White
                    Series.EnableOutline = True
                    ' Set after the position-based color, so the outline matches the line,
                    ' including a color kept from before for series past the tenth.
                    Series.OutlineColor = Series.LineColor
                    Series.OutlineWidth = 1.2
                    Series.DisplayLimits = False
                    Series.XAxis.Visible = True
                    Series.XAxis.TitleFont = GetFont("FontName=""Verdana"" Size=""10"" Unit=""3"" Style=""0"" GdiCharSet=""1"" GdiVerticalFont=""1""")
                    Series.XAxis.TitleForeColor = Color.Black
                    Series.XAxis.DisplayTitle = True
                    Series.XAxis.DisplayMarker = False
                    Series.XAxis.Top = False
                    Series.XAxis.Bottom = True
                    Series.XAxis.Left = False
                    Series.XAxis.Right = False
                    Series.XAxis.Distance = 2
                    Series.XAxis.MajorGridLinesVisible = True
                    Series.XAxis.MajorGridInterval = 30
                    Series.XAxis.MajorGridCount = -1
                    Series.XAxis.MajorGridLinesColor = Color.Black
                    Series.XAxis.MajorGridLinesWidth = 0.5
                    Series.XAxis.MajorTicksVisible = True
                    Series.XAxis.MajorTickLength = 2
                    Series.XAxis.MinorGridLinesVisible = True
                    Series.XAxis.MinorGridInterval = 7
                    Series.XAxis.MinorGridLinesColor = Color.LightGray
                    Series.XAxis.MinorGridLinesWidth = 0.1
                    Series.XAxis.MinorTicksVisible = True
                    Series.XAxis.MinorTickLength = 1
                    Series.XAxis.ValueFormat = ""
                    Series.XAxis.ValueFont = GetFont("FontName=""Verdana"" Size=""10"" Unit=""3"" Style=""0"" GdiCharSet=""1"" GdiVerticalFont=""1""")
                    Series.XAxis.ValueForeColor = Color.Black
                    Series.XAxis.ValueAngle = 0
                    Series.XAxis.ValueScale = 1
                    Series.XAxis.AutoScale = True
                    ' The X axis is set as date/time and the Y axis is not, with the same grid,
                    ' tick and font settings on both.
                    Series.XAxis.IsDateTime = True
                    Series.XAxis.IsLogarithmic = False
                    Series.XAxis.IsZeroBased = False
                    Series.XAxis.MinValue = -999
                    Series.XAxis.MaxValue = -999
                    Series.XAxis.MaxLength = -999
                    Series.XAxis.Reverse = False
                    Series.YAxis.Visible = True
                    Series.YAxis.TitleFont = GetFont("FontName=""Verdana"" Size=""10"" Unit=""3"" Style=""0"" GdiCharSet=""1"" GdiVerticalFont=""1""")
                    Series.YAxis.TitleForeColor = Color.Black
                    Series.YAxis.DisplayTitle = True
                    Series.YAxis.DisplayMarker = False
                    Series.YAxis.Top = False
                    Series.YAxis.Bottom = False
                    Series.YAxis.Left = True
                    Series.YAxis.Right = False
                    Series.YAxis.Distance = 2
                    Series.YAxis.MajorGridLinesVisible = True
                    Series.YAxis.MajorGridInterval = 30
                    Series.YAxis.MajorGridCount = -1
                    Series.YAxis.MajorGridLinesColor = Color.Black
                    Series.YAxis.MajorGridLinesWidth = 0.5
                    Series.YAxis.MajorTicksVisible = True
                    Series.YAxis.MajorTickLength = 2
                    Series.YAxis.MinorGridLinesVisible = True
                    Series.YAxis.MinorGridInterval = 7
                    Series.YAxis.MinorGridLinesColor = Color.LightGray
                    Series.YAxis.MinorGridLinesWidth = 0.1
                    Series.YAxis.MinorTicksVisible = True
                    Series.YAxis.MinorTickLength = 1
                    Series.YAxis.ValueFormat = ""
                    Series.YAxis.ValueFont = GetFont("FontName=""Verdana"" Size=""10"" Unit=""3"" Style=""0"" GdiCharSet=""1"" GdiVerticalFont=""1""")
                    Series.YAxis.ValueForeColor = Color.Black
                    Series.YAxis.ValueAngle = 0
                    Series.YAxis.ValueScale = 1
                    Series.YAxis.AutoScale = True
                    Series.YAxis.IsDateTime = False
                    Series.YAxis.IsLogarithmic = False
                    Series.YAxis.IsZeroBased = False
                    Series.YAxis.MinValue = -999
                    Series.YAxis.MaxValue = -999
                    Series.YAxis.MaxLength = -999
                    Series.YAxis.Reverse = False
                    ' Writes each series back to its own row; the data set is saved only by the
                    ' Save call after both loops.
                    Series.UpdateRow()
                Next
            Next
            Save()
            Exit Sub

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns a predicate for List.Find; the compare ignores case, so "block 01" matches "Block
    ''' 01". The constructor's naming loop relies on it.
    ''' </summary>
    Public Shared Function FindByBlockname(ByVal Blockname As String) As Predicate(Of ChartBlock)
        Return Function(ChartBlock2 As ChartBlock) Blockname = ChartBlock2.BlockName
    End Function
    ''' <summary>
    ''' Returns a predicate that matches blocks by their BlockId Guid, for use with List.Find and
    ''' the like.
    ''' </summary>
    Public Shared Function FindByBlockId(ByVal BlockId As Guid) As Predicate(Of ChartBlock)
        Return Function(ChartBlock2 As ChartBlock) BlockId = ChartBlock2.BlockId
    End Function
#End Region

End Class
