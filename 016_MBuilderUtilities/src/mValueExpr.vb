' Resolves an expression string against a DataTable once, in the constructor. If the text matches
' a column name it reads that column; any other non-empty text is taken as a literal constant. An
' empty expression gives no value. Read must be called for each row to refresh Value, HasValue and
' IsNumeric. For example, "Area" with a column named Area reads the row's Area value, while "12.5"
' with no such column gives the constant "12.5".
Option Compare Text

Imports Utilities

Public Class mValueExpr
    Public DTab As DataTable
    Public Expr As String
    Public Value
    ''' <summary>
    ''' Read falls back to DefaultValue for a column that holds no value.
    ''' </summary>
    Public DefaultValue = DBNull.Value
    Public ColumnName As String = ""
    Public ColumnIndex As Integer = -1
    Public IsConstant As Boolean
    Public IsNumeric As Boolean
    Public HasValue As Boolean
    Public HasError As Boolean
    Public DataType As String

    Public Sub New(DTab As DataTable, Expr As String)
        Try
            Me.DTab = DTab
            Me.Expr = Expr
            HasError = False
            If Me.Expr = "" Then
                Value = DBNull.Value
                HasValue = False
            ElseIf Not IsNothing(DTab) Then
                ColumnIndex = DTab.Columns.IndexOf(Expr)
                If ColumnIndex > -1 Then
                    ColumnName = Expr
                Else
                    IsConstant = True
                    Value = Expr
                    HasValue = True
                End If
            Else
                IsConstant = True
                Value = Expr
                HasValue = True
            End If
        Catch ex As Exception
            HasError = True
        End Try
    End Sub

    Public Function Read(DRow As DataRow) As Boolean
        Try
            If Expr = "" Then
                HasValue = False
                IsNumeric = False
                Return True
            ElseIf ColumnIndex > -1 Then
                Value = Strings.nz(DRow(ColumnIndex), DefaultValue)
                HasValue = Not IsDBNull(Value) AndAlso Not IsNothing(Value)
                If HasValue Then IsNumeric = Microsoft.VisualBasic.IsNumeric(Value)
                Return True
            ElseIf IsConstant Then
                Value = Expr
                ' HasValue was set to True by the constructor, so IsNumeric is recomputed on each
                ' call; for "12.5" it is True.
                If HasValue Then IsNumeric = Microsoft.VisualBasic.IsNumeric(Value)
                Return True
            Else
                ' Reached when the expression was never resolved, for example after the
                ' constructor caught an exception; exceptions during reading also return False.
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
