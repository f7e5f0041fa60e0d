' Turns one symbol definition row from the drSymbols table into SVG drawing elements for a drawing
' area, and keeps that row in step with the database. An instance is built from its row by
' LoadNew, which also wraps each expression text in a DrawExpr evaluator. Size must run before
' SVG, because Size places the data table named by Table from Draw.DSet into the shared DataTable
' field and sets HasData and the PMin to PMax range. SVG walks every data row and works out a
' symbol rectangle from the area's axes, break offsets and symbol size; it then emits captions,
' symbols, hatches, boundaries and wrapped text into a static group and a scaled group, while
' Color and Lithology intervals are only collected per row and are merged and drawn after the
' loop. Option Compare Text makes string comparisons here case-insensitive, such as the "Auto"
' symbol test and the Interpretation codes.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Math
Imports System.Xml
Imports Utilities
Imports DBUtilities
Imports Eyeshot
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports MapUtilities2.MapUtilities2
Imports MetaDataUtilities2
Imports LogUtilities
Imports System.Drawing

Public Class DrawSymbol
    Inherits DrawSymbolReference
    ''' <summary>
    ''' Each property below mirrors a column of the symbol's drSymbols row. LoadNew fills it with an
    ''' nz default and Save writes it back, so a new column must be handled in both methods, or
    ''' inside the composite objects such as DrawTxt, DrawSym and DrawBreak, which load and save
    ''' their own columns.
    ''' </summary>
    Property SymbolName As String = Nothing
    Property Sequence As Integer = Nothing
    Property DesignTitle As DrawTxt = Nothing
    ''' <summary>
    ''' Chooses the branch taken in SVG's per-row Select Case and in the post-loop pass, where only
    ''' Color and Lithology do further drawing.
    ''' </summary>
    Property SymbolType As Draw.SymbolType = Nothing
    Property DisplayCaption As Boolean = Nothing
    Property Caption1 As DrawTxt = Nothing
    Property Caption2 As DrawTxt = Nothing
    Property Table As String = Nothing
    Property PrimaryExpr1 As String = Nothing
    Property PrimaryExpr2 As String = Nothing
    Property DependentExpr1 As String = Nothing
    Property DependentExpr2 As String = Nothing
    Property Filter As DrawDataFilter = Nothing
    Property SymbolExpr As String = Nothing
    ''' <summary>
    ''' Tells SVG how to turn the symbol expression's value into a DrawSymbolDef: by symbol number,
    ''' by symbol name, or by treating the value as the definition string itself. LoadNew defaults
    ''' it to FindBySymbolNo.
    ''' </summary>
    Property SymbolFindBy As Draw.SymbolFindByType = Nothing
    Property Symbol As DrawSym = Nothing
    ''' <summary>
    ''' Only the Hatch branch of SVG reads this; when set, each hatch pattern area is added to
    ''' DrawArea.Positions through AddExtent.
    ''' </summary>
    Property SaveExtents As Boolean = Nothing
    Property TextExpr1 As String = Nothing
    Property TextExpr2 As String = Nothing
    Property DisplayText As Boolean = Nothing
    Property Text1 As DrawTxt = Nothing
    Property Text2 As DrawTxt = Nothing
    Property ColorExpr As String = Nothing
    Property StyleExpr As String = Nothing
    Property ClassExpr As String = Nothing
    Property ClassId As Guid = Nothing
    Property IgnoreSize As Boolean = Nothing
    Property Break As DrawBreak = Nothing
    Property FormData As DrawForm = Nothing
    Property Hyperlink As String = Nothing
    Property Tooltip As String = Nothing
    ''' <summary>
    ''' When False, SVG keeps successive Text1 labels at least one LineSpace apart and draws a
    ''' bracket from the symbol to any label it has to displace.
    ''' </summary>
    Property Overlap As Boolean = Nothing
    Property CADLayer As String = Nothing
    Property SkipIfNoData As Boolean = Nothing

    ''' <summary>
    ''' Per-instance caches. DRawSymbolDefs holds definitions resolved during SVG so that rows
    ''' sharing a symbol reuse one entry. DrawLiths and DrawColors are filled row by row for
    ''' Lithology and Color symbols and are cleared at the end of their post-loop drawing.
    ''' </summary>
    Public DRawSymbolDefs As New List(Of DrawSymbolDef)
    Public DrawLiths As New List(Of DrawLith)
    Public DrawColors As New List(Of DrawColor)

    ''' <summary>
    ''' One evaluator per expression property, built at the end of LoadNew; each Read call evaluates
    ''' its expression against the current data row and exposes IsDefined, HasValue, IsNumeric and
    ''' Value.
    ''' </summary>
    Dim p1 As DrawExpr
    Dim p2 As DrawExpr
    Dim d1 As DrawExpr
    Dim d2 As DrawExpr
    Dim bx As DrawExpr
    Dim by As DrawExpr
    Dim s As DrawExpr
    Dim t1 As DrawExpr
    Dim t2 As DrawExpr
    Dim c As DrawExpr
    Dim st As DrawExpr
    Dim cl As DrawExpr

    ''' <summary>
    ''' Shared between methods: Size and OutDataTable set DataTable from Draw.DSet, and SVG walks
    ''' DataTable, so SVG depends on an earlier Size call. DataRow holds whichever row is currently
    ''' being evaluated.
    ''' </summary>
    Public DataTable As System.Data.DataTable
    Public DataRow As System.Data.DataRow

    ''' <summary>
    ''' Range of the numeric primary values found by Size; the sentinels set there stay in place if
    ''' no row gives a numeric value.
    ''' </summary>
    Public PMin As Single
    Public PMax As Single

    ''' <summary>
    ''' SVG returns at once when HasError is set. HasData, set by Size, decides whether SVG draws
    ''' anything past the captions and whether SkipIfNoData suppresses the symbol entirely.
    ''' </summary>
    Public HasData As Boolean = False
    Public HasError As Boolean = False

    ''' <summary>
    ''' The static and scaled SVG groups created by each SVG call. Rows positioned on the primary
    ''' axis go into the scaled group, anchored rows into the static one.
    ''' </summary>
    Public FElement As XmlElement
    Public SElement As XmlElement

    ''' <summary>
    ''' Coordinates of the row last processed by SVG. The Color and Lithology post-loop pass reads
    ''' x1 and x2 after the loop, so those columns take the horizontal extent of the final row.
    ''' </summary>
    Public x1 As Single
    Public x2 As Single
    Public y1 As Single
    Public y2 As Single

    Public sp1 As System.Drawing.PointF
    Public sp2 As System.Drawing.PointF

    ''' <summary>
    ''' Layer name handed to both SVG groups; LoadNew builds it from CADLayer with SymbolName as the
    ''' nz fallback.
    ''' </summary>
    Public CADLayerS As String = ""

    ''' <summary>
    ''' Builds the symbol from an existing drSymbols row; all of the work, including error handling,
    ''' happens in LoadNew.
    ''' </summary>
    Public Sub New(DrawArea As DrawArea, SRow As DataRow)
        LoadNew(DrawArea, SRow)

    End Sub
    ''' <summary>
    ''' Copies every column of SRow into the properties, loads the child rows reached through the
    ''' DrawingSymbols relation, and then builds the twelve expression evaluators. The evaluators
    ''' come last because each one wraps a property's text that must already be loaded, and the
    ''' break evaluators need Break to exist.
    ''' </summary>
    Public Sub LoadNew(ByVal DrawArea As DrawArea, ByVal SRow As DataRow)
        Try

            Me.DrawArea = DrawArea
            Draw = DrawArea.Draw

            ' nz supplies the default for a DBNull column, e.g. a null SymbolFindBy becomes
            ' FindBySymbolNo and a null Visible becomes False.
            SymbolId = nz(SRow("SymbolId"), Guid.Empty)
            SymbolName = nz(SRow("SymbolName"), "")
            Sequence = nz(SRow("Sequence"), 0)
            DesignTitle = New DrawTxt(DrawArea, SRow, "DesignTitle", 0)
            SymbolType = nz(SRow("SymbolTypeId"), 0)
            Caption1 = New DrawTxt(DrawArea, SRow, "Caption1", 0)
            Caption2 = New DrawTxt(DrawArea, SRow, "Caption2", 0)
            Table = nz(SRow("Table"), "")
            PrimaryExpr1 = nz(SRow("PrimaryExpr1"), "")
            PrimaryExpr2 = nz(SRow("PrimaryExpr2"), "")
            DependentExpr1 = nz(SRow("DependentExpr1"), "")
            DependentExpr2 = nz(SRow("DependentExpr2"), "")
            Filter = New DrawDataFilter(SRow)
            SymbolExpr = nz(SRow("SymbolExpr"), "")
            SymbolFindBy = nz(SRow("SymbolFindBy"), Draw.SymbolFindByType.FindBySymbolNo)
            Symbol = New DrawSym(Draw, SRow, "Symbol")
            SaveExtents = nz(SRow("SaveExtents"), False)
            TextExpr1 = nz(SRow("TextExpr1"), "")
            TextExpr2 = nz(SRow("TextExpr2"), "")
            ' DisplayText is optional in the schema: when the column is missing, text is shown,
            ' and Save skips writing it, so older tables keep working.
            If SRow.Table.Columns.Contains("DisplayText") Then
                DisplayText = nz(SRow("DisplayText"), False)
            Else
                DisplayText = True
            End If
            Text1 = New DrawTxt(DrawArea, SRow, "Text1", 0)
            Text2 = New DrawTxt(DrawArea, SRow, "Text2", 0)
            ColorExpr = nz(SRow("ColorExpr"), "")
            StyleExpr = nz(SRow("StyleExpr"), "")
            ClassExpr = nz(SRow("ClassExpr"), "")
            ClassId = nz(SRow("ClassId"), Guid.Empty)
            IgnoreSize = nz(SRow("IgnoreSize"), False)
            Break = New DrawBreak(Draw, SRow)
            FormData = New DrawForm(Me, SRow)
            Hyperlink = nz(SRow("Hyperlink"), "")
            Tooltip = nz(SRow("Tooltip"), "")
            Overlap = nz(SRow("Overlap"), False)
            CADLayer = nz(SRow("CADLayer"), "")
            CADLayerS = nz(CADLayer, SymbolName)
            SkipIfNoData = nz(SRow("SkipIfNoData"), False)
            Visible = nz(SRow("Visible"), False)
            Active = nz(SRow("Active"), False)

            ' Each child row from the DrawingSymbols relation is handed to the inherited
            ' LoadReference.
            Dim sRows() As DataRow
            sRows = SRow.GetChildRows("DrawingSymbols")
            For Each row As DataRow In sRows
                LoadReference(row)
            Next

            ' The second argument names each evaluator; BreakXExpr and BreakYExpr come from the
            ' Break object rather than from this class's own properties.
            p1 = New DrawExpr(Me, "PrimaryExpr1_Eval", PrimaryExpr1)
            p2 = New DrawExpr(Me, "PrimaryExpr2_Eval", PrimaryExpr2)
            d1 = New DrawExpr(Me, "DependentExpr1_Eval", DependentExpr1)
            d2 = New DrawExpr(Me, "DependentExpr2_Eval", DependentExpr2)
            bx = New DrawExpr(Me, "BreakXExpr_Eval", Break.XExpr)
            by = New DrawExpr(Me, "BreakYExpr_Eval", Break.YExpr)
            s = New DrawExpr(Me, "SymbolExpr_Eval", SymbolExpr)
            t1 = New DrawExpr(Me, "TextExpr1_Eval", TextExpr1)
            t2 = New DrawExpr(Me, "TextExpr2_Eval", TextExpr2)
            c = New DrawExpr(Me, "ColorExpr_Eval", ColorExpr)
            st = New DrawExpr(Me, "StyleExpr_Eval", StyleExpr)
            cl = New DrawExpr(Me, "ClassExpr_Eval", ClassExpr)

        Catch ex As Exception
            ' Failures are only shown in a message box and swallowed, so the caller gets no
            ' exception and the object may be partly loaded.
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Creates a brand-new symbol in the database and then loads it as usual. It opens drSymbols
    ''' through dbTable to get an editable table, appends a row with a fresh SymbolId and default
    ''' values, saves it, and calls LoadNew on that row.
    ''' </summary>
    Public Sub New(DrawArea As DrawArea)

        Try
            Me.DrawArea = DrawArea
            Draw = DrawArea.Draw

            Dim Tablef As dbTable
            Dim DataTable As DataTable
            Dim DataRow As DataRow
            Dim ErrMsg As String = ""

            Tablef = New dbTable(Draw.ConnectDraw, "Select * from drSymbols where SymbolId = {" + SymbolId.ToString + "}",
                                "drSymbols", True, False, ErrMsg)
            DataTable = Tablef.DataTable

            DataRow = DataTable.NewRow

            ' Only these columns are set explicitly; every other column keeps the table's default
            ' or DBNull, which LoadNew then turns into nz defaults.
            DataRow("AreaId") = DrawArea.AreaId
            DataRow("SymbolId") = Guid.NewGuid
            DataRow("SymbolName") = "New Symbol"
            DataRow("DesignTitle") = "New Symbol"
            DataRow("Overlap") = True
            DataRow("Visible") = True

            DataTable.Rows.Add(DataRow)

            ' The row is saved before LoadNew so that later Save, Copy and Delete calls, which
            ' re-query by SymbolId, can find it.
            Tablef.Save(ErrMsg)

            LoadNew(DrawArea, DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Writes the current property values back to the stored row. The row is re-queried by SymbolId
    ''' rather than kept from load time, then saved, and the reference rows are saved afterwards
    ''' through SaveReference.
    ''' </summary>
    Public Sub Save()
        Dim Tablef As dbTable
        Dim DataTable As DataTable
        Dim DataRow As DataRow
        Dim ErrMsg As String = ""

        Try

            Tablef = New dbTable(Draw.ConnectDraw, "Select * from drSymbols where SymbolId = {" + SymbolId.ToString + "}",
                                    "drSymbols", True, False, ErrMsg)
            DataTable = Tablef.DataTable
            ' The query selects by SymbolId, so normally one row is updated; if none is found,
            ' nothing is written but SaveReference still runs.
            For Each DataRow In DataTable.Rows

                DataRow("AreaId") = DrawArea.AreaId
                DataRow("SymbolName") = nulv(SymbolName, "")
                DataRow("Sequence") = Sequence
                DesignTitle.Save(DataRow)
                DataRow("SymbolTypeId") = SymbolType
                Caption1.Save(DataRow)
                Caption2.Save(DataRow)
                DataRow("Table") = nulv(Table, "")
                DataRow("PrimaryExpr1") = nulv(PrimaryExpr1, "")
                DataRow("PrimaryExpr2") = nulv(PrimaryExpr2, "")
                DataRow("DependentExpr1") = nulv(DependentExpr1, "")
                DataRow("DependentExpr2") = nulv(DependentExpr2, "")
                Filter.Save(DataRow)
                DataRow("SymbolExpr") = nulv(SymbolExpr, "")
                DataRow("SymbolFindBy") = SymbolFindBy
                Symbol.Save(DataRow)
                DataRow("SaveExtents") = SaveExtents
                DataRow("TextExpr1") = nulv(TextExpr1, "")
                DataRow("TextExpr2") = nulv(TextExpr2, "")
                ' Mirrors LoadNew: DisplayText is written only when the column exists.
                If DataRow.Table.Columns.Contains("DisplayText") Then DataRow("DisplayText") = DisplayText
                Text1.Save(DataRow)
                Text2.Save(DataRow)
                DataRow("ColorExpr") = nulv(ColorExpr, "")
                DataRow("StyleExpr") = nulv(StyleExpr, "")
                DataRow("ClassExpr") = nulv(ClassExpr, "")
                DataRow("ClassId") = ClassId
                DataRow("IgnoreSize") = IgnoreSize
                Break.Save(DataRow)
                FormData.Save(DataRow)
                DataRow("Hyperlink") = nulv(Hyperlink, "")
                DataRow("Tooltip") = nulv(Tooltip, "")
                DataRow("Overlap") = Overlap
                DataRow("CADLayer") = nulv(CADLayer, "")
                DataRow("SkipIfNoData") = SkipIfNoData
                DataRow("Visible") = Visible
                DataRow("Active") = Active

            Next

            Tablef.Save(ErrMsg)
            SaveReference()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Duplicates the stored drSymbols row under a new SymbolId and returns a freshly loaded
    ''' DrawSymbol for it. It returns Nothing when the row is not found or an error occurs. Only the
    ''' drSymbols row is duplicated in this method.
    ''' </summary>
    Public Function Copy() As DrawSymbol
        Dim Tablef As dbTable
        Dim DataTable As DataTable
        Dim DataRow As DataRow
        Dim newDataRow As DataRow
        Dim ErrMsg As String = ""

        Try
            Tablef = New dbTable(Draw.ConnectDraw, "Select * from drSymbols where SymbolId = {" + SymbolId.ToString + "}",
                                    "drSymbols", True, False, ErrMsg)
            DataTable = Tablef.DataTable
            If DataTable.Rows.Count > 0 Then
                DataRow = DataTable.Rows(0)
                newDataRow = DataTable.NewRow
                ' Copying ItemArray clones every column value at once, so new columns are carried
                ' over without changes here.
                newDataRow.ItemArray = DataRow.ItemArray
                newDataRow("SymbolId") = Guid.NewGuid
                ' The name gets a " Copy" suffix and the design title follows it, e.g. "Gamma"
                ' becomes "Gamma Copy" for both.
                newDataRow("SymbolName") = newDataRow("SymbolName") + " Copy"
                newDataRow("DesignTitle") = newDataRow("SymbolName")
                DataTable.Rows.Add(newDataRow)
                Tablef.Save(ErrMsg)
                Return New DrawSymbol(DrawArea, newDataRow)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Removes the stored drSymbols row by marking each matching row deleted and letting
    ''' dbTable.Save push the deletion.
    ''' </summary>
    Public Sub Delete()
        Dim Tablef As dbTable
        Dim DataTable As DataTable
        Dim DataRow As DataRow
        Dim ErrMsg As String = ""

        Try
            Tablef = New dbTable(Draw.ConnectDraw, "Select * from drSymbols where SymbolId = {" + SymbolId.ToString + "}",
                                    "drSymbols", True, False, ErrMsg)
            DataTable = Tablef.DataTable
            For Each DataRow In DataTable.Rows
                DataRow.Delete()
            Next

            Tablef.Save(ErrMsg)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Scans the data table named by Table before drawing. It records PMin and PMax from the
    ''' primary expressions and sets HasData when a primary value is found, when p2 is defined and
    ''' reads, or when a symbol, text, break or color expression gives a value. It stops early on
    ''' the first failed Read, leaving HasData as found so far.
    ''' </summary>
    Public Sub Size()

        Try

            HasData = False

            ' A missing table name leaves HasData False and DataTable unchanged, so SVG later
            ' draws only captions.
            If Draw.DSet.Tables.Contains(Table) Then
                DataTable = Draw.DSet.Tables(Table)
            Else
                Exit Sub
            End If

            If IsNothing(DataTable) Then Exit Sub

            ' Start outside any expected data range so the first numeric value replaces both, e.g.
            ' values 12, 5 and 30 end with PMin 5 and PMax 30.
            PMin = 9000000000
            PMax = -9000000000

            For Each DataRow In DataTable.Rows

                ' p1 counts only when its value is numeric; Val converts it in place, so later
                ' code sees a number rather than text.
                If p1.IsDefined Then
                    If Not p1.Read(DataRow, True) Then Exit Sub
                    If p1.HasValue And p1.IsNumeric Then
                        HasData = True
                        p1.Value = Val(p1.Value)
                        If p1.Value < PMin Then PMin = p1.Value
                        If p1.Value > PMax Then PMax = p1.Value
                    End If
                End If

                ' Here HasData is set as soon as p2 reads successfully, and the value enters the
                ' range without the numeric check used for p1.
                If p2.IsDefined Then
                    If Not p2.Read(DataRow, True) Then Exit Sub
                    HasData = True
                    If p2.HasValue Then
                        p2.Value = Val(p2.Value)
                        If p2.Value < PMin Then PMin = p2.Value
                        If p2.Value > PMax Then PMax = p2.Value
                    End If
                End If

                ' The remaining expressions only mark that the table has something to draw; they
                ' do not touch the range.
                If s.IsDefined Then
                    If Not s.Read(DataRow, False) Then Exit Sub
                    If s.HasValue Then HasData = True
                End If

                If t1.IsDefined Then
                    If Not t1.Read(DataRow, False) Then Exit Sub
                    If t1.HasValue Then HasData = True
                End If

                If t2.IsDefined Then
                    If Not t2.Read(DataRow, False) Then Exit Sub
                    If t2.HasValue Then HasData = True
                End If

                If bx.IsDefined Then
                    If Not bx.Read(DataRow, False) Then Exit Sub
                    If bx.HasValue Then HasData = True
                End If

                If by.IsDefined Then
                    If Not by.Read(DataRow, False) Then Exit Sub
                    If by.HasValue Then HasData = True
                End If

                If c.IsDefined Then
                    If Not c.Read(DataRow, True) Then Exit Sub
                    If c.HasValue Then HasData = True
                End If


            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Renders the symbol into two parent elements: pElement receives the static group and
    ''' psElement the scaled group. It needs Size to have run first. Per row it evaluates the
    ''' expressions, places a rectangle from sp1 to sp2, applies breaks and label spacing, and draws
    ''' according to SymbolType; Color and Lithology are drawn after the loop from the merged
    ''' intervals.
    ''' </summary>
    Public Sub SVG(ByRef pElement As XmlElement, ByRef psElement As XmlElement)

        Dim i As Integer
        Dim p As String = ""
        Dim sty As String = ""
        Dim pi() As String
        Dim pmsi As String
        Dim pms As Integer = 0
        Dim sn As Integer = 0
        Dim ptti As String = ""
        Dim ptts As Integer = 0
        Dim autosym As Boolean = False

        ' Xoffpx and Xoffpy hold the Y of the previous normal label and of the previous marked
        ' label. Their far-off starting values mean the first row is never moved.
        Dim Xoffn As Single = 0
        Dim Xoffpx As Single = -99999
        Dim Xoffpy As Single = 99999
        Dim Xoffm As Boolean = False
        ' Hyperlink and Tooltip are overwritten for every row with substituted text, so the
        ' templates are captured here once and each row substitutes from the original.
        Dim ht As String = Hyperlink
        Dim tt As String = Tooltip

        Dim ms As PointF
        Dim mt1 As PointF
        Dim mt2 As PointF
        Dim ms1 As PointF
        Dim pa1 As PointF

        Dim tx1 As Single
        Dim tx2 As Single
        Dim ty2 As Single

        Dim sr As Integer

        Dim cr As DrawRect

        Dim ay As Single

        Dim ce As XmlElement

        Try

            ' Nothing at all is emitted for an errored or inactive symbol, or for one marked
            ' SkipIfNoData that has no data.
            If HasError Then Exit Sub
            If Not Active Then Exit Sub
            If SkipIfNoData And Not HasData Then Exit Sub

            Draw.AddComment(Draw.Doc, pElement, "Symbol: " + SymbolName)

            ' Group ids are the first eight characters of SymbolId plus "Static" or "Scaled",
            ' which keeps them distinct per symbol and per layer.
            FElement = Draw.NewG(Draw.Doc, pElement, Mid(SymbolId.ToString, 1, 8) + "Static", SymbolName, "", "", CADLayerS, "", "")
            SElement = Draw.NewG(Draw.Doc, psElement, Mid(SymbolId.ToString, 1, 8) + "Scaled", SymbolName, "", "", CADLayerS, "", "")

            ' Hidden symbols are still emitted, only marked hidden, so their elements remain in
            ' the document.
            If Not Visible Then
                FElement.SetAttribute("visibility", "hidden")
                SElement.SetAttribute("visibility", "hidden")
            End If

            ' Captions are drawn once into the static group, positioned through Area1 or Area2,
            ' and appear even when there is no data. An empty text or an anchor of None suppresses
            ' them.
            If (Caption1.Text <> "") Then
                If Not Caption1.Anchor = Draw.Anchor.None Then
                    Draw.NewText(Draw.Doc, FElement, DrawArea.Area1.Translate(Caption1.Anchor, Caption1.p), Caption1.Text, Caption1.DrawStyle.Style)
                End If
            End If

            If (Caption2.Text <> "") Then
                If Not Caption2.Anchor = Draw.Anchor.None Then
                    Draw.NewText(Draw.Doc, FElement, DrawArea.Area2.Translate(Caption2.Anchor, Caption2.p), Caption2.Text, Caption2.DrawStyle.Style)
                End If
            End If

            ' Without data only the groups and captions exist.
            If Not HasData Then Exit Sub

            ' The "Auto" setting is remembered because the class rotation below overwrites
            ' Symbol.Symbol; the Finally block puts it back.
            If Symbol.Symbol = "Auto" Then
                autosym = True
            End If

            ' ms is the running offset added to every row's position. Breaks shift it, and wrapped
            ' text lines also lower its Y for the rows that follow.
            ms.X = Symbol.p.X
            ms.Y = Symbol.p.Y
            ' Clearing the last break values means the first row never triggers a break shift.
            Break.ValueX = ""
            Break.ValueY = ""

            For sr = 0 To DataTable.Rows.Count - 1

                DataRow = DataTable.Rows(sr)

                ' Any failed Read ends the whole render at once, leaving the rows drawn so far.
                If Not p1.Read(DataRow, True) Then Exit Sub
                If Not p2.Read(DataRow, True) Then Exit Sub
                If Not d1.Read(DataRow, True) Then Exit Sub
                If Not d2.Read(DataRow, True) Then Exit Sub
                If Not bx.Read(DataRow, False) Then Exit Sub
                If Not by.Read(DataRow, False) Then Exit Sub
                If Not s.Read(DataRow, False) Then Exit Sub
                If Not t1.Read(DataRow, False) Then Exit Sub
                If Not t2.Read(DataRow, False) Then Exit Sub

                ' Both TextFormat overloads are applied, first with the evaluated text value and
                ' then with the whole row.
                Text1.TextFormat(t1.Value)
                Text1.TextFormat(DataRow)
                Text2.TextFormat(t2.Value)
                Text2.TextFormat(DataRow)

                mt1.X = Text1.p.X
                mt1.Y = Text1.p.Y
                mt2.X = Text2.p.X
                mt2.Y = Text2.p.Y

                If Not c.Read(DataRow, True) Then Exit Sub
                If Not st.Read(DataRow, True) Then Exit Sub
                If Not cl.Read(DataRow, False) Then Exit Sub

                ' Substitution is done against the current row with the captured templates; "Is
                ' Null" is passed to substitute for each call.
                Hyperlink = metaMisc.substitute(ht, DataRow, False, "Is Null")
                Tooltip = metaMisc.substitute(tt, DataRow, False, "Is Null")

                ' With a primary value, the position comes from the primary axis after subtracting
                ' DrawArea.OffsetValue, e.g. offset 100 and p1 120 scale the value 20. On a
                ' horizontal axis X follows the data and Y spans the outer boundary; on a vertical
                ' axis the roles swap.
                If p1.HasValue Then

                    If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
                        x1 = DrawArea.PrimaryAxis.ScaleValue(p1.Value - DrawArea.OffsetValue)
                        ' When p2 is empty nz falls back to p1, so the interval collapses to a
                        ' single position.
                        x2 = DrawArea.PrimaryAxis.ScaleValue(nz(p2.Value, p1.Value) - DrawArea.OffsetValue)
                        y1 = DrawArea.OuterBoundary.p1.Y
                        y2 = DrawArea.OuterBoundary.p2.Y
                        ' Dependent expressions override the full-height span with dependent-axis
                        ' positions measured from the inner boundary's top edge.
                        If d1.IsDefined Then
                            y1 = DrawArea.DependentAxis.ScaleValue(d1.Value) + DrawArea.InnerBoundary.p1.Y
                        End If
                        If d2.IsDefined Then
                            y2 = DrawArea.DependentAxis.ScaleValue(d2.Value) + DrawArea.InnerBoundary.p1.Y
                        End If
                    Else
                        x1 = DrawArea.OuterBoundary.p1.X
                        x2 = DrawArea.OuterBoundary.p2.X
                        y1 = DrawArea.PrimaryAxis.ScaleValue(p1.Value - DrawArea.OffsetValue)
                        y2 = DrawArea.PrimaryAxis.ScaleValue(nz(p2.Value, p1.Value) - DrawArea.OffsetValue)
                    End If

                Else

                    ' A defined p1 that gives no value skips the row; only symbols with no primary
                    ' expression are anchored.
                    If p1.IsDefined AndAlso Not p1.HasValue Then Continue For

                    ' Anchored symbols sit on the outer boundary's anchor point, and all four
                    ' coordinates take that single point.
                    pa1 = DrawArea.OuterBoundary.AnchorPoint(Symbol.Anchor)
                    x1 = pa1.X
                    y1 = pa1.Y
                    x2 = pa1.X
                    y2 = pa1.Y

                End If

                ' Each change of the class value compared with the previous row takes the next
                ' entry of Draw.AutoSymbols, e.g. classes A, A, B use entries 0, 0, 1. A, B, A
                ' uses three entries, because only the previous row is compared.
                If cl.HasValue Then
                    If cl.Value.ToString <> ptti Then
                        ptti = cl.Value.ToString
                        Symbol.Symbol = Draw.AutoSymbols(ptts)
                        ptts = ptts + 1
                    End If
                End If


                ' NoBreak leaves ms alone. Increment shifts ms by Break.p each time the break
                ' value changes, e.g. Break.p.X 25 and values A, A, B give X offsets 0, 0 and 25.
                ' Position places the row at its numbered column.
                If Break.Type = Draw.BreakType.NoBreak Then
                ElseIf Break.Type = Draw.BreakType.Increment Then
                    ' A new X break also resets the label spacing trackers and forgets the Y break
                    ' value, so stacking restarts in the new column.
                    If bx.HasValue Then
                        If bx.Value.ToString <> Break.ValueX And Break.ValueX <> "" Then
                            ms.X = ms.X + Break.p.X
                            If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Vertical Then ms.Y = Symbol.p.Y
                            Xoffn = 0
                            Xoffpx = -99999
                            Xoffpy = 99999
                            Break.ValueY = ""
                        End If
                        Break.ValueX = bx.Value.ToString
                    End If
                    If by.HasValue Then
                        If by.Value.ToString <> Break.ValueY And Break.ValueY <> "" Then
                            If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then ms.X = Symbol.p.X
                            ms.Y = ms.Y + Break.p.Y
                            Xoffn = 0
                            Xoffpx = -99999
                            Xoffpy = 99999
                        End If
                        Break.ValueY = by.Value.ToString
                    End If
                ElseIf Break.Type = Draw.BreakType.Position Then
                    ' The column number comes from the break X value and defaults to 1, e.g.
                    ' Symbol.p.X 10, Break.p.X 25 and value 3 give ms.X 60. The Y position reuses
                    ' that same number, so a Y break without an X break stays at Symbol.p.Y.
                    i = 1
                    If bx.HasValue Then
                        i = bx.Value
                        ms.X = Symbol.p.X + (i - 1) * Break.p.X
                        If bx.Value.ToString <> Break.ValueX And Break.ValueX <> "" Then
                            If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Vertical Then ms.Y = Symbol.p.Y
                            Xoffn = 0
                            Xoffpx = -99999
                            Xoffpy = 99999
                            Break.ValueY = ""
                        End If
                        Break.ValueX = bx.Value.ToString
                    End If
                    If by.HasValue Then
                        ms.Y = Symbol.p.Y + (i - 1) * Break.p.Y
                        If by.Value.ToString <> Break.ValueY And Break.ValueY <> "" Then
                            If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then ms.X = Symbol.p.X
                            Xoffn = 0
                            Xoffpx = -99999
                            Xoffpy = 99999
                        End If
                        Break.ValueY = by.Value.ToString
                    End If
                End If


                ' Boundary symbols span the interval and take the symbol width only when it is
                ' positive.
                If SymbolType = Draw.SymbolType.Boundary Then

                    sp1.X = x1 + ms.X
                    sp1.Y = y1 + ms.Y
                    If Symbol.Width > 0 Then
                        sp2.X = sp1.X + Symbol.Width
                    Else
                        sp2.X = x2
                    End If
                    sp2.Y = y2 + ms.Y

                ElseIf d1.HasValue Or d2.HasValue Then

                    ' Dependent values set the horizontal extent directly, e.g. x1 10, ms.X 0, d1
                    ' 2 and d2 5 give sp1.X 12 and sp2.X 15. Abs keeps the width positive when d2
                    ' is less than d1.
                    sp1.X = x1 + ms.X + nz(d1.Value, 0)
                    sp1.Y = y1 + ms.Y
                    sp2.X = sp1.X + Math.Abs(nz(d2.Value, 0) - nz(d1.Value, 0))
                    sp2.Y = y2 + ms.Y

                Else

                    ' Plain symbols take their box size from the symbol width and height.
                    sp1.X = x1 + ms.X
                    sp1.Y = y1 + ms.Y
                    sp2.X = sp1.X + Symbol.Width
                    sp2.Y = y2 - Symbol.Height + ms.Y

                End If

                ' This rectangle, built from sp1 and sp2, is the frame in which the text anchors
                ' are resolved.
                cr = New DrawRect(Draw, sp1.X, sp2.Y, sp2.X, sp1.Y, 0)

                ' Text positions are the DrawTxt offsets translated through the anchor within the
                ' symbol rectangle; the translated Text1 point goes into ms1, leaving mt1 as
                ' loaded.
                ms1 = cr.Translate(Text1.Anchor, mt1)
                mt2 = cr.Translate(Text2.Anchor, mt2)

                ' Rows positioned by a primary value go into the scaled group and anchored rows
                ' into the static group; some outputs below always use SElement.
                If p1.HasValue Then
                    ce = SElement
                Else
                    ce = FElement
                End If

                ' Rows whose Text1 contains either of the two marker strings are stacked
                ' separately using Xoffpy, and for such rows no symbol is drawn, only their text.
                Xoffm = InStr(Text1.TextFormatted, "Dry:", CompareMethod.Text) > 0 OrElse InStr(Text1.TextFormatted, "Tør:", CompareMethod.Text) <> 0
                If Xoffm Then
                    ' Marked labels keep one LineSpace from the previous marked label on the other
                    ' side, e.g. Xoffpy 100, LineSpace 4 and ms1.Y 98 move the label to 96.
                    If Not Overlap AndAlso Not Text1.Anchor = Draw.Anchor.None AndAlso ms1.Y > Xoffpy - Text1.LineSpace Then
                        ms1.Y = Xoffpy - Text1.LineSpace
                    End If
                ElseIf Not Overlap AndAlso Not Text1.Anchor = Draw.Anchor.None AndAlso ms1.Y < Xoffpx + Text1.LineSpace Then
                    ' A normal label closer than one LineSpace to the previous label is pushed to
                    ' Xoffpx plus LineSpace, e.g. 50 plus 4 moves a label at 52 to 54. A bracket
                    ' with end dots then links the symbol's Y to the label, and the symbol itself
                    ' is not drawn for this row.
                    ay = sp1.Y
                    ms1.Y = Xoffpx + Text1.LineSpace
                    ty2 = ms1.Y + 0.7
                    tx1 = sp2.X + 0.55
                    tx2 = tx1 + 0.7
                    Draw.PathAppend(p, "M", tx1, ay)
                    Draw.PathAppend(p, "L", tx2, ay)
                    Draw.PathAppend(p, "L", tx2, ty2)
                    Draw.PathAppend(p, "L", tx1, ty2)
                    Draw.NewPath(Draw.Doc, SElement, p, "stroke:black;stroke-width:0.12;fill:none")
                    Draw.NewCircle(Draw.Doc, SElement, tx1, ay, 0.25, "stroke:none;fill:black")
                    Draw.NewCircle(Draw.Doc, SElement, tx1, ty2, 0.25, "stroke:none;fill:black")
                Else

                    ' Reached only for rows whose label was not moved or marked.
                    Select Case SymbolType

                        Case Draw.SymbolType.Simple

                            Dim sd As DrawSymbolDef = Nothing

                            ' A symbol expression value picks the definition by SymbolFindBy.
                            ' Otherwise the fixed Symbol.Symbol is used, which may be the entry
                            ' set by the class rotation.
                            If s.HasValue Then
                                If SymbolFindBy = Draw.SymbolFindByType.FindBySymbolNo Then
                                    sd = DRawSymbolDefs.Find(DrawSymbolDef.FindBySymbolNo(Draw.DrawingModeId, s.Value))
                                ElseIf SymbolFindBy = Draw.SymbolFindByType.FindBySymbolName Then
                                    sd = DRawSymbolDefs.Find(DrawSymbolDef.FindBySymbolName(Draw.DrawingModeId, s.Value.ToString))
                                ElseIf SymbolFindBy = Draw.SymbolFindByType.FindBySymbolDef Then
                                    sd = DRawSymbolDefs.Find(DrawSymbolDef.FindByDef(s.Value.ToString))
                                End If
                                ' New definitions are cached and registered with Draw once, so
                                ' later rows with the same symbol reuse them.
                                If IsNothing(sd) Then
                                    If SymbolFindBy = Draw.SymbolFindByType.FindBySymbolNo Then
                                        sd = New DrawSymbolDef(Me, Draw.DrawingModeId, CInt(s.Value))
                                    ElseIf SymbolFindBy = Draw.SymbolFindByType.FindBySymbolName Then
                                        sd = New DrawSymbolDef(Me, Draw.DrawingModeId, s.Value.ToString)
                                    ElseIf SymbolFindBy = Draw.SymbolFindByType.FindBySymbolDef Then
                                        sd = New DrawSymbolDef(Me, s.Value.ToString)
                                    End If
                                    DRawSymbolDefs.Add(sd)
                                    Draw.AddSymbolDef(sd.Def)
                                End If
                                Symbol.Symbol = sd.Def
                            Else
                                If Symbol.Symbol <> "" Then
                                    sd = DRawSymbolDefs.Find(DrawSymbolDef.FindByDef(Symbol.Symbol))
                                    If IsNothing(sd) Then
                                        sd = New DrawSymbolDef(Me, Symbol.Symbol)
                                        DRawSymbolDefs.Add(sd)
                                        Draw.AddSymbolDef(sd.Def)
                                    End If
                                End If
                            End If

                            ' When a style value is present this branch emits nothing; a color
                            ' value gives a filled symbol, and otherwise the symbol's own style is
                            ' used.
                            If st.HasValue Then
                            ElseIf c.HasValue Then
                                Dim clr As Color

                                ' A color value is either a Color or an integer ARGB, and only R,
                                ' G and B are used, e.g. 16711680 gives rgb(255,0,0).
                                If TypeOf c.Value Is Color Then
                                    clr = CType(c.Value, [Color])
                                Else
                                    clr = Color.FromArgb(c.Value)
                                End If

                                ' With a symbol definition the colored symbol is placed through a
                                ' use element. Without one, a dashed colored line from sp1 to sp2
                                ' is drawn instead.
                                If Symbol.Symbol <> "" Then
                                    Dim st As String = "stroke:black;stroke-width:0.1;fill:rgb(" + clr.R.ToString + "," _
                                    + clr.G.ToString + "," + clr.B.ToString + ");fill-opacity:0.90"
                                    Draw.NewUse(Draw.Doc, ce, Tooltip, Draw.Transform(Symbol.Scale, sp1, Symbol.Angle), Symbol.Symbol, st)
                                Else
                                    Dim st As String = ""
                                    ' Names containing "CPT Acceptance" get a thicker dashed line,
                                    ' 1.2 instead of 0.7.
                                    If InStr(SymbolName, "CPT Acceptance", Microsoft.VisualBasic.CompareMethod.Text) > 0 Then
                                        st = "stroke:rgb(" + clr.R.ToString + "," + clr.G.ToString + "," + clr.B.ToString + ");stroke-width:1.2;stroke-dasharray:1 1"
                                    Else
                                        st = "stroke:rgb(" + clr.R.ToString + "," + clr.G.ToString + "," + clr.B.ToString + ");stroke-width:0.7;stroke-dasharray:1 1"
                                    End If
                                    p = ""
                                    Draw.PathAppend(p, "M", sp1)
                                    Draw.PathAppend(p, "L", sp2)
                                    Draw.NewPath(Draw.Doc, SElement, p, st)

                                End If
                            Else
                                ' The scale, position sp1 and angle of the symbol form the
                                ' transform of the use element.
                                Draw.NewUse(Draw.Doc, ce, Tooltip, Draw.Transform(Symbol.Scale, sp1, Symbol.Angle), Symbol.Symbol, Symbol.DrawStyle.Style)
                            End If

                        Case Draw.SymbolType.Advanced

                            ' Rows with neither a fixed symbol nor a symbol value are skipped.
                            If Symbol.Symbol = "" And Not s.HasValue Then Continue For

                            Dim sd As DrawSymbolDef = Nothing

                            If s.HasValue Then
                                If SymbolFindBy = Draw.SymbolFindByType.FindBySymbolNo Then
                                    sd = DRawSymbolDefs.Find(DrawSymbolDef.FindBySymbolNo(Draw.DrawingModeId, s.Value))
                                ElseIf SymbolFindBy = Draw.SymbolFindByType.FindBySymbolName Then
                                    sd = DRawSymbolDefs.Find(DrawSymbolDef.FindBySymbolName(Draw.DrawingModeId, s.Value.ToString))
                                ElseIf SymbolFindBy = Draw.SymbolFindByType.FindBySymbolDef Then
                                    sd = DRawSymbolDefs.Find(DrawSymbolDef.FindByDef(s.Value.ToString))
                                End If
                                If IsNothing(sd) Then
                                    If SymbolFindBy = Draw.SymbolFindByType.FindBySymbolNo Then
                                        sd = New DrawSymbolDef(Me, Draw.DrawingModeId, CInt(s.Value))
                                    ElseIf SymbolFindBy = Draw.SymbolFindByType.FindBySymbolName Then
                                        sd = New DrawSymbolDef(Me, Draw.DrawingModeId, s.Value.ToString)
                                    ElseIf SymbolFindBy = Draw.SymbolFindByType.FindBySymbolDef Then
                                        sd = New DrawSymbolDef(Me, s.Value.ToString)
                                    End If
                                    DRawSymbolDefs.Add(sd)
                                End If
                            Else
                                If Symbol.Symbol <> "" Then
                                    sd = DRawSymbolDefs.Find(DrawSymbolDef.FindByDef(Symbol.Symbol))
                                    If IsNothing(sd) Then
                                        sd = New DrawSymbolDef(Me, Symbol.Symbol)
                                        DRawSymbolDefs.Add(sd)
                                    End If
                                End If
                            End If

                            ' Unlike Simple and Hatch, definitions here are not registered with
                            ' Draw.AddSymbolDef. A found definition is only evaluated against the
                            ' current row when it is Valid.
                            If Not IsNothing(sd) AndAlso sd.Valid Then
                                sd.s.Eval(DataRow)
                            End If

                        Case Draw.SymbolType.Boundary

                            ' A boundary needs a primary value; it is drawn as a line from sp1 to
                            ' sp2 in the scaled group.
                            If Not p1.HasValue Then Continue For

                            p = ""
                            Draw.PathAppend(p, "M", sp1)
                            Draw.PathAppend(p, "L", sp2)
                            sty = Symbol.DrawStyle.Style

                            ' When the data has an Interpretation column, codes N and O add the
                            ' same dash pattern and M keeps a solid line.
                            If DataTable.Columns.Contains("Interpretation") Then
                                If DataRow("Interpretation") = "M" Then
                                ElseIf DataRow("Interpretation") = "N" Then
                                    sty = sty + ";stroke-dasharray:0.86 0.86 0.86"
                                ElseIf DataRow("Interpretation") = "O" Then
                                    sty = sty + ";stroke-dasharray:0.86 0.86 0.86"
                                End If
                            End If
                            Draw.NewPath(Draw.Doc, SElement, p, sty)

                        Case Draw.SymbolType.Hatch

                            ' A hatch needs a fixed symbol, a symbol value or a color.
                            If Symbol.Symbol = "" AndAlso Not s.HasValue AndAlso Not c.HasValue Then Continue For

                            Dim sd As DrawSymbolDef = Nothing

                            If s.HasValue Then
                                If SymbolFindBy = Draw.SymbolFindByType.FindBySymbolNo Then
                                    sd = DRawSymbolDefs.Find(DrawSymbolDef.FindBySymbolNo(Draw.DrawingModeId, s.Value))
                                ElseIf SymbolFindBy = Draw.SymbolFindByType.FindBySymbolName Then
                                    sd = DRawSymbolDefs.Find(DrawSymbolDef.FindBySymbolName(Draw.DrawingModeId, s.Value.ToString))
                                ElseIf SymbolFindBy = Draw.SymbolFindByType.FindBySymbolDef Then
                                    sd = DRawSymbolDefs.Find(DrawSymbolDef.FindByDef(s.Value.ToString))
                                End If
                                If IsNothing(sd) Then
                                    If SymbolFindBy = Draw.SymbolFindByType.FindBySymbolNo Then
                                        sd = New DrawSymbolDef(Me, Draw.DrawingModeId, CInt(s.Value))
                                    ElseIf SymbolFindBy = Draw.SymbolFindByType.FindBySymbolName Then
                                        sd = New DrawSymbolDef(Me, Draw.DrawingModeId, s.Value.ToString)
                                    ElseIf SymbolFindBy = Draw.SymbolFindByType.FindBySymbolDef Then
                                        sd = New DrawSymbolDef(Me, s.Value.ToString)
                                    End If
                                    DRawSymbolDefs.Add(sd)
                                    Draw.AddSymbolDef(sd.Def)
                                End If
                            Else
                                If Symbol.Symbol <> "" Then
                                    sd = DRawSymbolDefs.Find(DrawSymbolDef.FindByDef(Symbol.Symbol))
                                    If IsNothing(sd) Then
                                        sd = New DrawSymbolDef(Me, Symbol.Symbol)
                                        DRawSymbolDefs.Add(sd)
                                    End If
                                End If
                            End If

                            sty = "fill:none;stroke:black;stroke-width:0.1"
                            Dim sj As Single

                            ' The hatch width comes from the dependent span first, then a positive
                            ' symbol width, then the definition's own width.
                            If d1.HasValue Or d2.HasValue Then
                                sj = Abs(nz(d2.Value, 0) - nz(d1.Value, 0))
                            ElseIf Symbol.Width > 0 Then
                                sj = Symbol.Width
                            Else
                                sj = sd.Width
                            End If
                            If c.HasValue Then

                                Dim clr As Color

                                If TypeOf c.Value Is Color Then
                                    clr = CType(c.Value, [Color])
                                Else
                                    clr = Color.FromArgb(c.Value)
                                End If

                                Dim st As String = "stroke:black;stroke-width:0.1;fill:rgb(" + clr.R.ToString + "," _
                                + clr.G.ToString + "," + clr.B.ToString + ");fill-opacity:0.90"
                                ' The rectangle is drawn at X 0 and shifted by the transform to
                                ' sp1.X. Its height is sp1.Y minus sp2.Y, and its fill is either
                                ' the color value or the symbol's style.
                                Draw.NewRect(Draw.Doc, SElement, 0, sp1.Y, sj, sp1.Y - sp2.Y, Draw.Transform(1, sp1.X, 0, 0), st)
                            Else
                                Draw.NewRect(Draw.Doc, SElement, 0, sp1.Y, sj, sp1.Y - sp2.Y, Draw.Transform(1, sp1.X, 0, 0), Symbol.DrawStyle.Style)
                            End If

                            If Not IsNothing(sd) Then

                                ' The pattern is laid over the base rectangle by referencing the
                                ' definition id as a fill.
                                Draw.NewRect(Draw.Doc, SElement, 0, sp1.Y, sj, sp1.Y - sp2.Y, Draw.Transform(1, sp1.X, 0, 0), "stroke:none;fill:URL(#" + sd.Def + ")")
                                ' The recorded extent takes its width from the definition rather
                                ' than from the drawn width.
                                If SaveExtents Then
                                    DrawArea.AddExtent(DrawArea.Positions, New RectangleF(sp1.X, sp2.Y, sd.Width, Math.Abs(sp1.Y - sp2.Y)))
                                End If

                            End If

                        Case Draw.SymbolType.Color

                            ' Color intervals need both primary values; they are stored in data
                            ' units after the offset and scaled only after merging.
                            If Not p1.HasValue Or Not p2.HasValue Then Continue For

                            If c.HasValue Then
                                Dim clr As Color

                                If TypeOf c.Value Is Color Then
                                    clr = CType(c.Value, [Color])
                                Else
                                    clr = Color.FromArgb(c.Value)
                                End If

                                Me.DrawColors.Add(New DrawColor(sn, p1.Value - DrawArea.OffsetValue, p2.Value - DrawArea.OffsetValue, 1, clr))
                            End If
                        Case Draw.SymbolType.Lithology

                            ' Lithology intervals need both primary values and a symbol or color
                            ' value.
                            If Not p1.HasValue Or Not p2.HasValue Then Continue For

                            If Not s.HasValue And Not c.HasValue Then Continue For

                            ' sn numbers the lithology rows; the merge routines never join entries
                            ' that share a number.
                            sn = sn + 1
                            Dim si As Integer = 0

                            If s.HasValue Then
                                ' A comma-separated symbol value gives one lithology entry per
                                ' number for the same interval, e.g. "12,40" adds entries for
                                ' symbols 12 and 40.
                                pi = s.Value.ToString.Split(",")
                                For Each pmsi In pi
                                    pms = pmsi
                                    Me.DrawLiths.Add(New DrawLith(sn, p1.Value - DrawArea.OffsetValue, p2.Value - DrawArea.OffsetValue, si, pms))
                                Next

                            End If
                            If c.HasValue Then
                                Dim clr As Color

                                If TypeOf c.Value Is Color Then
                                    clr = CType(c.Value, [Color])
                                Else
                                    clr = Color.FromArgb(c.Value)
                                End If
                                Me.DrawColors.Add(New DrawColor(sn, p1.Value - DrawArea.OffsetValue, p2.Value - DrawArea.OffsetValue, si, clr))
                            End If
                    End Select

                End If

                ' Text is drawn only for rows that reach this point; rows skipped with Continue
                ' For draw no text.
                If DisplayText Then

                    If Not Text1.Anchor = Draw.Anchor.None Then

                        If Text1.TextFormatted <> "" Then
                            ' Each pass draws the wrapped part held in TextFormatted and carries
                            ' the rest held in Text2 into the next pass, stepping one LineSpace
                            ' per extra line. ms.Y steps too, so later rows shift by the wrapped
                            ' height.
                            Do
                                Text1.TextWrap()
                                Draw.NewText(Draw.Doc, ce, "", "Text1", "", Draw.Transform(ms1, Text1.Angle), Text1.TextFormatted, Text1.DrawStyle.Style)
                                Text1.TextFormatted = Text1.Text2
                                If Text1.Text2 <> "" Then
                                    ms1.Y = ms1.Y - Text1.LineSpace
                                    ms.Y = ms.Y - Text1.LineSpace
                                End If
                            Loop Until Text1.Text2 = ""
                        End If

                    End If

                    If Not Text2.Anchor = Draw.Anchor.None Then

                        If Text2.TextFormatted <> "" Then

                            ' For the "DK" setup, "Dry" in Text2 is replaced with "Tør" before
                            ' drawing.
                            If Draw.Setup = "DK" Then
                                change(Text2.TextFormatted, "Dry", "Tør")
                            End If

                            Do
                                Text2.TextWrap()
                                Draw.NewText(Draw.Doc, ce, "", "Text2", "", Draw.Transform(mt2, Text2.Angle), Text2.TextFormatted, Text2.DrawStyle.Style)
                                Text2.TextFormatted = Text2.Text2
                                If Text2.Text2 <> "" Then
                                    mt2.Y = mt2.Y - Text2.LineSpace
                                    ms.Y = ms.Y - Text2.LineSpace
                                End If
                            Loop Until Text2.Text2 = ""
                        End If
                    End If

                End If

                ' The last label position of this row feeds the spacing check of the next row of
                ' the same kind.
                If Xoffm Then
                    Xoffpy = ms1.Y
                Else
                    Xoffpx = ms1.Y
                End If

            Next

            ' Only Color and Lithology need a pass after the loop, since their intervals must be
            ' merged first.
            Select Case SymbolType

                Case Draw.SymbolType.Simple
                Case Draw.SymbolType.Advanced
                Case Draw.SymbolType.Boundary
                Case Draw.SymbolType.Hatch
                Case Draw.SymbolType.Color
                    ColorMerge()
                    Dim rx1 As Single
                    Dim rx2 As Single
                    For Each dc As DrawColor In DrawColors
                        If dc.Valid Then
                            ' Merged depths are scaled here; each rectangle is inset 0.2 on both
                            ' sides, e.g. x1 10, x2 30 and no width give X 10.2 and width 19.6.
                            y1 = DrawArea.PrimaryAxis.ScaleValue(dc.Depth1)
                            y2 = DrawArea.PrimaryAxis.ScaleValue(dc.Depth2)
                            If Symbol.Width > 0 Then
                                rx2 = (Symbol.Width - 0.4)
                            Else
                                rx2 = (x2 - x1 - 0.4)
                            End If
                            rx1 = (x1 + Symbol.p.X + 0.2)
                            Draw.NewRect(Draw.Doc, SElement, rx1, y1, rx2, y1 - y2, "", Draw.Style(dc.Color))
                            If Symbol.DrawStyle.Stroke <> "" Then
                                Draw.NewRect(Draw.Doc, SElement, rx1, y1, rx2, y1 - y2, "", Symbol.DrawStyle.Style)
                            End If
                        End If
                    Next
                    ' Clearing the collected intervals makes the next render start empty.
                    DrawColors.Clear()

                Case Draw.SymbolType.Lithology
                    'color symbols
                    ColorMerge()
                    ' Colors and lithologies are merged separately, and the color fills are drawn
                    ' before the patterns so that the patterns sit above them.
                    LithMerge()
                    Dim rx1 As Single
                    Dim rx2 As Single

                    For Each dc As DrawColor In DrawColors
                        If dc.Valid Then
                            y1 = DrawArea.PrimaryAxis.ScaleValue(dc.Depth1)
                            y2 = DrawArea.PrimaryAxis.ScaleValue(dc.Depth2)
                            ' Lithology color fills use x1 and x2 from the last row, without the
                            ' symbol's X offset.
                            rx2 = (x2 - x1 - 0.4)
                            rx1 = (x1 + 0.2)
                            Draw.NewRect(Draw.Doc, SElement, rx1, y1, rx2, y1 - y2, "", Draw.Style(dc.Color))
                        End If
                    Next

                    For Each dl As DrawLith In DrawLiths
                        If dl.Valid Then
                            y1 = DrawArea.PrimaryAxis.ScaleValue(dl.Depth1)
                            y2 = DrawArea.PrimaryAxis.ScaleValue(dl.Depth2)
                            ' Pattern dimensions are divided by the scale and then scaled back by
                            ' the transform, e.g. a span of 20 with scale 2 gives width 10. A
                            ' scale of zero or less counts as 1.
                            Dim sc As Single = Symbol.Scale
                            If sc <= 0 Then sc = 1
                            Dim sw As Single
                            If Symbol.Width <= 0 Then
                                sw = (x2 - x1) / sc
                            Else
                                sw = Symbol.Width
                            End If
                            Dim sh As Single = (y1 - y2) / sc
                            ' Lithology symbols are always looked up by symbol number, and new
                            ' definitions are cached and registered as in the row loop.
                            Dim sd As DrawSymbolDef = DRawSymbolDefs.Find(DrawSymbolDef.FindBySymbolNo(Draw.DrawingModeId, dl.SymbolNo))
                            If IsNothing(sd) Then
                                sd = New DrawSymbolDef(Me, Draw.DrawingModeId, dl.SymbolNo)
                                DRawSymbolDefs.Add(sd)
                                Draw.AddSymbolDef(sd.Def)
                            End If
                            If sd.Def <> "" Then
                                Draw.NewRect(Draw.Doc, SElement, x1 + Symbol.p.X, y1, sw, sh, Draw.Transform(sc, 0, 0, 0), "stroke:none;fill:URL(#" + sd.Def + ")")
                            End If
                        End If
                    Next

                    DrawColors.Clear()
                    DrawLiths.Clear()
            End Select


        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs even after an error or early exit, so the next render sees "Auto" again.
            If autosym Then
                Symbol.Symbol = "Auto"
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Repeatedly joins lithology intervals with the same symbol number into one interval. Each
    ''' join widens the first entry to the union and marks the absorbed entry with Interpolate 2,
    ''' which excludes it from further joins. Passes repeat until one makes no change.
    ''' </summary>
    Private Sub LithMerge()
        Dim lm As Boolean

        Do
            lm = False
            For Each dl As DrawLith In DrawLiths
                For Each dl2 As DrawLith In DrawLiths

                    ' Entries with the same sample number are never joined, and absorbed entries
                    ' are ignored.
                    If Not dl.SampleNo = dl2.SampleNo And Not dl.Interpolate = 2 And Not dl2.Interpolate = 2 Then
                        If dl.SymbolNo = dl2.SymbolNo Then
                            ' The four cases cover overlap from below, containment in either
                            ' direction and overlap from above. For example 10–20 and 15–30 become
                            ' 10–30. Because the tests use >=, touching intervals such as 10–20
                            ' and 20–30 are joined too.
                            If dl.Depth2 >= dl2.Depth1 And dl.Depth2 <= dl2.Depth2 And dl.Depth1 <= dl2.Depth1 Then
                                dl.Depth2 = dl2.Depth2
                                dl2.Interpolate = 2
                                lm = True
                            ElseIf dl.Depth1 >= dl2.Depth1 And dl.Depth2 <= dl2.Depth2 Then
                                dl.Depth1 = dl2.Depth1
                                dl.Depth2 = dl2.Depth2
                                dl2.Interpolate = 2
                                lm = True
                            ElseIf dl.Depth1 >= dl2.Depth1 And dl.Depth1 <= dl2.Depth2 And dl.Depth2 >= dl2.Depth2 Then
                                dl.Depth1 = dl2.Depth1
                                dl2.Interpolate = 2
                                lm = True
                            ElseIf dl.Depth1 <= dl2.Depth1 And dl.Depth2 >= dl2.Depth2 Then
                                dl2.Interpolate = 2
                                lm = True
                            End If
                        End If
                    End If
                Next
            Next
        Loop Until lm = False


    End Sub


    ''' <summary>
    ''' Same merge as LithMerge, but entries are matched on equal color instead of symbol number.
    ''' </summary>
    Private Sub ColorMerge()
        Dim lm As Boolean

        Do
            lm = False
            For Each dl As DrawColor In DrawColors
                For Each dl2 As DrawColor In DrawColors

                    If Not dl.SampleNo = dl2.SampleNo And Not dl.Interpolate = 2 And Not dl2.Interpolate = 2 Then
                        If dl.Color = dl2.Color Then
                            If dl.Depth2 >= dl2.Depth1 And dl.Depth2 <= dl2.Depth2 And dl.Depth1 <= dl2.Depth1 Then
                                dl.Depth2 = dl2.Depth2
                                dl2.Interpolate = 2
                                lm = True
                            ElseIf dl.Depth1 >= dl2.Depth1 And dl.Depth2 <= dl2.Depth2 Then
                                dl.Depth1 = dl2.Depth1
                                dl.Depth2 = dl2.Depth2
                                dl2.Interpolate = 2
                                lm = True
                            ElseIf dl.Depth1 >= dl2.Depth1 And dl.Depth1 <= dl2.Depth2 And dl.Depth2 >= dl2.Depth2 Then
                                dl.Depth1 = dl2.Depth1
                                dl2.Interpolate = 2
                                lm = True
                            ElseIf dl.Depth1 <= dl2.Depth1 And dl.Depth2 >= dl2.Depth2 Then
                                dl2.Interpolate = 2
                                lm = True
                            End If
                        End If
                    End If
                Next
            Next
        Loop Until lm = False
    End Sub

    ''' <summary>
    ''' Builds a table of evaluated expression values, one output row per data row, from the data
    ''' table named by Table. It returns Nothing if the table is missing, if any Read fails or on an
    ''' error.
    ''' </summary>
    Public Function OutDataTable() As DataTable

        Dim nDataTable As New DataTable

        Try
            ' The name indexer on DataTableCollection returns Nothing for an unknown name, which
            ' the next line catches.
            DataTable = Draw.DSet.Tables(Table)

            If IsNothing(DataTable) Then Return Nothing

            ' The four position columns are Single and the others are strings.
            nDataTable.Columns.Add("PrimaryExpr1", GetType(Single))
            nDataTable.Columns.Add("PrimaryExpr2", GetType(Single))
            nDataTable.Columns.Add("DependentExpr1", GetType(Single))
            nDataTable.Columns.Add("DependentExpr2", GetType(Single))
            nDataTable.Columns.Add("SymbolExpr", GetType(String))
            nDataTable.Columns.Add("TextExpr1", GetType(String))
            nDataTable.Columns.Add("TextExpr2", GetType(String))
            nDataTable.Columns.Add("ColorExpr", GetType(String))
            nDataTable.Columns.Add("StyleExpr", GetType(String))
            nDataTable.Columns.Add("ClassExpr", GetType(String))
            nDataTable.Columns.Add("BreakXExpr", GetType(String))
            nDataTable.Columns.Add("BreakYExpr", GetType(String))

            ' Every expression is read, including undefined ones, so each column reflects the
            ' current row.
            For Each DataRow In DataTable.Rows

                If Not p1.Read(DataRow, True) Then Return Nothing
                If Not p2.Read(DataRow, True) Then Return Nothing
                If Not d1.Read(DataRow, True) Then Return Nothing
                If Not d2.Read(DataRow, True) Then Return Nothing
                If Not s.Read(DataRow, False) Then Return Nothing
                If Not t1.Read(DataRow, False) Then Return Nothing
                If Not t2.Read(DataRow, False) Then Return Nothing
                If Not c.Read(DataRow, True) Then Return Nothing
                If Not st.Read(DataRow, False) Then Return Nothing
                If Not cl.Read(DataRow, False) Then Return Nothing
                If Not bx.Read(DataRow, False) Then Return Nothing
                If Not by.Read(DataRow, False) Then Return Nothing

                Dim nDataRow As DataRow
                nDataRow = nDataTable.NewRow

                ' Position columns are filled only for numeric values, and Val converts them
                ' first; others stay DBNull.
                If p1.HasValue AndAlso p1.IsNumeric Then
                    p1.Value = Val(p1.Value)
                    nDataRow("PrimaryExpr1") = nulv(p1.Value, "")
                End If
                If p2.HasValue AndAlso p2.IsNumeric Then
                    p2.Value = Val(p2.Value)
                    nDataRow("PrimaryExpr2") = nulv(p2.Value, "")
                End If
                If d1.HasValue AndAlso d1.IsNumeric Then
                    d1.Value = Val(d1.Value)
                    nDataRow("DependentExpr1") = nulv(d1.Value, "")
                End If
                If d2.HasValue AndAlso d2.IsNumeric Then
                    d2.Value = Val(d2.Value)
                    nDataRow("DependentExpr2") = nulv(d2.Value, "")
                End If
                ' Text columns get the value's string form, or an empty value when it is missing.
                nDataRow("SymbolExpr") = nulv(s.Value, "").ToString
                nDataRow("TextExpr1") = nulv(t1.Value, "").ToString
                nDataRow("TextExpr2") = nulv(t2.Value, "").ToString
                nDataRow("ColorExpr") = nulv(c.Value, "").ToString
                nDataRow("StyleExpr") = nulv(st.Value, "").ToString
                nDataRow("ClassExpr") = nulv(cl.Value, "").ToString
                nDataRow("BreakXExpr") = nulv(bx.Value, "").ToString
                nDataRow("BreakYExpr") = nulv(by.Value, "").ToString
                nDataTable.Rows.Add(nDataRow)
            Next

            Return nDataTable

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

End Class
