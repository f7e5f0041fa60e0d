' Lets a property grid edit three kinds of drawing definition: symbols, texts and sections. Each
' kind has a pair of methods. One copies the object's fields into a RadPropertyStore as typed,
' categorized items, and the other reads those items back by name onto the object and calls its
' Save method. Item names are the only link between the two halves of a pair, so any key added in
' one must be read with the identical string in the other. Nested settings go through the matching
' PropertyStoreAdd… and PropertyStoreGet… helper pairs, and every error is shown in a message box
' rather than rethrown.
Imports DBUtilities
Imports devDept.Geometry
Imports DrawUtilities2
Imports LogUtilities
Imports ReportUtilities2
Imports SystemUtilities2
Imports Telerik.Windows.Documents.Model
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI.Data
Imports Telerik.WinControls
Imports CalraVan.CustomPropertyGridItemModule
Imports CalraVan.CustomListElementModule
Imports MapUtilities2
Imports Telerik.WinControls.Layouts
Imports System.Drawing.Design
Imports Telerik.WinControls.RichTextEditor.UI
Imports MapTool
Imports ChartUtilities2

Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

#Region "Properties"

    ''' <summary>
    ''' Builds the editable view of a DrawSymbol. Each PropertyStoreItem receives a declared type,
    ''' the name used later as the lookup key, the current value, an empty description and a
    ''' category. The declared type decides which editor the grid offers for the value.
    ''' </summary>
    Private Function DrawSymbolPropertyStore(DrawSymbol As DrawSymbol) As RadPropertyStore
        Try
            Dim ps As New Telerik.WinControls.UI.RadPropertyStore
            ' Each category name starts with a two-digit number, so sorting the names as text
            ' keeps the groups in the order written here, with "01. General" first and "09. Misc"
            ' last.
            ps.Add(New PropertyStoreItem(GetType(System.Guid), "SymbolId", DrawSymbol.SymbolId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "SymbolName", DrawSymbol.SymbolName, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.Int32), "Sequence", DrawSymbol.Sequence, "", "01. General"))
            ' SymbolType is declared with its enum type, so the grid can offer the enum's members
            ' instead of free text.
            ps.Add(New PropertyStoreItem(GetType(DrawUtilities2.Draw.SymbolType), "SymbolType", DrawSymbol.SymbolType, "", "01. General"))

            ' DesignTitle is a nested text setting that the helper expands into its own category.
            ' GetDrawSymbolPropertyStore reads it back with PropertyStoreGetDrawTxt on the same
            ' member.
            PropertyStoreAddDrawTxt(ps, DrawSymbol.DesignTitle, "02. DesignTitle")

            PropertyStoreAddDrawTxt(ps, DrawSymbol.Caption1, "03. Caption")
            PropertyStoreAddDrawTxt(ps, DrawSymbol.Caption2, "03. Caption")

            ps.Add(New PropertyStoreItem(GetType(System.String), "Table", DrawSymbol.Table, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "PrimaryExpr1", DrawSymbol.PrimaryExpr1, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "PrimaryExpr2", DrawSymbol.PrimaryExpr2, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "DependentExpr1", DrawSymbol.DependentExpr1, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "DependentExpr2", DrawSymbol.DependentExpr2, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "SymbolExpr", DrawSymbol.SymbolExpr, "", "04. Data"))
            ' SymbolFindBy is also declared as an enum, unlike the expression fields around it,
            ' which are all plain strings.
            ps.Add(New PropertyStoreItem(GetType(DrawUtilities2.Draw.SymbolFindByType), "SymbolFindBy", DrawSymbol.SymbolFindBy, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "TextExpr1", DrawSymbol.TextExpr1, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "TextExpr2", DrawSymbol.TextExpr2, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "ClassExpr", DrawSymbol.ClassExpr, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "ColorExpr", DrawSymbol.ColorExpr, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "StyleExpr", DrawSymbol.StyleExpr, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "IgnoreSize", DrawSymbol.IgnoreSize, "", "04. Data"))

            ' The nested symbol settings are added by PropertyStoreAddDrawSym and read back by
            ' PropertyStoreGetDrawSym in the reverse method.
            PropertyStoreAddDrawSym(ps, DrawSymbol.Symbol, "05. Symbol")

            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "DisplayText", DrawSymbol.DisplayText, "", "06. Text"))
            PropertyStoreAddDrawTxt(ps, DrawSymbol.Text1, "06. Text")
            PropertyStoreAddDrawTxt(ps, DrawSymbol.Text2, "06. Text")

            PropertyStoreAddDrawBreak(ps, DrawSymbol.Break, "07. Breaks")

            PropertyStoreAddFormData(ps, DrawSymbol.FormData, "08. Form Data")

            ps.Add(New PropertyStoreItem(GetType(System.String), "Hyperlink", DrawSymbol.Hyperlink, "", "09. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "Tooltip", DrawSymbol.Tooltip, "", "09. Misc"))
            ' The key here is "Overlab" while the member is Overlap. GetDrawSymbolPropertyStore
            ' looks up the same "Overlab" string, so renaming the key here alone would break the
            ' read.
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "Overlab", DrawSymbol.Overlap, "", "09. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "SaveExtents", DrawSymbol.SaveExtents, "", "09. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "CADLayer", DrawSymbol.CADLayer, "", "09. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "SkipIfNoData", DrawSymbol.SkipIfNoData, "", "09. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "Visible", DrawSymbol.Visible, "", "09. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "Active", DrawSymbol.Active, "", "09. Misc"))

            ' Clears the form's RadTextBox every time a store is built successfully, just before
            ' the store is returned.
            RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            ' On any exception the full exception text is shown and Nothing is returned, so
            ' callers must check the result before binding it to a grid.
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes the grid's edited values back onto DrawSymbol and saves it. Each Value is an Object
    ''' assigned straight to a typed member, which depends on Visual Basic's implicit conversion.
    ''' That works because every item was created with the member's own type.
    ''' </summary>
    Private Sub GetDrawSymbolPropertyStore(ps As RadPropertyStore, DrawSymbol As DrawSymbol)
        Try
            ' The id is copied back like any other field, so an id changed in the grid replaces
            ' the object's id before Save runs.
            DrawSymbol.SymbolId = ps("SymbolId").Value
            DrawSymbol.SymbolName = ps("SymbolName").Value
            DrawSymbol.Sequence = ps("Sequence").Value
            DrawSymbol.SymbolType = ps("SymbolType").Value

            PropertyStoreGetDrawTxt(ps, DrawSymbol.DesignTitle)

            PropertyStoreGetDrawTxt(ps, DrawSymbol.Caption1)
            PropertyStoreGetDrawTxt(ps, DrawSymbol.Caption2)

            DrawSymbol.Table = ps("Table").Value
            DrawSymbol.PrimaryExpr1 = ps("PrimaryExpr1").Value
            DrawSymbol.PrimaryExpr2 = ps("PrimaryExpr2").Value
            DrawSymbol.DependentExpr1 = ps("DependentExpr1").Value
            DrawSymbol.DependentExpr2 = ps("DependentExpr2").Value
            DrawSymbol.SymbolExpr = ps("SymbolExpr").Value
            DrawSymbol.SymbolFindBy = ps("SymbolFindBy").Value
            DrawSymbol.TextExpr1 = ps("TextExpr1").Value
            DrawSymbol.TextExpr2 = ps("TextExpr2").Value
            DrawSymbol.ClassExpr = ps("ClassExpr").Value
            DrawSymbol.ColorExpr = ps("ColorExpr").Value
            DrawSymbol.StyleExpr = ps("StyleExpr").Value
            DrawSymbol.IgnoreSize = ps("IgnoreSize").Value

            ' The reads here follow a different order than the adds, for example Overlap before
            ' DisplayText. Each lookup goes by name, so the order does not matter; only Save has
            ' to come after every assignment.
            PropertyStoreGetDrawSym(ps, DrawSymbol.Symbol)

            DrawSymbol.Overlap = ps("Overlab").Value
            DrawSymbol.SaveExtents = ps("SaveExtents").Value

            DrawSymbol.DisplayText = ps("DisplayText").Value

            PropertyStoreGetDrawTxt(ps, DrawSymbol.Text1)
            PropertyStoreGetDrawTxt(ps, DrawSymbol.Text2)
            PropertyStoreGetDrawBreak(ps, DrawSymbol.Break)
            PropertyStoreGetFormData(ps, DrawSymbol.FormData)

            DrawSymbol.Hyperlink = ps("Hyperlink").Value
            DrawSymbol.Tooltip = ps("Tooltip").Value
            DrawSymbol.CADLayer = ps("CADLayer").Value
            DrawSymbol.SkipIfNoData = ps("SkipIfNoData").Value
            DrawSymbol.Visible = ps("Visible").Value
            DrawSymbol.Active = ps("Active").Value

            ' Save is reached only when every read above succeeds. An exception part way through
            ' leaves the object with some fields already changed and nothing saved.
            DrawSymbol.Save()

        Catch ex As Exception
            ' The error is only displayed and not rethrown, so the caller cannot tell that the
            ' save did not happen.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the editable view of a DrawText with the same item pattern as the symbol version,
    ''' adding border settings and a Values string.
    ''' </summary>
    Private Function DrawTextPropertyStore(DrawText As DrawText) As RadPropertyStore
        Try
            Dim ps As New Telerik.WinControls.UI.RadPropertyStore
            ps.Add(New PropertyStoreItem(GetType(System.Guid), "TextId", DrawText.TextId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "TextName", DrawText.TextName, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.Int32), "Sequence", DrawText.Sequence, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(DrawUtilities2.Draw.TextType), "TextType", DrawText.TextType, "", "01. General"))

            PropertyStoreAddDrawTxt(ps, DrawText.DesignTitle, "02. DesignTitle")

            ps.Add(New PropertyStoreItem(GetType(System.String), "Table", DrawText.Table, "", "03. Data"))
            ' Values is exposed as its Text string. The reverse method assigns the edited string
            ' to Values.Text and does not replace the Values object itself.
            ps.Add(New PropertyStoreItem(GetType(System.String), "Values", DrawText.Values.Text, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "PrimaryExpr", DrawText.PrimaryExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "CaptionExpr", DrawText.CaptionExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "TextExpr", DrawText.TextExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "TextMaskExpr", DrawText.TextMaskExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "ColorExpr", DrawText.ColorExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "IgnoreSize", DrawText.IgnoreSize, "", "03. Data"))

            ' Both captions go into the same "04. Caption" category, just as both captions share
            ' one category for symbols.
            PropertyStoreAddDrawTxt(ps, DrawText.Caption1, "04. Caption")
            PropertyStoreAddDrawTxt(ps, DrawText.Caption2, "04. Caption")

            PropertyStoreAddDrawTxt(ps, DrawText.Text, "05. Text")

            PropertyStoreAddDrawBreak(ps, DrawText.Break, "06. Breaks")

            ' BorderStyleId is a plain Int32, so the grid edits it as a number with no list of
            ' styles.
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "DisplayBorder", DrawText.DisplayBorder, "", "07. Border"))
            ps.Add(New PropertyStoreItem(GetType(System.Int32), "BorderStyleId", DrawText.BorderStyleId, "", "07. Border"))

            PropertyStoreAddFormData(ps, DrawText.FormData, "08. Form Data")

            ' The category numbers jump from 08 to 10, which still sorts "10. Misc" after "08.
            ' Form Data".
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "Overlab", DrawText.Overlap, "", "10. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "SaveExtents", DrawText.SaveExtents, "", "10. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "CADLayer", DrawText.CADLayer, "", "10. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "SkipIfNoData", DrawText.SkipIfNoData, "", "10. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "Visible", DrawText.Visible, "", "10. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "Active", DrawText.Active, "", "10. Misc"))

            RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reverse of DrawTextPropertyStore. It reads every key that method adds and ends with Save;
    ''' any exception stops the reads and skips the save.
    ''' </summary>
    Private Sub GetDrawTextPropertyStore(PS As RadPropertyStore, DrawText As DrawText)
        Try
            DrawText.TextId = PS("TextId").Value
            DrawText.TextName = PS("TextName").Value
            DrawText.Sequence = PS("Sequence").Value
            DrawText.TextType = PS("TextType").Value

            PropertyStoreGetDrawTxt(PS, DrawText.DesignTitle)

            ' Table is trimmed here, so " Points " is stored as "Points". No other field in this
            ' file is trimmed, including the Table fields of symbols and sections.
            DrawText.Table = Trim(PS("Table").Value)
            DrawText.Values.Text = PS("Values").Value
            DrawText.PrimaryExpr = PS("PrimaryExpr").Value
            DrawText.CaptionExpr = PS("CaptionExpr").Value
            DrawText.TextExpr = PS("TextExpr").Value
            DrawText.TextMaskExpr = PS("TextMaskExpr").Value
            DrawText.ColorExpr = PS("ColorExpr").Value
            DrawText.IgnoreSize = PS("IgnoreSize").Value

            ' The text group is read before the captions, the opposite of the add order. This is
            ' harmless because each helper reads by name.
            PropertyStoreGetDrawTxt(PS, DrawText.Text)
            PropertyStoreGetDrawTxt(PS, DrawText.Caption1)
            PropertyStoreGetDrawTxt(PS, DrawText.Caption2)
            PropertyStoreGetDrawBreak(PS, DrawText.Break)
            DrawText.DisplayBorder = PS("DisplayBorder").Value
            DrawText.BorderStyleId = PS("BorderStyleId").Value
            PropertyStoreGetFormData(PS, DrawText.FormData)

            ' Reads the same "Overlab" key that DrawTextPropertyStore writes for Overlap.
            DrawText.Overlap = PS("Overlab").Value
            DrawText.SaveExtents = PS("SaveExtents").Value
            DrawText.CADLayer = PS("CADLayer").Value
            DrawText.SkipIfNoData = PS("SkipIfNoData").Value
            DrawText.Visible = PS("Visible").Value
            DrawText.Active = PS("Active").Value

            DrawText.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the editable view of a DrawSection. It has no nested caption or text groups beyond
    ''' DesignTitle. The data category holds two table names: TableSection with its station and
    ''' level expressions, and Table with the per-point expressions that follow it.
    ''' </summary>
    Private Function DrawSectionPropertyStore(DrawSection As DrawSection) As RadPropertyStore
        Try
            Dim ps As New Telerik.WinControls.UI.RadPropertyStore
            ps.Add(New PropertyStoreItem(GetType(System.Guid), "SectionId", DrawSection.SectionId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "SectionName", DrawSection.SectionName, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.Int32), "Sequence", DrawSection.Sequence, "", "01. General"))

            PropertyStoreAddDrawTxt(ps, DrawSection.DesignTitle, "02. DesignTitle")

            ' TableSection and its station and level expressions come first, then Table and the
            ' expressions read per row.
            ps.Add(New PropertyStoreItem(GetType(System.String), "TableSection", DrawSection.TableSection, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "Station1Expr", DrawSection.Station1Expr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "Station2Expr", DrawSection.Station2Expr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "Level1Expr", DrawSection.Level1Expr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "Level2Expr", DrawSection.Level2Expr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "Table", DrawSection.Table, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "ProjectIdExpr", DrawSection.ProjectIdExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "PointIdExpr", DrawSection.PointIdExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "StationExpr", DrawSection.StationExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "OffsetExpr", DrawSection.OffsetExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "AngleExpr", DrawSection.AngleExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "RefLevelExpr", DrawSection.RefLevelExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "TopExpr", DrawSection.TopExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "BottomExpr", DrawSection.BottomExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "DrawingIdExpr", DrawSection.DrawingIdExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "dxExpr", DrawSection.dxExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "dzExpr", DrawSection.dzExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "DBIdExpr", DrawSection.DBIdExpr, "", "03. Data"))
            ' The Misc category is numbered "10." even though nothing sits between it and "03.
            ' Data"; the numbers only fix sort order.
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "AutoArrange", DrawSection.AutoArrange, "", "10. Misc"))
            ' AutoArrangeDistance is typed Single, so the grid accepts decimal distances, and the
            ' value converts back to the member on read.
            ps.Add(New PropertyStoreItem(GetType(System.Single), "AutoArrangeDistance", DrawSection.AutoArrangeDistance, "", "10. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "DisplayNorthArrow", DrawSection.DisplayNorthArrow, "", "10. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "Clip", DrawSection.Clip, "", "10. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "CADLayer", DrawSection.CADLayer, "", "10. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "Active", DrawSection.Active, "", "10. Misc"))

            ' Clears RadTextBox just as the symbol and text builders do.
            RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reverse of DrawSectionPropertyStore. It copies every key back, including SectionId, and then
    ''' saves.
    ''' </summary>
    Private Sub GetDrawSectionPropertyStore(ps As RadPropertyStore, DrawSection As DrawSection)
        Try
            DrawSection.SectionId = ps("SectionId").Value
            DrawSection.SectionName = ps("SectionName").Value
            DrawSection.Sequence = ps("Sequence").Value

            PropertyStoreGetDrawTxt(ps, DrawSection.DesignTitle)

            DrawSection.TableSection = ps("TableSection").Value
            DrawSection.Station1Expr = ps("Station1Expr").Value
            DrawSection.Station2Expr = ps("Station2Expr").Value
            DrawSection.Level1Expr = ps("Level1Expr").Value
            DrawSection.Level2Expr = ps("Level2Expr").Value
            DrawSection.Table = ps("Table").Value
            DrawSection.ProjectIdExpr = ps("ProjectIdExpr").Value
            DrawSection.PointIdExpr = ps("PointIdExpr").Value
            DrawSection.StationExpr = ps("StationExpr").Value
            DrawSection.OffsetExpr = ps("OffsetExpr").Value
            ' RefLevelExpr is read before AngleExpr, unlike the add order. Lookups are by name, so
            ' this has no effect.
            DrawSection.RefLevelExpr = ps("RefLevelExpr").Value
            DrawSection.AngleExpr = ps("AngleExpr").Value
            DrawSection.TopExpr = ps("TopExpr").Value
            DrawSection.BottomExpr = ps("BottomExpr").Value
            DrawSection.DrawingIdExpr = ps("DrawingIdExpr").Value
            DrawSection.dxExpr = ps("dxExpr").Value
            DrawSection.dzExpr = ps("dzExpr").Value
            DrawSection.DBIdExpr = ps("DBIdExpr").Value
            DrawSection.AutoArrange = ps("AutoArrange").Value
            DrawSection.AutoArrangeDistance = ps("AutoArrangeDistance").Value
            DrawSection.DisplayNorthArrow = ps("DisplayNorthArrow").Value
            DrawSection.Clip = ps("Clip").Value
            DrawSection.CADLayer = ps("CADLayer").Value
            DrawSection.Active = ps("Active").Value

            ' Persists the section only after all fields, including the nested DesignTitle, have
            ' been assigned.
            DrawSection.Save()

        Catch ex As Exception
            ' A failed read or save is reported only through the message box, and the section may
            ' be left partly updated in memory.
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Class
