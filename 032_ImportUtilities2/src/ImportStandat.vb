' Reads a line-oriented text file with a header block, a block of GROUP/FIELD declarations and a
' block of records into DSet, building one DataTable per declared group and a relation from each
' nested group to its enclosing one. The file constructor makes a single pass whose phase changes
' at the END HEADER and END DEFINITION markers. Declarations create tables and columns and are
' also kept as a flat list, and each record line is matched by position against that list to find
' its field. After reading, Update routines derive ProjectNo, PointNo, point types, descriptions,
' company types and combined date-times on particular groups. Errors are shown in a message box
' and leave DSet with whatever was built so far.
Option Compare Text
Imports Utilities.Files
Imports Utilities.Strings

Public Class ImportStandat

    ''' <summary>
    ''' Result of either constructor; the file constructor replaces it with a fresh DataSet each
    ''' time it opens the file, so callers see only the final pass.
    ''' </summary>
    Public DSet As New DataSet
    ''' <summary>
    ''' Set only by the file constructor; the metadata constructor leaves it Nothing.
    ''' </summary>
    Public Filename As String


    ''' <summary>
    ''' Expects the header, the GROUP/FIELD declarations and the records in that order, separated by
    ''' END HEADER and END DEFINITION; a file without these markers stays in the header phase and
    ''' every non-blank line becomes a Header row.
    ''' </summary>
    Public Sub New(ByVal Filename As String)
        ' StandatAttributeN is a stack of open group numbers while declarations are read, with
        ' StandatAttributeLevel as its depth; StandatAttribute is the matching stack of LineNo
        ' values for open record rows, indexed by DataLine. NLevel lists declaration lines in
        ' order and SearchIndex points into it while values are read. The fixed array sizes cap
        ' nesting depth and declaration count, and overrunning them throws into the Catch at the
        ' end.
        Dim SW As IO.StreamReader : Dim HTab As DataTable = Nothing : Dim HRow As DataRow : Dim LTab As DataTable = Nothing
        Dim STab As DataTable = Nothing : Dim SRow As DataRow = Nothing : Dim StandatAttributeN(250) As String : Dim StandatAttributeLevel As Integer = 0
        Dim StandatAttribute(250) As Integer : Dim NLevel(500) As String : Dim NLevel_Level As Integer = 0 : Dim ZStrg As String = "" : Dim GroupNo As String = ""
        Dim DataLine As Integer : Dim SearchIndex As Integer : Dim LineCharacter As Integer
        ' Header is set for the opening block, Data while GROUP/FIELD declarations are read, and
        ' Definition while record values are read.
        Dim CodePage850 As Boolean = False : Dim Header As Boolean : Dim Data As Boolean : Dim Definition As Boolean : Dim RowIndex As Integer = 0
        Dim UTFFormat As Boolean = False : Dim YYYYMMDD As String = ""
        Try
            Me.Filename = Filename
            ' When either check reports a UTF encoding, the code page 850 restart below is
            ' suppressed; the StreamReader still honours a byte-order mark on its own.
            UTFFormat = IsEncodingUTF7(Filename) OrElse IsEncodingUTF8(Filename)
