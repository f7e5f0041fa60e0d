' Turns the data rows of one configured feature into Eyeshot entities, layers, blocks and labels
' in a 3D model. It first compiles every coordinate, size, text, colour, material and block
' expression against the data tables, prepares the base, text, point and snap layers, and loads
' the map if one is active. Each row is then read through all expressions, gets a resolved style,
' block and category, and becomes geometry according to FeatureType. Types that build one entity
' from many rows (polyline, bar, curve, surface, point cloud) collect points in shared lists, and
' the overloaded Add flushes them whenever the feature block or category changes and once after
' the loop. Each branch that flags valid geometry sets the anchor VX/VY/VZ where text labels are
' placed, and merged category meshes become solids at the end. Option Compare Text makes "=", Mid
' prefix tests and InStr in this file case-insensitive.
Option Compare Text

Imports MapUtilities2
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Serialization
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Graphics
Imports Telerik.WinControls.UI
Imports System.ComponentModel
Imports DBUtilities.metaMisc
Imports PointUtilities
Imports xModel
Imports SystemUtilities2
Imports DBUtilities
Imports MetaDataUtilities2
Imports Utilities
Imports MBuilderUtilities.MBuilder
Imports CoordinateSystems


Partial Public Class mFeature
  Inherits MBuilderFeature

  '''<summary>
  ''' Add feature to 3D model
  '''</summary>
  ''' <param name="Model">3D model</param> 
  ''' <param name="PRow">Parent record, which could be used to evaluated header information in the feature mask and/or text</param>
  ''' <param name="DRows">Dataset record(s)</param> 
  Public Sub Add(ByVal Model As devDept.Eyeshot.Model, ByVal PRow As DataRow, ByVal DRows() As DataRow)
    ' Key carries the current row's key and is handed to each flush of accumulated points, so a
    ' flush uses the key of the row at which it happens.
    Dim Key As Object = Nothing
    ' Pnts collects the points of the current run for the flushing Add; Pnts2 holds the lower
    ' points of point-cloud rows in step with Pnts; Pnts3 receives the parts parsed from WKT text.
    Dim Pnts As New List(Of Point3D)
    Dim Pnts2 As New List(Of Point3D)
    Dim Pnts3 As New List(Of List(Of Point3D))

    Dim Category As mCategory = Nothing
    ' Stays red until FeatureOpacity is above zero, when it takes the opaque row colour; surface
    ' point markers are drawn with it so they stay solid while the surface is translucent.
    Dim PointColor As Color = Color.Red
    Dim Color1 As Color
    Dim LineType1 As String = ""
    Dim LineWeight1 As Single
    Dim Material1 As String = ""
    Dim Material As mMaterial = Nothing
    Dim xMaterial As Material = Nothing
    ' Block1 is the symbol used by block references; LayerBlock1 is this row's feature-block name
    ' and LayerBlock2 the previous one, compared to detect a block change.
    Dim Block1 As String = ""
    Dim LayerBlock1 As String = ""
    Dim LayerBlock2 As String = ""
    Dim xBlock As Block = Nothing
    ' Declared outside the row loop, so once a branch sets it True it stays True for later rows
    ' unless the Cube branch clears it; it gates the text labels after the geometry step.
    Dim ValidGeometry As Boolean = False
    Dim ValX, ValY, ValZ, ValX1, ValY1, ValZ1, ValX2, ValY2, ValZ2, VDist, VDist2, VDist3, Radius1, Radius2, VX, VY, VZ As Double
    Dim GNode As RadTreeNode = Nothing
    Dim AddInfo As String = ""

    Try

      ' Parent colour and material expressions are bound to PTab, and all row expressions to DTab;
      ' they are rebuilt on each call so edited expression text takes effect at once.
      PColorE = New mValueExpr(PTab, ParentColorExpr)
      PMaterialE = New mValueExpr(PTab, ParentMaterialExpr)

      PE = New mValueExpr(DTab, PExpr)
      XE = New mValueExpr(DTab, XExpr)
      YE = New mValueExpr(DTab, YExpr)
      TE = New mValueExpr(DTab, TExpr)

      DE = New mValueExpr(DTab, DExpr)
      ZE = New mValueExpr(DTab, ZExpr)

      dXE = New mValueExpr(DTab, dXExpr)
      dYE = New mValueExpr(DTab, dYExpr)

      X1E = New mValueExpr(DTab, X1Expr)
      Y1E = New mValueExpr(DTab, Y1Expr)
      D1E = New mValueExpr(DTab, D1Expr)
      Z1E = New mValueExpr(DTab, Z1Expr)

      X2E = New mValueExpr(DTab, X2Expr)
      Y2E = New mValueExpr(DTab, Y2Expr)
      D2E = New mValueExpr(DTab, D2Expr)
      Z2E = New mValueExpr(DTab, Z2Expr)

      WKTE = New mValueExpr(DTab, WKTExpr)

      V1E = New mValueExpr(DTab, V1Expr)
      V2E = New mValueExpr(DTab, V2Expr)

      AxE = New mValueExpr(DTab, AngleXExpr)
      AyE = New mValueExpr(DTab, AngleYExpr)
      AzE = New mValueExpr(DTab, AngleZExpr)
      DistanceE = New mValueExpr(DTab, DistanceExpr)

      Text1E = New mValueExpr(DTab, TextExpr1)
      Text2E = New mValueExpr(DTab, TextExpr2)
      Text3E = New mValueExpr(DTab, TextExpr3)
      Text4E = New mValueExpr(DTab, TextExpr4)
      Text5E = New mValueExpr(DTab, TextExpr5)

      ColorE = New mValueExpr(DTab, ColorExpr)

      MaterialE = New mValueExpr(DTab, MaterialExpr)
      BlockE = New mValueExpr(DTab, BlockExpr)
      FeatureBlockE = New mValueExpr(DTab, FeatureBlockExpr)
      ' PE is assigned a second time here, so per row it reads the projection expression; the map
      ' branch passes its value, or 25832 when it has none, to GetMapImage.
      PE = New mValueExpr(DTab, ProjectionExpr)

      ' The base layer name falls back to Feature when LayerName is empty; with a parent row,
      ' placeholders in the name are filled from that row's header values.
      LayerFinalName = FormatLayerName(nz(LayerName, Feature))
      If Not IsNothing(PRow) Then
        LayerFinalName = MetaDataUtilities2.metaMisc.Substitute(LayerFinalName, PRow, True, "Is Null")
      End If
      ' LayerFinalNameS keeps this base name because LayerFinalName is replaced by the category
      ' layer as rows switch categories.
      LayerFinalNameS = LayerFinalName

      Debug.WriteLine("Feature: " & LayerFinalName)

      ' Removes every layer whose name starts with the base name, which covers the text, points,
      ' category and map tile layers made from it; for a base of "Wells" it also removes
      ' "Wells_Text1" and "WellsOld".
      If Clear = True Then
