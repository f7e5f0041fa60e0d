' Imports PRV and SND text files from one directory into the project's metaDB tables, then adds
' those tables, linked by relations, to DSet. Each file is matched by name to a Points row, which
' is created if absent, and that row's DateStart/DateEnd are widened by test dates read from the
' file. PRV files become Samples rows built from consecutive depth lines. SND files set the
' point's coordinates and angle, then hold blocks headed by "*" whose HFA, TRT or CPT keyword
' routes lines to PenetrationTests or to a CPTPush/CPTData pair. Any exception ends the import
' with a message box.
Option Compare Text

Imports Utilities
Imports MetaDataUtilities2
Imports SQLUtilities

Public Class ImportAutoGraf

    ''' <summary>
    ''' Receives the five tables and their relations once every file has been read, so a caller
    ''' reads the import result from here.
    ''' </summary>
    Public DSet As New DataSet
    ''' <summary>
    ''' Each of these table fields is reassigned in the constructor to the metaDB table of the same
    ''' name, and new rows are added to those tables.
    ''' </summary>
    Public PointsTab As New DataTable
    Public SamplesTab As New DataTable
    Public PenetrationTestsTab As New DataTable
    Public CPTPushTab As New DataTable
    Public CPTDataTab As New DataTable

    ''' <summary>
    ''' Holds the full path of the file being read; after the loop it holds the last file
    ''' enumerated.
    ''' </summary>
    Public Filename As String

    ''' <summary>
    ''' Import AutoGraf files *.PRV and *.SND
    ''' </summary>
    ''' <param name="MetaDB">metaDB metaDB object</param>
    ''' <param name="Path">String path to AutoGraf files (full filename)</param>
    ''' <param name="ProjectId">Guid current ProjectId</param>
    ''' <remarks></remarks>
    Sub New(MetaDB As metaDB, Path As String, ProjectId As Guid)
        Dim Result As String
        Dim LineArray() As String
        Dim NewRow As DataRow
        Dim NewPRV As DataRow = Nothing
        Dim PRV As DataRow
        Dim PDepth1 As Single = -999
        Dim CPTTestName As String = ""

        Dim DIR As System.IO.DirectoryInfo
        Dim FI() As System.IO.FileInfo
        Dim FID As System.IO.FileInfo

        Dim PointNo As String
        Dim Extent As String

        Dim PRows() As DataRow
        Dim PRow As DataRow
        Dim PointId As Guid
        Dim TestId As Guid

        Dim SR As System.IO.StreamReader

        Dim SampleId As Guid
        Dim SampleType As String
        Dim Depth1 As Single
        Dim Depth2 As Single
        Dim Length As Single
        Dim Remark As String
        Dim Remark2 As String
        Dim SampleNo As Integer

        Dim TestDate As Date

        Dim X1 As Double
        Dim Y1 As Double
        Dim Z1 As Single
        Dim CTop As Single
        Dim AngleZ As Single

        Dim StringDepth1 As String
        Dim StringDepth2 As String
        Dim StringTopRL As String
        Dim StringAngleZ As String

        Try

            ' All files in that directory are listed, and the extension filter below keeps only
            ' the PRV and SND ones.
            DIR = New IO.DirectoryInfo(Strings.FindPath(Path))
            FI = DIR.GetFiles

            ' Rows created below are added to the DataTables returned by these lookups by metaDB
            ' table name.
            PointsTab = MetaDB.metaDBTables.Find(metaDBTable.FindByDBTable("Points")).Datatable
            SamplesTab = MetaDB.metaDBTables.Find(metaDBTable.FindByDBTable("Samples")).Datatable
            PenetrationTestsTab = MetaDB.metaDBTables.Find(metaDBTable.FindByDBTable("PenetrationTests")).Datatable
            CPTPushTab = MetaDB.metaDBTables.Find(metaDBTable.FindByDBTable("CPTPush")).Datatable
            CPTDataTab = MetaDB.metaDBTables.Find(metaDBTable.FindByDBTable("CPTData")).Datatable

            For Each FID In FI

                Filename = FID.FullName
                ' Files for which Strings.FindName gives the same value share one Points row.
                PointNo = Strings.FindName(Filename)
                Extent = Strings.FindExtension(Filename)

                ' Under Option Compare Text this comparison ignores case, so "prv" or "Snd" also
                ' pass.
                If Not Extent = "PRV" And Not Extent = "SND" Then
                    Continue For
                End If

                ' Apostrophes are doubled so the point number stays a single quoted literal in the
                ' DataTable filter expression.
                PRows = PointsTab.Select("PointNo='" & PointNo.Replace("'", "''") & "'")
                ' A missing point is created as type "B" with Top 0 and marked active. An existing
                ' one is reused, taking the first match if there are several.
                If PRows.Length = 0 Then
                    PointId = Guid.NewGuid
                    PRow = PointsTab.NewRow
                    PRow("ProjectId") = ProjectId
                    PRow("PointId") = PointId
                    PRow("PointNo") = PointNo
                    PRow("PointType") = "B"
                    PRow("Top") = 0
                    PRow("Active") = True
                    PointsTab.Rows.Add(PRow)
                Else
                    PRow = PRows(0)
                    PointId = PRow("PointId")
                End If

                'open FID 
                SR = New System.IO.StreamReader(Filename, System.Text.Encoding.Default)

                If Extent = "PRV" Then 'open as PRV 

                    ' The first PRV line must hold at least two space-separated tokens; the second
                    ' token, if it is a valid date, is the test date.
                    Result = Trim(SR.ReadLine)
                    LineArray = Result.Split(New Char() {" "c})

                    If IsDate(LineArray(1)) Then

                        TestDate = CDate(LineArray(1))

                        ' DateStart only moves earlier and DateEnd only later, so after several
                        ' files they span the earliest and latest test dates seen for the point.
                        If IsDBNull(PRow("DateStart")) Then
                            PRow("DateStart") = TestDate
                        Else
                            If TestDate < PRow("DateStart") Then
                                PRow("DateStart") = TestDate
                            End If
                        End If

                        If IsDBNull(PRow("DateEnd")) Then
                            PRow("DateEnd") = TestDate
                        Else
                            If TestDate > PRow("DateEnd") Then
                                PRow("DateEnd") = TestDate
                            End If
                        End If

                    End If

                    SampleType = ""
                    Depth2 = 0
                    Length = 0
                    Remark = ""
                    Remark2 = ""
                    SampleNo = 0

                    ' Reset for each file so that the first depth line of a file starts no sample.
                    PDepth1 = -999

                    Do
                        ' Lines of "*" are skipped without changing the previous depth.
                        Result = Trim(SR.ReadLine)
                        If Result = "*" Then
                            Continue Do
                        End If

                        ' Fixed columns: the sample type is in characters 1–5 and the depth in
                        ' 6–11.
                        SampleType = Trim(Mid(Result, 1, 5))
                        Depth2 = Val(Trim(Mid(Result, 6, 6)))

                        If PDepth1 > -999 Then

                            SampleNo = SampleNo + 1

                            Length = Depth2 - PDepth1
                            ' Remarks are read from characters 58–77 and 79–158 of the line
                            ' holding the bottom depth.
                            Remark = Trim(Mid(Result, 58, 20))
                            Remark2 = Trim(Mid(Result, 79, 80))
                            SampleId = Guid.NewGuid

                            PRV = SamplesTab.NewRow
                            PRV("PointId") = PointId
                            PRV("SampleId") = SampleId
                            ' SampleNo counts from 1 within each file and is stored as text.
                            PRV("SampleNo") = CStr(SampleNo)
                            PRV("SampleType") = SampleType
                            PRV("Depth1") = PDepth1
                            PRV("Depth2") = Depth2
                            PRV("Length") = Length
                            PRV("Description") = Remark
                            PRV("Description2") = Remark2
                            ' The EDepth columns start out equal to the measured depths.
                            PRV("EDepth1") = PDepth1
                            PRV("EDepth2") = Depth2
                            PRV("FRefBor") = PointNo

                            SamplesTab.Rows.Add(PRV)

                        End If

                        ' This depth becomes the top of the next sample.
                        PDepth1 = Depth2

                    Loop Until SR.Peek = -1

                Else  'open as SND

                    ' The first three SND lines are X, Y and Z, and each is converted only if it
                    ' is numeric.
                    StringDepth1 = Trim(SR.ReadLine)
                    If IsNumeric(StringDepth1) Then
                        X1 = Val(StringDepth1)
                    End If

                    StringDepth2 = Trim(SR.ReadLine)
                    If IsNumeric(StringDepth2) Then
                        Y1 = Val(StringDepth2)
                    End If

                    StringTopRL = Trim(SR.ReadLine)
                    If IsNumeric(StringTopRL) Then
                        Z1 = Val(StringTopRL)
                    End If

                    SR.ReadLine() '=
                    SR.ReadLine() '=

                    Result = Trim(SR.ReadLine)  '************

                    CTop = Val(Mid(Result, 1, 0)) '0.00
                    ' Characters 12–13 minus 90 give the angle, so "78" becomes 78 − 90 = −12.
                    AngleZ = Val(Mid(Result, 12, 2)) - 90 '-12

                    PRow("X1") = X1
                    PRow("Y1") = Y1
                    PRow("Z1") = Z1
                    PRow("Top") = CTop
                    PRow("AngleZ") = AngleZ

                    ' Starting empty means lines before the first "*" block fall into Case "" and
                    ' are ignored.
                    CPTTestName = "" 'HFA S17 TRT S18 CPT

                    Do

                        Result = Trim(SR.ReadLine)

                        ' A "*" line opens a new block. The link to the previous row and its depth
                        ' are cleared, so Length is never carried across blocks, and a "*" as the
                        ' last line ends the file.
                        If Trim(Result) = "*" Then

                            NewPRV = Nothing
                            PDepth1 = -999

                            If SR.Peek = -1 Then
                                Exit Do
                            End If

                            ' The next line carries the test date in characters 3–12, and the line
                            ' after it names the test type. CDate throws on text that is not a
                            ' date, which ends the import through the Catch.
                            Result = Trim(SR.ReadLine)  'X=103.545.50805.00
                            StringAngleZ = Trim(SR.ReadLine) 'A= AZ=178.12

                            ' The keyword may appear anywhere in the line and is matched without
                            ' case. An unknown keyword leaves CPTTestName empty, so the block's
                            ' lines are skipped.
                            If InStr(StringAngleZ, "HFA", CompareMethod.Text) > 0 Then
                                TestDate = CDate(Mid(Result, 3, 10))
                                CPTTestName = "HFA"
                            ElseIf InStr(StringAngleZ, "TRT", CompareMethod.Text) > 0 Then
                                TestDate = CDate(Mid(Result, 3, 10))
                                CPTTestName = "TRT"
                            ElseIf InStr(StringAngleZ, "CPT", CompareMethod.Text) > 0 Then
                                TestDate = CDate(Mid(Result, 3, 10))
                                CPTTestName = "CPT"

                                ' Each CPT block gets its own CPTPush row and TestId, and the
                                ' CPTData rows that follow reference that TestId. TestNo is 1 for
                                ' every block.
                                Dim PushRow As DataRow = CPTPushTab.NewRow
                                TestId = Guid.NewGuid
                                PushRow("PointId") = PointId
                                PushRow("TestId") = TestId
                                PushRow("TestNo") = 1
                                PushRow("Test") = "1"
                                PushRow("Active") = True
                                CPTPushTab.Rows.Add(PushRow)

                            Else
                                CPTTestName = ""
                            End If

                            ' Only recognised blocks widen the point's date range, in the same way
                            ' as PRV files.
                            If Not CPTTestName = "" Then

                                If IsDBNull(PRow("DateStart")) Then
                                    PRow("DateStart") = TestDate
                                Else
                                    If TestDate < PRow("DateStart") Then
                                        PRow("DateStart") = TestDate
                                    End If
                                End If

                                If IsDBNull(PRow("DateEnd")) Then
                                    PRow("DateEnd") = TestDate
                                Else
                                    If TestDate > PRow("DateEnd") Then
                                        PRow("DateEnd") = TestDate
                                    End If
                                End If

                            End If

                            ' Reads the block's first data line so it is parsed by the Select
                            ' below in this same pass.
                            Result = Trim(SR.ReadLine)

                        End If

                        ' The test type of the current block decides how the fixed columns of each
                        ' data line are read.
                        Select Case CPTTestName
                            Case ""
                            Case "HFA"
                                ' HFA columns: depth in 1–7, three values in 8–12, 13–17 and
                                ' 18–22, and the description from 23.
                                Depth1 = Val(Mid(Result, 1, 7))
                                Depth2 = Val(Mid(Result, 8, 5))
                                Length = Val(Mid(Result, 13, 5))
                                Dim Value3 As Single = Val(Mid(Result, 18, 5))
                                Remark2 = Trim(Mid(Result, 23, 80))

                                NewRow = PenetrationTestsTab.NewRow
                                NewRow("PointId") = PointId
                                NewRow("TestId") = Guid.NewGuid
                                NewRow("TestType") = "HFA"
                                NewRow("Depth") = Depth1
                                ' Each row's Length is filled in when the next row arrives, as the
                                ' depth gap. Depths 0.20 then 0.45 give the first row a Length of
                                ' 0.25, and the last row of a block keeps none.
                                If Not IsNothing(NewPRV) Then
                                    NewPRV("Length") = Depth1 - PDepth1
                                End If
                                NewRow("Value") = Depth2
                                NewRow("Value2") = Length
                                NewRow("Value3") = Value3
                                NewRow("Description") = Remark2
                                PenetrationTestsTab.Rows.Add(NewRow)

                                PDepth1 = Depth1
                                NewPRV = NewRow

                            Case "TRT"
                                Depth1 = Val(Mid(Result, 1, 7))
                                Depth2 = Val(Mid(Result, 8, 6))
                                Remark2 = Trim(Mid(Result, 14, 80))

                                NewRow = PenetrationTestsTab.NewRow
                                NewRow("PointId") = PointId
                                NewRow("TestId") = Guid.NewGuid
                                NewRow("TestType") = "TRT"
                                NewRow("Depth") = Depth1
                                If Not IsNothing(NewPRV) Then
                                    NewPRV("Length") = Depth1 - PDepth1
                                End If
                                ' The raw value is divided by 1000, so 2500 becomes 2.5.
                                NewRow("Value") = Depth2 / 1000
                                NewRow("Description") = Remark2
                                PenetrationTestsTab.Rows.Add(NewRow)

                                PDepth1 = Depth1
                                NewPRV = NewRow

                            Case "CPT"
                                ' CPT columns: depth in 1–7, then 7-character fields at 8, 15 and
                                ' 22, stored as QC, U2 and FS after division by 1000.
                                Depth1 = Val(Mid(Result, 1, 7))
                                Depth2 = Val(Mid(Result, 8, 7))
                                Length = Val(Mid(Result, 15, 7))
                                Dim FSValue As Single = Val(Mid(Result, 22, 7))
                                Remark2 = Trim(Mid(Result, 27, 80))

                                NewRow = CPTDataTab.NewRow
                                ' TestId is the one created for this block's CPTPush row.
                                NewRow("TestId") = TestId
                                NewRow("ValueId") = Guid.NewGuid
                                NewRow("Depth") = Depth1
                                NewRow("QC") = Depth2 / 1000
                                NewRow("FS") = FSValue / 1000
                                NewRow("U2") = Length / 1000
                                NewRow("Remark") = Remark2
                                NewRow("Active") = True
                                CPTDataTab.Rows.Add(NewRow)

                        End Select

                        ' End of file is checked after each line is handled, so the last line is
                        ' still processed.
                        If SR.Peek = -1 Then
                            Exit Do
                        End If

                    Loop

                End If

                SR.Close()

            Next

            ' The relations below look tables up by name, so these tables must be named Points,
            ' Samples, PenetrationTests, CPTPush and CPTData.
            DSet.Tables.Add(PointsTab)
            DSet.Tables.Add(SamplesTab)
            DSet.Tables.Add(PenetrationTestsTab)
            DSet.Tables.Add(CPTPushTab)
            DSet.Tables.Add(CPTDataTab)

            ' By default Relations.Add also creates a unique constraint on the parent column and a
            ' foreign key on the child, so a duplicate parent key or a child row with no parent
            ' makes it throw into the Catch.
            DSet.Relations.Add("PointsSamples", DSet.Tables("Points").Columns("PointId"), DSet.Tables("Samples").Columns("PointId"))
            DSet.Relations.Add("PointsPenetrationTests", DSet.Tables("Points").Columns("PointId"), DSet.Tables("PenetrationTests").Columns("PointId"))
            DSet.Relations.Add("PointsCPTPush", DSet.Tables("Points").Columns("PointId"), DSet.Tables("CPTPush").Columns("PointId"))

            DSet.Relations.Add("CPTPushCPTData", DSet.Tables("CPTPush").Columns("TestId"), DSet.Tables("CPTData").Columns("TestId"))


        Catch ex As Exception
            ' Shows the full exception text; the tables and DSet keep whatever was added before
            ' the failure.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
