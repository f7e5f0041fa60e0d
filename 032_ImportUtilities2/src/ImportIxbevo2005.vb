' Reads a text file of records, turning each record into a row of a DataTable defined in metaDB,
' and writes a DataSet back out in the same layout. In the file, each record line starts with a
' record marker and a table name, followed by field values split by a field marker. The
' two-argument constructor drives the import. RMark takes the two marker characters from the first
' meaningful line, and Readdata is then called once per record. Each Readdata call hands back the
' record's joined data and keeps the next record's header line in the caller's fline buffer for
' the following call. Option Compare Text makes string comparisons here, such as against "EOF",
' "VER" and column names, ignore case.
Option Compare Text

Imports System.IO
Imports MetaDataUtilities2
Imports Utilities
Imports SystemUtilities2

Public Class ImportIxbevo2005
    Public MetaDB As metaDB
    ''' <summary>
    ''' Holds the imported tables after the importing constructor, and the tables that Write saves.
    ''' </summary>
    Public DSet As DataSet = New DataSet
    ''' <summary>
    ''' Path that Write overwrites.
    ''' </summary>
    Public Filename As String

    ''' <summary>
    ''' Only stores an existing DataSet and file name so that Write can save them; nothing is read
    ''' here.
    ''' </summary>
    Public Sub New(MetaDb As metaDB, Filename As String, DSet As DataSet)
        Try
            Me.MetaDB = MetaDb
            Me.Filename = Filename
            Me.DSet = DSet
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Imports Filename into a fresh DSet, one row per record, looking up each record's table in
    ''' MetaDb by name.
    ''' </summary>
    Public Sub New(MetaDb As metaDB, Filename As String)
        Dim msg As String = ""
        ' Write uses the same Encoding.Default, so a file written by this class reads back with
        ' matching characters.
        Dim Reader As StreamReader = New StreamReader(Filename, System.Text.Encoding.Default)
        Dim table1 As DataTable = New DataTable
        Dim column1 As DataColumn
        Dim ImportToClass As metaDBTable
        Dim row As DataRow
        Dim colPos As Integer
        Dim Value As String = ""
        Dim OrgValue As String = ""
        Dim dtable1 As String = ""
        Dim fline As String = ""
        Dim dline As String = ""
        Dim columnname As String
        Dim CurrentDataType As String
        Dim i As Integer
        Dim rowDataTable1 As String = ""
        Dim iversion As Integer
        Dim recstart As Long
        Dim recend As Long
        Dim code As Integer
        ' These remember the last non-blank value of key columns, so later records that leave them
        ' blank inherit them.
        Dim CurrentCom_Name, CurrentJob_Name, CurrentBor_Name, CurrentLog_Name, CurrentSample_Name, CurrentPipe_Name, CurrentIxbevo_Name As String
        Dim tmp As String = ""
        Dim SchemaName As String = ""
        Dim CurrentTableName As String = ""

        CurrentCom_Name = ""
        CurrentJob_Name = ""
        CurrentBor_Name = ""
        CurrentLog_Name = ""
        CurrentSample_Name = ""
        SchemaName = ""
        CurrentTableName = ""
        CurrentPipe_Name = ""
        CurrentIxbevo_Name = ""

        Dim xposbegin, xposend As Long
        Dim Totalreclngth, nstart As Integer
        ' Filled by sfield inside Readdata; field n of a record lies between Start(n+1) and
        ' Start(n+2).
        Dim Start(512) As Integer
        Dim version As String = ""

        Try
            Do
                Me.MetaDB = MetaDb
                Me.Filename = Filename
                ' A new DataSet is made on each pass of the outer loop, so only tables read in the
                ' last pass stay in DSet.
                DSet = New DataSet
                ' RMark leaves the record marker (first character) in SchemaName and the field
                ' marker (second character) in CurrentTableName; both are passed on to every
                ' Readdata call.
                RMark(Reader, SchemaName, CurrentTableName, tmp)
                ' Passing True resets Readdata's static state and makes it read the first record
                ' line itself.
                Readdata(Reader, rowDataTable1, fline, dtable1, SchemaName, CurrentTableName, Start, Totalreclngth, True)
                ' If the name just read starts with the field marker, one more record is read
                ' before rows are built.
                If Mid(dtable1, 1, 1) = CurrentTableName Then
                    Readdata(Reader, rowDataTable1, fline, dtable1, SchemaName, CurrentTableName, Start, Totalreclngth, False)
                End If

                ' "<<<" never equals a real table name, so the first record always triggers a
                ' table lookup.
                CurrentDataType = "<<<"
                xposbegin = 0
                xposend = 0
                nstart = 0
                code = 0
                i = 0

                Do
                    ' A VER record only sets the version and adds no row.
                    If dtable1 = "VER" Then
                        version = rowDataTable1
                    Else

                        ' In version "2.0" files, every table name gets "V2" in front before the
                        ' lookup, so COM is looked up as V2COM.
                        If version = "2.0" Then
                            dtable1 = "V2" + dtable1
                        End If

                        ' The lookup runs only when the table name differs from the previous
                        ' record's, so consecutive records of one table share table1.
                        If dtable1 <> CurrentDataType Then
                            ImportToClass = MetaDb.metaDBTables.Find(metaDBTable.FindByDBTable(dtable1))
                            If IsNothing(ImportToClass) Then
                                MsgBox("Unknown table: " + dtable1, MsgBoxStyle.Critical)
                                ' Exit Sub still runs the Finally block, so the reader is closed
                                ' and tables added so far stay in DSet.
                                Exit Sub  '19-7-2017, due to V2 code in files
                            End If

                            table1 = ImportToClass.Datatable
                            DSet.Tables.Add(table1)
                        End If

                        row = table1.NewRow

                        For colPos = 0 To table1.Columns.Count - 1
                            column1 = table1.Columns.Item(colPos)
                            columnname = column1.ColumnName

                            ' A MaxLength of 20 is forced on these key columns; the String branch
                            ' below cuts longer values to it.
                            If columnname = "Com" Then column1.MaxLength = 20
                            If columnname = "Job" Then column1.MaxLength = 20
                            If columnname = "Bor" Then column1.MaxLength = 20
                            If columnname = "Sam" Then column1.MaxLength = 20
                            If columnname = "ACom" Then column1.MaxLength = 20
                            If columnname = "LCom" Then column1.MaxLength = 20

                            ' Columns past the number of separators found by sfield get 0 and 0 as
                            ' bounds.
                            If colPos < Totalreclngth - 1 Then
                                recstart = Start(colPos + 1)
                                recend = Start(colPos + 2)
                            Else
                                recstart = 0
                                recend = 0
                            End If
                            gstr(rowDataTable1, recstart, recend, Value)

                            Try
                                ' A blank field in a key column takes the remembered value. If one
                                ' record has Com "A1" and the next leaves Com blank, the second
                                ' row also gets "A1". Log is passed through nz with "-".
                                If Trim(Value) = "" Then
                                    'ALS DE VARIABLE NIK ACTUEEL IS, MOET HIJ OVERGENOMEN WORDEN!!!!!!!!
                                    If columnname = "Com" Then
                                        Value = CurrentCom_Name
                                    ElseIf columnname = "Job" Then
                                        Value = CurrentJob_Name
                                    ElseIf columnname = "Bor" Then
                                        Value = CurrentBor_Name
                                    ElseIf columnname = "Log" Then
                                        Value = nz(CurrentLog_Name, "-")
                                    ElseIf columnname = "Pip" Then
                                        Value = CurrentPipe_Name
                                    ElseIf columnname = "Ltype" Then
                                        Value = CurrentIxbevo_Name
                                    End If
                                Else
                                    ' A non-blank key value becomes the new remembered value for
                                    ' the records that follow.
                                    If columnname = "Com" Then
                                        CurrentCom_Name = Value
                                    ElseIf columnname = "Job" Then
                                        CurrentJob_Name = Value
                                    ElseIf columnname = "Bor" Then
                                        CurrentBor_Name = Value
                                    ElseIf columnname = "Log" Then
                                        CurrentLog_Name = Value
                                    ElseIf columnname = "Pip" Then
                                        CurrentPipe_Name = Value
                                    ElseIf columnname = "Ltype" Then
                                        CurrentIxbevo_Name = Value
                                    End If
                                End If

                                ' LCK is always set False, whatever the file holds.
                                If columnname = "LCK" Then
                                    row(colPos) = False
                                ElseIf columnname = "MSLINK" Then
                                    ' MSLINK values and blank values are not assigned to the row,
                                    ' so these columns keep whatever the new row holds.
                                    Value = "1"
                                ElseIf Trim(Value) = "" Then
                                    Value = "NULL"

                                ElseIf column1.DataType Is System.Type.GetType("System.Boolean") Then
                                    row(colPos) = Val(Value)

                                ElseIf column1.DataType Is System.Type.GetType("System.Byte") Then
                                    row(colPos) = Val(Value)

                                ElseIf column1.DataType Is System.Type.GetType("System.DateTime") Then
                                    'DATUM kan in twee talen worden opgeslagen!!
                                    If Len(Value) > 5 Then
                                        Dim sYear, sMonth, sDay, sHour, sMinute, sSecond As String
                                        If InStr(Value, "-", CompareMethod.Text) <> 0 Then
                                            ' Example: "98-03-14" becomes "98-03-14 00:00:00". Its
                                            ' leading 98 is above 20, so "19" is added, giving
                                            ' year 1998, month 03, day 14 and time 00:00:00.
                                            ' "2005-03-14" keeps its 2005, because Val("20") is
                                            ' not above 20.
                                            Value = Trim(Value) + " 00:00:00"
                                            If Val(Mid(Value, 1, 2)) > 20 Then
                                                Value = "19" & Value
                                            End If
                                            sYear = Mid(Value, 1, 4)
                                            sMonth = Mid(Value, 6, 2)
                                            sDay = Mid(Value, 9, 2)
                                            sHour = Mid(Value, 12, 2)
                                            sMinute = Mid(Value, 15, 2)
                                            sSecond = Mid(Value, 18, 2)

                                        Else
                                            ' Example: "20050314 101500" becomes "20050314 101500
                                            ' 000000", giving 2005, 03, 14 and time 10:15:00. A
                                            ' bare "20050314" gets the appended zeros as its time.
                                            Value = Trim(Value) + " 000000"
                                            If Val(Mid(Value, 1, 2)) > 20 Then
                                                Value = "19" & Value
                                            End If

                                            sYear = Mid(Value, 1, 4)
                                            sMonth = Mid(Value, 5, 2)
                                            sDay = Mid(Value, 7, 2)
                                            sHour = Mid(Value, 10, 2)
                                            sMinute = Mid(Value, 12, 2)
                                            sSecond = Mid(Value, 14, 2)
                                        End If

                                        ' An impossible date throws here and is swallowed, leaving
                                        ' the column unset.
                                        Try
                                            row(colPos) = New DateTime(Val(sYear), Val(sMonth), Val(sDay), Val(sHour), Val(sMinute), Val(sSecond))
                                        Catch ex5 As Exception
                                        End Try
                                    End If

                                ElseIf column1.DataType Is System.Type.GetType("System.Double") Then
                                    ' Val reads only a period as the decimal point, so commas are
                                    ' passed to change with a period first.
                                    change(Value, ",", ".")
                                    row(colPos) = Val(Value)

                                ElseIf column1.DataType Is System.Type.GetType("System.Int16") Then
                                    change(Value, ",", ".")
                                    ' with Ixbevo the type of log_no field is changed in the db (problem with large numbers)
                                    row(colPos) = Val(Value)

                                ElseIf column1.DataType Is System.Type.GetType("System.Int32") Then
                                    change(Value, ",", ".")
                                    row(colPos) = Val(Value)

                                ElseIf column1.DataType Is System.Type.GetType("System.Integer") Then
                                    change(Value, ",", ".")
                                    row(colPos) = Val(Value)

                                ElseIf column1.DataType Is System.Type.GetType("System.Integer") Then
                                    change(Value, ",", ".")
                                    row(colPos) = Val(Value)

                                ElseIf column1.DataType Is System.Type.GetType("System.Text") Then
                                    row(colPos) = Value

                                ElseIf column1.DataType Is System.Type.GetType("System.String") Then
                                    ' A MaxLength of 0 or less means no limit. With MaxLength 20,
                                    ' a 25-character value keeps its first 20 characters.
                                    If (Value.Length > column1.MaxLength) And (column1.MaxLength > 0) Then
                                        row(colPos) = Mid(Value, 1, column1.MaxLength)
                                    Else
                                        row(colPos) = Value
                                    End If

                                ElseIf column1.DataType Is System.Type.GetType("System.Single") Then
                                    change(Value, ",", ".")
                                    row(colPos) = Val(Value)
                                Else
                                    row(colPos) = Value

                                End If
                            Catch ex5 As Exception

                            End Try

                        Next
                        table1.Rows.Add(row)
                    End If
                    ' The stored name already carries any "V2" prefix, so the next comparison uses
                    ' the same form.
                    CurrentDataType = dtable1
                    xposbegin += 1
                    xposend += 1
                    If code > 10000 Then
                        MsgBox("Errors > 10000")
                        Exit Do
                    End If
                    ' Readdata returns 0 on the EOF record, which ends the inner loop; the outer
                    ' loop then checks whether more input remains.
                    nstart = Readdata(Reader, rowDataTable1, fline, dtable1, SchemaName, CurrentTableName, Start, Totalreclngth, False)
                    columnname = ""
                Loop Until nstart = 0
            Loop Until Reader.Peek = -1
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs on normal end, on error and on Exit Sub alike.
            Reader.Close()
        End Try
    End Sub

    Public Shared Function RMark(Reader As StreamReader, ByRef cm As String, ByRef fm As String, ByRef sm As String) As Boolean
        Dim line As String
        Dim FirstofLine, RestofLine As String
        FirstofLine = ""
        RestofLine = ""
        Dim beginpos, endpos, err As Integer
        'Lees eerste non_empty regel
        Do
            line = Reader.ReadLine

            beginpos = InStr(line, "/*", CompareMethod.Text)
            endpos = InStr(line, "*/", CompareMethod.Text)

            If beginpos > 0 And endpos > 0 Then
                err = substr(line, FirstofLine, 1, beginpos - 1)
                err = substr(line, RestofLine, endpos + 2, 100)
                line = FirstofLine & RestofLine
            ElseIf beginpos > 0 Then
                err = substr(line, line, 1, beginpos - 1)
            ElseIf endpos > 0 Then
                err = substr(line, line, endpos + 2, 100)

            End If
            line = Trim(line)
        Loop Until Len(line) <> 0
        ' Line is already non-empty, so this body runs once and removes only the first space: "#
        ' %" becomes "#%".
        Do
            beginpos = InStr(line, " ", CompareMethod.Text)
            If beginpos > 0 Then
                err = substr(line, FirstofLine, 1, beginpos - 1)
                err = substr(line, RestofLine, beginpos + 1, 100)
                line = FirstofLine & RestofLine
            End If
        Loop Until Len(line) <> 0
        cm = Mid(line, 1, 1) 'kar. '#'??
        fm = Mid(line, 2, 1) 'kar. ???
        sm = Mid(line, 3, 1) 'kar. '('??

        ' Line is never empty here, so cm always holds a character.
        If cm <> "" Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Returns one record per call. The table name goes in dtable, the joined field text in dline,
    ''' and separator positions in Start, with their count in nstart. The next record's header line
    ''' stays in fline. The result is 0 for an EOF record, 2 when the name equals EndOfFile, and 1
    ''' otherwise.
    ''' </summary>
    Public Shared Function Readdata(Reader As StreamReader, ByRef dline As String, ByRef fline As String, ByRef dtable As String, cm As String, fm As String, ByRef Start() As Integer, ByRef nstart As Integer, FirstLine As Boolean) As Integer

        Dim FirstofLine, RestofLine As String
        Dim position, beginpos, endpos As Long
        Dim err As Integer
        ' Static and Shared, so its value lasts across calls and across all instances; it is set
        ' only when FirstLine is True.
        Static EndOfFile As String

        FirstofLine = ""
        RestofLine = ""
        position = 0
        beginpos = 0
        endpos = 0

        Do
            dline = ""
            ' Only the first call reads a line here; later calls parse the header line left in
            ' fline by the previous call.
            If FirstLine Then
                EndOfFile = "XXX"
                Do
                    fline = Reader.ReadLine
                    beginpos = InStr(fline, "/*", CompareMethod.Text)
                    endpos = InStr(fline, "*/", CompareMethod.Text)
                    If beginpos > 0 And endpos > 0 Then
                        err = substr(fline, FirstofLine, 1, beginpos - 1)
                        ' Text after position 255 of a line carrying a comment is dropped.
                        err = substr(fline, RestofLine, endpos + 2, 255)
                        fline = FirstofLine + RestofLine
                    ElseIf beginpos > 0 Then
                        err = substr(fline, fline, 1, beginpos - 1)
                    ElseIf endpos > 0 Then
                        err = substr(fline, fline, endpos + 2, 255)

                    End If
                    fline = RTrim(fline)
                Loop Until Len(fline) <> 0
            End If

            ' Example with fm "%": for "#COM %a%b%", position is 6, dtable is "COM", and fline
            ' keeps "%a%b%", including the leading separator.
            position = InStr(fline, fm, CompareMethod.Text)

            If position > 1 Then
                dtable = Trim(Mid(fline, 2, position - 2))
                fline = Mid(fline, position)
            Else
                ' Without a field marker after the first character, the name ends at the first
                ' space, or takes the whole rest of the line.
                position = InStr(fline, " ", CompareMethod.Text)
                If position > 1 Then
                    dtable = Trim(Mid(fline, 2, position - 2))
                    fline = Mid(fline, position)
                Else
                    dtable = Trim(Mid(fline, 2))
                    fline = ""

                End If
            End If
            ' An EOF record skips field parsing, leaving Start and nstart unchanged.
            If dtable = "EOF" Then GoTo ReadEnd

            ' Lines that do not start with the record marker are continuation lines and are
            ' appended to dline. The loop stops at the next record's header, which stays in fline.
            Do Until Mid(fline, 1, 1) = cm

                If (Len(fline) > 0) Then
                    dline = dline + fline
                    compl(dline, fm & " ")
                    compr(dline, " " & fm)

                End If

                fline = Reader.ReadLine
                ' The last physical line is never used as data. It is replaced by a synthetic EOF
                ' header, so the file must end with a line such as the "#EOF" that Write produces.
                If Reader.Peek = -1 Then
                    fline = cm + "EOF"
                End If

                beginpos = InStr(fline, "/*", CompareMethod.Text)
                endpos = InStr(fline, "*/", CompareMethod.Text)
                If beginpos > 0 And endpos > 0 Then
                    err = substr(fline, FirstofLine, 1, beginpos - 1)
                    err = substr(fline, RestofLine, endpos + 2, 255)
                    fline = FirstofLine + RestofLine
                ElseIf beginpos > 0 Then
                    err = substr(fline, fline, 1, beginpos - 1)
                ElseIf endpos > 0 Then
                    err = substr(fline, fline, endpos + 2, 255)

                End If
                fline = RTrim(fline)
            Loop

            ' A record with an empty table name is dropped, and its data is cleared by the next
            ' pass; parsing moves on to the header already in fline.
            If dtable <> "" Then Exit Do
            FirstLine = False
        Loop

        ' A caller can pass -1000 in nstart to skip splitting the record into fields.
        If nstart <> -1000 Then
            nstart = sfield(dline, fm, Start)
        End If

ReadEnd:
        If dtable = "EOF" Then
            Return 0
        ElseIf dtable <> EndOfFile Then
            Return 1
        Else
            Return 2
        End If

    End Function


    ''' <summary>
    ''' vult de parameter ToString met een gedeelte van de parameter FromString 
    ''' vanaf positie i1 tot en met positie i2
    ''' </summary>
    Shared Function substr(FromString As String, ByRef ToString As String, i1 As Integer, i2 As Integer) As Integer
        ' Example: substr("abcdef", s, 2, 4) sets s to "bcd" and returns 3. With i2 = i1 - 1, s
        ' becomes "" and 0 is returned. With a smaller i2, s is left unchanged and a negative
        ' value is returned. FromString is passed by value, so the same variable can be given for
        ' both strings.
        Dim l As Integer
        l = i2 - i1 + 1
        If l >= 0 Then
            ToString = Mid(FromString, i1, i2 - i1 + 1)
        End If
        Return l
    End Function

    ''' <summary>
    ''' Overwrites Filename with every row of every table in DSet, in the layout the importing
    ''' constructor reads.
    ''' </summary>
    Sub Write()

        Dim Writer As StreamWriter = New StreamWriter(Filename, False, System.Text.Encoding.Default)
        Dim table As DataTable
        Dim row As DataRow
        Dim fline As String
        Dim columnvalue As String
        Dim NewDatatable As String
        Dim colPos, recordTable As Integer

        Try
            ' Header line that RMark reads: "#" is the record marker and "%" the field marker.
            Writer.WriteLine("#%")

            For recordTable = 0 To DSet.Tables.Count - 1
                table = DSet.Tables.Item(recordTable)
                For Each row In table.Rows
                    ' Each value is followed by "%", so a row with values 1 and "x" becomes
                    ' "%1%"x"%".
                    fline = "%"
                    For colPos = 0 To table.Columns.Count - 1
                        If IsDBNull(row(colPos)) Then
                            columnvalue = ""
                        ElseIf row(colPos).GetType Is System.Type.GetType("System.Boolean") Then
                            columnvalue = row(colPos)

                        ElseIf row(colPos).GetType Is System.Type.GetType("System.Byte") Then
                            columnvalue = row(colPos)

                        ElseIf row(colPos).GetType Is System.Type.GetType("System.DateTime") Then
                            ' Same compact form that the reader's no-dash date branch parses.
                            columnvalue = Format(row(colPos), "yyyyMMdd HHmmss")

                        ElseIf row(colPos).GetType Is System.Type.GetType("System.Double") Then
                            ' Str always uses a period as decimal point and puts a leading space
                            ' before positive numbers; the Trim below removes that space.
                            columnvalue = Str(row(colPos))

                        ElseIf row(colPos).GetType Is System.Type.GetType("System.Int16") Then
                            columnvalue = row(colPos)

                        ElseIf row(colPos).GetType Is System.Type.GetType("System.Int32") Then
                            columnvalue = row(colPos)

                        ElseIf row(colPos).GetType Is System.Type.GetType("System.Integer") Then
                            columnvalue = row(colPos)

                        ElseIf row(colPos).GetType Is System.Type.GetType("System.Long") Then
                            columnvalue = row(colPos)

                        ElseIf row(colPos).GetType Is System.Type.GetType("System.Text") Then
                            columnvalue = """" & Trim(row(colPos)) & """"

                        ElseIf row(colPos).GetType Is System.Type.GetType("System.String") Then
                            columnvalue = """" & Trim(row(colPos)) & """"

                        ElseIf row(colPos).GetType Is System.Type.GetType("System.Single") Then
                            columnvalue = Str(row(colPos))

                        ElseIf row(colPos).GetType.Name = "SqlGeometry" Then
                            ' Geometry values have no text form here and are written as empty
                            ' fields.
                            columnvalue = ""

                        Else
                            columnvalue = Trim(row(colPos))

                        End If
                        fline = fline + Trim(columnvalue) + "%"
                    Next colPos
                    NewDatatable = UCase(table.TableName)
                    ' Example line: "#COM %"A1"%2005%". The table name is upper-cased, which the
                    ' case-insensitive comparisons on reading tolerate.
                    Writer.WriteLine("#" + NewDatatable + " " + fline)
                Next row
            Next recordTable
            ' Readdata turns the last physical line into the EOF record, so this line must stay
            ' last.
            Writer.WriteLine("#EOF")
        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally
            Writer.Close()
        End Try

    End Sub

End Class
