' Ribbon and dock handlers for the main window. Most commands forward to whichever child form is
' current (cFormData, cFormSQLManager, cFormImportExport, cFormPage), after checking that the form
' exists and is not disposed. The database link commands resolve a DB from the DBList tree, whose
' node Tag holds a DBFormat, a DB, or a Guid page id under a DB node; they then open FormDBLink or
' FormSQLManager, or delete the link and rebuild the tree. The search box keeps a history in
' FindList, and its Tag string "Active"/"InActive" stops filter events while the list is rebound.
' Option Compare Text makes every = and <> string comparison here case-insensitive.
Option Compare Text

Imports MetaDataUtilities2
Imports MetaDataUtilities2.Strings
Imports MetaDataUtilities2.metaDB
Imports MetaDataUtilities2.DB
Imports MetaDataUtilities2.DBSetting
Imports MetaDataUtilities2.schema
Imports MetaDataUtilities2.DBFormat
Imports MetaDataUtilities2.metaTable
Imports MetaDataUtilities2.metaColumn

Imports MetaDataUtilities2.AttachmentTypes
Imports MetaDataUtilities2.XMLnode

Imports MetaDataUtilities2.DBFind

Imports QuickImportUtilities.SpreadSheetReader
Imports QuickImportUtilities.ODBCReader