' Restart point for reopening the file. Only a header line can trigger the restart, so state built
' in later phases is still empty when control returns here.
L10:
            If CodePage850 Then
                SW = New IO.StreamReader(Filename, System.Text.Encoding.GetEncoding(850))
            Else
                SW = New IO.StreamReader(Filename, System.Text.Encoding.Default)
            End If
            ' A new DataSet is created here so that header rows read under the first encoding are
            ' dropped on restart.
            SearchIndex = 0 : RowIndex = 0 : Header = True : Data = False : Definition = False : DSet = New DataSet
            HTab = New DataTable("Header") : HTab.Columns.Add("LineNo", GetType(System.Int32)) : HTab.Columns.Add("Header", GetType(System.String)) : DSet.Tables.Add(HTab)
            LineCharacter = 0
            Do
                ZStrg = Trim(SW.ReadLine)
                change(ZStrg, "'", "")
                ' Blank lines are skipped only in the header and declaration phases. In the record
                ' phase an empty line is a field with no value and must still move the field
                ' pointer, otherwise later values would land in the wrong columns.
                If Header Or Data Then
                    If ZStrg = "" Then Continue Do
                End If
                ' LineCharacter counts processed lines and becomes the LineNo of header and group
                ' rows, which makes it usable as each group table's primary key.
                LineCharacter = LineCharacter + 1
                ' Option Compare Text makes these marker comparisons case-insensitive. The line
                ' after each marker is read at once, without being counted, and is handled in the
                ' new phase within this same iteration.
                If ZStrg = "END HEADER" Then
                    Header = False : Data = True
                    ZStrg = Trim(SW.ReadLine)
                ElseIf ZStrg = "END DEFINITION" Then
                    Data = False : Definition = True
                    ZStrg = Trim(SW.ReadLine)
                End If
                If Header Then
                    HRow = HTab.NewRow : HRow.Item("LineNo") = LineCharacter : HRow.Item("Header") = ZStrg : HTab.Rows.Add(HRow)
                    ' The fourth counted header line is kept as the date layout used by GetYear,
                    ' GetMonth and GetDay; nz is given "YYYYMMDD" as its fallback.
                    If LineCharacter = 4 Then
                        YYYYMMDD = nz(ZStrg, "YYYYMMDD")
                    End If
                    ' The restart can happen only once, because CodePage850 stays True after GoTo
                    ' L10 and this test requires it to be False.
                    If InStr(ZStrg, "CODE PAGE 850", CompareMethod.Text) > 0 And CodePage850 = False And UTFFormat = False Then
                        CodePage850 = True : SW.Close() : GoTo L10
                    End If
                ElseIf Data Then
                    ' In the declaration phase only lines containing GROUP or FIELD are kept;
                    ' anything else is ignored and never enters NLevel, so value lines are matched
                    ' only against these.
                    If InStr(ZStrg, "GROUP", CompareMethod.Text) > 0 Or InStr(ZStrg, "FIELD", CompareMethod.Text) > 0 Then
                        If InStr(ZStrg, "END GROUP", CompareMethod.Text) > 0 Then
                            ' An END GROUP line is stored with the StandatAttributeN entry at the
                            ' current depth appended, and it pops the stack of open groups.
                            ZStrg = ZStrg & " " & StandatAttributeN(StandatAttributeLevel) : StandatAttributeLevel = StandatAttributeLevel - 1
                        ElseIf InStr(ZStrg, "GROUP", CompareMethod.Text) > 0 Then
                            ' Characters 7 to 14 hold the group number; for example, "GROUP
                            ' 00003200" gives "00003200" and a table named GROUP00003200. The
                            ' number is then pushed on the stack of open groups.
                            GroupNo = Mid(ZStrg, 7, 8) : StandatAttributeN(StandatAttributeLevel) = GroupNo : StandatAttributeLevel = StandatAttributeLevel + 1
                            STab = New DataTable("GROUP" & GroupNo) : STab.Columns.Add("LineNo", GetType(System.Int32)) : STab.Columns.Add("sLineNo", GetType(System.Int32))
                            If GroupNo = "00003200" Then
                                STab.Columns.Add("MunicipalityNo2007", GetType(System.String)) : STab.Columns.Add("Companytype", GetType(System.String))
                            End If
                            If GroupNo = "00003400" Then
                                STab.Columns.Add("MunicipalityNo2007", GetType(System.String)) : STab.Columns.Add("Companytype", GetType(System.String))
                            End If
                            ' The groups that get ProjectNo or PointNo here are the ones the
                            ' post-processing loop fills. 00003400 is in both lists and also gets
                            ' the MunicipalityNo2007 and Companytype columns that Update3400
                            ' fills.
                            If GroupNo = "00001600" Or GroupNo = "00001700" Or GroupNo = "00003200" Or GroupNo = "00003400" Then STab.Columns.Add("ProjectNo", GetType(System.String))
                            If GroupNo = "00001610" Or GroupNo = "00001710" Or GroupNo = "00003210" Or GroupNo = "00003400" Then
                                STab.Columns.Add("PointNo", GetType(System.String)) : STab.Columns.Add("PointType", GetType(System.String)) : STab.Columns.Add("PublicNo", GetType(System.String))
                            End If
                            DSet.Tables.Add(STab) : STab.Constraints.Add("Primary", STab.Columns("LineNo"), True)
                            ' For a nested group, the relation is named by joining the parent and
                            ' child table names, e.g. GROUP00000000GROUP00003200. It links the
                            ' parent's LineNo to the child's sLineNo without creating constraints,
                            ' and Update3200 and Update3400 look relations up by exactly this
                            ' name.
                            If StandatAttributeLevel > 1 Then
                                LTab = DSet.Tables("GROUP" & StandatAttributeN(StandatAttributeLevel - 2))
                                DSet.Relations.Add("GROUP" & StandatAttributeN(StandatAttributeLevel - 2) & "GROUP" & StandatAttributeN(StandatAttributeLevel - 1), LTab.Columns("LineNo"), STab.Columns("sLineNo"), False)
                            End If
                        Else
                            ' Field lines carry their number at the same position as groups and
                            ' are added to the most recently opened group's table. The listed
                            ' numbers become DateTime columns, filled by the date parsing below,
                            ' and all others become strings.
                            Dim StdFieldNo = Mid(ZStrg, 7, 8)
                            If StdFieldNo = "00000141" Or StdFieldNo = "00000143" Or StdFieldNo = "00000599" Or StdFieldNo = "00000600" Or StdFieldNo = "00000604" Or StdFieldNo = "00001127" Or
                               StdFieldNo = "00001193" Or StdFieldNo = "00001534" Or StdFieldNo = "00001553" Or StdFieldNo = "00002182" Or StdFieldNo = "00002194" Or StdFieldNo = "00002328" Then
                                STab.Columns.Add("FLD" & StdFieldNo, GetType(System.DateTime))
                            Else
                                STab.Columns.Add("FLD" & StdFieldNo, GetType(System.String))
                            End If
                        End If
                        ' NLevel keeps each kept GROUP, FIELD and END GROUP declaration in file
                        ' order, so its index doubles as the position of a value line within a
                        ' record.
                        NLevel(NLevel_Level) = ZStrg : NLevel_Level = NLevel_Level + 1
                    End If
                ElseIf Definition Then
                    ' DATA lines are otherwise ignored but still advance SearchIndex at L20.
                    If Mid(ZStrg, 1, 4) = "DATA" Then
                    Else
                        ' END DATA jumps straight to L20, so it only advances the pointer; reading
                        ' continues until the stream is exhausted.
                        If Mid(ZStrg, 1, 8) = "END DATA" Then GoTo L20
                        If Mid(ZStrg, 1, 9) = "END GROUP" Then
                            ' Closing a group in the records lowers the depth, so the next group
                            ' row links to the right parent.
                            DataLine = DataLine - 1
                        ElseIf Mid(ZStrg, 1, 5) = "GROUP" Then
                            ' A top-level 00000000 group restarts the search at the start of
                            ' NLevel.
                            GroupNo = Mid(ZStrg, 7, 8) : If GroupNo = "00000000" Then SearchIndex = 0
                            Dim UpNo As Integer = 0