restart:
        ' Removing from Model.Layers while enumerating it breaks the enumerator, so after each
        ' removal the scan starts again from the first layer until no layer matches.
        For Each Layer As devDept.Eyeshot.Layer In Model.Layers
          If Mid(Layer.Name, 1, LayerFinalName.Length) = LayerFinalName Then
            Model.Layers.Remove(Layer)
            GoTo restart
          End If
        Next
      End If

      ' The base layer is made before any row so entities without a category have a layer to go
      ' to.
      AddLayer(Model, LayerFinalName, Visible)

      ' Separate text layers are only needed when text is drawn as entities; for NoDisplay and
      ' Label the names are blanked, and otherwise a layer is made only for slots that have an
      ' expression or fixed text.
      If TextDisplayType = TextDisplayType.NoDisplay Or TextDisplayType = TextDisplayType.Label Then
        LayerTextName1 = ""
        LayerTextName2 = ""
        LayerTextName3 = ""
        LayerTextName4 = ""
        LayerTextName5 = ""
      Else
        If Not Text1E.Expr = "" Or Not Text1.Text = "" Then
          LayerTextName1 = LayerFinalName & "_Text1"
          AddLayer(Model, LayerTextName1, Visible)
        End If
        If Not Text2E.Expr = "" Or Not Text2.Text = "" Then
          LayerTextName2 = LayerFinalName & "_Text2"
          AddLayer(Model, LayerTextName2, Visible)
        End If
        If Not Text3E.Expr = "" Or Not Text3.Text = "" Then
          LayerTextName3 = LayerFinalName & "_Text3"
          AddLayer(Model, LayerTextName3, Visible)
        End If
        If Not Text4E.Expr = "" Or Not Text4.Text = "" Then
          LayerTextName4 = LayerFinalName & "_Text4"
          AddLayer(Model, LayerTextName4, Visible)
        End If
        If Not Text5E.Expr = "" Or Not Text5.Text = "" Then
          LayerTextName5 = LayerFinalName & "_Text5"
          AddLayer(Model, LayerTextName5, Visible)
        End If
      End If

      ' Surface point markers get their own layer so they can be hidden apart from the surface;
      ' other types blank the name.
      If FeatureType = FeatureType.Surface AndAlso SurfaceDisplayPoints = True Then
        LayerPointName = LayerFinalName & "_Points"
        AddLayer(Model, LayerPointName, Visible)
      Else
        LayerPointName = ""
      End If

      ' Snap points from every feature share one layer named "Snap".
      If AddSnap = True Then
        LayerSnapName = "Snap"
        AddLayer(Model, LayerSnapName, Visible)
      End If

      ' Automatic categories are rebuilt from the data on each run, so the list from an earlier
      ' run is dropped.
      If CategoryType = CategoryTypeDef.Automatic Then MCategories.Clear()

      ' The map is loaded once before the rows so the Map branch can fetch images for each row.
      If MapActive = True AndAlso Not MapId = Guid.Empty Then
        Map = New MapUtilities2.Map(MBuilder.Sys.ConnectMap, MapId, Nothing, MBuilder.Sys)
        Map.LoadMap(Nothing)
      End If

      ' A feature without its own form relation inherits the one set on the table.
      If FormRelationId = Guid.Empty AndAlso Not MTable.FormRelationId = Guid.Empty Then FormRelationId = MTable.FormRelationId

      For Each DRow In DRows

        ' If any expression fails to read a row, the whole method returns at once: entities
        ' already added stay in the model, and points still collected in Pnts are not flushed
        ' because the flush after the loop is skipped.
        If PE.Read(DRow) = False Then Return
        If XE.Read(DRow) = False Then Return
        If YE.Read(DRow) = False Then Return
        If TE.Read(DRow) = False Then Return
        If DE.Read(DRow) = False Then Return
        If ZE.Read(DRow) = False Then Return
        If dXE.Read(DRow) = False Then Return
        If dYE.Read(DRow) = False Then Return
        If X1E.Read(DRow) = False Then Return
        If Y1E.Read(DRow) = False Then Return
        If D1E.Read(DRow) = False Then Return
        If Z1E.Read(DRow) = False Then Return
        If X2E.Read(DRow) = False Then Return
        If Y2E.Read(DRow) = False Then Return
        If D2E.Read(DRow) = False Then Return
        If Z2E.Read(DRow) = False Then Return
        If WKTE.Read(DRow) = False Then Return

        If V1E.Read(DRow) = False Then Return
        If V2E.Read(DRow) = False Then Return

        If AxE.Read(DRow) = False Then Return
        If AyE.Read(DRow) = False Then Return
        If AzE.Read(DRow) = False Then Return
        If DistanceE.Read(DRow) = False Then Return

        If Text1E.Read(DRow) = False Then Return
        If Text2E.Read(DRow) = False Then Return
        If Text3E.Read(DRow) = False Then Return
        If Text4E.Read(DRow) = False Then Return
        If Text5E.Read(DRow) = False Then Return

        If ColorE.Read(DRow) = False Then Return
        If MaterialE.Read(DRow) = False Then Return
        If BlockE.Read(DRow) = False Then Return
        If FeatureBlockE.Read(DRow) = False Then Return
        If PE.Read(DRow) = False Then Return

        ' Without a usable key column the key is Guid.Empty, which is what reaches the flushing
        ' Add.
        If KeyColumn <> "" AndAlso DRow.Table.Columns.Contains(KeyColumn) = True Then
          Key = nz(DRow(KeyColumn), "")
        Else
          Key = Guid.Empty
        End If

        ' The previous row's style is kept so that, when a category change flushes the collected
        ' points, they are drawn with the style they were gathered under and not the new
        ' category's.
        Dim LastColor As Color = Color1
        Dim LastLineType As String = LineType1
        Dim LastLineWeight As Single = LineWeight1
        Dim LastMaterial As String = Material1

        ' A colour expression yields an ARGB integer; otherwise the feature colour applies.
        If ColorE.HasValue = True Then
          Color1 = Color.FromArgb(CInt(ColorE.Value))
        Else
          Color1 = FeatureColor
        End If
        ' With opacity set the alpha is replaced: FeatureOpacity 128 on red gives ARGB(128, 255,
        ' 0, 0), while PointColor keeps the opaque red.
        If FeatureOpacity > 0 Then
          PointColor = Color1
          Color1 = Color.FromArgb(FeatureOpacity, Color1)
        End If

        LineType1 = nz(FeatureLineType, "SOLID")  'Default
        LineWeight1 = nz(FeatureLineWeight, 1, -999)

        ' A material name comes from the row expression or the feature default; a name not in
        ' MMaterials is cleared so no material is applied, and a known one is added to
        ' Model.Materials once by name together with its image.
        If MaterialE.HasValue Then
          Material1 = MaterialE.Value
        Else
          Material1 = nz(FeatureMaterial, "")
        End If
        If Material1 <> "" Then
          Material = MBuilder.MMaterials.Find(mMaterial.FindByMaterial(Material1))
          If IsNothing(Material) Then
            Material1 = ""
          Else
            If Model.Materials.Contains(Material1) = False Then
              xMaterial = New Material(Material1, Material.Image)
              Model.Materials.Add(xMaterial)
            End If
          End If
        End If

        If BlockE.HasValue Then
          Block1 = BlockE.Value.ToString
        Else
          Block1 = nz(FeatureBlock, "")
        End If
        ' A numeric block value is a symbol number: "12" selects rows with SymbolNo=12 and takes
        ' the Symbol of the last match; with no match the number itself stays the block name.
        If Block1 <> "" AndAlso IsNumeric(Block1) Then
          Dim CRows() As DataRow = MBuilder.MBuilderDataSet.MSymbolsTab.Select("SymbolNo=" & Block1)
          For Each CRow As DataRow In CRows
            Block1 = CRow("Symbol")
          Next
        End If

        ' Rows that share a feature-block value are gathered into one Eyeshot block; an empty
        ' value means no grouping for this row.
        If FeatureBlockE.HasValue Then
          LayerBlock1 = FeatureBlockE.Value.ToString
        Else
          LayerBlock1 = ""
        End If
        BlockFound = False
        If LayerBlock1 <> "" AndAlso AllowBlockCreate = True Then
          ' On a change of block name, points collected so far are flushed into the previous block
          ' (or into the model when there was none) before xBlock is switched.
          If Not LayerBlock1 = LayerBlock2 Then
            Add(Model, xBlock, Key, Pnts, Pnts2, Color1, LineType1, LineWeight1)
            LayerBlock2 = LayerBlock1
          End If
          ' An existing block is reused by name; a new block is added to the model, and the custom
          ' data of its first row is stored in FeatureBlocks.
          If Model.Blocks.Contains(LayerBlock1) Then
            xBlock = Model.Blocks.Item(LayerBlock1)
          Else
            xBlock = New Block(LayerBlock1)
            xBlock.Description = LayerBlock1
            Model.Blocks.Add(xBlock)
            MBuilder.FeatureBlocks.Add(GetCustomData(DRow))
          End If
          ' The block origin comes from the stored feature-block record; when none is found the
          ' origin is zero and BlockFound stays False.
          Dim Feature As CustomData = MBuilder.FindFeatureBlock(LayerBlock1)
          If IsNothing(Feature) Then
            BlockX0 = 0
            BlockY0 = 0
            BlockZ0 = 0
          Else
            BlockFound = True
            BlockX0 = Feature.X
            BlockY0 = Feature.Y
            BlockZ0 = Feature.Z
          End If
        Else
          BlockX0 = 0
          BlockY0 = 0
        End If

        If CategoryActive = True Then
          If CategoryType = CategoryTypeDef.Undefined Then
            Category = Nothing
          ElseIf CategoryType = CategoryTypeDef.Individual Or CategoryType = CategoryTypeDef.Automatic Then
            Dim CategoryName As String
            ' The category name is the mask filled from the row, formatted like a layer name; an
            ' empty mask gives no category.
            If CategoryMask = "" Then
              CategoryName = ""
            Else
              CategoryName = FormatLayerName(MetaDataUtilities2.metaMisc.Substitute(CategoryMask, DRow, False, "Is Null"))
            End If
            ' An empty name or one that still contains "&" gives no category for this row; only a
            ' name that differs from the current category leads to a switch.
            If CategoryName = "" OrElse InStr(CategoryName, "&") > 0 Then
              Category = Nothing
            ElseIf IsNothing(Category) OrElse Not CategoryName = Category.Category Then
              'New category
              If Pnts.Count > 0 Then
                ' The points of the old category are flushed with the previous row's style before
                ' switching.
                Add(Model, xBlock, Key, Pnts, Pnts2, LastColor, LastLineType, LastLineWeight)
              End If
              ' An existing category gets a layer under the base name: an empty layer name becomes
              ' base_category, and a layer name without the base is prefixed with it.
              Category = MCategories.Find(mCategory.FindByCategory(CategoryName))
              If Not IsNothing(Category) Then  'Exists
                If Category.LayerName = "" Then
                  Category.LayerName = LayerFinalNameS & "_" & CategoryName
                ElseIf InStr(Category.LayerName, LayerFinalNameS) = 0 Then
                  Category.LayerName = LayerFinalNameS & "_" & Category.LayerName
                End If
                Category.Active = True
              ElseIf IsNothing(Category) OrElse CategoryType = CategoryTypeDef.Automatic Then
                ' The check runs before adding, so with CategoryMaxItems 10 an eleventh category
                ' is still added and only the twelfth aborts the whole method after the message.
                If CategoryMaxItems > 0 AndAlso MCategories.Count > CategoryMaxItems Then
                  MsgBox("The number Of categories exceeded maximum of " & CategoryMaxItems, MsgBoxStyle.Exclamation)
                  Return
                End If
                Category = New mCategory
                Category.Category = CategoryName
                Category.UpdateSequence()
                Category.Active = True
                Category.Visible = Visible
                Category.CopyStyles(Me)
                Category.LayerName = LayerFinalNameS & "_" & CategoryName
                If ColorE.HasValue Then
                  Category.FeatureColor = Color.FromArgb(CInt(ColorE.Value))
                End If
                MCategories.Add(Category)
              End If

              ' Section categories get three layers, text, section and a hidden geometry layer,
              ' all named with the category, and LayerFinalName is left at the base.
              If FeatureType = FeatureType.Section Then
                LayerTextName1 = LayerFinalNameS & "_Text_" & Category.Category
                AddLayer(Model, LayerTextName1, Category.Visible)
                LayerSectionName1 = LayerFinalNameS & "_Section_" & Category.Category
                AddLayer(Model, LayerSectionName1, Category.Visible)
                LayerSectionName2 = LayerFinalNameS & "_Geometry_" & Category.Category
                AddLayer(Model, LayerSectionName2, False)
              Else
                ' Other types move LayerFinalName to the category layer, so later entities in this
                ' run go there; text layers are renamed under it only for slots already in use.
                LayerFinalName = Category.LayerName
                AddLayer(Model, LayerFinalName, Category.Visible)
                If LayerTextName1 <> "" Then LayerTextName1 = LayerFinalName & "_Text1"
                If LayerTextName2 <> "" Then LayerTextName2 = LayerFinalName & "_Text2"
                If LayerTextName3 <> "" Then LayerTextName3 = LayerFinalName & "_Text3"
                If LayerTextName4 <> "" Then LayerTextName4 = LayerFinalName & "_Text4"
                If LayerTextName5 <> "" Then LayerTextName5 = LayerFinalName & "_Text5"
                If LayerTextName1 <> "" Then
                  AddLayer(Model, LayerTextName1, Category.Visible)
                End If
                If LayerTextName2 <> "" Then
                  AddLayer(Model, LayerTextName2, Category.Visible)
                End If
                If LayerTextName3 <> "" Then
                  AddLayer(Model, LayerTextName3, Category.Visible)
                End If
                If LayerTextName4 <> "" Then
                  AddLayer(Model, LayerTextName4, Category.Visible)
                End If
                If LayerTextName5 <> "" Then
                  AddLayer(Model, LayerTextName5, Category.Visible)
                End If
              End If
            End If
            ' Volume-like types (cube, surface, point cloud) register their current layer in
            ' ModelLayerList once when IncludeInSections is set.
            If IncludeInSections = True AndAlso (FeatureType = FeatureType.Cube OrElse FeatureType = FeatureType.Surface OrElse FeatureType = FeatureType.PointCloud) Then
              If MBuilder.ModelLayerList.Contains(LayerFinalName) = False Then
                MBuilder.ModelLayerList.Add(LayerFinalName)
              End If
            End If

            ' Individual categories impose their own colour, line type, weight and material, with
            ' a weight of zero or less raised to 0.1; automatic categories keep the row's style.
            If CategoryType <> CategoryTypeDef.Automatic Then
              Color1 = Category.FeatureColor
              LineType1 = nz(Category.FeatureLineType, LineType1)
              LineWeight1 = nz(Category.FeatureLineWeight, LineWeight1, -999)
              If LineWeight1 <= 0.0 Then LineWeight1 = 0.1
              Material1 = nz(Category.FeatureMaterial, "")
              If Material1 <> "" Then
                Material = MBuilder.MMaterials.Find(mMaterial.FindByMaterial(Material1))
                If IsNothing(Material) Then
                  Material1 = ""
                Else
                  If Model.Materials.Contains(Material1) = False Then
                    xMaterial = New Material(Material1, Material.Image)
                    Model.Materials.Add(xMaterial)
                  End If
                End If
              End If
            End If
          End If
        End If

        ' Point rows add no entity here; they only supply the anchor for labels.
        If FeatureType = FeatureType.Point Then
          If GetC(Nothing, Nothing, ValX, ValY, ValZ) Then
            ValidGeometry = True
            VX = ValX
            VY = ValY
            VZ = ValZ
            Dim P1 As New Point3D(ValX, ValY, ValZ)
          End If

        ElseIf FeatureType = FeatureType.Joint Then
          ' A joint is placed at the row position with size from GetVS1, on the current layer or
          ' inside the feature block.
          If GetC(Nothing, Nothing, ValX, ValY, ValZ) Then
            ValidGeometry = True
            VX = ValX
            VY = ValY
            VZ = ValZ
            Dim P1 As New Point3D(ValX, ValY, ValZ)
            Dim JointEntity As New Joint(P1, GetVS1, 2)
            SetStyle(JointEntity, Color1, LineType1, LineWeight1, Material1)
            If AddData = True Then AddCustomData(JointEntity, DRow)
            If Not IsNothing(xBlock) Then
              xBlock.Entities.Add(JointEntity)
            Else
              Model.Entities.Add(JointEntity, LayerFinalName)
            End If
          End If

        ElseIf FeatureType = FeatureType.Line Then
          ' The first end falls back to MBuilder.D0/Z0; the line is added only if its ends differ
          ' in height by more than 0.1, so Z1 10 and Z2 10.05 gives no line.
          If GetC1(MBuilder.D0, MBuilder.Z0, ValX1, ValY1, ValZ1) Then
            ValidGeometry = True
            VX = ValX1
            VY = ValY1
            VZ = ValZ1
            If GetC2(Nothing, Nothing, ValX2, ValY2, ValZ2) Then
              If Math.Abs(ValZ1 - ValZ2) > 0.1 Then
                Dim LineEntity As New Line(ValX1, ValY1, ValZ1, ValX2, ValY2, ValZ2)
                SetStyle(LineEntity, Color1, LineType1, LineWeight1, Material1)
                LineEntity.LayerName = LayerFinalName
                If AddData = True Then AddCustomData(LineEntity, DRow)
                If Not IsNothing(xBlock) Then
                  xBlock.Entities.Add(LineEntity)
                Else
                  Model.Entities.Add(LineEntity)
                End If
              End If
            End If
          End If

        ElseIf FeatureType = FeatureType.Rectangle Then
          ' The rectangle is a closed five-point path: the edge along X lies at Z1 and the
          ' opposite edge at Z2, and the anchor is the midpoint of both corners.
          If GetC1(MBuilder.D0, MBuilder.Z0, ValX1, ValY1, ValZ1) AndAlso GetC2(MBuilder.D0, MBuilder.Z0, ValX2, ValY2, ValZ2) Then
            ValidGeometry = True
            VX = (ValX1 + ValX2) / 2
            VY = (ValY1 + ValY2) / 2
            VZ = (ValZ1 + ValZ2) / 2
            Pnts.Clear()
            Pnts.Add(New Point3D(ValX1, ValY1, ValZ1))
            Pnts.Add(New Point3D(ValX2, ValY1, ValZ1))
            Pnts.Add(New Point3D(ValX2, ValY2, ValZ2))
            Pnts.Add(New Point3D(ValX1, ValY2, ValZ2))
            Pnts.Add(New Point3D(ValX1, ValY1, ValZ1))
            Dim RectEntity As New LinearPath(Pnts)
            SetStyle(RectEntity, Color1, LineType1, LineWeight1, Material1)
            If AddData = True Then AddCustomData(RectEntity, DRow)
            If Not IsNothing(xBlock) Then
              xBlock.Entities.Add(RectEntity)
            Else
              Model.Entities.Add(RectEntity, LayerFinalName, Color1)
            End If
          End If

        ElseIf FeatureType = FeatureType.Circle Then
          ' A circle is a cylinder 0.01 high with radius from GetVS1 and 40 slices, moved to the
          ' row position.
          If GetC(Nothing, Nothing, ValX, ValY, ValZ) Then
            ValidGeometry = True
            VX = ValX
            VY = ValY
            VZ = ValZ
            Dim CircleMesh As Mesh = Mesh.CreateCylinder(GetVS1, 0.01, 40)
            SetStyle(CircleMesh, Color1, LineType1, LineWeight1, Material1)
            CircleMesh.Translate(ValX, ValY, ValZ)
            CircleMesh.LayerName = LayerFinalName
            If AddData = True Then AddCustomData(CircleMesh, DRow)
            If Not IsNothing(xBlock) Then
              xBlock.Entities.Add(CircleMesh)
            Else
              Model.Entities.Add(CircleMesh)
            End If
          End If
        ElseIf FeatureType = FeatureType.Polyline Then  'Points must be available in order 
          ' Polylines need the rows in drawing order; each row only adds a vertex, and the
          ' flushing Add builds the entity.
          If GetC(Nothing, Nothing, ValX, ValY, ValZ) Then
            ValidGeometry = True
            VX = ValX
            VY = ValY
            VZ = ValZ
            Pnts.Add(New Point3D(ValX, ValY, ValZ))
          End If
        ElseIf FeatureType = FeatureType.Bar Then  'Points must be available in order 
          ' Bars collect points the same way as polylines and are built when the points are
          ' flushed.
          If GetC(Nothing, Nothing, ValX, ValY, ValZ) Then
            ValidGeometry = True
            VX = ValX
            VY = ValY
            VZ = ValZ
            Pnts.Add(New Point3D(ValX, ValY, ValZ))
          End If
        ElseIf FeatureType = FeatureType.Shape Then
          ' VB's And binds tighter than Or, so this reads as AngleX present, or both AngleY and
          ' AngleZ present; a 0.2 sphere marks the point and a 1.6 by 1.6 quad shows the plane.
          If GetC(MBuilder.D1, MBuilder.Z1, ValX, ValY, ValZ) AndAlso (AxE.HasValue = True Or AyE.HasValue = True And AzE.HasValue = True) Then
            Dim ShapeMesh As Mesh = Mesh.CreateSphere(0.2, 12, 10)  'Use X1,Y1,Z1 for plane
            SetStyle(ShapeMesh, Color1, LineType1, LineWeight1, Material1)
            ShapeMesh.Translate(ValX, ValY, ValZ)
            ShapeMesh.LayerName = LayerFinalName
            If Not IsNothing(xBlock) Then
              xBlock.Entities.Add(ShapeMesh)
            Else
              Model.Entities.Add(ShapeMesh)
            End If

            Dim x As Double = 0
            Dim y As Double = 0
            Dim z As Double = 0
            ' AngleX is taken directly, and without it AngleY gives x as 180 minus y; AngleZ,
            ' default 0, tilts the normal away from vertical.
            If AxE.HasValue Then
              x = AxE.Value
            ElseIf AyE.HasValue Then
              y = AyE.Value
              x = 180 - y
            End If
            If AzE.HasValue Then
              z = AzE.Value
            End If
            ' The normal is built from x as azimuth and z as tilt in degrees: x 0, z 0 gives (0,
            ' 0, 1), a horizontal plane, and x 0, z 90 gives (-1, 0, 0), a vertical plane facing
            ' -X.
            Dim ux As Double = Math.Cos(x * Math.PI / 180) * Math.Sin(-1 * z * Math.PI / 180)
            Dim uy As Double = Math.Sin(x * Math.PI / 180) * Math.Sin(-1 * z * Math.PI / 180)
            Dim uz As Double = Math.Cos(-1 * z * Math.PI / 180)
            Dim PlaneShape As New Plane(New Point3D(ValX, ValY, ValZ), New Vector3D(ux, uy, uz))
            Dim P1 As New Point2D(-0.8, -0.8)
            Dim P2 As New Point2D(-0.8, 0.8)
            Dim P3 As New Point2D(0.8, 0.8)
            Dim P4 As New Point2D(0.8, -0.8)
            Dim ShapeEntity As New Quad(PlaneShape, P1, P2, P3, P4)
            SetStyle(ShapeEntity, Color1, LineType1, LineWeight1, Material1)
            ShapeEntity.LayerName = LayerFinalName
            If AddData = True Then AddCustomData(ShapeEntity, DRow)
            If Not IsNothing(xBlock) Then
              xBlock.Entities.Add(ShapeEntity)
            Else
              Model.Entities.Add(ShapeEntity)
            End If
            ValidGeometry = True
            VX = (ValX1 + ValX2) / 2
            VY = (ValY1 + ValY2) / 2
            VZ = (ValZ1 + ValZ2) / 2

          ElseIf GetC1(MBuilder.D1, MBuilder.Z1, ValX1, ValY1, ValZ1) AndAlso GetC2(MBuilder.D2, MBuilder.Z2, ValX2, ValY2, ValZ2) Then
            ' Two points with their own height defaults make a vertical quad running from the
            ' first to the second point and spanning Z1 to Z2.
            Dim QuadEntity As New Quad(ValX1, ValY1, ValZ1, ValX2, ValY2, ValZ1, ValX2, ValY2, ValZ2, ValX1, ValY1, ValZ2)
            SetStyle(QuadEntity, Color1, LineType1, LineWeight1, Material1)
            QuadEntity.LayerName = LayerFinalName
            If AddData = True Then AddCustomData(QuadEntity, DRow)
            If Not IsNothing(xBlock) Then
              xBlock.Entities.Add(QuadEntity)
            Else
              Model.Entities.Add(QuadEntity)
            End If
            ValidGeometry = True
            VX = (ValX1 + ValX2) / 2
            VY = (ValY1 + ValY2) / 2
            VZ = (ValZ1 + ValZ2) / 2

          ElseIf WKTE.HasValue Then
            ' WKT geometry is split into parts, each a point list, and the parsed type decides
            ' between open paths and filled regions.
            Dim WKTType As String = WKTParse(WKTE.Value, Pnts3)
            If Z1E.HasValue Then
              ValZ1 = Z1E.Value
            Else
              ValZ1 = MBuilder.Z1
            End If
            If Z2E.HasValue Then
              ValZ2 = Z2E.Value
            Else
              ValZ2 = MBuilder.Z2
            End If

            For Each CurPoints As List(Of Point3D) In Pnts3
              For Each Pnt As Point3D In CurPoints
                ' Parsed coordinates are absolute, so the model origin X0/Y0 is subtracted and
                ' heights are multiplied by VertScale to match the other entities.
                Pnt.X = Pnt.X - MBuilder.X0
                Pnt.Y = Pnt.Y - MBuilder.Y0
                Pnt.Z = Pnt.Z * MBuilder.VertScale
              Next

              If WKTType = "LINESTRING" OrElse WKTType = "MULTILINESTRING" OrElse _
                 WKTType = "POLYLINE" OrElse WKTType = "MULTIPOLYLINE" Then
                Dim LineShapeEntity As New LinearPath(CurPoints)
                SetStyle(LineShapeEntity, Color1, LineType1, LineWeight1, Material1)
                LineShapeEntity.LayerName = LayerFinalName
                If AddData = True Then AddCustomData(LineShapeEntity, DRow)
                If Not IsNothing(xBlock) Then
                  xBlock.Entities.Add(LineShapeEntity)
                Else
                  Model.Entities.Add(LineShapeEntity)
                End If
                ' The anchor is the middle vertex; the Integer conversion rounds half to even, so
                ' 5 points give index 2 and 7 points give index 4, both in range.
                Dim L As Integer = CurPoints.Count / 2
                ValidGeometry = True
                VX = CurPoints(L).X
                VY = CurPoints(L).Y
                VZ = CurPoints(L).Z

              ElseIf WKTType = "POLYGON" OrElse WKTType = "MULTIPOLYGON" Then
                Dim Pnts4 As New List(Of Point2D)
                For N = 0 To CurPoints.Count - 1
                  Dim PS As New Point2D(CurPoints(N).X, CurPoints(N).Y)
                  Pnts4.Add(PS)
                Next
                ' Closing vertices that repeat the first point are dropped, since the region
                ' closes itself; a region is built only when more than one point remains.
                While Pnts4.Count > 1 AndAlso Pnts4(0).Equals(Pnts4(Pnts4.Count - 1)) = True
                  Pnts4.RemoveAt(Pnts4.Count - 1)
                End While
                If Pnts4.Count > 1 Then
                  Dim ShapeEntity As devDept.Eyeshot.Entities.Region = devDept.Eyeshot.Entities.Region.CreatePolygon(PlaneS, Pnts4)
                  SetStyle(ShapeEntity, Color1, LineType1, LineWeight1, Material1)
                  ShapeEntity.LayerName = LayerFinalName
                  If AddData = True Then AddCustomData(ShapeEntity, DRow)
                  If Not IsNothing(xBlock) Then
                    xBlock.Entities.Add(ShapeEntity)
                  Else
                    Model.Entities.Add(ShapeEntity)
                  End If
                  ValidGeometry = True
                  ' The polygon's label goes at the centre of its bounding box at height 0.
                  VX = (ShapeEntity.BoxMin.X + ShapeEntity.BoxMax.X) / 2
                  VY = (ShapeEntity.BoxMin.Y + ShapeEntity.BoxMax.Y) / 2
                  VZ = 0
                End If
              End If
            Next

          ElseIf GetCB(ValX, ValY, ValZ, VDist, VDist2, VDist3) Then
            ' The fallback is a horizontal quad centred on the point: VDist and VDist2 are
            ' half-widths, so X 10 with VDist 2 spans X 8 to 12.
            ValidGeometry = True
            VX = ValX
            VY = ValY
            VZ = ValZ
            Dim QuadEntity As New Quad(ValX - VDist, ValY - VDist2, ValZ, ValX - VDist, ValY + VDist2, ValZ, ValX + VDist, ValY + VDist2, ValZ, ValX + VDist, ValY - VDist2, ValZ)
            SetStyle(QuadEntity, Color1, LineType1, LineWeight1, Material1)
            QuadEntity.LayerName = LayerFinalName
            If AddData = True Then AddCustomData(QuadEntity, DRow)
            If Not IsNothing(xBlock) Then
              xBlock.Entities.Add(QuadEntity)
            Else
              Model.Entities.Add(QuadEntity)
            End If
          End If

        ElseIf FeatureType = FeatureType.Sphere Then
          If GetC(Nothing, Nothing, ValX, ValY, ValZ) Then
            ' A sphere is drawn only when V1 is positive, with radius from GetVS1.
            If V1E.HasValue AndAlso V1E.Value > 0 Then
              ValidGeometry = True
              VX = ValX
              VY = ValY
              VZ = ValZ
              Dim SphereMesh As Mesh = Mesh.CreateSphere(GetVS1, 12, 10)
              SetStyle(SphereMesh, Color1, LineType1, LineWeight1, Material1)
              SphereMesh.Translate(ValX, ValY, ValZ)
              SphereMesh.LayerName = LayerFinalName
              If AddData = True Then AddCustomData(SphereMesh, DRow)
              If Not IsNothing(xBlock) Then
                xBlock.Entities.Add(SphereMesh)
              Else
                Model.Entities.Add(SphereMesh)
              End If
            End If
          End If

        ElseIf FeatureType = FeatureType.Cylinder Then
          If GetC(ValX, ValY, ValZ, VDist, Radius1, Radius2) Then
            ' The cylinder uses the larger of the two radii, rests on the row position and puts
            ' its label at mid-height; with a material it gets a cylindrical texture scaled by the
            ' material and FeatureMaterialScale.
            If VDist > 0 And ValueScale > 0 Then
              ValidGeometry = True
              VX = ValX
              VY = ValY
              VZ = ValZ + VDist / 2
              If Radius2 > Radius1 Then Radius1 = Radius2

              Dim CylinderMesh As Mesh = Mesh.CreateCylinder(Radius1, VDist, 40)
              SetStyle(CylinderMesh, Color1, LineType1, LineWeight1, Material1)
              CylinderMesh.Translate(ValX, ValY, ValZ)
              If Not Material1 = "" Then
                CylinderMesh.ApplyMaterial(Material1, textureMappingType.Cylindrical, Material.ScaleX * FeatureMaterialScale, Material.ScaleY * FeatureMaterialScale, New Point3D(0, 0, 0), New Point3D(Material.Width, Material.Height, 0))
              End If
              CylinderMesh.LayerName = LayerFinalName
              If AddData = True Then AddCustomData(CylinderMesh, DRow)
              ' The mesh is wrapped in an xMesh before it is added, so the model holds the wrapper
              ' and not the raw mesh.
              Dim CylinderxMesh As New xModel.xMesh(Model, CylinderMesh)
              If Not IsNothing(xBlock) Then
                xBlock.Entities.Add(CylinderxMesh)
              Else
                Model.Entities.Add(CylinderxMesh)
              End If

              ' Snap points at the base and top centres let users snap to both ends of the
              ' cylinder.
              If AddSnap = True Then
                Dim Pnt1 As New devDept.Eyeshot.Entities.Point(New Point3D(ValX, ValY, ValZ))
                Pnt1.LineWeightMethod = colorMethodType.byLayer
                Pnt1.LineWeight = 3
                Pnt1.Selectable = True
                Model.Entities.Add(Pnt1, LayerSnapName)
                Pnt1 = New devDept.Eyeshot.Entities.Point(New Point3D(ValX, ValY, ValZ + VDist))
                Pnt1.LineWeightMethod = colorMethodType.byLayer
                Pnt1.LineWeight = 3
                Pnt1.Selectable = True
                Model.Entities.Add(Pnt1, LayerSnapName)
              End If
            End If
          End If

        ElseIf FeatureType = FeatureType.Cone Then
          Dim ConeMesh As Mesh = Nothing
          If GetC(ValX, ValY, ValZ, VDist, Radius1, Radius2) Then
            If Not IsNothing(ConeMesh) Then
              ValidGeometry = True
              VX = ValX
              VY = ValY
              VZ = ValZ + VDist / 2
              If VDist > 0.01 Then
                ConeMesh = Mesh.CreateCone(Radius2, Radius1, VDist, 40)
              Else
                ConeMesh = Mesh.CreateCylinder(Radius1, VDist, 40)
              End If
              ConeMesh.Translate(ValX, ValY, ValZ)
              SetStyle(ConeMesh, Color1, LineType1, LineWeight1, Material1)
              ConeMesh.LayerName = LayerFinalName
              If AddData = True Then AddCustomData(ConeMesh, DRow)
              If Not IsNothing(xBlock) Then
                xBlock.Entities.Add(ConeMesh)
              Else
                Model.Entities.Add(ConeMesh)
              End If
            End If
          End If

        ElseIf FeatureType = FeatureType.Cube Then
          ' A box needs a height VDist3 above 0.01; its footprint is centred on X/Y and it rises
          ' from Z.
          If GetCB(ValX, ValY, ValZ, VDist, VDist2, VDist3) Then
            If VDist3 > 0.01 Then
              ' With CategoryMerge the box joins the category's mesh and becomes a solid only
              ' after the loop; otherwise a separate solid is added at once.
              If CategoryMerge = True Then
                Dim Cube1 As Mesh = Mesh.CreateBox(VDist, VDist2, VDist3)
                Cube1.Translate(ValX - VDist / 2, ValY - VDist2 / 2, ValZ)
                If IsNothing(Category.Mesh) OrElse IsNothing(Category.Mesh.Vertices) Then
                  Category.Mesh = Cube1
                Else
                  Category.Mesh.MergeWith(Cube1, False, True)
                End If
              Else
                Dim CubeEntity As Solid = Solid.CreateBox(VDist, VDist2, VDist3)
                SetStyle(CubeEntity, Color1, LineType1, LineWeight1, Material1)
                CubeEntity.Translate(ValX - VDist / 2, ValY - VDist2 / 2, ValZ)
                CubeEntity.LayerName = LayerFinalName
                If AddData = True Then AddCustomData(CubeEntity, DRow)
                If Not IsNothing(xBlock) Then
                  xBlock.Entities.Add(CubeEntity)
                Else
                  Model.Entities.Add(CubeEntity)
                End If
              End If
            End If
            ' Cube boxes from this variant get no labels because the flag is cleared here.
            ValidGeometry = False

          ElseIf GetC1(MBuilder.D1, MBuilder.Z1, ValX1, ValY1, ValZ1) AndAlso GetC2(MBuilder.D2, MBuilder.Z2, ValX2, ValY2, ValZ2) Then
            ' The box is spanned by two corners whose height differs by more than 0.01; it is
            ' placed from the lower height and the label goes on top.
            If Math.Abs(ValZ2 - ValZ1) > 0.01 Then
              Dim CubeEntity As Mesh = Mesh.CreateBox(Math.Abs(ValX2 - ValX1), Math.Abs(ValY2 - ValY1), Math.Abs(ValZ2 - ValZ1))
              SetStyle(CubeEntity, Color1, LineType1, LineWeight1, Material1)
              If ValZ1 < ValZ2 Then
                CubeEntity.Translate(ValX1, ValY1, ValZ1)
                VZ = ValZ2
              Else
                CubeEntity.Translate(ValX1, ValY1, ValZ2)
                VZ = ValZ1
              End If
              CubeEntity.LayerName = LayerFinalName
              If AddData = True Then AddCustomData(CubeEntity, DRow)
              If Not IsNothing(xBlock) Then
                xBlock.Entities.Add(CubeEntity)
              Else
                Model.Entities.Add(CubeEntity)
              End If
              ValidGeometry = True
              VX = (ValX1 + ValX2) / 2
              VY = (ValY1 + ValY2) / 2
            End If
          End If

        ElseIf FeatureType = FeatureType.Curve OrElse FeatureType = FeatureType.CurveFilled Then
          If GetC(Nothing, Nothing, ValX, ValY, ValZ) Then
            If V1E.HasValue AndAlso V1E.Value > 0 Then
              ' For XZ and YZ profiles the value from GetVS1 shifts the point along X or Y, so the
              ' values draw a curve beside the baseline; points are collected and built when
              ' flushed.
              If Plane = PlaneType.XZ Then
                ValX = ValX + GetVS1()
              ElseIf Plane = PlaneType.YZ Then
                ValY = ValY + GetVS1()
              End If
              ValidGeometry = True
              VX = ValX
              VY = ValY
              VZ = ValZ
              Pnts.Add(New Point3D(ValX, ValY, ValZ))
            End If
          End If

        ElseIf FeatureType = FeatureType.Surface Then
          ' Surface points go to Pnts for the flushed surface; optional joint markers of size
          ' ValueScale are tagged with SubFeature "SurfacePoint" in their custom data.
          If GetC(Nothing, Nothing, ValX, ValY, ValZ) Then
            Pnts.Add(New Point3D(ValX, ValY, ValZ))
            If SurfaceDisplayPoints = True Then
              Dim P1 As New Point3D(ValX, ValY, ValZ)
              Dim JointEntity As New Joint(P1, CDbl(ValueScale), 4)
              SetStyle(JointEntity, PointColor, LineType1, LineWeight1, Material1)
              If AddData = True Then
                SubFeature = "SurfacePoint"
                AddCustomData(JointEntity, DRow)
              End If
              If Not IsNothing(xBlock) Then
                xBlock.Entities.Add(JointEntity)
              Else
                Model.Entities.Add(JointEntity, LayerPointName)
              End If
            End If
          End If

        ElseIf FeatureType = FeatureType.PointCloud Then
          ' Point clouds come in three forms: a base point with height VDist3 (top to Pnts, base
          ' to Pnts2), an explicit pair of points, or a single point.
          If GetCB(ValX, ValY, ValZ, VDist, VDist2, VDist3) Then
            Pnts.Add(New Point3D(ValX, ValY, ValZ + VDist3))
            Pnts2.Add(New Point3D(ValX, ValY, ValZ))
          ElseIf GetC1(MBuilder.D1, MBuilder.Z1, ValX1, ValY1, ValZ1) AndAlso GetC2(MBuilder.D2, MBuilder.Z2, ValX2, ValY2, ValZ2) Then
            Pnts.Add(New Point3D(ValX1, ValY1, ValZ1))
            Pnts2.Add(New Point3D(ValX2, ValY2, ValZ2))
          ElseIf GetC(Nothing, Nothing, ValX, ValY, ValZ) Then
            Pnts.Add(New Point3D(ValX, ValY, ValZ))
          End If

        ElseIf FeatureType = FeatureType.Section Then
          If GetC1(MBuilder.D1, MBuilder.Z1, ValX1, ValY1, ValZ1) AndAlso GetC2(MBuilder.D2, MBuilder.Z2, ValX2, ValY2, ValZ2) Then
            ' The section distance defaults to 100, and the section id is the row key, which must
            ' parse as a Guid or the exception handler ends the run.
            Dim Distance1 As Double = nz(DistanceE.Value, 100)

            CustomData = GetCustomData(DRow)  'Load for id

            ' Section heights come from the model-wide Z1/Z2 scaled by VertScale, not from the
            ' row.
            ValZ1 = MBuilder.Z1 * MBuilder.VertScale
            ValZ2 = MBuilder.Z2 * MBuilder.VertScale

            Dim MSect As New mSection(MBuilder, Guid.Parse(CustomData.KeyValue), CustomData.Title, ValX1, ValY1, ValZ1, ValX2, ValY2, ValZ2, Distance1, False)
            MSect.Add(Model, xBlock, LayerSectionName1, LayerSectionName2, Color1, LineType1, LineWeight1)
            MBuilder.MSections.Add(MSect)
            ValidGeometry = True
            VX = ValX1
            VY = ValY1
            If ValZ1 > ValZ2 Then
              VZ = ValZ1
            Else
              VZ = ValZ2
            End If
          End If

          ' Contours are added after every section row while they are active.
          If MinorContours.Active = True Then MinorContours.Add(Model)
          If MajorContours.Active = True Then MajorContours.Add(Model)

        ElseIf FeatureType = FeatureType.Construction Then
          ' A construction is built from the project and the row, then added on the current layer
          ' with a zero offset.
          Dim Construction = New PointUtilities.Construction(MBuilder.Project, DRow)
          Dim MConstruction As New mConstruction(MBuilder, Construction)

          CustomData = GetCustomData(DRow)  'Load for id
          MConstruction.Add(Model, xBlock, LayerFinalName, 0, 0, 0)
          ValidGeometry = True
          VX = ValX1
          VY = ValY1
          If ValZ1 > ValZ2 Then
            VZ = ValZ1
          Else
            VZ = ValZ2
          End If

        ElseIf FeatureType = FeatureType.Map Then
          ' Map extents come either from two row points or from the model's entity box; both are
          ' turned into absolute coordinates by adding the origin before the image request.
          Dim Dist1 As Double
          Dim Dist2 As Double

          If GetC1(0, 0, ValX1, ValY1, ValZ1) AndAlso GetC2(0, 0, ValX2, ValY2, ValZ2) Then
            'Both x1 and x2 have values
            Dist1 = ValX2 - ValX1
            ' Each side is widened to at least 100 units around its centre: X1 0 and X2 40 gives a
            ' width of 40, grown by 30 on each side to -30 and 70.
            If Dist1 < 100 Then
              ValX1 = ValX1 - (100 - Dist1) / 2
              ValX2 = ValX2 + (100 - Dist1) / 2
            End If
            Dist2 = ValY2 - ValY1
            If Dist2 < 100 Then
              ValY1 = ValY1 - (100 - Dist2) / 2
              ValY2 = ValY2 + (100 - Dist2) / 2
            End If
            ValX1 = ValX1 + MBuilder.X0
            ValY1 = ValY1 + MBuilder.Y0
            ValX2 = ValX2 + MBuilder.X0
            ValY2 = ValY2 + MBuilder.Y0

            ' The picture lies 0.05 above the higher of the two corners so it does not z-fight
            ' with the geometry.
            If ValZ1 > ValZ2 Then
              ValZ = ValZ1 + 0.05
            Else
              ValZ = ValZ2 + 0.05
            End If
          Else
            Dim BBox As BoundingBox = Model.BoundingBox
            Dim P1 As Point3D = Model.Entities.BoxMin
            Dim P2 As Point3D = Model.Entities.BoxMax
            ValX1 = P1.X + MBuilder.X0
            ValY1 = P1.Y + MBuilder.Y0
            ValX2 = P2.X + MBuilder.X0
            ValY2 = P2.Y + MBuilder.Y0
            ValZ = P2.Z + 0.05 * MBuilder.VertScale  'Elevated 5 cm
          End If

          ' With no tiling one image covers the whole extent; otherwise the extent is split into
          ' MapNx by MapNy tiles, each on its own layer.
          If MapNx <= 0 AndAlso MapNy <= 0 Then
            Dim MapImage As Image = GetMapImage(Map, nz(PE.Value, 25832), ValX1, ValY1, ValX2, ValY2, "")

            If Not IsNothing(MapImage) Then
              Dim P As New Picture(devDept.Geometry.Plane.XY, ValX2 - ValX1, ValY2 - ValY1, MapImage)
              P.Translate(ValX1 - MBuilder.X0, ValY1 - MBuilder.Y0, ValZ)
              Model.Entities.Add(P, LayerFinalName)
            End If

          Else
            If MapNx <= 0 Then
              MapNx = 1
              If MapNx > 6 Then MapNx = 6
            End If
            If MapNy <= 0 Then
              MapNy = 1
              If MapNy > 6 Then MapNy = 6
            End If

            ' Tiles split the extent evenly: a width of 200 with MapNx 2 gives 100-wide tiles, and
            ' tile I=0, J=1 goes on layer base_0102.
            Dim Dx As Double = (ValX2 - ValX1) / MapNx
            Dim Dy As Double = (ValY2 - ValY1) / MapNy
            For I = 0 To MapNx - 1
              For J = 0 To MapNy - 1
                Dim LayerName As String = LayerFinalName & "_" & Format(I + 1, "00") & Format(J + 1, "00")
                AddLayer(Model, LayerName, Visible)
                Dim X1 As Double = ValX1 + I * Dx
                Dim X2 As Double = ValX1 + (I + 1) * Dx
                Dim Y1 As Double = ValY1 + J * Dy
                Dim Y2 As Double = ValY1 + (J + 1) * Dy

                Dim MapImage As Image = GetMapImage(Map, nz(PE.Value, 25832), X1, Y1, X2, Y2, "")

                If Not IsNothing(MapImage) Then
                  Dim P As New Picture(devDept.Geometry.Plane.XY, Dx, Dy, MapImage)
                  P.Translate(X1 - MBuilder.X0, Y1 - MBuilder.Y0, ValZ)
                  Model.Entities.Add(P, LayerName)
                End If
              Next
            Next

          End If

        ElseIf FeatureType = FeatureType.Text Then
          ' Text rows write the position straight into the anchor and only produce labels.
          If GetC(Nothing, Nothing, VX, VY, VZ) Then
            ValidGeometry = True
          End If

        ElseIf FeatureType = FeatureType.BlockReference Then
          ' A block reference places the symbol resolved earlier at the row point with no
          ' rotation, scaled about that point by GetVS.
          If GetC(Nothing, Nothing, ValX, ValY, ValZ) Then
            Dim P1 = New Point3D(ValX, ValY, ValZ)
            Dim BlockEntity = New BlockReference(P1, Block1, 0)
            BlockEntity.Scale(P1, GetVS)
            SetStyle(BlockEntity, Color1, LineType1, LineWeight1, Material1)
            BlockEntity.LayerName = LayerFinalName
            If AddData = True Then AddCustomData(BlockEntity, DRow)
            If Not IsNothing(xBlock) Then
              xBlock.Entities.Add(BlockEntity)
            Else
              Model.Entities.Add(BlockEntity)
            End If
            ValidGeometry = True
            VX = ValX
            VY = ValY
            VZ = ValZ
          End If
        End If

        ' Each text slot with a row value or fixed text is formatted from its value, V1, V2 and
        ' the row, then added at the anchor on its text layer or inside the feature block.
        If ValidGeometry = True Then
          If Text1E.HasValue Or Not Text1.Text = "" Then
            Text1.TextFormat(Text1E.Value, V1E.Value, V2E.Value, DRow)
            Text1.Add(Model, xBlock, VX, VY, VZ, LayerTextName1)
          End If
          If Text2E.HasValue Or Not Text2.Text = "" Then
            Text2.TextFormat(Text2E.Value, V1E.Value, V2E.Value, DRow)
            Text2.Add(Model, xBlock, VX, VY, VZ, LayerTextName2)
          End If
          If Text3E.HasValue Or Not Text3.Text = "" Then
            Text3.TextFormat(Text3E.Value, V1E.Value, V2E.Value, DRow)
            Text3.Add(Model, xBlock, VX, VY, VZ, LayerTextName3)
          End If
          If Text4E.HasValue Or Not Text4.Text = "" Then
            Text4.TextFormat(Text4E.Value, V1E.Value, V2E.Value, DRow)
            Text4.Add(Model, xBlock, VX, VY, VZ, LayerTextName4)
          End If
          If Text5E.HasValue Or Not Text5.Text = "" Then
            Text5.TextFormat(Text5E.Value, V1E.Value, V2E.Value, DRow)
            Text5.Add(Model, xBlock, VX, VY, VZ, LayerTextName5)
          End If
        End If

      Next

      ' Points still collected after the last row are flushed with the final row's style and key.
      If Pnts.Count > 0 Then
        Add(Model, xBlock, Key, Pnts, Pnts2, Color1, LineType1, LineWeight1)
      End If

      ' Merged category meshes are welded with a 0.03 tolerance to join shared vertices, then
      ' turned into solids with the category's style on the category layer.
      If CategoryMerge = True Then  'Should be part of category
        For Each Category In MCategories
          If Not IsNothing(Category.Mesh) AndAlso Not IsNothing(Category.Mesh.Vertices) Then
            Category.Mesh.Weld(0.03)
            Dim CategoryEntity = Category.Mesh.ConvertToSolid
            SetStyle(CategoryEntity, Category.FeatureColor, Category.FeatureLineType, Category.FeatureLineWeight, Category.FeatureMaterial)
            Model.Entities.Add(CategoryEntity, Category.LayerName)
          End If
        Next
      End If

    Catch ex As Exception
      ' Any exception is shown as a message box and ends processing of the remaining rows;
      ' entities already added stay in the model.
      MsgBox(ex.ToString)
    End Try
  End Sub

End Class