Imports Telerik.WinControls.UI.Localization
Imports Telerik.Data

Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

    ''' <summary>
    ''' Runs for every window docked into DockMain. It gives the window a floating size from
    ''' FormUtilities.FormResize with a 1000 x 600 base, activates it, and flattens its tab strip
    ''' padding.
    ''' </summary>
    Private Sub DockMain_DockWindowAdded(sender As Object, e As Telerik.WinControls.UI.Docking.DockWindowEventArgs) Handles DockMain.DockWindowAdded
        Dim window As Telerik.WinControls.UI.Docking.DockWindow = e.DockWindow
        If IsNothing(window) Then Exit Sub

        window.DefaultFloatingSize = FormUtilities.FormResize(Me, New System.Drawing.Size(1000, 600))
        window.Select()

        If Not IsNothing(window.DockTabStrip) Then
            CType(window.DockTabStrip, Telerik.WinControls.UI.TabStripPanel).TabStripElement.ContentArea.Padding = New System.Windows.Forms.Padding(0)
            CType(window.DockTabStrip, Telerik.WinControls.UI.TabStripPanel).TabStripElement.DrawBorder = True
        End If

    End Sub

    Private Sub QueryStandardDisplayButton_Click(sender As Object, e As EventArgs) Handles QueryStandardDisplayButton.Click
        ' SQL manager commands are silently ignored when no manager is open, whereas data-form
        ' commands below show a message instead.
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub

        cFormSQLManager.SetDisplayType(FormSQLManager.SQLManagerDisplayType.Filter)

    End Sub

    Private Sub QueryAdvancedDisplayButton_Click(sender As Object, e As EventArgs) Handles QueryAdvancedDisplayButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub

        cFormSQLManager.SetDisplayType(FormSQLManager.SQLManagerDisplayType.Advanced)

    End Sub

    ''' <summary>
    ''' Search and the filter handlers below all act on cFormData, the data form currently tracked
    ''' by the main window.
    ''' </summary>
    Private Sub SearchButton_Click(sender As Object, e As EventArgs) Handles FormsSearchButton.Click
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If

        cFormData.Search()
    End Sub

    ''' <summary>
    ''' Every control added to the page container is walked, so tab strips nested inside it get the
    ''' same padding treatment.
    ''' </summary>
    Private Sub PageContainer_ControlAdded(sender As Object, e As System.Windows.Forms.ControlEventArgs) Handles PageContainer.ControlAdded
        ModifyLayout(e.Control)
    End Sub

    ''' <summary>
    ''' Recurses through the whole control tree. sControl is Object, so TabStripElement and Children
    ''' are resolved by late binding at run time. The Children indexes pick fixed positions inside
    ''' the tab strip element tree.
    ''' </summary>
    Public Sub ModifyLayout(sControl As Object)
        If TypeOf (sControl) Is Telerik.WinControls.UI.Docking.DocumentTabStrip Then
            sControl.TabStripElement.Padding = New System.Windows.Forms.Padding(0)
            sControl.TabStripElement.Children(1).Padding = New System.Windows.Forms.Padding(0)
            sControl.TabStripElement.Children(0).Children(1).Padding = New System.Windows.Forms.Padding(0)
        End If

        For Each childControl In sControl.controls
            ModifyLayout(childControl)
        Next

    End Sub

    ''' <summary>
    ''' Exports the import/export form's input data set to Excel; nothing happens if that form is
    ''' not open.
    ''' </summary>
    Private Sub ImportExportExcel_Click(sender As Object, e As EventArgs) Handles ImportExportExcel.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub

        cFormImportExport.ExportInputDataSetExcel()

    End Sub

    ''' <summary>
    ''' Removes the selected database link from both the format's list and the global settings,
    ''' persists the settings, and closes any docked form bound to it.
    ''' </summary>
    Private Sub DatabaseRemoveLinkButton_Click(sender As Object, e As EventArgs) Handles DatabaseRemoveLinkButton.Click
        Dim _Node As Telerik.WinControls.UI.RadTreeNode
        Dim _DB As DB = Nothing
        Dim _DBFormat As DBFormat
        Dim f As Telerik.WinControls.UI.Docking.DockWindow
        Try
            _Node = DBList.SelectedNode
            If IsNothing(_Node) Then Exit Sub

            If Not IsNothing(_Node.Tag) Then
                If TypeOf (_Node.Tag) Is DB Then
                    _DB = _Node.Tag
                ElseIf TypeOf (_Node.Tag) Is System.Guid Then
                    ' A Guid tag marks a page node, whose parent node carries the owning DB.
                    _DB = _Node.Parent.Tag
                End If

                ' A node tagged with a DBFormat leaves _DB as Nothing, so format nodes cannot be
                ' removed this way.
                If IsNothing(_DB) Then Exit Sub

                If MsgBox("Remove database link: " & _DB.DBShort & "?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

                ' Each docked window's first control is checked against five form types. Matching
                ' uses the DBConnect string, so any open form on the same connection is closed,
                ' even one opened through another link entry.
                For Each f In DockMain.DockWindows
                    If f.HasChildren Then
                        Dim g = f.Controls(0)
                        If TypeOf (g) Is FormPage3 Then
                            If CType(g, FormPage3).DB.DBConnect = _DB.DBConnect Then
                                f.Close()
                                Continue For
                            End If

                        ElseIf TypeOf (g) Is FormReport Then
                            If CType(g, FormReport).DB.DBConnect = _DB.DBConnect Then
                                f.Close()
                                Continue For
                            End If

                        ElseIf TypeOf (g) Is FormSQLManager Then
                            If CType(g, FormSQLManager).DB.DBConnect = _DB.DBConnect Then
                                f.Close()
                                Continue For
                            End If

                        ElseIf TypeOf (g) Is FormChart Then
                            If CType(g, FormChart).DB.DBConnect = _DB.DBConnect Then
                                f.Close()
                                Continue For
                            End If

                        ElseIf TypeOf (g) Is FormDefinition Then
                            If CType(g, FormDefinition).DB.DBConnect = _DB.DBConnect Then
                                f.Close()
                                Continue For
                            End If
                        End If
                    End If
                Next

                ' The DB is referenced from two lists, its format's DBList and DBSettings.DBList,
                ' and both must drop it before saving.
                _DBFormat = _DB.DBFormat
                _DBFormat.DBList.Remove(_DB)
                DBSettings.DBList.Remove(_DB)

                DBSettings.Save(sys)

                ' LoadDbList rebuilds the tree, so the old nodes are gone. The selection is
                ' restored by finding the format node by name, which works because _DB still
                ' points at its DBFormat.
                LoadDbList(False)

                DBList.SelectedNode = FindNode(DBList, _DB.DBFormat.DBFormat)
                DBList.SelectedNode.Expand()

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens FormDBLink as a floating document. It is prefilled from the current data row, the
    ''' selected format, or the selected link, as chosen below.
    ''' </summary>
    Private Sub DatabaseAddLinkButton_Click(sender As Object, e As EventArgs) Handles DatabaseAddLinkButton.Click
        Dim _Window As Telerik.WinControls.UI.Docking.HostWindow
        Dim _DB As New DB, _Node As Telerik.WinControls.UI.RadTreeNode

        Try
            _Node = DBList.SelectedNode
            ' With no node selected, the dialog opens with a new empty DB. When a node is selected
            ' and the current data row has a ProjectNo, that takes precedence over the node.
            ' ProjectNo "1234" gives DBShort "CalraVan-1234" and the file sys.DbPath &
            ' "\CalraVan-1234.mdb".
            If IsNothing(_Node) Then
            ElseIf Not IsNothing(cFormData) AndAlso cFormData.DTab.Columns.Contains("ProjectNo") AndAlso
                    Not IsNothing(cFormData.DataRow) AndAlso Not IsDBNull(cFormData.DataRow("ProjectNo")) Then
                Dim ProjectNo As String = cFormData.DataRow("ProjectNo")
                _DB.DBShort = "CalraVan-" & ProjectNo
                _DB.DBType = DB.DatabaseType.MSAccess
                _DB.DBConnect = sys.DbPath & "\CalraVan-" & ProjectNo & ".mdb"
                ' The CalraVan format is looked up by name in DBFormats through the FindByDBFormat
                ' predicate.
                _DB.DBFormat = DBFormats.Find(MetaDataUtilities2.DBFormat.FindByDBFormat("CalraVan"))

            ElseIf Not IsNothing(_Node.Tag) Then
                If TypeOf (_Node.Tag) Is DBFormat Then
                    ' A format node yields a new DB with only its format set.
                    _DB.DBFormat = _Node.Tag
                ElseIf TypeOf (_Node.Tag) Is DB Then
                    ' On a link or page node, the dialog receives the existing DB object in place
                    ' of the fresh one, so it works on that link.
                    _DB = _Node.Tag
                ElseIf TypeOf (_Node.Tag) Is System.Guid Then
                    _DB = _Node.Parent.Tag
                End If
            End If

            ' The dialog is docked as a document first and then switched to floating, with its
            ' floating size derived from a 748 x 348 base.
            _Window = DockMain.DockControl(New FormDBLink(sys, _DB), Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)

            _Window.DefaultFloatingSize = FormUtilities.FormResize(Me, New System.Drawing.Size(748, 348))
            _Window.DockState = Telerik.WinControls.UI.Docking.DockState.Floating

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same DB resolution as removal. A format node or an untagged node opens nothing.
    ''' </summary>
    Private Sub DatabaseEditLinkButton_Click(sender As Object, e As EventArgs) Handles DatabaseEditLinkButton.Click
        Dim _Node As Telerik.WinControls.UI.RadTreeNode, _DB As DB = Nothing
        Dim _Window As Telerik.WinControls.UI.Docking.HostWindow

        Try
            _Node = DBList.SelectedNode
            If IsNothing(_Node) Then Exit Sub

            If Not IsNothing(_Node.Tag) Then
                If TypeOf (_Node.Tag) Is DB Then
                    _DB = _Node.Tag
                ElseIf TypeOf (_Node.Tag) Is System.Guid Then
                    _DB = _Node.Parent.Tag
                End If

                If IsNothing(_DB) Then Exit Sub

                _Window = DockMain.DockControl(New FormDBLink(sys, _DB), Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
                _Window.DefaultFloatingSize = FormUtilities.FormResize(Me, New System.Drawing.Size(748, 348))
                _Window.DockState = Telerik.WinControls.UI.Docking.DockState.Floating
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub FormsFindList_DoubleClick(sender As Object, e As EventArgs) Handles FormsFindList.DoubleClick
        ' "InActive" is set while the history list is being rebound, so the filter events raised
        ' by the rebind are ignored.
        If FormsFindList.Tag = "InActive" Then Exit Sub

        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If

        cFormData.Filter(FormsFindList.Text)

    End Sub

    ''' <summary>
    ''' Escape clears the text, which raises TextChanged and filters with an empty string. Enter
    ''' filters by the trimmed text, then records that text in the history.
    ''' </summary>
    Private Sub FindList_KeyDown(sender As Object, e As KeyEventArgs) Handles FormsFindList.KeyDown
        Dim _SaveFlag As Boolean = False

        Try
            If e.KeyCode = Keys.Escape Then
                FormsFindList.Text = ""
            ElseIf e.KeyCode = Keys.Enter Then
                Dim sField As String = Trim(FormsFindList.EditableElementText)
                If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                    MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                cFormData.Filter(sField)

                If sField <> "" Then
                    ' Suppresses the DoubleClick, PopupClosed and TextChanged handlers while
                    ' DataSource and SelectedIndex are reset below; the flag returns to "Active"
                    ' after the update.
                    FormsFindList.Tag = "InActive"

                    ' The history keeps a blank entry at index 0 and the newest search at index 1.
                    ' Example: ["", "abc", "def"] plus Enter on "def" removes "def", keeps the
                    ' blank and inserts at 1, giving ["", "def", "abc"] with no save. Entering
                    ' "xyz" gives ["", "xyz", "def", "abc"] and sets the save flag.
                    Dim Find As DBFind = FindList.Find(DBFind.FindByText(sField))
                    If IsNothing(Find) Then
                        _SaveFlag = True
                    Else
                        FindList.Remove(Find)
                    End If

                    ' The blank head entry is added only when it is missing: either the list is
                    ' empty, or its first item holds text.
                    If FindList.Count > 0 Then
                        If FindList(0).Text <> "" Then
                            FindList.Insert(0, New DBFind(""))
                        End If
                    Else
                        FindList.Insert(0, New DBFind(""))
                    End If

                    If sField <> "" Then
                        FindList.Insert(1, New DBFind(sField))
                    End If

                    ' Caps the history at 50 by repeatedly removing index 49. With 51 items, one
                    ' removal leaves 50, and the item formerly at index 50 moves to index 49.
                    While FindList.Count > 50
                        FindList.RemoveAt(49)
                    End While

                    ' Clearing DataSource before reassigning the same list object makes the combo
                    ' rebind to the changed contents.
                    FormsFindList.DataSource = Nothing
                    FormsFindList.DataSource = FindList
                    FormsFindList.ValueMember = "Text"
                    FormsFindList.DisplayMember = "Text"
                    ' Index 1 is the text just entered, so it stays shown rather than the blank
                    ' head.
                    FormsFindList.SelectedIndex = 1

                    ' Settings are saved only when the text was not already in the history.
                    If _SaveFlag Then DBSettings.Save(sys)
                End If

            End If

            FormsFindList.Tag = "Active"
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub FormsFindList_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FormsFindList.KeyPress
    End Sub

    Private Sub FormsFindList_MouseDown(sender As Object, e As MouseEventArgs) Handles FormsFindList.MouseDown
    End Sub

    ''' <summary>
    ''' Applies the chosen history entry after the dropdown closes. Without a data form it exits
    ''' quietly, unlike the typed-text path.
    ''' </summary>
    Private Sub FormsFindList_PopupClosed(sender As Object, args As Telerik.WinControls.UI.RadPopupClosedEventArgs) Handles FormsFindList.PopupClosed
        If FormsFindList.Tag = "InActive" Then Exit Sub

        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            Exit Sub
        End If

        cFormData.Filter(FormsFindList.Text)
    End Sub

    Private Sub FormsFindList_SelectedValueChanged(sender As Object, e As Telerik.WinControls.UI.Data.ValueChangedEventArgs) Handles FormsFindList.SelectedValueChanged
    End Sub

    ''' <summary>
    ''' Filters on each text change. Exceptions are swallowed, so a failing filter does not
    ''' interrupt typing.
    ''' </summary>
    Private Sub FormsFindList_TextChanged(sender As Object, e As EventArgs) Handles FormsFindList.TextChanged
        Try
            If FormsFindList.Tag = "InActive" Then Exit Sub

            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' The filter string is the result of nz applied to the typed text and the selected
            ' value, converted with CStr.
            cFormData.Filter(CStr(Utilities.Strings.nz(FormsFindList.Text, FormsFindList.SelectedValue)))
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' These three data-form commands have no Handles clause, so they run only if attached to an
    ''' event elsewhere.
    ''' </summary>
    Private Sub ToggleActiveFilterButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If

        cFormData.ToggleActiveFilter()

    End Sub

    Private Sub FormsFitColumnsButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If
        cFormData.FitColumns()

    End Sub

    Private Sub FormsFitRowsButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If
        cFormData.FitRows()
    End Sub

    ''' <summary>
    ''' The four selection commands forward to the import/export form and do nothing when it is not
    ''' open.
    ''' </summary>
    Private Sub SelectAllButton_Click(sender As Object, e As EventArgs) Handles SelectAllButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.SelectAll()
    End Sub

    Private Sub DeselectAllButton_Click(sender As Object, e As EventArgs) Handles DeselectAllButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.DeSelectAll()
    End Sub

    Private Sub SelectMarkedButton_Click(sender As Object, e As EventArgs) Handles SelectMarkedButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.SelectMarked()
    End Sub

    Private Sub DeSelectMarkedButton_Click(sender As Object, e As EventArgs) Handles DeSelectMarkedButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.DeSelectMarked()
    End Sub

    Private Sub FolderDesignAddFolderButton_Click(sender As Object, e As EventArgs) Handles FolderDesignAddFolderButton.Click
        If IsNothing(cFormPage) OrElse cFormPage.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If

        cFormPage.AddFolder()

    End Sub

    ''' <summary>
    ''' Asks for confirmation naming the page's selected tree node; only Yes calls DeleteFolder.
    ''' </summary>
    Private Sub FolderDesignDeleteFolderButton_Click(sender As Object, e As EventArgs) Handles FolderDesignDeleteFolderButton.Click
        If IsNothing(cFormPage) OrElse cFormPage.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        Else
            If MsgBox("Delete Folder: " & cFormPage.TreeView.SelectedNode.Text, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                cFormPage.DeleteFolder()
            End If
        End If

    End Sub

    Private Sub FolderDesignRefreshButton_Click(sender As Object, e As EventArgs) Handles FolderDesignRefreshButton.Click
        If IsNothing(cFormPage) OrElse cFormPage.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If

        cFormPage.RefreshPage()
    End Sub

    ''' <summary>
    ''' Stores the current data form's layout through its SaveSettings.
    ''' </summary>
    Private Sub FormSaveLayoutButton_Click(sender As Object, e As EventArgs) Handles FormSaveLayoutButton.Click
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If

        cFormData.SaveSettings()
    End Sub

    Private Sub QueryExecuteButton_Click(sender As Object, e As EventArgs) Handles QueryExecuteButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub

        cFormSQLManager.Execute()
    End Sub

    Private Sub OpenFormInChartViewButton_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub QueryGroupByDisplayButton_Click(sender As Object, e As EventArgs) Handles QueryGroupByDisplayButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.ChangeGroupByDisplay()
    End Sub

    ''' <summary>
    ''' Opens a floating SQL manager in Advanced display for the selected database. The page id
    ''' comes from the DB itself on a link node, or from the node's Guid on a page node.
    ''' </summary>
    Private Sub QueryNewButton_Click(sender As Object, e As EventArgs) Handles QueryNewButton.Click
        Dim _Node As Telerik.WinControls.UI.RadTreeNode
        Dim _DB As DB = Nothing
        Dim _DBPageId As Guid
        Dim _Window As Telerik.WinControls.UI.Docking.HostWindow

        Try
            _Node = DBList.SelectedNode
            If IsNothing(_Node) OrElse IsNothing(_Node.Tag) Then
                MsgBox("Select Database", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            If TypeOf (_Node.Tag) Is DB Then
                _DB = _Node.Tag
                _DBPageId = _DB.DBPageId
            ElseIf TypeOf (_Node.Tag) Is System.Guid Then
                _DB = _Node.Parent.Tag
                _DBPageId = _Node.Tag
            End If

            ' A format node leaves _DB as Nothing and _DBPageId at its default Guid.Empty, so it
            ' exits here, as does a DB whose DBPageId is Guid.Empty.
            If IsNothing(_DB) Or IsNothing(_DBPageId) Or _DBPageId = Guid.Empty Then Exit Sub

            ' A bare .mdb path without a Provider part becomes a Jet OLE DB connection string. For
            ' example, "Data\P.mdb" becomes "Provider=Microsoft.Jet.OLEDB.4.0;Data
            ' Source=Data\P.mdb". The change is made on the shared DB object, so the link keeps
            ' the prefixed string in memory.
            If InStr(_DB.DBConnect, "Provider=", CompareMethod.Text) = 0 And InStr(_DB.DBConnect, ".mdb", CompareMethod.Text) > 0 Then
                _DB.DBConnect = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _DB.DBConnect
            End If

            If _DB.DBFormat.DBFormat = "JupiterXL12" Then
            End If

            ' The format's MetaDB is created on first use from the system connection and the
            ' format name. It is then cached on the DBFormat and shared by every DB of that
            ' format.
            If IsNothing(_DB.DBFormat.MetaDB) Then _DB.DBFormat.MetaDB = New MetaDataUtilities2.metaDB(sys.ConnectSystem, _DB.DBFormat.DBFormat)

            ' The SQL manager is docked as a document, then floated with a size derived from an
            ' 800 x 600 base and selected so it becomes the active window.
            _Window = DockMain.DockControl(New FormSQLManager(sys, _DB, Nothing, Nothing, FormSQLManager.SQLManagerDisplayType.Advanced), Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
            _Window.DefaultFloatingSize = FormUtilities.FormResize(Me, New System.Drawing.Size(800, 600))
            _Window.DockState = Telerik.WinControls.UI.Docking.DockState.Floating
            _Window.Select()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
