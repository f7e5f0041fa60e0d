' Parses an SQL statement written in SQL Server syntax into clause strings and rebuilds it for SQL
' Server, Oracle or Microsoft Access, chosen by markers found in the connection string. The
' constructors call Split at once, which fills the public clause fields; callers may then edit
' those fields and call ToString to reassemble the statement. SQLParse copies the parsed select,
' condition, grouping and ordering information into a DataTable with one row per field, keeping
' OR-separated condition groups in Value1 to Value9. GetSQLWhere, GetSQLOrder and GetSQLGroupBy
' turn that table back into clause text, and Clear blanks its values; all of them need SQLParse to
' have set SQLTab first. Option Compare Text makes = and <> string comparisons case-insensitive,
' and the keyword tests depend on that.
Option Compare Text
Imports Utilities
Public Class SQLHandler
    '********************************************************************************************************************************************
    '  SQLString PARSER/BUILDER CLASS
    '********************************************************************************************************************************************
    ' Two functions, Split and ToString
    '   - ToString builds the sqlstring using the individual pieces
    ' Public functions: ToString, Split
    '   - Split splits the SQLString into pieces, TopString, StartString, SelectString, FromString, WhereString, HavingString, OrderByString, GroupByString
    ' Public variables: SQLString, DBConnect, DBType, OrderbyString, GroupbyString, PivotString
    ' 
    '   - To create a SQLString either
    '        -- send SQLString ByVal to SQLHandler Class, Class splits SQLString to SelectString, FromString, WhereString, HavingString, OrderbyString from SQLString
    '        -- Send TopString, SelectString, FromString, WhereString, HavingString, OrderbyString to SQLHandler, Class returns a complete SQL statement in SQLString
    '   - A complete SQL statement has the following parts:
    '         a. Start : Start (recordnr e.g. 301)
    '         b. Select: Top, SelectString
    '         c. From: FromString
    '         d. Where: WhereString, HavingString, OrderbyString
    '   - The SQLHandler converts the SQLString from SQL Server syntax into Oracles SQL syntax and Microsoft Access syntax
 
    ' NB: The string returned by GetSQLOrder is identical for all DBTypes (ordering syntax in Access, SQL Server and Oracle is identical)
    '     While the SQlString returned by ToString is different for each DBType (returning different syntaxes for startindex and TopString/LastIndex)
    Public SQLString, DBConnect, DBType As String
    ''' <summary>
    ''' Row limit for TOP or for the Oracle ROWNUM/RNUM bound. Split may append " PERCENT", and
    ''' after reading an Oracle RNUM range it stores the count (upper bound minus start) rather than
    ''' the upper bound.
    ''' </summary>
    Public TopString As String
    Public Distinct As Boolean
    ''' <summary>
    ''' First record number for Oracle paging; ToString uses it only when TopString is also set and
    ''' both values are numeric.
    ''' </summary>
    Public StartString As String
    Public TransformString, SelectString, FromString, WhereString, HavingString As String
    Public OrderbyString, GroupbyString, PivotString As String
    ''' <summary>
    ''' Set by SQLParse from the table it is given; GetSQLWhere, GetSQLOrder, GetSQLGroupBy and
    ''' Clear all read it.
    ''' </summary>
    Public SQLTab As System.Data.DataTable
#Region "New"
    ''' <summary>
    ''' Parsing happens at construction, so the clause fields are ready as soon as the object
    ''' exists. DBConnect stays unset, so ToString falls through to SQL Server.
    ''' </summary>
    Public Sub New(ByVal SQLString As String)
        Me.SQLString = SQLString
        Split()
    End Sub
    ''' <summary>
    ''' DBConnect is kept for ToString and FldvFormat, which search it for the markers that pick the
    ''' SQL dialect.
    ''' </summary>
    Public Sub New(ByVal DBConnect As String, ByVal SQLString As String)
        Me.SQLString = SQLString
        Me.DBConnect = DBConnect
        Split()
    End Sub
#End Region
#Region "ToString"
    ''' <summary>
    ''' Rebuilds SQLString from the clause fields, overwriting the stored text, and sets DBType from
    ''' DBConnect. On an exception it logs the error and returns Nothing.
    ''' </summary>
    Overrides Function ToString() As String
        Try
            ' The dialect is chosen by substring tests in this order. Anything that matches
            ' neither Oracle marker nor Microsoft Access counts as SQL Server, and that includes
            ' an empty DBConnect.
            If InStr(DBConnect, "Oracle", CompareMethod.Text) > 0 Then
                DBType = "Oracle"
            ElseIf InStr(DBConnect, "dk.geus.jupiter", CompareMethod.Text) > 0 Then
                DBType = "Oracle"
            ElseIf InStr(DBConnect, "Microsoft Access", CompareMethod.Text) > 0 Then
                DBType = "Microsoft Access"
            Else
                DBType = "SQL Server"
            End If

            ' Stored-procedure calls are not rebuilt, because Split returns early for them and
            ' leaves the clause fields empty. The original text is returned after only the
            ' doubled-line-break passes.
            If DBType = "SQL Server" And InStr(SQLString, " Exec ", CompareMethod.Text) > 0 Then
                change(SQLString, vbCrLf & vbCrLf, vbCrLf)
                change(SQLString, vbCrLf & vbCrLf, vbCrLf)
                change(SQLString, vbCrLf & vbCrLf, vbCrLf)
                Return SQLString
            Else
                ' Every other statement is rebuilt from scratch, so edits made directly to
                ' SQLString are lost unless they were parsed back into the fields by Split.
                SQLString = ""
                If TransformString <> "" Then SQLString = "TRANSFORM " & TransformString & vbCrLf
                If SelectString <> "" Then SQLString += "SELECT "
                If Distinct Then SQLString += "DISTINCT "
                ' Oracle has no TOP keyword; its limit is applied further down by wrapping the
                ' query in an outer SELECT on ROWNUM or RNUM.
                If TopString <> "" And DBType <> "Oracle" Then SQLString += "TOP " & TopString
                If SelectString <> "" Then SQLString += vbCrLf & FSelect(SelectString)
                ' Paging on Oracle needs the row number as a named column of the inner query so
                ' the outer wrapper can filter on RNUM. The InStr test stops it being added when
                ' the select list already holds it, for example after parsing a query this method
                ' built.
                If TopString <> "" And StartString <> "" And DBType = "Oracle" Then
                    If InStr(SQLString, "ROWNUM AS RNUM") <> 0 Then
                    Else
                        SQLString += ",ROWNUM AS RNUM"
                    End If
                End If
                ' Once text exists, each clause is preceded by a line break. Empty clauses
                ' therefore leave extra blank lines, which the passes below reduce.
                If SQLString <> "" Then SQLString = SQLString & vbCrLf
                If FromString <> "" Then SQLString += "FROM" & vbCrLf & FFrom(FromString)
                If SQLString <> "" Then SQLString = SQLString & vbCrLf
                If WhereString <> "" Then SQLString += "WHERE" & vbCrLf & FWhere(WhereString)
                If SQLString <> "" Then SQLString = SQLString & vbCrLf
                If GroupbyString <> "" Then SQLString += "GROUP BY" & vbCrLf & " " & GroupbyString
                If SQLString <> "" Then SQLString = SQLString & vbCrLf
                If HavingString <> "" Then SQLString += "HAVING" & vbCrLf & " " & nz(HavingString, WhereString)
                If SQLString <> "" Then SQLString = SQLString & vbCrLf
                If OrderbyString <> "" Then SQLString += "ORDER BY" & vbCrLf & " " & OrderbyString
                If SQLString <> "" Then SQLString = SQLString & vbCrLf
                If PivotString <> "" Then SQLString += "PIVOT " & vbCrLf & " " & PivotString

                ' For Oracle, "100 PERCENT" means no limit and is cleared. Any other percentage
                ' loses the PERCENT word and is then used as a plain row count.
                If DBType = "Oracle" Then
                    If TopString = "100 PERCENT" Then TopString = ""
                    change(TopString, "PERCENT", "")
                    TopString = Trim(TopString)
                End If

                ' Example without paging, with TopString "10": the built text becomes SELECT *
                ' FROM ( ... ) WHERE ROWNUM <= 10.
                If TopString <> "" And StartString = "" And DBType = "Oracle" Then
                    SQLString = "SELECT * FROM (" & vbCrLf & SQLString & vbCrLf & ") WHERE ROWNUM <= " & TopString
                ElseIf TopString <> "" And StartString <> "" And DBType = "Oracle" Then
                    If IsNumeric(TopString) And IsNumeric(StartString) Then
                        SQLString = "SELECT * FROM (" & vbCrLf & SQLString & vbCrLf & ") WHERE RNUM BETWEEN " & StartString & " AND " & Val(StartString) + Val(TopString)
                    End If
                End If

                ' Three passes are made because several empty clauses in a row stack up several
                ' line breaks.
                change(SQLString, vbCrLf & vbCrLf, vbCrLf)
                change(SQLString, vbCrLf & vbCrLf, vbCrLf)
                change(SQLString, vbCrLf & vbCrLf, vbCrLf)

                ' Oracle does not accept SQL Server's square-bracket identifiers, so the brackets
                ' are stripped after the whole text is built.
                If DBType = "Oracle" Then
                    change(SQLString, "[", "")
                    change(SQLString, "]", "")
                End If

                Return SQLString
            End If
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Puts one select column per line. Spaces around commas are dropped first so that each comma
    ''' is followed by exactly one line break and a one-space indent.
    ''' </summary>
    Private Function FSelect(SelectString As String) As String
        SelectString = Trim(SelectString)
        change(SelectString, ", ", ",")
        change(SelectString, " ,", ",")
        change(SelectString, ",", "," & vbCrLf & " ")
        change(SelectString, vbCrLf & "  ", vbCrLf & " ")
        Return " " & SelectString
    End Function
    ''' <summary>
    ''' Puts each JOIN on its own indented line and writes the common join keywords in upper case
    ''' for display.
    ''' </summary>
    Private Function FFrom(FromString As String) As String
        FromString = Trim(FromString)
        change(FromString, " join ", " JOIN" & vbCrLf & " ")
        change(FromString, vbCrLf & "  ", vbCrLf & " ")
        change(FromString, "inner join", "INNER JOIN")
        change(FromString, "outer join", "OUTER JOIN")
        change(FromString, "left join", "LEFT JOIN")
        change(FromString, "right join", "RIGHT JOIN")
        Return " " & FromString
    End Function
    ''' <summary>
    ''' Breaks the text after each " and " so each condition sits on its own indented line; OR
    ''' conditions stay on the same line.
    ''' </summary>
    Private Function FWhere(WhereString As String) As String
        WhereString = Trim(WhereString)
        change(WhereString, " and ", " AND" & vbCrLf & " ")
        change(WhereString, vbCrLf & "  ", vbCrLf & " ")
        Return " " & WhereString
    End Function
    ''' <summary>
    ''' Splits SQLString into the clause fields by finding keyword positions with case-insensitive
    ''' InStr and cutting out the text between them. It also rewrites SQLString itself: line breaks
    ''' and semicolons go, and a leading space is added. An exception ends parsing with the fields
    ''' set so far.
    ''' </summary>
    Public Sub Split()
        Try
            Dim fldv As String
            Dim Top, i2, Trans, Sel, Fro, Whe, Hav, Ord, Gro, pvt As Integer
            Dim a, b As Integer

            ' If no clause keyword is found but text remains, the text is treated as a bare
            ' condition: it is prefixed with "Where " and parsed again, and the second pass finds
            ' the WHERE and exits.
            Do
                TopString = ""
                TransformString = ""
                SelectString = ""
                FromString = ""
                WhereString = ""
                HavingString = ""
                OrderbyString = ""
                GroupbyString = ""
                PivotString = ""

                ' Line breaks become spaces and runs of spaces are collapsed, so patterns like "
                ' From " match however the statement was formatted.
                change(SQLString, vbLf, " ")
                change(SQLString, vbCr, " ")
                change0(SQLString, "  ", " ")
                change0(SQLString, ";", "")

                ' The leading space lets a keyword at the very start match patterns that begin
                ' with a space.
                SQLString = " " & SQLString

                ' Statements containing " Exec " are left unsplit; for SQL Server, ToString
                ' returns them as they are.
                If InStr(SQLString, " Exec ", CompareMethod.Text) > 0 Then Return

                Dim i1 As Integer
                ' Detects an Oracle wrapper of the kind ToString builds: a marks "select * from ("
                ' and b marks the closing ") where rownum/rnum" part, from which the limit is
                ' read.
                a = InStr(SQLString, "select * from (", CompareMethod.Text)
                If InStr(SQLString, ") where rownum <=", CompareMethod.Text) > 0 Then
                    b = InStr(SQLString, ") where rownum <=", CompareMethod.Text)
                    ' b + 17 skips the 17 characters of ") where rownum <=", so the first word
                    ' after it is the limit.
                    fldv = Trim(Mid(SQLString, b + 17))
                    i1 = InStr(fldv, " ", CompareMethod.Text)
                    If i1 > 0 Then
                        TopString = Mid(fldv, 1, i1 - 1)
                    Else
                        TopString = fldv
                    End If
                ElseIf InStr(SQLString, ") where rownum <", CompareMethod.Text) > 0 Then
                    b = InStr(SQLString, ") where rownum <", CompareMethod.Text)
                    fldv = Trim(Mid(SQLString, b + 17))
                    i1 = InStr(fldv, " ", CompareMethod.Text)
                    If i1 > 0 Then
                        TopString = Mid(fldv, 1, i1 - 1)
                    Else
                        TopString = fldv
                    End If
                ElseIf InStr(SQLString, ") where rownum between", CompareMethod.Text) > 0 Then
                    b = InStr(SQLString, ") where rownum between", CompareMethod.Text)
                    ' For a BETWEEN range, the start is the first word and the upper bound follows
                    ' "and ". When both are numeric, TopString becomes the upper bound minus the
                    ' start, so 301 AND 401 gives StartString 301 and TopString 100.
                    fldv = Trim(Mid(SQLString, b + 22))
                    i1 = InStr(fldv, " ", CompareMethod.Text)
                    If i1 > 0 Then StartString = Mid(fldv, 1, i1 - 1)
                    fldv = Mid(fldv, i1 + 1)
                    i1 = InStr(fldv, "and ", CompareMethod.Text)
                    If i1 > 0 Then TopString = Mid(fldv, i1 + 4)
                    If IsNumeric(StartString) And IsNumeric(TopString) Then TopString = Val(TopString) - Val(StartString)
                ElseIf InStr(SQLString, ") where rnum between", CompareMethod.Text) > 0 Then
                    b = InStr(SQLString, ") where rnum between", CompareMethod.Text)
                    fldv = Trim(Mid(SQLString, b + 20))
                    i1 = InStr(fldv, " ", CompareMethod.Text)
                    If i1 > 0 Then StartString = Mid(fldv, 1, i1 - 1)
                    fldv = Mid(fldv, i1 + 1)
                    i1 = InStr(fldv, "and ", CompareMethod.Text)
                    If i1 > 0 Then TopString = Mid(fldv, i1 + 4)
                    If IsNumeric(StartString) And IsNumeric(TopString) Then TopString = Val(TopString) - Val(StartString)
                End If
                ' The inner query is cut out and parsed instead only when both the wrapper head
                ' and tail were found. Top is set to -999 so that the TOP section below is skipped
                ' and the bare-condition fallback cannot trigger.
                If a > 0 And b > 0 Then
                    fldv = " " & Trim(Mid(SQLString, a + 15, b - 15 - a))
                    SQLString = fldv
                    Top = -999
                Else
                    ' A TOP counts here only when it comes right after SELECT, at position 10 or
                    ' less (8 in " SELECT TOP 10 ..."). A TOP after DISTINCT is handled in the
                    ' select section instead.
                    Top = InStr(SQLString, " Top ", CompareMethod.Text)
                    If Top > 10 Then Top = 0
                End If

                Trans = InStr(SQLString, "Transform ", CompareMethod.Text)
                Sel = InStr(SQLString, "Select ", CompareMethod.Text)
                a = InStr(SQLString, " From ", CompareMethod.Text)
                ' The loop keeps the last " From ", so a FROM inside a subquery in the select list
                ' does not end the select list early.
                Do
                    Fro = a
                    a = InStr(a + 1, SQLString, " From ", CompareMethod.Text)
                Loop Until a <= 0
                Hav = InStr(SQLString, " Having ", CompareMethod.Text)
                a = InStr(SQLString, " Where ", CompareMethod.Text)
                ' The last " Where " is kept in the same way; a WHERE that comes before the chosen
                ' FROM is discarded further down.
                Do
                    Whe = a
                    a = InStr(a + 1, SQLString, " Where ", CompareMethod.Text)
                Loop Until a <= 0
                Ord = InStr(SQLString, " Order By ", CompareMethod.Text)
                Do
                    Ord = a
                    a = InStr(a + 1, SQLString, " Order By ", CompareMethod.Text)
                Loop Until a <= 0
                Gro = InStr(SQLString, " Group By ", CompareMethod.Text)
                ' An ORDER BY found before GROUP BY is not taken as the statement's ordering.
                If Ord < Gro Then Ord = 0
                pvt = InStr(SQLString, " Pivot ", CompareMethod.Text)

                If Top = 0 And Trans = 0 And Sel = 0 And Fro = 0 And Hav = 0 And Whe = 0 And Trim(SQLString) <> "" Then
                    SQLString = "Where " & SQLString
                Else
                    Exit Do
                End If
            Loop

            ' Reads the word after TOP, looking at no more than 100 characters, as the limit.
            ' Parentheses are dropped, so TOP (10) gives "10", and a following PERCENT is noted.
            If Top > 0 Then
                fldv = Trim(Mid(SQLString, Top + 5, 100))
                a = InStr(fldv, " ", CompareMethod.Text)
                If a > 0 Then
                    TopString = Mid(fldv, 1, a - 1)
                    change(TopString, "(", "")
                    change(TopString, ")", "")
                    fldv = Mid(fldv, a + 1)
                End If
                If InStr(fldv & " ", "PERCENT ", CompareMethod.Text) > 0 Then TopString += " PERCENT"
            End If

            ' 10 is the length of "Transform "; the transform text runs up to SELECT.
            If Trans > 0 Then
                i2 = Sel - Trans - 10
                TransformString = Trim(Mid(SQLString, Trans + 10, i2))
            End If

            ' Example: in " SELECT TOP 10 a,b FROM t", Sel is 2 and Fro is 19, so the cut starts
            ' at 9 with length 10 and gives "TOP 10 a,b". With Top set, the two leading words are
            ' then dropped, leaving "a,b".
            If Sel > 0 Then
                i2 = Fro - Sel - 7
                SelectString = Trim(Mid(SQLString, Sel + 7, i2))
                If Top > 0 Then
                    a = InStr(SelectString, " ", CompareMethod.Text)
                    SelectString = Mid(SelectString, a + 1)
                    a = InStr(SelectString, " ", CompareMethod.Text)
                    SelectString = Mid(SelectString, a + 1)
                    ' A PERCENT word left near the front of the remaining list is removed as well.
                    a = InStr(SelectString, "Percent ", CompareMethod.Text)
                    If a > 0 And a < 5 Then SelectString = Mid(SelectString, a + 9)
                End If
                ' Option Compare Text lets this match DISTINCT in any case. The flag is set to
                ' False otherwise, so a reused object does not keep an old value.
                If Mid(SelectString, 1, 9) = "distinct " Then
                    SelectString = Trim(Mid(SelectString, 10))
                    Distinct = True
                    ' A TOP at position 1, directly after DISTINCT, is read here instead of in the
                    ' earlier TOP section.
                    Top = InStr(SelectString, "Top ", CompareMethod.Text)
                    If Top > 1 Then Top = 0
                    If Top > 0 Then
                        a = InStr(SelectString, " ", CompareMethod.Text)
                        SelectString = Mid(SelectString, a + 1)
                        a = InStr(SelectString, " ", CompareMethod.Text)
                        TopString = Mid(SelectString, 1, a - 1)
                        SelectString = Mid(SelectString, a + 1)
                        If a > 0 And a < 5 Then SelectString = Mid(SelectString, a + 9)
                    End If
                Else
                    Distinct = False
                End If
            End If

            ' The FROM text ends at the nearest of WHERE, ORDER BY and GROUP BY, capped at 50000;
            ' a WHERE located before FROM is ignored first.
            If Fro > 0 Then
                If Fro > Whe Then Whe = 0
                i2 = MinV(MinV(zz(Whe, 50000), MinV(zz(Ord, 50000), zz(Gro, 50000))), 50000) - Fro - 6
                FromString = Trim(Mid(SQLString, Fro + 6, i2))
            End If

            ' 8 is the length of " Having ", and the clause ends at ORDER BY. A negative length is
            ' replaced by 5000 so that the rest of the text is taken.
            If Hav > 0 Then
                i2 = zz(Ord, 50000) - Hav - 8
                If i2 < 0 Then i2 = 5000
                HavingString = Trim(Mid(SQLString, Hav + 8, i2))
                ' Comparison operators are spaced out and compound ones are joined again, so
                ' "x>=5" becomes "x >= 5" and SQLParse can split conditions on spaces.
                change0(HavingString, "=", " = ")
                change0(HavingString, "<", " < ")
                change0(HavingString, ">", " > ")
                change0(HavingString, "  ", " ")
                change0(HavingString, "< >", "<>")
                change0(HavingString, "< =", "<=")
                change0(HavingString, "= >", "=>")
                change0(HavingString, "> =", ">=")
                change0(HavingString, "< =", "<=")
            End If

            ' The WHERE text ends at ORDER BY or GROUP BY, whichever comes first; 7 is the length
            ' of " Where ".
            If Whe > 0 Then
                i2 = MinV(MinV(zz(Ord, 50000), zz(Gro, 50000)), 50000) - Whe - 7
                WhereString = Trim(Mid(SQLString, Whe + 7, i2))
                change0(WhereString, "=", " = ")
                change0(WhereString, "<", " < ")
                change0(WhereString, ">", " > ")
                change0(WhereString, "  ", " ")
                change0(WhereString, "< >", "<>")
                change0(WhereString, "< =", "<=")
                change0(WhereString, "= >", "=>")
                change0(WhereString, "> =", ">=")
                change0(WhereString, "< =", "<=")
            End If

            ' The ORDER BY text runs up to PIVOT or the cap; 10 is the length of " Order By ".
            If Ord > 0 Then
                i2 = zz(pvt, 50000) - Ord - 10
                OrderbyString = Trim(Mid(SQLString, Ord + 10, i2))
                change0(OrderbyString, "  ", " ")
            End If

            ' The GROUP BY text ends at the nearest of HAVING, ORDER BY and PIVOT.
            If Gro > 0 Then
                i2 = MinV(zz(Hav, 50000), MinV(zz(Ord, 5000), zz(pvt, 50000))) - Gro - 10
                GroupbyString = Trim(Mid(SQLString, Gro + 10, i2))
            End If

            If pvt > 0 Then
                i2 = pvt - 7
                PivotString = Trim(Mid(SQLString, pvt + 7, i2))
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The parameters are untyped, so the comparison is late-bound. It is used above to pick the
    ''' nearest following clause position.
    ''' </summary>
    Private Function MinV(a, b)
        If a < b Then Return a Else Return b
    End Function
    Private Function MaxV(ByVal a, ByVal b)
        If a > b Then Return a Else Return b
    End Function
#End Region
#Region "Fill SQLTab"
    ''' <summary>
    ''' Annotates the caller's field table from the parsed clauses, matching select items,
    ''' WHERE/HAVING conditions, GROUP BY and ORDER BY entries to rows by their Field value. Only
    ''' the first matching row is updated, and rows with no match are left unchanged. Exceptions are
    ''' logged.
    ''' </summary>
    Public Function SQLParse(ByRef MTab As DataTable)
        Try
            Dim MRow As DataRow
            Dim fldv, fldn, s, Oper As String
            Dim p(9) As String
            Dim SelParts(255), GroupParts(255), OrderParts(255) As String
            Dim i, j, k, l, lb2, Grp, PartNo As Integer
            Dim InsideP As Boolean

            ' Kept so the later builder methods work on this same table.
            SQLTab = MTab

            ' Columns are added only if absent. On an empty table they get indexes 0 to 22 in this
            ' order, which puts Value1 at index 7, the position GetSQLWhere writes to.
            If SQLTab.Columns.IndexOf("Seq") < 0 Then SQLTab.Columns.Add("Seq")
            If SQLTab.Columns.IndexOf("Table") < 0 Then SQLTab.Columns.Add("Table")
            If SQLTab.Columns.IndexOf("DBTable") < 0 Then SQLTab.Columns.Add("DBTable")
            If SQLTab.Columns.IndexOf("Field") < 0 Then SQLTab.Columns.Add("Field")
            If SQLTab.Columns.IndexOf("Caption") < 0 Then SQLTab.Columns.Add("Caption")
            If SQLTab.Columns.IndexOf("Group") < 0 Then SQLTab.Columns.Add("Group")
            If SQLTab.Columns.IndexOf("Order") < 0 Then SQLTab.Columns.Add("Order")
            If SQLTab.Columns.IndexOf("Value1") < 0 Then SQLTab.Columns.Add("Value1")
            If SQLTab.Columns.IndexOf("Value2") < 0 Then SQLTab.Columns.Add("Value2")
            If SQLTab.Columns.IndexOf("Value3") < 0 Then SQLTab.Columns.Add("Value3")
            If SQLTab.Columns.IndexOf("Value4") < 0 Then SQLTab.Columns.Add("Value4")
            If SQLTab.Columns.IndexOf("Value5") < 0 Then SQLTab.Columns.Add("Value5")
            If SQLTab.Columns.IndexOf("Value6") < 0 Then SQLTab.Columns.Add("Value6")
            If SQLTab.Columns.IndexOf("Value7") < 0 Then SQLTab.Columns.Add("Value7")
            If SQLTab.Columns.IndexOf("Value8") < 0 Then SQLTab.Columns.Add("Value8")
            If SQLTab.Columns.IndexOf("Value9") < 0 Then SQLTab.Columns.Add("Value9")
            If SQLTab.Columns.IndexOf("Grp") < 0 Then SQLTab.Columns.Add("Grp")
            If SQLTab.Columns.IndexOf("DSeq") < 0 Then SQLTab.Columns.Add("DSeq")
            If SQLTab.Columns.IndexOf("Key") < 0 Then SQLTab.Columns.Add("Key")
            If SQLTab.Columns.IndexOf("Internal") < 0 Then SQLTab.Columns.Add("Internal")
            If SQLTab.Columns.IndexOf("Code") < 0 Then SQLTab.Columns.Add("Code")
            If SQLTab.Columns.IndexOf("RowSource") < 0 Then SQLTab.Columns.Add("RowSource")
            If SQLTab.Columns.IndexOf("Expr") < 0 Then SQLTab.Columns.Add("Expr")

            Dim fieldV, field, sourceV As String

            If SelectString <> "" Then
                ' Items are split on every comma, so a comma inside a function call breaks one
                ' item into several.
                SelParts = SelectString.Split(",")
                For i = 0 To SelParts.Length - 1
                    change(SelParts(i), "[", "")
                    change(SelParts(i), "]", "")

                    ' With an alias, the text before " as " is kept as Expr and the alias becomes
                    ' the field name. Otherwise the field follows the last of up to two dots, with
                    ' the source table before it: "t.x" gives source "t" and field "x", and
                    ' "s.t.x" gives "t" and "x".
                    l = InStr(SelParts(i), " as ", CompareMethod.Text)
                    If l > 0 Then
                        field = Mid(SelParts(i), l + 4)
                        fieldV = Trim(Mid(SelParts(i), 1, l - 1))

                        l = InStr(SelParts(i), ".", CompareMethod.Text)
                        If l > 0 Then
                            sourceV = Trim(Mid(SelParts(i), 1, l - 1))
                        Else
                            sourceV = ""
                        End If
                    Else

                        l = InStr(SelParts(i), ".", CompareMethod.Text)
                        If l > 0 Then
                            sourceV = Trim(Mid(SelParts(i), 1, l - 1))
                            field = Trim(Mid(SelParts(i), l + 1))
                            l = InStr(field, ".", CompareMethod.Text)
                            If l > 0 Then
                                sourceV = Trim(Mid(field, 1, l - 1))
                                field = Trim(Mid(field, l + 1))
                            End If
                        Else
                            sourceV = ""
                            field = Trim(SelParts(i))
                        End If
                        fieldV = ""
                    End If

                    ' The text inside one pair of parentheses is kept, so "sum(t.x)" yields source
                    ' "t" and field "x" before the row lookup.
                    l = InStr(sourceV, "(", CompareMethod.Text)
                    If l > 0 Then sourceV = Mid(sourceV, l + 1)
                    l = InStr(sourceV, ")", CompareMethod.Text)
                    If l > 0 Then sourceV = Mid(sourceV, 1, l - 1)
                    l = InStr(field, "(", CompareMethod.Text)
                    If l > 0 Then field = Mid(field, l + 1)
                    l = InStr(field, ")", CompareMethod.Text)
                    If l > 0 Then field = Mid(field, 1, l - 1)

                    ' Only the first row with that Field is updated. A row gets Expr only for
                    ' aliased items and DBTable only when a source was found.
                    For j = 0 To SQLTab.Rows.Count - 1
                        MRow = SQLTab.Rows(j)
                        If MRow("Field") = field Then
                            If fieldV <> "" Then MRow("Expr") = fieldV
                            If sourceV <> "" Then MRow("DBTable") = sourceV
                            Exit For
                        End If
                    Next j
                Next i
            End If

            ' The condition text is scanned one character at a time. A trailing space is added so
            ' that the last word is stored, and s holds the previous character.
            fldv = nz(WhereString, HavingString)
            fldv &= " "
            l = Len(fldv)
            s = fldv.Chars(0)
            i = 0
            Oper = "-"
            Grp = 0
            InsideP = False
            While i < l
                Dim C As String = fldv.Chars(i)
                ' Quote characters toggle InsideP, and characters inside quotes are kept even when
                ' they are spaces or brackets.
                If C = """" Or C = "'" Then
                    If InsideP Then
                        'end of string
                        InsideP = False
                    Else
                        'start of string
                        InsideP = True
                    End If
                    fldn += C
                Else
                    If InsideP Then
                        fldn += C
                    Else
                        ' Parentheses are dropped except in an IN list, where they stay part of
                        ' the value; a ")" right after another ")" is dropped.
                        If C = "(" Then
                            If Oper = "in" Then fldn += C
                        ElseIf C = ")" Then
                            If Oper = "in" And s <> ")" Then fldn += C
                        Else
                            If C = "[" Then GoTo loop1
                            If C = "]" Then GoTo loop1
                            ' A space ends a word. "and" starts the next condition, "or" also
                            ' moves to the next value group (Grp), and any other word is stored as
                            ' the next part p(0), p(1) and so on.
                            If C = " " Then
                                If Oper = "between" And fldn = "and" Then
                                ElseIf fldn = "and" Then
                                    PartNo = 0
                                    fldn = ""
                                ElseIf fldn = "or" Then
                                    PartNo = 0
                                    fldn = ""
                                    Grp = Grp + 1
                                Else
                                    If Oper <> "in" Then change(fldn, "'", "")
                                    change(fldn, """", "")
                                    p(PartNo) = fldn
                                    PartNo = PartNo + 1
                                    ' A word that is a known operator becomes Oper, which decides
                                    ' how many parts complete a condition.
                                    If InStr("=/<>/<=/>=/between/like/in/", fldn & "/") > 0 Then Oper = fldn
                                    fldn = ""
                                    ' p(0) is split into table and field in the same way as select
                                    ' items, so it can match either Field alone or DBTable plus
                                    ' Field.
                                    k = InStr(p(0), ".")
                                    If k > 0 Then
                                        sourceV = Trim(Mid(p(0), 1, k - 1))
                                        field = Trim(Mid(p(0), k + 1))
                                        k = InStr(field, ".")
                                        If k > 0 Then
                                            sourceV = Trim(Mid(field, 1, k - 1))
                                            field = Trim(Mid(field, k + 1))
                                        End If
                                    Else
                                        sourceV = ""
                                        field = Trim(p(0))
                                    End If
                                    ' A simple comparison is complete at three parts: field,
                                    ' operator and value. "=" stores only the value, while other
                                    ' operators store the operator and the value, so "x > 5" in
                                    ' the first group puts "> 5" into Value1.
                                    If InStr("=<><=>=<>likein", Oper) > 0 And PartNo = 3 Then
                                        For lb2 = 0 To SQLTab.Rows.Count - 1
                                            MRow = SQLTab.Rows(lb2)
                                            If MRow("Field") = p(0) Or (MRow("DBTable") = sourceV And MRow("Field") = field) Then
                                                If Oper = "=" Then
                                                    ' The Value column number is Grp + 1, so conditions
                                                    ' joined by OR go to Value1, Value2 and so on.
                                                    MRow("Value" & Grp + 1) = p(2)
                                                Else
                                                    MRow("Value" & Grp + 1) = p(1) & " " & p(2)
                                                End If
                                                Exit For
                                            End If
                                        Next lb2
                                        PartNo = 0
                                    ElseIf Oper = "between" And PartNo = 5 Then
                                        For lb2 = 0 To SQLTab.Rows.Count - 1
                                            MRow = SQLTab.Rows(lb2)
                                            If MRow("Field") = p(0) Or (MRow("DBTable") = sourceV And MRow("Field") = field) Then
                                                MRow("Value" & Grp + 1) = p(1) & " " & p(2) & " " & p(3) & " " & p(4)
                                                Exit For
                                            End If
                                        Next lb2
                                        PartNo = 0
                                    End If
                                End If
                            Else
                                fldn += C
                            End If
                        End If
                    End If
                End If
loop1:
                i = i + 1
                s = C
            End While

            ' Marks each GROUP BY field's row with "Group By", matching on the name after the
            ' first dot.
            If GroupbyString <> "" Then
                GroupParts = GroupbyString.Split(",")
                For i = 0 To GroupParts.Length - 1
                    change(GroupParts(i), "[", "")
                    change(GroupParts(i), "]", "")
                    l = InStr(GroupParts(i), ".", CompareMethod.Text)
                    If l > 0 Then GroupParts(i) = Mid(GroupParts(i), l + 1)
                    For lb2 = 0 To SQLTab.Rows.Count - 1
                        MRow = SQLTab.Rows(lb2)
                        If MRow("Field") = GroupParts(i) Then
                            MRow("Group") = "Group By"
                            Exit For
                        End If
                    Next lb2
                Next i
            End If

            ' Each ORDER BY item loses " desc" and any table prefix, and its matching row gets
            ' Descending or Ascending; j still holds the " desc" position when the row is marked.
            OrderParts = OrderbyString.Split(",")
            For i = 0 To OrderParts.Length - 1
                j = InStr(OrderParts(i), " desc", CompareMethod.Text)
                If j > 0 Then OrderParts(i) = Trim(Mid(OrderParts(i), 1, j - 1))
                change(OrderParts(i), "[", "")
                change(OrderParts(i), "]", "")
                l = InStr(OrderParts(i), ".", CompareMethod.Text)
                If l > 0 Then OrderParts(i) = Mid(OrderParts(i), l + 1)
                OrderParts(i) = Trim(OrderParts(i))
                For lb2 = 0 To SQLTab.Rows.Count - 1
                    MRow = SQLTab.Rows(lb2)
                    If MRow("Field") = OrderParts(i) Then
                        If j > 0 Then
                            MRow("Order") = "Descending"
                        Else
                            MRow("Order") = "Ascending"
                        End If
                        Exit For
                    End If
                Next lb2
            Next i

        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Builds a WHERE clause from SQLTab. For each Value column 1 to 9, the conditions of all rows
    ''' with a value are joined with " and " and put in parentheses, and these groups are joined
    ''' with " or ". For an Integer row referenced as [t].[x], Value1 "5" and Value2 "a*" give
    ''' ([t].[x] = 5) or ([t].[x] like 'a%'). It reads a Type column, which SQLParse does not add.
    ''' </summary>
    Public Function GetSQLWhere() As String
        Try
            GetSQLWhere = ""
            Dim Ftype, FtypeNd, fldv, fseq, fname, fcond, s, nr, suffix As String
            Dim Wseq, i, l As Integer
            For Wseq = 0 To 8
                fname = ""
                For i = 0 To SQLTab.Rows.Count - 1
                    Ftype = Trim(nz(SQLTab.Rows(i).Item("Type"), ""))
                    FtypeNd = Trim(nz(SQLTab.Rows(i).Item("Expr"), ""))
                    fseq = nz(FtypeNd, "[" & nz(SQLTab.Rows(i).Item("DBTable"), SQLTab.Rows(i).Item("Table")) & "].[" & SQLTab.Rows(i).Item("Field") & "]")
                    fldv = nz(SQLTab.Rows(i).Item("Value" & Wseq + 1), "")
                    If fldv <> "" Then
                        ' For one particular bracketed field, a value that has a dot and no
                        ' wildcard is split at the dot. The two parts go to rpad with widths 3 and
                        ' 5, a trailing non-digit is kept as a suffix, and the result is written
                        ' back to the table: "12.34a" gives s "12", nr "34" and suffix "a".
                        If InStr(fseq, "[BOREHOLENO]", CompareMethod.Text) > 0 Then
                            If InStr(fldv, "*", CompareMethod.Text) > 0 Or InStr(fldv, "%", CompareMethod.Text) > 0 Then

                            Else
                                l = InStr(fldv, ".", CompareMethod.Text)
                                If l > 0 Then
                                    s = Trim(Mid(fldv, 1, l - 1))
                                    nr = Trim(Mid(fldv, l + 1))
                                    suffix = Mid(nr, Len(nr))
                                    If IsNumeric(suffix) Then
                                        suffix = ""
                                    Else
                                        nr = Mid(nr, 1, Len(nr) - 1)
                                    End If
                                    fldv = rpad(s, 3) & "." & rpad(nr, 5) & suffix
                                    ' Writes back by column position, taking column 7 as Value1.
                                    SQLTab.Rows(i).Item(7 + Wseq) = fldv
                                End If
                            End If
                        End If
                        If fname <> "" Then fname += " and "
                        ' An asterisk or percent sign turns the condition into a LIKE. * becomes
                        ' the SQL wildcard %, and a leading "like" word typed into the value is
                        ' removed before quoting.
                        If InStr(fldv, "*", CompareMethod.Text) > 0 Or InStr(fldv, "%", CompareMethod.Text) > 0 Then
                            change(fldv, "*", "%")

                            If InStr(fldv, "like ", CompareMethod.Text) = 0 Then
                                fcond = fseq & " like " & QuoteLiteral(fldv)
                            Else
                                change(fldv, "like", "")
                                fldv = Trim(fldv)
                                fcond = fseq & " like " & QuoteLiteral(fldv)
                            End If
                        ElseIf InStr(fldv, "in ", CompareMethod.Text) = 1 Then
                            fcond = fseq & " " & fldv
                        ElseIf InStr(fldv, "between", CompareMethod.Text) > 0 Then
                            fcond = fseq & " " & fldv
                        ElseIf InStr(fldv, "is null", CompareMethod.Text) > 0 Then
                            fcond = fseq & " " & fldv
                        ElseIf InStr(fldv, "is not null", CompareMethod.Text) > 0 Then
                            fcond = fseq & " " & fldv
                        ElseIf InStr(fldv, ">", CompareMethod.Text) > 0 Then
                            fcond = fseq & " " & FldvFormat(fldv, Ftype)
                        ElseIf InStr(fldv, "<", CompareMethod.Text) > 0 Then
                            fcond = fseq & " " & FldvFormat(fldv, Ftype)
                        Else
                            fcond = fseq & " = " & FldvFormat(fldv, Ftype)
                        End If
                        fname += fcond
                    End If
                Next i
                If fname <> "" Then
                    If GetSQLWhere = "" Then
                        GetSQLWhere = "(" & fname & ")"
                    Else
                        GetSQLWhere = GetSQLWhere & " or (" & fname & ")"
                    End If
                End If
            Next Wseq
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Builds the ORDER BY list from rows whose Order cell is set, in row order, as bracketed
    ''' [table].[field] references, adding " desc" for Descending.
    ''' </summary>
    Public Function GetSQLOrder() As String
        Try
            Dim fname, fldv, s As String
            Dim i As Integer
            s = ""
            For i = 0 To SQLTab.Rows.Count - 1
                fname = nz(SQLTab.Rows(i).Item("Order"), "-")
                If fname <> "-" Then
                    fldv = "[" & nz(SQLTab.Rows(i).Item("DBTable"), SQLTab.Rows(i).Item("Table")) & "].[" & SQLTab.Rows(i).Item("Field") & "]"
                    If s <> "" Then s = s & ","
                    s = s & fldv
                    If fname = "Descending" Then s = s & " desc"
                End If
            Next i
            Return s

        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Builds the GROUP BY list in the same way from rows whose Group cell is set; no direction is
    ''' added.
    ''' </summary>
    Public Function GetSQLGroupBy() As String
        Try
            Dim fname, s As String
            Dim i As Integer
            s = ""
            For i = 0 To SQLTab.Rows.Count - 1
                fname = nz(SQLTab.Rows(i).Item("Group").Value, "-")
                If fname <> "-" Then
                    Dim fldv As String = "[" & nz(SQLTab.Rows(i).Item("DBTable"), SQLTab.Rows(i).Item("Table")) & "].[" & SQLTab.Rows(i).Item("Field") & "]"
                    If s <> "" Then s = s & ","
                    s = s & fldv
                End If
            Next i
            Return s
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function
#End Region
#Region "Misc"
    ''' <summary>
    ''' Blanks Value1 to Value9 in every row so that new conditions can be entered; no value is
    ''' returned.
    ''' </summary>
    Public Function Clear() As String
        Dim MRow As DataRow
        Dim fldn As Integer
        Try
            For Each MRow In SQLTab.Rows
                For fldn = 1 To 9
                    MRow("Value" & fldn) = ""
                Next fldn
            Next MRow
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Splits a comparison operator off the value, formats the rest by the column's type name, and
    ''' then puts the operator back in front. The two-character operators are tested first, so
    ''' "&lt;=" is not taken as "&lt;".
    ''' </summary>
    Private Function FldvFormat(ByVal fldv As Object, Type As String) As String
        Try
            Dim o As String
            Dim fldv1 As Integer
            If InStr(fldv, "<=", CompareMethod.Text) > 0 Then
                change(fldv, "<=", "")
                o = "<="
            ElseIf InStr(fldv, "<>", CompareMethod.Text) > 0 Then
                change(fldv, "<>", "")
                o = "<>"
            ElseIf InStr(fldv, ">=", CompareMethod.Text) > 0 Then
                change(fldv, ">=", "")
                o = ">="
            ElseIf InStr(fldv, "<", CompareMethod.Text) > 0 Then
                change(fldv, "<", "")
                o = "<"
            ElseIf InStr(fldv, ">", CompareMethod.Text) > 0 Then
                change(fldv, ">", "")
                o = ">"
            Else
                o = ""
            End If
            ' Numeric and Boolean type names leave the value unquoted. Guid, long binary and
            ' character types, and any type not listed, go through QuoteLiteral.
            Select Case Type
                Case "Boolean"
                Case "Date"
                    ' A bare year between 1700 and 2300, both excluded, becomes 1 January of that
                    ' year as date text, so 1995 is treated as the first day of 1995.
                    If IsNumeric(fldv) Then
                        fldv1 = fldv
                        If fldv1 > 1700 And fldv1 < 2300 Then fldv = CStr(DateSerial(fldv1, 1, 1))
                    End If
                    ' The date literal depends on the connection string: a to_date call for one
                    ' marker, a quoted string for the SQL Server markers, and #...# otherwise, as
                    ' Access expects.
                    If IsDate(fldv) Then
                        If InStr(DBConnect, "dk.geus.jupiter", CompareMethod.Text) > 0 Then
                            Dim d = DateValue(fldv)
                            fldv = "to_date('" & Format(d, "dd-MMM-yyyy") & "','dd-MON-yyyy')"
                            ' Format uses the current culture's month abbreviations; these
                            ' replacements map two localized forms to the English ones that the
                            ' 'MON' mask expects.
                            change(fldv, "-maj-", "-may-")
                            change(fldv, "-okt-", "-oct-")
                        ElseIf InStr(DBConnect, "SQLOLEDB") Or InStr(DBConnect, "SQL Server") Or InStr(DBConnect, "SQLServer") Then
                            fldv = "'" & fldv & "'"
                        Else
                            fldv = "#" & fldv & "#"
                        End If
                    Else
                        'Error incorrect date value
                    End If
                Case "Double"
                Case "Guid"
                    fldv = QuoteLiteral(CStr(fldv))
                Case "Integer"
                Case "LongVarBinary"
                    fldv = QuoteLiteral(CStr(fldv))
                Case "LongVarWChar"
                    fldv = QuoteLiteral(CStr(fldv))
                Case "Single"
                Case "SmallInt"
                Case "UnsignedTinyInt"
                Case "VarBinary"
                Case "VarWChar"
                    fldv = QuoteLiteral(CStr(fldv))
                Case "WChar"
                    fldv = QuoteLiteral(CStr(fldv))
                Case Else
                    fldv = QuoteLiteral(CStr(fldv))
            End Select
            If o <> "" Then fldv = o & " " & fldv
            Return fldv
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Wraps the value in single quotes and doubles any quotes inside it, so it's becomes 'it''s'.
    ''' </summary>
    Private Function QuoteLiteral(ByVal value As String) As String
        Return "'" & Replace(value, "'", "''") & "'"
    End Function
#End Region
End Class
