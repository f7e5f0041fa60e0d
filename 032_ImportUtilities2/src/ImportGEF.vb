' Reads a text file in which lines starting with "#" are key=value header entries and all other
' lines are space-separated numeric rows, and loads it into a DataSet. All the work happens in the
' constructor, which builds three tables. "Point" gets one row of point metadata, "Header" keeps
' every header line as raw fields, and "Data" gains one Double column per COLUMNINFO header.
' Header order matters: StartTime reuses the date parts set by StartDate, and data rows take only
' as many values as the last COLUMN entry set. Option Compare Text makes the token comparisons and
' InStr lookups case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Text
Imports System.Math
Imports Utilities
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.Windows.Documents.Spreadsheet.Utilities
Imports Telerik.Windows.Documents.Core
Imports System.Windows
Imports Telerik.Windows.Documents.Spreadsheet.PropertySystem
Imports Telerik.Windows.Documents.Spreadsheet.Expressions.Functions
Imports Telerik.Windows.Documents.Spreadsheet.Utils
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml
Imports Telerik.Windows.Documents.Spreadsheet.Expressions

Public Class ImportGEF

    ''' <summary>
    ''' Holds the three tables after construction, including any rows loaded before an error stopped
    ''' the read.
    ''' </summary>
    Public DSet As System.Data.DataSet
    Public Filename As String

    Public Sub New(ByVal Filename As String)

        Me.DSet = New DataSet

        Dim Reader As System.IO.StreamReader
        ' The reader is opened outside the Try, so if opening fails the exception leaves the
        ' constructor instead of reaching the message box.
        Reader = New StreamReader(Filename, System.Text.Encoding.Default)
        Dim PointsTable As New System.Data.DataTable
        Dim PointsRow As DataRow

        Dim HeaderTable As New System.Data.DataTable
        Dim HeaderRow As DataRow

        Dim DataTable As New System.Data.DataTable
        Dim DataRow As DataRow

        Dim Line As String
        Dim PrevToken As String = ""
        Dim PrevTokenNo As String = ""
        Dim PrevColTokenNo As String = ""
        Dim PrevColToken As String = ""
        Dim ColCount As Integer = 0
        Dim Token As String
        Dim Cols() As String
        Dim year As Integer
        Dim Month As Integer
        Dim Day As Integer
        Dim Hour As Integer
        Dim Minute As Integer
        Dim Seconds As Integer
        Dim TestId As String = ""

        Try
            Me.Filename = Filename
            Dim i As Integer
            Dim Dataline As Integer = 0

            With PointsTable
                .TableName = "Point"
                .Columns.Add("ProjectId")
                .Columns.Add("ProjectName")
                .Columns.Add("TestId")
                .Columns.Add("StartDate", GetType(Date))
                .Columns.Add("X", GetType(Double))
                .Columns.Add("Y", GetType(Double))
                .Columns.Add("Z", GetType(Double))
                ' The single Point row is added up front, and later header lines fill its fields;
                ' any field never mentioned stays DBNull.
                PointsRow = .NewRow
                .Rows.Add(PointsRow)
                Me.DSet.Tables.Add(PointsTable)
            End With

            With HeaderTable
                .TableName = "Header"
                .Columns.Add("Token")
                .Columns.Add("TokenNo")
                .Columns.Add("Col1")
                .Columns.Add("Col2")
                .Columns.Add("Col3")
                .Columns.Add("Col4")
                .Columns.Add("Col5")
                .Columns.Add("Col6")
                .Columns.Add("Col7")
                .Columns.Add("Col8")
                .Columns.Add("Col9")
                Me.DSet.Tables.Add(HeaderTable)
            End With

            With DataTable
                .TableName = "Data"
                Me.DSet.Tables.Add(DataTable)
            End With

            Do
                Line = Trim(Reader.ReadLine())
                Dataline += 1
                Cols = Line.Split(",")
                Token = Cols(0)
                If Mid(Token, 1, 1) = "#" Then
                    Token = Mid(Token, 2)
                    ' For "#COLUMNINFO= 1, m", Cols(0) is "#COLUMNINFO= 1", so Token becomes
                    ' "COLUMNINFO= 1", i is 11, PrevToken is "COLUMNINFO" and PrevTokenNo is "1".
                    i = InStr(Token, "=")
                    If i > 0 Then
                        PrevToken = Trim(Mid(Token, 1, i - 1))
                        PrevTokenNo = Trim(Mid(Token, i + 1))
                    Else
                        PrevToken = ""
                        PrevTokenNo = ""
                    End If
                    ' This is a containment test rather than an equality test. Columns are added
                    ' in the order the headers appear, and data values are later stored by
                    ' position, not by the number in the name.
                    If InStr(PrevToken, "COLUMNINFO") > 0 Then
                        DataTable.Columns.Add("Col" & PrevTokenNo, GetType(Double))
                    ElseIf PrevToken = "COLUMN" Then
                        ' Val turns a non-numeric count into 0, and then no values are stored for
                        ' any data line.
                        ColCount = Val(PrevTokenNo)

                    ElseIf PrevToken = "ProjectId" Then
                        PointsRow("ProjectId") = PrevTokenNo
                    ElseIf PrevToken = "ProjectName" Then
                        PointsRow("ProjectName") = PrevTokenNo

                    ElseIf PrevToken = "StartDate" Then
                        ' The year comes from the text after "=", and the month and day come from
                        ' the next two comma fields.
                        year = PrevTokenNo
                        Month = Val(Cols(1))
                        Day = Val(Cols(2))
                        PointsRow("StartDate") = DateSerial(year, Month, Day)

                    ElseIf PrevToken = "StartTime" Then
                        Hour = PrevTokenNo
                        Minute = Val(Cols(1))
                        Seconds = Val(Cols(2))
                        ' This needs the StartDate line to come first; otherwise year, month and
                        ' day are still 0, the Date constructor throws, and reading stops in the
                        ' Catch.
                        PointsRow("StartDate") = New Date(year, Month, Day, Hour, Minute, Seconds)

                    ElseIf PrevToken = "TestId" Then
                        PointsRow("TestId") = PrevTokenNo

                    ElseIf PrevToken = "XYId" Then
                        PointsRow("X") = Val(Cols(1))
                        PointsRow("Y") = Val(Cols(2))
                    ElseIf PrevToken = "ZId" Then
                        PointsRow("Z") = Val(Cols(1))

                    ElseIf PrevToken = "MEASUREMENTTEXT" Then
                        ' Each entry adds a new column named with its number. A repeated number
                        ' makes Columns.Add throw, which ends the read.
                        PointsTable.Columns.Add("MEASUREMENTTEXT" & PrevTokenNo)
                        PointsRow("MEASUREMENTTEXT" & PrevTokenNo) = Cols(1)
                    ElseIf PrevToken = "MEASUREMENTVAR" Then
                        PointsTable.Columns.Add("MEASUREMENTVAR" & PrevTokenNo, GetType(Double))
                        PointsRow("MEASUREMENTVAR" & PrevTokenNo) = Val(Cols(1))

                    End If

                    ' Every header line is recorded here, whether or not it matched. Lines without
                    ' "=" store empty Token and TokenNo, and fields past the ninth are dropped.
                    HeaderRow = HeaderTable.NewRow
                    HeaderRow("Token") = PrevToken
                    HeaderRow("TokenNo") = PrevTokenNo
                    If Cols.Length > 1 Then HeaderRow("Col1") = Trim(Cols(1))
                    If Cols.Length > 2 Then HeaderRow("Col2") = Trim(Cols(2))
                    If Cols.Length > 3 Then HeaderRow("Col3") = Trim(Cols(3))
                    If Cols.Length > 4 Then HeaderRow("Col4") = Trim(Cols(4))
                    If Cols.Length > 5 Then HeaderRow("Col5") = Trim(Cols(5))
                    If Cols.Length > 6 Then HeaderRow("Col6") = Trim(Cols(6))
                    If Cols.Length > 7 Then HeaderRow("Col7") = Trim(Cols(7))
                    If Cols.Length > 8 Then HeaderRow("Col8") = Trim(Cols(8))
                    If Cols.Length > 9 Then HeaderRow("Col9") = Trim(Cols(9))
                    HeaderTable.Rows.Add(HeaderRow)
                Else
                    change(Line, "  ", " ")
                    change(Line, "  ", " ")
                    change(Line, "  ", " ")
                    Cols = Line.Split(" ")
                    DataRow = DataTable.NewRow
                    ' This reads at most ColCount values. For "0.1 2.5 3" with ColCount 3, the row
                    ' gets 0.1, 2.5 and 3; missing values stay DBNull, extra ones are ignored, and
                    ' Val turns non-numeric text into 0.
                    For i = 0 To ColCount - 1
                        If Cols.Length > i Then DataRow(i) = Val(Trim(Cols(i)))
                    Next
                    DataTable.Rows.Add(DataRow)
                End If
            Loop Until Reader.Peek = -1
        Catch ex As Exception
            ' Any error is shown in a message box and the constructor returns normally, so callers
            ' receive a partly filled DSet without an exception.
            MsgBox(ex.ToString)
        Finally
            Reader.Close()
        End Try

    End Sub

End Class
