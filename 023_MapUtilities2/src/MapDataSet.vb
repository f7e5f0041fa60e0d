' Loads one map and its related rows from a database into in-memory tables grouped in a DataSet,
' links those tables by key, and can copy the map under new keys, delete it, and write changes
' back. Each table is held twice: a dbTable wrapper that loads and saves it, and the DataTable it
' exposes, which goes into DSet so relations can walk from parent rows to child rows.
' LoadDataMapId must run before Copy, Delete or Save, because they read the fields it fills. Copy
' and Delete change rows in memory and then call Save. Failures are shown in message boxes or
' swallowed, not rethrown, so callers get no exception.
Option Compare Text

Imports DBUtilities

Public Class MapDataSet

''' <summary>
''' Connection string handed to every dbTable; it must be set before LoadDataMapId runs.
''' </summary>
Public ConnectMap As String
Public DSet As DataSet
''' <summary>
''' Each table has a pair of fields: the dbTable wrapper, used by Save, and the DataTable taken from
''' it, used by DSet and by Copy.
''' </summary>
Public MapsDataTable As dbTable    ' Maps
Public MapsDataTab As DataTable    ' Maps
Public MapDescriptionsDataTable As dbTable    ' MapDescriptions
Public MapDescriptionsDataTab As DataTable    ' MapDescriptions
Public MapGroupsDataTable As dbTable    ' MapGroups
Public MapGroupsDataTab As DataTable    ' MapGroups
Public MapLayersDataTable As dbTable    ' MapLayers
Public MapLayersDataTab As DataTable    ' MapLayers
Public MapCategoriesDataTable As dbTable    ' MapCategories
Public MapCategoriesDataTab As DataTable    ' MapCategories
Public MapShortcutsDataTable As dbTable    ' MapShortcuts
Public MapShortcutsDataTab As DataTable    ' MapShortcuts
Public MapPalettesDataTable As dbTable    ' MapPalettes
Public MapPalettesDataTab As DataTable    ' MapPalettes
Public MapPaletteItemsDataTable As dbTable    ' MapPaletteItems
Public MapPaletteItemsDataTab As DataTable    ' MapPaletteItems
Public MapProjectionsDataTable As dbTable    ' MapProjections
Public MapProjectionsDataTab As DataTable    ' MapProjections
Public MapProjectsDataTable As dbTable    ' MapProjects
Public MapProjectsDataTab As DataTable    ' MapProjects

''' <summary>
''' Leaves every field Nothing. A caller must set ConnectMap and call LoadDataMapId before Copy or
''' Delete, or their first table access fails and the error is shown in a message box.
''' </summary>
Public Sub New()
End Sub

Public Sub New(ConnectMap As String, MapId As Guid, Setup As String)
Try
	Me.ConnectMap = ConnectMap
	LoadDataMapId(MapId, Setup)
Catch ex As Exception
	MsgBox(ex.ToString)
End Try
End Sub

''' <summary>
''' Builds a new DSet on every call, so calling it again replaces all previously loaded tables and
''' pending changes.
''' </summary>
Public Sub LoadDataMapId(MapId As Guid, Setup As String)
Dim strError As String = ""
Try
	DSet = New DataSet
	' The MapId is placed inside braces in the SQL text as a GUID literal.
	MapsDataTable = New dbTable(ConnectMap, "SELECT Maps.* FROM Maps WHERE Maps.MapId = {" & MapId.ToString & "}", "Maps", True, False, strError, Nothing)
	MapsDataTab = MapsDataTable.DataTable
		
	' Apostrophes in Setup are doubled so the value stays inside its quoted literal, e.g. O'Neil
	' becomes O''Neil.
	MapDescriptionsDataTable = New dbTable(ConnectMap, "SELECT MapDescriptions.* FROM MapDescriptions WHERE MapDescriptions.MapId = {" & MapId.ToString & "} AND MapDescriptions.Setup = '" & Replace(Setup, "'", "''") & "'", "MapDescriptions", True, False, strError, Nothing)
	MapDescriptionsDataTab = MapDescriptionsDataTable.DataTable

	MapGroupsDataTable = New dbTable(ConnectMap, "SELECT MapGroups.* FROM MapGroups WHERE MapGroups.MapId = {" & MapId.ToString & "} ORDER BY MapGroups.Sequence", "MapGroups", False, False, strError, Nothing)
	MapGroupsDataTab = MapGroupsDataTable.DataTable

	' Layers carry a GroupId rather than a MapId, so they are filtered through a join with
	' MapGroups and sorted by group sequence, then layer sequence.
	MapLayersDataTable = New dbTable(ConnectMap, "SELECT MapLayers.* FROM MapGroups INNER JOIN MapLayers ON MapGroups.GroupId = MapLayers.GroupId WHERE MapGroups.MapId = {" & MapId.ToString & "} ORDER BY MapGroups.Sequence, MapLayers.Sequence", "MapLayers", False, False, strError, Nothing)
	MapLayersDataTab = MapLayersDataTable.DataTable
	
	' This query has no MapId filter, so it loads categories for the layers of every map. Only
	' those whose LayerId matches a loaded layer are reached through the MapCategories relation.
	MapCategoriesDataTable = New dbTable(ConnectMap, "SELECT MapCategories.* FROM (MapGroups INNER JOIN MapLayers ON MapGroups.GroupId = MapLayers.GroupId) INNER JOIN MapCategories ON MapLayers.LayerId = MapCategories.LayerId ORDER BY MapGroups.Sequence, MapLayers.Sequence, MapCategories.Sequence", "MapCategories", False, False, strError, Nothing)
	MapCategoriesDataTab = MapCategoriesDataTable.DataTable
	
	MapShortcutsDataTable = New dbTable(ConnectMap, "SELECT MapShortcuts.* FROM MapShortcuts WHERE MapShortcuts.MapId = {" & MapId.ToString & "} ORDER BY MapShortcuts.Shortcut", "MapShortcuts", False, False, strError, Nothing)
	MapShortcutsDataTab = MapShortcutsDataTable.DataTable
	
	' Projections are not tied to the map. Only rows whose Active value is nonzero are loaded, and
	' no relation is added for them.
	MapProjectionsDataTable = New dbTable(ConnectMap, "SELECT MapProjections.* FROM MapProjections WHERE MapProjections.Active <> 0 ORDER BY MapProjections.Projectiongroup, MapProjections.Projection", "MapProjections", False, False, strError, Nothing)
	MapProjectionsDataTab = MapProjectionsDataTable.DataTable
	
	MapProjectsDataTable = New dbTable(ConnectMap, "SELECT MapProjects.* FROM MapProjects WHERE MapProjects.MapId = {" & MapId.ToString & "}", "MapProjects", True, False, strError, Nothing)
	MapProjectsDataTab = MapProjectsDataTable.DataTable
	
	' Palettes and palette items are loaded in full, whatever the map.
	MapPalettesDataTable = New dbTable(ConnectMap, "SELECT * FROM MapPalettes ORDER BY Palette", "MapPalettes", True, False, strError, Nothing)
	MapPalettesDataTab = MapPalettesDataTable.DataTable

	MapPaletteItemsDataTable = New dbTable(ConnectMap, "SELECT * FROM MapPaletteItems ORDER BY Sequence", "MapPaletteItems", True, False, strError, Nothing)
	MapPaletteItemsDataTab = MapPaletteItemsDataTable.DataTable

	' A table must be in DSet before a relation can use its columns. Every relation is added with
	' createConstraints False, so child rows with no matching parent, such as categories of other
	' maps, are allowed.
	DSet.Tables.Add(MapsDataTab)

	DSet.Tables.Add(MapDescriptionsDataTab)
	' Copy looks up child rows by these relation names, so renaming a relation breaks Copy.
	DSet.Relations.Add("MapDescriptions", MapsDataTab.Columns("MapId"), MapDescriptionsDataTab.Columns("MapId"), False)


	DSet.Tables.Add(MapGroupsDataTab)
	DSet.Relations.Add("MapGroups", MapsDataTab.Columns("MapId"), MapGroupsDataTab.Columns("MapId"), False)

	DSet.Tables.Add(MapLayersDataTab)
	DSet.Relations.Add("MapLayers", MapGroupsDataTab.Columns("GroupId"), MapLayersDataTab.Columns("GroupId"), False)

	DSet.Tables.Add(MapCategoriesDataTab)
	DSet.Relations.Add("MapCategories", MapLayersDataTab.Columns("LayerId"), MapCategoriesDataTab.Columns("LayerId"), False)

	DSet.Tables.Add(MapShortcutsDataTab)
	DSet.Relations.Add("MapShortcuts", MapsDataTab.Columns("MapId"), MapShortcutsDataTab.Columns("MapId"), False)

	DSet.Tables.Add(MapProjectsDataTab)
	DSet.Relations.Add("MapProjects", MapsDataTab.Columns("MapId"), MapProjectsDataTab.Columns("MapId"), False)
	
	DSet.Tables.Add(MapPalettesDataTab)
	DSet.Tables.Add(MapPaletteItemsDataTab)
	DSet.Relations.Add("MapPaletteItems", MapPalettesDataTab.Columns("PaletteId"), MapPaletteItemsDataTab.Columns("PaletteId"), False)

	DSet.Tables.Add(MapProjectionsDataTab)

Catch ex As Exception
	MsgBox(ex.ToString)
End Try
End Sub

''' <summary>
''' Clones the first Maps row and its child rows under a new MapId, then saves. It returns the new
''' MapId, or Guid.Empty when no map is loaded or an error occurs.
''' </summary>
Public Function Copy() As Guid
Try
	Dim MapId As Guid = Guid.NewGuid
	If MapsDataTab.Rows.Count > 0 Then
		Dim MapsRow As DataRow = MapsDataTab.Rows(0)
		Dim MapRow As DataRow = MapsDataTab.NewRow
		' All columns are copied first, then the key columns are overwritten below.
		MapRow.ItemArray = MapsRow.ItemArray
		MapRow("MapId") = MapId
		' Appends a suffix to the name, e.g. "Roads" becomes "Roads Copy".
		MapRow("MapName") = MapsRow("MapName") + " Copy"
	    MapsDataTab.Rows.Add(MapRow)

	    For Each MapDescriptionsRow As DataRow In MapsRow.GetChildRows("MapDescriptions")
		    Dim MapDescriptionRow As DataRow = MapDescriptionsDataTab.NewRow
		    MapDescriptionRow.ItemArray = MapDescriptionsRow.ItemArray
		    ' Description rows and project rows keep their other columns unchanged; only MapId is
		    ' replaced.
		    MapDescriptionRow("MapId") = MapId
		    MapDescriptionsDataTab.Rows.Add(MapDescriptionRow)
	    Next

	    For Each MapGroupsRow As DataRow In MapsRow.GetChildRows("MapGroups")
		    ' The new GroupId is passed down so the copied layers attach to the copied group
		    ' rather than the original.
		    Dim GroupId As Guid = Guid.NewGuid
		    Dim MapGroupRow As DataRow = MapGroupsDataTab.NewRow
		    MapGroupRow.ItemArray = MapGroupsRow.ItemArray
		    MapGroupRow("MapId") = MapId
		    MapGroupRow("GroupId") = GroupId
		    MapGroupsDataTab.Rows.Add(MapGroupRow)
		
			' Walks the original group's layers through the relation. The copy has a new GroupId,
			' so the loop never picks up the rows it adds.
			For Each MapLayersRow As DataRow In MapGroupsRow.GetChildRows("MapLayers")
			    Dim LayerId As Guid = Guid.NewGuid
			    Dim MapLayerRow As DataRow = MapLayersDataTab.NewRow
			    MapLayerRow.ItemArray = MapLayersRow.ItemArray
			    MapLayerRow("GroupId") = GroupId
			    MapLayerRow("LayerId") = LayerId
			    MapLayersDataTab.Rows.Add(MapLayerRow)
				
		   		For Each MapCategoriesRow As DataRow In MapLayersRow.GetChildRows("MapCategories")
				    Dim CategoryId As Guid = Guid.NewGuid
				    Dim MapCategoryRow As DataRow = MapCategoriesDataTab.NewRow
				    MapCategoryRow.ItemArray = MapCategoriesRow.ItemArray
				    MapCategoryRow("LayerId") = LayerId
				    MapCategoryRow("CategoryId") = CategoryId
				    MapCategoriesDataTab.Rows.Add(MapCategoryRow)
			    Next
			Next
	    Next

	    For Each MapProjectsRow as DataRow In MapsRow.GetChildRows("MapProjects")
		    Dim MapProjectRow As DataRow = MapProjectsDataTab.NewRow
		    MapProjectRow.ItemArray = MapProjectsRow.ItemArray
		    MapProjectRow("MapId") = MapId
		    MapProjectsDataTab.Rows.Add(MapProjectRow)
	    Next

	    For Each MapShortcutRow As DataRow In MapsRow.GetChildRows("MapShortcuts")
		    Dim ShortcutId As Guid = Guid.NewGuid
		    Dim MapShortcutsRow As DataRow = MapShortcutsDataTab.NewRow
		    MapShortcutsRow.ItemArray = MapShortcutRow.ItemArray
		    MapShortcutsRow("MapId") = MapId
	        MapShortcutsRow("ShortcutId") = ShortcutId
		    MapShortcutsDataTab.Rows.Add(MapShortcutsRow)
	    Next

	    ' Save writes every pending change in the loaded tables, not only the rows added here.
	    Save()
	    Copy = MapId
	Else
	    ' Guid is a value type, so Nothing yields Guid.Empty.
	    Copy = Nothing
	End If
Catch ex As Exception
	MsgBox(ex.ToString)
	Copy = Nothing
End Try
End Function

''' <summary>
''' Marks only the first Maps row as deleted, then saves. Because the relations have no constraints,
''' no child rows are marked deleted along with it.
''' </summary>
Public Sub Delete()
Try
	If MapsDataTab.Rows.Count > 0 Then
		Dim MapsRow As DataRow = MapsDataTab.Rows(0)
		
		MapsRow.Delete()
		
	    Save()
	End If
Catch ex As Exception
	MsgBox(ex.ToString)
End Try
End Sub

''' <summary>
''' Saves the tables in this order: Maps, Groups, Layers, Categories, Shortcuts, Projections,
''' Projects, Palettes, Palette Items. Parent tables come before their children.
''' </summary>
Public Sub Save(Optional ParentForm As Object = Nothing)
Dim strError As String = ""    ' Error return
' The inner Try swallows any exception, so a failure stops the remaining saves without a message.
' The Finally still reports "Finished ...".
Try
	Try
		' ParentForm is late-bound, so any object with a Message method that takes a string can
		' receive progress text.
		If Not IsNothing(ParentForm) Then
			ParentForm.Message("Saving Map ...")
		End If
		' strError is reset before each save so that a message only reflects the table just
		' written.
		strError = ""
		' Each wrapper is checked for Nothing, so Save works even if loading never ran or stopped
		' partway.
		If Not IsNothing(MapsDataTable) Then
			MapsDataTable.Save(strError)
			If strError <> "" Then
		        MsgBox(strError)
		    End If
		End If
			
		If Not IsNothing(ParentForm) Then
			ParentForm.Message("Saving Map Groups ...")
		End If
		strError = ""
		If Not IsNothing(MapGroupsDataTable) Then
			MapGroupsDataTable.Save(strError)
			If strError <> "" Then
		        MsgBox(strError)
		    End If
		End If
	
		If Not IsNothing(ParentForm) Then
			ParentForm.Message("Saving Map Layers ...")
		End If
		strError = ""
		If Not IsNothing(MapLayersDataTable) Then
			MapLayersDataTable.Save(strError)
			If strError <> "" Then
		        MsgBox(strError)
		    End If
		End If
	
		If Not IsNothing(ParentForm) Then
			ParentForm.Message("Saving Map Categories ...")
		End If
		strError = ""
		If Not IsNothing(MapCategoriesDataTable) Then
			MapCategoriesDataTable.Save(strError)
			If strError <> "" Then
		        MsgBox(strError)
		    End If
		End If
	
		If Not IsNothing(ParentForm) Then
			ParentForm.Message("Saving Map Shortcuts ...")
		End If
		strError = ""
		If Not IsNothing(MapShortcutsDataTable) Then
			MapShortcutsDataTable.Save(strError)
			If strError <> "" Then
		        MsgBox(strError)
		    End If
		End If
	
		If Not IsNothing(ParentForm) Then
			ParentForm.Message("Saving Map Projections ...")
		End If
		strError = ""
		If Not IsNothing(MapProjectionsDataTable) Then
			MapProjectionsDataTable.Save(strError)
			If strError <> "" Then
		        MsgBox(strError)
		    End If
		End If
	
		If Not IsNothing(ParentForm) Then
			ParentForm.Message("Saving Map Projects ...")
		End If
		strError = ""
		If Not IsNothing(MapProjectsDataTable) Then
			MapProjectsDataTable.Save(strError)
			If strError <> "" Then
		        MsgBox(strError)
		    End If
		End If
	
		If Not IsNothing(ParentForm) Then
			ParentForm.Message("Saving Map Palettes ...")
		End If
		strError = ""
		If Not IsNothing(MapPalettesDataTable) Then
			MapPalettesDataTable.Save(strError)
			If strError <> "" Then
		        MsgBox(strError)
		    End If
		End If
	
		If Not IsNothing(ParentForm) Then
			ParentForm.Message("Saving Map Palette Items ...")
		End If
		strError = ""
		If Not IsNothing(MapPaletteItemsDataTable) Then
			MapPaletteItemsDataTable.Save(strError)
			If strError <> "" Then
		        MsgBox(strError)
		    End If
		End If
	Catch ex As Exception
	End Try
	
Finally
	If Not IsNothing(ParentForm) Then
		ParentForm.Message("Finished ...")
	End If
End Try
End Sub

End Class
