' Helpers for the query builder partial class that turn typed criteria and parsed ORDER BY
' elements into entries of the class's query item list. GetValue splits a criterion into an
' operator and a value and formats the value for the column's data type and for the database kind
' found in the Connect string. AddQueryItem either merges into an existing item for the same table
' and expression or inserts a new one and renumbers Sequence. RemoveQueryItem takes an item out of
' that same list, and IterateOrderByElements feeds ScriptDom ORDER BY elements into AddQueryItem.
' Option Compare Text makes the = comparisons and InStr searches below case-insensitive. Errors
' are shown in a message box and give an empty or Nothing result instead of being thrown.
Option Compare Text
Imports Microsoft.Data.Schema.ScriptDom.Sql
Imports Microsoft.Data.Schema.ScriptDom
Imports Utilities.Strings

Partial Public Class metaDBQuery
    ''' <summary>
    ''' Returns the value part of a criterion and hands the detected operator back through
    ''' OperatorString. Example: "&gt;5" on an Integer column gives operator "&gt;" and value "5";
    ''' "abc" on a String column gives operator "=" and value "'abc'".
    ''' </summary>
    Private Function GetValue(ByVal ValueString As String, ByVal DataType As String, ByRef OperatorString As String)
        Try
            ValueString = Trim(ValueString)
            change0(ValueString, "  ", " ")
            change0(ValueString, "  ", " ")
            ' Empty input yields an empty operator and value. IS NULL and IS NOT NULL are complete
            ' conditions, so the operator is left empty and the whole text is returned as the
            ' value.
            If ValueString = "" Then
                OperatorString = ""
                GetValue = ""
                Exit Function
            ElseIf ValueString = "IS NULL" Or ValueString = "IS NOT NULL" Then
                OperatorString = ""
                GetValue = SetSQLCase(ValueString)
                Exit Function
            End If
            ' Puts a space after a leading operator so the split below can separate it. For
            ' example "<>5" becomes "<> 5" and "=x" becomes "= x". Two-character operators are
            ' tested first so that "<=" is not cut into "<" and "=".
            If Mid(ValueString, 1, 2) = "<>" And Mid(ValueString, 3, 1) <> " " Then
                ValueString = Mid(ValueString, 1, 2) & " " & Mid(ValueString, 3)
            ElseIf Mid(ValueString, 1, 2) = ">=" And Mid(ValueString, 3, 1) <> " " Then
                ValueString = Mid(ValueString, 1, 2) & " " & Mid(ValueString, 3)
            ElseIf Mid(ValueString, 1, 2) = "<=" And Mid(ValueString, 3, 1) <> " " Then
                ValueString = Mid(ValueString, 1, 2) & " " & Mid(ValueString, 3)
            ElseIf Mid(ValueString, 1, 1) = "=" And Mid(ValueString, 2, 1) <> " " And Mid(ValueString, 2, 1) <> "<" And Mid(ValueString, 2, 1) <> ">" Then
                ValueString = Mid(ValueString, 1, 1) & " " & Mid(ValueString, 2)
            ElseIf Mid(ValueString, 1, 1) = "<" And Mid(ValueString, 2, 1) <> " " And Mid(ValueString, 2, 1) <> ">" And Mid(ValueString, 2, 1) <> "=" Then
                ValueString = Mid(ValueString, 1, 1) & " " & Mid(ValueString, 2)
            ElseIf Mid(ValueString, 1, 1) = ">" And Mid(ValueString, 2, 1) <> " " And Mid(ValueString, 2, 1) <> "<" And Mid(ValueString, 2, 1) <> "=" Then
                ValueString = Mid(ValueString, 1, 1) & " " & Mid(ValueString, 2)
            End If

            'Operator and Value should be separated by a Space
            Dim Split As String() = ValueString.Split(" ")
            ' Position of the first space, one-based. It marks where the value starts once the
            ' operator word has been removed.
            Dim InStrIndex As Integer = InStr(ValueString, " ")
            If Split.Length = 0 Then
                OperatorString = "="
            ElseIf Mid(ValueString, 1, 1) = "'" Or Mid(ValueString, 1, 1) = """" Then
                OperatorString = "="
            Else
                'remove the operator from the ValueString
                If Split(0) = "NOT" Then
                    ' NOT is always part of a two-word operator such as NOT IN, so the value
                    ' starts after the second space instead of the first.
                    OperatorString = Split(0) & " " & Split(1)
                    InStrIndex = InStr(InStrIndex + 1, ValueString, " ")
                Else
                    OperatorString = Split(0)
                End If
                ' Commas surround both the list and the candidate, so only a whole operator
                ' matches. "IN" does not match inside "NOT IN", and "LI" matches nothing.
                If InStr(",IN,NOT IN,LIKE,NOT LIKE,=,<,>,>=,<=,<>,BETWEEN,NOT BETWEEN,", "," & OperatorString & ",") > 0 Then
                    ValueString = Trim(Mid(ValueString, InStrIndex + 1))
                ElseIf InStr(OperatorString, "*") > 0 Or InStr(OperatorString, "%") > 0 Then
                    'It is assumed that a Wildcard was entered
                    change(ValueString, "*", "%")
                    ' A first word containing * or % is taken as a LIKE pattern, with * turned
                    ' into the SQL % wildcard. The whole text stays as the value.
                    OperatorString = "LIKE"
                Else
                    ' The first word is not an operator, so the whole text is kept as the value
                    ' and compared with equality.
                    OperatorString = "="
                End If
            End If

            'strings must be supplied with ' or "
            If InStr("LIKE,<>=<=", OperatorString) > 0 Then
                ' Only operators found inside "LIKE,<>=<=" are formatted here, which covers LIKE,
                ' =, <, >, <>, <= and >=. IN, BETWEEN and the NOT forms keep the value exactly as
                ' typed.
                If DataType = "String" Or DataType = "String(Max)" Then
                    If Mid(ValueString, 1, 1) = "'" Then
                        'we are O.K. already
                    ElseIf InStr(ValueString, "(") > 0 Then
                        'Function string is supplied
                    ElseIf Mid(ValueString, 1, 1) = "[" Then
                        'Column name is supplied
                    ElseIf Mid(ValueString, 1, 1) = """" Then
                        ' A leading double quote is swapped for a single quote. Any other bare
                        ' text gets a single quote added, so abc becomes 'abc once the closing
                        ' step has run.
                        ValueString = "'" & Mid(ValueString, 2)
                    Else
                        ValueString = "'" & ValueString
                    End If
                    ' The closing quote uses the same rules as the opening one. Values that
                    ' contain a parenthesis (function calls) or end in ] (column names) are left
                    ' unquoted.
                    If Right(ValueString, 1) = "'" Then
                        'we are O.K. already
                    ElseIf InStr(ValueString, ")") > 0 Then
                        'Function string is supplied
                    ElseIf Right(ValueString, 1) = "]" Then
                        'Column name is supplied
                    ElseIf Right(ValueString, 1) = """" Then
                        ValueString = Mid(ValueString, 1, ValueString.Length - 1) & "'"
                    Else
                        ValueString = ValueString & "'"
                    End If
                ElseIf DataType = "Date" Then
                    Dim ParsedDate As Date = Nothing
                    ' Delimiters and to_date wrapping from an earlier formatting are removed, so a
                    ' value that was already formatted can be parsed again.
                    change(ValueString, "#", "")
                    change(ValueString, "'", "")
                    change(ValueString, "to_date(", "")
                    change(ValueString, "dd-MON-yyyy)", "")
                    If IsDate(ValueString) Then
                        ParsedDate = DateValue(ValueString)
                    ElseIf IsNumeric(ValueString) Then
                        Dim NumValue As Integer = CInt(ValueString)
                        ' Bare numbers are read by size. For example 2001 gives 1 Jan 2001, 199503
                        ' gives 1 Mar 1995 from yyyyMM, and 20010315 gives 15 Mar 2001 from
                        ' yyyyMMdd. Numbers outside these ranges leave ParsedDate unset.
                        If NumValue > 1700 And NumValue < 2300 Then
                            ParsedDate = DateSerial(NumValue, 1, 1)
                        Else
                            Dim Yearvalue As Integer
                            Dim Monthvalue As Integer
                            If NumValue > 170000 And NumValue < 230000 Then
                                Yearvalue = CInt(Mid(ValueString, 1, 4))
                                Monthvalue = CInt(Mid(ValueString, 5, 2))
                                ParsedDate = DateSerial(Yearvalue, Monthvalue, 1)
                            ElseIf NumValue > 17000000 And NumValue < 23000000 Then
                                Yearvalue = CInt(Mid(ValueString, 1, 4))
                                Monthvalue = CInt(Mid(ValueString, 5, 2))
                                Dim Dayvalue As Integer = CInt(Mid(ValueString, 7, 2))
                                ParsedDate = DateSerial(Yearvalue, Monthvalue, Dayvalue)
                            End If
                        End If
                    End If
                    ' Text holding @ or & is a variable or parameter rather than a date, so it is
                    ' only wrapped in the date syntax for the connection type.
                    If InStr(ValueString, "@") > 0 OrElse InStr(ValueString, "&") > 0 Then
                        'variable or parameter supplied 
                        If InStr(Connect, "dk.geus.jupiter") > 0 Then
                            ValueString = "to_date('" & ValueString & "','dd-MON-yyyy')"
                        ElseIf InStr(Connect, "SQLNCLI") > 0 Or _
                               InStr(Connect, "SQLOLEDB") Or _
                               InStr(Connect, "SQL Server") Or _
                               InStr(Connect, "SQLServer") Then
                            ValueString = "'" & ValueString & "'"
                        Else
                            ValueString = "#" & ValueString & "#"
                        End If
                    ElseIf ParsedDate <> Nothing Then
                        ' ParsedDate stays at the Date default when nothing could be parsed. In
                        ' that case the value is returned stripped of delimiters but not
                        ' rewrapped.
                        If InStr(Connect, "dk.geus.jupiter") > 0 Then
                            ' The MMM pattern gives month abbreviations from the current culture.
                            ' The two non-English ones are rewritten to the English forms that the
                            ' dd-MON-yyyy format mask expects.
                            ValueString = "to_date('" & ParsedDate.ToString("dd-MMM-yyyy") & "','dd-MON-yyyy')"
                            change(ValueString, "-maj-", "-may-")
                            change(ValueString, "-okt-", "-oct-")
                        ElseIf InStr(Connect, "SQLNCLI") > 0 Or _
                               InStr(Connect, "SQLOLEDB") Or _
                               InStr(Connect, "SQL Server") Or _
                               InStr(Connect, "SQLServer") Then
                            ' SQL Server connections get an ISO-style literal such as
                            ' '2001-03-15'. Any other connection gets a #MM/dd/yyyy# literal such
                            ' as #03/15/2001#.
                            ValueString = "'" & ParsedDate.ToString("yyyy-MM-dd") & "'"
                        Else
                            ValueString = "#" & ParsedDate.ToString("MM/dd/yyyy") & "#"
                        End If
                    End If
                ElseIf DataType = "Guid" Then
                    ' A value containing a dot is taken as a qualified reference and left
                    ' untouched. Otherwise braces and quotes are stripped and the Guid is
                    ' rewrapped in quotes, with braces added only in the fallback branch.
                    If InStr(ValueString, ".") = 0 Then
                        change(ValueString, "{", "")
                        change(ValueString, "}", "")
                        change(ValueString, "'", "")
                        If InStr(Connect, "dk.geus.jupiter") > 0 Then
                            ValueString = "'" & ValueString & "'"
                        ElseIf InStr(Connect, "SQLNCLI") > 0 Or _
                               InStr(Connect, "SQLOLEDB") Or _
                               InStr(Connect, "SQL Server") Or _
                               InStr(Connect, "SQLServer") Then
                            ValueString = "'" & ValueString & "'"
                        Else
                            ValueString = "'{" & ValueString & "}'"
                        End If
                    End If
                End If
            End If
            ' Values of other data types, and operators not handled above, come back trimmed and
            ' without their operator word.
            GetValue = ValueString

        Catch ex As Exception
            ' A failure shows the exception text and returns an empty value. OperatorString may
            ' already have been changed by then.
            MsgBox(ex.ToString)
            GetValue = ""
        End Try
    End Function
    ''' <summary>
    ''' Finds or creates the query item for Table and Expr and returns it. It returns Nothing if an
    ''' exception occurs.
    ''' </summary>
    Private Function AddQueryItem(ByVal Sequence As Integer, ByVal Prefix As String, ByVal Table As String, ByVal Expr As String, ByVal ColumnName As String, ByVal Output As Boolean, ByVal GroupBy As String, ByVal SortType As Integer, ByVal SortOrder As String, Optional Expression As Boolean = False, Optional Level As Integer = -1) As metaDBQueryItem
        Dim metaDBQueryItem As New metaDBQueryItem
        Dim IsAllColumns As Boolean = False
        Dim ItemFound As Boolean = False
        Try
            ' Brackets are removed before matching, so [Orders].[Id] and Orders.Id address the
            ' same item.
            change(Prefix, "[", "")
            change(Prefix, "]", "")
            change(Table, "[", "")
            change(Table, "]", "")
            change(Expr, "[", "")
            change(Expr, "]", "")

            If Table = "" And Expression = False Then
                ' A column given without a table is looked up by name in every table. Exit For
                ' only leaves the inner loop, so if several tables have the column, the last one
                ' wins. Expressions skip the lookup because they are not column names.
                For Each metaDBTable As metaDBTable In MetaDBTables
                    For Each MetaDBColumn As metaDBColumn In metaDBTable.MetaDBColumns
                        If MetaDBColumn.Column = Expr Then
                            Table = metaDBTable.DBTable
                            Exit For
                        End If
                    Next
                Next
            End If

            'metaDBQueryItem may already exist
            For Each metaDBQueryItemCompare As metaDBQueryItem In MetaDBQueryItems
                ' Stored names were cased by SetTableCase and SetColumnCase, but Option Compare
                ' Text makes this comparison ignore case, so it still matches the raw arguments.
                If metaDBQueryItemCompare.Table = Table And _
                   metaDBQueryItemCompare.Expr = Expr Then
                    ' Levels 1 to 9 reuse the first matching item whose value slot at that level
                    ' is still empty, so one column can hold several criteria rows. Other levels,
                    ' 0 for example, never reuse an item and always add a new one.
                    If Level = 1 And metaDBQueryItemCompare.Value1 = "" Then
                        metaDBQueryItem = metaDBQueryItemCompare
                        ItemFound = True
                        Exit For
                    ElseIf Level = 2 And metaDBQueryItemCompare.Value2 = "" Then
                        metaDBQueryItem = metaDBQueryItemCompare
                        ItemFound = True
                        Exit For
                    ElseIf Level = 3 And metaDBQueryItemCompare.Value3 = "" Then
                        metaDBQueryItem = metaDBQueryItemCompare
                        ItemFound = True
                        Exit For
                    ElseIf Level = 4 And metaDBQueryItemCompare.Value4 = "" Then
                        metaDBQueryItem = metaDBQueryItemCompare
                        ItemFound = True
                        Exit For
                    ElseIf Level = 5 And metaDBQueryItemCompare.Value5 = "" Then
                        metaDBQueryItem = metaDBQueryItemCompare
                        ItemFound = True
                        Exit For
                    ElseIf Level = 6 And metaDBQueryItemCompare.Value6 = "" Then
                        metaDBQueryItem = metaDBQueryItemCompare
                        ItemFound = True
                        Exit For
                    ElseIf Level = 7 And metaDBQueryItemCompare.Value7 = "" Then
                        metaDBQueryItem = metaDBQueryItemCompare
                        ItemFound = True
                        Exit For
                    ElseIf Level = 8 And metaDBQueryItemCompare.Value8 = "" Then
                        metaDBQueryItem = metaDBQueryItemCompare
                        ItemFound = True
                        Exit For
                    ElseIf Level = 9 And metaDBQueryItemCompare.Value9 = "" Then
                        metaDBQueryItem = metaDBQueryItemCompare
                        ItemFound = True
                        Exit For
                    ElseIf Level = -1 Then
                        ' Level -1 reuses the first item with the same table and expression,
                        ' whatever its values.
                        metaDBQueryItem = metaDBQueryItemCompare
                        ItemFound = True
                        Exit For
                    End If
                End If
                ' An existing table.* item means the table's columns are already output, so a new
                ' item for that table is added with Output off.
                If metaDBQueryItemCompare.Table = Table And metaDBQueryItemCompare.Expr = "*" Then
                    IsAllColumns = True
                End If
            Next
            If ItemFound Then
                ' On a match, only arguments that differ from their neutral defaults are applied,
                ' so a later call does not erase earlier settings. Output can be switched on here
                ' but never off.
                If Sequence > 0 Then
                    metaDBQueryItem.Sequence = Sequence
                End If
                If ColumnName <> "" Then
                    metaDBQueryItem.ColumnName = ColumnName
                End If
                If Output = True Then
                    metaDBQueryItem.Output = True
                End If
                If GroupBy <> "" Then
                    metaDBQueryItem.GroupBy = GroupBy
                End If
                If SortType > -1 Then
                    metaDBQueryItem.SortType = SortType
                End If
                ' SortOrder is applied only when its numeric value is above zero. An empty or zero
                ' order keeps the existing one.
                If Val(nz(SortOrder, 0)) > 0 Then
                    metaDBQueryItem.SortOrder = SortOrder
                End If
            Else
                ' A Sequence below 1 means append at Count + 1. Items at or after the chosen
                ' position move up by one, so inserting at 2 into items 1,2,3 turns the old 2 and
                ' 3 into 3 and 4.
                If Sequence < 1 Then
                    Sequence = MetaDBQueryItems.Count + 1
                End If
                For Each metaDBQueryItemDec As metaDBQueryItem In MetaDBQueryItems
                    If metaDBQueryItemDec.Sequence >= Sequence Then
                        metaDBQueryItemDec.Sequence += +1
                    End If
                Next
                metaDBQueryItem = New metaDBQueryItem
                metaDBQueryItem.Sequence = Sequence
                metaDBQueryItem.Prefix = Prefix
                ' Names are stripped of brackets again after casing, so the stored Table and Expr
                ' never carry brackets, which RemoveQueryItem also allows for.
                metaDBQueryItem.Table = SetTableCase(Table)
                metaDBQueryItem.Expr = SetColumnCase(Expr, False)
                metaDBQueryItem.ColumnName = ColumnName
                If IsAllColumns = True Then
                    metaDBQueryItem.Output = False
                Else
                    metaDBQueryItem.Output = Output
                End If
                metaDBQueryItem.GroupBy = GroupBy
                metaDBQueryItem.SortType = SortType
                metaDBQueryItem.SortOrder = SortOrder
                metaDBQueryItem.Expression = Expression
                change(metaDBQueryItem.Table, "[", "")
                change(metaDBQueryItem.Table, "]", "")
                change(metaDBQueryItem.Expr, "[", "")
                change(metaDBQueryItem.Expr, "]", "")
                MetaDBQueryItems.Add(metaDBQueryItem)
            End If
            ' The class-level GroupBy switch decides for every item that is touched: when it is
            ' on, an empty GroupBy becomes "Group By"; when it is off, GroupBy is always cleared,
            ' whatever was passed in.
            If Me.GroupBy Then
                If metaDBQueryItem.GroupBy = "" Then metaDBQueryItem.GroupBy = "Group By"
            Else
                metaDBQueryItem.GroupBy = ""
            End If

            AddQueryItem = metaDBQueryItem

        Catch ex As Exception
            MsgBox(ex.ToString)
            AddQueryItem = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Removes the first item whose table and expression match, with or without surrounding
    ''' brackets, case-insensitively. If nothing matches, the list is left as it was.
    ''' </summary>
    Private Sub RemoveQueryItem(ByVal Table As String, ByVal Expr As String)
        Dim metaDBQueryItem As New metaDBQueryItem
        Dim IsAllColumns As Boolean = False
        Try
            For Each metaDBQueryItemRemove As metaDBQueryItem In MetaDBQueryItems
                If (metaDBQueryItemRemove.Table = Table Or _
                    metaDBQueryItemRemove.Table = "[" & Table & "]") And _
                    (metaDBQueryItemRemove.Expr = Expr Or metaDBQueryItemRemove.Expr = "[" & Expr & "]") Then
                    ' The loop ends right after Remove, so enumeration does not continue over the
                    ' changed collection.
                    MetaDBQueryItems.Remove(metaDBQueryItemRemove)
                    Exit For
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Adds or updates the query item for one ORDER BY element. Sequence is the element's position
    ''' and is passed into AddQueryItem's SortOrder, while the ScriptDom sort direction is passed as
    ''' SortType.
    ''' </summary>
    Private Sub IterateOrderByElements(ByVal Sequence As Integer, Expression As ExpressionWithSortOrder)
        Try
            Dim objexpression As Expression = Expression.Expression
            Dim objSortOrder As SortOrder = Expression.SortOrder
            ' A missing ASC or DESC is stored as Ascending, matching the SQL default.
            If objSortOrder = SortOrder.NotSpecified Then
                objSortOrder = SortOrder.Ascending
            End If
            If TypeOf (objexpression) Is Column Then
                Dim objColumn As Column = objexpression
                ' One identifier is a bare column whose table AddQueryItem resolves. Two
                ' identifiers are table.column, and three are prefix.table.column. Other
                ' identifier counts add nothing.
                If objColumn.Identifiers.Count = 1 Then
                    AddQueryItem(-1, "", "", objColumn.Identifiers.Item(0).Value, "", False, "", objSortOrder, Sequence, False, -1)
                ElseIf objColumn.Identifiers.Count = 2 Then
                    AddQueryItem(-1, "", objColumn.Identifiers.Item(0).Value, objColumn.Identifiers.Item(1).Value, "", False, "", objSortOrder, Sequence, False, -1)
                ElseIf objColumn.Identifiers.Count = 3 Then
                    AddQueryItem(-1, objColumn.Identifiers.Item(0).Value, objColumn.Identifiers.Item(1).Value, objColumn.Identifiers.Item(2).Value, "", False, "", objSortOrder, Sequence, False, -1)
                End If
            ElseIf TypeOf (objexpression) Is BinaryExpression Then
                Dim objBinaryExpression As BinaryExpression = objexpression
                ' StartOffset is zero-based and Mid is one-based, hence the +1. The source text of
                ' the element is added as an expression item, which skips the table lookup.
                Dim ExpressionString As String = Mid(SQLString, Expression.StartOffset + 1, Expression.FragmentLength)
                AddQueryItem(-1, "", "", ExpressionString, "", False, "", objSortOrder, Sequence, True, -1)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Private Sub AddColumn(ByVal TableName As String, ByVal ColumnName As String)
        Try
            ' Parses SQLString with the SQL Server 2008 grammar, with quoted identifiers off.
            ' Errors is the class-level list that Parse fills.
            Dim SQLParser As New TSql100Parser(False)
            Dim SQLScriptGeneratoroptions As New SqlScriptGeneratorOptions
            SQLScriptGeneratoroptions.SqlVersion = SqlVersion.Sql100
            Dim SQL100ScriptGenerator As New Sql100ScriptGenerator(SQLScriptGeneratoroptions)
            Dim sqlReader As New System.IO.StringReader(SQLString)
            Dim ParsedSQL As IScriptFragment = SQLParser.Parse(sqlReader, Errors)
            ' Any parse error ends the method without a message.
            If Errors.Count > 0 Then Exit Sub
            Dim SQLScript As TSqlScript = ParsedSQL
            Dim NewSQLString As String = ""
            ' Only the first statement of the first batch is read. A statement that is not a plain
            ' SELECT fails these casts and lands in the message box.
            Dim SQLStatement As TSqlStatement = SQLScript.Batches(0).Statements(0)
            Dim SelectStatement As SelectStatement = CType(SQLStatement, SelectStatement)
            Dim QueryExpression As QueryExpression = SelectStatement.QueryExpression
            Dim QuerySpecification As QuerySpecification = CType(QueryExpression, QuerySpecification)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
