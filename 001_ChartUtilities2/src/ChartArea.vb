' Each chart area's settings are mirrored between typed properties and a row in the chart's
' dataset, and the area owns the ChartSeries built from that row's child rows. Load reads the row
' and UpdateRow writes it back, and Save then persists the whole dataset. Initiate merges the
' visible series' data ranges into XMin/XMax/YMin/YMax. Size shrinks the plotting rectangle r for
' the legend, title and axis margins and places the legend rectangle lr. Draw paints inside those
' rectangles, so it relies on Size having set them. Option Compare Text makes string = and <>
' case-insensitive in this file, so FindByArea and the axis-title matches in Size ignore case.
Option Compare Text

Imports Utilities.Strings
Imports LegendUtilities
Imports Telerik.Windows.Documents.Fixed.Model.Editing
Imports System.Windows
Imports System.Drawing
Imports System.Linq

''' <summary>
''' RRow, Sequence, Chart, ChartId, ChartAreaId, LoadReference and UpdateReferenceRow are not
''' declared here and are used as inherited members.
''' </summary>
Public Class ChartArea
    Inherits ChartAreaReference

    'Properties to doc
    Public Property BlockId As Guid
    Public Property Area As String
    Public Property Title As String
    Public Property TitleFont As Font
    Public Property TitleForeColor As Color
    Public Property DisplayTitle As Boolean
    Public Property AutoTitle As Boolean
    Public Property Description As String
    Public Property PrimaryAxisDirection As Chart.AxisDirection
    Public Property AlignXAxes As Boolean
    Public Property AlignYAxes As Boolean
    Public Property Width As Single
    Public Property Height As Single
    Public Property FillColor As Color
    Public Property EnableOutline As Boolean
    Public Property OutlineColor As Color
    Public Property OutlineWidth As Single
    Public Property DisplayData As Boolean
    Public Property DisplayLegend As Boolean
    Public Property DisplayLabels As Boolean
    Public Property DisplayLimits As Boolean

    'Analysis Results
    Public XMin As Double
    Public XMax As Double
    ''' <summary>
    ''' Largest axis MaxLength among the visible series, taken over every visible series, including
    ''' those with IgnoreSize set.
    ''' </summary>
    Public XMaxLength As Double
    Public YMin As Double
    Public YMax As Double
    Public YMaxLength As Double
    ''' <summary>
    ''' When both this and a series are set to Zoom, Initiate takes that series' range alone.
    ''' </summary>
    Public OverlayTool As Chart.OverlayToolType = Chart.OverlayToolType.None

    'Common
    Public DataRow As DataRow
    Public ChartBlock As ChartBlock
    Public ChartSeries As New List(Of ChartSeries)
    Public HasData As Boolean
    Public HasSubAreas As Boolean = False
    Public SubArea As Boolean = False
    ''' <summary>
    ''' Draw clears Legend each time and then appends the LegendColor items to it, sorted by text.
    ''' </summary>
    Public Legend As New Legend
    Public LegendColor As New Legend

    ' Draw Properties
    Public g As Graphics
    ''' <summary>
    ''' r is the plotting rectangle that Size insets. br is a copy of r taken after the legend strip
    ''' is removed but before the title and axis insets. lr is the legend rectangle placed to the
    ''' right of br.
    ''' </summary>
    Public r As New Rect
    Public br As New Rect
    Public lr As New Rect
    Public PDFEditor As FixedContentEditor
    ''' <summary>
    ''' Reset to zero at the start of every Draw.
    ''' </summary>
    Public LeftAxisDistance As Single = 0
    Public RightAxisDistance As Single = 0
    Public TopAxisDistance As Single = 0
    Public BottomAxisDistance As Single = 0
    Public Column As Integer
    Public Row As Integer
    Public Page As Integer

    ''' <summary>
    ''' Leaves ChartBlock, Chart and DataRow unset, so UpdateRow and Save cannot be used on this
    ''' instance until they are assigned.
    ''' </summary>
    Public Sub New()
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Wraps an existing row. Load then fills the properties and builds the series from the row's
    ''' child rows.
    ''' </summary>
    Public Sub New(ByVal ChartBlock As ChartBlock, ByVal DataRow As DataRow)
        Try
            Me.ChartBlock = ChartBlock
            Me.Chart = ChartBlock.Chart
            Me.DataRow = DataRow
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates fresh area and reference rows with new ids and the first unused "Area NN" name. When
    ''' SubArea is True the rows are filled but never added to their tables.
    ''' </summary>
    Public Sub New(ByVal ChartBlock As ChartBlock, Optional ByVal SubArea As Boolean = False)
        Dim i As Integer = 0

        Try
            Me.ChartBlock = ChartBlock
            Me.Chart = ChartBlock.Chart

            'Create Area
            DataRow = Chart.ChartDataSet.ChartAreasDataTab.NewRow
            ' The reference row is loaded into the inherited reference members, and UpdateRow
            ' later writes it through UpdateReferenceRow.
            RRow = Chart.ChartDataSet.ChartAreaReferencesDataTab.NewRow
            Load(DataRow)
            LoadReference(RRow)
            BlockId = ChartBlock.BlockId
            ChartId = Chart.ChartId
            ' ChartAreaId and AreaId get two separate new Guids.
            ChartAreaId = Guid.NewGuid
            AreaId = Guid.NewGuid
            ' Tries names in turn until none of the block's areas has the name, compared
            ' case-insensitively. Example: with "Area 01" and "Area 02" present, the loop stops at
            ' i = 3, giving "Area 03" and Sequence 3.
            Do
                i = i + 1
                Area = "Area " + Format(i, "00")
                Sequence = i
            Loop Until IsNothing(Me.ChartBlock.ChartAreas.Find(FindByArea(Area)))
            ' These flags are set after Load so that a new area shows its data, legend, labels,
            ' limits and both axis alignments, whatever Load read from the blank row.
            AlignXAxes = True
            AlignYAxes = True
            DisplayData = True
            DisplayLegend = True
            DisplayLabels = True
            DisplayLimits = True
            ' Writes the values into both rows before they are added to the tables.
            UpdateRow()
            If Not SubArea Then
                Chart.ChartDataSet.ChartAreasDataTab.Rows.Add(DataRow)
                Chart.ChartDataSet.ChartAreaReferencesDataTab.Rows.Add(RRow)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Each column is read through nz with a fallback. Title falls back to Area, and Width and
    ''' Height to -999.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim sql As String = ""

        Try
            BlockId = nz(DataRow("BlockId"), Guid.Empty)
            AreaId = nz(DataRow("AreaId"), Guid.Empty)
            Area = nz(DataRow("Area"), "")
            Title = nz(DataRow("Title"), Area)
            TitleFont = GetFont(nz(DataRow("TitleFont"), ""))
            ' Colors are stored as ARGB integers and rebuilt with Color.FromArgb, matching the
            ' ToArgb calls in UpdateRow.
            TitleForeColor = Color.FromArgb(nz(DataRow("TitleForeColor"), Color.Black.ToArgb))
            DisplayTitle = nz(DataRow("DisplayTitle"), False)
            AutoTitle = nz(DataRow("AutoTitle"), False)
            Description = nz(DataRow("Description"), "")
            ' The stored value is converted back to the AxisDirection enum, falling back to X.
            PrimaryAxisDirection = CType(nz(DataRow("PrimaryAxisDirection"), Chart.AxisDirection.X), Chart.AxisDirection)
            AlignXAxes = nz(DataRow("AlignXAxes"), False)
            AlignYAxes = nz(DataRow("AlignYAxes"), False)
            Width = nz(DataRow("Width"), -999)
            Height = nz(DataRow("Height"), -999)
            FillColor = Color.FromArgb(nz(DataRow("FillColor"), Color.White.ToArgb))
            EnableOutline = nz(DataRow("EnableOutline"), True)
            OutlineColor = Color.FromArgb(nz(DataRow("OutlineColor"), Color.Blue.ToArgb))
            OutlineWidth = nz(DataRow("OutlineWidth"), 0.3)
            DisplayData = nz(DataRow("DisplayData"), True)
            DisplayLegend = nz(DataRow("DisplayLegend"), False)
            DisplayLabels = nz(DataRow("DisplayLabels"), False)
            DisplayLimits = nz(DataRow("DisplayLimits"), False)

            Dim RRows() As DataRow
            Dim RRow As DataRow
            ' Each child row under the "ChartAreaReferences" relation is passed to LoadReference
            ' in order.
            RRows = DataRow.GetChildRows("ChartAreaReferences")
            For Each RRow In RRows
                LoadReference(RRow)
            Next

            Dim SRows() As DataRow
            Dim SRow As DataRow
            ' Series are appended without clearing ChartSeries, so each extra Load call adds
            ' another set of series objects.
            SRows = DataRow.GetChildRows("ChartSeries")
            For Each SRow In SRows
                ChartSeries.Add(New ChartSeries(Me, SRow))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' This mirrors Load. Fonts go through SetFont, the counterpart of GetFont, and colors are
    ''' stored as ARGB integers.
    ''' </summary>
    Public Sub UpdateRow()

        Try
            Me.DataRow("BlockId") = nulv(BlockId, Guid.Empty)
            Me.DataRow("AreaId") = nulv(AreaId, Guid.Empty)
            Me.DataRow("Area") = nulv(Area, "")
            Me.DataRow("Title") = nulv(Title, "")
            Me.DataRow("TitleFont") = SetFont(TitleFont)
            Me.DataRow("TitleForeColor") = TitleForeColor.ToArgb
            Me.DataRow("DisplayTitle") = DisplayTitle
            Me.DataRow("AutoTitle") = AutoTitle
            Me.DataRow("Description") = nulv(Description, "")
            Me.DataRow("PrimaryAxisDirection") = PrimaryAxisDirection
            Me.DataRow("AlignXAxes") = AlignXAxes
            Me.DataRow("AlignYAxes") = AlignYAxes
            Me.DataRow("Width") = nulv(Width, "")
            Me.DataRow("Height") = nulv(Height, "")
            Me.DataRow("FillColor") = FillColor.ToArgb
            Me.DataRow("EnableOutline") = EnableOutline
            Me.DataRow("OutlineColor") = OutlineColor.ToArgb
            Me.DataRow("OutlineWidth") = nulv(OutlineWidth, -999)
            Me.DataRow("DisplayData") = DisplayData
            Me.DataRow("DisplayLegend") = DisplayLegend
            Me.DataRow("DisplayLabels") = DisplayLabels
            Me.DataRow("DisplayLimits") = DisplayLimits

            ' Also writes the inherited reference members back to RRow.
            UpdateReferenceRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The constructor supplies new rows, a free name and a Sequence. Copying ItemArray then
    ''' overwrites every area column with this area's values, including BlockId, before the id and
    ''' name are replaced.
    ''' </summary>
    Public Function Copy(Optional ByVal SubArea As Boolean = False) As ChartArea
        ' This local new id shadows the inherited AreaId and is shared by the copied area row, its
        ' reference row and every copied series row.
        Dim AreaId As Guid = Guid.NewGuid
        Dim sql As String = ""

        Try

            'Create New Block from DataRow
            Copy = New ChartArea(ChartBlock, SubArea)
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.DataRow("AreaId") = AreaId
            Copy.DataRow("Area") = Area + " Copy"
            Copy.RRow("AreaId") = AreaId
            ' Places the copy right after the source when the source has a Sequence. Example:
            ' source Sequence 2 gives the copy's reference row Sequence 3. Otherwise the number
            ' picked by the constructor stays.
            If Sequence > -999 Then
                Copy.RRow("Sequence") = Sequence + 1
            End If

            'Copy Series
            If Not SubArea Then
                Dim SRows() As DataRow = Me.DataRow.GetChildRows("ChartSeries")
                For Each SRow As DataRow In SRows
                    Dim NRow As DataRow = Chart.ChartDataSet.ChartSeriesDataTab.NewRow()
                    NRow.ItemArray = SRow.ItemArray
                    NRow("AreaId") = AreaId
                    NRow("SeriesId") = Guid.NewGuid
                    Chart.ChartDataSet.ChartSeriesDataTab.Rows.Add(NRow)
                Next
            End If
            ' Reloads the copy from its rewritten row so that its properties reflect the copied
            ' values. The Nothing return in the handler signals failure.
            Copy.Load(Copy.DataRow)

            Return Copy
        Catch ex As Exception
            MsgBox(ex.ToString)
            Copy = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Only the area row is deleted here. RRow and the series rows are not touched by this method.
    ''' </summary>
    Public Sub Delete()

        Try

            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Has no error handler, so failures from UpdateRow's row writes are caught there, but an
    ''' exception from the dataset save reaches the caller.
    ''' </summary>
    Public Sub Save()

        UpdateRow()
        Chart.ChartDataSet.Save(Nothing)

    End Sub

    ''' <summary>
    ''' Predicate for List.Find, matching on the Guid.
    ''' </summary>
    Public Shared Function FindByAreaId(ByVal AreaId As Guid) As Predicate(Of ChartArea)
        Return Function(x As ChartArea) AreaId = x.AreaId
    End Function

    ''' <summary>
    ''' Match is case-insensitive because of Option Compare Text.
    ''' </summary>
    Public Shared Function FindByArea(ByVal Area As String) As Predicate(Of ChartArea)
        Return Function(x As ChartArea) Area = x.Area
    End Function

    ''' <summary>
    ''' Hit-tests against r, the inset plotting rectangle, so clicks in the title, axis margins or
    ''' legend return no area.
    ''' </summary>
    Public Shared Function FindByClick(ByVal px As Integer, ByVal py As Integer) As Predicate(Of ChartArea)
        Return Function(x As ChartArea) x.r.Contains(px, py)
    End Function

    ''' <summary>
    ''' If no series is visible the sentinels remain, leaving XMin greater than XMax.
    ''' </summary>
    Public Sub Initiate()

        Try
            XMin = 9000000000.0
            XMax = -9000000000.0
            YMin = 9000000000.0
            YMax = -9000000000.0
            XMaxLength = -90000000.0
            YMaxLength = -90000000.0

            For Each ChartSeries As ChartSeries In Me.ChartSeries

                If ChartSeries.Visible Then

                    ' Each visible series computes its own ranges first. The area only reads them.
                    ChartSeries.Initiate()
                    ' Copies the zoomed series' bounds unless they are still sentinels, then
                    ' leaves at once. Later series are ignored, and this series' MaxLength is not
                    ' merged.
                    If OverlayTool = Chart.OverlayToolType.Zoom And ChartSeries.OverlayTool = Chart.OverlayToolType.Zoom Then
                        If ChartSeries.XMin < 9000000000.0 Then
                            XMin = ChartSeries.XMin
                        End If
                        If ChartSeries.XMax > -9000000000.0 Then
                            XMax = ChartSeries.XMax
                        End If
                        If ChartSeries.YMin < 9000000000.0 Then
                            YMin = ChartSeries.YMin
                        End If
                        If ChartSeries.YMax > -9000000000.0 Then
                            YMax = ChartSeries.YMax
                        End If
                        Exit Sub
                    Else
                        ' Otherwise takes the union of ranges, skipping series with IgnoreSize.
                        ' Example: X ranges 0..10 and -5..4 give XMin -5 and XMax 10.
                        If Not ChartSeries.IgnoreSize Then
                            If ChartSeries.XMin < XMin Then
                                XMin = ChartSeries.XMin
                            End If
                            If ChartSeries.XMax > XMax Then
                                XMax = ChartSeries.XMax
                            End If
                            If ChartSeries.YMin < YMin Then
                                YMin = ChartSeries.YMin
                            End If
                            If ChartSeries.YMax > YMax Then
                                YMax = ChartSeries.YMax
                            End If
                        End If
                    End If
                    If ChartSeries.XAxis.MaxLength > XMaxLength Then
                        XMaxLength = ChartSeries.XAxis.MaxLength
                    End If
                    If ChartSeries.YAxis.MaxLength > YMaxLength Then
                        YMaxLength = ChartSeries.YAxis.MaxLength
                    End If

                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub Draw()

        Try
            ' The drawing targets are read from Chart on each call, so the same area can render to
            ' a GDI+ image or a PDF.
            g = Chart.g
            PDFEditor = Chart.PDFEditor

            'Initiate Axis Locations
            LeftAxisDistance = 0
            RightAxisDistance = 0
            TopAxisDistance = 0
            BottomAxisDistance = 0

            'Draw Area Background
            If EnableOutline Then
                If Chart.DrawMode = Chart.DrawModeDef.PDF Then
                    Chart.DrawRect(r, FillColor, EnableOutline, OutlineColor, OutlineWidth)
                Else
                    Dim brush As New SolidBrush(FillColor)
                    g.FillRectangle(brush, CSng(r.X), CSng(r.Y), CSng(r.Width), CSng(r.Height))
                    ' The outline width is scaled by XImageScale for bitmap output only. The PDF
                    ' branch passes the width unscaled.
                    Dim pen As New Pen(OutlineColor, OutlineWidth * Chart.XImageScale)
                    g.DrawRectangle(pen, CSng(r.X), CSng(r.Y), CSng(r.Width), CSng(r.Height))
                End If
            End If

            'Draw Title
            If DisplayTitle Then
                Dim Text As String = ""
                ' AutoTitle joins, in Sequence order, the titles of the visible series without
                ' sub-series whose axis has DisplayTitle set. It uses the Y axis when the primary
                ' direction is X and the X axis otherwise, for example "Pressure, Temperature".
                ' Duplicates are not removed.
                If AutoTitle Then
                    For Each ChartSeries As ChartSeries In Me.ChartSeries.OrderBy(Function(cs) cs.Sequence)
                        If ChartSeries.Visible Then
                            If Not ChartSeries.HasSubSeries Then
                                If PrimaryAxisDirection = Chart.AxisDirection.X Then
                                    If ChartSeries.YAxis.DisplayTitle Then
                                        If Text <> "" Then Text += ", "
                                        Text += Chart.TextSetup(ChartSeries.YAxis.Title)
                                    End If
                                Else
                                    If ChartSeries.XAxis.DisplayTitle Then
                                        If Text <> "" Then Text += ", "
                                        Text += Chart.TextSetup(ChartSeries.XAxis.Title)
                                    End If
                                End If
                            End If
                        End If
                    Next
                Else
                    Text = nz(Title, Area)
                End If
                ' The title sits 6 units above r and moves up 9 more for each visible series with
                ' a top X axis. Example: YImageScale 1 and two top axes give y = r.Top - 24.
                Dim y As Single = r.Top - 6 * Chart.YImageScale
                For Each ChartSeries As ChartSeries In Me.ChartSeries.OrderBy(Function(cs) cs.Sequence)
                    If ChartSeries.Visible Then
                        If ChartSeries.XAxis.Top Then
                            y -= 9 * Chart.YImageScale
                        End If
                    End If
                Next

                Chart.DrawText(Text, r.X, y, 0, "", "Top", TitleFont, TitleForeColor)
            End If

            'Align Titles
            Legend.LegendItems.Clear()
            Dim ChartAxisSeries As ChartSeries = Nothing
            Dim c As Integer = 0
            ' The first qualifying series keeps its X axis and receives the merged title. Every
            ' later one gets Skip = True, which this method never resets.
            If AlignXAxes Then
                Dim xAxisTitle As String = ""
                For Each ChartSeries As ChartSeries In Me.ChartSeries.OrderBy(Function(cs) cs.Sequence)
                    If ChartSeries.Visible Then
                        If Not ChartSeries.HasSubSeries Then
                            If ChartSeries.XAxis.DisplayTitle Then
                                If AlignXAxes Then
                                    ' A title is added only if it does not already occur within
                                    ' the merged text, ignoring case. So "Time" followed by "time"
                                    ' appears once, and any title that is a substring of one
                                    ' already listed is also left out.
                                    If InStr(xAxisTitle, Chart.TextSetup(ChartSeries.XAxis.Title), CompareMethod.Text) = 0 Then
                                        If xAxisTitle <> "" Then xAxisTitle += ", "
                                        xAxisTitle += Chart.TextSetup(ChartSeries.XAxis.Title)
                                    End If
                                End If
                                c += 1
                                If c = 1 Then
                                    ChartAxisSeries = ChartSeries
                                Else
                                    ChartSeries.XAxis.Skip = True
                                End If
                            End If
                        End If
                    End If
                Next
                If Not IsNothing(ChartAxisSeries) Then
                    ChartAxisSeries.XAxis.MergedTitle = xAxisTitle
                End If
            End If
            c = 0
            ChartAxisSeries = Nothing
            ' Same merge for Y axes, using its own counter and holder.
            If AlignYAxes Then
                Dim yAxisTitle As String = ""
                For Each ChartSeries As ChartSeries In Me.ChartSeries.OrderBy(Function(cs) cs.Sequence)
                    If ChartSeries.Visible Then
                        If Not ChartSeries.HasSubSeries Then
                            If ChartSeries.YAxis.DisplayTitle Then
                                If AlignYAxes Then
                                    If InStr(yAxisTitle, Chart.TextSetup(ChartSeries.YAxis.Title), CompareMethod.Text) = 0 Then
                                        If yAxisTitle <> "" Then yAxisTitle += ", "
                                        yAxisTitle += Chart.TextSetup(ChartSeries.YAxis.Title)
                                    End If
                                End If
                                c += 1
                                If c = 1 Then
                                    ChartAxisSeries = ChartSeries
                                Else
                                    ChartSeries.YAxis.Skip = True
                                End If
                            End If
                        End If
                    End If
                Next
                If Not IsNothing(ChartAxisSeries) Then
                    ChartAxisSeries.YAxis.MergedTitle = yAxisTitle
                End If
            End If

            'Draw Data Series (in case they are bubble points)
            c = 0
            Dim ChartSeries2 As ChartSeries = Nothing
            For Each ChartSeries As ChartSeries In Me.ChartSeries.OrderBy(Function(cs) cs.Sequence)
                If ChartSeries.Visible Then
                    If Not ChartSeries.HasSubSeries Then
                        c += 1
                        ChartSeries.Draw(c)
                        ChartSeries2 = ChartSeries
                    End If
                End If
            Next
            'Draw Bubble Size Legend
            For Each LegendItem As LegendItem In LegendColor.LegendItems.OrderBy(Function(li) li.Text)
                LegendItem.Legend = Legend
                Legend.Add(LegendItem)
            Next

            'Draw Legend
            If DisplayLegend And Chart.DisplayLegends And (Chart.ri.Width > 210 * Chart.XImageScale Or Chart.DrawMode <> 0) Then
                If Chart.DrawMode = Chart.DrawModeDef.PDF Then
                    Legend.Draw(PDFEditor, lr)
                Else
                    Legend.Draw(g, lr)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Counts visible series, including those with sub-series, unlike the loops in Draw and Size.
    ''' Returns 0 if an error occurs.
    ''' </summary>
    Public Function SeriesCount() As Integer

        Try
            SeriesCount = 0
            For Each ChartSeries As ChartSeries In Me.ChartSeries
                If ChartSeries.Visible Then
                    SeriesCount += 1
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
            SeriesCount = 0
        End Try

    End Function

    ''' <summary>
    ''' Insets run in a fixed order: legend strip, then title, then axis margins per series, then
    ''' lr. Each step works on the r left by the previous one.
    ''' </summary>
    Public Sub Size()
        Dim Left As Integer
        Dim Right As Integer
        Dim Bottom As Integer
        Dim Top As Integer
        Dim ChartSeries0 As ChartSeries

        Try
            Try 'Adjust for Legend
                If DisplayLegend And Chart.DisplayLegends And (Chart.ri.Width > 210 * Chart.XImageScale Or Chart.DrawMode <> 0) Then
                    r.Width = r.Width - Chart.LegendWidth * Chart.XImageScale
                End If
            Catch ex As Exception
            End Try
            ' Rect is a structure, so br is a snapshot, and the axis insets below leave it
            ' unchanged.
            br = r

            Try
                If DisplayTitle Then
                    r.Y += 5 * Chart.YImageScale
                    r.Height -= 5 * Chart.YImageScale
                End If
            Catch ex As Exception
            End Try

            ' These count how many axes have already claimed each side.
            Left = 0 : Right = 0 : Bottom = 0 : Top = 0
            ChartSeries0 = Nothing
            For Each ChartSeries As ChartSeries In Me.ChartSeries.OrderBy(Function(cs) cs.Sequence)
                If ChartSeries.Visible And Not ChartSeries.HasSubSeries Then
                    ' The first visible series without sub-series always draws both axes and the
                    ' grid.
                    If IsNothing(ChartSeries0) Then
                        ChartSeries.DrawXAxis = True
                        ChartSeries.DrawYAxis = True
                        ChartSeries.DrawGrid = True
                    Else
                        ' ChartSeries0 is the previous qualifying series, not the first. With
                        ' alignment on, an axis whose title matches the previous series' title is
                        ' hidden. Otherwise it is drawn only when the series has data.
                        If AlignXAxes And Chart.TextSetup(ChartSeries.XAxis.Title) = Chart.TextSetup(ChartSeries0.XAxis.Title) Then
                            ChartSeries.DrawXAxis = False
                        Else
                            If ChartSeries.HasData Then
                                ChartSeries.DrawXAxis = True
                            Else
                                ChartSeries.DrawXAxis = False
                            End If
                        End If
                        If AlignYAxes And Chart.TextSetup(ChartSeries.YAxis.Title) = Chart.TextSetup(ChartSeries0.YAxis.Title) Then
                            ChartSeries.DrawYAxis = False
                        Else
                            If ChartSeries.HasData Then
                                ChartSeries.DrawYAxis = True
                            Else
                                ChartSeries.DrawYAxis = False
                            End If
                        End If
                        ChartSeries.DrawGrid = False
                    End If

                    If ChartSeries.XAxis.Visible And ChartSeries.DrawXAxis Then
                        Try
                            ' The first top axis takes Distance×YImageScale + 7×XImageScale.
                            ' Example: Distance 20 and scales 1 move r.Y down by 27 and cut Height
                            ' by 27. Each further top axis takes 12 more, but only when X axes are
                            ' not aligned.
                            If ChartSeries.XAxis.Top Then
                                If Top = 0 Then
                                    r.Y = r.Y + ChartSeries.XAxis.Distance * Chart.YImageScale + 7 * Chart.XImageScale
                                    r.Height = r.Height - ChartSeries.XAxis.Distance * Chart.YImageScale - 7 * Chart.XImageScale
                                Else
                                    If Not AlignXAxes Then
                                        r.Y += 12 * Chart.YImageScale
                                        r.Height -= 12 * Chart.YImageScale
                                    End If
                                End If

                                Top += 1
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            ' Bottom axes only shorten the height, by the same amounts as top
                            ' axes.
                            If ChartSeries.XAxis.Bottom Then
                                If Bottom = 0 Then
                                    r.Height = r.Height - ChartSeries.XAxis.Distance * Chart.YImageScale - 7 * Chart.XImageScale
                                Else
                                    If Not AlignXAxes Then
                                        r.Height -= 12 * Chart.YImageScale
                                    End If
                                End If
                                Bottom += 1
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                    If ChartSeries.YAxis.Visible And ChartSeries.DrawYAxis Then
                        Try
                            ' The first left axis takes Distance + 7 scaled units, and each
                            ' further unaligned one takes 17.
                            If ChartSeries.YAxis.Left Then
                                If Left = 0 Then
                                    r.X = r.X + ChartSeries.YAxis.Distance * Chart.XImageScale + 7 * Chart.XImageScale
                                    r.Width = r.Width - ChartSeries.YAxis.Distance * Chart.XImageScale - 7 * Chart.XImageScale
                                Else
                                    If Not AlignYAxes Then
                                        r.X += 17 * Chart.XImageScale
                                        r.Width -= 17 * Chart.XImageScale
                                    End If
                                End If

                                Left += 1
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            ' The first right axis takes Distance + 17 from the width, and each
                            ' further unaligned one takes 17. Each side has its own Try, so a
                            ' failure on one axis does not stop the layout of the others.
                            If ChartSeries.YAxis.Right Then
                                If Right = 0 Then
                                    r.Width = r.Width - ChartSeries.YAxis.Distance * Chart.XImageScale - 17 * Chart.XImageScale
                                Else
                                    If Not AlignYAxes Then
                                        r.Width -= 17 * Chart.XImageScale
                                    End If
                                End If
                                Right += 1
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                    ' Becomes the comparison series for the next iteration's title match.
                    ChartSeries0 = ChartSeries
                End If
            Next

            'Size Legend
            If DisplayLegend And Chart.DisplayLegends Then
                lr.X = br.Right + 2 * Chart.XImageScale
                lr.Y = r.Y
                lr.Width = Chart.LegendWidth * Chart.XImageScale
                lr.Height = r.Height
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
