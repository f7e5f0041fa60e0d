' Builds SQL text for a query object: it merges parameter lists, renders a tree of joins into a
' FROM clause, and applies the configured case and bracketing to keywords, table names and column
' names. SQLFromGenerate walks the join tree recursively, calling SetTableCase for each leaf table
' and SetSQLCase for each keyword, so its output depends on the shared SQLCase, TableCase,
' ColumnCase, UseBrackets and Format settings. Option Compare Text makes every = and <> string
' test here case-insensitive, and the keyword and prefix checks rely on that. Errors are shown in
' a message box, and the method returns a neutral value instead of rethrowing.
Option Compare Text

Imports Microsoft.Data.ConnectionUI
Imports SystemUtilities2

Imports Microsoft.Data.Schema.ScriptDom
Imports Microsoft.Data.Schema.ScriptDom.Sql
Imports Utilities
Imports DBUtilities
Imports LogUtilities
Imports System.Windows.Forms
Imports SQLUtilities

Partial Public Class metaDBQuery
#Region "Methods"
    '------------------------------------------------------------------------------------------------------
    Public Sub AddParameters(ByVal Parameters As List(Of metaParameter))
        ' For each existing parameter whose name is not in the incoming list, the first
        ' blank-named incoming entry takes its name and data type. For example, existing [A, B]
        ' and incoming ["A", ""] leave incoming as ["A", "B"]. A filled entry is no longer blank,
        ' so the next unmatched name goes to the next blank entry.
        Try
            If IsNothing(Parameters) Then Exit Sub
            For Each Existing As metaParameter In Me.Parameters
                For Each Parameter As metaParameter In Parameters
                    ' GoTo SkipToNext ends work on this existing parameter, acting as Continue For
                    ' on the outer loop.
                    If Existing.Parameter = Parameter.Parameter Then GoTo SkipToNext
                Next
                For Each Parameter As metaParameter In Parameters
                    If Parameter.Parameter = "" Then
                        Parameter.Parameter = Existing.Parameter
                        Parameter.DataType = Existing.DataType
                        GoTo SkipToNext
                    End If
                Next
