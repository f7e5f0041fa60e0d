' Builds Telerik RadPropertyStore models from DrawMap, DrawShape and DrawAxis objects so they can
' be edited in a property grid, and copies edited map and shape values back before saving. Each
' builder adds items whose names double as lookup keys. The matching Get method reads those same
' names back, so the two sides must agree item for item. Nested title, text, symbol and grid
' settings are added through the shared PropertyStoreAdd helpers and read back through their Get
' counterparts in the same sequence. Failures end in a message box, and the builders then return
' Nothing.
Imports DBUtilities
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports DrawUtilities2
Imports ImportUtilities2
Imports MapUtilities2
Imports MetaDataUtilities2
Imports Newtonsoft.Json
Imports PointUtilities
Imports ProjectionUtilities
Imports SystemUtilities2
Imports Telerik.Data
Imports Telerik.Data.Expressions
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports Utilities

Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    ' Draw Variables

    '------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    ' PropertyStores
    '------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Function DrawMapPropertyStore(ByVal DrawMap As DrawMap) As RadPropertyStore
        ' Builds the grid model for one map. Each item's name is the key GetDrawMapPropertyStore
        ' reads later, its type picks the editor, and its last argument is the category. The
        ' "01."–"06." prefixes make the category names sort in the intended sequence. On any
        ' exception the error text is shown in a message box and Nothing is returned, so callers
        ' must check for Nothing before using the result.
        Try

            Dim ps As New RadPropertyStore

            ps.Add(New PropertyStoreItem(GetType(Guid), "MapId", DrawMap.MapId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "MapName", DrawMap.MapName, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Integer), "Sequence", DrawMap.Sequence, "", "01. General"))
            ' MapType is typed as the Draw.MapType enum, so the grid offers that enum's members as
            ' choices rather than free text.
            ps.Add(New PropertyStoreItem(GetType(Draw.MapType), "MapType", DrawMap.MapType, "", "01. General"))

            ' Title items come from a shared helper under their own category.
            ' PropertyStoreGetDrawTxt must look up the same item names, so the two helpers have to
            ' stay in step.
            PropertyStoreAddDrawTxt(ps, DrawMap.DesignTitle, "02. DesignTitle")

            ps.Add(New PropertyStoreItem(GetType(Guid), "MapReference", DrawMap.MapReference, "", "03. Map Data"))
            ps.Add(New PropertyStoreItem(GetType(Single), "MinZoom", DrawMap.MinZoom, "", "03. Map Data"))

            ps.Add(New PropertyStoreItem(GetType(String), "Table", DrawMap.Table, "", "04. Data"))
            ' Values is shown through its Text form. GetDrawMapPropertyStore writes the edited
            ' string back to Values.Text rather than replacing the Values object itself.
            ps.Add(New PropertyStoreItem(GetType(String), "Values", DrawMap.Values.Text, "", "04. Data"))
            ' Expression fields are kept as plain strings and are not checked here.
            ps.Add(New PropertyStoreItem(GetType(String), "ProjectionExpr", DrawMap.ProjectionExpr, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "XExpr", DrawMap.XExpr, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "YExpr", DrawMap.YExpr, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "X1Expr", DrawMap.X1Expr, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "Y1Expr", DrawMap.Y1Expr, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "X2Expr", DrawMap.X2Expr, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "Y2Expr", DrawMap.Y2Expr, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "DistanceExpr", DrawMap.DistanceExpr, "", "04. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "MarkerExpr", DrawMap.MarkerExpr, "", "04. Data"))

            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayMarker", DrawMap.DisplayMarker, "", "05. Marker"))
            PropertyStoreAddDrawSym(ps, DrawMap.Marker, "05. Marker")

            ps.Add(New PropertyStoreItem(GetType(Boolean), "Clip", DrawMap.Clip, "", "06. Misc"))
            ps.Add(New PropertyStoreItem(GetType(String), "CADLayer", DrawMap.CADLayer, "", "06. Misc"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Visible", DrawMap.Visible, "", "06. Misc"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Active", DrawMap.Active, "", "06. Misc"))

            ' Each builder clears RadTextBox on the form every time it runs, a side effect shared
            ' by all three.
            RadTextBox.Text = ""

            Return ps

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies edited values back into the same DrawMap by item name, in the order they were added,
    ''' then persists it with Save. Each Value is an Object that is converted implicitly to the
    ''' field's type. If any step throws, fields already assigned keep their new values, later ones
    ''' keep their old values, and Save is skipped. The user sees only the message box.
    ''' </summary>
    Private Sub GetDrawMapPropertyStore(ByVal ps As RadPropertyStore, ByVal DrawMap As DrawMap)
        Try

            DrawMap.MapId = ps("MapId").Value
            DrawMap.MapName = ps("MapName").Value
            DrawMap.Sequence = ps("Sequence").Value
            DrawMap.MapType = ps("MapType").Value

            ' Mirrors the PropertyStoreAddDrawTxt call in DrawMapPropertyStore, so the title items
            ' it looks up are the ones added there.
            PropertyStoreGetDrawTxt(ps, DrawMap.DesignTitle)

            DrawMap.MapReference = ps("MapReference").Value
            DrawMap.MinZoom = ps("MinZoom").Value

            DrawMap.Table = ps("Table").Value
            DrawMap.Values.Text = ps("Values").Value
            DrawMap.ProjectionExpr = ps("ProjectionExpr").Value
            DrawMap.XExpr = ps("XExpr").Value
            DrawMap.YExpr = ps("YExpr").Value
            DrawMap.X1Expr = ps("X1Expr").Value
            DrawMap.Y1Expr = ps("Y1Expr").Value
            DrawMap.X2Expr = ps("X2Expr").Value
            DrawMap.Y2Expr = ps("Y2Expr").Value
            DrawMap.DistanceExpr = ps("DistanceExpr").Value
            DrawMap.MarkerExpr = ps("MarkerExpr").Value

            DrawMap.DisplayMarker = ps("DisplayMarker").Value
            ' Marker symbol items were added by PropertyStoreAddDrawSym, and reading them here
            ' depends on both helpers using the same names.
            PropertyStoreGetDrawSym(ps, DrawMap.Marker)

            DrawMap.Clip = ps("Clip").Value
            DrawMap.CADLayer = ps("CADLayer").Value
            DrawMap.Visible = ps("Visible").Value
            DrawMap.Active = ps("Active").Value

            ' Save is reached only after every field has been copied, so this method never saves a
            ' map after a failed copy.
            DrawMap.Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the grid model for a shape. A shape carries two rectangle definitions, two symbols,
    ''' five text blocks, an image, SVG content and repeat settings. The contract matches
    ''' DrawMapPropertyStore: item names are the read-back keys, and Nothing is returned on failure.
    ''' </summary>
    Private Function DrawShapePropertyStore(ByVal DrawShape As DrawShape) As RadPropertyStore
        Try

            Dim ps As New RadPropertyStore

            ps.Add(New PropertyStoreItem(GetType(Guid), "ShapeId", DrawShape.ShapeId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "ShapeName", DrawShape.ShapeName, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Integer), "Sequence", DrawShape.Sequence, "", "01. General"))

            PropertyStoreAddDrawTxt(ps, DrawShape.DesignTitle, "02. DesignTitle")

            ' Anchor uses the WinForms AnchorStyles flags enum, so the grid edits it as a
            ' combination of sides.
            ps.Add(New PropertyStoreItem(GetType(AnchorStyles), "Anchor", DrawShape.Anchor, "", "03. Shape"))

            ps.Add(New PropertyStoreItem(GetType(Draw.ShapeType), "ShapeType1", DrawShape.ShapeType1, "", "03. Shape"))
            ' Point item names put the point number first and the rectangle number second. For
            ' example, "p11.X" is aRect1.p1.X, "p21.X" is aRect1.p2.X, and "p12.X" below is
            ' aRect2.p1.X.
            ps.Add(New PropertyStoreItem(GetType(Single), "p11.X", DrawShape.aRect1.p1.X, "", "03. Shape"))
            ps.Add(New PropertyStoreItem(GetType(Single), "p11.Y", DrawShape.aRect1.p1.Y, "", "03. Shape"))
            ps.Add(New PropertyStoreItem(GetType(Single), "p21.X", DrawShape.aRect1.p2.X, "", "03. Shape"))
            ps.Add(New PropertyStoreItem(GetType(Single), "p21.Y", DrawShape.aRect1.p2.Y, "", "03. Shape"))
            ' StyleId is edited as a plain integer, with no list of choices attached.
            ps.Add(New PropertyStoreItem(GetType(Integer), "StyleId1", DrawShape.aRect1.StyleId, "", "03. Shape"))
            ps.Add(New PropertyStoreItem(GetType(String), "Patterns1", DrawShape.Patterns1, "", "03. Shape"))

            ps.Add(New PropertyStoreItem(GetType(Draw.ShapeType), "ShapeType2", DrawShape.ShapeType2, "", "03. Shape"))
            ps.Add(New PropertyStoreItem(GetType(Single), "p12.X", DrawShape.aRect2.p1.X, "", "03. Shape"))
            ps.Add(New PropertyStoreItem(GetType(Single), "p12.Y", DrawShape.aRect2.p1.Y, "", "03. Shape"))
            ps.Add(New PropertyStoreItem(GetType(Single), "p22.X", DrawShape.aRect2.p2.X, "", "03. Shape"))
            ps.Add(New PropertyStoreItem(GetType(Single), "p22.Y", DrawShape.aRect2.p2.Y, "", "03. Shape"))
            ps.Add(New PropertyStoreItem(GetType(Integer), "StyleId2", DrawShape.aRect2.StyleId, "", "03. Shape"))
            ps.Add(New PropertyStoreItem(GetType(String), "Patterns2", DrawShape.Patterns2, "", "03. Shape"))

            ' Both symbols go through the same helper into the same category.
            ' GetDrawShapePropertyStore reads them back in this order, Symbol1 then Symbol2.
            PropertyStoreAddDrawSym(ps, DrawShape.Symbol1, "04. Symbol")
            PropertyStoreAddDrawSym(ps, DrawShape.Symbol2, "04. Symbol")

            ' All five text blocks share the "05. Text" category and are read back in order, Text1
            ' through Text5.
            PropertyStoreAddDrawTxt(ps, DrawShape.Text1, "05. Text")
            PropertyStoreAddDrawTxt(ps, DrawShape.Text2, "05. Text")
            PropertyStoreAddDrawTxt(ps, DrawShape.Text3, "05. Text")
            PropertyStoreAddDrawTxt(ps, DrawShape.Text4, "05. Text")
            PropertyStoreAddDrawTxt(ps, DrawShape.Text5, "05. Text")

            ps.Add(New PropertyStoreItem(GetType(String), "ImageFile", DrawShape.ImageFile, "", "06. Image"))
            ' Image is carried as a string property, beside the file path held in ImageFile.
            ps.Add(New PropertyStoreItem(GetType(String), "Image", DrawShape.Image, "", "06. Image"))

            ps.Add(New PropertyStoreItem(GetType(String), "SVGContent1", DrawShape.SVGContent1, "", "07. SVGContent"))
            ps.Add(New PropertyStoreItem(GetType(String), "SVGContent2", DrawShape.SVGContent2, "", "07. SVGContent"))

            ' Repeats, Dx and Dy are edited as independent numbers, and nothing here relates one
            ' to another.
            ps.Add(New PropertyStoreItem(GetType(Integer), "Repeats", DrawShape.Repeats, "", "08. Repeat"))
            ps.Add(New PropertyStoreItem(GetType(Single), "Dx", DrawShape.Dx, "", "08. Repeat"))
            ps.Add(New PropertyStoreItem(GetType(Single), "Dy", DrawShape.Dy, "", "08. Repeat"))

            ps.Add(New PropertyStoreItem(GetType(Boolean), "Visible", DrawShape.Visible, "", "09. Misc"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Active", DrawShape.Active, "", "09. Misc"))

            RadTextBox.Text = ""

            Return ps

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes shape values back by item name and then saves. If an exception occurs, the fields
    ''' assigned so far stay changed and Save is skipped, as in GetDrawMapPropertyStore.
    ''' </summary>
    Private Sub GetDrawShapePropertyStore(ByVal ps As RadPropertyStore, ByVal DrawShape As DrawShape)
        Try

            DrawShape.ShapeId = ps("ShapeId").Value
            DrawShape.ShapeName = ps("ShapeName").Value
            DrawShape.Sequence = ps("Sequence").Value

            PropertyStoreGetDrawTxt(ps, DrawShape.DesignTitle)

            DrawShape.Anchor = ps("Anchor").Value

            DrawShape.ShapeType1 = ps("ShapeType1").Value
            ' Uses the same key mapping as the builder: the first digit is the point and the
            ' second is the rectangle, so "p21.Y" feeds aRect1.p2.Y.
            DrawShape.aRect1.p1.X = ps("p11.X").Value
            DrawShape.aRect1.p1.Y = ps("p11.Y").Value
            DrawShape.aRect1.p2.X = ps("p21.X").Value
            DrawShape.aRect1.p2.Y = ps("p21.Y").Value
            DrawShape.aRect1.StyleId = ps("StyleId1").Value
            DrawShape.Patterns1 = ps("Patterns1").Value

            DrawShape.ShapeType2 = ps("ShapeType2").Value
            DrawShape.aRect2.p1.X = ps("p12.X").Value
            DrawShape.aRect2.p1.Y = ps("p12.Y").Value
            DrawShape.aRect2.p2.X = ps("p22.X").Value
            DrawShape.aRect2.p2.Y = ps("p22.Y").Value
            DrawShape.aRect2.StyleId = ps("StyleId2").Value
            DrawShape.Patterns2 = ps("Patterns2").Value

            ' The symbol and text helpers are called in the same sequence as in
            ' DrawShapePropertyStore, so each one reads the items that were added for it.
            PropertyStoreGetDrawSym(ps, DrawShape.Symbol1)
            PropertyStoreGetDrawSym(ps, DrawShape.Symbol2)

            PropertyStoreGetDrawTxt(ps, DrawShape.Text1)
            PropertyStoreGetDrawTxt(ps, DrawShape.Text2)
            PropertyStoreGetDrawTxt(ps, DrawShape.Text3)
            PropertyStoreGetDrawTxt(ps, DrawShape.Text4)
            PropertyStoreGetDrawTxt(ps, DrawShape.Text5)

            DrawShape.ImageFile = ps("ImageFile").Value
            DrawShape.Image = ps("Image").Value

            DrawShape.SVGContent1 = ps("SVGContent1").Value
            DrawShape.SVGContent2 = ps("SVGContent2").Value

            DrawShape.Repeats = ps("Repeats").Value
            DrawShape.Dx = ps("Dx").Value
            DrawShape.Dy = ps("Dy").Value

            DrawShape.Visible = ps("Visible").Value
            DrawShape.Active = ps("Active").Value

            ' Persists the shape only after every property, including all symbol and text items,
            ' has been copied without error.
            DrawShape.Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the grid model for a chart axis. It covers range and scale options, two titles, a
    ''' marker, the major and minor grids with their annotations, a zero grid line and a legend
    ''' line. It follows the same contract as the other builders: named items, numbered categories,
    ''' and Nothing with a message box on failure.
    ''' </summary>
    Private Function DrawAxisPropertyStore(ByVal DrawAxis As DrawAxis) As RadPropertyStore
        Try

            Dim ps As New RadPropertyStore

            ps.Add(New PropertyStoreItem(GetType(Guid), "AxisId", DrawAxis.AxisId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Draw.AxisDirection), "Direction", DrawAxis.Direction, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayLeftBottom", DrawAxis.DisplayLeftBottom, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayRightTop", DrawAxis.DisplayRightTop, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Single), "StartValue", DrawAxis.StartValue, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Single), "EndValue", DrawAxis.EndValue, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "UseLevelValue", DrawAxis.UseLevelValue, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Single), "LevelValue", DrawAxis.LevelValue, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "LogarithmicScale", DrawAxis.LogarithmicScale, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "TimeScale", DrawAxis.TimeScale, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "SkipIfNoData", DrawAxis.SkipIfNoData, "", "01. General"))

            ' Scale is the only value here passed through Utilities.Strings.nz, with -999 as its
            ' second argument, before being stored as a Single item.
            ps.Add(New PropertyStoreItem(GetType(Single), "Scale", Utilities.Strings.nz(DrawAxis.Scale, -999), "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Draw.AxisFit), "Fit", DrawAxis.Fit, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Single), "Distance", DrawAxis.Distance, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Stack", DrawAxis.Stack, "", "01. General"))

            PropertyStoreAddDrawTxt(ps, DrawAxis.Title1, "02. Title")
            PropertyStoreAddDrawTxt(ps, DrawAxis.Title2, "02. Title")

            PropertyStoreAddDrawSym(ps, DrawAxis.Marker, "03. Marker")

            ' Each grid takes its settings from PropertyStoreAddDrawGrid and its annotation text
            ' from PropertyStoreAddDrawTxt, under separate categories. Grid lines and their labels
            ' therefore appear as two groups in the grid.
            PropertyStoreAddDrawGrid(ps, DrawAxis.MajorGrid, "04. Major Grid")
            PropertyStoreAddDrawTxt(ps, DrawAxis.MajorGrid.Annotation, "05. Major Grid - Annotation")

            ' The four skip flags are placed in the major-grid annotation category, beside that
            ' annotation's text items.
            ps.Add(New PropertyStoreItem(GetType(Boolean), "SkipFirst1", DrawAxis.SkipFirst1, "", "05. Major Grid - Annotation"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "SkipFirst2", DrawAxis.SkipFirst2, "", "05. Major Grid - Annotation"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "SkipLast2", DrawAxis.SkipLast2, "", "05. Major Grid - Annotation"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "SkipLast1", DrawAxis.SkipLast1, "", "05. Major Grid - Annotation"))

            PropertyStoreAddDrawGrid(ps, DrawAxis.MinorGrid, "06. Minor Grid")
            ' The minor grid's annotation gets its own category, "07.", separate from the major
            ' one.
            PropertyStoreAddDrawTxt(ps, DrawAxis.MinorGrid.Annotation, "07. Minor Grid - Annotation")

            ' The zero grid line and the legend line hold their style as plain integers, like the
            ' StyleId items on shape rectangles.
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayZeroGridLine", DrawAxis.DisplayZeroGridLine, "", "08. Zero Grid Line"))
            ps.Add(New PropertyStoreItem(GetType(Integer), "ZeroGridLineStyleId", DrawAxis.ZeroGridLineStyleId, "", "08. Zero Grid Line"))

            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayLegendLine", DrawAxis.DisplayLegendLine, "", "10. Legend Line"))
            ps.Add(New PropertyStoreItem(GetType(Integer), "LegendLineStyleId", DrawAxis.LegendLineStyleId, "", "10. Legend Line"))
            ps.Add(New PropertyStoreItem(GetType(Single), "LegendLineDistance", DrawAxis.LegendLineDistance, "", "10. Legend Line"))
            ps.Add(New PropertyStoreItem(GetType(Single), "LegendLineLength", DrawAxis.LegendLineLength, "", "10. Legend Line"))

            ' Clears the form's text box, as the map and shape builders do before returning their
            ' stores.
            RadTextBox.Text = ""

            Return ps

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

End Class
