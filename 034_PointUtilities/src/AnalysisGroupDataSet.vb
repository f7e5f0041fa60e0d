' Loads one analysis group and its parameter rows into a DataSet, links them by GroupId, and
' writes changes back to the database. The constructor stores the connection data and group id and
' then calls LoadDataByGroupId, which creates the tables that every other member reads. StringList
' and List read parameter ids, CopyGroup adds a duplicate group and its parameters in memory, and
' Save pushes both tables. Each member shows errors in a message box and does not raise them.
Option Compare Text

Imports DBUtilities

Public Class AnalysisGroupDataSet
    Public ConnectData As String
    Public GroupId As Guid

    Public DSet As DataSet

    Public AnalysisGroupsDataTable As dbTable
    Public AnalysisGroupsDataTab As DataTable
    Public AnalysisGroupParametersDataTable As dbTable
    Public AnalysisGroupParametersDataTab As DataTable

    Public ParentForm As Object

    ''' <summary>
    ''' The empty constructor leaves the tables Nothing, so ConnectData must be set and
    ''' LoadDataByGroupId called before any other member is used.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ConnectData As String, GroupId As Guid, Optional ParentForm As Object = Nothing)
        ' ** Instantiate.
        Try
            Me.ConnectData = ConnectData
            Me.GroupId = GroupId
            Me.ParentForm = ParentForm
            LoadDataByGroupId(Me.GroupId)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub LoadDataByGroupId(GroupId As Guid)
        ' ** Instantiate dataset and table to hold all of the group data, by GroupId.
        Dim ErrorString As String = ""

        Try
            DSet = New DataSet
            ' Each call replaces the DataSet and both tables. The GroupId is placed in braces in
            ' the query text, so only that group's row is fetched.
            AnalysisGroupsDataTable = New dbTable(ConnectData, "SELECT AnalysisGroups.* FROM AnalysisGroups WHERE AnalysisGroups.GroupId = {" & GroupId.ToString & "}", "AnalysisGroups", True, False, ErrorString, Nothing)
            AnalysisGroupsDataTab = AnalysisGroupsDataTable.DataTable
            ' Parameter rows come from a query and are ordered by Sequence, then ParameterId, and
            ' StringList and List return them in that order.
            AnalysisGroupParametersDataTable = New dbTable(ConnectData, "SELECT qryAnalysisGroupParameters.* " &
                "FROM qryAnalysisGroupParameters " &
                "WHERE qryAnalysisGroupParameters.GroupId = {" & GroupId.ToString & "} " &
                "ORDER BY qryAnalysisGroupParameters.Sequence, qryAnalysisGroupParameters.ParameterId", "AnalysisGroupParameters", True, False, ErrorString, Nothing)
            AnalysisGroupParametersDataTab = AnalysisGroupParametersDataTable.DataTable
            DSet.Tables.Add(AnalysisGroupsDataTab)
            DSet.Tables.Add(AnalysisGroupParametersDataTab)
            ' CopyGroup passes this relation name to GetChildRows, so renaming it breaks copying.
            ' False means no foreign key constraint is created.
            DSet.Relations.Add("AnalysisGroupParameters", AnalysisGroupsDataTab.Columns("GroupId"), AnalysisGroupParametersDataTab.Columns("GroupId"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save()
        ' ** Save all of the dataset data.
        Dim ErrorString As String = ""

        Try
            ' Group rows are saved before parameter rows, and both calls share ErrorString.
            AnalysisGroupsDataTable.Save(ErrorString)
            AnalysisGroupParametersDataTable.Save(ErrorString)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function StringList() As String
        ' ** Get the parameter ids of the analysis group in string form.
        Dim ListString As String
        Dim Row As DataRow

        Try
            ' Rows with ParameterId 12, 7 and 30 give "12,7,30", and an empty table gives an empty
            ' string.
            ListString = ""
            For Each Row In AnalysisGroupParametersDataTab.Rows
                If ListString <> "" Then ListString &= ","
                ListString &= Row("ParameterId").ToString()
            Next
            Return ListString
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function

    Public Function List() As List(Of String)
        ' ** Get the parameter ids of the analysis group as a list.
        Dim ParameterList As New List(Of String)
        Dim Row As DataRow

        Try
            For Each Row In AnalysisGroupParametersDataTab.Rows
                ' Each value is converted to String as it is added. On an error the function
                ' returns Nothing, not an empty list.
                ParameterList.Add(Row("ParameterId"))
            Next
            Return ParameterList
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    Public Sub CopyGroup(DataRow As DataRow)
        ' ** Copy the contents of an existing group to a new row in the table.
        Dim NewGroupId As Guid
        Dim NewDataRow As DataRow
        Dim NewDataRowP As DataRow

        Try
            NewGroupId = Guid.NewGuid()

            NewDataRow = AnalysisGroupsDataTab.NewRow()
            ' ItemArray copies every column, and then the key and name are overwritten, so
            ' "Metals" becomes "Metals Copy".
            NewDataRow.ItemArray = DataRow.ItemArray
            NewDataRow("GroupId") = NewGroupId
            NewDataRow("GroupName") = DataRow("GroupName") + " Copy"
            AnalysisGroupsDataTab.Rows.Add(NewDataRow)

            ' GetChildRows returns an array before the loop starts, so rows added inside the loop
            ' are not revisited. Each copy gets the new GroupId and its own AnalysisId, and
            ' nothing reaches the database until Save.
            For Each DataRowP As DataRow In DataRow.GetChildRows("AnalysisGroupParameters")
                NewDataRowP = AnalysisGroupParametersDataTab.NewRow()
                NewDataRowP.ItemArray = DataRowP.ItemArray
                NewDataRowP("GroupId") = NewGroupId
                NewDataRowP("AnalysisId") = Guid.NewGuid
                AnalysisGroupParametersDataTab.Rows.Add(NewDataRowP)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
