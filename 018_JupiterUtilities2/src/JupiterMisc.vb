' Fills in derived water-level columns for a borehole's measurements, and rescales selected
' chemistry analyses into new units. JupiterCalculateWatlevel loads the borehole row, its
' measuring points and the WatLevel rows to process, passes each timed row to
' JupiterCalculateWatlevelRow, then saves through the dbTable wrapper. The row routine picks the
' measuring point whose date window covers the measurement, then derives level above datum and
' below ground from either that point's elevation or the borehole's ground elevation.
' JupiterConvertPLTChemAnalysis first walks every plant, then every borehole, and saves after each
' one. Option Compare Text makes the RefPoint tests case-insensitive, so "m" and "t" also match,
' and errors are shown in message boxes rather than thrown.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Module JupiterMisc

#Region "Watlevel"
    ''' <summary>
    ''' A WatLevMPNo of -1 loads every measuring point of the borehole. A WatLevelNo of -1 selects
    ''' only rows whose WATLEVMSL is still null. Passing a WatLevelNo recalculates that one row even
    ''' if it was already filled.
    ''' </summary>
    Public Sub JupiterCalculateWatlevel(ByVal SConn As String, ByVal BoreholeNo As String, Optional ByVal WatLevMPNo As Integer = -1, Optional ByVal WatLevelNo As Integer = -1)
        Try

            ' WTab starts as an empty dbTable, so the Save call after the loops has an object to
            ' work on even when no borehole row is found.
            Dim BRow As DataRow, MTab As DataTable, WTab As New DBUtilities.dbTable()
            Dim WRow As DataRow, wtable As DataTable

            Dim sError As String = ""

            ' BoreholeNo is replaced by the GetDGUNr result before any query, so all three lookups
            ' use that same form of the number.
            BoreholeNo = Utilities.Strings.GetDGUNr(BoreholeNo)

            ' Single quotes are doubled so the number can sit inside a SQL string literal. When no
            ' borehole matches, the loop body never runs and nothing is calculated.
            Dim Bh As DataTable = (New DBUtilities.dbTable(SConn, "Select * From Borehole Where BoreholeNo = '" & Replace(BoreholeNo, "'", "''") & "'", "Borehole", False, True, sError, Nothing)).DataTable
            For Each BRow In Bh.Rows
                If WatLevMPNo > -1 Then
                    MTab = New DBUtilities.dbTable(SConn, "Select * From WatLevMP Where BoreholeNo = '" & Replace(BoreholeNo, "'", "''") & "' and WatLevMPNo = " & WatLevMPNo, "WatLevMP", False, True, sError, Nothing).DataTable
                Else
                    MTab = New DBUtilities.dbTable(SConn, "Select * From WatLevMP Where BoreholeNo = '" & Replace(BoreholeNo, "'", "''") & "'", "WatLevMP", False, True, sError, Nothing).DataTable
                End If

                If WatLevelNo > -1 Then 'Bare kalkuler en Watlevel
                    WTab = New DBUtilities.dbTable(SConn, "Select * From WatLevel Where BoreholeNo = '" & Replace(BoreholeNo, "'", "''") & "' and WatLevelNo = " & WatLevelNo, "WatLevel", False, True, sError, Nothing)
                    wtable = WTab.DataTable
                Else
                    ' Without a row number, only rows whose WATLEVMSL is null are selected, so
                    ' levels that were already computed are left as they are.
                    WTab = New DBUtilities.dbTable(SConn, "Select * From WatLevel Where BoreholeNo = '" & Replace(BoreholeNo, "'", "''") & "' and WATLEVMSL is null", "WatLevel", False, True, sError, Nothing)
                    wtable = WTab.DataTable
                End If
                For Each WRow In wtable.Rows
                    ' Rows without a TimeOfMeas are skipped, because choosing a measuring point
                    ' depends on the measurement time.
                    If IsDBNull(WRow("TimeOfMeas")) Then
                    Else
                        JupiterCalculateWatlevelRow(WRow, BRow, MTab)
                    End If
                Next
            Next
            ' The row routine only edits DataRows in memory, and this call writes those edits back
            ' through the WatLevel dbTable.
            WTab.Save(sError)
        Catch ex As Exception
            ' Any exception ends up in a message box, and nothing is rethrown to the caller.
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Edits WRow in place and saves nothing; the caller must save. MTab should hold the measuring
    ''' points of BRow's borehole. A RefPoint of "M" works from the measuring point and "T" from the
    ''' ground elevation. Any other value, or an empty one, leaves the row unchanged.
    ''' </summary>
    Public Sub JupiterCalculateWatlevelRow(ByVal WRow As DataRow, ByVal BRow As DataRow, ByVal MTab As DataTable)
        Try
            Dim MRow As DataRow
            ' A null borehole Elevation becomes -999, and the later tests against -900 treat it as
            ' missing.
            Dim Elevation As Single = Utilities.Strings.nz(BRow("Elevation"), -999)
            Dim ZDVR90 As Single = Utilities.Strings.nz(BRow("ZDVR90"), -999)
            Dim hasKoor As Boolean = False
            Dim RefPoint As String = Utilities.Strings.nz(WRow("RefPoint"), "")

            Dim ElevMP As Single

            If IsDBNull(WRow("TimeOfMeas")) Then
            Else

                ' The first measuring point whose window contains the time wins, because Exit For
                ' stops the search. A null StartDate or EndDate falls back to a fixed early or
                ' late date. The end is pushed forward one day, so an EndDate stored at midnight
                ' still matches a measurement taken later that same day.
                For Each MRow In MTab.Rows
                    'start and endDate
                    If (WRow("TimeOfMeas") >= Utilities.Strings.nz(MRow("StartDate"), #1/1/1901#) And WRow("TimeOfMeas") <= DateAdd(DateInterval.Day, 1, CDate(Utilities.Strings.nz(MRow("EndDate"), #1/1/2100#)))) Then
                        ' hasKoor means the matching point has an elevation. When no point matches
                        ' at all, hasKoor stays False.
                        If IsDBNull(MRow("Elevation")) Then
                            hasKoor = False
                        Else
                            hasKoor = True
                            ElevMP = MRow("Elevation")
                        End If
                        Exit For
                    End If
                Next


                '----------------------------------------------------------------------------------------------------
                'Kalkuleres fra målpunkt
                '----------------------------------------------------------------------------------------------------

                If RefPoint = "M" Then
                    ' When both the reading from the measuring point and the water level are null,
                    ' there is nothing to derive from.
                    If IsDBNull(WRow("WATLEVMP")) And IsDBNull(WRow("WATERLEVEL")) Then
                    Else
                        If hasKoor Then
                            'Sjekk hvilke som er utfyllt fra før
                            If IsDBNull(WRow("WATERLEVEL")) Then
                                ' Whichever of WATERLEVEL and WATLEVMP is filled is copied into
                                ' the other, so the calculation below can rely on WATERLEVEL.
                                WRow("WATERLEVEL") = WRow("WATLEVMP")
                            End If
                            If IsDBNull(WRow("WATLEVMP")) Then
                                WRow("WATLEVMP") = WRow("WATERLEVEL")
                            End If

                            ' For example, a point at 25.40 with a water level of 3.15 gives a
                            ' WATLEVMSL of 22.25. A ground Elevation of 26.00 then gives a
                            ' WATLEVGRSU of 3.75. Note that MSL is rounded to 3 decimals and the
                            ' depth below ground to 2.
                            WRow("WATLEVMSL") = Math.Round(ElevMP - WRow("WATERLEVEL"), 3)
                            If Elevation > -900 Then
                                WRow("WATLEVGRSU") = Math.Round(Elevation - WRow("WATLEVMSL"), 2)
                            Else
                                WRow("WATLEVGRSU") = DBNull.Value
                            End If
                            ' MRow is declared outside the loop, so after Exit For it still refers
                            ' to the matched measuring point. hasKoor being True guarantees that
                            ' such a match exists.
                            WRow("VERTICAREF") = MRow("VERTICAREF")
                        Else
                            ' Shown when no measuring point covers the measurement time, or when
                            ' the matching point has no elevation.
                            MsgBox("Målepunktsdata ikke korrekt")
                        End If
                    End If

                    '----------------------------------------------------------------------------------------------------
                    'Kalkuleres fra terrengkota
                    '----------------------------------------------------------------------------------------------------
                ElseIf RefPoint = "T" Then
                    ' With ground as the reference, WATERLEVEL and WATLEVGRSU mean the same depth,
                    ' and at least one of them must be present.
                    If IsDBNull(WRow("WATLEVGRSU")) And IsDBNull(WRow("WATERLEVEL")) Then
                    Else

                        ' nz returns its second argument when the first is null, so whichever
                        ' value is present fills the other.
                        WRow("WATLEVGRSU") = Utilities.Strings.nz(WRow("WATLEVGRSU"), WRow("WATERLEVEL"))
                        WRow("WATERLEVEL") = Utilities.Strings.nz(WRow("WATERLEVEL"), WRow("WATLEVGRSU")) 'det er ikke nødvendigvis satt watlevmp

                        ' No measuring point is needed here. For example, an Elevation of 26.00
                        ' and a WATERLEVEL of 3.75 give a WATLEVMSL of 22.25. When Elevation is
                        ' missing, WATLEVMSL keeps its earlier value.
                        If IsDBNull(WRow("WATERLEVEL")) = False And Elevation > -900 Then
                            WRow("WATLEVMSL") = Math.Round(Elevation - WRow("WATERLEVEL"), 2)
                        End If
                        WRow("VERTICAREF") = BRow("VERTICAREF")
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    Public Sub JupiterCalculateWatlevMP(ByVal SConn As String, ByVal BoreholeNo As String)

    End Sub
#End Region

#Region "Konvertering"
    ''' <summary>
    ''' Runs two passes: plant analyses first, then groundwater analyses per borehole. Each row is
    ''' selected only while its UNIT is 20 or 24, and after conversion the unit becomes 7 or 1.
    ''' Converted rows therefore drop out of later runs and are not scaled twice.
    ''' </summary>
    Public Sub JupiterConvertPLTChemAnalysis(ConnectData As String)
        Try
            Dim sError As String = ""
            Dim drwPlant As DataTable
            Dim dt As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectData, "SELECT DRWPlant.* FROM DRWPlant ORDER BY DRWPlant.PlantId", "DRWPlant", False, True, sError, Nothing)

            drwPlant = dt.DataTable
            For Each b As DataRow In drwPlant.Rows
                ' PlantId is concatenated without quotes, so this relies on it being numeric.
                Dim PTab As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectData, "SELECT PltchemSample.PlantId, PltchemAnalysis.* FROM (PltchemSample INNER JOIN PltchemAnalysis ON (PltchemAnalysis.SampleId = PltchemSample.SampleId)) WHERE (PltchemSample.PlantId = " & b("PlantId") & " AND PltchemAnalysis.COMPOUNDNO IN (11,1536,2041,2086) AND PltchemAnalysis.UNIT IN (20,24)) ORDER BY PltchemSample.PlantId, PltchemAnalysis.SampleId", "PltchemAnalysis", False, True, sError, Nothing)
                Dim PTable As DataTable = PTab.DataTable
                For Each PRow As DataRow In PTable.Rows
                    'det vi har gjort i dette systemet
                    If PRow("COMPOUNDNO") = 11 AndAlso PRow("Unit") = 24 Then
                        ' The delivered compound, unit, amount and limit are copied before
                        ' scaling, so the reported columns keep the original values.
                        PRow("COMPOUNDREPORTED") = PRow("COMPOUNDNO")
                        PRow("UNITREPORTED") = PRow("UNIT")
                        PRow("AMOUNTREPORTED") = PRow("AMOUNT")
                        PRow("REPORTEDDETECTIONLIMIT") = PRow("DETECTIONLIMIT")
                        If Not IsDBNull(PRow("Amount")) Then
                            ' For example, an amount of 2.5 becomes 25, and the unit code becomes
                            ' 7.
                            PRow("AMOUNT") = PRow("AMOUNT") * 10
                        End If

                        If Not IsDBNull(PRow("DETECTIONLIMIT")) Then
                            PRow("DETECTIONLIMIT") = PRow("DETECTIONLIMIT") * 10
                        End If

                        PRow("UNIT") = 7
                        'vanadium 1536
                    ElseIf PRow("COMPOUNDNO") = 1536 AndAlso PRow("Unit") = 20 Then
                        PRow("COMPOUNDREPORTED") = PRow("COMPOUNDNO")
                        PRow("UNITREPORTED") = PRow("UNIT")
                        PRow("AMOUNTREPORTED") = PRow("AMOUNT")
                        PRow("REPORTEDDETECTIONLIMIT") = PRow("DETECTIONLIMIT")
                        If Not IsDBNull(PRow("Amount")) Then
                            ' For example, an amount of 450 becomes 0.45, and the unit code
                            ' becomes 1.
                            PRow("AMOUNT") = PRow("AMOUNT") / 1000
                        End If

                        If Not IsDBNull(PRow("DETECTIONLIMIT")) Then
                            PRow("DETECTIONLIMIT") = PRow("DETECTIONLIMIT") / 1000
                        End If

                        PRow("UNIT") = 1
                        '2041
                    ElseIf PRow("COMPOUNDNO") = 2041 AndAlso PRow("Unit") = 20 Then
                        PRow("COMPOUNDREPORTED") = PRow("COMPOUNDNO")
                        PRow("UNITREPORTED") = PRow("UNIT")
                        PRow("AMOUNTREPORTED") = PRow("AMOUNT")
                        PRow("REPORTEDDETECTIONLIMIT") = PRow("DETECTIONLIMIT")
                        If Not IsDBNull(PRow("Amount")) Then
                            PRow("AMOUNT") = PRow("AMOUNT") / 1000
                        End If

                        If Not IsDBNull(PRow("DETECTIONLIMIT")) Then
                            PRow("DETECTIONLIMIT") = PRow("DETECTIONLIMIT") / 1000
                        End If

                        PRow("UNIT") = 1
                        '2086
                    ElseIf PRow("COMPOUNDNO") = 2086 AndAlso PRow("Unit") = 20 Then
                        PRow("COMPOUNDREPORTED") = PRow("COMPOUNDNO")
                        PRow("UNITREPORTED") = PRow("UNIT")
                        PRow("AMOUNTREPORTED") = PRow("AMOUNT")
                        PRow("REPORTEDDETECTIONLIMIT") = PRow("DETECTIONLIMIT")
                        If Not IsDBNull(PRow("Amount")) Then
                            PRow("AMOUNT") = PRow("AMOUNT") / 1000
                        End If

                        If Not IsDBNull(PRow("DETECTIONLIMIT")) Then
                            PRow("DETECTIONLIMIT") = PRow("DETECTIONLIMIT") / 1000
                        End If

                        PRow("UNIT") = 1
                    End If
                Next
                ' Each plant's rows are saved before the next plant is queried. A save error is
                ' shown, and the loop goes on with the next plant.
                PTab.Save(sError)
                If sError <> "" Then
                    MsgBox(sError)
                End If
            Next


            ' Second pass over every borehole, using the same rules against GrwchemAnalysis.
            Dim bTab As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectData, "SELECT Borehole.* FROM Borehole ORDER BY Borehole.BoreholeNo", "Borehole", False, True, sError, Nothing)
            Dim bTable As DataTable = bTab.DataTable
            For Each b As DataRow In bTable.Rows
                ' Quotes in BoreholeNo are doubled for the SQL literal.
                Dim PTab As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectData, "SELECT GrwchemAnalysis.* FROM (GrwchemSample INNER JOIN GrwchemAnalysis ON (GrwchemAnalysis.SampleId = GrwchemSample.SampleId)) WHERE (GrwchemSample.BoreholeNo = '" & Replace(b("BoreholeNo").ToString(), "'", "''") & "' AND GrwchemAnalysis.COMPOUNDNO IN (11,1536,2041,2086) AND GrwchemAnalysis.UNIT IN (20,24))  ORDER BY GrwchemSample.SampleId", "GrwchemAnalysis", False, True, sError, Nothing)
                Dim PTable As DataTable = PTab.DataTable
                For Each PRow As DataRow In PTable.Rows
                    'det vi har gjort i dette systemet
                    If PRow("COMPOUNDNO") = 11 AndAlso PRow("Unit") = 24 Then
                        ' Groundwater analyses store the originals in columns named
                        ' REPORTEDCOMPOUNDNO, REPORTEDUNIT and REPORTEDAMOUNT, unlike the plant
                        ' table's COMPOUNDREPORTED and related names.
                        PRow("REPORTEDCOMPOUNDNO") = PRow("COMPOUNDNO")
                        PRow("REPORTEDUNIT") = PRow("UNIT")
                        PRow("REPORTEDAMOUNT") = PRow("AMOUNT")
                        PRow("REPORTEDDETECTIONLIMIT") = PRow("DETECTIONLIMIT")
                        If Not IsDBNull(PRow("Amount")) Then
                            PRow("AMOUNT") = PRow("AMOUNT") * 10
                        End If

                        If Not IsDBNull(PRow("DETECTIONLIMIT")) Then
                            PRow("DETECTIONLIMIT") = PRow("DETECTIONLIMIT") * 10
                        End If

                        PRow("UNIT") = 7
                        'vanadium 1536
                    ElseIf PRow("COMPOUNDNO") = 1536 AndAlso PRow("Unit") = 20 Then
                        PRow("REPORTEDCOMPOUNDNO") = PRow("COMPOUNDNO")
                        PRow("REPORTEDUNIT") = PRow("UNIT")
                        PRow("REPORTEDAMOUNT") = PRow("AMOUNT")
                        PRow("REPORTEDDETECTIONLIMIT") = PRow("DETECTIONLIMIT")
                        If Not IsDBNull(PRow("Amount")) Then
                            PRow("AMOUNT") = PRow("AMOUNT") / 1000
                        End If

                        If Not IsDBNull(PRow("DETECTIONLIMIT")) Then
                            PRow("DETECTIONLIMIT") = PRow("DETECTIONLIMIT") / 1000
                        End If

                        PRow("UNIT") = 1
                        '2041
                    ElseIf PRow("COMPOUNDNO") = 2041 AndAlso PRow("Unit") = 20 Then
                        PRow("REPORTEDCOMPOUNDNO") = PRow("COMPOUNDNO")
                        PRow("REPORTEDUNIT") = PRow("UNIT")
                        PRow("REPORTEDAMOUNT") = PRow("AMOUNT")
                        PRow("REPORTEDDETECTIONLIMIT") = PRow("DETECTIONLIMIT")
                        If Not IsDBNull(PRow("Amount")) Then
                            PRow("AMOUNT") = PRow("AMOUNT") / 1000
                        End If

                        If Not IsDBNull(PRow("DETECTIONLIMIT")) Then
                            PRow("DETECTIONLIMIT") = PRow("DETECTIONLIMIT") / 1000
                        End If

                        PRow("UNIT") = 1
                        '2086
                    ElseIf PRow("COMPOUNDNO") = 2086 AndAlso PRow("Unit") = 20 Then
                        PRow("REPORTEDCOMPOUNDNO") = PRow("COMPOUNDNO")
                        PRow("REPORTEDUNIT") = PRow("UNIT")
                        PRow("REPORTEDAMOUNT") = PRow("AMOUNT")
                        PRow("REPORTEDDETECTIONLIMIT") = PRow("DETECTIONLIMIT")
                        If Not IsDBNull(PRow("Amount")) Then
                            PRow("AMOUNT") = PRow("AMOUNT") / 1000
                        End If

                        If Not IsDBNull(PRow("DETECTIONLIMIT")) Then
                            PRow("DETECTIONLIMIT") = PRow("DETECTIONLIMIT") / 1000
                        End If

                        PRow("UNIT") = 1
                    End If
                Next
                ' Saved per borehole, so work on earlier boreholes is kept even if a later one
                ' fails.
                PTab.Save(sError)
                If sError <> "" Then
                    MsgBox(sError)
                End If
            Next
        Catch ex As Exception
            ' An exception stops the remaining plants and boreholes, but saves already made stay
            ' in place.
            MsgBox(ex.ToString())
        End Try
    End Sub
#End Region

End Module
