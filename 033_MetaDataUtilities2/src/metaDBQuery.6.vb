' Builds the text of a SQL SELECT statement from the query's items and joins, and keeps the
' statement in step with edits to those items. AddGroupBy, RemoveGroupBy, ClearWhere and
' ClearOrderBy change every item's aggregate role, criteria or sort settings, then call
' SQLGenerate. SQLGenerate rebuilds the clause fields SQLSelect, SQLFrom, SQLWhere, SQLGroupBy and
' SQLOrder and joins them into SQLString. Filter reads those same fields, so it reflects only the
' most recent SQLGenerate run. Under Option Compare Text, every string "=" and each InStr here
' ignores case, so "count" matches "Count".
Option Compare Text

Imports System.Data.SqlClient
Imports Utilities
Imports DBUtilities
Imports SystemUtilities
Imports SQLUtilities
Imports LogUtilities
Imports MetadataUtilities
Imports Microsoft.Data.Schema.SqlParser
Imports Microsoft.Data.Schema.SchemaModel
Imports Microsoft.Data.Schema.ScriptDom
Imports Microsoft.Data.Schema.ScriptDom.Sql
Imports SystemUtilities.XMLUtils

Partial Public Class metaDBQuery

#Region "New Code"

#End Region

#Region "Code"

    ''' <summary>
    ''' Gives each item that has no aggregate role one, and the first matching branch wins: an Expr
    ''' containing "*" becomes Count(*), even when the item is an output item. Other output items
    ''' are grouped, and items that carry any criteria value are marked "Where". Items that already
    ''' have a role keep it.
    ''' </summary>
    Public Sub AddGroupBy()
        Try
            GroupBy = True

            For Each metaDBQueryItem As metaDBQueryItem In MetaDBQueryItems
                If metaDBQueryItem.GroupBy = "" And InStr(metaDBQueryItem.Expr, "*") > 0 Then
                    metaDBQueryItem.Expr = "*"
                    metaDBQueryItem.GroupBy = "Count"
                ElseIf metaDBQueryItem.GroupBy = "" And metaDBQueryItem.Output Then
                    metaDBQueryItem.GroupBy = "Group By"
                ElseIf metaDBQueryItem.GroupBy = "" And
                    (metaDBQueryItem.Value1 <> "" Or
                    metaDBQueryItem.Value2 <> "" Or
                    metaDBQueryItem.Value3 <> "" Or
                    metaDBQueryItem.Value4 <> "" Or
                    metaDBQueryItem.Value5 <> "" Or
                    metaDBQueryItem.Value6 <> "" Or
                    metaDBQueryItem.Value7 <> "" Or
                    metaDBQueryItem.Value8 <> "" Or
                    metaDBQueryItem.Value9 <> "" Or
                    metaDBQueryItem.Value10 <> "" Or
                    metaDBQueryItem.Value11 <> "" Or
                    metaDBQueryItem.Value12 <> "" Or
                    metaDBQueryItem.Value13 <> "" Or
                    metaDBQueryItem.Value14 <> "" Or
                    metaDBQueryItem.Value15 <> "" Or
                    metaDBQueryItem.Value16 <> "" Or
                    metaDBQueryItem.Value17 <> "" Or
                    metaDBQueryItem.Value18 <> "" Or
                    metaDBQueryItem.Value19 <> "" Or
                    metaDBQueryItem.Value20 <> "") Then
                    ' "Where" is neither "Group By" nor in SQLGenerate's aggregate list, so the
                    ' item is left out of both GROUP BY and any aggregate wrapping, while its
                    ' criteria still reach WHERE.
                    metaDBQueryItem.GroupBy = "Where"
                End If
            Next
            SQLGenerate()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the role on every item, including Count. An Expr that AddGroupBy rewrote to "*" stays
    ''' "*".
    ''' </summary>
    Public Sub RemoveGroupBy()
        Try
            GroupBy = False
            For Each metaDBQueryItem As metaDBQueryItem In MetaDBQueryItems
                metaDBQueryItem.GroupBy = ""
            Next
            SQLGenerate()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Indents sets how far list entries are indented. Clause keywords in the multi-line formats
    ''' sit two spaces to the left of them. A negative Indents makes Mid throw, and that is caught
    ''' below.
    ''' </summary>
    Public Sub SQLGenerate(Optional ByVal Indents As Integer = 2)
        ' Slot n holds the ORDER BY term for sort position n. Only slots 1 to 49 are read later,
        ' so a sort position of 0 or above 49 adds nothing, and one above 250 raises an exception.
        Dim SortOrder(250) As String
        Dim a As String = ""
        Dim c As String = ""
        Dim s As String = ""
        Dim t As String = ""
        Dim w As String = ""
        Dim v As String = ""
        Dim u As String = ""
        Dim o As String = ""
        Dim i As Integer
        Dim LeadingSpaces As String
        Dim LeadingSpaces2 As String
        Dim J As metaDBQueryItem

        Try
            SQLSelect = ""
            SQLFrom = ""
            SQLGroupBy = ""
            SQLWhere = ""
            SQLHaving = ""
            SQLOrder = ""

            ' Takes the first Indents characters of a run of spaces, so the indent is capped at
            ' the run's length. An Indents of 0 gives no indent.
            LeadingSpaces = Mid("                                            ", 1, Indents)
            ' For example, Indents 4 gives four spaces before each list entry and two before FROM,
            ' WHERE and the other keywords.
            If Indents > 2 Then
                LeadingSpaces2 = Mid(LeadingSpaces, 1, Indents - 2)
            Else
                LeadingSpaces2 = ""
            End If
            ' Items are visited in Sequence order, so the SELECT list follows Sequence and not the
            ' order of the collection.
            For Each J In From metaDBQueryItem In MetaDBQueryItems Order By metaDBQueryItem.Sequence

                If J.Output And J.Expr <> "" Then

                    If SQLSelect <> "" Then
                        SQLSelect = SQLSelect & ","
                    End If
                    If Format = FormatType.Extended Then SQLSelect = SQLSelect & vbCrLf

                    ' Count items and items without a table use the bare expression, so Count(*)
                    ' is never table-qualified. Other items become Table.Column, or
                    ' Prefix.Table.Column when a prefix is set.
                    If J.Table = "" Or J.GroupBy = "Count" Then
                        a = SetColumnCase(Trim(J.Expr), J.Expression)
                    ElseIf J.Prefix = "" Then
                        a = SetTableCase(Trim(J.Table)) & "." & SetColumnCase(Trim(J.Expr), False)
                    Else
                        a = J.Prefix & "." & SetTableCase(Trim(J.Table)) & "." & SetColumnCase(Trim(J.Expr), False)
                    End If
                    If J.GroupBy = "" Then
                    ElseIf InStr("Avg,Count,Min,Max,Sum,StDev,Var", J.GroupBy) Then
                        a = SetSQLCase(J.GroupBy) & "(" & a & ")"
                    End If
                    SQLSelect = SQLSelect & LeadingSpaces & a

                    If J.ColumnName <> "" Then
                        SQLSelect = SQLSelect & " " & SetSQLCase("As") & " " & SetColumnCase(J.ColumnName, False)
                    End If
                End If
            Next

            ' Each join adds one FROM entry, produced by SQLFromGenerate. Entries are
            ' comma-separated, and Extended puts each entry on a new indented line.
            For Each metaDBQueryJoin As metaDBQueryJoin In MetaDBQueryJoins
                If SQLFrom <> "" And Format = FormatType.Extended Then
                    SQLFrom = SQLFrom & "," & vbCrLf & LeadingSpaces
                ElseIf SQLFrom <> "" Then
                    SQLFrom = SQLFrom & ",  "
                End If
                SQLFrom = SQLFrom & SQLFromGenerate(metaDBQueryJoin, LeadingSpaces)
            Next

            If SQLFrom <> "" And Format = FormatType.Extended Then
                SQLFrom = vbCrLf & LeadingSpaces & SQLFrom
            ElseIf SQLFrom <> "" Then
                SQLFrom = LeadingSpaces & SQLFrom
            End If

            ' GROUP BY lists every item with the "Group By" role, in Sequence order. The first
            ' entry starts with a line break, so it begins on the line after the keyword.
            For Each J In From metaDBQueryItem In MetaDBQueryItems Order By metaDBQueryItem.Sequence
                If J.GroupBy = "Group By" Then
                    t = LeadingSpaces
                    If J.Table = "" Then
                        t = t & SetColumnCase(Trim(J.Expr), J.Expression)
                    ElseIf J.Prefix = "" Then
                        t = t & SetTableCase(Trim(J.Table)) & "." & SetColumnCase(Trim(J.Expr), False)
                    Else
                        t = t & J.Prefix & "." & SetTableCase(Trim(J.Table)) & "." & SetColumnCase(Trim(J.Expr), False)
                    End If
                    If SQLGroupBy = "" Then
                        SQLGroupBy = (vbCrLf)
                    Else
                        If Format = FormatType.Extended Then
                            SQLGroupBy = SQLGroupBy & "," & vbCrLf
                        Else
                            SQLGroupBy = SQLGroupBy & ", "
                        End If
                    End If
                    SQLGroupBy = SQLGroupBy & t
                End If
            Next

            ' Each criteria row 1 to 20 forms one parenthesised group. Within a row, the values of
            ' all items are joined with AND, and the non-empty rows are joined with OR. For
            ' example, row 1 with values on A and B and row 2 with a value on A gives (A… AND B…)
            ' OR (A…).
            For i = 1 To 20
                u = ""
                For Each J In From metaDBQueryItem In MetaDBQueryItems Order By metaDBQueryItem.Sequence
                    c = LeadingSpaces
                    ' GetValue first reads the item's value for row i and is then given the
                    ' DataType to produce the text written after the column. When o is empty, that
                    ' text follows the column directly and must carry its own comparison.
                    v = GetValue(GetValue(J, i), J.DataType, o)
                    If v <> "" Then
                        ' For the BoreholeNo column only, a value that IsDGUNr accepts is replaced
                        ' by GetDGUNr's result before it is written.
                        If J.Expr = "BoreholeNo" And IsDGUNr(v) Then v = GetDGUNr(v)
                        ' Unlike the SELECT list, a criterion without a table uses the trimmed
                        ' Expr without SetColumnCase.
                        If J.Table = "" Then
                            c = c & Trim(J.Expr)
                        ElseIf J.Prefix = "" Then
                            c = c & SetTableCase(Trim(J.Table)) & "." & SetColumnCase(Trim(J.Expr), False)
                        Else
                            c = c & J.Prefix & "." & SetTableCase(Trim(J.Table)) & "." & SetColumnCase(Trim(J.Expr), False)
                        End If

                        ' Any value containing "@" or "&" also registers a query parameter, so
                        ' Parameters grows as the criteria are built.
                        If InStr(v, "@") > 0 Or InStr(v, "&") > 0 Then
                            AddParameter(v, J.DataType)
                        End If
                        If u <> "" Then
                            u = u & " " & SetSQLCase("AND") & " "
                        End If
                        If Format = FormatType.Extended Then
                            u = u & vbCrLf
                        End If

                        If o = "" Then
                            u = u & c & " " & v
                        Else
                            u = u & c & " " & SetSQLCase(o) & " " & v
                        End If
                    End If
                Next

                If u <> "" Then
                    If SQLWhere <> "" Then
                        If Format = FormatType.Extended Then
                            SQLWhere = SQLWhere & vbCrLf
                        Else
                            SQLWhere = SQLWhere & " "
                        End If
                        SQLWhere = SQLWhere & SetSQLCase("  OR")
                        If Format = FormatType.Extended Then
                        Else
                            SQLWhere = SQLWhere & " "
                        End If
                    End If
                    SQLWhere = SQLWhere & " (" & u & " )"
                End If
            Next

            ' ORDER BY terms come from the collection order, not Sequence. SortType 1 is
            ' ascending, 2 adds DESC, and 0 means no sort. When two items share a sort position,
            ' the later item overwrites the earlier one.
            For Each J In MetaDBQueryItems
                c = LeadingSpaces
                If J.Expr <> "" Then
                    If J.Table = "" Then
                        c = c & SetColumnCase(Trim(J.Expr), J.Expression)
                    ElseIf J.Prefix = "" Then
                        c = c & SetTableCase(Trim(J.Table)) & "." & SetColumnCase(Trim(J.Expr), False)
                    Else
                        c = c & J.Prefix & "." & SetTableCase(Trim(J.Table)) & "." & SetColumnCase(Trim(J.Expr), False)
                    End If

                    If J.SortType = 0 Then
                    ElseIf J.SortType = 1 AndAlso J.SortOrder > -1 Then
                        SortOrder(nz(J.SortOrder, 0)) = c
                    ElseIf J.SortType = 2 AndAlso J.SortOrder > -1 Then
                        SortOrder(nz(J.SortOrder, 0)) = c & " " & SetSQLCase("DESC")
                    End If
                End If
            Next

            ' Reading the slots in ascending order makes the sort position, not the item order,
            ' decide the ORDER BY sequence. Empty slots are skipped.
            For i = 1 To 49
                If SortOrder(i) <> "" Then
                    If SQLOrder <> "" Then SQLOrder = SQLOrder & ","
                    If Format = FormatType.Extended Then SQLOrder = SQLOrder & vbCrLf
                    SQLOrder = SQLOrder & SortOrder(i)
                End If
            Next

            SQLString = SetSQLCase("SELECT")
            If Distinct Then
                SQLString = SQLString & " " & SetSQLCase("DISTINCT")
            End If
            ' A percentage above 100 is written back into MaxRows as 100, so the property itself
            ' changes.
            If MaxRows > 0 Then
                If MaxRowsPercent Then
                    If MaxRows > 100 Then MaxRows = 100
                    SQLString = SQLString & " " & SetSQLCase("TOP") & " " & MaxRows & " PERCENT"
                Else
                    SQLString = SQLString & " " & SetSQLCase("TOP") & " " & MaxRows
                End If
            End If
            ' With no output columns, the query selects every column of the first table. With no
            ' tables either, the SELECT keyword is dropped, although later clauses can still be
            ' appended.
            If SQLSelect = "" Then
                If MetaDBTables.Count > 0 Then
                    If Format = FormatType.Extended Then SQLString = SQLString & vbCrLf
                    SQLString = SQLString & LeadingSpaces & SetTableCase(MetaDBTables.Item(0).DBTable) & ".*"
                Else
                    SQLString = ""
                End If
            Else
                SQLString = SQLString & LeadingSpaces & SQLSelect
            End If

            ' SingleLine joins the clauses with spaces. The other formats start each clause on its
            ' own line, indented by the shorter indent.
            If Format = FormatType.SingleLine Then
                If SQLFrom <> "" Then SQLString = SQLString & " " & SetSQLCase("FROM") & SQLFrom
                If SQLWhere <> "" Then SQLString = SQLString & " " & SetSQLCase("WHERE") & SQLWhere
                If SQLGroupBy <> "" Then SQLString = SQLString & " " & SetSQLCase("GROUP BY") & SQLGroupBy
                If SQLHaving <> "" Then SQLString = SQLString & " " & SetSQLCase("HAVING") & SQLHaving
                If SQLOrder <> "" Then SQLString = SQLString & " " & SetSQLCase("ORDER BY") & SQLOrder
            Else
                If SQLFrom <> "" Then SQLString = SQLString & vbCrLf & LeadingSpaces2 & SetSQLCase("FROM") & SQLFrom
                If SQLWhere <> "" Then SQLString = SQLString & vbCrLf & LeadingSpaces2 & SetSQLCase("WHERE") & SQLWhere
                If SQLGroupBy <> "" Then SQLString = SQLString & vbCrLf & LeadingSpaces2 & SetSQLCase("GROUP BY") & SQLGroupBy
                If SQLHaving <> "" Then SQLString = SQLString & vbCrLf & LeadingSpaces2 & SetSQLCase("HAVING") & SQLHaving
                If SQLOrder <> "" Then SQLString = SQLString & vbCrLf & LeadingSpaces2 & SetSQLCase("ORDER BY") & SQLOrder
            End If

            ' The change calls shrink doubled spaces, and the second pass catches runs that the
            ' first leaves behind. They also remove padding inside parentheses, such as the spaces
            ' the WHERE groups add.
            If Format = FormatType.SingleLine Or Format = FormatType.Compact Then
                Utilities.Strings.change(SQLString, "  ", " ")
                Utilities.Strings.change(SQLString, "  ", " ")
                Utilities.Strings.change(SQLString, "( ", "(")
                Utilities.Strings.change(SQLString, " )", ")")
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the clauses that follow FROM, rebuilt from the fields left by the last SQLGenerate,
    ''' and puts a TOP prefix before them. With no row limit, it uses TOP 100 PERCENT. For example,
    ''' MaxRows 10 without percent gives TOP 10 followed by WHERE and the rest. Unlike the other
    ''' methods, it has no error handler.
    ''' </summary>
    Public Function Filter() As String
        Filter = ""

        If SQLWhere <> "" Then Filter = SetSQLCase("WHERE") & SQLWhere
        If SQLGroupBy <> "" Then Filter = Filter & vbCrLf & SetSQLCase("GROUP BY") & SQLGroupBy
        If SQLHaving <> "" Then Filter = Filter & vbCrLf & SetSQLCase("HAVING") & SQLHaving
        If SQLOrder <> "" Then Filter = Filter & vbCrLf & SetSQLCase("ORDER BY") & SQLOrder
        If MaxRows > 0 Then
            If MaxRowsPercent Then
                If MaxRows > 100 Then MaxRows = 100
                Filter = SetSQLCase("TOP") & " " & MaxRows & " PERCENT " & Filter
            Else
                Filter = SetSQLCase("TOP") & " " & MaxRows & " " & Filter
            End If
        Else
            Filter = SetSQLCase("TOP 100 PERCENT") & " " & Filter
        End If
    End Function

    ''' <summary>
    ''' Blanks all 20 criteria values of every item and then regenerates, which empties the WHERE
    ''' clause. Entries already added to Parameters are kept.
    ''' </summary>
    Public Sub ClearWhere()
        Dim i As Integer
        Try
            For i = 1 To 20
                For Each MetaDBQueryItem As metaDBQueryItem In Me.MetaDBQueryItems
                    SetValue(MetaDBQueryItem, i, "")
                Next
            Next

            SQLGenerate()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Resets every item to unsorted, so the next SQLGenerate produces no ORDER BY.
    ''' </summary>
    Public Sub ClearOrderBy()
        Try
            For Each MetaDBQueryItem As metaDBQueryItem In Me.MetaDBQueryItems
                MetaDBQueryItem.SortType = 0
                MetaDBQueryItem.SortOrder = ""
            Next
            SQLGenerate()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Extracts a parameter name from a criteria value and adds it to Parameters unless an entry
    ''' with that name already exists. A new entry gets an ID one above the highest existing ID, or
    ''' 1 when the list is empty.
    ''' </summary>
    Public Sub AddParameter(ByVal ParameterString As String, ByVal DataType As String)
        Dim i As Integer
        Dim j As Integer = 0

        Try
            ' Removes entries with a blank name one at a time and starts the enumeration again
            ' after each removal, because the collection changes under the For Each loop.
            Do
                For Each metaParameter As metaParameter In Parameters
                    If metaParameter.Parameter = "" Then
                        Parameters.Remove(metaParameter)
                        GoTo L1
                    End If
                Next
                Exit Do
L1:             ' end loop
            Loop
            ' Strips one surrounding quote and then one surrounding brace from each end. For
            ' example, '{=@Depth+1}' becomes =@Depth+1.
            If Mid(ParameterString, 1, 1) = "'" Or Mid(ParameterString, 1, 1) = """" Then
                ParameterString = Mid(ParameterString, 2)
            End If
            If Mid(ParameterString, Len(ParameterString), 1) = "'" Or Mid(ParameterString, Len(ParameterString), 1) = """" Then
                ParameterString = Mid(ParameterString, 1, Len(ParameterString) - 1)
            End If
            If Mid(ParameterString, 1, 1) = "{" Then
                ParameterString = Mid(ParameterString, 2)
            End If
            If Mid(ParameterString, Len(ParameterString), 1) = "}" Then
                ParameterString = Mid(ParameterString, 1, Len(ParameterString) - 1)
            End If

            ' Cuts the text back to start at the first "@", then at the first "&". A marker
            ' already in first position is left alone, so =@Depth+1 becomes @Depth+1.
            i = InStr(ParameterString, "@")
            If i > 1 Then ParameterString = Mid(ParameterString, i)
            i = InStr(ParameterString, "&")
            If i > 1 Then ParameterString = Mid(ParameterString, i)

            ' Cuts the name off at the first comma, space or arithmetic sign that is not in first
            ' position, so @Depth+1 becomes @Depth, and the leading marker is then dropped to
            ' leave Depth.
            i = InStr(ParameterString, ",")
            If i > 1 Then ParameterString = Mid(ParameterString, 1, i - 1)
            i = InStr(ParameterString, " ")
            If i > 1 Then ParameterString = Mid(ParameterString, 1, i - 1)
            i = InStr(ParameterString, "+")
            If i > 1 Then ParameterString = Mid(ParameterString, 1, i - 1)
            i = InStr(ParameterString, "-")
            If i > 1 Then ParameterString = Mid(ParameterString, 1, i - 1)
            i = InStr(ParameterString, "/")
            If i > 1 Then ParameterString = Mid(ParameterString, 1, i - 1)
            i = InStr(ParameterString, "*")
            If i > 1 Then ParameterString = Mid(ParameterString, 1, i - 1)
            If Mid(ParameterString, 1, 1) = "&" Or Mid(ParameterString, 1, 1) = "@" Then
                ParameterString = Mid(ParameterString, 2)
            End If

            ' The name match ignores case. The loop stops at the first match, and the highest ID
            ' it has seen is used only when no entry matches.
            For Each metaParameter As metaParameter In Parameters
                If metaParameter.Parameter = ParameterString Then
                    Exit Sub
                Else
                    If metaParameter.ParameterId > j Then
                        j = metaParameter.ParameterId
                    End If
                End If
            Next
            Parameters.Add(New metaParameter(ParameterString, j + 1, DataType))

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

End Class
