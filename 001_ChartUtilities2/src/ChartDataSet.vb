' Loads every record that makes up one chart into a single in-memory DataSet, links the tables
' with relations, and writes changes back to the database. LoadDataChartId first reads the chart
' row to learn its DBFormat, which picks the block list. It then builds a comma list of active
' block ids, and that list limits the areas, series, limits, categories, shapes and tables
' queries. For blocks, areas, series, limits, shapes and tables, a per-chart reference table is
' read, and any missing reference rows are created and saved at once. Each dbTable wrapper field
' is paired with the DataTable it exposes; Save walks the wrappers in a fixed order, and Copy and
' Delete change rows before calling Save.
Option Compare Text
Imports Utilities
''' <summary>
''' Option Compare Text makes every string test here case-insensitive, including the DBFormat and
''' sError comparisons against "".
''' </summary>
Public Class ChartDataSet
	''' <summary>
	''' Used only for the Logo query; every other query goes through ConnectChart.
	''' </summary>
	Public ConnectSystem As String
	''' <summary>
	''' Connection for all chart tables; the constructor passes ConnectChart and ConnectSystem to
	''' Strings.nz to set it, so it can end up equal to ConnectSystem.
	''' </summary>
	Public ConnectChart As String
	''' <summary>
	''' Recreated on each load, so the fixed table and relation names can be added again without
	''' clashing with a previous load.
	''' </summary>
	Public DSet As DataSet
	''' <summary>
	''' Each "DataTable" field is the dbTable wrapper used for loading and saving, and the matching
	''' "DataTab" field is the DataTable it exposes and adds to DSet.
	''' </summary>
	Public ChartsDataTable As DBUtilities.dbTable
	Public ChartsDataTab As DataTable
	Public ChartDescriptionsDataTable As DBUtilities.dbTable
	Public ChartDescriptionsDataTab As DataTable
	Public ChartAreasDataTable As DBUtilities.dbTable
	Public ChartAreasDataTab As DataTable
	Public ChartAreaReferencesDataTable As DBUtilities.dbTable
	Public ChartAreaReferencesDataTab As DataTable
	Public ChartBlocksDataTable As DBUtilities.dbTable
	Public ChartBlocksDataTab As DataTable
	Public ChartBlockReferencesDataTable As DBUtilities.dbTable
	Public ChartBlockReferencesDataTab As DataTable

	Public ChartSeriesDataTable As DBUtilities.dbTable
	Public ChartSeriesDataTab As DataTable
	Public ChartSeriesReferencesDataTable As DBUtilities.dbTable
	Public ChartSeriesReferencesDataTab As DataTable
	Public ChartLimitsDataTable As DBUtilities.dbTable
	Public ChartLimitsDataTab As DataTable
	Public ChartLimitReferencesDataTable As DBUtilities.dbTable
	Public ChartLimitReferencesDataTab As DataTable
	Public ChartCategoriesDataTable As DBUtilities.dbTable
	Public ChartCategoriesDataTab As DataTable
	Public ChartShapesDataTable As DBUtilities.dbTable
	Public ChartShapesDataTab As DataTable
	Public ChartShapeReferencesDataTable As DBUtilities.dbTable
	Public ChartShapeReferencesDataTab As DataTable
	Public ChartTablesDataTable As DBUtilities.dbTable
	Public ChartTablesDataTab As DataTable
	Public ChartTableReferencesDataTable As DBUtilities.dbTable
	Public ChartTableReferencesDataTab As DataTable

	Public ChartPageSizesDataTable As DBUtilities.dbTable
	Public ChartPageSizesDataTab As DataTable
	Public ChartPalettesDataTable As DBUtilities.dbTable
	Public ChartPalettesDataTab As DataTable
	Public ChartPaletteItemsDataTable As DBUtilities.dbTable
	Public ChartPaletteItemsDataTab As DataTable
	''' <summary>
	''' Logo is read from the system connection and is not added to DSet, so no relation reaches it
	''' and callers use LogoDataTab directly.
	''' </summary>
	Public LogoDataTable As DBUtilities.dbTable
	Public LogoDataTab As DataTable

	''' <summary>
	''' Leaves every field Nothing; Save tolerates this because it checks each wrapper with
	''' IsNothing, but LoadDataChartId needs ConnectChart set first.
	''' </summary>
	Public Sub New()

	End Sub

	''' <summary>
	''' Any exception is only shown in a message box, so a caller can receive an object whose tables
	''' are partly loaded.
	''' </summary>
	Public Sub New(ConnectSystem As String, ConnectChart As String, ChartId As Guid)
		Try
			Me.ConnectSystem = ConnectSystem
			Me.ConnectChart = Strings.nz(ConnectChart, ConnectSystem)

			' Loading must follow the assignments above, because every query reads ConnectChart or
			' ConnectSystem.
			LoadDataChartId(ChartId)

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Loads parents before children because each relation needs both of its tables already in
	''' DSet, and the reference-completion loops need those relations to find existing child rows.
	''' </summary>
	Public Sub LoadDataChartId(ChartId As Guid)
		Dim dbFormat As String = "", BlockIds As String = ""
		Dim ChartBlockRow As DataRow, BlockRow As DataRow, AreaRows As DataRow, ChartRow As DataRow, SeriesRows As DataRow
		Dim sError As String = ""
		Try
			' A fresh DataSet is needed because adding a second table or relation with the same
			' name to one DataSet throws.
			DSet = New DataSet
			'Charts - only one row (ChartId)
			ChartsDataTable = New DBUtilities.dbTable(ConnectChart, _
						"SELECT qryCharts.* " & _
						"From qryCharts " & _
						"WHERE qryCharts.ChartId = {" + ChartId.ToString + "}", "Charts", True, False, sError)
			ChartsDataTab = ChartsDataTable.DataTable
			DSet.Tables.Add(ChartsDataTab)
			' With one row per ChartId this takes that row's DBFormat; with no row, dbFormat stays
			' "" and every block is loaded below.
			For Each ChartRow In ChartsDataTab.Rows
				dbFormat = Strings.nz(ChartRow("DBFormat"), "")
			Next
			'ChartDescriptions - single row
			ChartDescriptionsDataTable = New DBUtilities.dbTable(ConnectChart,
						"SELECT ChartDescriptions.* " & _
						"From ChartDescriptions " & _
						"WHERE ChartDescriptions.ChartId = {" + ChartId.ToString + "}", "ChartDescriptions", True, False, sError)
			ChartDescriptionsDataTab = ChartDescriptionsDataTable.DataTable
			DSet.Tables.Add(ChartDescriptionsDataTab)
			' The last argument False adds the relation without unique or foreign-key constraints,
			' so rows whose parent is missing still load; every relation in this method is added
			' that way.
			DSet.Relations.Add("ChartDescriptions", DSet.Tables("Charts").Columns("ChartId"), _
				DSet.Tables("ChartDescriptions").Columns("ChartId"), False)

			'Blocks for DBFormat
			If dbFormat = "" Then
				ChartBlocksDataTable = New DBUtilities.dbTable(ConnectChart,
		"SELECT ChartBlocks.* " &
		"From ChartBlocks " &
		"ORDER BY BlockName", "ChartBlocks", True, False, sError)
				ChartBlocksDataTab = ChartBlocksDataTable.DataTable
			Else
				ChartBlocksDataTable = New DBUtilities.dbTable(ConnectChart,
		"SELECT ChartBlocks.* " &
		"From ChartBlocks " &
		"WHERE DBFormat = '" & dbFormat.Replace("'", "''") & "' " &
		"ORDER BY BlockName", "ChartBlocks", True, False, sError)
				ChartBlocksDataTab = ChartBlocksDataTable.DataTable
			End If

			DSet.Tables.Add(ChartBlocksDataTab)
			' Links the chart to the block list through the shared DBFormat value rather than
			' through a key.
			DSet.Relations.Add("ChartBlocks", DSet.Tables("Charts").Columns("DBFormat"), _
				DSet.Tables("ChartBlocks").Columns("DBFormat"), False)
			ChartBlockReferencesDataTable = New DBUtilities.dbTable(ConnectChart,
				"SELECT ChartBlockReferences.* " &
				"FROM ChartBlockReferences " &
				"WHERE ChartId = {" + ChartId.ToString + "}", "ChartBlockReferences", True, False, sError)
			ChartBlockReferencesDataTab = ChartBlockReferencesDataTable.DataTable
			DSet.Tables.Add(ChartBlockReferencesDataTab)
			DSet.Relations.Add("ChartBlockReferences", DSet.Tables("ChartBlocks").Columns("BlockId"),
				DSet.Tables("ChartBlockReferences").Columns("BlockId"), False)
			' Gives every loaded block a reference row for this chart, new ones starting inactive.
			' For example, 3 blocks with 1 existing reference add 2 rows with Active False.
			For Each BlockRow In ChartBlocksDataTab.Rows
				If BlockRow.GetChildRows("ChartBlockReferences").Length = 0 Then
					ChartBlockRow = ChartBlockReferencesDataTab.NewRow
					ChartBlockRow("ChartId") = ChartId
					ChartBlockRow("ChartBlockId") = Guid.NewGuid
					ChartBlockRow("BlockId") = BlockRow("BlockId")
					ChartBlockRow("Active") = False
					ChartBlockReferencesDataTab.Rows.Add(ChartBlockRow)
				End If
			Next
			' Saved at once so the generated reference rows exist in the database, not only in
			' memory.
			ChartBlockReferencesDataTable.Save(sError)
			'List of ALL refecenced child BlockIds
			BlockIds = ""
			' Collects only active blocks as braced GUIDs; two active blocks give "{id1}, {id2}"
			' for the IN clauses below.
			For Each ChartBlockRow In ChartBlockReferencesDataTab.Rows
				If ChartBlockRow("Active") Then
					If BlockIds <> "" Then BlockIds += ", "
					BlockIds += "{" + ChartBlockRow("BlockId").ToString + "}"
				End If
			Next
			' With no active block, a new random GUID keeps "IN (...)" valid but matches nothing,
			' so the dependent tables load with their columns and no rows.
			If BlockIds = "" Then
				BlockIds = "{" + Guid.NewGuid.ToString + "}"
			End If
			'ChartAreas for ALL referenced child blocks
			ChartAreasDataTable = New DBUtilities.dbTable(ConnectChart,
				"Select ChartAreas.* " & _
				"FROM ChartAreas " &
				"WHERE ChartAreas.BlockId In (" + BlockIds + ") " &
				"ORDER BY ChartAreas.AreaId", "ChartAreas", False, False, sError)
			ChartAreasDataTab = ChartAreasDataTable.DataTable
			DSet.Tables.Add(ChartAreasDataTab)
			' Blocks to areas; Copy and other code walk child rows through these relation names,
			' so renaming one breaks its GetChildRows calls.
			DSet.Relations.Add("ChartBlockAreas", DSet.Tables("ChartBlocks").Columns("BlockId"),
				DSet.Tables("ChartAreas").Columns("BlockId"), False)
			'Chart areareferences = unique set of areas
			ChartAreaReferencesDataTable = New DBUtilities.dbTable(ConnectChart,
				"Select * " & _
				"FROM ChartAreaReferences " & _
				"WHERE ChartId = {" + ChartId.ToString + "} " &
				"ORDER BY ChartId, Sequence", "ChartAreaReferences", True, False, sError)
			ChartAreaReferencesDataTab = ChartAreaReferencesDataTable.DataTable
			DSet.Tables.Add(ChartAreaReferencesDataTab)
			DSet.Relations.Add("ChartAreaReferences", DSet.Tables("ChartAreas").Columns("AreaId"),
				DSet.Tables("ChartAreaReferences").Columns("AreaId"), False)
			' Each area of an active block with no reference yet gets one, visible and with
			' Sequence 0, so new areas show up until the user hides or orders them.
			For Each AreaRows In ChartAreasDataTab.Rows
				If AreaRows.GetChildRows("ChartAreaReferences").Length = 0 Then
					ChartBlockRow = ChartAreaReferencesDataTab.NewRow
					ChartBlockRow("ChartId") = ChartId
					ChartBlockRow("ChartAreaId") = Guid.NewGuid
					ChartBlockRow("AreaId") = AreaRows("AreaId")
					ChartBlockRow("Sequence") = 0
					ChartBlockRow("Visible") = True
					ChartAreaReferencesDataTab.Rows.Add(ChartBlockRow)
				End If
			Next
			ChartAreaReferencesDataTable.Save(sError)
			'qryChartSeries - all series from all chartblocks
			ChartSeriesDataTable = New DBUtilities.dbTable(ConnectChart,
				"Select qryChartSeries.* " & _
				"FROM qryChartSeries " & _
				"WHERE qryChartSeries.BlockId In (" + BlockIds + ") " &
				"ORDER BY AreaId, SeriesId", "ChartSeries", False, False, sError)
			ChartSeriesDataTab = ChartSeriesDataTable.DataTable
			DSet.Tables.Add(ChartSeriesDataTab)
			' Series hang under areas by AreaId, while the query itself was limited by BlockId.
			DSet.Relations.Add("ChartSeries", ChartAreasDataTab.Columns("AreaId"),
				ChartSeriesDataTab.Columns("AreaId"), False)
			'ChartSeriesReferences - unique set of series from source chart
			ChartSeriesReferencesDataTable = New DBUtilities.dbTable(ConnectChart,
				"SELECT ChartSeriesReferences.* " &
				"FROM ChartSeriesReferences " &
				"WHERE ChartId = {" + ChartId.ToString + "}", "ChartSeriesReferences", True, False, sError)
			ChartSeriesReferencesDataTab = ChartSeriesReferencesDataTable.DataTable
			DSet.Tables.Add(ChartSeriesReferencesDataTab)
			DSet.Relations.Add("ChartSeriesReferences", DSet.Tables("ChartSeries").Columns("SeriesId"),
				DSet.Tables("ChartSeriesReferences").Columns("SeriesId"), False)
			' Same completion as for areas: a missing series reference is added as visible with
			' Sequence 0.
			For Each SeriesRows In ChartSeriesDataTab.Rows
				If SeriesRows.GetChildRows("ChartSeriesReferences").Length = 0 Then
					ChartBlockRow = ChartSeriesReferencesDataTab.NewRow
					ChartBlockRow("ChartId") = ChartId
					ChartBlockRow("ChartSeriesId") = Guid.NewGuid
					ChartBlockRow("SeriesId") = SeriesRows("SeriesId")
					ChartBlockRow("Sequence") = 0
					ChartBlockRow("Visible") = True
					ChartSeriesReferencesDataTab.Rows.Add(ChartBlockRow)
				End If
			Next
			ChartSeriesReferencesDataTable.Save(sError)

			'ChartLimits for all referenced ChartBlocks (Should include ALL series)
			ChartLimitsDataTable = New DBUtilities.dbTable(ConnectChart,
				"Select qryChartLimits.* " &
				"FROM qryChartLimits " &
				"WHERE qryChartLimits.BlockId In (" + BlockIds + ") " &
				"ORDER BY SeriesId, LimitId", "ChartLimits", False, False, sError)
			ChartLimitsDataTab = ChartLimitsDataTable.DataTable
			DSet.Tables.Add(ChartLimitsDataTab)
			' Limits hang under series by SeriesId, so a series' limits are found through
			' GetChildRows("ChartLimits").
			DSet.Relations.Add("ChartLimits", ChartSeriesDataTab.Columns("SeriesId"),
				ChartLimitsDataTab.Columns("SeriesId"), False)
			'Chart Limit References - unique subset of limits assigned to working chart the chart
			ChartLimitReferencesDataTable = New DBUtilities.dbTable(ConnectChart,
				"Select * " & _
				"FROM ChartlimitReferences " & _
				"WHERE ChartId = {" + ChartId.ToString + "} " &
				"ORDER BY ChartId, LimitId", "ChartLimitReferences", True, False, sError)
			ChartLimitReferencesDataTab = ChartLimitReferencesDataTable.DataTable
			DSet.Tables.Add(ChartLimitReferencesDataTab)
			DSet.Relations.Add("ChartLimitReferences", DSet.Tables("ChartLimits").Columns("LimitId"),
				DSet.Tables("ChartLimitReferences").Columns("LimitId"), False)
			' LimitRow is typed Object, so GetChildRows and the indexer are resolved late-bound at
			' run time; missing limit references are added as Active True.
			For Each LimitRow As Object In ChartLimitsDataTab.Rows
				If LimitRow.GetChildRows("ChartLimitReferences").Length = 0 Then
					ChartBlockRow = ChartLimitReferencesDataTab.NewRow
					ChartBlockRow("ChartId") = ChartId
					ChartBlockRow("ChartLimitId") = Guid.NewGuid
					ChartBlockRow("LimitId") = LimitRow("LimitId")
					ChartBlockRow("Active") = True
					ChartLimitReferencesDataTab.Rows.Add(ChartBlockRow)
				End If
			Next
			ChartLimitReferencesDataTable.Save(sError)

			'Chart Categories
			ChartCategoriesDataTable = New DBUtilities.dbTable(ConnectChart,
				"Select qryChartCategories.* " &
				"FROM qryChartCategories " &
				"WHERE qryChartCategories.BlockId In (" + BlockIds + ") " &
				"ORDER BY SeriesId, CategoryId", "ChartCategories", False, False, sError)
			ChartCategoriesDataTab = ChartCategoriesDataTable.DataTable
			DSet.Tables.Add(ChartCategoriesDataTab)
			' Categories hang under series and have no per-chart reference table, so no completion
			' loop follows.
			DSet.Relations.Add("ChartCategories", ChartSeriesDataTab.Columns("SeriesId"),
				ChartCategoriesDataTab.Columns("SeriesId"), False)

			'Shapes
			ChartShapesDataTable = New DBUtilities.dbTable(ConnectChart,
				"Select qryChartShapes.* " & _
				"FROM qryChartShapes " & _
				"WHERE qryChartShapes.BlockId In (" + BlockIds + ") " &
				"ORDER BY ShapeId", "ChartShapes", False, False, sError)
			ChartShapesDataTab = ChartShapesDataTable.DataTable
			DSet.Tables.Add(ChartShapesDataTab)
			' Shapes hang directly under blocks by BlockId, not under areas or series.
			DSet.Relations.Add("ChartBlockShapes", ChartBlocksDataTab.Columns("BlockId"), ChartShapesDataTab.Columns("BlockId"), False)
			'Shape references
			ChartShapeReferencesDataTable = New DBUtilities.dbTable(ConnectChart,
				"Select * " & _
				"FROM ChartShapeReferences " & _
				"WHERE ChartId = {" + ChartId.ToString + "} " &
				"ORDER BY ChartId, ShapeId", "ChartShapeReferences", True, False, sError)
			ChartShapeReferencesDataTab = ChartShapeReferencesDataTable.DataTable
			DSet.Tables.Add(ChartShapeReferencesDataTab)
			DSet.Relations.Add("ChartShapeReferences", DSet.Tables("ChartShapes").Columns("ShapeId"),
				DSet.Tables("ChartShapeReferences").Columns("ShapeId"), False)
			' The SeriesRows variable is reused here for shape rows; each shape without a
			' reference gets one with Active True.
			For Each SeriesRows In ChartShapesDataTab.Rows
				If SeriesRows.GetChildRows("ChartShapeReferences").Length = 0 Then
					ChartBlockRow = ChartShapeReferencesDataTab.NewRow
					ChartBlockRow("ChartId") = ChartId
					ChartBlockRow("ChartShapeId") = Guid.NewGuid
					ChartBlockRow("ShapeId") = SeriesRows("ShapeId")
					ChartBlockRow("Active") = True
					ChartShapeReferencesDataTab.Rows.Add(ChartBlockRow)
				End If
			Next
			ChartShapeReferencesDataTable.Save(sError)

			'Tables
			ChartTablesDataTable = New DBUtilities.dbTable(ConnectChart,
				"Select qryChartTables.* " & _
				"FROM qryChartTables " & _
				"WHERE qryChartTables.BlockId In (" + BlockIds + ") " &
				"ORDER BY qryChartTables.TableId", "ChartTables", False, False, sError)
			ChartTablesDataTab = ChartTablesDataTable.DataTable
			DSet.Tables.Add(ChartTablesDataTab)
			DSet.Relations.Add("ChartBlockTables", ChartBlocksDataTab.Columns("BlockId"), ChartTablesDataTab.Columns("BlockId"), False)
			ChartTableReferencesDataTable = New DBUtilities.dbTable(ConnectChart,
				"Select * " & _
				"FROM ChartTableReferences " & _
				"WHERE ChartId = {" + ChartId.ToString + "} " &
				"ORDER BY ChartId, TableId", "ChartTableReferences", True, False, sError)
			ChartTableReferencesDataTab = ChartTableReferencesDataTable.DataTable
			DSet.Tables.Add(ChartTableReferencesDataTab)
			DSet.Relations.Add("ChartTableReferences", DSet.Tables("ChartTables").Columns("TableId"),
				DSet.Tables("ChartTableReferences").Columns("TableId"), False)
			' Tables follow the same pattern as shapes: any missing table reference is added as
			' Active True and saved straight away.
			For Each SeriesRows In ChartTablesDataTab.Rows
				If SeriesRows.GetChildRows("ChartTableReferences").Length = 0 Then
					ChartBlockRow = ChartTableReferencesDataTab.NewRow
					ChartBlockRow("ChartId") = ChartId
					ChartBlockRow("ChartTableId") = Guid.NewGuid
					ChartBlockRow("TableId") = SeriesRows("TableId")
					ChartBlockRow("Active") = True
					ChartTableReferencesDataTab.Rows.Add(ChartBlockRow)
				End If
			Next
			ChartTableReferencesDataTable.Save(sError)


			'Print options - no relationships
			ChartPageSizesDataTable = New DBUtilities.dbTable(ConnectChart, "Select * FROM ChartPageSizes " & _
																"ORDER BY PageSize", "ChartPageSizes", True, False, sError)
			ChartPageSizesDataTab = ChartPageSizesDataTable.DataTable
			DSet.Tables.Add(ChartPageSizesDataTab)

			ChartPalettesDataTable = New DBUtilities.dbTable(ConnectChart, "Select * FROM ChartPalettes " &
				"ORDER BY Palette", "ChartPalettes", True, False, sError)
			ChartPalettesDataTab = ChartPalettesDataTable.DataTable
			ChartPaletteItemsDataTable = New DBUtilities.dbTable(ConnectChart, "Select * FROM ChartPaletteItems " &
				"ORDER BY Sequence", "ChartPaletteItems", True, False, sError)
			ChartPaletteItemsDataTab = ChartPaletteItemsDataTable.DataTable
			' Both palette tables must be in DSet before the relation below can link PaletteId
			' between them.
			DSet.Tables.Add(ChartPalettesDataTab)
			DSet.Tables.Add(ChartPaletteItemsDataTab)
			DSet.Relations.Add("ChartPaletteItems", ChartPalettesDataTab.Columns("PaletteId"), ChartPaletteItemsDataTab.Columns("PaletteId"), False)

			' "Top 1" keeps only the first Logo row the query returns.
			LogoDataTable = New DBUtilities.dbTable(ConnectSystem, "Select Top 1 * FROM Logo", "Logo", True, False, sError)
			LogoDataTab = LogoDataTable.DataTable
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Duplicates the loaded chart and its nested rows under new GUIDs, then saves. It returns the
	''' new chart id, or Guid.Empty when there is no chart row or an exception occurs.
	''' </summary>
	Public Function Copy() As Guid
		Try
			' Despite its name, oldChartId holds the new GUID given to the copy; the other
			' old-prefixed ids below work the same way.
			Dim oldChartId = Guid.NewGuid
			If ChartsDataTab.Rows.Count > 0 Then
				Dim oldChartRow As DataRow = ChartsDataTab.Rows(0)
				Dim newChartRow As DataRow = ChartsDataTab.NewRow
				' ItemArray copies every column value first; the key columns are then overwritten
				' so the new row does not repeat the source row's ChartId.
				newChartRow.ItemArray = oldChartRow.ItemArray
				newChartRow("ChartId") = oldChartId
				' The copy's name is the source name with " Copy" appended, e.g. "Sales" becomes
				' "Sales Copy".
				newChartRow("Chart") = oldChartRow("Chart") + " Copy"
				ChartsDataTab.Rows.Add(newChartRow)

				'ChartAreas
				For Each OldChartAreaRow As DataRow In oldChartRow.GetChildRows("ChartAreas")
					Dim oldAreaId = Guid.NewGuid
					Dim newChartAreaRow As DataRow = ChartAreasDataTab.NewRow
					newChartAreaRow.ItemArray = OldChartAreaRow.ItemArray
					newChartAreaRow("ChartId") = oldChartId
					newChartAreaRow("AreaId") = oldAreaId
					ChartAreasDataTab.Rows.Add(newChartAreaRow)
					'ChartSeries
					For Each OldChartSeriesRow As DataRow In OldChartAreaRow.GetChildRows("ChartSeries")
						Dim oldSeriesId = Guid.NewGuid
						Dim newChartSeriesRow As DataRow = ChartSeriesDataTab.NewRow
						newChartSeriesRow.ItemArray = OldChartSeriesRow.ItemArray
						newChartSeriesRow("AreaId") = oldAreaId
						newChartSeriesRow("SeriesId") = oldSeriesId
						ChartSeriesDataTab.Rows.Add(newChartSeriesRow)
						'ChartLimits
						For Each OldChartLimitRow As DataRow In OldChartSeriesRow.GetChildRows("ChartLimits")
							Dim oldLimitId = Guid.NewGuid
							Dim newChartLimitRow As DataRow = ChartLimitsDataTab.NewRow
							newChartLimitRow.ItemArray = OldChartLimitRow.ItemArray
							newChartLimitRow("SeriesId") = oldSeriesId
							newChartLimitRow("LimitId") = oldLimitId
							ChartLimitsDataTab.Rows.Add(newChartLimitRow)
						Next
						'ChartCategories
						For Each OldChartCategoryRow As DataRow In OldChartSeriesRow.GetChildRows("ChartCategories")
							Dim oldCategoryId = Guid.NewGuid
							Dim newChartCategoryRow As DataRow = ChartCategoriesDataTab.NewRow
							newChartCategoryRow.ItemArray = OldChartCategoryRow.ItemArray
							newChartCategoryRow("SeriesId") = oldSeriesId
							newChartCategoryRow("CategoryId") = oldCategoryId
							ChartCategoriesDataTab.Rows.Add(newChartCategoryRow)
						Next
					Next
				Next
				'ChartShapes
				For Each OldChartShapeRow As DataRow In oldChartRow.GetChildRows("ChartShapes")
					Dim oldShapeId = Guid.NewGuid
					Dim newChartShapeRow As DataRow = ChartShapesDataTab.NewRow
					newChartShapeRow.ItemArray = OldChartShapeRow.ItemArray
					newChartShapeRow("ChartId") = oldChartId
					newChartShapeRow("ShapeId") = oldShapeId
					ChartShapesDataTab.Rows.Add(newChartShapeRow)
				Next

				'ChartTables
				For Each OldChartTableRow As DataRow In oldChartRow.GetChildRows("ChartTables")
					Dim oldTableId = Guid.NewGuid
					Dim newChartTableRow As DataRow = ChartTablesDataTab.NewRow
					newChartTableRow.ItemArray = OldChartTableRow.ItemArray
					newChartTableRow("ChartId") = oldChartId
					newChartTableRow("TableId") = oldTableId
					ChartTablesDataTab.Rows.Add(newChartTableRow)
				Next

				' One Save writes all added rows in Save's parent-before-child order; reference
				' tables are saved too, but Copy adds no reference rows.
				Save()
				Copy = oldChartId
			Else
				Copy = Guid.Empty
			End If
		Catch ex As Exception
			MsgBox(ex.ToString)
			Copy = Guid.Empty
		End Try
	End Function

	''' <summary>
	''' Marks the single loaded chart row as Deleted and lets Save send the deletion; with no row
	''' loaded nothing happens.
	''' </summary>
	Public Sub Delete()
		Try
			If ChartsDataTab.Rows.Count > 0 Then
				Dim CDRow As DataRow = ChartsDataTab.Rows(0)
				CDRow.Delete()
				Save()
			End If
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' ParentForm is late-bound: any object with a Message method receives progress text, and
	''' Nothing skips the messages.
	''' </summary>
	Public Sub Save(Optional ParentForm As Object = Nothing)
		Dim sError As String = ""
		Try
			If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Chart ...")
			' Each table clears sError before saving, so a shown message belongs only to that
			' table, and one failing table does not stop the later ones.
			sError = ""
			If Not IsNothing(ChartsDataTable) Then
				' Charts are written first so later rows that refer to the chart id find it in the
				' database.
				ChartsDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If

			If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ChartBlocks ...")
			sError = ""
			If Not IsNothing(ChartBlocksDataTable) Then
				ChartBlocksDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If
			sError = ""
			' Each reference table is saved right after the table it points into, matching the
			' load order.
			If Not IsNothing(ChartBlockReferencesDataTable) Then
				ChartBlockReferencesDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If

			If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ChartAreas ...")
			sError = ""
			If Not IsNothing(ChartAreasDataTable) Then
				ChartAreasDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If
			sError = ""
			If Not IsNothing(ChartAreaReferencesDataTable) Then
				ChartAreaReferencesDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If

			If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ChartSeries ...")
			sError = ""
			If Not IsNothing(ChartSeriesDataTable) Then
				ChartSeriesDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If
			sError = ""
			If Not IsNothing(ChartSeriesReferencesDataTable) Then
				ChartSeriesReferencesDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If

			If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ChartShapes ...")
			sError = ""
			If Not IsNothing(ChartShapesDataTable) Then
				ChartShapesDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If
			sError = ""
			If Not IsNothing(ChartShapeReferencesDataTable) Then
				ChartShapeReferencesDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If
			If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ChartTables ...")
			sError = ""
			If Not IsNothing(ChartTablesDataTable) Then
				ChartTablesDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If
			sError = ""
			If Not IsNothing(ChartTableReferencesDataTable) Then
				ChartTableReferencesDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If

			' Limits and categories come after series because both refer to SeriesId.
			If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ChartLimits ...")
			sError = ""
			If Not IsNothing(ChartLimitsDataTable) Then
				ChartLimitsDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If
			sError = ""
			If Not IsNothing(ChartLimitReferencesDataTable) Then
				ChartLimitReferencesDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If

			If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ChartCategories ...")
			sError = ""
			If Not IsNothing(ChartCategoriesDataTable) Then
				ChartCategoriesDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If

			' Page sizes and palettes are saved last; Logo is never saved by this method.
			If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ChartPageSizes ...")
			sError = ""
			If Not IsNothing(ChartPageSizesDataTable) Then
				ChartPageSizesDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If
			If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ChartPalettes ...")
			sError = ""
			If Not IsNothing(ChartPalettesDataTable) Then
				ChartPalettesDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If
			If Not IsNothing(ParentForm) Then ParentForm.Message("Saving ChartPaletteItems ...")
			sError = ""
			If Not IsNothing(ChartPaletteItemsDataTable) Then
				ChartPaletteItemsDataTable.Save(sError)
				If sError <> "" Then
					MsgBox(sError)
				End If
			End If
		Catch ex As Exception
			' An exception stops the remaining saves; tables already saved stay written.
			MsgBox(ex.ToString)
		Finally
			' Finally sends "Finished ..." even after an exception, so the progress display always
			' ends.
			If Not IsNothing(ParentForm) Then ParentForm.Message("Finished ...")
		End Try

	End Sub

End Class
