Option Compare Text

Imports Microsoft.Data.Schema.ScriptDom.Sql

Partial Public Class metaDBQuery

#Region "SQLParse"

    ''' <summary>
    ''' Each join node replaces the caller's QueryJoin (ByRef) and recurses into both sides, passing
    ''' its own LeftJoin/LeftTable/LeftTableAlias (or Right…) fields ByRef. A nested join therefore
    ''' lands in LeftJoin or RightJoin, while a plain table fills the matching table and alias
    ''' fields. For example, "A a INNER JOIN B b ON a.id = b.id" gives one InnerJoin with LeftTable
    ''' A, LeftTableAlias a, RightTable B and RightTableAlias b.
    ''' </summary>
    Private Sub IterateFromClause(
    ByVal TableSource As TableSource,
    ByRef QueryJoin As metaDBQueryJoin,
    ByRef Tablename As String,
    ByRef TableAlias As String)

        Try
            ' Joins of this kind carry no ON condition, so Type is NoJoin and Expr is never set on
            ' this path.
            If TypeOf TableSource Is UnqualifiedJoin Then

                QueryJoin = New metaDBQueryJoin
                ' Recursing on the left side first and then the right keeps the join tree in the
                ' same left-to-right order as the SQL text.
                QueryJoin.Type = metaDBQueryJoin.JoinType.NoJoin
                ' Iterate thru the LeftJoin - Left table
                IterateFromClause(
                    DirectCast(TableSource, UnqualifiedJoin).FirstTableSource,
                    QueryJoin.LeftJoin,
                    QueryJoin.LeftTable,
                    QueryJoin.LeftTableAlias)


                ' Iterate thru the RightJoin - Right table
                IterateFromClause(
                    DirectCast(TableSource, UnqualifiedJoin).SecondTableSource,
                    QueryJoin.RightJoin,
                    QueryJoin.RightTable,
                    QueryJoin.RightTableAlias)


            ElseIf TypeOf TableSource Is QualifiedJoin Then

                ' Creating the join before the recursive calls gives the children somewhere to
                ' store their results.
                QueryJoin = New metaDBQueryJoin
                ' The four QualifiedJoinType values are mapped in turn; any other value leaves
                ' Type as New metaDBQueryJoin set it.
                If DirectCast(TableSource, QualifiedJoin).QualifiedJoinType = QualifiedJoinType.Inner Then
                    QueryJoin.Type = metaDBQueryJoin.JoinType.InnerJoin
                ElseIf DirectCast(TableSource, QualifiedJoin).QualifiedJoinType = QualifiedJoinType.LeftOuter Then
                    QueryJoin.Type = metaDBQueryJoin.JoinType.LeftJoin
                ElseIf DirectCast(TableSource, QualifiedJoin).QualifiedJoinType = QualifiedJoinType.RightOuter Then
                    QueryJoin.Type = metaDBQueryJoin.JoinType.RightJoin
                ElseIf DirectCast(TableSource, QualifiedJoin).QualifiedJoinType = QualifiedJoinType.FullOuter Then
                    QueryJoin.Type = metaDBQueryJoin.JoinType.CrossJoin
                End If

                ' Iterate thru the LeftJoin - Left table
                IterateFromClause(
                    DirectCast(TableSource, QualifiedJoin).FirstTableSource,
                    QueryJoin.LeftJoin,
                    QueryJoin.LeftTable,
                    QueryJoin.LeftTableAlias)


                ' Iterate thru the RightJoin - Right table
                IterateFromClause(
                    DirectCast(TableSource, QualifiedJoin).SecondTableSource,
                    QueryJoin.RightJoin,
                    QueryJoin.RightTable,
                    QueryJoin.RightTableAlias)

                ' Get the Expr
                QueryJoin.Expr = Trim(ExpressionToString(DirectCast(TableSource, QualifiedJoin).SearchCondition))

                ' ExpressionToString may return text starting with "="; that sign is dropped and
                ' the remainder trimmed.
                If Left(QueryJoin.Expr, 1) = "=" Then
                    QueryJoin.Expr = Trim(Mid(QueryJoin.Expr, 2))
                End If
                ' Only one enclosing pair is removed, judged by the first and last characters
                ' alone: "(a.id = b.id)" becomes "a.id = b.id".
                If Left(QueryJoin.Expr, 1) = "(" And Right(QueryJoin.Expr, 1) = ")" Then
                    QueryJoin.Expr = Mid(QueryJoin.Expr, 2, QueryJoin.Expr.Length - 2)
                End If
                Utilities.Strings.change(QueryJoin.Expr, "dbo.", "")

            ElseIf TypeOf TableSource Is Microsoft.Data.Schema.ScriptDom.Sql.TableSourceWithAlias Then

                ' Retrieve Table name
                If DirectCast(TableSource, SchemaObjectTableSource).SchemaObject.Identifiers.Count = 1 Then
                    ' A one-part name is the table itself. For a two-part name such as dbo.Orders,
                    ' the second identifier is taken. Names with three or more parts leave
                    ' Tablename as it was passed in.
                    Tablename = DirectCast(TableSource, SchemaObjectTableSource).SchemaObject.Identifiers(0).Value

                ElseIf DirectCast(TableSource, SchemaObjectTableSource).SchemaObject.Identifiers.Count = 2 Then
                    Tablename = DirectCast(TableSource, SchemaObjectTableSource).SchemaObject.Identifiers(1).Value

                End If

                ' Retrieve Table Alias
                If IsNothing(DirectCast(DirectCast(TableSource, SchemaObjectTableSource), TableSourceWithAlias).Alias) Then
                    ' With no alias, nothing is added to TableAliases.
                    TableAlias = ""
                Else
                    TableAlias = DirectCast(DirectCast(TableSource, SchemaObjectTableSource), TableSourceWithAlias).Alias.Value
                    ' The pair maps alias to table name, so a later alias such as "o" can be
                    ' turned back into "Orders".
                    TableAliases.Add(New KeyValuePair(Of String, String)(TableAlias, Tablename))

                End If

                ' Resolution order is a known table first, then a view of that name, and otherwise
                ' a new metaDBTable that carries only its name, such as a temp table.
                Dim Index As Integer = MetaDB.IndexOfTable(Tablename)
                If Index > -1 Then
                    MetaDBTables.Add(MetaDB.metaDBTables(Index))
                Else

                    ' we are dealing with a SQL View or a Temp Table
                    Dim metaDBView As metaDBView = Me.MetaDB.metaDBViews.Find(metaDBView.FindByDBView(Tablename))
                    If IsNothing(metaDBView) Then
                        Dim metaDBTable = New metaDBTable
                        metaDBTable.DBTable = Tablename
                        MetaDBTables.Add(metaDBTable)
                    Else
                        ' The view is parsed each time it is referenced, before its MetaDBTable is
                        ' read and added.
                        metaDBView.Parse()
                        MetaDBTables.Add(metaDBView.MetaDBTable)
                    End If
                End If

            ElseIf TypeOf TableSource Is JoinParenthesis Then
                ' The inner join takes the parenthesis's place by reusing the caller's ByRef
                ' targets, so the parentheses leave no node of their own.
                IterateFromClause(DirectCast(TableSource, JoinParenthesis).Join, QueryJoin, Tablename, TableAlias)

            ElseIf TypeOf TableSource Is SchemaObjectTableSource Then
                ' Only the first identifier is used here, and no alias or metadata is recorded.
                Tablename = DirectCast(TableSource, SchemaObjectTableSource).SchemaObject.Identifiers(0).Value
            End If

        Catch ex As Exception
            ' Errors are shown and swallowed, so any joins, aliases and tables recorded before the
            ' failure stay in place.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sequence comes from the caller and is stored unchanged. Text for computed columns is cut
    ''' from SQLString with Mid(SQLString, StartOffset + 1, FragmentLength), because StartOffset is
    ''' zero-based and Mid is one-based. For example, StartOffset 7 with FragmentLength 8 copies
    ''' characters 8 to 15.
    ''' </summary>
    Private Sub IterateSelectElements(ByVal Sequence As Integer, ByVal SelectColumn As SelectColumn)
        Try
            Dim QueryItem As New metaDBQueryItem
            QueryItem.Sequence = Sequence

            If TypeOf SelectColumn.Expression Is Column Then

                ' A wildcard becomes Expr "*", with the table for "t.*" and both prefix and table
                ' for "s.t.*".
                If DirectCast(SelectColumn.Expression, Column).ColumnType = ColumnType.Wildcard Then
                    If DirectCast(SelectColumn.Expression, Column).Identifiers.Count = 0 Then
                        ' Wildcard with no table name
                        QueryItem.Expr = "*"

                    ElseIf DirectCast(SelectColumn.Expression, Column).Identifiers.Count = 1 Then
                        ' Wildcard with table name
                        QueryItem.Table = DirectCast(SelectColumn.Expression, Column).Identifiers(0).Value
                        QueryItem.Expr = "*"

                    ElseIf DirectCast(SelectColumn.Expression, Column).Identifiers.Count = 2 Then
                        ' Wildcard with prefix and table name
                        QueryItem.Prefix = DirectCast(SelectColumn.Expression, Column).Identifiers(0).Value
                        QueryItem.Table = DirectCast(SelectColumn.Expression, Column).Identifiers(1).Value
                        QueryItem.Expr = "*"

                    End If

                ElseIf DirectCast(SelectColumn.Expression, Column).ColumnType = ColumnType.Regular Then

                    ' For a bare column, Table is found by searching every loaded table for a
                    ' column of the same name. Exit For leaves only the inner loop, so the last
                    ' table with a match wins: if "id" is in both A and B, Table ends as B.
                    If DirectCast(SelectColumn.Expression, Column).Identifiers.Count = 1 Then
                        QueryItem.Expr = DirectCast(SelectColumn.Expression, Column).Identifiers(0).Value

                        For Each DBTable As metaDBTable In MetaDBTables
                            For Each DBColumn As metaDBColumn In DBTable.MetaDBColumns
                                If DBColumn.Column = QueryItem.Expr Then
                                    QueryItem.Table = DBColumn.metaDBTable.DBTable
                                    Exit For
                                End If
                            Next
                        Next

                    ElseIf DirectCast(SelectColumn.Expression, Column).Identifiers.Count = 2 Then
                        ' "t.col" splits into Table and Expr.
                        QueryItem.Table = DirectCast(SelectColumn.Expression, Column).Identifiers(0).Value
                        QueryItem.Expr = DirectCast(SelectColumn.Expression, Column).Identifiers(1).Value

                    ElseIf DirectCast(SelectColumn.Expression, Column).Identifiers.Count = 3 Then
                        ' "x.t.col" puts its first part in Prefix.
                        QueryItem.Prefix = DirectCast(SelectColumn.Expression, Column).Identifiers(0).Value
                        QueryItem.Table = DirectCast(SelectColumn.Expression, Column).Identifiers(1).Value
                        QueryItem.Expr = DirectCast(SelectColumn.Expression, Column).Identifiers(2).Value

                    End If

                    ' An explicit "AS name" becomes ColumnName; without one, ColumnName is not set
                    ' here.
                    If Not IsNothing(SelectColumn.ColumnName) Then
                        QueryItem.ColumnName = DirectCast(SelectColumn.ColumnName, Identifier).Value
                    End If
                End If

            ElseIf TypeOf SelectColumn.Expression Is FunctionCall Then

                Dim FunctionCall As FunctionCall = DirectCast(SelectColumn.Expression, FunctionCall)
                ' The name is looked up as a substring of the comma-separated list of aggregate
                ' names, without regard to case.
                If InStr("Avg,Count,Min,Max,Sum,StDev,Var", FunctionCall.FunctionName.Value, CompareMethod.Text) > 0 Then
                    ' GroupBy holds the aggregate name with SQL keyword casing applied, while Expr
                    ' holds only its argument.
                    QueryItem.GroupBy = SetSQLCase(FunctionCall.FunctionName.Value)

                    ' Parameters(0) is read without checking the argument count.
                    If TypeOf FunctionCall.Parameters(0) Is Column Then
                        Dim Column As Column = DirectCast(FunctionCall.Parameters(0), Column)
                        If Column.ColumnType = ColumnType.Regular Then
                            If Column.Identifiers.Count = 1 Then
                                QueryItem.Expr = Column.Identifiers(0).Value

                            ElseIf Column.Identifiers.Count = 2 Then
                                QueryItem.Table = Column.Identifiers(0).Value
                                QueryItem.Expr = Column.Identifiers(1).Value

                            ElseIf Column.Identifiers.Count = 3 Then
                                QueryItem.Prefix = Column.Identifiers(0).Value
                                QueryItem.Table = Column.Identifiers(1).Value
                                QueryItem.Expr = Column.Identifiers(2).Value
                            End If
                            If Not IsNothing(SelectColumn.ColumnName) Then
                                QueryItem.ColumnName = DirectCast(SelectColumn.ColumnName, Identifier).Value
                            End If
                        Else
                            ' Column.Type = 3 means we are dealing with a function
                            ' with an expression as the parameter
                            Dim metaFragment As Expression = FunctionCall.Parameters(0)
                            ' A non-regular column argument, such as the * in COUNT(*), is copied
                            ' as raw text, so Expr becomes "*".
                            QueryItem.Expr = Mid(SQLString, metaFragment.StartOffset + 1, metaFragment.FragmentLength)

                        End If

                    ElseIf TypeOf FunctionCall.Parameters(0) Is BinaryExpression Then
                        ' Binary Expression
                        With FunctionCall.Parameters(0)
                            ' For SUM(a*b), Expr becomes "a*b" and is flagged as an expression.
                            QueryItem.Expr = Mid(SQLString, .StartOffset + 1, .FragmentLength)
                            QueryItem.Expression = True
                        End With

                    End If

                Else
                    ' A function that is not an aggregate, such as UPPER(name), is kept whole as
                    ' its source text.
                    With DirectCast(SelectColumn.Expression, FunctionCall)
                        QueryItem.Expr = Mid(SQLString, .StartOffset + 1, .FragmentLength)
                        QueryItem.Expression = True
                    End With
                End If
                ' Every function-call item is marked Internal, whether or not it is an aggregate.
                QueryItem.Internal = True
                If Not IsNothing(SelectColumn.ColumnName) Then
                    QueryItem.ColumnName = DirectCast(SelectColumn.ColumnName, Identifier).Value
                End If

            ElseIf TypeOf SelectColumn.Expression Is CaseExpression Then

                With DirectCast(SelectColumn.Expression, Expression)
                    QueryItem.Expr = Mid(SQLString, .StartOffset + 1, .FragmentLength)
                    QueryItem.Internal = True
                    If Not IsNothing(SelectColumn.ColumnName) Then
                        QueryItem.ColumnName = DirectCast(SelectColumn.ColumnName, Identifier).Value
                    End If
                End With

            ElseIf TypeOf SelectColumn.Expression Is BinaryExpression Then

                With DirectCast(SelectColumn.Expression, BinaryExpression)
                    ' A computed expression has no single table, so Table is cleared.
                    QueryItem.Table = ""
                    QueryItem.Expr = Mid(SQLString, .StartOffset + 1, .FragmentLength)
                    QueryItem.Expression = True
                    If Not IsNothing(SelectColumn.ColumnName) Then
                        QueryItem.ColumnName = DirectCast(SelectColumn.ColumnName, Identifier).Value
                    End If
                End With

            ElseIf TypeOf SelectColumn.Expression Is Subquery Then
                ' When FilterFormat is set, a subquery column produces no item at all.
                If FilterFormat Then
                    Exit Sub
                End If

                With DirectCast(SelectColumn.Expression, Expression)
                    QueryItem.Expr = Mid(SQLString, .StartOffset + 1, .FragmentLength)
                    QueryItem.Internal = True
                    If QueryItem.Expr <> "" Then
                        ' The subquery text is re-parsed by a fresh query that shares MetaDB and
                        ' this query's casing and format settings. SQLParse has to run before
                        ' SQLGenerate, and the generated SQL is then wrapped in parentheses.
                        Dim metaDBQuery As New metaDBQuery(MetaDB)
                        metaDBQuery.SQLCase = Me.SQLCase
                        metaDBQuery.TableCase = Me.TableCase
                        metaDBQuery.ColumnCase = Me.ColumnCase
                        metaDBQuery.Format = Me.Format

                        metaDBQuery.SQLString = QueryItem.Expr
                        metaDBQuery.SQLParse()
                        metaDBQuery.SQLGenerate(5)
                        QueryItem.Expr = "(" & metaDBQuery.SQLString & ")"
                        QueryItem.Expression = True

                    End If
                    If Not IsNothing(SelectColumn.ColumnName) Then
                        QueryItem.ColumnName = DirectCast(SelectColumn.ColumnName, Identifier).Value
                    End If
                End With

            ElseIf TypeOf SelectColumn.Expression Is Literal Then

                With DirectCast(SelectColumn.Expression, Literal)
                    QueryItem.Expr = Mid(SQLString, .StartOffset + 1, .FragmentLength)
                    QueryItem.Internal = True
                    If Not IsNothing(SelectColumn.ColumnName) Then
                        QueryItem.ColumnName = DirectCast(SelectColumn.ColumnName, Identifier).Value
                    End If
                    ' A literal such as 'N/A' or 0 is marked as an expression, which keeps
                    ' brackets in its text.
                    QueryItem.Expression = True
                End With

            ElseIf TypeOf SelectColumn.Expression Is UnaryExpression Then

                With DirectCast(SelectColumn.Expression, UnaryExpression)
                    ' Unary items are not marked as expressions, so the bracket stripping below
                    ' also applies to their text.
                    QueryItem.Expr = Mid(SQLString, .StartOffset + 1, .FragmentLength)
                    QueryItem.Internal = True
                    If Not IsNothing(SelectColumn.ColumnName) Then
                        QueryItem.ColumnName = DirectCast(SelectColumn.ColumnName, Identifier).Value
                    End If
                End With

            ElseIf TypeOf SelectColumn.Expression Is ConvertCall Then

                With DirectCast(SelectColumn.Expression, ConvertCall)
                    QueryItem.Expr = Mid(SQLString, .StartOffset + 1, .FragmentLength)
                    QueryItem.Internal = True
                    If Not IsNothing(SelectColumn.ColumnName) Then
                        QueryItem.ColumnName = DirectCast(SelectColumn.ColumnName, Identifier).Value
                    End If
                    ' CONVERT calls are kept verbatim and marked as expressions.
                    QueryItem.Expression = True
                End With
            End If

            ' Every item that reaches this point is marked Output, and table and column casing is
            ' applied before brackets are removed.
            QueryItem.Output = True
            QueryItem.Table = SetTableCase(QueryItem.Table)
            QueryItem.Expr = SetColumnCase(QueryItem.Expr, QueryItem.Expression)

            ' Brackets are always removed from Table, so "[Order Details]" becomes "Order
            ' Details".
            Utilities.Strings.change(QueryItem.Table, "[", "")
            Utilities.Strings.change(QueryItem.Table, "]", "")


            ' Brackets are removed from Expr only for plain columns, so bracketed names inside
            ' expression text stay intact.
            If QueryItem.Expression = False Then
                Utilities.Strings.change(QueryItem.Expr, "[", "")
                Utilities.Strings.change(QueryItem.Expr, "]", "")
            End If


            MetaDBQueryItems.Add(QueryItem)


        Catch ex As Exception
            ' Failures are reported and swallowed, and no item is added for the column that
            ' failed.
            MsgBox(ex.ToString)
        End Try

    End Sub
#End Region

End Class
