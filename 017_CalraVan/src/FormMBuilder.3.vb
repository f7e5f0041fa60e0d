' Copies the settings of feature, category, tile and grid records to and from Telerik
' RadPropertyStore collections that serve as editable property-grid data. The builder functions
' add one typed PropertyStoreItem per setting, each with a value, an empty description and a
' numbered group label, then clear the shared RadTextBox and return the store. The Get methods
' look up items by the same names, write their values back onto the object and then call Save. An
' item name used on one side must match on the other, because a lookup by a missing name throws.
' Any exception is shown in a message box instead of being passed to the caller.
Imports System.IO
Imports System.Math
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Eyeshot.Entities

Imports System.Net.Mail
Imports System.Drawing.Drawing2D
Imports Telerik.Windows.Documents.Fixed.Model
Imports Telerik.Windows.Documents.Fixed.TextSearch
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.Primitives
Imports System.Net.Http
Imports System.Net.Http.Headers

Imports Newtonsoft.Json
Imports MBuilderUtilities

Partial Public Class FormMBuilder
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' A text box shared by the store builders, each of which clears its Text before returning. If
    ''' this field is Nothing at that point, the resulting exception is caught and the builder
    ''' returns Nothing.
    ''' </summary>
    Public WithEvents RadTextBox As Telerik.WinControls.UI.RadTextBox

#Region "Properties"

    ''' <summary>
    ''' Copies each store item into the matching field of MFeature, looking items up by name through
    ''' the store's indexer. Each Value is an Object and is converted to the field's type when
    ''' assigned. If a name is missing or a conversion fails, the fields assigned before it stay
    ''' changed on the object, the rest keep their old values, and Save is skipped.
    ''' </summary>
    Public Sub GetMFeaturePropertyStore(ps As RadPropertyStore, MFeature As mFeature)
        Try
            With MFeature
                .BlockId = ps("BlockId").Value
                .FeatureId = ps("FeatureId").Value
                .Sequence = ps("Sequence").Value
                .Feature = ps("Feature").Value
                .Description = ps("Description").Value
                .LayerName = ps("LayerName").Value
                .FeatureType = ps("FeatureType").Value
                .Plane = ps("Plane").Value
                .Clear = ps("Clear").Value
                .Visible = ps("Visible").Value

                .ParentTable = ps("ParentTable").Value
                .ParentColorExpr = ps("ParentColorExpr").Value
                .ParentMaterialExpr = ps("ParentMaterialExpr").Value

                .DataTable = ps("DataTable").Value
                .PExpr = ps("PExpr").Value
                .XExpr = ps("XExpr").Value
                .YExpr = ps("YExpr").Value
                .TExpr = ps("TExpr").Value
                .DExpr = ps("DExpr").Value
                .ZExpr = ps("ZExpr").Value

                .dXExpr = ps("dXExpr").Value
                .dYExpr = ps("dYExpr").Value
                .X1Expr = ps("X1Expr").Value
                .Y1Expr = ps("Y1Expr").Value
                .D1Expr = ps("D1Expr").Value
                .Z1Expr = ps("Z1Expr").Value
                .X2Expr = ps("X2Expr").Value
                .Y2Expr = ps("Y2Expr").Value
                .D2Expr = ps("D2Expr").Value
                .Z2Expr = ps("Z2Expr").Value

                .WKTExpr = ps("WKTExpr").Value

                .V1Expr = ps("V1Expr").Value
                .V2Expr = ps("V2Expr").Value
                .AngleXExpr = ps("AngleXExpr").Value
                .AngleYExpr = ps("AngleYExpr").Value
                .AngleZExpr = ps("AngleZExpr").Value
                .DistanceExpr = ps("DistanceExpr").Value
                .TextExpr1 = ps("TextExpr1").Value
                .TextExpr2 = ps("TextExpr2").Value
                .TextExpr3 = ps("TextExpr3").Value
                .TextExpr4 = ps("TextExpr4").Value
                .TextExpr5 = ps("TextExpr5").Value
                .ColorExpr = ps("ColorExpr").Value
                .MaterialExpr = ps("MaterialExpr").Value
                .BlockExpr = ps("BlockExpr").Value
                .FeatureBlockExpr = ps("FeatureBlockExpr").Value

                .Clip = ps("Clip").Value
                .ValueScale = ps("ValueScale").Value
                .LogScale = ps("LogScale").Value
                .RelativeScale = ps("RelativeScale").Value
                .dx = ps("dx").Value
                .dy = ps("dy").Value
                .dz = ps("dz").Value
                .XWidth = ps("XWidth").Value
                .YWidth = ps("YWidth").Value
                .ZHeight = ps("ZHeight").Value

                .FeatureColor = ps("FeatureColor").Value
                .FeatureOpacity = ps("FeatureOpacity").Value
                .FeatureMaterial = ps("FeatureMaterial").Value
                .FeatureMaterialScale = ps("FeatureMaterialScale").Value
                .FeatureLineType = ps("FeatureLineType").Value
                .FeatureLineWeight = ps("FeatureLineWeight").Value
                .FeatureBlock = ps("FeatureBlock").Value
                .AllowBlockCreate = ps("AllowBlockCreate").Value

                .SurfaceType = ps("SurfaceType").Value
                .SurfaceMaxLength = ps("SurfaceMaxLength").Value
                .SurfaceMinAngle = ps("SurfaceMinAngle").Value
                .SurfacePersist = ps("SurfacePersist").Value
                .SurfaceDisplayPoints = ps("SurfaceDisplayPoints").Value

                ' The major and minor contour settings are read by a helper that receives the
                ' whole store. The item names it uses are defined there, not in this With block.
                Me.PropertyStoreGetMContours(ps, .MajorContours)
                Me.PropertyStoreGetMContours(ps, .MinorContours)


                .MapActive = ps("MapActive").Value
                .MapId = ps("MapId").Value
                .MapNx = ps("MapNx").Value
                .MapNy = ps("MapNy").Value
                .ProjectionExpr = ps("ProjectionExpr").Value

                .CategoryActive = ps("CategoryActive").Value
                .CategoryType = ps("CategoryType").Value
                .CategoryMask = ps("CategoryMask").Value
                .CategoryMaxItems = ps("CategoryMaxItems").Value
                .CategoryMerge = ps("CategoryMerge").Value

                .TextDisplayType = ps("TextDisplayType").Value
                ' Each of the five text settings is filled by the same helper, again given the
                ' whole store.
                Me.PropertyStoreGetMText(ps, .Text1)
                Me.PropertyStoreGetMText(ps, .Text2)
                Me.PropertyStoreGetMText(ps, .Text3)
                Me.PropertyStoreGetMText(ps, .Text4)
                Me.PropertyStoreGetMText(ps, .Text5)
                .RelativeTextScale = ps("RelativeTextScale").Value

                .GridActive = ps("GridActive").Value
                .GridMinValue = ps("GridMinValue").Value
                .GridMaxValue = ps("GridMaxValue").Value
                .GridInterval = ps("GridInterval").Value
                .GridColor = ps("GridColor").Value
                .GridLineType = ps("GridLineType").Value
                .GridLineWeight = ps("GridLineWeight").Value
                .GridTextHeight = ps("GridTextHeight").Value

                .AddData = ps("AddData").Value
                .KeyColumn = ps("KeyColumn").Value
                .TitleMask = ps("TitleMask").Value
                .DataColumn1 = ps("DataColumn1").Value
                .DataColumn2 = ps("DataColumn2").Value
                .DataColumn3 = ps("DataColumn3").Value
                .DataColumn4 = ps("DataColumn4").Value
                .DataColumn5 = ps("DataColumn5").Value

                .FormRelationId = ps("FormRelationId").Value
                .IncludeInSections = ps("IncludeInSections").Value
                .AddSnap = ps("AddSnap").Value

                .Active = ps("Active").Value

                ' Save runs only after every lookup and assignment above has succeeded, so a
                ' record is never saved from a partly read store.
                .Save()

            End With

        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown to the user. The method
            ' then returns normally, so the caller cannot tell that the read or the save failed.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an editable store for one category record: identity and name fields, a file name,
    ''' style settings and flags. The group labels start with numbers ("01.", "02.", "04.", "10.")
    ''' so that the groups sort in that order by label. Filename sits alone in its own "02." group,
    ''' apart from the "01." items.
    ''' </summary>
    Private Function MCategoryPropertyStore(MCategory As mCategory) As RadPropertyStore
        Try

            Dim ps As New RadPropertyStore

            ' The Guid, Integer, String, Color, Single and Boolean types given here set the item
            ' type for each value. GetMCategoryPropertyStore reads the values back under these
            ' exact names.
            ps.Add(New PropertyStoreItem(GetType(Guid), "FeatureId", MCategory.FeatureId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Guid), "CategoryId", MCategory.CategoryId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Integer), "Sequence", MCategory.Sequence, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "Category", MCategory.Category, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "Description", MCategory.Description, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "Filename", MCategory.Filename, "", "02. General"))


            ps.Add(New PropertyStoreItem(GetType(Color), "FeatureColor", MCategory.FeatureColor, "", "04. Style"))
            ps.Add(New PropertyStoreItem(GetType(String), "FeatureMaterial", MCategory.FeatureMaterial, "", "04. Style"))
            ps.Add(New PropertyStoreItem(GetType(String), "FeatureLineType", MCategory.FeatureLineType, "", "04. Style"))
            ps.Add(New PropertyStoreItem(GetType(Single), "FeatureLineWeight", MCategory.FeatureLineWeight, "", "04. Style"))


            ps.Add(New PropertyStoreItem(GetType(Boolean), "Active", MCategory.Active, "", "10. Misc."))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Visible", MCategory.Visible, "", "10. Misc."))

            ' The shared text box is cleared each time a new store is built.
            RadTextBox.Text = ""

            Return ps

        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Returns Nothing on any failure, so a caller binding the result must allow for a
            ' missing store.
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Reverses MCategoryPropertyStore by reading the same twelve item names back into MCategory
    ''' and then saving it. A failed lookup leaves the fields assigned so far changed on the object,
    ''' and Save is not called.
    ''' </summary>
    Public Sub GetMCategoryPropertyStore(ps As RadPropertyStore, MCategory As mCategory)
        Try
            With MCategory
                .FeatureId = ps("FeatureId").Value
                .CategoryId = ps("CategoryId").Value
                .Sequence = ps("Sequence").Value
                .Category = ps("Category").Value
                .Description = ps("Description").Value
                .Filename = ps("Filename").Value

                .FeatureColor = ps("FeatureColor").Value
                .FeatureMaterial = ps("FeatureMaterial").Value
                .FeatureLineType = ps("FeatureLineType").Value
                .FeatureLineWeight = ps("FeatureLineWeight").Value


                .Active = ps("Active").Value
                .Visible = ps("Visible").Value

                .Save()

            End With

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a store for one tile: identity, name, file and a rectangular boundary given by two
    ''' corner coordinates.
    ''' </summary>
    Private Function MTilePropertyStore(MTile As mTile) As RadPropertyStore
        Try

            Dim ps As New RadPropertyStore

            ps.Add(New PropertyStoreItem(GetType(Guid), "FeatureId", MTile.FeatureId, "", "01. General"))
            ' The tile's TileId is stored under the item name "CategoryId". GetMTilePropertyStore
            ' reads it back from that same name, so a rename must change both places.
            ps.Add(New PropertyStoreItem(GetType(Guid), "CategoryId", MTile.TileId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Integer), "Sequence", MTile.Sequence, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "Tile", MTile.Tile, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "Description", MTile.Description, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "Filename", MTile.Filename, "", "02. File"))

            ' The two corners are stored as they are. Nothing here checks that X1 is less than X2
            ' or that Y1 is less than Y2.
            ps.Add(New PropertyStoreItem(GetType(Double), "X1", MTile.X1, "", "04. Boundary"))
            ps.Add(New PropertyStoreItem(GetType(Double), "Y1", MTile.Y1, "", "04. Boundary"))
            ps.Add(New PropertyStoreItem(GetType(Double), "X2", MTile.X2, "", "04. Boundary"))
            ps.Add(New PropertyStoreItem(GetType(Double), "Y2", MTile.Y2, "", "04. Boundary"))

            RadTextBox.Text = ""

            Return ps

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Writes the tile store back onto MTile by item name and then saves it. This must stay in step
    ''' with the names used by MTilePropertyStore.
    ''' </summary>
    Public Sub GetMTilePropertyStore(ps As RadPropertyStore, MTile As mTile)
        Try
            With MTile
                .FeatureId = ps("FeatureId").Value
                ' Reads "CategoryId" into TileId, matching the name under which MTilePropertyStore
                ' stored it.
                .TileId = ps("CategoryId").Value
                .Sequence = ps("Sequence").Value
                .Tile = ps("Tile").Value
                .Description = ps("Description").Value
                .Filename = ps("Filename").Value
                .X1 = ps("X1").Value
                .Y1 = ps("Y1").Value
                .X2 = ps("X2").Value
                .Y2 = ps("Y2").Value

                .Save()

            End With

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a store for one grid definition: general placement and range values, major and minor
    ''' line styles, and text styling, each under its own numbered group.
    ''' </summary>
    Private Function MGridPropertyStore(MGrid As mGrid) As RadPropertyStore
        Try

            Dim ps As New RadPropertyStore

            ps.Add(New PropertyStoreItem(GetType(Guid), "GridId", MGrid.GridId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "Grid", MGrid.Grid, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "Description", MGrid.Description, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "LayerName", MGrid.LayerName, "", "01. General"))
            ' Axis and Plane are typed with the mBuilder enums instead of String or Integer, so
            ' their values stay within those enum types while being edited.
            ps.Add(New PropertyStoreItem(GetType(mBuilder.AxisType), "Axis", MGrid.Axis, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(mBuilder.PlaneType), "Plane", MGrid.Plane, "", "01. General"))
            ' The start, end and crossing values are Double, while the grid intervals and line
            ' weights below are Single.
            ps.Add(New PropertyStoreItem(GetType(Double), "StartValue", MGrid.StartValue, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Double), "EndValue", MGrid.EndValue, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Double), "CrossAt", MGrid.CrossAt, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Active", MGrid.Active, "", "01. General"))


            ' The major and minor groups hold the same four settings, with "MajorGrid" and
            ' "MinorGrid" name prefixes telling them apart.
            ps.Add(New PropertyStoreItem(GetType(Single), "MajorGridInterval", MGrid.MajorGridInterval, "", "02. Major Grid"))
            ps.Add(New PropertyStoreItem(GetType(Color), "MajorGridColor", MGrid.MajorGridColor, "", "02. Major Grid"))
            ps.Add(New PropertyStoreItem(GetType(String), "MajorGridLineType", MGrid.MajorGridLineType, "", "02. Major Grid"))
            ps.Add(New PropertyStoreItem(GetType(Single), "MajorGridLineWeight", MGrid.MajorGridLineWeight, "", "02. Major Grid"))


            ps.Add(New PropertyStoreItem(GetType(Single), "MinorGridInterval", MGrid.MinorGridInterval, "", "03. Minor Grid"))
            ps.Add(New PropertyStoreItem(GetType(Color), "MinorGridColor", MGrid.MinorGridColor, "", "03. Minor Grid"))
            ps.Add(New PropertyStoreItem(GetType(String), "MinorGridLineType", MGrid.MinorGridLineType, "", "03. Minor Grid"))
            ps.Add(New PropertyStoreItem(GetType(Single), "MinorGridLineWeight", MGrid.MinorGridLineWeight, "", "03. Minor Grid"))

            ' Text height and colour have their own group, placed after the two line groups.
            ps.Add(New PropertyStoreItem(GetType(Single), "TextHeight", MGrid.TextHeight, "", "04. Text"))
            ps.Add(New PropertyStoreItem(GetType(Color), "TextColor", MGrid.TextColor, "", "04. Text"))

            ' Clears the shared text box, as the other builders do, before the store is returned.
            RadTextBox.Text = ""

            Return ps

        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On failure the caller receives Nothing instead of a store.
            Return Nothing
        End Try
    End Function
#End Region

End Class
