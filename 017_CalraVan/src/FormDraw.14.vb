' Moves drawing settings between DrawUtilities2 objects and a Telerik RadPropertyStore, with the
' Add and Get methods working in pairs. The Add methods turn an object's fields into
' PropertyStoreItems under a display Category. The Get methods copy the item values back onto the
' same object by name. Most keys are the object's Prefix joined to a field name, and optional
' fields are added and read only while their matching b-flag is True, so an object's flags and
' Prefix must not change between its Add and its Get. GetDrawAxisPropertyStore reads an axis
' together with its titles, marker and grids, then saves it.
Imports Telerik.WinControls.UI
Imports DrawUtilities2

Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    'obj reference vars

    Private Sub GetDrawAxisPropertyStore(ByVal ps As Telerik.WinControls.UI.RadPropertyStore, ByVal DrawAxis As DrawAxis)
        ' Fields are assigned one after another, so a missing key or a failed conversion stops the
        ' method at that field: earlier fields keep their new values, later ones keep their old
        ' values, and Save is skipped.
        Try
            ' Value is an Object, and each assignment depends on implicit late-bound conversion to
            ' the target field's type, so a value that cannot convert throws into the Catch below.
            DrawAxis.AxisId = ps.Item("AxisId").Value
            DrawAxis.Direction = ps.Item("Direction").Value
            DrawAxis.DisplayLeftBottom = ps.Item("DisplayLeftBottom").Value
            DrawAxis.DisplayRightTop = ps.Item("DisplayRightTop").Value
            DrawAxis.StartValue = ps.Item("StartValue").Value
            DrawAxis.EndValue = ps.Item("EndValue").Value
            DrawAxis.UseLevelValue = ps.Item("UseLevelValue").Value
            DrawAxis.LevelValue = ps.Item("LevelValue").Value
            DrawAxis.LogarithmicScale = ps.Item("LogarithmicScale").Value
            DrawAxis.TimeScale = ps.Item("TimeScale").Value
            DrawAxis.SkipIfNoData = ps.Item("SkipIfNoData").Value
            DrawAxis.SkipFirst1 = ps.Item("SkipFirst1").Value
            DrawAxis.SkipFirst2 = ps.Item("SkipFirst2").Value
            DrawAxis.SkipLast2 = ps.Item("SkipLast2").Value
            DrawAxis.SkipLast1 = ps.Item("SkipLast1").Value
            ' Scale is the only axis field passed through Utilities.Strings.nulv, with -999 as the
            ' second argument; every other field takes the store value directly.
            DrawAxis.Scale = Utilities.Strings.nulv(ps.Item("Scale").Value, -999)
            DrawAxis.Fit = ps.Item("Fit").Value
            DrawAxis.Distance = ps.Item("Distance").Value
            DrawAxis.Stack = ps.Item("Stack").Value

            ' Both titles go through the same reader, which builds its keys from each DrawTxt's
            ' own Prefix, so Title1 and Title2 read different items only if their Prefix values
            ' differ. The nested readers have their own Try blocks, so a failure inside one shows
            ' a message and this method carries on.
            PropertyStoreGetDrawTxt(ps, DrawAxis.Title1)
            PropertyStoreGetDrawTxt(ps, DrawAxis.Title2)
            PropertyStoreGetDrawSym(ps, DrawAxis.Marker)
            ' The grid reader also reads each grid's Annotation text, so the store must hold the
            ' Annotation text items for both grids as well as the grid flags and values.
            PropertyStoreGetDrawGrid(ps, DrawAxis.MajorGrid)
            PropertyStoreGetDrawGrid(ps, DrawAxis.MinorGrid)

            DrawAxis.DisplayZeroGridLine = ps.Item("DisplayZeroGridLine").Value
            DrawAxis.ZeroGridLineStyleId = ps.Item("ZeroGridLineStyleId").Value
            DrawAxis.DisplayLegendLine = ps.Item("DisplayLegendLine").Value
            DrawAxis.LegendLineStyleId = ps.Item("LegendLineStyleId").Value
            DrawAxis.LegendLineDistance = ps.Item("LegendLineDistance").Value
            DrawAxis.LegendLineLength = ps.Item("LegendLineLength").Value
            ' Save is reached only when every direct lookup above succeeded; failures inside the
            ' nested readers do not prevent it.
            DrawAxis.Save()
        Catch ex As Exception
            ' The full exception text is shown and the exception is not rethrown, so the caller
            ' cannot tell that the axis was only partly updated.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Grid keys are Prefix joined directly to the field name, with no dot; a Prefix of "Major"
    ''' gives "MajorInterval". Each field is added only when its b-flag is set. The Annotation text
    ''' is not added here, but PropertyStoreGetDrawGrid reads it, so a caller has to add it
    ''' separately with PropertyStoreAddDrawTxt before reading the grid back.
    ''' </summary>
    Sub PropertyStoreAddDrawGrid(ByVal PropertyStore As Telerik.WinControls.UI.RadPropertyStore, ByVal DrawGrid As DrawGrid, ByVal Category As String)

        Try
            With PropertyStore
                ' The order of these Adds sets only the insertion order in the store; the Get side
                ' looks items up by name, so it may read them in a different order.
                If DrawGrid.bDisplay Then .Add(New PropertyStoreItem(GetType(Boolean), DrawGrid.Prefix & "Display", DrawGrid.Display, "", Category))
                If DrawGrid.bDisplayGridlines Then .Add(New PropertyStoreItem(GetType(Boolean), DrawGrid.Prefix & "DisplayGridlines", DrawGrid.DisplayGridlines, "", Category))
                If DrawGrid.bDisplayAnnotation Then .Add(New PropertyStoreItem(GetType(Boolean), DrawGrid.Prefix & "DisplayAnnotation", DrawGrid.DisplayAnnotation, "", Category))
                If DrawGrid.bDisplayThickmarks Then .Add(New PropertyStoreItem(GetType(Boolean), DrawGrid.Prefix & "DisplayThickmarks", DrawGrid.DisplayThickmarks, "", Category))
                If DrawGrid.bInterval Then .Add(New PropertyStoreItem(GetType(Single), DrawGrid.Prefix & "Interval", DrawGrid.Interval, "", Category))
                If DrawGrid.bThickmarkLength Then .Add(New PropertyStoreItem(GetType(Single), DrawGrid.Prefix & "ThickmarkLength", DrawGrid.ThickmarkLength, "", Category))
                If DrawGrid.bStyleId Then .Add(New PropertyStoreItem(GetType(Integer), DrawGrid.Prefix & "StyleId", DrawGrid.StyleId, "", Category))
                If DrawGrid.bTimeformat Then .Add(New PropertyStoreItem(GetType(String), DrawGrid.Prefix & "Timeformat", DrawGrid.Timeformat, "", Category))
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' These keys are fixed strings with no Prefix, so a second DrawDataFilter added to the same
    ''' store would reuse the same names.
    ''' </summary>
    Sub PropertyStoreAddDrawDataFilter(ByVal PropertyStore As Telerik.WinControls.UI.RadPropertyStore, ByVal DrawDataFilter As DrawDataFilter, ByVal Category As String)

        Try
            With PropertyStore
                .Add(New PropertyStoreItem(GetType(Boolean), "FilterOn", DrawDataFilter.FilterOn, "", Category))
                .Add(New PropertyStoreItem(GetType(Single), "FilterMaxPrimaryInterval", DrawDataFilter.FilterMaxPrimaryInterval, "", Category))
                .Add(New PropertyStoreItem(GetType(Single), "FilterMaxDependentInterval", DrawDataFilter.FilterMaxDependentInterval, "", Category))
                .Add(New PropertyStoreItem(GetType(Single), "FilterMinDependentValue", DrawDataFilter.FilterMinDependentValue, "", Category))
                .Add(New PropertyStoreItem(GetType(Single), "FilterMaxDependentValue", DrawDataFilter.FilterMaxDependentValue, "", Category))
                .Add(New PropertyStoreItem(GetType(Boolean), "FilterValueRequired", DrawDataFilter.FilterValueRequired, "", Category))
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads back exactly the six keys written by PropertyStoreAddDrawDataFilter, so that method
    ''' must have filled this store first; a missing key ends the read at that field.
    ''' </summary>
    Sub PropertyStoreGetDataFilter(ByVal PropertyStore As Telerik.WinControls.UI.RadPropertyStore, ByVal DrawDataFilter As DrawDataFilter)

        Try
            With PropertyStore
                DrawDataFilter.FilterOn = .Item("FilterOn").Value
                DrawDataFilter.FilterMaxPrimaryInterval = .Item("FilterMaxPrimaryInterval").Value
                DrawDataFilter.FilterMaxDependentInterval = .Item("FilterMaxDependentInterval").Value
                DrawDataFilter.FilterMinDependentValue = .Item("FilterMinDependentValue").Value
                DrawDataFilter.FilterMaxDependentValue = .Item("FilterMaxDependentValue").Value
                DrawDataFilter.FilterValueRequired = .Item("FilterValueRequired").Value
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Break keys are fixed strings like the filter keys. The point keys use a capital X and Y
    ''' ("Break.p.X"), unlike the lower-case ".p.x" used by the text, logo and symbol methods, and
    ''' the Get side must spell them the same way. The item type is the BreakType enum, so the item
    ''' holds a value of that enum.
    ''' </summary>
    Sub PropertyStoreAddDrawBreak(ByVal PropertyStore As Telerik.WinControls.UI.RadPropertyStore, ByVal DrawBreak As DrawBreak, ByVal Category As String)

        Try
            With PropertyStore
                .Add(New PropertyStoreItem(GetType(DrawUtilities2.Draw.BreakType), "BreakType", DrawBreak.Type, "", Category))
                .Add(New PropertyStoreItem(GetType(String), "BreakXExpr", DrawBreak.XExpr, "", Category))
                .Add(New PropertyStoreItem(GetType(String), "BreakYExpr", DrawBreak.YExpr, "", Category))
                .Add(New PropertyStoreItem(GetType(Single), "Break.p.X", DrawBreak.p.X, "", Category))
                .Add(New PropertyStoreItem(GetType(Single), "Break.p.Y", DrawBreak.p.Y, "", Category))
                .Add(New PropertyStoreItem(GetType(Integer), "BreakCount", DrawBreak.Count, "", Category))

            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors PropertyStoreAddDrawBreak key for key; each Value is converted implicitly to the
    ''' field's type.
    ''' </summary>
    Sub PropertyStoreGetDrawBreak(ByVal PropertyStore As Telerik.WinControls.UI.RadPropertyStore, ByVal DrawBreak As DrawBreak)

        Try
            With PropertyStore
                DrawBreak.Type = .Item("BreakType").Value
                DrawBreak.XExpr = .Item("BreakXExpr").Value
                DrawBreak.YExpr = .Item("BreakYExpr").Value
                DrawBreak.p.X = .Item("Break.p.X").Value
                DrawBreak.p.Y = .Item("Break.p.Y").Value
                DrawBreak.Count = .Item("BreakCount").Value
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The b-flags are checked on the object at read time. A flag that is True here but was False
    ''' when the grid was added names an item that was never created, and the read fails at that
    ''' field.
    ''' </summary>
    Sub PropertyStoreGetDrawGrid(ByVal PropertyStore As Telerik.WinControls.UI.RadPropertyStore, ByVal DrawGrid As DrawGrid)

        Try
            With PropertyStore
                ' Reads use the same Prefix-plus-name keys as PropertyStoreAddDrawGrid, without a
                ' dot.
                If DrawGrid.bDisplay Then DrawGrid.Display = .Item(DrawGrid.Prefix & "Display").Value
                If DrawGrid.bDisplayGridlines Then DrawGrid.DisplayGridlines = .Item(DrawGrid.Prefix & "DisplayGridlines").Value
                If DrawGrid.bDisplayThickmarks Then DrawGrid.DisplayThickmarks = .Item(DrawGrid.Prefix & "DisplayThickmarks").Value
                If DrawGrid.bInterval Then DrawGrid.Interval = .Item(DrawGrid.Prefix & "Interval").Value
                If DrawGrid.bThickmarkLength Then DrawGrid.ThickmarkLength = .Item(DrawGrid.Prefix & "ThickmarkLength").Value
                If DrawGrid.bDisplayAnnotation Then DrawGrid.DisplayAnnotation = .Item(DrawGrid.Prefix & "DisplayAnnotation").Value
                If DrawGrid.bStyleId Then DrawGrid.StyleId = .Item(DrawGrid.Prefix & "StyleId").Value
                If DrawGrid.bTimeformat Then DrawGrid.Timeformat = .Item(DrawGrid.Prefix & "Timeformat").Value

                ' The Annotation text is read whatever the flags say. Its reader has its own Try,
                ' so a missing Annotation key shows a message without ending this method.
                PropertyStoreGetDrawTxt(PropertyStore, DrawGrid.Annotation)
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The text itself is stored under the bare Prefix. Every other field uses Prefix, a dot and
    ''' the field name; for example, a Prefix of "Title1" gives "Title1", "Title1.p.x" and
    ''' "Title1.Angle". Text and both coordinates are always added, and the rest only when their
    ''' b-flags are set.
    ''' </summary>
    Sub PropertyStoreAddDrawTxt(ByVal PropertyStore As Telerik.WinControls.UI.RadPropertyStore, ByVal DrawTxt As DrawTxt, ByVal Category As String)

        Try
            With PropertyStore
                .Add(New PropertyStoreItem(GetType(String), DrawTxt.Prefix, DrawTxt.Text, "", Category))
                If DrawTxt.bAnchor Then .Add(New PropertyStoreItem(GetType(DrawUtilities2.Draw.Anchor), DrawTxt.Prefix & ".Anchor", DrawTxt.Anchor, "", Category))
                If DrawTxt.bAlign Then .Add(New PropertyStoreItem(GetType(DrawUtilities2.Draw.Align), DrawTxt.Prefix & ".Align", DrawTxt.Align, "", Category))
                .Add(New PropertyStoreItem(GetType(Single), DrawTxt.Prefix & ".p.x", DrawTxt.p.X, "", Category))
                .Add(New PropertyStoreItem(GetType(Single), DrawTxt.Prefix & ".p.y", DrawTxt.p.Y, "", Category))
                If DrawTxt.bAngle Then .Add(New PropertyStoreItem(GetType(Single), DrawTxt.Prefix & ".Angle", DrawTxt.Angle, "", Category))
                If DrawTxt.bStyleId Then .Add(New PropertyStoreItem(GetType(Integer), DrawTxt.Prefix & ".StyleId", DrawTxt.StyleId, "", Category))
                If DrawTxt.bWrap Then .Add(New PropertyStoreItem(GetType(Boolean), DrawTxt.Prefix & ".Wrap", DrawTxt.Wrap, "", Category))
                If DrawTxt.bMaxWidth Then .Add(New PropertyStoreItem(GetType(Single), DrawTxt.Prefix & ".MaxWidth", DrawTxt.MaxWidth, "", Category))
                If DrawTxt.bStack Then .Add(New PropertyStoreItem(GetType(Boolean), DrawTxt.Prefix & ".Stack", DrawTxt.Stack, "", Category))
                If DrawTxt.bLineSpace Then .Add(New PropertyStoreItem(GetType(Single), DrawTxt.Prefix & ".LineSpace", DrawTxt.LineSpace, "", Category))
                If DrawTxt.bLine Then .Add(New PropertyStoreItem(GetType(Boolean), DrawTxt.Prefix & ".Line", DrawTxt.Line, "", Category))
                If DrawTxt.bMask Then .Add(New PropertyStoreItem(GetType(String), DrawTxt.Prefix & ".Mask", DrawTxt.Mask, "", Category))
                If DrawTxt.bSeparator Then .Add(New PropertyStoreItem(GetType(String), DrawTxt.Prefix & ".Separator", DrawTxt.Separator, "", Category))
                If DrawTxt.bNullText Then .Add(New PropertyStoreItem(GetType(String), DrawTxt.Prefix & ".NullText", DrawTxt.NullText, "", Category))
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The Try sits inside the With block here, which changes nothing. Any failure still stops the
    ''' remaining fields of this DrawTxt and is only shown as a message.
    ''' </summary>
    Sub PropertyStoreGetDrawTxt(ByVal PropertyStore As Telerik.WinControls.UI.RadPropertyStore, ByVal DrawTxt As DrawTxt)
        With PropertyStore

            Try
                ' Reads the bare-Prefix key that PropertyStoreAddDrawTxt used for the text.
                DrawTxt.Text = .Item(DrawTxt.Prefix).Value
                If DrawTxt.bAnchor Then DrawTxt.Anchor = .Item(DrawTxt.Prefix & ".Anchor").Value
                If DrawTxt.bAlign Then DrawTxt.Align = .Item(DrawTxt.Prefix & ".Align").Value
                ' The coordinates have no flag and are always read, matching the unconditional
                ' Adds on the writing side.
                DrawTxt.p.X = .Item(DrawTxt.Prefix & ".p.x").Value
                DrawTxt.p.Y = .Item(DrawTxt.Prefix & ".p.y").Value
                If DrawTxt.bAngle Then DrawTxt.Angle = .Item(DrawTxt.Prefix & ".Angle").Value
                If DrawTxt.bStyleId Then DrawTxt.StyleId = .Item(DrawTxt.Prefix & ".StyleId").Value
                If DrawTxt.bWrap Then DrawTxt.Wrap = .Item(DrawTxt.Prefix & ".Wrap").Value
                If DrawTxt.bMaxWidth Then DrawTxt.MaxWidth = .Item(DrawTxt.Prefix & ".MaxWidth").Value
                If DrawTxt.bStack Then DrawTxt.Stack = .Item(DrawTxt.Prefix & ".Stack").Value
                If DrawTxt.bLineSpace Then DrawTxt.LineSpace = .Item(DrawTxt.Prefix & ".LineSpace").Value
                If DrawTxt.bLine Then DrawTxt.Line = .Item(DrawTxt.Prefix & ".Line").Value
                If DrawTxt.bMask Then DrawTxt.Mask = .Item(DrawTxt.Prefix & ".Mask").Value
                If DrawTxt.bSeparator Then DrawTxt.Separator = .Item(DrawTxt.Prefix & ".Separator").Value
                If DrawTxt.bNullText Then DrawTxt.NullText = .Item(DrawTxt.Prefix & ".NullText").Value
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' A logo has no text item. Only its position is always added, under Prefix plus ".p.x" and
    ''' ".p.y"; the other fields depend on their b-flags.
    ''' </summary>
    Sub PropertyStoreAddDrawLogo(ByVal PropertyStore As Telerik.WinControls.UI.RadPropertyStore, ByVal DrawLogo As DrawLogo, ByVal Category As String)

        Try
            With PropertyStore
                If DrawLogo.bAnchor Then .Add(New PropertyStoreItem(GetType(DrawUtilities2.Draw.Anchor), DrawLogo.Prefix & ".Anchor", DrawLogo.Anchor, "", Category))
                .Add(New PropertyStoreItem(GetType(Single), DrawLogo.Prefix & ".p.x", DrawLogo.p.X, "", Category))
                .Add(New PropertyStoreItem(GetType(Single), DrawLogo.Prefix & ".p.y", DrawLogo.p.Y, "", Category))
                If DrawLogo.bAngle Then .Add(New PropertyStoreItem(GetType(Single), DrawLogo.Prefix & ".Angle", DrawLogo.Angle, "", Category))
                If DrawLogo.bWidth Then .Add(New PropertyStoreItem(GetType(Single), DrawLogo.Prefix & ".Width", DrawLogo.Width, "", Category))
                If DrawLogo.bHeight Then .Add(New PropertyStoreItem(GetType(Single), DrawLogo.Prefix & ".Height", DrawLogo.Height, "", Category))
                If DrawLogo.bDisplay Then .Add(New PropertyStoreItem(GetType(Boolean), DrawLogo.Prefix & ".Display", DrawLogo.Display, "", Category))
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the same keys PropertyStoreAddDrawLogo wrote, checking the flags on the current
    ''' object, so those flags must match the ones used when the logo was added.
    ''' </summary>
    Sub PropertyStoreGetDrawLogo(ByVal PropertyStore As Telerik.WinControls.UI.RadPropertyStore, ByVal DrawLogo As DrawLogo)

        With PropertyStore
            Try
                If DrawLogo.bAnchor Then DrawLogo.Anchor = .Item(DrawLogo.Prefix & ".Anchor").Value
                DrawLogo.p.X = .Item(DrawLogo.Prefix & ".p.x").Value
                DrawLogo.p.Y = .Item(DrawLogo.Prefix & ".p.y").Value
                If DrawLogo.bAngle Then DrawLogo.Angle = .Item(DrawLogo.Prefix & ".Angle").Value
                If DrawLogo.bWidth Then DrawLogo.Width = .Item(DrawLogo.Prefix & ".Width").Value
                If DrawLogo.bHeight Then DrawLogo.Height = .Item(DrawLogo.Prefix & ".Height").Value
                If DrawLogo.bDisplay Then DrawLogo.Display = .Item(DrawLogo.Prefix & ".Display").Value
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Follows the DrawTxt layout: the symbol string goes under the bare Prefix, the coordinates
    ''' are always added, and the remaining fields are gated by their b-flags.
    ''' GetDrawAxisPropertyStore reads an axis marker back through PropertyStoreGetDrawSym, so these
    ''' keys must match the names used there.
    ''' </summary>
    Sub PropertyStoreAddDrawSym(ByVal PropertyStore As Telerik.WinControls.UI.RadPropertyStore, ByVal DrawSym As DrawSym, ByVal Category As String)

        With PropertyStore
            Try
                .Add(New PropertyStoreItem(GetType(String), DrawSym.Prefix, DrawSym.Symbol, "", Category))
                If DrawSym.bAnchor Then .Add(New PropertyStoreItem(GetType(DrawUtilities2.Draw.Anchor), DrawSym.Prefix & ".Anchor", DrawSym.Anchor, "", Category))
                .Add(New PropertyStoreItem(GetType(Single), DrawSym.Prefix & ".p.x", DrawSym.p.X, "", Category))
                .Add(New PropertyStoreItem(GetType(Single), DrawSym.Prefix & ".p.y", DrawSym.p.Y, "", Category))
                If DrawSym.bWidth Then .Add(New PropertyStoreItem(GetType(Single), DrawSym.Prefix & ".Width", DrawSym.Width, "", Category))
                If DrawSym.bHeight Then .Add(New PropertyStoreItem(GetType(Single), DrawSym.Prefix & ".Height", DrawSym.Height, "", Category))
                If DrawSym.bAngle Then .Add(New PropertyStoreItem(GetType(Single), DrawSym.Prefix & ".Angle", DrawSym.Angle, "", Category))
                If DrawSym.bScale Then .Add(New PropertyStoreItem(GetType(Single), DrawSym.Prefix & ".Scale", DrawSym.Scale, "", Category))
                ' StyleId is registered as Single here, while the text and grid methods register
                ' it as Integer. Its value reaches DrawSym.StyleId on the read side by implicit
                ' conversion.
                If DrawSym.bStyleId Then .Add(New PropertyStoreItem(GetType(Single), DrawSym.Prefix & ".StyleId", DrawSym.StyleId, "", Category))
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

        End With
    End Sub

End Class
