Imports Utilities
Imports MetaDataUtilities2
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

#Region "Drawings"

    ''' <summary>
    ''' Builds the drawing tree: a bold root, a node for each drawing type (Tag "DrawingType", Value
    ''' DrawingTypeId) and under it the active drawings of that type (Value DrawingId), with the
    ''' names of the current setup. The ribbon's drawing list gets the same drawings. The rows are
    ''' read whole and the setup is picked here, so the SQL carries no values.
    ''' </summary>
    Public Sub LoadDrawList()
        Dim ErrMsg As String = ""
        Try
            DrawingList.Nodes.Clear()

            Dim Root As New RadTreeNode
            If sys.Setup = "DK" Then
                Root.Text = "Tegninger"
            Else
                Root.Text = "Drawings"
            End If
            Root.Value = "Drawings"
            Root.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
            Root.ForeColor = System.Drawing.Color.Blue
            DrawingList.Nodes.Add(Root)

            Dim dtTypes As DataTable = New DBUtilities.dbTable(sys.ConnectDraw,
                "SELECT drDrawingTypes.DrawingTypeId, drDrawingTypeDescriptions.DrawingType, drDrawingTypeDescriptions.Setup " &
                "FROM drDrawingTypes INNER JOIN drDrawingTypeDescriptions ON drDrawingTypes.DrawingTypeId = drDrawingTypeDescriptions.DrawingTypeId " &
                "ORDER BY drDrawingTypes.DrawingTypeId", "drDrawingTypes", False, False, ErrMsg, Nothing).DataTable

            Dim dtDrawings As DataTable = New DBUtilities.dbTable(sys.ConnectDraw,
                "SELECT drDrawing.*, drDrawingDescriptions.Title AS drTitle, drDrawingDescriptions.Setup AS drSetup " &
                "FROM drDrawing INNER JOIN drDrawingDescriptions ON drDrawing.DrawingId = drDrawingDescriptions.DrawingId " &
                "WHERE drDrawing.Active <> 0 " &
                "ORDER BY drDrawing.DrawingTypeId, drDrawingDescriptions.Title", "drDrawing", False, False, ErrMsg, Nothing).DataTable

            Dim Drawings As DataTable = dtDrawings.Clone
            For Each Row As DataRow In dtDrawings.Rows
                If Nz(Row("drSetup"), "") = sys.Setup Then Drawings.ImportRow(Row)
            Next

            For Each TypeRow As DataRow In dtTypes.Rows
                If Nz(TypeRow("Setup"), "") <> sys.Setup Then Continue For
                Dim TypeNode As New RadTreeNode
                TypeNode.Text = Nz(TypeRow("DrawingType"), "")
                TypeNode.Value = TypeRow("DrawingTypeId")
                TypeNode.Tag = "DrawingType"
                TypeNode.ForeColor = System.Drawing.Color.Black
                TypeNode.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                Root.Nodes.Add(TypeNode)
                For Each Row As DataRow In Drawings.Rows
                    If Not Row("DrawingTypeId").Equals(TypeRow("DrawingTypeId")) Then Continue For
                    Dim DrawingNode As New RadTreeNode
                    DrawingNode.Text = Nz(Row("drTitle"), Nz(Row("Drawing"), ""))
                    DrawingNode.Value = Row("DrawingId")
                    DrawingNode.ForeColor = System.Drawing.Color.Black
                    DrawingNode.Image = My.Resources.Drawing
                    TypeNode.Nodes.Add(DrawingNode)
                Next
            Next
            Root.Expand()
            Root.Selected = True

            FormsDrawingList.DataSource = Drawings
            FormsDrawingList.ValueMember = "DrawingId"
            FormsDrawingList.DisplayMember = "drTitle"
            FormsDrawingList.SelectionLength = 0

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Charts"

    ''' <summary>
    ''' Fills the chart ribbon's lists: the page sizes (ChartPageSizes, by name) and the numbers of
    ''' grid rows and columns that SetGridLayout arranges the chart areas in.
    ''' </summary>
    Public Sub LoadChartList0()
        Dim ErrMsg As String = ""
        Try
            ChartsSizesDropDownList.DataSource = New DBUtilities.dbTable(sys.ConnectChart, "SELECT * FROM ChartPageSizes ORDER BY PageSize",
                                                                          "ChartPageSizes", False, False, ErrMsg, Nothing).DataTable
            ChartsSizesDropDownList.ValueMember = "PageSizeId"
            ChartsSizesDropDownList.DisplayMember = "PageSize"
            ChartsSizesDropDownList.SelectionLength = 0

            ChartsGridRowsDropDownList.Items.Clear()
            ChartsGridColumnsDropDownList.Items.Clear()
            For I As Integer = 1 To 10
                ChartsGridRowsDropDownList.Items.Add(New RadListDataItem(CStr(I), I))
                ChartsGridColumnsDropDownList.Items.Add(New RadListDataItem(CStr(I), I))
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the chart tree: a bold root and a node for each chart in Sequence, then name order.
    ''' A chart node's Value is its ChartId and its Tag the database it was made on (DBId).
    ''' </summary>
    Public Sub LoadChartList1()
        Dim ErrMsg As String = ""
        Try
            ChartList.Nodes.Clear()

            Dim Root As New RadTreeNode
            If sys.Setup = "DK" Then
                Root.Text = "Diagrammer"
            Else
                Root.Text = "Charts"
            End If
            Root.Value = "Charts"
            Root.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
            Root.ForeColor = System.Drawing.Color.Blue
            ChartList.Nodes.Add(Root)

            Dim dtCharts As DataTable = New DBUtilities.dbTable(sys.ConnectChart, "SELECT Charts.* From Charts ORDER BY Charts.Sequence, Charts.Chart",
                                                                "Charts", False, False, ErrMsg, Nothing).DataTable
            For Each Row As DataRow In dtCharts.Rows
                Dim ChartNode As New RadTreeNode
                ChartNode.Text = Nz(Row("Chart"), "")
                ChartNode.Value = Row("ChartId")
                ChartNode.Tag = If(dtCharts.Columns.Contains("DBId"), Nz(Row("DBId"), Guid.Empty), Guid.Empty)
                ChartNode.ForeColor = System.Drawing.Color.Black
                ChartNode.Image = My.Resources.Chart
                Root.Nodes.Add(ChartNode)
            Next
            Root.Expand()
            Root.Selected = True
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Open"

    ''' <summary>
    ''' Opens a page of a database as a document: the page's forms on the relation and where
    ''' clause given, with or without the parent forms. Floating shows it in a window of its own.
    ''' </summary>
    Public Sub OpenPage(ByVal DB As MetaDataUtilities2.DB, ByVal PageId As Guid, ByVal FormRelationId As Guid, ByVal FormWhere As String,
                        ByVal LoadParents As Boolean, ByVal Floating As Boolean)
        Try
            If IsNothing(DB.DBFormat.MetaDB) Then DB.DBFormat.MetaDB = New metaDB(sys.ConnectSystem, DB.DBFormat.DBFormat)
            Dim HostWindow As HostWindow = DockMain.DockControl(New FormPage3(sys, DB, PageId, FormRelationId, FormWhere, LoadParents), DockPosition.Fill, DockType.Document)
            HostWindow.Margin = New Padding(0)
            HostWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(800, 600))
            If Floating Then HostWindow.DockState = DockState.Floating
            HostWindow.Select()
            DockMain.ActivateWindow(HostWindow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the map selected in the map list, or brings its open window forward.
    ''' </summary>
    Public Sub OpenMap()
        Try
            If IsNothing(MapList.SelectedNode) OrElse Not TypeOf MapList.SelectedNode.Value Is Guid Then Exit Sub
            Dim MapId As Guid = MapList.SelectedNode.Value

            For Each Win As DockWindow In DockMain.DockWindows
                If Win.HasChildren AndAlso TypeOf Win.Controls(0) Is FormMap Then
                    If CType(Win.Controls(0), FormMap).Map.MapId = MapId Then
                        cFormMap = CType(Win.Controls(0), FormMap)
                        DockMain.ActivateWindow(Win)
                        Win.Select()
                        Exit Sub
                    End If
                End If
            Next

            cFormMap = New FormMap(sys, MapId)
            Dim Window = DockMain.DockControl(cFormMap, DockPosition.Fill, DockType.Document)
            Window.Margin = New Padding(0)
            Window.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(800, 600))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the shortcut selected in the shortcut list: its page on its relation and SQL, or the
    ''' link editor when the database file is missing.
    ''' </summary>
    Public Sub OpenShortcut()
        Try
            If IsNothing(DBShortcutList.SelectedNode) OrElse Not TypeOf DBShortcutList.SelectedNode.Tag Is DBShortcut Then Exit Sub
            Dim Shortcut As DBShortcut = DBShortcutList.SelectedNode.Tag
            If Shortcut.DB.Exist Then
                OpenPage(Shortcut.DB, Shortcut.PageId, Shortcut.FormRelationId, Shortcut.SQL, False, False)
            ElseIf MsgBox("Cannot locate database file: " & Shortcut.DB.FileName & " - Edit Link?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim Window As HostWindow = DockMain.DockControl(New FormDBLink(sys, Shortcut.DB), DockPosition.Fill, DockType.Document)
                Window.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(748, 348))
                Window.DockState = DockState.Floating
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Menu"

    ''' <summary>
    ''' Shows the advanced ribbon tabs (form and drawing design, queries, import and utilities) when
    ''' Advanced is True and hides them otherwise; the other tabs always show.
    ''' </summary>
    Public Sub SetMenuDisplay(ByVal Advanced As Boolean)
        Try
            Dim Display As Telerik.WinControls.ElementVisibility = If(Advanced, Telerik.WinControls.ElementVisibility.Visible, Telerik.WinControls.ElementVisibility.Collapsed)
            For Each Tab As RibbonTab In {FormsDesignTab, DrawDesignTab, QueriesTab, ImportTab, UtilitiesTab}
                Tab.Visibility = Display
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Class
