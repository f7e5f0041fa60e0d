' Drives the cascading pick lists of a search form and builds the comma-separated id lists used to
' filter searches. Choosing a municipality loads its localities and boreholes, restores saved
' selections from cFormData, and calls the company-type handler directly. That handler loads the
' matching plants and calls the plant handler, which loads measuring stations and intake
' boreholes. The list handlers here read their list's Tag as a gate and do nothing until it is
' "Active", so events raised while a list is being rebound are ignored. Picking a company type,
' purpose or plant appends its value to a text box as a comma list without repeats. The helper
' functions query related tables and return ids joined by commas, with borehole numbers quoted and
' deduplicated for SQL IN clauses.
Option Compare Text
Option Explicit On

Imports System.Windows.Forms
Imports MetaDataUtilities2
Imports DBUtilities
Imports SQLUtilities
Imports LogUtilities
Imports Telerik.WinControls.UI

Partial Public Class FormJSearch
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub FormASearch_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    End Sub

    ''' <summary>
    ''' Copies the visible boundary of the open map window into CoordinateBoundaries; cFormMap may
    ''' be unset or already closed, and either case stops with a message before the map is touched.
    ''' </summary>
    Private Sub bGetCoord_Click(sender As Object, e As EventArgs) Handles bGetCoord.Click
        Dim s As String
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then
            MsgBox("This function requires an open map", MsgBoxStyle.Critical)
            Exit Sub
        End If

        CoordinateBoundaries.Text = cFormMap.Map.GetBoundaryString()

    End Sub

    ''' <summary>
    ''' Composes the SELECT of the export chosen in ExportList with the form's current search
    ''' conditions and opens it in an SQL manager window floating over the main dock; any exception
    ''' ends the handler without a message.
    ''' </summary>
    Private Sub bSQL_Click(sender As Object, e As EventArgs) Handles bSQL.Click
        Dim SQLH As SQLHandler
        Dim FR As metaFormRelation
        Dim ConnectData As String

        Try

            ' ExportList.SelectedValue is taken as the id of a form relation on page PageId; its
            ' metaForm supplies the base SELECT.
            FR = db.DBFormat.MetaDB.PageById(PageId).FormRelationById(ExportList.SelectedValue)
            ConnectData = Me.ConnectData
            ' The resolved SELECT is written back into the shared metaForm, so later reads of
            ' SQLSelect see the resolved text rather than the stored one.
            FR.metaForm.SQLSelect = DBUtilities.dbMisc.GetSQL(ConnectData, FR.metaForm.SQLSelect)
            SQLH = New SQLHandler(ConnectData, FR.metaForm.SQLSelect)
            ' WSQL supplies the WHERE part from the search fields; SQLHandler merges it into the
            ' base SELECT and ToString yields the full statement kept in SQL.
            SQLH.WhereString = WSQL()
            SQL = SQLH.ToString

            cFormSQLManager = New FormSQLManager(Sys, DB, Me, Nothing, FormSQLManager.SQLManagerDisplayType.Advanced)

            ' The window is first docked as a document in the main dock, then switched to floating
            ' at 800 by 600 and brought to the front.
            With cFormMain.DockMain.DockControl(cFormSQLManager, Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
                .DefaultFloatingSize = New Drawing.Size(800, 600)
                .DockState = Telerik.WinControls.UI.Docking.DockState.Floating
                .Select()
            End With
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reloads localities and boreholes for the selected municipality and runs the company-type and
    ''' borehole handlers itself, so dependent lists refresh in a fixed order: localities, then
    ''' plants with their stations and intake boreholes, then the municipality's boreholes.
    ''' </summary>
    Private Sub MunicipalityList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MunicipalityList.SelectedIndexChanged
        Dim errMsg As String = ""
        Dim dtab As DataTable
        Try

            ' Option Compare Text makes this Tag test case-insensitive; any other Tag value,
            ' including none, skips the whole reload.
            If CStr(MunicipalityList.Tag) = "Active" Then

                SQL = "SELECT Locality.* FROM Locality WHERE Locality.MunicipalityNo2007 = " & CStr(MunicipalityList.SelectedValue) &
                " ORDER BY Locality.LocalityIdent, Locality.LocalityId"
                ' Failure is judged below only by a Nothing DataTable; errMsg is not inspected.
                dtab = New dbTable(ConnectData, SQL, "Locality", False, False, errMsg, Nothing).DataTable

                If Not dtab Is Nothing Then

                    ' Adds a display column: a locality with ident North and id 17 shows as "North
                    ' (17)", one with a null ident shows only "17".
                    dtab.Columns.Add("Display", GetType(String))
                    For Each r In dtab.Rows
                        If IsDBNull(r("LocalityIdent")) Then
                            r("Display") = CStr(r("LocalityId"))
                        Else
                            r("Display") = r("LocalityIdent") + " (" + CStr(r("LocalityId")) + ")"
                        End If
                    Next

                    ' Clearing DataSource first drops the old binding before the new table and
                    ' member names are set.
                    LocalityList.DataSource = Nothing
                    LocalityList.DataSource = dtab
                    LocalityList.ValueMember = "LocalityId"
                    LocalityList.DisplayMember = "Display"
                    LocalityList.Tag = "Active"
                End If

                ' Restores the company type of the record in cFormData when its table has that
                ' column, before the company-type list is activated and its handler run.
                If cFormData.DTab.Columns.Contains("CompanyType") Then CompanyTypeList.SelectedValue = cFormData.DataRow("CompanyType")

                CompanyTypeList.Tag = "Active"
                ' Run directly so plants are reloaded even when restoring the selection raised no
                ' change event or the event was ignored by the Tag gate.
                CompanyTypeList_SelectedIndexChanged(sender, e)

                ' Because this runs after the company-type cascade, BoreholeList is rebound here
                ' to all boreholes of the municipality, replacing any intake boreholes the plant
                ' handler bound.
                SQL = "SELECT BOREHOLE.BOREHOLENO FROM BOREHOLE WHERE BOREHOLE.BORHTOWNNO2007 = " & CStr(MunicipalityList.SelectedValue) & " ORDER BY BOREHOLE.BOREHOLENO"
                dtab = New dbTable(ConnectData, SQL, "Borehole", False, False, errMsg, Nothing).DataTable

                If Not dtab Is Nothing Then
                    BoreholeList.DataSource = Nothing
                    BoreholeList.DataSource = dtab
                    BoreholeList.ValueMember = "BoreholeNo"
                    BoreholeList.DisplayMember = "BoreholeNo"
                    BoreholeList.Tag = "Active"

                    If cFormData.DTab.Columns.Contains("BoreholeNo") Then BoreholeList.SelectedValue = cFormData.DataRow("BoreholeNo")
                    ' The borehole handler is run with Nothing for sender and e, after the stored
                    ' BoreholeNo has been restored.
                    BoreholeList_SelectedIndexChanged(Nothing, Nothing)

                End If


            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the plants of the selected municipality that have the selected company type,
    ''' restores the saved PlantId, runs the plant handler and adds the company type to
    ''' CompanyTypes.
    ''' </summary>
    Private Sub CompanyTypeList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CompanyTypeList.SelectedIndexChanged
        Dim errMsg As String = ""
        Dim dtab As DataTable
        Try
            ' Deactivates the plant list first, so events raised while it is rebound and its
            ' selection restored are ignored; it becomes Active again only after a successful
            ' load, and stays inactive if this list is not Active or the query returns no table.
            DRWPlantList.Tag = "InActive"
            If CStr(CompanyTypeList.Tag) = "Active" Then

                ' Single quotes in the company type are doubled to keep it a valid SQL string
                ' literal; the municipality number is inserted as it stands.
                SQL = "SELECT DRWPLANT.PlantId, DRWPLANT.MUNICIPALITYNO2007, DRWPLANTCOMPANYTYPE.COMPANYTYPE, DRWPLANT.PlantName FROM DRWPLANT INNER JOIN DRWPLANTCOMPANYTYPE ON DRWPLANT.PLANTID = DRWPLANTCOMPANYTYPE.PLANTID " &
                  " WHERE DRWPLANT.MUNICIPALITYNO2007 = " & CStr(MunicipalityList.SelectedValue) &
                  " AND DRWPLANTCOMPANYTYPE.COMPANYTYPE = '" & Replace(CStr(CompanyTypeList.SelectedValue), "'", "''") & "'" &
                  " Order By [PlantName]"

                dtab = New dbTable(ConnectData, SQL, "DRWPLANT", True, False, errMsg, Nothing).DataTable

                If Not dtab Is Nothing Then

                    dtab.Columns.Add("Description", GetType(String))
                    For Each r In dtab.Rows
                        ' Description is "PlantId - Municipality", five spaces, then the plant
                        ' name, which nz turns to an empty string when null: plant 42 in
                        ' municipality 101 named Main reads "42 - 101     Main".
                        r("Description") = CStr(r("PlantId")) + " - " + CStr(r("MUNICIPALITYNO2007")) + "     " + Utilities.Strings.nz(r("PlantName"), "")
                    Next

                    DRWPlantList.DataSource = dtab
                    DRWPlantList.ValueMember = "PlantId"
                    DRWPlantList.DisplayMember = "Description"

                    ' A failure to restore the saved PlantId is ignored, so the list is still
                    ' activated and the plant handler still runs.
                    Try
                        If cFormData.DTab.Columns.Contains("PlantId") Then DRWPlantList.SelectedValue = cFormData.DataRow("PlantId")
                    Catch ex As Exception
                    End Try
                    DRWPlantList.Tag = "Active"
                    DRWPlantList_SelectedIndexChanged(Nothing, Nothing)

                    Dim CompanyType As String
                    Dim ct As String


                    CompanyType = CStr(CompanyTypeList.SelectedValue)
                    ' The type is added only if not already present; both sides are wrapped in
                    ' commas so only whole entries match, e.g. with "A,BC" the type "B" is not
                    ' found and the text becomes "A,BC,B". Matching ignores case.
                    ct = Trim(CompanyTypes.Text)
                    If ct = "" Then
                        ct = CompanyType
                    ElseIf InStr("," & ct & ",", "," & CompanyType & ",", CompareMethod.Text) <= 0 Then
                        ct = ct & "," & CompanyType
                    End If
                    CompanyTypes.Text = ct
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Adds the selected purpose to the comma list in Purposes once, with the same whole-entry,
    ''' case-insensitive test as CompanyTypes; nothing is removed when the selection changes.
    ''' </summary>
    Private Sub PurposeList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles PurposeList.SelectedIndexChanged
        Try
            If CStr(PurposeList.Tag) = "Active" Then
                Dim p As String
                p = CStr(PurposeList.SelectedValue)
                Dim pl As String
                pl = Trim(Purposes.Text)
                If pl = "" Then
                    pl = p
                ElseIf InStr("," & pl & ",", "," & p & ",", CompareMethod.Text) <= 0 Then
                    pl = pl & "," & p
                End If
                Purposes.Text = pl

            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' For the selected plant: adds its id to DRWPlants, loads its measuring stations, binds its
    ''' intake boreholes to BoreholeList and runs that list's handler, and replaces Boreholes with
    ''' those borehole numbers.
    ''' </summary>
    Private Sub DRWPlantList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles DRWPlantList.SelectedIndexChanged
        Dim errMsg As String = ""
        Dim s As String
        Dim Id As String
        Dim pl As String
        Try

            If CStr(DRWPlantList.Tag) = "Active" Then
                ' With no selection every list and text box is left unchanged.
                If Not IsNothing(DRWPlantList.SelectedValue) Then
                    Id = CStr(DRWPlantList.SelectedValue.ToString)
                    pl = Trim(DRWPlants.Text)
                    If pl = "" Then
                        pl = Id.ToString
                    ElseIf InStr("," & pl & ",", "," & Id & ",", CompareMethod.Text) <= 0 Then
                        pl = pl & "," & Id
                    End If
                    DRWPlants.Text = pl

                    Dim dtab As DataTable

                    s = "Select * From Measuringstation Where PlantId = " & CStr(DRWPlantList.SelectedValue) & " Order By MeasuringstationId"
                    dtab = New dbTable(ConnectData, s, "Measuringstation", True, False, errMsg, Nothing).DataTable

                    If Not dtab Is Nothing Then
                        dtab.Columns.Add("Display")
                        For Each r In dtab.Rows
                            ' Rows display as "MeasuringstationId - Description", with a null
                            ' description shown as empty.
                            r("Display") = CStr(r("MeasuringstationId")) + " - " + Utilities.Strings.nz(r("Description"), "")
                        Next

                        MeasuringstationList.DataSource = Nothing
                        MeasuringstationList.DataSource = dtab
                        MeasuringstationList.ValueMember = "MeasuringstationId"
                        MeasuringstationList.DisplayMember = "Display"
                    End If

                    s = "SELECT DRWPLANTINTAKE.BOREHOLENO FROM DRWPLANTINTAKE WHERE DRWPLANTINTAKE.PlantId = " & CStr(DRWPlantList.SelectedValue) &
              " ORDER BY DRWPLANTINTAKE.BOREHOLENO"
                    dtab = New dbTable(ConnectData, s, "Borehole", True, False, errMsg, Nothing).DataTable

                    If Not dtab Is Nothing Then
                        BoreholeList.DataSource = Nothing
                        BoreholeList.DataSource = dtab
                        BoreholeList.ValueMember = "BoreholeNo"
                        BoreholeList.DisplayMember = "BoreholeNo"
                        BoreholeList.Tag = "Active"
                        BoreholeList_SelectedIndexChanged(Nothing, Nothing)

                        ' Unlike DRWPlants, which accumulates, Boreholes is overwritten with only
                        ' this plant's intake boreholes, unquoted and in query order, e.g.
                        ' "B1,B2".
                        Dim bl As String = ""
                        For Each r In dtab.Rows
                            If bl <> "" Then bl = bl & ","
                            bl = bl + r("BoreholeNo")
                        Next
                        Boreholes.Text = bl
                    End If

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the non-null municipality numbers of a region joined by commas, or an empty string
    ''' when none match. Region is placed in the WHERE clause as written, so it must already be in
    ''' SQL literal form. On any exception a message is shown and an empty string returned.
    ''' </summary>
    Function RMList(Region As String) As String
        Dim s As String

        Dim dt As New DataTable
        Dim r As DataRow
        Dim errMsg As String = ""

        Try
            dt = New dbTable(ConnectData, "SELECT MUNICIPALITYNO2007 FROM MUNICIPALITY2007 WHERE REGION = " & Region,
                             "MUNICIPALITYNO2007", False, False, errMsg, Nothing).DataTable

            s = ""
            For i As Integer = 0 To dt.Rows.Count - 1
                r = dt.Rows(i)
                If Not IsDBNull(r("MUNICIPALITYNO2007")) Then
                    If s <> "" Then s = s & ","
                    s = s & CStr(r("MUNICIPALITYNO2007"))
                End If
            Next
            RMList = s

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            RMList = ""
        End Try

    End Function

    ''' <summary>
    ''' Same pattern as RMList, selecting municipalities by the ENVCEN column instead of REGION.
    ''' </summary>
    Function EMList(EnvCen As String) As String
        Dim s As String

        Dim dt As New DataTable
        Dim r As DataRow
        Dim errMsg As String = ""

        Try

            dt = New dbTable(ConnectData, "SELECT MUNICIPALITYNO2007 FROM MUNICIPALITY2007 WHERE ENVCEN = " & EnvCen, "MUNICIPALITYNO2007", False, False, errMsg, Nothing).DataTable

            s = ""
            For i As Integer = 0 To dt.Rows.Count - 1
                r = dt.Rows(i)
                If Not IsDBNull(r("MUNICIPALITYNO2007")) Then
                    If s <> "" Then s = s & ","
                    s = s & CStr(r("MUNICIPALITYNO2007"))
                End If
            Next
            EMList = s

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            EMList = ""
        End Try

    End Function

    ''' <summary>
    ''' Joins the PlantId of every Localityplant row of the locality with commas, in query order and
    ''' keeping repeats; empty when there are no rows or an exception occurs.
    ''' </summary>
    Private Function LPList(LocalityId As Long) As String
        Dim SQL As String
        Dim dtab As DataTable
        Dim r As DataRow
        Dim errMsg As String = ""

        Try
            SQL = "SELECT Localityplant.* FROM Localityplant WHERE Localityplant.LocalityId = " & LocalityId
            dtab = New dbTable(ConnectData, SQL, "Localityplant", False, False, errMsg, Nothing).DataTable
            LPList = ""
            For Each r In dtab.Rows
                If LPList = "" Then
                    LPList = CStr(r("PlantId"))
                Else
                    LPList = LPList & "," & CStr(r("PlantId"))
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            LPList = ""
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as LPList for the SampleSiteId values in LocalitySampleSite.
    ''' </summary>
    Private Function LSList(LocalityId As Long) As String
        Dim SQL As String
        Dim dtab As DataTable
        Dim r As DataRow
        Dim errMsg As String = ""

        Try
            SQL = "SELECT LocalitySampleSite.* FROM LocalitySampleSite WHERE LocalitySampleSite.LocalityId = " & LocalityId
            dtab = New dbTable(ConnectData, SQL, "LocalitySampleSite", False, False, errMsg, Nothing).DataTable
            LSList = ""
            For Each r In dtab.Rows
                If LSList = "" Then
                    LSList = CStr(r("SampleSiteId"))
                Else
                    LSList = LSList & "," & CStr(r("SampleSiteId"))
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            LSList = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the locality's borehole numbers quoted and comma-separated, e.g. 'B1','B2', in the
    ''' form a SQL IN list takes.
    ''' </summary>
    Private Function LBList(LocalityId As Long) As String
        Dim SQL As String
        Dim dtab As DataTable
        Dim r As DataRow
        Dim errMsg As String = ""

        Try
            SQL = "SELECT LocalityBorhole.* FROM LocalityBorhole WHERE LocalityBorhole.LocalityId = " & LocalityId
            dtab = New dbTable(ConnectData, SQL, "LocalityBorhole", False, False, errMsg, Nothing).DataTable
            LBList = ""
            For Each r In dtab.Rows
                If LBList = "" Then
                    LBList = "'" + r("BoreholeNo") + "'"
                Else
                    ' A number is skipped if its quoted form already occurs; the quotes mark its
                    ' ends, so '12' is not taken as part of '112'. The test ignores case.
                    If InStr(LBList, "'" & CStr(r("BoreholeNo")) & "'", CompareMethod.Text) = 0 Then
                        LBList = LBList & ",'" & CStr(r("BoreholeNo")) & "'"
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            LBList = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the quoted, deduplicated borehole numbers of intakes belonging to the given plants,
    ''' optionally limited to the given intake usages.
    ''' </summary>
    Private Function PBList(PlantIds As String, IntakeUsages As String) As String
        Dim SQL As String
        Dim dtab As DataTable
        Dim r As DataRow
        Dim errMsg As String = ""

        Try

            ' Both inputs pass through GetIntegerList before being placed inside IN lists; an
            ' empty usage result leaves out the usage condition.
            PlantIds = GetIntegerList(PlantIds)
            IntakeUsages = GetIntegerList(IntakeUsages)

            SQL = "SELECT DRWPlantIntake.* FROM DRWPlantIntake WHERE DRWPlantIntake.PlantId IN (" & PlantIds & ")"
            If IntakeUsages <> "" Then SQL = SQL & " AND IntakeUsage IN (" & IntakeUsages & ")"
            dtab = New dbTable(ConnectData, SQL, "DRWPlantIntake", False, False, errMsg, Nothing).DataTable

            PBList = ""
            For Each r In dtab.Rows
                If PBList = "" Then
                    PBList = "'" + r("BoreholeNo") + "'"
                Else
                    If InStr(PBList, "'" & CStr(r("BoreholeNo")) & "'", CompareMethod.Text) = 0 Then
                        PBList = PBList & ",'" & CStr(r("BoreholeNo")) & "'"
                    End If
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            PBList = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the quoted, deduplicated borehole numbers of intakes of plants in one municipality
    ''' that have any of the given company types, optionally filtered by ACTIVE and intake usage.
    ''' </summary>
    Private Function CBList(MunicipalityNo As Integer, CompanyTypes As String, Active As Integer, IntakeUsages As String) As String
        Dim SQL As String
        Dim dtabDRW As DataTable
        Dim r As DataRow
        Dim errMsg As String = ""

        Try

            ' CompanyTypes goes through GetStringList and IntakeUsages through GetIntegerList
            ' before both are put inside IN lists.
            CompanyTypes = GetStringList(CompanyTypes)
            IntakeUsages = GetIntegerList(IntakeUsages)

            SQL = "SELECT Drwplantintake.BoreholeNo " &
              "FROM ((Drwplant INNER JOIN Drwplantintake ON (Drwplantintake.PlantId = Drwplant.PlantId)) " &
              "INNER JOIN DrwplantCompanyType ON (DrwplantCompanyType.PlantId = Drwplant.PlantId)) " &
              "WHERE Drwplant.Municipalityno2007 = " & MunicipalityNo &
              " AND DrwplantCompanyType.CompanyType IN (" & CompanyTypes & ")"

            ' An Active of zero or less adds no ACTIVE condition; a positive value must match
            ' exactly.
            If Active > 0 Then
                SQL = SQL & " AND ACTIVE = " & Active
            End If
            ' As in PBList, an empty usage list drops the usage condition.
            If IntakeUsages <> "" Then SQL = SQL & " AND IntakeUsage IN (" & IntakeUsages & ")"

            dtabDRW = New dbTable(ConnectData, SQL, "DRWPlantIntake", False, False, errMsg, Nothing).DataTable

            CBList = ""
            ' A plant with several matching company types yields the same borehole once per type
            ' from the joins; the InStr test keeps a single copy.
            For Each r In dtabDRW.Rows
                If CBList = "" Then
                    CBList = "'" + r("BoreholeNo") + "'"
                Else
                    If InStr(CBList, "'" & CStr(r("BoreholeNo")) & "'", CompareMethod.Text) = 0 Then
                        CBList = CBList & ",'" & CStr(r("BoreholeNo")) & "'"
                    End If
                End If
            Next


        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            CBList = ""
        End Try

    End Function

End Class
