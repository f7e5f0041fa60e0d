' Copies a chart series, together with its data table and limits, from an existing chart into a
' dashboard chart that the user picks or builds here. The user can also create, rename and delete
' dashboard charts, blocks and areas. The constructor records the source series and calls
' FormLoad, which fills the source lists and the list of dashboard charts. Picking a chart, then a
' block, then an area cascades through the SelectedIndexChanged handlers, which rebuild the To*
' fields and the dependent lists. bAdd_Click performs the copy. The Loading flag makes the chart
' and block handlers return early while lists are being rebound. Option Compare Text makes string
' comparisons case-insensitive, including the Setup check and the chart-name search.
Option Compare Text

Imports System.ComponentModel
Imports Telerik.WinControls.UI
Imports Utilities
Imports DBUtilities
Imports SystemUtilities2
Imports MetaDataUtilities2
Imports ChartUtilities2
Imports LogUtilities
Imports Telerik.WinControls.UI.Docking
Imports QuickImportUtilities
Imports GISUtilities2

''' <summary>
''' Nearly every handler catches its own exceptions and shows them in a message box, so a failure
''' leaves the form open with whatever state the handler had already changed.
''' </summary>
Public Class FormChartAdd

    ''' <summary>
    ''' Sys, DB and the two connection strings are taken from the FormChart passed to the
    ''' constructor.
    ''' </summary>
    Public Sys As sysDefinition
    Public DB As DB
    Public FormChart As FormChart
    ''' <summary>
    ''' The From* fields describe the source series and its chart and area. FromArea and FromSeries
    ''' follow the user's later picks in the source lists.
    ''' </summary>
    Public FromChart As Chart
    Public FromArea As ChartArea
    Public FromSeries As ChartSeries
    Public FromChartTable As ChartTable
    ''' <summary>
    ''' The To* fields hold the destination currently picked. ToChart is rebuilt from the database
    ''' whenever a chart is selected or a block is updated.
    ''' </summary>
    Public ToChart As Chart
    Public ToBlock As ChartBlock
    Public ToArea As ChartArea
    Public ToSeries As ChartSeries
    Public ToChartTable As ChartTable
    ''' <summary>
    ''' CTable wraps the query over the Charts table and CTab is its DataTable. After each Save/Read
    ''' cycle CTab is reassigned, so the chart list has to be rebound to the new table.
    ''' </summary>
    Public CTable As dbTable
    Public CTab As DataTable
    Public CRow As DataRow
    Public ConnectSystem As String = ""
    Public ConnectChart As String = ""
    ''' <summary>
    ''' While True, the ToChartList and ToBlockList selection handlers exit at once. This keeps a
    ''' rebind from reloading the chart or block halfway through an edit.
    ''' </summary>
    Public Loading As Boolean = False

    ''' <summary>
    ''' The assignments run in this order for a reason. Language needs Sys.Setup, and FormLoad needs
    ''' the connection strings and all three From* fields, so those are set first. FromArea and
    ''' FromChart are read from the given series itself.
    ''' </summary>
    Public Sub New(FormChart As FormChart, ChartSeries As ChartSeries)
        Try
            ' This call is required by the designer.
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.
            Sys = FormChart.Sys
            DB = FormChart.DB
            ConnectSystem = Sys.ConnectSystem
            ConnectChart = Sys.ConnectChart

            Call Language()

            Me.FormChart = FormChart
            FromSeries = ChartSeries
            FromArea = ChartSeries.ChartArea
            FromChart = ChartSeries.Chart
            Call FormLoad()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Shows Danish captions when Sys.Setup equals "DK" (case-insensitive under Option Compare
    ''' Text) and English captions for any other value.
    ''' </summary>
    Private Sub Language()
        Try
            If Sys.Setup = "DK" Then
                Me.Text = "Tilføj Kurve til Dashboard"
                LblFrom.Text = "Fra Kurve:"
                LblFromChart.Text = "- Graf:"
                LblFromArea.Text = "- Areal:"
                LblFromSeries.Text = "- Serie:"
                LblTo.Text = "Til Graf:"
                LblToChart.Text = "- Dashboard:"
                LblToChartName.Text = "- Navn:"
                bNewChart.Text = "Ny"
                bUpdateChart.Text = "Opdater"
                bDeleteChart.Text = "Slet"
                LblToBlock.Text = "- Blok:"
                LblToBlockName.Text = "- Navn:"
                LblToBlockActive.Text = "- Aktiv?"
                bNewBlock.Text = "Ny"
                bUpdateBlock.Text = "Opdater"
                bDeleteBlock.Text = "Slet"
                LblToArea.Text = "- Areal:"
                LblToAreaName.Text = "- Navn:"
                LblToAreaVisible.Text = "- Synlig?"
                bNewArea.Text = "Ny"
                bUpdateArea.Text = "Opdater"
                bDeleteArea.Text = "Slet"
                LblToSeriesName.Text = "- Serie Navn:"
                bViewChart.Text = "Se Dashboard"
                bAdd.Text = "Tilføj"
                bExit.Text = "Exit"
            Else
                Me.Text = "Add Series to Dashboard"
                LblFrom.Text = "From Chart:"
                LblFromChart.Text = "- Chart:"
                LblFromArea.Text = "- Area:"
                LblFromSeries.Text = "- Series:"
                LblTo.Text = "To Chart:"
                LblToChart.Text = "- Dashboard:"
                LblToChartName.Text = "- Name:"
                bNewChart.Text = "New"
                bUpdateChart.Text = "Update"
                bDeleteChart.Text = "Delete"
                LblToBlock.Text = "- Block:"
                LblToBlockName.Text = "- Name:"
                LblToBlockActive.Text = "- Active?"
                bNewBlock.Text = "New"
                bUpdateBlock.Text = "Update"
                bDeleteBlock.Text = "Delete"
                LblToArea.Text = "- Area:"
                LblToAreaName.Text = "- Name:"
                LblToAreaVisible.Text = "- Visible?"
                bNewArea.Text = "New"
                bUpdateArea.Text = "Update"
                bDeleteArea.Text = "Delete"
                LblToSeriesName.Text = "- Series Name:"
                bViewChart.Text = "View Dashboard"
                bAdd.Text = "Add"
                bExit.Text = "Exit"
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' When the form is docked, closing the hosting window removes the whole dock tab. Any non-null
    ''' parent is cast to HostWindow, so this path assumes the form only ever sits directly inside
    ''' one.
    ''' </summary>
    Private Sub bExit_Click(sender As System.Object, e As System.EventArgs) Handles bExit.Click
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, HostWindow).Close()
        End If
    End Sub
    ''' <summary>
    ''' Binds the source lists, preselects the series passed to the constructor, loads every
    ''' dashboard chart and fills the block list for the first chart.
    ''' </summary>
    Private Sub FormLoad()
        Dim Err As String = ""

        Try
            ' The field dd of the source chart is shown as its name.
            FromChartName.Text = FromChart.dd

            FromAreaList.DataSource = FromChart.ChartAreas.OrderBy(Function(ChartAreas) ChartAreas.Sequence)
            FromAreaList.ValueMember = "AreaId"
            FromAreaList.DisplayMember = "Area"

            ' Setting the area fires FromAreaList_SelectedIndexChanged, which binds FromSeriesList
            ' to that area's series. The series can only be selected after that, which is why this
            ' line must come before the next one.
            FromAreaList.SelectedValue = FromArea.AreaId
            FromSeriesList.SelectedValue = FromSeries.SeriesId

            ' Reads all charts ordered by Sequence, then by name. Any error text goes into Err,
            ' which is not checked here.
            CTable = New dbTable(ConnectChart, "SELECT Charts.* From Charts ORDER BY Charts.Sequence, Charts.Chart", "Charts", True, False, Err, Nothing)
            CTab = CTable.DataTable

            ToChartList.DataSource = CTab
            ToChartList.ValueMember = "ChartId"
            ToChartList.DisplayMember = "Chart"

            ' The handler is called directly with Nothing arguments, since it ignores sender and
            ' e. This builds ToChart and the block list for whichever chart the binding selected
            ' first.
            Call ToChartList_SelectedIndexChanged(Nothing, Nothing)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Rebinds the source series list to the selected area's series, ordered by Sequence.
    ''' </summary>
    Private Sub FromAreaList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles FromAreaList.SelectedIndexChanged
        Try
            If Not IsNothing(FromAreaList.SelectedItem) Then

                ' DataBoundItem is a ChartArea because the list is bound to the chart's ChartAreas
                ' sequence.
                FromArea = FromAreaList.SelectedItem.DataBoundItem

                FromSeriesList.DataSource = FromArea.ChartSeries.OrderBy(Function(ChartSeries) ChartSeries.Sequence)
                FromSeriesList.ValueMember = "SeriesId"
                FromSeriesList.DisplayMember = "Series"

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new dashboard chart that inherits the source chart's settings. It gives the chart
    ''' a free name, one active block and one visible area, then selects it.
    ''' </summary>
    Private Sub bNewChart_Click(sender As System.Object, e As System.EventArgs) Handles bNewChart.Click

        Dim CGuid As Guid
        Dim A As Integer = 0
        Dim Err As String = ""

        Try
            Loading = True
            CRow = CTab.NewRow

            Dim DTable As DataTable = FromChart.DataRow.Table()

            ' Only columns present in both the Charts table and the source chart's table are
            ' copied, so extra columns on either side are ignored.
            For Each Column As DataColumn In CTab.Columns
                If DTable.Columns.Contains(Column.ColumnName) Then
                    CRow(Column.ColumnName) = FromChart.DataRow(Column.ColumnName)
                End If
            Next

            ' The fresh Guid replaces the ChartId copied from the source row. Without it the new
            ' row would reuse the source chart's key.
            CGuid = Guid.NewGuid()
            CRow("ChartId") = CGuid

            Dim CName As String
            Dim Found As Boolean
            ' Picks the first unused name of the form "Chart NN". With "Chart 01" and "Chart 02"
            ' already present, A tries 1, 2 and 3, and the result is "Chart 03". The check runs
            ' against CTab before the new row is added. Format "00" gives three digits from 100
            ' upward.
            Do
                A = A + 1
                CName = "Chart " & Format(A, "00")
                Found = False
                For Each row As Object In CTab.Rows
                    If row("Chart") = CName Then
                        Found = True
                        Exit For
                    End If
                Next
            Loop Until Found = False

            CRow("Chart") = CName
            CRow("Title") = CName
            CRow("DBId") = DB.DBId

            ' The save writes the new row, and the read reloads the table so CTab holds the stored
            ' rows. The Chart constructor below then loads by Guid, so it needs the row already
            ' saved.
            CTab.Rows.Add(CRow)
            CTable.Save(Err)

            CTable.Read(Err)
            CTab = CTable.DataTable

            ToChart = New Chart(Sys, CGuid, True)

            ' A new chart gets one active block holding one area with all display options on.
            ' UpdateRow is called after the properties are set, before the objects are added to
            ' the chart's collections.
            ToBlock = New ChartBlock(ToChart)
            ToBlock.Active = True
            ToBlock.UpdateRow()
            ToChart.ChartBlocks.Add(ToBlock)

            ToArea = New ChartArea(ToBlock, False)
            ToArea.AlignXAxes = True
            ToArea.AlignYAxes = True
            ToArea.DisplayData = True
            ToArea.DisplayLegend = True
            ToArea.DisplayLabels = True
            ToArea.DisplayLimits = True
            ToArea.Visible = True
            ToArea.UpdateRow()

            ToChart.ChartAreas.Add(ToArea)
            ToBlock.ChartAreas.Add(ToArea)

            ' Saves the chart's data set, which holds the new block and area.
            ToChart.ChartDataSet.Save(Nothing)

            ToAreaList.DataSource = Nothing
            ToAreaName.Text = ""

            ' CTab now refers to the re-read table, so the list is rebound to it before the new
            ' chart is selected.
            ToChartList.DataSource = CTab
            ToChartList.ValueMember = "ChartId"
            ToChartList.DisplayMember = "Chart"

            ToChartList.Rebind()

            ' Loading is cleared only after rebinding. Selecting the new Guid and calling the
            ' handler then reloads ToChart and the block list for it.
            Loading = False
            ToChartList.SelectedValue = CGuid
            Call ToChartList_SelectedIndexChanged(Nothing, Nothing)

            ' Refreshes the chart list on the main form so the new chart appears there too.
            cFormMain.LoadChartList1()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Renames the selected dashboard chart, saves it, reloads the table and reselects the chart by
    ''' its Guid.
    ''' </summary>
    Private Sub bUpdateChart_Click(sender As System.Object, e As System.EventArgs) Handles bUpdateChart.Click
        Dim Err As String = ""
        Dim CGuid As Guid

        Try
            If Not IsNothing(ToChartList.SelectedValue) Then

                CGuid = ToChartList.SelectedValue

                CRow = CType(ToChartList.SelectedItem.DataBoundItem, DataRowView).Row

                ' An empty name box falls back, through nz, to "Chart (" plus the first 8 Guid
                ' characters. A Guid starting "3f2a9c1e-" gives "Chart (3f2a9c1e)".
                CRow("Chart") = nz(ToChartName.Text, "Chart (" & Mid(CGuid.ToString, 1, 8) & ")")
                ' The title is kept equal to the chart name, the same way bNewChart_Click sets
                ' both.
                CRow("Title") = CRow("Chart")

                CTable.Save(Err) : CTable.Read(Err) : CTab = CTable.DataTable
                ToChartList.DataSource = CTab
                ToChartList.ValueMember = "ChartId"
                ToChartList.DisplayMember = "Chart"

                ToChartList.Rebind()
                ' Loading stays False here, so reselecting fires ToChartList_SelectedIndexChanged
                ' and rebuilds ToChart and the block list.
                ToChartList.SelectedValue = CGuid

                cFormMain.LoadChartList1()

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the selected dashboard chart row and rebinds the chart list. Loading is set during
    ''' the rebind so the handler does not try to load the chart just removed.
    ''' </summary>
    Private Sub bDeleteChart_Click(sender As System.Object, e As System.EventArgs) Handles bDeleteChart.Click
        Dim Err As String = ""

        Try
            If Not IsNothing(ToChartList.SelectedItem) Then

                Loading = True

                ToAreaList.DataSource = Nothing
                ToAreaName.Text = ""

                CRow = CType(ToChartList.SelectedItem.DataBoundItem, DataRowView).Row

                ' Delete only marks the row. The Save pushes the deletion to the database and Read
                ' reloads the remaining charts.
                CRow.Delete()
                CTable.Save(Err)
                CTable.Read(Err)
                CTab = CTable.DataTable

                ToChartList.Text = ""
                ToChartName.Text = ""

                ToChartList.DataSource = CTab
                ToChartList.ValueMember = "ChartId"
                ToChartList.DisplayMember = "Chart"
                Loading = False
                ToChartList.Rebind()

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a new visible area, with all display options on, to the block selected in ToBlockList.
    ''' ToChart must already hold the chart that owns that block.
    ''' </summary>
    Private Sub bNewArea_Click(sender As System.Object, e As System.EventArgs) Handles bNewArea.Click
        Dim Err As String = ""

        Try
            If Not IsNothing(ToBlockList.SelectedItem.DataBoundItem) Then
                If Not IsNothing(ToBlockList.SelectedItem.DataBoundItem) Then

                    ToAreaList.DataSource = Nothing
                    ToAreaName.Text = ""

                    ToBlock = CType(ToBlockList.SelectedItem.DataBoundItem, ChartBlock)

                    ToArea = New ChartArea(ToBlock, False)
                    ToArea.AlignXAxes = True
                    ToArea.AlignYAxes = True
                    ToArea.DisplayData = True
                    ToArea.DisplayLegend = True
                    ToArea.DisplayLabels = True
                    ToArea.DisplayLimits = True
                    ToArea.Visible = True
                    ToArea.UpdateRow()

                    ' The area is added to both the chart's and the block's collections, so lists
                    ' bound to either one include it.
                    ToChart.ChartAreas.Add(ToArea)
                    ToBlock.ChartAreas.Add(ToArea)

                    ToChart.ChartDataSet.Save(Nothing)

                    ' The area list is rebound to all areas of ToChart, ordered by Sequence, and
                    ' the new area is then selected. That selection fires
                    ' ToAreaList_SelectedIndexChanged, which fills the name box and the visible
                    ' box.
                    ToAreaList.DataSource = ToChart.ChartAreas.OrderBy(Function(ChartAreas) ChartAreas.Sequence)
                    ToAreaList.ValueMember = "AreaId"
                    ToAreaList.DisplayMember = "Area"

                    ToAreaList.Rebind()

                    ToAreaList.SelectedValue = ToArea.AreaId

                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the name box and the visible box back to the selected area and saves it. The rebind
    ''' refreshes the displayed name.
    ''' </summary>
    Private Sub bUpdateArea_Click(sender As System.Object, e As System.EventArgs) Handles bUpdateArea.Click
        Dim Err As String = ""

        Try
            If Not IsNothing(ToAreaList.SelectedItem.DataBoundItem) Then

                ToArea = CType(ToAreaList.SelectedItem.DataBoundItem, ChartArea)
                ToArea.Area = ToAreaName.Text
                ToArea.Visible = ToAreaVisible.Checked
                ToArea.Save()

                ToAreaList.Rebind()
                ToAreaList.SelectedValue = ToArea.AreaId

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the selected area, then saves the chart's data set. The area is then removed from
    ''' the chart's and the block's in-memory collections so the rebound list no longer shows it.
    ''' </summary>
    Private Sub bDeleteArea_Click(sender As System.Object, e As System.EventArgs) Handles bDeleteArea.Click
        Dim Err As String = ""

        Try

            If Not IsNothing(ToAreaList.SelectedItem) Then
                ToArea = CType(ToAreaList.SelectedItem.DataBoundItem, ChartArea)
                ToArea.Delete()
                ToChart.ChartDataSet.Save(Nothing)
                ToChart.ChartAreas.Remove(ToArea)
                ToBlock.ChartAreas.Remove(ToArea)

                ToAreaList.DataSource = ToBlock.ChartAreas.OrderBy(Function(ChartAreas) ChartAreas.Sequence)
                ToAreaList.ValueMember = "AreaId"
                ToAreaList.DisplayMember = "Area"
                ToAreaList.Rebind()

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the destination chart from the database for the selected chart row. It clears the
    ''' block and area fields and lists only blocks that are active and not locked.
    ''' </summary>
    Private Sub ToChartList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ToChartList.SelectedIndexChanged
        Dim CGuid As Guid
        Dim Err As String = ""

        Try
            If Loading Then
                Exit Sub
            End If

            If Not IsNothing(ToChartList.SelectedValue) Then
                ' Only a Guid is treated as a chart id. Any other value, such as one seen while
                ' the list is still being bound, is ignored.
                If TypeOf ToChartList.SelectedValue Is Guid Then

                    ToBlockList.DataSource = Nothing
                    ToBlockName.Text = ""

                    ToAreaList.DataSource = Nothing
                    ToAreaName.Text = ""

                    CGuid = ToChartList.SelectedValue

                    CRow = CType(ToChartList.SelectedItem.DataBoundItem, DataRowView).Row

                    ToChartName.Text = nz(CRow("Chart"), "Chart (" & Mid(CGuid.ToString, 1, 8) & ")")

                    ' A fresh Chart object is loaded on each selection. Objects picked from a
                    ' previously selected chart therefore no longer belong to ToChart.
                    ToChart = New Chart(Sys, CGuid, True)

                    ToBlockList.DataSource = ToChart.ChartBlocks.Where(Function(ChartBlock) Not ChartBlock.Locked And ChartBlock.Active).OrderBy(Function(Chartblock) Chartblock.Sequence)
                    ToBlockList.ValueMember = "BlockId"
                    ToBlockList.DisplayMember = "BlockName"

                    ToBlockList.Rebind()

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' If any docked window already hosts a FormChart, the first one found is refreshed and
    ''' activated, and nothing new is opened. Otherwise a FormChart for the selected chart is
    ''' created and docked as a filling document.
    ''' </summary>
    Private Sub bViewChart_Click(sender As System.Object, e As System.EventArgs) Handles bViewChart.Click
        Dim CGuid As Guid
        Dim d As DockWindow
        Dim FC As FormChart
        Dim NewFo As HostWindow

        Try
            If Not IsNothing(ToChartList.SelectedValue) Then
                If TypeOf ToChartList.SelectedValue Is Guid Then

                    CGuid = ToChartList.SelectedValue

                    For Each d In cFormMain.DockMain.DockWindows
                        If d.HasChildren Then
                            If TypeOf d.Controls(0) Is FormChart Then
                                Dim inst As FormChart = d.Controls(0)
                                inst.RefreshAll()
                                cFormMain.DockMain.ActivateWindow(d)
                                Exit Sub
                            End If
                        End If
                    Next

                    FC = New FormChart(Sys, DB, CGuid, Nothing, True)
                    FC.FormLoad(False)

                    NewFo = cFormMain.DockMain.DockControl(FC, DockPosition.Fill, DockType.Document)
                    NewFo.Margin = New Padding(0)
                    ' The floating size starts at 800 by 600 and is passed through FormResize
                    ' together with this form.
                    NewFo.DefaultFloatingSize = FormResize(Me, New Size(800, 600))

                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the selected area's name and visibility so bUpdateArea_Click can edit them.
    ''' </summary>
    Private Sub ToAreaList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ToAreaList.SelectedIndexChanged
        Dim Err As String = ""

        Try
            If Not IsNothing(ToAreaList.SelectedItem) Then

                Dim Obj As ChartArea = CType(ToAreaList.SelectedItem.DataBoundItem, ChartArea)

                ToAreaName.Text = Obj.Area
                ToAreaVisible.Checked = Obj.Visible

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the selected source series into the selected destination area. Where the source
    ''' series has a chart table, the table and the series' limits are copied as well, and the user
    ''' is then asked whether to open the dashboard.
    ''' </summary>
    Private Sub bAdd_Click(sender As System.Object, e As System.EventArgs) Handles bAdd.Click
        Dim Err As String = ""
        Dim FromTab As DataTable
        Dim ToTab As DataTable
        Dim LimitObj As ChartLimit
        Dim NewLimit As ChartLimit
        Dim Answer As String

        Try
            If Not IsNothing(FromSeriesList.SelectedItem.DataBoundItem) Then
                If Not IsNothing(ToAreaList.SelectedItem.DataBoundItem) Then

                    FromSeries = CType(FromSeriesList.SelectedItem.DataBoundItem, ChartSeries)
                    ToArea = CType(ToAreaList.SelectedItem.DataBoundItem, ChartArea)

                    ToSeries = New ChartSeries(ToArea, False)

                    ' Every source column that also exists in the new series' table is copied. The
                    ' keys are overwritten afterwards so the copy belongs to ToArea with its own
                    ' SeriesId.
                    FromTab = FromSeries.DataRow.Table() : ToTab = ToSeries.DataRow.Table()

                    For Each Column As DataColumn In FromTab.Columns
                        If ToTab.Columns.Contains(Column.ColumnName) Then
                            ToSeries.DataRow(Column.ColumnName) = FromSeries.DataRow(Column.ColumnName)
                        End If
                    Next

                    ToSeries.DataRow("AreaId") = ToArea.AreaId
                    ToSeries.DataRow("SeriesId") = ToSeries.SeriesId
                    ' An empty series-name box leaves the new series' default name in place.
                    ToSeries.DataRow("Series") = nz(ToSeriesName.Text, ToSeries.Series)
                    ' Load reads the properties back from the row, so the object matches the
                    ' copied values before Sequence, FocusOnLoad and Visible are set from the
                    ' source.
                    ToSeries.Load(ToSeries.DataRow)

                    ToSeries.Sequence = FromSeries.Sequence
                    ToSeries.FocusOnLoad = FromSeries.FocusOnLoad
                    ToSeries.Visible = FromSeries.Visible

                    '
                    ' Table
                    '
                    FromChartTable = FromChart.ChartTables.Find(ChartTable.FindByTableId(FromSeries.TableId))

                    ' The source table is looked up among the chart-level tables by the series'
                    ' TableId. The new table is created in ToBlock under the series name, and it
                    ' takes the source's SQLParsed text rather than its SQL.
                    If Not IsNothing(FromChartTable) Then
                        ToChartTable = New ChartTable(ToBlock)
                        ToChartTable.Table = nz(ToSeriesName.Text, ToSeries.Series)
                        ToChartTable.DBId = DB.DBId
                        ToChartTable.SQL = FromChartTable.SQLParsed
                        ToChartTable.UpdateRow()
                        ' The copied series is pointed at its new table and saved before its
                        ' limits are copied.
                        ToSeries.TableId = ToChartTable.TableId
                        ToSeries.Save()

                        '
                        ' Limits
                        '
                        For Each LimitObj In FromSeries.ChartLimits
                            ' Each limit's table is looked up in the source series' own block. A
                            ' copy is created in ToBlock only when ToBlock has no table with that
                            ' TableId.
                            Dim LimitTable As ChartTable = FromSeries.ChartArea.ChartBlock.ChartTables.Find(ChartTable.FindByTableId(LimitObj.TableId))
                            If Not IsNothing(LimitTable) Then
                                If IsNothing(ToBlock.ChartTables.Find(ChartTable.FindByTableId(LimitObj.TableId))) Then
                                    ToChartTable = New ChartTable(ToBlock)
                                    ToChartTable.Table = LimitTable.Table
                                    ToChartTable.DBId = DB.DBId
                                    ToChartTable.SQL = LimitTable.SQLParsed
                                    ToChartTable.Active = LimitTable.Active
                                    ToChartTable.UpdateRow()
                                End If
                            End If

                            ' The new limit is created under ToSeries, and every column its table
                            ' shares with the source limit is copied. AreaId, SeriesId and LimitId
                            ' are then overwritten so the limit belongs to the new series.
                            NewLimit = New ChartLimit(ToSeries)

                            FromTab = NewLimit.DataRow.Table() : ToTab = LimitObj.DataRow.Table()

                            For Each Column As DataColumn In FromTab.Columns
                                If FromTab.Columns.Contains(Column.ColumnName) Then
                                    NewLimit.DataRow(Column.ColumnName) = LimitObj.DataRow(Column.ColumnName)
                                End If
                            Next

                            NewLimit.DataRow("AreaId") = ToArea.AreaId
                            NewLimit.DataRow("SeriesId") = ToSeries.SeriesId
                            NewLimit.DataRow("LimitId") = NewLimit.LimitId

                            ' ToChartTable is the table most recently created in this method,
                            ' either the series table or a limit table.
                            NewLimit.DataRow("TableId") = ToChartTable.TableId

                            NewLimit.Load(NewLimit.DataRow)
                        Next
                        ' The series is saved again so the limits attached in the loop are stored
                        ' with it.
                        ToSeries.Save()
                    End If

                    Answer = ""
                    If Sys.Setup = "DK" Then
                        Answer = "Se Dashboard?"
                    Else
                        Answer = "View Dashboard?"
                    End If

                    ' Answering Yes calls the view handler, which opens or activates the
                    ' dashboard.
                    If MsgBox(Answer, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Call bViewChart_Click(Nothing, Nothing)

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Adds an active block, with one visible area, to the current dashboard chart and selects the
    ''' block. It then runs the new-area handler against that block.
    ''' </summary>
    Private Sub bNewBlock_Click(sender As System.Object, e As System.EventArgs) Handles bNewBlock.Click
        Dim Err As String = ""
        Dim CGuid As Guid

        Try
            If Not IsNothing(ToChart) Then

                ' Loading keeps the block handler quiet while the list is rebound to all of the
                ' chart's blocks.
                Loading = True
                ToAreaList.DataSource = Nothing
                ToAreaName.Text = ""

                ToBlock = New ChartBlock(ToChart)
                ToBlock.Active = True
                ToBlock.UpdateRow()
                CGuid = ToBlock.BlockId
                ToChart.ChartBlocks.Add(ToBlock)

                '
                ' Chart Area
                '
                ToArea = New ChartArea(ToBlock, False)
                ToArea.AlignXAxes = True
                ToArea.AlignYAxes = True
                ToArea.DisplayData = True
                ToArea.DisplayLegend = True
                ToArea.DisplayLabels = True
                ToArea.DisplayLimits = True
                ToArea.Visible = True
                ToArea.UpdateRow()

                ToChart.ChartAreas.Add(ToArea)
                ToBlock.ChartAreas.Add(ToArea)

                ToChart.ChartDataSet.Save(Nothing)

                '
                ' ToBlockList
                '
                ToBlockList.DataSource = ToChart.ChartBlocks.OrderBy(Function(Chartblock) Chartblock.Sequence)
                ToBlockList.ValueMember = "BlockId"
                ToBlockList.DisplayMember = "BlockName"
                ToBlockList.Rebind()

                ' Loading is cleared before selecting the new block. The handler is then called so
                ' the name box, active box and area controls reflect the new block.
                Loading = False
                ToBlockList.SelectedValue = CGuid
                Call ToBlockList_SelectedIndexChanged(Nothing, Nothing)

                '
                ' New Area
                '
                Call bNewArea_Click(Nothing, Nothing)


            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the block's name and active flag, then reloads the whole chart from the database using
    ''' the block's ChartId. The block is reselected so the handler re-enables or disables the area
    ''' controls to match the new flag.
    ''' </summary>
    Private Sub bUpdateBlock_Click(sender As System.Object, e As System.EventArgs) Handles bUpdateBlock.Click
        Dim Err As String = ""
        Dim CGuid As Guid

        Try
            If Not IsNothing(ToBlockList.SelectedItem.DataBoundItem) Then

                ToBlock = CType(ToBlockList.SelectedItem.DataBoundItem, ChartBlock)
                CGuid = ToBlock.BlockId

                ToBlock.BlockName = ToBlockName.Text
                ToBlock.Active = ToBlockActive.Checked
                ToBlock.Save()

                ToChart = New Chart(Sys, ToBlock.ChartId, True)

                ToBlockList.DataSource = ToChart.ChartBlocks.OrderBy(Function(Chartblock) Chartblock.Sequence)
                ToBlockList.ValueMember = "BlockId"
                ToBlockList.DisplayMember = "BlockName"
                ToBlockList.Rebind()
                ToBlockList.SelectedValue = CGuid
                Call ToBlockList_SelectedIndexChanged(Nothing, Nothing)

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the selected block, saves the chart's data set and removes the block from the
    ''' in-memory collection before the list is rebound.
    ''' </summary>
    Private Sub bDeleteBlock_Click(sender As System.Object, e As System.EventArgs) Handles bDeleteBlock.Click
        Dim Err As String = ""

        Try
            If Not IsNothing(ToBlockList.SelectedItem.DataBoundItem) Then
                ToBlock = CType(ToBlockList.SelectedItem.DataBoundItem, ChartBlock)
                ToBlock.Delete()
                ToChart.ChartDataSet.Save(Nothing)
                ToChart.ChartBlocks.Remove(ToBlock)

                ToBlockList.Rebind()
                ToBlockList.SelectedValue = ToBlock.BlockId

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the selected block's fields. Area editing, the series name and the Add button are
    ''' enabled only when the block is active, so a series can be added only into an active block.
    ''' </summary>
    Private Sub ToBlockList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ToBlockList.SelectedIndexChanged
        Dim Err As String = ""
        Try
            If Loading Then
                Exit Sub
            End If

            If Not IsNothing(ToBlockList.SelectedItem) AndAlso Not IsNothing(ToBlockList.SelectedItem.DataBoundItem) Then

                ' The area list and fields are cleared first, so an inactive block leaves them
                ' empty.
                ToAreaList.DataSource = Nothing
                ToAreaName.Text = ""
                ToAreaVisible.Checked = False

                ToBlock = CType(ToBlockList.SelectedItem.DataBoundItem, ChartBlock)
                ToBlockName.Text = ToBlock.BlockName
                ToBlockActive.Checked = ToBlock.Active

                If ToBlock.Active Then
                    ToAreaList.DataSource = ToBlock.ChartAreas.OrderBy(Function(ChartAreas) ChartAreas.Sequence)
                    ToAreaList.ValueMember = "AreaId"
                    ToAreaList.DisplayMember = "Area"
                    ToAreaList.Rebind()

                    LblToArea.Enabled = True
                    ToAreaList.Enabled = True

                    LblToAreaName.Enabled = True
                    ToAreaName.Enabled = True

                    LblToAreaVisible.Enabled = True
                    ToAreaVisible.Enabled = True

                    LblToSeriesName.Enabled = True
                    ToSeriesName.Enabled = True

                    bNewArea.Enabled = True
                    bUpdateArea.Enabled = True
                    bDeleteArea.Enabled = True

                    bAdd.Enabled = True

                Else
                    ToAreaList.DataSource = Nothing
                    LblToArea.Enabled = False
                    ToAreaList.Enabled = False

                    LblToAreaName.Enabled = False
                    ToAreaName.Enabled = False

                    LblToAreaVisible.Enabled = False
                    ToAreaVisible.Enabled = False

                    LblToSeriesName.Enabled = False
                    ToSeriesName.Enabled = False

                    bNewArea.Enabled = False
                    bUpdateArea.Enabled = False
                    bDeleteArea.Enabled = False

                    bAdd.Enabled = False

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the user's choice of source series and proposes its name as the default name for the
    ''' copy.
    ''' </summary>
    Private Sub FromSeriesList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles FromSeriesList.SelectedIndexChanged

        Try

            If Not IsNothing(FromSeriesList.SelectedItem) AndAlso Not IsNothing(FromSeriesList.SelectedItem.DataBoundItem) Then

                FromSeries = CType(FromSeriesList.SelectedItem.DataBoundItem, ChartSeries)

                ToSeriesName.Text = FromSeries.Series

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
