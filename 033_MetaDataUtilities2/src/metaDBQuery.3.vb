' Walks the ScriptDom expression trees of a parsed query's search conditions and GROUP BY
' specifications and records them as metaDBQueryItem entries through AddQueryItem. A column,
' literal, function call or subquery met as a left-hand operand starts a new item held in
' CurrentItem. A right-hand operand is rendered as text and stored, through SetValue, in one of
' that item's Value1 to Value20 slots, chosen by Level, which grows by one on each OR branch.
' CurrentExpressionType is shared state: each operator or predicate sets it before its value
' operand is rendered, and the ExpressionToString overloads read it to prefix or wrap operand text
' cut from SQLString by fragment offsets. Option Compare Text makes every string comparison here,
' such as the checks against "IN" and "LIKE", case-insensitive.
Option Compare Text

Imports System.Text.RegularExpressions
Imports Utilities
Imports SystemUtilities2
Imports SQLUtilities

Partial Public Class metaDBQuery

    ' constructor parameters

    ' execution parse working variables

    Private Sub IterateSearchCondition(ByRef Level As Integer, ByVal Expression As Object,
                                           Optional ByVal First As Boolean = True)
        ' Recursive walk of one condition node. Level is ByRef, so an increment made deep in the
        ' tree carries back to the caller and to every later sibling. First says whether a node is
        ' a left-hand operand, which opens a new item, or a right-hand one, which becomes a value
        ' of CurrentItem. Any exception is shown in a message box and ends only this call, so the
        ' parent keeps walking.
        Try
            If TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.ParenthesisExpression Then
                ' Parentheses add nothing of their own: the inner expression is walked with First
                ' reset to True, so a parenthesized group always starts fresh items.
                IterateSearchCondition(Level, CType(Expression, Microsoft.Data.Schema.ScriptDom.Sql.ParenthesisExpression).Expression, True)


            ElseIf TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpression Then

                Dim FirstExpression As Microsoft.Data.Schema.ScriptDom.Sql.Expression = CType(Expression, Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpression).FirstExpression
                Dim SecondExpression As Microsoft.Data.Schema.ScriptDom.Sql.Expression = CType(Expression, Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpression).SecondExpression

                ' For AND, OR and any operator not matched below, this enum value stays in
                ' CurrentExpressionType until a leaf predicate overwrites it.
                CurrentExpressionType = Expression.BinaryExpressionType
                ' Each comparison sets its operator text first. It then walks the left operand,
                ' which opens the item without touching CurrentExpressionType, and then the right
                ' operand with First False. Example: for "Qty >= 5" the Qty column becomes a new
                ' item and the literal 5 is stored at the current level as ">= 5".
                If Expression.BinaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpressionType.Equals Then ' =
                    CurrentExpressionType = "= "
                    IterateSearchCondition(Level, FirstExpression)
                    IterateSearchCondition(Level, SecondExpression, False)
                ElseIf Expression.BinaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpressionType.GreaterThan Then ' >
                    CurrentExpressionType = "> "
                    IterateSearchCondition(Level, FirstExpression)
                    IterateSearchCondition(Level, SecondExpression, False)
                ElseIf Expression.BinaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpressionType.GreaterThanOrEqualTo Then ' >=
                    CurrentExpressionType = ">= "
                    IterateSearchCondition(Level, FirstExpression)
                    IterateSearchCondition(Level, SecondExpression, False)
                ElseIf Expression.BinaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpressionType.LessThan Then ' <
                    CurrentExpressionType = "< "
                    IterateSearchCondition(Level, FirstExpression)
                    IterateSearchCondition(Level, SecondExpression, False)
                ElseIf Expression.BinaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpressionType.LessThanOrEqualTo Then ' <=
                    CurrentExpressionType = "<= "
                    IterateSearchCondition(Level, FirstExpression)
                    IterateSearchCondition(Level, SecondExpression, False)
                ElseIf Expression.BinaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpressionType.NotEqualToBrackets Or Expression.BinaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpressionType.NotEqualToExclamation Then ' <> or !=
                    CurrentExpressionType = "<> "
                    IterateSearchCondition(Level, FirstExpression)
                    IterateSearchCondition(Level, SecondExpression, False)
                ElseIf Expression.BinaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpressionType.And Then ' AND
                    IterateSearchCondition(Level, FirstExpression)
                    IterateSearchCondition(Level, SecondExpression, False)
                ElseIf Expression.BinaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpressionType.Or Then ' OR
                    ' OR moves the second operand to the next level. Example: "A = 1 OR B = 2"
                    ' walked from level 1 gives an item for A with Value1 "= 1" and an item for B
                    ' with Value2 "= 2", and the caller's Level is left at 2.
                    IterateSearchCondition(Level, FirstExpression)
                    Level += 1
                    IterateSearchCondition(Level, SecondExpression, False)
                End If

            ElseIf TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.InPredicate Then

                Dim InPredicate As Microsoft.Data.Schema.ScriptDom.Sql.InPredicate = Expression
                ' The tested expression is walked before the operator is set, so the value
                ' rendering sees IN or NOT IN, whatever the inner walk left in
                ' CurrentExpressionType.
                IterateSearchCondition(Level, InPredicate.Expression)
                If InPredicate.NotDefined Then
                    CurrentExpressionType = "NOT IN"
                Else
                    CurrentExpressionType = "IN"
                End If

                ' A subquery operand is cut from SQLString as written; otherwise the value list is
                ' joined. Example: "x NOT IN (1, 2)" stores "NOT IN (1, 2)" at the current level.
                If Not IsNothing(InPredicate.Subquery) Then
                    SetValue(Level, ExpressionToString(InPredicate.Subquery))
                Else
                    SetValue(Level, ExpressionToString(InPredicate.Values))
                End If

            ElseIf TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.LikePredicate Then

                Dim LikePredicate As Microsoft.Data.Schema.ScriptDom.Sql.LikePredicate = Expression
                ' The operator is set before both operands are walked, so the pattern operand
                ' renders as, for example, "LIKE 'ab%'".
                If LikePredicate.NotDefined Then
                    CurrentExpressionType = "NOT LIKE"
                Else
                    CurrentExpressionType = "LIKE"
                End If
                IterateSearchCondition(Level, LikePredicate.FirstExpression)
                IterateSearchCondition(Level, LikePredicate.SecondExpression, False)
            ElseIf TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.UnaryExpression Then

                Dim UnaryExpression As Microsoft.Data.Schema.ScriptDom.Sql.UnaryExpression = Expression
                Dim UnaryExpressionModifier As String = ""

                ' The modifier is stored after the inner expression is walked, because that walk
                ' creates the item. Example: "Price IS NULL" gives a new Price item whose value at
                ' the current level is "IS NULL ". Unary types not listed store an empty string.
                If UnaryExpression.UnaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.UnaryExpressionType.IsNotNull Then ' IsNotNullPredicateType
                    UnaryExpressionModifier = "IS NOT NULL  "
                ElseIf UnaryExpression.UnaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.UnaryExpressionType.IsNull Then ' IsNullPredicateType
                    UnaryExpressionModifier = "IS NULL "
                ElseIf UnaryExpression.UnaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.UnaryExpressionType.Negative Then
                    UnaryExpressionModifier = "NEGATIVE "
                ElseIf UnaryExpression.UnaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.UnaryExpressionType.[Not] Then
                    UnaryExpressionModifier = "NOT "
                ElseIf UnaryExpression.UnaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.UnaryExpressionType.Positive Then
                    UnaryExpressionModifier = "POSITIVE "
                End If
                IterateSearchCondition(Level, UnaryExpression.Expression)
                SetValue(Level, UnaryExpressionModifier)


            ElseIf TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.TernaryExpression Then

                Dim TernaryExpression As Microsoft.Data.Schema.ScriptDom.Sql.TernaryExpression = Expression
                ' The tested expression opens the item. CurrentExpressionType is then cleared so
                ' both bounds come back as bare source text.
                IterateSearchCondition(Level, TernaryExpression.FirstExpression)
                CurrentExpressionType = ""
                Dim ExpressionString As String = ExpressionToString(TernaryExpression.SecondExpression) & " " & SetSQLCase("And") & " " &
                                                 ExpressionToString(TernaryExpression.ThirdExpression)
                ' Example: "Qty BETWEEN 1 AND 10" stores "Between 1 And 10", with each keyword
                ' passed through SetSQLCase, and NOT BETWEEN puts a cased "Not" in front. Other
                ' ternary types keep the bare "1 And 10" form.
                If TernaryExpression.TernaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.TernaryExpressionType.Between Then ' between
                    ExpressionString = SetSQLCase("Between") & " " & ExpressionString
                ElseIf TernaryExpression.TernaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.TernaryExpressionType.NotBetween Then ' not between
                    ExpressionString = SetSQLCase("Not") & " " & SetSQLCase("Between") & " " & ExpressionString
                End If
                SetValue(Level, ExpressionString)

            ElseIf TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.Column Then

                ' For a left-hand column, the one, two or three identifiers fill the item's name
                ' arguments from the right. So "c", "t.c" and "s.t.c" all put c in the same
                ' position, with t just before it. A column with more identifiers creates no item
                ' and leaves CurrentItem as it was.
                If First Then
                    Dim Column As Microsoft.Data.Schema.ScriptDom.Sql.Column = Expression

                    If Column.Identifiers.Count = 1 Then
                        CurrentItem = AddQueryItem(-1, "", "",
                                                   Column.Identifiers(0).Value, "",
                                                   False, "", 0, -1, False, Level)
                    ElseIf Column.Identifiers.Count = 2 Then
                        CurrentItem = AddQueryItem(-1, "", Column.Identifiers(0).Value,
                                                   Column.Identifiers(1).Value, "",
                                                   False, "", 0, -1, False, Level)
                    ElseIf Column.Identifiers.Count = 3 Then
                        CurrentItem = AddQueryItem(-1, Column.Identifiers(0).Value,
                                                   Column.Identifiers(1).Value,
                                                   Column.Identifiers(2).Value, "",
                                                   False, "", 0, -1, False, Level)
                    End If
                Else
                    Dim Column As Microsoft.Data.Schema.ScriptDom.Sql.Column = Expression
                    Dim S As String = ""
                    ' A right-hand column is rendered as a bracketed name with table and column
                    ' casing. With three identifiers the first part is dropped, so "s.t.c" becomes
                    ' "[t].[c]" in the configured case. With more than three identifiers S stays
                    ' empty and only the operator prefix is stored.
                    If Column.Identifiers.Count = 1 Then
                        S = "[" & SetColumnCase(Column.Identifiers(0).Value, False) & "]"
                    ElseIf Column.Identifiers.Count = 2 Then
                        S = "[" & SetTableCase(Column.Identifiers(0).Value) & "].[" &
                                  SetColumnCase(Column.Identifiers(1).Value, False) & "]"
                    ElseIf Column.Identifiers.Count = 3 Then
                        S = "[" & SetTableCase(Column.Identifiers(1).Value) & "].[" &
                                  SetColumnCase(Column.Identifiers(2).Value, False) & "]"
                    End If
                    ' The change calls act on the doubled "[[" and "]]" that appear when an
                    ' identifier value already carries its own brackets.
                    change(S, "[[", "[")
                    change(S, "]]", "]")
                    ' The string overload prefixes CurrentExpressionType, so "a.x = b.y" stores "=
                    ' [b].[y]", cased, on the item for a.x.
                    SetValue(Level, ExpressionToString(S))
                End If

            ElseIf TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.Literal Then
                ' A literal on the left becomes its own item holding the literal's source text.
                ' Mid is 1-based while StartOffset is 0-based, hence the +1. These expression
                ' items pass True and level -1, unlike column items.
                If First Then
                    CurrentItem = AddQueryItem(-1, "", "",
                                               Mid(SQLString, Expression.StartOffset + 1, Expression.FragmentLength), "",
                                               False, "", 0, -1, True, -1)
                Else
                    SetValue(Level, ExpressionToString(CType(Expression, Microsoft.Data.Schema.ScriptDom.Sql.Expression)))
                End If
            ElseIf TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.FunctionCall Then
                ' Function calls follow the same rule as literals: the call's full source text
                ' becomes either a new item or a prefixed value.
                If First Then
                    CurrentItem = AddQueryItem(-1, "", "",
                                               Mid(SQLString, Expression.StartOffset + 1, Expression.FragmentLength), "",
                                               False, "", 0, -1, True, -1)
                Else
                    SetValue(Level, ExpressionToString(CType(Expression, Microsoft.Data.Schema.ScriptDom.Sql.Expression)))
                End If

            ElseIf TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.Subquery Then

                Dim Subquery As Microsoft.Data.Schema.ScriptDom.Sql.Subquery = Expression
                If First Then
                    CurrentItem = AddQueryItem(-1, "", "",
                                               Mid(SQLString, Expression.StartOffset + 1, Expression.FragmentLength), "",
                                               False, "", 0, -1, True, -1)
                Else
                    SetValue(Level, ExpressionToString(CType(Expression, Microsoft.Data.Schema.ScriptDom.Sql.Expression)))
                End If
                ' The check runs on CurrentItem, whichever branch ran above. When the item has
                ' text but no table, that text is parsed again by a fresh metaDBQuery over the
                ' same MetaDB with the same case and format settings. It is regenerated with
                ' SQLGenerate(5), read back from SQLString, wrapped in parentheses and marked as
                ' an expression.
                If CurrentItem.Table = "" And CurrentItem.Expr <> "" Then
                    Dim SubDBQuery As New metaDBQuery(MetaDB)
                    SubDBQuery.SQLCase = SQLCase
                    SubDBQuery.TableCase = TableCase
                    SubDBQuery.ColumnCase = ColumnCase
                    SubDBQuery.Format = Format
                    SubDBQuery.SQLString = CurrentItem.Expr
                    SubDBQuery.SQLParse()
                    SubDBQuery.SQLGenerate(5)
                    CurrentItem.Expr = "(" & SubDBQuery.SQLString & ")"
                    CurrentItem.Expression = True
                End If

            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' GROUP BY walk. Level is ByVal here, so an OR raises the level only for its own second
    ''' operand. Each column becomes an item tagged "Group By" with level -1, and nested conditions
    ''' are handed to IterateSearchCondition.
    ''' </summary>
    Private Sub IterateGroupingSpecification(ByVal Level As Integer, ByVal Expression As Object)
        Try
            If TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.ParenthesisExpression Then
                IterateSearchCondition(Level, CType(Expression, Microsoft.Data.Schema.ScriptDom.Sql.ParenthesisExpression).Expression)
            ElseIf TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.ExpressionGroupingSpecification Then
                ' A grouping wrapper is unwrapped and its inner expression walked again by this
                ' method.
                IterateGroupingSpecification(Level, CType(Expression, Microsoft.Data.Schema.ScriptDom.Sql.ExpressionGroupingSpecification).Expression)
            ElseIf TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpression Then

                Dim FirstExpression As Microsoft.Data.Schema.ScriptDom.Sql.Expression = CType(Expression, Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpression).FirstExpression
                Dim SecondExpression As Microsoft.Data.Schema.ScriptDom.Sql.Expression = CType(Expression, Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpression).SecondExpression

                CurrentExpressionType = Expression.BinaryExpressionType
                ' Both operands go through IterateSearchCondition with First left True, so a
                ' column on either side opens its own item.
                If Expression.BinaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpressionType.Equals Then ' =
                    CurrentExpressionType = "= "
                    IterateSearchCondition(Level, FirstExpression)
                    IterateSearchCondition(Level, SecondExpression)
                ElseIf Expression.BinaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpressionType.GreaterThan Then ' >
                    CurrentExpressionType = "> "
                ElseIf Expression.BinaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpressionType.GreaterThanOrEqualTo Then ' >=
                    CurrentExpressionType = ">= "
                ElseIf Expression.BinaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpressionType.LessThan Then ' <
                    CurrentExpressionType = "< "
                ElseIf Expression.BinaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpressionType.LessThanOrEqualTo Then ' <=
                    CurrentExpressionType = "<= "
                ElseIf Expression.BinaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpressionType.And Then ' AND
                    IterateSearchCondition(Level, FirstExpression)
                    IterateSearchCondition(Level, SecondExpression)
                ElseIf Expression.BinaryExpressionType = Microsoft.Data.Schema.ScriptDom.Sql.BinaryExpressionType.Or Then ' OR
                    IterateSearchCondition(Level, FirstExpression)
                    ' Level + 1 is passed, not stored, so later siblings stay on the original
                    ' level.
                    IterateSearchCondition(Level + 1, SecondExpression)
                End If

            ElseIf TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.InPredicate Then

                Dim InPredicate As Microsoft.Data.Schema.ScriptDom.Sql.InPredicate = Expression
                IterateSearchCondition(Level, InPredicate.Expression)
                ' Unlike the search-condition walk, NOT IN is not told apart here, and the prefix
                ' is always "IN".
                CurrentExpressionType = "IN"

                If Not IsNothing(InPredicate.Subquery) Then
                    SetValue(Level, ExpressionToString(InPredicate.Subquery))
                Else
                    SetValue(Level, ExpressionToString(InPredicate.Values))
                End If

            ElseIf TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.Column Then

                Dim Column As Microsoft.Data.Schema.ScriptDom.Sql.Column = Expression
                ' Name arguments are filled from the right as in the search-condition walk, and
                ' the item is tagged "Group By".
                If Column.Identifiers.Count = 1 Then
                    CurrentItem = AddQueryItem(-1, "", "",
                                                Column.Identifiers(0).Value, "",
                                                False, "Group By", 0, -1, False, -1)
                ElseIf Column.Identifiers.Count = 2 Then
                    CurrentItem = AddQueryItem(-1, "", Column.Identifiers(0).Value,
                                                Column.Identifiers(1).Value, "",
                                                False, "Group By", 0, -1, False, -1)
                ElseIf Column.Identifiers.Count = 3 Then
                    CurrentItem = AddQueryItem(-1, Column.Identifiers(0).Value,
                                                Column.Identifiers(1).Value,
                                                Column.Identifiers(2).Value, "",
                                                False, "Group By", 0, -1, False, -1)
                End If
            ElseIf TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.Literal Then
                ' A literal adds no item; it is stored as a value of whatever CurrentItem holds,
                ' at Level.
                SetValue(Level, ExpressionToString(CType(Expression, Microsoft.Data.Schema.ScriptDom.Sql.Expression)))
            ElseIf TypeOf Expression Is Microsoft.Data.Schema.ScriptDom.Sql.ConvertCall Then
                ' A CONVERT call becomes a "Group By" item. Its text goes through
                ' ExpressionToString, so the current CurrentExpressionType is applied to it.
                CurrentItem = AddQueryItem(-1, "", "",
                                            ExpressionToString(CType(Expression, Microsoft.Data.Schema.ScriptDom.Sql.Expression)), "",
                                            False, "Group By", 0, -1, False, -1)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Prefixes already-built text with CurrentExpressionType, wrapping it only for "IN". Example:
    ''' with "&lt;&gt; " set, "[t].[c]" becomes "&lt;&gt; [t].[c]"; with "IN", "1, 2" becomes "IN
    ''' (1, 2)". NOT IN and LIKE get the plain prefix form.
    ''' </summary>
    Private Function ExpressionToString(ByVal Expression As String) As String
        Dim Ret As String = ""
        If CurrentExpressionType = "IN" Then
            Ret = "IN (" & Expression & ")"
        Else
            Ret = CurrentExpressionType & Expression
        End If
        Return Ret
    End Function

    ''' <summary>
    ''' Cuts the node's text straight from SQLString, so the original spelling and spacing are kept.
    ''' Example: a node at StartOffset 20 with FragmentLength 4 yields Mid(SQLString, 21, 4), the
    ''' characters at zero-based positions 20 to 23. IN and NOT IN wrap the text in parentheses,
    ''' LIKE and NOT LIKE add the keyword and a space, and anything else is prefixed as is. An empty
    ''' CurrentExpressionType returns the bare text.
    ''' </summary>
    Private Function ExpressionToString(ByVal Expression As Microsoft.Data.Schema.ScriptDom.Sql.Expression) As String
        Dim Ret As String = ""

        Ret = Mid(SQLString, Expression.StartOffset + 1, Expression.FragmentLength)
        If CurrentExpressionType = "IN" Then
            Ret = "IN (" & Ret & ")"
        ElseIf CurrentExpressionType = "NOT IN" Then
            Ret = "NOT IN (" & Ret & ")"
        ElseIf CurrentExpressionType = "LIKE" Then
            Ret = "LIKE " & Ret
        ElseIf CurrentExpressionType = "NOT LIKE" Then
            Ret = "NOT LIKE " & Ret
        Else
            Ret = CurrentExpressionType & Ret
        End If
        Return Ret
    End Function
    ''' <summary>
    ''' Joins each value's source text with ", " before the same IN or NOT IN wrapping. Example: an
    ''' empty list gives "IN ()" or the bare prefix.
    ''' </summary>
    Private Function ExpressionToString(ByVal Values As Collections.Generic.IList(Of Microsoft.Data.Schema.ScriptDom.Sql.Expression)) As String
        Dim Ret As String = ""

        For Each V As Microsoft.Data.Schema.ScriptDom.Sql.Expression In Values
            If Ret <> "" Then
                Ret = Ret & ", "
            End If
            Ret = Ret & Mid(SQLString, V.StartOffset + 1, V.FragmentLength)
        Next
        If CurrentExpressionType = "IN" Then
            Ret = "IN (" & Ret & ")"
        ElseIf CurrentExpressionType = "NOT IN" Then
            Ret = "NOT IN (" & Ret & ")"
        Else
            Ret = CurrentExpressionType & Ret
        End If
        Return Ret
    End Function

    ''' <summary>
    ''' Writes to CurrentItem.
    ''' </summary>
    Private Sub SetValue(ByVal Level As Integer, ByVal Value As String)
        SetValue(CurrentItem, Level, Value)
    End Sub
    ''' <summary>
    ''' Maps Level 1 to 20 onto Value1 to Value20. Any other level, including the -1 used for
    ''' expression and Group By items, writes nothing. A failure such as a missing item is shown in
    ''' a message box instead of being raised.
    ''' </summary>
    Private Sub SetValue(ByVal Item As metaDBQueryItem, ByVal Level As Integer, ByVal Value As String)
        Try
            If Level = 1 Then
                Item.Value1 = Value
            ElseIf Level = 2 Then
                Item.Value2 = Value
            ElseIf Level = 3 Then
                Item.Value3 = Value
            ElseIf Level = 4 Then
                Item.Value4 = Value
            ElseIf Level = 5 Then
                Item.Value5 = Value
            ElseIf Level = 6 Then
                Item.Value6 = Value
            ElseIf Level = 7 Then
                Item.Value7 = Value
            ElseIf Level = 8 Then
                Item.Value8 = Value
            ElseIf Level = 9 Then
                Item.Value9 = Value
            ElseIf Level = 10 Then
                Item.Value10 = Value
            ElseIf Level = 11 Then
                Item.Value11 = Value
            ElseIf Level = 12 Then
                Item.Value12 = Value
            ElseIf Level = 13 Then
                Item.Value13 = Value
            ElseIf Level = 14 Then
                Item.Value14 = Value
            ElseIf Level = 15 Then
                Item.Value15 = Value
            ElseIf Level = 16 Then
                Item.Value16 = Value
            ElseIf Level = 17 Then
                Item.Value17 = Value
            ElseIf Level = 18 Then
                Item.Value18 = Value
            ElseIf Level = 19 Then
                Item.Value19 = Value
            ElseIf Level = 20 Then
                Item.Value20 = Value
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Function GetValue(ByVal Level As Integer) As String
        Return GetValue(CurrentItem, Level)
    End Function
    ''' <summary>
    ''' Reads the slot for Level with the same 1 to 20 mapping. Any other level, or a failure shown
    ''' in a message box, returns an empty string.
    ''' </summary>
    Private Function GetValue(ByVal Item As metaDBQueryItem, ByVal Level As Integer) As String
        Try
            If Level = 1 Then
                Return Item.Value1
            ElseIf Level = 2 Then
                Return Item.Value2
            ElseIf Level = 3 Then
                Return Item.Value3
            ElseIf Level = 4 Then
                Return Item.Value4
            ElseIf Level = 5 Then
                Return Item.Value5
            ElseIf Level = 6 Then
                Return Item.Value6
            ElseIf Level = 7 Then
                Return Item.Value7
            ElseIf Level = 8 Then
                Return Item.Value8
            ElseIf Level = 9 Then
                Return Item.Value9
            ElseIf Level = 10 Then
                Return Item.Value10
            ElseIf Level = 11 Then
                Return Item.Value11
            ElseIf Level = 12 Then
                Return Item.Value12
            ElseIf Level = 13 Then
                Return Item.Value13
            ElseIf Level = 14 Then
                Return Item.Value14
            ElseIf Level = 15 Then
                Return Item.Value15
            ElseIf Level = 16 Then
                Return Item.Value16
            ElseIf Level = 17 Then
                Return Item.Value17
            ElseIf Level = 18 Then
                Return Item.Value18
            ElseIf Level = 19 Then
                Return Item.Value19
            ElseIf Level = 20 Then
                Return Item.Value20
            Else
                Return ""
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function

End Class
