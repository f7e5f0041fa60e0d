Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports DBUtilities
Imports LogUtilities
Imports System.Windows.Forms
Imports Telerik.Windows.Documents
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.TextBased.Csv
Imports Telerik.Windows.Documents.Spreadsheet.PropertySystem
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.Windows.Documents.Spreadsheet.Expressions.Functions
Imports Telerik.Windows.Documents.Spreadsheet.Utilities


Public Class ImportDataSet
    Public ConnectImport As String
    ' Tables
    Public ImportGroupsTable As dbTable
    Public ImportGroupsTab As DataTable

    Public ImportGroupDescriptionsTable As dbTable
    Public ImportGroupDescriptionsTab As DataTable

    Public ImportsTable As dbTable
    Public ImportsTab As DataTable

    Public ImportDescriptionsTable As dbTable
    Public ImportDescriptionsTab As DataTable

    Public ImportDefinitionsTable As dbTable
    Public ImportDefinitionsTab As DataTable

    Public ImportColumnsTable As dbTable
    Public ImportColumnsTab As DataTable

    Public ImportValuesTable As dbTable
    Public ImportValuesTab As DataTable

    Public ErrMessage As String = ""
    Public PSet As DataSet
    Public ParentForm As Object

    Public Sub New()

    End Sub

    Sub New(ConnectImport As String, GroupId As Guid, Import As String, Optional ParentForm As Object = Nothing)
        Try
            Me.ConnectImport = ConnectImport
            Me.ParentForm = ParentForm
            Dim ImportId As Guid = Guid.NewGuid()
            ImportsTable = New dbTable(ConnectImport, "SELECT Imports.* " & _
             "FROM Imports " & _
             "WHERE Imports.ImportId = {" + ImportId.ToString + "}", "Imports", True, False, ErrMessage, Nothing)
            ImportsTab = ImportsTable.DataTable
            Dim R As DataRow = ImportsTab.NewRow
            R("GroupId") = GroupId
            R("ImportId") = ImportId
            R("Import") = Import
            ImportsTab.Rows.Add(R)
            ImportsTable.Save(ErrMessage)
            LoadByImportId(ImportId)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub New(ConnectImport As String, ImportId As Guid, Optional ParentForm As Object = Nothing)
        Try
            Me.ConnectImport = ConnectImport
            Me.ParentForm = ParentForm
            LoadByImportId(ImportId)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub LoadByImportId(ImportId As Guid)
        Try
            If Not (IsNothing(ParentForm)) Then
                ParentForm.msg.Text = "Loading Import Definition ..."
                Application.DoEvents()
            End If

            ImportGroupsTable = New dbTable(ConnectImport, "SELECT ImportGroups.* " & _
                "FROM ImportGroups " & _
                "INNER JOIN Imports ON ImportGroups.GroupId = Imports.GroupId " & _
                "WHERE Imports.ImportId = {" + ImportId.ToString + "}", "ImportGroups", True, False, ErrMessage, Nothing)
            ImportGroupsTab = ImportGroupsTable.DataTable

            ImportGroupDescriptionsTable = New dbTable(ConnectImport, _
                "SELECT ImportGroupDescriptions.* " & _
                "FROM (ImportGroups " & _
                "INNER JOIN Imports ON ImportGroups.GroupId = Imports.GroupId) " & _
                "INNER JOIN ImportGroupDescriptions ON ImportGroups.GroupId = ImportGroupDescriptions.GroupId " & _
                "WHERE Imports.ImportId = {" + ImportId.ToString + "}", "ImportGroupDescriptions", True, False, ErrMessage, Nothing)
            ImportGroupDescriptionsTab = ImportGroupDescriptionsTable.DataTable

            ImportsTable = New dbTable(ConnectImport, "SELECT Imports.* " & _
                   "FROM Imports " & _
                   "WHERE Imports.ImportId = {" + ImportId.ToString + "}", "Imports", True, False, ErrMessage, Nothing)
            ImportsTab = ImportsTable.DataTable

            ImportDescriptionsTable = New dbTable(ConnectImport, _
                "SELECT ImportDescriptions.* " & _
                "FROM ImportDescriptions " & _
                "WHERE ImportDescriptions.ImportId = {" + ImportId.ToString + "}", "ImportDescriptions", True, False, ErrMessage, Nothing)
            ImportDescriptionsTab = ImportDescriptionsTable.DataTable

            ImportDefinitionsTable = New dbTable(ConnectImport, "SELECT ImportDefinitions.* " & _
                   "FROM ImportDefinitions " & _
                   "WHERE ImportDefinitions.ImportId = {" + ImportId.ToString + "}", "ImportDefinitions", True, False, ErrMessage, Nothing)
            ImportDefinitionsTab = ImportDefinitionsTable.DataTable

            ImportColumnsTable = New dbTable(ConnectImport, "SELECT ImportColumns.* " & _
             "FROM ImportDefinitions " & _
             "INNER JOIN ImportColumns ON ImportDefinitions.TableId = ImportColumns.TableId " & _
             "WHERE ImportDefinitions.ImportId = {" + ImportId.ToString + "}", "ImportColumns", True, False, ErrMessage, Nothing)
            ImportColumnsTab = ImportColumnsTable.DataTable

            ImportValuesTable = New dbTable(ConnectImport, "SELECT ImportValues.* " & _
                "FROM (ImportDefinitions " & _
                "INNER JOIN ImportColumns ON ImportDefinitions.TableId = ImportColumns.TableId) " & _
                "INNER JOIN ImportValues ON ImportColumns.ColumnId = ImportValues.ColumnId " & _
                "WHERE ImportDefinitions.ImportId = {" + ImportId.ToString + "}", "ImportValues", True, False, ErrMessage, Nothing)
            ImportValuesTab = ImportValuesTable.DataTable

            BuildDataSet()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub BuildDataSet()
        Try
            PSet = New DataSet
            PSet.Tables.Add(ImportGroupsTab)
            PSet.Tables.Add(ImportGroupDescriptionsTab)
            PSet.Tables.Add(ImportsTab)
            PSet.Tables.Add(ImportDescriptionsTab)
            PSet.Tables.Add(ImportDefinitionsTab)
            PSet.Tables.Add(ImportColumnsTab)
            PSet.Tables.Add(ImportValuesTab)

            PSet.Relations.Add("ImportGroupDescriptions", PSet.Tables("ImportGroups").Columns("GroupId"), PSet.Tables("ImportGroupDescriptions").Columns("GroupId"), False)
            PSet.Relations.Add("ImportGroupImports", PSet.Tables("ImportGroups").Columns("GroupId"), PSet.Tables("Imports").Columns("GroupId"), False)
            PSet.Relations.Add("ImportDescriptions", PSet.Tables("Imports").Columns("ImportId"), PSet.Tables("ImportDescriptions").Columns("ImportId"), False)
            PSet.Relations.Add("ImportDefinitions", PSet.Tables("Imports").Columns("ImportId"), PSet.Tables("ImportDefinitions").Columns("ImportId"), False)
            PSet.Relations.Add("ImportDefinitionColumns", PSet.Tables("ImportDefinitions").Columns("TableId"), PSet.Tables("ImportColumns").Columns("TableId"), False)
            PSet.Relations.Add("ImportColumnValues", PSet.Tables("ImportColumns").Columns("ColumnId"), PSet.Tables("ImportValues").Columns("ColumnId"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function Copy() As Guid
        Dim Parents As New List(Of KeyValuePair(Of Guid, Guid))
        Try
            Dim NewImportId As Guid = Guid.NewGuid
            If ImportsTab.Rows.Count > 0 Then
                Dim R0 As DataRow
                Dim R1 As DataRow

                R0 = ImportsTab.Rows(0)
                R1 = ImportsTab.NewRow
                R1.ItemArray = R0.ItemArray
                R1("ImportId") = NewImportId
                R1("Import") = R0("Import") + " Copy"
                ImportsTab.Rows.Add(R1)

                Dim S() As DataRow
                Dim S0 As DataRow
                Dim S1 As DataRow

                S = R0.GetChildRows("ImportDescriptions")
                For Each S0 In S
                    S1 = ImportDescriptionsTab.NewRow
                    S1.ItemArray = S0.ItemArray
                    S1("ImportId") = NewImportId
                    S1("Import") = S0("Import") + " Copy"
                    ImportDescriptionsTab.Rows.Add(S1)
                Next

                Dim T() As DataRow
                Dim T0 As DataRow
                Dim T1 As DataRow

                T = R0.GetChildRows("ImportDefinitions")
                For Each T0 In T
                    Dim NewTableId As Guid = Guid.NewGuid
                    T1 = ImportDefinitionsTab.NewRow
                    T1.ItemArray = T0.ItemArray
                    T1("ImportId") = NewImportId
                    T1("TableId") = NewTableId
                    ImportDefinitionsTab.Rows.Add(T1)

                    Dim U() As DataRow
                    Dim U0 As DataRow
                    Dim U1 As DataRow

                    U = T0.GetChildRows("ImportDefinitionColumns")
                    For Each U0 In U
                        Dim NewColumnId As Guid = Guid.NewGuid
                        U1 = ImportColumnsTab.NewRow
                        U1.ItemArray = U0.ItemArray
                        U1("TableId") = NewTableId
                        U1("ColumnId") = NewColumnId
                        ImportColumnsTab.Rows.Add(U1)


                        Dim V() As DataRow
                        Dim V0 As DataRow
                        Dim V1 As DataRow

                        V = U0.GetChildRows("ImportColumnValues")
                        For Each V0 In V
                            Dim NewValueId As Guid = Guid.NewGuid
                            V1 = ImportValuesTab.NewRow
                            V1.ItemArray = V0.ItemArray
                            V1("ColumnId") = NewColumnId
                            V1("ValueId") = NewValueId
                            ImportValuesTab.Rows.Add(V1)
                        Next

                    Next
                Next
                Save()
                Copy = NewImportId
            Else
                Copy = Guid.Empty
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Copy = Guid.Empty
        End Try
    End Function

    Public Sub Delete()
        Try
            If ImportsTab.Rows.Count > 0 Then
                Dim R As DataRow

                R = ImportsTab.Rows(0)
                R.Delete()
                Save()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save()
        Try
            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving ImportGroups ...")
            ErrMessage = ""
            If Not (IsNothing(ImportGroupsTable)) Then ImportGroupsTable.Save(ErrMessage)

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving GroupDescriptions ...")
            ErrMessage = ""
            If Not (IsNothing(ImportGroupDescriptionsTable)) Then ImportGroupDescriptionsTable.Save(ErrMessage)

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving Imports ...")
            ErrMessage = ""
            If Not (IsNothing(ImportsTable)) Then ImportsTable.Save(ErrMessage)

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving ImportDescriptions ...")
            ErrMessage = ""
            If Not (IsNothing(ImportDescriptionsTable)) Then ImportDescriptionsTable.Save(ErrMessage)

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving ImportDefinitions ...")
            ErrMessage = ""
            If Not (IsNothing(ImportDefinitionsTable)) Then ImportDefinitionsTable.Save(ErrMessage)

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving ImportColumns ...")
            ErrMessage = ""
            If Not (IsNothing(ImportColumnsTable)) Then ImportColumnsTable.Save(ErrMessage)

            If Not (IsNothing(ParentForm)) Then ParentForm.Message("Saving ImportValues ...")
            ErrMessage = ""
            If Not (IsNothing(ImportValuesTable)) Then ImportValuesTable.Save(ErrMessage)
            If Not (IsNothing(ParentForm)) Then ParentForm.Message("")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
