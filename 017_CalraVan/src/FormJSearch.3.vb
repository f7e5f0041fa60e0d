' Sets the form's label and button captions in Danish or English, and reacts when the user picks a
' different database. Option Compare Text makes the string tests on Sys.Setup case-insensitive.
' Picking a database connects to it, puts its short name in the window title and then re-runs
' FormInit. During loading the selection handler does nothing.
Option Compare Text

Imports MetaDataUtilities2
Imports SystemUtilities2

Partial Public Class FormJSearch
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Sets every caption from one branch, chosen by Sys.Setup, so the language can be switched by
    ''' calling it again.
    ''' </summary>
    Private Sub Language()

        ' Because of Option Compare Text, "dk" or "Dk" also selects the Danish captions.
        If Sys.Setup = "DK" Then
            lblDB.Text = "Database:"
            lblExport.Text = "Eksport:"
            lblMaxRows.Text = "Max. Rækker:"
            lblRegion.Text = "Region:"
            lblMunicipality.Text = "Kommuner:"
            lblLocality.Text = "Lokalitet:"
            LblProjectPhase.Text = "Projektfase:"
            LblCompanyType.Text = "Virksomhedstype:"
            LblCompanyTypes.Text = "Virksomhedstype - Liste:"
            LblDRWPlant.Text = "Anlæg:"
            lblDRWPlants.Text = "Anlæg - Liste:"
            LblMeasuringstation.Text = "Målestation:"
            lblBorehole.Text = "Boring:"
            LblBoreholes.Text = "Boringer - Liste:"
            lblIntake.Text = "Indtag:"
            lblIntakeUsage.Text = "Indtagsanvendelse:"
            lblIntakeUsages.Text = "Indtagsanvendelse - Liste:"
            lblSampleSite.Text = "Prøvested:"
            LblCoordinateBoundaries.Text = "Koord. Grænser:"
            lblIntake.Text = "Indtag:"
            lblActive.Text = "Aktiv?"
            lblPurpose.Text = "Formål:"
            lblPurposes.Text = "Formål - Liste:"
            lblExtent.Text = "Omfang:"
            lblExtents.Text = "Omfang - Liste:"
            lblStartDate.Text = "Start Dato:"
            lblEndDate.Text = "Slut Dato:"
            lblCompoundNo.Text = "Parameter:"
            lblCompoundNos.Text = "Parameter - Liste:"
            lblUnit.Text = "Enhed:"
            lblCriteria.Text = "Kriterium:"
            LblApprovedValues.Text = "Medtag kun godkendte værdier?"
            lblExcludeAttribute.Text = "Udelad Værdier med Attributter?"
            bGetCoord.Text = "Fra Kort"
            bSQL.Text = "SQL"
            bExecute.Text = "Udfør"
            bExit.Text = "Exit"
            ' Leaving here stops the English block below from overwriting the Danish captions.
            Exit Sub
        End If

        ' English captions are the fallback for any other Setup value, including an empty one.
        lblDB.Text = "Database:"
        lblExport.Text = "Eksport:"
        lblMaxRows.Text = "Max. Rows:"
        lblRegion.Text = "Region:"
        lblMunicipality.Text = "Municipality:"
        lblLocality.Text = "Locality:"
        LblProjectPhase.Text = "Project Phase:"
        LblCompanyType.Text = "Company Type:"
        LblCompanyTypes.Text = "Company Type - List:"
        LblDRWPlant.Text = "Plant:"
        lblDRWPlants.Text = "Plant - List:"
        LblMeasuringstation.Text = "Målestation:"
        lblBorehole.Text = "Borehole:"
        LblBoreholes.Text = "Borehole - List:"
        lblIntake.Text = "Intake:"
        lblIntakeUsage.Text = "Intake Usage:"
        lblIntakeUsages.Text = "Intake Usages - List:"
        lblSampleSite.Text = "Sample Site:"
        LblCoordinateBoundaries.Text = "Coord. Boundaries:"
        lblActive.Text = "Active?"
        lblPurpose.Text = "Purpose:"
        lblPurposes.Text = "Purposes - List:"
        lblExtent.Text = "Extent:"
        lblExtents.Text = "Extents - List:"
        lblStartDate.Text = "Start Date:"
        lblEndDate.Text = "End Date:"
        lblCompoundNo.Text = "Parameter:"
        lblCompoundNos.Text = "Parameter - List:"
        lblUnit.Text = "Unit:"
        lblCriteria.Text = "Criteria:"
        LblApprovedValues.Text = "Approved Values Only?"
        lblExcludeAttribute.Text = "Exclude Values with Attributes?"
        bGetCoord.Text = "From Map"
        bSQL.Text = "SQL"
        bExecute.Text = "Execute"
        bExit.Text = "Exit"

    End Sub

    ''' <summary>
    ''' Runs whenever the database list's selected value changes, including changes made by code.
    ''' </summary>
    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged
        ' An exception at any step ends the handler silently, and assignments already made, such
        ' as DB, stay in place.
        Try
            ' Ignores selection changes raised while the form sets itself up, so it does not
            ' connect or reinitialise too early.
            If Loading Then Exit Sub

            ' DataBoundItem gives back the object the chosen list entry is bound to, not its
            ' display text.
            DB = DBList.SelectedItem.DataBoundItem
            ' The connection is made before FormInit, so anything FormInit reads from DB or
            ' ConnectData already reflects the new choice.
            ConnectData = DB.Connect()

            If Sys.Setup = "DK" Then
                Me.Text = "Søgning: " & DB.DBShort
            Else
                Me.Text = "Search: " & DB.DBShort
            End If

            ' Reinitialises the form last, after the connection and title are in place.
            FormInit()

        Catch ex As Exception

        End Try

    End Sub

End Class
