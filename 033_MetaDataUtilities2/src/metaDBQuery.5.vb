' Keeps the query model in step as tables, columns and expressions are added or removed, then
' rebuilds the SQL text through SQLGenerate(2). The model is the MetaDBTables list, a tree of
' metaDBQueryJoin nodes rooted at MetaDBQueryJoins(0), and the MetaDBQueryItems select list. A new
' table is placed by trying enforced foreign-key relations, then unenforced ones, then shared
' column names, and finally a cross join. Join nodes hold a LeftTable/RightTable pair plus
' LeftJoin/RightJoin children, so searches and removals recurse through them. Option Compare Text
' makes every string comparison here case-insensitive, so table and column names match whatever
' their case, and errors are shown in a message box instead of being thrown.
Option Compare Text
Imports System.IO
Imports Microsoft.Data.Schema.ScriptDom
Imports Microsoft.Data.Schema.ScriptDom.Sql
Partial Public Class metaDBQuery
#Region "User API"
    ''' <summary>
    ''' Rewrites SQLString itself rather than the model: it parses the text, splices " CROSS JOIN
    ''' &lt;TableName&gt;" after the FROM sources of the first SELECT, and passes the result to
    ''' SQLParse. If parsing reports errors, FormatErrors turns them into SQLErrors and the text is
    ''' left alone.
    ''' </summary>
    Private Sub AddTable(ByVal TableName As String)
        Try
            Dim I As Integer
            Dim TSqlParser As New Microsoft.Data.Schema.ScriptDom.Sql.TSql100Parser(False)
            Dim options As New Microsoft.Data.Schema.ScriptDom.Sql.SqlScriptGeneratorOptions
            options.SqlVersion = Microsoft.Data.Schema.ScriptDom.Sql.SqlVersion.Sql100
            ' The Errors field is filled by the parser. Its count decides whether the script is
            ' used at all.
            Dim ParseResult As Microsoft.Data.Schema.ScriptDom.IScriptFragment = TSqlParser.Parse(New StringReader(Me.SQLString), Errors)
            If Me.Errors.Count > 0 Then
                Me.SQLErrors = Me.FormatErrors(Errors)
            Else
                Dim script As TSqlScript = CType(ParseResult, TSqlScript)
                ' Only the first statement of the first batch is looked at. Any other statement
                ' kind falls through the TypeOf test without a message.
                Dim SQLStatementSelect As Microsoft.Data.Schema.ScriptDom.Sql.TSqlStatement = script.Batches(0).Statements(0)
                If TypeOf SQLStatementSelect Is Microsoft.Data.Schema.ScriptDom.Sql.SelectStatement Then
                    Dim Found As Boolean = False
                    Dim FoundCriteria As String = ""
                    ' ScriptDom offsets are zero-based and Mid is one-based, hence the +1. In
                    ' "SELECT * FROM A WHERE x=1" the source A starts at offset 14, so
                    ' StartStatement is 15.
                    Dim StartStatement As Integer = CType(CType(CType(SQLStatementSelect, Microsoft.Data.Schema.ScriptDom.Sql.SelectStatement).QueryExpression, Microsoft.Data.Schema.ScriptDom.Sql.QuerySpecification).FromClauses(0), Microsoft.Data.Schema.ScriptDom.Sql.TSqlFragment).StartOffset + 1
                    Dim StatementLength As Integer = 0
                    Me.MetaDBTables.Clear()
                    ' The casts assume a plain query specification. Any other query expression
                    ' makes CType throw, and the Catch below reports it.
                    For Each FromClause As Microsoft.Data.Schema.ScriptDom.Sql.TableSource In CType(CType(SQLStatementSelect, Microsoft.Data.Schema.ScriptDom.Sql.SelectStatement).QueryExpression, Microsoft.Data.Schema.ScriptDom.Sql.QuerySpecification).FromClauses
                        FoundCriteria &= Mid(Me.SQLString, CType(FromClause, Microsoft.Data.Schema.ScriptDom.Sql.TSqlFragment).StartOffset + 1, CType(FromClause, Microsoft.Data.Schema.ScriptDom.Sql.TSqlFragment).FragmentLength)
                        StatementLength += CType(FromClause, Microsoft.Data.Schema.ScriptDom.Sql.TSqlFragment).FragmentLength
                    Next
                    For I = 0 To Me.MetaDBTables.Count - 1
                        If Me.MetaDBTables(I).DBTable = TableName Then
                            Found = True
                            Exit For
                        End If
                    Next
                    If Not Found Then
                        FoundCriteria &= " CROSS JOIN " & TableName
                        ' Keeps the text before the FROM sources, inserts the extended sources,
                        ' then resumes after them. For "SELECT * FROM A WHERE x=1" with
                        ' StartStatement 15 and length 1, this gives "SELECT * FROM " & "A CROSS
                        ' JOIN T" & " WHERE x=1".
                        Me.SQLString = Mid(Me.SQLString, 1, StartStatement - 1) & FoundCriteria & Mid(Me.SQLString, StartStatement + StatementLength)
                    End If
                    SQLParse()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a table to the model and decides how it joins. The first table only seeds the root
    ''' node. A table whose name is already listed just triggers regeneration. Otherwise the join is
    ''' chosen in order: enforced relations, unenforced relations, shared key columns, any shared
    ''' non-audit columns, and finally a cross join.
    ''' </summary>
    Public Sub AddTable(ByVal MetaDBTable As MetaDataUtilities2.metaDBTable, Optional ByVal AddColumns As Boolean = True)
        Try
            ' Clears earlier parse errors, since the SQL is about to be generated from the model
            ' instead.
            Me.SQLErrors = ""
            If Me.MetaDBTables.Count = 0 Then
                Me.MetaDBTables.Add(MetaDBTable)
                ' The root node for a one-table query holds only LeftTable with type NoJoin. Later
                ' joins fill its empty right side or hang below it.
                Dim FirstJoin As New MetaDataUtilities2.metaDBQueryJoin
                FirstJoin.Type = MetaDataUtilities2.metaDBQueryJoin.JoinType.NoJoin
                FirstJoin.LeftTable = MetaDBTable.DBTable
                Me.MetaDBQueryJoins.Add(FirstJoin)
                ' When AddColumns is set, a "*" item is added for the table.
                If AddColumns Then Me.AddQueryItem(1, "", Me.MetaDBTables(0).DBTable, "*", "", True, "", 0, CStr(0), False, -1)
                Me.SQLGenerate(2)
                Exit Sub
            End If
            For Each t As MetaDataUtilities2.metaDBTable In Me.MetaDBTables
                If t.DBTable = MetaDBTable.DBTable Then
                    Me.SQLGenerate(2)
                    Exit Sub
                End If
            Next t
            ' The True pass uses only relations with Enforce = True. The second pass retries with
            ' the rest, so enforced relations always win when both could apply.
            If Me.AddTableJoin(MetaDBTable, Me.MetaDBQueryJoins(0), True) Then GoTo AddTableColumns
            If Me.AddTableJoin(MetaDBTable, Me.MetaDBQueryJoins(0), False) Then GoTo AddTableColumns
            ' Falls back to matching column names against each table already in the query,
            ' stopping at the first table that yields a condition. Example: if Orders is listed
            ' and the new OrderLines table shares key column OrderID, Expr becomes
            ' "[OrderLines].[OrderID] = [Orders].[OrderID]", with casing set by SetTableCase and
            ' SetColumnCase.
            For Each t As MetaDataUtilities2.metaDBTable In Me.MetaDBTables
                Dim Expr As String = ""
                For Each Column1 As MetaDataUtilities2.metaDBColumn In t.MetaDBColumns
                    For Each Column2 As MetaDataUtilities2.metaDBColumn In MetaDBTable.MetaDBColumns
                        ' Only the existing table's column must be a key here. Internal columns on
                        ' either side never take part.
                        If Column1.Column = Column2.Column And Column1.Key And Not Column1.Internal And Not Column2.Internal Then
                            If Expr <> "" Then Expr &= " AND "
                            Expr &= "[" & Me.SetTableCase(MetaDBTable.DBTable) & "].[" & Me.SetColumnCase(Column2.Column, False) & "] = [" & Me.SetTableCase(t.DBTable) & "].[" & Me.SetColumnCase(Column1.Column, False) & "]"
                        End If
                    Next
                Next
                ' When no key columns match, any same-named column is used instead. The four audit
                ' columns are skipped because nearly every table would share them.
                If Expr = "" Then
                    For Each Column1 As MetaDataUtilities2.metaDBColumn In t.MetaDBColumns
                        For Each Column2 As MetaDataUtilities2.metaDBColumn In MetaDBTable.MetaDBColumns
                            If Column1.Column = Column2.Column And Not Column1.Internal And Not Column2.Internal And Column1.Column <> "InsertUser" And Column1.Column <> "InsertDate" And Column1.Column <> "UpdateUser" And Column1.Column <> "UpdateDate" Then
                                If Expr <> "" Then Expr &= " AND "
                                Expr &= "[" & Me.SetTableCase(MetaDBTable.DBTable) & "].[" & Me.SetColumnCase(Column2.Column, False) & "] = [" & Me.SetTableCase(t.DBTable) & "].[" & Me.SetColumnCase(Column1.Column, False) & "]"
                            End If
                        Next
                    Next
                End If
                If Expr <> "" Then
                    ' This overload looks only at the root node, so it attaches the table only
                    ' when t is the root's left or right table.
                    Me.AddTableJoin(MetaDBTable, Me.MetaDBQueryJoins(0), t.DBTable, Expr)
                    GoTo AddTableColumns
                End If
            Next t
            ' With no relation or shared column, a new CrossJoin node becomes the root. The new
            ' table is its LeftTable and the previous tree hangs under RightJoin.
            Dim MetaDBQueryJoin2 As New MetaDataUtilities2.metaDBQueryJoin
            MetaDBQueryJoin2.Type = MetaDataUtilities2.metaDBQueryJoin.JoinType.CrossJoin
            MetaDBQueryJoin2.LeftTable = MetaDBTable.DBTable
            MetaDBQueryJoin2.RightJoin = Me.MetaDBQueryJoins(0)
            Me.MetaDBQueryJoins(0) = MetaDBQueryJoin2
            Me.MetaDBTables.Add(MetaDBTable)
