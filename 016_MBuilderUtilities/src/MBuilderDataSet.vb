' Loads one builder's configuration from the database into a single DataSet so that forms can
' browse and edit it through relations, then writes it back. Load fills the tables in dependency
' order. Blocks come first, and the builder's active blocks decide which features, categories,
' tiles, tables, materials and files are fetched; palettes, symbols, viewports, scenes, lights and
' grids are loaded whole. While loading, it adds a builder link row for each block, feature and
' file that lacks one, and saves those rows at once. Save later pushes every table's changes back,
' parents before children, and reports each failure in a message box without stopping.
Option Compare Text

Imports Utilities
Imports System.Data.SqlClient
Imports DBUtilities
Imports System.IO
Imports MetaDataUtilities2
Imports System.Linq
Imports System.Data
Imports MapUtilities2
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Geometry
Imports SystemUtilities2

Public Class MBuilderDataSet

    ''' <summary>
    ''' Connection string handed to every dbTable created in Load.
    ''' </summary>
    Public ConnectMBuilder As String
    ''' <summary>
    ''' Each table appears twice. The dbTable wrapper runs the query and performs Save, while its
    ''' DataTable is what goes into MSet and is edited, so rows changed through either field are the
    ''' same rows.
    ''' </summary>
    Public MBuildersTable As dbTable
    Public MBuildersTab As DataTable
    Public MProjectsTable As dbTable
    Public MProjectsTab As DataTable
    Public MBlocksTable As dbTable
    Public MBlocksTab As DataTable
    Public MBuilderBlocksTable As dbTable
    Public MBuilderBlocksTab As DataTable
    Public MFeaturesTable As dbTable
    Public MFeaturesTab As DataTable
    Public MCategoriesTable As dbTable
    Public MCategoriesTab As DataTable
    Public MTilesTable As dbTable
    Public MTilesTab As DataTable
    Public MBuilderFeaturesTable As dbTable
    Public MBuilderFeaturesTab As DataTable
    Public MTablesTable As dbTable
    Public MTablesTab As DataTable
    Public MFilesTable As dbTable
    Public MFilesTab As DataTable
    Public MBuilderFilesTable As dbTable
    Public MBuilderFilesTab As DataTable
    Public MMaterialsTable As dbTable
    Public MMaterialsTab As DataTable
    Public MPalettesTable As dbTable
    Public MPalettesTab As DataTable
    Public MPaletteItemsTable As dbTable
    Public MPaletteItemsTab As DataTable
    Public MSymbolsTable As dbTable
    Public MSymbolsTab As DataTable
    Public MViewportLayoutsTable As dbTable
    Public MViewportLayoutsTab As DataTable
    Public MViewportsTable As dbTable
    Public MViewportsTab As DataTable
    Public MViewportLayersTable As dbTable
    Public MViewportLayersTab As DataTable
    Public MScenesTable As dbTable
    Public MScenesTab As DataTable
    Public MGridsTable As dbTable
    Public MGridsTab As DataTable
    Public MLightsTable As dbTable
    Public MLightsTab As DataTable
    Public ErrMessage As String = ""

    ''' <summary>
    ''' Holds every loaded DataTable and the named relations between them; Load replaces it with a
    ''' new DataSet on each call.
    ''' </summary>
    Public MSet As DataSet
    ''' <summary>
    ''' Scopes the mBuilders, mProjects, mBuilderBlocks, mBuilderFeatures and mBuilderFiles queries,
    ''' and is stamped on every link row that Load adds.
    ''' </summary>
    Public MBuilderId As Guid
    ''' <summary>
    ''' Late-bound progress target used only by Load, which expects a member named msg with a Text
    ''' property; Save ignores this field and uses its own parameter instead.
    ''' </summary>
    Public ParentForm

    ''' <summary>
    ''' Leaves every field unset, so a caller must assign ConnectMBuilder and MBuilderId before
    ''' calling Load.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Stores the arguments and loads immediately. Any exception is shown in a message box and not
    ''' rethrown, so the new object may be only partly loaded.
    ''' </summary>
    Public Sub New(ConnectMBuilder As String, MBuilderId As Guid, Optional ParentForm As Object = Nothing)

        Try

            Me.ConnectMBuilder = ConnectMBuilder
            Me.ParentForm = ParentForm
            Me.MBuilderId = MBuilderId

            Load()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Builds MSet from scratch. Each relation is added right after its child table so that the
    ''' GetChildRows loops further down can use it. Each link-row pass saves its table before the
    ''' next query, and that query depends on the list of active blocks.
    ''' </summary>
    Public Sub Load()

        Dim BlockString As String = ""
        Dim BlockRow As DataRow
        Dim MBuilderBlockRow As DataRow
        Dim ErrMessage As String = ""
        Dim BuilderFeatureRow As DataRow
        Dim FeatureRow As DataRow
        Dim FileRow As DataRow
        Dim MBuilderFileRow As DataRow
        Dim Changed As Boolean

        Try

            ' DoEvents lets the status label repaint before the blocking queries start.
            If Not (IsNothing(ParentForm)) Then
                ParentForm.msg.Text = "Loading MBuilder DataSet ..."
                Application.DoEvents()
            End If

            MSet = New DataSet

            ' The builder GUID is written into the SQL text in brace form, for example
            ' {xxxxxxxx-...}, which is how each per-builder query below is filtered.
            MBuildersTable = New dbTable(ConnectMBuilder, "SELECT mBuilders.* FROM mBuilders WHERE MBuilderId = {" & MBuilderId.ToString & "}", "mBuilders", True, False, ErrMessage)
            MBuildersTab = MBuildersTable.DataTable
            MSet.Tables.Add(MBuildersTab)

            MProjectsTable = New dbTable(ConnectMBuilder, "SELECT MProjects.* FROM MProjects WHERE MProjects.MBuilderId = {" & MBuilderId.ToString & "}", "MProjects", True,, ErrMessage)
            MProjectsTab = MProjectsTable.DataTable
            MSet.Tables.Add(MProjectsTab)
            ' createConstraints is False, so the relation adds no unique or foreign-key
            ' constraints: child rows without a parent and duplicate parent keys are accepted, and
            ' the relation serves only for navigation.
            MSet.Relations.Add("MProjects", MSet.Tables("mBuilders").Columns("MBuilderId"), MSet.Tables("mProjects").Columns("MBuilderId"), False)

            ' All blocks are loaded, not just this builder's, so that the loop below can give
            ' every block a link row.
            MBlocksTable = New dbTable(ConnectMBuilder, "SELECT mBlocks.* FROM mBlocks ORDER BY BlockName", "mBlocks", True,, ErrMessage)
            MBlocksTab = MBlocksTable.DataTable
            MSet.Tables.Add(MBlocksTab)

            MBuilderBlocksTable = New dbTable(ConnectMBuilder, "SELECT mBuilderBlocks.* FROM mBuilderBlocks WHERE MBuilderId = {" & MBuilderId.ToString & "}", "mBuilderBlocks", True,, ErrMessage)
            MBuilderBlocksTab = MBuilderBlocksTable.DataTable
            MSet.Tables.Add(MBuilderBlocksTab)
            MSet.Relations.Add("MBuilderBlocks", MSet.Tables("mBlocks").Columns("BlockId"), MSet.Tables("mBuilderBlocks").Columns("BlockId"), False)

            ' Gives each block without an mBuilderBlocks row for this builder a new inactive row.
            ' For example, with 5 blocks and 3 existing link rows, 2 rows are added with Active
            ' False. New blocks therefore contribute nothing until they are switched on.
            Changed = False
            For Each BlockRow In MBlocksTab.Rows
                If (BlockRow.GetChildRows("MBuilderBlocks").Length = 0) Then
                    MBuilderBlockRow = MBuilderBlocksTab.NewRow
                    MBuilderBlockRow("MBuilderId") = MBuilderId
                    MBuilderBlockRow("MBuilderBlockId") = Guid.NewGuid
                    MBuilderBlockRow("BlockId") = BlockRow("BlockId")
                    MBuilderBlockRow("Active") = False
                    MBuilderBlocksTab.Rows.Add(MBuilderBlockRow)
                    Changed = True
                End If
            Next

            ' Saves only when rows were added, so a normal load writes nothing here.
            If Changed Then
                MBuilderBlocksTable.Save(ErrMessage)
            End If

            ' Builds an IN list from the active block ids, for example "{id1}, {id2}". CBool on a
            ' DBNull Active value raises an exception, which ends Load in the Catch below.
            BlockString = ""
            For Each MBuilderBlockRow In MBuilderBlocksTab.Rows
                If CBool(MBuilderBlockRow("Active")) Then
                    If BlockString <> "" Then BlockString = BlockString & ", "
                    BlockString = BlockString & "{" & MBuilderBlockRow("BlockId").ToString & "}"
                End If
            Next

            ' With no active block, a freshly generated GUID keeps "IN ()" syntactically valid
            ' while matching no rows, so the dependent tables load empty but still exist for
            ' relations and Save.
            If BlockString = "" Then BlockString = "{" & Guid.NewGuid.ToString & "}"

            ' Only features of active blocks are fetched; every later block-scoped query reuses
            ' the same BlockString.
            MFeaturesTable = New dbTable(ConnectMBuilder, "SELECT mFeatures.* FROM mFeatures WHERE mFeatures.BlockId In " &
                                         "(" & BlockString & ")" &
                                         " ORDER BY mFeatures.FeatureId",
                                         "mFeatures", False, False, ErrMessage)
            MFeaturesTab = MFeaturesTable.DataTable
            MSet.Tables.Add(MFeaturesTab)
            MSet.Relations.Add("BlockFeatures", MSet.Tables("mBlocks").Columns("BlockId"), MSet.Tables("mFeatures").Columns("BlockId"), False)

            MBuilderFeaturesTable = New dbTable(ConnectMBuilder, "SELECT * FROM mBuilderFeatures WHERE MBuilderId = {" & MBuilderId.ToString & "} " &
                "ORDER BY MBuilderId, Sequence",
                "mBuilderFeatures", True,, ErrMessage)
            MBuilderFeaturesTab = MBuilderFeaturesTable.DataTable
            MSet.Tables.Add(MBuilderFeaturesTab)
            ' Required before the next loop, which finds the features that have no builder row
            ' through this relation.
            MSet.Relations.Add("MBuilderFeatures", MSet.Tables("mFeatures").Columns("FeatureId"), MSet.Tables("mBuilderFeatures").Columns("FeatureId"), False)

            ' Unlike blocks, new features get Sequence 0 and Active True, so they are on by
            ' default. Only features of active blocks are visited, because MFeaturesTab was
            ' filtered.
            Changed = False
            For Each FeatureRow In MFeaturesTab.Rows
                If (FeatureRow.GetChildRows("MBuilderFeatures").Length = 0) Then
                    BuilderFeatureRow = MBuilderFeaturesTab.NewRow
                    BuilderFeatureRow("MBuilderId") = MBuilderId
                    BuilderFeatureRow("MBuilderFeatureId") = Guid.NewGuid
                    BuilderFeatureRow("FeatureId") = FeatureRow("FeatureId")
                    BuilderFeatureRow("Sequence") = 0
                    BuilderFeatureRow("Active") = True
                    MBuilderFeaturesTab.Rows.Add(BuilderFeatureRow)
                    Changed = True
                End If
            Next

            If Changed Then
                MBuilderFeaturesTable.Save(ErrMessage)
            End If

            ' Categories have no BlockId of their own, so the join to mFeatures restricts them to
            ' active blocks; only mCategories columns are selected, which keeps the table's shape
            ' and save target unchanged.
            MCategoriesTable = New dbTable(ConnectMBuilder, "SELECT mCategories.* FROM mCategories inner join mFeatures On mFeatures.FeatureId = mCategories.FeatureId WHERE mFeatures.BlockId In " &
                                            "(" & BlockString & ")" &
                                            " ORDER BY mCategories.FeatureId, mCategories.Sequence", "mCategories", True, False, ErrMessage)
            MCategoriesTab = MCategoriesTable.DataTable
            MSet.Tables.Add(MCategoriesTab)

            MSet.Relations.Add("FeatureCategories", MSet.Tables("mFeatures").Columns("FeatureId"), MSet.Tables("mCategories").Columns("FeatureId"), False)

            ' Tiles are filtered the same way as categories, through their feature's block.
            MTilesTable = New dbTable(ConnectMBuilder, "SELECT mTiles.* FROM mTiles inner join mFeatures On mFeatures.FeatureId = mTiles.FeatureId WHERE mFeatures.BlockId In " &
                                           "(" & BlockString & ")" &
                                            " ORDER BY mTiles.FeatureId, mTiles.Sequence", "mTiles", True, False, ErrMessage)
            MTilesTab = MTilesTable.DataTable
            MSet.Tables.Add(MTilesTab)

            MSet.Relations.Add("FeatureTiles", MSet.Tables("mFeatures").Columns("FeatureId"), MSet.Tables("mTiles").Columns("FeatureId"), False)

            ' mTables carries BlockId directly, so no join is needed.
            MTablesTable = New dbTable(ConnectMBuilder, "SELECT mTables.* FROM mTables WHERE mTables.BlockId In " &
                                           "(" & BlockString & ")" &
                                            " ORDER BY mTables.Table", "mTables", True, False, ErrMessage)
            MTablesTab = MTablesTable.DataTable
            MSet.Tables.Add(MTablesTab)
            MSet.Relations.Add("BlockTables", MSet.Tables("mBlocks").Columns("BlockId"), MSet.Tables("mTables").Columns("BlockId"), False)

            MMaterialsTable = New dbTable(ConnectMBuilder, "SELECT mMaterials.* FROM mMaterials WHERE mMaterials.BlockId In " &
                                           "(" & BlockString & ")" &
                                            " ORDER BY mMaterials.Material", "mMaterials", True, False, ErrMessage)
            MMaterialsTab = MMaterialsTable.DataTable
            MSet.Tables.Add(MMaterialsTab)
            MSet.Relations.Add("BlockMaterials", MSet.Tables("mBlocks").Columns("BlockId"), MSet.Tables("mMaterials").Columns("BlockId"), False)

            ' Ordered by Sequence first, then by file name for files that share a Sequence.
            MFilesTable = New dbTable(ConnectMBuilder, "SELECT mFiles.* FROM mFiles WHERE mFiles.BlockId In " &
                                           "(" & BlockString & ")" &
                                           " ORDER BY mFiles.Sequence, mFiles.File", "mFiles", True, False, ErrMessage)
            MFilesTab = MFilesTable.DataTable
            MSet.Tables.Add(MFilesTab)
            MSet.Relations.Add("BlockFiles", MSet.Tables("mBlocks").Columns("BlockId"), MSet.Tables("mFiles").Columns("BlockId"), False)

            ' This fetches all of the builder's file rows, including rows for files of inactive
            ' blocks. Such rows have no parent in MBuilderFiles, which is accepted because
            ' constraints are off; mBuilderFeatures behaves the same way.
            MBuilderFilesTable = New dbTable(ConnectMBuilder, "SELECT * FROM mBuilderFiles WHERE MBuilderId = {" & MBuilderId.ToString & "} " &
                "ORDER BY MBuilderId, Sequence",
                "mBuilderFiles", True,, ErrMessage)
            MBuilderFilesTab = MBuilderFilesTable.DataTable
            MSet.Tables.Add(MBuilderFilesTab)
            MSet.Relations.Add("MBuilderFiles", MSet.Tables("mFiles").Columns("FileId"), MSet.Tables("mBuilderFiles").Columns("FileId"), False)

            ' Same pattern as features: each loaded file without a builder row gets one with
            ' Sequence 0 and Active True.
            Changed = False
            For Each FileRow In MFilesTab.Rows
                If (FileRow.GetChildRows("MBuilderFiles").Length = 0) Then
                    MBuilderFileRow = MBuilderFilesTab.NewRow
                    MBuilderFileRow("MBuilderId") = MBuilderId
                    MBuilderFileRow("MBuilderFileId") = Guid.NewGuid
                    MBuilderFileRow("FileId") = FileRow("FileId")
                    MBuilderFileRow("Sequence") = 0
                    MBuilderFileRow("Active") = True
                    MBuilderFilesTab.Rows.Add(MBuilderFileRow)
                    Changed = True
                End If
            Next

            If Changed Then
                MBuilderFilesTable.Save(ErrMessage)
            End If

            ' Palettes and their items are global rather than per builder. Both tables must be in
            ' MSet before the relation is added, which is why the Adds follow both queries.
            MPalettesTable = New dbTable(ConnectMBuilder, "Select * FROM MPalettes ORDER BY Palette", "MPalettes", True,, ErrMessage)
            MPalettesTab = MPalettesTable.DataTable
            MPaletteItemsTable = New dbTable(ConnectMBuilder, "Select * FROM MPaletteItems ORDER BY Sequence", "MPaletteItems", True,, ErrMessage)
            MPaletteItemsTab = MPaletteItemsTable.DataTable
            MSet.Tables.Add(MPalettesTab)
            MSet.Tables.Add(MPaletteItemsTab)
            MSet.Relations.Add("PaletteItems", MPalettesTab.Columns("PaletteId"), MPaletteItemsTab.Columns("PaletteId"), False)

            ' Symbols are loaded for all builders, with no relation.
            MSymbolsTable = New dbTable(ConnectMBuilder, "SELECT mSymbols.* FROM mSymbols ORDER BY mSymbols.SymbolNo",
              "mSymbols", True,, ErrMessage)
            MSymbolsTab = MSymbolsTable.DataTable
            MSet.Tables.Add(MSymbolsTab)

            ' Layouts, viewports and layers are all global. The three tables are added first, and
            ' then the two relations chain layout to viewport to layer.
            MViewportLayoutsTable = New dbTable(ConnectMBuilder, "SELECT mViewportLayouts.* FROM mViewportLayouts ORDER BY mViewportLayouts.LayoutNo",
              "mViewportLayouts", True,, ErrMessage)
            MViewportLayoutsTab = MViewportLayoutsTable.DataTable
            MViewportsTable = New dbTable(ConnectMBuilder, "SELECT mViewports.* " &
               "FROM mViewports " &
               "ORDER BY mViewports.layoutId, mViewports.ViewportNo",
               "mViewports", True,, ErrMessage)
            MViewportsTab = MViewportsTable.DataTable
            MViewportLayersTable = New dbTable(ConnectMBuilder, "SELECT mViewportLayers.* " &
               "FROM mViewportLayers " &
               "ORDER BY mViewportLayers.ViewportId, mViewportLayers.Layer",
               "mViewportLayers", True,, ErrMessage)
            MViewportLayersTab = MViewportLayersTable.DataTable

            MSet.Tables.Add(MViewportLayoutsTab)
            MSet.Tables.Add(MViewportsTab)
            MSet.Tables.Add(MViewportLayersTab)
            MSet.Relations.Add("Viewports", MViewportLayoutsTab.Columns("LayoutId"), MViewportsTab.Columns("LayoutId"), False)
            MSet.Relations.Add("ViewportLayers", MViewportsTab.Columns("ViewportId"), MViewportLayersTab.Columns("ViewportId"), False)

            MScenesTable = New dbTable(ConnectMBuilder, "Select * FROM MScenes ORDER BY SceneNo", "MScenes", True,, ErrMessage)
            MScenesTab = MScenesTable.DataTable
            ' The inner join keeps only lights whose scene exists and orders them by scene number,
            ' then light number.
            MLightsTable = New dbTable(ConnectMBuilder, "SELECT mLights.* " &
               "FROM mScenes INNER JOIN mLights ON mScenes.SceneId = mLights.SceneId " &
               "ORDER BY mScenes.SceneNo, mLights.LightNo",
               "MLights", True,, ErrMessage)
            MLightsTab = MLightsTable.DataTable
            MSet.Tables.Add(MScenesTab)
            MSet.Tables.Add(MLightsTab)
            MSet.Relations.Add("SceneLights", MScenesTab.Columns("SceneId"), MLightsTab.Columns("SceneId"), False)

            ' Grids stand alone, with no relation.
            MGridsTable = New dbTable(ConnectMBuilder, "Select * FROM MGrids ORDER BY Grid", "MGrids", True,, ErrMessage)
            MGridsTab = MGridsTable.DataTable
            MSet.Tables.Add(MGridsTab)

        Catch ex As Exception

            ' An exception stops Load at that step. Tables after it are not rebuilt in this pass,
            ' and their fields keep whatever they held before, possibly Nothing.
            MsgBox(ex.ToString)

        Finally

            ' Runs on success and on failure, so the status label always ends on "Finished ...".
            If Not (IsNothing(ParentForm)) Then
                ParentForm.msg.Text = "Finished ..."
                Application.DoEvents()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Writes each wrapper back, parents before children (builders, projects, blocks, features and
    ''' so on). The ParentForm parameter shadows the field and is called through a late-bound
    ''' Message method. mSymbols is not written here, so edits to MSymbolsTab are not saved by this
    ''' method.
    ''' </summary>
    Public Sub Save(Optional ParentForm As Object = Nothing)

        ' Reused for every table, which is why it is cleared before each Save call.
        Dim ErrMessage As String = ""

        Try

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mBuilders ...")
            ' Clearing first means a message shown here came from this save, not from an earlier
            ' one.
            ErrMessage = ""
            ' The IsNothing guards let Save run after a partial Load or after the parameterless
            ' constructor, skipping tables that were never created.
            If Not IsNothing(MBuildersTable) Then
                MBuildersTable.Save(ErrMessage)
                ' A reported error is shown and the loop over tables continues, so one failing
                ' table does not block the rest; only an exception stops the remaining saves.
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mProjects ...")
            ErrMessage = ""
            If Not IsNothing(MProjectsTable) Then
                MProjectsTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mBlocks ...")
            ErrMessage = ""
            If Not IsNothing(MBlocksTable) Then
                MBlocksTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If
            ErrMessage = ""
            ' Builder link rows are saved after their parent table, matching the order they were
            ' loaded in.
            If Not IsNothing(MBuilderBlocksTable) Then
                MBuilderBlocksTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mFeatures ...")
            ErrMessage = ""
            If Not IsNothing(MFeaturesTable) Then
                MFeaturesTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If
            ErrMessage = ""
            ' Saved after mFeatures, mirroring the parent-then-link order used for blocks.
            If Not IsNothing(MBuilderFeaturesTable) Then
                MBuilderFeaturesTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mCategories ...")
            ErrMessage = ""
            If Not IsNothing(MCategoriesTable) Then
                MCategoriesTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mTiles ...")
            ErrMessage = ""
            If Not IsNothing(MTilesTable) Then
                MTilesTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mTables ...")
            ErrMessage = ""
            If Not IsNothing(MTablesTable) Then
                MTablesTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mFiles ...")
            ErrMessage = ""
            If Not IsNothing(MFilesTable) Then
                MFilesTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If
            ErrMessage = ""
            ' Saved after mFiles for the same parent-then-link ordering.
            If Not IsNothing(MBuilderFilesTable) Then
                MBuilderFilesTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mMaterials ...")
            ErrMessage = ""
            If Not IsNothing(MMaterialsTable) Then
                MMaterialsTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mPalettes ...")
            ErrMessage = ""
            If Not IsNothing(MPalettesTable) Then
                MPalettesTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mPaletteItems ...")
            ErrMessage = ""
            ' Items follow palettes, so a new palette row exists before its items are written.
            If Not IsNothing(MPaletteItemsTable) Then
                MPaletteItemsTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mViewportLayouts ...")
            ErrMessage = ""
            If Not IsNothing(MViewportLayoutsTable) Then
                MViewportLayoutsTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mViewports ...")
            ErrMessage = ""
            ' Viewports follow layouts, and layers follow viewports, keeping the parent-first
            ' order of the relations.
            If Not IsNothing(MViewportsTable) Then
                MViewportsTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mViewportLayers ...")
            ErrMessage = ""
            If Not IsNothing(MViewportLayersTable) Then
                MViewportLayersTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mScenes ...")
            ErrMessage = ""
            If Not IsNothing(MScenesTable) Then
                MScenesTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mLights ...")
            ErrMessage = ""
            ' Lights follow scenes, their parent in SceneLights.
            If Not IsNothing(MLightsTable) Then
                MLightsTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving mGrids ...")
            ErrMessage = ""
            ' Grids are last and depend on no other table.
            If Not IsNothing(MGridsTable) Then
                MGridsTable.Save(ErrMessage)
                If ErrMessage <> "" Then MsgBox(ErrMessage)
            End If

        Catch ex As Exception

            ' An exception from any Save stops the remaining tables; those already written stay
            ' written.
            MsgBox(ex.ToString)

        Finally

            ' Runs whether or not saving succeeded, and only when a form was passed to this call.
            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Finished ...")

        End Try

    End Sub

End Class
