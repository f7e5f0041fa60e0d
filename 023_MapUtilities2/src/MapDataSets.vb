' Loads the map-settings rows for one layer or one group from the map database into a DataSet,
' then copies, deletes or saves them as a unit. A caller supplies a connection string and an id,
' either to the constructor or to the Load method. Each table is wrapped in a dbTable and added to
' DSet, and named relations link parents to children. Copy and Delete only change those in-memory
' tables and then call Save, which writes each dbTable back in parent-to-child order. Option
' Compare Text makes the file's string comparisons, such as the strError checks, ignore case.
Option Compare Text
Imports System.Data
Imports System.Data.OleDb
Imports DBUtilities
Imports Utilities.Files
Imports Utilities.ADO
Imports Utilities.Strings
Imports SystemUtilities
Imports LogUtilities

''' <summary>
''' Holds one MapLayers row and its MapCategories rows, with each table kept both as its dbTable
''' wrapper (used for saving) and as the DataTable it exposes (used for editing and relations).
''' </summary>
Public Class MapLayerDataSet
    Public ConnectMap As String ' connection to the map database ...
    Public DSet As DataSet
    Public MapLayersDataTable As dbTable
    Public MapLayersDataTab As DataTable
    Public MapCategoriesDataTable As dbTable
    Public MapCategoriesDataTab As DataTable


    ''' <summary>
    ''' Leaves every field Nothing; the caller must set ConnectMap and call LoadDataLayerId before
    ''' Copy or Delete, or those methods reach their Catch.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Load errors are caught and shown here, so the object is still created even when loading
    ''' fails.
    ''' </summary>
    Public Sub New(ConnectMap As String, LayerId As Guid)
        Try
            Me.ConnectMap = ConnectMap
            LoadDataLayerId(LayerId)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a fresh DSet on every call, replacing any tables loaded before. The id goes into the
    ''' SQL as its hyphenated Guid.ToString text wrapped in braces, for example
    ''' {xxxxxxxx-xxxx-xxxx-xxxx-xxxxxxxxxxxx}.
    ''' </summary>
    Public Sub LoadDataLayerId(LayerId As Guid)
        Dim strError As String = ""
        Try
            ' Here we'll want to load all tables associated with the given layer id so
            ' that we can subsequently display and modify all of the views associated with the
            ' given layer ...
            DSet = New DataSet
            MapLayersDataTable = New dbTable(ConnectMap,
                                            "SELECT MapLayers.* " &
                                            "FROM MapLayers " &
                                            "WHERE MapLayers.LayerId = {" & LayerId.ToString & "} " &
                                            "ORDER BY MapLayers.Sequence",
                                            "MapLayers",
                                            False,
                                            False,
                                            strError,
                                            Nothing)
            MapLayersDataTab = MapLayersDataTable.DataTable
            ' The join on MapLayers restricts categories to the requested layer, sorted by their
            ' own Sequence.
            MapCategoriesDataTable = New dbTable(ConnectMap,
                                                "SELECT MapCategories.* " &
                                                "FROM MapLayers INNER JOIN MapCategories ON MapLayers.LayerId = MapCategories.LayerId " &
                                                "WHERE MapLayers.LayerId = {" & LayerId.ToString & "} " &
                                                "ORDER BY MapCategories.Sequence",
                                                "MapCategories",
                                                False,
                                                False,
                                                strError,
                                                Nothing)
            MapCategoriesDataTab = MapCategoriesDataTable.DataTable
            ' create the relationships between the tables in the dataset
            DSet.Tables.Add(MapLayersDataTab)
            DSet.Tables.Add(MapCategoriesDataTab)
            ' The last argument False creates the relation without constraints, so GetChildRows
            ' can match rows by LayerId value, but deleting a parent row in the DataSet does not
            ' cascade to its children.
            DSet.Relations.Add("MapCategories", MapLayersDataTab.Columns("LayerId"), MapCategoriesDataTab.Columns("LayerId"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the new LayerId, or Guid.Empty when no layer row was loaded or any step throws.
    ''' </summary>
    Public Function Copy() As Guid
        Try
            Dim NewMapLayerId As Guid = Guid.NewGuid

            ' copy the data in all tables associated with the given layer, create
            ' new GUID's, rename the layer and save the data with the new GUID ...
            ' MapLayers
            If MapLayersDataTab.Rows.Count > 0 Then
                Dim rMapLayers As DataRow
                Dim row As DataRow

                ' Only the first loaded layer row is copied.
                rMapLayers = MapLayersDataTab.Rows(0)

                row = MapLayersDataTab.NewRow
                ' ItemArray copies every column, including Sequence, before the key and name are
                ' overwritten. For example, a layer named Roads becomes Roads Copy with a new
                ' LayerId.
                row.ItemArray = rMapLayers.ItemArray
                row("LayerId") = NewMapLayerId
                row("LayerName") = Nz(rMapLayers("LayerName"), "") + " Copy"
                MapLayersDataTab.Rows.Add(row)

                ' MapCategories
                For Each rMapCategories As DataRow In rMapLayers.GetChildRows("MapCategories")
                    Dim NewMapCategoryId As Guid = Guid.NewGuid
                    Dim rowA As DataRow

                    rowA = MapCategoriesDataTab.NewRow
                    rowA.ItemArray = rMapCategories.ItemArray
                    rowA("LayerId") = NewMapLayerId
                    rowA("CategoryId") = NewMapCategoryId
                    MapCategoriesDataTab.Rows.Add(rowA)

                Next

                ' Saves the whole set, so any other unsaved edits in these tables are written
                ' along with the copy.
                Save()
                Return NewMapLayerId

            End If

            Return Guid.Empty
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Guid.Empty
        End Try
    End Function

    ''' <summary>
    ''' Marks only the first layer row as deleted. Because the relation has no constraints, the
    ''' category rows in memory stay unchanged.
    ''' </summary>
    Public Sub Delete()
        Try
            ' this only gets the deletions that cascade to other tables because of foreign key constraints ...
            If Me.MapLayersDataTab.Rows.Count > 0 Then
                Dim dr As DataRow = Me.MapLayersDataTab.Rows(0)
                dr.Delete()
                Save()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' ParentForm is typed Object, so Message is resolved at run time. Any object passed in must
    ''' expose a Message method that accepts a string, and it receives a progress line before each
    ''' table and "Finished ..." at the end.
    ''' </summary>
    Public Sub Save(Optional ByVal ParentForm As Object = Nothing)
        Dim strError As String = ""
        Try

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving MapLayers ...")
            End If


            strError = ""
            ' Layers are saved before categories, so new MapCategories rows are written after the
            ' layer rows whose LayerId they carry.
            If Not IsNothing(Me.MapLayersDataTable) Then
                Me.MapLayersDataTable.Save(strError)
                ' A non-empty strError is shown and the next table is still saved.
                If strError <> "" Then
                    MsgBox(strError)
                End If
            End If

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving MapCategories ...")
            End If

            strError = ""
            If Not IsNothing(Me.MapCategoriesDataTable) Then
                Me.MapCategoriesDataTable.Save(strError)
                If strError <> "" Then
                    MsgBox(strError)
                End If
            End If


        Catch ex As Exception

        Finally
            ' Runs whether or not a save threw, so the progress display always ends with the final
            ' message.
            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Finished ...")
            End If
        End Try

    End Sub

End Class

''' <summary>
''' Same pattern one level higher: one MapGroups row, its MapLayers rows, and those layers'
''' MapCategories rows.
''' </summary>
Public Class MapGroupDataSet
    Public ConnectMap As String ' connection to the map database ...
    Public DSet As DataSet
    Public MapGroupsDataTable As dbTable
    Public MapGroupsDataTab As DataTable
    Public MapLayersDataTable As dbTable
    Public MapLayersDataTab As DataTable
    Public MapCategoriesDataTable As dbTable
    Public MapCategoriesDataTab As DataTable

    Public Sub New()
    End Sub

    Public Sub New(ConnectMap As String, GroupId As Guid)
        Try
            Me.ConnectMap = ConnectMap
            LoadDataGroupId(GroupId)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces DSet and all three tables. Each query filters by the same GroupId and joins down
    ''' from MapGroups, so only rows under that group are loaded.
    ''' </summary>
    Public Sub LoadDataGroupId(GroupId As Guid)
        Dim strError As String = ""
        Try
            ' Here we'll want to load all tables associated with the given group id so
            ' that we can subsequently display and modify all of the views associated with the
            ' given group ...
            DSet = New DataSet
            MapGroupsDataTable = New dbTable(ConnectMap,
                                             "SELECT MapGroups.* " &
                                             "FROM MapGroups " &
                                             "WHERE MapGroups.GroupId = {" & GroupId.ToString & "} " &
                                             "ORDER BY MapGroups.Sequence",
                                             "MapGroups",
                                             False,
                                             False,
                                             strError,
                                             Nothing)
            MapGroupsDataTab = MapGroupsDataTable.DataTable
            MapLayersDataTable = New dbTable(ConnectMap,
                                             "SELECT MapLayers.* " &
                                             "FROM MapGroups INNER JOIN MapLayers ON MapGroups.GroupId = MapLayers.GroupId " &
                                             "WHERE MapGroups.GroupId = {" & GroupId.ToString & "} " &
                                             "ORDER BY MapGroups.Sequence, MapLayers.Sequence",
                                             "MapLayers",
                                             False,
                                             False,
                                             strError,
                                             Nothing)
            MapLayersDataTab = MapLayersDataTable.DataTable
            ' The parenthesised nested INNER JOIN follows the Jet/Access SQL form that OleDb
            ' sends.
            MapCategoriesDataTable = New dbTable(ConnectMap,
                                            "SELECT MapCategories.* " &
                                            "FROM (MapGroups INNER JOIN MapLayers ON MapGroups.GroupId = MapLayers.GroupId) INNER JOIN MapCategories ON MapLayers.LayerId = MapCategories.LayerId " &
                                            "WHERE MapGroups.GroupId = {" & GroupId.ToString & "} " &
                                            "ORDER BY MapGroups.Sequence, MapLayers.Sequence, MapCategories.Sequence",
                                            "MapCategories",
                                            False,
                                            False,
                                            strError,
                                            Nothing)
            MapCategoriesDataTab = MapCategoriesDataTable.DataTable
            ' create the relationships between the tables in the dataset
            DSet.Tables.Add(MapGroupsDataTab)
            DSet.Tables.Add(MapLayersDataTab)
            ' Each relation is added after both of its tables are in DSet, as a DataRelation
            ' requires. Both relations are created without constraints.
            DSet.Relations.Add("MapLayers", MapGroupsDataTab.Columns("GroupId"), MapLayersDataTab.Columns("GroupId"), False)
            DSet.Tables.Add(MapCategoriesDataTab)
            DSet.Relations.Add("MapCategories", MapLayersDataTab.Columns("LayerId"), MapCategoriesDataTab.Columns("LayerId"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the new GroupId, or Guid.Empty when no group row was loaded or an exception occurs.
    ''' </summary>
    Public Function Copy() As Guid
        Try
            Dim NewMapGroupId As Guid = Guid.NewGuid

            ' copy the data in all tables associated with the given group, create
            ' new GUID's, rename the group and save the data with the new GUID ...
            If MapGroupsDataTab.Rows.Count > 0 Then

                Dim rMapGroups As DataRow = MapGroupsDataTab.Rows(0)

                ' MapGroups
                Dim row As DataRow

                row = MapGroupsDataTab.NewRow
                row.ItemArray = rMapGroups.ItemArray
                row("GroupId") = NewMapGroupId
                ' Reads GroupName from the copied row, which holds the same value as the original
                ' after the ItemArray copy.
                row("GroupName") = Nz(row("GroupName"), "") + " Copy"
                MapGroupsDataTab.Rows.Add(row)

                ' MapLayers
                For Each rMapLayers As DataRow In rMapGroups.GetChildRows("MapLayers")
                    Dim NewMapLayerId As Guid = Guid.NewGuid
                    Dim rowA As DataRow

                    rowA = MapLayersDataTab.NewRow
                    rowA.ItemArray = rMapLayers.ItemArray
                    rowA("GroupId") = NewMapGroupId
                    rowA("LayerId") = NewMapLayerId
                    MapLayersDataTab.Rows.Add(rowA)

                    ' MapCategories
                    For Each rMapCategories As DataRow In rMapLayers.GetChildRows("MapCategories")
                        Dim NewMapCategoryId As Guid = Guid.NewGuid
                        Dim rowB As DataRow

                        rowB = MapCategoriesDataTab.NewRow
                        rowB.ItemArray = rMapCategories.ItemArray
                        rowB("LayerId") = NewMapLayerId
                        rowB("CategoryId") = NewMapCategoryId
                        MapCategoriesDataTab.Rows.Add(rowB)

                    Next

                Next

                ' Save writes groups, then layers, then categories, matching the order in which
                ' the rows were created here.
                Save()
                Return NewMapGroupId

            End If

            Return Guid.Empty
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Guid.Empty
        End Try
    End Function

    ''' <summary>
    ''' Only the group row is marked deleted; layers and categories in memory are untouched and are
    ''' not saved as deletions.
    ''' </summary>
    Public Sub Delete()
        Try
            ' this only gets the deletions that cascade to other tables because of foreign key constraints ...
            If Me.MapGroupsDataTab.Rows.Count > 0 Then
                Dim dr As DataRow = Me.MapGroupsDataTab.Rows(0)
                dr.Delete()
                Save()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as MapLayerDataSet.Save with the MapGroups table added first. A table whose
    ''' dbTable is Nothing is skipped, and a reported error does not stop the later tables from
    ''' saving.
    ''' </summary>
    Public Sub Save(Optional ByVal ParentForm As Object = Nothing)
        Dim strError As String = ""
        Try

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving MapGroups ...")
            End If

            strError = ""
            If Not IsNothing(Me.MapGroupsDataTable) Then
                Me.MapGroupsDataTable.Save(strError)
                If strError <> "" Then
                    MsgBox(strError)
                End If
            End If

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving MapLayers ...")
            End If

            strError = ""
            If Not IsNothing(Me.MapLayersDataTable) Then
                Me.MapLayersDataTable.Save(strError)
                If strError <> "" Then
                    MsgBox(strError)
                End If
            End If

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving MapCategories ...")
            End If

            strError = ""
            If Not IsNothing(Me.MapCategoriesDataTable) Then
                Me.MapCategoriesDataTable.Save(strError)
                If strError <> "" Then
                    MsgBox(strError)
                End If
            End If


        Catch ex As Exception

        Finally
            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Finished ...")
            End If
        End Try

    End Sub


End Class
