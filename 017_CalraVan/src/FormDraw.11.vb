' Exposes the settings of a DrawUtilities2.DrawCurve as a RadPropertyStore for editing, then
' writes the edited values back onto the same curve and saves it. DrawCurvePropertyStore builds
' the store: one PropertyStoreItem for each scalar setting, plus helper calls for nested objects
' such as texts, symbols, the data filter and form data. GetDrawCurvePropertyStore reverses this
' by looking up each item by the same name string. The two methods share a contract: a name added
' in the first must be read with the same spelling in the second, and each Add helper is paired
' with a Get helper. Both methods show any exception in a message box instead of rethrowing it.
Option Compare Text
Imports Telerik.WinControls.UI
Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Builds a new store on each call, so edits made in an earlier store do not carry over. If
    ''' reading any curve property throws, it shows the error and returns Nothing, so callers must
    ''' check for Nothing before using the result.
    ''' </summary>
    Private Function DrawCurvePropertyStore(DrawCurve As DrawUtilities2.DrawCurve) As RadPropertyStore
        Try
            Dim ps As RadPropertyStore = New RadPropertyStore()
            ' Each item takes the declared type, the name later used as the lookup key, the
            ' current value, an empty description and a category. The category strings begin with
            ' two-digit numbers, so sorting by name keeps the groups in order from "01. General"
            ' to "14. Misc".
            ps.Add(New PropertyStoreItem(GetType(Guid), "CurveId", DrawCurve.CurveId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "CurveName", DrawCurve.CurveName, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Integer), "Sequence", DrawCurve.Sequence, "", "01. General"))
            ' Declaring the enum type makes the item's value a member of CurveType. That value is
            ' assigned straight back to DrawCurve.CurveType when the store is read.
            ps.Add(New PropertyStoreItem(GetType(DrawUtilities2.Draw.CurveType), "CurveType", DrawCurve.CurveType, "", "01. General"))
            ' Nested draw objects are handed to helpers that receive only the store, the object
            ' and the category. The matching helpers with Get in their name read them back in
            ' GetDrawCurvePropertyStore.
            PropertyStoreAddDrawTxt(ps, DrawCurve.DesignTitle, "02. DesignTitle")
            ps.Add(New PropertyStoreItem(GetType(String), "Table", DrawCurve.Table, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "Filter", DrawCurve.Filter, "", "03. Data"))
            ' Only the text of Values is exposed, as a plain string. The read-back assigns to
            ' Values.Text, so the curve keeps the same Values object.
            ps.Add(New PropertyStoreItem(GetType(String), "Values", DrawCurve.Values.Text, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "PrimaryExpr", DrawCurve.PrimaryExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "StepExpr", DrawCurve.StepExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "DependentExpr1", DrawCurve.DependentExpr1, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "DependentExpr2", DrawCurve.DependentExpr2, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "DependentExpr3", DrawCurve.DependentExpr3, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "DependentExpr4", DrawCurve.DependentExpr4, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "ValueExpr", DrawCurve.ValueExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "WKTExpr", DrawCurve.WKTExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "TextExpr1", DrawCurve.TextExpr1, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "TextExpr2", DrawCurve.TextExpr2, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "TextExpr3", DrawCurve.TextExpr3, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "TextExpr4", DrawCurve.TextExpr4, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "TextExpr5", DrawCurve.TextExpr5, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "TextExpr6", DrawCurve.TextExpr6, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "ColorExpr", DrawCurve.ColorExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "MarkerExpr", DrawCurve.MarkerExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "ClassExpr", DrawCurve.ClassExpr, "", "03. Data"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "IgnoreSize", DrawCurve.IgnoreSize, "", "03. Data"))
            PropertyStoreAddDrawDataFilter(ps, DrawCurve.DataFilter, "04. Data Filter")
            ps.Add(New PropertyStoreItem(GetType(Integer), "StyleId", DrawCurve.StyleId, "", "05. Style"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayBubble", DrawCurve.DisplayBubble, "", "06. Bubbles"))
            ' The scale type is an enum item, and the scale itself is a Double, so the grid value
            ' for BubbleScale must convert to Double on the way back.
            ps.Add(New PropertyStoreItem(GetType(DrawUtilities2.Draw.BubbleScaleType), "BubbleScaleType", DrawCurve.BubbleScaleType, "", "06. Bubbles"))
            ps.Add(New PropertyStoreItem(GetType(Double), "BubbleScale", DrawCurve.BubbleScale, "", "06. Bubbles"))
            ps.Add(New PropertyStoreItem(GetType(Integer), "BubbleStyleId", DrawCurve.BubbleStyleId, "", "06. Bubbles"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayMarker", DrawCurve.DisplayMarker, "", "07. Markers"))
            ' Three symbol objects share the "07. Markers" category. Each is added right after its
            ' own display flag, in the order Marker, MinMarker, MaxMarker.
            PropertyStoreAddDrawSym(ps, DrawCurve.Marker, "07. Markers")
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayMinMarker", DrawCurve.DisplayMinMarker, "", "07. Markers"))
            PropertyStoreAddDrawSym(ps, DrawCurve.MinMarker, "07. Markers")
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayMaxMarker", DrawCurve.DisplayMaxMarker, "", "07. Markers"))
            PropertyStoreAddDrawSym(ps, DrawCurve.MaxMarker, "07. Markers")
            ps.Add(New PropertyStoreItem(GetType(Boolean), "SaveExtents", DrawCurve.SaveExtents, "", "07. Markers"))
            ' Single-typed items hold single-precision numbers; the read-back assigns the boxed
            ' value to the property and converts it at that point.
            ps.Add(New PropertyStoreItem(GetType(Single), "ExtentWidth", DrawCurve.ExtentWidth, "", "07. Markers"))
            ps.Add(New PropertyStoreItem(GetType(Single), "ExtentHeight", DrawCurve.ExtentHeight, "", "07. Markers"))
            PropertyStoreAddDrawTxt(ps, DrawCurve.Caption1, "08. Caption")
            PropertyStoreAddDrawTxt(ps, DrawCurve.Caption2, "08. Caption")
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayCurveCaption", DrawCurve.DisplayCurveCaption, "", "09. Curve Caption"))
            PropertyStoreAddDrawTxt(ps, DrawCurve.CurveCaption, "09. Curve Caption")
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayText", DrawCurve.DisplayText, "", "10. Curve Texts"))
            PropertyStoreAddDrawTxt(ps, DrawCurve.Text1, "10. Curve Texts")
            PropertyStoreAddDrawTxt(ps, DrawCurve.Text2, "10. Curve Texts")
            PropertyStoreAddDrawTxt(ps, DrawCurve.Text3, "10. Curve Texts")
            PropertyStoreAddDrawTxt(ps, DrawCurve.Text4, "10. Curve Texts")
            PropertyStoreAddDrawTxt(ps, DrawCurve.Text5, "10. Curve Texts")
            PropertyStoreAddDrawTxt(ps, DrawCurve.Text6, "10. Curve Texts")
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayMinText", DrawCurve.DisplayMinText, "", "10. Curve Texts"))
            PropertyStoreAddDrawTxt(ps, DrawCurve.MinText, "10. Curve Texts")
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayMaxText", DrawCurve.DisplayMaxText, "", "10. Curve Texts"))
            PropertyStoreAddDrawTxt(ps, DrawCurve.MaxText, "10. Curve Texts")
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayExtremeTextOnly", DrawCurve.DisplayExtremeTextOnly, "", "10. Curve Texts"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayTextBoxes", DrawCurve.DisplayTextBoxes, "", "11. TextBox"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "TextBoxFixedWidth", DrawCurve.TextBoxFixedWidth, "", "11. TextBox"))
            ps.Add(New PropertyStoreItem(GetType(Single), "TextBoxWidth", DrawCurve.TextBoxWidth, "", "11. TextBox"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "TextBoxFixedHeight", DrawCurve.TextBoxFixedHeight, "", "11. TextBox"))
            ps.Add(New PropertyStoreItem(GetType(Single), "TextBoxHeight", DrawCurve.TextBoxHeight, "", "11. TextBox"))
            ps.Add(New PropertyStoreItem(GetType(Single), "TextBoxDistance", DrawCurve.TextBoxDistance, "", "11. TextBox"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "UsePrimaryAreaAxis", DrawCurve.UsePrimaryAreaAxis, "", "12. Axis"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayPrimaryAxis", DrawCurve.DisplayPrimaryAxis, "", "12. Axis"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "UsePrimaryAreaAxis2", DrawCurve.UsePrimaryAreaAxis2, "", "12. Axis"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayPrimaryAxis2", DrawCurve.DisplayPrimaryAxis2, "", "12. Axis"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "UseDependentAreaAxis", DrawCurve.UseDependentAreaAxis, "", "12. Axis"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayDependentAxis", DrawCurve.DisplayDependentAxis, "", "12. Axis"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "UseDependentAreaAxis2", DrawCurve.UseDependentAreaAxis2, "", "12. Axis"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayDependentAxis2", DrawCurve.DisplayDependentAxis2, "", "12. Axis"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Clip", DrawCurve.Clip, "", "12. Axis"))
            ' Form data gets its own category and its own Add/Get helper pair, like the data
            ' filter above.
            PropertyStoreAddFormData(ps, DrawCurve.FormData, "13. Form Data")
            ps.Add(New PropertyStoreItem(GetType(String), "Hyperlink", DrawCurve.Hyperlink, "", "14. Misc"))
            ps.Add(New PropertyStoreItem(GetType(String), "Tooltip", DrawCurve.Tooltip, "", "14. Misc"))
            ps.Add(New PropertyStoreItem(GetType(String), "CADLayer", DrawCurve.CADLayer, "", "14. Misc"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "SkipIfNoData", DrawCurve.SkipIfNoData, "", "14. Misc"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Visible", DrawCurve.Visible, "", "14. Misc"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Active", DrawCurve.Active, "", "14. Misc"))
            ' Clears the form's text box only after the whole store has been built. If building
            ' fails, the Catch runs first and the box keeps its text.
            RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            ' ex.ToString includes the exception type, message and stack trace, so the message box
            ' shows the full failure.
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies the values back into the curve object that was passed in and then persists it. ps
    ''' must contain every name read below, which holds when it was produced by
    ''' DrawCurvePropertyStore. Each Value is an Object that is converted at run time to the target
    ''' property's type, so a mismatched value raises InvalidCastException and goes to the Catch.
    ''' </summary>
    Private Sub GetDrawCurvePropertyStore(ps As RadPropertyStore, DrawCurve As DrawUtilities2.DrawCurve)
        Try
            ' Because CurveId is read back too, a Guid changed in the grid replaces the curve's id
            ' before Save.
            DrawCurve.CurveId = ps.Item("CurveId").Value
            DrawCurve.CurveName = ps.Item("CurveName").Value
            If DrawCurve.CurveName = "GS 0.063" Then
                Dim zz As Integer = 0
            End If
            DrawCurve.Sequence = ps.Item("Sequence").Value
            DrawCurve.CurveType = ps.Item("CurveType").Value
            ' Nested objects are updated through Get helpers that receive the store and the
            ' existing object, mirroring the Add calls used when the store was built.
            PropertyStoreGetDrawTxt(ps, DrawCurve.DesignTitle)
            DrawCurve.Table = ps.Item("Table").Value
            DrawCurve.Filter = ps.Item("Filter").Value
            ' Assigns the edited string to the existing Values object's Text property, matching
            ' how it was exposed.
            DrawCurve.Values.Text = ps.Item("Values").Value
            DrawCurve.PrimaryExpr = ps.Item("PrimaryExpr").Value
            DrawCurve.StepExpr = ps.Item("StepExpr").Value
            DrawCurve.DependentExpr1 = ps.Item("DependentExpr1").Value
            DrawCurve.DependentExpr2 = ps.Item("DependentExpr2").Value
            DrawCurve.DependentExpr3 = ps.Item("DependentExpr3").Value
            DrawCurve.DependentExpr4 = ps.Item("DependentExpr4").Value
            DrawCurve.ValueExpr = ps.Item("ValueExpr").Value
            DrawCurve.WKTExpr = ps.Item("WKTExpr").Value
            DrawCurve.TextExpr1 = ps.Item("TextExpr1").Value
            DrawCurve.TextExpr2 = ps.Item("TextExpr2").Value
            DrawCurve.TextExpr3 = ps.Item("TextExpr3").Value
            DrawCurve.TextExpr4 = ps.Item("TextExpr4").Value
            DrawCurve.TextExpr5 = ps.Item("TextExpr5").Value
            DrawCurve.TextExpr6 = ps.Item("TextExpr6").Value
            DrawCurve.ColorExpr = ps.Item("ColorExpr").Value
            DrawCurve.MarkerExpr = ps.Item("MarkerExpr").Value
            DrawCurve.ClassExpr = ps.Item("ClassExpr").Value
            DrawCurve.IgnoreSize = ps.Item("IgnoreSize").Value
            ' Pairs with PropertyStoreAddDrawDataFilter, which was called with the "04. Data
            ' Filter" category.
            PropertyStoreGetDataFilter(ps, DrawCurve.DataFilter)
            DrawCurve.StyleId = ps.Item("StyleId").Value
            DrawCurve.DisplayBubble = ps.Item("DisplayBubble").Value
            DrawCurve.BubbleScaleType = ps.Item("BubbleScaleType").Value
            DrawCurve.BubbleScale = ps.Item("BubbleScale").Value
            DrawCurve.BubbleStyleId = ps.Item("BubbleStyleId").Value
            DrawCurve.DisplayMarker = ps.Item("DisplayMarker").Value
            ' Lookups are by name, so the read order need not follow the build order. Here
            ' SaveExtents and the extent sizes are read before the three marker symbols, although
            ' they were added after them.
            DrawCurve.SaveExtents = ps.Item("SaveExtents").Value
            DrawCurve.ExtentWidth = ps.Item("ExtentWidth").Value
            DrawCurve.ExtentHeight = ps.Item("ExtentHeight").Value
            ' The three symbol helper calls receive only the store and the object, in the same
            ' Marker, MinMarker, MaxMarker sequence used when the store was built.
            PropertyStoreGetDrawSym(ps, DrawCurve.Marker)
            DrawCurve.DisplayMinMarker = ps.Item("DisplayMinMarker").Value
            PropertyStoreGetDrawSym(ps, DrawCurve.MinMarker)
            DrawCurve.DisplayMaxMarker = ps.Item("DisplayMaxMarker").Value
            PropertyStoreGetDrawSym(ps, DrawCurve.MaxMarker)
            ' Caption1 and Caption2 go through the same text helper, in the same order in which
            ' they were added under "08. Caption".
            PropertyStoreGetDrawTxt(ps, DrawCurve.Caption1)
            PropertyStoreGetDrawTxt(ps, DrawCurve.Caption2)
            DrawCurve.DisplayCurveCaption = ps.Item("DisplayCurveCaption").Value
            PropertyStoreGetDrawTxt(ps, DrawCurve.CurveCaption)
            DrawCurve.DisplayText = ps.Item("DisplayText").Value
            PropertyStoreGetDrawTxt(ps, DrawCurve.Text1)
            PropertyStoreGetDrawTxt(ps, DrawCurve.Text2)
            PropertyStoreGetDrawTxt(ps, DrawCurve.Text3)
            PropertyStoreGetDrawTxt(ps, DrawCurve.Text4)
            PropertyStoreGetDrawTxt(ps, DrawCurve.Text5)
            PropertyStoreGetDrawTxt(ps, DrawCurve.Text6)
            DrawCurve.DisplayMinText = ps.Item("DisplayMinText").Value
            PropertyStoreGetDrawTxt(ps, DrawCurve.MinText)
            DrawCurve.DisplayMaxText = ps.Item("DisplayMaxText").Value
            PropertyStoreGetDrawTxt(ps, DrawCurve.MaxText)
            DrawCurve.DisplayExtremeTextOnly = ps.Item("DisplayExtremeTextOnly").Value
            DrawCurve.DisplayTextBoxes = ps.Item("DisplayTextBoxes").Value
            DrawCurve.TextBoxFixedWidth = ps.Item("TextBoxFixedWidth").Value
            DrawCurve.TextBoxWidth = ps.Item("TextBoxWidth").Value
            DrawCurve.TextBoxFixedHeight = ps.Item("TextBoxFixedHeight").Value
            DrawCurve.TextBoxHeight = ps.Item("TextBoxHeight").Value
            DrawCurve.TextBoxDistance = ps.Item("TextBoxDistance").Value
            DrawCurve.UsePrimaryAreaAxis = ps.Item("UsePrimaryAreaAxis").Value
            DrawCurve.DisplayPrimaryAxis = ps.Item("DisplayPrimaryAxis").Value
            DrawCurve.UsePrimaryAreaAxis2 = ps.Item("UsePrimaryAreaAxis2").Value
            DrawCurve.DisplayPrimaryAxis2 = ps.Item("DisplayPrimaryAxis2").Value
            DrawCurve.UseDependentAreaAxis = ps.Item("UseDependentAreaAxis").Value
            DrawCurve.DisplayDependentAxis = ps.Item("DisplayDependentAxis").Value
            DrawCurve.UseDependentAreaAxis2 = ps.Item("UseDependentAreaAxis2").Value
            DrawCurve.DisplayDependentAxis2 = ps.Item("DisplayDependentAxis2").Value
            DrawCurve.Clip = ps.Item("Clip").Value
            ' Form data is read back through its own helper, mirroring PropertyStoreAddFormData.
            PropertyStoreGetFormData(ps, DrawCurve.FormData)
            DrawCurve.Hyperlink = ps.Item("Hyperlink").Value
            DrawCurve.Tooltip = ps.Item("Tooltip").Value
            DrawCurve.CADLayer = ps.Item("CADLayer").Value
            DrawCurve.SkipIfNoData = ps.Item("SkipIfNoData").Value
            DrawCurve.Visible = ps.Item("Visible").Value
            DrawCurve.Active = ps.Item("Active").Value
            ' Save runs only after every assignment has succeeded. If a lookup or conversion fails
            ' earlier, the curve keeps the values assigned so far in memory but is not saved.
            DrawCurve.Save()
        Catch ex As Exception
            ' Errors are shown and swallowed, so the caller gets no signal that the write-back
            ' failed or was only partly applied.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