SkipToNext:
            Next
            ' Me.Parameters now refers to the caller's list object itself, so later changes made
            ' through either reference are shared.
            Me.Parameters = Parameters
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Both lists are padded with blank metaParameter entries until they are the same length, so
    ''' the positional loop below cannot index past either one. A count mismatch alone returns True:
    ''' an instance list of 2 against an incoming list of 3 gains one blank entry. The method
    ''' returns False on Nothing or on any exception.
    ''' </summary>
    Public Function ParametersChanged(ByVal Parameters As List(Of metaParameter)) As Boolean
        Dim Index As Integer

        Try
            ParametersChanged = False
            If IsNothing(Parameters) Then Exit Function
            'First check for different # of parameters
            While Me.Parameters.Count < Parameters.Count
                Me.Parameters.Add(New metaParameter)
                ParametersChanged = True
            End While
            While Parameters.Count < Me.Parameters.Count
                Parameters.Add(New metaParameter)
                ParametersChanged = True
            End While
            'Next check for different parameter names in the same order
            For Index = 0 To Parameters.Count - 1
                ' Names are compared case-insensitively, so renaming "Id" to "ID" is not counted
                ' as a change.
                If Parameters(Index).Parameter <> Me.Parameters(Index).Parameter Then
                    ParametersChanged = True
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString())
            ParametersChanged = False
        End Try
    End Function

    ''' <summary>
    ''' Each side is either a nested join rendered recursively or a table with an optional alias.
    ''' NoJoin separates the two sides with a comma, and every other type opens "(" that is closed
    ''' after the ON clause. For example, with UpperCase keywords and unbracketed names, an inner
    ''' join of Orders and Customers on "o.Id=c.Id" gives "(Orders INNER JOIN Customers ON
    ''' (o.Id=c.Id))".
    ''' </summary>
    Public Function SQLFromGenerate(ByVal j As metaDBQueryJoin, ByVal Indent As String) As String
        Dim Result As String = ""
        Dim Left As String = ""
        Dim Right As String = ""

        Try
            If IsNothing(j) Then Return ""

            If Not IsNothing(j.LeftJoin) Then
                Left = SQLFromGenerate(j.LeftJoin, Indent)
            ElseIf j.LeftTable <> "" Then
                Left = SetTableCase(j.LeftTable)
                If j.LeftTableAlias <> "" Then Left += " " & SetSQLCase("AS") & " " & SetTableCase(j.LeftTableAlias)
            End If

            If Not IsNothing(j.RightJoin) Then
                Right = SQLFromGenerate(j.RightJoin, Indent)
            ElseIf j.RightTable <> "" Then
                Right = SetTableCase(j.RightTable)
                If j.RightTableAlias <> "" Then Right += " " & SetSQLCase("AS") & " " & SetTableCase(j.RightTableAlias)
            End If

            If j.Type = metaDBQueryJoin.JoinType.NoJoin Then
                If Left <> "" And Right = "" Then
                    Result = Left
                ElseIf Left = "" And Right <> "" Then
                    Result = Right
                Else
                    Result = Left & ", "
                    ' Extended format puts each joined side on its own line, prefixed by Indent.
                    If Format = FormatType.Extended Then Result += vbNewLine
                    Result += Indent & Right
                End If
            ElseIf j.Type = metaDBQueryJoin.JoinType.CrossJoin Then
                Result = "(" & Left
                If Format = FormatType.Extended Then Result += vbNewLine
                Result += Indent & SetSQLCase("CROSS JOIN") & " " & Right
            ElseIf j.Type = metaDBQueryJoin.JoinType.InnerJoin Then
                ' Unlike the other join types, an inner join writes its keyword only when both
                ' sides produced text.
                If Left <> "" And Right <> "" Then
                    Result = "(" & Left
                    If Format = FormatType.Extended Then Result += vbNewLine
                    Result += Indent & SetSQLCase("INNER JOIN") & " " & Right
                End If
            ElseIf j.Type = metaDBQueryJoin.JoinType.LeftJoin Then
                Result = "(" & Left
                If Format = FormatType.Extended Then Result += vbNewLine
                Result += Indent & SetSQLCase("LEFT JOIN") & " " & Right
            ElseIf j.Type = metaDBQueryJoin.JoinType.RightJoin Then
                Result = "(" & Left
                If Format = FormatType.Extended Then Result += vbNewLine
                Result += Indent & SetSQLCase("RIGHT JOIN") & " " & Right
            End If

            ' An ON clause is appended for any join type, NoJoin included, whenever Expr is set.
            If j.Expr <> "" Then Result += " " & SetSQLCase("ON") & " (" & j.Expr & ")"

            ' An empty result returns here so that no lone closing parenthesis is emitted.
            If Result = "" Then Return ""

            ' This closes the "(" opened above for each join type other than NoJoin.
            If j.Type <> metaDBQueryJoin.JoinType.NoJoin Then
                If j.Type = metaDBQueryJoin.JoinType.CrossJoin Then
                    Result += ")"
                ElseIf j.Type = metaDBQueryJoin.JoinType.InnerJoin Then
                    Result += ")"
                ElseIf j.Type = metaDBQueryJoin.JoinType.LeftJoin Then
                    Result += ")"
                ElseIf j.Type = metaDBQueryJoin.JoinType.RightJoin Then
                    Result += ")"
                End If
            End If

            Return Result
        Catch ex As Exception
            MsgBox(ex.ToString())
            Return ""
        End Try
    End Function
    '------------------------------------------------------------------------------------------------------
    '------------------------------------------------------------------------------------------------------
    Public Function SetSQLCase(ByVal SQLExpr As String) As String
        ' Aggregate names always come back in fixed mixed case, whatever SQLCase is set to.
        ' Because comparison is case-insensitive, "AVG" or "avg" also returns "Avg". TitleCase
        ' capitalises only the first character of the whole string, so "INNER JOIN" becomes "Inner
        ' join". An unrecognised SQLCase returns the input unchanged.
        Try
            If SQLExpr = "Avg" Then Return "Avg"
            If SQLExpr = "Count" Then Return "Count"
            If SQLExpr = "Min" Then Return "Min"
            If SQLExpr = "Max" Then Return "Max"
            If SQLExpr = "Sum" Then Return "Sum"
            If SQLExpr = "StDev" Then Return "StDev"
            If SQLExpr = "Var" Then Return "Var"
            If SQLCase = CaseType.LowerCase Then Return LCase(SQLExpr)
            If SQLCase = CaseType.NoCase Then Return SQLExpr
            If SQLCase = CaseType.TitleCase Then
                If SQLExpr.Length < 2 Then Return UCase(SQLExpr)
                Return UCase(Mid(SQLExpr, 1, 1)) & LCase(Mid(SQLExpr, 2))
            End If
            If SQLCase = CaseType.UpperCase Then Return UCase(SQLExpr)
            Return SQLExpr
        Catch ex As Exception
            MsgBox(ex.ToString())
            Return ""
        End Try
    End Function
    '------------------------------------------------------------------------------------------------------
    Public Function SetTableCase(ByVal TableName As String) As String
        Dim TableNameExpr As String
        Try
            If IsNothing(TableName) OrElse TableName = "" Then Return ""

            If Mid(TableName, 1, 1) = "[" Then
                Utilities.Strings.change(TableName, "[", "")
                Utilities.Strings.change(TableName, "]", "")
            End If

            ' The decision to add brackets is made before case is applied. In TitleCase, a
            ' bracketed name therefore starts with "[" and takes the "[qry" or "[" branch below.
            If IsReservedWord(TableName) Or UseBrackets Or TableName = "Bor" Then TableName = "[" & TableName & "]"
            If TableCase = CaseType.LowerCase Then Return LCase(TableName)

            If TableCase = CaseType.NoCase Then Return TableName
            If TableCase = CaseType.TitleCase Then

                If TableName.Length < 2 Then
                    TableNameExpr = UCase(TableName)
                ElseIf Mid(TableName, 1, 3) = "qry" Then
                    TableNameExpr = LCase(Mid(TableName, 1, 3)) & UCase(Mid(TableName, 4, 1)) & LCase(Mid(TableName, 5))
                ElseIf Mid(TableName, 1, 4) = "[qry" Then
                    TableNameExpr = LCase(Mid(TableName, 1, 4)) & UCase(Mid(TableName, 5, 1)) & LCase(Mid(TableName, 6))
                ElseIf Mid(TableName, 1, 1) = "[" Then
                    ' The first two characters are upper-cased so that the letter after the
                    ' bracket is capitalised: "[ORDERS]" becomes "[Orders]".
                    TableNameExpr = UCase(Mid(TableName, 1, 2)) & LCase(Mid(TableName, 3))
                Else
                    TableNameExpr = UCase(Mid(TableName, 1, 1)) & LCase(Mid(TableName, 2))
                End If
                ' Only the TitleCase path passes its result through KnownTerms.
                KnownTerms(TableNameExpr)
                Return TableNameExpr
            End If

            If TableCase = CaseType.UpperCase Then Return UCase(TableName)

            Return TableName
        Catch ex As Exception
            MsgBox(ex.ToString())
            Return ""
        End Try
    End Function
    '------------------------------------------------------------------------------------------------------
    Public Function SetColumnCase(ByVal Expr As String, Optional ByVal Expression As Boolean = False) As String
        Dim I As Integer
        Dim Result As String

        Try
            ' Expressions and subqueries (matched by "(Select" in any case) are returned
            ' untouched, with neither case changes nor brackets applied.
            If Expression OrElse IsNothing(Expr) Then Return Expr
            If InStr(Expr, "(Select") > 0 Then Return Expr
            If ColumnCase = CaseType.LowerCase Then
                Result = LCase(Expr)
            ElseIf ColumnCase = CaseType.NoCase Then
                Result = Expr
            ElseIf ColumnCase = CaseType.TitleCase Then
                If Expr.Length < 2 Then
                    Result = UCase(Expr)
                Else
                    ' For bracketed text, everything is lowered and then the first letter after
                    ' each "[" is capitalised, or the fifth letter after "[qry". For example,
                    ' "[ORDER DATE].[QRYX]" becomes "[Order date].[qryX]".
                    If InStr(Expr, "[") > 0 Then
                        Result = LCase(Expr)
                        For I = 1 To Expr.Length
                            If Mid(Result, I, 4) = "[qry" Then
                                Result = Mid(Result, 1, I + 3) & UCase(Mid(Result, I + 4, 1)) & Mid(Result, I + 5)
                            ElseIf Mid(Result, I, 1) = "[" Then
                                Result = Mid(Result, 1, I) & UCase(Mid(Result, I + 1, 1)) & Mid(Result, I + 2)
                            End If
                        Next
                    Else
                        Result = UCase(Mid(Expr, 1, 1)) & LCase(Mid(Expr, 2))
                    End If
                End If
                KnownTerms(Result)
            ElseIf ColumnCase = CaseType.UpperCase Then
                Result = UCase(Expr)
            Else
                Result = Expr
            End If
            ' Text that already has brackets, or that contains "*", is left as is. Text containing
            ' a space, matching "Bor", subject to UseBrackets, or naming a reserved word is
            ' wrapped, so "order date" in TitleCase ends as "[Order date]".
            If InStr(Result, "[") > 0 Then Return Result
            If InStr(Result, "*") > 0 Then Return Result
            If InStr(Result, " ") > 0 Then Return "[" & Result & "]"
            If Result = "Bor" Then Return "[" & Result & "]"
            If UseBrackets Then Return "[" & Result & "]"
            If IsReservedWord(Result) Then Return "[" & Result & "]"
            Return Result
        Catch ex As Exception
            MsgBox(ex.ToString())
            ' On error this returns the original Expr, unlike the other case functions, which
            ' return "".
            Return Expr
        End Try
    End Function
#End Region
End Class
