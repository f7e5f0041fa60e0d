' Ribbon and docking handlers on the main form for drawing windows, the database tree and file
' drag-and-drop. Whenever the active dock window changes, the form being shown is stored in a
' matching field such as cFormDraw or cFormPage, and the matching ribbon tab is selected. The
' drawing buttons then act on whichever drawing is stored. OpenDB turns the selected tree node
' into a database and page id, loads metadata on first use, and opens the page. Dropped files,
' including Outlook attachments written to the temp folder, are passed to FileHandler.
Option Compare Text

Imports System.IO
Imports DBUtilities
Imports FormUtilities
Imports MetaDataUtilities2
Imports CalraVan.SystemUtilities2
Imports Telerik.Windows.Documents.Spreadsheet.Expressions.Functions
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports System.Threading
Imports SQLUtilities
Imports System.Net.Mail
Imports DrawUtilities2

Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

    ''' <summary>
    ''' cFormDraw is set when a drawing window becomes active. The guard makes the button do nothing
    ''' when no drawing has been active or that window has since been closed. Every drawing button
    ''' below uses the same guard.
    ''' </summary>
    Private Sub DrawingFitHeightButton_Click(sender As Object, e As EventArgs) Handles DrawingFitHeightButton.Click

        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub

        ' Passes "y" to the drawing's Fit method for the fit-height button.
        cFormDraw.Fit("y")

    End Sub

    Private Sub DrawFirstPageButton_Click(sender As Object, e As EventArgs) Handles DrawFirstPageButton.Click

        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub

        cFormDraw.FirstPage()

    End Sub

    Private Sub DrawNextPageButton_Click(sender As Object, e As EventArgs) Handles DrawNextPageButton.Click

        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub

        cFormDraw.NextPage()

    End Sub

    Private Sub DrawPreviousPageButton_Click(sender As Object, e As EventArgs) Handles DrawPreviousPageButton.Click

        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub

        cFormDraw.PreviousPage()

    End Sub

    Private Sub DrawLastPageButton_Click(sender As Object, e As EventArgs) Handles DrawLastPageButton.Click

        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub

        cFormDraw.LastPage()

    End Sub

    ''' <summary>
    ''' Opens each selected SVG file in its own FormDraw in Simple display mode, docked as a fill
    ''' document. Any exception, including one from a single file partway through, ends the loop and
    ''' shows the full exception text.
    ''' </summary>
    Private Sub DrawingOpenButton_Click(sender As Object, e As EventArgs)

        Dim FileNames() As String = {}
        Try
            If SelectFiles(FileNames, "Drawing (*.svg)|*.svg") Then
                For Each FileName As String In FileNames
                    Dim fDrawing As New FormDraw(sys, FileName, FormDraw.DrawingDisplayType.Simple)
                    DockMain.DockControl(fDrawing, DockPosition.Fill, DockType.Document)
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    Private Sub DrawingRefreshButton_Click(sender As Object, e As EventArgs) Handles DrawingRefreshButton.Click

        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub

        cFormDraw.Reload()

    End Sub

    Private Sub DrawingRefreshAllButton_Click(sender As Object, e As EventArgs) Handles DrawingRefreshAllButton.Click

        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub

        cFormDraw.ReloadAll()

    End Sub

    Private Sub DrawingInfoButton_Click(sender As Object, e As EventArgs) Handles DrawingInfoButton.Click

        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub

        cFormDraw.Info()

    End Sub

    Private Sub DrawingPdfButton_Click(sender As Object, e As EventArgs) Handles DrawingPdfButton.Click

        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub

        cFormDraw.SaveAsPdf()

    End Sub

    Private Sub DrawingCADButton_Click(sender As Object, e As EventArgs) Handles DrawingCADButton.Click

        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub

        cFormDraw.SaveToCad()

    End Sub

    Private Sub DrawingSvgButton_Click(sender As Object, e As EventArgs) Handles DrawingSvgButton.Click

        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub

        cFormDraw.SaveAsSvg()

    End Sub

    Private Sub DrawingPngButtton_Click(sender As Object, e As EventArgs) Handles DrawingPngButton.Click
        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub

        cFormDraw.SaveAsPng()

    End Sub

    ''' <summary>
    ''' Shows the shared OpenFileDialog and, only when the user clicks OK, copies the chosen paths
    ''' into the ByRef array. It returns True only if at least one path came back; errors show their
    ''' message and return False.
    ''' </summary>
    Private Function SelectFiles(ByRef Filenames As String(), Filter As String) As Boolean

        Try
            OpenFileDialog.Filter = Filter
            ' The dialog is shared, so the file name is cleared and Multiselect is set on every
            ' call, ensuring an earlier pick is not preselected.
            OpenFileDialog.FileName = ""
            OpenFileDialog.Multiselect = True
            If OpenFileDialog.ShowDialog <> DialogResult.OK Then Return False
            Filenames = OpenFileDialog.FileNames
            If Filenames.Length > 0 Then Return True
            Return False

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Runs when the active dock window changes. It records the form it hosts in the field that the
    ''' ribbon handlers read, and selects the ribbon tab for that kind of form.
    ''' </summary>
    Private Sub DockMain_ActiveWindowChanged(sender As Object, e As DockWindowEventArgs) Handles DockMain.ActiveWindowChanged

        Dim activeWindow As DockWindow = DockMain.ActiveWindow
        If IsNothing(activeWindow) Then Exit Sub

        If Not IsNothing(activeWindow.DockTabStrip) Then
            ' Removes the content-area padding and turns on the border of the active window's tab
            ' strip each time it is activated.
            CType(CType(activeWindow.DockTabStrip, TabStripPanel).TabStripElement, RadPageViewElement).ContentArea.Padding = New Padding(0)
            CType(CType(activeWindow.DockTabStrip, TabStripPanel).TabStripElement, LightVisualElement).DrawBorder = True
        End If

        Dim Form As Object = activeWindow.ActiveControl
        ' The database username label is cleared on every change and shown again only for a page
        ' whose database has a non-blank username.
        bDBUsername.Text = ""
        bDBUsername.Visibility = ElementVisibility.Hidden

        If TypeOf Form Is FormPage3 Then
            cFormPage = Form
            ' Because AndAlso short-circuits, this selects the Forms tab unless the Queries tab is
            ' selected and a SQL manager exists that has not been disposed, so an open query
            ' session keeps its tab.
            If Not (QueriesTab.IsSelected AndAlso Not IsNothing(cFormSQLManager)) OrElse cFormSQLManager.IsDisposed Then FormsTab.IsSelected = True

            If Not IsNothing(cFormPage.DB) Then
                ' Syncs the database tree selection to the page's database by its DBId.
                DBList.SelectedNode = FindNode(DBList, cFormPage.DB.DBId)
                If cFormPage.DB.DBUsername <> "" Then
                    bDBUsername.Text = cFormPage.DB.DBUsername
                    bDBUsername.Visibility = ElementVisibility.Visible
                End If
            End If

            ' The page's current data form and chart become the targets for the data and chart
            ' ribbon commands.
            If Not IsNothing(cFormPage.CurrentFormData) Then
                cFormData = cFormPage.CurrentFormData
                cFormData.SetActiveWindow()
                cFormChart = cFormPage.CurrentFormChart
            End If

        ElseIf TypeOf Form Is FormDraw Then
            cFormDraw = Form
            ' Simple drawings use the Draw tab; every other display type uses the design tab.
            If cFormDraw.DisplayType = FormDraw.DrawingDisplayType.Simple Then
                DrawTab.IsSelected = True
            Else
                DrawDesignTab.IsSelected = True
            End If
            cFormDraw.SetScales()

        ElseIf TypeOf Form Is FormMBuilder Then
            cFormMBuilder = Form
            cFormMain.MBuilderTab.IsSelected = True

        ElseIf TypeOf Form Is FormQuickImporter Then
            cFormQuickImporter = Form

        ElseIf TypeOf Form Is FormImportExport Then
            cFormImportExport = Form
            If Not (cFormMain.QueriesTab.IsSelected AndAlso Not IsNothing(cFormSQLManager)) OrElse cFormSQLManager.IsDisposed Then cFormMain.ImportTab.IsSelected = True

        ElseIf TypeOf Form Is FormReport Then
            cFormReport = Form
            cFormMain.ReportsTab.IsSelected = True

        ElseIf TypeOf Form Is FormSQLManager Then
            cFormSQLManager = Form
            cFormMain.QueriesTab.IsSelected = True

        ElseIf TypeOf Form Is FormChart Then
            cFormChart = Form
            cFormMain.ChartsTab.IsSelected = True
            cFormChart.SetMenu()

        ElseIf TypeOf Form Is FormMap Then
            cFormMap = Form
            If Not (QueriesTab.IsSelected AndAlso Not IsNothing(cFormSQLManager)) OrElse cFormSQLManager.IsDisposed Then MapsTab.IsSelected = True
            MapList.SelectedNode = FindNode(MapList, cFormMap.Map.MapId)

        ElseIf TypeOf Form Is FormPoints Then

        End If

        ' When the database window itself is active, the search box and tree are sized to fill it.
        ' For example, a 400-pixel-high window with a 24-pixel search box gives the tree a height
        ' of 376.
        If activeWindow.Name = "DBWindow" Then
            SearchBox.Width = DBWindow.Width
            DBList.Left = 0
            DBList.Width = DBWindow.Width
            DBList.Height = DBWindow.Height - SearchBox.Height
        End If


    End Sub


    Private Sub DBList_Edited(sender As Object, e As TreeNodeEditedEventArgs) Handles DBList.Edited


    End Sub

    ''' <summary>
    ''' A single click on any node switches to the Databases tab and tries to open the node through
    ''' OpenDB.
    ''' </summary>
    Private Sub DBList_NodeMouseClick(sender As Object, e As RadTreeViewEventArgs) Handles DBList.NodeMouseClick

        DatabasesTab.IsSelected = True
        OpenDB()

    End Sub

    Private Sub DBList_NodeMouseDoubleClick(sender As Object, e As RadTreeViewEventArgs) Handles DBList.NodeMouseDoubleClick

        Try
            If IsNothing(DBList.SelectedNode) Then Exit Sub

            Dim Node As RadTreeNode = DBList.SelectedNode

            ' Double-clicking the root "Databases" node clears the search text, collapses every
            ' child and re-expands the root. Exceptions here are swallowed.
            If Node.Value = "Databases" Then
                SearchBox.Text = ""
                For Each N As RadTreeNode In Node.Nodes
                    N.Collapse()
                Next
                Node.Expand()
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub DBList_KeyDown(sender As Object, e As KeyEventArgs) Handles DBList.KeyDown

        If e.KeyCode = Keys.Enter Then
            OpenDB()
        End If

    End Sub

    ''' <summary>
    ''' Resolves the selected tree node to a database and page id, then opens the page. Errors are
    ''' swallowed silently.
    ''' </summary>
    Public Sub OpenDB()

        Dim Node As RadTreeNode
        Dim DB As DB = Nothing
        Dim ID As Guid
        Try
            If IsNothing(DBList.SelectedNode) Then Exit Sub

            Node = DBList.SelectedNode
            Node.Expand()

            If Not IsNothing(Node.Tag) Then

                ' A node tagged with a DB uses the DB's stored page id. Comparing a Guid with
                ' Nothing tests for Guid.Empty, so a DB with no page id that has child nodes is
                ' only expanded.
                If TypeOf Node.Tag Is DB Then
                    DB = Node.Tag
                    ID = DB.DBPageId
                    If ID = Nothing And Node.Nodes.Count > 0 Then Exit Sub

                ElseIf TypeOf Node.Tag Is Guid Then
                    DB = Node.Parent.Tag
                    ID = Node.Tag
                Else
                    ' Any other tagged node is treated as a group. It opens only when it has
                    ' exactly one child tagged with a DB, and that child becomes selected.
                    If Node.Nodes.Count = 1 Then
                        If TypeOf (Node.Nodes(0).Tag) Is DB Then
                            DB = Node.Nodes(0).Tag
                            ID = DB.DBPageId
                            If ID = Nothing And Node.Nodes(0).Nodes.Count > 0 Then Exit Sub

                            Node.Nodes(0).Selected = True
                        Else
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                End If

                If IsNothing(DB) Then
                    If (MsgBox("Error in database link - Edit Link?", MsgBoxStyle.YesNo)) = vbYes Then
                        DatabaseEditLinkButton_Click(Nothing, Nothing)
                    End If
                    Exit Sub
                End If

                ' Metadata is loaded once per database format and cached on it. DoEvents lets the
                ' status text and cursor repaint before the load blocks the UI.
                If IsNothing(DB.DBFormat.MetaDB) Then
                    Msg.Text = "Loading metadata ..."
                    Cursor = Cursors.AppStarting
                    Application.DoEvents()
                    DB.DBFormat.MetaDB = New metaDB(sys.ConnectSystem, DB.DBFormat.DBFormat)
                    Msg.Text = ""
                    Cursor = Cursors.Default
                End If

                ' A Guid is never Nothing, so this branch runs when ID is Guid.Empty. It falls
                ' back to the first metadata page and stores that id on the DB so later opens
                ' reuse it.
                If IsNothing(ID) Or ID = Nothing Then
                    If DB.DBFormat.MetaDB.metaPages.Count > 0 Then
                        DB.DBPageId = DB.DBFormat.MetaDB.metaPages(0).PageId
                        ID = DB.DBPageId
                    Else
                        If (MsgBox("Error in database link - Edit Link?", MsgBoxStyle.YesNo)) = vbYes Then
                            DatabaseEditLinkButton_Click(Nothing, Nothing)
                        End If
                        Exit Sub
                    End If
                End If

                ' If the database file is missing, the user may open a floating link editor whose
                ' default floating size comes from FormResize applied to 748 by 348.
                If DB.Exist Then
                    OpenPage(DB, ID, Guid.Empty, "", True, False)
                Else
                    If (MsgBox("Cannot locate database file: " & DB.FileName & " - Edit Link?", MsgBoxStyle.YesNo)) = vbYes Then
                        Dim d = DockMain.DockControl(New FormDBLink(sys, DB), DockPosition.Fill, DockType.Document)
                        d.DefaultFloatingSize = FormResize(Me, New Drawing.Size(748, 348))
                        d.DockState = DockState.Floating
                    End If
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub PanelMain_DragEnter(sender As Object, e As DragEventArgs) Handles PanelMain.DragEnter
        ' Accepts a drag as a copy when it carries file paths or a FileGroupDescriptor; otherwise
        ' the drop is refused. The two handlers below repeat this for the form and the tree.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Or e.Data.GetDataPresent("FileGroupDescriptor") Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub FormMain_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Or e.Data.GetDataPresent("FileGroupDescriptor") Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub DBList_DragEnter(sender As Object, e As DragEventArgs) Handles DBList.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Or e.Data.GetDataPresent("FileGroupDescriptor") Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Plain file drops pass each path to FileHandler. A FileGroupDescriptor drop is first written
    ''' to a file in the temp folder.
    ''' </summary>
    Private Sub FormMain_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim fileName As String
            For Each fileName In e.Data.GetData(DataFormats.FileDrop)
                FileHandler(fileName)
            Next
        ElseIf e.Data.GetDataPresent("FileGroupDescriptor") Then ' Outlook attachement
            'Get a reference to the dropped file
            Dim myAttachmentsStream As Stream = CType(e.Data.GetData("FileGroupDescriptor"), Stream)
            ' The buffer has index 0 to 512, and only the first 512 bytes of the descriptor stream
            ' are read into it.
            Dim theLength As Integer = 512
            'Read off the first 512 bytes; this contains the filename
            Dim theBytes(theLength) As [Byte]
            myAttachmentsStream.Read(theBytes, 0, theLength)
            Dim theName As New System.Text.StringBuilder("")
            'Obtain the filename from the first few bytes
            Dim index As Integer = 76

            ' Collects one character per byte starting at index 76 and stops at the first zero
            ' byte.
            Do While theBytes(index) <> 0
                theName.Append(Convert.ToChar(theBytes(index)))
                ' Advances index by one; the Math.Min result is discarded.
                Math.Min(System.Threading.Interlocked.Increment(index), index - 1)
            Loop

            ' close the first stream
            myAttachmentsStream.Close()

            ' create filename based on the temp path
            Dim tempPath As String = System.IO.Path.GetFullPath(System.IO.Path.GetTempPath())
            ' GetFileName strips any directory part of the name before it is combined with the
            ' temp path.
            Dim filename As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(tempPath, System.IO.Path.GetFileName(theName.ToString())))
            ' Stops unless the full path stays under the temp folder and is longer than it, so an
            ' empty name, which resolves to the folder itself, writes nothing.
            If Not filename.StartsWith(tempPath, StringComparison.OrdinalIgnoreCase) OrElse filename.Length <= tempPath.Length Then Exit Sub

            ' extract the attachment content into a memorystream
            Dim myFileContentsStream As MemoryStream = CType(e.Data.GetData("FileContents", True), MemoryStream)

            ' copy from memorystream into a byte array
            Dim theBuffer(myFileContentsStream.Length - 1) As Byte
            ' Rewinds the contents stream so the whole attachment is copied from its first byte.
            myFileContentsStream.Position = 0
            myFileContentsStream.Read(theBuffer, 0, (myFileContentsStream.Length))

            ' close the second stream
            myFileContentsStream.Close()

            ' create a new (temporary) file on disk, and copy the contents of the byte array into it
            Dim myStream As FileStream = New FileStream(filename, FileMode.Create, FileAccess.Write)
            ' FileMode.Create overwrites any earlier temp file of the same name.
            myStream.Write(theBuffer, 0, theBuffer.Length)
            myStream.Close()
            ' if the temp file could be created then handle it in some way
            If File.Exists(filename) Then
                ' The written temp file is then handled exactly like a file dropped from disk.
                FileHandler(filename)
            End If

        End If

    End Sub


End Class
