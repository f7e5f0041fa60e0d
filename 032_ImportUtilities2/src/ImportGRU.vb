Option Compare Text

Imports System.IO
Imports Utilities.Strings
Imports DBUtilities
Imports MetaDataUtilities2
Imports Utilities

''' <summary>
''' Reads one GRU file into nine tables: a "Header" row, one row per calibration section, and
''' one "Data" row per reading line.
''' </summary>
Public Class ImportGRU

    'Class would import the GRU file into rows and columns in memory regardless of naming conventions of the contents
    '------------------------------------------------------------------

    Public DSet As New DataSet

    Public Filename As String

    ''' <summary>
    ''' StreamReader without an encoding reads UTF-8 or the encoding named by a byte order mark,
    ''' unlike the CPT readers. It is opened before the Try, so open errors reach the caller.
    ''' </summary>
    Public Sub New(ByVal Filename As String)

        'Read all the lines of the file
        Dim sr As New StreamReader(Filename)

        'Store the Header rows in a datatable
        Dim HeaderDT As New DataTable("Header")
        Dim HeaderDR As DataRow = Nothing

        'Store the data in a datatable
        Dim NominalValueDT As New DataTable("NominalValue")
        Dim NominalValueDR As DataRow = Nothing

        'Store the data in a datatable
        Dim ExcitationDT As New DataTable("Excitation")
        Dim ExcitationDR As DataRow = Nothing

        'Store the data in a datatable
        Dim SensitivityDT As New DataTable("Sensitivity")
        Dim SensitivitytDR As DataRow = Nothing

        'Store the data in a datatable
        Dim ScalingFactorsDT As New DataTable("ScalingFactors")
        Dim ScalingFactorsDR As DataRow = Nothing

        'Store the data in a datatable
        Dim ScalingOffsetsDT As New DataTable("ScalingOffsets")
        Dim ScalingOffsetsDR As DataRow = Nothing

        'Store the data in a datatable
        Dim ZeroOffsetsBeforeTestingDT As New DataTable("ZeroOffsetsBeforeTesting")
        Dim ZeroOffsetsBeforeTestingDR As DataRow = Nothing

        'Store the data in a datatable
        Dim DataDT As New DataTable("Data")
        Dim DataDR As DataRow = Nothing

        'Store the data in a datatable
        Dim ZeroOffsetsAfterTestingDT As New DataTable("ZeroOffsetsAfterTesting")
        Dim ZeroOffsetsAfterTestingDR As DataRow = Nothing


        'Add the datatable to the class dataset
        '------------------------------------------
        DSet.Tables.Add(HeaderDT)
        ' All tables are added before reading, so each exists, possibly empty, whether or not
        ' its section appears.
        DSet.Tables.Add(NominalValueDT)
        DSet.Tables.Add(ExcitationDT)
        DSet.Tables.Add(SensitivityDT)
        DSet.Tables.Add(ScalingFactorsDT)
        DSet.Tables.Add(ScalingOffsetsDT)
        DSet.Tables.Add(ZeroOffsetsBeforeTestingDT)
        DSet.Tables.Add(DataDT)
        DSet.Tables.Add(ZeroOffsetsAfterTestingDT)

        Dim ln As String
        Dim CurrentSection As String = ""
        Dim ColumnName As String = ""
        Dim ColumnVal As String = ""
        Dim ColumnUnit As String = ""
        Dim LineCnt As Integer = 0
        Dim FoundColumn As DataColumn
        Dim DataVals As String()
        Dim MultipleDVal As String
        Dim DataElements As String()
        ' A data field's name and value may be separated by either ':' or ';'.
        Dim DataDelimiter As Char() = {":"c, ";"c}
        Dim LastFile As String = ""


        Try

            Me.Filename = Filename

            Dim Dpos1, Dpos2, ElementCnt As Integer
            ElementCnt = 0

            'For each line in the file 
            '-------------------------

            Do

                ln = Trim(sr.ReadLine)


                ' Markers are found anywhere in the line, ignoring case. Each marker branch
                ' reads the next line at once, so the marker line is never parsed as a value
                ' and the following line is handled in this same pass.
                If InStr(ln, "<GORILLA! header>", CompareMethod.Text) > 0 Then

                    CurrentSection = "Header"

                    'Setup a unique id column for each header record
                    HeaderDT.Columns.Add("HID", GetType(Integer))
                    ' HID links header and data rows. Because the column is added here, a
                    ' second header marker throws DuplicateNameException and ends the import
                    ' at the message box.
                    HeaderDT.Columns("HID").Unique = True

                    'add the first header row
                    HeaderDR = HeaderDT.NewRow

                    ' Every data row also gets HID 1, so all readings belong to this one
                    ' header row.
                    HeaderDR("HID") = 1

                    'Add the first data row to the datatable
                    HeaderDT.Rows.Add(HeaderDR)

                    'Read the next line
                    ln = Trim(sr.ReadLine)

                ElseIf InStr(ln, "[NOMINAL VALUE]", CompareMethod.Text) > 0 Then

                    ' The section row is attached now; each following line adds a column and
                    ' writes into this row.
                    CurrentSection = "NominalValue"

                    'add the first header row
                    NominalValueDR = NominalValueDT.NewRow

                    'Add the first data row to the datatable
                    NominalValueDT.Rows.Add(NominalValueDR)

                    'Read the next line
                    ln = Trim(sr.ReadLine)

                ElseIf InStr(ln, "[EXCITATION]", CompareMethod.Text) > 0 Then

                    CurrentSection = "Excitation"

                    'add the first header row
                    ExcitationDR = ExcitationDT.NewRow

                    'Add the first data row to the datatable
                    ExcitationDT.Rows.Add(ExcitationDR)

                    'Read the next line
                    ln = Trim(sr.ReadLine)

                ElseIf InStr(ln, "[SENSITIVITY]", CompareMethod.Text) > 0 Then

                    CurrentSection = "Sensitivity"

                    'add the first header row
                    SensitivitytDR = SensitivityDT.NewRow

                    'Add the first data row to the datatable
                    SensitivityDT.Rows.Add(SensitivitytDR)

                    'Read the next line
                    ln = Trim(sr.ReadLine)

                ElseIf InStr(ln, "[SCALING FACTORS]", CompareMethod.Text) > 0 Then

                    CurrentSection = "ScalingFactors"

                    'add the first header row
                    ScalingFactorsDR = ScalingFactorsDT.NewRow

                    'Add the first data row to the datatable
                    ScalingFactorsDT.Rows.Add(ScalingFactorsDR)

                    'Read the next line
                    ln = Trim(sr.ReadLine)

                ElseIf InStr(ln, "[SCALING OFFSETS]", CompareMethod.Text) > 0 Then

                    CurrentSection = "ScalingOffsets"

                    'add the first header row
                    ScalingOffsetsDR = ScalingOffsetsDT.NewRow

                    'Add the first data row to the datatable
                    ScalingOffsetsDT.Rows.Add(ScalingOffsetsDR)

                    'Read the next line
                    ln = Trim(sr.ReadLine)

                ElseIf InStr(ln, "[ZERO OFFSETS BEFORE TESTING]", CompareMethod.Text) > 0 Then

                    CurrentSection = "ZeroOffsetsBeforeTesting"

                    'add the first header row
                    ZeroOffsetsBeforeTestingDR = ZeroOffsetsBeforeTestingDT.NewRow

                    'Add the first data row to the datatable
                    ZeroOffsetsBeforeTestingDT.Rows.Add(ZeroOffsetsBeforeTestingDR)

                    'Read the next line
                    ln = Trim(sr.ReadLine)

                ElseIf InStr(ln, "[DATA]", CompareMethod.Text) > 0 Then

                    ' No row here, because every data line becomes its own row. The HID column
                    ' added next is column 0, ahead of the value columns.
                    CurrentSection = "Data"

                    'Read the next line
                    ln = Trim(sr.ReadLine)

                    'For the data we will add a record for each set of x/y/etc. but maintain the header record
                    'this will expand the time reading out for each data value
                    DataDT.Columns.Add("HID", GetType(Integer))

                ElseIf InStr(ln, "[ZERO OFFSETS AFTER TESTING]", CompareMethod.Text) > 0 Then

                    CurrentSection = "ZeroOffsetsAfterTesting"

                    'add the first header row
                    ZeroOffsetsAfterTestingDR = ZeroOffsetsAfterTestingDT.NewRow

                    'Add the first data row to the datatable
                    ZeroOffsetsAfterTestingDT.Rows.Add(ZeroOffsetsAfterTestingDR)

                    'Read the next line
                    ln = Trim(sr.ReadLine)

                End If

                ' Blank lines never end a section; it lasts until the next marker.
                If ln = "" Then
                    'Skip
                    '---------------------------
                Else

                    If CurrentSection = "Header" Then

                        ' "#=" is tested first because such a line also contains "=".
                        ' "<Depth>#= 12.5" gives a Double column Depth holding 12.5; "<Site>=
                        ' A1" gives a String column Site holding "A1".
                        Dpos1 = InStr(ln, "#=", CompareMethod.Text)
                        Dpos2 = InStr(ln, "=", CompareMethod.Text)

                        If Dpos1 > 0 Then

                            ' The name is the text before the separator with every "<" and ">"
                            ' removed.
                            ColumnName = Trim(Mid(ln, 1, Dpos1 - 1))
                            change(ColumnName, "<", "")
                            change(ColumnName, ">", "")

                            ColumnVal = Trim(Mid(ln & " ", Dpos1 + 2))

                            ' Each header line adds one column, and a repeated name, ignoring
                            ' case, throws and ends the import.
                            HeaderDT.Columns.Add(ColumnName, GetType(Double))

                            ' An empty value stays DBNull instead of becoming the 0 that Val
                            ' would give.
                            If ColumnVal = "" Then

                            Else
                                ' Val stops at the first non-numeric character: "12.5 m" gives
                                ' 12.5, and text alone gives 0.
                                HeaderDR.Item(ColumnName) = Val(ColumnVal)
                            End If

                        ElseIf Dpos2 > 0 Then

                            ColumnName = Trim(Mid(ln, 1, Dpos2 - 1))
                            change(ColumnName, "<", "")
                            change(ColumnName, ">", "")

                            ColumnVal = Trim(Mid(ln & " ", Dpos2 + 1))

                            HeaderDT.Columns.Add(ColumnName, GetType(String))

                            HeaderDR.Item(ColumnName) = nulv(ColumnVal, "")

                        End If

                    ElseIf CurrentSection = "NominalValue" Then


                        ' All calibration sections below parse this way. Only lines with "="
                        ' count, each name becomes a Double column of the section's single
                        ' row, and the empty-value and duplicate-name rules match the header.
                        Dpos2 = InStr(ln, "=", CompareMethod.Text)

                        If Dpos2 > 0 Then

                            ColumnName = Trim(Mid(ln, 1, Dpos2 - 1))
                            change(ColumnName, "<", "")
                            change(ColumnName, ">", "")

                            ColumnVal = Trim(Mid(ln & " ", Dpos2 + 1))

                            NominalValueDT.Columns.Add(ColumnName, GetType(Double))

                            If ColumnVal = "" Then

                            Else
                                NominalValueDR.Item(ColumnName) = Val(ColumnVal)
                            End If

                        End If

                    ElseIf CurrentSection = "Excitation" Then

                        Dpos2 = InStr(ln, "=", CompareMethod.Text)

                        If Dpos2 > 0 Then

                            ColumnName = Trim(Mid(ln, 1, Dpos2 - 1))
                            change(ColumnName, "<", "")
                            change(ColumnName, ">", "")

                            ColumnVal = Trim(Mid(ln & " ", Dpos2 + 1))

                            ExcitationDT.Columns.Add(ColumnName, GetType(Double))

                            If ColumnVal = "" Then

                            Else
                                ExcitationDR.Item(ColumnName) = Val(ColumnVal)
                            End If

                        End If

                    ElseIf CurrentSection = "Sensitivity" Then

                        Dpos2 = InStr(ln, "=", CompareMethod.Text)

                        If Dpos2 > 0 Then

                            ColumnName = Trim(Mid(ln, 1, Dpos2 - 1))
                            change(ColumnName, "<", "")
                            change(ColumnName, ">", "")

                            ColumnVal = Trim(Mid(ln & " ", Dpos2 + 1))

                            SensitivityDT.Columns.Add(ColumnName, GetType(Double))

                            If ColumnVal = "" Then

                            Else
                                SensitivitytDR.Item(ColumnName) = Val(ColumnVal)
                            End If

                        End If

                    ElseIf CurrentSection = "ScalingFactors" Then

                        Dpos2 = InStr(ln, "=", CompareMethod.Text)

                        If Dpos2 > 0 Then

                            ColumnName = Trim(Mid(ln, 1, Dpos2 - 1))
                            change(ColumnName, "<", "")
                            change(ColumnName, ">", "")

                            ColumnVal = Trim(Mid(ln & " ", Dpos2 + 1))

                            ScalingFactorsDT.Columns.Add(ColumnName, GetType(Double))

                            If ColumnVal = "" Then

                            Else
                                ScalingFactorsDR.Item(ColumnName) = Val(ColumnVal)
                            End If

                        End If

                    ElseIf CurrentSection = "ScalingOffsets" Then

                        Dpos2 = InStr(ln, "=", CompareMethod.Text)

                        If Dpos2 > 0 Then

                            ColumnName = Trim(Mid(ln, 1, Dpos2 - 1))
                            change(ColumnName, "<", "")
                            change(ColumnName, ">", "")

                            ColumnVal = Trim(Mid(ln & " ", Dpos2 + 1))

                            ScalingOffsetsDT.Columns.Add(ColumnName, GetType(Double))

                            If ColumnVal = "" Then

                            Else
                                ScalingOffsetsDR.Item(ColumnName) = Val(ColumnVal)
                            End If

                        End If

                    ElseIf CurrentSection = "ZeroOffsetsBeforeTesting" Then

                        Dpos2 = InStr(ln, "=", CompareMethod.Text)

                        If Dpos2 > 0 Then

                            ColumnName = Trim(Mid(ln, 1, Dpos2 - 1))
                            change(ColumnName, "<", "")
                            change(ColumnName, ">", "")

                            ColumnVal = Trim(Mid(ln & " ", Dpos2 + 1))

                            ZeroOffsetsBeforeTestingDT.Columns.Add(ColumnName, GetType(Double))

                            If ColumnVal = "" Then

                            Else
                                ZeroOffsetsBeforeTestingDR.Item(ColumnName) = Val(ColumnVal)
                            End If

                        End If

                    ElseIf CurrentSection = "ZeroOffsetsAfterTesting" Then

                        Dpos2 = InStr(ln, "=", CompareMethod.Text)

                        If Dpos2 > 0 Then

                            ColumnName = Trim(Mid(ln, 1, Dpos2 - 1))
                            change(ColumnName, "<", "")
                            change(ColumnName, ">", "")

                            ColumnVal = Trim(Mid(ln & " ", Dpos2 + 1))

                            ZeroOffsetsAfterTestingDT.Columns.Add(ColumnName, GetType(Double))

                            If ColumnVal = "" Then

                            Else
                                ZeroOffsetsAfterTestingDR.Item(ColumnName) = Val(ColumnVal)
                            End If

                        End If

                    ElseIf CurrentSection = "Data" Then

                        'Increment the data line counter
                        ElementCnt += 1

                        'Read the data values
                        DataVals = ln.Split("#")

                        'Add the columns to the datatable
                        If ElementCnt = 1 Then

                            'Add a column for each record
                            For Dpos1 = 0 To DataVals.Length - 1
                                ' Column names come only from the first data line, with "*"
                                ' removed. Later lines are matched by position, not name, so
                                ' their fields must come in the same order.
                                ' "Time:0.1#Load:2.5" gives columns Time and Load.
                                MultipleDVal = DataVals(Dpos1)
                                DataElements = MultipleDVal.Split(DataDelimiter)
                                ColumnName = DataElements(0)
                                change(ColumnName, "*", "")
                                DataDT.Columns.Add(ColumnName, GetType(Double))
                            Next

                        End If

                        'add the data
                        DataDR = DataDT.NewRow
                        ' Fixed at 1 to match the single header row; the relation added after
                        ' the loop depends on it.
                        DataDR("HID") = 1

                        For Dpos1 = 0 To DataVals.Length - 1
                            MultipleDVal = DataVals(Dpos1)
                            DataElements = MultipleDVal.Split(DataDelimiter)
                            ' A field with neither ':' nor ';' has no element 1 and throws,
                            ' ending the import. With both, as in "a:b;c", only "b" is used.
                            ColumnVal = DataElements(1)
                            change(ColumnVal, "!", "")
                            If ColumnVal = "" Then

                            Else
                                ' Offset by one because column 0 is HID. A line with more
                                ' fields than the first data line throws here.
                                DataDR.Item(Dpos1 + 1) = Val(ColumnVal)
                            End If

                        Next
                        'Add the data row to the datatable
                        DataDT.Rows.Add(DataDR)

                    End If


                End If

            Loop Until sr.Peek = -1


            'Add Relationship to Allow Multiple Header/Data Pairs
            'Uses Header ID to pair Header/Data Records
            '------------------------------------------------------------------------------
            If DSet.Tables.Contains("Header") AndAlso DSet.Tables.Contains("Data") Then
                ' Both tables always exist here, so this runs whenever the loop completes. It
                ' needs HID in both tables, which exists only if the file had both the header
                ' marker and [DATA]; otherwise the failure goes to the message box.
                DSet.Relations.Add("HeaderData", DSet.Tables("Header").Columns("HID"), DSet.Tables("Data").Columns("HID"))
            End If


        Catch ex As Exception
            ' The constructor still returns; tables keep what was read so far, but the
            ' relation is added only when the loop completes.
            MsgBox(ex.ToString)
        Finally

            ' Closed in Finally so the file is released even after an error.
            sr.Close()

        End Try


    End Sub


End Class
