' Represents one drawable chart shape that belongs to a chart block and is backed by a row in the
' chart dataset's shapes table. Load copies that row into properties, and UpdateRow writes them
' back. Draw places a rectangle and a text label relative to Chart.rm according to the Anchor
' flags and the image scales. Draw renders through Chart in PDF mode and on Chart.g otherwise. The
' label text is built by TextFormat from a template, a value from a dataset table and
' placeholders. Every public routine catches its own exceptions and shows them in a message box
' rather than raising them, so callers never see a failure.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows
Imports MetaDataUtilities2
Imports Utilities

''' <summary>
''' Chart, RRow, ShapeId, ChartShapeId, ChartId, Active, LoadReference and UpdateReferenceRow are
''' used here but declared outside this class; Option Compare Text makes every string comparison
''' below case-insensitive, so a Setup of "uk" also counts as "UK".
''' </summary>
Public Class ChartShape
    Inherits ChartShapeReference

    Public Property BlockId As System.Guid
    Public Property Sequence As Integer
    Public Property ShapeName As String
    Public Property Anchor As AnchorStyles
    Public Property ShapeType As Chart.ShapeType
    Public Property x1 As Single
    Public Property y1 As Single
    Public Property x2 As Single
    Public Property y2 As Single
    Public Property LineColor As Color
    Public Property LineWidth As Single
    Public Property FillColor As Color
    Public Property EnableOutline As Boolean
    Public Property OutlineColor As Color
    Public Property OutlineWidth As Single
    Public Property TableId As System.Guid
    Public Property TextColumn As String
    Public Property Text As String
    Public Property TextFont As Font
    Public Property TextForeColor As Color
    Public Property TextAnchor As Chart.Anchor
    Public Property TextPosition As Chart.Position
    Public Property TextAngle As Single
    Public Property TextMask As String
    Public Property TextX As Single
    Public Property TextY As Single

    ''' <summary>
    ''' DataRow is the backing row, and the properties are not bound to it, so edits reach it only
    ''' through UpdateRow.
    ''' </summary>
    Public DataRow As DataRow
    Public ChartBlock As ChartBlock
    Public g As Graphics
    ''' <summary>
    ''' r and tp are reused on every Draw call, so an axis whose Anchor flags match no branch keeps
    ''' the values from the previous call.
    ''' </summary>
    Public r As New Rect
    Public tp As PointF
    Public DB As DB

    ''' <summary>
    ''' STab is looked up again at the start of every Draw, from the dataset table whose name is
    ''' TableId as a string.
    ''' </summary>
    Public STab As DataTable

    ''' <summary>
    ''' Wraps an existing row; Load also reads the row's child reference rows.
    ''' </summary>
    Public Sub New(ByVal ChartBlock As ChartBlock,
                   ByVal DataRow As DataRow)
        Try
            Me.ChartBlock = ChartBlock
            Chart = ChartBlock.Chart
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The order matters here: Load on the blank new rows fills the properties with their defaults,
    ''' the ids and name are then set, and UpdateRow writes everything back before the rows are
    ''' added, so the added rows already carry their keys.
    ''' </summary>
    Public Sub New(ByVal ChartBlock As ChartBlock)
        Try
            '
            ' For creation of a new shape
            '
            Me.ChartBlock = ChartBlock
            Chart = ChartBlock.Chart
            DataRow = Chart.ChartDataSet.ChartShapesDataTab.NewRow
            RRow = Chart.ChartDataSet.ChartShapeReferencesDataTab.NewRow
            Load(DataRow)
            LoadReference(RRow)
            BlockId = ChartBlock.BlockId
            ChartId = Chart.ChartId
            ChartShapeId = System.Guid.NewGuid
            ShapeId = System.Guid.NewGuid
            ShapeName = "New Shape"
            Active = True

            UpdateRow()
            Chart.ChartDataSet.ChartShapesDataTab.Rows.Add(DataRow)
            Chart.ChartDataSet.ChartShapeReferencesDataTab.Rows.Add(RRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub Load(ByVal DataRow As DataRow)
        Try
            ' Defaults:
            BlockId = nz(DataRow.Item("BlockId"), System.Guid.Empty)
            ShapeId = nz(DataRow.Item("ShapeId"), System.Guid.Empty)
            ' -999 is the fallback passed to nz for numeric columns, and UpdateRow passes the same
            ' -999 to nulv.
            Sequence = nz(DataRow.Item("Sequence"), -999)
            ShapeName = nz(DataRow.Item("ShapeName"), "")
            ' With the default Left Or Bottom, Draw measures x from the left edge of Chart.rm and
            ' y upward from its bottom edge.
            Anchor = nz(DataRow.Item("Anchor"), AnchorStyles.Left Or AnchorStyles.Bottom)
            ShapeType = nz(DataRow.Item("ShapeTypeId"), ChartUtilities2.Chart.ShapeType.None)
            x1 = nz(DataRow.Item("x1"), -999)
            y1 = nz(DataRow.Item("y1"), -999)
            x2 = nz(DataRow.Item("x2"), -999)
            y2 = nz(DataRow.Item("y2"), -999)
            ' Colours are stored as ARGB integers and fall back to opaque blue.
            LineColor = Color.FromArgb(nz(DataRow.Item("LineColor"), Color.Blue.ToArgb))
            LineWidth = nz(DataRow.Item("LineWidth"), -999)
            FillColor = Color.FromArgb(nz(DataRow.Item("FillColor"), Color.Blue.ToArgb))
            EnableOutline = nz(DataRow.Item("EnableOutline"), False)
            OutlineColor = Color.FromArgb(nz(DataRow.Item("OutlineColor"), Color.Blue.ToArgb))
            OutlineWidth = nz(DataRow.Item("OutlineWidth"), -999)
            TableId = nz(DataRow.Item("TableId"), System.Guid.Empty)
            TextColumn = nz(DataRow.Item("TextColumn"), "")
            Text = nz(DataRow.Item("Text"), "")
            ' Fonts are stored as strings; Chart.GetFont converts them here, and Chart.SetFont
            ' converts them back in UpdateRow.
            TextFont = Chart.GetFont(nz(DataRow.Item("TextFont"), ""))
            TextForeColor = Color.FromArgb(nz(DataRow.Item("TextForeColor"), Color.Blue.ToArgb))
            TextAnchor = nz(DataRow.Item("TextAnchor"), ChartUtilities2.Chart.Anchor.BottomLeft)
            TextPosition = nz(DataRow.Item("TextPosition"), ChartUtilities2.Chart.Position.BottomLeft)
            TextAngle = nz(DataRow.Item("TextAngle"), -999)
            TextMask = nz(DataRow.Item("TextMask"), "")
            TextX = nz(DataRow.Item("TextX"), -999)
            TextY = nz(DataRow.Item("TextY"), -999)

            ' Each child row of the ChartShapeReferences relation is passed to LoadReference in
            ' turn.
            For Each Row As DataRow In DataRow.GetChildRows("ChartShapeReferences")
                LoadReference(Row)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow.Item("BlockId") = nulv(BlockId, System.Guid.Empty)
            DataRow.Item("ShapeId") = nulv(ShapeId, System.Guid.Empty)
            DataRow.Item("Sequence") = nulv(Sequence, -999)
            DataRow.Item("ShapeName") = nulv(ShapeName, "")
            ' The enums and colours are written directly, without nulv.
            DataRow.Item("Anchor") = Anchor
            DataRow.Item("ShapeTypeId") = ShapeType
            DataRow.Item("x1") = nulv(x1, -999)
            DataRow.Item("y1") = nulv(y1, -999)
            DataRow.Item("x2") = nulv(x2, -999)
            DataRow.Item("y2") = nulv(y2, -999)
            DataRow.Item("LineColor") = LineColor.ToArgb
            DataRow.Item("LineWidth") = nulv(LineWidth, -999)
            DataRow.Item("FillColor") = FillColor.ToArgb
            DataRow.Item("EnableOutline") = EnableOutline
            DataRow.Item("OutlineColor") = OutlineColor.ToArgb
            DataRow.Item("OutlineWidth") = nulv(OutlineWidth, -999)
            DataRow.Item("TableId") = nulv(TableId, System.Guid.Empty)
            DataRow.Item("TextColumn") = nulv(TextColumn, "")
            DataRow.Item("Text") = nulv(Text, "")
            DataRow.Item("TextFont") = Chart.SetFont(TextFont)
            DataRow.Item("TextForeColor") = TextForeColor.ToArgb
            DataRow.Item("TextAnchor") = TextAnchor
            DataRow.Item("TextPosition") = TextPosition
            DataRow.Item("TextAngle") = nulv(TextAngle, -999)
            DataRow.Item("TextMask") = nulv(TextMask, "")
            DataRow.Item("TextX") = nulv(TextX, -999)
            DataRow.Item("TextY") = nulv(TextY, -999)
            ' Keeps the reference row in step with the shape row.
            UpdateReferenceRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new shape with fresh rows, overwrites its row with every column of this row, then
    ''' re-reads the properties with Load. Without Load, the following UpdateRow would write the new
    ''' shape's defaults back over the copied values. For example, a shape named "Title" yields
    ''' "Title Copy" with a new ShapeId. The function returns Nothing on failure.
    ''' </summary>
    Public Function Copy() As ChartShape
        Dim st As String = ""
        Try
            Copy = New ChartShape(ChartBlock)
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.Load(Copy.DataRow)
            Copy.ShapeId = System.Guid.NewGuid
            Copy.ShapeName = ShapeName & " Copy"
            Copy.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
            Copy = Nothing
        End Try
    End Function

    Public Sub Delete()
        Try
            ' Only the shape row is marked deleted here; the reference row is left as it is.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save()
        Try
            ' Pushes any property edits into the row first, so the dataset save includes them.
            UpdateRow()
            Chart.ChartDataSet.Save(Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Draw()

        Try
            If Chart.DSet.Tables.Contains(TableId.ToString) Then
                STab = Chart.DSet.Tables.Item(TableId.ToString)
            Else
                STab = Nothing
            End If
            g = Chart.g

            ' X Adjust

            If Anchor.HasFlag(AnchorStyles.Left) And Anchor.HasFlag(AnchorStyles.Right) Then
                ' Left and Right  - stretch mode
                r.X = Chart.rm.Left + x1 * Chart.XImageScale
                r.Width = Chart.rm.Width - (x1 + x2) * Chart.XImageScale
                tp.X = Chart.rm.Left + TextX * Chart.XImageScale
            ElseIf Anchor.HasFlag(AnchorStyles.Left) Then
                ' Pin to left hand
                r.X = Chart.rm.Left + x1 * Chart.XImageScale
                r.Width = (x2 - x1) * Chart.XImageScale
                tp.X = Chart.rm.Left + TextX * Chart.XImageScale
            ElseIf Anchor.HasFlag(AnchorStyles.Right) Then
                ' Pin to right hand
                r.X = Chart.rm.Right + x1 * Chart.XImageScale
                r.Width = (x2 - x1) * Chart.XImageScale
                tp.X = Chart.rm.Right + TextX * Chart.XImageScale
            End If

            ' Y Adjust

            If Anchor.HasFlag(AnchorStyles.Bottom) And Anchor.HasFlag(AnchorStyles.Top) Then
                ' Bottom and Top  - stretch mode
                r.Y = Chart.rm.Top - y2 * Chart.YImageScale
                r.Height = Chart.rm.Height - (y2 + y1) * Chart.YImageScale
                tp.Y = Chart.rm.Bottom - TextY * Chart.YImageScale
            ElseIf Anchor.HasFlag(AnchorStyles.Bottom) Then
                ' Pin to bottom hand
                r.Y = Chart.rm.Bottom - y2 * Chart.YImageScale
                r.Height = (y2 - y1) * Chart.YImageScale
                tp.Y = Chart.r.Bottom - TextY * Chart.YImageScale
            ElseIf Anchor.HasFlag(AnchorStyles.Top) Then
                ' Pin to top
                r.Y = Chart.rm.Top + y2 * Chart.YImageScale
                r.Height = (y2 - y1) * Chart.YImageScale
                tp.Y = Chart.rm.Top - TextY * Chart.YImageScale
            End If

            ' Draw Shape

            Select Case ShapeType
                ' The None and Line shape types draw nothing here; only their text is drawn.
                Case ChartUtilities2.Chart.ShapeType.None
                Case ChartUtilities2.Chart.ShapeType.Line
                Case ChartUtilities2.Chart.ShapeType.Rectangle
                    ' PDF output goes through Chart.DrawRect, and other modes paint directly on g.
                    If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                        Chart.DrawRect(r, FillColor, EnableOutline, OutlineColor, OutlineWidth)
                    Else
                        ' An opaque white fill is skipped, and the fill is painted before the
                        ' outline so the outline sits on top.
                        If FillColor <> Color.FromArgb(255, 255, 255, 255) Then
                            g.FillRectangle(New SolidBrush(FillColor), CSng(r.X), CSng(r.Y), CSng(r.Width), CSng(r.Height))
                        End If
                        ' if outline flag set 
                        If EnableOutline Then
                            ' The pen width is scaled by XImageScale only, even for horizontal
                            ' edges.
                            Dim pen As New Pen(OutlineColor, OutlineWidth * Chart.XImageScale)
                            g.DrawRectangle(pen, CSng(r.X), CSng(r.Y), CSng(r.Width), CSng(r.Height))
                        End If
                    End If
            End Select

            ' Draw Text

            If Text <> "" Or TextColumn <> "" Then
                ' This local tp hides the field: the text origin is the TextAnchor corner of
                ' Chart.rm, with TextX added rightward and TextY added upward.
                Dim tp As PointF = ChartUtilities2.Chart.AnchorPoint(Chart.rm, TextAnchor)
                ' tp is the anchor point that we use as the origin of our Position point.
                tp.X = tp.X + TextX * Chart.XImageScale
                tp.Y = tp.Y - TextY * Chart.YImageScale
                Dim Value As Object = DBNull.Value
                If Not IsNothing(STab) Then
                    If TextColumn <> "" Then
                        If STab.Columns.Contains(TextColumn) Then
                            ' Only the first row of STab supplies the value. With no table, no
                            ' such column or no rows, the value stays DBNull, which TextFormat
                            ' renders as an empty string.
                            If STab.Rows.Count > 0 Then Value = STab.Rows(0).Item(TextColumn)
                        End If
                    End If
                End If
                ' now draw text with the position point and postion.
                Chart.DrawTextPosition(TextFormat(Text, Value),
                                       tp.X,
                                       tp.Y,
                                       0,
                                       TextAngle,
                                       TextPosition,
                                       TextFont,
                                       TextForeColor)
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' The template comes from the Text property rather than the Text parameter. For example, a
    ''' Text of "Total: {V}" with a value of 12.5 gives "Total: 12.5".
    ''' </summary>
    Public Function TextFormat(ByVal Text As String, Optional Value As Object = Nothing) As String
        ' Format title for automatic substitutions, eg date

        Dim Mystring As String = ""
        Dim results As String = ""
        Try

            ' A missing value gives an empty string; otherwise TextMask takes priority over the
            ' default number format.
            If IsDBNull(Value) Or IsNothing(Value) Then
                Mystring = ""
            ElseIf TextMask <> "" Then
                Mystring = Format(Value, TextMask)
                If Chart.Setup = "UK" Then change(Mystring, ",", ".")
            ElseIf TypeOf (Value) Is Single OrElse TypeOf (Value) Is Double Then
                ' Floating values are trimmed to at most two decimals, so 3.14159 becomes "3.14"
                ' and 2.0 becomes "2".
                Mystring = Format(Value, "0.##")
                If Chart.Setup = "UK" Then change(Mystring, ",", ".")
            Else
                Mystring = Value.ToString
            End If

            ' With no Text set, the formatted value itself is the text.
            If Me.Text <> "" Then
                results = TextSetup(Me.Text)
                change(results, "{V}", Mystring)
            Else
                results = TextSetup(Mystring)
            End If

            ' Built-in placeholders are replaced only when a brace is present; {NOW} and {TIME}
            ' give the same result, and with a mask all three date placeholders share it.
            If InStr(results, "{") > 0 Then

                change(results, "{VERSION}", Chart.Sys.Version)
                change(results, "{CHART}", Chart.dd)
                change(results, "{PAGE}", CStr(Chart.Page))
                change(results, "{PAGES}", CStr(Chart.Pages))

                If TextMask = "" Then
                    change(results, "{NOW}", CStr(Now))
                    change(results, "{TIME}", CStr(Now))
                    change(results, "{DATE}", Format(Now, "Short Date"))
                Else
                    change(results, "{NOW}", Format(Now, TextMask))
                    change(results, "{TIME}", Format(Now, TextMask))
                    change(results, "{DATE}", Format(Now, TextMask))
                End If
            End If

            ' Parameter substitution always runs, after the built-in placeholders have been
            ' replaced.
            metaMisc.ParameterSubstitute(results, Chart.Parameters)

            TextFormat = results

        Catch ex As Exception
            MsgBox(ex.ToString)
            TextFormat = ""
        End Try


    End Function

    ''' <summary>
    ''' Because TextFormat calls this before substituting placeholders, any text looked up for the
    ''' current Setup can itself contain {V} or {PAGE}.
    ''' </summary>
    Public Function TextSetup(ByVal Text As String) As String
        If Chart.Setup = "" Then
            TextSetup = Text
        Else
            TextSetup = GetPropertyvalue(Text, Chart.Setup, Text)
        End If
    End Function


End Class
