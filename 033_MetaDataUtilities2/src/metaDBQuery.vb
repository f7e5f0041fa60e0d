' Parses a SQL text into a query model of tables, query items and joins, and picks one of two
' paths from Type. One path splits the text on semicolons and keeps each statement's text in
' SQLStrings. The other runs a T-SQL 2008 ScriptDom parse: it patches the text through
' SQLCorrectCommonMistakes, walks the first SELECT clause by clause through the Iterate methods,
' and regenerates SQLString in a fixed uppercase layout. The Iterate methods share CurrentItem,
' CurrentExpressionType and TableAliases with this code. Option Compare Text makes every = and <>
' string test here ignore case, including table, alias and column matches.
Option Compare Text

Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports DBUtilities
Imports Microsoft.Data.Schema.ScriptDom.Sql
Imports Microsoft.Data.Schema.ScriptDom
Imports SQLUtilities
Imports SystemUtilities2
Imports MetaDataUtilities2.metaDBQuery
Imports Utilities

Partial Public Class metaDBQuery

  Public Connect As String

  Public SQLString As String

  ''' <summary>
  ''' Holds the text of each statement found. On the semicolon path that is every non-blank piece;
  ''' on the ScriptDom path it is the source text of the first statement in each batch.
  ''' </summary>
  Public SQLStrings As New List(Of String)

  ''' <summary>
  ''' Set True by SQLParse100 when the SELECT is a UNION, and cleared at the start of each
  ''' SQLParse100 run; the two-argument constructor skips SQLGenerate while it is True.
  ''' </summary>
  Public UnParseable As Boolean

  ''' <summary>
  ''' Empty when the last ScriptDom parse had no syntax errors; otherwise it holds the text built by
  ''' FormatErrors.
  ''' </summary>
  Public SQLErrors As String

  Public SQLSelect As String = ""

  Public SQLFrom As String = ""

  Public SQLGroupBy As String = ""

  Public SQLWhere As String = ""

  Public SQLHaving As String = ""

  Public SQLOrder As String = ""

  Public _Type As QueryType

  Public Property Type() As QueryType
    Get
      Return _Type
    End Get
    Set(value As QueryType)
      _Type = value
    End Set
  End Property

  Public _Distinct As Boolean

  Public Property Distinct() As Boolean
    Get
      Return _Distinct
    End Get
    Set(value As Boolean)
      _Distinct = value
    End Set
  End Property

  Public _MaxRows As Integer

  Public Property MaxRows() As Integer
    Get
      Return _MaxRows
    End Get
    Set(value As Integer)
      _MaxRows = value
    End Set
  End Property

  Public _MaxRowsPercent As Boolean

  Public Property MaxRowsPercent() As Boolean
    Get
      Return _MaxRowsPercent
    End Get
    Set(value As Boolean)
      _MaxRowsPercent = value
    End Set
  End Property

  Public _GroupBy As Boolean

  Public Property GroupBy() As Boolean
    Get
      Return _GroupBy
    End Get
    Set(value As Boolean)
      _GroupBy = value
    End Set
  End Property

  Public _SQLCase As CaseType

  Public Property SQLCase() As CaseType
    Get
      Return _SQLCase
    End Get
    Set(value As CaseType)
      _SQLCase = value
    End Set
  End Property

  Public _TableCase As CaseType

  Public Property TableCase() As CaseType
    Get
      Return _TableCase
    End Get
    Set(value As CaseType)
      _TableCase = value
    End Set
  End Property

  Public _ColumnCase As CaseType

  Public Property ColumnCase() As CaseType
    Get
      Return _ColumnCase
    End Get
    Set(value As CaseType)
      _ColumnCase = value
    End Set
  End Property

  Public _UseBrackets As Boolean

  Public Property UseBrackets() As Boolean
    Get
      Return _UseBrackets
    End Get
    Set(value As Boolean)
      _UseBrackets = value
    End Set
  End Property

  Public _AutoExpand As Boolean

  Public Property AutoExpand() As Boolean
    Get
      Return _AutoExpand
    End Get
    Set(value As Boolean)
      _AutoExpand = value
    End Set
  End Property

  Public _Format As FormatType

  Public Property Format() As FormatType
    Get
      Return _Format
    End Get
    Set(value As FormatType)
      _Format = value
    End Set
  End Property

  Public _FilterFormat As Boolean

  Public Property FilterFormat() As Boolean
    Get
      Return _FilterFormat
    End Get
    Set(value As Boolean)
      _FilterFormat = value
    End Set
  End Property

  Public MetaDB As metaDB

  Public MetaDBTables As New List(Of metaDBTable)

  Public MetaDBQueryItems As New List(Of metaDBQueryItem)

  Public MetaDBQueryJoins As New List(Of metaDBQueryJoin)

  Public Parameters As New List(Of metaParameter)

  ''' <summary>
  ''' Filled through the parser's output argument in SQLParse100; its count decides whether the tree
  ''' is walked at all.
  ''' </summary>
  Public Errors As IList(Of ParseError)

  ''' <summary>
  ''' CurrentItem and CurrentExpressionType are working state shared with the Iterate methods.
  ''' SQLParse100 resets CurrentExpressionType to empty before each clause walk, and CurrentItem to
  ''' Nothing before the WHERE and HAVING walks, so one clause's state does not carry into the next.
  ''' </summary>
  Private CurrentItem As metaDBQueryItem

  Private CurrentExpressionType As String

  Private CurrentLevel As Integer

  ''' <summary>
  ''' Pairs of alias (Key) and table name (Value). After the walk, any query item whose Table equals
  ''' a Key gets that Value as its DBTable.
  ''' </summary>
  Private TableAliases As New List(Of KeyValuePair(Of String, String))

  Public Sub New(MetaDB As metaDB)

    Try

      Me.MetaDB = MetaDB

    Catch ex As Exception

    End Try

  End Sub

  ''' <summary>
  ''' Parses the given text at once and calls SQLGenerate(2) only when the parse left no syntax
  ''' errors and no UNION. Type cannot be set before this runs, so SQLParse takes whichever path the
  ''' default Type value selects.
  ''' </summary>
  Public Sub New(MetaDB As metaDB, SQLString As String)

    Try

      Me.MetaDB = MetaDB

      Me.SQLString = SQLString

      SQLParse()

      If SQLErrors = "" And UnParseable = False Then
        SQLGenerate(2)
      End If

    Catch ex As Exception

    End Try

  End Sub

  ''' <summary>
  ''' Callers that want the semicolon-split path must set Type to JetDDLStatement before calling;
  ''' every other Type goes through the ScriptDom parser.
  ''' </summary>
  Public Sub SQLParse()

    '--- parse and generate SQL into components ---

    If Type = QueryType.JetDDLStatement Then
      SQLParseJetDDL()
    Else
      SQLParse100()
    End If

  End Sub

  ''' <summary>
  ''' Breaks a script into statements without parsing them, so no tables, items or joins are
  ''' produced. The three lists are only emptied here, and UnParseable keeps its earlier value.
  ''' </summary>
  Public Sub SQLParseJetDDL()

    Try

      MetaDBTables.Clear()
      MetaDBQueryItems.Clear()
      MetaDBQueryJoins.Clear()
      SQLErrors = ""
      GroupBy = False

      Dim SQLs As String() = SQLString.Split(";"c)

      SQLStrings.Clear()

      If SQLs.Length = 0 Then

        Return

      End If

      For Each SQL As String In SQLs

        ' Runs after the split, so the semicolon removal inside the patch step has nothing left to
        ' remove in a piece.
        SQLCorrectCommonMistakes(SQL)

        SQL = Trim(SQL)

        ' Trim removes only spaces, so this loop strips leading carriage returns (13) and line
        ' feeds (10) one character at a time.
        While SQL <> "" AndAlso (Asc(Mid(SQL, 1, 1)) = 13 Or Asc(Mid(SQL, 1, 1)) = 10)
          SQL = Mid(SQL, 2)
        End While

        If Trim(SQL) = "" Then Continue For

        SQLStrings.Add(SQL)

      Next

    Catch e As Exception

      MsgBox(e.ToString)

    End Try

  End Sub

  ''' <summary>
  ''' Rebuilds the whole query model from SQLString. Only the first SELECT found is modelled;
  ''' INSERT, DELETE, UPDATE and other statements set Type alone.
  ''' </summary>
  Public Sub SQLParse100()

    Try

      MetaDBTables.Clear()
      MetaDBQueryItems.Clear()
      MetaDBQueryJoins.Clear()
      UnParseable = False
      SQLErrors = ""
      GroupBy = False

      ' The False argument turns QUOTED_IDENTIFIER off, so double-quoted text is read as a string
      ' literal rather than a name.
      Dim Parser As New TSql100Parser(False)

      Dim Generator As Sql100ScriptGenerator

      Dim Options As New SqlScriptGeneratorOptions()

      Options.AlignClauseBodies = True
      Options.AlignSetClauseItem = True
      Options.IndentationSize = 2
      Options.KeywordCasing = KeywordCasing.Uppercase
      Options.MultilineSelectElementsList = True
      Options.NewLineBeforeFromClause = True
      Options.NewLineBeforeGroupByClause = True
      Options.NewLineBeforeHavingClause = True
      Options.NewLineBeforeJoinClause = True
      Options.NewLineBeforeOrderByClause = True
      Options.NewLineBeforeWhereClause = True
      Options.NewLineBeforeOutputClause = True
      Options.IncludeSemicolons = False
      Options.MultilineInsertSourcesList = False
      Options.MultilineInsertTargetsList = False
      Options.MultilineSelectElementsList = True
      Options.MultilineSetClauseItems = True
      Options.MultilineWherePredicatesList = True
      Options.SqlVersion = SqlVersion.Sql100
      Generator = New Sql100ScriptGenerator(Options)

      ' Passes the field itself ByRef, so SQLString keeps the patched text, and the offsets used
      ' below point into that patched text.
      SQLCorrectCommonMistakes(SQLString)

      Dim tfrag As IScriptFragment = Parser.Parse(New System.IO.StringReader(SQLString), Errors)

      If Errors.Count > 0 Then

        SQLErrors = FormatErrors(Errors)

        Return

      End If

      SQLStrings.Clear()

      Dim script As TSqlScript = DirectCast(tfrag, TSqlScript)

      If script.Batches.Count = 0 Then

        Return

      End If

      For Each batch As TSqlBatch In script.Batches

        If batch.Statements.Count = 0 Then Continue For

        Dim statement As TSqlStatement = batch.Statements(0)

        ' StartOffset is zero-based and Mid is one-based, hence the +1. For example, a statement
        ' at offset 0 with length 20 takes characters 1 to 20.
        SQLStrings.Add(Mid(SQLString, statement.StartOffset + 1, statement.FragmentLength))

        If TypeOf statement Is SelectStatement Then

          Type = QueryType.SelectQuery

          Dim selectStmt As SelectStatement = statement

          Dim querySpec As QuerySpecification

          ' Unwraps the query expression until a plain QuerySpecification is reached. A
          ' parenthesised query is assumed to wrap a QuerySpecification directly, and any other
          ' kind of expression ends the parse with an empty model.
          While True

            If TypeOf (selectStmt.QueryExpression) Is QuerySpecification Then

              querySpec = DirectCast(selectStmt.QueryExpression, QuerySpecification)

              Exit While

            ElseIf TypeOf (selectStmt.QueryExpression) Is QueryParenthesis Then

              querySpec = CType(CType(selectStmt.QueryExpression, QueryParenthesis).QueryExpression, QuerySpecification)

              Exit While

            ElseIf TypeOf (selectStmt.QueryExpression) Is BinaryQueryExpression Then

              ' A UNION is flagged as unparseable. EXCEPT or INTERSECT is replaced in the tree by
              ' its first operand and unwrapped again. For example, SELECT a FROM t EXCEPT SELECT
              ' a FROM u is modelled, and later regenerated, as SELECT a FROM t alone.
              If CType(selectStmt.QueryExpression, BinaryQueryExpression).BinaryQueryExpressionType = BinaryQueryExpressionType.Union Then
                UnParseable = True

                Exit Sub

              Else
                selectStmt.QueryExpression = CType(selectStmt.QueryExpression, BinaryQueryExpression).FirstQueryExpression

              End If

            Else

              Exit Sub

            End If

          End While

          CurrentExpressionType = ""

          ' Each top-level FROM source starts a NoJoin entry whose left table and alias are filled
          ' during the walk; nested joins inside a source are handled by IterateFromClause.
          For Each fromclause As TableSource In querySpec.FromClauses
            Dim dbqueryjoin As New metaDBQueryJoin With {.Type = metaDBQueryJoin.JoinType.NoJoin}
            IterateFromClause(fromclause, dbqueryjoin, dbqueryjoin.LeftTable, dbqueryjoin.LeftTableAlias)
            MetaDBQueryJoins.Add(dbqueryjoin)
          Next

          CurrentExpressionType = ""

          Dim i As Integer = 0

          ' Select elements, grouping items and ORDER BY items are each numbered from 1 in clause
          ' order, and that position is passed to their Iterate method.
          For Each selectelement As SelectColumn In querySpec.SelectElements
            i += 1
            IterateSelectElements(i, selectelement)
          Next

          CurrentExpressionType = ""

          If Not IsNothing(querySpec.WhereClause) Then
            CurrentItem = Nothing
            ' The WHERE and HAVING walks both start at level 1 with the final flag True.
            IterateSearchCondition(1, querySpec.WhereClause.SearchCondition, True)
          End If

          CurrentExpressionType = ""
          i = 0

          If Not IsNothing(querySpec.GroupByClause) Then
            GroupBy = True
            For Each groupingSpec As GroupingSpecification In querySpec.GroupByClause.GroupingSpecifications
              i += 1
              IterateGroupingSpecification(i, groupingSpec)
            Next

          End If

          CurrentExpressionType = ""

          If Not IsNothing(querySpec.HavingClause) Then
            CurrentItem = Nothing
            IterateSearchCondition(1, querySpec.HavingClause.SearchCondition, True)
          End If

          If Not IsNothing(selectStmt.OrderByClause) Then
            i = 0
            For Each orderByElement As ExpressionWithSortOrder In selectStmt.OrderByClause.OrderByElements
              i += 1
              IterateOrderByElements(i, orderByElement)
            Next
          End If

          ' Only a literal or a parenthesised literal sets MaxRows; for example TOP 10 gives 10,
          ' and TOP (25) PERCENT gives 25 with MaxRowsPercent True. Any other TOP expression
          ' leaves MaxRows as it was, while MaxRowsPercent is still assigned.
          If Not IsNothing(querySpec.TopRowFilter) Then
            Dim topFilter As TopRowFilter = querySpec.TopRowFilter
            If TypeOf (topFilter.Expression) Is Literal Then
              MaxRows = CInt(CType(topFilter.Expression, Literal).Value)
            ElseIf TypeOf (topFilter.Expression) Is ParenthesisExpression Then
              MaxRows = CInt(CType(CType(topFilter.Expression, ParenthesisExpression).Expression, Literal).Value)
            End If
            MaxRowsPercent = topFilter.Percent
          End If

          ' UniqueRowFilter is an enum value, so IsNothing is False and Distinct is assigned on
          ' every SELECT parse: True only for DISTINCT, False for ALL or none.
          If Not IsNothing(querySpec.UniqueRowFilter) Then
            Dim uniqueFilter As UniqueRowFilter = querySpec.UniqueRowFilter

            If uniqueFilter = UniqueRowFilter.NotSpecified Then
              Distinct = False
            ElseIf uniqueFilter = UniqueRowFilter.All Then
              Distinct = False
            ElseIf uniqueFilter = UniqueRowFilter.Distinct Then
              Distinct = True
            End If

          End If

          ' Writes the tree back over SQLString with the options above. The text is reformatted,
          ' and any EXCEPT or INTERSECT operand removed above is gone.
          Generator.GenerateScript(tfrag, SQLString)

          ' With no tables gathered by the walk, SQLString is cleared and the model is left
          ' without items.
          If MetaDBTables.Count = 0 Then
            SQLString = ""
            Return
          End If

          ' With exactly one table, every unqualified item that is not an expression is assigned
          ' to that table, so the alias and metadata matching below can find it.
          If MetaDBTables.Count = 1 Then

            For Each dbqueryitem As metaDBQueryItem In MetaDBQueryItems
              If dbqueryitem.Table = "" And dbqueryitem.Expression = False Then
                dbqueryitem.Table = MetaDBTables(0).DBTable
              End If
            Next

          End If

          ' A query that produced no items at all is given a single "*" item on the first table.
          If MetaDBQueryItems.Count = 0 And MetaDBTables.Count > 0 Then
            AddQueryItem(1, "", MetaDBTables(0).DBTable, "*", "", True, "", 0, 0, False, -1)
          End If

          ' Alias resolution runs before star expansion so that an aliased "*" item can find its
          ' table through DBTable.
          For Each table As KeyValuePair(Of String, String) In TableAliases
            For Each dbqueryitem As metaDBQueryItem In MetaDBQueryItems
              If dbqueryitem.Table = table.Key Then
                dbqueryitem.DBTable = table.Value
              End If
            Next
          Next

          ' Expands only the first item whose Expr is "*" and that has a table, then leaves the
          ' loop at once, because the item list has just been changed. For example, t.* at
          ' sequence 3, over columns a, b and an Internal column c, becomes items a at 3 and b at
          ' 4.
          If AutoExpand Then

            Dim Seq As Integer

            For Each dbqueryitem As metaDBQueryItem In MetaDBQueryItems
              If dbqueryitem.Table <> "" And dbqueryitem.Expr = "*" Then
                Seq = dbqueryitem.Sequence
                RemoveQueryItem(dbqueryitem.Table, dbqueryitem.Expr)
                For Each dbtable As metaDBTable In MetaDBTables
                  If dbtable.DBTable = dbqueryitem.Table Or dbtable.DBTable = dbqueryitem.DBTable Then
                    For Each dbcolumn As metaDBColumn In dbtable.MetaDBColumns
                      If dbcolumn.Internal = False And dbcolumn.Skip = False Then
                        AddQueryItem(Seq, dbqueryitem.Prefix, dbqueryitem.Table, dbcolumn.Column, "", dbqueryitem.Output, "", -1, -1, False, -1)
                        Seq += 1
                      End If
                    Next
                    Exit For
                  End If
                Next
                Exit For
              End If
            Next
          End If

          ' Runs again because the items added by the expansion carry only Table and still need
          ' DBTable from their alias.
          For Each table As KeyValuePair(Of String, String) In TableAliases
            For Each dbqueryitem As metaDBQueryItem In MetaDBQueryItems
              If dbqueryitem.Table = table.Key Then
                dbqueryitem.DBTable = table.Value
              End If
            Next
          Next

          ' Links each item to the first column whose name equals Expr, bare or in brackets, in a
          ' table matched by Table or DBTable, and copies that column's caption and data type.
          For Each dbqueryitem As metaDBQueryItem In MetaDBQueryItems
            For Each dbtable As metaDBTable In MetaDBTables
              If dbtable.DBTable = dbqueryitem.Table Or dbtable.DBTable = dbqueryitem.DBTable Then
                For Each dbcolumn As metaDBColumn In dbtable.MetaDBColumns
                  If dbcolumn.Column = dbqueryitem.Expr Or "[" + dbcolumn.Column + "]" = dbqueryitem.Expr Then
                    dbqueryitem.Caption = dbcolumn.Caption
                    dbqueryitem.DataType = dbcolumn.DataType
                    dbqueryitem.MetaDBColumn = dbcolumn
                    GoTo Found
                  End If
                Next
              End If
            Next
