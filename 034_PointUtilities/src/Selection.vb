' Represents a named selection that belongs to a project or to a selection set. It is backed by a
' row of a SelectionsDataTab and keeps a list of SelectionId children. Load copies the columns
' into properties and collects the row's children through the SelectionIds relation, while
' UpdateRow writes the properties back. Constructors either wrap an existing row, or create one,
' fill it, call UpdateRow and then add it to the table. Save writes the row and then saves through
' the selection set when one is set, otherwise through the project's data set.
Option Compare Text
Imports System.Data.SqlClient
Imports Utilities
Public Class Selection
    Public _ProjectId As Guid
    Public Property ProjectId() As Guid
        Get
            Return _ProjectId
        End Get
        Set(ByVal value As Guid)
            _ProjectId = value
        End Set
    End Property
    Public _SelectionId As Guid
    Public Property SelectionId() As Guid
        Get
            Return _SelectionId
        End Get
        Set(ByVal value As Guid)
            _SelectionId = value
        End Set
    End Property
    Public _Selection As String
    Public Property Selection() As String
        Get
            Return _Selection
        End Get
        Set(ByVal value As String)
            _Selection = value
        End Set
    End Property
    Public _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
    Public _Active As Boolean
    Public Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            _Active = value
        End Set
    End Property
    Public _FormRelationId As Guid
    Public Property FormRelationId() As Guid
        Get
            Return _FormRelationId
        End Get
        Set(ByVal value As Guid)
            _FormRelationId = value
        End Set
    End Property
    ''' <summary>
    ''' A selection is attached either to a SelectionSet or to a Project. Save uses SelectionSet
    ''' when it is set and falls back to Project otherwise.
    ''' </summary>
    Public SelectionSet As SelectionSet
    Public Project As Project
    Public SelectionIds As New List(Of SelectionId)
    Public DataRow As DataRow
    ''' <summary>
    ''' Creates and adds a new active selection with the given name and a fresh SelectionId, without
    ''' checking whether that name is already used.
    ''' </summary>
    Public Sub New(ByVal Project As Project,
                   ByVal Selection As String)
        Try
            Me.Project = Project
            DataRow = Me.Project.PointDataSet.SelectionsDataTab.NewRow
            Load(DataRow)
            ProjectId = Project.ProjectId
            SelectionId = Guid.NewGuid
            Me.Selection = Selection
            Active = True
            UpdateRow()
            Me.Project.PointDataSet.SelectionsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub New(ByVal Project As Project,
                  ByVal DataRow As DataRow)
        Try
            Me.Project = Project
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new active selection whose generated name matches no selection already in
    ''' Project.Selections.
    ''' </summary>
    Public Sub New(ByVal Project As Project)
        Dim Count As Integer = 0
        Try
            Me.Project = Project
            DataRow = Me.Project.PointDataSet.SelectionsDataTab.NewRow
            Load(DataRow)
            ProjectId = Project.ProjectId
            SelectionId = Guid.NewGuid
            ' Tries numbered names in turn, starting at 01. The count is formatted with at least
            ' two digits, so 7 becomes 07 and 100 stays 100. If names numbered 01 and 02 already
            ' exist, compared case-insensitively under Option Compare Text, the loop stops at 03.
            Do
                Count += 1
                Selection = "Seclection " & Format(Count, "00")
            Loop While Not IsNothing(Me.Project.Selections.Find(FindBySelection(Selection)))
            Active = True
            UpdateRow()
            Me.Project.PointDataSet.SelectionsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub New(ByVal SelectionSet As SelectionSet,
            ByVal DataRow As DataRow)
        Try
            Me.SelectionSet = SelectionSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a selection from a list of rows. The new row goes into the selection set's table,
    ''' and one SelectionId child is made for each input row.
    ''' </summary>
    Public Sub New(ByVal Selection As String,
            ByVal DataRows As List(Of DataRow))
        Dim Id As Guid = Guid.Empty
        Try
            SelectionId = Guid.NewGuid
            Me.Selection = Selection
            DataRow = SelectionSet.SelectionsDataTab.NewRow
            UpdateRow()
            SelectionSet.SelectionsDataTab.Rows.Add(DataRow)
            For Each Row As DataRow In DataRows
                ' The id comes from PointId when the row's table has that column, otherwise from
                ' ProjectId. When neither column exists, Id keeps the previous row's value, or
                ' Guid.Empty for the first row.
                If Row.Table.Columns.Contains("PointId") Then
                    Id = Row.Item("PointId")
                ElseIf Row.Table.Columns.Contains("ProjectId") Then
                    Id = Row.Item("ProjectId")
                End If
                SelectionIds.Add(New SelectionId(Me, Id))
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the row's columns into the properties, then appends a SelectionId for each child row
    ''' reached through the SelectionIds relation. SelectionIds is not cleared first, so calling
    ''' Load again adds the children a second time.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            ProjectId = nz(DataRow.Item("ProjectId"), Guid.Empty)
            SelectionId = nz(DataRow.Item("SelectionId"), Guid.Empty)
            Selection = nz(DataRow.Item("Selection"), "")
            Description = nz(DataRow.Item("Description"), "")
            Active = nz(DataRow.Item("Active"), False)
            FormRelationId = nz(DataRow.Item("FormRelationId"), Guid.Empty)
            If Not IsNothing(Project.PointDataSet.SelectionsDataTab) Then
                For Each ChildRow In DataRow.GetChildRows("SelectionIds")
                    SelectionIds.Add(New SelectionId(Me, ChildRow))
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRow()
        Try
            DataRow.Item("ProjectId") = nulv(ProjectId, Guid.Empty)
            DataRow.Item("SelectionId") = nulv(SelectionId, Guid.Empty)
            DataRow.Item("Selection") = nulv(Selection, "")
            DataRow.Item("Description") = nulv(Description, "")
            DataRow.Item("Active") = Active
            DataRow.Item("FormRelationId") = nulv(FormRelationId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Delete marks the row as deleted in its table, and a row added but never saved is removed
    ''' outright. The change reaches storage only when the data set is saved.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the properties into the row before saving, so property changes not yet written are
    ''' included.
    ''' </summary>
    Public Sub Save()
        Try
            UpdateRow()
            If Not IsNothing(SelectionSet) Then
                SelectionSet.Save()
            Else
                Project.PointDataSet.Save(Nothing, Nothing)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Shared Function FindBySelectionId(ByVal SelectionId As Guid) As Predicate(Of Selection)
        Return Function(Selection2 As Selection) SelectionId = Selection2.SelectionId
    End Function
    ''' <summary>
    ''' Predicate for Find on a list of selections by name. Under Option Compare Text the match
    ''' ignores case, so "A" and "a" count as the same name.
    ''' </summary>
    Public Shared Function FindBySelection(ByVal Selection As String) As Predicate(Of Selection)
        Return Function(Selection2 As Selection) Selection = Selection2.Selection
    End Function
End Class
