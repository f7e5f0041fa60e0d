' Reacts to user choices on the search form. Picking an export enables, disables and clears the
' filter checkboxes. Resizing stretches the input controls. A municipality choice reloads the
' project list, and group choices merge parameter names into comma-separated text boxes. Several
' handlers end by calling Adjust so it runs against the checkbox states they have just set. The
' SQL button joins the selected export's select statement with the WHERE text from WSQL, stores it
' in the form's SQL field and opens a floating SQL manager; Option Compare Text makes the file's
' string comparisons, including the Tag checks, case-insensitive.
Option Compare Text

Imports System.Net.Http
Imports MetaDataUtilities2
Imports Utilities
Imports DBUtilities
Imports LogUtilities
Imports Telerik.WinControls.Themes
Imports Telerik
Imports SystemUtilities2
Imports Telerik.WinControls.Data
Imports System.Web



Partial Public Class FormGSearch
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The selected value is a Guid that bSQL_Click also passes to FormRelationById, so each case
    ''' configures the filters for one export relation. Disabled filters are always unchecked as
    ''' well, so a check cannot stay set on a box the user can no longer change. Filters that are
    ''' enabled without touching Checked keep whatever state the user gave them. A Guid that matches
    ''' no case leaves every checkbox as it was but still reaches Adjust.
    ''' </summary>
    Private Sub ExportList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ExportList.SelectedIndexChanged
        Try
            ' When SelectedValue is not a Guid, for example with nothing selected, the whole
            ' handler does nothing, Adjust included.
            If TypeOf (ExportList.SelectedValue) Is Guid Then
                Select Case CType(ExportList.SelectedValue, Guid)
                    Case Guid.Parse("{AA13E811-5BD8-4C0F-9B10-CF26DB463487}")
                        cRegion.Enabled = True
                        cMunicipality.Enabled = True
                        cProject.Enabled = True
                        ' In this first case only region, municipality, project and active remain
                        ' usable, and active is reset to unchecked even though it stays enabled.
                        cProjectPhase.Enabled = False : cProjectPhase.Checked = False
                        cPoint.Enabled = False : cPoint.Checked = False
                        cPointType.Enabled = False : cPointType.Checked = False
                        cIntake.Enabled = False : cIntake.Checked = False
                        cAquifer.Enabled = False : cAquifer.Checked = False
                        cSelection.Enabled = False : cSelection.Checked = False
                        cActive.Enabled = True : cActive.Checked = False
                        cMedium.Enabled = False : cMedium.Checked = False
                        cPurpose.Enabled = False : cPurpose.Checked = False
                        cStartDate.Enabled = False : cStartDate.Checked = False
                        cEndDate.Enabled = False : cEndDate.Checked = False
                        cParameter.Enabled = False : cParameter.Checked = False
                        cGroup.Enabled = False : cGroup.Checked = False
                        cParameters.Enabled = False : cParameters.Checked = False
                        cMinusGroup.Enabled = False : cMinusGroup.Checked = False
                        cMinusParameters.Enabled = False : cMinusParameters.Checked = False
                        cUnit.Enabled = False : cUnit.Checked = False
                        cAttribute.Enabled = False : cAttribute.Checked = False
                        cCriteria.Enabled = False : cCriteria.Checked = False
                        cExcludeAttribute.Enabled = False : cExcludeAttribute.Checked = False
                    ' Compared with the first case, this one also opens project phase, point,
                    ' point type and selection; project phase starts unchecked.
                    Case Guid.Parse("{F362F24C-7C30-4363-9953-BC1F33FBB155}")
                        cRegion.Enabled = True
                        cMunicipality.Enabled = True
                        cProject.Enabled = True
                        cProjectPhase.Enabled = True : cProjectPhase.Checked = False
                        cPoint.Enabled = True
                        cPointType.Enabled = True
                        cSelection.Enabled = True
                        cIntake.Enabled = False : cIntake.Checked = False
                        cAquifer.Enabled = False : cAquifer.Checked = False
                        cActive.Enabled = True : cActive.Checked = False
                        cMedium.Enabled = False : cMedium.Checked = False
                        cPurpose.Enabled = False : cPurpose.Checked = False
                        cStartDate.Enabled = False : cStartDate.Checked = False
                        cEndDate.Enabled = False : cEndDate.Checked = False
                        cParameter.Enabled = False : cParameter.Checked = False
                        cGroup.Enabled = False : cGroup.Checked = False
                        cParameters.Enabled = False : cParameters.Checked = False
                        cMinusGroup.Enabled = False : cMinusGroup.Checked = False
                        cMinusParameters.Enabled = False : cMinusParameters.Checked = False
                        cUnit.Enabled = False : cUnit.Checked = False
                        cAttribute.Enabled = False : cAttribute.Checked = False
                        cCriteria.Enabled = False : cCriteria.Checked = False
                        cExcludeAttribute.Enabled = False : cExcludeAttribute.Checked = False
                    ' Here point type and active are closed, while intake, aquifer and both dates
                    ' open. The start and end dates are forced to checked, so date limits are on
                    ' by default for this export.
                    Case Guid.Parse("{741F5BA5-3A7B-44DC-A2CC-C8EB07E08216}")
                        cRegion.Enabled = True
                        cMunicipality.Enabled = True
                        cProject.Enabled = True
                        cProjectPhase.Enabled = True : cProjectPhase.Checked = False
                        cPoint.Enabled = True
                        cPointType.Enabled = False : cPointType.Checked = False
                        cSelection.Enabled = True
                        cIntake.Enabled = True
                        cAquifer.Enabled = True : cAquifer.Checked = False
                        cActive.Enabled = False : cActive.Checked = False
                        cMedium.Enabled = False : cMedium.Checked = False
                        cPurpose.Enabled = False : cPurpose.Checked = False
                        cStartDate.Enabled = True : cStartDate.Checked = True
                        cEndDate.Enabled = True : cEndDate.Checked = True
                        cParameter.Enabled = False : cParameter.Checked = False
                        cGroup.Enabled = False : cGroup.Checked = False
                        cParameters.Enabled = False : cParameters.Checked = False
                        cMinusGroup.Enabled = False : cMinusGroup.Checked = False
                        cMinusParameters.Enabled = False : cMinusParameters.Checked = False
                        cUnit.Enabled = False : cUnit.Checked = False
                        cAttribute.Enabled = False : cAttribute.Checked = False
                        cCriteria.Enabled = False : cCriteria.Checked = False
                        cExcludeAttribute.Enabled = False : cExcludeAttribute.Checked = False

                    ' From this case on almost every filter is enabled, and only project phase,
                    ' aquifer and exclude attribute are reset to unchecked. The next case and the
                    ' shared two-Guid case repeat exactly the same settings.
                    Case Guid.Parse("{96B86F9E-35BD-416F-857B-3641E875C0EE}")
                        cRegion.Enabled = True
                        cMunicipality.Enabled = True
                        cProject.Enabled = True
                        cProjectPhase.Enabled = True : cProjectPhase.Checked = False
                        cPoint.Enabled = True
                        cPointType.Enabled = True
                        cSelection.Enabled = True
                        cIntake.Enabled = True
                        cAquifer.Enabled = True : cAquifer.Checked = False
                        cActive.Enabled = True
                        cMedium.Enabled = True
                        cPurpose.Enabled = True
                        cStartDate.Enabled = True
                        cEndDate.Enabled = True
                        cParameter.Enabled = True
                        cGroup.Enabled = True
                        cParameters.Enabled = True
                        cMinusGroup.Enabled = True
                        cMinusParameters.Enabled = True
                        cUnit.Enabled = True
                        cAttribute.Enabled = True
                        cCriteria.Enabled = True
                        cExcludeAttribute.Enabled = True : cExcludeAttribute.Checked = False
                    Case Guid.Parse("{ED91BFC2-3369-4EEA-8C74-FDA8E5AADEF3}")
                        cRegion.Enabled = True
                        cMunicipality.Enabled = True
                        cProject.Enabled = True
                        cProjectPhase.Enabled = True : cProjectPhase.Checked = False
                        cPoint.Enabled = True
                        cPointType.Enabled = True
                        cSelection.Enabled = True
                        cIntake.Enabled = True
                        cAquifer.Enabled = True : cAquifer.Checked = False
                        cActive.Enabled = True
                        cMedium.Enabled = True
                        cPurpose.Enabled = True
                        cStartDate.Enabled = True
                        cEndDate.Enabled = True
                        cParameter.Enabled = True
                        cGroup.Enabled = True
                        cParameters.Enabled = True
                        cMinusGroup.Enabled = True
                        cMinusParameters.Enabled = True
                        cUnit.Enabled = True
                        cAttribute.Enabled = True
                        cCriteria.Enabled = True
                        cExcludeAttribute.Enabled = True : cExcludeAttribute.Checked = False
                    ' Two export relations share one branch because a Case clause may list several
                    ' values.
                    Case Guid.Parse("{28277AE4-A29C-4A2A-8F70-9143CE86A379}"), Guid.Parse("{DFFD156A-AAF6-4DEE-A57D-8BA12B9489B2}")
                        cRegion.Enabled = True
                        cMunicipality.Enabled = True
                        cProject.Enabled = True
                        cProjectPhase.Enabled = True : cProjectPhase.Checked = False
                        cPoint.Enabled = True
                        cPointType.Enabled = True
                        cSelection.Enabled = True
                        cIntake.Enabled = True
                        cAquifer.Enabled = True : cAquifer.Checked = False
                        cActive.Enabled = True
                        cMedium.Enabled = True
                        cPurpose.Enabled = True
                        cStartDate.Enabled = True
                        cEndDate.Enabled = True
                        cParameter.Enabled = True
                        cGroup.Enabled = True
                        cParameters.Enabled = True
                        cMinusGroup.Enabled = True
                        cMinusParameters.Enabled = True
                        cUnit.Enabled = True
                        cAttribute.Enabled = True
                        cCriteria.Enabled = True
                        cExcludeAttribute.Enabled = True : cExcludeAttribute.Checked = False
                End Select

                ' Adjust is called only after all Enabled and Checked values are set, so it sees
                ' the final configuration rather than a half-updated one.
                Adjust()
            End If

        Catch ex As Exception
            ' Any failure while switching exports is shown to the user with the full exception
            ' text, stack included.
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Every list gets the same width W, equal to the form width minus DBList's left edge minus a
    ''' 20-pixel margin. For example, a form 600 wide with DBList at left 150 gives W = 430.
    ''' Controls that share a row with a button are shortened further so the button still fits.
    ''' </summary>
    Private Sub FormASearch_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try
            Dim W As Integer = Me.Width - DBList.Left - 20
            DBList.Width = W
            ExportList.Width = W
            MaxRowsList.Width = W
            RegionList.Width = W
            MunicipalityList.Width = W
            ProjectList.Width = W
            ProjectPhaseList.Width = W
            PointList.Width = W
            PointTypeList.Width = W
            ' The coordinate box sits beside bGetCoord, so the button width and a 15-pixel gap are
            ' taken off W. For example, with W 430 and a 30-pixel button, the box becomes 385.
            CoordinateBoundaries.Width = W - bGetCoord.Width - 15
            SelectionList.Width = W
            IntakeList.Width = W
            AquiferList.Width = W
            MediumList.Width = W
            PurposeList.Width = W
            ParameterList.Width = W
            ParameterList2.Width = W
            GroupList.Width = W
            Parameters.Width = W - bClear.Width - 15
            MinusGroupList.Width = W
            MinusParameters.Width = W - bClearMinusParameters.Width - 15
            UnitList.Width = W
            AttributeList.Width = W
            Criteria.Width = W

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies the open map's current boundary string into the coordinate box. It refuses with a
    ''' message when cFormMap has never been created or has been disposed.
    ''' </summary>
    Private Sub bGetCoord_Click(sender As Object, e As EventArgs) Handles bGetCoord.Click

        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then
            MsgBox("This function requires an open map", MsgBoxStyle.Critical)
            Exit Sub
        End If

        CoordinateBoundaries.Text = cFormMap.Map.GetBoundaryString

    End Sub

    Private Sub bSQL_Click(sender As Object, e As EventArgs) Handles bSQL.Click

        Try

            ' Resolves the metadata page for this form's PageId, then the relation for the
            ' selected export. GetSQL turns that relation's form SQLSelect into the base statement
            ' for the handler.
            Dim MetaP As metaPage = DB.DBFormat.MetaDB.PageById(PageId)
            Dim R As metaFormRelation = MetaP.FormRelationById(CType(ExportList.SelectedValue, Guid))
            Dim SQL As SQLUtilities.SQLHandler = New SQLUtilities.SQLHandler(ConnectData, DBUtilities.dbMisc.GetSQL(ConnectData, R.metaForm.SQLSelect))
            ' WSQL supplies the WHERE part built from the form's current filters; the handler
            ' combines it with the base select.
            SQL.WhereString = WSQL()
            ' The combined text is stored on the form before the manager is created with Me as an
            ' argument.
            Me.SQL = SQL.ToString

            ' Each click builds a new manager and overwrites the reference held in
            ' cFormSQLManager.
            cFormSQLManager = New FormSQLManager(Sys, DB, Me, Nothing, FormSQLManager.SQLManagerDisplayType.Advanced)
            ' The manager is first docked in the main window's dock as a document, then switched
            ' to a floating 800 by 600 window and brought to the front.
            Dim TW As Telerik.WinControls.UI.Docking.HostWindow = cFormMain.DockMain.DockControl(cFormSQLManager, Telerik.WinControls.UI.Docking.DockPosition.Right, Telerik.WinControls.UI.Docking.DockType.Document)
            TW.DefaultFloatingSize = New System.Drawing.Size(800, 600)
            TW.DockState = Telerik.WinControls.UI.Docking.DockState.Floating
            TW.Select()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reloads ProjectList only while the municipality list's Tag is "Active". A selected value of
    ''' zero or less means no municipality, and all projects are loaded. Any other value is appended
    ''' as a number to filter Projects by MunicipalityNo.
    ''' </summary>
    Private Sub MunicipalityList_SelectedValueChanged(sender As Object, e As EventArgs) Handles MunicipalityList.SelectedValueChanged

        Dim SQLstr As String = ""
        Dim Msg As String = ""

        Try

            If MunicipalityList.Tag = "Active" Then

                If MunicipalityList.SelectedValue <= 0 Then
                    SQLstr = "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo"
                Else
                    SQLstr = "SELECT ProjectId, ProjectNo, Title FROM Projects WHERE MunicipalityNo = " & MunicipalityList.SelectedValue.ToString & " ORDER BY ProjectNo"
                End If

                Dim SQL As New DBUtilities.dbTable(ConnectData, SQLstr, "Projects", True, False, Msg, Nothing)
                Dim LDTab As DataTable = SQL.DataTable
                ' Adds a computed Display column of the form "ProjectNo - Title", with nz turning
                ' nulls into empty strings. For example, ProjectNo "P12" with a null Title shows
                ' as "P12 - ".
                LDTab.Columns.Add("Display")
                For Each LDRow In LDTab.Rows
                    LDRow("Display") = nz(LDRow("ProjectNo"), "") + " - " + CStr(nz(LDRow("Title"), ""))
                Next
                ProjectList.DataSource = LDTab
                ProjectList.ValueMember = "ProjectId"
                ProjectList.DisplayMember = "Display"

                ' Preselects the project of the record open in cFormData. This happens only when
                ' that record comes from the same database, judged by DBShort, and its table has a
                ' ProjectId column.
                If cFormData.DB.DBShort = DB.DBShort Then
                    If cFormData.DTab.Columns.Contains("ProjectId") Then
                        ProjectList.SelectedValue = cFormData.DataRow("ProjectId")
                    End If
                End If


            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Refresh rebuilds the form's lists and settings by running FormInit again.
    ''' </summary>
    Private Sub bRefresh_Click(sender As Object, e As EventArgs) Handles bRefresh.Click
        FormInit()
    End Sub

    Private Sub bClear_Click(sender As Object, e As EventArgs) Handles bClear.Click
        Parameters.Text = ""
    End Sub

    ''' <summary>
    ''' Adds the parameter names of the chosen analysis group to the Parameters box without
    ''' duplicating names already there. A Tag of "InActive" turns the handler off.
    ''' </summary>
    Private Sub GroupList_SelectedValueChanged(sender As Object, e As EventArgs) Handles GroupList.SelectedValueChanged
        Dim ParS As List(Of String)
        Dim P As String

        Try
            If GroupList.Tag = "InActive" Then Exit Sub
            ParS = New PointUtilities.AnalysisGroupDataSet(ConnectData, CType(GroupList.SelectedValue, Guid), Nothing).List
            P = Parameters.Text
            ' Spaces around commas are removed first so that the whole-item lookup below matches.
            ' For example, "pH , Cl" becomes "pH,Cl".
            change(P, " ,", ",")
            change(P, ", ", ",")
            For Each par As String In ParS
                ' When the box is empty, the first group item is taken as it stands, without Trim.
                If P = "" Then
                    P = par
                ElseIf InStr("," + P + ",", "," + Trim(par) + ",", CompareMethod.Text) = 0 Then
                    P += "," + Trim(par)
                End If
            Next
            Parameters.Text = P

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' The exclude-group and exclude-parameters boxes are mutually exclusive. Clearing the other
    ''' box raises its own handler, which leaves this box alone because that box is now unchecked,
    ''' so no loop arises, though Adjust may run twice.
    ''' </summary>
    Private Sub cMinusGroup_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cMinusGroup.ToggleStateChanged
        If cMinusGroup.Checked Then cMinusParameters.Checked = False
        Adjust()
    End Sub

    Private Sub cMinusParameters_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cMinusParameters.ToggleStateChanged
        If cMinusParameters.Checked Then cMinusGroup.Checked = False
        Adjust()
    End Sub

    ''' <summary>
    ''' Toggling the attribute filter changes nothing else directly; it only lets Adjust update the
    ''' form for the new state.
    ''' </summary>
    Private Sub cAttribute_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cAttribute.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub bClearMinusParameters_Click(sender As Object, e As EventArgs) Handles bClearMinusParameters.Click
        MinusParameters.Text = ""
    End Sub

    ''' <summary>
    ''' Performs the same duplicate-free merge as GroupList_SelectedValueChanged, but takes names
    ''' from the exclusion group list and writes them into MinusParameters.
    ''' </summary>
    Private Sub MinusGroupList_SelectedValueChanged(sender As Object, e As EventArgs) Handles MinusGroupList.SelectedValueChanged
        Dim ParS As List(Of String)
        Dim P As String

        Try
            ' A Tag of "InActive" turns this handler off, just as for GroupList.
            If MinusGroupList.Tag = "InActive" Then Exit Sub
            ParS = New PointUtilities.AnalysisGroupDataSet(ConnectData, CType(MinusGroupList.SelectedValue, Guid), Nothing).List
            P = MinusParameters.Text
            change(P, " ,", ",")
            change(P, ", ", ",")
            For Each par As String In ParS
                If P = "" Then
                    P = par
                ElseIf InStr("," + P + ",", "," + Trim(par) + ",", CompareMethod.Text) = 0 Then
                    P += "," + Trim(par)
                End If
            Next
            MinusParameters.Text = P

        Catch ex As Exception

        End Try

    End Sub

End Class