Found:
            ' Items with no matching column, or whose column has an empty caption, fall back to
            ' ColumnName as their caption.
            If dbqueryitem.Caption = "" Then
              dbqueryitem.Caption = dbqueryitem.ColumnName
            End If
          Next

          ' Stops after the first SELECT, so later batches are neither classified nor added to
          ' SQLStrings.
          Exit For

        ElseIf TypeOf statement Is InsertStatement Then

          ' Non-SELECT statements only set Type, and the loop goes on, so the last such statement
          ' decides Type unless a SELECT appears later.
          Type = QueryType.AppendQuery

        ElseIf TypeOf statement Is DeleteStatement Then

          Type = QueryType.DeleteQuery

        ElseIf TypeOf statement Is UpdateStatement Then

          Type = QueryType.UpdateQuery

        Else

          Type = QueryType.MultiStatement

        End If

      Next

    Catch e As Exception

      MsgBox(e.ToString)

    End Try

  End Sub

  ''' <summary>
  ''' Rewrites the text in place before parsing. It removes semicolons, turns &amp; into @ and ||
  ''' into +, and brackets reserved words such as Table or Key after a dot when a space, comma,
  ''' closing parenthesis or CRLF follows. The same word before any other character, or at the end
  ''' of the text, is not bracketed.
  ''' </summary>
  Private Sub SQLCorrectCommonMistakes(ByRef SQLString As String)

    Utilities.Strings.change(SQLString, ";", "")
    Utilities.Strings.change(SQLString, "&", "@")
    Utilities.Strings.change(SQLString, "||", "+")

    Utilities.Strings.change(SQLString, ".Column ", ".[Column] ")
    Utilities.Strings.change(SQLString, ".Default ", ".[Default] ")
    Utilities.Strings.change(SQLString, ".Group ", ".[Group] ")
    Utilities.Strings.change(SQLString, ".Index ", ".[Index] ")
    Utilities.Strings.change(SQLString, ".Key ", ".[Key] ")
    Utilities.Strings.change(SQLString, ".Level ", ".[Level] ")
    Utilities.Strings.change(SQLString, ".Table ", ".[Table] ")
    Utilities.Strings.change(SQLString, ".Top ", ".[Top] ")
    Utilities.Strings.change(SQLString, ".Use ", ".[Use] ")

    Utilities.Strings.change(SQLString, ".Column,", ".[Column],")
    Utilities.Strings.change(SQLString, ".Default,", ".[Default],")
    Utilities.Strings.change(SQLString, ".Group,", ".[Group],")
    Utilities.Strings.change(SQLString, ".Index,", ".[Index],")
    Utilities.Strings.change(SQLString, ".Key,", ".[Key],")
    Utilities.Strings.change(SQLString, ".Level,", ".[Level],")
    Utilities.Strings.change(SQLString, ".Table,", ".[Table],")
    Utilities.Strings.change(SQLString, ".Top,", ".[Top],")
    Utilities.Strings.change(SQLString, ".Use,", ".[Use],")

    Utilities.Strings.change(SQLString, ".Column)", ".[Column])")
    Utilities.Strings.change(SQLString, ".Default)", ".[Default])")
    Utilities.Strings.change(SQLString, ".Group)", ".[Group])")
    Utilities.Strings.change(SQLString, ".Index)", ".[Index])")
    Utilities.Strings.change(SQLString, ".Key)", ".[Key])")
    Utilities.Strings.change(SQLString, ".Level)", ".[Level])")
    Utilities.Strings.change(SQLString, ".Table)", ".[Table])")
    Utilities.Strings.change(SQLString, ".Top)", ".[Top])")
    Utilities.Strings.change(SQLString, ".Use)", ".[Use])")

    Utilities.Strings.change(SQLString, ".Column" & vbCrLf, ".[Column]" & vbCrLf)
    Utilities.Strings.change(SQLString, ".Default" & vbCrLf, ".[Default]" & vbCrLf)
    Utilities.Strings.change(SQLString, ".Group" & vbCrLf, ".[Group]" & vbCrLf)
    Utilities.Strings.change(SQLString, ".Index" & vbCrLf, ".[Index]" & vbCrLf)
    Utilities.Strings.change(SQLString, ".Key" & vbCrLf, ".[Key]" & vbCrLf)
    Utilities.Strings.change(SQLString, ".Level" & vbCrLf, ".[Level]" & vbCrLf)
    Utilities.Strings.change(SQLString, ".Table" & vbCrLf, ".[Table]" & vbCrLf)
    Utilities.Strings.change(SQLString, ".Top" & vbCrLf, ".[Top]" & vbCrLf)
    Utilities.Strings.change(SQLString, ".Use" & vbCrLf, ".[Use]" & vbCrLf)

    ' Turns a {guid {...}} value into a quoted string, '{...}', that the parser accepts as a
    ' literal.
    Utilities.Strings.change(SQLString, "{guid {", "'{")
    Utilities.Strings.change(SQLString, "}}", "}'")

  End Sub

  ''' <summary>
  ''' Builds one text from all parse errors, giving each one's column and line followed by a line
  ''' break and its message. If building the text fails, it shows the exception and returns "System
  ''' Error".
  ''' </summary>
  Private Function FormatErrors(Errors As IList(Of ParseError)) As String

    Try

      Dim ErrorsText As String = ""

      For Each vError As ParseError In Errors

        ErrorsText += "Column: " & vError.Column & "   Line: " & vError.Line & vbCrLf & vError.Message

      Next

      Return ErrorsText

    Catch e As Exception

      MsgBox(e.ToString)

      Return "System Error"

    End Try

  End Function

End Class
