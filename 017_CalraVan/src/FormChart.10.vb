' Turns chart limits, shapes, tables and page sizes into Telerik RadPropertyStore collections for
' editing, and copies edited stores back onto the same kinds of objects. Each builder adds one
' PropertyStoreItem per property, giving its declared type, name, current value, an empty
' description and a category label. Each reader looks up those same names, converts every value
' with CType, assigns it to the object and then calls Save. The item names are the only link
' between a builder and its reader. A failure in any method is shown in a message box, and a
' builder that fails returns Nothing.
Imports ChartUtilities2
Imports Telerik.WinControls.UI

Partial Public Class FormChart
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Builds the editable store for one ChartLimit, one item per property, in three categories. On
    ''' success it also empties RadTextBox. On any exception, such as a null ChartLimit or a
    ''' property getter that throws, it shows the full exception text and returns Nothing, so
    ''' callers must check for Nothing before binding the result.
    ''' </summary>
    Private Function ChartLimitPropertyStore(ByVal ChartLimit As ChartLimit) As RadPropertyStore
        Try
            Dim LimitPropertyStore As New RadPropertyStore
            ' Category labels carry number prefixes, so a plain text sort keeps them in order:
            ' "01. General" sorts before "10. Lower Limit", which sorts before "20. Upper Limit".
            ' The same prefix scheme is used by every builder here.
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Guid), "LimitId", ChartLimit.LimitId, "", "01. General"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.String), "Limit", ChartLimit.Limit, "", "01. General"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), "Sequence", ChartLimit.Sequence, "", "01. General"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Guid), "TableId", ChartLimit.TableId, "", "01. General"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.String), "ColumnsList", ChartLimit.ColumnsList, "", "01. General"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "Active", ChartLimit.Active, "", "01. General"))

            ' The lower-limit group and the upper-limit group below have the same eleven
            ' properties in the same order. A property added to one side usually needs its partner
            ' added to the other side, and to GetChartLimitPropertyStore.
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "DisplayLowerLimit", ChartLimit.DisplayLowerLimit, "", "10. Lower Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Double), "LowerLimit", ChartLimit.LowerLimit, "", "10. Lower Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.String), "LowerLimitColumn", ChartLimit.LowerLimitColumn, "", "10. Lower Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.String), "LowerLimitMarker", ChartLimit.LowerLimitMarker, "", "10. Lower Limit"))
            ' Colors, fonts and sizes are stored with their real types rather than as text, so the
            ' value read back can be cast straight to the ChartLimit property type.
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "LowerLimitPointColor", ChartLimit.LowerLimitPointColor, "", "10. Lower Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "LowerLimitPointSize", ChartLimit.LowerLimitPointSize, "", "10. Lower Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "LowerLimitLineColor", ChartLimit.LowerLimitLineColor, "", "10. Lower Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "LowerLimitLineWidth", ChartLimit.LowerLimitLineWidth, "", "10. Lower Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.String), "LowerLimitLabelMask", ChartLimit.LowerLimitLabelMask, "", "10. Lower Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Drawing.Font), "LowerLimitLabelFont", ChartLimit.LowerLimitLabelFont, "", "10. Lower Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "LowerLimitLabelForeColor", ChartLimit.LowerLimitLabelForeColor, "", "10. Lower Limit"))

            ' Mirrors the lower-limit group item for item. Only the name prefix and the "20. Upper
            ' Limit" category differ.
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "DisplayUpperLimit", ChartLimit.DisplayUpperLimit, "", "20. Upper Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Double), "UpperLimit", ChartLimit.UpperLimit, "", "20. Upper Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.String), "UpperLimitColumn", ChartLimit.UpperLimitColumn, "", "20. Upper Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.String), "UpperLimitMarker", ChartLimit.UpperLimitMarker, "", "20. Upper Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "UpperLimitPointColor", ChartLimit.UpperLimitPointColor, "", "20. Upper Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "UpperLimitPointSize", ChartLimit.UpperLimitPointSize, "", "20. Upper Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "UpperLimitLineColor", ChartLimit.UpperLimitLineColor, "", "20. Upper Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "UpperLimitLineWidth", ChartLimit.UpperLimitLineWidth, "", "20. Upper Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.String), "UpperLimitLabelMask", ChartLimit.UpperLimitLabelMask, "", "20. Upper Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Drawing.Font), "UpperLimitLabelFont", ChartLimit.UpperLimitLabelFont, "", "20. Upper Limit"))
            LimitPropertyStore.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "UpperLimitLabelForeColor", ChartLimit.UpperLimitLabelForeColor, "", "20. Upper Limit"))

            ' Runs only after every item was added. If an Add throws, control jumps to the catch
            ' and the text box keeps its old contents.
            RadTextBox.Text = ""
            Return LimitPropertyStore
        Catch ex As Exception
            ' Shows the whole exception, including the stack trace, instead of rethrowing it. The
            ' caller therefore sees only the Nothing result.
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Copies every value from an edited limit store back onto the given ChartLimit and persists
    ''' it. Values are fetched by item name, so the order of assignments here need not match the
    ''' builder; LowerLimitLineColor, for instance, is read before LowerLimitMarker. The store
    ''' should come from ChartLimitPropertyStore, or use exactly the same names and types.
    ''' </summary>
    Private Function GetChartLimitPropertyStore(ByVal ps As RadPropertyStore, ByVal ChartLimit As ChartLimit) As Object
        Try
            ' CType converts each boxed value to the property type. If a value cannot be
            ' converted, an exception is raised at that line and execution goes to the catch.
            ChartLimit.LimitId = CType(ps("LimitId").Value, Guid)
            ChartLimit.Limit = CType(ps("Limit").Value, String)
            ChartLimit.Sequence = CType(ps("Sequence").Value, Integer)
            ChartLimit.Active = CType(ps("Active").Value, Boolean)
            ChartLimit.TableId = CType(ps("TableId").Value, Guid)
            ChartLimit.ColumnsList = CType(ps("ColumnsList").Value, String)
            ChartLimit.DisplayLowerLimit = CType(ps("DisplayLowerLimit").Value, Boolean)
            ' Under Visual Basic conversion rules, a stored Double such as 12.5 comes back
            ' unchanged. A convertible string such as "12.5" would also convert to 12.5 rather
            ' than fail.
            ChartLimit.LowerLimit = CType(ps("LowerLimit").Value, Double)
            ChartLimit.LowerLimitColumn = CType(ps("LowerLimitColumn").Value, String)
            ChartLimit.LowerLimitLineColor = CType(ps("LowerLimitLineColor").Value, System.Drawing.Color)
            ChartLimit.LowerLimitMarker = CType(ps("LowerLimitMarker").Value, String)
            ChartLimit.LowerLimitPointColor = CType(ps("LowerLimitPointColor").Value, System.Drawing.Color)
            ChartLimit.LowerLimitPointSize = CType(ps("LowerLimitPointSize").Value, Single)
            ChartLimit.LowerLimitLineWidth = CType(ps("LowerLimitLineWidth").Value, Single)
            ChartLimit.LowerLimitLabelMask = CType(ps("LowerLimitLabelMask").Value, String)
            ChartLimit.LowerLimitLabelFont = CType(ps("LowerLimitLabelFont").Value, System.Drawing.Font)
            ChartLimit.LowerLimitLabelForeColor = CType(ps("LowerLimitLabelForeColor").Value, System.Drawing.Color)

            ChartLimit.DisplayUpperLimit = CType(ps("DisplayUpperLimit").Value, Boolean)
            ChartLimit.UpperLimit = CType(ps("UpperLimit").Value, Double)
            ChartLimit.UpperLimitColumn = CType(ps("UpperLimitColumn").Value, String)
            ChartLimit.UpperLimitMarker = CType(ps("UpperLimitMarker").Value, String)
            ChartLimit.UpperLimitPointColor = CType(ps("UpperLimitPointColor").Value, System.Drawing.Color)
            ChartLimit.UpperLimitPointSize = CType(ps("UpperLimitPointSize").Value, Single)
            ChartLimit.UpperLimitLineColor = CType(ps("UpperLimitLineColor").Value, System.Drawing.Color)
            ChartLimit.UpperLimitLineWidth = CType(ps("UpperLimitLineWidth").Value, Single)
            ChartLimit.UpperLimitLabelMask = CType(ps("UpperLimitLabelMask").Value, String)
            ChartLimit.UpperLimitLabelFont = CType(ps("UpperLimitLabelFont").Value, System.Drawing.Font)
            ChartLimit.UpperLimitLabelForeColor = CType(ps("UpperLimitLabelForeColor").Value, System.Drawing.Color)

            ' Save runs only after all assignments have succeeded. If one lookup or cast throws
            ' first, nothing is saved, but the properties assigned before it have already changed
            ' on the ChartLimit in memory.
            ChartLimit.Save()

        Catch ex As Exception
            ' The error is reported, and the partly updated ChartLimit is neither saved nor rolled
            ' back.
            MsgBox(ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Builds the editable store for one ChartShape in four categories: general, geometry, style
    ''' and text. Empty RadTextBox and Nothing on failure work as in the limit builder.
    ''' </summary>
    Private Function ChartShapePropertyStore(ByVal ChartShape As ChartShape) As RadPropertyStore
        Try
            Dim ShapePropertyStore As New RadPropertyStore
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Guid), "ShapeId", ChartShape.ShapeId, "", "01. General"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), "Sequence", ChartShape.Sequence, "", "01. General"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.String), "ShapeName", ChartShape.ShapeName, "", "01. General"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "Active", ChartShape.Active, "", "01. General"))

            ' Anchor uses the Windows Forms AnchorStyles flags type, while ShapeType, TextAnchor
            ' and TextPosition use enums from ChartUtilities2.Chart. Declaring the real enum types
            ' lets the reader cast each value straight back to that enum.
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Windows.Forms.AnchorStyles), "Anchor", ChartShape.Anchor, "", "02. Shape"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(ChartUtilities2.Chart.ShapeType), "ShapeType", ChartShape.ShapeType, "", "02. Shape"))
            ' The two corner points (x1, y1) and (x2, y2) are kept as separate Single items, so
            ' each coordinate can be edited on its own.
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "x1", ChartShape.x1, "", "02. Shape"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "y1", ChartShape.y1, "", "02. Shape"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "x2", ChartShape.x2, "", "02. Shape"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "y2", ChartShape.y2, "", "02. Shape"))

            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "LineColor", ChartShape.LineColor, "", "03. Style"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "LineWidth", ChartShape.LineWidth, "", "03. Style"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "FillColor", ChartShape.FillColor, "", "03. Style"))
            ' EnableOutline and the two outline values that follow are independent items. The
            ' store does not hide or clear OutlineColor and OutlineWidth when the outline is
            ' switched off.
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "EnableOutline", ChartShape.EnableOutline, "", "03. Style"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "OutlineColor", ChartShape.OutlineColor, "", "03. Style"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "OutlineWidth", ChartShape.OutlineWidth, "", "03. Style"))

            ' TableId and TextColumn sit in the text category next to the literal Text, so a
            ' shape's text settings and its table reference are edited together.
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Guid), "TableId", ChartShape.TableId, "", "05. Text"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.String), "TextColumn", ChartShape.TextColumn, "", "05. Text"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.String), "Text", ChartShape.Text, "", "05. Text"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Drawing.Font), "TextFont", ChartShape.TextFont, "", "05. Text"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "TextForeColor", ChartShape.TextForeColor, "", "05. Text"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(ChartUtilities2.Chart.Anchor), "TextAnchor", ChartShape.TextAnchor, "", "05. Text"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(ChartUtilities2.Chart.Position), "TextPosition", ChartShape.TextPosition, "", "05. Text"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "TextAngle", ChartShape.TextAngle, "", "05. Text"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.String), "TextMask", ChartShape.TextMask, "", "05. Text"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "TextX", ChartShape.TextX, "", "05. Text"))
            ShapePropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "TextY", ChartShape.TextY, "", "05. Text"))

            RadTextBox.Text = ""
            Return ShapePropertyStore
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes an edited shape store back onto the ChartShape and saves it. Values are looked up by
    ''' the names used in ChartShapePropertyStore.
    ''' </summary>
    Private Sub GetChartShapePropertyStore(ByVal ps As RadPropertyStore, ByVal ChartShape As ChartShape)
        Dim Test As String = ""
        Try
            ChartShape.ShapeId = CType(ps("ShapeId").Value, Guid)
            ChartShape.Sequence = CType(ps("Sequence").Value, Integer)
            ChartShape.ShapeName = CType(ps("ShapeName").Value, String)

            ' Casts the boxed values back to their enum types. A value the cast cannot convert
            ' throws and ends the copy at this line.
            ChartShape.Anchor = CType(ps("Anchor").Value, System.Windows.Forms.AnchorStyles)
            ChartShape.ShapeType = CType(ps("ShapeType").Value, ChartUtilities2.Chart.ShapeType)
            ChartShape.x1 = CType(ps("x1").Value, Single)
            ChartShape.y1 = CType(ps("y1").Value, Single)
            ChartShape.x2 = CType(ps("x2").Value, Single)
            ChartShape.y2 = CType(ps("y2").Value, Single)

            ChartShape.LineColor = CType(ps("LineColor").Value, System.Drawing.Color)
            ChartShape.LineWidth = CType(ps("LineWidth").Value, Single)
            ChartShape.FillColor = CType(ps("FillColor").Value, System.Drawing.Color)
            ChartShape.EnableOutline = CType(ps("EnableOutline").Value, Boolean)
            ChartShape.OutlineColor = CType(ps("OutlineColor").Value, System.Drawing.Color)
            ChartShape.OutlineWidth = CType(ps("OutlineWidth").Value, Single)

            ChartShape.TableId = CType(ps("TableId").Value, Guid)
            ChartShape.TextColumn = CType(ps("TextColumn").Value, String)
            ChartShape.Text = CType(ps("Text").Value, String)
            ChartShape.TextFont = CType(ps("TextFont").Value, System.Drawing.Font)
            ChartShape.TextForeColor = CType(ps("TextForeColor").Value, System.Drawing.Color)
            ChartShape.TextAnchor = CType(ps("TextAnchor").Value, ChartUtilities2.Chart.Anchor)
            ChartShape.TextPosition = CType(ps("TextPosition").Value, ChartUtilities2.Chart.Position)
            ChartShape.TextAngle = CType(ps("TextAngle").Value, Single)
            ChartShape.TextMask = CType(ps("TextMask").Value, String)
            ChartShape.TextX = CType(ps("TextX").Value, Single)
            ChartShape.TextY = CType(ps("TextY").Value, Single)

            ' Active is assigned last here, although the builder lists it under General. Because
            ' lookups go by name, only its position before Save matters.
            ChartShape.Active = CType(ps("Active").Value, Boolean)

            ' Reached only when every lookup and cast above has succeeded. Otherwise the shape may
            ' be partly updated in memory and is not saved.
            ChartShape.Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the editable store for one ChartTable: identity fields under "01. General", and the
    ''' database id, connection string and query text under "02. Data". Clears RadTextBox on success
    ''' and returns Nothing on failure, like the other builders.
    ''' </summary>
    Private Function ChartTablePropertyStore(ByVal ChartTable As ChartTable) As RadPropertyStore
        Try
            Dim TablePropertyStore As New RadPropertyStore
            TablePropertyStore.Add(New PropertyStoreItem(GetType(System.Guid), "TableId", ChartTable.TableId, "", "01. General"))
            TablePropertyStore.Add(New PropertyStoreItem(GetType(System.Int32), "Sequence", ChartTable.Sequence, "", "01. General"))
            TablePropertyStore.Add(New PropertyStoreItem(GetType(System.String), "Table", ChartTable.Table, "", "01. General"))
            TablePropertyStore.Add(New PropertyStoreItem(GetType(System.String), "Description", ChartTable.Description, "", "01. General"))
            TablePropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "Active", ChartTable.Active, "", "01. General"))

            TablePropertyStore.Add(New PropertyStoreItem(GetType(System.Guid), "DBId", ChartTable.DBId, "", "02. Data"))
            TablePropertyStore.Add(New PropertyStoreItem(GetType(System.String), "Connect", ChartTable.Connect, "", "02. Data"))
            ' The query text is held as a single String item and is passed through unchanged in
            ' both directions.
            TablePropertyStore.Add(New PropertyStoreItem(GetType(System.String), "SQL", ChartTable.SQL, "", "02. Data"))

            RadTextBox.Text = ""
            Return TablePropertyStore
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes an edited table store back onto the ChartTable and saves it. It uses the same cast,
    ''' save and error pattern as the shape reader, so a failed cast leaves the table partly updated
    ''' and not saved.
    ''' </summary>
    Private Sub GetChartTablePropertyStore(ByVal ps As RadPropertyStore, ByVal ChartTable As ChartTable)
        Dim Test As String = ""
        Try
            ChartTable.TableId = CType(ps("TableId").Value, Guid)
            ChartTable.Sequence = CType(ps("Sequence").Value, Integer)
            ChartTable.Table = CType(ps("Table").Value, String)
            ChartTable.Description = CType(ps("Description").Value, String)
            ChartTable.Active = CType(ps("Active").Value, Boolean)


            ' DBId is cast back to Guid, so a value the cast cannot convert to a Guid ends the
            ' copy before Save.
            ChartTable.DBId = CType(ps("DBId").Value, Guid)
            ChartTable.Connect = CType(ps("Connect").Value, String)
            ChartTable.SQL = CType(ps("SQL").Value, String)

            ChartTable.Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the editable store for one ChartPageSize. It covers page width, height and margins
    ''' under "01. General", and logo placement under "05. Logo". Failure handling matches the other
    ''' builders: the message box shows the error and the result is Nothing.
    ''' </summary>
    Private Function ChartPageSizePropertyStore(ByVal ChartPageSize As ChartPageSize) As RadPropertyStore
        Try
            Dim PageSizePropertyStore As New RadPropertyStore
            PageSizePropertyStore.Add(New PropertyStoreItem(GetType(System.Guid), "PageSizeId", ChartPageSize.PageSizeId, "", "01. General"))
            PageSizePropertyStore.Add(New PropertyStoreItem(GetType(System.String), "PageSize", ChartPageSize.PageSize, "", "01. General"))

            PageSizePropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "PageWidth", ChartPageSize.PageWidth, "", "01. General"))
            PageSizePropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "PageHeight", ChartPageSize.PageHeight, "", "01. General"))

            ' Margin and MarginChart are Windows Forms Padding values. Each holds left, top, right
            ' and bottom in one item rather than four separate numbers.
            PageSizePropertyStore.Add(New PropertyStoreItem(GetType(System.Windows.Forms.Padding), "Margin", ChartPageSize.Margin, "", "01. General"))
            PageSizePropertyStore.Add(New PropertyStoreItem(GetType(System.Windows.Forms.Padding), "MarginChart", ChartPageSize.MarginChart, "", "01. General"))

            ' DisplayLogo and the placement values are separate items. The builder adds LogoX,
            ' LogoY, LogoAngle, LogoWidth and LogoHeight whether or not the logo is shown.
            PageSizePropertyStore.Add(New PropertyStoreItem(GetType(System.Boolean), "DisplayLogo", ChartPageSize.DisplayLogo, "", "05. Logo"))
            PageSizePropertyStore.Add(New PropertyStoreItem(GetType(ChartUtilities2.Chart.Anchor), "LogoAnchor", ChartPageSize.LogoAnchor, "", "05. Logo"))
            PageSizePropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "LogoX", ChartPageSize.LogoX, "", "05. Logo"))
            PageSizePropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "LogoY", ChartPageSize.LogoY, "", "05. Logo"))
            PageSizePropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "LogoAngle", ChartPageSize.LogoAngle, "", "05. Logo"))
            PageSizePropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "LogoWidth", ChartPageSize.LogoWidth, "", "05. Logo"))
            PageSizePropertyStore.Add(New PropertyStoreItem(GetType(System.Single), "LogoHeight", ChartPageSize.LogoHeight, "", "05. Logo"))

            ' As in the other builders, the text box is cleared only once the whole store has been
            ' built.
            RadTextBox.Text = ""
            Return PageSizePropertyStore
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
End Class
