' Copies the settings of drawing header and drawing area objects to and from a RadPropertyStore so
' they can be edited as a property list. DrawAreaPropertyStore builds a store from a DrawArea, one
' named and categorised item per setting. GetDrawAreaPropertyStore reads the same names back into
' the DrawArea and saves it, and GetDrawHeaderPropertyStore does the same for a DrawHeader. Values
' are found only by item name, so the names used when building a store must match the names read
' back exactly. Each routine catches its own exceptions and shows them in a message box instead of
' passing them to the caller.
Imports Telerik.WinControls.UI
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.Data
Imports Telerik.Charting
Imports System.Drawing
Imports System.Reflection.Emit
Imports Telerik.WinControls
Imports MapUtilities2.Map
Imports Telerik.Windows.Documents.Fixed.Model.Objects
Imports Telerik.Windows.Documents.Fixed.Model.Strokes
Imports Newtonsoft.Json
Imports Telerik.WinControls.UI.PropertyGridItems
Imports ImportUtilities2.GeoImport
Imports Newtonsoft.Json.Linq
Imports Telerik.WinControls.Data.FilterOperator
Imports ProjectionUtilities.Projection
Imports System.Data.OleDb
Imports Telerik.WinControls.UI.Export
Imports Telerik.Windows.Documents.Spreadsheet.Expressions.Functions
Imports Telerik.Windows.Documents.Spreadsheet.PropertySystem
Imports Telerik.Windows.Data
Imports System.Net.Mime.MediaTypeNames
Imports SystemUtilities2.SystemUtilities
Imports Telerik.Windows.Documents.Spreadsheet.Model.Shapes
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls.UI.Localization
Imports Telerik.WinControls.Enumerations
Imports ImportUtilities2.ImportUtilities
Imports PointUtilities.PointUtilities
Imports DrawUtilities2.Draw
Imports ChartUtilities2.ChartUtilities
Imports ChartUtilities2
Imports SystemUtilities2
Imports Telerik.WinControls.UI.Docking.AutoHide
Imports DBUtilities
Imports Utilities.Utilities
Imports QuickImportUtilities.QuickImportUtilities
Imports MBuilderUtilities.MBuilderUtilities
Imports SharpMap.Geometries
Imports PivotUtilities.Pivot
Imports System.Globalization.CultureInfo
Imports System.Threading.Thread
Imports System.Web
Imports LicenseUtilities.License
Imports GeoAPI.Geometries
Imports SharpMap.Data.Providers.Geometry
Imports DrawTxt = DrawUtilities2.Draw.DrawTxt

Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

#Region "Point"
#End Region

