' Lets the user refine an existing form's query by editing its parsed columns in a grid and then
' applying the result as a filter, either to the calling form or to a new docked page. The
' constructor takes the database, metadata and the SELECT text from FormData. Load fills the combo
' lists and grid settings, creates the MetaDBQuery and calls SQLParse. SQLParse cleans the SQL
' with SQLPrepare, parses it and binds the visible query items to the grid. The button handlers
' all work on that one MetaDBQuery, so FormLoad must run before any of them. Option Compare Text
' makes every string comparison and default InStr call below case-insensitive, so Sys.Setup = "DK"
' also matches "dk".
Option Compare Text

Imports MetaDataUtilities2

Public Class FormSearch
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Shared state filled in by the FormData constructor. If it exits early, the later fields stay
    ''' Nothing, and FormLoad's calls on them fail into its empty Catch.
    ''' </summary>
    Public Sys As SystemUtilities2.sysDefinition
    Public DB As DB
    Public metaDB As metaDB
    Public ConnectData As String
    Public MetaDBQuery As metaDBQuery
    Public FormData As FormData
    Public SQL As String

    ''' <summary>
    ''' True from construction until FormLoad's Finally, even when loading fails.
    ''' </summary>
    Private IsLoading As Boolean = True
    ''' <summary>
    ''' True only while SQLParse runs, including when it fails.
    ''' </summary>
    Private IsParsing As Boolean = False

    ''' <summary>
    ''' Designer constructor. It leaves every field Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

    End Sub
    Public Sub New(ByVal FormData As FormData)
        InitializeComponent()
        Try

            Me.FormData = FormData
            DB = Me.FormData.DB
            ' These three early exits leave Sys, ConnectData, metaDB and SQL unset. A missing DB
            ' also leaves Sys unset, so Language and FormLoad then hit errors that their Catch
            ' blocks swallow.
            If IsNothing(DB) Then Exit Sub
            If IsNothing(DB.DBFormat) Then Exit Sub
            Sys = Me.FormData.Sys
            ConnectData = DB.Connect()
            metaDB = DB.DBFormat.MetaDB
            If IsNothing(metaDB) Then Exit Sub

            ' The SQL is fetched once here. SQLParse re-reads this field, so the grid is always
            ' rebuilt from the query text as it stood at construction.
            SQL = DBUtilities.dbMisc.GetSQL(Me.FormData.ConnectData, Me.FormData.SQLSelect)
            ' Each call pairs SQL with a line-break or tab character and a single space. vbCrLf is
            ' handled before the lone vbCr and vbLf.
            Utilities.Strings.change(SQL, vbCrLf, " ")
            Utilities.Strings.change(SQL, vbCr, " ")
            Utilities.Strings.change(SQL, vbLf, " ")
            Utilities.Strings.change(SQL, vbTab, " ")
            If Sys.Setup = "DK" Then
                Me.Text = "Søgning: " & Me.FormData.metaForm.FormName
            Else
                Me.Text = "Search: " & Me.FormData.metaForm.FormName
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub FormSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormLoad()
    End Sub
    ''' <summary>
    ''' Runs once on Load. The list and combo data sources must exist before SQLParse binds rows,
    ''' because the grid's combo columns resolve cell values against them.
    ''' </summary>
    Private Sub FormLoad()

        Try
            IsLoading = True

            Language()

            ' The item values are the row limits that bFilter passes to MetaDBQuery.MaxRows. The
            ' final "all rows" entry uses the value 0.
            MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("1", 1))
            MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("5", 5))
            MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("10", 10))
            MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("25", 25))
            MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("50", 50))
            MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("100", 100))
            MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("200", 200))
            MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("300", 300))
            MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("400", 400))
            MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("500", 500))
            MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("1000", 1000))
            MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("2000", 2000))
            MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("4000", 4000))
            MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("5000", 5000))
            MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("10000", 10000))
            If Sys.Setup = "DK" Then
                MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Alle Rækker", 0))
            Else
                MaxRowsList.Items.Add(New Telerik.WinControls.UI.RadListDataItem("All Rows", 0))
            End If

            ' A fresh metaDBQuery is built over the metadata on every load. Its casing,
            ' single-line format and connection settings must be set before SQLParse assigns
            ' SQLString.
            metaDB.ClearStatus()
            MetaDBQuery = New metaDBQuery(metaDB)
            MetaDBQuery.SQLCase = metaDBQuery.CaseType.UpperCase
            MetaDBQuery.TableCase = metaDBQuery.CaseType.LowerCase
            MetaDBQuery.ColumnCase = metaDBQuery.CaseType.LowerCase
            MetaDBQuery.Format = metaDBQuery.FormatType.SingleLine
            MetaDBQuery.Connect = ConnectData

            Dim GroupByVal As Telerik.WinControls.UI.GridViewComboBoxColumn = SQLGrid.Columns("GroupBy")
            Dim GroupByData As New DataTable
            GroupByData.Columns.Add("GroupByName", GetType(String))
            ' The leading empty row lets a column carry no aggregate or clause. The values are
            ' stored and shown as the same text.
            DBUtilities.dbMisc.AddDataRow(GroupByData, "")
            DBUtilities.dbMisc.AddDataRow(GroupByData, "Group By")
            DBUtilities.dbMisc.AddDataRow(GroupByData, "Sum")
            DBUtilities.dbMisc.AddDataRow(GroupByData, "Avg")
            DBUtilities.dbMisc.AddDataRow(GroupByData, "Min")
            DBUtilities.dbMisc.AddDataRow(GroupByData, "Max")
            DBUtilities.dbMisc.AddDataRow(GroupByData, "Count")
            DBUtilities.dbMisc.AddDataRow(GroupByData, "StDev")
            DBUtilities.dbMisc.AddDataRow(GroupByData, "Var")
            DBUtilities.dbMisc.AddDataRow(GroupByData, "Expression")
            DBUtilities.dbMisc.AddDataRow(GroupByData, "Where")
            GroupByVal.DataSource = GroupByData
            GroupByVal.ValueMember = "GroupByName"
            GroupByVal.DisplayMember = "GroupByName"

            Dim SortTypeVal As Telerik.WinControls.UI.GridViewComboBoxColumn = SQLGrid.Columns("SortType")
            Dim SortTypeData As New DataTable
            SortTypeData.Columns.Add("SortTypeId", GetType(Integer))
            SortTypeData.Columns.Add("SortTypeName", GetType(String))
            ' Sort type is stored as an integer id (0, 1 or 2), with the name shown in the cell.
            DBUtilities.dbMisc.AddDataRow(SortTypeData, 0, "No Sort")
            DBUtilities.dbMisc.AddDataRow(SortTypeData, 1, "Ascending")
            DBUtilities.dbMisc.AddDataRow(SortTypeData, 2, "Descending")
            SortTypeVal.DataSource = SortTypeData
            SortTypeVal.ValueMember = "SortTypeId"
            SortTypeVal.DisplayMember = "SortTypeName"

            Dim SortOrderVal As Telerik.WinControls.UI.GridViewComboBoxColumn = SQLGrid.Columns("SortOrder")
            Dim SortOrderData As New DataTable
            SortOrderData.Columns.Add("SortOrderId", GetType(String))
            ' Sort order positions are strings "1" to "9", plus an empty entry for no position.
            ' The grid therefore offers at most nine ranked sort columns.
            DBUtilities.dbMisc.AddDataRow(SortOrderData, "")
            DBUtilities.dbMisc.AddDataRow(SortOrderData, "1")
            DBUtilities.dbMisc.AddDataRow(SortOrderData, "2")
            DBUtilities.dbMisc.AddDataRow(SortOrderData, "3")
            DBUtilities.dbMisc.AddDataRow(SortOrderData, "4")
            DBUtilities.dbMisc.AddDataRow(SortOrderData, "5")
            DBUtilities.dbMisc.AddDataRow(SortOrderData, "6")
            DBUtilities.dbMisc.AddDataRow(SortOrderData, "7")
            DBUtilities.dbMisc.AddDataRow(SortOrderData, "8")
            DBUtilities.dbMisc.AddDataRow(SortOrderData, "9")
            SortOrderVal.DataSource = SortOrderData
            SortOrderVal.ValueMember = "SortOrderId"
            SortOrderVal.DisplayMember = "SortOrderId"

            With SQLGrid
                .GridViewElement.BorderColor = System.Drawing.Color.LightGray
                .GridViewElement.BorderWidth = 1
                .GridViewElement.DrawBorder = True
                .GridViewElement.TableElement.DrawBorder = False
                .GridViewElement.GroupPanelElement.DrawBorder = False
                .TableElement.GroupHeaderHeight = 20
                .TableElement.TableHeaderHeight = 25
                .TableElement.RowHeight = 20
                .TableElement.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
                .TableElement.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)

                .AutoSizeRows = True
                .AllowRowReorder = False
                ' The identifying columns are pinned and read-only, so they stay in view while the
                ' user scrolls to the editable GroupBy, sort and Value1 to Value20 columns.
                ' Prefix, ColumnName, Output and Value are hidden.
                .Columns("Sequence").IsPinned = True
                .Columns("Sequence").ReadOnly = True
                .Columns("Prefix").IsPinned = True
                .Columns("Prefix").ReadOnly = True
                .Columns("Prefix").IsVisible = False
                .Columns("Table").IsPinned = True
                .Columns("Table").ReadOnly = True
                .Columns("Expr").IsPinned = True
                .Columns("Expr").ReadOnly = True
                .Columns("ColumnName").IsVisible = False
                .Columns("ColumnName").IsPinned = True
                .Columns("ColumnName").ReadOnly = True
                .Columns("Caption").IsPinned = True
                .Columns("Caption").ReadOnly = True
                .Columns("Output").IsVisible = False
                .Columns("Value").IsVisible = False

            End With

            ' For a connection string containing this marker, the percent option is hidden. In
            ' both branches it starts unchecked; SQLParse can check it afterwards from the parsed
            ' query.
            If InStr(ConnectData, "dk.geus.jupiter") > 0 Then
                Me.lblMaxRowsPercent.Visible = False
                Me.MaxRowsPercent.Visible = False
                Me.MaxRowsPercent.Checked = False
            Else
                Me.lblMaxRowsPercent.Visible = True
                Me.MaxRowsPercent.Visible = True
                Me.MaxRowsPercent.Checked = False
            End If

            ' Parsing happens last, after all columns are configured.
            SQLParse()
        Catch ex As Exception
        Finally
            IsLoading = False
        End Try
    End Sub
    ''' <summary>
    ''' Sets captions by Sys.Setup. Only the Danish branch renames the buttons and grid headers;
    ''' otherwise the designer texts stay. Value2 to Value20 are all labelled as alternatives to the
    ''' Value1 filter.
    ''' </summary>
    Private Sub Language()
        Try
            If Sys.Setup = "DK" Then
                bClearAll.Text = "Nulstil"
                bClearWhere.Text = "Nulstil Filter"
                bFilter.Text = "Udfør"
                bNewWindow.Text = "Nyt Vindue"
                bCancel.Text = "Fortryd"

                SQLGrid.Columns("Sequence").HeaderText = "Nr."
                SQLGrid.Columns("Prefix").HeaderText = "Prefix"
                SQLGrid.Columns("Table").HeaderText = "Tabel"
                SQLGrid.Columns("Expr").HeaderText = "Udtryk"
                SQLGrid.Columns("ColumnName").HeaderText = "Alias"
                SQLGrid.Columns("Caption").HeaderText = "Overskrift"
                SQLGrid.Columns("Output").HeaderText = "Udskrift?"
                SQLGrid.Columns("GroupBy").HeaderText = "Gruppering"
                SQLGrid.Columns("SortType").HeaderText = "Sortering"
                SQLGrid.Columns("SortOrder").HeaderText = "Sortering Nr."
                SQLGrid.Columns("Value").HeaderText = "Værdi"
                SQLGrid.Columns("Value1").HeaderText = "Filter"
                SQLGrid.Columns("Value2").HeaderText = "Eller .."
                SQLGrid.Columns("Value3").HeaderText = "Eller .."
                SQLGrid.Columns("Value4").HeaderText = "Eller .."
                SQLGrid.Columns("Value5").HeaderText = "Eller .."
                SQLGrid.Columns("Value6").HeaderText = "Eller .."
                SQLGrid.Columns("Value7").HeaderText = "Eller .."
                SQLGrid.Columns("Value8").HeaderText = "Eller .."
                SQLGrid.Columns("Value9").HeaderText = "Eller .."
                SQLGrid.Columns("Value10").HeaderText = "Eller .."
                SQLGrid.Columns("Value11").HeaderText = "Eller .."
                SQLGrid.Columns("Value12").HeaderText = "Eller .."
                SQLGrid.Columns("Value13").HeaderText = "Eller .."
                SQLGrid.Columns("Value14").HeaderText = "Eller .."
                SQLGrid.Columns("Value15").HeaderText = "Eller .."
                SQLGrid.Columns("Value16").HeaderText = "Eller .."
                SQLGrid.Columns("Value17").HeaderText = "Eller .."
                SQLGrid.Columns("Value18").HeaderText = "Eller .."
                SQLGrid.Columns("Value19").HeaderText = "Eller .."
                SQLGrid.Columns("Value20").HeaderText = "Eller .."

                lblMaxRowList.Text = "Max. Rækker:"
                lblMaxRowsPercent.Text = "Procent?"
            Else
                lblMaxRowList.Text = "Max. Rows:"
                lblMaxRowsPercent.Text = "Percent?"
            End If

        Catch ex As Exception
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Parses the prepared SQL into query items and shows those not marked Internal, ordered by
    ''' Sequence. Also restores the row limit and percent setting read from the query. It is public,
    ''' so it can be run again to re-read the SQL field.
    ''' </summary>
    Public Sub SQLParse()
        Try
            IsParsing = True
            Me.Cursor = Cursors.WaitCursor

            MetaDBQuery.AutoExpand = True
            MetaDBQuery.FilterFormat = True
            MetaDBQuery.SQLString = SQLPrepare(SQL)
            MetaDBQuery.SQLParse()
            ' On a parse error the grid keeps its previous binding and no message is shown. Only
            ' exceptions reach the MsgBox below.
            If MetaDBQuery.SQLErrors = "" Then
                ' Clearing DataSource first makes the grid drop its old rows before it binds the
                ' new item sequence.
                SQLGrid.DataSource = Nothing
                SQLGrid.DataSource = From QueryItem As metaDBQueryItem In MetaDBQuery.MetaDBQueryItems Where QueryItem.Internal <> True Order By QueryItem.Sequence

                ' Cell styles belong to row objects, so they must be reapplied after every
                ' rebinding.
                Call AddColumnStyles()
                For Each SQLGridRow As Telerik.WinControls.UI.GridViewRowInfo In SQLGrid.Rows
                    SQLGridRow.MinHeight = 20
                Next

                ' Selects the list entry whose value equals the parsed MaxRows. If none matches,
                ' this loop leaves the list's selection as it was.
                For Each MaxRows As Telerik.WinControls.UI.RadListDataItem In MaxRowsList.Items
                    If MaxRows.Value = MetaDBQuery.MaxRows Then
                        MaxRows.Selected = True
                        Exit For
                    End If
                Next
                MaxRowsPercent.Checked = MetaDBQuery.MaxRowsPercent
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            IsParsing = False
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Rewrites syntax that the metaDBQuery parser is not given as-is. ODBC-style brace escapes
    ''' become quoted strings and '#' is handled. to_date calls are collapsed to their first
    ''' argument, and '||' is handled. On an exception it shows the error and returns an empty
    ''' string, which SQLParse then parses.
    ''' </summary>
    Private Function SQLPrepare(ByVal SQL As String) As String
        Try

            ' A qualified column named USE is bracketed. The second form drops the trailing space,
            ' and the closing bracket still separates the name from the next token.
            Utilities.Strings.change(SQL, ".USE,", ".[USE],")
            Utilities.Strings.change(SQL, ".USE ", ".[USE]")

            ' Wraps each '{' in a quote unless one already precedes it. Example: a={x} has '{' at
            ' 3; a quote is inserted there, '{' moves to 4, and the next search starts at 5. The
            ' loop stops when no brace is found (0) or one sits at position 1.
            Dim iChr As Integer = InStr(SQL, "{")
            Do While iChr > 1
                If Mid(SQL, iChr - 1, 1) <> "'" Then
                    SQL = Mid(SQL, 1, iChr - 1) & "'" & Mid(SQL, iChr)
                End If
                iChr = InStr(iChr + 2, SQL, "{")
            Loop

            ' Mirror of the loop above: a quote is added after each '}' not already followed by
            ' one. Searching from iChr+2 steps over the inserted quote, so a={x} ends as a='{x}'.
            iChr = InStr(SQL, "}")
            Do While iChr > 1
                If Mid(SQL, iChr + 1, 1) <> "'" Then
                    SQL = Mid(SQL, 1, iChr) & "'" & Mid(SQL, iChr + 1)
                End If
                iChr = InStr(iChr + 2, SQL, "}")
            Loop

            Utilities.Strings.change(SQL, "#", "'")

            ' "to_date(" is 8 characters, so iP+7 is the "(" and the arguments run from iP+8 to
            ' just before the first ")". Example: to_date(d1,fmt) splits into d1 and fmt and is
            ' replaced by d1. A single argument is replaced by '19000101'. The search restarts
            ' from the start each pass because the replacement shifts all later text.
            Dim iP As Integer = InStr(SQL, "to_date(", vbTextCompare)
            Do While iP > 1
                Dim iP2 As Integer = InStr(iP + 7, SQL, ")", vbTextCompare)
                If iP2 > 0 Then
                    Dim dateParameters As String = Mid(SQL, iP + 7 + 1, iP2 - iP - 7 - 1)
                    Dim dateValues() As String = dateParameters.Split(",")
                    If dateValues.Length > 1 Then
                        SQL = Mid(SQL, 1, iP - 1) & dateValues(0) & Mid(SQL, iP2 + 1)
                    Else
                        SQL = Mid(SQL, 1, iP - 1) & "'19000101'" & Mid(SQL, iP2 + 1)
                    End If
                End If
                iP = InStr(SQL, "to_date(", vbTextCompare)
            Loop

            Utilities.Strings.change(SQL, "||", "+")

            SQLPrepare = SQL

        Catch ex As Exception
            MsgBox(ex.ToString)
            SQLPrepare = ""
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Colours each row cell by cell. The identifying columns share one colour, Caption gets
    ''' another and the two sort columns a third, marking which parts the user edits.
    ''' </summary>
    Private Sub AddColumnStyles()
        Try
            For i As Integer = 0 To SQLGrid.Rows.Count - 1
                SQLGrid.Rows(i).Cells("Sequence").Style.CustomizeFill = True
                SQLGrid.Rows(i).Cells("Sequence").Style.DrawFill = True
                SQLGrid.Rows(i).Cells("Sequence").Style.BackColor = System.Drawing.Color.FromArgb(255, 255, 150)
                SQLGrid.Rows(i).Cells("Prefix").Style.CustomizeFill = True
                SQLGrid.Rows(i).Cells("Prefix").Style.DrawFill = True
                SQLGrid.Rows(i).Cells("Prefix").Style.BackColor = System.Drawing.Color.FromArgb(255, 255, 150)
                SQLGrid.Rows(i).Cells("Table").Style.CustomizeFill = True
                SQLGrid.Rows(i).Cells("Table").Style.DrawFill = True
                SQLGrid.Rows(i).Cells("Table").Style.BackColor = System.Drawing.Color.FromArgb(255, 255, 150)
                SQLGrid.Rows(i).Cells("Expr").Style.CustomizeFill = True
                SQLGrid.Rows(i).Cells("Expr").Style.DrawFill = True
                SQLGrid.Rows(i).Cells("Expr").Style.BackColor = System.Drawing.Color.FromArgb(255, 255, 150)
                SQLGrid.Rows(i).Cells("ColumnName").Style.CustomizeFill = True
                SQLGrid.Rows(i).Cells("ColumnName").Style.DrawFill = True
                SQLGrid.Rows(i).Cells("ColumnName").Style.BackColor = System.Drawing.Color.FromArgb(255, 255, 150)
                SQLGrid.Rows(i).Cells("Caption").Style.CustomizeFill = True
                SQLGrid.Rows(i).Cells("Caption").Style.DrawFill = True
                SQLGrid.Rows(i).Cells("Caption").Style.BackColor = System.Drawing.Color.FromArgb(220, 220, 220)
                SQLGrid.Rows(i).Cells("SortType").Style.CustomizeFill = True
                SQLGrid.Rows(i).Cells("SortType").Style.DrawFill = True
                SQLGrid.Rows(i).Cells("SortType").Style.BackColor = System.Drawing.Color.FromArgb(155, 185, 255)
                SQLGrid.Rows(i).Cells("SortOrder").Style.CustomizeFill = True
                SQLGrid.Rows(i).Cells("SortOrder").Style.DrawFill = True
                SQLGrid.Rows(i).Cells("SortOrder").Style.BackColor = System.Drawing.Color.FromArgb(155, 185, 255)

            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Sets the main form's Abort flag and closes. With no Parent, the form is standalone;
    ''' otherwise its parent is taken to be a docking HostWindow, and that window is closed instead.
    ''' </summary>
    Private Sub bCancel_Click(sender As Object, e As EventArgs) Handles bCancel.Click
        cFormMain.Abort = True
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            Dim cDockHost As Telerik.WinControls.UI.Docking.HostWindow = Me.Parent
            cDockHost.Close()
        End If
    End Sub
    ''' <summary>
    ''' Copies the chosen row limit (0 for all rows) and percent flag into the query before
    ''' generating. The generated filter, with "-" as the default given to nz, goes to the calling
    ''' form's RefreshData, and the search window then closes.
    ''' </summary>
    Private Sub bFilter_Click(sender As Object, e As EventArgs) Handles bFilter.Click
        Dim NewFilter As String = ""
        Try
            MetaDBQuery.MaxRows = Me.MaxRowsList.SelectedValue
            MetaDBQuery.MaxRowsPercent = Me.MaxRowsPercent.Checked
            MetaDBQuery.SQLGenerate(2)
            NewFilter = Utilities.Strings.nz(MetaDBQuery.Filter(), "-")
            FormData.RefreshData(NewFilter, False)
            If IsNothing(Me.Parent) Then
                Me.Close()
            Else
                Dim cDockHost As Telerik.WinControls.UI.Docking.HostWindow = Me.Parent
                cDockHost.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the filter the same way as bFilter, but shows it in a new FormPage3 for the same page
    ''' and relation, docked on the right as a document.
    ''' </summary>
    Private Sub bNewWindow_Click(sender As Object, e As EventArgs) Handles bNewWindow.Click
        Dim NewFilter As String = ""
        Try
            MetaDBQuery.MaxRows = Me.MaxRowsList.SelectedValue
            MetaDBQuery.MaxRowsPercent = Me.MaxRowsPercent.Checked
            MetaDBQuery.SQLGenerate(2)
            NewFilter = Utilities.Strings.nz(MetaDBQuery.Filter(), "-")

            ' The inner Try reports a failure to open the page but still lets the search window
            ' close below.
            Try
                Dim DockHost As Telerik.WinControls.UI.Docking.HostWindow = cFormMain.DockMain.DockControl(
                   New FormPage3(Sys, FormData.DB, FormData.FormPage.PageId, FormData.metaFormRelation.FormRelationId, NewFilter, False),
                   Telerik.WinControls.UI.Docking.DockPosition.Right, Telerik.WinControls.UI.Docking.DockType.Document)
                DockHost.Margin = New Padding(0)
                DockHost.DefaultFloatingSize = New System.Drawing.Size(800, 600)
                DockHost.Select()

            Catch ex As Exception
                MsgBox(ex.ToString)
            Finally

            End Try

            If IsNothing(Me.Parent) Then
                Me.Close()
            Else
                Dim cDockHost As Telerik.WinControls.UI.Docking.HostWindow = Me.Parent
                cDockHost.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Clears both filter and sort settings in the query, then rebinds and restyles the grid so the
    ''' cleared cells are shown.
    ''' </summary>
    Private Sub bClearAll_Click(sender As Object, e As EventArgs) Handles bClearAll.Click
        Try
            MetaDBQuery.ClearWhere()
            MetaDBQuery.ClearOrderBy()

            SQLGrid.DataSource = Nothing
            SQLGrid.DataSource = From QueryItem As metaDBQueryItem In MetaDBQuery.MetaDBQueryItems Where QueryItem.Internal <> True Order By QueryItem.Sequence
            Call AddColumnStyles()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same as bClearAll but clears only the filter, so sort settings are kept.
    ''' </summary>
    Private Sub bClearWhere_Click(sender As Object, e As EventArgs) Handles bClearWhere.Click
        Try
            MetaDBQuery.ClearWhere()
            SQLGrid.DataSource = Nothing
            SQLGrid.DataSource = From QueryItem As metaDBQueryItem In MetaDBQuery.MetaDBQueryItems Where QueryItem.Internal <> True Order By QueryItem.Sequence
            Call AddColumnStyles()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
