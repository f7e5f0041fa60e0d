' Parses an AGS file into DSet and writes DSet back as AGS 4 text. The reading constructor splits
' each non-blank line with SplitLine and picks the line's meaning from its first field. DTab and
' DRow carry the current group and its last row across lines, so heading, data and continuation
' lines act on the latest group. Option Compare Text makes the = tests on keys ignore case.
Option Compare Text

Imports System.IO
Imports System.Text
Imports Utilities
Imports MetaDataUtilities2

''' <summary>
''' Reads an AGS file (AGS 3.1: "**GROUP", "*HEADING", "&lt;UNITS&gt;", "&lt;CONT&gt;" rows; AGS 4:
''' "GROUP", "HEADING", "UNIT", "TYPE", "DATA" rows) into DSet, one table a group with a text
''' column a heading, and writes every table of a DataSet back out as AGS 4.
''' </summary>
Public Class ImportAGS
    ''' <summary>
    ''' When Nothing, Write leaves every unit empty.
    ''' </summary>
    Public MetaDB As metaDB
    Public DSet As New DataSet
    Public Filename As String

    Public Sub New(ByVal MetaDB As metaDB, ByVal Filename As String)
        Dim DTab As DataTable = Nothing
        Dim DRow As DataRow = Nothing
        Try
            Me.MetaDB = MetaDB
            Me.Filename = Filename
            DSet = New DataSet(FindName(Filename))
            For Each Line In File.ReadAllLines(Filename, Encoding.Default)
                If Trim(Line) = "" Then Continue For
                Dim Fields = SplitLine(Line)
                ' A GROUP line with no second field makes Fields(1) throw, which ends the whole
                ' read through the Catch.
                Dim Key As String = Fields(0)
                If Key = "GROUP" Then
                    DTab = AddGroup(Fields(1))
                ElseIf Key.StartsWith("**") Then
                    ' "**PROJ" gives table PROJ; this must be tested before the single "*", which
                    ' "**PROJ" also matches.
                    DTab = AddGroup(Mid(Key, 3))
                ElseIf Key = "HEADING" Then
                    ' Names already present are skipped, so a group met twice keeps its columns; a
                    ' HEADING before any GROUP throws on the Nothing table.
                    For i = 1 To Fields.Count - 1
                        If Not DTab.Columns.Contains(Fields(i)) Then DTab.Columns.Add(Fields(i), GetType(String))
                    Next
                ElseIf Key.StartsWith("*") Then
                    ' AGS 3.1 marks every heading, the first included, with "*": "*HOLE_ID" gives
                    ' HOLE_ID.
                    For Each Field In Fields
                        Dim Heading = Mid(Field, 2)
                        If Not DTab.Columns.Contains(Heading) Then DTab.Columns.Add(Heading, GetType(String))
                    Next
                ElseIf Key = "UNIT" Or Key = "TYPE" Or Key = "<UNITS>" Then
                ElseIf Key = "DATA" Then
                    ' UNIT, TYPE and <UNITS> lines fall into the empty branch above, so units are
                    ' not read; DATA values start at field 1, so field 1 fills column 0.
                    DRow = DTab.NewRow
                    SetValues(DRow, Fields, 1)
                    DTab.Rows.Add(DRow)
                ElseIf Key = "<CONT>" Then
                    ' A continuation row fills the cells it holds in the row before it.
                    For i = 1 To Math.Min(Fields.Count, DTab.Columns.Count) - 1
                        ' AGS 3.1 values start at field 0, so field i matches column i; the Min
                        ' keeps i inside both lists, e.g. 5 fields and 3 columns give i = 1 to 2.
                        If Fields(i) <> "" Then DRow(i) = Utilities.Strings.nz(DRow(i), "") & Fields(i)
                    Next
                ElseIf Not IsNothing(DTab) Then
                    ' Other lines are AGS 3.1 data rows; lines before the first group are dropped.
                    DRow = DTab.NewRow
                    SetValues(DRow, Fields, 0)
                    DTab.Rows.Add(DRow)
                End If
            Next
            ' Marks every row Unchanged; after an error this is skipped and the rows stay Added.
            DSet.AcceptChanges()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' For Write: Filename is the file to make, DSet the tables to put in it.
    ''' </summary>
    Public Sub New(ByVal MetaDB As metaDB, ByVal Filename As String, ByVal DSet As DataSet)
        Me.MetaDB = MetaDB
        Me.Filename = Filename
        Me.DSet = DSet
    End Sub

    Public Sub Write()
        Try
            Using SW As New StreamWriter(Filename, False, Encoding.Default)
                For Each DTab As DataTable In DSet.Tables
                    Dim metaTable As metaDBTable = Nothing
                    If Not IsNothing(MetaDB) Then metaTable = MetaDB.metaDBTables.Find(metaDBTable.FindByDBTable(DTab.TableName))
                    Dim Headings, Units, Types As New List(Of String)
                    For Each Col As DataColumn In DTab.Columns
                        Headings.Add(Col.ColumnName)
                        Dim metaColumn As metaDBColumn = Nothing
                        If Not IsNothing(metaTable) Then metaColumn = metaTable.MetaDBColumns.Find(metaDBColumn.FindByColumn(Col.ColumnName))
                        Units.Add(If(IsNothing(metaColumn), "", Utilities.Strings.nz(metaColumn.Unit, "")))
                        Types.Add("X")
                    Next
                    SW.WriteLine(JoinLine("GROUP", New List(Of String) From {DTab.TableName}))
                    SW.WriteLine(JoinLine("HEADING", Headings))
                    SW.WriteLine(JoinLine("UNIT", Units))
                    SW.WriteLine(JoinLine("TYPE", Types))
                    For Each DRow As DataRow In DTab.Rows
                        ' A deleted row's values cannot be read through ItemArray.
                        If DRow.RowState = DataRowState.Deleted Then Continue For
                        SW.WriteLine(JoinLine("DATA", DRow.ItemArray.Select(Function(v) Utilities.Strings.nz(v, "").ToString).ToList))
                    Next
                    SW.WriteLine()
                Next
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Function AddGroup(ByVal Group As String) As DataTable
        ' A repeated group name returns its existing table, so the group's later rows append to
        ' it.
        If DSet.Tables.Contains(Group) Then Return DSet.Tables(Group)
        Return DSet.Tables.Add(Group)
    End Function

    ''' <summary>
    ''' A row with more values than the group has headings is an error in the file: it is reported.
    ''' </summary>
    Private Sub SetValues(ByVal DRow As DataRow, ByVal Fields As List(Of String), ByVal First As Integer)
        ' Fewer values are allowed, and empty fields leave their cells null; e.g. 6 fields at
        ' offset 1 are 5 values, which throws for 4 columns.
        If Fields.Count - First > DRow.Table.Columns.Count Then
            Throw New InvalidDataException("AGS group " & DRow.Table.TableName & ": a row has " & (Fields.Count - First) & " values for " & DRow.Table.Columns.Count & " headings")
        End If
        For i = First To Fields.Count - 1
            If Fields(i) <> "" Then DRow(i - First) = Fields(i)
        Next
    End Sub

    ''' <summary>
    ''' Splits a line of quoted fields separated by commas; a doubled quote stands for one quote.
    ''' </summary>
    Private Shared Function SplitLine(ByVal Line As String) As List(Of String)
        Dim Fields As New List(Of String)
        Dim SB As New StringBuilder
        Dim InQuotes As Boolean = False
        Dim i = 0
        Do While i < Line.Length
            Dim c = Line(i)
            If c = """"c Then
                ' A doubled quote inside quotes adds one quote and skips the second, so "b""c"
                ' gives b"c; other quotes only toggle InQuotes and are dropped.
                If InQuotes AndAlso i + 1 < Line.Length AndAlso Line(i + 1) = """"c Then
                    SB.Append(""""c) : i += 1
                Else
                    InQuotes = Not InQuotes
                End If
            ElseIf c = ","c AndAlso Not InQuotes Then
                Fields.Add(SB.ToString) : SB.Clear()
            Else
                SB.Append(c)
            End If
            i += 1
        Loop
        ' Added even when empty, so n commas outside quotes give n+1 fields.
        Fields.Add(SB.ToString)
        Return Fields
    End Function

    Private Shared Function JoinLine(ByVal Key As String, ByVal Values As List(Of String)) As String
        ' Inverse of SplitLine: every value is quoted with inner quotes doubled, so DATA with b"c
        ' gives "DATA","b""c".
        Return """" & Key & """," & String.Join(",", Values.Select(Function(v) """" & v.Replace("""", """""") & """"))
    End Function
End Class