#Region "Get Properties"

    ''' <summary>
    ''' Writes the edited values in ps back onto DrawHeader and then saves it. The symbol, the
    ''' continuation and page texts, and the logo are read through helper routines that look for
    ''' their own items in the same store, so that store must have been built with the matching add
    ''' helpers.
    ''' </summary>
    Private Sub GetDrawHeaderPropertyStore(ps As RadPropertyStore, DrawHeader As DrawUtilities2.DrawHeader)
        Try
            PropertyStoreGetDrawSym(ps, DrawHeader.Symbol)
            PropertyStoreGetDrawTxt(ps, DrawHeader.Continuation)
            PropertyStoreGetDrawTxt(ps, DrawHeader.PageText)
            PropertyStoreGetDrawLogo(ps, DrawHeader.Logo)
            ' Each Value comes back as Object and is converted implicitly to the property's type.
            ' A name that is not in the store, or a value that cannot be converted, ends in an
            ' exception that is caught below.
            DrawHeader.CADLayer = ps("CADLayer").Value
            DrawHeader.Visible = ps("Visible").Value
            DrawHeader.Active = ps("Active").Value
            ' Save is reached only if every earlier read succeeded. If a later read fails, the
            ' assignments already made stay on the in-memory object but are not saved.
            DrawHeader.Save()

        Catch ex As Exception
            ' The full exception text is shown and then swallowed, so the caller gets no sign that
            ' the header was not saved.
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a new store from the current state of DrawArea. Each item is given a type, a name,
    ''' the current value, an empty description and a category. The two-digit prefixes on the
    ''' category names make them sort in the order listed here.
    ''' </summary>
    Private Function DrawAreaPropertyStore(DrawArea As DrawUtilities2.DrawArea) As RadPropertyStore
        Try
            Dim ps As New RadPropertyStore
            ' Every name added here is read back under the identical string in
            ' GetDrawAreaPropertyStore. Renaming an item on only one side makes that lookup fail,
            ' which aborts the whole read-back before Save.
            ps.Add(New PropertyStoreItem(GetType(Guid), "AreaId", DrawArea.AreaId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "AreaName", DrawArea.AreaName, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Guid), "sAreaId", DrawArea.sAreaId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Integer), "Sequence", DrawArea.Sequence, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(DrawUtilities2.Draw.AxisDirection), "PrimaryAxisDirection", DrawArea.PrimaryAxisDirection, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Integer), "Page", DrawArea.Page, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(AnchorStyles), "Anchor", DrawArea.Anchor, "", "01. General"))
            ' The anchor point is split into two Single items because each store item holds a
            ' single value. GetDrawAreaPropertyStore joins the pair back into one PointF.
            ps.Add(New PropertyStoreItem(GetType(Single), "AnchorPoint.X", DrawArea.AnchorPoint.X, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Single), "AnchorPoint.Y", DrawArea.AnchorPoint.Y, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Master", DrawArea.Master, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "MasterScale", DrawArea.MasterScale, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisableBoundaries", DrawArea.DisableBoundaries, "", "01. General"))

            ' The design title's text settings are added by a helper under this category. They are
            ' read back by PropertyStoreGetDrawTxt on the same DrawTxt object, so the two helpers
            ' must agree on item names.
            PropertyStoreAddDrawTxt(ps, DrawArea.DesignTitle, "02. DesignStyle and DesignTitle")
            ps.Add(New PropertyStoreItem(GetType(Integer), "DesignStyleId", DrawArea.DesignStyleId, "", "02. DesignStyle and DesignTitle"))

            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayOuterBoundary", DrawArea.DisplayOuterBoundary, "", "03. Outer Boundary"))
            ' Each boundary rectangle is flattened into dotted names for its two corner points, p1
            ' and p2, plus a style id. These are written back field by field onto the same
            ' boundary objects.
            ps.Add(New PropertyStoreItem(GetType(Single), "OuterBoundary.p1.X", DrawArea.oBoundary.p1.X, "", "03. Outer Boundary"))
            ps.Add(New PropertyStoreItem(GetType(Single), "OuterBoundary.p1.Y", DrawArea.oBoundary.p1.Y, "", "03. Outer Boundary"))
            ps.Add(New PropertyStoreItem(GetType(Single), "OuterBoundary.p2.X", DrawArea.oBoundary.p2.X, "", "03. Outer Boundary"))
            ps.Add(New PropertyStoreItem(GetType(Single), "OuterBoundary.p2.Y", DrawArea.oBoundary.p2.Y, "", "03. Outer Boundary"))
            ps.Add(New PropertyStoreItem(GetType(Integer), "OuterBoundary.StyleId", DrawArea.oBoundary.StyleId, "", "03. Outer Boundary"))

            ' The top and bottom display flags sit in the outer boundary category but are separate
            ' DrawArea properties, not fields of oBoundary.
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayTopBoundary", DrawArea.DisplayTopBoundary, "", "03. Outer Boundary"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayBottomBoundary", DrawArea.DisplayBottomBoundary, "", "03. Outer Boundary"))

            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayInnerBoundary", DrawArea.DisplayInnerBoundary, "", "04. Inner Boundary"))
            ps.Add(New PropertyStoreItem(GetType(Single), "InnerBoundary.p1.X", DrawArea.iBoundary.p1.X, "", "04. Inner Boundary"))
            ps.Add(New PropertyStoreItem(GetType(Single), "InnerBoundary.p1.Y", DrawArea.iBoundary.p1.Y, "", "04. Inner Boundary"))
            ps.Add(New PropertyStoreItem(GetType(Single), "InnerBoundary.p2.X", DrawArea.iBoundary.p2.X, "", "04. Inner Boundary"))
            ps.Add(New PropertyStoreItem(GetType(Single), "InnerBoundary.p2.Y", DrawArea.iBoundary.p2.Y, "", "04. Inner Boundary"))
            ps.Add(New PropertyStoreItem(GetType(Integer), "InnerBoundary.StyleId", DrawArea.iBoundary.StyleId, "", "04. Inner Boundary"))

            ' The text boundary has corner points only. It has no display flag and no StyleId, and
            ' the read-back side matches this.
            ps.Add(New PropertyStoreItem(GetType(Single), "TextBoundary.p1.X", DrawArea.tBoundary.p1.X, "", "05. Text Boundary"))
            ps.Add(New PropertyStoreItem(GetType(Single), "TextBoundary.p1.Y", DrawArea.tBoundary.p1.Y, "", "05. Text Boundary"))
            ps.Add(New PropertyStoreItem(GetType(Single), "TextBoundary.p2.X", DrawArea.tBoundary.p2.X, "", "05. Text Boundary"))
            ps.Add(New PropertyStoreItem(GetType(Single), "TextBoundary.p2.Y", DrawArea.tBoundary.p2.Y, "", "05. Text Boundary"))

            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayStartLine", DrawArea.DisplayStartLine, "", "06. Start / End Line"))
            ps.Add(New PropertyStoreItem(GetType(Integer), "StartLineStyleId", DrawArea.StartLineStyleId, "", "06. Start / End Line"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayEndLine", DrawArea.DisplayEndLine, "", "06. Start / End Line"))
            ps.Add(New PropertyStoreItem(GetType(Integer), "EndLineStyleId", DrawArea.EndLineStyleId, "", "06. Start / End Line"))

            PropertyStoreAddDrawTxt(ps, DrawArea.Title1, "07. Title")
            ' Both titles go into one category through the same helper. Keeping their item names
            ' apart is left to the helper.
            PropertyStoreAddDrawTxt(ps, DrawArea.Title2, "07. Title")

            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayPrimaryAxis", DrawArea.DisplayPrimaryAxis, "", "08. Axis"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayPrimaryAxis2", DrawArea.DisplayPrimaryAxis2, "", "08. Axis"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayDependentAxis", DrawArea.DisplayDependentAxis, "", "08. Axis"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayDependentAxis2", DrawArea.DisplayDependentAxis2, "", "08. Axis"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "IdenticalScales", DrawArea.IdenticalScales, "", "08. Axis"))

            ps.Add(New PropertyStoreItem(GetType(String), "Table", DrawArea.Table, "", "09. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "PrimaryExpr", DrawArea.PrimaryExpr, "", "09. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "DependentExpr", DrawArea.DependentExpr, "", "09. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "LevelExpr", DrawArea.LevelExpr, "", "09. Data"))
            ps.Add(New PropertyStoreItem(GetType(String), "OffsetExpr", DrawArea.OffsetExpr, "", "09. Data"))

            ps.Add(New PropertyStoreItem(GetType(String), "SVGContent", DrawArea.SVGContent, "", "10. SVG"))

            ps.Add(New PropertyStoreItem(GetType(Boolean), "SkipIfNoData", DrawArea.SkipIfNoData, "", "11. Misc"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Shrink", DrawArea.Shrink, "", "11. Misc"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Append", DrawArea.Append, "", "11. Misc"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayContinuation", DrawArea.DisplayContinuation, "", "11. Misc"))
            ps.Add(New PropertyStoreItem(GetType(String), "CADLayer", DrawArea.CADLayer, "", "11. Misc"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Visible", DrawArea.Visible, "", "11. Misc"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Active", DrawArea.Active, "", "11. Misc"))
            ' Every build also clears RadTextBox on the form, so calling this routine resets that
            ' box.
            RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On failure the caller receives Nothing instead of a store and must check for it
            ' before using the result.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the edited store back into DrawArea and saves it. The reads follow a different order
    ''' from the build, which is fine because items are looked up only by name.
    ''' </summary>
    Private Sub GetDrawAreaPropertyStore(ps As RadPropertyStore, DrawArea As DrawUtilities2.DrawArea)
        Try
            DrawArea.AreaId = ps("AreaId").Value
            DrawArea.AreaName = ps("AreaName").Value
            DrawArea.sAreaId = ps("sAreaId").Value
            DrawArea.Sequence = ps("Sequence").Value
            DrawArea.PrimaryAxisDirection = ps("PrimaryAxisDirection").Value
            DrawArea.Table = ps("Table").Value
            DrawArea.PrimaryExpr = ps("PrimaryExpr").Value
            DrawArea.DependentExpr = ps("DependentExpr").Value
            DrawArea.LevelExpr = ps("LevelExpr").Value
            DrawArea.OffsetExpr = ps("OffsetExpr").Value
            DrawArea.Page = ps("Page").Value
            DrawArea.Anchor = ps("Anchor").Value
            ' The anchor is replaced with a new PointF built from the two Single items. For
            ' example, AnchorPoint.X = 12.5 and AnchorPoint.Y = 40 give PointF(12.5, 40).
            DrawArea.AnchorPoint = New PointF(ps("AnchorPoint.X").Value, ps("AnchorPoint.Y").Value)
            DrawArea.Master = ps("Master").Value
            DrawArea.MasterScale = ps("MasterScale").Value
            DrawArea.DisableBoundaries = ps("DisableBoundaries").Value
            ' The design title is read back through the same DrawTxt object that was passed to
            ' PropertyStoreAddDrawTxt when the store was built.
            PropertyStoreGetDrawTxt(ps, DrawArea.DesignTitle)
            DrawArea.DesignStyleId = ps("DesignStyleId").Value
            DrawArea.DisplayOuterBoundary = ps("DisplayOuterBoundary").Value
            ' The boundary corner values are assigned straight into the fields of the existing
            ' oBoundary, iBoundary and tBoundary objects, not into new objects.
            DrawArea.oBoundary.p1.X = ps("OuterBoundary.p1.X").Value
            DrawArea.oBoundary.p1.Y = ps("OuterBoundary.p1.Y").Value
            DrawArea.oBoundary.p2.X = ps("OuterBoundary.p2.X").Value
            DrawArea.oBoundary.p2.Y = ps("OuterBoundary.p2.Y").Value
            DrawArea.oBoundary.StyleId = ps("OuterBoundary.StyleId").Value
            DrawArea.DisplayTopBoundary = ps("DisplayTopBoundary").Value
            DrawArea.DisplayBottomBoundary = ps("DisplayBottomBoundary").Value
            DrawArea.DisplayInnerBoundary = ps("DisplayInnerBoundary").Value
            DrawArea.iBoundary.p1.X = ps("InnerBoundary.p1.X").Value
            DrawArea.iBoundary.p1.Y = ps("InnerBoundary.p1.Y").Value
            DrawArea.iBoundary.p2.X = ps("InnerBoundary.p2.X").Value
            DrawArea.iBoundary.p2.Y = ps("InnerBoundary.p2.Y").Value
            DrawArea.iBoundary.StyleId = ps("InnerBoundary.StyleId").Value
            DrawArea.tBoundary.p1.X = ps("TextBoundary.p1.X").Value
            DrawArea.tBoundary.p1.Y = ps("TextBoundary.p1.Y").Value
            DrawArea.tBoundary.p2.X = ps("TextBoundary.p2.X").Value
            DrawArea.tBoundary.p2.Y = ps("TextBoundary.p2.Y").Value
            DrawArea.DisplayStartLine = ps("DisplayStartLine").Value
            DrawArea.StartLineStyleId = ps("StartLineStyleId").Value
            DrawArea.DisplayEndLine = ps("DisplayEndLine").Value
            DrawArea.EndLineStyleId = ps("EndLineStyleId").Value
            ' Title1 and Title2 are read in the same order in which they were added.
            PropertyStoreGetDrawTxt(ps, DrawArea.Title1)
            PropertyStoreGetDrawTxt(ps, DrawArea.Title2)
            DrawArea.DisplayPrimaryAxis = ps("DisplayPrimaryAxis").Value
            DrawArea.DisplayPrimaryAxis2 = ps("DisplayPrimaryAxis2").Value
            DrawArea.DisplayDependentAxis = ps("DisplayDependentAxis").Value
            DrawArea.DisplayDependentAxis2 = ps("DisplayDependentAxis2").Value
            DrawArea.IdenticalScales = ps("IdenticalScales").Value
            DrawArea.SVGContent = ps("SVGContent").Value
            DrawArea.SkipIfNoData = ps("SkipIfNoData").Value
            DrawArea.Shrink = ps("Shrink").Value
            DrawArea.Append = ps("Append").Value
            DrawArea.DisplayContinuation = ps("DisplayContinuation").Value
            DrawArea.CADLayer = ps("CADLayer").Value
            DrawArea.Visible = ps("Visible").Value
            DrawArea.Active = ps("Active").Value
            ' Save runs only after all of the reads above have succeeded. A failure partway
            ' through leaves the area partly updated in memory and not saved.
            DrawArea.Save()
        Catch ex As Exception
            ' As in the header routine, the error is shown and swallowed, so the caller cannot
            ' tell that the save was skipped.
            MsgBox(ex.ToString)
        End Try

    End Sub


#End Region


End Class
