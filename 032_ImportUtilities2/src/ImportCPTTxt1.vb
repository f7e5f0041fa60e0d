Option Compare Text

Imports System.IO
Imports System.Text

''' <summary>
''' Reads one tab-separated file into DSet: a one-row "Header" table of text values and a "Data"
''' table of Double columns, one row per reading line.
''' </summary>
Public Class ImportCPTTxt1


    Public DSet As New DataSet

    Public Filename As String


    Public Sub New(ByVal Filename As String)


        'Import Text File in ASCII Format

        'Data is assumed to be in the following order

        'Header section starts at the line beginning with % and contains tab separated text in a non tabular format
        'Data section follows the line beginning with # and is arranged in columns for each channel and the header row contains the channel names

        'Header would be imported into a datatable where each line is assumed to be a key/value


        Dim SoundingData As DataTable
        Dim SoundingDataRow As DataRow

        Dim MeasuredData As DataTable
        Dim MeasuredDataRow As DataRow


        Dim ln As String
        Dim HeaderName = ""
        Dim LastHeaderName = ""
        Dim FieldCnt As Integer = 0
        Dim Values As String()
        Dim LineVals As String = ""
        Dim Value As String

        Dim IsHeaderSection As Boolean = False
        Dim IsDataSection As Boolean = False

        ' Opened with the system ANSI code page and before the Try, so an error opening the
        ' file reaches the caller instead of the message box.
        Dim sr As New StreamReader(Filename, System.Text.Encoding.Default)

        Try
            Me.Filename = Filename

            'Read All Lines in File
            '-------------------------------
            Dim i As Integer
            Dim LineCnt As Integer = 0

            'Store header in Header datatable
            '----------------------------------------------
            SoundingData = New DataTable()
            SoundingData.TableName = "Header"
            ' The single header row is attached before it has any columns; each header line
            ' later adds a column and writes its value into this row.
            SoundingDataRow = SoundingData.NewRow
            SoundingData.Rows.Add(SoundingDataRow)
            DSet.Tables.Add(SoundingData)

            'Store measured data in Data datatable
            '-------------------------------------------------
            MeasuredData = New DataTable
            MeasuredData.TableName = "Data"
            DSet.Tables.Add(MeasuredData)

            Do

                ln = Trim(sr.ReadLine)
                LineCnt += 1

                If Mid(ln, 1, 1) = "%" Then
                    'Start of the Header Section
                    '------------------------------------------

                    IsHeaderSection = True

                ElseIf Mid(ln, 1, 1) = "#" Then

                    ' Column names come from the first non-blank line after the "#" line.
                    Do
                        'Skip Blank Line
                        '-----------------------------------
                        ln = Trim(sr.ReadLine)
                    Loop While ln = ""

                    Values = ln.Split(vbTab)

                    For Each Value In Values
                        ' Every channel is Double. A repeated name, compared without case,
                        ' throws DuplicateNameException and ends the import at the message
                        ' box.
                        MeasuredData.Columns.Add(Value, GetType(Double))
                        FieldCnt += 1
                    Next

                    ' Cleared so no line after the "#" line is taken as header.
                    IsHeaderSection = False
                    IsDataSection = True

                ElseIf IsHeaderSection = True Then

                    Values = ln.Split(vbTab)

                    ' Only the first two fields count, and lines without a tab are ignored. A
                    ' key seen twice throws when its column is added again.
                    If Values.Length > 1 Then

                        SoundingData.Columns.Add(Values(0))

                        SoundingDataRow.Item(Values(0)) = Values(1)
                    End If

                ElseIf IsDataSection = True Then

                    Values = ln.Split(vbTab)

                    ' Fields beyond the channel count are dropped, and missing trailing fields
                    ' stay DBNull.
                    If Values.Length > 1 Then
                        MeasuredDataRow = MeasuredData.NewRow

                        For i = 0 To FieldCnt - 1
                            If Values.Length > i Then

                                LineVals = Values(i)

                                'Modify Values for numerical issues
                                '----------------------------------------------------------------------------------
                                Utilities.Strings.change(LineVals, ",", ".")

                                ' Text that is not a number becomes 0, not an error.
                                MeasuredDataRow.Item(i) = Val(Trim(LineVals))

                            End If
                        Next

                        MeasuredData.Rows.Add(MeasuredDataRow)
                    End If

                End If

            Loop Until sr.Peek = -1
        Catch ex As Exception
            ' The constructor still returns, and DSet keeps whatever was read before the
            ' failure.
            MsgBox(ex.ToString)
        Finally
            sr.Close()
        End Try

    End Sub

End Class
