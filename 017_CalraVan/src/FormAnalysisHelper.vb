' Lets the user pick an active database of the "CalraVan" format and copies its analysis groups
' into the system database's parameter lists. Selecting a database sets the connection string that
' the load button then uses, so a database must be chosen before loading. Loading reads groups and
' their parameters into one DataSet linked on GroupId. For each group of type 1, it writes a
' comma-separated list of parameter ids into a matching ParameterLists row, inserting the row if
' it is missing. Option Compare Text makes the string comparisons here ignore case.
Option Compare Text

Imports SystemUtilities2
Imports DBUtilities
Imports MetaDataUtilities2
Imports LogUtilities
Imports Utilities.Strings

Public Class FormAnalysisHelper
    Private Sys As sysDefinition
    Private DB As DB
    Private ConnectData As String
    ''' <summary>
    ''' While True, the selection handler ignores the SelectedIndexChanged events raised as the list
    ''' is bound in the constructor.
    ''' </summary>
    Private Loading As Boolean
    Public DSet As DataSet
    Public AnalysisGroupsDataTable As dbTable
    Public AnalysisGroupsDataTab As DataTable
    Public AnalysisGroupParametersDataTable As dbTable
    Public AnalysisGroupParametersDataTab As DataTable

    Public ParameterListDataTable As dbTable
    Public ParameterListDataTab As DataTable

    Public Sub New(Sys As sysDefinition)
        Dim Message As String = ""
        Dim ParameterList As String = ""

        Try
            InitializeComponent()
            Loading = True
            Me.Sys = Sys

            Dim DBFormatItem = GlobalSettings.DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")
            ' Exiting here leaves Loading True, so later selections are ignored and ConnectData
            ' stays empty.
            If IsNothing(DBFormatItem) Then Exit Sub
            DBList.DataSource = DBFormatItem.DBList.Where(Function(DB) DB.DBActive = True).OrderBy(Function(DB) DB.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"
            Loading = False
        Catch ex As Exception

        End Try

    End Sub
    Private Sub DBList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DBList.SelectedIndexChanged
        Dim Message As String = ""
        Try
            If Loading = True Then Exit Sub
            DB = DBList.SelectedItem.DataBoundItem
            ' This connection string is what bLoad_Click uses to read both tables.
            ConnectData = DB.Connect()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            ' When the form is docked, closing its host window closes the form with it.
            CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If

    End Sub

    Private Sub bLoad_Click(sender As Object, e As EventArgs) Handles bLoad.Click
        Dim GroupParameterList As String
        Dim Records As Integer
        Dim Row As DataRow
        Dim Message As String = ""

        Try
            Me.DSet = New DataSet

            Dim SQL = "SELECT AnalysisGroups.* " &
                      "FROM AnalysisGroups " &
                      "ORDER BY AnalysisGroups.GroupName"
            AnalysisGroupsDataTable = New DBUtilities.dbTable(ConnectData, SQL, "AnalysisGroups", True, False, Message, Nothing)
            AnalysisGroupsDataTab = AnalysisGroupsDataTable.DataTable


            SQL = "SELECT AnalysisGroupParameters.* " &
                  "FROM AnalysisGroupParameters " &
                  "ORDER BY AnalysisGroupParameters.ParameterId"
            AnalysisGroupParametersDataTable = New DBUtilities.dbTable(ConnectData, SQL, "AnalysisGroupParameters", True, False, Message, Nothing)
            AnalysisGroupParametersDataTab = AnalysisGroupParametersDataTable.DataTable

            Me.DSet.Tables.Add(AnalysisGroupsDataTab)
            Me.DSet.Tables.Add(AnalysisGroupParametersDataTab)

            ' Passing False creates no constraints, so parameter rows whose GroupId has no
            ' matching group are still accepted.
            Me.DSet.Relations.Add("AnalysisGroupParameters", AnalysisGroupsDataTab.Columns("GroupId"), AnalysisGroupParametersDataTab.Columns("GroupId"), False)


            ' Counts only type-1 groups, so their lists get Sequence values 1, 2, 3… in GroupName
            ' order.
            Records = 0
            For Each PRow As DataRow In AnalysisGroupsDataTab.Rows
                If nz(PRow("Type"), 0) = 1 Then
                    GroupParameterList = ""
                    Records += 1

                    For Each SRow As DataRow In PRow.GetChildRows("AnalysisGroupParameters")
                        ' Ids of 20000 and above are left out; for example, children 5, 12 and
                        ' 20001 give "5, 12".
                        If SRow("ParameterId") < 20000 Then
                            If GroupParameterList = "" Then GroupParameterList = SRow("ParameterId").ToString Else GroupParameterList &= ", " & SRow("ParameterId").ToString
                        End If
                    Next

                    ' Looks up the system list whose ListId equals the group's GroupId; if none is
                    ' found, a new row is added and then filled like an existing one.
                    ParameterListDataTable = New DBUtilities.dbTable(Sys.ConnectSystem, "SELECT * FROM ParameterLists WHERE ListId = {" & PRow("GroupId").ToString & "}", "ParameterLists", False, False, Message, Nothing)
                    ParameterListDataTab = ParameterListDataTable.DataTable
                    If ParameterListDataTab.Rows.Count = 0 Then
                        Row = ParameterListDataTab.NewRow
                        Row("ListId") = PRow("GroupId")
                        ParameterListDataTab.Rows.Add(Row)
                    Else
                        Row = ParameterListDataTab.Rows(0)
                    End If

                    Row("Sequence") = Records
                    Row("ListName") = PRow("GroupName")
                    Row("Description") = PRow("Description")
                    Row("List") = GroupParameterList
                    ' Any save error goes into Message, which is not checked, so the loop goes on
                    ' with the next group.
                    ParameterListDataTable.Save(Message)
                End If

            Next

        Catch ex As Exception
            ' An exception stops the remaining groups, but lists already saved stay written.
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
