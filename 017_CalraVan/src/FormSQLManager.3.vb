' Code for the SQL manager form that localises its captions, colours the query grid, moves query
' settings between a metaDBQuery and a Telerik property store, and toggles display modes.
' SQLPropertyStore builds a store from the form's query, and GetSQLPropertyStore writes an edited
' store back by the same item names. ChangeDisplayType, ChangeGroupByDisplay and SetQueryType each
' update the form's state or query object and also show or hide SQLGrid columns, so the grid
' layout follows the active query. Every column lookup is by a string key, so these keys must
' match the columns defined on the grids.
Option Compare Text

Imports MetaDataUtilities2
Imports SystemUtilities2
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class FormSQLManager
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Sets Danish texts on dock windows, grid headers and buttons when the setup is Danish; in any
    ''' other case the designer texts stay unchanged. The assignments run in sequence, so a header
    ''' key that no grid column has raises an exception at that point. The empty Catch then ends the
    ''' method without a message, and the texts after that point stay untranslated.
    ''' </summary>
    Private Sub Language()
        Try
            ' With Option Compare Text in effect, this string comparison ignores case, so a setup
            ' value of "dk" also selects Danish.
            If Sys.Setup = "DK" Then 'Change all referenced texts

                DatabaseTreeWindow.Text = "Database Træ"
                TableListWindow.Text = "Tabeller"
                ' Columns are looked up by their Name key, which stays the same; only HeaderText
                ' changes, so code elsewhere that uses these keys is not affected by the language.
                TableListGrid.Columns("Table").HeaderText = "Tabel"
                TableListGrid.Columns("Description").HeaderText = "Beskrivelse"
                TableListGrid.Columns("Sequence").HeaderText = "Nr."
                TableListGrid.Columns("History").HeaderText = "Historik?"
                TableListGrid.Columns("Status").HeaderText = "Status"
                ViewListWindow.Text = "Views"
                ViewListGrid.Columns("View").HeaderText = "View"
                ViewListGrid.Columns("Description").HeaderText = "Beskrivelse"
                ViewListGrid.Columns("Sequence").HeaderText = "Nr."
                ViewListGrid.Columns("Status").HeaderText = "Status"
                TableWindow.Text = "Tabel Kolonner"
                TableGrid.Columns("Sequence").HeaderText = "Nr."
                TableGrid.Columns("Column").HeaderText = "Kolonne"
                TableGrid.Columns("Datatype").HeaderText = "Datatype"
                TableGrid.Columns("Size").HeaderText = "Størrelse"
                TableGrid.Columns("Precision").HeaderText = "Precision"
                TableGrid.Columns("Autonumber").HeaderText = "Autonummer?"
                TableGrid.Columns("Key").HeaderText = "Nøgle?"
                TableGrid.Columns("Index").HeaderText = "Index?"
                TableGrid.Columns("Mandatory").HeaderText = "Obligatorisk?"
                TableGrid.Columns("Caption").HeaderText = "Overskrift"
                TableGrid.Columns("Description").HeaderText = "Beskrivelse"
                TableGrid.Columns("Unit").HeaderText = "Enhed"
                TableGrid.Columns("DefaultValue").HeaderText = "Default Værdi"
                TableGrid.Columns("Status").HeaderText = "Status"
                ConstraintsWindow.Text = "Relationer"
                ConstraintsGrid.Columns("Relation").HeaderText = "Relation"
                ConstraintsGrid.Columns("Type").HeaderText = "Type"
                ConstraintsGrid.Columns("RelatedDBTable").HeaderText = "Relateret Tabel"
                ConstraintsGrid.Columns("Enforce").HeaderText = "Håndhæves?"
                ConstraintsGrid.Columns("CascadeDelete").HeaderText = "Cascade Slet?"
                ConstraintsGrid.Columns("CascadeUpdate").HeaderText = "Cascade Opdater?"
                ConstraintsGrid.Columns("Column0").HeaderText = "Kolonne 0"
                ConstraintsGrid.Columns("Column1").HeaderText = "Kolonne 1"
                ConstraintsGrid.Columns("Column2").HeaderText = "Kolonne 2"
                ConstraintsGrid.Columns("Column3").HeaderText = "Kolonne 3"
                ConstraintsGrid.Columns("Column4").HeaderText = "Kolonne 4"
                ConstraintsGrid.Columns("Column5").HeaderText = "Kolonne 5"
                ConstraintsGrid.Columns("Column6").HeaderText = "Kolonne 6"
                ConstraintsGrid.Columns("Column7").HeaderText = "Kolonne 7"
                ConstraintsGrid.Columns("Column8").HeaderText = "Kolonne 8"
                ConstraintsGrid.Columns("Column9").HeaderText = "Kolonne 9"
                ConstraintsGrid.Columns("RColumn0").HeaderText = "R. Kolonne 0"
                ConstraintsGrid.Columns("RColumn1").HeaderText = "R. Kolonne 1"
                ConstraintsGrid.Columns("RColumn2").HeaderText = "R. Kolonne 2"
                ConstraintsGrid.Columns("RColumn3").HeaderText = "R. Kolonne 3"
                ConstraintsGrid.Columns("RColumn4").HeaderText = "R. Kolonne 4"
                ConstraintsGrid.Columns("RColumn5").HeaderText = "R. Kolonne 5"
                ConstraintsGrid.Columns("RColumn6").HeaderText = "R. Kolonne 6"
                ConstraintsGrid.Columns("RColumn7").HeaderText = "R. Kolonne 7"
                ConstraintsGrid.Columns("RColumn8").HeaderText = "R. Kolonne 8"
                ConstraintsGrid.Columns("RColumn9").HeaderText = "R. Kolonne 9"
                RoleListWindow.Text = "Roller"
                RoleListGrid.Columns("Role").HeaderText = "Rolle"
                RoleListGrid.Columns("Administer").HeaderText = "Admin.?"
                RoleListGrid.Columns("Read").HeaderText = "Læse?"
                RoleListGrid.Columns("Insert").HeaderText = "Indsætte?"
                RoleListGrid.Columns("Update").HeaderText = "Opdatere?"
                RoleListGrid.Columns("Delete").HeaderText = "Slette?"
                SQLGridWindow.Text = "SQL Grid"
                SQLGrid.Columns("Sequence").HeaderText = "Nr."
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
                JoinWindow.Text = "Sammenkædning"
                ParameterWindow.Text = "Parametre"
                SQLWindow.Text = "SQL"
                MessageWindow.Text = "Fejlbeskeder"
                ' Button texts are set last, so any failed grid-column lookup above leaves the
                ' buttons in English.
                bClearAll.Text = "Fjern Alt"
                bClearWhere.Text = "Fjern Where"
                bExecute.Text = "Udfør"
                bUpdateForm.Text = "Opdater Kontrol"
                bCancel.Text = "Fortryd"

            Else 'Default english version

            End If

        Catch Ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gives fixed background colours to each row that SQLGrid holds at the moment of the call;
    ''' rows added later get no colour until this runs again. With an empty grid the loop does not
    ''' run.
    ''' </summary>
    Private Sub AddColumnStyles()
        Try
            Dim i As Integer
            For i = 0 To SQLGrid.Rows.Count - 1

                ' CustomizeFill and DrawFill are both set so that the custom cell fill is drawn;
                ' BackColor is set after them, and the same three-step pattern repeats for every
                ' coloured cell below.
                SQLGrid.Rows(i).Cells("Sequence").Style.CustomizeFill = True
                SQLGrid.Rows(i).Cells("Sequence").Style.DrawFill = True
                ' Sequence, Table, Expr and ColumnName share light yellow (255,255,150), which
                ' sets these four cells apart from the others.
                SQLGrid.Rows(i).Cells("Sequence").Style.BackColor = Color.FromArgb(255, 255, 150)
                SQLGrid.Rows(i).Cells("Table").Style.CustomizeFill = True
                SQLGrid.Rows(i).Cells("Table").Style.DrawFill = True
                SQLGrid.Rows(i).Cells("Table").Style.BackColor = Color.FromArgb(255, 255, 150)
                SQLGrid.Rows(i).Cells("Expr").Style.CustomizeFill = True
                SQLGrid.Rows(i).Cells("Expr").Style.DrawFill = True
                SQLGrid.Rows(i).Cells("Expr").Style.BackColor = Color.FromArgb(255, 255, 150)
                SQLGrid.Rows(i).Cells("ColumnName").Style.CustomizeFill = True
                SQLGrid.Rows(i).Cells("ColumnName").Style.DrawFill = True
                SQLGrid.Rows(i).Cells("ColumnName").Style.BackColor = Color.FromArgb(255, 255, 150)
                SQLGrid.Rows(i).Cells("Caption").Style.CustomizeFill = True
                SQLGrid.Rows(i).Cells("Caption").Style.DrawFill = True
                ' Caption is light grey (220,220,220), a colour no other cell in this method gets.
                SQLGrid.Rows(i).Cells("Caption").Style.BackColor = Color.FromArgb(220, 220, 220)
                SQLGrid.Rows(i).Cells("SortType").Style.CustomizeFill = True
                SQLGrid.Rows(i).Cells("SortType").Style.DrawFill = True
                ' SortType and SortOrder share light blue (155,185,255), so the two sort cells are
                ' coloured as a pair.
                SQLGrid.Rows(i).Cells("SortType").Style.BackColor = Color.FromArgb(155, 185, 255)
                SQLGrid.Rows(i).Cells("SortOrder").Style.CustomizeFill = True
                SQLGrid.Rows(i).Cells("SortOrder").Style.DrawFill = True
                SQLGrid.Rows(i).Cells("SortOrder").Style.BackColor = Color.FromArgb(155, 185, 255)

            Next


        Catch Ex As Exception
            ' Unlike Language, a failure here is reported in a message box, so a mistyped column
            ' key shows up at once.
            MsgBox(Ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new property store whose item values come from Me.MetaDBQuery, the form's own query
    ''' object. Each item name, such as "Max. Rows", is also the key that GetSQLPropertyStore reads,
    ''' so renaming an item here means renaming it there too.
    ''' </summary>
    Private Function SQLPropertyStore(ByVal MetaDBQuery As metaDBQuery) As Telerik.WinControls.UI.RadPropertyStore
        Try
            Dim PS As New RadPropertyStore

            'First, just add the items as usual
            PS.Add(New PropertyStoreItem(GetType(metaDBQuery.QueryType), "Query Type", Me.MetaDBQuery.Type, "Query Type", "01. General"))
            ' Each item takes its type, display name, value, description and category in that
            ' order; the numeric prefixes "01." and "02." keep General ahead of Format wherever
            ' categories are sorted by name.
            PS.Add(New PropertyStoreItem(GetType(Boolean), "Distinct?", Me.MetaDBQuery.Distinct, "Distinct Rows?", "01. General"))
            PS.Add(New PropertyStoreItem(GetType(Integer), "Max. Rows", Me.MetaDBQuery.MaxRows, "Max. Rows", "01. General"))
            PS.Add(New PropertyStoreItem(GetType(Boolean), "Max. Rows Percent?", Me.MetaDBQuery.MaxRowsPercent, "Max. Rows Percent", "01. General"))
            PS.Add(New PropertyStoreItem(GetType(metaDBQuery.CaseType), "SQL Case", Me.MetaDBQuery.SQLCase, "Case for SQL Expressions", "02. Format"))
            PS.Add(New PropertyStoreItem(GetType(metaDBQuery.CaseType), "Table Case", Me.MetaDBQuery.TableCase, "Case for Table Names", "02. Format"))
            PS.Add(New PropertyStoreItem(GetType(metaDBQuery.CaseType), "Column Case", Me.MetaDBQuery.ColumnCase, "Case for Column Names", "02. Format"))
            PS.Add(New PropertyStoreItem(GetType(Boolean), "Auto Expand?", Me.MetaDBQuery.AutoExpand, "Auto Expand (*)", "02. Format"))
            PS.Add(New PropertyStoreItem(GetType(Boolean), "Use Brackets?", Me.MetaDBQuery.UseBrackets, "Use Brackets", "02. Format"))
            ' Format and Filter Format are given an empty description, so only their names
            ' identify them to the user.
            PS.Add(New PropertyStoreItem(GetType(metaDBQuery.FormatType), "Format", Me.MetaDBQuery.Format, "", "02. Format"))
            PS.Add(New PropertyStoreItem(GetType(Boolean), "Filter Format?", Me.MetaDBQuery.FilterFormat, "", "02. Format"))

            Return PS

        Catch Ex As Exception
            MsgBox(Ex.ToString)
            ' On failure the function returns Nothing after the message box, so callers must check
            ' for Nothing before they bind the store.
            SQLPropertyStore = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Copies every value from an edited store back into the query that is passed in, the reverse
    ''' of SQLPropertyStore. Each Value is an Object and is converted implicitly to the type of the
    ''' target property.
    ''' </summary>
    Public Sub GetSQLPropertyStore(ByVal ps As Telerik.WinControls.UI.RadPropertyStore, ByVal MetaDBQuery As metaDBQuery)
        Try
            ' A Nothing query is ignored, so no change is written and no error is shown.
            If IsNothing(MetaDBQuery) Then Exit Sub

            ' Item names must match the ones added in SQLPropertyStore exactly; a lookup that
            ' fails stops the copy at that point, and the message box appears after the earlier
            ' properties are already written.
            MetaDBQuery.Type = ps.Item("Query Type").Value
            MetaDBQuery.Distinct = ps.Item("Distinct?").Value
            MetaDBQuery.MaxRows = ps.Item("Max. Rows").Value
            MetaDBQuery.MaxRowsPercent = ps.Item("Max. Rows Percent?").Value
            MetaDBQuery.SQLCase = ps.Item("SQL Case").Value
            MetaDBQuery.TableCase = ps.Item("Table Case").Value
            MetaDBQuery.ColumnCase = ps.Item("Column Case").Value
            MetaDBQuery.AutoExpand = ps.Item("Auto Expand?").Value
            MetaDBQuery.UseBrackets = ps.Item("Use Brackets?").Value
            MetaDBQuery.Format = ps.Item("Format").Value
            MetaDBQuery.FilterFormat = ps.Item("Filter Format?").Value

        Catch Ex As Exception
            MsgBox(Ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Switches between two modes: Simple or Filter go to Advanced, and any other mode goes to
    ''' Filter. Simple is never the result, so after one toggle the cycle runs only between Advanced
    ''' and Filter.
    ''' </summary>
    Public Sub ChangeDisplayType()
        Try
            ' Each part is evaluated as (DisplayType = mode) = True, which gives the same result
            ' as the plain comparison; Or evaluates both parts before the result is chosen.
            If DisplayType = SQLManagerDisplayType.Simple = True Or _
               DisplayType = SQLManagerDisplayType.Filter = True Then
                ' SetDisplayType runs while DisplayType still holds the previous mode, and the
                ' field is updated only after it returns.
                SetDisplayType(SQLManagerDisplayType.Advanced)
                DisplayType = SQLManagerDisplayType.Advanced
            Else
                ' Same order as the Advanced branch: the layout is applied first and the field is
                ' stored second.
                SetDisplayType(SQLManagerDisplayType.Filter)
                DisplayType = SQLManagerDisplayType.Filter
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Flips the group-by flag and keeps three things in step with it: the GroupBy column's
    ''' visibility, the query's group-by state and the refreshed display.
    ''' </summary>
    Public Sub ChangeGroupByDisplay()
        Try
            ' The flag must flip before SetGroupByDisplay, which reads it to decide whether the
            ' column is visible.
            GroupByDisplay = Not GroupByDisplay
            SetGroupByDisplay()
            ' The query is changed after the column is shown or hidden, and UpdateDisplay runs
            ' last so that the grid shows the changed query.
            If GroupByDisplay = True Then
                MetaDBQuery.AddGroupBy()
            Else
                MetaDBQuery.RemoveGroupBy()
            End If

            UpdateDisplay()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the GroupBy column's visibility match GroupByDisplay and changes nothing else.
    ''' </summary>
    Public Sub SetGroupByDisplay()
        Try

            SQLGrid.Columns("GroupBy").IsVisible = GroupByDisplay

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the query type on the form's query, then shows or hides grid columns for that type.
    ''' Any QueryType value not matched below is still stored, but it leaves every column as it was.
    ''' </summary>
    Public Sub SetQueryType(ByVal QueryType As metaDBQuery.QueryType)
        Try
            MetaDBQuery.Type = QueryType
            ' Select shows Output and the sort columns but does not touch GroupBy, so GroupBy
            ' keeps whatever state was last set; after Append or Update it stays hidden until
            ' SetGroupByDisplay runs.
            If QueryType = metaDBQuery.QueryType.SelectQuery Then
                SQLGrid.Columns("Value").IsVisible = False
                SQLGrid.Columns("SortType").IsVisible = True
                SQLGrid.Columns("SortOrder").IsVisible = True
                SQLGrid.Columns("Output").IsVisible = True
            ElseIf QueryType = metaDBQuery.QueryType.DeleteQuery Then
                SQLGrid.Columns("Value").IsVisible = False
                SQLGrid.Columns("SortType").IsVisible = False
                SQLGrid.Columns("SortOrder").IsVisible = False
                SQLGrid.Columns("Output").IsVisible = False
            ElseIf QueryType = metaDBQuery.QueryType.AppendQuery Then
                ' Append is the only type that makes the Value column visible; every other branch
                ' hides it.
                SQLGrid.Columns("Value").IsVisible = True
                ' Append and Update hide GroupBy without changing GroupByDisplay, so the flag and
                ' the column can disagree until SetGroupByDisplay runs again.
                SQLGrid.Columns("GroupBy").IsVisible = False
                SQLGrid.Columns("SortType").IsVisible = False
                SQLGrid.Columns("SortOrder").IsVisible = False
                SQLGrid.Columns("Output").IsVisible = False
            ElseIf QueryType = metaDBQuery.QueryType.UpdateQuery Then
                SQLGrid.Columns("Value").IsVisible = False
                SQLGrid.Columns("GroupBy").IsVisible = False
                SQLGrid.Columns("SortType").IsVisible = False
                SQLGrid.Columns("SortOrder").IsVisible = False
                SQLGrid.Columns("Output").IsVisible = False
            ElseIf QueryType = metaDBQuery.QueryType.Union Then
                ' Union gets the same layout as Delete: Value, sorting and Output are hidden and
                ' GroupBy is left as it was.
                SQLGrid.Columns("Value").IsVisible = False
                SQLGrid.Columns("SortType").IsVisible = False
                SQLGrid.Columns("SortOrder").IsVisible = False
                SQLGrid.Columns("Output").IsVisible = False
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each call flips SplitPanel1 between collapsed and expanded, then brings the SQL grid window
    ''' forward.
    ''' </summary>
    Public Sub SetPropertyDisplay()
        Try
            ' Because this is a toggle and not a set, two calls leave the panel as it was.
            SplitPanel1.Collapsed = Not SplitPanel1.Collapsed
            ' The window is shown, selected and activated in that order, so the SQL grid is the
            ' active dock window after every toggle, whether the panel is collapsed or expanded.
            SQLGridWindow.Show()
            SQLGridWindow.Select()
            RadDock.ActivateWindow(SQLGridWindow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


End Class
