' Moves the settings of DrawCircle and DrawGLog objects into and out of Telerik RadPropertyStore
' collections so they can be edited in a property grid on FormDraw. For each type, one function
' builds a store by adding one PropertyStoreItem per setting, grouped under numbered category
' names. Nested text, symbol, grid, data-filter and form-data objects go to shared
' PropertyStoreAdd helpers. A matching Sub reads the edited values back by item name, hands the
' same nested objects to PropertyStoreGet helpers, and finally calls Save on the object. The two
' halves are linked only by the item name strings, so the builder must run before the reader on
' the same store, and each name must be spelled the same on both sides.
Imports SystemUtilities2
Imports DrawUtilities2
Imports MapUtilities2
Imports SQLUtilities
Imports JupiterUtilities3
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports Telerik.WinControls.Data

Partial Public Class FormDraw
  Inherits Telerik.WinControls.UI.RadForm

  ''' <summary>
  ''' Builds a fresh store from the circle's current values. Each item gets the property's declared
  ''' type, its name as the lookup key, its current value, an empty description and a category. The
  ''' two-digit prefix makes alphabetical sorting of category names follow the intended order: "09.
  ''' Circle Texts" sorts before "10. Scales", whereas "9." would sort after "10." because "1"
  ''' precedes "9". Returns Nothing if any step throws, so the caller must check the result before
  ''' binding it.
  ''' </summary>
  Private Function DrawCirclePropertyStore(DrawCircle As DrawCircle) As RadPropertyStore

    '##########################################################################################
    'Define property store
    '##########################################################################################

    Try

      ' A new store is made on every call, so values typed into an earlier store are not carried
      ' over; they reach the circle only through GetDrawCirclePropertyStore.
      Dim PropertyStore As New RadPropertyStore

      ' The Guid identity is exposed like any other item, and the reader copies it back by name,
      ' so an edit made here in the grid ends up on the circle.
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Guid), "CircleId", DrawCircle.CircleId, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(String), "CircleName", DrawCircle.CircleName, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), "Sequence", DrawCircle.Sequence, "", "01. General"))
      ' Typed as the CircleType enum rather than Int32, so the grid can offer the enum's named
      ' values; the reader assigns the Value straight back to the enum property.
      PropertyStore.Add(New PropertyStoreItem(GetType(DrawUtilities2.Draw.CircleType), "CircleType", DrawCircle.CircleType, "", "01. General"))

      ' Nested text settings are added by a shared helper under their own category; the reader
      ' must pass the same DesignTitle object to PropertyStoreGetDrawTxt to read them back.
      PropertyStoreAddDrawTxt(PropertyStore, DrawCircle.DesignTitle, "02. DesignTitle")

      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "Table", DrawCircle.Table, "", "04. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "Filter", DrawCircle.Filter, "", "04. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "PrimaryExpr1", DrawCircle.PrimaryExpr1, "", "04. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "PrimaryExpr2", DrawCircle.PrimaryExpr2, "", "04. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "DependentExpr1", DrawCircle.DependentExpr1, "", "04. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "DependentExpr2", DrawCircle.DependentExpr2, "", "04. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "TextExpr", DrawCircle.TextExpr, "", "04. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "ColorExpr", DrawCircle.ColorExpr, "", "04. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "MarkerExpr", DrawCircle.MarkerExpr, "", "04. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "IgnoreSize", DrawCircle.IgnoreSize, "", "04. Data"))

      PropertyStoreAddDrawDataFilter(PropertyStore, DrawCircle.DataFilter, "05. Data Filter")

      PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), "StyleId", DrawCircle.StyleId, "", "06. Style"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "DisplayMarker", DrawCircle.DisplayMarker, "", "07. Markers"))
      ' The marker symbol shares the "07. Markers" category with DisplayMarker, so the switch and
      ' the symbol settings are grouped together.
      PropertyStoreAddDrawSym(PropertyStore, DrawCircle.Marker, "07. Markers")

      PropertyStoreAddDrawTxt(PropertyStore, DrawCircle.Caption, "08. Caption")

      PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "DisplayText", DrawCircle.DisplayText, "", "09. Circle Texts"))
      PropertyStoreAddDrawTxt(PropertyStore, DrawCircle.Text, "09. Circle Texts")

      PropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "RadiusIncrement", DrawCircle.RadiusIncrement, "", "10. Scales"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "PrimaryScale", DrawCircle.PrimaryScale, "", "10. Scales"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "PrimaryMin", DrawCircle.PrimaryMin, "", "10. Scales"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "PrimaryMax", DrawCircle.PrimaryMax, "", "10. Scales"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "LogarithmicScale", DrawCircle.LogarithmicScale, "", "10. Scales"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "PolarCoordinates", DrawCircle.PolarCoordinates, "", "10. Scales"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "DependentScale", DrawCircle.DependentScale, "", "10. Scales"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "DependentMin", DrawCircle.DependentMin, "", "10. Scales"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "DependentMax", DrawCircle.DependentMax, "", "10. Scales"))

      ' Each grid is added in two steps, its own settings and then its Annotation text, each under
      ' its own category, so the horizontal and vertical grids appear as four groups.
      PropertyStoreAddDrawGrid(PropertyStore, DrawCircle.HorzGrid, "11. Horz. Grid")
      PropertyStoreAddDrawTxt(PropertyStore, DrawCircle.HorzGrid.Annotation, "12. Horz. Grid - Annotation")
      PropertyStoreAddDrawGrid(PropertyStore, DrawCircle.VertGrid, "13. Vert. Grid")
      PropertyStoreAddDrawTxt(PropertyStore, DrawCircle.VertGrid.Annotation, "14. Vert. Grid - Annotation")

      PropertyStoreAddFormData(PropertyStore, DrawCircle.FormData, "15. Form Data")

      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "Hyperlink", DrawCircle.Hyperlink, "", "20. Misc"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "Tooltip", DrawCircle.Tooltip, "", "20. Misc"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "CADLayer", DrawCircle.CADLayer, "", "20. Misc"))

      PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "AutoArrange", DrawCircle.AutoArrange, "", "20. Misc"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "AutoArrangeDistance", DrawCircle.AutoArrangeDistance, "", "20. Misc"))

      PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "SkipIfNoData", DrawCircle.SkipIfNoData, "", "20. Misc"))

      PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "Visible", DrawCircle.Visible, "", "20. Misc"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "Active", DrawCircle.Active, "", "20. Misc"))

      ' Clears RadTextBox each time a store is built, as a side effect on the form that is
      ' separate from the returned store.
      RadTextBox.Text = ""

      Return PropertyStore

    Catch ex As Exception
      ' The full exception text is shown to the user, and the function then returns Nothing
      ' instead of a partly filled store.
      MsgBox(ex.ToString)
      Return Nothing
    End Try

  End Function
  ''' <summary>
  ''' Copies each value back from the edited store onto the circle by item name, then persists it.
  ''' The values come back as Object and are converted implicitly on assignment, so a value that
  ''' cannot convert to the property's type throws and jumps to the handler. Because Save is the
  ''' last step, a failure partway through leaves earlier properties already changed on the
  ''' in-memory circle but not saved.
  ''' </summary>
  Private Sub GetDrawCirclePropertyStore(ps As RadPropertyStore, DrawCircle As DrawCircle)

    Try

      '##########################################################################################
      'Define properties
      '##########################################################################################

      DrawCircle.CircleId = ps.Item("CircleId").Value
      DrawCircle.CircleName = ps.Item("CircleName").Value
      DrawCircle.Sequence = ps.Item("Sequence").Value
      ' Lookup is by name, not position, so the reads need not follow the order in which
      ' DrawCirclePropertyStore added the items; a name absent from the store makes its line fail
      ' and Save is skipped.
      DrawCircle.CircleType = ps.Item("CircleType").Value

      ' The helper receives the circle's existing DesignTitle object, the same one the builder
      ' passed to PropertyStoreAddDrawTxt.
      PropertyStoreGetDrawTxt(ps, DrawCircle.DesignTitle)

      DrawCircle.Table = ps.Item("Table").Value
      DrawCircle.Filter = ps.Item("Filter").Value
      DrawCircle.PrimaryExpr1 = ps.Item("PrimaryExpr1").Value
      DrawCircle.PrimaryExpr2 = ps.Item("PrimaryExpr2").Value
      DrawCircle.DependentExpr1 = ps.Item("DependentExpr1").Value
      DrawCircle.DependentExpr2 = ps.Item("DependentExpr2").Value
      DrawCircle.TextExpr = ps.Item("TextExpr").Value
      DrawCircle.ColorExpr = ps.Item("ColorExpr").Value
      DrawCircle.MarkerExpr = ps.Item("MarkerExpr").Value
      DrawCircle.IgnoreSize = ps.Item("IgnoreSize").Value
      PropertyStoreGetDataFilter(ps, DrawCircle.DataFilter)

      DrawCircle.StyleId = ps.Item("StyleId").Value

      DrawCircle.DisplayMarker = ps.Item("DisplayMarker").Value
      PropertyStoreGetDrawSym(ps, DrawCircle.Marker)

      PropertyStoreGetDrawTxt(ps, DrawCircle.Caption)

      DrawCircle.DisplayText = ps.Item("DisplayText").Value
      PropertyStoreGetDrawTxt(ps, DrawCircle.Text)

      DrawCircle.RadiusIncrement = ps.Item("RadiusIncrement").Value
      DrawCircle.PrimaryScale = ps.Item("PrimaryScale").Value
      DrawCircle.PrimaryMin = ps.Item("PrimaryMin").Value
      DrawCircle.PrimaryMax = ps.Item("PrimaryMax").Value
      DrawCircle.LogarithmicScale = ps.Item("LogarithmicScale").Value
      DrawCircle.PolarCoordinates = ps.Item("PolarCoordinates").Value
      DrawCircle.DependentScale = ps.Item("DependentScale").Value
      DrawCircle.DependentMin = ps.Item("DependentMin").Value
      DrawCircle.DependentMax = ps.Item("DependentMax").Value

      ' Horizontal and vertical grids are read in that order by the helper that pairs with
      ' PropertyStoreAddDrawGrid.
      PropertyStoreGetDrawGrid(ps, DrawCircle.HorzGrid)
      PropertyStoreGetDrawGrid(ps, DrawCircle.VertGrid)

      PropertyStoreGetFormData(ps, DrawCircle.FormData)

      DrawCircle.Hyperlink = ps.Item("Hyperlink").Value
      DrawCircle.Tooltip = ps.Item("Tooltip").Value
      DrawCircle.CADLayer = ps.Item("CADLayer").Value

      DrawCircle.AutoArrange = ps.Item("AutoArrange").Value
      DrawCircle.AutoArrangeDistance = ps.Item("AutoArrangeDistance").Value

      DrawCircle.SkipIfNoData = ps.Item("SkipIfNoData").Value

      DrawCircle.Visible = ps.Item("Visible").Value
      DrawCircle.Active = ps.Item("Active").Value

      ' Persists the circle only after every assignment above has succeeded; any earlier exception
      ' skips this call.
      DrawCircle.Save()

    Catch ex As Exception
      ' Errors are reported but not rethrown, so the caller cannot tell a failed save from a
      ' successful one.
      MsgBox(ex.ToString)
    End Try

  End Sub
  ''' <summary>
  ''' Builds the property store for a DrawGLog in the same way as for a circle, with its own item
  ''' names and categories. CurveType is offered as a plain Int32 here, so the grid shows a number
  ''' rather than named choices. Returns Nothing on any exception.
  ''' </summary>
  Private Function DrawGLogPropertyStore(DrawGLog As DrawGLog) As RadPropertyStore

    '##########################################################################################
    'Define property store
    '##########################################################################################

    Try

      Dim PropertyStore As New RadPropertyStore

      PropertyStore.Add(New PropertyStoreItem(GetType(System.Guid), "GLogId", DrawGLog.GLogId, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "GLogName", DrawGLog.GLogName, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), "Sequence", DrawGLog.Sequence, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), "CurveType", DrawGLog.CurveType, "", "01. General"))

      PropertyStoreAddDrawTxt(PropertyStore, DrawGLog.DesignTitle, "02. DesignTitle")

      ' All data expressions sit in "03. Data", including ValueTable and the value expressions
      ' that follow, so one category holds both the log table settings and the value table
      ' settings.
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "LogTable", DrawGLog.LogTable, "", "03. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "LogExpr", DrawGLog.LogExpr, "", "03. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "CaptionExpr", DrawGLog.CaptionExpr, "", "03. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "CurveTypeExpr", DrawGLog.CurveTypeExpr, "", "03. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "ColumnExpr", DrawGLog.ColumnExpr, "", "03. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "StartValueExpr", DrawGLog.StartValueExpr, "", "03. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "EndValueExpr", DrawGLog.EndValueExpr, "", "03. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "LogarithmicScaleExpr", DrawGLog.LogarithmicScaleExpr, "", "03. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "LimitExpr", DrawGLog.LimitExpr, "", "03. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "LimitTypeExpr", DrawGLog.LimitTypeExpr, "", "03. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "LineColorExpr", DrawGLog.LineColorExpr, "", "03. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "FillColorExpr", DrawGLog.FillColorExpr, "", "03. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "LimitColorExpr", DrawGLog.LimitColorExpr, "", "03. Data"))

      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "ValueTable", DrawGLog.ValueTable, "", "03. Data"))

      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "PrimaryExpr", DrawGLog.PrimaryExpr, "", "03. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "ValueExpr", DrawGLog.ValueExpr, "", "03. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "AverageExpr", DrawGLog.AverageExpr, "", "03. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "StDevExpr", DrawGLog.StDevExpr, "", "03. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "TextExpr", DrawGLog.TextExpr, "", "03. Data"))

      PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), "StyleId", DrawGLog.StyleId, "", "05. Style"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), "LimitStyleId", DrawGLog.LimitStyleId, "", "05. Style"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), "AverageStyleId", DrawGLog.AverageStyleId, "", "05. Style"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), "StDevStyleId", DrawGLog.StDevStyleId, "", "05. Style"))

      PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), "FrameStyleId", DrawGLog.FrameStyleId, "", "06. Frame"))

      PropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "FrameWidth", DrawGLog.FrameWidth, "", "06. Frame"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "FrameDistance", DrawGLog.FrameDistance, "", "06. Frame"))

      PropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), "AxisIntervals", DrawGLog.AxisIntervals, "", "07. Axis"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "AxisTop", DrawGLog.AxisTop, "", "07. Axis"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "AxisBottom", DrawGLog.AxisBottom, "", "07. Axis"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "AxisDistanceFrame", DrawGLog.AxisDistanceFrame, "", "07. Axis"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "AxisDistance", DrawGLog.AxisDistance, "", "07. Axis"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "AxisAdjustFirstAndLast", DrawGLog.AxisAdjustFirstAndLast, "", "07. Axis"))

      ' Clip is grouped under "07. Axis"; the category string only affects grouping in the grid
      ' and plays no part when the reader looks the item up.
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "Clip", DrawGLog.Clip, "", "07. Axis"))

      ' Caption1 and Caption2 are added by the same helper into the same category, and the reader
      ' calls PropertyStoreGetDrawTxt for each of them in the same order.
      PropertyStoreAddDrawTxt(PropertyStore, DrawGLog.Caption1, "08. Caption")
      PropertyStoreAddDrawTxt(PropertyStore, DrawGLog.Caption2, "08. Caption")

      PropertyStoreAddDrawGrid(PropertyStore, DrawGLog.Grid, "09. Grid")
      PropertyStoreAddDrawTxt(PropertyStore, DrawGLog.Grid.Annotation, "10. Grid - Annotation")

      PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "DisplayText", DrawGLog.DisplayText, "", "11. Texts"))
      PropertyStoreAddDrawTxt(PropertyStore, DrawGLog.Text, "11. Texts")

      PropertyStoreAddDrawDataFilter(PropertyStore, DrawGLog.DataFilter, "13. Data Filter")

      PropertyStore.Add(New PropertyStoreItem(GetType(System.String), "CADLayer", DrawGLog.CADLayer, "", "15. Misc"))

      PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "Visible", DrawGLog.Visible, "", "15. Misc"))
      PropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "Active", DrawGLog.Active, "", "15. Misc"))

      ' Clears RadTextBox as the circle builder does, whenever a GLog store is built.
      RadTextBox.Text = ""

      Return PropertyStore

    Catch ex As Exception
      ' Handled as in the circle builder: the message box shows the exception and the caller
      ' receives Nothing.
      MsgBox(ex.ToString)
      Return Nothing
    End Try

  End Function
  ''' <summary>
  ''' Reads the edited GLog values back by name and then saves. The read order differs from the add
  ''' order; DesignTitle and the captions, for example, are read before the data expressions. This
  ''' is harmless because each value is found by its name. Implicit conversion on assignment means a
  ''' value of the wrong type throws, which leaves earlier fields changed in memory and skips Save.
  ''' </summary>
  Private Sub GetDrawGLogPropertyStore(ps As RadPropertyStore, DrawGLog As DrawGLog)

    Try

      '##########################################################################################
      'Define properties
      '##########################################################################################

      DrawGLog.GLogId = ps.Item("GLogId").Value
      DrawGLog.GLogName = ps.Item("GLogName").Value
      DrawGLog.Sequence = ps.Item("Sequence").Value
      PropertyStoreGetDrawTxt(ps, DrawGLog.DesignTitle)

      ' CurveType was added as Int32, so the Object value is converted back to whatever type the
      ' CurveType property declares.
      DrawGLog.CurveType = ps.Item("CurveType").Value

      PropertyStoreGetDrawTxt(ps, DrawGLog.Caption1)
      PropertyStoreGetDrawTxt(ps, DrawGLog.Caption2)

      DrawGLog.LogTable = ps.Item("LogTable").Value
      DrawGLog.LogExpr = ps.Item("LogExpr").Value
      DrawGLog.CaptionExpr = ps.Item("CaptionExpr").Value
      DrawGLog.CurveTypeExpr = ps.Item("CurveTypeExpr").Value
      DrawGLog.ColumnExpr = ps.Item("ColumnExpr").Value
      DrawGLog.StartValueExpr = ps.Item("StartValueExpr").Value
      DrawGLog.EndValueExpr = ps.Item("EndValueExpr").Value
      DrawGLog.LogarithmicScaleExpr = ps.Item("LogarithmicScaleExpr").Value
      DrawGLog.LimitExpr = ps.Item("LimitExpr").Value
      DrawGLog.LimitTypeExpr = ps.Item("LimitTypeExpr").Value
      DrawGLog.LineColorExpr = ps.Item("LineColorExpr").Value
      DrawGLog.FillColorExpr = ps.Item("FillColorExpr").Value
      DrawGLog.LimitColorExpr = ps.Item("LimitColorExpr").Value

      DrawGLog.ValueTable = ps.Item("ValueTable").Value

      DrawGLog.PrimaryExpr = ps.Item("PrimaryExpr").Value
      DrawGLog.ValueExpr = ps.Item("ValueExpr").Value
      DrawGLog.AverageExpr = ps.Item("AverageExpr").Value
      DrawGLog.StDevExpr = ps.Item("StDevExpr").Value
      DrawGLog.TextExpr = ps.Item("TextExpr").Value

      DrawGLog.StyleId = ps.Item("StyleId").Value
      DrawGLog.LimitStyleId = ps.Item("LimitStyleId").Value
      DrawGLog.AverageStyleId = ps.Item("AverageStyleId").Value
      DrawGLog.StDevStyleId = ps.Item("StDevStyleId").Value

      DrawGLog.FrameStyleId = ps.Item("FrameStyleId").Value

      DrawGLog.FrameWidth = ps.Item("FrameWidth").Value
      DrawGLog.FrameDistance = ps.Item("FrameDistance").Value

      DrawGLog.AxisIntervals = ps.Item("AxisIntervals").Value
      DrawGLog.AxisTop = ps.Item("AxisTop").Value
      DrawGLog.AxisBottom = ps.Item("AxisBottom").Value
      DrawGLog.AxisDistanceFrame = ps.Item("AxisDistanceFrame").Value
      DrawGLog.AxisDistance = ps.Item("AxisDistance").Value
      DrawGLog.AxisAdjustFirstAndLast = ps.Item("AxisAdjustFirstAndLast").Value

      DrawGLog.Clip = ps.Item("Clip").Value

      ' The grid helper is called once for Grid, the object whose Annotation the builder added as
      ' a separate category.
      PropertyStoreGetDrawGrid(ps, DrawGLog.Grid)

      DrawGLog.DisplayText = ps.Item("DisplayText").Value
      PropertyStoreGetDrawTxt(ps, DrawGLog.Text)

      PropertyStoreGetDataFilter(ps, DrawGLog.DataFilter)

      DrawGLog.CADLayer = ps.Item("CADLayer").Value

      DrawGLog.Visible = ps.Item("Visible").Value
      DrawGLog.Active = ps.Item("Active").Value

      ' Save runs only when all the reads above have succeeded.
      DrawGLog.Save()

    Catch ex As Exception
      ' Exceptions from the reads or from Save end up here, and nothing is returned to tell the
      ' caller whether the edit was stored.
      MsgBox(ex.ToString)
    End Try

  End Sub

  '#####################################################################################################
  'Draw Properties
  '#####################################################################################################

#Region "Draw and Properties"

#End Region

End Class
