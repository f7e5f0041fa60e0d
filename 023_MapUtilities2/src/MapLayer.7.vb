' Computes per-feature vector styles and label text for a SharpMap layer, adds a matching label
' layer, zooms the map to the layer's extent, and rebuilds the layer's category list.
' CustomVectorStyle and CustomLabel are called per row and share one category lookup: CategoryMask
' is either a plain column name or a mask with & or @ tokens filled from the row, and CategoryType
' picks a match by value or by numeric interval in MapCategories. CreateIndividualCategories and
' CreateCategoriesRangeEqualInterval fill MapCategories from FeatureDataTable, which those per-row
' lookups then consult. AddLabelLayer registers CustomLabel as the label delegate. Option Compare
' Text makes every string =, > and InStr comparison here case-insensitive, which affects category
' matching and sorting.
Option Compare Text
Imports ogr_csharp
Imports osr_csharp
Imports BruTile
Imports BruTile.Web
Imports System.ComponentModel
Imports SharpMap
Imports System.IO.Path
Imports System.Drawing.Drawing2D
Imports SharpMap.Data
Imports SharpMap.Layers
Imports SharpMap.Rendering
Imports SharpMap.Styles
Imports System.Data.OleDb
Imports ProjNet.CoordinateSystems
Imports ProjNet.CoordinateSystems.Transformations
Imports NetTopologySuite.Geometries
Imports System.Math
Imports System.Web.Script.Serialization
Imports Utilities
Imports MarkerUtilities
Imports MetaDataUtilities2
Imports SharpMap.Extensions.CoordinateSystems
Imports ProjNet.Converters.WellKnownText
Imports ProjNET
Imports GeoAPI.CoordinateSystems.Transformations
Partial Public Class MapLayer

    ''' <summary>
    ''' Resolves nine style values for one row from the matching category, the layer defaults, or
    ''' per-row colour columns, then builds the VectorStyle from them. Returns Nothing when the
    ''' category column is missing or an error occurs.
    ''' </summary>
    Private Function CustomVectorStyle(DRow As FeatureDataRow) As VectorStyle
        Try
            Dim Marker As String = ""
            Dim PointColor As Color
            Dim PointSize As Single
            Dim LineColor As Color
            Dim LineWidth As Single
            Dim FillColor As Color
            Dim EnableOutline As Boolean
            Dim OutlineColor As Color
            Dim OutlineWidth As Single


            Dim vStyle As New VectorStyle
            If CategoryActive Then

                Dim DataColumn As Integer = -1
                ' A mask with neither & nor @ is taken as a plain column name; if that column is
                ' absent, every row gets Nothing.
                If InStr(CategoryMask, "&") = 0 And InStr(CategoryMask, "@") = 0 Then
                    DataColumn = FeatureDataTable.Columns.IndexOf(CategoryMask)
                    If DataColumn < 0 Then Return Nothing
                End If
                Dim sCategory As String
                Dim dCategory As Double
                Dim MapCategory As MapCategory
                If CategoryType = Map.MapCategoryTypeDef.Individual Then
                    If DataColumn > -1 Then
                        sCategory = nz(DRow(DataColumn), "")
                    Else
                        ' With tokens in the mask, the category key is composed from the row's
                        ' values by metaMisc.Substitute.
                        sCategory = metaMisc.Substitute(CategoryMask, DRow, False, "Is Null")
                    End If
                    MapCategory = MapCategories.Find(MapCategory.FindByCategory(sCategory))
                ElseIf CategoryType = Map.MapCategoryTypeDef.RangeEqualCount Or
                        CategoryType = Map.MapCategoryTypeDef.RangeEqualIntervals Then
                    ' A null value becomes -999, so it only matches a category whose interval
                    ' contains -999.
                    dCategory = nz(DRow(DataColumn), -999)
                    MapCategory = MapCategories.Find(MapCategory.FindByInterval(dCategory))
                Else
                    MapCategory = Nothing
                End If
                ' Rows with no matching category still draw, using the layer's own settings.
                If IsNothing(MapCategory) Then
                    Marker = Me.Marker
                    PointColor = Me.PointColor
                    PointSize = Me.PointSize
                    LineColor = Me.LineColor
                    LineWidth = Me.LineWidth
                    FillColor = Me.FillColor
                    EnableOutline = Me.EnableOutline
                    OutlineColor = Me.OutlineColor
                    OutlineWidth = Me.OutlineWidth
                Else
                    If MapCategory.Visible Then
                        Marker = MapCategory.Marker
                        PointColor = MapCategory.PointColor
                        PointSize = MapCategory.PointSize
                        LineColor = MapCategory.LineColor
                        LineWidth = MapCategory.LineWidth
                        FillColor = MapCategory.FillColor
                        EnableOutline = MapCategory.EnableOutline
                        OutlineColor = MapCategory.OutlineColor
                        OutlineWidth = MapCategory.OutlineWidth
                    Else
                        ' A hidden category disables the style; the locals stay at their defaults,
                        ' so PointSize 0 skips the point symbol below.
                        vStyle.Enabled = False
                    End If
                End If
            Else
                Marker = Me.Marker
                ' Colour columns hold packed ARGB integers, e.g. -16776961 gives A=255, R=0, G=0,
                ' B=255 (opaque blue); a null cell falls back to the layer colour's ARGB.
                If Not Me.PointColorColumn = "" Then
                    PointColor = Color.FromArgb(nz(DRow(Me.PointColorColumn), Me.PointColor.ToArgb))
                Else
                    PointColor = Me.PointColor
                End If
                PointSize = Me.PointSize
                If Not Me.LineColorColumn = "" Then
                    LineColor = Color.FromArgb(nz(DRow(Me.LineColorColumn), Me.LineColor.ToArgb))
                Else
                    LineColor = Me.LineColor
                End If
                LineWidth = Me.LineWidth
                If Not Me.FillColorColumn = "" Then
                    ' A fill column named Red (any case, due to Option Compare Text) reads Red,
                    ' Green and Blue as 0–100 percentages scaled by 2.55, e.g. 50 gives 127.5,
                    ' rounded to 128. Only Red is checked for null; null Green or Blue count as 0.
                    If Me.FillColorColumn = "Red" Then
                        If IsDBNull(DRow.Item("Red")) Then
                            FillColor = Me.FillColor
                        Else
                            FillColor = Color.FromArgb(nz(DRow.Item("Red"), 0) * 2.55, nz(DRow.Item("Green"), 0) * 2.55, nz(DRow.Item("Blue"), 0) * 2.55)
                        End If
                    Else
                        FillColor = Color.FromArgb(nz(DRow(Me.FillColorColumn), Me.FillColor.ToArgb))
                    End If
                Else
                    FillColor = Me.FillColor
                End If
                EnableOutline = Me.EnableOutline
                If Not Me.OutlineColorColumn = "" Then
                    OutlineColor = Color.FromArgb(nz(DRow(Me.OutlineColorColumn), Me.OutlineColor.ToArgb))
                Else
                    OutlineColor = Me.OutlineColor
                End If
                OutlineWidth = Me.OutlineWidth
            End If


            ' With PointSize 0, no point symbol is set and the VectorStyle keeps its own point
            ' defaults.
            If PointSize > 0 Then
                If Not Marker = "" Then
                    vStyle.Symbol = New Marker(Marker, PointColor, PointSize, FillColor, EnableOutline, OutlineColor, OutlineWidth).Image
                Else
                    If EnableOutline Then
                        ' The circle's pen width comes from the layer's OutlineWidth; the resolved
                        ' OutlineWidth reaches only the Marker image.
                        vStyle.PointSymbolizer = Rendering.Symbolizer.PathPointSymbolizer.CreateCircle(New Pen(OutlineColor, Me.OutlineWidth), New SolidBrush(PointColor), PointSize)
                    Else
                        vStyle.PointColor = New SolidBrush(PointColor)
                        vStyle.PointSize = PointSize
                    End If
                End If
            End If
            ' Line, fill and outline are set for every row whatever its geometry type.
            vStyle.Line = New Pen(LineColor, LineWidth)
            vStyle.Fill = New SolidBrush(FillColor)
            vStyle.EnableOutline = Me.EnableOutline
            vStyle.Outline = New Pen(OutlineColor, Me.OutlineWidth)

            Return vStyle
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Creates a label layer that shares the vector layer's data source and transformations, stores
    ''' it in the LabelLayer field and appends it to the map. Each call adds another layer and
    ''' replaces the field's reference.
    ''' </summary>
    Public Sub AddLabelLayer(ByVal VectorLayer As VectorLayer)
        Try

            LabelLayer = New LabelLayer(VectorLayer.LayerName & "_Labels")
            LabelLayer.DataSource = VectorLayer.DataSource
            LabelLayer.Enabled = True
            LabelLayer.LabelColumn = LabelColumn
            ' Thorough collision detection filters overlapping labels when CollisionDetection is
            ' on, and LabelAllowOverlap turns that off.
            LabelLayer.LabelFilter = New LabelCollisionDetection.LabelFilterMethod(AddressOf LabelCollisionDetection.ThoroughCollisionDetection)
            LabelLayer.Style.CollisionDetection = Not LabelAllowOverlap
            ' The font is drawn 20% larger than configured, e.g. 10 pt becomes 12 pt.
            LabelLayer.Style.Font = New Font(LabelFont.FontFamily, CSng(LabelFont.Size * 1.2), LabelFont.Style)
            LabelLayer.Style.ForeColor = LabelForeColor
            LabelLayer.Style.BackColor = New SolidBrush(LabelBackColor)
            Dim f As PointF = New PointF()

            ' These defaults, with an offset of (0, 0), apply when LabelPosition matches none of
            ' the nine anchors.
            LabelLayer.Style.VerticalAlignment = LabelStyle.VerticalAlignmentEnum.Bottom
            LabelLayer.Style.HorizontalAlignment = LabelStyle.HorizontalAlignmentEnum.Left
            ' Alignment is the opposite side of the anchor so the text sits on the anchor's side
            ' of the point, e.g. BottomRight with LabelOffset 5 gives Top/Left alignment and
            ' offset (5, 5).
            If LabelPosition = MapLayer.Anchor.BottomLeft Or LabelPosition = MapLayer.Anchor.BottomCenter Or LabelPosition = MapLayer.Anchor.BottomRight Then
                LabelLayer.Style.VerticalAlignment = LabelStyle.VerticalAlignmentEnum.Top
                f.Y = LabelOffset
            ElseIf LabelPosition = MapLayer.Anchor.MiddleLeft Or LabelPosition = MapLayer.Anchor.MiddleCenter Or LabelPosition = MapLayer.Anchor.MiddleRight Then
                LabelLayer.Style.VerticalAlignment = LabelStyle.VerticalAlignmentEnum.Middle
                f.Y = 0
            ElseIf LabelPosition = MapLayer.Anchor.TopLeft Or LabelPosition = MapLayer.Anchor.TopCenter Or LabelPosition = MapLayer.Anchor.TopRight Then
                LabelLayer.Style.VerticalAlignment = LabelStyle.VerticalAlignmentEnum.Bottom
                f.Y = -1 * LabelOffset
            End If
            If LabelPosition = MapLayer.Anchor.BottomLeft Or LabelPosition = MapLayer.Anchor.MiddleLeft Or LabelPosition = MapLayer.Anchor.TopLeft Then
                LabelLayer.Style.HorizontalAlignment = LabelStyle.HorizontalAlignmentEnum.Right
                f.X = -1 * LabelOffset
            ElseIf LabelPosition = MapLayer.Anchor.BottomCenter Or LabelPosition = MapLayer.Anchor.MiddleCenter Or LabelPosition = MapLayer.Anchor.TopCenter Then
                LabelLayer.Style.HorizontalAlignment = LabelStyle.HorizontalAlignmentEnum.Center
                f.X = 0
            ElseIf LabelPosition = MapLayer.Anchor.BottomRight Or LabelPosition = MapLayer.Anchor.MiddleRight Or LabelPosition = MapLayer.Anchor.TopRight Then
                LabelLayer.Style.HorizontalAlignment = LabelStyle.HorizontalAlignmentEnum.Left
                f.X = LabelOffset
            End If
            LabelLayer.Style.Offset = f
            If LabelHalo Then LabelLayer.Style.Halo = New Pen(Color.White, 2)
            LabelLayer.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            LabelLayer.SmoothingMode = SmoothingMode.AntiAlias
            ' Label-specific scale limits win when LabelMaxScale is set, then the layer's limits;
            ' otherwise the label layer keeps its defaults.
            If LabelMaxScale > 0 Then
                LabelLayer.MinVisible = LabelMinScale
                LabelLayer.MaxVisible = LabelMaxScale
            ElseIf MaxVisible > 0 Then
                LabelLayer.MinVisible = MinVisible
                LabelLayer.MaxVisible = MaxVisible
            End If
            ' Copying both transformations makes labels project the same way as the features they
            ' annotate.
            LabelLayer.CoordinateTransformation = VectorLayer.CoordinateTransformation
            LabelLayer.ReverseCoordinateTransformation = VectorLayer.ReverseCoordinateTransformation
            Dim labelDelegate As New LabelLayer.GetLabelMethod(AddressOf CustomLabel)
            LabelLayer.LabelStringDelegate = labelDelegate
            Map.MapView.Layers.Add(LabelLayer)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the label text for one row, using the same category lookup as CustomVectorStyle so
    ''' rows of hidden categories get an empty label. A missing category column returns Nothing, and
    ''' errors return an empty string.
    ''' </summary>
    Public Function CustomLabel(ByVal DRow As FeatureDataRow) As String
        Try
            Dim LabelLayerMask As String = LabelMask
            If CategoryActive Then


                Dim DataColumn As Integer = -1
                If InStr(CategoryMask, "&") = 0 And InStr(CategoryMask, "@") = 0 Then
                    DataColumn = FeatureDataTable.Columns.IndexOf(CategoryMask)
                    If DataColumn < 0 Then Return Nothing
                End If
                Dim sCategory As String
                Dim dCategory As Double
                Dim MapCategory As MapCategory
                If CategoryType = Map.MapCategoryTypeDef.Individual Then
                    If DataColumn > -1 Then
                        sCategory = nz(DRow(DataColumn), "")
                    Else
                        sCategory = metaMisc.Substitute(CategoryMask, DRow, False, "Is Null")
                    End If
                    MapCategory = MapCategories.Find(MapCategory.FindByCategory(sCategory))
                ElseIf CategoryType = Map.MapCategoryTypeDef.RangeEqualCount Or
                       CategoryType = Map.MapCategoryTypeDef.RangeEqualIntervals Then
                    dCategory = nz(DRow(DataColumn), -999)
                    MapCategory = MapCategories.Find(MapCategory.FindByInterval(dCategory))
                Else
                    MapCategory = Nothing
                End If
                If Not IsNothing(MapCategory) Then
                    If Not MapCategory.Visible Then Return ""
                End If
            End If

            ' Four cases: column only gives the raw value; column and mask apply the mask as a
            ' Format pattern (3.14159 with "0.00" gives "3.14."); mask only fills tokens; neither
            ' returns just ".". Every path appends a period.
            If LabelLayerMask = "" And Not LabelColumn = "" Then
                Return nz(DRow(LabelColumn), "").ToString & "."
            ElseIf Not LabelLayerMask = "" And Not LabelColumn = "" Then
                Return Format(DRow(LabelColumn), LabelLayerMask) & "."
            ElseIf Not LabelLayerMask = "" And LabelColumn = "" Then
                Dim Text As String
                ' Walks columns in table order, replacing &Name, &[Name], @Name and @[Name] with
                ' that column's formatted value.
                For jField = 0 To FeatureDataTable.Columns.Count - 1
                    If IsDBNull(DRow(jField)) Then
                        Text = ""
                    ElseIf TypeOf DRow(jField) Is String Then
                        Text = DRow(jField)
                    ElseIf TypeOf DRow(jField) Is Int32 OrElse TypeOf DRow(jField) Is Int64 Then
                        ' Str puts a leading space before non-negative numbers, e.g. 5 becomes "
                        ' 5".
                        Text = Str(DRow(jField))
                    ElseIf TypeOf DRow(jField) Is Single OrElse TypeOf DRow(jField) Is Double Then
                        ' Floating values get two decimals, e.g. 2.5 becomes "2.50".
                        Text = Format(DRow(jField), "0.00")
                    ElseIf TypeOf DRow(jField) Is Guid Then
                        Text = nz(DRow(jField), Guid.Empty).ToString
                    ElseIf TypeOf DRow(jField) Is Boolean Then
                        Text = DRow(jField).ToString
                    Else
                        Text = DRow(jField).ToString
                    End If
                    change(LabelLayerMask, "&" & FeatureDataTable.Columns(jField).ColumnName, Text)
                    change(LabelLayerMask, "&[" & FeatureDataTable.Columns(jField).ColumnName & "]", Text)
                    change(LabelLayerMask, "@" & FeatureDataTable.Columns(jField).ColumnName, Text)
                    change(LabelLayerMask, "@[" & FeatureDataTable.Columns(jField).ColumnName & "]", Text)
                    ' The scan stops once the mask holds no & or @.
                    If InStr(LabelLayerMask, "@") = 0 AndAlso InStr(LabelLayerMask, "&") = 0 Then Exit For
                Next
                ' A literal \n in the mask becomes a line break.
                change(LabelLayerMask, "\n", vbCrLf)
            End If
            Return LabelLayerMask & "."
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Zooms to the extent of the map layer stored under LayerId, doing nothing when that layer or
    ''' its envelope is missing.
    ''' </summary>
    Public Sub Zoom()
        Try
            If Map.MapView.Layers(LayerId.ToString) Is Nothing Then Exit Sub
            Dim ZoomEnvelope As Envelope = Map.MapView.Layers(LayerId.ToString).Envelope
            If IsNothing(ZoomEnvelope) Then Exit Sub
            ' A zero-width or zero-height extent (a single point or an axis-aligned line) becomes
            ' a 100 by 100 box around its centre.
            If ZoomEnvelope.Width <= 0 Or ZoomEnvelope.Height <= 0 Then
                ZoomEnvelope = New Envelope(ZoomEnvelope.Centre.X - 50,
                                            ZoomEnvelope.Centre.X + 50, ZoomEnvelope.Centre.Y - 50, ZoomEnvelope.Centre.Y + 50)
            Else
                ' Otherwise 5% padding is added on each side, e.g. X from 0 to 200 becomes -10 to
                ' 210.
                Dim Xmin As Double = ZoomEnvelope.MinX - 0.05 * ZoomEnvelope.Width
                Dim Xmax As Double = ZoomEnvelope.MaxX + 0.05 * ZoomEnvelope.Width
                Dim Ymin As Double = ZoomEnvelope.MinY - 0.05 * ZoomEnvelope.Height
                Dim Ymax As Double = ZoomEnvelope.MaxY + 0.05 * ZoomEnvelope.Height
                ZoomEnvelope = New Envelope(Xmin, Xmax, Ymin, Ymax)
            End If

            Map.MapView.ZoomToBox(ZoomEnvelope, False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Counts the distinct category keys in the table, sorts them, and merges them into
    ''' MapCategories. Existing categories keep their styles, new ones take palette or layer styles,
    ''' and categories absent from the data end up hidden.
    ''' </summary>
    Public Sub CreateIndividualCategories()

        Try

            Dim DataColumn As Integer = -1
            If InStr(CategoryMask, "&") = 0 And InStr(CategoryMask, "@") = 0 Then
                DataColumn = FeatureDataTable.Columns.IndexOf(CategoryMask)
                If DataColumn < 0 Then Exit Sub
            End If
            Dim Category(100) As String
            Dim iCount As Integer
            Dim nCount(100) As Integer
            Dim LegendCategory As String
            Dim LegendCategories(100) As String
            Dim i As Integer
            Dim j As Integer
            Dim s As String
            ' Linear search over keys found so far; with Option Compare Text, "abc" and "ABC"
            ' count as one category.
            For Each DRow As DataRow In FeatureDataTable.Rows
                If DataColumn > -1 Then
                    s = nz(DRow(DataColumn), "")
                Else
                    s = metaMisc.Substitute(CategoryMask, DRow, False, "Is Null")
                End If
                For j = 0 To i - 1
                    If s = Category(j) Then
                        nCount(j) += 1
                        GoTo Nextrow
                    End If
                Next
                ' At the cap, scanning stops and the remaining rows are not counted.
                If i >= CategoryMaxItems Then
                    MsgBox("Categories exeeds max.")
                    Exit For
                End If
                Category(i) = s
                nCount(i) = 1
                ' The legend text comes from the first row that carries each key.
                LegendCategories(i) = metaMisc.Substitute(CategoryLegendMask, DRow, False, "Is Null")
                i += 1