AddTableColumns:
            ' Joined and cross-joined tables both arrive here. The "*" item is optional, as in the
            ' first-table case.
            If AddColumns Then Me.AddQueryItem(-1, "", MetaDBTable.DBTable, "*", "", True, "", 0, CStr(0), False, -1)
            Me.SQLGenerate(2)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Searches the join tree from QueryJoin for a foreign-key relation that links NewTable to a
    ''' table already placed. It returns True after linking the table and adding it to MetaDBTables.
    ''' It tries three things in turn: NewTable's own relations pointing at this node's tables, then
    ''' the left table's relations pointing at NewTable, then the right table's. Only after that
    ''' does it recurse into the children.
    ''' </summary>
    Private Function AddTableJoin(ByVal NewTable As MetaDataUtilities2.metaDBTable, ByVal QueryJoin As MetaDataUtilities2.metaDBQueryJoin, ByVal PrimaryRelationsOnly As Boolean) As Boolean
        Dim Found As Boolean = False
        Try
            ' Missing child nodes end the recursion with False.
            If IsNothing(QueryJoin) Then Return Found
            Dim MetaDBQueryJoin2 As MetaDataUtilities2.metaDBQueryJoin
            ' Sorting by Priority means the lowest Priority value is tried first when several
            ' relations fit.
            For Each Relation As MetaDataUtilities2.metaDBRelation In NewTable.MetaDBRelations.OrderBy(Function(R) R.Priority)
                If Relation.Type = MetaDataUtilities2.metaDBRelation.RelationType.KeyForeign And Relation.Enforce = PrimaryRelationsOnly Then
                    If QueryJoin.LeftTable = Relation.RelatedDBTable Then
                        ' A node that has only its left side set is completed in place and becomes
                        ' an inner join. An occupied node instead gets a new inner-join child.
                        If IsNothing(QueryJoin.RightJoin) And QueryJoin.RightTable = "" Then
                            QueryJoin.Type = MetaDataUtilities2.metaDBQueryJoin.JoinType.InnerJoin
                            QueryJoin.RightTable = NewTable.DBTable
                            QueryJoin.Expr = Relation.Expr(Me)
                        Else
                            MetaDBQueryJoin2 = New MetaDataUtilities2.metaDBQueryJoin
                            MetaDBQueryJoin2.Type = MetaDataUtilities2.metaDBQueryJoin.JoinType.InnerJoin
                            MetaDBQueryJoin2.LeftTable = Relation.RelatedDBTable
                            MetaDBQueryJoin2.RightTable = NewTable.DBTable
                            MetaDBQueryJoin2.Expr = Relation.Expr(Me)
                            QueryJoin.LeftJoin = MetaDBQueryJoin2
                        End If
                        Me.MetaDBTables.Add(NewTable)
                        Found = True
                        Return Found
                    End If
                    ' Mirrors the left-side case for a relation that targets the node's right
                    ' table.
                    If QueryJoin.RightTable = Relation.RelatedDBTable Then
                        If IsNothing(QueryJoin.LeftJoin) And QueryJoin.LeftTable = "" Then
                            QueryJoin.Type = MetaDataUtilities2.metaDBQueryJoin.JoinType.InnerJoin
                            QueryJoin.LeftTable = NewTable.DBTable
                            QueryJoin.Expr = Relation.Expr(Me)
                        Else
                            MetaDBQueryJoin2 = New MetaDataUtilities2.metaDBQueryJoin
                            MetaDBQueryJoin2.Type = MetaDataUtilities2.metaDBQueryJoin.JoinType.InnerJoin
                            MetaDBQueryJoin2.LeftTable = Relation.RelatedDBTable
                            MetaDBQueryJoin2.RightTable = NewTable.DBTable
                            MetaDBQueryJoin2.Expr = Relation.Expr(Me)
                            QueryJoin.RightJoin = MetaDBQueryJoin2
                        End If
                        Me.MetaDBTables.Add(NewTable)
                        Found = True
                        Return Found
                    End If
                End If
            Next
            ' TableByName looks the left table up in MetaDB. If it is not found, this pass is
            ' skipped.
            Dim MetaDBTableLeft As MetaDataUtilities2.metaDBTable = Me.MetaDB.TableByName(QueryJoin.LeftTable)
            If Not IsNothing(MetaDBTableLeft) Then
                For Each Relation As MetaDataUtilities2.metaDBRelation In MetaDBTableLeft.MetaDBRelations.OrderBy(Function(R) R.Priority)
                    If Relation.Type = MetaDataUtilities2.metaDBRelation.RelationType.KeyForeign And Relation.Enforce = PrimaryRelationsOnly Then
                        If NewTable.DBTable = Relation.RelatedDBTable Then
                            If IsNothing(QueryJoin.RightJoin) And QueryJoin.RightTable = "" Then
                                QueryJoin.Type = MetaDataUtilities2.metaDBQueryJoin.JoinType.InnerJoin
                                QueryJoin.RightTable = NewTable.DBTable
                                QueryJoin.Expr = Relation.Expr(Me)
                            Else
                                MetaDBQueryJoin2 = New MetaDataUtilities2.metaDBQueryJoin
                                MetaDBQueryJoin2.Type = MetaDataUtilities2.metaDBQueryJoin.JoinType.InnerJoin
                                MetaDBQueryJoin2.LeftTable = NewTable.DBTable
                                MetaDBQueryJoin2.RightTable = MetaDBTableLeft.DBTable
                                MetaDBQueryJoin2.Expr = Relation.Expr(Me)
                                QueryJoin.LeftJoin = MetaDBQueryJoin2
                            End If
                            Me.MetaDBTables.Add(NewTable)
                            Found = True
                            Return Found
                        End If
                    End If
                Next
            End If
            ' Same search as the left-table pass, this time starting from the right table's
            ' relations.
            Dim MetaDBTableRight As MetaDataUtilities2.metaDBTable = Me.MetaDB.TableByName(QueryJoin.RightTable)
            If Not IsNothing(MetaDBTableRight) Then
                For Each Relation As MetaDataUtilities2.metaDBRelation In MetaDBTableRight.MetaDBRelations.OrderBy(Function(R) R.Priority)
                    If Relation.Type = MetaDataUtilities2.metaDBRelation.RelationType.KeyForeign And Relation.Enforce = PrimaryRelationsOnly Then
                        If NewTable.DBTable = Relation.RelatedDBTable Then
                            If IsNothing(QueryJoin.RightJoin) And QueryJoin.RightTable = "" Then
                                QueryJoin.Type = MetaDataUtilities2.metaDBQueryJoin.JoinType.InnerJoin
                                QueryJoin.RightTable = NewTable.DBTable
                                QueryJoin.Expr = Relation.Expr(Me)
                            Else
                                MetaDBQueryJoin2 = New MetaDataUtilities2.metaDBQueryJoin
                                MetaDBQueryJoin2.Type = MetaDataUtilities2.metaDBQueryJoin.JoinType.InnerJoin
                                MetaDBQueryJoin2.LeftTable = NewTable.DBTable
                                MetaDBQueryJoin2.RightTable = MetaDBTableRight.DBTable
                                QueryJoin.RightJoin = MetaDBQueryJoin2
                                MetaDBQueryJoin2.Expr = Relation.Expr(Me)
                            End If
                            Me.MetaDBTables.Add(NewTable)
                            Found = True
                            Return Found
                        End If
                    End If
                Next
            End If
            ' Neither this node nor its own tables matched, so the search continues into LeftJoin
            ' and then RightJoin.
            Found = AddTableJoin(NewTable, QueryJoin.LeftJoin, PrimaryRelationsOnly) Or AddTableJoin(NewTable, QueryJoin.RightJoin, PrimaryRelationsOnly)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Found = False
        End Try
        Return Found
    End Function
    ''' <summary>
    ''' Attaches NewTable at this single node using a join condition built by the caller. It does
    ''' not recurse. If neither side of the node is RelatedDBTable, nothing changes and the table is
    ''' not added to MetaDBTables.
    ''' </summary>
    Private Sub AddTableJoin(ByVal NewTable As MetaDataUtilities2.metaDBTable, ByVal QueryJoin As MetaDataUtilities2.metaDBQueryJoin, ByVal RelatedDBTable As String, ByVal Expr As String)
        Try
            If IsNothing(QueryJoin) Then Exit Sub
            If QueryJoin.LeftTable = RelatedDBTable Then
                ' As in the relation-based overload, an empty right side is filled in place.
                ' Otherwise a child inner-join node carries the new table.
                If IsNothing(QueryJoin.RightJoin) And QueryJoin.RightTable = "" Then
                    QueryJoin.Type = MetaDataUtilities2.metaDBQueryJoin.JoinType.InnerJoin
                    QueryJoin.RightTable = NewTable.DBTable
                    QueryJoin.Expr = Expr
                Else
                    Dim MetaDBQueryJoin2 As New MetaDataUtilities2.metaDBQueryJoin
                    MetaDBQueryJoin2.Type = MetaDataUtilities2.metaDBQueryJoin.JoinType.InnerJoin
                    MetaDBQueryJoin2.LeftTable = RelatedDBTable
                    MetaDBQueryJoin2.RightTable = NewTable.DBTable
                    MetaDBQueryJoin2.Expr = Expr
                    QueryJoin.LeftJoin = MetaDBQueryJoin2
                End If
                Me.MetaDBTables.Add(NewTable)
                Exit Sub
            End If
            If QueryJoin.RightTable = RelatedDBTable Then
                If IsNothing(QueryJoin.LeftJoin) And QueryJoin.LeftTable = "" Then
                    QueryJoin.Type = MetaDataUtilities2.metaDBQueryJoin.JoinType.InnerJoin
                    QueryJoin.LeftTable = NewTable.DBTable
                    QueryJoin.Expr = Expr
                Else
                    Dim MetaDBQueryJoin2 As New MetaDataUtilities2.metaDBQueryJoin
                    MetaDBQueryJoin2.Type = MetaDataUtilities2.metaDBQueryJoin.JoinType.InnerJoin
                    MetaDBQueryJoin2.LeftTable = RelatedDBTable
                    MetaDBQueryJoin2.RightTable = NewTable.DBTable
                    MetaDBQueryJoin2.Expr = Expr
                    QueryJoin.RightJoin = MetaDBQueryJoin2
                End If
                Me.MetaDBTables.Add(NewTable)
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Removes a table by name. Its select items go first, then its place in the join tree, then
    ''' its entry in MetaDBTables, and the SQL is regenerated afterwards.
    ''' </summary>
    Public Sub RemoveTable(ByVal MetaDBTable As MetaDataUtilities2.metaDBTable)
        Dim Found As Boolean = False
        Try
            If Me.MetaDBTables.Count = 0 Then
                Me.SQLGenerate(2)
                Exit Sub
            End If