' Searches NLevel for the entry that begins with this GROUP line, since the "+" prefixes force a
' match at the start, wrapping to 0 at the end. After three wraps without a match, the import
' jumps to L100, keeping the rows read so far and skipping all post-processing.
LookForward:                While InStr("+" & NLevel(SearchIndex), "+" & ZStrg, CompareMethod.Text) = 0
                                If SearchIndex = NLevel_Level Then
                                    SearchIndex = 0
                                    UpNo = UpNo + 1
                                    If UpNo > 2 Then GoTo L100
                                    GoTo LookForward
                                End If
                                SearchIndex = SearchIndex + 1
                                Continue While
                            End While
                            STab = DSet.Tables("GROUP" & GroupNo) : StandatAttribute(DataLine) = LineCharacter : DataLine = DataLine + 1
                            SRow = STab.NewRow : SRow.Item("LineNo") = LineCharacter : If DataLine > 1 Then SRow.Item("sLineNo") = StandatAttribute(DataLine - 2)
                            STab.Rows.Add(SRow)
                            RowIndex = RowIndex + 1 : If RowIndex > 1 Then RowIndex = 0
                        Else
                            ' When the pointer rests on an END GROUP entry, the pointer is moved
                            ' forward, wrapping to 1, to the entry containing "GROUP " plus the
                            ' current GroupNo, and then one step past it.
                            If InStr(NLevel(SearchIndex), "END GROUP", CompareMethod.Text) > 0 Then
                                While InStr(NLevel(SearchIndex), "GROUP " & GroupNo, CompareMethod.Text) = 0
                                    If SearchIndex = NLevel_Level Then
                                        SearchIndex = 1
                                    Else
                                        SearchIndex = SearchIndex + 1
                                    End If
                                End While
                                SearchIndex = SearchIndex + 1
                            End If
                            ' The field number comes from the declaration the pointer is on, not
                            ' from the value line, which carries only the value.
                            Dim StdFieldNo = Mid(NLevel(SearchIndex), 7, 8)
                            ' An empty value, or a pointer on a declaration without a number,
                            ' writes nothing, but the pointer still advances at L20.
                            If ZStrg = "" OrElse StdFieldNo = "" Then
                            Else
                                If STab.Columns("FLD" & StdFieldNo).DataType Is GetType(System.DateTime) Then
                                    ' Example with layout YYYYMMDD and value "12345678": year
                                    ' Val("1234") = 1234, month Val("56") = 56 clamped to 12, and
                                    ' day Val("78") = 78 clamped to 30, giving Date(1234, 12, 30).
                                    SRow.Item("FLD" & StdFieldNo) = New Date(Val(GetYear(ZStrg, YYYYMMDD)), Val(GetMonth(ZStrg, YYYYMMDD)), Val(GetDay(ZStrg, YYYYMMDD)))
                                Else
                                    SRow.Item("FLD" & StdFieldNo) = nulv(ZStrg, "")
                                End If
                            End If
                        End If
                    End If
