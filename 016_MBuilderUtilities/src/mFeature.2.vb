' Copies one feature definition from a DataRow into this object's properties, reading each column
' through Nz with a fallback value. Geometry, label, grid, category, map and edit settings are
' read as scalars. Contour and text settings are handed to mContours and mText objects built from
' the same row. Rows linked through the MBuilderFeatures, FeatureCategories and FeatureTiles
' relations are then loaded. Any exception in the process is shown in a message box.
Imports Utilities.Strings

Partial Public Class mFeature
    Inherits MBuilderFeature

    ''' <summary>
    ''' The row must come from a table that has every column named below, and from a DataSet that
    ''' defines the three child relations. DataRow.Item and GetChildRows throw when a name is
    ''' missing, and the catch block then ends the load early.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)

        Try
            ' The row is stored before any column is read, so it stays set even if a later read
            ' throws.
            Me.DataRow = DataRow

            ' Guid columns fall back to Guid.Empty and text columns to an empty string. This lets
            ' later code test for "not set" without checking for DBNull.
            BlockId = Nz(DataRow.Item("BlockId"), System.Guid.Empty)
            FeatureId = Nz(DataRow.Item("FeatureId"), System.Guid.Empty)
            Feature = Nz(DataRow.Item("Feature"), "")
            Description = Nz(DataRow.Item("Description"), "")
            LayerName = Nz(DataRow.Item("LayerName"), "")
            ' Enumerated settings get a concrete member as their fallback. FeatureType uses Point
            ' here, and the surface, category and text display settings do the same further down.
            FeatureType = Nz(DataRow.Item("FeatureType"), mBuilder.FeatureType.Point)
            Plane = Nz(DataRow.Item("Plane"), 0)
            Clear = Nz(DataRow.Item("Clear"), False)
            Visible = Nz(DataRow.Item("Visible"), False)

            ParentTable = Nz(DataRow.Item("ParentTable"), "")
            ParentColorExpr = Nz(DataRow.Item("ParentColorExpr"), "")
            ParentMaterialExpr = Nz(DataRow.Item("ParentMaterialExpr"), "")

            DataTable = Nz(DataRow.Item("DataTable"), "")
            XExpr = Nz(DataRow.Item("XExpr"), "")
            YExpr = Nz(DataRow.Item("YExpr"), "")
            TExpr = Nz(DataRow.Item("TExpr"), "")
            DExpr = Nz(DataRow.Item("DExpr"), "")
            ZExpr = Nz(DataRow.Item("ZExpr"), "")

            dXExpr = Nz(DataRow.Item("dXExpr"), "")
            dYExpr = Nz(DataRow.Item("dYExpr"), "")

            X1Expr = Nz(DataRow.Item("X1Expr"), "")
            Y1Expr = Nz(DataRow.Item("Y1Expr"), "")
            D1Expr = Nz(DataRow.Item("D1Expr"), "")
            Z1Expr = Nz(DataRow.Item("Z1Expr"), "")

            X2Expr = Nz(DataRow.Item("X2Expr"), "")
            Y2Expr = Nz(DataRow.Item("Y2Expr"), "")
            D2Expr = Nz(DataRow.Item("D2Expr"), "")
            Z2Expr = Nz(DataRow.Item("Z2Expr"), "")

            WKTExpr = Nz(DataRow.Item("WKTExpr"), "")
            V1Expr = Nz(DataRow.Item("V1Expr"), "")
            V2Expr = Nz(DataRow.Item("V2Expr"), "")

            AngleXExpr = Nz(DataRow.Item("AngleXExpr"), "")
            AngleYExpr = Nz(DataRow.Item("AngleYExpr"), "")
            AngleZExpr = Nz(DataRow.Item("AngleZExpr"), "")
            DistanceExpr = Nz(DataRow.Item("DistanceExpr"), "")

            TextExpr1 = Nz(DataRow.Item("TextExpr1"), "")
            TextExpr2 = Nz(DataRow.Item("TextExpr2"), "")
            TextExpr3 = Nz(DataRow.Item("TextExpr3"), "")
            TextExpr4 = Nz(DataRow.Item("TextExpr4"), "")
            TextExpr5 = Nz(DataRow.Item("TextExpr5"), "")

            Clip = Nz(DataRow.Item("Clip"), False)

            ColorExpr = Nz(DataRow.Item("ColorExpr"), "")
            MaterialExpr = Nz(DataRow.Item("MaterialExpr"), "")
            BlockExpr = Nz(DataRow.Item("BlockExpr"), "")
            FeatureBlockExpr = Nz(DataRow.Item("FeatureBlockExpr"), "")

            ' Sizes, scales, weights, counts and grid limits pass -999 as their fallback rather
            ' than 0. Offsets such as dx, dy and dz pass 0, and FeatureMaterialScale passes 1.
            ValueScale = Nz(DataRow.Item("ValueScale"), -999)
            LogScale = Nz(DataRow.Item("LogScale"), False)
            RelativeScale = Nz(DataRow.Item("RelativeScale"), False)
            dx = Nz(DataRow.Item("dx"), 0)
            dy = Nz(DataRow.Item("dy"), 0)
            dz = Nz(DataRow.Item("dz"), 0)

            XWidth = Nz(DataRow.Item("XWidth"), -999)
            YWidth = Nz(DataRow.Item("YWidth"), -999)
            ZHeight = Nz(DataRow.Item("ZHeight"), -999)

            ' The column holds a packed ARGB integer. With the fallback 0, Color.FromArgb gives
            ' alpha 0 and RGB 0,0,0, which is fully transparent black. GridColor is read the same
            ' way.
            FeatureColor = Color.FromArgb(Nz(DataRow.Item("FeatureColor"), 0))
            FeatureOpacity = Nz(DataRow.Item("FeatureOpacity"), 0)
            FeatureMaterial = Nz(DataRow.Item("FeatureMaterial"), "")
            FeatureMaterialScale = Nz(DataRow.Item("FeatureMaterialScale"), 1)
            FeatureLineType = Nz(DataRow.Item("FeatureLineType"), "")
            FeatureLineWeight = Nz(DataRow.Item("FeatureLineWeight"), -999)
            FeatureBlock = Nz(DataRow.Item("FeatureBlock"), "")
            AllowBlockCreate = Nz(DataRow.Item("AllowBlockCreate"), False)

            SurfaceType = Nz(DataRow.Item("SurfaceType"), devDept.Eyeshot.Entities.Mesh.natureType.Smooth)
            SurfaceMaxLength = Nz(DataRow.Item("SurfaceMaxLength"), -999)
            SurfaceMinAngle = Nz(DataRow.Item("SurfaceMinAngle"), -999)
            SurfacePersist = Nz(DataRow.Item("SurfacePersist"), False)
            SurfaceDisplayPoints = Nz(DataRow.Item("SurfaceDisplayPoints"), False)

            ' mContours receives this feature, the whole row and a name that tells the two contour
            ' groups apart. Its LineWeight is checked only after construction.
            MajorContours = New mBuilderUtilities.mContours(Me, DataRow, "MajorContours")
            ' A negative weight, such as -1, is replaced so major contours draw at weight 1 and
            ' minor contours at 0.1. Minor lines therefore stay thinner unless the row stores
            ' explicit values.
            If MajorContours.LineWeight < 0 Then MajorContours.LineWeight = 1
            MinorContours = New mBuilderUtilities.mContours(Me, DataRow, "MinorContours")
            If MinorContours.LineWeight < 0 Then MinorContours.LineWeight = 0.1

            MapActive = Nz(DataRow.Item("MapActive"), False)
            MapId = Nz(DataRow.Item("MapId"), System.Guid.Empty)
            MapNx = Nz(DataRow.Item("MapNx"), -999)
            MapNy = Nz(DataRow.Item("MapNy"), -999)
            ProjectionExpr = Nz(DataRow.Item("ProjectionExpr"), "")

            GridActive = Nz(DataRow.Item("GridActive"), False)
            GridMinValue = Nz(DataRow.Item("GridMinValue"), -999)
            GridMaxValue = Nz(DataRow.Item("GridMaxValue"), -999)
            GridInterval = Nz(DataRow.Item("GridInterval"), -999)
            GridColor = Color.FromArgb(Nz(DataRow.Item("GridColor"), 0))
            GridLineType = Nz(DataRow.Item("GridLineType"), "")
            GridLineWeight = Nz(DataRow.Item("GridLineWeight"), -999)
            GridTextHeight = Nz(DataRow.Item("GridTextHeight"), -999)

            CategoryActive = Nz(DataRow.Item("CategoryActive"), False)
            CategoryType = Nz(DataRow.Item("CategoryType"), mBuilder.CategoryTypeDef.Undefined)
            CategoryMask = Nz(DataRow.Item("CategoryMask"), "")
            CategoryMaxItems = Nz(DataRow.Item("CategoryMaxItems"), -999)
            CategoryPaletteId = Nz(DataRow.Item("CategoryPaletteId"), System.Guid.Empty)
            CategoryMerge = Nz(DataRow.Item("CategoryMerge"), False)

            IncludeInSections = Nz(DataRow.Item("IncludeInSections"), False)

            TextDisplayType = Nz(DataRow.Item("TextDisplayType"), mBuilder.TextDisplayType.NoDisplay)

            ' The five label objects share this row and differ only by the name passed, which
            ' selects their group of settings.
            Text1 = New mText(Me, DataRow, "Text1")
            Text2 = New mText(Me, DataRow, "Text2")
            Text3 = New mText(Me, DataRow, "Text3")
            Text4 = New mText(Me, DataRow, "Text4")
            Text5 = New mText(Me, DataRow, "Text5")
            RelativeTextScale = Nz(DataRow.Item("RelativeTextScale"), False)

            FormRelationId = Nz(DataRow.Item("FormRelationId"), System.Guid.Empty)
            AddData = Nz(DataRow.Item("AddData"), False)
            KeyColumn = Nz(DataRow.Item("KeyColumn"), "")
            TitleMask = Nz(DataRow.Item("TitleMask"), "")
            DataColumn1 = Nz(DataRow.Item("DataColumn1"), "")
            DataColumn2 = Nz(DataRow.Item("DataColumn2"), "")
            DataColumn3 = Nz(DataRow.Item("DataColumn3"), "")
            DataColumn4 = Nz(DataRow.Item("DataColumn4"), "")
            DataColumn5 = Nz(DataRow.Item("DataColumn5"), "")
            AddSnap = Nz(DataRow.Item("AddSnap"), False)

            DBEdit = Nz(DataRow.Item("DBEdit"), False)
            InsertExpr = Nz(DataRow.Item("InsertExpr"), "")
            UpdateExpr = Nz(DataRow.Item("UpdateExpr"), "")
            DeleteExpr = Nz(DataRow.Item("DeleteExpr"), "")
            SaveExpr = Nz(DataRow.Item("SaveExpr"), "")

            ' The settings above are assigned before any child row is processed, so LoadReference,
            ' mCategory and mTile see a fully populated parent. GetChildRows uses DataSet relation
            ' names, not table names.
            Dim DataRows As DataRow() = DataRow.GetChildRows("MBuilderFeatures")
            For Each tablerow In DataRows
                LoadReference(tablerow)
            Next

            Dim CategoryRows As DataRow() = DataRow.GetChildRows("FeatureCategories")
            For Each row In CategoryRows
                ' Items are appended without clearing MCategories or MTiles first, so calling Load
                ' again on the same object adds to the existing lists.
                MCategories.Add(New mCategory(Me, row))
            Next

            Dim TileRows As DataRow() = DataRow.GetChildRows("FeatureTiles")
            For Each row In TileRows
                MTiles.Add(New mTile(Me, row))
            Next

        Catch ex As Exception
            ' The whole exception text is shown, including the stack trace, and nothing is
            ' rethrown. The caller cannot tell that loading stopped partway. Properties read
            ' before the failure hold new values, and the rest keep whatever they held before.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
