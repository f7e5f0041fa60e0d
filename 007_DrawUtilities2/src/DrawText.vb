Option Compare Text

Imports DBUtilities
Imports Utilities
Imports System.Drawing
Imports System.Xml

''' <summary>
''' One text element of a drawing, stored as a single drTexts row keyed by TextId. Size must run
''' before SVG, because SVG relies on HasData, which Size sets.
''' </summary>
Public Class DrawText : Inherits DrawTextReference

    '   Database fields
    Property TextName As String
    Property Sequence As Integer
    Property Description As String
    Property DesignTitle As DrawTxt
    Property TextType As Draw.TextType
    Property Table As String
    Property Values As DrawValues
    Property PrimaryExpr As String
    Property CaptionExpr As String
    Property TextExpr As String
    Property TextMaskExpr As String
    Property ColorExpr As String
    Property ClassExpr As String
    Property ClassId As Guid
    Property IgnoreSize As Boolean
    Property Text As DrawTxt
    Property Caption1 As DrawTxt
    Property Caption2 As DrawTxt
    Property Overlap As Boolean
    Property SaveExtents As Boolean            ' True for most texts, but False for Composite Logs
    Property Break As DrawBreak
    Property DisplayBorder As Boolean
    Property BorderStyleId As Integer
    Property FormData As DrawForm
    Property Hyperlink As DrawHyperlink
    Property CADLayer As String                 ' CAD LayerName on which text is placed
    Property SkipIfNoData As Boolean            ' Is text dependant on object tables (eg. lith, grp), but no data for this well.

    '   Un-saved fields
    Dim p As DrawExpr, ca As DrawExpr, t As DrawExpr, m As DrawExpr      ' Expressions
    Dim c As DrawExpr, cl As DrawExpr, bx As DrawExpr, by As DrawExpr    ' Expressions
    Public DataTable As DataTable                                       ' Sub-set of DrawArea.DataTable
    Public DataRow As DataRow
    ''' <summary>
    ''' Size sets these only for types other than Fixed, List and Table. They stay at 9e9 and -9e9
    ''' when no row has a numeric primary value.
    ''' </summary>
    Public PMin As Single, PMax As Single                               ' Displayed on Add Text Dialog
    ''' <summary>
    ''' Set by Size. SVG reads it only when SkipIfNoData is True.
    ''' </summary>
    Public HasData As Boolean = False                                   ' Object contains data for a particular Well
    Public HasError As Boolean = False                                  ' Error generated during construction

    '   Paramaters for processing SVG Version
    Public CADLayerT As String = ""                    ' CADLayer (default to TextName)

    '   Load Text from DataRow
    Public Sub New(ByVal DrawArea As DrawArea, ByVal TRow As DataRow)
        ' All field loading is done in LoadNew, so this constructor and the one that creates a
        ' record fill the object the same way.
        LoadNew(DrawArea, TRow)
    End Sub

    '   Load New Text (from DataRow)
    Public Sub LoadNew(ByVal DrawArea As DrawArea, ByVal TRow As DataRow)

        ' Any exception is shown and swallowed, so the object can be left partly loaded. Fields
        ' after the failing step keep their defaults, and the expressions may not exist.
        Try
            Me.DrawArea = DrawArea
            Me.Draw = DrawArea.Draw
            '   Database fields
            Me.TextId = CType(nz(TRow("TextId"), Guid.Empty), Guid)
            Me.TextName = nz(TRow("TextName"), "")
            Me.Sequence = nz(TRow("Sequence"), 0)
            Me.DesignTitle = New DrawTxt(DrawArea, TRow, "DesignTitle", 0)
            Me.TextType = nz(TRow("TextTypeId"), 0)
            Me.Table = nz(TRow("Table"), "")
            Me.Values = New DrawValues(TRow, "")
            Me.PrimaryExpr = nz(TRow("PrimaryExpr"), "")
            Me.CaptionExpr = nz(TRow("CaptionExpr"), "")
            Me.TextExpr = nz(TRow("TextExpr"), "")
            Me.TextMaskExpr = nz(TRow("TextMaskExpr"), "")
            Me.ColorExpr = nz(TRow("ColorExpr"), "")
            Me.ClassExpr = nz(TRow("ClassExpr"), "")
            Me.ClassId = CType(nz(TRow("ClassId"), Guid.Empty), Guid)
            Me.IgnoreSize = nz(TRow("IgnoreSize"), False)
            Me.Text = New DrawTxt(DrawArea, TRow, "Text", 0)
            Me.Caption1 = New DrawTxt(DrawArea, TRow, "Caption1", Text.StyleId)
            Me.Caption2 = New DrawTxt(DrawArea, TRow, "Caption2", Text.StyleId)
            Me.Overlap = nz(TRow("Overlap"), False)
            Me.SaveExtents = nz(TRow("SaveExtents"), False)
            Me.Break = New DrawBreak(Me.Draw, TRow)
            Me.DisplayBorder = nz(TRow("DisplayBorder"), False)
            Me.BorderStyleId = nz(TRow("BorderStyleId"), 0)
            Me.FormData = New DrawForm(Me, TRow)
            Me.Hyperlink = New DrawHyperlink(nz(TRow("Hyperlink"), ""))
            Me.CADLayer = nz(TRow("CADLayer"), "")
            Me.CADLayerT = nz(Me.CADLayer, Me.TextName)
            Me.SkipIfNoData = nz(TRow("SkipIfNoData"), False)

            Me.Visible = nz(TRow("Visible"), False)
            Me.Active = nz(TRow("Active"), False)

            '   Add references to Images, Graphs ...
            For Each TChild As DataRow In TRow.GetChildRows("DrawingTexts")
                ' References are loaded from child rows of the DrawingTexts relation on TRow's
                ' DataSet.
                Me.LoadReference(TChild)
            Next

            '   Set up Expressions
            Me.p = New DrawExpr(Me, "PrimaryExpr_Eval", Me.PrimaryExpr)
            Me.ca = New DrawExpr(Me, "CaptionExpr_Eval", Me.CaptionExpr)
            Me.t = New DrawExpr(Me, "TextExpr_Eval", Me.TextExpr)
            Me.m = New DrawExpr(Me, "TextMaskExpr_Eval", Me.TextMaskExpr)
            Me.c = New DrawExpr(Me, "ColorExpr_Eval", Me.ColorExpr)
            Me.cl = New DrawExpr(Me, "ClassExpr_Eval", Me.ClassExpr)
            Me.bx = New DrawExpr(Me, "BreakXExpr_Eval", Me.Break.XExpr)
            Me.by = New DrawExpr(Me, "BreakYExpr_Eval", Me.Break.YExpr)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    '   Creates new Text
    '   Saves to database and then calls Load with the data row ...
    Public Sub New(ByVal DrawArea As DrawArea)

        ' Creates a drTexts row with a fresh TextId and default content, then loads this object
        ' from that in-memory row.
        Dim DT As dbTable, STable As DataTable, SRow As DataRow
        Dim ErrorString As String = ""

        Try
            '   Set references
            Me.DrawArea = DrawArea
            Me.Draw = DrawArea.Draw

            '   Create database record
            DT = New dbTable(Me.Draw.ConnectDraw, "Select * from drTexts where TextId = {" & Me.TextId.ToString & "}", "drTexts", True, False, ErrorString, Nothing)
            STable = DT.DataTable
            SRow = STable.NewRow
            '   AreaId, TextId and DesignTitle
            SRow("AreaId") = DrawArea.AreaId
            SRow("TextId") = Guid.NewGuid
            SRow("TextName") = "New Text"
            SRow("DesignTitle") = "New Text"
            SRow("Visible") = True
            '   All remaining fields
            STable.Rows.Add(SRow)
            DT.Save(ErrorString)

            '   Load data
            LoadNew(DrawArea, SRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    '   Save - as per AddTextDialog
    Public Sub Save()

        ' Writes every field back to the row(s) matching TextId. If the record no longer exists,
        ' nothing is written or inserted, but child references are still saved.
        Dim DT As dbTable, STable As DataTable, SRow As DataRow
        Dim ErrorString As String = ""

        Try
            '   Save parent record
            DT = New dbTable(Me.Draw.ConnectDraw, "Select * from drTexts where TextId = {" & Me.TextId.ToString & "}", "drTexts", True, False, ErrorString, Nothing)
            STable = DT.DataTable
            For Each SRow In STable.Rows
                SRow("AreaId") = Me.DrawArea.AreaId
                SRow("TextName") = nulv(Me.TextName, "")
                SRow("Sequence") = Me.Sequence
                Me.DesignTitle.Save(SRow)
                SRow("TextTypeId") = Me.TextType
                SRow("Table") = nulv(Me.Table, "")
                Me.Values.Save(SRow)
                SRow("PrimaryExpr") = nulv(Me.PrimaryExpr, "")
                SRow("CaptionExpr") = nulv(Me.CaptionExpr, "")
                SRow("TextExpr") = nulv(Me.TextExpr, "")
                SRow("TextMaskExpr") = nulv(Me.TextMaskExpr, "")
                SRow("ColorExpr") = nulv(Me.ColorExpr, "")
                SRow("ClassExpr") = nulv(Me.ClassExpr, "")
                SRow("ClassId") = Me.ClassId
                SRow("IgnoreSize") = Me.IgnoreSize
                Me.Text.Save(SRow)
                Me.Caption1.Save(SRow)
                Me.Caption2.Save(SRow)
                SRow("Overlap") = Me.Overlap
                SRow("SaveExtents") = Me.SaveExtents
                Me.Break.Save(SRow)
                SRow("DisplayBorder") = Me.DisplayBorder
                SRow("BorderStyleId") = nulv(Me.BorderStyleId, -999)
                Me.FormData.Save(SRow)
                SRow("CADLayer") = nulv(Me.CADLayer, "")
                SRow("SkipIfNoData") = Me.SkipIfNoData
                SRow("Visible") = Me.Visible
                SRow("Active") = Me.Active
            Next
            DT.Save(ErrorString)

            '   Save child references
            SaveReference()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    '   Copy - called from List of Drawing Texts - eg. Suites, Options
    Public Function Copy() As DrawText

        ' Duplicates only the drTexts row, under a new TextId. Returns Nothing when the record is
        ' not found or on error.
        Dim DT As dbTable, STable As DataTable, SRow As DataRow, SRowC As DataRow
        Dim ErrorString As String = ""

        Try
            '   Create database record
            DT = New dbTable(Me.Draw.ConnectDraw, "Select * from drTexts where TextId = {" & Me.TextId.ToString & "}", "drTexts", True, False, ErrorString, Nothing)
            STable = DT.DataTable
            If STable.Rows.Count > 0 Then
                SRow = STable.Rows(0)
                SRowC = STable.NewRow
                ' ItemArray copies every column, including AreaId, so the copy belongs to the same
                ' area.
                SRowC.ItemArray = SRow.ItemArray
                SRowC("TextId") = Guid.NewGuid
                ' For example, "Gamma" becomes "Gamma Copy", and DesignTitle is set to match.
                SRowC("TextName") += " Copy"
                SRowC("DesignTitle") = SRowC("TextName")
                STable.Rows.Add(SRowC)
                DT.Save(ErrorString)
                Return New DrawText(Me.DrawArea, SRowC)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    '   Delete - Text
    Public Sub Delete()

        Dim DT As dbTable, STable As DataTable
        Dim ErrorString As String = ""

        Try
            '   Mark rows as deleted
            DT = New dbTable(Me.Draw.ConnectDraw, "Select * from drTexts where TextId = {" & Me.TextId.ToString & "}", "drTexts", True, False, ErrorString, Nothing)
            STable = DT.DataTable
            For Each SRow As DataRow In STable.Rows
                SRow.Delete()
            Next
            DT.Save(ErrorString)
            '   Delete child rows - NA

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    '   Size - initialize control values
    Public Sub Size()
        ' Sets HasData for the current well. For types other than Fixed, List and Table, it also
        ' sets PMin and PMax.
        Dim SRow As DataRow
        Try
            ' Listing types count as having data unless SkipIfNoData is set. In that case they
            ' have data only if some row yields a text value. The scan stops at the first such
            ' row.
            If Me.TextType = Draw.TextType.Fixed Or Me.TextType = Draw.TextType.List Or Me.TextType = Draw.TextType.Table Then
                If Me.SkipIfNoData Then        ' Draws should be skipped if no data in Object table
                    If Me.Values.Text <> "" Then        ' True if a DataTable is assoc. with this text and this index is not empty
                        Me.DataTable = Me.Values.DataTable
                    ElseIf Me.Draw.DSet.Tables.Contains(Me.Table) Then
                        Me.DataTable = Me.Draw.DSet.Tables(Me.Table)
                    Else
                        ' HasData is left unchanged here, as it is when a Read fails below.
                        Exit Sub        ' No SkipIf Table defined
                    End If
                    '   Then - For Each Row in Datatable
                    '       Evaluate Text expression, if true (ie. there are records for this well) then set HasData = True
                    '       ie. Keep iterating until Text expression is True
                    For Each SRow In Me.DataTable.Rows
                        If Not (Me.t.Read(SRow, False)) Then Exit Sub          ' Retrieve text value
                        If Me.t.HasValue Then
                            Me.HasData = True           ' Dataset containss text for this well
                            Exit Sub        ' Exit loop as soon as there IS data for this well - do not have to look at all data for this well ...
                        End If
                    Next
                    ' Reached only when no row produced text, including when the table is empty.
                    Me.HasData = False
                Else
                    Me.HasData = True           ' Drawn even if no Object data present
                End If
                Exit Sub
            End If

            ' Scaled and Lithology types have data only if some row has a numeric primary value.
            ' When SkipIfNoData is set, that row must also have text.
            Me.HasData = False
            If Me.Values.Text <> "" Then
                Me.DataTable = Me.Values.DataTable
            ElseIf Me.Draw.DSet.Tables.Contains(Me.Table) Then
                Me.DataTable = Me.Draw.DSet.Tables(Me.Table)
            Else
                Exit Sub
            End If
            If IsNothing(Me.DataTable) Then Exit Sub

            '   Set PMin and PMax for objects with no ViewRecord or no DrawScale ...
            Me.PMin = 9000000000.0
            Me.PMax = -9000000000.0
            For Each SRow In Me.DataTable.Rows
                ' A failed Read ends the scan. PMin and PMax keep whatever rows were processed so
                ' far.
                If Not (Me.p.Read(SRow, True)) Then Exit Sub          ' Evaluate PrimaryExpr
                If Not ((Me.p.HasValue) And (Me.p.IsNumeric)) Then Continue For

                If Not (Me.t.Read(SRow, False)) Then Exit Sub          ' Retrieve text value
                If (Me.SkipIfNoData And Not (Me.t.HasValue)) Then Continue For

                Me.HasData = True           ' Dataset containss text for this well
                ' Val turns the already-numeric value into a Double before it is compared with the
                ' Single bounds.
                Me.p.Value = Val(Me.p.Value)
                If (Me.p.Value < Me.PMin) Then Me.PMin = CSng(Me.p.Value)
                If (Me.p.Value > Me.PMax) Then Me.PMax = CSng(Me.p.Value)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    '   Add SVG
    '   This routine is used by DrawArea, DrawComposite and CompositeLog.  Therefore, any routine should be added to routines here,
    '   and called by DrawArea.
    '   Exceptions include text items like Legend which are specific to each (and accessed through the CompLog file)
    '   Draw Text required for Well, Option, Suite and Composite Log file
    '   The pElement is the g element for the parent object.  Needs to add a g with @Id==Mid(TextId.ToString,1,8)
    Public Sub SVG(ByRef pElement As XmlElement, ByRef psElement As XmlElement)
        ' Writes static output into a new group under pElement. Scaled and Lithology output goes
        ' into a second group under psElement. Group ids are the first block of the TextId string
        ' plus "Static" or "Scaled". Empty groups are removed at the end.
        Dim xa0 As Single, ya0 As Single, xa1 As Single, ya1 As Single
        Dim xs0 As Single, ys0 As Single
        Dim sPt As PointF          ' Position of Caption 1
        Dim tanglea As Single, tangles As Single
        Dim uyGLast As Single = 0
        Dim tExtent As PointF, tTopLeft As PointF, tPt As PointF
        Dim xsc As PointF, xis As PointF, lPt As PointF
        Dim pGraphic As XmlElement = Nothing, psGraphic As XmlElement = Nothing
        Dim TRows As DataRow()
        Dim xi As New List(Of String)
        Dim yi As New List(Of String)
        Dim xisd As String = ""           ' Accumulated List text
        Dim xBodyLast As String = ""
        Dim xlist1 As Integer = 0                      ' List item counter
        Dim xlist2 As Integer = 0                      ' Row counter

        Try
            '   No data for this well or no data for this Option
            If (Me.HasError) Then Exit Sub          ' Error has been generated during construction
            If Not (Me.Active) Then Exit Sub
            ' HasData comes from Size; without a prior Size call it is False and the text is
            ' skipped.
            If (Me.SkipIfNoData) And Not (Me.HasData) Then Exit Sub

            Draw.AddComment(Me.Draw.Doc, pElement, "Text: " & Me.TextName)
            Debug.WriteLine(Me.TextName)

            '   Create group element for the static texts
            pGraphic = Draw.NewG(Me.Draw.Doc, pElement, Mid(Me.TextId.ToString, 1, 8) & "Static", Me.TextName, "", "", Me.CADLayerT, "", "")
            ' Invisible texts are still generated, only hidden.
            If Not (Me.Visible) Then pGraphic.SetAttribute("visibility", "hidden")

            ' psGraphic exists only for these two types. Any use of it must stay inside the Scaled
            ' and Lithology branches.
            If (Me.TextType = Draw.TextType.Scaled) Or (Me.TextType = Draw.TextType.Lithology) Then
                psGraphic = Draw.NewG(Me.Draw.Doc, psElement, Mid(Me.TextId.ToString, 1, 8) & "Scaled", Me.TextName, "", "", Me.CADLayerT, "", "")
                If Not (Me.Visible) Then psGraphic.SetAttribute("visibility", "hidden")
            End If

            '   Draw Caption 1 and Caption 2
            If (Me.Caption1.Text <> "") AndAlso Not (Me.ca.IsDefined) Then
                If (Me.Caption1.Anchor <> 0) Then
                    sPt = Me.Caption1.p
                    Me.Caption1.TextFormat(Nothing)
                    ' Each wrapped line steps one LineSpace across the text angle; 0.0174532925
                    ' converts degrees to radians. At angle 0 the next line is LineSpace lower in
                    ' Y. At 90 it moves LineSpace in -X.
                    Do
                        Me.Caption1.TextWrap()
                        Draw.NewText(Me.Draw.Doc, pGraphic, "", "Caption", "", Draw.Transform(Me.DrawArea.TextBoundary.Translate(Me.Caption1.Anchor, sPt), Me.Caption1.Angle), Me.Caption1.TextFormatted, Me.Caption1.DrawStyle.Style)
                        Me.Caption1.TextFormatted = Me.Caption1.Text2
                        sPt.X -= (Me.Caption1.LineSpace * Math.Sin(Me.Caption1.Angle * 0.0174532925))
                        sPt.Y -= (Me.Caption1.LineSpace * Math.Cos(Me.Caption1.Angle * 0.0174532925))
                    Loop Until Me.Caption1.Text2 = ""
                End If
            End If

            If (Me.Caption2.Text <> "") AndAlso Not (Me.ca.IsDefined) Then
                If (Me.Caption2.Anchor <> 0) Then
                    tTopLeft = Me.Caption2.p
                    Me.Caption2.TextFormat(Nothing)
                    Do
                        Me.Caption2.TextWrap()
                        Draw.NewText(Me.Draw.Doc, pGraphic, "", "Caption", "", Draw.Transform(Me.DrawArea.TextBoundary.Translate(Me.Caption2.Anchor, tTopLeft), Me.Caption2.Angle), Me.Caption2.TextFormatted, Me.Caption2.DrawStyle.Style)
                        Me.Caption2.TextFormatted = Me.Caption2.Text2
                        tTopLeft.X -= (Me.Caption2.LineSpace * Math.Sin(Me.Caption2.Angle * 0.0174532925))
                        tTopLeft.Y -= (Me.Caption2.LineSpace * Math.Cos(Me.Caption2.Angle * 0.0174532925))
                    Loop Until Me.Caption2.Text2 = ""
                End If
            End If

            '   Get DataTable
            sPt = Me.Caption1.p          ' Reset p1 to original value
            tTopLeft = Me.Caption2.p          ' Reset p1 to original value
            tExtent = Me.Text.p          ' Reset p1 to original value
            ' A Fixed text with no table is drawn once from its own definition, without data.
            If Me.TextType = Draw.TextType.Fixed And Me.Table = "" Then
                If Me.Table = "" Then
                    Me.Text.TextFormat(Nothing)
                    Draw.NewText(Me.Draw.Doc, pGraphic, "", "Text", "", _
                                 Draw.Transform(Me.DrawArea.TextBoundary.Translate(Me.Text.Anchor, tExtent), Me.Text.Angle), _
                                 Me.Text.TextFormatted, Me.Text.DrawStyle.Style)
                End If
            Else
                '   Data not loaded
                Me.DataTable = Me.Draw.DSet.Tables(Me.Table)
                If IsNothing(Me.DataTable) Then Exit Sub

                '   Populate TRows() with rows that are for a Listing - Fixed, List or Table types only
                '       and add Primary expression for Scaled types so that rows can be sequenced by increasing primary value
                '       for Scaled types add the Primary expression field and populate
                If (Me.TextType = Draw.TextType.Fixed) Or (Me.TextType = Draw.TextType.List) Or (Me.TextType = Draw.TextType.Table) Then
                    ' Listing types keep the table's own row order.
                    TRows = Me.DataTable.Select
                Else
                    ' These helper columns are added to the shared table in DSet. PrimaryExpr is
                    ' removed again at the end of this branch.
                    If Not (Me.DataTable.Columns.Contains("PrimaryExpr")) Then
                        Me.DataTable.Columns.Add("PrimaryExpr", GetType(Single))
                    End If
                    If Not (Me.DataTable.Columns.Contains("BreakExpr")) Then
                        Me.DataTable.Columns.Add("BreakExpr", GetType(String))
                    End If
                    '   Dont add rows to data table yet as they would overwrite existing records if there is a Break expression used ...
                    For Each DataRow In Me.DataTable.Rows
                        If Not (Me.p.Read(DataRow, True)) Then Exit Sub          ' Evaluate PrimaryExpr
                        If (Me.p.HasValue And Me.p.IsNumeric) Then

                            Me.p.Value = Val(Me.p.Value)
                        End If
                        If Me.p.HasValue Then
                            DataRow("PrimaryExpr") = Me.p.Value
                        End If
                        If Not (Me.bx.Read(DataRow, False)) Then Exit Sub          ' Evaluate BreakExpr
                        If Me.bx.HasValue Then
                            DataRow("BreakExpr") = Me.bx.Value
                        End If
                        ' When both break expressions yield values, the Y value replaces the X
                        ' value, so rows sort by the Y break.
                        If Not (Me.by.Read(DataRow, False)) Then Exit Sub          ' Evaluate BreakExpr
                        If Me.by.HasValue Then
                            DataRow("BreakExpr") = Me.by.Value
                        End If
                    Next
                    ' Rows are grouped by break value, then ordered by increasing primary value.
                    ' This order matters to the overlap shifting below.
                    TRows = Me.DataTable.Select("", "BreakExpr, PrimaryExpr")
                End If

                '   Must use pre-evaluated rows as Primary Value is added for Scaled contrary to DrawArea
                If (Me.Text.LineSpace = 0) Then Me.Text.LineSpace = Me.Text.DrawStyle.FontSizeValue * 1       ' Prevents overwrite when line is superscript
                For Each DataRow In TRows     ' Data Table sorted by Primary Value
                    ' Counts every row, including rows skipped below. Table rows therefore keep
                    ' their slot when blank.
                    xlist2 += 1
                    If Not (Me.ca.Read(DataRow, False)) Then Exit Sub							' Evaluate Caption Expression
                    If Not (Me.bx.Read(DataRow, False)) Then Exit Sub          ' Evaluate BreakExpr
                    If Not (Me.by.Read(DataRow, False)) Then Exit Sub          ' Evaluate BreakExpr

                    ' xi holds distinct X break values in first-seen order, and column j sits j ×
                    ' Break.p.X to the right. With Break.p.X 20 and values A, B, A, the offsets
                    ' are 0, 20, 0. Captions are drawn only when a value is first seen.
                    If (Me.Break.Type <> Draw.BreakType.NoBreak) AndAlso (Me.bx.HasValue) Then
                        For j As Integer = 0 To xi.Count - 1
                            If (xi(j) = Me.bx.Value.ToString) Then          ' If in current ... increment by offset
                                '   The Break value is already in the data set ...
                                xis.X = j * Me.Break.p.X         ' Horizontal Step Amount
                                tExtent.X = Me.Text.p.X + xis.X
                                GoTo SkipBreak
                            End If
                        Next
                        '   Force a new line - for List items on the next line only ...
                        If (Me.TextType = Draw.TextType.List) AndAlso (xisd <> "") Then                  ' Not first item  ...
                            Do
                                Me.Text.TextWrap()
                                Draw.NewText(Me.Draw.Doc, pGraphic, "", "Text", "", Draw.Transform(Me.DrawArea.TextBoundary.Translate(Me.Text.Anchor, tExtent), Me.Text.Angle), xisd, Me.Text.DrawStyle.Style)
                                Me.Text.TextFormatted = Me.Text.Text2
                                If (Me.Text.Text2 <> "") Then tExtent.Y -= Me.Text.LineSpace
                            Loop While (Me.Text.Text2 <> "")
                        End If
                        ' Resetting here applies the Break.Count limit to each group separately.
                        xlist1 = 0
                        xisd = ""

                        xis.X = xi.Count * Me.Break.p.X     ' Add colum ...
                        tExtent.X = Me.Text.p.X + xis.X
                        xi.Add(Me.bx.Value.ToString)
                        If (Me.ca.HasValue) Then
                            If Not (Me.Caption1.Anchor = 0) Then
                                Me.Caption1.TextFormat(Me.ca.Value)
                                Me.Caption1.TextFormat(DataRow)        ' Evaluate Caption text expression
                                Me.Caption1.TextClean()
                                ' tPt is a working copy, so wrapped caption lines leave sPt at the
                                ' column start. Only the column step below persists.
                                tPt = sPt
                                Do
                                    Me.Caption1.TextWrap()             ' Returns Me.text2
                                    Draw.NewText(Me.Draw.Doc, pGraphic, "", "Caption", "", Draw.Transform(Me.DrawArea.TextBoundary.Translate(Me.Caption1.Anchor, tPt), Me.Caption1.Angle), Me.Caption1.TextFormatted, Me.Caption1.DrawStyle.Style)
                                    Me.Caption1.TextFormatted = Me.Caption1.Text2      ' For subsequent segments
                                    tPt.X -= (Me.Caption1.LineSpace * Math.Sin(Me.Caption1.Angle * 0.0174532925))
                                    tPt.Y -= (Me.Caption1.LineSpace * Math.Cos(Me.Caption1.Angle * 0.0174532925))
                                Loop Until Me.Caption1.Text2 = ""
                                sPt.X += Me.Break.p.X           ' Need to remember this value ...
                            End If
                        End If
                        If (Me.ca.HasValue) Then
                            If Not (Me.Caption2.Anchor = 0) Then
                                Me.Caption2.TextFormat(Me.ca.Value)
                                Me.Caption2.TextFormat(DataRow)        ' Evaluate Caption text expression
                                Me.Caption2.TextClean()
                                tPt = tTopLeft
                                Do
                                    Me.Caption2.TextWrap()             ' Returns Me.text2
                                    Draw.NewText(Me.Draw.Doc, pGraphic, "", "Caption", "", Draw.Transform(Me.DrawArea.TextBoundary.Translate(Me.Caption2.Anchor, tPt), Me.Caption2.Angle), Me.Caption2.TextFormatted, Me.Caption2.DrawStyle.Style)
                                    Me.Caption2.TextFormatted = Me.Caption2.Text2      ' For subsequent segments
                                    tPt.X -= (Me.Caption2.LineSpace * Math.Sin(Me.Caption2.Angle * 0.0174532925))
                                    tPt.Y -= (Me.Caption2.LineSpace * Math.Cos(Me.Caption2.Angle * 0.0174532925))
                                Loop Until Me.Caption2.Text2 = ""
                                tTopLeft.X += Me.Break.p.X           ' Need to remember this value ...
                            End If
                        End If
                        '   ************** Caption has been written so that the next lot of data values should be appended on the next line ....
SkipBreak:
                    End If

                    ' Same rule along Y: row j of yi sits j × Break.p.Y from Text.p.Y.
                    If (Me.Break.Type <> Draw.BreakType.NoBreak) AndAlso (Me.by.HasValue) Then
                        For j As Integer = 0 To yi.Count - 1
                            If (yi(j) = Me.by.Value.ToString) Then          ' If in current ... increment by offset
                                '   The Break value is already in the data set ...
                                xis.Y = j * Me.Break.p.Y         ' Vertical Step Amount
                                tExtent.Y = Me.Text.p.Y + xis.Y
                                GoTo SkipYBreak
                            End If
                        Next
                        '   Force a new line - for List items on the next line only ...
                        If (Me.TextType = Draw.TextType.List) AndAlso (xisd <> "") Then                  ' Not first item  ...
                            Do
                                Me.Text.TextWrap()
                                Draw.NewText(Me.Draw.Doc, pGraphic, "", "Text", "", Draw.Transform(Me.DrawArea.TextBoundary.Translate(Me.Text.Anchor, tExtent), Me.Text.Angle), xisd, Me.Text.DrawStyle.Style)
                                Me.Text.TextFormatted = Me.Text.Text2
                                If (Me.Text.Text2 <> "") Then tExtent.Y -= Me.Text.LineSpace
                            Loop While (Me.Text.Text2 <> "")
                        End If
                        xlist1 = 0
                        xisd = ""

                        xis.Y = yi.Count * Me.Break.p.Y     ' Add row ...
                        tExtent.Y = Me.Text.p.Y + xis.Y
                        yi.Add(Me.by.Value.ToString)
                        If (Me.ca.HasValue) Then
                            If Not (Me.Caption1.Anchor = 0) Then
                                Me.Caption1.TextFormat(Me.ca.Value)
                                Me.Caption1.TextFormat(DataRow)        ' Evaluate Caption text expression
                                Me.Caption1.TextClean()
                                tPt = sPt
                                Do
                                    Me.Caption1.TextWrap()             ' Returns Me.text2
                                    Draw.NewText(Me.Draw.Doc, pGraphic, "", "Caption", "", Draw.Transform(Me.DrawArea.TextBoundary.Translate(Me.Caption1.Anchor, tPt), Me.Caption1.Angle), Me.Caption1.TextFormatted, Me.Caption1.DrawStyle.Style)
                                    Me.Caption1.TextFormatted = Me.Caption1.Text2      ' For subsequent segments
                                    tPt.X -= (Me.Caption1.LineSpace * Math.Sin(Me.Caption1.Angle * 0.0174532925))
                                    tPt.Y -= (Me.Caption1.LineSpace * Math.Cos(Me.Caption1.Angle * 0.0174532925))
                                Loop Until Me.Caption1.Text2 = ""
                                sPt.Y += Me.Break.p.Y           ' Need to remember this value ...
                            End If
                        End If
                        If (Me.ca.HasValue) Then
                            If Not (Me.Caption2.Anchor = 0) Then
                                Me.Caption2.TextFormat(Me.ca.Value)
                                Me.Caption2.TextFormat(DataRow)        ' Evaluate Caption text expression
                                Me.Caption2.TextClean()
                                tPt = tTopLeft
                                Do
                                    Me.Caption2.TextWrap()             ' Returns Me.text2
                                    Draw.NewText(Me.Draw.Doc, pGraphic, "", "Caption", "", Draw.Transform(Me.DrawArea.TextBoundary.Translate(Me.Caption2.Anchor, tPt), Me.Caption2.Angle), Me.Caption2.TextFormatted, Me.Caption2.DrawStyle.Style)
                                    Me.Caption2.TextFormatted = Me.Caption2.Text2      ' For subsequent segments
                                    tPt.X -= (Me.Caption2.LineSpace * Math.Sin(Me.Caption2.Angle * 0.0174532925))
                                    tPt.Y -= (Me.Caption2.LineSpace * Math.Cos(Me.Caption2.Angle * 0.0174532925))
                                Loop Until Me.Caption2.Text2 = ""
                                tTopLeft.Y += Me.Break.p.Y           ' Need to remember this value ...
                            End If
                        End If
                        '   ************** Caption has been written so that the next lot of data values should be appended on the next line ....
SkipYBreak:
                    End If

                    '   Evaluate Primary Value - will not be defined for List or Table, only for Scaled
                    If Not ((Me.TextType = Draw.TextType.List) Or (Me.TextType = Draw.TextType.Fixed) Or (Me.TextType = Draw.TextType.Table)) Then
                        If Not (Me.p.Read(DataRow, True)) Then Exit Sub          ' Evaluate PrimaryExpr
                        If Not (Me.p.HasValue) Then GoTo DrawTextSkip    ' Must Come before Text has a value and when not List or Table
                    End If

                    If Not (Me.c.Read(DataRow, True)) Then Exit Sub          '   Evaluate ColorExpr
                    If Not (Me.t.Read(DataRow, False)) Then Exit Sub          '   Evaluate TextExpr
                    If Not (Me.m.Read(DataRow, False)) Then Exit Sub          '   Evaluate TextMaskExpr
                    '   TextExpr and TextMask both must have a value ...
                    If (Me.m.IsDefined) Then
                        If Not (Me.t.HasValue) And Not (Me.m.HasValue) And (Me.Text.Text = "") Then GoTo DrawTextSkip     ' If value is blank then ignore ...
                        Me.Text.Text0 = nz(Me.m.Value, "")
                        Me.Text.NullText = Me.Text.Text0
                        Me.Text.bNullText = True
                    Else
                        If Not (Me.t.HasValue) And (Me.Text.Text = "") Then GoTo DrawTextSkip      ' If value is blank then ignore ...
                    End If

                    Me.Text.TextFormat(Me.t.Value)               ' Format value according to decimal places definition
                    Me.Text.TextFormat(DataRow)        ' Evaluate Text expression
                    Me.Text.TextClean()

                    '   Default text color to black - only allow override if defined
                    If (Me.c.HasValue) Then
                        Me.Text.DrawStyle.SetFillColor(CType(Me.c.Value, System.Drawing.Color))
                    End If

                    If (Me.TextType = Draw.TextType.Fixed) Then
                        Do
                            Me.Text.TextWrap()
                            Draw.NewText(Me.Draw.Doc, pGraphic, "", "Text", "", Draw.Transform(Me.DrawArea.TextBoundary.Translate(Me.Text.Anchor, tExtent), Me.Text.Angle), Me.Text.TextFormatted, Me.Text.DrawStyle.Style)
                            Me.Text.TextFormatted = Me.Text.Text2
                            If (Me.Text.Text2 <> "") Then tExtent.Y -= Me.Text.LineSpace
                        Loop While (Me.Text.Text2 <> "")
                        ' When stacking is on, the next Fixed row starts one LineSpace further
                        ' along: along X for a horizontal primary axis, and down in Y otherwise.
                        If Not (Me.Overlap) And (Me.Break.Type = Draw.BreakType.NoBreak) Then
                            If (Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal) Then
                                '   For Vertical Stackings ONLY
                                tExtent.X += CSng(Me.Text.LineSpace)
                            Else
                                tExtent.Y -= CSng(Me.Text.LineSpace)    '   For Horizontal Stackings ONLY
                            End If
                        End If
                        If Me.SaveExtents Then Me.DrawArea.AddExtent(Me.DrawArea.Positions, tExtent, 1.6, 1.6)
                    Else
                        If (Me.TextType = Draw.TextType.Table) Then
                            ' Table rows are placed from Text.p by row count, ignoring tExtent.
                            ' The third row, with LineSpace 3, sits 6 below Text.p.Y.
                            tExtent = Me.Text.p
                            tExtent.Y -= (xlist2 - 1) * Me.Text.LineSpace
                            Do
                                Me.Text.TextWrap()
                                Draw.NewText(Me.Draw.Doc, pGraphic, "", "Text", "", Draw.Transform(Me.DrawArea.TextBoundary.Translate(Me.Text.Anchor, tExtent), Me.Text.Angle), Me.Text.TextFormatted, Me.Text.DrawStyle.Style)
                                Me.Text.TextFormatted = Me.Text.Text2
                                If (Me.Text.Text2 <> "") Then tExtent.Y -= Me.Text.LineSpace
                            Loop While (Me.Text.Text2 <> "")
                        ElseIf (Me.TextType = Draw.TextType.List) Then
                            ' xlist1 counts items in the current group, and a positive Break.Count
                            ' caps it. With Count 3, items a, b, c and d give "a/b/c" when
                            ' Separator is null.
                            xlist1 += 1
                            If (xlist1 <= Me.Break.Count) OrElse Not (Me.Break.Count > 0) Then
                                If (xisd <> "") Then xisd += nz(Me.Text.Separator, "/")
                                xisd += Me.Text.TextFormatted
                            End If
                        ElseIf (Me.TextType = Draw.TextType.Scaled) Then
                            If (Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal) Then
                                ' The position along the axis is the primary value less
                                ' OffsetValue, scaled, plus the text offset and break offset.
                                xsc.X = Me.DrawArea.PrimaryAxis.ScaleValue(Me.p.Value - Me.DrawArea.OffsetValue) + Me.Text.p.X + xis.X
                                xsc.Y = Me.Text.p.Y + xis.Y
                                Draw.NewText(Me.Draw.Doc, psGraphic, "", "Text", "", Draw.Transform(Me.DrawArea.TextBoundary.VTranslate(Me.Text.Anchor, xsc), Me.Text.Angle), Me.Text.TextFormatted, Me.Text.DrawStyle.Style)
                            Else
                                xs0 = 0
                                ys0 = Me.DrawArea.PrimaryAxis.ScaleValue(Me.p.Value - Me.DrawArea.OffsetValue)
                                xsc.X = xs0 + Me.Text.p.X + xis.X
                                xsc.Y = ys0 + Me.Text.p.Y + xis.Y
                                If Not (Me.Overlap) Then      ' Shift down if necessary
                                    ' Lower labels have smaller Y. A label within one LineSpace of
                                    ' the previous one is pushed down. With uyGLast -40 and
                                    ' LineSpace 3, -38.5 becomes -43. Because uyGLast starts at 0,
                                    ' the first label is held at or below -LineSpace.
                                    If (xsc.Y > uyGLast - Me.Text.LineSpace) Then
                                        xsc.Y = uyGLast - Me.Text.LineSpace       ' Shift down
                                        '   Draw a line from current point to here
                                        If (Me.Text.Line) Then
                                            If (Math.Abs(Me.DrawArea.xi1 - Me.DrawArea.xo1) >= 1) Then      ' Only draw lines if greater than 1 mm
                                                xa0 = Me.DrawArea.xo1 + 0.5       ' ie. offset outer boundary
                                                ya0 = ys0
                                                xa1 = Me.DrawArea.xi1 - 0.5       ' ie. offset inner boundary
                                                ya1 = xsc.Y + (0.5 * Me.Text.DrawStyle.FontSizeValue)
                                                If Math.Abs(ya1 - ya0) > 0.5 Then
                                                    Draw.NewLine(Me.Draw.Doc, psGraphic, xa0, ya0, xa1, ya1, "stroke:black;stroke-width:0.2")
                                                    Draw.NewCircle(Me.Draw.Doc, psGraphic, xa0, ya0, 0.25, "stroke:black;stroke-width:0.2;fill:white")
                                                    Draw.NewCircle(Me.Draw.Doc, psGraphic, xa1, ya1, 0.25, "stroke:black;stroke-width:0.2;fill:white")
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                                Draw.NewText(Me.Draw.Doc, psGraphic, "", "Text", "", Draw.Transform(Me.DrawArea.TextBoundary.HTranslate(Me.Text.Anchor, xsc), Me.Text.Angle), Me.Text.TextFormatted, Me.Text.DrawStyle.Style)

                                If Me.SaveExtents Then Me.DrawArea.AddExtent(Me.DrawArea.Positions, Me.Text.Extent(xsc, Me.Text.TextFormatted))
                                ' The next row is checked against this label, in the
                                ' break-then-primary order of TRows.
                                uyGLast = xsc.Y      ' For next Break
                            End If
                        ElseIf (Me.TextType = Draw.TextType.Lithology) Then
                            If (Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal) Then
                                xs0 = Me.DrawArea.PrimaryAxis.ScaleValue(Me.p.Value - Me.DrawArea.OffsetValue)
                                ys0 = Me.DrawArea.yiref
                            Else
                                xs0 = Me.DrawArea.xiref
                                ys0 = Me.DrawArea.PrimaryAxis.ScaleValue(Me.p.Value - Me.DrawArea.OffsetValue)
                            End If
                            xsc.X = xs0 + Me.Text.p.X
                            xsc.Y = ys0 + Me.Text.p.Y
                            If (xsc.Y > uyGLast - Me.Text.LineSpace) Then
                                xsc.Y = uyGLast - Me.Text.LineSpace       ' Shift down
                                '   Draw a line from current point to here
                                If (Me.Text.Line) Then
                                    If (Math.Abs(Me.DrawArea.xi1 - Me.DrawArea.xo1) > 1) Then      ' Only draw lines if greater than 1 mm
                                        xa0 = Me.DrawArea.xo1 + 0.5       ' ie. offset outer boundary
                                        ya0 = ys0
                                        xa1 = Me.DrawArea.xi1 - 0.5       ' ie. offset inner boundary
                                        ya1 = xsc.Y + (0.5 * Me.Text.DrawStyle.FontSizeValue)
                                        If Math.Abs(ya1 - ya0) > 0.5 Then
                                            Draw.NewLine(Me.Draw.Doc, psGraphic, xa0, ya0, xa1, ya1, "stroke:black;stroke-width:0.2")
                                            Draw.NewCircle(Me.Draw.Doc, psGraphic, xa0, ya0, 0.25, "stroke:black;stroke-width:0.2;fill:white")
                                            Draw.NewCircle(Me.Draw.Doc, psGraphic, xa1, ya1, 0.25, "stroke:black;stroke-width:0.2;fill:white")
                                        End If
                                    End If
                                End If
                            End If
                            uyGLast = xsc.Y      ' For next Break
                            '   Lithology Processing ******
                            '   <Comment ! exclamation> Main, Body $ Sub Environment £ Age
                            Dim xCom As String = "", xMain As String = "", xMBody As String = "", xBody As String = ""
                            Dim xEnv As String = "", xAge As String = ""
                            ' GetLithology assigns outputs only for parts it finds, so they are
                            ' initialised just above.
                            GetLithology(Me.Text.TextFormatted, xCom, xMain, xMBody, xBody, xAge, xEnv)

                            lPt = xsc
                            If (xCom <> "") Or (xMain <> "") Or (xBody <> "") Then
                                ' When the body repeats the previous row's, only comment and main
                                ' are written, followed by a ditto marker.
                                If (xBody <> "") And (xMBody = xBodyLast) Then
                                    Me.Text.Text = Trim(xCom & " " & xMain & "       - "" -")
                                    Me.Text.TextFormatted = Me.Text.Text
                                Else
                                    Me.Text.Text = Trim(xCom & " " & xMBody)
                                    Me.Text.TextFormatted = Me.Text.Text
                                    xBodyLast = xMBody
                                End If
                                Me.Text.Text2 = ""
                                ' Text.Text, Text2 and MaxWidth are used as scratch here. Text and
                                ' Text2 are cleared at the end of the row, so later rows see an
                                ' empty static Text in the blank checks above.
                                Me.Text.MaxWidth = Me.DrawArea.iWidth - 2
                                Do
                                    Me.Text.TextWrap()
                                    Draw.NewText(Me.Draw.Doc, psGraphic, "", "Description", "", "", xsc, Me.Text.Text, Me.Text.DrawStyle.Style)
                                    uyGLast = xsc.Y     ' For next Break
                                    Me.Text.Text = Me.Text.Text2
                                    Me.Text.TextFormatted = Me.Text.Text2
                                    xsc.Y -= Me.Text.LineSpace
                                Loop Until (Me.Text.Text2 = "")
                            End If

                            '   Place Environment to right
                            xsc = lPt
                            If (xEnv <> "") Then
                                Me.Text.Text = xEnv
                                '   Place Text right
                                Me.Text.Text2 = ""
                                Me.Text.MaxWidth = (Me.DrawArea.xo2 - Me.DrawArea.xi2) / 2
                                xsc.X = Me.DrawArea.xi2
                                Do
                                    Me.Text.TextWrap()
                                    Draw.NewText(Me.Draw.Doc, psGraphic, "", "Environment", "", "", xsc, Me.Text.Text, Me.Text.DrawStyle.Style)
                                    If (xsc.Y < uyGLast) Then uyGLast = xsc.Y
                                    Me.Text.Text = Me.Text.Text2
                                    Me.Text.TextFormatted = Me.Text.Text2
                                    xsc.Y -= Me.Text.LineSpace
                                Loop Until (Me.Text.Text2 = "")
                            End If

                            '   Place Age to right
                            xsc = lPt
                            If (xAge <> "") Then
                                Me.Text.Text = xAge
                                '   Place Text right
                                Me.Text.Text2 = ""
                                Me.Text.MaxWidth = (Me.DrawArea.xo2 - Me.DrawArea.xi2) / 2
                                xsc.X = (Me.DrawArea.InnerBoundary.p2.X + Me.DrawArea.OuterBoundary.p2.X) / 2
                                Do
                                    Me.Text.TextWrap()
                                    Draw.NewText(Me.Draw.Doc, psGraphic, "", "Age", "", "", xsc, Me.Text.Text, Me.Text.DrawStyle.Style)
                                    If (xsc.Y < uyGLast) Then uyGLast = xsc.Y
                                    Me.Text.Text = Me.Text.Text2
                                    Me.Text.TextFormatted = Me.Text.Text2
                                    xsc.Y -= Me.Text.LineSpace
                                Loop Until (Me.Text.Text2 = "")
                            End If

                            Me.Text.Text = ""
                            Me.Text.Text2 = ""
                        End If
                    End If
                    tanglea = xs0         ' For each Primary Value 
                    tangles = ys0
DrawTextSkip:

                    '   Reset Text.Text0 after each main instance as this value is acquired from the database .. ?
                    If (m.IsDefined) Then
                        Me.Text.Text0 = ""
                        Me.Text.NullText = ""
                        Me.Text.bNullText = False
                    End If
                Next

                '   For Lists now write accumulated text after break in order to force to new line
                If (Me.TextType = Draw.TextType.List) Then
                    Do
                        Me.Text.TextWrap()
                        Draw.NewText(Me.Draw.Doc, pGraphic, "", "Text", "", Draw.Transform(Me.DrawArea.TextBoundary.Translate(Me.Text.Anchor, tExtent), Me.Text.Angle), xisd, Me.Text.DrawStyle.Style)
                        Me.Text.TextFormatted = Me.Text.Text2
                        If (Me.Text.Text2 <> "") Then tExtent.Y -= Me.Text.LineSpace
                    Loop While (Me.Text.Text2 <> "")
                End If

                '   Draw a rectangle for each break part
                If (Me.DisplayBorder) AndAlso (xi.Count > 0) Then
                    For i As Integer = 0 To xi.Count - 1
                        Draw.NewRect(Me.Draw.Doc, pGraphic, "", "Border", "", Me.DrawArea.xi1 + (i * Me.Break.p.X), Me.DrawArea.TextBoundary.p2.Y, Me.Break.p.X, Me.DrawArea.TextBoundary.Height, "", New DrawStyle(Me.Draw.StylesTab, Me.BorderStyleId, "", "stroke:black;stroke-width:0.1;fill:none").Style)
                    Next
                ElseIf (Me.DisplayBorder) AndAlso (yi.Count > 0) Then
                    For i As Integer = 0 To yi.Count - 1
                        Draw.NewRect(Me.Draw.Doc, pGraphic, "", "Border", "", Me.DrawArea.TextBoundary.p1.X, Me.DrawArea.yi1 + (i * Me.Break.p.Y), Me.DrawArea.TextBoundary.Width, Me.Break.p.Y, "", New DrawStyle(Me.Draw.StylesTab, Me.BorderStyleId, "", "stroke:black;stroke-width:0.1;fill:none").Style)
                    Next
                End If
                ' Removing the helper column restores the shared table for later callers.
                If Me.DataTable.Columns.Contains("PrimaryExpr") Then Me.DataTable.Columns.Remove("PrimaryExpr")
            End If

            '   13 Jan 2014 - Some text objects for Lithology (type=2) are generated wrongly
            '       Allow only those Drawing texts that actually generate a graphic object are drawn, remove other <g> objects 
            '       and don't include their style (fill:none;stroke-width:0.0001) in the output.
            If Not (pGraphic.HasChildNodes) Then
                pElement.RemoveChild(pGraphic)
            End If

            '   If has child nodes the group was defined by a drawing text record, so remove it if it has no child nodes
            If (Me.TextType = Draw.TextType.Scaled) Then
                If Not (psGraphic.HasChildNodes) Then
                    psElement.RemoveChild(psGraphic)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    '   Splits lithology text into Comment, Main, Body, Age and Environment parts
    Public Sub GetLithology(ByVal Text As String, ByRef Comment As String, ByRef Main As String, ByRef MBody As String, ByRef Body As String, ByRef Age As String, ByRef Env As String)
        Try
            '   Return a Comment and Main and Body if they exist
            '   Main should be defined and body optional (if defined then preceded by Comma)

            Dim i As Integer, j As Integer, k As Integer, kk As Integer
            i = InStr(Text, "!", CompareMethod.Text)        ' Find exclamation char
            If i > 0 Then           ' ie Exclamation char
                Comment = Trim(Mid(Text, 1, i - 1))   ' Text before
                Text = Trim(Mid(Text, i + 1))               ' Text after
            End If
            ' These positions are taken before Environment and Age are cut off. The cut keeps the
            ' leading part, so a comma or colon before the markers keeps its position.
            j = InStr(Text, ",", CompareMethod.Text)
            Dim j1 As Integer      ' Primary Body
            j1 = InStr(Text, ":", CompareMethod.Text)
            k = InStr(Text, "$", CompareMethod.Text)
            kk = InStr(Text, "£", CompareMethod.Text)

            ' The marker that comes first ends the description, and each part runs to the next
            ' marker or the end. Environment is trimmed only when £ is absent.
            If (k > 0) And (kk > 0) Then
                i = Math.Min(k, kk)
                If (k < kk) Then
                    Env = Mid(Text, k + 1, kk - k - 1)
                    Age = Trim(Mid(Text, kk + 1))
                    Text = Trim(Mid(Text, 1, k - 1))
                Else
                    Env = Mid(Text, k + 1)
                    Age = Trim(Mid(Text, kk + 1, k - kk - 1))
                    Text = Trim(Mid(Text, 1, kk - 1))
                End If
            ElseIf (k > 0) Then
                i = k
                Env = Trim(Mid(Text, i + 1))
                Text = Trim(Mid(Text, 1, k - 1))
            ElseIf (kk > 0) Then
                i = kk
                Age = Trim(Mid(Text, i + 1))
                Text = Trim(Mid(Text, 1, kk - 1))
            End If

            MBody = Text
            If (j > 0) Then
                Main = Mid(Text, 1, j - 1)
                Body = Trim(Mid(Text, j + 1))
            ElseIf (j1 > 0) Then            ' Use colon only when comma doesnt appear ...
                Main = Mid(Text, 1, j1 - 1)
                Body = Trim(Mid(Text, j1 + 1))
            Else
                Main = Trim(Text)
                Body = ""
            End If

            '   Remove superfluous formating 
            change(MBody, "!", " ")
            change(MBody, "[", "")
            change(MBody, "]", "")
            change(MBody, "'", " ")
            change(MBody, """", " ")
            change(MBody, "- -", "")

        Catch ex As Exception
        End Try

    End Sub


    '   Evaluate Text Expression to obtain Data Table for Scale, List and Table types
    '   Set up Data Table - Copy relevant columns from Text DataTable
    '   Evaluate PrimaryExpressions and create an appropriate column
    '   ALSO CAPTION Expression
    Public Function OutDataTable() As DataTable

        Dim TM As New DataTable
        Try
            '   Data not loaded
            If (Me.Values.Text <> "") Then        ' True if a DataTable is assoc. with this text definition
                Me.DataTable = Me.Values.DataTable
            Else
                Me.DataTable = Me.Draw.DSet.Tables(Me.Table)
            End If
            If IsNothing(Me.DataTable) Then Return Nothing

            TM.Columns.Add("PrimaryExpr", GetType(Single))
            TM.Columns.Add("CaptionExpr", GetType(String))
            TM.Columns.Add("TextExpr", GetType(String))
            TM.Columns.Add("TextMaskExpr", GetType(String))
            TM.Columns.Add("ColorExpr", GetType(String))
            TM.Columns.Add("ClassExpr", GetType(String))
            TM.Columns.Add("BreakXExpr", GetType(String))
            TM.Columns.Add("BreakYExpr", GetType(String))
            For Each DataRow In Me.DataTable.Rows
                If Not (Me.p.Read(DataRow, True)) Then Return Nothing       ' Evaluate PrimaryExpr
                If Not (Me.ca.Read(DataRow, False)) Then Return Nothing       ' Evaluate CaptionExpr
                If Not (Me.t.Read(DataRow, False)) Then Return Nothing        ' Evaluate TextExpr
                If Not (Me.m.Read(DataRow, False)) Then Return Nothing        ' Evaluate TextMaskExpr
                If Not (Me.c.Read(DataRow, True)) Then Return Nothing        ' Evaluate ColorExpr
                If Not (Me.cl.Read(DataRow, False)) Then Return Nothing      ' Evaluate ClassExpr
                If Not (Me.bx.Read(DataRow, False)) Then Return Nothing        ' Evaluate BreakXExpr
                If Not (Me.by.Read(DataRow, False)) Then Return Nothing        ' Evaluate BreakYExpr

                Dim STM As DataRow
                STM = TM.NewRow
                If Me.p.HasValue AndAlso (Me.p.IsNumeric) Then
                    '   Calculate Position (primary value)
                    Me.p.Value = Val(Me.p.Value)
                    ' The position is stored relative to OffsetValue: primary 1250 with offset
                    ' 1000 gives 250. It is left null when the value is missing or not numeric.
                    STM("PrimaryExpr") = Me.p.Value - Me.DrawArea.OffsetValue
                End If
                STM("CaptionExpr") = Me.ca.Value.ToString
                STM("TextExpr") = Me.t.Value.ToString
                STM("TextMaskExpr") = Me.m.Value.ToString
                STM("ColorExpr") = Me.c.Value.ToString
                STM("ClassExpr") = Me.cl.Value.ToString
                STM("BreakXExpr") = Me.bx.Value.ToString
                STM("BreakYExpr") = Me.by.Value.ToString
                TM.Rows.Add(STM)
            Next

            Return TM

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

End Class
