' Turns a loaded data table and its column metadata into what the form shows. LoadData fills DTab,
' either by moving in a table that was supplied or by querying ConnectData (and pivoting it for
' form type 5). It then calls FormDataRowSource for each lookup column, which stores a
' Value/Display table named after the column in DSet.DataSet. AddColumns reads DTab and
' metaDBTable to build the grid columns, optional column-group headers and the property grid
' items. RowString gives a short one-line label for a row; it is independent of the other methods.
Option Compare Text
Imports System.Data.SqlClient
Imports DBUtilities
Imports LogUtilities
Imports JupiterUtilities3
Imports MetaDataUtilities2
Imports PivotUtilities
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Utilities
Imports SystemUtilities2
Imports MapUtilities2
Imports GISUtilities2
Imports MarkerUtilities
Imports PointUtilities
Imports DrawUtilities2
Partial Public Class FormData
    Inherits RadForm

    'Liste id vises fx. i valg af entiteter ved kopiering
    Private Function RowString(ByVal DataRow As DataRow) As String
        ' Builds the label from at most the first ten columns, skipping Guid columns. Each value
        ' is cut to 20 characters plus " ..", and a value already in the label is left out. For
        ' example "Pump", "Pump", "ABCDEFGHIJKLMNOPQRSTUV" gives "Pump - ABCDEFGHIJKLMNOPQRST ..".
        Dim S As String = ""
        Try
            Dim tab As DataTable = DataRow.Table
            For i As Integer = 0 To Math.Min(9, tab.Columns.Count - 1)
                If Not tab.Columns(i).DataType Is Type.GetType("System.Guid") Then
                    Dim SS As String = nz(DataRow(i), "")
                    If SS.Length > 20 Then SS = Mid(SS, 1, 20) + " .."
                    ' The "- x -" wrapping makes the duplicate test match whole joined items,
                    ' compared case-insensitively. For example, with S = "A - B", the value "B" is
                    ' found and skipped.
                    If SS <> "" AndAlso InStr("- " + S + " -", "- " + SS + " -", CompareMethod.Text) = 0 Then
                        If S <> "" Then S += " - "
                        S += SS
                    End If
                End If
            Next
            change(S, vbCrLf, " ")
            RowString = S
        Catch ex As Exception
            ' On any error the user sees the exception and the label is empty.
            MsgBox(ex.ToString)
            RowString = ""
        End Try
    End Function


    'Load DTab
    '*********
    Public Function LoadData() As Boolean
        ' Returns False when loading fails, after showing the SQL error or the exception. On
        ' success, DTab is set and the lookup tables for combo and RowSource columns are rebuilt.
        Try
            Dim Err As String = ""
            'Set Input DTab
            If Not IsNothing(DTab) Then 'virker ikke hvis DTab ikke er i DSet
                ' A DataTable can belong to only one DataSet, so a table supplied in DTab is
                ' detached from its old one before it is added to a fresh dbSet.
                DSet = New dbSet
                If Not IsNothing(DTab.DataSet) Then DTab.DataSet.Tables.Remove(DTab)
                DSet.DataSet.Tables.Add(DTab)

            ElseIf ConnectData <> "" Then
                'lav sql med parameter substitution
                metaMisc.SQLPrepare(ConnectData, SQLSelect)
                ' Err is filled by the dbSet constructor and is checked before DSet is used.
                DSet = New dbSet(ConnectData, SQLSelect, DBTableName, SQLUpdate, False, 60, Err, Nothing)

                If Err <> "" Then
                    MsgBox(SQLSelect + vbCrLf + vbCrLf + Err)
                    Return False
                End If
                If DSet Is Nothing Then Return False
                If DSet.DataSet.Tables.Count = 0 Then Return False
                DSet.SQLUpdate2 = SQLUpdate2

                ' The table to edit is looked up by the dbSet's own TableName, not by DBTableName.
                DTab = DSet.DataSet.Tables(DSet.TableName)
                ' For form type 5 the queried table is replaced by its pivot. From here on DTab
                ' holds Pivot.PTab, and the lookup columns are matched against it.
                If metaForm.FormType = 5 Then
                    Pivot = New PivotUtilities.Pivot
                    Pivot.Load(metaForm)
                    Pivot.Create(DTab)
                    DTab = Pivot.PTab
                End If
            End If


            'Lookups Table load
            If Not IsNothing(metaDBTable) Then
                For Each MetaDBColumn As MetaDataUtilities2.metaDBColumn In metaDBTable.MetaDBColumns
                    If MetaDBColumn.Combo Or MetaDBColumn.RowSource <> "" Then
                        ' Metadata columns that are absent from DTab, for example after pivoting,
                        ' get no lookup table.
                        If DTab.Columns.IndexOf(MetaDBColumn.Column) > -1 Then
                            FormDataRowSource(DTab.Columns(MetaDBColumn.Column), MetaDBColumn.Column, MetaDBColumn.RowSource)
                        End If
                    End If
                Next
            End If

            ' The detail window is usable only when at least one row was loaded.
            If DTab.Rows.Count > 0 Then
                DetailWindow.Enabled = True
            Else
                DetailWindow.Enabled = False
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    Private Sub FormDataRowSource(ByVal DCol As DataColumn, ByVal ColumnName As String, ByVal RowSource As String)
        ' Builds the lookup table named ColumnName in DSet.DataSet from one of three RowSource
        ' forms: a text containing "Select", a "DBList:" property, or a list of value;display
        ' pairs. Any existing table with that name is removed first, so a repeated call replaces
        ' it, and an empty RowSource just leaves it removed.
        Try
            Dim DtabSource As DataTable
            Dim DRowSource As DataRow
            Dim DTabCombo As New DataTable
            Dim Err As String = ""
            If DSet.DataSet.Tables.Contains(ColumnName) Then

                DSet.DataSet.Tables.Remove(ColumnName)
            End If
            If RowSource = "" Then Return

            Dim SQL As String
            Dim Selector As String
            Dim Px As Integer
            ' SQL form. An optional "Selector;" prefix picks the connection. For example
            ' "SystemGIS;Select ..." runs on Sys.ConnectGIS, and "Select ...;Selector" is read as
            ' plain SQL with no selector. Only the first ";" is used to split.
            If InStr(RowSource, "Select", CompareMethod.Text) > 0 Then
                SQL = RowSource
                change(SQL, "{sysSetup}", Sys.Setup)
                change(SQL, vbCrLf, " ")
                SQL = dbMisc.GetSQL(ConnectData, SQL)
                Px = InStr(SQL, ";", CompareMethod.Text)
                If Px > 0 Then
                    Selector = Trim(Mid(SQL, 1, Px - 1))
                    SQL = Mid(SQL, Px + 1)
                    If SQL = "Selector" Then
                        SQL = Selector
                        Selector = ""
                    End If
                Else
                    Selector = ""
                End If

                If DSet.DataSet.Tables.Count > 0 Then
                    ' Parameters in the lookup SQL are filled first from the first row of the main
                    ' table (TableName2, or DBTableName when that is empty). After that, each
                    ' unchanged parent row is applied, and ParameterClear then deals with whatever
                    ' placeholders remain.
                    DtabSource = DSet.DataSet.Tables.Item(nz(TableName2, DBTableName))
                    If Not IsNothing(DtabSource) AndAlso DtabSource.Rows.Count > 0 Then
                        DRowSource = DtabSource.Rows(0)
                        metaMisc.ParameterSubstitute(ConnectData, SQL, DRowSource, False, "Is Null")
                    End If

                    For Each ParentRow As DataRow In ParentRows
                        If ParentRow.RowState = DataRowState.Unchanged Then
                            metaMisc.ParameterSubstitute(ConnectData, SQL, ParentRow, False, "Is Null")
                        End If
                    Next
                End If
                metaMisc.ParameterClear(SQL)

                ' An empty selector uses the form's own connection. Each named selector uses the
                ' matching Sys connection.
                If Selector = "" Then
                    DTabCombo = New dbTable(ConnectData, SQL, ColumnName, False, False, Err, Nothing).DataTable
                ElseIf Selector = "SystemDraw" Then
                    DTabCombo = New dbTable(Sys.ConnectDraw, SQL, ColumnName, False, False, Err, Nothing).DataTable
                ElseIf Selector = "SystemDraw3D" Then
                    DTabCombo = New dbTable(Sys.ConnectDraw3D, SQL, ColumnName, False, False, Err, Nothing).DataTable
                ElseIf Selector = "SystemGIS" Then
                    DTabCombo = New dbTable(Sys.ConnectGIS, SQL, ColumnName, False, False, Err, Nothing).DataTable
                ElseIf Selector = "SystemImport" Then
                    DTabCombo = New dbTable(Sys.ConnectImport, SQL, ColumnName, False, False, Err, Nothing).DataTable
                ElseIf Selector = "SystemMap" Then
                    DTabCombo = New dbTable(Sys.ConnectMap, SQL, ColumnName, False, False, Err, Nothing).DataTable
                ElseIf Selector = "SystemSystem" Then
                    DTabCombo = New dbTable(Sys.ConnectSystem, SQL, ColumnName, False, False, Err, Nothing).DataTable
                End If
                If Err <> "" Then
                    MsgBox(Err + vbCrLf + vbCrLf + SQL)
                    Return
                End If
                ' If the query gave no table, an empty Value/Display table is used, with Value
                ' typed like the bound column so it can still be bound.
                If IsNothing(DTabCombo) Then
                    DTabCombo = New DataTable
                    DTabCombo.TableName = ColumnName
                    DTabCombo.Columns.Add("Value")
                    DTabCombo.Columns.Add("Display", GetType(String))
                    DTabCombo.Columns("Value").DataType = DCol.DataType
                End If
                ' A one-column result gets an empty Display column, so it is handled by the
                ' Value/Display branch below only if that column is named Value.
                If DTabCombo.Columns.Count = 1 Then
                    DTabCombo.Columns.Add("Display", GetType(String))
                End If
            ElseIf InStr(RowSource, "DBList:", CompareMethod.Text) > 0 Then
                ' DBList form: one row per database of the named DBFormat, sorted by DBShort, with
                ' the Guid DBId as value and DBShort as display text.
                Dim DbDBFormat As String = GetPropertyvalue(RowSource, "DBList", "")
                Dim DBF As DBFormat = GlobalSettings.DBFormats.Find(DBFormat.FindByDBFormat(DbDBFormat))
                Dim row As DataRow
                DTabCombo.Columns.Add("Value", GetType(Guid))
                DTabCombo.Columns.Add("Display", GetType(String))
                DTabCombo.TableName = ColumnName
                For Each DBItem As MetaDataUtilities2.DB In DBF.DBList.OrderBy(Function(DB As MetaDataUtilities2.DB) DB.DBShort)
                    row = DTabCombo.NewRow
                    row("Value") = DBItem.DBId
                    row("Display") = DBItem.DBShort
                    DTabCombo.Rows.Add(row)
                Next
            Else
                ' List form: the Value column takes the bound column's type, so typed values such
                ' as numbers parse on insert.
                DTabCombo.Columns.Add("Value")
                DTabCombo.Columns.Add("Display", GetType(String))
                DTabCombo.Columns("Value").DataType = DCol.DataType
                DTabCombo.TableName = ColumnName
                ' Line breaks are turned into separators. Breaks next to a ";" are merged first;
                ' otherwise "1;Open" + CRLF + ";2;Closed" would yield an empty item and shift
                ' every later pair.
                change(RowSource, vbCrLf + ";", ";")
                change(RowSource, ";" + vbCrLf, ";")
                change(RowSource, vbCrLf, ";")
                change(RowSource, vbCr, ";")
                change(RowSource, vbLf, ";")
                Dim Text As String() = RowSource.Split(New Char() {";"c})
                ' Items are read as value, display pairs. For example "1;Open;2;Closed" gives (1,
                ' Open) and (2, Closed). A trailing unpaired item is dropped by the Exit For.
                For i = 0 To Text.Length - 1 Step 2
                    If i = Text.Length - 1 Then Exit For
                    Dim newrow As DataRow
                    newrow = DTabCombo.NewRow
                    newrow(0) = Trim(Text(i))
                    newrow(1) = Trim(Text(i + 1))
                    DTabCombo.Rows.Add(newrow)
                Next
            End If
            If Not IsNothing(DTabCombo) Then
                ' Every finished lookup table gets a blank first row with a null value, so the
                ' combo can show no selection.
                If DTabCombo.Columns.Contains("Value") AndAlso DTabCombo.Columns.Contains("Display") Then
                    Dim newrow As DataRow
                    newrow = DTabCombo.NewRow
                    newrow("Value") = DBNull.Value 'Gøres først derefter kommer Display som ellers sættes til tom kolonne
                    newrow("Display") = " "
                    DTabCombo.Rows.InsertAt(newrow, 0)
                    DSet.DataSet.Tables.Add(DTabCombo)

                ElseIf DTabCombo.Columns.Contains("DrawingId") AndAlso DTabCombo.Columns.Contains("Display") Then
                    Dim newrow As DataRow
                    newrow = DTabCombo.NewRow
                    newrow("DrawingId") = DBNull.Value
                    newrow("Display") = " "
                    DTabCombo.Rows.InsertAt(newrow, 0)
                    DSet.DataSet.Tables.Add(DTabCombo)
                Else
                    ' Generic query result: the first column is used as the value and the second
                    ' as the display text.
                    Dim newrow As DataRow
                    newrow = DTabCombo.NewRow
                    newrow(0) = DBNull.Value 'Gøres først dernæst kommer Display som ellers sættes til tom kolonne
                    If DTabCombo.Columns.Count > 1 Then If DTabCombo.Columns(1).DataType Is GetType(String) Then newrow(1) = " " Else newrow(1) = DBNull.Value
                    DTabCombo.Rows.InsertAt(newrow, 0)
                    DSet.DataSet.Tables.Add(DTabCombo)
                    'rename columns in table to "xxxxValue"
                    If DTabCombo.Columns.Count > 0 Then DTabCombo.Columns(0).ColumnName = "xxxxValue"
                    If DTabCombo.Columns.Count > 1 Then DTabCombo.Columns(1).ColumnName = "xxxxDisplay"
                    'rename back to "Value" and "Display"
                    If DTabCombo.Columns.Count > 0 Then DTabCombo.Columns(0).ColumnName = "Value"
                    If DTabCombo.Columns.Count > 1 Then DTabCombo.Columns(1).ColumnName = "Display"

                    ' Changing the type can be refused once the table holds rows. The error is
                    ' ignored, and Display keeps its original type.
                    Try
                        DTabCombo.Columns(1).DataType = GetType(String)
                    Catch ex As Exception

                    End Try

                    ' Only in this generic branch, columns from index 2 onward are appended to
                    ' each row's display text. The blank row is skipped because its value is null.
                    For Each DTabRow As DataRow In DTabCombo.Rows
                        ' With Guid values, extra columns are appended as " - text". A False
                        ' Boolean adds an obsolete marker in the Sys.Setup language, a Date is
                        ' shown as yyyy.MM.dd, and Guid and null columns are ignored.
                        If DTabCombo.Columns("Value").DataType Is GetType(Guid) Then
                            For i = 2 To DTabCombo.Columns.Count - 1

                                If IsDBNull(DTabRow(i)) Then Continue For
                                If DTabCombo.Columns(i).DataType Is GetType(Boolean) Then
                                    If Not DTabRow(i) Then
                                        If Sys.Setup = "DK" Then
                                            DTabRow("Display") = nz(DTabRow("Display"), "") + " - UDGÅET"
                                        Else
                                            DTabRow("Display") = nz(DTabRow("Display"), "") + " - OBSOLETE"
                                        End If
                                    End If
                                    Continue For
                                End If
                                If DTabCombo.Columns(i).DataType Is GetType(Guid) Then
                                    Continue For
                                End If
                                If DTabCombo.Columns(i).DataType Is GetType(Date) Then
                                    DTabRow("Display") = nz(DTabRow("Display"), "") + " - " + Format(DTabRow(i), "yyyy.MM.dd")
                                    Continue For
                                End If
                                DTabRow("Display") = nz(DTabRow("Display"), "") + " - " + DTabRow(i).ToString
                            Next
                        Else
                            ' A row without display text shows its value and gets no further
                            ' extras.
                            If IsDBNull(DTabRow("Display")) And Not IsDBNull(DTabRow("Value")) Then
                                DTabRow("Display") = nz(DTabRow("Value"), "").ToString
                            ElseIf Not IsDBNull(DTabRow("Value")) Then
                                For i = 2 To DTabCombo.Columns.Count - 1

                                    If IsDBNull(DTabRow(i)) Then Continue For
                                    ' A column named Color is not appended to the display text.
                                    If DTabCombo.Columns(i).ColumnName = "Color" Then Continue For
                                    If DTabCombo.Columns(i).DataType Is GetType(Boolean) Then
                                        If Not DTabRow(i) Then
                                            If Sys.Setup = "DK" Then
                                                DTabRow("Display") = nz(DTabRow("Display"), "") + " - UDGÅET"
                                            Else
                                                DTabRow("Display") = nz(DTabRow("Display"), "") + " - OBSOLETE"
                                            End If
                                        End If
                                    Else
                                        DTabRow("Display") = nz(DTabRow("Display"), "") + " - " + DTabRow(i).ToString
                                    End If
                                Next
                                ' For non-Guid values the value is added in brackets unless the
                                ' display already shows it. For example, value 7 with "Pump"
                                ' becomes "Pump   (7)", while "7 - Pump", "7: Pump" and "7" stay
                                ' unchanged.
                                If TypeOf DTabRow("Value") Is Guid Then
                                ElseIf TypeOf DTabRow("Display") Is String Then
                                    Dim Value As String = nz(DTabRow("Value"), "").ToString
                                    Dim Display As String = nz(DTabRow("Display"), "").ToString
                                    If Value = Display Then
                                    ElseIf InStr(Display, Value + ":", CompareMethod.Text) Or InStr(Display, Value + " - ", CompareMethod.Text) Then
                                    Else
                                        DTabRow("Display") = nz(Display, "") + "   (" + Value + ")"
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            End If
            Return
        Catch ex As Exception
            ' Errors are shown to the user, and the lookup table may then be missing or
            ' incomplete.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid columns and the property grid from metaDBTable. It needs DTab and
    ''' metaDBTable.ColumnSequence to be set, with at least one sequence entry per DTab column.
    ''' </summary>
    Public Sub AddColumns()
        'Create Columns
        '***************
        Dim PropertyStore As New RadPropertyStore
        Dim ShowColumn As Boolean = False
        Dim Caption, Tooltip As String
        Dim View As New ColumnGroupsViewDefinition
        Dim ColumnGroup As New GridViewColumnGroup
        Dim Group, LastGroup As Integer
        Dim LastGroupCaption As String = ""
        ' The -999 start value makes the first grouped column always open a new group header.
        Group = -999
        LastGroup = -999
        Dim GroupCaption As String
        ' ColumnSequence counts only the columns that are not skipped, so the ColumnStyle entries
        ' follow the order of the AddColumn calls.
        Dim ColumnSequence As Long = 0

        Try
            RadGrid.Columns.Clear()

            For Index As Integer = 0 To DTab.Columns.Count - 1
                ' ColumnSequence maps display position Index to a DTab column (DataIndex) and to
                ' its metadata (MetaIndex).
                Dim DCol As DataColumn = DTab.Columns(metaDBTable.ColumnSequence(Index).DataIndex)
                Dim MetaDBColumn As MetaDataUtilities2.metaDBColumn = metaDBTable.MetaDBColumns(metaDBTable.ColumnSequence(Index).MetaIndex)
                If MetaDBColumn.Skip Then Continue For
                Try
                    MetaDBColumn.Validate()
                    Group = MetaDBColumn.Group
                    ' The group label is the padded group number plus the description. The loop
                    ' over property grid groups below rebuilds the same string to match, so the
                    ' two formats must stay identical.
                    GroupCaption = rpad(Group, 4)
                    If Not IsNothing(MetaDBColumn.metaDBTableGroup) Then GroupCaption += " " + MetaDBColumn.metaDBTableGroup.Description

                    ' Caption numbers are zero-padded by column count. For example, with 12
                    ' columns the third column is captioned "03. Name". The number is the sequence
                    ' position and includes skipped columns.
                    If DTab.Columns.Count < 9 Then
                        Caption = Format(Index + 1, "0") + ". " + MetaDBColumn.Caption
                    ElseIf DTab.Columns.Count < 99 Then
                        Caption = Format(Index + 1, "00") + ". " + MetaDBColumn.Caption
                    Else
                        Caption = Format(Index + 1, "000") + ". " + MetaDBColumn.Caption
                    End If

                    ' The unit is appended unless the caption already contains "[". The tooltip
                    ' applies the same test to its own text.
                    If MetaDBColumn.Unit <> "" And InStr(MetaDBColumn.Caption, "[", CompareMethod.Text) = 0 Then
                        Caption += " " + MetaDBColumn.Unit
                    End If
                    If MetaDBColumn.Unit <> "" And InStr(MetaDBColumn.Tooltip, "[", CompareMethod.Text) = 0 Then
                        Tooltip = MetaDBColumn.Tooltip + " " + MetaDBColumn.Unit
                    Else
                        Tooltip = MetaDBColumn.Tooltip
                    End If

                    Dim PropertyItem As PropertyStoreItem
                    ' The starting value is False for Boolean columns and an empty string for all
                    ' others.
                    If DCol.DataType Is GetType(Boolean) Then
                        PropertyItem = New PropertyStoreItem(DCol.DataType, MetaDBColumn.Column, False, Tooltip, GroupCaption)
                    Else
                        PropertyItem = New PropertyStoreItem(DCol.DataType, MetaDBColumn.Column, "", Tooltip, GroupCaption)
                    End If

                    If MetaDBColumn.ColumnType = 2 Then 'numeric instead of numeric up down
                        PropertyItem.PropertyType = DCol.DataType
                    ElseIf MetaDBColumn.ColumnType = 60 Then 'DBCombo
                        PropertyItem.PropertyType = DCol.DataType
                    ElseIf MetaDBColumn.ColumnType = 70 Then
                        'variable value_member color
                        PropertyItem.PropertyType = GetType(Color)
                    End If

                    PropertyItem.Label = Caption
                    ' Locked columns become read-only property items.
                    PropertyItem.ReadOnly = MetaDBColumn.Locked
                    PropertyStore.Add(PropertyItem)
                Catch
                End Try
                If MetaDBColumn.Fill And MetaDBColumn.Visible Then ShowColumn = True
                ' The style entry is reset before AddColumn, so it does not keep custom colours
                ' from an earlier build.
                ColumnStyle(ColumnSequence).CustomStyle = False
                ColumnStyle(ColumnSequence).bForeColor = False
                ColumnStyle(ColumnSequence).bBackColor = False
                AddColumn(RadGrid, MetaDBColumn, ColumnStyle(ColumnSequence))

                ColumnSequence += 1
                If ShowGroupHeaders AndAlso Not IsNothing(MetaDBColumn.metaDBTableGroup) Then
                    ' A new header group starts whenever the group number changes. A group whose
                    ' columns are not next to each other therefore gets a second header.
                    If Not Group = LastGroup Then
                        ColumnGroup = New GridViewColumnGroup(MetaDBColumn.metaDBTableGroup.Description)
                        If MetaDBColumn.metaDBTableGroup.Freeze Then 'configure pinning
                            ColumnGroup.IsPinned = True
                            ColumnGroup.PinPosition = PinnedColumnPosition.Left
                        End If
                        View.ColumnGroups.Add(ColumnGroup)

                        Dim row = New GridViewColumnGroupRow
                        ColumnGroup.Rows.Add(row)
                        LastGroup = Group
                    End If
                    ' Every column of a group goes into the single row created with that group.
                    ColumnGroup.Rows(0).ColumnNames.Add(MetaDBColumn.Column)
                End If
            Next
            If ShowGroupHeaders Then RadGrid.ViewDefinition = View Else RadGrid.ViewDefinition = New TableViewDefinition()

            PropertyGridValues.SelectedObject = PropertyStore

            ' All property grid groups start collapsed. A group is then opened only if its
            ' matching table group has Expand set, and that table group is stored in the Tag.
            For Index As Integer = 0 To PropertyGridValues.Groups.Count - 1 'Number of groups reported out by propertyGrid
                PropertyGridValues.Groups(Index).Expanded = False
                GroupCaption = PropertyGridValues.Groups(Index).Label
                For Each TableGroup As MetaDataUtilities2.metaDBTableGroup In metaDBTable.MetaDBTableGroups
                    If rpad(TableGroup.Group, 4) + " " + TableGroup.Description = GroupCaption Then
                        PropertyGridValues.Groups(Index).Expanded = TableGroup.Expand
                        PropertyGridValues.Groups(Index).Tag = TableGroup
                        Exit For
                    End If
                Next
            Next

            ' Without group headers, the scan stops at the first visible column that is mandatory
            ' or not internal, and pins it only if it is mandatory. Visible internal columns that
            ' are not mandatory are passed over.
            If Not ShowGroupHeaders Then
                For Index = 0 To RadGrid.Columns.Count - 1
                    If RadGrid.Columns(Index).IsVisible And ColumnStyle(Index).MetaDBColumn.Mandatory Then
                        RadGrid.Columns(Index).IsPinned = True
                        Exit For
                    ElseIf RadGrid.Columns(Index).IsVisible And Not ColumnStyle(Index).MetaDBColumn.Internal Then
                        Exit For
                    End If
                Next
            End If
            ' Column widths are set only after all columns and the view definition are in place.
            RadGridResize()


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