' Removing an item while a For Each is running breaks the enumerator, so the scan restarts from
' the top after each removal.
RemoveTableAgain:
            For Each QueryItem As MetaDataUtilities2.metaDBQueryItem In Me.MetaDBQueryItems
                If QueryItem.Table = MetaDBTable.DBTable Then
                    Me.MetaDBQueryItems.Remove(QueryItem)
                    GoTo RemoveTableAgain
                End If
            Next
            For Each QueryJoin As MetaDataUtilities2.metaDBQueryJoin In Me.MetaDBQueryJoins
                ' Each join root is handed to the recursive remover, which clears the table
                ' wherever it first appears along that branch.
                Me.RemoveTableJoin(MetaDBTable.DBTable, QueryJoin)
            Next
            For Each MetaDBTable2 As MetaDataUtilities2.metaDBTable In Me.MetaDBTables
                If MetaDBTable2.DBTable = MetaDBTable.DBTable Then
                    ' Only the first entry with a matching name is removed, which is enough
                    ' because AddTable never lists a name twice.
                    Me.MetaDBTables.Remove(MetaDBTable2)
                    Exit For
                End If
            Next
            Me.SQLGenerate(2)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Clears DBTable from the join tree and stops at the first node on a branch that names it.
    ''' Example: for a root with Left = A, Right = B and type InnerJoin, removing A leaves Left =
    ''' "", Expr = "" and type NoJoin with B kept. Removing the left table of a node that has no
    ''' right table replaces the node, through ByRef, with its RightJoin child, or with Nothing.
    ''' </summary>
    Private Sub RemoveTableJoin(ByVal DBTable As String, ByRef QueryJoin As MetaDataUtilities2.metaDBQueryJoin)
        Dim Found As Boolean = False
        Try
            If IsNothing(QueryJoin) Then Exit Sub
            If QueryJoin.LeftTable = DBTable Then
                QueryJoin.LeftTable = ""
                QueryJoin.Expr = ""
                If QueryJoin.RightTable <> "" Then
                    QueryJoin.Type = MetaDataUtilities2.metaDBQueryJoin.JoinType.NoJoin
                Else
                    If IsNothing(QueryJoin.RightJoin) Then
                        QueryJoin = Nothing
                    Else
                        QueryJoin = QueryJoin.RightJoin
                    End If
                End If
                Exit Sub
            End If
            If QueryJoin.RightTable = DBTable Then
                QueryJoin.RightTable = ""
                QueryJoin.Expr = ""
                QueryJoin.Type = MetaDataUtilities2.metaDBQueryJoin.JoinType.NoJoin
                Exit Sub
            End If
            ' The table is not named at this node, so both subtrees are searched.
            Me.RemoveTableJoin(DBTable, QueryJoin.LeftJoin)
            Me.RemoveTableJoin(DBTable, QueryJoin.RightJoin)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Adds one column to the select list. The owning table is ensured first without a "*" item,
    ''' and the column's DataType is copied onto the new item. If MetaDBTable is given, the item is
    ''' filed under that table instead of the column's own metaDBTable.
    ''' </summary>
    Public Sub AddColumn(ByVal MetaDBColumn As MetaDataUtilities2.metaDBColumn, Optional ByVal MetaDBTable As MetaDataUtilities2.metaDBTable = Nothing)
        Dim QueryItem As MetaDataUtilities2.metaDBQueryItem = Nothing
        Try
            If IsNothing(MetaDBTable) Then
                Me.AddTable(MetaDBColumn.metaDBTable, False)
                QueryItem = Me.AddQueryItem(-1, "", MetaDBColumn.metaDBTable.DBTable, MetaDBColumn.Column, "", True, "", 0, CStr(0), False, -1)
            Else
                Me.AddTable(MetaDBTable, False)
                QueryItem = Me.AddQueryItem(-1, "", MetaDBTable.DBTable, MetaDBColumn.Column, "", True, "", 0, CStr(0), False, -1)
            End If
            ' If AddQueryItem returns Nothing, this line throws and the handler reports it.
            QueryItem.DataType = MetaDBColumn.DataType
            Me.SQLGenerate(2)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the select item that matches the column name under the given table, or under the
    ''' column's own table when none is passed. The table itself stays in the query.
    ''' </summary>
    Public Sub RemoveColumn(ByVal MetaDBColumn As MetaDataUtilities2.metaDBColumn, Optional ByVal metaDBTable As MetaDataUtilities2.metaDBTable = Nothing)
        Try
            If IsNothing(metaDBTable) Then
                Me.RemoveQueryItem(MetaDBColumn.metaDBTable.DBTable, MetaDBColumn.Column)
            Else
                Me.RemoveQueryItem(metaDBTable.DBTable, MetaDBColumn.Column)
            End If
            Me.SQLGenerate(2)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a free expression to the select list. With no table, the item has an empty table name.
    ''' With a table, AddTable runs with AddColumns set, so a newly added table also gets a "*"
    ''' item.
    ''' </summary>
    Public Sub AddExpr(ByVal MetaDBTable As MetaDataUtilities2.metaDBTable, ByVal Expr As String)
        Try
            If IsNothing(MetaDBTable) Then
                Me.AddQueryItem(-1, "", "", Expr, "", True, "", 0, CStr(0), False, -1)
            Else
                Me.AddTable(MetaDBTable, True)
                Me.AddQueryItem(-1, "", MetaDBTable.DBTable, Expr, "", True, "", 0, CStr(0), False, -1)
            End If
            Me.SQLGenerate(2)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors AddExpr. An empty table name matches expressions that were added without a table.
    ''' </summary>
    Public Sub RemoveExpr(ByVal MetaDBTable As MetaDataUtilities2.metaDBTable, ByVal Expr As String)
        Try
            If IsNothing(MetaDBTable) Then
                Me.RemoveQueryItem("", Expr)
            Else
                Me.RemoveQueryItem(MetaDBTable.DBTable, Expr)
            End If
            Me.SQLGenerate(2)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region
End Class
