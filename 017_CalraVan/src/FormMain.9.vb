' Fills the main form's side panels and ribbon lists from database queries, and passes ribbon
' button clicks to whichever data form or drawing form is currently open. The loaders build tables
' through DBUtilities.dbTable, then either build Telerik tree nodes or bind the tables to
' drop-down lists, and finally choose a default selection. Each loader swallows exceptions, so a
' failed step leaves its control partly filled. The FindNode overloads search a tree depth-first
' by node value; the new-drawing handler uses them after it saves a row and reloads the list.
' Option Compare Text makes every String comparison below case-insensitive, including the Setup,
' Tag, DBFormat and FindNode checks.
Option Compare Text

Imports System.Windows.Forms
Imports SystemUtilities2.sysMisc2
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.Localization
Imports Utilities.Strings
Imports MetaDataUtilities2.Metadata
Imports DBUtilities.dbMisc
Imports Telerik.WinControls.Export

Partial Public Class FormMain : Inherits RadRibbonForm

#Region "Microbuilder"

    ''' <summary>
    ''' Binds MBuilderList to all MBuilders rows, keyed by MBuilderId and sorted by Sequence then
    ''' name, and then appends the nine viewport layout choices. The empty Catch means a query
    ''' failure also skips the layout list, because the failure happens before it is filled.
    ''' </summary>
    Public Sub LoadMBuilderList()

        ' ********************************************************************************
        ' *** Load MBuilders
        ' ***
        Dim dt As DataTable
        Dim I As Integer = 0
        Dim Errmsg As String = ""
        Try
            ' Errmsg is handed to dbTable to collect error text, but nothing reads it afterwards,
            ' so only an exception stops the method.
            dt = New DBUtilities.dbTable(sys.ConnectMBuilder,
                                      "SELECT MBuilders.* FROM MBuilders ORDER BY MBuilders.Sequence, MBuilders.MBuilder",
                                      "MBuilders", False, False, Errmsg, Nothing).DataTable
            MBuilderList.DataSource = dt
            MBuilderList.ValueMember = "MBuilderId"
            MBuilderList.DisplayMember = "MBuilder"
            ' Picks the second row (index 1), not the first, and only when there are at least two
            ' rows; with a single row the selection is left as binding set it.
            If dt.Rows.Count > 1 Then MBuilderList.SelectedIndex = 1
            ' Zero selection length stops the editable text from showing as highlighted after the
            ' list is bound.
            MBuilderList.SelectionLength = 0
            MBuilderList.Alignment = ContentAlignment.TopLeft


            ' *** Load Layout Types
            MBLayoutTypesList.Items.Add(New RadListDataItem("Single", devDept.Eyeshot.viewportLayoutType.Single))
            ' Each item pairs a display label with an Eyeshot viewportLayoutType value, so the
            ' selected item's Value can be used as the layout directly; item order fixes the
            ' indexes, and index 0 is Single.
            MBLayoutTypesList.Items.Add(New RadListDataItem("Stacked", devDept.Eyeshot.viewportLayoutType.Stacked))
            MBLayoutTypesList.Items.Add(New RadListDataItem("Two - Horizontal", devDept.Eyeshot.viewportLayoutType.TwoHorizontal))
            MBLayoutTypesList.Items.Add(New RadListDataItem("Two - Vertical", devDept.Eyeshot.viewportLayoutType.TwoVertical))
            MBLayoutTypesList.Items.Add(New RadListDataItem("Three - One On Bottom", devDept.Eyeshot.viewportLayoutType.ThreeOneOnBottom))
            MBLayoutTypesList.Items.Add(New RadListDataItem("Three - One On Top", devDept.Eyeshot.viewportLayoutType.ThreeOneOnTop))
            MBLayoutTypesList.Items.Add(New RadListDataItem("Three - One On Left", devDept.Eyeshot.viewportLayoutType.ThreeOneOnLeft))
            MBLayoutTypesList.Items.Add(New RadListDataItem("Three - One On Right", devDept.Eyeshot.viewportLayoutType.ThreeOneOnRight))
            MBLayoutTypesList.Items.Add(New RadListDataItem("Four", devDept.Eyeshot.viewportLayoutType.Four))
            MBLayoutTypesList.SelectedIndex = 0
            MBLayoutTypesList.SelectionLength = 0

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Display Lists"

#Region "Maps"

    ''' <summary>
    ''' Rebuilds MapList as one bold blue root with a child node for each map, each child carrying
    ''' its MapId as Value. The root label depends on the Setup language, but its Value does not.
    ''' </summary>
    Public Sub LoadMapList()

        ' ********************************************************************************
        ' *** Load MapList
        ' ***
        Dim MapNode As New RadTreeNode
        Dim dtMap As DataTable
        Dim oM As DataRow
        Dim MapNodeSub As RadTreeNode

        Dim ErrMsg As String = ""

        Try

            MapList.Nodes.Clear()

            MapNode = New RadTreeNode
            ' Case-insensitive because of Option Compare Text, so a Setup of "dk" also gets the
            ' Danish label.
            If sys.Setup = "DK" Then
                MapNode.Text = "Kort"
            Else
                MapNode.Text = "Maps"
            End If
            ' The root keeps the fixed string value "Maps" in every language, so FindNode can
            ' locate it by that string.
            MapNode.Value = "Maps"
            MapNode.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
            MapNode.ForeColor = System.Drawing.Color.Blue
            MapList.Nodes.Add(MapNode)
            ' Single quotes in Setup are doubled so the value stays one SQL literal. The WHERE
            ' clause tests a column of the joined table, so only maps that have a description row
            ' for the current setup come back.
            dtMap = New DBUtilities.dbTable(sys.ConnectMap,
                                          "SELECT Maps.*, MapDescriptions.MapName AS SetupName, MapDescriptions.Description AS SetupDescription " &
                                          "FROM Maps LEFT JOIN MapDescriptions ON Maps.[MapId] = MapDescriptions.[MapId] " &
                                          "WHERE (((MapDescriptions.Setup)='" & Replace(sys.Setup, "'", "''") & "')) " &
                                          "ORDER BY Maps.Sequence, MapDescriptions.MapName, Maps.MapName",
                                          "Maps", False, False, ErrMsg, Nothing).DataTable

            For Each oM In dtMap.Rows
                MapNodeSub = New RadTreeNode
                MapNodeSub.Value = oM("MapId")
                ' Prefers the setup-specific name, then the map's own MapName, then an empty
                ' label.
                MapNodeSub.Text = Nz(oM("SetupName"), Nz(oM("MapName"), ""))
                MapNodeSub.ForeColor = System.Drawing.Color.Black
                MapNodeSub.CheckType = CheckType.None
                MapNodeSub.Image = My.Resources.Map
                MapNode.Nodes.Add(MapNodeSub)
            Next
            MapNode.Expand()
            ' The root, not the first map, starts out selected.
            MapNode.Selected = True

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Depth-first, pre-order search over the top-level nodes and all their descendants; it returns
    ''' the first hit, or Nothing. A node matches only when both values are Guid or both are String,
    ''' so nodes with Nothing or other value types are never returned.
    ''' </summary>
    Public Function FindNode(RadTreeView As RadTreeView, NodeValue As Object) As Telerik.WinControls.UI.RadTreeNode

        ' *** Find a Node by value
        Try
            For Each n As RadTreeNode In RadTreeView.Nodes
                If TypeOf (n.Value) Is System.Guid And TypeOf (NodeValue) Is System.Guid Then
                    ' Late-bound Object comparison; for the String branch Option Compare Text
                    ' applies, so searching "maps" finds the "Maps" root.
                    If n.Value = NodeValue Then
                        Return n
                    End If
                ElseIf TypeOf (n.Value) Is String And TypeOf (NodeValue) Is String Then
                    If n.Value = NodeValue Then
                        Return n
                    End If
                End If
                ' Searches the whole subtree before moving to the next sibling, so a deep match
                ' under an early node wins over a later top-level match.
                Dim ds As RadTreeNode = FindNode(n, NodeValue)
                If Not IsNothing(ds) Then
                    Return ds
                End If
            Next
            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Same matching rules as the tree overload, but the search starts at the children of the given
    ''' node; the node itself is never tested.
    ''' </summary>
    Public Function FindNode(RadTreeNode As RadTreeNode, NodeValue As Object) As Telerik.WinControls.UI.RadTreeNode

        ' *** Find a Node by value
        Try
            For Each n As RadTreeNode In RadTreeNode.Nodes
                If TypeOf (n.Value) Is System.Guid And TypeOf (NodeValue) Is System.Guid Then
                    If n.Value = NodeValue Then
                        Return n
                    End If
                ElseIf TypeOf (n.Value) Is String And TypeOf (NodeValue) Is String Then
                    If n.Value = NodeValue Then
                        Return n
                    End If
                End If
                Dim ds As RadTreeNode = FindNode(n, NodeValue)
                If Not IsNothing(ds) Then
                    Return ds
                End If
            Next
            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

