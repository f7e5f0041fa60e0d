' Parses an SGF text file into DSet as up to three tables, Header, Data and Remarks, all keyed by
' an integer HID column. A marker line "$", "#" or "#$" makes the next content line decide the
' current table: header keys HA=, HB=, HK= or HX= pick Header and start a new HID, a line starting
' D= or AD= picks Data, and anything else picks Remarks. Getfa splits every line into name/value
' pairs whose names become columns as they first appear. After reading, empty Data cells are
' filled from the row above, and relations join Header to Data and Remarks on HID.
Option Compare Text

Imports System.Data.OleDb
Imports System.Text


Public Class ImportSGF

    Public DSet As New DataSet

    Public Filename As String

    ''' <summary>
    ''' Import SGF files
    ''' </summary>
    ''' <param name="Filename"></param>
    ''' <remarks>
    ''' </remarks>
    Sub New(Filename As String)

        Dim FLine As String
        Dim Tab As New DataTable
        Dim Row As DataRow = Nothing
        Dim FTemp As DataRow
        Dim NFTemp As DataRow
        Dim TabName As String = ""
        Dim nc As Integer
        Dim nr As Integer
        Dim c As Integer
        ' Reused for each line, since Getfa replaces it with that line's name/value pairs.
        Dim Array() As f = Nothing
        ' True only between a marker line and the next content line, so later lines stay in
        ' whichever table that line chose.
        Dim SGF As Boolean

        ' Opened before the Try, so a missing or unreadable file throws to the caller instead of
        ' showing the message box.
        Dim srReader As System.IO.StreamReader = _
          New System.IO.StreamReader(Filename, Encoding.Default)

        Try

            Me.Filename = Filename

            nr = 0
            nc = 0
            TabName = ""

            Do
                FLine = Trim(srReader.ReadLine)
                nr = nr + 1
                ' Continue Do still evaluates the Loop Until test, so trailing blank lines end the
                ' loop.
                If FLine = "" Then
                    Continue Do
                End If

                Select Case FLine
                    ' XDUMP lines are ignored.
                    Case "XDUMP"
                    Case "$", "#", "#$"
                        SGF = True
                    Case Else
                        Getfa(FLine, Array)
                        If SGF Then
                            If FLine.Contains("HA=") OrElse FLine.Contains("HB=") OrElse FLine.Contains("HK=") OrElse FLine.Contains("HX=") Then
                                If Not DSet.Tables.Contains("Header") Then
                                    Tab = New DataTable("Header")
                                    Tab.Columns.Add("HID", GetType(Integer))
                                    ' Allows one Header row per HID, which the relations below
                                    ' need on their parent column.
                                    Tab.Columns("HID").Unique = True
                                    DSet.Tables.Add(Tab)
                                Else
                                    Tab = DSet.Tables("Header")
                                End If
                                TabName = "Header"
                                ' nc counts header sections, and Data and Remarks rows read
                                ' afterwards carry the same number; for example, rows after the
                                ' second header get HID 2.
                                nc = nc + 1
                            ElseIf FLine.Length > 3 AndAlso (FLine.Substring(0, 2) = "D=" OrElse FLine.Substring(0, 3) = "AD=") Then
                                If Not DSet.Tables.Contains("Data") Then
                                    Tab = New DataTable("Data")
                                    Tab.Columns.Add("HID", GetType(Integer))
                                    DSet.Tables.Add(Tab)
                                Else
                                    Tab = DSet.Tables("Data")
                                End If
                                TabName = "Data"
                            Else
                                If Not DSet.Tables.Contains("Remarks") Then
                                    Tab = New DataTable("Remarks")
                                    Tab.Columns.Add("HID", GetType(Integer))
                                    DSet.Tables.Add(Tab)
                                Else
                                    Tab = DSet.Tables("Remarks")
                                End If
                                TabName = "Remarks"
                            End If
                            SGF = False
                        End If
                        For c = 0 To Array.Length - 1
                            If Not Array(c).Column = "" Then
                                If Not Tab.Columns.Contains(Array(c).Column) Then
                                    ' Columns added by name alone are String columns, so every
                                    ' value is stored as text.
                                    Tab.Columns.Add(Array(c).Column)
                                End If
                            End If
                        Next
                        ' A new row starts only when the line matches its table's kind; otherwise
                        ' its fields are written into the previous row. A Data-section line
                        ' without D= or AD= therefore adds to the last data row, while every
                        ' Remarks line gets its own row.
                        If TabName = "Header" AndAlso (FLine.Contains("HA=") OrElse FLine.Contains("HB=") OrElse FLine.Contains("HK=") OrElse FLine.Contains("HX=")) Then
                            Row = Tab.NewRow
                            Tab.Rows.Add(Row)
                        ElseIf TabName = "Data" And FLine.Length > 3 AndAlso (FLine.Substring(0, 2) = "D=" OrElse FLine.Substring(0, 3) = "AD=") Then
                            Row = Tab.NewRow
                            Tab.Rows.Add(Row)
                        ElseIf TabName = "Remarks" Then
                            Row = Tab.NewRow
                            Tab.Rows.Add(Row)
                        End If
                        ' HID ties the row to the current header section, and header rows carry
                        ' their own number.
                        Row("HID") = nc
                        For c = 0 To Array.Length - 1
                            If Not Array(c).Column = "" Then
                                ' If a name repeats within one line, the later value wins.
                                Row(Array(c).Column) = Array(c).Value
                            End If
                        Next
                End Select

            Loop Until srReader.Peek() = -1

            'copy discarded lines back into data records

            If Me.DSet.Tables.Contains("Data") Then
                ' Fills down in row order: a DBNull cell takes the value of the row above. A value
                ' given once therefore carries through later rows that leave it out, across header
                ' sections as well.
                Tab = DSet.Tables("Data")
                For nr = 1 To Tab.Rows.Count - 1
                    NFTemp = Tab.Rows(nr - 1)
                    FTemp = Tab.Rows(nr)
                    For c = 0 To Tab.Columns.Count - 1
                        If IsDBNull(FTemp(c)) And Not IsDBNull(NFTemp(c)) Then
                            FTemp(c) = NFTemp(c)
                        End If
                    Next
                Next
            End If

            'add relations

            If Me.DSet.Tables.Contains("Header") AndAlso Me.DSet.Tables.Contains("Data") Then
                ' By default Relations.Add also creates a foreign key, so a Data or Remarks HID
                ' with no Header row, such as 0 for lines before any header, makes it throw into
                ' the Catch.
                Me.DSet.Relations.Add("HeaderData", Me.DSet.Tables("Header").Columns("HID"), Me.DSet.Tables("Data").Columns("HID"))
            End If

            If Me.DSet.Tables.Contains("Header") AndAlso Me.DSet.Tables.Contains("Remarks") Then
                Me.DSet.Relations.Add("HeaderRemarks", Me.DSet.Tables("Header").Columns("HID"), Me.DSet.Tables("Remarks").Columns("HID"))
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs even when parsing fails.
            srReader.Close()
        End Try


    End Sub

    ''' <summary>
    ''' One name/value pair parsed from a comma-separated part of a line.
    ''' </summary>
    Public Structure f
        Public Column As String
        Public Value As String
    End Structure

    ''' <summary>
    ''' Splits a line on commas and turns each part into one f. A part starting with "%" and longer
    ''' than 16 characters becomes a Time value, a part containing "=" becomes a name and value, and
    ''' anything else is stored under the name "Line".
    ''' </summary>
    Public Sub Getfa(FLine As String, ByRef fa() As f)

        Dim Line As String
        Dim Format() As String
        Dim Parts() As String
        Dim i As Integer
        Dim Sz As Integer

        Try

            'split into string array
            Parts = FLine.Split(",")
            Sz = Parts.Length
            ' ReDim gives fresh elements, so nothing from the previous line's pairs remains.
            ReDim fa(0 To Sz - 1)


            For i = 0 To Sz - 1

                fa(i).Value = ""
                Line = Parts(i)

                If Mid(Line, 1, 1) = "%" And Len(Line) > 16 Then  'time

                    fa(i).Column = "Time"
                    Line = Trim(Mid(Line, 2))
                    ' Regroups the digits into a timestamp, so "12345678901234567" becomes
                    ' "1234-56-78 90:12:34:567".
                    Line = Mid(Line, 1, 4) & "-" & Mid(Line, 5, 2) & "-" & _
                           Mid(Line, 7, 2) & " " & Mid(Line, 9, 2) & ":" & _
                           Mid(Line, 11, 2) & ":" & Mid(Line, 13, 2) & ":" & Mid(Line, 15, 3)
                    fa(i).Value = Trim(Line)

                ElseIf InStr(Line, "=") > 0 Then  ' contains "=": PARAMETER=VALUE

                    ' Only the text between the first and second "=" is kept, so "A=B=C" gives
                    ' name A and value B.
                    Format = Line.Split("=")
                    If Format.Length > 0 Then
                        fa(i).Column = Trim(Format(0))
                    End If
                    If Format.Length > 1 Then
                        fa(i).Value = Trim(Format(1))
                    End If

                    ' KD values get the same regrouping after their spaces are removed.
                    If fa(i).Column = "KD" Then
                        Line = fa(i).Value.Replace(" ", "")

                        Line = Mid(Line, 1, 4) & "-" & Mid(Line, 5, 2) & "-" & _
                               Mid(Line, 7, 2) & " " & Mid(Line, 9, 2) & ":" & _
                               Mid(Line, 11, 2) & ":" & Mid(Line, 13, 2) & ":" & Mid(Line, 15, 3)

                        fa(i).Value = Trim(Line)

                    End If

                Else
                    fa(i).Column = "Line"
                    fa(i).Value = Trim(Line)
                End If

            Next

        Catch ex As Exception
            ' Errors are shown, and fa keeps the elements filled so far, which the caller still
            ' uses.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
