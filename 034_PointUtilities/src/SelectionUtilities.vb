' Keeps named selections of project items in a database and in memory. SelectionId wraps one
' SelectionIds row that links an item Guid to a selection, held either in a selection set's table
' or in the project's PointDataSet. SelectionSet loads every row for one selection Guid through
' dbTable into eleven DataTables, joins them in one DataSet by relations, and supports copying,
' deleting items, adding projects, saving, and building quoted, comma-separated Guid lists.
' LoadDataBySelectionId must have run, as the constructor does, before Copy, AddProjects, Save or
' the list functions, because they read the tables it fills. Most methods catch errors and show
' them in a message box rather than rethrowing, so callers carry on after a failure. Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports Utilities
Imports LogUtilities
Imports MetaDataUtilities
Imports DBUtilities


Partial Public Class SelectionId
        Inherits PointObject
    'This represents a single selected item.
    Public _SelectionId As Guid
    ''' <summary>
    ''' Guid of the selected item itself, stored in the row's "Id" column; FindById matches on this
    ''' field.
    ''' </summary>
    Public _Id As Guid
    ''' <summary>
    ''' Only the constructor that takes a Selection alone sets Project; the other constructors leave
    ''' it Nothing.
    ''' </summary>
    Public Project As Project
    Public Selection As Selection

    Public Property SelectionId As Guid
        Get
            Return _SelectionId
        End Get
        Set(value As Guid)
            _SelectionId = value
        End Set
    End Property
    Public Property Id As Guid
        Get
            Return _Id
        End Get
        Set(value As Guid)
            _Id = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

    End Sub


    ''' <summary>
    ''' Wraps a row that already exists, so no row is added to any table, and Project stays unset.
    ''' </summary>
    Public Sub New(ByVal Selection As Selection, ByVal DataRow As DataRow)
        MyBase.New()
        Try
            Me.Selection = Selection
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new row in the project workspace table with a fresh random item Id. Load runs on
    ''' the still-blank row only to bind DataRow; its values are then replaced by the selection's
    ''' Guid and the new Id.
    ''' </summary>
    Public Sub New(ByVal Selection As Selection)
        MyBase.New()
        Try
            Me.Selection = Selection
            ' Project must be assigned before the next line, which takes the new row from
            ' Project.PointDataSet.
            Me.Project = Me.Selection.Project
            Me.DataRow = Project.PointDataSet.SelectionIdsDataTab.NewRow
            Load(Me.DataRow)
            SelectionId = Me.Selection.SelectionId
            Id = Guid.NewGuid
            ' UpdateRow must come before Rows.Add so the row enters the table already carrying
            ' both Guids.
            UpdateRow()
            Project.PointDataSet.SelectionIdsDataTab.Rows.Add(Me.DataRow)
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Records a given item Id. The row goes into the selection set's SelectionIdsDataTab when the
    ''' selection belongs to a set, otherwise into the project's PointDataSet. In both branches
    ''' UpdateRow fills the row before it is added.
    ''' </summary>
    Public Sub New(ByVal Selection As Selection, ByVal Id As Guid)
        MyBase.New()
        Try
            Me.Selection = Selection
            SelectionId = Selection.SelectionId
            Me.Id = Id
            If Not IsNothing(Selection.SelectionSet) Then 'selection set
                Me.DataRow = Me.Selection.SelectionSet.SelectionIdsDataTab.NewRow
                UpdateRow()
                Me.Selection.SelectionSet.SelectionIdsDataTab.Rows.Add(Me.DataRow)
            Else 'project work space
                Me.DataRow = Me.Selection.Project.PointDataSet.SelectionIdsDataTab.NewRow
                UpdateRow()
                Me.Selection.Project.PointDataSet.SelectionIdsDataTab.Rows.Add(Me.DataRow)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Rebinds this object to the given row and copies its SelectionId and Id columns into the
    ''' properties.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            SelectionId = nz(DataRow("SelectionId"), System.Guid.Empty)
            Id = nz(Me.DataRow("Id"), System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the two properties back into the bound row; it is the reverse of Load and needs
    ''' DataRow to be assigned first.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("SelectionId") = nulv(SelectionId, System.Guid.Empty)
            DataRow("Id") = nulv(Id, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Calls ADO.NET Delete, which marks a stored row as deleted so a later save removes it, but
    ''' detaches a row that was only added and never committed.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns a predicate for List(Of SelectionId).Find or FindAll. It compares only the item Id,
    ''' so in a list that mixes selections it can match an entry from any of them.
    ''' </summary>
    Public Shared Function FindById(Id As System.Guid) As Predicate(Of SelectionId)
        Return Function(SelectionId2) Id = SelectionId2.Id
    End Function
End Class
Public Class SelectionList
    Public Selections As New List(Of Selection)
    Public DataRow As DataRow
    Public Sub New(ByVal ConnectData As String)
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
Public Class SelectionSet
    'A selection is a collection of points, areas and profiles identified by geometry.
    Public ConnectData As String
    Public SelectionId As System.Guid
    Public DSet As System.Data.DataSet
    ''' <summary>
    ''' Each table is held twice: the dbTable wrapper, used for Save, and its DataTable, used for
    ''' reading and editing rows.
    ''' </summary>
    Public SelectionsDataTable As dbTable
    Public SelectionsDataTab As DataTable
    Public SelectionIdsDataTable As dbTable
    Public SelectionIdsDataTab As DataTable
    Public SelectionProjectsDataTable As dbTable
    Public SelectionProjectsDataTab As DataTable
    Public SelectionPointsDataTable As dbTable
    Public SelectionPointsDataTab As DataTable
    Public SelectionAreasDataTable As dbTable
    Public SelectionAreasDataTab As DataTable
    Public SelectionAlignmentsDataTable As dbTable
    Public SelectionAlignmentsDataTab As DataTable
    Public SelectionSectionsDataTable As dbTable
    Public SelectionSectionsDataTab As DataTable
    Public SelectionSurfacesDataTable As dbTable
    Public SelectionSurfacesDataTab As DataTable
    Public SelectionConstructionsDataTable As dbTable
    Public SelectionConstructionsDataTab As DataTable
    Public SelectionModelsDataTable As dbTable
    Public SelectionModelsDataTab As DataTable
    Public SelectionBlocksDataTable As dbTable
    Public SelectionBlocksDataTab As DataTable
    Public ParentForm 'as SelectionManagerForm

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Stores the connection data and the selection Guid, then loads every table at once, so a new
    ''' set is ready for use.
    ''' </summary>
    Public Sub New(ByVal ConnectData As String, ByVal SelectionId As Guid, Optional ByVal ParentForm As Object = Nothing)
        Try
            Me.ConnectData = ConnectData
            Me.SelectionId = SelectionId
            Me.ParentForm = ParentForm
            LoadDataBySelectionId(SelectionId)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Each call builds a new DataSet and new tables from eleven queries, each filtered on the
    ''' selection Guid written in braces in the SQL text. Only the Selections and SelectionIds
    ''' queries pass True as the fourth dbTable argument, and only those two are saved by Save. The
    ''' remaining tables come from qrySelection queries ordered by project, then by the item's
    ''' number or name.
    ''' </summary>
    Public Sub LoadDataBySelectionId(ByVal SelectionId As Guid)
        Dim ErrorString As String = ""
        Try
            DSet = New DataSet

            '        Set the selection datatable
            SelectionsDataTable = New dbTable(ConnectData, "SELECT Selections.* FROM Selections WHERE Selections.SelectionId = {" & SelectionId.ToString & "} ORDER BY Selection",
                                              "Selections", True, False, ErrorString, Nothing)
            SelectionsDataTab = SelectionsDataTable.DataTable

            '        Set the Selection Ids dataTable
            SelectionIdsDataTable = New dbTable(ConnectData, "SELECT SelectionIds.* FROM SelectionIds WHERE SelectionIds.SelectionId = {" & SelectionId.ToString & "}",
                                              "SelectionIds", True, False, ErrorString, Nothing)
            SelectionIdsDataTab = SelectionIdsDataTable.DataTable

            '        Set the Selection Id projects datatable
            SelectionProjectsDataTable = New dbTable(ConnectData, "SELECT qrySelectionProjects.* FROM qrySelectionProjects WHERE qrySelectionProjects.SelectionId = {" & SelectionId.ToString & "} ORDER BY ProjectNo",
                                              "SelectionProjects", False, False, ErrorString, Nothing)
            SelectionProjectsDataTab = SelectionProjectsDataTable.DataTable

            '        Set the Selection Id points datatable
            SelectionPointsDataTable = New dbTable(ConnectData, "SELECT qrySelectionPoints.* FROM qrySelectionPoints WHERE qrySelectionPoints.SelectionId = {" & SelectionId.ToString & "} ORDER BY ProjectNo, PointNo",
                                              "SelectionPoints", False, False, ErrorString, Nothing)
            SelectionPointsDataTab = SelectionPointsDataTable.DataTable

            '        Set the Selection Id Alignments datatable
            SelectionAlignmentsDataTable = New dbTable(ConnectData, "SELECT qrySelectionAlignments.* FROM qrySelectionAlignments WHERE qrySelectionAlignments.SelectionId = {" & SelectionId.ToString & "} ORDER BY ProjectNo, Alignment",
                                              "SelectionAlignments", False, False, ErrorString, Nothing)
            SelectionAlignmentsDataTab = SelectionAlignmentsDataTable.DataTable

            '        Set the Selection Id Areas datatable
            SelectionAreasDataTable = New dbTable(ConnectData, "SELECT qrySelectionAreas.* FROM qrySelectionAreas WHERE qrySelectionAreas.SelectionId = {" & SelectionId.ToString & "} ORDER BY ProjectNo, Area",
                                              "SelectionAreas", False, False, ErrorString, Nothing)
            SelectionAreasDataTab = SelectionAreasDataTable.DataTable

            '        Set the Selection Id Surfaces datatable
            SelectionSurfacesDataTable = New dbTable(ConnectData, "SELECT qrySelectionSurfaces.* FROM qrySelectionSurfaces WHERE qrySelectionSurfaces.SelectionId = {" & SelectionId.ToString & "} ORDER BY ProjectNo, Surface",
                                              "SelectionSurfaces", False, False, ErrorString, Nothing)
            SelectionSurfacesDataTab = SelectionSurfacesDataTable.DataTable

            '        Set the Selection Id Constructions datatable
            SelectionConstructionsDataTable = New dbTable(ConnectData, "SELECT qrySelectionConstructions.* FROM qrySelectionConstructions WHERE qrySelectionConstructions.SelectionId = {" & SelectionId.ToString & "} ORDER BY ProjectNo, Construction",
                                              "SelectionConstructions", False, False, ErrorString, Nothing)
            SelectionConstructionsDataTab = SelectionConstructionsDataTable.DataTable

            '        Set the Selection Id Sections datatable
            SelectionSectionsDataTable = New dbTable(ConnectData, "SELECT qrySelectionSections.* FROM qrySelectionSections WHERE qrySelectionSections.SelectionId = {" & SelectionId.ToString & "} ORDER BY ProjectNo, [Section]",
                                              "SelectionSections", False, False, ErrorString, Nothing)
            SelectionSectionsDataTab = SelectionSectionsDataTable.DataTable

            '        Set the Selection Id Models datatable
            SelectionModelsDataTable = New dbTable(ConnectData, "SELECT qrySelectionModels.* FROM qrySelectionModels WHERE qrySelectionModels.SelectionId = {" & SelectionId.ToString & "} ORDER BY ProjectNo, Model",
                                              "SelectionModels", False, False, ErrorString, Nothing)
            SelectionModelsDataTab = SelectionModelsDataTable.DataTable

            '        Set the Selection Id Models Blocks  datatable
            SelectionBlocksDataTable = New dbTable(ConnectData, "SELECT qrySelectionModelBlocks.* FROM qrySelectionModelBlocks WHERE qrySelectionModelBlocks.SelectionId = {" & SelectionId.ToString & "} ORDER BY ProjectNo, BlockNo",
                                              "SelectionModelBlocks", False, False, ErrorString, Nothing)
            SelectionBlocksDataTab = SelectionBlocksDataTable.DataTable


            '        Add Tables
            DSet.Tables.Add(SelectionsDataTab)
            ' All tables have to be in DSet before the relations below are added, because a
            ' DataRelation can only join columns of tables in the same DataSet.
            DSet.Tables.Add(SelectionIdsDataTab)
            DSet.Tables.Add(SelectionProjectsDataTab)
            DSet.Tables.Add(SelectionPointsDataTab)
            DSet.Tables.Add(SelectionAlignmentsDataTab)
            DSet.Tables.Add(SelectionAreasDataTab)
            DSet.Tables.Add(SelectionSurfacesDataTab)
            DSet.Tables.Add(SelectionConstructionsDataTab)
            DSet.Tables.Add(SelectionSectionsDataTab)
            DSet.Tables.Add(SelectionModelsDataTab)
            DSet.Tables.Add(SelectionBlocksDataTab)

            '        add Relations
            DSet.Relations.Add("SelectionIds", SelectionsDataTab.Columns("SelectionId"), SelectionIdsDataTab.Columns("SelectionId"), False)
            ' Every relation passes False for constraints, so child rows with no matching parent
            ' are kept without error. The project tables hang off SelectionProjects by ProjectId,
            ' and the block table hangs off the models by ModelId.
            DSet.Relations.Add("SelectionProjects", SelectionsDataTab.Columns("SelectionId"), SelectionProjectsDataTab.Columns("ProjectId"), False)
            DSet.Relations.Add("SelectionProjectPoints", SelectionProjectsDataTab.Columns("ProjectId"), SelectionPointsDataTab.Columns("ProjectId"), False)
            DSet.Relations.Add("SelectionProjectAlignments", SelectionProjectsDataTab.Columns("ProjectId"), SelectionAlignmentsDataTab.Columns("ProjectId"), False)
            DSet.Relations.Add("SelectionProjectAreas", SelectionProjectsDataTab.Columns("ProjectId"), SelectionAreasDataTab.Columns("ProjectId"), False)
            DSet.Relations.Add("SelectionProjectSurfaces", SelectionProjectsDataTab.Columns("ProjectId"), SelectionSurfacesDataTab.Columns("ProjectId"), False)
            DSet.Relations.Add("SelectionProjectConstructions", SelectionProjectsDataTab.Columns("ProjectId"), SelectionConstructionsDataTab.Columns("ProjectId"), False)
            DSet.Relations.Add("SelectionProjectSections", SelectionProjectsDataTab.Columns("ProjectId"), SelectionSectionsDataTab.Columns("ProjectId"), False)
            DSet.Relations.Add("SelectionProjectModels", SelectionProjectsDataTab.Columns("ProjectId"), SelectionModelsDataTab.Columns("ProjectId"), False)
            DSet.Relations.Add("SelectionModelBlocks", SelectionModelsDataTab.Columns("ModelId"), SelectionBlocksDataTab.Columns("ModelId"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Works directly against the database. It opens its own query for rows whose SelectionId and
    ''' Id both match, marks them deleted and saves. The loaded SelectionIdsDataTab is not changed,
    ''' so the set must be reloaded to show the removal.
    ''' </summary>
    Public Sub DeleteItem(ByVal Id As Guid)
        Dim ErrorString As String = ""
        Dim DeleteDataTable As dbTable
        Dim DeleteDataTableTab As DataTable
        Dim DeleteDataRow As DataRow
        Try
            DeleteDataTable = New dbTable(ConnectData, "SELECT SelectionIds.* FROM SelectionIds WHERE SelectionIds.SelectionId = {" & SelectionId.ToString & "} AND SelectionIds.Id = {" & Id.ToString & "}",
                                      "SelectionIds", True, False, ErrorString, Nothing)
            DeleteDataTableTab = DeleteDataTable.DataTable
            For Each DeleteDataRow In DeleteDataTableTab.Rows
                DeleteDataRow.Delete()
            Next
            DeleteDataTable.Save(ErrorString)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Public Function Copy() As System.Guid
        Dim NewId As System.Guid
        Dim ErrorString As String = ""
        Dim DataRow As DataRow
        Dim NewDataRow As DataRow
        Dim NewDataTable As dbTable
        Dim NewDataTableTab As DataTable
        Dim NewIdDataRow As DataRow
        Try
            DataRow = SelectionsDataTab.Rows(0)


            NewDataRow = SelectionsDataTab.NewRow
            NewId = System.Guid.NewGuid
            ' Copying ItemArray duplicates every column, and then the key is replaced so the copy
            ' does not clash with the original. For example, a selection named "Survey" becomes
            ' "Survey - Copy" under a new Guid.
            NewDataRow.ItemArray = DataRow.ItemArray
            NewDataRow("SelectionId") = NewId
            NewDataRow("Selection") = nz(DataRow("Selection"), "") + " - Copy"
            SelectionsDataTab.Rows.Add(NewDataRow)
            SelectionsDataTable.Save(ErrorString)

            '        Save the ID s table
            NewDataTable = New dbTable(ConnectData, "SELECT SelectionIds.* FROM SelectionIds WHERE SelectionIds.SelectionId = {" & NewId.ToString & "}",
                                              "SelectionIds", True, False, ErrorString, Nothing)
            NewDataTableTab = NewDataTable.DataTable
            For Each DataRow In SelectionIdsDataTab.Rows
                NewIdDataRow = NewDataTableTab.NewRow
                NewIdDataRow.ItemArray = DataRow.ItemArray
                NewIdDataRow("SelectionId") = NewId
                NewDataTableTab.Rows.Add(NewIdDataRow)
            Next
            NewDataTable.Save(ErrorString)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return NewId
    End Function
    ''' <summary>
    ''' Finds the distinct projects that own points in this selection and adds one SelectionIds row
    ''' per project, with the ProjectId as Id, then saves. For example, three selected points spread
    ''' over two projects add two rows. No check is made for project rows already present, so
    ''' repeated calls add them again.
    ''' </summary>
    Public Sub AddProjects()
        Dim ErrorString As String = ""
        Dim AddProjectsDataTab As DataTable
        Dim AddProjectsDataRow As DataRow

        Try
            AddProjectsDataTab = New dbTable(ConnectData, "SELECT DISTINCT Points.ProjectId FROM Points INNER JOIN SelectionIds ON Points.PointId = SelectionIds.Id WHERE SelectionIds.SelectionId = {" & SelectionId.ToString & "}",
                                              "SelectionIds", True, False, ErrorString, Nothing).DataTable
            For Each AddProjectsDataRow1 In AddProjectsDataTab.Rows
                AddProjectsDataRow = SelectionIdsDataTab.NewRow
                AddProjectsDataRow("SelectionId") = Me.SelectionId
                AddProjectsDataRow("Id") = AddProjectsDataRow1("ProjectId")
                SelectionIdsDataTab.Rows.Add(AddProjectsDataRow)
            Next
            Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Only Selections and SelectionIds are written back. Selections is saved first, so a new
    ''' selection row exists before its Id rows are saved.
    ''' </summary>
    Public Sub Save()
        Dim ErrorString As String = ""
        Try
            SelectionsDataTable.Save(ErrorString)
            SelectionIdsDataTable.Save(ErrorString)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Joins the project Guids and then the point Guids, each written as '{guid}' and separated by
    ''' commas. For example, one project P and points A and B give '{P}','{A}','{B}'. With no rows
    ''' the result is empty. The function name itself serves as the accumulator.
    ''' </summary>
    Public Function List() As String
        Dim DataRow1 As DataRow
        Try
            List = ""
            For Each DataRow1 In SelectionProjectsDataTab.Rows
                If List <> "" Then List = List & ","
                List = List & "'{" & DataRow1("ProjectId").ToString & "}'"
            Next
            For Each DataRow1 In SelectionPointsDataTab.Rows
                If List <> "" Then List = List & ","
                List = List & "'{" & DataRow1("PointId").ToString & "}'"
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Instead of listing the Guids, returns query text that selects this selection's item Ids,
    ''' with the selection Guid quoted in braces.
    ''' </summary>
    Public Function SQLList() As String
        Return "SELECT Id FROM SelectionIds WHERE SelectionId = '{" & SelectionId.ToString & "}'"
    End Function

    ''' <summary>
    ''' Same format as List, restricted to the loaded project rows, and it returns an empty string
    ''' on error.
    ''' </summary>
    Public Function ProjectsList() As String
        Dim DataRow1 As DataRow
        Dim List As String
        Try
            List = ""
            For Each DataRow1 In SelectionProjectsDataTab.Rows
                If List <> "" Then List = List & ","
                List = List & "'{" & DataRow1("ProjectId").ToString & "}'"
            Next
            Return List
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Same format as List, restricted to the loaded point rows. The order follows the load query,
    ''' which sorts by ProjectNo and then PointNo.
    ''' </summary>
    Public Function PointsList() As String
        Dim DataRow1 As DataRow
        Dim List As String
        Try
            List = ""

            For Each DataRow1 In SelectionPointsDataTab.Rows
                If List <> "" Then List = List & ","
                List = List & "'{" & DataRow1("PointId").ToString & "}'"
            Next
            Return List
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function
End Class