#End Region

#Region "Reports"

    ''' <summary>
    ''' Rebuilds ReportList as root, then one group node per DBFormat, then one node per report. It
    ''' binds the same table to FormsReportList, then fills the zoom and output-format lists, in
    ''' that order inside one Try.
    ''' </summary>
    Public Sub LoadReportList()

        Dim Node As New RadTreeNode
        Dim dtR As DataTable
        Dim [oR] As Object
        Dim nodeSub As RadTreeNode
        Dim SQL As String = ""
        Dim Error_Renamed As String = ""

        Dim DBFormat As String
        Dim DBFormatNode As RadTreeNode

        ' *** Load Lists
        ' ***
        Try

            ReportList.Nodes.Clear()

            Node = New RadTreeNode
            If sys.Setup = "DK" Then
                Node.Text = "Rapporter"
            Else
                Node.Text = "Reports"
            End If
            ' A Nothing value means FindNode never matches the root.
            Node.Value = Nothing
            Node.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
            Node.ForeColor = System.Drawing.Color.Blue
            ReportList.Nodes.Add(Node)
            SQL = ""
            SQL &= "Select Reports.*, ReportDescriptions.[Report] As rpReportName, ReportDescriptions.Title AS rpTitle" & vbCrLf
            SQL &= "FROM Reports LEFT JOIN ReportDescriptions ON Reports.ReportId = ReportDescriptions.ReportId" & vbCrLf
            ' Keeps reports described for the current setup as well as reports with no description
            ' at all. A report whose descriptions are all for other setups is dropped.
            SQL &= "WHERE ReportDescriptions.Setup = '" & Replace(sys.Setup, "'", "''") & "' OR ReportDescriptions.Setup Is Null" & vbCrLf
            ' Sorting by DBFormat first keeps rows of the same format next to each other, which
            ' the grouping loop below depends on.
            SQL &= "ORDER BY Reports.DBFormat, Reports.Sequence"
            dtR = New DBUtilities.dbTable(sys.ConnectSystem, SQL, "Reports", False, False, Error_Renamed, Nothing).DataTable

            DBFormat = ""
            DBFormatNode = New RadTreeNode
            For Each [oR] In dtR.Rows
                ' Starts a new group only when the format differs from the previous row's. For
                ' example, rows with formats A, A, B give two group nodes, holding two reports and
                ' one. The comparison ignores case.
                If DBFormat <> [oR]("DBFormat") Then
                    DBFormatNode = New RadTreeNode
                    DBFormatNode.Value = [oR]("DBFormat")
                    DBFormatNode.Text = [oR]("DBFormat")
                    DBFormatNode.ForeColor = System.Drawing.Color.Black
                    DBFormatNode.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                    Node.Nodes.Add(DBFormatNode)
                    DBFormat = [oR]("DBFormat")
                End If

                nodeSub = New RadTreeNode
                nodeSub.Value = [oR]("ReportId")
                ' Example: Sequence 7 and name Sales give "007 Sales". A missing Sequence gives
                ' "000", and a missing setup-specific name falls back to the Report column.
                nodeSub.Text = Format(Nz([oR]("Sequence"), 0), "000") & " " & Nz([oR]("rpReportName"), [oR]("Report"))
                nodeSub.ForeColor = System.Drawing.Color.Black
                nodeSub.Image = My.Resources.Report
                DBFormatNode.Nodes.Add(nodeSub)
            Next
            Node.ExpandAll()
            ' Selects the first format group, not a report node.
            If Node.Nodes.Count > 0 Then Node.Nodes(0).Selected = True

            ' The Display column is added only after the tree is built, so it has no effect on the
            ' tree; each value reads like "Sales - Access".
            dtR.Columns.Add("Display")
            For Each [oR] In dtR.Rows
                [oR]("Display") = [oR]("rpReportName") & " - " & [oR]("DBFormat")
            Next

            FormsReportList.DataSource = dtR
            FormsReportList.ValueMember = "ReportId"
            FormsReportList.DisplayMember = "Display"
            ' Defaults to the first report in DBFormat, Sequence order.
            If dtR.Rows.Count > 0 Then FormsReportList.SelectedValue = dtR.Rows(0)("ReportId")
            FormsReportList.SelectionStart = 0
            FormsReportList.SelectionLength = 0


            ' *** Load ReportDisplay List
            ' ***
            DList = New DataTable
            ' DList is replaced with a new table here and again below rather than cleared, so each
            ' list keeps its own bound table.
            DList.Columns.Add("Factor", GetType(Single))
            DList.Columns.Add("Display", GetType(String))
            ' Factor is the scale multiplier shown as a percentage; for example, 0.5 displays as
            ' 50%.
            AddDataRow(DList, 0.1, "10%")
            AddDataRow(DList, 0.25, "25%")
            AddDataRow(DList, 0.5, "50%")
            AddDataRow(DList, 0.75, "75%")
            AddDataRow(DList, 1.0, "100%")
            AddDataRow(DList, 1.25, "125%")
            AddDataRow(DList, 1.5, "150%")
            AddDataRow(DList, 1.75, "175%")
            AddDataRow(DList, 2.0, "200%")
            ReportZoomDropDownList.DataSource = DList
            ReportZoomDropDownList.ValueMember = "Factor"
            ReportZoomDropDownList.DisplayMember = "Display"
            ' Index 0 makes 10%, the smallest factor, the default zoom.
            ReportZoomDropDownList.SelectedIndex = 0

            ' *** Load Report Formats List
            ' ***
            DList = New DataTable
            DList.Columns.Add("DisplayId", GetType(Integer))
            DList.Columns.Add("Display", GetType(String))
            ' Only the screen label changes with the language; the DisplayId values are the same,
            ' so code reading SelectedValue works either way.
            If sys.Setup = "DK" Then
                AddDataRow(DList, 0, "Skærm")
                AddDataRow(DList, 1, "PDF")
                AddDataRow(DList, 2, "Word")
                AddDataRow(DList, 3, "Excel")
                AddDataRow(DList, 5, "Design")
            Else
                AddDataRow(DList, 0, "Screen")
                AddDataRow(DList, 1, "PDF")
                AddDataRow(DList, 2, "Word")
                AddDataRow(DList, 3, "Excel")
                AddDataRow(DList, 5, "Design")
            End If
            FormsReportDisplayList.DataSource = DList
            FormsReportDisplayList.ValueMember = "DisplayId"
            FormsReportDisplayList.DisplayMember = "Display"
            ' Index 1 selects the row with DisplayId 1, PDF.
            FormsReportDisplayList.SelectedIndex = 1

        Catch ex As Exception
        End Try

    End Sub

#End Region

#End Region


    ''' <summary>
    ''' This handler has no Handles clause, unlike the others here, so a click reaches it only
    ''' through an AddHandler attachment.
    ''' </summary>
    Private Sub FormsGroupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The check covers both Nothing and a disposed form, because the shared reference can
        ' outlive the form it points to. OrElse skips reading IsDisposed when the reference is
        ' Nothing.
        If IsNothing(GlobalSettings.cFormData) OrElse GlobalSettings.cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
        Else
            GlobalSettings.cFormData.Group()
        End If
    End Sub

    Private Sub FormsRemoveSortButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormsRemoveSortButton.Click
        If IsNothing(GlobalSettings.cFormData) OrElse GlobalSettings.cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
        Else
            GlobalSettings.cFormData.RemoveSort()
        End If
    End Sub

    ''' <summary>
    ''' Opens at most one FormExcel tool window: an existing one is brought forward, otherwise a new
    ''' one is docked on the right and then floated.
    ''' </summary>
    Private Sub FormExcelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FormsExportExcelButton.Click

        Dim DockWin As DockWindow
        Dim wndLoc As System.Drawing.Rectangle

        Try

            If IsNothing(GlobalSettings.cFormData) OrElse GlobalSettings.cFormData.IsDisposed Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)

            Else

                ' *** Check if the new window is already in use
                For Each x As DockWindow In DockMain.DockWindows
                    If x.HasChildren Then
                        ' Only the first child control of each dock window is checked for a
                        ' FormExcel.
                        If TypeOf x.Controls(0) Is FormExcel Then
                            DockMain.ActivateWindow(x)
                            Exit Sub
                        End If
                    End If
                Next

                ' The float rectangle is 500 by 185, placed relative to this form: 85 pixels past
                ' the width of ToolTabStrip3 from the left edge, and 290 pixels down. FormResize
                ' adjusts it before use.
                wndLoc = New Drawing.Rectangle(Me.Left + Me.ToolTabStrip3.Width + 85, Me.Top + 290, 500, 185)
                ' The new window is given the data form that is current at this moment. Because
                ' the reuse check exits early, later clicks only activate that window and do not
                ' hand it a newer form.
                Dim frmExcel As New FormExcel(sys, GlobalSettings.cFormData)
                DockWin = DockMain.DockControl(frmExcel, DockPosition.Right, DockType.ToolWindow)
                DockMain.FloatWindow(DockWin, FormResize(Me, wndLoc))

            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub FormCSVButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FormsExportCSVButton.Click
        If IsNothing(GlobalSettings.cFormData) OrElse GlobalSettings.cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
        Else
            ' Same open-form check as the other form commands, then a CSV export through the data
            ' form itself.
            GlobalSettings.cFormData.Export(SpreadExportFormat.Csv, "", True)
        End If
    End Sub

    Private Sub FormPdfButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FormsExportPdfButton.Click
        If IsNothing(GlobalSettings.cFormData) OrElse GlobalSettings.cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
        Else
            GlobalSettings.cFormData.Export(SpreadExportFormat.Pdf, "", True)
        End If
    End Sub

    Private Sub FormPrintButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FormsPrintButton.Click
        If IsNothing(GlobalSettings.cFormData) OrElse GlobalSettings.cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
        Else
            GlobalSettings.cFormData.Print()
        End If
    End Sub

    Private Sub FormPrintPreviewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FormsPrintPreviewButton.Click
        If IsNothing(GlobalSettings.cFormData) OrElse GlobalSettings.cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
        Else
            GlobalSettings.cFormData.PrintPreview()
        End If
    End Sub

    Private Sub FormPrintSettingsButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FormsPrintSettingsButton.Click
        If IsNothing(GlobalSettings.cFormData) OrElse GlobalSettings.cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
        Else
            GlobalSettings.cFormData.PrintSettings()
        End If
    End Sub

    ''' <summary>
    ''' Creates a drawing row with a fresh Guid under the selected drawing type, saves it, reloads
    ''' the drawing list and tries to select the new node.
    ''' </summary>
    Private Sub DrawingNewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawingNewButton.Click

        Dim db As DBUtilities.dbTable
        Dim dt As DataTable
        Dim DrawingType As Integer
        Dim Errmsg As String

        Try

            Dim wDrawingId As Guid = Guid.NewGuid
            ' Load new data
            ' ********************************************************************************************
            Errmsg = ""
            Try

                ' The type comes from the selected node, or from its parent when that parent is
                ' tagged DrawingType; otherwise DrawingType stays 0. With no node selected, or a
                ' top-level node without a parent, the access throws and the inner Catch silently
                ' ends the handler before any row is added.
                If DrawingList.SelectedNode.Tag = "DrawingType" Then
                    DrawingType = DrawingList.SelectedNode.Value
                ElseIf DrawingList.SelectedNode.Parent.Tag = "DrawingType" Then
                    DrawingType = DrawingList.SelectedNode.Parent.Value
                End If

                ' The query filters on a Guid that was just generated, so it returns an empty
                ' table with the drDrawing schema, which then serves as the template for the new
                ' row.
                db = New DBUtilities.dbTable(sys.ConnectDraw, "SELECT drDrawing.* FROM drDrawing WHERE DrawingId = {" & wDrawingId.ToString & "}", "drDrawing", True, False, Errmsg, Nothing)
                dt = db.DataTable
                Dim dr As DataRow = dt.NewRow
                dr("DrawingId") = wDrawingId
                dr("Drawing") = "New Drawing"
                dr("DrawingTypeId") = DrawingType
                dr("Active") = True
                dt.Rows.Add(dr)
                ' Errmsg is not checked after Save, so the list is reloaded even when the save
                ' reported an error.
                db.Save(Errmsg)

                LoadDrawList()
                ' The search uses the Guid value, so the new node is found only if LoadDrawList
                ' stores drawing ids as Guid values; otherwise Nothing is assigned.
                Me.DrawingList.SelectedNode = FindNode(Me.DrawingList, wDrawingId)

            Catch ex As Exception
            End Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub DrawingZoomInButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawingZoomInButton.Click
        ' Unlike the database-form commands, the drawing commands exit silently when no drawing
        ' form is open.
        If IsNothing(GlobalSettings.cFormDraw) OrElse GlobalSettings.cFormDraw.IsDisposed Then Exit Sub
        GlobalSettings.cFormDraw.ZoomIn()
    End Sub

    Private Sub DrawingZoomArea_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawingZoomAreaButton.Click
        If IsNothing(GlobalSettings.cFormDraw) OrElse GlobalSettings.cFormDraw.IsDisposed Then Exit Sub
        GlobalSettings.cFormDraw.ZoomArea()
    End Sub

    Private Sub DrawingZoomOutButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawingZoomOutButton.Click
        If IsNothing(GlobalSettings.cFormDraw) OrElse GlobalSettings.cFormDraw.IsDisposed Then Exit Sub
        GlobalSettings.cFormDraw.ZoomOut()
    End Sub

    Private Sub DrawingPanButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawingPanButton.Click
        If IsNothing(GlobalSettings.cFormDraw) OrElse GlobalSettings.cFormDraw.IsDisposed Then Exit Sub
        GlobalSettings.cFormDraw.Pan()
    End Sub

    Private Sub DrawingFitButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawingFitButton.Click
        If IsNothing(GlobalSettings.cFormDraw) OrElse GlobalSettings.cFormDraw.IsDisposed Then Exit Sub
        GlobalSettings.cFormDraw.Fit()
    End Sub

    Private Sub DrawingFitWidthButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawingFitWidthButton.Click
        If IsNothing(GlobalSettings.cFormDraw) OrElse GlobalSettings.cFormDraw.IsDisposed Then Exit Sub
        ' Calls the same Fit method as the Fit button, but with the argument "x".
        GlobalSettings.cFormDraw.Fit("x")
    End Sub

End Class
