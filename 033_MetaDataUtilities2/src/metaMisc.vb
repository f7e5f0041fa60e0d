' Turns SQL or text templates into final strings by replacing @ or & placeholders with values
' taken from a metaParameter list or from a DataRow. It then rewrites null comparisons, brace and
' hash delimiters, and IsNull/nz calls to suit Access files or other back ends. GetColumnNames
' supplies the placeholder names that the DataRow overload looks up as columns. SQLPrepare runs
' after that substitution when a connection string is given, and ParameterClear fills any
' placeholders still left with default values. The last four routines read and write
' history-tracking state through SQL Server batches and drop foreign keys and indexes through ADOX
' catalogs. Option Compare Text makes the = and <> string tests and the InStr calls without a
' compare argument case-insensitive.
Option Compare Text

Imports Utilities.Strings
Imports Utilities.DataTable
Imports System.Data.OleDb
Imports DBUtilities.dbExecuteScalar
Imports Utilities
Imports DBUtilities
Imports SystemUtilities
Imports LogUtilities
Imports SystemUtilities.HTMLutilities
Imports SQLUtilities.SQLUtilities

Public Module metaMisc
  ''' <summary>
  ''' Each parameter becomes an SQL fragment chosen by its DataType, and that fragment replaces all
  ''' eight placeholder spellings. A missing value becomes the marker text "Is Null", which the
  ''' cleanup after the loop turns into a real null test. The connection string chooses the date
  ''' syntax and how quoted braces and hashes are handled.
  ''' </summary>
  Public Sub ParameterSubstitute(Connect As String, ByRef SQL As String, Parameters As List(Of metaParameter), Optional IgnoreNulls As Boolean = False)
    Try
      Dim Value As String
      For Each Par In Parameters
        ' The loop stops as soon as neither placeholder character is left in the SQL.
        If InStr(SQL, "@", CompareMethod.Text) = 0 And InStr(SQL, "&", CompareMethod.Text) = 0 Then Exit For
        ' RawValue is the bare value with no "Is Null" marker and no date formatting. It is used
        ' only for the [ParameterN] spellings.
        Dim RawValue As String = nz(Par.Value, "").ToString
        If Par.DataType = "String" Then
          ' Single quotes are doubled so the value can sit inside a quoted literal that the
          ' template supplies.
          Value = Replace(nz(Par.Value, "Is Null").ToString, "'", "''")
          RawValue = Replace(RawValue, "'", "''")
        ElseIf Par.DataType = "Integer" Or Par.DataType = "Long" Or Par.DataType = "Single" Or Par.DataType = "Double" Then
          If nz(Par.Value, "").ToString = "" Then
            Value = "Is Null"
          ElseIf IsNumeric(Par.Value) Then
            ' Str always uses a period as the decimal separator and puts a leading space before
            ' non-negative numbers, so Trim is needed. For example, 3.5 gives " 3.5", which
            ' becomes "3.5".
            Value = Trim(Str(Par.Value))
          Else
            Value = Par.Value.ToString
          End If
        ElseIf Par.DataType = "Guid" Then
          ' A null Guid becomes the empty Guid string. IgnoreNulls below treats that string as
          ' missing.
          Value = nz(Par.Value, Guid.Empty).ToString
        ElseIf Par.DataType = "Boolean" Then
          Value = nz(Par.Value, "Is Null").ToString
        ElseIf Par.DataType = "Date" Then
          If IsDBNull(Par.Value) Or IsNothing(Par.Value) Then
            Value = "Is Null"
          Else
            ' A string date is converted first and written back into the parameter, so that Format
            ' applies date patterns to it.
            If TypeOf Par.Value Is String Then Par.Value = CDate(Par.Value)
            ' Connection strings naming either Access file extension get #MM-dd-yyyy#. For
            ' example, 5 March 2021 gives #03-05-2021#.
            If InStr(Connect, ".mdb", CompareMethod.Text) > 0 Or InStr(Connect, ".accdb", CompareMethod.Text) Then
              Value = "#" & Format(Par.Value, "MM-dd-yyyy") & "#"
            ElseIf InStr(Connect, "dk.geus.jupiter", CompareMethod.Text) > 0 Then
              ' The month abbreviation follows the current culture. The two change calls rewrite
              ' these two non-English abbreviations into the English forms that the 'dd-MON-yyyy'
              ' mask expects.
              Value = "to_date('" & Format(Par.Value, "dd-MMM-yyyy") & "','dd-MON-yyyy')"
              change(Value, "-maj-", "-may-")
              change(Value, "-okt-", "-oct-")
            Else
              ' All other back ends get a quoted yyyyMMdd string, such as '20210305'.
              Value = "'" & Format(Par.Value, "yyyyMMdd") & "'"
            End If
          End If
        Else
          Value = nz(Par.Value, "Is Null").ToString
        End If
        ' With IgnoreNulls, null and empty-Guid values leave their placeholders untouched, so a
        ' later pass such as ParameterClear can deal with them.
        If (IgnoreNulls AndAlso (Value = "Is Null" OrElse Value = Guid.Empty.ToString)) Then
        ElseIf Value <> "" AndAlso Par.Parameter <> "" Then
          ' Numeric-id and named spellings, with and without brackets, are all passed to change
          ' for both prefix characters.
          change(SQL, "&" & Par.ParameterId.ToString, Value)
          change(SQL, "&" & Par.Parameter, Value)
          change(SQL, "&[" & Par.Parameter & "]", Value)
          change(SQL, "&[Parameter" & Par.ParameterId.ToString & "]", RawValue)
          change(SQL, "@" & Par.ParameterId.ToString, Value)
          change(SQL, "@" & Par.Parameter, Value)
          change(SQL, "@[" & Par.Parameter & "]", Value)
          change(SQL, "@[Parameter" & Par.ParameterId.ToString & "]", RawValue)
        End If
      Next Par
      ' A comparison such as "Code = 'Is Null'" becomes "Code  Is Null ". Each spacing from zero
      ' to three spaces, with or without braces, is listed separately. The plain "'Is Null'" rule
      ' must stay last, because run earlier it would turn these comparisons into "= ''".
      If InStr(SQL, "Is Null", CompareMethod.Text) > 0 Then
        change(SQL, "='Is Null'", " Is Null ")
        change(SQL, "= 'Is Null'", " Is Null ")
        change(SQL, "=  'Is Null'", " Is Null ")
        change(SQL, "=   'Is Null'", " Is Null ")
        change(SQL, "='{Is Null}'", " Is Null ")
        change(SQL, "= '{Is Null}'", " Is Null ")
        change(SQL, "=  '{Is Null}'", " Is Null ")
        change(SQL, "=   '{Is Null}'", " Is Null ")
        change(SQL, "=Is Null", " Is Null ")
        change(SQL, "= Is Null", " Is Null ")
        change(SQL, "=  Is Null", " Is Null ")
        change(SQL, "=   Is Null", " Is Null ")
        change(SQL, "'Is Null'", "''")
      End If
      ' Doubled braces in the template collapse to single braces.
      change(SQL, "{{", "{")
      change(SQL, "}}", "}")

      ' For Access, quotes around braces and hashes are dropped so that {guid} and #date# remain;
      ' for example '#03-05-2021#' becomes #03-05-2021#. Other back ends swap those delimiters for
      ' plain quotes, so '{abc}' becomes 'abc'.
      If InStr(Connect, ".mdb", CompareMethod.Text) > 0 Or InStr(Connect, ".accdb", CompareMethod.Text) Then
        change(SQL, "'{", "{")
        change(SQL, "}'", "}")
        change(SQL, "'#", "#")
        change(SQL, "#'", "#")
        change(SQL, "##", "#")
        change(SQL, "##", "#")
      Else
        change(SQL, "'{", "'")
        change(SQL, "}'", "'")
        change(SQL, "'#", "'")
        change(SQL, "#'", "'")
      End If
    Catch ex As Exception
      ' Errors are only shown, and the caller keeps whatever partly substituted SQL exists at that
      ' point.
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Text variant with no SQL quoting and no cleanup pass. Missing values become "" and their
  ''' placeholders are left in place, Booleans default to False, and dates use yyyy.MM.dd.
  ''' </summary>
  Public Sub ParameterSubstitute(ByRef Strg As String, Parameters As List(Of metaParameter))
    Try
      Dim Value As String
      For Each Par In Parameters
        If InStr(Strg, "@", CompareMethod.Text) = 0 And InStr(Strg, "&", CompareMethod.Text) = 0 Then Exit For
        If Par.DataType = "String" Then
          Value = nz(Par.Value, "").ToString
        ElseIf Par.DataType = "Integer" Or Par.DataType = "Long" Or Par.DataType = "Single" Or Par.DataType = "Double" Then
          ' An empty number stays empty, so the check below skips this parameter.
          If nz(Par.Value, "").ToString = "" Then
            Value = ""
          ElseIf IsNumeric(Par.Value) Then
            Value = Trim(Str(Par.Value))
          Else
            Value = Par.Value.ToString
          End If
        ElseIf Par.DataType = "Guid" Then
          Value = nz(Par.Value, Guid.Empty).ToString
        ElseIf Par.DataType = "Boolean" Then
          Value = nz(Par.Value, "False").ToString
        ElseIf Par.DataType = "Date" Then
          If IsDBNull(Par.Value) Or IsNothing(Par.Value) Then
            Value = ""
          Else
            Value = Format(Par.Value, "yyyy.MM.dd")
          End If
        Else
          Value = nz(Par.Value, "").ToString
        End If
        If Value <> "" AndAlso Par.Parameter <> "" Then
          change(Strg, "&" & Par.ParameterId.ToString, Value)
          change(Strg, "&" & Par.Parameter, Value)
          change(Strg, "&[" & Par.Parameter & "]", Value)
          ' The bracketed ParameterN spellings receive the raw value text rather than the
          ' formatted one.
          change(Strg, "&[Parameter" & Par.ParameterId.ToString & "]", nz(Par.Value, "").ToString)
          change(Strg, "@" & Par.ParameterId.ToString, Value)
          change(Strg, "@" & Par.Parameter, Value)
          change(Strg, "@[" & Par.Parameter & "]", Value)
          change(Strg, "@[Parameter" & Par.ParameterId.ToString & "]", nz(Par.Value, "").ToString)
        End If
      Next Par
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' The connection string passed on is empty. As a result no quotes are doubled, decimal commas
  ''' are kept, dates default to MM-dd-yyyy, and SQLPrepare is skipped. The function returns the
  ''' substituted copy of Mask.
  ''' </summary>
  Public Function Substitute(Mask As String, DRow As DataRow, Optional IgnoreNulls As Boolean = False, Optional NullValue As String = "Is Null") As String
    Substitute = Mask
    ParameterSubstitute("", Substitute, DRow, IgnoreNulls, NullValue)
  End Function

  ''' <summary>
  ''' Placeholder names are parsed out of the SQL and looked up as columns of the row. A name may
  ''' take the form "Col;format" to give a format string, or "A|B" to fall back to column B. A
  ''' placeholder whose column cannot be found is left as it is.
  ''' </summary>
  Public Sub ParameterSubstitute(Connect As String, ByRef SQL As String, DRow As DataRow, Optional IgnoreNulls As Boolean = False, Optional NullValue As String = "Is Null")
    If IsNothing(DRow) Then Exit Sub
    Dim DT As DataTable = DRow.Table
    Dim Field = ""
    Dim Field0 = ""
    Dim Field1 = ""
    Dim Field2 = ""
    Dim Format = ""
    Dim Value As String
    Dim ColumnNames As New List(Of String)
    Try
      ' A deleted or detached row is left alone, because reading its items would throw.
      If DRow.RowState = DataRowState.Deleted OrElse DRow.RowState = DataRowState.Detached Then Exit Sub
      If InStr(SQL, "@", CompareMethod.Text) = 0 And InStr(SQL, "&", CompareMethod.Text) = 0 Then Exit Sub
      GetColumnNames(SQL, ColumnNames)
      ' Field keeps the full placeholder text, including any ;format and |fallback parts, because
      ' that full text is what gets replaced. Field0 holds the resolved column name.
      For Each Field In ColumnNames
        If InStr(SQL, "@", CompareMethod.Text) = 0 And InStr(SQL, "&", CompareMethod.Text) = 0 Then Exit For
        ' For example, "Amount;0.00" gives Field0 "Amount" and Format "0.00".
        Dim Index = InStr(Field, ";")
        If Index > 0 Then
          Field0 = Mid(Field, 1, Index - 1)
          Format = Mid(Field, Index + 1)
        Else
          Field0 = Field
          Format = ""
        End If
        ' For "Name|Alias", Name is used unless it is null in this row, in which case Alias is
        ' used. If only one of the two columns exists, that one is used. If neither exists, the
        ' column test below skips the placeholder.
        Index = InStr(Field0, "|")
        If Index > 0 Then
          Field1 = Mid(Field0, 1, Index - 1)
          Field2 = Mid(Field0, Index + 1)
          If DT.Columns.IndexOf(Field1) > -1 AndAlso DT.Columns.IndexOf(Field2) > -1 Then
            If IsDBNull(DRow.Item(Field1)) Then
              Field0 = Field2
            Else
              Field0 = Field1
            End If
          ElseIf DT.Columns.IndexOf(Field1) < 0 Then
            Field0 = Field2
          Else
            Field0 = Field1
          End If
        End If
        If DT.Columns.IndexOf(Field0) < 0 Then
          Continue For
        Else
          If IsDBNull(DRow.Item(Field0)) Then
            ' The default NullValue "Is Null" lets SQLPrepare turn "= 'Is Null'" into "Is Null".
            Value = NullValue
          ElseIf DT.Columns.Item(Field0).DataType Is GetType(String) Then
            Value = DRow.Item(Field0).ToString
            ' A string column with a format is parsed with CDbl, so non-numeric text throws and
            ' ends up in the catch. For SQL, decimal commas are turned into periods.
            If Value <> "" AndAlso Format <> "" Then
              Value = Microsoft.VisualBasic.Format(CDbl(Value), Format)
              If Connect <> "" Then change(Value, ",", ".")
            ElseIf Connect <> "" Then
              Value = Replace(Value, "'", "''")
            End If
          ElseIf DT.Columns.Item(Field0).DataType Is GetType(Single) OrElse DT.Columns.Item(Field0).DataType Is GetType(Double) Then
            ' The default mask keeps two to six decimals: 3.1 gives "3.10" and 2.1234567 gives
            ' "2.123457".
            If Format = "" Then Value = Microsoft.VisualBasic.Format(DRow.Item(Field0), "0.00####") Else Value = Microsoft.VisualBasic.Format(DRow.Item(Field0), Format)
            If Connect <> "" Then change(Value, ",", ".")
          ElseIf DT.Columns.Item(Field0).DataType Is GetType(Int16) OrElse DT.Columns.Item(Field0).DataType Is GetType(Int32) OrElse DT.Columns.Item(Field0).DataType Is GetType(Int64) Then
            If Format = "" Then Value = DRow.Item(Field0).ToString Else Value = Microsoft.VisualBasic.Format(DRow.Item(Field0), Format)
          ElseIf DT.Columns.Item(Field0).DataType Is GetType(System.DateTime) Then
            ' This uses the same to_date form as the list overload, but here the month names are
            ' not rewritten.
            If InStr(Connect, "dk.geus.jupiter", CompareMethod.Text) > 0 Then
              Value = "to_date('" & Microsoft.VisualBasic.Format(DRow.Item(Field0), "dd-MMM-yyyy") & "','dd-MON-yyyy')"
            Else
              If Format = "" Then Value = Microsoft.VisualBasic.Format(DRow.Item(Field0), "MM-dd-yyyy") Else Value = Microsoft.VisualBasic.Format(DRow.Item(Field0), Format)
            End If
          Else
            Value = DRow.Item(Field0).ToString
          End If
          ' Under IgnoreNulls, empty strings are skipped as well, and their placeholders stay in
          ' place.
          If IgnoreNulls AndAlso (Value = "" OrElse Value = "Is Null" OrElse Value = Guid.Empty.ToString) Then
            Continue For
          End If
          change(SQL, "&" & Field, Value)
          change(SQL, "&[" & Field & "]", Value)
          change(SQL, "@" & Field, Value)
          change(SQL, "@[" & Field & "]", Value)
        End If
      Next
      ' The cleanup runs only for SQL, so text produced by Substitute is left untouched.
      If Connect <> "" Then SQLPrepare(Connect, SQL)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' SQL is passed ByVal, so the edits made here stay local. Every @ is turned into &amp; so both
  ''' prefixes are scanned in one pass. Names are added in the order found, duplicates included,
  ''' with quotes, brackets, braces and hashes removed.
  ''' </summary>
  Public Sub GetColumnNames(SQL As String, ColumnNames As List(Of String))
    Dim index1 = 0
    Dim index2 = 0
    Dim Index2a = 0
    Dim Index2b = 0
    Dim Index2c = 0
    Dim Index2d = 0
    Dim Index2e As Integer = 0
    Dim Index2f As Integer = 0
    Dim Field = ""
    Try
      change(SQL, "@", "&")
      ' The trailing space gives a name at the very end a terminator to stop at. For example,
      ' "x=@Id" becomes "x=&Id " and yields "Id".
      SQL = SQL & " "
      index1 = InStr(SQL, "&") 'Pairs of Parameter definitions
      Do While index1 > 0
        ' A bracketed name runs to the closing bracket, so "&[Order Date]" yields "Order Date".
        If Mid(SQL, index1 + 1, 1) = "[" Then
          index2 = InStr(index1 + 1, SQL, "]")
        Else
          index2 = InStr(index1 + 1, SQL, " ")
          Index2a = InStr(index1 + 1, SQL, ",")
          Index2b = InStr(index1 + 1, SQL, ")")
          Index2c = InStr(index1 + 1, SQL, vbCrLf)
          Index2e = InStr(index1 + 1, SQL, "]")
          Index2f = InStr(index1 + 1, SQL, "#")
          ' The nearest terminator wins. For example, "IN (&A,&B)" ends A at the comma and B at
          ' the parenthesis.
          If Index2a > 0 And Index2a < index2 Then index2 = Index2a
          If Index2b > 0 And Index2b < index2 Then index2 = Index2b
          If Index2c > 0 And Index2c < index2 Then index2 = Index2c
          If Index2d > 0 And Index2d < index2 Then index2 = Index2d
          If Index2e > 0 And Index2e < index2 Then index2 = Index2e
          If Index2f > 0 And Index2f < index2 Then index2 = Index2f
        End If
        Field = Mid(SQL, index1 + 1, index2 - index1 - 1)
        change(Field, "'", "")
        change(Field, "[", "")
        change(Field, "]", "")
        change(Field, "{", "")
        change(Field, "}", "")
        change(Field, "#", "")
        ColumnNames.Add(Trim(Field))
        index1 = InStr(index1 + 1, SQL, "&") 'Pairs of Parameter definitions
      Loop
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Final normalisation, in this order: null comparisons, placeholders still unfilled inside
  ''' braces, delimiters by back end, and then collapsing of IsNull/nz calls. The order matters
  ''' because each step relies on the text the previous step leaves behind.
  ''' </summary>
  Public Sub SQLPrepare(Connect As String, ByRef SQL As String)
    Try
      If InStr(SQL, "Is Null", CompareMethod.Text) > 0 Then
        change(SQL, "='Is Null'", " Is Null ")
        change(SQL, "= 'Is Null'", " Is Null ")
        change(SQL, "=  'Is Null'", " Is Null ")
        change(SQL, "=   'Is Null'", " Is Null ")
        ' A test for an empty parameter, such as "'Is Null' = ''", becomes "'' = ''", which is
        ' true when the value was null. Any quoted marker still left after this becomes a bare
        ' Null.
        change(SQL, "'Is Null' = ''", "'' = ''")
        change(SQL, "'Is Null'  = ''", "'' = ''")
        change(SQL, "'Is Null' =  ''", "'' = ''")
        change(SQL, "'Is Null'  =  ''", "'' = ''")
        change(SQL, "'Is Null'", " Null ")
        change(SQL, "= '{Is Null}'", " Is Null ")
        change(SQL, "=  '{Is Null}'", " Is Null ")
        change(SQL, "=   '{Is Null}'", " Is Null ")
        change(SQL, "=    '{Is Null}'", " Is Null ")
        change(SQL, "'{Is Null}'", " Null ")
        change(SQL, "=Is Null", " Is Null ")
        change(SQL, "= Is Null", " Is Null ")
        change(SQL, "=  Is Null", " Is Null ")
        change(SQL, "=   Is Null", " Is Null ")
      End If
      change(SQL, "{{", "{")
      change(SQL, "}}", "}")

      Dim Field As String
      Dim Index As Integer = InStr(SQL, "'{@", CompareMethod.Text)
      Dim Index1 As Integer
      Dim Index2, Index3 As Integer
      Dim words As String()
      ' A placeholder left inside braces, such as '{@OwnerId}', has everything between "'{" and
      ' "}'" replaced by the empty Guid. The braces stay so the delimiter step can handle them.
      While Index > 0
        Index1 = InStr(Index, SQL, "}'", CompareMethod.Text)
        SQL = Mid(SQL, 1, Index + 1) & Guid.Empty.ToString & Mid(SQL, Index1)
        Index = InStr(SQL, "'{@", CompareMethod.Text)
      End While
      Index = InStr(SQL, "'{&", CompareMethod.Text)
      While Index > 0
        Index1 = InStr(Index, SQL, "}'", CompareMethod.Text)
        SQL = Mid(SQL, 1, Index + 1) & Guid.Empty.ToString & Mid(SQL, Index1)
        Index = InStr(SQL, "'{&", CompareMethod.Text)
      End While

      ' Unlike ParameterSubstitute, both branches here collapse doubled hashes.
      If InStr(Connect, ".mdb", CompareMethod.Text) > 0 Or InStr(Connect, ".accdb", CompareMethod.Text) Then
        change(SQL, "'{", "{")
        change(SQL, "}'", "}")
        change(SQL, "'#", "#")
        change(SQL, "#'", "#")
        change(SQL, "##", "#")
        change(SQL, "##", "#")
      Else
        change(SQL, "'{", "'")
        change(SQL, "}'", "'")
        change(SQL, "'#", "'")
        change(SQL, "#'", "'")
        change(SQL, "##", "#")
        change(SQL, "##", "#")
      End If

      ' A two-argument IsNull(a, b) or nz(a, b) call is replaced by b when a is Null, '', empty or
      ' a still-unfilled placeholder, and by a otherwise. For example, "nz(Null, 0)" becomes "0".
      ' Calls with a different number of commas are left as they are.
      Index = InStr(1, SQL, "IsNull", CompareMethod.Text)
      If Index < 1 Then Index = InStr(1, SQL, "nz(", CompareMethod.Text)
      While Index > 0
        Index1 = InStr(Index, SQL, "(", CompareMethod.Text)
        Index2 = InStr(Index, SQL, ")", CompareMethod.Text)
        ' If a quote opens before the first ")", the call is taken to end at the first ")" after
        ' the closing quote. This way a parenthesis inside a quoted default does not end the call
        ' early.
        Index3 = InStr(Index, SQL, "'", CompareMethod.Text)
        If Index3 > 0 And Index3 < Index2 Then
          Index3 = InStr(Index3 + 1, SQL, "'", CompareMethod.Text)
          Dim Index4 = InStr(Index3, SQL, ")", CompareMethod.Text)
          If Index3 > Index2 And Index4 > 0 Then Index2 = Index4
        End If
        Field = Mid(SQL, Index1 + 1, Index2 - Index1 - 1)
        words = Field.Split(",")
        If words.Length = 2 Then
          words(0) = Trim(words(0))
          words(1) = Trim(words(1))
          If words(0) = "Null" Or words(0) = "''" Or words(0) = "" Or words(0).Contains("@") Or words(0).Contains("&") Then
            SQL = Mid(SQL, 1, Index - 1) & words(1) & Mid(SQL, Index2 + 1)
          Else
            SQL = Mid(SQL, 1, Index - 1) & words(0) & Mid(SQL, Index2 + 1)
          End If
        End If
        Index = InStr(Index + 1, SQL, "IsNull", CompareMethod.Text)
        ' nz( calls are searched for only after no IsNull remains in the SQL.
        If Index < 1 Then Index = InStr(Index + 1, SQL, "nz(", CompareMethod.Text)
      End While
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub ParameterClear(ByRef SQL As String)
    Try
      Dim Index1 As Integer
      Dim Index2 As Integer
      Dim Field As String
      Index1 = InStr(SQL, "&", CompareMethod.Text)
      While Index1 > 0
        ' For example, "Name = '&Name'" becomes "Name = ''".
        If Mid(SQL, Index1 - 1, 1) = "'" Then
          Index2 = InStr(Index1 + 1, SQL, "'", CompareMethod.Text)
          If Index2 > 0 Then
            Field = Mid(SQL, Index1, Index2 - Index1)
            change(SQL, Field, "")
          End If
        Else
          Index2 = InStr(Index1 + 1, SQL, " ", CompareMethod.Text)
          If Index2 = 0 Then Index2 = Len(SQL) + 1
          If Index2 > 0 Then
            Field = Mid(SQL, Index1, Index2 - Index1)
            ' For example, "Id = &Id" becomes "Id = -1".
            change(SQL, Field, "-1")
          End If
        End If
        Index1 = InStr(SQL, "&", CompareMethod.Text)
      End While
      Index1 = InStr(SQL, "@", CompareMethod.Text)
      While Index1 > 0
        If Mid(SQL, Index1 - 1, 1) = "'" Then
          Index2 = InStr(Index1 + 1, SQL, "'", CompareMethod.Text)
          If Index2 > 0 Then
            Field = Mid(SQL, Index1, Index2 - Index1)
            change(SQL, Field, "")
          End If
        ElseIf Mid(SQL, Index1 - 1, 1) = "{" Then
          Index2 = InStr(Index1 + 1, SQL, "}", CompareMethod.Text)
          If Index2 > 0 Then
            Field = Mid(SQL, Index1, Index2 - Index1)
            change(SQL, Field, Guid.Empty.ToString)
          End If
        Else
          Index2 = InStr(Index1 + 1, SQL, " ", CompareMethod.Text)
          If Index2 = 0 Then Index2 = Len(SQL) + 1
          If Index2 > 0 Then
            Field = Mid(SQL, Index1, Index2 - Index1)
            change(SQL, Field, "-1")
          End If
        End If
        Index1 = InStr(SQL, "@", CompareMethod.Text)
      End While
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub


  ''' <summary>
  ''' Returns the history flag from a batch that runs only when both history tables exist and the
  ''' global setting is on. It then reads HistoryOn from the current user's latest transaction,
  ''' finding the user by the Guid in the first 16 bytes of CONTEXT_INFO or, failing that, by the
  ''' database user name. With no such row it selects 0, and the function falls back to False
  ''' through nz or on any exception.
  ''' </summary>
  Public Function IsHistoryOn(Connect As String) As Boolean
    Try
      Dim SQL = "IF OBJECT_ID ( 'HistorySettings', 'U' ) IS NOT NULL 
  IF OBJECT_ID ( 'HistoryTransactions', 'U' ) IS NOT NULL 
  BEGIN 
    DECLARE @HistoryOn bit 
    DECLARE @UserId uniqueidentifier 
    SELECT Top 1 @HistoryOn = HistoryOn from dbo.HistorySettings 
    IF NOT (@HistoryOn IS NULL or @HistoryOn = 0) 
    BEGIN 
      SET @HistoryOn=null 
      SELECT @UserId = CAST(SUBSTRING(CONTEXT_INFO(), 1, 16) AS uniqueidentifier)
      IF @UserId IS NULL
        SELECT Top 1 @HistoryOn = HistoryOn from dbo.HistoryTransactions where [DBUsername] = current_user order by TransactionId DESC
      ELSE
        SELECT Top 1 @HistoryOn = HistoryOn from dbo.HistoryTransactions where [UserId] = @UserId order by TransactionId DESC
      IF @HistoryOn IS NULL or @HistoryOn = 0 
        select HistoryOn = 0 
      IF @HistoryOn = 1 
        select HistoryOn = 1 
    END 
  END"
      Return nz(dbExecuteScalar.ExecuteScalar(Connect, SQL, ""), False)
    Catch ex As Exception
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Runs only on connection strings that name a SQL Server provider. It inserts a
  ''' HistoryTransactions row holding the user, the CONTEXT_INFO user id, the current time, the flag
  ''' and the description. That row is the latest transaction that IsHistoryOn reads back. Errors
  ''' are discarded without any message.
  ''' </summary>
  Public Sub HistoryNewTransaction(Connect As String, HistoryOn As Boolean, Optional Description As String = "")
    Dim ErrorMessage = ""
    Try
      ' InStr returns a position, so any nonzero result counts as a match.
      If InStr(Connect, "SQLOLEDB", CompareMethod.Text) Or InStr(Connect, "SQLNCLI", CompareMethod.Text) Or InStr(Connect, "SQL Server", CompareMethod.Text) Or InStr(Connect, "SQLServer", CompareMethod.Text) Then
        Dim SQL As String
        Dim Flag As Integer
        If HistoryOn Then Flag = 1 Else Flag = 0
        ' Quotes in Description are doubled because it is placed inside a quoted literal.
        SQL = "IF OBJECT_ID ( 'HistorySettings', 'U' ) IS NOT NULL 
  IF OBJECT_ID ( 'HistoryTransactions', 'U' ) IS NOT NULL 
  BEGIN 
    DECLARE @HistoryOn bit 
    DECLARE @UserId uniqueidentifier 
    SELECT Top 1 @HistoryOn = HistoryOn from dbo.HistorySettings 
    IF NOT (@HistoryOn IS NULL or @HistoryOn = 0) 
    BEGIN 
      SELECT @UserId = CAST(SUBSTRING(CONTEXT_INFO(), 1, 16) AS uniqueidentifier)
      INSERT INTO dbo.HistoryTransactions ([DBUsername], [UserId], [Date], [HistoryOn], [Description]) VALUES (current_user, @UserId, GETDATE(), " & Flag & ",'" & Replace(Description, "'", "''") & "')
    END 
  END "
        Dim RecordsAffected = dbExecuteSQL.ExecuteSQL(Connect, SQL, ErrorMessage)
      End If
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Drops every foreign-key constraint on the listed tables, found through an ADOX catalog opened
  ''' on the same connection string.
  ''' </summary>
  Public Sub RemoveRelations(ConnectData As String, Tables As String)
    Try
      Dim RecordsAffected As Integer = 0
      Dim ErrorMessage = ""
      Dim CatCnn As New ADODB.Connection
      Dim Catalog As New ADOX.Catalog
      CatCnn.ConnectionString = ConnectData
      CatCnn.Open()
      Catalog.ActiveConnection = CatCnn
      ' The list is wrapped in commas and the spaces beside commas are removed. As a result
      ' "Orders, Items" becomes ",Orders,Items,", and a table name matches only as a whole entry.
      Tables = "," & Tables & ","
      change(Tables, ", ", ",")
      change(Tables, " ,", ",")
      For Each Tbl As ADOX.Table In Catalog.Tables
        If InStr(Tables, "," & Tbl.Name & ",", CompareMethod.Text) > 0 Then
          For Each key As ADOX.Key In Tbl.Keys
            If key.Type = ADOX.KeyTypeEnum.adKeyForeign Then
              dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [" & Tbl.Name & "] Drop Constraint [" & key.Name & "]", ErrorMessage)
            End If
          Next
        End If
      Next

      CatCnn.Close()
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' The first pass drops foreign keys whose names contain both braces. The second pass looks only
  ''' at tables known to metaDB and skips indexes named Primary or Foreign. It drops an index that
  ''' has the same column list as another index, or one that covers no metaDB column flagged Index
  ''' or Key and no relation column.
  ''' </summary>
  Public Sub RemoveUnNamedRelations(ConnectData As String, metaDB As metaDB)
    Try
      Dim RecordsAffected As Integer = 0
      Dim ErrorMessage = ""
      Dim CatCnn As New ADODB.Connection
      Dim Catalog As New ADOX.Catalog
      CatCnn.ConnectionString = ConnectData
      CatCnn.Open()
      Catalog.ActiveConnection = CatCnn
      For Each Tbl As ADOX.Table In Catalog.Tables
        For Each key As ADOX.Key In Tbl.Keys
          Debug.WriteLine(Tbl.Name & " - " & key.Name)
          If key.Type = ADOX.KeyTypeEnum.adKeyForeign Then
            If InStr(key.Name, "{") > 0 AndAlso InStr(key.Name, "}") > 0 Then
              dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [" & Tbl.Name & "] Drop Constraint [" & key.Name & "]", ErrorMessage)
            End If
          End If
        Next
      Next
      For Each Tbl As ADOX.Table In Catalog.Tables
        Dim metaTable = metaDB.metaDBTables.Find(metaDBTable.FindByDBTable(Tbl.Name))
        If IsNothing(metaTable) Then Continue For
        Dim Names = New List(Of String)
        For Each Index As ADOX.Index In Tbl.Indexes
          ' Names holds the indexes already dropped, so they are not handled twice.
          If Names.Contains(Index.Name) Then Continue For
          If InStr(Index.Name, "Primary", CompareMethod.Text) <> 0 Then Continue For
          If InStr(Index.Name, "Foreign", CompareMethod.Text) <> 0 Then Continue For
          Dim ColumnNames As String = ""
          For Each col As ADOX.Column In Index.Columns
            If ColumnNames <> "" Then ColumnNames &= ", "
            ColumnNames &= col.Name
          Next

          Debug.WriteLine(Tbl.Name & " - " & Index.Name & " - Columns: " & ColumnNames)

          ' Column lists are compared as joined strings, so order matters: (A, B) and (B, A) do
          ' not count as duplicates.
          For Each Ind As ADOX.Index In Tbl.Indexes
            If Index.Name <> Ind.Name Then
              Dim ColumnNames1 As String = ""
              For Each col1 As ADOX.Column In Ind.Columns
                If ColumnNames1 <> "" Then ColumnNames1 &= ", "
                ColumnNames1 &= col1.Name
              Next
              If ColumnNames = ColumnNames1 Then
                Names.Add(Index.Name)
                RecordsAffected = dbExecuteSQL.ExecuteSQL(ConnectData, "Drop index " & Index.Name & " On " & metaTable.DBTable, ErrorMessage)
              End If
            End If
          Next

          Dim fl = False
          ' The match uses InStr on the joined list, so it is a substring test. For example, a
          ' column named "Id" matches an index on "CustomerId".
          For Each column In metaTable.MetaDBColumns.Where(Function(MetaDBColumn) MetaDBColumn.Index Or MetaDBColumn.Key)
            If InStr(ColumnNames, column.Column, CompareMethod.Text) > 0 Then
              fl = True
              Exit For
            End If
          Next
          For Each Relation In metaTable.MetaDBRelations
            If InStr(ColumnNames, Relation.Column0, CompareMethod.Text) > 0 Then
              fl = True
              Exit For
            End If
          Next
          ' An index that no metadata column or relation refers to is dropped.
          If fl = False Then
            Names.Add(Index.Name)
            RecordsAffected = dbExecuteSQL.ExecuteSQL(ConnectData, "Drop index " & Index.Name & " On " & metaTable.DBTable, ErrorMessage)
          End If
        Next

      Next

      CatCnn.Close()
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

End Module
