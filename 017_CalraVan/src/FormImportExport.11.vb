' Builds the import/export form's helper actions. These export a DataSet to Excel, set the Active
' flag on rows of the data mapper or status grid, switch the dock layout between a standard and a
' detailed view, open the SQL manager, and pick the source and target databases. With Option
' Compare Text, string comparisons are case-insensitive, so `RadDock.ActiveWindow.Name =
' "DataMapperWindow"` also matches "datamapperwindow". Most public methods branch on which dock
' window is active. Grid flag changes are persisted through DataMapperSave or StatusSave, and
' database picks are written to Import and FormParameters before Import.Save.
Option Compare Text
Imports ImportUtilities2.Import.FileType
Imports System.Math
Imports ImportUtilities2.ImportDefinition
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports ImportUtilities2

Partial Public Class FormImportExport
    Inherits Telerik.WinControls.UI.RadForm

#Region " Utilities "

#Region " Export to Excel "
    ''' <summary>
    ''' Writes each table of DSet to its own worksheet in a new workbook. Row 1 holds the column
    ''' names, and the data starts at row 2, so table row j and column i land in cell (j + 2, i +
    ''' 1). Any exception outside the per-cell handler is shown in a message box instead of being
    ''' raised to the caller.
    ''' </summary>
    Public Sub ExportDataSetExcel(ByRef DSet As DataSet)
        Try
            Dim DTable As DataTable
            Dim XLS, XLSSheets, XLSSheet
            Dim i, j As Integer

            Application.DoEvents()

            Try
                ' GetObject reuses an Excel instance that is already running. If none is running
                ' it throws, and the Catch starts a new instance with CreateObject.
                XLS = GetObject(, "Excel.Application")
            Catch
                XLS = CreateObject("Excel.Application")
            End Try
            XLS.Visible = True
            XLS.UserControl = True

            ' The thread culture is switched to en-US for the cell writes and put back from OldCI
            ' after every table has been written.
            Dim OldCI As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")

            XLSSheets = XLS.Workbooks.add

            For Each DTable In DSet.Tables
                ' A sheet added with Sheets.Add becomes the active sheet, so ActiveSheet on the
                ' next line is the sheet just created for this table.
                XLSSheets.Sheets.Add()
                XLSSheet = XLSSheets.ActiveSheet
                Dim Name As String = DTable.TableName
                Utilities.Strings.change(Name, vbCrLf, " ")
                ' Names longer than 25 characters are cut to 25 and get " ..." appended. A
                ' 30-character table name therefore becomes a 29-character sheet name.
                If Name.Length > 25 Then
                    Name = Mid(Name, 1, 25) + " ..."
                End If
                XLSSheet.name = Name


                'Indsætter kolonneoverskrifterne
                For i = 1 To DTable.Columns.Count
                    XLSSheet.Cells(1, i).Value = DTable.Columns(i - 1).ColumnName
                Next

                'Indsætter rækkerne i regnearket
                For j = 0 To DTable.Rows.Count - 1
                    For i = 0 To DTable.Columns.Count - 1
                        ' Only column indexes 0 to 255 are written for data rows, so at most 256
                        ' data columns are filled. The header loop above still writes every column
                        ' name.
                        If i > 255 Then
                            Exit For
                        End If
                        ' Any exception while reading or writing a single cell is swallowed, which
                        ' leaves that cell as it was and moves on to the next column.
                        Try
                            If DTable.Columns(i).DataType Is System.Type.GetType("System.DateTime") Then
                                ' In DateTime columns, values earlier than 1 January 1900 are
                                ' written as 1 January 1900. Continue For then skips the general
                                ' write below so the cell is not overwritten.
                                If DTable.Rows(j)(i) < #1/1/1900# Then
                                    XLSSheet.Cells(j + 2, i + 1).value = #1/1/1900#
                                Else
                                    XLSSheet.Cells(j + 2, i + 1).value = DTable.Rows(j)(i)
                                End If

                                Continue For

                            End If
                            XLSSheet.Cells(j + 2, i + 1).value = DTable.Rows(j)(i)
                        Catch ex As Exception
                            'nothing to do here
                        End Try
                    Next
                Next
            Next

            Threading.Thread.CurrentThread.CurrentCulture = OldCI
        Catch e As Exception
            MessageBox.Show(e.ToString)
        Finally
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Sets Active to True on every row of whichever grid belongs to the active dock window.
    ''' InvalidateRow repaints each row, and the matching save routine persists the change. If
    ''' neither window is active, only a warning is shown.
    ''' </summary>
    Public Sub SelectAll()
        Try
            If RadDock.ActiveWindow.Name = "DataMapperWindow" Then
                Dim row As Telerik.WinControls.UI.GridViewRowInfo = Nothing
                For Each row In RadGridDataMapper.Rows
                    row.Cells("Active").Value = True
                    row.InvalidateRow()
                Next row
                DataMapperSave()
            ElseIf RadDock.ActiveWindow.Name = "StatusWindow" Then
                Dim row As Telerik.WinControls.UI.GridViewRowInfo = Nothing
                For Each row In RadGridStatus.Rows
                    row.Cells("Active").Value = True
                    row.InvalidateRow()
                Next row
                StatusSave()
            Else
                MsgBox("Select Status Window or Data Mapper Window", MsgBoxStyle.Exclamation)
            End If
          
        Catch ee As Exception
            MsgBox(ee.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of SelectAll that sets Active to False on every row of the grid for the active
    ''' window, then saves.
    ''' </summary>
    Public Sub DeSelectAll()
        Try
            If RadDock.ActiveWindow.Name = "DataMapperWindow" Then
                Dim row As Telerik.WinControls.UI.GridViewRowInfo = Nothing
                For Each row In RadGridDataMapper.Rows
                    row.Cells("Active").Value = False
                    row.InvalidateRow()
                Next row
                DataMapperSave()
            ElseIf RadDock.ActiveWindow.Name = "StatusWindow" Then
                Dim row As Telerik.WinControls.UI.GridViewRowInfo = Nothing
                For Each row In RadGridStatus.Rows
                    row.Cells("Active").Value = False
                    row.InvalidateRow()
                Next row
                StatusSave()
            Else
                MsgBox("Select Status Window or Data Mapper Window", MsgBoxStyle.Exclamation)
            End If
           
        Catch ee As Exception
            MsgBox(ee.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the grid selection into the Active column. Selected rows become True and all others
    ''' become False, so earlier Active flags on unselected rows are cleared.
    ''' </summary>
    Public Sub SelectMarked()
        Try
            If (RadDock.ActiveWindow.Name = "DataMapperWindow") Then
                For Each row As GridViewRowInfo In RadGridDataMapper.Rows
                    If row.IsSelected Then
                        row.Cells("Active").Value = True
                    Else
                        row.Cells("Active").Value = False
                    End If
                Next
                DataMapperSave()
            ElseIf RadDock.ActiveWindow.Name = "StatusWindow" Then
                For Each row As GridViewRowInfo In RadGridStatus.Rows
                    If row.IsSelected Then
                        row.Cells("Active").Value = True
                    Else
                        row.Cells("Active").Value = False
                    End If
                Next
                StatusSave()
            Else
                MsgBox("Select Status Window or Data Mapper Window", MsgBoxStyle.Exclamation)
            End If
           
        Catch ee As Exception
            MsgBox(ee.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Inverse of SelectMarked. With three rows where only the second is selected, Active ends up
    ''' True, False, True. The result is saved like the other selection methods.
    ''' </summary>
    Public Sub DeSelectMarked()
        Try
            If RadDock.ActiveWindow.Name = "DataMapperWindow" Then
                For Each row As GridViewRowInfo In RadGridDataMapper.Rows
                    If row.IsSelected Then
                        row.Cells("Active").Value = False
                    Else
                        row.Cells("Active").Value = True
                    End If
                Next
                DataMapperSave()
            ElseIf RadDock.ActiveWindow.Name = "StatusWindow" Then
                For Each row As GridViewRowInfo In RadGridStatus.Rows
                    If row.IsSelected Then
                        row.Cells("Active").Value = False
                    Else
                        row.Cells("Active").Value = True
                    End If
                Next
                StatusSave()
            Else
                MsgBox("Select Status Window or Data Mapper Window", MsgBoxStyle.Exclamation)
            End If
          
        Catch ee As Exception
            MsgBox(ee.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Passes dock-window resizes on to the parameter form. The call is skipped while
    ''' FormParameters is Nothing.
    ''' </summary>
    Private Sub ParameterWindow_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParameterWindow.Resize
        If Not IsNothing(FormParameters) Then FormParameters.Resize()
    End Sub

    ''' <summary>
    ''' Compact layout: the Status and Log windows stay docked, the other windows are hidden or
    ''' auto-hidden, and the Parameter window is shown and activated.
    ''' </summary>
    Public Sub SetStandardDisplay()
        Try
            ToolTabStrip2.CaptionVisible = False ' Hides overlap information in inbuild window selector


            ' Every window gets the same AllowedDockState value here and in SetDetailedDisplay, so
            ' both layouts allow the same dock states.
            ImportTreeWindow.AllowedDockState = 15
            StatusWindow.AllowedDockState = 15
            DataMapperWindow.AllowedDockState = 15
            ParameterWindow.AllowedDockState = 15
            LogWindow.AllowedDockState = 15
            DetailWindow.AllowedDockState = 15
            EditorWindow.AllowedDockState = 15

            ImportTreeWindow.Hide()
            ImportTreeWindow.DockState = DockState.AutoHide
            StatusWindow.DockState = DockState.Docked
            InWindow.Hide()
            InWindow.DockState = DockState.AutoHide
            OutWindow.Hide()
            OutWindow.DockState = DockState.AutoHide
            DataMapperWindow.Hide()
            DataMapperWindow.DockState = DockState.AutoHide
            LogWindow.DockState = DockState.Docked
            DetailWindow.Hide()
            DetailWindow.DockState = DockState.AutoHide
            DetailWindow.Hide()
            EditorWindow.DockState = DockState.AutoHide

            ParameterWindow.Show()
            ParameterWindow.Select()

            ' FormParameters.Resize runs after the Parameter window is shown so the parameter
            ' controls fit the window's current size.
            FormParameters.Resize()
            RadDock.ActivateWindow(ParameterWindow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Full layout: every tool window is docked and the Status window is activated. The two
    ''' database name boxes are sized to the Parameter window width minus the parameter form's value
    ''' margins.
    ''' </summary>
    Public Sub SetDetailedDisplay()
        Try
            ToolTabStrip2.CaptionVisible = True


            ImportTreeWindow.AllowedDockState = 15
            StatusWindow.AllowedDockState = 15
            DataMapperWindow.AllowedDockState = 15
            ParameterWindow.AllowedDockState = 15
            LogWindow.AllowedDockState = 15
            DetailWindow.AllowedDockState = 15
            EditorWindow.AllowedDockState = 15

            ImportTreeWindow.DockState = DockState.Docked
            InWindow.DockState = DockState.Docked
            OutWindow.DockState = DockState.Docked
            DataMapperWindow.DockState = DockState.Docked
            ParameterWindow.DockState = DockState.Docked
            LogWindow.DockState = DockState.Docked
            DetailWindow.DockState = DockState.Docked
            EditorWindow.DockState = DockState.Docked

            StatusWindow.Show()
            StatusWindow.Select()

            ' Example: with a window width of 400, ValueLeft of 120 and ValueRight of 20, each
            ' DBName box becomes 260 wide.
            DBName1.Width = ParameterWindow.Width - FormParameters.ValueLeft - FormParameters.ValueRight
            DBName2.Width = ParameterWindow.Width - FormParameters.ValueLeft - FormParameters.ValueRight

            FormParameters.Resize()


            RadDock.ActivateWindow(StatusWindow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub bExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bExecute.Click
        Execute()

    End Sub

    ''' <summary>
    ''' When the form is hosted, its Parent is cast to HostWindow and the host is closed. A form
    ''' without a parent closes itself.
    ''' </summary>
    Private Sub bExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bExit.Click
        If IsNothing(Me.Parent) Then
            MyBase.Close()
        Else
            DirectCast(Me.Parent, HostWindow).Close()
        End If

    End Sub

    ''' <summary>
    ''' Opens the SQL manager as a floating document in the main dock. When the Data Mapper window
    ''' is active, it opens with this form as its context, but only if the grid has a current row.
    ''' Otherwise it opens for the selected tree node, and only when that node's Tag is an
    ''' ImportDefinition. A null node or another failure is caught and shown in a message box.
    ''' </summary>
    Public Sub EditSQL()
        Try

            Dim w As DockWindow = RadDock.ActiveWindow
            Dim nod As RadTreeNode = ImportTreeView.SelectedNode


            If w.Name = "DataMapperWindow" Then
                Dim dr As GridViewRowInfo = RadGridDataMapper.CurrentRow
                If dr Is Nothing Then Exit Sub

                cFormSQLManager = New FormSQLManager(Sys, Me.Import.Connect2, Import.MetaDB2, Me, FormParameters.Parameters, FormSQLManager.SQLManagerDisplayType.Advanced)
                Dim w1 As HostWindow = cFormMain.DockMain.DockControl(cFormSQLManager, DockPosition.Fill, DockType.Document)
                ' The floating size comes from FormResize applied to an 800 x 600 base size.
                w1.DefaultFloatingSize = FormResize(Me, New Size(800, 600))
                w1.DockState = DockState.Floating
                ' This form is selected first and the new window second, so the SQL manager ends
                ' up focused in front.
                Me.Select()
                w1.Select()

                Exit Sub
            Else
                If TypeOf nod.Tag Is ImportUtilities2.ImportDefinition Then

                    cFormSQLManager = New FormSQLManager(Sys, Me.Import.Connect2, Me.Import.MetaDB2, nod.Tag, FormParameters.Parameters, FormSQLManager.SQLManagerDisplayType.Advanced)
                    Dim w1 As HostWindow = cFormMain.DockMain.DockControl(cFormSQLManager, DockPosition.Fill, DockType.Document)
                    w1.DefaultFloatingSize = FormResize(Me, New Size(800, 600))
                    w1.DockState = DockState.Floating
                    Me.Select()
                    w1.Select()
                End If
            End If

        Catch ee As Exception
            MsgBox(ee.ToString)
        End Try
    End Sub
#End Region

#Region "EditControl"
    ''' <summary>
    ''' Clears the expression in the DataExpr3 cell of the current data mapper row by setting it to
    ''' DBNull. Nothing happens when there is no current row.
    ''' </summary>
    Public Sub ClearExpr()
        Try
            Dim dr As GridViewRowInfo = RadGridDataMapper.CurrentRow
            If dr Is Nothing Then Exit Sub
            dr.Cells("DataExpr3").Value = DBNull.Value
        Catch ee As Exception
            MsgBox(ee.ToString)
        End Try
    End Sub

    Private Sub RadGridDataMapper_EditorRequired(sender As Object, e As EditorRequiredEventArgs) Handles RadGridDataMapper.EditorRequired
        ' Forces a plain text box editor for the DataExpr3 column whatever editor the grid would
        ' pick for that column. Other columns keep the default editor.
        If RadGridDataMapper.CurrentColumn.FieldName = "DataExpr3" Then
            e.EditorType = GetType(GridTextBoxEditor)
        End If
    End Sub
#End Region

#Region "Homemade Editors"

    Private Sub RadGridDataMapper_ValueChanged(sender As Object, e As EventArgs) Handles RadGridDataMapper.ValueChanged

    End Sub
#End Region


#Region " Db initiering, Menuerne i Regnearket, Import, Save og Rollback "

    ''' <summary>
    ''' Lets the user pick the source database, then stores its type and name on Import. Unless the
    ''' type is Shape or no list item is selected, it also builds Connect1 and passes it to
    ''' FormParameters. When FindDB returns an empty string, nothing is changed or saved.
    ''' </summary>
    Private Sub bFindDB1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bFindDB1.Click
        Dim s As String
        s = MetaDataUtilities2.DBModule.FindDB(CType(DBType1.SelectedValue, MetaDataUtilities2.DB.DatabaseType), "", False, True)
        If s = "" Then Exit Sub
        DBName1.Text = s

        Import.DBType1 = CType(DBType1.SelectedValue, ImportUtilities2.Import.FileType)

        Import.DBName1 = DBName1.Text
        If Not (Import.DBType1 = Import.FileType.Shape Or IsNothing(DBName1.SelectedItem)) Then

            ' A name containing ".mdb" in any letter case is used as the connection string
            ' directly. Any other name takes its connection string from the DB object bound to the
            ' selected item.
            If InStr(Import.DBName1, ".mdb", CompareMethod.Text) > 0 Then
                Import.Connect1 = Import.DBName1
            Else
                Import.Connect1 = CType(DBName1.SelectedItem.DataBoundItem, MetaDataUtilities2.DB).Connect()
            End If
            ' An .mdb connection string that has no "Provider=" gets the Jet OLE DB prefix. For
            ' example, "x.mdb" becomes "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=x.mdb".
            If (InStr(Import.Connect1, ".mdb", CompareMethod.Text) > 0) And (InStr(Import.Connect1, "Provider=", CompareMethod.Text) = 0) Then
                Import.Connect1 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Import.Connect1
            End If
            FormParameters.Connect1 = Import.Connect1
            FormParameters.Refresh()
        End If

        ' Import.Save runs after every non-empty pick, including Shape picks, for which no
        ' connection string is built.
        Import.Save()

        ' If the selected tree node holds an Import, the property grid is rebound through
        ' ImportPropertyStore so it shows the updated database settings.
        If TypeOf ImportTreeView.SelectedNode.Tag Is ImportUtilities2.Import Then PropertyGrid.SelectedObject = ImportPropertyStore(ImportTreeView.SelectedNode.Tag)
    End Sub

    ''' <summary>
    ''' Target-side counterpart of bFindDB1_Click. It fills DBType2, DBName2 and Connect2 with the
    ''' same .mdb and Provider handling, and it passes False rather than True as the last FindDB
    ''' argument.
    ''' </summary>
    Private Sub bFindDB2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bFindDB2.Click

        Dim s As String
        s = MetaDataUtilities2.DBModule.FindDB(CType(DBType2.SelectedValue, MetaDataUtilities2.DB.DatabaseType), "", False, False)
        If s = "" Then Exit Sub
        DBName2.Text = s

        Import.DBType2 = CType(DBType2.SelectedValue, ImportUtilities2.Import.FileType)

        Import.DBName2 = DBName2.Text
        If Not (Import.DBType2 = Import.FileType.Shape Or IsNothing(DBName2.SelectedItem)) Then

            If InStr(Import.DBName2, ".mdb", CompareMethod.Text) > 0 Then
                Import.Connect2 = Import.DBName2
            Else
                Import.Connect2 = CType(DBName2.SelectedItem.DataBoundItem, MetaDataUtilities2.DB).Connect()
            End If
            If (InStr(Import.Connect2, ".mdb", CompareMethod.Text) > 0) And (InStr(Import.Connect2, "Provider=", CompareMethod.Text) = 0) Then
                Import.Connect2 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Import.Connect2
            End If

            FormParameters.Connect2 = Import.Connect2
            FormParameters.Refresh()
        End If

        Import.Save()
        If TypeOf ImportTreeView.SelectedNode.Tag Is ImportUtilities2.Import Then PropertyGrid.SelectedObject = ImportPropertyStore(ImportTreeView.SelectedNode.Tag)
    End Sub


#End Region

#Region " Telerik griglith "

    ''' <summary>
    ''' A click on a command cell in the data mapper grid goes to EditSQL, which picks its context
    ''' from the active dock window.
    ''' </summary>
    Private Sub RadGridDataMapper_CommandCellClick(ByVal sender As Object, ByVal e As EventArgs) Handles RadGridDataMapper.CommandCellClick 'anvendes til sql
        EditSQL()
    End Sub
#End Region

End Class
