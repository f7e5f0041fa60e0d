' Shows a database page as a folder tree beside a docking area of data, pivot, chart and
' definition windows, and keeps the open windows filtered by each other's selected rows. The
' constructor resolves the database, the cached page metadata and the start relation. PageLoad
' then builds the tree through recursive LoadMenu, marks the start node with FindNode and opens it
' through LoadForm, which opens ancestor windows first. FormCoordinateParent filters a new window
' from its open ancestors, FormCoordinateChildren pushes a parent's rows down to open descendants,
' and both build their WHERE text with GetFormWhere. DesignView switches the same tree to editing
' order, activity and hierarchy, which is saved straight to the relation metadata. Window
' activation sets the shared cFormPage, cFormData and cFormChart that several methods read, and
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports MetaDataUtilities2
Imports SystemUtilities2

Public Class FormPage3
    Public Sys As sysDefinition
    Public DB As DB
    Public metaDB As metaDB
    Public metaPage As metaPage
    ''' <summary>
    ''' Connection data from DB.Connect, handed to SQLPrepare, GetSQL, SQLHandler and
    ''' ParameterSubstitute in this form; each data window opened by LoadForm gets its own
    ''' DB.Connect result instead.
    ''' </summary>
    Public ConnectData As String

    Public PageId As Guid
    Public FormRelationId As Guid
    ''' <summary>
    ''' Start filter from the constructor. LoadForm gives it to the first data form that reaches its
    ''' filter step and then clears it, so every later form is filtered from its parents instead.
    ''' </summary>
    Public FormWhere As String
    ''' <summary>
    ''' When True, LoadForm opens a relation's parent node before the relation itself; LoadNode sets
    ''' it back to True on each click, so only the constructor's start form can skip its parents.
    ''' </summary>
    Public LoadParents As Boolean = True
    ''' <summary>
    ''' Node carrying the yellow highlight set by FindNode; each FindNode paints the previous one
    ''' white before moving the highlight, so one node is highlighted at a time.
    ''' </summary>
    Public SelectedNode As Telerik.WinControls.UI.RadTreeNode

    Private AllowClosing As Boolean
    ''' <summary>
    ''' False shows only active relations, with no checkboxes or drag and drop; True shows all
    ''' relations with Active as the check state and makes LoadNode open definition windows instead
    ''' of data windows. Only StandardFolders and DesignFolders change it.
    ''' </summary>
    Private DesignView As Boolean = False
    ''' <summary>
    ''' Set together with the shared cFormData and cFormChart whenever a data or chart window is
    ''' added or activated, so these point to this page's most recent such window.
    ''' </summary>
    Public CurrentFormData As FormData
    Public CurrentFormChart As FormChart
    ''' <summary>
    ''' Set when the user cancels closing a window that has unsaved changes; CloseAll resets it
    ''' first and stops closing further windows once it is set.
    ''' </summary>
    Public Abort As Boolean = False

    ''' <summary>
    ''' Order matters here: the connection must exist before the start filter is prepared, and
    ''' metaPage plus FormRelationId must be resolved before PageLoad builds the tree and opens the
    ''' start form. An exception at any step ends construction with no message.
    ''' </summary>
    Public Sub New(ByVal Sys As sysDefinition, ByVal DB As DB, ByVal PageId As Guid, ByVal FormRelationId As Guid, Optional ByVal FormWhere As String = "", Optional ByVal LoadParents As Boolean = True)
        ' This call is required by the designer.
        Try

            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Me.Sys = Sys
            Me.DB = DB
            If Me.DB.DBType = MetaDataUtilities2.DB.DatabaseType.Jupiter_PC Then
                DBUtilities.DMP2.PCJupiterChannel = Nothing
            End If

            ConnectData = DB.Connect()

            Me.FormRelationId = FormRelationId
            Me.FormWhere = FormWhere
            ' An empty start filter skips preparation; a non-empty one goes through SQLPrepare
            ' with this form's connection data before LoadForm uses it.
            If Me.FormWhere <> "" Then metaMisc.SQLPrepare(ConnectData, Me.FormWhere)
            Me.LoadParents = LoadParents

            ' The metaDB is built once per database format and cached on DB.DBFormat, so pages
            ' built this way and the windows LoadForm opens share one metadata instance.
            If IsNothing(DB.DBFormat.MetaDB) Then DB.DBFormat.MetaDB = New metaDB(Sys.ConnectSystem, DB.DBFormat.DBFormat)
            metaDB = DB.DBFormat.MetaDB

            ' An empty PageId, which compares equal to Nothing, selects the first page in the
            ' metadata; otherwise the page is looked up by its id.
            If PageId = Nothing Then
                metaPage = metaDB.metaPages(0)
                Me.PageId = metaPage.PageId
            Else
                Me.PageId = PageId
                metaPage = metaDB.PageById(PageId)
            End If

            ' An empty relation id falls back to the page's own start relation, which PageLoad
            ' then looks for with FindNode.
            If Me.FormRelationId = Nothing Then Me.FormRelationId = metaPage.FormRelationId

            PageLoad()

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Builds only the designer controls: the Sys argument is not stored, and DB, metaPage and
    ''' ConnectData stay unset, so PageLoad, LoadMenu and LoadForm cannot run until the caller
    ''' assigns them.
    ''' </summary>
    Public Sub New(ByVal Sys As sysDefinition)
        ' This call is required by the designer.
        Try

            InitializeComponent()

        Catch ex As Exception

        End Try


    End Sub

    Private Sub FormPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus


    End Sub

    ''' <summary>
    ''' Appends the page's relations to the tree without clearing it, so RefreshPage clears
    ''' TreeView.Nodes first. The tree is rooted at metaPage.FormRelationId here, while
    ''' StandardFolders, DesignFolders and AddFolder root it at Me.FormRelationId. After building,
    ''' the start relation is selected and its window opened and activated.
    ''' </summary>
    Public Sub PageLoad()
        Try

            Cursor = Cursors.AppStarting

            Language() 'change language

            TreeView.TreeViewElement.DrawBorder = False

            ' Leaving here still runs the Finally block, so the cursor returns to normal even when
            ' there is no page.
            If IsNothing(metaPage) Then Exit Sub
            Text = Utilities.Strings.nz(DB.DBShort, metaPage.Title)
            cFormMain.Msg.Text = "Loading Page: " & Text
            ' DoEvents lets the status message paint before the tree is built on the same thread.
            Application.DoEvents()

            If Not IsNothing(metaPage) Then

                ' Checkbox and drag mode are set on the tree as a whole here, because LoadMenu
                ' only sets per-node state.
                If DesignView Then
                    TreeView.CheckBoxes = True
                    TreeView.AllowDragDrop = True
                Else
                    TreeView.CheckBoxes = False
                    TreeView.AllowDragDrop = False
                End If

                ' The root relation itself gets no node: LoadMenu with Nothing puts its children
                ' at the top of the tree and descends from there.
                LoadMenu(Nothing, metaPage.FormRelationById(metaPage.FormRelationId))
                ' If no node carries FormRelationId, the selection that LoadMenu gave the first
                ' top-level node outside design view stays, so that node's window opens instead.
                FindNode(FormRelationId)
                If Not IsNothing(TreeView.SelectedNode) Then
                    LoadForm(TreeView.SelectedNode, True)
                    TreeView.SelectedNode.Expand()
                End If

            End If

            cFormMain.Msg.Text = ""

            Application.DoEvents()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Sys.Setup "DK" selects Danish captions, here and in the unsaved-changes prompt; under Option
    ''' Compare Text "dk" matches too.
    ''' </summary>
    Private Sub Language()
        If Sys.Setup = "DK" Then
            FolderWindow.Text = "Foldere"
        Else
            FolderWindow.Text = "Folders"
        End If


    End Sub


    ''' <summary>
    ''' Walks one relation's children sorted by Sequence, adds a node for each that has a form or
    ''' chart and is Active (any, in design view), and recurses into it. Each node keeps the
    ''' relation in Tag and its id in Value; LoadForm, LoadNode and the design handlers read Tag,
    ''' and FindNode matches on Value. A hidden relation's whole subtree stays hidden, because
    ''' recursion happens only for nodes that were added.
    ''' </summary>
    Public Sub LoadMenu(ByVal Node As Telerik.WinControls.UI.RadTreeNode, ByVal sMetaFormRelation As metaFormRelation)
        Dim UD As Telerik.WinControls.UI.RadTreeNode
        Try

            ' OrderBy is stable, so equal Sequence values keep the collection's order; the move
            ' and drop handlers place a node by giving it a number between its neighbours.
            For Each MetaFormRelation As metaFormRelation In sMetaFormRelation.metaFormRelations.OrderBy(Function(mfr) mfr.Sequence)
                Dim MetaForm As metaForm = MetaFormRelation.metaForm
                Dim MetaChart As metaChart = MetaFormRelation.metaChart
                If (Not (IsNothing(MetaForm)) Or Not (IsNothing(MetaChart))) And (MetaFormRelation.Active Or DesignView) Then
                    UD = New Telerik.WinControls.UI.RadTreeNode
                    ' A relation with a chart is shown as a chart even if it also has a form. For
                    ' forms, an empty SQLSelect gives a folder icon whatever the type; otherwise
                    ' type 10 is a folder, 4 statistics, 5 pivot, and any other type keeps the
                    ' form icon set above.
                    If IsNothing(MetaChart) Then
                        UD.Text = MetaForm.FormName
                        UD.Image = My.Resources.Form
                        If MetaForm.FormType = 10 Or MetaForm.SQLSelect = "" Then 'Folder
                            UD.Image = My.Resources.Folder
                        ElseIf MetaForm.FormType = 4 Then
                            UD.Image = My.Resources.Statistics
                        ElseIf MetaForm.FormType = 5 Then
                            UD.Image = My.Resources.Pivot2
                        ElseIf MetaForm.FormType = 0 Then
                            UD.Image = My.Resources.Form
                        End If
                    Else
                        UD.Text = MetaChart.ChartName
                        UD.Image = My.Resources.Chart
                    End If

                    ' Debug trace only: the indent takes Level+1 characters from a 14-space
                    ' string, so it never exceeds 14 spaces.
                    Dim s As String = Mid("              ", 1, UD.Level + 1)
                    Debug.WriteLine(s & UD.Level.ToString & " " & MetaFormRelation.Sequence.ToString("000") & " - " & UD.Text)
                    UD.TextAlignment = ContentAlignment.MiddleLeft
                    UD.Tag = MetaFormRelation
                    UD.Value = MetaFormRelation.FormRelationId
                    UD.Font = MetaFormRelation.FolderFont
                    UD.ForeColor = MetaFormRelation.FolderForeColor

                    ' In design view the check state mirrors Active and inactive relations are
                    ' greyed, so TreeView_NodeCheckedChanged can save a toggled box straight back
                    ' to Active.
                    If DesignView Then
                        If MetaFormRelation.Active Then
                            UD.CheckState = Telerik.WinControls.Enumerations.ToggleState.On
                        Else
                            UD.CheckState = Telerik.WinControls.Enumerations.ToggleState.Off
                            UD.ForeColor = Color.Gray
                        End If
                        ' TreeView_DragEnding cancels any drag of a node with AllowDrop off, so
                        ' outside design view no node can be moved.
                        UD.AllowDrop = True
                    Else
                        UD.AllowDrop = False
                    End If

                    ' Top-level nodes go into the TreeView itself; only the very first one is
                    ' auto-selected, and only outside design view, which gives PageLoad a fallback
                    ' when FindNode finds nothing.
                    If IsNothing(Node) Then
                        TreeView.Nodes.Add(UD)
                        Try
                            If TreeView.Nodes.Count = 1 And Not DesignView Then UD.Selected = True
                        Catch ex As Exception
                        End Try
                    Else
                        Node.Nodes.Add(UD)
                    End If

                    ' Expansion is applied after the node joins the tree, from the relation's
                    ' stored Expand flag.
                    UD.Expanded = MetaFormRelation.Expand

                    ' Skips a relation listed as its own child, which would otherwise recurse
                    ' without end.
                    If MetaFormRelation.FormRelationId <> sMetaFormRelation.FormRelationId Then
                        LoadMenu(UD, MetaFormRelation)
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Leaves design view by rebuilding the tree from Me.FormRelationId and reselecting the
    ''' previously selected relation by id; with nothing selected, NodeValue stays an empty Guid.
    ''' The Clear is needed because LoadMenu only appends.
    ''' </summary>
    Public Sub StandardFolders()
        Try
            Dim NodeValue As Guid
            If Not IsNothing(TreeView.SelectedNode) Then NodeValue = TreeView.SelectedNode.Value

            DesignView = False
            TreeView.Nodes.Clear()

            TreeView.CheckBoxes = False
            TreeView.AllowDragDrop = False

            LoadMenu(Nothing, metaPage.FormRelationById(FormRelationId))
            FindNode(NodeValue)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Enters design view the same way, then opens or focuses the definition window of the
    ''' reselected node through LoadNode's design branch.
    ''' </summary>
    Public Sub DesignFolders()
        Try
            Dim NodeValue As Guid
            If Not IsNothing(TreeView.SelectedNode) Then NodeValue = TreeView.SelectedNode.Value

            DesignView = True
            TreeView.Nodes.Clear()
            TreeView.CheckBoxes = True
            TreeView.AllowDragDrop = True
            LoadMenu(Nothing, metaPage.FormRelationById(FormRelationId))
            FindNode(NodeValue)

            If Not IsNothing(TreeView.SelectedNode) Then LoadNode(TreeView.SelectedNode)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads metadata from the system connection and rebuilds the page, then reselects the node
    ''' that was selected before. PageLoad itself selects and activates the start relation's window;
    ''' the earlier node is only highlighted, not reopened. The new metaDB is kept in this form
    ''' only, while LoadForm still hands new windows DB.DBFormat.MetaDB.
    ''' </summary>
    Public Sub RefreshPage()
        Dim NodeValue As Guid
        If Not IsNothing(TreeView.SelectedNode) Then NodeValue = TreeView.SelectedNode.Value

        TreeView.Nodes.Clear()
        metaDB = New metaDB(Sys.ConnectSystem, DB.DBFormat.DBFormat)
        metaPage = metaDB.PageById(PageId)
        PageLoad()

        If NodeValue <> Nothing Then FindNode(NodeValue)

    End Sub


    ''' <summary>
    ''' Opens the window for a tree node's relation, or only focuses it when one is already docked.
    ''' A new window is preceded by its ancestors' windows when LoadParents is set, takes its filter
    ''' from the constructor's FormWhere or from open ancestors, is docked beside the active data
    ''' window's tabs if there is one, then loaded with FormLoad and activated. Folder relations
    ''' open no window.
    ''' </summary>
    Public Sub LoadForm(ByVal Node As Telerik.WinControls.UI.RadTreeNode, ByVal Activate As Boolean, Optional ByVal DocumentInsertOrder As Telerik.WinControls.UI.Docking.DockWindowInsertOrder = Telerik.WinControls.UI.Docking.DockWindowInsertOrder.ToBack, Optional ByVal bCoordinate As Boolean = True)
        Dim UD As Telerik.WinControls.UI.Docking.HostWindow
        Dim UDForm As Object = Nothing
        Try
            Dim MetaFormRelation = CType(Node.Tag, metaFormRelation)
            If IsNothing(MetaFormRelation) Then Exit Sub

            ' Each dock window's first child control is its hosted form; a FormData or FormChart
            ' with a matching relation id means the relation is already open.
            For Each Window In RadDock.DockWindows
                If Window.HasChildren Then
                    Dim FD As Object = Window.Controls(0)
                    If TypeOf FD Is FormData Or TypeOf FD Is FormChart Then
                        If FD.metaFormRelation.FormRelationId = MetaFormRelation.FormRelationId Then
                            UDForm = FD
                            If Activate Then
                                RadDock.ActivateWindow(Window)
                                Window.Select()
                            End If
                            Exit For
                        End If
                    End If
                End If
            Next


            If IsNothing(UDForm) And (Not (IsNothing(MetaFormRelation.metaForm)) Or Not (IsNothing(MetaFormRelation.metaChart))) Then


                ' A non-empty sFormRelationId marks a relation with a parent. Opening the parent
                ' node first, without activating it, lets FormCoordinateParent below find the
                ' parent's rows; the call repeats upward, so a missing chain of windows opens from
                ' the top down.
                If MetaFormRelation.sFormRelationId <> Nothing And LoadParents Then
                    If Not IsNothing(Node.Parent) Then LoadForm(Node.Parent, False, , True)
                End If


                If Not IsNothing(MetaFormRelation.metaForm) Then
                    ' Folders, type 10 or empty SQL, stop here after their parents were opened.
                    If MetaFormRelation.metaForm.FormType = 10 Or MetaFormRelation.metaForm.SQLSelect = "" Then Exit Sub

                    ' Types 0 and 4 (form) and type 5 (pivot) all get a FormData window.
                    If MetaFormRelation.metaForm.FormType = 0 Or MetaFormRelation.metaForm.FormType = 4 Then 'Form
                        UDForm = New FormData(Sys)
                    ElseIf MetaFormRelation.metaForm.FormType = 5 Then 'Pivot
                        UDForm = New FormData(Sys)
                    End If
                    ' UDForm is a late-bound Object, so these members resolve at run time; TNode
                    ' lets SetActiveWindow highlight this exact node later, and FormPage links the
                    ' window back to this page.
                    UDForm.DB = DB
                    UDForm.ConnectData = DB.Connect
                    UDForm.metaDB = DB.DBFormat.MetaDB
                    UDForm.metaFormRelation = MetaFormRelation
                    UDForm.metaPage = metaPage
                    UDForm.metaForm = MetaFormRelation.metaForm
                    UDForm.TNode = Node
                    UDForm.FormPage = Me
                    ' A title holding '&' or '@' is not shown and the form name is used instead;
                    ' FormCoordinateChildren refuses the same two markers in a refresh filter.
                    If InStr(UDForm.metaForm.FormTitle, "&") = 0 And InStr(UDForm.metaForm.FormTitle, "@") = 0 Then
                        UDForm.Text = UDForm.metaForm.FormTitle
                    Else
                        UDForm.Text = UDForm.metaForm.FormName
                    End If

                    ' FormWhere is used once. Example: with LoadParents and a data-form parent not
                    ' yet open, the recursive call reaches this step first, so the parent takes
                    ' the constructor filter and clears it, and the child is then coordinated from
                    ' that parent. A folder parent exits earlier and leaves FormWhere for the
                    ' child.
                    If FormWhere = "" Then
                        Me.FormCoordinateParent(MetaFormRelation, UDForm.FormWhere, UDForm.ParentRow, UDForm.ParentRows)
                    Else
                        UDForm.FormWhere = FormWhere
                        FormWhere = ""
                    End If

                ElseIf Not IsNothing(MetaFormRelation.metaChart) Then
                    ' A chart has no SQL of its own, so only ParentRow and ParentRows are filled
                    ' from the open ancestors.
                    UDForm = New FormChart(Sys, DB, MetaFormRelation, Nothing, False)
                    UDForm.TNode = Node
                    Me.FormCoordinateParent(MetaFormRelation, "", UDForm.ParentRow, UDForm.ParentRows)
                End If


                RadDock.DocumentManager.DocumentInsertOrder = DocumentInsertOrder

                ' When the active window hosts a FormData, the new window joins that tab strip;
                ' otherwise, or with no active window, it is docked to the right as a new
                ' document.
                If IsNothing(RadDock.ActiveWindow) Then
                    UD = RadDock.DockControl(UDForm, Telerik.WinControls.UI.Docking.DockPosition.Right, Telerik.WinControls.UI.Docking.DockType.Document)
                Else
                    With RadDock.ActiveWindow
                        If (.HasChildren) Then
                            Dim FD = .Controls(0)
                            If TypeOf FD Is FormData Then

                                UD = RadDock.DockControl(UDForm, RadDock.ActiveWindow.DockTabStrip, Telerik.WinControls.UI.Docking.DockPosition.Right, Telerik.WinControls.UI.Docking.DockType.Document)
                            Else
                                UD = RadDock.DockControl(UDForm, Telerik.WinControls.UI.Docking.DockPosition.Right, Telerik.WinControls.UI.Docking.DockType.Document)
                            End If
                        Else
                            UD = RadDock.DockControl(UDForm, Telerik.WinControls.UI.Docking.DockPosition.Right, Telerik.WinControls.UI.Docking.DockType.Document)
                        End If
                    End With

                End If

                UD.Margin = New Padding(0)
                ' FormLoad runs only after docking; bCoordinate is passed through, and the
                ' ancestor windows opened above always receive True.
                UDForm.FormLoad(bCoordinate)
                RadDock.ActivateWindow(UD)

            Else
                If Not IsNothing(MetaFormRelation.metaForm) Then
                    If MetaFormRelation.metaForm.FormType = 0 Then 'Form
                    ElseIf MetaFormRelation.metaForm.FormType = 1 Then 'Pivot
                    End If
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Wraps the single row in a one-element list for the main overload.
    ''' </summary>
    Public Sub FormCoordinateChildren(ByVal MetaFormRelation As metaFormRelation, ByVal DTab As DataTable, ByVal DRow As DataRow)
        Dim DRows As New List(Of DataRow)
        DRows.Add(DRow)
        FormCoordinateChildren(MetaFormRelation, DTab, DRow, DRows)
    End Sub
    ''' <summary>
    ''' Pushes the given relation's rows to each open window that descends from it, up to four
    ''' levels deep, whose nearest open FormData ancestor is this relation. Example: with A, B and C
    ''' open as parent, child and grandchild, coordinating A matches B at level one and C at level
    ''' two, but C is dropped because B's window is open and B is not A; C is updated when the
    ''' recursion reaches B. Data and pivot windows get a rebuilt WHERE and chart windows get the
    ''' rows.
    ''' </summary>
    Public Sub FormCoordinateChildren(ByVal MetaFormRelation As metaFormRelation, ByVal DTab As DataTable, ByVal DRow As DataRow, ByVal DRows As List(Of DataRow))
        Dim Found As Boolean
        Try
            If IsNothing(MetaFormRelation) Then Exit Sub
            If MetaFormRelation.metaFormRelations.Count = 0 Then Exit Sub

            For Each Window In RadDock.DockWindows
                If Window.HasChildren Then
                    Dim FD As Object = Window.Controls(0)
                    If TypeOf FD Is FormData Or TypeOf FD Is FormPivot Or TypeOf FD Is FormChart Then

                        Dim FormDataX = FD
                        ' Descent is tested by comparing the parent id of the candidate, then of
                        ' its ancestors, with this relation's id, or with ExprId when that is set.
                        Found = FormDataX.metaFormRelation.sFormRelationId = MetaFormRelation.FormRelationId
                        If MetaFormRelation.ExprId <> Nothing Then
                            Found = Found Or FormDataX.metaFormRelation.sFormRelationId = MetaFormRelation.ExprId
                        End If
                        If Not Found Then
                            If Not IsNothing(FormDataX.metaFormRelation.ParentMetaFormRelation) Then
                                Found = FormDataX.metaFormRelation.ParentMetaFormRelation.sFormRelationId = MetaFormRelation.FormRelationId
                                If MetaFormRelation.ExprId <> Nothing Then
                                    Found = Found Or FormDataX.metaFormRelation.ParentMetaFormRelation.sFormRelationId = MetaFormRelation.ExprId
                                End If
                                If Not Found Then
                                    If Not IsNothing(FormDataX.metaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation) Then
                                        Found = FormDataX.metaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.sFormRelationId = MetaFormRelation.FormRelationId
                                        If MetaFormRelation.ExprId <> Nothing Then
                                            Found = Found Or FormDataX.metaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.sFormRelationId = MetaFormRelation.ExprId
                                        End If
                                        If Not Found Then
                                            If Not IsNothing(FormDataX.metaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation) Then
                                                Found = FormDataX.metaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.sFormRelationId = MetaFormRelation.FormRelationId
                                                If MetaFormRelation.ExprId <> Nothing Then
                                                    Found = Found Or FormDataX.metaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.sFormRelationId = MetaFormRelation.ExprId
                                                End If
                                            End If
                                        End If

                                    End If
                                End If
                            End If
                        End If

                        ' Drops the candidate when an open FormData belongs to its direct parent
                        ' relation and that relation is not this one, so each window follows its
                        ' nearest open parent.
                        If Found Then
                            For Each Window1 In RadDock.DockWindows
                                If Window1.HasChildren Then
                                    Dim FD1 = Window1.Controls(0)
                                    If TypeOf FD1 Is FormData Then
                                        Dim FormD1 As FormData = FD1
                                        If FormD1.metaFormRelation.FormRelationId = FormDataX.metaFormRelation.ParentMetaFormRelation.FormRelationId Then

                                            If FormD1.metaFormRelation.FormRelationId <> MetaFormRelation.FormRelationId Then
                                                Found = False
                                                Exit For
                                            End If


                                        End If
                                    End If
                                End If

                            Next

                        End If

                        If Found Then
                            If TypeOf FormDataX Is FormData Or TypeOf FormDataX Is FormPivot Then
                                ' The candidate's own SQL is filtered by this relation's table and
                                ' rows, giving one OR group per row.
                                Dim WhereSelect As String = GetFormWhere(FormDataX.metaForm.SQLSelect, DTab, DRows)
                                If WhereSelect <> "" Then
                                    ' A refresh happens only when the filter changed and contains
                                    ' no '&' or '@'. ParentRow is set before RefreshData, and
                                    ' ParentRows is reset to the first given row afterwards; with
                                    ' no rows it is left as it was.
                                    If WhereSelect <> FormDataX.FormWhere And (InStr(WhereSelect, "&") = 0 And InStr(WhereSelect, "@") = 0) Then 'Target has filter
                                        FormDataX.ParentRow = DRow
                                        FormDataX.RefreshData(WhereSelect)
                                        If DRows.Count > 0 Then
                                            FormDataX.ParentRows.Clear()
                                            FormDataX.ParentRows.Add(DRows(0))
                                        End If
                                    End If
                                    ' The cascade continues from the candidate's first table row,
                                    ' not its current grid row, and runs even when no refresh was
                                    ' needed; an empty filter stops it.
                                    If FormDataX.DTab.Rows.Count > 0 Then FormCoordinateChildren(FormDataX.metaFormRelation, FormDataX.DTab, FormDataX.DTab.Rows(0))
                                End If
                            Else
                                ' Charts receive the rows directly and build nothing from SQL
                                ' here.
                                FormDataX.ParentRow = DRow
                                FormDataX.RefreshData(DRows)
                            End If
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Builds a window's starting filter and parent rows from up to three ancestors that are data
    ''' forms (not type 10, SQL not empty), nearest first; folders in between are skipped. Example:
    ''' if parent B is a folder and grandparent A a data form, FRel holds only A, and A supplies
    ''' ParentRow. Each collected ancestor with an open FormData and a loaded table replaces
    ''' SQLSelect with GetFormWhere's result for its rows. With no such window, SQLSelect stays the
    ''' form's own SQL from GetSQL.
    ''' </summary>
    Public Sub FormCoordinateParent(ByVal MetaFormRelation As metaFormRelation, ByRef SQLSelect As String, ByRef ParentRow As DataRow, ByRef ParentRows As List(Of DataRow))
        Dim FRel(4) As Guid
        Try

            ' ParentRows is the caller's list and is filled in place, so it must already exist.
            ParentRows.Clear()
            Dim Count As Integer = 0
            ' For a chart relation SQLSelect is left as passed.
            If Not IsNothing(MetaFormRelation.metaForm) Then SQLSelect = DBUtilities.dbMisc.GetSQL(ConnectData, MetaFormRelation.metaForm.SQLSelect)

            ' A non-empty sFormRelationId is taken to mean ParentMetaFormRelation is set; each
            ' deeper level is checked only when the level above has a parent.
            If MetaFormRelation.sFormRelationId <> Nothing Then
                If Not IsNothing(MetaFormRelation.ParentMetaFormRelation.metaForm) Then
                    If MetaFormRelation.ParentMetaFormRelation.metaForm.FormType <> 10 Then
                        If MetaFormRelation.ParentMetaFormRelation.metaForm.SQLSelect <> "" Then
                            FRel(Count) = MetaFormRelation.ParentMetaFormRelation.FormRelationId
                            Count = Count + 1
                        End If
                    End If
                End If

                If MetaFormRelation.ParentMetaFormRelation.sFormRelationId <> Nothing Then
                    If Not IsNothing(MetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.metaForm) Then
                        If MetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.metaForm.FormType <> 10 Then
                            If MetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.metaForm.SQLSelect <> "" Then
                                FRel(Count) = MetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.FormRelationId
                                Count = Count + 1
                            End If
                        End If
                    End If

                    If MetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.sFormRelationId <> Nothing Then
                        If Not IsNothing(MetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.metaForm) Then
                            If MetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.metaForm.FormType <> 10 Then
                                If MetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.metaForm.SQLSelect <> "" Then
                                    FRel(Count) = MetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.FormRelationId
                                    Count = Count + 1
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            Dim CountS As Integer
            For i = 0 To Count - 1
                For Each Window In RadDock.DockWindows
                    If Window.HasChildren Then
                        Dim FD As Object = Window.Controls(0)
                        If TypeOf FD Is FormData Then
                            If FD.metaFormRelation.FormRelationId = FRel(i) Then
                                Dim FormData As FormData = FD

                                Dim DTab As DataTable = FormData.DTab
                                If IsNothing(DTab) Then Continue For

                                SQLSelect = GetFormWhere(SQLSelect, DTab, FormData.DataRows)

                                ' The nearest collected ancestor gives ParentRow and all its
                                ' DataRows; each further ancestor adds only its first DataRow.
                                If i = 0 Then
                                    ParentRow = FormData.DataRow


                                    CountS = FormData.DataRows.Count - 1
                                    For j = 0 To CountS
                                        ParentRows.Add(FormData.DataRows(j))
                                    Next
                                Else
                                    If FormData.DataRows.Count > 0 Then ParentRows.Add(FormData.DataRows(0))
                                End If

                            End If
                        End If

                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a SELECT's WHERE clause into a filter for given rows. The SQL is expanded with GetSQL
    ''' and parsed by SQLHandler; the clause is copied once per row, its parameters are filled from
    ''' that row, and the copies are joined in parentheses with ' or '. Example: rows r1 and r2 give
    ''' '(w1) or (w2)', where wN is the clause filled from rN. An empty list fills from a blank
    ''' DTab.NewRow, which is not added to the table. Empty SQL, a missing table or list, or no
    ''' WHERE clause gives ''.
    ''' </summary>
    Private Function GetFormWhere(ByVal SQLSelect As String, ByVal DTab As DataTable, ByVal DRows As List(Of DataRow))
        Try
            If SQLSelect = "" Then Return ""
            If IsNothing(DTab) Then Return ""
            If IsNothing(DRows) Then Return ""

            Dim Where As String = ""
            Dim LSQLH As New SQLUtilities.SQLHandler(ConnectData, DBUtilities.dbMisc.GetSQL(ConnectData, SQLSelect))
            Dim LWhere As String = LSQLH.WhereString
            If LWhere = "" Then
                Where = ""
            ElseIf DRows.Count = 0 Then
                Dim LWhereX = LWhere
                metaMisc.ParameterSubstitute(ConnectData, LWhereX, DTab.NewRow, False, "Is Null")
                Where = "(" & LWhereX & ")"
            Else
                For Each DRow As DataRow In DRows
                    Dim LWhereX = LWhere
                    metaMisc.ParameterSubstitute(ConnectData, LWhereX, DRow, False, "Is Null")
                    If Where = "" Then
                        Where = "(" & LWhereX & ")"
                    Else
                        Where = Where & " or (" & LWhereX & ")"
                    End If
                Next
            End If
            Return Where

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Finds where to go one level up from the current grid row of the active data form, returning
    ''' the target relation in FormRelationId and a row filter in WhereString. A uFormRelationId
    ''' target with a form wins; otherwise the parent chain is climbed past relations with no form
    ''' or no SQL. The filter is the target's detail WHERE clause, or its table's key select when
    ''' there is no detail SQL, filled from the current row. Reaching the root gives an empty id and
    ''' ''.
    ''' </summary>
    Public Sub Uplevel(ByRef FormRelationId As Guid, ByRef WhereString As String)
        Try
            Dim DTab = cFormData.DTab
            If IsNothing(DTab) Then Exit Sub
            ' The row comes from the grid's current row, bound as a DataRowView; DRow is its
            ' underlying DataRow.
            Dim DRowV = cFormData.RadGrid.CurrentRow.DataBoundItem
            If IsNothing(DRowV) Then Exit Sub
            Dim DRow = CType(DRowV, System.Data.DataRowView).Row

            Dim MFr = cFormData.metaFormRelation
            If MFr.uFormRelationId <> Nothing Then
                Dim uFR = metaDB.metaFormRelations.Find(metaFormRelation.FindByFormRelationId(MFr.uFormRelationId))
                If Not IsNothing(uFR) Then
                    If Not IsNothing(uFR.metaForm) Then
                        ' FormRelationId here is the ByRef parameter, which hides the field of the
                        ' same name, so Me.FormRelationId is not changed.
                        FormRelationId = uFR.FormRelationId
                        If uFR.metaForm.SQLSelectDetail = "" Then
                            WhereString = uFR.metaForm.metaDBTable.KeySelect("")
                        Else
                            Dim SQLH As New SQLUtilities.SQLHandler(ConnectData, DBUtilities.dbMisc.GetSQL(ConnectData, uFR.metaForm.SQLSelectDetail))
                            WhereString = SQLH.WhereString
                        End If
                        metaMisc.ParameterSubstitute(ConnectData, WhereString, DRow, False, "Is Null")
                        Exit Sub
                    End If
                End If
            End If

