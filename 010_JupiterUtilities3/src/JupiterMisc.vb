' Deletes Jupiter localities, boreholes or sample sites, and fills in missing water-level values
' for a borehole's readings. Each delete routine wraps a GUID as a quoted, braced filter, passes
' it to a JupiterDataSet and reports failure through ErrMessage. The recalculation loads the
' borehole row, its measuring points and its water-level rows, then hands each reading with a
' measurement time to JupiterCalculateWatlevelRow, which edits the row in place before the table
' is saved. Option Compare Text makes string tests such as the RefPoint checks case-insensitive.
Option Compare Text

Imports DBUtilities
Imports Utilities
Imports MetaDataUtilities2
Imports System.Data

Public Module JupiterMisc

    ''' <summary>
    ''' Returns True only when DeleteLocalities leaves ErrMessage empty; any exception puts its full
    ''' text in ErrMessage and returns False.
    ''' </summary>
    Public Function JupiterDeleteLocality(ByVal DB As DB, ByVal LocalityGuid As Guid, _
            Optional ByRef ErrMessage As String = "") As Boolean
        Try
            ' Guid.ToString gives no braces, so they are added and the whole value quoted for use
            ' as a filter; it goes in the third constructor argument.
            Dim LocalityWhere As String = "'{" & LocalityGuid.ToString & "}'"
            Dim SampleSiteWhere As String = ""
            Dim BoreholeWhere As String = ""
            Dim IntakeWhere As String = ""
            Dim JD As New JupiterDataSet(DB.Connect, "", LocalityWhere, "", "", "", "", "", DB.DBFormat.MetaDB, True)
            JD.DeleteLocalities(ErrMessage)
            If ErrMessage <> "" Then Return False
            Return True
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as JupiterDeleteLocality, with the filter in the fourth constructor argument
    ''' and DeleteBoreholes doing the work.
    ''' </summary>
    Public Function JupiterDeleteBorehole(ByVal DB As DB, ByVal BoreholeGuid As Guid, _
            Optional ByRef ErrMessage As String = "") As Boolean
        Try
            Dim LocalityWhere As String = ""
            Dim SampleSiteWhere As String = ""
            Dim BoreholeWhere As String = "'{" & BoreholeGuid.ToString & "}'"
            Dim IntakeWhere As String = ""
            Dim JD As New JupiterDataSet(DB.Connect, "", "", "", BoreholeWhere, "", "", "", DB.DBFormat.MetaDB, True)
            JD.DeleteBoreholes(ErrMessage)
            If ErrMessage <> "" Then Return False
            Return True
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same pattern again, with the filter in the sixth constructor argument and DeleteSampleSites
    ''' doing the work.
    ''' </summary>
    Public Function JupiterDeleteSampleSite(ByVal DB As DB, ByVal SampleSiteGuid As Guid, _
            Optional ByRef ErrMessage As String = "") As Boolean
        Try
            Dim LocalityWhere As String = ""
            Dim SampleSiteWhere As String = ""
            Dim BoreholeWhere As String = ""
            Dim IntakeWhere As String = "'{" & SampleSiteGuid.ToString & "}'"
            Dim JD As New JupiterDataSet(DB.Connect, "", "", "", "", "", IntakeWhere, "", DB.DBFormat.MetaDB, True)
            JD.DeleteSampleSites(ErrMessage)
            If ErrMessage <> "" Then Return False
            Return True
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A value of -1 means no filter. Without WatLevelNo, only readings still missing WATLEVMSL or
    ''' WATLEVMP are loaded.
    ''' </summary>
    Public Sub JupiterCalculateWatlevel(ByVal SConn As String, ByVal BoreholeNo As String, _
                                   Optional ByVal WatLevMPNo As Integer = -1, _
                                   Optional ByVal WatLevelNo As Integer = -1)
        Dim W As New dbTable
        Try
            BoreholeNo = GetDGUNr(BoreholeNo)
            ' Nothing becomes an empty string, and single quotes are doubled so the value stays
            ' inside its SQL literal, e.g. O'B becomes O''B.
            Dim SqlBoreholeNo As String = If(BoreholeNo, "").Replace("'", "''")
            Dim BTable As DataTable = New dbTable(SConn, "Select * From Borehole " &
                    "Where BoreholeNo = '" & SqlBoreholeNo & "'", "Borehole", False).datatable
            For Each BRow As DataRow In BTable.Rows
                Dim MTable As DataTable
                If (WatLevMPNo > -1) Then
                    MTable = New dbTable(SConn, "Select * From WatLevMP " &
                        "Where BoreholeNo = '" & SqlBoreholeNo & "' and WatLevMPNo = " & WatLevMPNo, "WatLevMP", False).datatable
                Else
                    MTable = New dbTable(SConn, "Select * From WatLevMP " &
                        "Where BoreholeNo = '" & SqlBoreholeNo & "'", "WatLevMP", False).datatable
                End If
                Dim WTable As DataTable
                If (WatLevelNo > -1) Then
                    W = New dbTable(SConn, "Select * From WatLevel " &
                        "Where BoreholeNo = '" & SqlBoreholeNo & "' and WatLevelNo = " & WatLevelNo, "WatLevel", False)
                    WTable = W.DataTable
                Else
                    W = New dbTable(SConn, "Select * From WatLevel " &
                        "Where BoreholeNo = '" & SqlBoreholeNo & "' and (WATLEVMSL is null OR WATLEVMP is null)", "WatLevel", False)
                    WTable = W.DataTable
                End If
                ' Readings without a time are skipped because no measuring-point validity window
                ' can be matched.
                For Each WRow As DataRow In WTable.Rows
                    If IsDBNull(WRow.Item("TimeOfMeas")) Then Continue For
                    JupiterCalculateWatlevelRow(WRow, BRow, MTable)
                Next
            Next
            ' Writes back the in-place edits made to the rows of W's table.
            W.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub JupiterCalculateWatlevelRow(ByVal WRow As DataRow, ByVal BRow As DataRow, ByVal MTab As DataTable)
        Dim MRow As DataRow = Nothing
        Try
            ' DBNull becomes -999, so the later Elev > -900 tests treat it as an unknown ground
            ' elevation.
            Dim Elev As Single = nz(BRow.Item("Elevation"), -999)
            Dim ZDVR90 As Single = nz(BRow.Item("ZDVR90"), -999)
            Dim MpFound As Boolean = False
            Dim ElevMp As Single
            Dim RefPoint As String = nz(WRow.Item("RefPoint"), "")
            If IsDBNull(WRow.Item("TimeOfMeas")) Then Return
            ' ----------------------------
            ' Las for å finne høyde på målepunkt på riktig tidspunkt
            ' ----------------------------
            For Each MRow In MTab.Rows
                ' Takes the first measuring point on the same intake whose window contains the
                ' time. Open ends default to very early and very late dates, and one day is added
                ' to EndDate so a reading at 14:00 on the end date still matches.
                If (WRow.Item("IntakeNo") = MRow.Item("IntakeNo")) And
                   (WRow.Item("TimeOfMeas") >= nz(MRow.Item("StartDate"), #1/1/1901#)) And
                   (WRow.Item("TimeOfMeas") <= DateAdd(DateInterval.Day, 1, CDate(nz(MRow.Item("EndDate"), #1/1/2100#)))) Then
                    ' The first match decides even when its Elevation is empty, leaving MpFound
                    ' False.
                    If IsDBNull(MRow.Item("Elevation")) Then
                        MpFound = False
                    Else
                        MpFound = True
                        ElevMp = MRow.Item("Elevation")
                    End If
                    ' MRow keeps the matched row after the loop, so its VERTICAREF can be copied
                    ' later.
                    Exit For
                End If
            Next
            ' -----------------------------
            ' Regn ut målt grunnvannstand eller vannivå i forhold til målt høyde
            ' -----------------------------
            If (RefPoint = "M") Then
                If (IsDBNull(WRow.Item("WATLEVMP")) And IsDBNull(WRow.Item("WATERLEVEL"))) Then
                Else
                    ' WATERLEVEL and WATLEVMP both hold the depth below the measuring point, so
                    ' whichever is missing is copied from the other.
                    If MpFound Then
                        If IsDBNull(WRow.Item("WATERLEVEL")) Then
                            WRow.Item("WATERLEVEL") = WRow.Item("WATLEVMP")
                        End If
                        If IsDBNull(WRow.Item("WATLEVMP")) Then
                            WRow.Item("WATLEVMP") = WRow.Item("WATERLEVEL")
                        End If
                        ' With ElevMp 25.4 and WATERLEVEL 3.2, WATLEVMSL is 22.2; with Elev 24.9,
                        ' WATLEVGRSU is 2.7, the depth below ground.
                        WRow.Item("WATLEVMSL") = Math.Round(ElevMp - WRow.Item("WATERLEVEL"), 3)
                        If (Elev > -900) Then
                            WRow.Item("WATLEVGRSU") = Math.Round(Elev - WRow.Item("WATLEVMSL"), 2)
                        Else
                            WRow.Item("WATLEVGRSU") = DBNull.Value
                        End If
                        WRow.Item("VERTICAREF") = MRow.Item("VERTICAREF")
                    Else
                        ' With no usable measuring point, the user is told and the row is left
                        ' unchanged.
                        MsgBox("Målepunktsdata ikke korrekt")
                    End If
                End If
            ElseIf (RefPoint = "T") Then
                ' -----------------------------
                ' Regn ut målt vannivå i forhold til terrenget
                ' -----------------------------
                If (IsDBNull(WRow.Item("WATLEVGRSU")) And IsDBNull(WRow.Item("WATERLEVEL"))) Then
                Else
                    ' For terrain readings, WATERLEVEL and WATLEVGRSU are both depth below ground
                    ' and fill each other.
                    WRow.Item("WATLEVGRSU") = nz(WRow.Item("WATLEVGRSU"), WRow.Item("WATERLEVEL"))
                    WRow.Item("WATERLEVEL") = nz(WRow.Item("WATERLEVEL"), WRow.Item("WATLEVGRSU"))
                    If (IsDBNull(WRow.Item("WATERLEVEL")) = False) And (Elev > -900) Then
                        ' Elevation 24.9 and depth 2.7 give WATLEVMSL 22.2.
                        WRow.Item("WATLEVMSL") = Math.Round(Elev - WRow.Item("WATERLEVEL"), 2)
                    End If
                    WRow.Item("VERTICAREF") = BRow.Item("VERTICAREF")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
End Module
