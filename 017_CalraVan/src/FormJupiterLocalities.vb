' Lets the user keep named localities inside a municipality and link plants, boreholes or sample
' sites from the calling data form (cFormData) to them. The municipality list drives
' LoadMunicipality, which fills the locality list. The locality list drives LoadLocality, which
' loads the chosen locality's details and its three link tables into PTab, BTab and STab and draws
' them as a tree. Button handlers write through dbTable objects and Save, then reload, and the
' filter button builds an IN list from the last loaded tables to refresh the data form. The list
' controls' Tag, "Active" or "InActive", gates their change handlers so programmatic reloads do
' not start a second load, and Option Compare Text makes these Tag and table-name string
' comparisons case-insensitive.
Option Compare Text
Imports DBUtilities
Imports Telerik.WinControls.UI

Public Class FormJupiterLocalities
    Inherits RadForm
    Private Sys As SystemUtilities2.sysDefinition
    ''' <summary>
    ''' Copied from cFormData in the constructor and passed to every dbTable and scalar query this
    ''' form runs.
    ''' </summary>
    Public ConnectData As String
    '
    ' Variables
    '
    Public SelectionSet As PointUtilities.SelectionSet
    Public SelectionId As System.Guid
    '
    Public MTable As dbTable
    ''' <summary>
    ''' Holds every municipality with an added Display column and is the data source of
    ''' MunicipalityNo2007List.
    ''' </summary>
    Public MTab As DataTable
    '
    Public LTable As dbTable
    ''' <summary>
    ''' Shared by several methods: LoadMunicipality fills it with the municipality's localities to
    ''' bind the list, while LoadLocality, UpdateButton_Click and DeleteButton_Click replace it with
    ''' the one selected locality row.
    ''' </summary>
    Public LTab As DataTable
    '
    Public PTable As dbTable
    ''' <summary>
    ''' After LoadLocality it holds the plants linked to the selected locality, and
    ''' FilterButton_Click reads PlantId from it; AddDRWPlants and DeleteItemButton_Click briefly
    ''' reuse it for raw link rows before reloading.
    ''' </summary>
    Public PTab As DataTable
    Public BTable As dbTable
    ''' <summary>
    ''' Same pattern as PTab, for the locality's borehole numbers; FilterButton_Click reads
    ''' BoreholeNo from it.
    ''' </summary>
    Public BTab As DataTable
    Public STable As dbTable
    ''' <summary>
    ''' Same pattern as PTab, for the locality's sample sites; FilterButton_Click reads SampleSiteId
    ''' from it.
    ''' </summary>
    Public STab As DataTable
    '
    Public bLoading As Boolean

    ''' <summary>
    ''' With bNew set, the form creates a new locality right away and links the data form's selected
    ''' rows to it, so a single call makes and fills a locality.
    ''' </summary>
    Public Sub New(Sys As SystemUtilities2.sysDefinition, Optional bNew As Boolean = False)
        Try
            Me.InitializeComponent()
            Me.Sys = Sys
            Me.ConnectData = cFormData.ConnectData
            Me.Language()
            bLoading = True
            ' FormLoad leaves both list Tags at "Active", so the NewButton step below reselects
            ' through the normal change handler.
            Me.FormLoad()
            If (bNew) Then
                NewButton_Click(Nothing, Nothing)
                ' Relies on NewButton_Click having left the new locality selected; otherwise the
                ' SelectedValue check makes this do nothing.
                AddSelectedRowsButton_Click(Nothing, Nothing)
            End If
            bLoading = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Picks Danish captions when Sys.Setup is "DK" and English ones otherwise, then copies the
    ''' form caption to a parent control if the form is hosted in one.
    ''' </summary>
    Private Sub Language()
        '
        ' Language
        '
        If (Sys.Setup = "DK") Then
            Me.Text = "Udvælgelser"
            lblMunicipalityNo2007List.Text = "Kommuner - Liste:"
            Me.lblLocalityList.Text = "Lokalitet - Liste:"
            Me.lblLocality.Text = "Lokalitet:"
            Me.lblTitle.Text = "Beskrivelse:"
            Me.lblCount.Text = "Antal:"
            Me.lblOverWrite.Text = "Overskriv?"
            Me.NewButton.Text = "Ny Lokalitet"
            Me.UpdateButton.Text = "Opdater"
            Me.DeleteButton.Text = "Slet"
            Me.AddSelectedRowsButton.Text = "Tilføj Udvalgte Rækker"
            Me.AddAllRowsButton.Text = "Tilføj Alle Rækker"
            Me.DeleteItemButton.Text = "Slet Emne"
            Me.NewFormButton.Text = "Nyt Skærmbillede"
            Me.FilterButton.Text = "Filtrer til Udvælgelse"
            Me.ExitButton.Text = "Exit"
        Else
            Me.Text = "Selections"
            lblMunicipalityNo2007List.Text = "Kommuner - Liste:"
            Me.lblLocalityList.Text = "Locality - List:"
            Me.lblLocality.Text = "Locality:"
            Me.lblTitle.Text = "Description:"
            Me.lblCount.Text = "Count:"
            Me.lblOverWrite.Text = "Overwrite?"
            Me.NewButton.Text = "New Locality"
            Me.UpdateButton.Text = "Update"
            Me.DeleteButton.Text = "Delete"
            Me.AddSelectedRowsButton.Text = "Add Selected Rows"
            Me.AddAllRowsButton.Text = "Add All Rows"
            Me.DeleteItemButton.Text = "Delete Item"
            Me.NewFormButton.Text = "New Form"
            Me.FilterButton.Text = "Filter to Selection"
            Me.ExitButton.Text = "Exit"
        End If
        If (Not IsNothing(Me.Parent)) Then
            Me.Parent.Text = Me.Text
        End If
    End Sub

    Public Sub FormLoad()
        Dim SQL As String = ""
        Try

            ' Switching both handlers off while the lists are bound and preselected keeps a
            ' binding change from running LoadMunicipality or LoadLocality too early; they are
            ' called explicitly below in the right order.
            MunicipalityNo2007List.Tag = "InActive"
            LocalityList.Tag = "InActive"
            '
            ' Load municipality
            '
            MTab = New dbTable(ConnectData, "SELECT * FROM MUNICIPALITY2007 ORDER BY NAME", "MUNICIPALITY2007", False, False, SQL, Nothing).DataTable
            MTab.Columns.Add("Display", GetType(System.String))
            For Each R In MTab.Rows
                ' Builds the visible entry as "Name (number)", so a municipality with number 101
                ' shows as "Name (101)" while the bound value stays the number.
                R("Display") = R("Name") + " (" + R("MunicipalityNo2007").ToString + ")"
            Next
            MunicipalityNo2007List.DataSource = MTab
            MunicipalityNo2007List.ValueMember = "MunicipalityNo2007"
            MunicipalityNo2007List.DisplayMember = "Display"
            ' Preselects the municipality of the data form's current record, using
            ' MunicipalityNo2007 if that column exists and BorhTownNo2007 if it does not.
            If (cFormData.DTab.Columns.Contains("MunicipalityNo2007")) Then
                MunicipalityNo2007List.SelectedValue = cFormData.DataRow("MunicipalityNo2007")
            ElseIf (cFormData.DTab.Columns.Contains("BorhTownNo2007")) Then
                MunicipalityNo2007List.SelectedValue = cFormData.DataRow("BorhTownNo2007")
            End If
            ' Must run before the locality preselect so LocalityList already holds this
            ' municipality's localities when its SelectedValue is set.
            LoadMunicipality()
            '
            If (cFormData.DTab.Columns.Contains("LOCALITYID")) Then
                LocalityList.SelectedValue = cFormData.DataRow("LocalityId")
            End If
            LoadLocality()
            MunicipalityNo2007List.Tag = "Active"
            LocalityList.Tag = "Active"
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub MunicipalityNo2007List_SelectedValueChanged(sender As Object, e As EventArgs) Handles MunicipalityNo2007List.SelectedValueChanged
        Dim SQL As String = ""
        Try
            ' Skips reloads that the form itself triggers while rebinding, for example in
            ' FormLoad.
            If (MunicipalityNo2007List.Tag = "InActive") Then
                Return
            End If
            LoadMunicipality()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Rebinds LocalityList to the localities of the selected municipality, sorted by ident then
    ''' id; it does nothing when no municipality is selected.
    ''' </summary>
    Private Sub LoadMunicipality()
        Dim SQL As String = ""
        Try
            If (IsNothing(MunicipalityNo2007List.SelectedValue)) Then
                Return
            End If
            '
            ' Load Locality
            '
            LTab = New dbTable(ConnectData, "SELECT * FROM LOCALITY WHERE LOCALITY.MUNICIPALITYNO2007 = " & MunicipalityNo2007List.SelectedValue & " ORDER BY LOCALITYIDENT, LOCALITYID", "LOCALITY", False, False, SQL, Nothing).DataTable
            LTab.Columns.Add("Display", GetType(System.String))
            For Each R In LTab.Rows
                ' Display reads "IDENT (ID)", which is also the text copied to the locality node
                ' in the tree.
                R("Display") = R("LOCALITYIDENT") + " (" + R("LOCALITYID").ToString + ")"
            Next
            ' If LocalityList's Tag is "Active", any selection change caused by this rebinding
            ' runs LoadLocality through the change handler.
            LocalityList.DataSource = LTab
            LocalityList.ValueMember = "LOCALITYID"
            LocalityList.DisplayMember = "Display"
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub LocalityList_SelectedValueChanged(sender As Object, e As EventArgs) Handles LocalityList.SelectedValueChanged
        Dim SQL As String = ""
        Dim Text As String = ""
        Dim Heading As String = ""

        Try
            If (LocalityList.Tag = "InActive") Then
                Return
            End If
            LoadLocality()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads everything shown for the selected locality: the ident and title boxes, the plant,
    ''' borehole and sample site link tables, the count line and the tree. It returns early when no
    ''' locality is selected.
    ''' </summary>
    Private Sub LoadLocality()
        Dim SQL As String = ""
        Dim Text As String = ""
        Dim Heading As String = ""
        Try
            If (IsNothing(LocalityList.SelectedValue)) Then
                Return
            End If
            LTab = New dbTable(ConnectData, "SELECT * FROM LOCALITY WHERE LOCALITY.LOCALITYID = " & LocalityList.SelectedValue, "LOCALITY", False, False, Heading, Nothing).DataTable
            ' The query is by id, so normally at most one row sets the two text boxes; with no row
            ' the boxes keep their previous text.
            For Each R In LTab.Rows
                Locality.Text = Utilities.Strings.nz(R("LOCALITYIDENT"), "")
                Title.Text = Utilities.Strings.nz(R("TITLE"), "")
            Next
            '
            ' Read plants
            '
            SQL = ""
            SQL += "SELECT Drwplant.PlantId, Drwplant.MunicipalityNo, Drwplant.SerialNo, Drwplant.SubNo, Drwplant.Plantname, DrwplantCompanyType.CompanyType" & vbCrLf
            ' The inner joins mean a linked plant appears only if it also has a Drwplant row and a
            ' DrwplantCompanyType row.
            SQL += "FROM (Localityplant INNER JOIN (Drwplant INNER JOIN DrwplantCompanyType ON (DrwplantCompanyType.PlantId = Drwplant.PlantId)) ON (Localityplant.PlantId = Drwplant.PlantId))" & vbCrLf
            SQL += "WHERE Localityplant.LocalityId = " & LocalityList.SelectedValue & vbCrLf
            SQL += "ORDER BY DrwplantCompanyType.CompanyType, Drwplant.SerialNo, Drwplant.SubNo"
            PTab = New dbTable(ConnectData, SQL, "Localityplant", False, False, Heading, Nothing).DataTable
            '
            ' Read Boreholes
            '
            SQL = ""
            SQL += "SELECT Localityborhole.LocalityId, Localityborhole.BoreholeNo" & vbCrLf
            SQL += "FROM Localityborhole" & vbCrLf
            SQL += "WHERE Localityborhole.LocalityId = " & LocalityList.SelectedValue & vbCrLf
            SQL += "ORDER BY Localityborhole.BoreholeNo"
            BTab = New dbTable(ConnectData, SQL, "Localityborhole", False, False, Heading, Nothing).DataTable
            '
            BTab.Columns.Add("Display", GetType(System.String))
            '
            ' Read sample sites
            '
            SQL = ""
            SQL += "SELECT LocalitySamplesite.LocalityId, Samplesite.SamplesiteId, Samplesite.Samplesitename" & vbCrLf
            SQL += "FROM (LocalitySamplesite INNER JOIN Samplesite ON (LocalitySamplesite.SamplesiteId = Samplesite.SamplesiteId))" & vbCrLf
            SQL += "WHERE LocalitySamplesite.LocalityId = " & LocalityList.SelectedValue & vbCrLf
            SQL += "ORDER BY Samplesite.Samplesitename"
            STab = New dbTable(ConnectData, SQL, "LocalitySamplesite", False, False, Heading, Nothing).DataTable
            '
            STab.Columns.Add("Display", GetType(System.String))
            '
            ' Write counts
            '
            Me.Count.Text = "Anlæg: " & PTab.Rows.Count & " / Boringer: " & BTab.Rows.Count & " / Prøvesteder: " & STab.Rows.Count
            '
            ' Write tree view
            '
            LocalityTreeView.Nodes.Clear()
            '
            Dim LocalityNode As RadTreeNode = New RadTreeNode()
            LocalityNode.Value = LocalityList.SelectedValue
            LocalityNode.Text = LocalityList.Text
            ' Node Tags are what DeleteItemButton_Click dispatches on; the locality and group
            ' nodes carry Tags that match none of its cases, so selecting them deletes nothing.
            LocalityNode.Tag = "Locality"
            LocalityTreeView.Nodes.Add(LocalityNode)
            '
            Dim PlantsNode As RadTreeNode = New RadTreeNode()
            PlantsNode.Text = "Anlæg"
            PlantsNode.Tag = "Localityplant"
            LocalityNode.Nodes.Add(PlantsNode)
            '
            For Each R2 In PTab.Rows
                Dim PlantNode As RadTreeNode = New RadTreeNode()
                '
                Text = R2("MunicipalityNo")
                If (Not IsDBNull(R2("CompanyType"))) Then
                    Text = Text + "-" + R2("CompanyType")
                End If
                '
                If (Not IsDBNull(R2("SerialNo"))) Then
                    Text += "-" + Format(R2("SerialNo"), "0000")
                End If
                '
                If (Not IsDBNull(R2("SubNo"))) Then
                    Text += "-" + Format(R2("SubNo"), "00")
                End If
                '
                If (Not IsDBNull(R2("PlantName"))) Then
                    Text += " " + R2("PlantName") + " (" + R2("PlantId").ToString + ")"
                End If
                '
                PlantNode.Value = R2("PlantId")
                PlantNode.Text = Text
                PlantNode.Tag = "DRWPlant"
                PlantsNode.Nodes.Add(PlantNode)
            Next
            '
            Dim BoreholesNode As RadTreeNode = New RadTreeNode()
            BoreholesNode.Text = "Boringer"
            BoreholesNode.Tag = "Localityplant"
            LocalityNode.Nodes.Add(BoreholesNode)
            '
            For Each R2 In BTab.Rows
                Dim BoreholeNode As RadTreeNode = New RadTreeNode()
                ' Borehole numbers are used as text both for display and as the node Value, which
                ' DeleteItemButton_Click quotes as a string.
                BoreholeNode.Value = R2("BoreholeNo")
                BoreholeNode.Text = R2("BoreholeNo")
                BoreholeNode.Tag = "Borehole"
                BoreholesNode.Nodes.Add(BoreholeNode)
            Next
            '
            Dim SampleSitesNode As RadTreeNode = New RadTreeNode()
            SampleSitesNode.Text = "Prøvesteder"
            SampleSitesNode.Tag = "LocalitySampleSite"
            LocalityNode.Nodes.Add(SampleSitesNode)
            '
            For Each R2 In STab.Rows
                Dim SampleSiteNode As RadTreeNode = New RadTreeNode()
                SampleSiteNode.Value = R2("SAMPLESITEID")
                If (IsDBNull(R2("SAMPLESITENAME"))) Then
                    ' With no name the node shows only the id; otherwise it shows "name (id)".
                    SampleSiteNode.Text = R2("SAMPLESITEID")
                Else
                    SampleSiteNode.Text = R2("SAMPLESITENAME") + " (" + CStr(R2("SAMPLESITEID")) + ")"
                End If
                SampleSiteNode.Tag = "SampleSite"
                SampleSitesNode.Nodes.Add(SampleSiteNode)
            Next
            LocalityNode.ExpandAll()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a locality in the selected municipality with an id one above the current maximum,
    ''' then reloads the list and selects it.
    ''' </summary>
    Private Sub NewButton_Click(sender As Object, e As EventArgs) Handles NewButton.Click
        Dim R As DataRow
        Dim SQL As String = ""
        Dim LocalityId As Object
        Try
            ' nz turns the null maximum of an empty LOCALITY table into 0, so the first locality
            ' gets id 1.
            LocalityId = Utilities.Strings.nz(dbExecuteScalar.ExecuteScalar(ConnectData, "SELECT Max(LOCALITYID) FROM LOCALITY", SQL, Nothing), 0) + 1
            LTable = New dbTable(ConnectData, "SELECT * FROM LOCALITY WHERE LOCALITY.MUNICIPALITYNO2007 = " & MunicipalityNo2007List.SelectedValue & " ORDER BY LOCALITYIDENT", "LOCALITY", False, False, SQL, Nothing)
            LTab = LTable.DataTable
            R = LTab.NewRow
            R("MUNICIPALITYNO2007") = MunicipalityNo2007List.SelectedValue
            R("LOCALITYID") = LocalityId
            ' New localities start with the placeholder ident "Ny Lokalitet" and no title until
            ' the user edits them and presses Update.
            R("LOCALITYIDENT") = "Ny Lokalitet"
            LTab.Rows.Add(R)
            LTable.Save(SQL)
            ' Reloading is needed so the new row appears in LocalityList before it is searched for
            ' below.
            LoadMunicipality()
            For Each I As RadListDataItem In LocalityList.Items
                If (I.Value = LocalityId) Then
                    ' Selecting the item lets the change handler run LoadLocality when the list's
                    ' Tag is "Active".
                    I.Selected = True
                    Exit For
                End If
            Next I
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the ident and title boxes back to the selected locality, then rebuilds the list so
    ''' the new Display text shows, and reselects the same id.
    ''' </summary>
    Private Sub UpdateButton_Click(sender As Object, e As EventArgs) Handles UpdateButton.Click
        Dim R As DataRow
        Dim SQL As String = ""
        Try
            ' The handler is kept off during the rebind and reselect, and LoadLocality is called
            ' once explicitly at the end instead.
            LocalityList.Tag = "InActive"
            ' A missing selection converts to 0, so the query then matches no row and nothing is
            ' changed.
            Dim LocalityId As System.Int64 = LocalityList.SelectedValue
            LTable = New dbTable(ConnectData, "SELECT * FROM LOCALITY WHERE LOCALITY.LOCALITYID = " & LocalityId, "LOCALITY", False, False, SQL, Nothing)
            LTab = LTable.DataTable
            For Each R In LTab.Rows
                R("LOCALITYIDENT") = Locality.Text
                R("TITLE") = Title.Text
            Next
            LTable.Save(SQL)
            LoadMunicipality()
            For Each I As RadListDataItem In LocalityList.Items
                If (I.Value = LocalityId) Then
                    I.Selected = True
                    Exit For
                End If
            Next I
            LoadLocality()
            LocalityList.Tag = "Active"
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes only the selected LOCALITY row, and only after the user confirms; link rows in the
    ''' plant, borehole and sample site tables are not touched here.
    ''' </summary>
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        Dim R As DataRow
        Dim SQL As String = ""
        Try
            LocalityList.Tag = "InActive"
            Dim LocalityId As System.Int64 = LocalityList.SelectedValue
            LTable = New dbTable(ConnectData, "SELECT * FROM LOCALITY WHERE LOCALITY.LOCALITYID = " & LocalityId, "LOCALITY", False, False, SQL, Nothing)
            LTab = LTable.DataTable
            For Each R In LTab.Rows
                Dim Text As String = "Vil du slette lokaliteten: " + Utilities.Strings.nz(R("LOCALITYIDENT"), "") + " (" + CStr(R("LOCALITYID")) + ")"
                ' Choosing No leaves the row unchanged, and the Save after the loop then has
                ' nothing to write.
                If (MsgBox(Text, MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                    R.Delete()
                    Exit For
                End If
            Next
            LTable.Save(SQL)
            ' The Tag is reset before LoadMunicipality, so a selection change caused by the rebind
            ' reloads the locality view through the handler.
            LocalityList.Tag = "Active"
            LoadMunicipality()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking any node expands it and all its children.
    ''' </summary>
    Private Sub LocalityTreeView_NodeMouseClick(sender As Object, e As RadTreeViewEventArgs) Handles LocalityTreeView.NodeMouseClick
        Dim Node As RadTreeNode = e.Node
        Node.ExpandAll()
    End Sub

    ''' <summary>
    ''' Links plants from the data form to a locality: it loads the locality's existing
    ''' Localityplant rows, deletes them if OverWrite is set, then adds one row per source record
    ''' and saves once.
    ''' </summary>
    Private Sub AddDRWPlants(LocalityId As System.Int64, OverWrite As Boolean, AllRows As Boolean)
        Dim R As DataRow
        Dim SQL As String = ""
        Dim Text As String

        Try
            Text = ""
            Text += "SELECT Localityplant.* FROM Localityplant" & vbCrLf
            Text += "WHERE Localityplant.LocalityId = " & LocalityId & vbCrLf
            PTable = New dbTable(ConnectData, Text, "Localityplant", False, False, SQL, Nothing)
            PTab = PTable.DataTable
            '
            If (OverWrite) Then
                ' Deleted rows are only marked and are removed in the database by the Save below,
                ' together with the new rows.
                For Each R In PTab.Rows
                    R.Delete()
                Next R
            End If
            '
            If (AllRows) Then
                ' AllRows takes every row of the data form's table; otherwise only
                ' cFormData.DataRows is used.
                For Each R2 As DataRow In cFormData.DTab.Rows
                    R = PTab.NewRow
                    R("LOCALITYID") = LocalityId
                    R("PLANTID") = R2("PlantId")
                    ' Existing links are not checked before adding, so without OverWrite an id
                    ' already linked is added again as a new row.
                    PTab.Rows.Add(R)
                Next
            Else
                For Each R2 In cFormData.DataRows
                    R = PTab.NewRow
                    R("LOCALITYID") = LocalityId
                    R("PLANTID") = R2("PlantId")
                    PTab.Rows.Add(R)
                Next
            End If
            PTable.Save(SQL)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Works like AddDRWPlants for LOCALITYBORHOLE, copying BOREHOLENO from each source row, so the
    ''' data form's table must have that column.
    ''' </summary>
    Private Sub AddBoreholes(LocalityId As System.Int64, OverWrite As Boolean, AllRows As Boolean)
        Dim R As DataRow
        Dim SQL As String = ""
        Dim Text As String
        Try
            Text = ""
            Text += "SELECT LOCALITYBORHOLE.* FROM LOCALITYBORHOLE" & vbCrLf
            Text += "WHERE LOCALITYBORHOLE.LocalityId = " & LocalityId & vbCrLf
            BTable = New dbTable(ConnectData, Text, "LOCALITYBORHOLE", False, False, SQL, Nothing)
            BTab = BTable.DataTable
            '
            If (OverWrite) Then
                For Each R In BTab.Rows
                    R.Delete()
                Next R
            End If
            '
            If (AllRows) Then
                For Each R2 As DataRow In cFormData.DTab.Rows
                    R = BTab.NewRow
                    R("LOCALITYID") = LocalityId
                    R("BOREHOLENO") = R2("BOREHOLENO")
                    BTab.Rows.Add(R)
                Next
            Else
                For Each R2 In cFormData.DataRows
                    R = BTab.NewRow
                    R("LOCALITYID") = LocalityId
                    R("BOREHOLENO") = R2("BOREHOLENO")
                    BTab.Rows.Add(R)
                Next
            End If
            BTable.Save(SQL)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Works like AddDRWPlants for LOCALITYSAMPLESITE, copying SAMPLESITEID from each source row.
    ''' </summary>
    Private Sub AddSampleSites(LocalityId As System.Int64, OverWrite As Boolean, AllRows As Boolean)
        Dim R As DataRow
        Dim SQL As String = ""
        Dim Text As String
        Try
            Text = ""
            Text += "SELECT LOCALITYSAMPLESITE.* FROM LOCALITYSAMPLESITE" & vbCrLf
            Text += "WHERE LOCALITYSAMPLESITE.LocalityId = " & LocalityId & vbCrLf
            STable = New dbTable(ConnectData, Text, "LOCALITYSAMPLESITE", False, False, SQL, Nothing)
            STab = STable.DataTable
            '
            If (OverWrite) Then
                For Each R In STab.Rows
                    R.Delete()
                Next R
            End If
            '
            If (AllRows) Then
                For Each R2 As DataRow In cFormData.DTab.Rows
                    R = STab.NewRow
                    R("LOCALITYID") = LocalityId
                    R("SAMPLESITEID") = R2("SAMPLESITEID")
                    STab.Rows.Add(R)
                Next
            Else
                For Each R2 In cFormData.DataRows
                    R = STab.NewRow
                    R("LOCALITYID") = LocalityId
                    R("SAMPLESITEID") = R2("SAMPLESITEID")
                    STab.Rows.Add(R)
                Next
            End If
            STable.Save(SQL)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Links the data form's selected rows to the selected locality, choosing the link table from
    ''' the data form's table name.
    ''' </summary>
    Private Sub AddSelectedRowsButton_Click(sender As Object, e As EventArgs) Handles AddSelectedRowsButton.Click
        Dim LocalityId As System.Int64
        Try
            If (IsNothing(LocalityList.SelectedValue)) Then
                Return
            End If
            ' The handler stays off while linking, and LoadLocality afterwards refreshes the tree
            ' and counts.
            LocalityList.Tag = "InActive"
            LocalityId = LocalityList.SelectedValue
            If (cFormData.metaDBTable.DBTable = "DRWPLANT") Then
                AddDRWPlants(LocalityId, OverWrite.Checked, False)
            ElseIf (cFormData.metaDBTable.DBTable = "BOREHOLE") Then
                AddBoreholes(LocalityId, OverWrite.Checked, False)
            ElseIf (cFormData.metaDBTable.DBTable = "DRWPLANTINTAKE") Then
                ' Plant-intake records also go to the borehole link table, so they need a
                ' BOREHOLENO column.
                AddBoreholes(LocalityId, OverWrite.Checked, False)
            ElseIf (cFormData.metaDBTable.DBTable = "SAMPLESITE") Then
                AddSampleSites(LocalityId, OverWrite.Checked, False)
            End If
            ' A table name that matches none of the cases adds nothing, but the view is still
            ' reloaded.
            LoadLocality()
            LocalityList.Tag = "Active"
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same as AddSelectedRowsButton_Click, but links every row of the data form's table.
    ''' </summary>
    Private Sub AddAllRowsButton_Click(sender As Object, e As EventArgs) Handles AddAllRowsButton.Click
        Dim LocalityId As System.Int64
        Try
            If (IsNothing(LocalityList.SelectedValue)) Then
                Return
            End If
            LocalityList.Tag = "InActive"
            LocalityId = LocalityList.SelectedValue
            If (cFormData.metaDBTable.DBTable = "DRWPLANT") Then
                AddDRWPlants(LocalityId, OverWrite.Checked, True)
            ElseIf (cFormData.metaDBTable.DBTable = "BOREHOLE") Then
                AddBoreholes(LocalityId, OverWrite.Checked, True)
            ElseIf (cFormData.metaDBTable.DBTable = "DRWPLANTINTAKE") Then
                AddBoreholes(LocalityId, OverWrite.Checked, True)
            ElseIf (cFormData.metaDBTable.DBTable = "SAMPLESITE") Then
                AddSampleSites(LocalityId, OverWrite.Checked, True)
            End If
            LoadLocality()
            LocalityList.Tag = "Active"
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the link for the tree node that is selected, using the node's Tag to pick the link
    ''' table and its Value as the key, and then reloads the view.
    ''' </summary>
    Private Sub DeleteItemButton_Click(sender As Object, e As EventArgs) Handles DeleteItemButton.Click
        Dim SQL As String = ""
        Dim LocalityNo As System.Int64
        Try
            If (IsNothing(LocalityTreeView.SelectedNode)) Then
                Return
            End If
            If (IsNothing(LocalityList.SelectedValue)) Then
                Return
            End If
            LocalityList.Tag = "InActive"
            LocalityNo = LocalityList.SelectedValue
            Dim Node = LocalityTreeView.SelectedNode
            If (Node.Tag = "DRWPlant") Then
                Dim PlantId As System.Int64 = Node.Value
                ' The filter uses both the locality and the plant id, so only that one link is
                ' deleted, not the plant.
                PTable = New dbTable(ConnectData, "SELECT Localityplant.* FROM Localityplant WHERE Localityplant.LocalityId = " & LocalityNo & " AND Localityplant.PlantId = " & PlantId, "Localityplant", False, False, SQL, Nothing)
                PTab = PTable.DataTable
                For Each R In PTab.Rows
                    R.Delete()
                Next R
                PTable.Save(SQL)
            ElseIf (Node.Tag = "Borehole") Then
                Dim boreholeNo As String = Node.Value
                ' Borehole numbers are text, so the value is quoted and any single quote is
                ' doubled; for example O'x becomes 'O''x'.
                BTable = New dbTable(ConnectData, "SELECT LocalityBorhole.* FROM LocalityBorhole WHERE LocalityBorhole.LocalityId = " & LocalityNo & " AND LocalityBorhole.BoreholeNo = '" & Replace(boreholeNo, "'", "''") & "'", "LocalityBorhole", False, False, SQL, Nothing)
                BTab = BTable.DataTable
                For Each R In BTab.Rows
                    R.Delete()
                Next R
                BTable.Save(SQL)
            ElseIf (Node.Tag = "SampleSite") Then
                Dim SampleSiteId As System.Int64 = Node.Value
                STable = New dbTable(ConnectData, "SELECT LocalitySampleSite.* FROM LocalitySampleSite WHERE LocalitySampleSite.LocalityId = " & LocalityNo & " AND LocalitySampleSite.SampleSiteId = " & SampleSiteId, "LocalitySampleSite", False, False, SQL, Nothing)
                STab = STable.DataTable
                For Each R In STab.Rows
                    R.Delete()
                Next R
                STable.Save(SQL)
            End If
            LoadLocality()
            LocalityList.Tag = "Active"
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Narrows the data form to the members of the locality last loaded by LoadLocality, using
    ''' whichever of BoreholeNo, SampleSiteId or PlantId the data form has, checked in that order.
    ''' </summary>
    Private Sub FilterButton_Click(sender As Object, e As EventArgs) Handles FilterButton.Click
        Dim SQL As String
        Dim Selection As String

        Try
            ' The page's SQLSelect2 template is used when it is set; otherwise a default IN clause
            ' for the matching table is used.
            SQL = cFormData.metaForm.SQLSelect2
            If (cFormData.DTab.Columns.Contains("BoreholeNo")) Then
                Selection = ""
                For Each R In BTab.Rows
                    If (Selection = "") Then
                        ' Builds a quoted, comma-separated list with single quotes doubled, so
                        ' boreholes 12.34 and O'x give "'12.34','O''x'"; with no rows the list
                        ' stays empty.
                        Selection = "'" + Convert.ToString(R("BoreholeNo")).Replace("'", "''") + "'"
                    Else
                        Selection = Selection + ",'" + Convert.ToString(R("BoreholeNo")).Replace("'", "''") + "'"
                    End If
                Next R
                If (SQL = "") Then
                    SQL = "Borehole.BoreholeNo IN (@Selection)"
                End If
                Utilities.Strings.change(SQL, "@Selection", Selection)
            ElseIf (cFormData.DTab.Columns.Contains("SampleSiteId")) Then
                Selection = ""
                For Each R In STab.Rows
                    If (Selection = "") Then
                        ' Sample site ids are numbers and go in unquoted, so ids 4 and 7 give
                        ' "4,7".
                        Selection = R("SampleSiteId")
                    Else
                        Selection += "," & R("SampleSiteId")
                    End If
                Next R
                If (SQL = "") Then
                    SQL = "SampleSite.SampleSiteId IN (@Selection)"
                End If
                Utilities.Strings.change(SQL, "@Selection", Selection)
            ElseIf (cFormData.DTab.Columns.Contains("PlantId")) Then
                Selection = ""
                For Each R In PTab.Rows
                    If (Selection = "") Then
                        Selection = R("PlantId")
                    Else
                        Selection += "," & R("PlantId")
                    End If
                Next R
                If (SQL = "") Then
                    SQL = "DRWPlant.PlantId IN (@Selection)"
                End If
                Utilities.Strings.change(SQL, "@Selection", Selection)
            End If
            ' If the data form has none of the three columns, the template is passed on unchanged.
            cFormData.RefreshData(SQL, False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens another page filtered to the selected locality, choosing one of two page and form id
    ''' pairs depending on which page the data form is showing.
    ''' </summary>
    Private Sub NewFormButton_Click(sender As Object, e As EventArgs) Handles NewFormButton.Click
        Dim WhereClause As String

        Try
            ' With no locality selected, ToString raises an exception, and the catch shows it
            ' instead of opening a page.
            WhereClause = "Locality.LocalityId = " & LocalityList.SelectedValue.ToString
            If (cFormData.metaPage.PageId = System.Guid.Parse("{C156C92A-8DAC-4DF6-A903-C58DE48DCDC3}")) Then
                cFormMain.OpenPage(cFormData.DB, System.Guid.Parse("{C156C92A-8DAC-4DF6-A903-C58DE48DCDC3}"), System.Guid.Parse("{20ce2697-ac20-4963-b009-4fcbc81ab8a8}"), WhereClause, False, False)
            Else
                cFormMain.OpenPage(cFormData.DB, System.Guid.Parse("{ACE47CCC-A71D-41D4-8D5B-173AC379C646}"), System.Guid.Parse("{6EA7E301-D6CB-49B8-8FED-27855698BB39}"), WhereClause, False, False)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