' Each record-phase line ends here and moves the pointer one step, wrapping to 0 when it reaches
' NLevel_Level.
L20:                If SearchIndex = NLevel_Level Then SearchIndex = 0 : Continue Do
                    SearchIndex = SearchIndex + 1
                End If
            Loop While SW.Peek <> -1
            ' Tilføj ProjectNo og PointNo
            For Each STab In DSet.Tables
                ' Fills ProjectNo and PointNo on the groups that got those columns while
                ' declarations were read, then merges time fields into dates on every table.
                If STab.TableName = "GROUP00001600" Or STab.TableName = "GROUP00001700" Or STab.TableName = "GROUP00003200" Or STab.TableName = "GROUP00003400" Then
                    UpdateProjectNo(STab)
                End If
                If STab.TableName = "GROUP00001610" Or STab.TableName = "GROUP00001710" Or STab.TableName = "GROUP00003210" Or STab.TableName = "GROUP00003400" Then
                    UpdatePointNo(STab)
                End If

                UpdateDates(STab)
            Next
            ' Bemærk
            For Each STab In DSet.Tables
                ' This second pass runs after every table has its ProjectNo, so Update3200 can
                ' overwrite it. Because a parent group's table was added before its children,
                ' UpdateCompanyType has already recoded the parent's FLD00000035 by the time
                ' Update3200 and Update3400 copy it.
                If STab.Columns.Contains("FLD00000056") Then UpdateDescription(STab)
                If STab.Columns.Contains("FLD00000035") Then UpdateCompanyType(STab)
                If STab.TableName = "GROUP00003200" Then Update3200(STab)
                If STab.TableName = "GROUP00003400" Then Update3400(STab)
            Next


