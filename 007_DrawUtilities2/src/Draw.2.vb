' Builds the in-memory DataSet PSet for the drawing named by DrawingId. It loads catalog tables
' such as blocks, areas, symbols, texts, curves, circles, GLogs, sections, maps, shapes and axes,
' along with the per-drawing link tables that record each item's Active and Visible state for this
' drawing. It ties them together with DataRelations that add no constraints. For each catalog row
' that has no link row for this drawing, it creates one and saves the new rows back to the
' database. The GUIDs of the active blocks become a filter that limits which areas, and which
' area-owned items, are loaded. The method then adds lookup tables for symbol definitions, symbol
' lists, styles, logo, sizes and setups, and returns False at the first reported error.
Option Compare Text

Imports System.ComponentModel
Imports System.Windows.Forms
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Control
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports Telerik.Windows.Documents.Fixed.Model.Graphics
Imports Telerik.Windows.Documents.Fixed.Model.Text
Imports Telerik.Windows.Documents.Fixed.Model.ColorSpaces
Imports Telerik.Windows.Documents.Fixed.Model
Imports Telerik.Windows.Documents.Fixed.Model.Editing.Flow
Imports Telerik.Windows.Documents.Fixed.Model.Resources
Imports Telerik.Windows.Documents.Fixed.Model.Data
Imports System.Drawing.Printing
Imports DBUtilities
Imports Utilities
Imports Telerik.Windows.Documents.Fixed.Model.Editing
Imports Telerik.Windows.Documents.Fixed.Model.Fonts
Imports Telerik.Windows.Documents.Fixed.Model.Extensibility
Imports Telerik.Windows.Documents.Fixed.Model.Editing.Tables
Imports Telerik.Windows.Documents.Fixed.Model.Objects


