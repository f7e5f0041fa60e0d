' Sets up a search form's labels and database selection, and reloads its criteria whenever another
' database is picked. The constructor stores the system definition, localises the captions, binds
' the database list with handlers held off by the Loading flag, then calls the selection handlers
' itself. That handler takes the chosen database from the list, points ConnectData at its
' connection, retitles the form and runs FormInit and the project list handler. Option Compare
' Text makes string comparisons case-insensitive, so a Setup of "dk" counts as "DK".
Option Compare Text
Imports ImportUtilities2
Imports QuickImportUtilities
Imports DrawUtilities2
Imports DBUtilities
Imports SQLUtilities
Imports System.Data.SqlClient
Imports SystemUtilities2
Imports System.Deployment
Imports Telerik.WinControls.UI
Imports MetaDataUtilities2
Imports MailUtilities3
Imports LogUtilities
Imports JupiterUtilities3
Imports ReportUtilities2
Imports Telerik.WinControls.Export
Imports Telerik.WinControls.UI.Export
Imports Telerik.WinControls
Imports Telerik.WinControls.UI.Data
Imports PointUtilities
Imports System.Web
Imports MarkerUtilities
Imports SharpMap.UI.Tools
Imports TelerikReportUtilities
Imports ChartUtilities2
Imports Telerik.WinControls.Charting
Imports Telerik.Pivot.Core
Imports Telerik.WinControls.UI.Docking
Imports Telerik.Charting
Imports PlotDefinitions
Imports Telerik.Windows.Documents.Spreadsheet
Imports Telerik.WinControls.UI.Serialization
Imports System.Web.Services
Imports System.Net.Http
Imports ProjectionUtilities
Imports GISUtilities2
Imports SharpMap.Data
Imports SharpMap.Layers
Imports SharpMap.UI


Partial Public Class FormGSearch
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New(ByVal Sys As SystemUtilities2.sysDefinition, ByVal ADB As MetaDataUtilities2.DB)
        Try
            InitializeComponent()
            ' Binding the list and setting SelectedValue below can raise SelectedValueChanged, and
            ' the handler returns at once while Loading is True.
            Me.Loading = True
            ' Sys must be assigned before Language runs, because Language reads Sys.Setup.
            Me.Sys = Sys              'RÄKKEFØLGEN HER ER VIGTIG
            Language()
            Me.DB = ADB
            ' Both ValueMember and DisplayMember are DBShort, so setting SelectedValue to the
            ' given database's DBShort selects its entry in the sorted list.
            DBList.DataSource = DB.DBFormat.DBList.OrderBy(Function(DB) DB.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"
            DBList.SelectedValue = Me.DB.DBShort
            ' Loading is cleared only after the list is bound and selected, so the handler calls
            ' below do their work.
            Me.Loading = False
            ' The handlers ignore sender and e, so passing Nothing runs the same load a user's
            ' choice would trigger.
            DBList_SelectedValueChanged(Nothing, Nothing)
            ExportList_SelectedIndexChanged(Nothing, Nothing)
        Catch ex As Exception
            ' Any failure during construction is shown in full in a message box, and the form is
            ' still created.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Only a Setup of "DK" gives Danish captions. Any other value gives English.
    ''' </summary>
    Private Sub Language()
        If Sys.Setup = "DK" Then
            lblDB.Text = "Database:"
            lblExport.Text = "Eksport:"
            lblMaxRows.Text = "Max. Rækker:"
            lblRegion.Text = "Region:"
            lblMunicipality.Text = "Kommuner:"
            lblProject.Text = "Projekt:"
            lblProjectPhase.Text = "Projektfase:"
            lblPoint.Text = "Punkt:"
            lblPointType.Text = "Punkttype:"
            lblCoordinates.Text = "Koordinater:"
            LblCoordinateBoundaries.Text = "Koord. Grænser:"
            lblSelection.Text = "Udvælgelse:"
            lblIntake.Text = "Indtag:"
            lblAquifer.Text = "Magasin:"
            lblActive.Text = "Aktiv?"
            lblMedium.Text = "Medie:"
            lblPurpose.Text = "Formål:"
            lblStartDate.Text = "Start Dato:"
            lblEndDate.Text = "Slut Dato:"
            lblParameter.Text = "Parameter:"
            lblGroup.Text = "( + )  Analysegruppe:"
            lblParameters.Text = "( + )  Parameter Liste:"
            lblMinusGroup.Text = "( - )  Analysegruppe:"
            lblMinusParameters.Text = "( - )  Parameter Liste:"
            lblUnit.Text = "Enhed:"
            lblAttribute.Text = "Attribut:"
            lblCriteria.Text = "Kriterium:"
            lblExcludeAttribute.Text = "Udelad Attributter?"
            bGetCoord.Text = "Fra Kort"
            bSQL.Text = "SQL"
            bRefresh.Text = "Opdater Koder"
            bExecute.Text = "Udfør"
            bExit.Text = "Exit"
        Else
            lblDB.Text = "Database:"
            lblExport.Text = "Eksport:"
            lblMaxRows.Text = "Max. Rows:"
            lblRegion.Text = "Region:"
            lblMunicipality.Text = "Municipality:"
            lblProject.Text = "Project:"
            lblProjectPhase.Text = "Project Phase:"
            lblPoint.Text = "Point:"
            lblPointType.Text = "Point Type:"
            lblCoordinates.Text = "Coordinates:"
            LblCoordinateBoundaries.Text = "Coord. Boundaries:"
            lblSelection.Text = "Selection:"
            lblIntake.Text = "Intake:"
            lblAquifer.Text = "Aquifer:"
            lblActive.Text = "Active?"
            lblMedium.Text = "Media:"
            lblPurpose.Text = "Purpose:"
            lblStartDate.Text = "Start Date:"
            lblEndDate.Text = "End Date:"
            lblParameter.Text = "Parameter:"
            lblGroup.Text = "( + )  Analysis Group:"
            lblParameters.Text = "( + )  Parameters List:"
            lblMinusGroup.Text = "( - )  Analysis Group:"
            lblMinusParameters.Text = "( - )  Parameters List:"
            lblUnit.Text = "Unit:"
            lblAttribute.Text = "Attribute:"
            lblCriteria.Text = "Criteria:"
            lblExcludeAttribute.Text = "Exclude Attributes?"
            bGetCoord.Text = "From Map"
            bSQL.Text = "SQL"
            bRefresh.Text = "Refresh Codes"
            bExecute.Text = "Execute"
            bExit.Text = "Exit"
        End If
    End Sub

    ''' <summary>
    ''' Runs on the user's choice of database and once from the constructor, so the form always
    ''' reflects the selected database.
    ''' </summary>
    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged

        Try
            ' Skips the change events raised while the constructor is still binding the list.
            If Loading Then Exit Sub
            ' The bound item is the database object itself, so DB and its connection follow the
            ' user's choice.
            DB = DBList.SelectedItem.DataBoundItem
            ConnectData = DB.Connect
            If Sys.Setup = "DK" Then Text = "Søgning: " & DB.DBShort Else Text = "Search: " & DB.DBShort
            ' FormInit runs after ConnectData and DB are set, so it works against the newly
            ' selected database, and the project list handler is run afterwards.
            FormInit()
            ProjectList_SelectedIndexChanged(Nothing, Nothing)
        Catch ex As Exception
        End Try
    End Sub


End Class