Nextrow:
            Next
            ' Everything is hidden first; only keys found in the data are shown again further
            ' down.
            For Each MapCategory In MapCategories
                MapCategory.Visible = False
            Next

            Dim Test As String
            ' Bubble sort that restarts from the top after each swap, moving counts and legends
            ' with their keys; a pass with no swap ends it. E.g. b, a, c swaps once, then a full
            ' pass finds no swap and exits.
            Do
                For j = 0 To i - 2
                    If Category(j) > Category(j + 1) Then
                        Test = Category(j)
                        iCount = nCount(j)
                        LegendCategory = LegendCategories(j)
                        Category(j) = Category(j + 1)
                        nCount(j) = nCount(j + 1)
                        LegendCategories(j) = LegendCategories(j + 1)
                        Category(j + 1) = Test
                        nCount(j + 1) = iCount
                        LegendCategories(j + 1) = LegendCategory
                        GoTo Loop1
                    End If
                Next
                Exit Do
Loop1:
            Loop
            For j = 0 To i - 1
                ' A category already present for the key keeps its styles and Sequence; only Count
                ' and Visible change.
                Dim MapCategory As MapCategory = MapCategories.Find(MapCategory.FindByCategory(Category(j)))
                If IsNothing(MapCategory) Then
                    MapCategory = New MapCategory(Me)
                    MapCategory.Sequence = j + 1
                    MapCategory.Category = Category(j)
                    MapCategory.Description = nz(LegendCategories(j), MapCategory.Category)
                    ' nz supplies "Circle" in place of a missing Marker.
                    MapCategory.Marker = nz(Marker, "Circle")
                    ' Palette items are indexed by the 1-based Sequence, so item 0 is skipped;
                    ' with 5 palette items, categories 1–4 take palette colours and later ones
                    ' take the layer colours.
                    If Not IsNothing(MapPalette) AndAlso
                            MapCategory.Sequence < MapPalette.MapPaletteItems.Count Then
                        MapCategory.PointColor = MapPalette.MapPaletteItems(MapCategory.Sequence).PointColor
                        MapCategory.LineColor = MapPalette.MapPaletteItems(MapCategory.Sequence).LineColor
                        MapCategory.FillColor = MapPalette.MapPaletteItems(MapCategory.Sequence).FillColor
                        MapCategory.OutlineColor = MapPalette.MapPaletteItems(MapCategory.Sequence).OutlineColor
                    Else
                        MapCategory.PointColor = PointColor
                        MapCategory.LineColor = LineColor
                        MapCategory.FillColor = FillColor
                        MapCategory.OutlineColor = OutlineColor
                    End If
                    MapCategory.PointSize = PointSize
                    MapCategory.LineWidth = LineWidth
                    MapCategory.EnableOutline = EnableOutline
                    MapCategory.OutlineWidth = OutlineWidth
                    MapCategories.Add(MapCategory)
                End If
                MapCategory.Count = nCount(j)
                MapCategory.Visible = True
                MapCategory.UpdateRow()
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Splits one numeric column into CategoryMaxItems equal-width intervals, counts rows per
    ''' interval, and replaces all existing categories with new ones before calling Save.
    ''' </summary>
    Public Sub CreateCategoriesRangeEqualInterval()
        Try
            ' The column name comes from CategoryLegendMask, not CategoryMask, with &, @ and
            ' brackets removed, e.g. "&[Depth]" becomes "Depth".
            Dim workingString As String = CategoryLegendMask
            change(workingString, "&", "")
            change(workingString, "@", "")
            change(workingString, "[", "")
            change(workingString, "]", "")
            Dim DataColumn As Integer = FeatureDataTable.Columns.IndexOf(workingString)
            If DataColumn < 0 Then Exit Sub
            Dim xMax, xMin, Value, Interval As Double
            Dim j, Categories As Integer
            Dim Category(100) As String
            Dim Count(100) As Integer
            ' Sentinels for the min/max scan; if every value is null, they stay in place and the
            ' intervals span that whole range.
            xMin = 9000000000.0
            xMax = -9000000000.0

            For Each DRow As DataRow In FeatureDataTable.Rows
                If Not IsDBNull(DRow(DataColumn)) Then
                    Value = DRow(DataColumn)
                    If Value > xMax Then xMax = Value
                    If Value < xMin Then xMin = Value
                End If
            Next
            Dim MapCategory As MapCategory

            Categories = CategoryMaxItems
            ' E.g. min 0, max 100 and 5 categories give an interval of 20; the value 45 gives
            ' Int(45 / 20) = 2, the third bin "03".
            Interval = (xMax - xMin) / Categories
            ' Labels "01", "02" and so on are filled for one more slot than the categories that
            ' get created.
            For k = 0 To Categories
                Category(k) = Format(k + 1, "00")
            Next
            For Each DRow As DataRow In FeatureDataTable.Rows
                If Not IsDBNull(DRow(DataColumn)) Then
                    Value = DRow(DataColumn)
                    ' Nudging the maximum down keeps it in the last bin: 100 becomes 99.999999,
                    ' giving bin 4 instead of 5.
                    If Value = xMax Then Value = Value - 0.000001
                    j = Int((Value - xMin) / Interval)
                    Count(j) = Count(j) + 1

                End If
            Next
            Dim First As MapCategory = Nothing
            Dim Last As MapCategory = Nothing
            ' The current first and last categories are captured before deletion so their styles
            ' can pass to the new first and last; middle categories keep the defaults from New
            ' MapCategory.
            GetFirstAndLast(First, Last)

            For Each MapCategory In MapCategories
                MapCategory.Delete()
            Next
            MapCategories.Clear()
            For j = 0 To Categories - 1
                MapCategory = New MapCategory(Me)
                MapCategory.Sequence = j + 1
                MapCategory.Category = Category(j)
                ' Bounds pass through VFixDbl with 3 and feed the legend text, e.g. "0 <= Depth <
                ' 20".
                MapCategory.v1 = VFixDbl(j * Interval + xMin, 3)
                MapCategory.v2 = VFixDbl((j + 1) * Interval + xMin, 3)
                MapCategory.Description = MapCategory.v1 & " <= " & workingString & " < " & MapCategory.v2
                MapCategory.Count = Count(j)
                MapCategory.Active = True
                If Not IsNothing(First) And Not IsNothing(Last) Then
                    If j = 0 Then
                        MapCategory.CopyStyles(First)
                    Else
                        If j = Categories - 1 Then MapCategory.CopyStyles(Last)
                    End If

                End If
                MapCategories.Add(MapCategory)
            Next
            Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