Partial Public Class Draw

	''' <summary>
	''' Returns True only when every table has loaded. It returns False as soon as a dbTable
	''' constructor leaves ErrMsg non-empty, or when any exception is caught. Tables must be added
	''' to PSet before any relation that names them, because Relations.Add looks up tables and
	''' columns by name and would throw if one were missing.
	''' </summary>
	Public Function LoadDrawingDataSet() As Boolean

		Dim drBlocks As dbTable
		Dim drBlocksTab As DataTable
		Dim drBlocksRow As DataRow

		Dim drDrawingBlocks As dbTable
		Dim drDrawingBlocksTab As DataTable
		Dim drDrawingBlocksRow As DataRow

		Dim drAreas As dbTable
		Dim drAreasTab As DataTable
		Dim drAreasRow As DataRow

		Dim drDrawingAreas As dbTable
		Dim drDrawingAreasTab As DataTable
		Dim drDrawingAreasRow As DataRow

		Dim drFrame As dbTable
		Dim drFrameTab As DataTable
		Dim drFrameRow As DataRow

		Dim drFooter As dbTable
		Dim drFooterTab As DataTable
		Dim drFooterRow As DataRow

		Dim drHeader As dbTable
		Dim drHeaderTab As DataTable
		Dim drHeaderRow As DataRow

		Dim drSymbols As dbTable
		Dim drSymbolsTab As DataTable
		Dim drSymbolsRow As DataRow

		Dim drDrawingSymbols As dbTable
		Dim drDrawingSymbolsTab As DataTable
		Dim drDrawingSymbolsRow As DataRow

		Dim drTexts As dbTable
		Dim drTextsTab As DataTable
		Dim drTextsRow As DataRow

		Dim drDrawingTexts As dbTable
		Dim drDrawingTextsTab As DataTable
		Dim drDrawingTextsRow As DataRow

		Dim drCurves As dbTable
		Dim drCurvesTab As DataTable
		Dim drCurvesRow As DataRow

		Dim drDrawingCurves As dbTable
		Dim drDrawingCurvesTab As DataTable
		Dim drDrawingCurvesRow As DataRow

		Dim drCircles As dbTable
		Dim drCirclesTab As DataTable
		Dim drCirclesRow As DataRow

		Dim drDrawingCircles As dbTable
		Dim drDrawingCirclesTab As DataTable
		Dim drDrawingCirclesRow As DataRow

		Dim drGLogs As dbTable
		Dim drGLogsTab As DataTable
		Dim drGLogsRow As DataRow

		Dim drDrawingGLogs As dbTable
		Dim drDrawingGLogsTab As DataTable
		Dim drDrawingGLogsRow As DataRow

		Dim drAxis As dbTable
		Dim drAxisTab As DataTable

		Dim drDrawingSections As dbTable
		Dim drDrawingSectionsTab As DataTable
		Dim drDrawingSectionsRow As DataRow

		Dim drMaps As dbTable
		Dim drMapsTab As DataTable
		Dim drMapsRow As DataRow

		Dim drDrawingMaps As dbTable
		Dim drDrawingMapsTab As DataTable
		Dim drDrawingMapsRow As DataRow

		Dim drDrawingShapes As dbTable
		Dim drDrawingShapesTab As DataTable
		Dim drDrawingShapesRow As DataRow

		Dim drStylesRow As DataRow

		Dim drLogoTab As DataTable
		Dim drLogoRow As DataRow

		Dim drSizesTab As DataTable

		Dim drSetupsTab As DataTable

		' ErrMsg is shared by every dbTable constructor and Save call below. Each load is followed
		' by a check, so the first failing query ends the method with False.
		Dim Saveneeded As Boolean = False
		Dim NewRowAdded As Boolean = False
		Dim ErrMsg As String = ""
		Dim blWhere As String

		Try

			' A new DataSet is created on every call. A second load therefore replaces the earlier
			' tables and relations instead of adding tables with the same names to the old set,
			' which would throw.
			PSet = New DataSet

			' The status text is shown only when a parent form exists and messages are enabled.
			' DoEvents lets the label repaint before the long run of queries begins.
			If IsNothing(ParentForm) = False And DisplayMessages Then
				ParentForm.msg.Text = "Loading Drawing Definition ..."
				Application.DoEvents()
			End If

			'**********************************************************************************************************************
			' Load drDrawing table
			'**********************************************************************************************************************
			PSet.Tables.Add(New dbTable(ConnectDraw, "SELECT drDrawing.* FROM drDrawing WHERE DrawingId = {" & DrawingId.ToString & "}", "drDrawing", True, False, ErrMsg).DataTable)
			' The drDrawing table is added directly from the dbTable without keeping a reference,
			' because it is neither related nor saved here. Like every DrawingId filter below, the
			' id is wrapped in braces so the query receives it as a GUID literal.
			If ErrMsg <> "" Then Return False

			'**********************************************************************************************************************
			' Load drBlocks table
			'**********************************************************************************************************************
			drBlocks = New dbTable(ConnectDraw, "SELECT drBlocks.* FROM drBlocks ORDER BY BlockName", "drBlocks", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drBlocksTab = drBlocks.DataTable
			PSet.Tables.Add(drBlocksTab)

			'**********************************************************************************************************************
			' Load drDrawingBlocks table
			'**********************************************************************************************************************
			drDrawingBlocks = New dbTable(ConnectDraw, "SELECT drDrawingBlocks.DrawingId, drDrawingBlocks.DrawingBlockId, drDrawingBlocks.Active, " &
																					"drBlocks.* FROM drBlocks INNER JOIN drDrawingBlocks ON drBlocks.BlockId = drDrawingBlocks.BlockId " &
																					"WHERE DrawingId = {" & DrawingId.ToString & "} " &
																					"ORDER BY BlockName",
																					"drDrawingBlocks", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drDrawingBlocksTab = drDrawingBlocks.DataTable
			PSet.Tables.Add(drDrawingBlocksTab)

			' DrawingBlocks links each catalog block to its link rows for this drawing. With
			' createConstraints False, duplicate BlockIds or link rows without a matching block
			' raise no constraint error. GetChildRows simply returns whatever rows match.
			PSet.Relations.Add("DrawingBlocks",
									PSet.Tables("drBlocks").Columns("BlockId"),
									PSet.Tables("drDrawingBlocks").Columns("BlockId"),
									False)

			'Add any missing records to drDrawingBlocks
			NewRowAdded = False
			' Example: if there are 5 blocks and 3 are already linked to this drawing, 2 new link
			' rows are added here. Each gets a fresh DrawingBlockId and Active False, so a new
			' block never becomes active on its own.
			For Each drBlocksRow In drBlocksTab.Rows
				If drBlocksRow.GetChildRows("DrawingBlocks").Length = 0 Then
					drDrawingBlocksRow = drDrawingBlocksTab.NewRow
					drDrawingBlocksRow("DrawingId") = DrawingId
					drDrawingBlocksRow("BlockId") = drBlocksRow("BlockId")
					drDrawingBlocksRow("DrawingBlockId") = System.Guid.NewGuid
					drDrawingBlocksRow("Active") = False
					drDrawingBlocksTab.Rows.Add(drDrawingBlocksRow)
					NewRowAdded = True
				End If
			Next
			' Save runs only when at least one row was added, which avoids a database round trip
			' on most loads.
			If NewRowAdded Then drDrawingBlocks.Save(ErrMsg)

			' Collects the active blocks as a comma-separated list of GUID literals. For example,
			' two active blocks produce {a},{b}. This list is placed inside every IN (...) filter
			' below, for areas, tables, area-owned items and axes.
			blWhere = ""
			For Each drDrawingBlocksRow In drDrawingBlocksTab.Rows
				If CBool(drDrawingBlocksRow("Active")) Then
					If blWhere <> "" Then blWhere = blWhere & ","
					blWhere = blWhere & "{" & drDrawingBlocksRow("BlockId").ToString & "}"
				End If
			Next
			' When no block is active, a freshly generated GUID keeps the IN list non-empty. No
			' block row can match it, so every block-filtered table loads with zero rows instead
			' of the query failing on an empty list.
			If blWhere = "" Then
				blWhere = "{" & System.Guid.NewGuid.ToString & "}"
			End If

			'**********************************************************************************************************************
			' Load drAreas table
			'**********************************************************************************************************************
			drAreas = New dbTable(ConnectDraw, "SELECT drAreas.* FROM drAreas WHERE drAreas.BlockId In (" & blWhere & ") ORDER BY drAreas.AreaName", "drAreas", True, False, ErrMsg)
			' Only areas that belong to active blocks are loaded. All of the area-owned queries
			' below rely on the same filter through a join to drAreas.
			If ErrMsg <> "" Then Return False
			drAreasTab = drAreas.DataTable
			'**********************************************************************************************************************
			' Load drDrawingAreas table
			'**********************************************************************************************************************
			drDrawingAreas = New dbTable(ConnectDraw, "SELECT drDrawingAreas.* FROM drDrawingAreas WHERE DrawingId = " & "{" & DrawingId.ToString & "} ORDER BY Sequence", "drDrawingAreas", True, False, ErrMsg)
			' drDrawingAreas is not filtered by block, so it can hold rows whose AreaId has no
			' matching row in the filtered drAreas. Without constraints on the relation, those
			' rows remain in the table unconnected.
			If ErrMsg <> "" Then Return False
			drDrawingAreasTab = drDrawingAreas.DataTable
			' Both area tables are added only after both queries have succeeded, and before the
			' BlockAreas and DrawingAreas relations, which need both tables present.
			PSet.Tables.Add(drAreasTab)
			PSet.Tables.Add(drDrawingAreasTab)
			' BlockAreas takes drDrawingBlocks as its parent, not drBlocks. Areas are therefore
			' reached from this drawing's block link rows.
			PSet.Relations.Add("BlockAreas",
  							   PSet.Tables("drDrawingBlocks").Columns("BlockId"),
  							   PSet.Tables("drAreas").Columns("BlockId"),
  							   False)

			PSet.Relations.Add("DrawingAreas",
  							   PSet.Tables("drAreas").Columns("AreaId"),
  							   PSet.Tables("drDrawingAreas").Columns("AreaId"),
  							   False)

			'Add any missing records to drDrawingAreas
			NewRowAdded = False
			' Creates the missing per-drawing area rows. Each new row has no parent area (sAreaId
			' is null), Sequence 0, Visible True and Active False.
			For Each drAreasRow In drAreasTab.Rows
				If drAreasRow.GetChildRows("DrawingAreas").Length = 0 Then
					drDrawingAreasRow = drDrawingAreasTab.NewRow
					drDrawingAreasRow("DrawingId") = DrawingId
					drDrawingAreasRow("DrawingAreaId") = System.Guid.NewGuid
					drDrawingAreasRow("AreaId") = drAreasRow("AreaId")
					' A null sAreaId gives the new row no children under the AreaAreas relation
					' added further down.
					drDrawingAreasRow("sAreaId") = System.DBNull.Value
					drDrawingAreasRow("Sequence") = 0
					drDrawingAreasRow("Visible") = True
					drDrawingAreasRow("Active") = False
					drDrawingAreasTab.Rows.Add(drDrawingAreasRow)
					NewRowAdded = True
				End If
			Next
			If NewRowAdded Then drDrawingAreas.Save(ErrMsg)

			'**********************************************************************************************************************
			' Load drFrame table
			'*********************************************************************************************************************
			drFrame = New dbTable(ConnectDraw, "SELECT drFrame.* FROM drFrame WHERE DrawingId = " & "{" & DrawingId.ToString & "}", "drFrame", True, False, ErrMsg)
			' drFrame holds this drawing's frame settings.
			If ErrMsg <> "" Then Return False
			drFrameTab = drFrame.DataTable
			PSet.Tables.Add(drFrameTab)

			' If records do not exist then create new record
			If drFrame.RowCount = 0 Then
				' Keeps at least one frame row per drawing. If none exists, a row holding only
				' DrawingId is created and saved, and its other columns take their defaults.
				drFrameRow = drFrameTab.NewRow
				drFrameRow("DrawingId") = DrawingId
				drFrameTab.Rows.Add(drFrameRow)
				drFrame.Save(ErrMsg)
			End If

			'**********************************************************************************************************************
			' Load drFooter table
			'**********************************************************************************************************************
			drFooter = New dbTable(ConnectDraw, "SELECT drFooter.* FROM drFooter WHERE DrawingId = " & "{" & DrawingId.ToString & "}", "drFooter", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drFooterTab = drFooter.DataTable
			PSet.Tables.Add(drFooterTab)

			' If records do not exist then create new record
			If drFooter.RowCount = 0 Then
				' The footer gets the same treatment as the frame, but the new row is marked
				' Active False.
				drFooterRow = drFooterTab.NewRow
				drFooterRow("DrawingId") = DrawingId
				drFooterRow("Active") = False
				drFooterTab.Rows.Add(drFooterRow)
				drFooter.Save(ErrMsg)
			End If

			'**********************************************************************************************************************
			' Load drHeader table
			'**********************************************************************************************************************
			drHeader = New dbTable(ConnectDraw, "SELECT drHeader.* FROM drHeader WHERE DrawingId = " & "{" & DrawingId.ToString & "}", "drHeader", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drHeaderTab = drHeader.DataTable
			PSet.Tables.Add(drHeaderTab)

			' If records do not exist then create new record
			If drHeader.RowCount = 0 Then
				' The header likewise gets a single inactive row when none exists.
				drHeaderRow = drHeaderTab.NewRow
				drHeaderRow("DrawingId") = DrawingId
				drHeaderRow("Active") = False
				drHeaderTab.Rows.Add(drHeaderRow)
				drHeader.Save(ErrMsg)
			End If

			'*************************************************************************************************************************
			' Load drTables table
			'**********************************************************************************************************************
			PSet.Tables.Add(New dbTable(ConnectDraw, "SELECT drTables.* FROM drTables WHERE BlockId in (" & blWhere & ") ORDER BY drTables.Sequence, drTables.[Table]", "drTables", True, False, ErrMsg).DataTable)
			' drTables is filtered by the active-block list and sorted by Sequence, then by Table.
			' Table is bracketed because it is a reserved word in SQL. It is related to the
			' drawing's blocks later through BlockTables.
			If ErrMsg <> "" Then Return False

			'**********************************************************************************************************************
			' Load drSymbols table
			'**********************************************************************************************************************
			drSymbols = New dbTable(ConnectDraw, "SELECT drSymbols.* FROM drAreas inner join drSymbols on drAreas.AreaId = drSymbols.AreaId WHERE drAreas.BlockId in (" & blWhere & ") ORDER BY drSymbols.Sequence, drSymbols.SymbolName", "drSymbols", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drSymbolsTab = drSymbols.DataTable
			PSet.Tables.Add(drSymbolsTab)

			'**********************************************************************************************************************
			' Load drDrawingSymbols table
			'**********************************************************************************************************************
			drDrawingSymbols = New dbTable(ConnectDraw, "SELECT drDrawingSymbols.* FROM drDrawingSymbols WHERE DrawingId = " & "{" & DrawingId.ToString & "}", "drDrawingSymbols", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drDrawingSymbolsTab = drDrawingSymbols.DataTable
			PSet.Tables.Add(drDrawingSymbolsTab)
			' AreaSymbols groups the symbols under their area, and DrawingSymbols links each
			' symbol to its per-drawing row. The loop below relies on DrawingSymbols.
			PSet.Relations.Add("AreaSymbols",
			               PSet.Tables("drAreas").Columns("AreaId"),
			               PSet.Tables("drSymbols").Columns("AreaId"),
			               False)
			PSet.Relations.Add("DrawingSymbols",
			               PSet.Tables("drSymbols").Columns("SymbolId"),
			               PSet.Tables("drDrawingSymbols").Columns("SymbolId"),
			               False)
			'Add any missing records to drDrawingSymbols
			NewRowAdded = False
			' New link rows copy Visible and Active from the catalog symbol. nz replaces a null
			' Visible with True and a null Active with False, so a symbol with no stored state
			' starts visible but inactive.
			For Each drSymbolsRow In drSymbolsTab.Rows
				If drSymbolsRow.GetChildRows("DrawingSymbols").Length = 0 Then
					drDrawingSymbolsRow = drDrawingSymbolsTab.NewRow
					drDrawingSymbolsRow("DrawingId") = DrawingId
					drDrawingSymbolsRow("DrawingSymbolId") = System.Guid.NewGuid
					drDrawingSymbolsRow("SymbolId") = drSymbolsRow("SymbolId")
					drDrawingSymbolsRow("Visible") = nz(drSymbolsRow("Visible"), True)
					drDrawingSymbolsRow("Active") = nz(drSymbolsRow("Active"), False)
					drDrawingSymbolsTab.Rows.Add(drDrawingSymbolsRow)
					NewRowAdded = True
				End If
			Next
			If NewRowAdded Then drDrawingSymbols.Save(ErrMsg)

			'**********************************************************************************************************************
			' Load drTexts table
			'**********************************************************************************************************************
			drTexts = New dbTable(ConnectDraw, "SELECT drTexts.* FROM drAreas inner join drTexts on drAreas.AreaId = drTexts.AreaId  WHERE drAreas.BlockId in (" & blWhere & ") ORDER BY drTexts.Sequence, drTexts.TextName", "drTexts", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drTextsTab = drTexts.DataTable
			PSet.Tables.Add(drTextsTab)

			'**********************************************************************************************************************
			' Load drDrawingTexts table
			'**********************************************************************************************************************
			drDrawingTexts = New dbTable(ConnectDraw, "SELECT drDrawingTexts.* FROM drDrawingTexts WHERE DrawingId = " & "{" & DrawingId.ToString & "}", "drDrawingTexts", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drDrawingTextsTab = drDrawingTexts.DataTable
			PSet.Tables.Add(drDrawingTextsTab)
			' Any drDrawingTexts row whose TextId has no loaded text stays unrelated, because the
			' relation adds no foreign-key constraint.
			PSet.Relations.Add("AreaTexts",
							   PSet.Tables("drAreas").Columns("AreaId"),
							   PSet.Tables("drTexts").Columns("AreaId"),
							   False)
			PSet.Relations.Add("DrawingTexts",
							   PSet.Tables("drTexts").Columns("TextId"),
							   PSet.Tables("drDrawingTexts").Columns("TextId"),
							   False)

			'Add any missing records to drDrawingTexts
			NewRowAdded = False
			' Missing drDrawingTexts rows copy Visible and Active from the text, with the same nz
			' defaults of True and False.
			For Each drTextsRow In drTextsTab.Rows
				If drTextsRow.GetChildRows("DrawingTexts").Length = 0 Then
					drDrawingTextsRow = drDrawingTextsTab.NewRow
					drDrawingTextsRow("DrawingId") = DrawingId
					drDrawingTextsRow("DrawingTextId") = System.Guid.NewGuid
					drDrawingTextsRow("TextId") = drTextsRow("TextId")
					drDrawingTextsRow("Visible") = nz(drTextsRow("Visible"), True)
					drDrawingTextsRow("Active") = nz(drTextsRow("Active"), False)
					drDrawingTextsTab.Rows.Add(drDrawingTextsRow)
					NewRowAdded = True
				End If
			Next
			If NewRowAdded Then drDrawingTexts.Save(ErrMsg)

			'**********************************************************************************************************************
			' Load drCurves table
			'**********************************************************************************************************************
			drCurves = New dbTable(ConnectDraw, "SELECT drCurves.* FROM drAreas inner join drCurves on drAreas.AreaId = drCurves.AreaId WHERE drAreas.BlockId in (" & blWhere & ") ORDER BY drCurves.Sequence, drCurves.CurveName", "drCurves", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drCurvesTab = drCurves.DataTable
			PSet.Tables.Add(drCurvesTab)

			'**********************************************************************************************************************
			' Load drDrawingCurves table
			'**********************************************************************************************************************
			drDrawingCurves = New dbTable(ConnectDraw, "SELECT drDrawingCurves.* FROM drDrawingCurves WHERE DrawingId = " & "{" & DrawingId.ToString & "}", "drDrawingCurves", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drDrawingCurvesTab = drDrawingCurves.DataTable
			PSet.Tables.Add(drDrawingCurvesTab)
			PSet.Relations.Add("AreaCurves",
				PSet.Tables("drAreas").Columns("AreaId"),
				PSet.Tables("drCurves").Columns("AreaId"),
				False)
			PSet.Relations.Add("DrawingCurves",
				PSet.Tables("drCurves").Columns("CurveId"),
				PSet.Tables("drDrawingCurves").Columns("CurveId"),
				False)
			'Add any missing records to drDrawingCurves
			NewRowAdded = False
			' Missing drDrawingCurves rows are created and saved in the same way as symbols and
			' texts.
			For Each drCurvesRow In drCurvesTab.Rows
				If drCurvesRow.GetChildRows("DrawingCurves").Length = 0 Then
					drDrawingCurvesRow = drDrawingCurvesTab.NewRow
					drDrawingCurvesRow("DrawingId") = DrawingId
					drDrawingCurvesRow("DrawingCurveId") = System.Guid.NewGuid
					drDrawingCurvesRow("CurveId") = drCurvesRow("CurveId")
					drDrawingCurvesRow("Visible") = nz(drCurvesRow("Visible"), True)
					drDrawingCurvesRow("Active") = nz(drCurvesRow("Active"), False)
					drDrawingCurvesTab.Rows.Add(drDrawingCurvesRow)
					NewRowAdded = True
				End If
			Next
			If NewRowAdded Then drDrawingCurves.Save(ErrMsg)

			'**********************************************************************************************************************
			' Load drCircles table
			'**********************************************************************************************************************
			drCircles = New dbTable(ConnectDraw, "SELECT drCircles.* FROM drAreas inner join drCircles on drAreas.AreaId = drCircles.AreaId WHERE drAreas.BlockId in (" & blWhere & ") ORDER BY drCircles.Sequence, drCircles.CircleName", "drCircles", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drCirclesTab = drCircles.DataTable
			PSet.Tables.Add(drCirclesTab)

			'**********************************************************************************************************************
			' Load drDrawingCircles table
			'**********************************************************************************************************************
			drDrawingCircles = New dbTable(ConnectDraw, "SELECT drDrawingCircles.* FROM drDrawingCircles WHERE DrawingId = " & "{" & DrawingId.ToString & "}", "drDrawingCircles", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drDrawingCirclesTab = drDrawingCircles.DataTable
			PSet.Tables.Add(drDrawingCirclesTab)
			PSet.Relations.Add("AreaCircles",
				PSet.Tables("drAreas").Columns("AreaId"),
				PSet.Tables("drCircles").Columns("AreaId"),
				False)
			PSet.Relations.Add("DrawingCircles",
							   PSet.Tables("drCircles").Columns("CircleId"),
							   PSet.Tables("drDrawingCircles").Columns("CircleId"),
							   False)
			'Add any missing records to drDrawingCircles
			NewRowAdded = False
			' Each circle with no row for this drawing gets one, copying its Visible and Active
			' flags.
			For Each drCirclesRow In drCirclesTab.Rows
				If drCirclesRow.GetChildRows("DrawingCircles").Length = 0 Then
					drDrawingCirclesRow = drDrawingCirclesTab.NewRow
					drDrawingCirclesRow("DrawingId") = DrawingId
					drDrawingCirclesRow("DrawingCircleId") = System.Guid.NewGuid
					drDrawingCirclesRow("CircleId") = drCirclesRow("CircleId")
					drDrawingCirclesRow("Visible") = nz(drCirclesRow("Visible"), True)
					drDrawingCirclesRow("Active") = nz(drCirclesRow("Active"), False)
					drDrawingCirclesTab.Rows.Add(drDrawingCirclesRow)
					NewRowAdded = True
				End If
			Next
			If NewRowAdded Then drDrawingCircles.Save(ErrMsg)

			'**********************************************************************************************************************
			' Load drGLogs table
			'**********************************************************************************************************************
			drGLogs = New dbTable(ConnectDraw, "SELECT drGLogs.* FROM drAreas inner join drGLogs on drAreas.AreaId = drGLogs.AreaId WHERE drAreas.BlockId in (" & blWhere & ") ORDER BY drGLogs.Sequence, drGLogs.GLogName", "drGLogs", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drGLogsTab = drGLogs.DataTable
			PSet.Tables.Add(drGLogsTab)

			'**********************************************************************************************************************
			'  Load drDrawingGLogs table
			'**********************************************************************************************************************
			drDrawingGLogs = New dbTable(ConnectDraw, "SELECT drDrawingGLogs.* FROM drDrawingGLogs WHERE DrawingId = " & "{" & DrawingId.ToString & "}", "drDrawingGLogs", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drDrawingGLogsTab = drDrawingGLogs.DataTable
			PSet.Tables.Add(drDrawingGLogsTab)
			PSet.Relations.Add("AreaGLogs",
							   PSet.Tables("drAreas").Columns("AreaId"),
							   PSet.Tables("drGLogs").Columns("AreaId"),
							   False)
			PSet.Relations.Add("DrawingGLogs",
							   PSet.Tables("drGLogs").Columns("GLogId"),
							   PSet.Tables("drDrawingGLogs").Columns("GLogId"),
							   False)

			'Add any missing records to drDrawingGLogs
			NewRowAdded = False
			' Missing drDrawingGLogs rows copy Visible and Active, defaulting to True and False.
			For Each drGLogsRow In drGLogsTab.Rows
				If drGLogsRow.GetChildRows("DrawingGLogs").Length = 0 Then
					drDrawingGLogsRow = drDrawingGLogsTab.NewRow
					drDrawingGLogsRow("DrawingId") = DrawingId
					drDrawingGLogsRow("DrawingGLogId") = System.Guid.NewGuid
					drDrawingGLogsRow("GLogId") = drGLogsRow("GLogId")
					drDrawingGLogsRow("Visible") = nz(drGLogsRow("Visible"), True)
					drDrawingGLogsRow("Active") = nz(drGLogsRow("Active"), False)
					drDrawingGLogsTab.Rows.Add(drDrawingGLogsRow)
					NewRowAdded = True
				End If
			Next
			If NewRowAdded Then drDrawingGLogs.Save(ErrMsg)

			'**********************************************************************************************************************
			' Load drSections table
			'**********************************************************************************************************************
			drSymbols = New dbTable(ConnectDraw, "SELECT drSections.* FROM drAreas inner join drSections on drAreas.AreaId = drSections.AreaId WHERE drAreas.BlockId in (" & blWhere & ")", "drSections", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drSymbolsTab = drSymbols.DataTable
			PSet.Tables.Add(drSymbolsTab)

			'**********************************************************************************************************************
			' Load drDrawingSections table
			'**********************************************************************************************************************
			drDrawingSections = New dbTable(ConnectDraw, "SELECT drDrawingSections.* FROM drDrawingSections WHERE DrawingId = " & "{" & DrawingId.ToString & "}", "drDrawingSections", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drDrawingSectionsTab = drDrawingSections.DataTable

			PSet.Tables.Add(drDrawingSectionsTab)
			' The relations refer to the new table by its name, drSections, not through the reused
			' variable.
			PSet.Relations.Add("AreaSections",
			               PSet.Tables("drAreas").Columns("AreaId"),
			               PSet.Tables("drSections").Columns("AreaId"),
			               False)
			PSet.Relations.Add("DrawingSections",
			               PSet.Tables("drSections").Columns("SectionId"),
			               PSet.Tables("drDrawingSections").Columns("SectionId"),
			               False)
			'Add any missing records to drDrawingSections
			NewRowAdded = False
			' drSymbolsTab now holds section rows, so this loop fills in missing drDrawingSections
			' rows. Those rows set Active only and carry no Visible value.
			For Each drSymbolsRow In drSymbolsTab.Rows
				If drSymbolsRow.GetChildRows("DrawingSections").Length = 0 Then
					drDrawingSectionsRow = drDrawingSectionsTab.NewRow
					drDrawingSectionsRow("DrawingId") = DrawingId
					drDrawingSectionsRow("DrawingSectionId") = System.Guid.NewGuid
					drDrawingSectionsRow("SectionId") = drSymbolsRow("SectionId")
					drDrawingSectionsRow("Active") = nz(drSymbolsRow("Active"), False)
					drDrawingSectionsTab.Rows.Add(drDrawingSectionsRow)
					NewRowAdded = True
				End If
			Next
			If NewRowAdded Then drDrawingSections.Save(ErrMsg)

			'**********************************************************************************************************************
			' Load drMaps table
			'**********************************************************************************************************************
			drMaps = New dbTable(ConnectDraw, "SELECT drMaps.* FROM drAreas inner join drMaps on drAreas.AreaId = drMaps.AreaId WHERE drAreas.BlockId in (" & blWhere & ")", "drMaps", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drMapsTab = drMaps.DataTable
			PSet.Tables.Add(drMapsTab)

			'**********************************************************************************************************************
			' Load drDrawingMaps table
			'**********************************************************************************************************************
			drDrawingMaps = New dbTable(ConnectDraw, "SELECT drDrawingMaps.* FROM drDrawingMaps WHERE DrawingId = " & "{" & DrawingId.ToString & "}", "drDrawingMaps", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drDrawingMapsTab = drDrawingMaps.DataTable
			PSet.Tables.Add(drDrawingMapsTab)
			PSet.Relations.Add("AreaMaps",
			               PSet.Tables("drAreas").Columns("AreaId"),
			               PSet.Tables("drMaps").Columns("AreaId"),
			               False)
			PSet.Relations.Add("DrawingMaps",
			               PSet.Tables("drMaps").Columns("MapId"),
			               PSet.Tables("drDrawingMaps").Columns("MapId"),
			               False)
			'Add any missing records to drDrawingMaps
			NewRowAdded = False
			' Missing drDrawingMaps rows copy Visible and Active from the map, with the usual nz
			' defaults.
			For Each drMapsRow In drMapsTab.Rows
				If drMapsRow.GetChildRows("DrawingMaps").Length = 0 Then
					drDrawingMapsRow = drDrawingMapsTab.NewRow
					drDrawingMapsRow("DrawingId") = DrawingId
					drDrawingMapsRow("DrawingMapId") = System.Guid.NewGuid
					drDrawingMapsRow("MapId") = drMapsRow("MapId")
					drDrawingMapsRow("Visible") = nz(drMapsRow("Visible"), True)
					drDrawingMapsRow("Active") = nz(drMapsRow("Active"), False)
					drDrawingMapsTab.Rows.Add(drDrawingMapsRow)
					NewRowAdded = True
				End If
			Next
			If NewRowAdded Then drDrawingMaps.Save(ErrMsg)

			'**********************************************************************************************************************
			' Load drShapes table
			'**********************************************************************************************************************
			drSymbols = New dbTable(ConnectDraw, "SELECT drShapes.* FROM drAreas inner join drShapes on drAreas.AreaId = drShapes.AreaId WHERE drAreas.BlockId in (" & blWhere & ")", "drShapes", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drSymbolsTab = drSymbols.DataTable
			PSet.Tables.Add(drSymbolsTab)

			'**********************************************************************************************************************
			' Load drDrawingShapes table
			'**********************************************************************************************************************
			drDrawingShapes = New dbTable(ConnectDraw, "SELECT drDrawingShapes.* FROM drDrawingShapes WHERE DrawingId = " & "{" & DrawingId.ToString & "}", "drDrawingShapes", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			drDrawingShapesTab = drDrawingShapes.DataTable

			PSet.Tables.Add(drDrawingShapesTab)
			PSet.Relations.Add("AreaShapes",
			               PSet.Tables("drAreas").Columns("AreaId"),
			               PSet.Tables("drShapes").Columns("AreaId"),
			               False)
			PSet.Relations.Add("DrawingShapes",
			               PSet.Tables("drShapes").Columns("ShapeId"),
			               PSet.Tables("drDrawingShapes").Columns("ShapeId"),
			               False)
			'Add any missing records to drDrawingShapes
			NewRowAdded = False
			' Missing drDrawingShapes rows are created from the shape rows now held in
			' drSymbolsTab, copying Visible and Active.
			For Each drSymbolsRow In drSymbolsTab.Rows
				If drSymbolsRow.GetChildRows("DrawingShapes").Length = 0 Then
					drDrawingShapesRow = drDrawingShapesTab.NewRow
					drDrawingShapesRow("DrawingId") = DrawingId
					drDrawingShapesRow("DrawingShapeId") = System.Guid.NewGuid
					drDrawingShapesRow("ShapeId") = drSymbolsRow("ShapeId")
					drDrawingShapesRow("Visible") = nz(drSymbolsRow("Visible"), True)
					drDrawingShapesRow("Active") = nz(drSymbolsRow("Active"), False)
					drDrawingShapesTab.Rows.Add(drDrawingShapesRow)
					NewRowAdded = True
				End If
			Next
			If NewRowAdded Then drDrawingShapes.Save(ErrMsg)

			'**********************************************************************************************************************
			' Load drAxis table
			'**********************************************************************************************************************
			drAxis = New dbTable(ConnectDraw, "SELECT drAxis.* FROM drAxis WHERE BlockId in (" & blWhere & ")", "drAxis", True, False, ErrMsg)
			' Axes are loaded only for active blocks. An area or curve that points at an axis of
			' an inactive block finds no child row through the axis relations below.
			If ErrMsg <> "" Then Return False
			drAxisTab = drAxis.DataTable

			' Add field needed by referentially select a block one at a time
			drAxisTab.Columns.Add("Used", GetType(Boolean))

			' The Used column exists only in this in-memory table, and it starts as DBNull in
			' every row.
			PSet.Tables.Add(drAxisTab)

			'********************************************************************************************************************
			' Add relationships among tables
			'********************************************************************************************************************
			PSet.Relations.Add("BlockTables",
			               PSet.Tables("drDrawingBlocks").Columns("BlockId"),
			               PSet.Tables("drTables").Columns("BlockId"),
			               False)
			' AreaAreas is a self-relation within drDrawingAreas. For a given row, its child rows
			' are the drawing-area rows whose AreaId equals that row's sAreaId. A null sAreaId
			' yields no children.
			PSet.Relations.Add("AreaAreas",
			                   PSet.Tables("drDrawingAreas").Columns("sAreaId"),
			                   PSet.Tables("drDrawingAreas").Columns("AreaId"),
			                   False)
			' Areas and curves each carry four separate axis columns: primary, primary 2,
			' dependent and dependent 2. Each has its own relation to drAxis.AxisId, so one row
			' can reach up to four axis rows.
			PSet.Relations.Add("AreaPrimaryAxis",
			               PSet.Tables("drAreas").Columns("PrimaryAxisId"),
			               PSet.Tables("drAxis").Columns("AxisId"),
			               False)
			PSet.Relations.Add("AreaPrimaryAxis2",
			               PSet.Tables("drAreas").Columns("PrimaryAxisId2"),
			               PSet.Tables("drAxis").Columns("AxisId"),
			               False)
			PSet.Relations.Add("AreaDependentAxis",
			               PSet.Tables("drAreas").Columns("DependentAxisId"),
			               PSet.Tables("drAxis").Columns("AxisId"),
			               False)
			PSet.Relations.Add("AreaDependentAxis2",
			               PSet.Tables("drAreas").Columns("DependentAxisId2"),
			               PSet.Tables("drAxis").Columns("AxisId"),
			               False)
			' The curve axis relations mirror the area ones, so a curve can point to axes
			' different from those of its area.
			PSet.Relations.Add("CurvePrimaryAxis",
			               PSet.Tables("drCurves").Columns("PrimaryAxisId"),
			               PSet.Tables("drAxis").Columns("AxisId"),
			               False)
			PSet.Relations.Add("CurvePrimaryAxis2",
			               PSet.Tables("drCurves").Columns("PrimaryAxisId2"),
			               PSet.Tables("drAxis").Columns("AxisId"),
			               False)
			PSet.Relations.Add("CurveDependentAxis",
			               PSet.Tables("drCurves").Columns("DependentAxisId"),
			               PSet.Tables("drAxis").Columns("AxisId"),
			               False)
			PSet.Relations.Add("CurveDependentAxis2",
			               PSet.Tables("drCurves").Columns("DependentAxisId2"),
			               PSet.Tables("drAxis").Columns("AxisId"),
			               False)

			'**********************************************************************************************************************
			' Load drSymbolDefs table
			'**********************************************************************************************************************
			SymbolDefsTable = New dbTable(ConnectDraw, "SELECT drSymbolDefs.* FROM drSymbolDefs ORDER BY Type, Def", "drSymbolDefs", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			SymbolDefsTab = SymbolDefsTable.DataTable

			PSet.Tables.Add(SymbolDefsTab)

			'**********************************************************************************************************************
			' Load drSymbolList table
			'**********************************************************************************************************************
			SymbolListTable = New dbTable(ConnectDraw, "SELECT drSymbolList.* FROM drSymbolList ORDER BY DrawingModeId, SymbolNo", "drSymbolList", True, False, ErrMsg)
			If ErrMsg <> "" Then Return False
			SymbolListTab = SymbolListTable.DataTable

			PSet.Tables.Add(SymbolListTab)

			'**********************************************************************************************************************
			' Load drStyles table
			'**********************************************************************************************************************
			StylesTab = New dbTable(ConnectDraw, "SELECT drStyles.GroupId, drStyleGroups.[Group], drStyles.StyleId, drStyles.Sequence, drStyles.Name, drStyles.Description, drStyles.Style, drStyles.Base64 FROM drStyleGroups INNER JOIN drStyles ON drStyleGroups.GroupId = drStyles.GroupId ORDER BY drStyleGroups.[Group], drStyles.Sequence, drStyles.Name", "drStyles", True, False, ErrMsg).DataTable
			If ErrMsg <> "" Then Return False
			PSet.Tables.Add(StylesTab)
			' Add blank record at beginning
			drStylesRow = StylesTab.NewRow
			drStylesRow("GroupId") = -1
			drStylesRow("Group") = "-"
			drStylesRow("StyleId") = -1
			drStylesRow("Sequence") = -1
			drStylesRow("Name") = "-"
			StylesTab.Rows.InsertAt(drStylesRow, 0)

			'**********************************************************************************************************************
			' Load drLogo table
			'**********************************************************************************************************************
			If ConnectSystem = "" Then
				drLogoTab = New dbTable(ConnectDraw, "SELECT drLogo.* FROM drLogo", "drLogo", True, False, ErrMsg).DataTable
			Else
				drLogoTab = New dbTable(ConnectSystem, "SELECT Logo.* FROM Logo", "Logo", True, False, ErrMsg).DataTable
			End If
			If ErrMsg <> "" Then Return False
			PSet.Tables.Add(drLogoTab)

			' Every row overwrites LogoImage, so the last row's image wins and a null image
			' becomes an empty string. With no rows at all, LogoImage keeps whatever value it
			' already had.
			For Each drLogoRow In drLogoTab.Rows
				LogoImage = CStr(nz(drLogoRow("LogoImage"), ""))
			Next

			'**********************************************************************************************************************
			' Load drSizes table
			'**********************************************************************************************************************
			drSizesTab = New dbTable(ConnectDraw, "SELECT drSizes.* FROM drSizes ORDER BY drSizes.[Size]", "drSizes", True, False, ErrMsg).DataTable
			If ErrMsg <> "" Then Return False
			PSet.Tables.Add(drSizesTab)

			'**********************************************************************************************************************
			' Load drSetups table
			'**********************************************************************************************************************
			drSetupsTab = New dbTable(ConnectDraw, "SELECT drSetups.* FROM drSetups ORDER BY drSetups.Setup", "drSetups", True, False, ErrMsg).DataTable
			If ErrMsg <> "" Then Return False
			PSet.Tables.Add(drSetupsTab)

			' Reached only after all tables and relations have been added to PSet.
			Return True

		Catch ex As Exception
			' The full exception text is shown to the user. PSet keeps any tables and relations
			' added before the failure.
			MsgBox(ex.ToString)
			Return False
		End Try

	End Function

End Class
