Option Compare Text

Imports System.IO
Imports System.Text

''' <summary>
''' Each line is one record of ";"-separated fields. The first field without its first character
''' names the table, and the rest fill Column1, Column2 and so on; "Tabc;4;5" adds a row to
''' table "abc" with Column1 = "4" and Column2 = "5".
''' </summary>
Public Class ImportCPTTxt2


    Public DSet As New DataSet

    Public Filename As String

    Public Sub New(ByVal Filename As String)
        'Purpose:  Imports a text file

        'Each field is flagged with header name and the entire line is one record
        'Expects that the same number of fields are provided for each record

        Dim SoundingData As New DataTable
        Dim SoundingDataRow As DataRow

        Dim ln As String = ""
        Dim LastLine As String = ""
        Dim HeaderName = ""
        Dim LastHeaderName = ""
        Dim Elements As String()
        Dim LineVals As String = ""

        ' Opened with the system ANSI code page and before the Try, so open errors reach the
        ' caller.
        Dim sr As New StreamReader(Filename, System.Text.Encoding.Default)

        Try
            Me.Filename = Filename

            'Read All Lines in File
            '-------------------------------

            Dim i As Integer
            Dim LineCnt As Integer = 0

            ln = Trim(sr.ReadLine)

            ' Only an empty line at the end of the file stops the loop, so the last non-blank
            ' line is still processed before the final read returns empty.
            Do


                ' Under Option Compare Text this ignores case, and it only catches a line
                ' equal to the last kept line.
                If ln = LastLine Then
                    'Repeated Line - Skip
                    '------------------------
                Else

                    LineCnt += 1

                    Elements = ln.Split(";")
                    HeaderName = Mid(Elements(0), 2)

                    If HeaderName = LastHeaderName Then

                    Else
                        ' A name seen earlier, even with other records in between, reuses its
                        ' table, so its records stay together.
                        If DSet.Tables.Contains(HeaderName) Then
                            'Header exists - Assign Data Table
                            '----------------------------------------------------------
                            SoundingData = DSet.Tables(HeaderName)

                        Else
                            'Header does not exist - Create Data Table
                            '----------------------------------------------------------
                            SoundingData = New DataTable(HeaderName)
                            ' The first record of a name fixes the column count. A later
                            ' record with more fields throws and ends the import; one with
                            ' fewer leaves DBNull.
                            For i = 1 To Elements.Length - 1
                                SoundingData.Columns.Add("Column" & Format(i))
                            Next
                            DSet.Tables.Add(SoundingData)
                        End If

                        LastHeaderName = HeaderName
                    End If

                    'Add new row to the table
                    '--------------------------------
                    SoundingDataRow = SoundingData.NewRow

                    For i = 1 To Elements.Length - 1
                        ' Shifted by one because field 0 is the table name.
                        SoundingDataRow.Item(i - 1) = Utilities.Strings.nulv(Elements(i), "")
                    Next


                    SoundingData.Rows.Add(SoundingDataRow)

                    LastLine = ln
                End If

                'Read Next Line
                '------------------
                ln = Trim(sr.ReadLine)

            Loop Until ln = "" AndAlso sr.Peek = -1
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            sr.Close()
        End Try

    End Sub


End Class
