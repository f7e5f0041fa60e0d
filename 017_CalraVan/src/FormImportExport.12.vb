' Handles the import/export form's database dropdowns, its menu commands and an interactive
' sign-in. Picking an entry in either database dropdown copies that database's type and name onto
' the shared Import object. It then builds a connection string and passes it to FormParameters. It
' saves Import and rebinds the property grid. Menu clicks hand off to the form's own routines for
' tree editing, display mode, column mapping, selection and execution. The sign-in routine stores
' the returned access token on Import.
Imports ImportUtilities2.Import.FileType
Imports Telerik.WinControls.UI
Imports System.Data.OleDb

Partial Public Class FormImportExport
    Inherits Telerik.WinControls.UI.RadForm


    Private Sub DBName1_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBName1.SelectedValueChanged
        Try
            ' IsLoading stops the form from writing to Import while its controls are being filled
            ' from code.
            If IsLoading Then Exit Sub
            If IsNothing(DBName1.SelectedItem) Then Exit Sub
            Dim DB As MetaDataUtilities2.DB = DBName1.SelectedItem.DataBoundItem
            If IsNothing(DB) Then Exit Sub
            ' The type dropdown is set from the database's DBType by text, and its SelectedValue
            ' is what gets stored on Import.
            DBType1.Text = DB.DBType.ToString
            Import.DBType1 = DBType1.SelectedValue
            Import.DBName1 = DBName1.Text
            ' An ini-file source needs no connection string, so only the type and name are
            ' recorded and Save is not reached.
            If ((Import.DBType1 = FileType.xIniFile) Or IsNothing(DBName1.SelectedItem)) Then Return

            ' A name containing .mdb is used directly as the connection, while other databases
            ' build theirs through Connect().
            If InStr(Import.DBName1, ".mdb", CompareMethod.Text) > 0 Then
                Import.Connect1 = Import.DBName1
            Else
                Import.Connect1 = CType(DBName1.SelectedItem.DataBoundItem, MetaDataUtilities2.DB).Connect()
            End If

            ' For example, a.mdb becomes "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=a.mdb", and
            ' a string that already holds Provider= is left unchanged. CompareMethod.Text makes
            ' both checks case-insensitive, so .MDB also matches.
            If (InStr(Import.Connect1, ".mdb", CompareMethod.Text) > 0) And (InStr(Import.Connect1, "Provider=", CompareMethod.Text) = 0) Then
                Import.Connect1 = "Provider=" & "Microsoft.Jet.OLEDB.4.0" & ";Data Source=" & Import.Connect1
            End If

            Me.FormParameters.Connect1 = Import.Connect1

            ' FormParameters is refreshed after getting the new connection so its display matches
            ' Import.
            Me.FormParameters.Refresh()

            Import.Save()
            ' The grid is rebound through ImportPropertyStore only when the selected tree node
            ' holds an Import.
            If TypeOf (ImportTreeView.SelectedNode.Tag) Is ImportUtilities2.Import Then
                PropertyGrid.SelectedObject = ImportPropertyStore(ImportTreeView.SelectedNode.Tag)
            End If
        Catch ex As System.Exception
            ' On any failure the full exception text is shown, and Import keeps whatever fields
            ' were set before the error.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the first dropdown, but writing DBType2, DBName2 and Connect2.
    ''' </summary>
    Private Sub DBName2_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBName2.SelectedValueChanged
        Try
            If IsLoading Then Exit Sub
            If IsNothing(DBName2.SelectedItem) Then Exit Sub
            Dim DB As MetaDataUtilities2.DB = DBName2.SelectedItem.DataBoundItem
            If IsNothing(DB) Then Exit Sub
            DBType2.Text = DB.DBType.ToString
            Import.DBType2 = DBType2.SelectedValue
            Import.DBName2 = DBName2.Text
            If ((Import.DBType2 = FileType.xIniFile) Or IsNothing(DBName2.SelectedItem)) Then Return

            If InStr(Import.DBName2, ".mdb", CompareMethod.Text) > 0 Then
                Import.Connect2 = Import.DBName2
            Else
                Import.Connect2 = CType(DBName2.SelectedItem.DataBoundItem, MetaDataUtilities2.DB).Connect()
            End If

            If (InStr(Import.Connect2, ".mdb", CompareMethod.Text) > 0) And (InStr(Import.Connect2, "Provider=", CompareMethod.Text) = 0) Then
                Import.Connect2 = "Provider=" & "Microsoft.Jet.OLEDB.4.0" & ";Data Source=" & Import.Connect2
            End If

            Me.FormParameters.Connect2 = Import.Connect2

            Me.FormParameters.Refresh()
            Import.Save()
            If TypeOf (ImportTreeView.SelectedNode.Tag) Is ImportUtilities2.Import Then
                PropertyGrid.SelectedObject = ImportPropertyStore(ImportTreeView.SelectedNode.Tag)
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' These tree context menu items route to the same add, copy, delete and refresh routines.
    ''' </summary>
    Private Sub DesignTreeAddItemMenuItem_Click() Handles ImportTreeAddItemMenuItem.Click
        AddItem()
    End Sub

    Private Sub DesignTreeCopyItemMenuItem_Click() Handles ImportTreeCopyItemMenuItem.Click
        CopyItem()
    End Sub

    Private Sub DesignTreeDeleteItemMenuItem_Click() Handles ImportTreeDeleteItemMenuItem.Click
        DeleteItem()
    End Sub
    Private Sub DesignTreeRefreshMenuItem_Click() Handles ImportTreeRefreshMenuItem.Click
        RefreshDefinition()
    End Sub
    Private Sub RadGridDataMapper_CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs) Handles RadGridDataMapper.CurrentRowChanged

    End Sub

    ''' <summary>
    ''' These switch between the standard and detailed layouts.
    ''' </summary>
    Private Sub ImportStandardViewMenuItem_Click() Handles ImportStandardViewMenuItem.Click
        SetStandardDisplay()
    End Sub

    Private Sub ImportDesignViewMenuItem_Click() Handles ImportDesignViewMenuItem.Click
        SetDetailedDisplay()
    End Sub
    Private Sub ImportLoadColumnsMenuItem_Click() Handles ImportLoadColumnsMenuItem.Click
        DataMapperLoadColumns()
    End Sub
    Private Sub ImportDeleteColumnMenuItem_Click() Handles ImportDeleteColumnMenuItem.Click
        DataMapperDeleteColumn()
    End Sub
    ''' <summary>
    ''' The Update Columns command saves through Save.
    ''' </summary>
    Private Sub ImportUpdateColumnsMenuItem_Click() Handles ImportUpdateColumnsMenuItem.Click
        Save()
    End Sub

    Private Sub ImportRefreshAllMenuItem_Click() Handles ImportRefreshAllMenuItem.Click
        RefreshAll()
    End Sub
    Private Sub ImportRefreshDefinitionMenuItem_Click() Handles ImportRefreshDefinitionMenuItem.Click
        RefreshDefinition()
    End Sub
    ''' <summary>
    ''' These four commands change row selection, either for all rows or for the marked ones.
    ''' </summary>
    Private Sub ImportSelectAllMenuItem_Click() Handles ImportSelectAllMenuItem.Click
        SelectAll()
    End Sub
    Private Sub ImportDeSelectAllMenuItem_Click() Handles ImportDeselectAllMenuItem.Click
        DeSelectAll()
    End Sub
    Private Sub ImportSelectMarkedMenuItem_Click() Handles ImportSelectMarkedMenuItem.Click
        SelectMarked()
    End Sub
    Private Sub ImportDeSelectMarkedMenuItem_Click() Handles ImportDeselectMarkedMenuItem.Click
        DeSelectMarked()
    End Sub

    Private Sub ImportExecuteMenuItem_Click() Handles ImportExecuteMenuItem.Click
        Execute()
    End Sub
    ''' <summary>
    ''' As an Async Sub it returns at the first Await, so callers cannot wait for the login or see
    ''' its exceptions; LoginAsync failures are caught here.
    ''' </summary>
    Private Async Sub LoginStanlabProd()

        Dim result As IdentityModel.OidcClient.LoginResult
        Try
            result = Await OidcClient.LoginAsync()
        Catch ex As Exception
            MessageBox.Show("Unexpected Error: " & ex.Message)

            Return

        End Try
        ' On an error result both the error and its description are shown, and the existing token
        ' is left unchanged.
        If result.IsError Then
            Dim Err As String = result.Error.ToString
            Dim ErrDesc As String = result.ErrorDescription
            MessageBox.Show(Err & vbCrLf & vbCrLf & ErrDesc)
        Else
            ' Only a successful login replaces MpAccessToken.
            Import.MpAccessToken = result.AccessToken
        End If

    End Sub

End Class