' Reached directly when a record's group line cannot be matched in NLevel.
L100:       ' Slut:
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Sets ProjectNo from FLD00002363, or from FLD00000065 when the first is absent or empty;
    ''' while CvrNo is empty, the row gets "???".
    ''' </summary>
    Private Sub UpdateProjectNo(ByVal DTab As DataTable)
        Dim SRow As DataRow : Dim CvrNo As String = ""
        Try
            For Each SRow In DTab.Rows
                If DTab.Columns.Contains("FLD00002363") AndAlso nz(SRow("FLD00002363"), "") <> "" Then
                    CvrNo = nz(SRow("FLD00002363"), "")
                ElseIf DTab.Columns.Contains("FLD00000065") AndAlso nz(SRow("FLD00000065"), "") <> "" Then
                    CvrNo = nz(SRow("FLD00000065"), "")
                End If
                If CvrNo <> "" Then
                    SRow("ProjectNo") = CvrNo
                Else
                    SRow("ProjectNo") = "???"
                End If

            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Chooses a point number and type per row from a fixed order of sources and stops at the first
    ''' that yields a value. The order is: the 1183/1184/1185 triple (type BE, which also sets
    ''' PublicNo), FLD00001540, FLD00000586, FLD00001187, FLD00001224, FLD00001236, FLD00002363 and
    ''' FLD00000585, with "???" when all are empty.
    ''' </summary>
    Private Sub UpdatePointNo(ByVal DTab As DataTable)
        Dim SRow As DataRow
        Dim PointNo As String = ""
        Dim PointNoFld As String = ""
        Dim PubNoFld As String = ""
        Dim PointType As String = ""
        Dim PointType1 As String = ""
        Dim PointType2 As String = ""
        Dim PointType3 As String = ""
        Dim PointType4 As String = ""

        Try
            For Each SRow In DTab.Rows
                If DTab.Columns.Contains("FLD00001183") And DTab.Columns.Contains("FLD00001184") And DTab.Columns.Contains("FLD00001185") Then
                    If IsDBNull(SRow("FLD00001183")) Or IsDBNull(SRow("FLD00001184")) Then
                        PointNo = "" : PointType = "" : PubNoFld = ""
                    Else
                        ' Numeric parts lose leading zeros through CInt; for example, "0012",
                        ' "00034" and "A" give PointNo "12.34A".
                        Dim DbNo As String = Trim(nz(SRow("FLD00001183"), ""))
                        If IsNumeric(DbNo) Then DbNo = CInt(DbNo).ToString
                        Dim BorNo As String = Trim(nz(SRow("FLD00001184"), ""))
                        If IsNumeric(BorNo) Then BorNo = CInt(BorNo).ToString
                        Dim KompNo As String = Trim(nz(SRow("FLD00001185"), ""))
                        PointNo = DbNo & "." & BorNo & KompNo
                        PointType = "BE"
                        PubNoFld = Rpad(DbNo, 3) & "." & Rpad(BorNo, 5) & KompNo
                    End If
                End If
                ' FLD00001540 overrides the triple when both give a value, since it is written
                ' second.
                If DTab.Columns.Contains("FLD00001540") Then
                    PointNoFld = nz(SRow("FLD00001540"), "") : PointType = GetPointType(PointNoFld)
                Else
                    PointNoFld = ""
                End If
                If PubNoFld <> "" Then
                    SRow("PointNo") = PointNo : SRow("PointType") = PointType : SRow("PublicNo") = PubNoFld
                End If

                If PointNoFld <> "" Then
                    SRow("PointNo") = PointNoFld : SRow("PointType") = PointType
                End If

                ' Checks the row rather than the local variables, so a value already placed by the
                ' steps above ends the search.
                If nz(SRow("PointNo"), "") <> "" Then Continue For

                If DTab.Columns.Contains("FLD00000586") Then
                    PointNoFld = nz(SRow("FLD00000586"), "")
                    If IsNumeric(PointNoFld) Then
                        ' A numeric FLD00000586 is written with at least two digits, e.g. "7"
                        ' becomes "07"; other text is cut to 50 characters.
                        PointNoFld = Format(Val(PointNoFld), "00")
                    Else
                        PointNoFld = Mid(PointNoFld, 1, 50)
                    End If
                    PointType = GetPointType(PointNoFld)
                Else
                    PointNoFld = ""
                End If
                If PointNoFld <> "" Then
                    SRow("PointNo") = PointNoFld : SRow("PointType") = PointType
                Else
                    If DTab.Columns.Contains("FLD00001125") Then
                        PointType1 = nz(SRow("FLD00001125"), "")
                    Else
                        PointType1 = ""
                    End If
                    If DTab.Columns.Contains("FLD00001187") Then
                        PointType2 = nz(SRow("FLD00001187"), "") : PointType = GetPointType(PointType2)
                    Else
                        PointType2 = ""
                    End If
                    ' When FLD00001125 holds text in parentheses, that text replaces the
                    ' FLD00001187 value as PointNo, while the type stays the one derived from
                    ' FLD00001187.
                    If PointType2 <> "" Then
                        SRow("PointNo") = PointType2 : SRow("PointType") = PointType
                        If GetNumber(PointType1) <> "" Then SRow("PointNo") = GetNumber(PointType1)
                        If GetNumber(PointNoFld) <> "" Then SRow("PointNo") = GetNumber(PointNoFld)
                    Else
                        If DTab.Columns.Contains("FLD00001224") Then
                            PointNoFld = nz(SRow("FLD00001224"), "") : PointType = GetPointType(PointNoFld)
                        Else
                            PointNoFld = ""
                        End If
                        ' With FLD00001224, a parenthesised number in FLD00001125 or in
                        ' FLD00001224 itself sets the type to AP and uses that number; the later
                        ' check wins when both have one.
                        If PointNoFld <> "" Then
                            SRow("PointNo") = PointNoFld : SRow("PointType") = PointType
                            If GetNumber(PointType1) <> "" Then
                                SRow("PointType") = "AP" : SRow("PointNo") = GetNumber(PointType1)
                            End If
                            If GetNumber(PointNoFld) <> "" Then
                                SRow("PointType") = "AP" : SRow("PointNo") = GetNumber(PointNoFld)
                            End If
                        Else
                            If DTab.Columns.Contains("FLD00001236") Then
                                ' FLD00001236 always yields type A, whatever its text.
                                PointType3 = nz(SRow("FLD00001236"), "") : PointType = "A"
                            Else
                                PointType3 = ""
                            End If
                            If PointType3 <> "" Then
                                SRow("PointNo") = PointType3 : SRow("PointType") = PointType
                            Else
                                If DTab.Columns.Contains("FLD00002363") Then
                                    PointType4 = nz(SRow("FLD00002363"), "") : PointType = GetPointType(PointType4)
                                Else
                                    PointType4 = ""
                                End If
                                If PointType4 <> "" Then
                                    SRow("PointNo") = PointType4 : SRow("PointType") = PointType
                                Else
                                    If DTab.Columns.Contains("FLD00000585") Then
                                        PointNoFld = nz(SRow("FLD00000585"), "") : PointType = GetPointType(PointNoFld)
                                    End If
                                    If PointNoFld <> "" Then
                                        SRow("PointNo") = PointNoFld : SRow("PointType") = PointType
                                    Else
                                        PointNoFld = "" : SRow("PointNo") = "???"
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text between the first "(" and the first ")", e.g. "Point (12) (13)" gives "12";
    ''' it returns an empty string when either bracket is missing.
    ''' </summary>
    Private Function GetNumber(ByVal Strg As String) As String
        Dim S1 As Integer = InStr(Strg, "(", CompareMethod.Text)
        Dim S2 As Integer = InStr(Strg, ")", CompareMethod.Text)
        If S1 > 0 And S2 > 0 Then GetNumber = Mid(Strg, S1 + 1, S2 - S1 - 1) Else GetNumber = ""
    End Function

    ''' <summary>
    ''' Maps a point name's leading letters to a type code, testing longer prefixes before shorter
    ''' ones with the same first letter, so "BLIND3" gives BLIND while "BX" gives B. Option Compare
    ''' Text makes the tests case-insensitive. A lone "I" prefix maps to IL, and anything unmatched,
    ''' including an empty name, falls back to B.
    ''' </summary>
    Private Function GetPointType(ByVal PointNo As String) As String
        Dim PointType As String
        Try

            If Mid(PointNo, 1, 3) = "AFG" Then
                PointType = "AG"
            ElseIf Mid(PointNo, 1, 1) = "A" Then
                PointType = "A"
            ElseIf Mid(PointNo, 1, 2) = "BP" Then
                PointType = "BP"
            ElseIf Mid(PointNo, 1, 5) = "BLIND" Then
                PointType = "BLIND"
            ElseIf Mid(PointNo, 1, 1) = "B" Then
                PointType = "B"
            ElseIf Mid(PointNo, 1, 1) = "C" Then
                PointType = "C"
            ElseIf Mid(PointNo, 1, 1) = "F" Then
                PointType = "F"
            ElseIf Mid(PointNo, 1, 1) = "G" Then
                PointType = "G"
            ElseIf Mid(PointNo, 1, 5) = "ILREF" Then
                PointType = "ILREF"
            ElseIf Mid(PointNo, 1, 3) = "ILI" Then
                PointType = "ILI"
            ElseIf Mid(PointNo, 1, 2) = "IL" Then
                PointType = "IL"
            ElseIf Mid(PointNo, 1, 1) = "I" Then
                PointType = "IL"
            ElseIf Mid(PointNo, 1, 2) = "KP" Then
                PointType = "KP"
            ElseIf Mid(PointNo, 1, 4) = "MILE" Then
                PointType = "MILE"
            ElseIf Mid(PointNo, 1, 2) = "MP" Then
                PointType = "MP"
            ElseIf Mid(PointNo, 1, 1) = "M" Then
                PointType = "M"
            ElseIf Mid(PointNo, 1, 3) = "OBL" Then
                PointType = "OBL"
            ElseIf Mid(PointNo, 1, 1) = "O" Then
                PointType = "O"
            ElseIf Mid(PointNo, 1, 2) = "PL" Then
                PointType = "PL"
            ElseIf Mid(PointNo, 1, 1) = "R" Then
                PointType = "R"
            ElseIf Mid(PointNo, 1, 2) = "SP" Then
                PointType = "SP"
            ElseIf Mid(PointNo, 1, 2) = "TK" Then
                PointType = "TK"
            ElseIf Mid(PointNo, 1, 5) = "ULREF" Then
                PointType = "ULREF"
            ElseIf Mid(PointNo, 1, 2) = "UL" Then
                PointType = "UL"
            ElseIf Mid(PointNo, 1, 2) = "VA" Then
                PointType = "VA"
            Else
                PointType = "B"
            End If

        Catch ex As Exception
            PointType = "B"
        End Try
        Return PointType
    End Function
    ''' <summary>
    ''' Adds Description and Remark columns, copying FLD00001223 into Description. Remark joins
    ''' FLD00000056 with any non-empty FLD00000057 to FLD00000059 using " - ", e.g. "a", "", "c"
    ''' gives "a - c".
    ''' </summary>
    Private Sub UpdateDescription(ByVal DTab As DataTable)
        Dim SRow As DataRow : Dim Desc As String = "" : Dim Remark As String = ""
        Try
            DTab.Columns.Add("Description", GetType(System.String)) : DTab.Columns.Add("Remark", GetType(System.String))
            For Each SRow In DTab.Rows
                Desc = "" : Remark = ""
                If DTab.Columns.Contains("FLD00001223") Then Desc = nz(SRow("FLD00001223"), "")
                If DTab.Columns.Contains("FLD00000056") Then Remark = nz(SRow("FLD00000056"), "")
                If DTab.Columns.Contains("FLD00000057") Then If nz(SRow("FLD00000057"), "") <> "" Then Remark = Remark & " - " & nz(SRow("FLD00000057"), "")
                If DTab.Columns.Contains("FLD00000058") Then If nz(SRow("FLD00000058"), "") <> "" Then Remark = Remark & " - " & nz(SRow("FLD00000058"), "")
                If DTab.Columns.Contains("FLD00000059") Then If nz(SRow("FLD00000059"), "") <> "" Then Remark = Remark & " - " & nz(SRow("FLD00000059"), "")
                SRow("Description") = Desc : SRow("Remark") = Remark
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Recodes FLD00000035 from "10" to "01" and from "20" to "02"; all other values are left
    ''' unchanged.
    ''' </summary>
    Private Sub UpdateCompanyType(ByVal DTab As DataTable)
        Dim SRow As DataRow
        Try
            For Each SRow In DTab.Rows
                If nz(SRow("FLD00000035"), "") = "10" Then
                    SRow("FLD00000035") = "01"
                ElseIf (nz(SRow("FLD00000035"), "") = "20") Then
                    SRow("FLD00000035") = "02"
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' For each 00003200 row, copies FLD00000033, and FLD00000034 joined with FLD00000035, from its
    ''' parent 00000000 row through the declared relation. ProjectNo is then taken from FLD00002363
    ''' or FLD00000065 when filled, or else built as municipality-companytype-1158-1160, e.g.
    ''' "101-AB-7-3". Any error silently ends the loop.
    ''' </summary>
    Private Sub Update3200(ByVal DTab As DataTable)
        Dim P3200Row As DataRow : Dim P3000Row As DataRow : Dim CvrNo As String = ""
        Try
            For Each P3200Row In DTab.Rows
                P3000Row = P3200Row.GetParentRow("GROUP00000000GROUP00003200")
                P3200Row("MunicipalityNo2007") = P3000Row("FLD00000033")
                P3200Row("Companytype") = P3000Row("FLD00000034") + P3000Row("FLD00000035")
                If DTab.Columns.Contains("FLD00002363") AndAlso nz(P3200Row("FLD00002363"), "") <> "" Then
                    CvrNo = nz(P3200Row("FLD00002363"), "")
                ElseIf DTab.Columns.Contains("FLD00000065") AndAlso nz(P3200Row("FLD00000065"), "") <> "" Then
                    CvrNo = nz(P3200Row("FLD00000065"), "")
                ElseIf DTab.Columns.Contains("FLD00001158") AndAlso DTab.Columns.Contains("FLD00001160") Then
                    CvrNo = nz(P3200Row("MunicipalityNo2007"), "") & "-" & nz(P3200Row("Companytype"), "") & "-" & nz(P3200Row("FLD00001158"), "") & "-" & nz(P3200Row("FLD00001160"), "")
                End If
                If CvrNo <> "" Then P3200Row("ProjectNo") = CvrNo

            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same parent copy as Update3200 for 00003400 rows, without touching ProjectNo; errors are
    ''' swallowed.
    ''' </summary>
    Private Sub Update3400(ByVal DTab As DataTable)
        Dim P3400Row As DataRow : Dim P3000Row As DataRow
        Try
            For Each P3400Row In DTab.Rows
                P3000Row = P3400Row.GetParentRow("GROUP00000000GROUP00003400")
                P3400Row("MunicipalityNo2007") = P3000Row("FLD00000033")
                P3400Row("Companytype") = P3000Row("FLD00000034") + P3000Row("FLD00000035")
            Next
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' For three date fields, replaces the time of day with an hour and minute from companion
    ''' fields: 599 with 595/596, 600 with 597/598, and 1127 with 1220/1221. Each block runs only
    ''' when all three of its columns exist, and null dates are left alone. For example, hour "7"
    ''' and minute "5" give 07:05:00 on the same day.
    ''' </summary>
    Private Sub UpdateDates(ByVal DTab As DataTable)
        Dim SRow As DataRow : Dim DD As Date : Dim Hour1 As String : Dim Minute1 As String
        Try
            If DTab.Columns.Contains("FLD00000599") And DTab.Columns.Contains("FLD00000595") And DTab.Columns.Contains("FLD00000596") Then
                For Each SRow In DTab.Rows
                    If IsDBNull(SRow("FLD00000599")) Then
                    Else
                        DD = nz(SRow("FLD00000599"), New Date(599266080000000000))
                        Hour1 = nz(SRow("FLD00000595"), "00")
                        ' Hours above 24 and minutes above 60 are reset to "00", and nz is given
                        ' "00" as the fallback for each part.
                        If CDbl(Hour1) > 24 Then Hour1 = "00"
                        Minute1 = nz(SRow("FLD00000596"), "00")
                        If CDbl(Minute1) > 60 Then Minute1 = "00"
                        SRow("FLD00000599") = New Date(DD.Year, DD.Month, DD.Day, Val(Hour1), Val(Minute1), 0)
                    End If
                Next
            End If
            If DTab.Columns.Contains("FLD00000600") And DTab.Columns.Contains("FLD00000597") And DTab.Columns.Contains("FLD00000598") Then
                For Each SRow In DTab.Rows
                    If IsDBNull(SRow("FLD00000600")) Then
                    Else
                        DD = nz(SRow("FLD00000600"), New Date(599266080000000000))
                        Hour1 = nz(SRow("FLD00000597"), "00")
                        If CDbl(Hour1) > 24 Then Hour1 = "00"
                        Minute1 = nz(SRow("FLD00000598"), "00")
                        If CDbl(Minute1) > 60 Then Minute1 = "00"
                        SRow("FLD00000600") = New Date(DD.Year, DD.Month, DD.Day, Val(Hour1), Val(Minute1), 0)
                    End If
                Next
            End If
            If DTab.Columns.Contains("FLD00001127") And DTab.Columns.Contains("FLD00001220") And DTab.Columns.Contains("FLD00001221") Then
                For Each SRow In DTab.Rows
                    If IsDBNull(SRow("FLD00001127")) Then
                    Else
                        DD = nz(SRow("FLD00001127"), New Date(599266080000000000))
                        Hour1 = nz(SRow("FLD00001220"), "00")
                        If CDbl(Hour1) > 24 Then Hour1 = "00"
                        Minute1 = nz(SRow("FLD00001221"), "00")
                        If CDbl(Minute1) > 60 Then Minute1 = "00"
                        SRow("FLD00001127") = New Date(DD.Year, DD.Month, DD.Day, Val(Hour1), Val(Minute1), 0)
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads two characters at the position of "DD" in the layout; an empty value or a layout
    ''' without DD gives 1. Values below 1 become 1, and values above 31 become 30.
    ''' </summary>
    Private Function GetDay(ByVal dstrg, ByVal fstrg) As Integer
        Dim DayP As Integer
        Dim D As Integer : D = InStr(fstrg, "DD", CompareMethod.Text)
        If dstrg = "" Then
            DayP = 1
        ElseIf D > 0 Then
            DayP = Val(Mid(dstrg, D, 2))
        Else
            DayP = 1
        End If
        If DayP < 1 Then DayP = 1
        If DayP > 31 Then DayP = 30
        Return DayP
    End Function
    ''' <summary>
    ''' "MMM" is tested first and reads three characters with Val, so a month name yields 0 and is
    ''' raised to 1; otherwise two digits are read at "MM". Results are clamped to 1 through 12.
    ''' </summary>
    Private Function GetMonth(ByVal dstrg, ByVal fstrg) As Integer
        Dim MM As Integer
        Dim M1 As Integer : M1 = InStr(fstrg, "MMM", CompareMethod.Text)
        Dim M2 As Integer : M2 = InStr(fstrg, "MM", CompareMethod.Text)
        If dstrg = "" Then
            MM = 1
        ElseIf M1 > 0 Then
            MM = Val(Mid(dstrg, M1, 3))
        ElseIf M2 > 0 Then
            MM = Val(Mid(dstrg, M2, 2))
        Else
            MM = 1
        End If
        If MM > 12 Then MM = 12
        If MM < 1 Then MM = 1
        Return MM
    End Function

    ''' <summary>
    ''' Reads four digits at "YYYY", or else two at "YY" taken as they are, so "99" gives year 99.
    ''' Empty, missing or non-positive values give 1900.
    ''' </summary>
    Private Function GetYear(ByVal dstrg, ByVal fstrg) As Integer
        Dim YYYY As Integer
        Dim Y1 As Integer : Y1 = InStr(fstrg, "YYYY", CompareMethod.Text)
        Dim Y2 As Integer : Y2 = InStr(fstrg, "YY", CompareMethod.Text)
        If dstrg = "" Then
            YYYY = 1900
        ElseIf Y1 > 0 Then
            YYYY = Val(Mid(dstrg, Y1, 4))
        ElseIf Y2 > 0 Then
            YYYY = Val(Mid(dstrg, Y2, 2))
        Else
            YYYY = 1900
        End If
        If YYYY <= 0 Then YYYY = 1900
        Return YYYY
    End Function
    ''' <summary>
    ''' Builds empty tables from metadata instead of a file. Each metaDBTables entry becomes a table
    ''' named by DBTable, with the same ProjectNo, PointNo and PublicNo extras as the file import
    ''' (without PointType), followed by string columns for each non-Internal column in Sequence
    ''' order. A duplicate column name throws and ends the loop at the message box, with the earlier
    ''' tables already in DSet.
    ''' </summary>
    Public Sub New(ByVal MetaDB As MetaDataUtilities2.metaDB)
        Dim DTab As DataTable
        'Definitioner
        Try
            For Each DB In MetaDB.metaDBTables
                DTab = New DataTable(DB.DBTable)

                If DB.DBTable = "GROUP00001600" Or DB.DBTable = "GROUP00001700" Or DB.DBTable = "GROUP00003200" Or DB.DBTable = "GROUP00003400" Then
                    DTab.Columns.Add("ProjectNo", GetType(System.String))
                End If

                If DB.DBTable = "GROUP00001610" Or DB.DBTable = "GROUP00001710" Or DB.DBTable = "GROUP00003210" Or DB.DBTable = "GROUP00003400" Then
                    DTab.Columns.Add("PointNo", GetType(System.String))
                    DTab.Columns.Add("PublicNo", GetType(System.String))
                End If
                For Each DBColumn In DB.MetaDBColumns.Where(Function(metaDBColumn) metaDBColumn.Internal = False).OrderBy(Function(metaDBColumn) metaDBColumn.Sequence)
                    DTab.Columns.Add(DBColumn.Column)
                Next

                DSet.Tables.Add(DTab)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Appends ErrNew to the row's Err column, separating messages with "/", so "E1" then "E2"
    ''' gives "E1/E2". The first message is stored as it is, and any error, such as a missing Err
    ''' column, is ignored.
    ''' </summary>
    Private Sub ReadStandatAttributeError(ByRef SRow As DataRow, ByVal ErrNew As String)
        Try
            If IsDBNull(SRow("Err")) Then SRow("Err") = ErrNew Else SRow("Err") = SRow("Err") & "/" & ErrNew
        Catch ex As Exception
        End Try
    End Sub
End Class