Again:
            ' Each jump back to Again rechecks whether the relation now in MFr has a parent, so
            ' the climb ends at the root even when no ancestor has usable SQL.
            If MFr.sFormRelationId <> Nothing Then
                MFr = MFr.ParentMetaFormRelation
                If IsNothing(MFr.metaForm) Then GoTo Again
                If MFr.metaForm.SQLSelect = "" Then GoTo Again
                FormRelationId = MFr.FormRelationId
                If MFr.metaForm.SQLSelectDetail = "" Then
                    WhereString = MFr.metaForm.metaDBTable.KeySelect("")
                Else
                    Dim SQLH As New SQLUtilities.SQLHandler(ConnectData, DBUtilities.dbMisc.GetSQL(ConnectData, MFr.metaForm.SQLSelectDetail))
                    WhereString = SQLH.WhereString
                End If
                metaMisc.ParameterSubstitute(ConnectData, WhereString, DRow, False, "Is Null")
            Else
                FormRelationId = Nothing
                WhereString = ""
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a filter for the active data form's current DataRow: the detail SQL's WHERE clause,
    ''' or the table's key select when there is no detail SQL, with parameters filled from that row.
    ''' It starts at '' and stays '' when there is no table or row.
    ''' </summary>
    Public Sub RowSelect(ByRef WhereString As String)
        Try
            WhereString = ""
            If IsNothing(cFormData.DTab) Then Exit Sub
            If IsNothing(cFormData.DataRow) Then Exit Sub
            With cFormData.metaFormRelation
                If .metaForm.SQLSelectDetail = "" Then
                    WhereString = .metaForm.metaDBTable.KeySelect("")
                Else
                    Dim SQLH As New SQLUtilities.SQLHandler(ConnectData, DBUtilities.dbMisc.GetSQL(ConnectData, .metaForm.SQLSelectDetail))
                    WhereString = SQLH.WhereString
                End If
            End With
            metaMisc.ParameterSubstitute(ConnectData, WhereString, cFormData.DataRow, False, "Is Null")


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Depth-first, pre-order search from the top level: the first node whose Value equals the
    ''' argument is selected, highlighted and scrolled into view, and a node's children are searched
    ''' before its next sibling. Value is an Object, so = is resolved at run time against the
    ''' relation id each node holds.
    ''' </summary>
    Public Function FindNode(ByVal Value As Object) As Boolean

        Try
            For Each UDTree As Telerik.WinControls.UI.RadTreeNode In TreeView.Nodes
                If UDTree.Value = Value Then
                    UDTree.Selected = True
                    If Not IsNothing(SelectedNode) Then SelectedNode.BackColor = Color.White
                    SelectedNode = UDTree
                    SelectedNode.BackColor = Color.FromArgb(255, 255, 150)
                    SelectedNode.EnsureVisible()
                    Return True
                Else
                    If FindNode(UDTree, Value) Then Return True
                End If
            Next
            Return False

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Same search below one node; it serves the recursion, so a match at any depth returns True
    ''' through every level.
    ''' </summary>
    Public Function FindNode(ByVal PNode As Telerik.WinControls.UI.RadTreeNode, ByVal Value As Object) As Boolean

        Try
            For Each UDTree As Telerik.WinControls.UI.RadTreeNode In PNode.Nodes
                If UDTree.Value = Value Then
                    UDTree.Selected = True
                    If Not IsNothing(SelectedNode) Then SelectedNode.BackColor = Color.White
                    SelectedNode = UDTree
                    SelectedNode.BackColor = Color.FromArgb(255, 255, 150)
                    SelectedNode.EnsureVisible()
                    Return True
                Else
                    If FindNode(UDTree, Value) Then Return True
                End If
            Next
            Return False

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Highlights a known node without searching; a RadTreeNode argument resolves to this overload
    ''' rather than the Object one, which is how SetActiveWindow marks a window's own TNode.
    ''' </summary>
    Public Function FindNode(ByVal TNode As Telerik.WinControls.UI.RadTreeNode) As Boolean

        Try
            TNode.Selected = True
            If Not IsNothing(SelectedNode) Then SelectedNode.BackColor = Color.White
            SelectedNode = TNode
            SelectedNode.BackColor = Color.FromArgb(255, 255, 150)
            SelectedNode.EnsureVisible()
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Cancels dropping a node on itself, dragging a node with AllowDrop off or one other than the
    ''' selected node, or a drop with no position. Otherwise the relation is removed from its old
    ''' parent's list, attached under the new parent and saved.
    ''' </summary>
    Private Sub TreeView_DragEnding(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.RadTreeViewDragCancelEventArgs) Handles TreeView.DragEnding
        Try


            If e.Node.Value = e.TargetNode.Value Then
                e.Cancel = True
                Exit Sub
            ElseIf e.Node.AllowDrop = False Then
                e.Cancel = True
                Exit Sub
            ElseIf e.Node.Value <> TreeView.SelectedNode.Value Then
                e.Cancel = True
                Exit Sub
            ElseIf e.DropPosition = Telerik.WinControls.UI.DropPosition.None Then
                e.Cancel = True
                Exit Sub
            End If

            If TypeOf e.Node.Tag Is metaFormRelation And TypeOf e.TargetNode.Tag Is metaFormRelation Then
                Dim frm1 As metaFormRelation = e.Node.Tag
                Dim mnew As metaFormRelation = frm1.ParentMetaFormRelation
                mnew.metaFormRelations.Remove(frm1)

                If e.DropPosition = Telerik.WinControls.UI.DropPosition.AsChildNode Then
                    Dim frm2 As metaFormRelation = e.TargetNode.Tag
                    frm1.sFormRelationId = frm2.FormRelationId
                    frm2.metaFormRelations.Add(frm1)

                ElseIf e.DropPosition = Telerik.WinControls.UI.DropPosition.BeforeNode Then
                    Dim frm2 As metaFormRelation = e.TargetNode.Tag
                    Dim frm3 As metaFormRelation = frm2.ParentMetaFormRelation
                    frm1.sFormRelationId = frm3.FormRelationId
                    ' For a drop before or after a sibling, the new siblings are first renumbered
                    ' 1, 3, 5 and saved, then the dragged relation gets the even number next to
                    ' the target. Example: with siblings at 1, 3 and 5, dropping before the one at
                    ' 3 gives 2 and after it gives 4, which LoadMenu's sort places between them.
                    ' Renumbering runs after the removal, so the dragged relation takes no slot.
                    For i = 0 To frm3.metaFormRelations.Count - 1
                        frm3.metaFormRelations(i).Sequence = i * 2 + 1
                        frm3.metaFormRelations(i).Save("")
                    Next
                    frm1.Sequence = frm2.Sequence - 1
                    frm3.metaFormRelations.Add(frm1)
                ElseIf e.DropPosition = Telerik.WinControls.UI.DropPosition.AfterNode Then
                    Dim frm2 As metaFormRelation = e.TargetNode.Tag
                    Dim frm3 As metaFormRelation = frm2.ParentMetaFormRelation
                    frm1.sFormRelationId = frm3.FormRelationId
                    For i = 0 To frm3.metaFormRelations.Count - 1
                        frm3.metaFormRelations(i).Sequence = i * 2 + 1
                        frm3.metaFormRelations(i).Save("")
                    Next
                    frm1.Sequence = frm2.Sequence + 1
                    frm3.metaFormRelations.Add(frm1)
                End If

                frm1.Save("")
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected node one place down: all siblings are renumbered 1, 3, 5 in list order
    ''' and saved, then the node gains 3. Example: with A, B, C at 1, 3, 5, B becomes 6 and sorts
    ''' after C. The parent's child nodes are then rebuilt by LoadMenu. A top-level node has no
    ''' parent node, so reading its Tag throws and the message box shows it.
    ''' </summary>
    Public Sub MoveDown()
        Try


            Dim UDNode = TreeView.SelectedNode
            Dim UDNodeParent = UDNode.Parent
            Dim MetaFormRelation As metaFormRelation = UDNode.Tag
            Dim MetaFormRelationParent As metaFormRelation = UDNodeParent.Tag

            For i = 0 To MetaFormRelationParent.metaFormRelations.Count - 1
                MetaFormRelationParent.metaFormRelations(i).Sequence = i * 2 + 1
                MetaFormRelationParent.metaFormRelations(i).Save("")
            Next
            MetaFormRelation.Sequence = MetaFormRelation.Sequence + 3
            MetaFormRelation.Save("")


            UDNodeParent.Nodes.Clear()
            LoadMenu(UDNodeParent, MetaFormRelationParent)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of MoveDown: the node loses 3, so B at 3 becomes 0 and sorts before A at 1.
    ''' </summary>
    Public Sub MoveUp()
        Try
            Dim UDNode = TreeView.SelectedNode
            Dim UDNodeParent = UDNode.Parent
            Dim MetaFormRelation As metaFormRelation = UDNode.Tag
            Dim MetaFormRelationParent As metaFormRelation = UDNodeParent.Tag

            For i = 0 To MetaFormRelationParent.metaFormRelations.Count - 1
                MetaFormRelationParent.metaFormRelations(i).Sequence = i * 2 + 1
                MetaFormRelationParent.metaFormRelations(i).Save("")
            Next
            MetaFormRelation.Sequence = MetaFormRelation.Sequence - 3
            MetaFormRelation.Save("")

            UDNodeParent.Nodes.Clear()
            LoadMenu(UDNodeParent, MetaFormRelationParent)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub


    ''' <summary>
    ''' A checkbox toggle saves the relation's Active flag at once; the error text from Save is not
    ''' shown.
    ''' </summary>
    Private Sub TreeView_NodeCheckedChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles TreeView.NodeCheckedChanged
        Dim ErrorString As String = ""
        Try
            Dim MetaFormRelation As metaFormRelation = e.Node.Tag
            MetaFormRelation.Active = e.Node.CheckState = Telerik.WinControls.Enumerations.ToggleState.On
            MetaFormRelation.Save(ErrorString)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub TreeView_NodeMouseClick(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles TreeView.NodeMouseClick
        LoadNode(e.Node)
    End Sub

    ''' <summary>
    ''' Opens what a click should show. In design view this is a floating 800x600 FormDefinition
    ''' window, or focus on an existing window whose Text equals '#' plus the form or chart name;
    ''' otherwise LoadForm with activation. LoadParents is reset first, so clicks always open
    ''' ancestors. Clearing SearchBox afterwards also clears the tree filter through
    ''' SearchBox_TextChanged.
    ''' </summary>
    Public Sub LoadNode(ByVal Node As Telerik.WinControls.UI.RadTreeNode)

        LoadParents = True
        If DesignView Then
            If TypeOf Node.Tag Is metaFormRelation Then
                Dim FormTitle As String = ""
                Dim MetaFormRelation As metaFormRelation = Node.Tag
                If IsNothing(MetaFormRelation.metaForm) Then
                    FormTitle = "#" & MetaFormRelation.metaChart.ChartName
                Else
                    FormTitle = "#" & MetaFormRelation.metaForm.FormName
                End If

                For Each Window In RadDock.DockWindows
                    If Window.Text = FormTitle Then
                        Window.Select()
                        Exit Sub
                    End If
                Next

                Dim uWindow = RadDock.DockControl(New FormDefinition(DB, CType(Node.Tag, metaFormRelation)), Telerik.WinControls.UI.Docking.DockPosition.Right, Telerik.WinControls.UI.Docking.DockType.Document)
                uWindow.Margin = New System.Windows.Forms.Padding(0)
                uWindow.DefaultFloatingSize = New Size(800, 600)
                uWindow.DockState = Telerik.WinControls.UI.Docking.DockState.Floating
                uWindow.Select()
            End If
        Else
            LoadForm(Node, True)
        End If

        Node.Expand()
        SearchBox.Text = ""


    End Sub


    ''' <summary>
    ''' Runs on each activation: sets the shared cFormPage to this page, sets the tab strip content
    ''' area's opacity to 0 as DockWindowAdded does, and routes the window to SetActiveWindow.
    ''' </summary>
    Private Sub RadDock_ActiveWindowChanged(sender As Object, e As Telerik.WinControls.UI.Docking.DockWindowEventArgs) Handles RadDock.ActiveWindowChanged
        cFormPage = Me

        If IsNothing(e.DockWindow) Then Exit Sub

        e.DockWindow.DockTabStrip.TabStripElement.ContentArea.Opacity = 0


        SetActiveWindow(e.DockWindow)

    End Sub

    ''' <summary>
    ''' Syncs shared state with the activated window: records it in cFormData, cFormPivot or
    ''' cFormChart and highlights its tree node, by its own TNode when known, otherwise by a search
    ''' on the relation id. It then calls the data form's SetActiveWindow, or selects the main
    ''' form's charts tab and calls the chart's SetMenu.
    ''' </summary>
    Public Sub SetActiveWindow(ByVal DockWindow As Telerik.WinControls.UI.Docking.DockWindow)
        If DockWindow.HasChildren Then
            Dim FD = DockWindow.Controls(0)
            Try
                If DateDiff(DateInterval.Hour, Now(), Sys.LoginDate) > 11 Then
                    MsgBox("Login period expired - Restart programme")
                    cFormMain.Close()
                End If
            Catch ex As Exception

            End Try

            If TypeOf FD Is FormData Then
                cFormData = FD
                CurrentFormData = FD
                If IsNothing(cFormData.TNode) Then
                    FindNode(cFormData.metaFormRelation.FormRelationId)
                Else
                    FindNode(cFormData.TNode)
                End If

                cFormData.SetActiveWindow()

            ElseIf TypeOf FD Is FormPivot Then
                cFormPivot = FD
                FindNode(cFormPivot.metaFormRelation.FormRelationId)
                If IsNothing(cFormPivot.TNode) Then
                    FindNode(cFormPivot.metaFormRelation.FormRelationId)
                Else
                    FindNode(cFormPivot.TNode)
                End If


            ElseIf TypeOf FD Is FormChart Then
                cFormChart = FD
                CurrentFormChart = FD
                If IsNothing(cFormChart.TNode) Then
                    FindNode(cFormChart.MetaFormRelation.FormRelationId)
                Else
                    FindNode(cFormChart.TNode)
                End If

                cFormMain.ChartsTab.IsSelected = True
                cFormChart.SetMenu()

            End If
        End If
    End Sub


    ''' <summary>
    ''' The data form being left is saved before another window takes focus; Save's error text is
    ''' discarded.
    ''' </summary>
    Private Sub RadDock_ActiveWindowChanging(sender As Object, e As Telerik.WinControls.UI.Docking.DockWindowCancelEventArgs) Handles RadDock.ActiveWindowChanging
        Dim ErrorString = ""

        Try
            If Not IsNothing(e.OldWindow) Then
                With e.OldWindow
                    Dim FD = .Controls(0)
                    If TypeOf FD Is FormData Then

                        Dim FormData As FormData = FD
                        FormData.Save(ErrorString)

                    End If
                End With
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same sync as SetActiveWindow for a newly docked window, without calling into the form. A
    ''' data form selects the main form's forms tab outside design view and picks its DrawingId in
    ''' the drawing list when it has one.
    ''' </summary>
    Private Sub RadDock_DockWindowAdded(sender As Object, e As Telerik.WinControls.UI.Docking.DockWindowEventArgs) Handles RadDock.DockWindowAdded
        e.DockWindow.DockTabStrip.TabStripElement.ContentArea.Opacity = 0

        If e.DockWindow.HasChildren Then
            Dim FD = e.DockWindow.Controls(0)

            If TypeOf FD Is FormData Then
                cFormData = FD
                CurrentFormData = FD
                If Not DesignView Then cFormMain.FormsTab.IsSelected = True

                If IsNothing(cFormData.TNode) Then
                    FindNode(cFormData.metaFormRelation.FormRelationId)
                Else
                    FindNode(cFormData.TNode)
                End If
                If cFormData.metaForm.DrawingId <> Nothing Then
                    cFormMain.FormsDrawingList.SelectedValue = cFormData.metaForm.DrawingId
                End If

            ElseIf TypeOf FD Is FormChart Then
                cFormChart = FD
                CurrentFormChart = FD
                cFormMain.ChartsTab.IsSelected = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Here e.NewWindow is the window being closed. With unsaved changes it is activated and the
    ''' user chooses: Yes (6) saves, No (7) rejects the changes, and anything else cancels the
    ''' close, sets Abort and reselects the window.
    ''' </summary>
    Private Sub RadDock_DockWindowClosing(sender As Object, e As Telerik.WinControls.UI.Docking.DockWindowCancelEventArgs) Handles RadDock.DockWindowClosing
        If e.NewWindow.HasChildren Then
            Dim FD = e.NewWindow.Controls(0)

            If TypeOf FD Is FormData Then
                Dim FormData As FormData = FD

                If FormData.HasChanges Then
                    RadDock.ActivateWindow(e.NewWindow)

                    Dim Answer As Integer
                    If Sys.Setup = "DK" Then
                        Answer = (MsgBox("Formular: " & FormData.metaForm.FormName & " har opdateringer" & vbCrLf & vbCrLf & "Gem Opdateringer?", MsgBoxStyle.YesNoCancel))
                    Else
                        Answer = (MsgBox("Form: " & FormData.metaForm.FormName & " has changes" & vbCrLf & vbCrLf & "Save Changes?", MsgBoxStyle.YesNoCancel))
                    End If

                    If Answer = 6 Then
                        FormData.Save("")
                    ElseIf Answer = 7 Then
                        FormData.RejectChanges()

                    Else
                        e.Cancel = True
                        Abort = True
                        e.NewWindow.Select()

                    End If
                End If


            End If
        End If

    End Sub
    ''' <summary>
    ''' Closes each window that hosts FormData, FormChart, FormBrowser or FormDefinition; other
    ''' windows stay. Each close changes RadDock.DockWindows, so the loop restarts from the first
    ''' window after every close. Example: Cancel in the unsaved-changes prompt sets Abort, the
    ''' restart exits at once, and the remaining windows stay open.
    ''' </summary>
    Public Sub CloseAll()
        Abort = False

Again:
        For Each Window In RadDock.DockWindows
            If Abort Then Exit For
            If Window.HasChildren Then
                Window.CloseAction = Telerik.WinControls.UI.Docking.DockWindowCloseAction.Close
                Dim FD = Window.Controls(0)

                If TypeOf FD Is FormData Then
                    Window.Close()
                    GoTo Again
                ElseIf TypeOf FD Is FormChart Then
                    Window.Close()
                    GoTo Again
                ElseIf TypeOf FD Is FormBrowser Then
                    Window.Close()
                    GoTo Again
                ElseIf TypeOf FD Is FormDefinition Then
                    Window.Close()
                    GoTo Again
                End If
            End If
        Next

    End Sub


    'Control layout and modify
    Private Sub DocumentContainer_ControlAdded(ByVal sender As Object, ByVal e As ControlEventArgs) Handles DocumentContainer.ControlAdded
        ' Each control added to the document container goes through ModifyLayout together with all
        ' its descendants.
        ModifyLayout(e.Control)
    End Sub

    ''' <summary>
    ''' Removes padding from each DocumentTabStrip found under the control by walking its Controls
    ''' recursively; the child indexes address fixed positions inside the tab strip element's own
    ''' element tree.
    ''' </summary>
    Public Sub ModifyLayout(ByVal sControl As Object)
        If TypeOf sControl Is Telerik.WinControls.UI.Docking.DocumentTabStrip Then
            sControl.TabStripElement.Padding = New Padding(0)
            sControl.TabStripElement.Children(1).Padding = New Padding(0)
            sControl.TabStripElement.Children(0).Children(1).Padding = New Padding(0)
        End If

        For Each Control In sControl.controls

            ModifyLayout(Control)
        Next


    End Sub


    Private Sub SearchBox_KeyDown(sender As Object, e As KeyEventArgs) Handles SearchBox.KeyDown
        ' Escape clears the search, which removes the filter through TextChanged.
        If e.KeyCode = Keys.Escape Then SearchBox.Text = ""
    End Sub

    Private Sub SearchBox_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles SearchBox.MouseDoubleClick
        SearchBox.Text = ""
    End Sub

    Private Sub SearchBox_TextChanged(sender As Object, e As EventArgs) Handles SearchBox.TextChanged
        Try
            ' The search text is used as the tree filter; DoEvents repaints the filtered tree as
            ' the user types, and errors are ignored.
            TreeView.Filter = SearchBox.Text
            Application.DoEvents()
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Design view only: adds a new relation under the selected relation, or under the page root
    ''' when the selection is missing or is not a relation, rebuilds the tree from
    ''' Me.FormRelationId, selects the new node by id and docks a definition window for it, which
    ''' unlike LoadNode is not floated.
    ''' </summary>
    Public Sub AddFolder()
        Try

            If DesignView Then
                Dim UDNode = TreeView.SelectedNode
                Dim MetaFormRelation As metaFormRelation
                If Not IsNothing(UDNode) Then
                    If TypeOf UDNode.Tag Is metaFormRelation Then
                        MetaFormRelation = UDNode.Tag
                    Else
                        MetaFormRelation = metaPage.FormRelationById(metaPage.FormRelationId)
                    End If
                Else
                    MetaFormRelation = metaPage.FormRelationById(metaPage.FormRelationId)
                End If

                Dim NewMetaFormRelation As New metaFormRelation(metaPage, MetaFormRelation)

                TreeView.Nodes.Clear()
                LoadMenu(Nothing, metaPage.FormRelationById(FormRelationId))
                FindNode(NewMetaFormRelation.FormRelationId)
                UDNode = TreeView.SelectedNode

                Dim UD As Telerik.WinControls.UI.Docking.HostWindow = RadDock.DockControl(New FormDefinition(DB, CType(UDNode.Tag, metaFormRelation)), Telerik.WinControls.UI.Docking.DockPosition.Right, Telerik.WinControls.UI.Docking.DockType.Document)
                UD.Margin = New System.Windows.Forms.Padding(0)
                UD.DefaultFloatingSize = New Size(800, 600)


            Else
                MsgBox("This function requires design view", MsgBoxStyle.Critical)
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Design view only: deletes the selected relation from the metadata and then removes its node;
    ''' Delete's error text is not shown.
    ''' </summary>
    Public Sub DeleteFolder()
        Dim ErrorString As String = ""
        Try
            If DesignView Then
                Dim UDNode = TreeView.SelectedNode
                If TypeOf UDNode.Tag Is metaFormRelation Then
                    Dim MetaFormRelation As metaFormRelation
                    MetaFormRelation = UDNode.Tag
                    MetaFormRelation.Delete(ErrorString)
                    UDNode.Remove()
                End If
            Else
                MsgBox("This function requires design view", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Stretches the search box and the tree to the folder window's width and gives the tree the
    ''' height left under the search box; their tops are not set here.
    ''' </summary>
    Private Sub FolderWindow_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles FolderWindow.Resize
        SearchBox.Left = 0
        SearchBox.Width = FolderWindow.Width
        TreeView.Left = 0
        TreeView.Width = FolderWindow.Width
        TreeView.Height = FolderWindow.Height - SearchBox.Height
    End Sub

    ''' <summary>
    ''' Builds a shortcut to the selected node's relation. For a form, the name is the active data
    ''' form's caption when its grid holds exactly one row, else the form name, and the captions of
    ''' the parent's and grandparent's open windows are prefixed with ' &gt; '. Example: DBShort X,
    ''' parent window 'Customers' and form 'Orders' with several rows give 'X: Customers &gt;
    ''' Orders'. The shortcut stores the page id, the relation id and cFormData.SQLSelect; a chart
    ''' gets an empty filter. Any other node gives Nothing.
    ''' </summary>
    Public Function DBShortcut() As DBShortcut

        Try
            Dim NName As String
            Dim UDNode = TreeView.SelectedNode

            If TypeOf UDNode.Tag Is metaFormRelation Then
                Dim MetaFormRelation As metaFormRelation = UDNode.Tag
                If Not IsNothing(MetaFormRelation.metaForm) Then
                    ' The name parts come from cFormData, the data form activated last, not from
                    ' the selected node's own window.
                    If cFormData.RadGrid.Rows.Count = 1 Then
                        NName = cFormData.Text

                    Else
                        NName = cFormData.metaForm.FormName
                    End If

                    If Not IsNothing(MetaFormRelation.ParentMetaFormRelation) Then
                        If MetaFormRelation.ParentMetaFormRelation.FormRelationId <> Nothing Then
                            For Each Window In RadDock.DockWindows
                                If Window.HasChildren Then
                                    Dim FD As Object = Window.Controls(0)
                                    If TypeOf FD Is FormData Then
                                        If FD.metaFormRelation.FormRelationId = MetaFormRelation.ParentMetaFormRelation.FormRelationId Then
                                            Dim FormD As FormData = FD
                                            NName = FormD.Text & " > " & cFormData.metaForm.FormName
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next


                            If Not IsNothing(MetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation) Then
                                If MetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.FormRelationId <> Nothing Then
                                    For Each Window In RadDock.DockWindows
                                        If Window.HasChildren Then
                                            Dim FD As Object = Window.Controls(0)
                                            If TypeOf FD Is FormData Then
                                                If FD.metaFormRelation.FormRelationId = MetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.FormRelationId Then
                                                    Dim FormD As FormData = FD
                                                    NName = FormD.Text & " > " & NName
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                    Next

                                    If Not IsNothing(MetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation) Then
                                        If MetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.FormRelationId <> Nothing Then
                                            For Each Window In RadDock.DockWindows
                                                If Window.HasChildren Then
                                                    Dim FD As Object = Window.Controls(0)
                                                    If TypeOf FD Is FormData Then
                                                        If FD.metaFormRelation.FormRelationId = MetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.ParentMetaFormRelation.FormRelationId Then
                                                            Dim FormD As FormData = FD
                                                            NName = FormD.Text & " > " & cFormData.metaForm.FormName
                                                            Exit For
                                                        End If
                                                    End If
                                                End If
                                            Next

                                        End If
                                    End If
                                End If
                            End If

                        End If
                    End If

                    NName = DB.DBShort & ": " & NName
                    DBShortcut = New DBShortcut(DB, NName, MetaFormRelation.metaPage.PageId, MetaFormRelation.FormRelationId, cFormData.SQLSelect)
                    Exit Function

                ElseIf Not IsNothing(MetaFormRelation.metaChart) Then
                    ' A top-level chart (empty parent id) takes cFormData's form name; below a
                    ' parent, the chart caption is used unless the parent's data window is open,
                    ' in which case that window's caption and cFormData's form name are used.
                    If MetaFormRelation.ParentMetaFormRelation.FormRelationId = Nothing Then
                        NName = cFormData.metaForm.FormName
                    Else
                        NName = cFormChart.Text
                        For Each Window In RadDock.DockWindows
                            If Window.HasChildren Then
                                Dim FD As Object = Window.Controls(0)
                                If TypeOf FD Is FormData Then
                                    If FD.metaFormRelation.FormRelationId = MetaFormRelation.ParentMetaFormRelation.FormRelationId Then
                                        Dim FormD As FormData = FD
                                        NName = FormD.Text & " > " & cFormData.metaForm.FormName
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    End If
                    DBShortcut = New DBShortcut(DB, NName, MetaFormRelation.metaPage.PageId, MetaFormRelation.FormRelationId, "")
                    Exit Function

                End If

            End If

            Return Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns FolderName prefixed with the caption of the open window of the data form's parent
    ''' relation, as 'Caption &gt; FolderName'; with no such window the name comes back unchanged.
    ''' </summary>
    Public Function FolderPath(ByVal FormData As FormData, ByVal FolderName As String) As String
        Try
            FolderPath = FolderName
            For Each Window In RadDock.DockWindows

                If Window.HasChildren Then
                    Dim FD As Object = Window.Controls(0)

                    If TypeOf FD Is FormData Then

                        If FD.metaFormRelation.FormRelationId = FormData.metaFormRelation.ParentMetaFormRelation.FormRelationId Then
                            Dim FormD As FormData = FD
                            FolderPath = FormD.Text & " > " & FolderPath
                            FolderPath(FormD, FolderPath)
                            Exit For
                        End If
                    End If

                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' The previous document is activated before the current one closes, so focus moves to it; the
    ''' close still goes through the unsaved-changes prompt in RadDock_DockWindowClosing.
    ''' </summary>
    Public Sub CloseActiveWindow()
        Dim ErrorString = ""

        Try
            Dim Window As Telerik.WinControls.UI.Docking.DockWindow = RadDock.ActiveWindow
            RadDock.DocumentManager.ActivatePreviousDocument()
            Window.Close()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub PreviousWindow()
        Dim ErrorString = ""

        Try

            RadDock.DocumentManager.ActivatePreviousDocument()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Public Sub NextWindow()
        Dim ErrorString = ""

        Try

            RadDock.DocumentManager.ActivateNextDocument()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


End Class
