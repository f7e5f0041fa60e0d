' Lets the user pick an active CalraVan database and one of its projects, then edit that project's
' areas, alignments, sections, selections, surfaces and models through a tree view. The
' constructor binds the database list and calls DBList_SelectedValueChanged. That handler fills
' the project and interpretation lists, calls LoadDB for projections and layer series, hands over
' to ProjectList_SelectedValueChanged, and then reselects the tree nodes named by cFormData. The
' shared Loading flag makes selection handlers ignore events raised while lists are being rebound.
' Option Compare Text makes literal tests such as "DK", "Areas" and "CalraVan" case-insensitive.
Option Compare Text
Imports DBUtilities
Imports LogUtilities
Imports MBuilderUtilities
Imports MetaDataUtilities2
Imports PointUtilities
Imports ProjectionUtilities
Imports Telerik.WinControls.UI
Imports Utilities

Partial Public Class FormMBuilderModel
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Guard flag checked by the selection handlers, which exit while it is True. It starts True so
    ''' that events raised by InitializeComponent and the first data binding are ignored until the
    ''' constructor finishes.
    ''' </summary>
    Public Loading As Boolean = True
    ''' <summary>
    ''' Rebuilt from the LayerSeries table by LoadDB each time the database changes.
    ''' </summary>
    Dim LayerSeriesList As New List(Of LayerSeries)
    ''' <summary>
    ''' Any exception during construction is swallowed, so a failed setup leaves a partly filled
    ''' form rather than an error.
    ''' </summary>
    Sub New()
        Dim Str As String = ""
        Dim Msg As String = ""
        Try
            InitializeComponent()
            '
            ConnectDraw = sys.ConnectDraw
            '
            FormMain = cFormMain
            Language()

            '
            Dim DBFormatItem As DBFormat = DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")
            ' Without a CalraVan format the lists stay empty and Loading stays True, so the
            ' selection handlers never load anything.
            If IsNothing(DBFormatItem) Then Exit Sub
            DBList.DataSource = (From DB In DBFormatItem.DBList Where DB.DBActive = True Order By DB.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"
            ' When opened from a data form, its database is preselected. The SelectedValueChanged
            ' event this raises is ignored because Loading is still True; the explicit call below
            ' does the load.
            If Not IsNothing(cFormData) Then
                DB = cFormData.DB
                DBList.SelectedValue = DB.DBShort
            End If
            '
            Loading = False
            '
            DBList_SelectedValueChanged(Nothing, Nothing)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only the "DK" setup relabels every control. Any other setup sets a few labels and leaves the
    ''' remaining controls with their designer text.
    ''' </summary>
    Private Sub Language()
        Try
            If sys.Setup = "DK" Then
                lblDB.Text = "Database:"
                lblProjectList.Text = "Projekt:"
                LblAlignmentList.Text = "Linjeføring:"
                LblSectionList.Text = "Snit:"
                LblModelList.Text = "Model:"
                LblModelBlockList.Text = "Modelblok:"
                LblSelectionList.Text = "Udvælgelse:"
                lblData.Text = "Data:"
                LblSettings.Text = "Flader - Opsætning:"
                bLoadSettings.Text = "Flader - Indlæs Opsætning"
                bCopySettings.Text = "Flader - Kopier Opsætning"
                LblLoadStrata.Text = "Flader - Indlæs Strata"
                bReadStrataFromPoints.Text = "Flader - Indlæs Strata fra Punkter"
                bReadStrataFromPointsAllBlocks.Text = "Flader - Indlæs Strata fra Punkter - Alle blokke"

                bClearStrata.Text = "Flader - Fjern Strata fra Punkter"
                LblWriteStrata.Text = "Flader - Skriv Strata - Tolkning:"
                bWriteStrataToPointsUsingModelBlock.Text = "Flader - Skriv Strata til Punkter- Vha. Modelblok"
                bWriteStrataToPointsUsingSelection.Text = "Flader - Skriv Strata til Punkter - Vha. Udvælgelse"
                LblSurfaceSections.Text = "Flader - Snit:"
                bWriteValuesToSection.Text = "Flader - Skriv Værdier til Snit"
                LblSurfaceModels.Text = "Flader - Model:"
                bWriteValuesToModelLayers.Text = "Flader - Skriv Værdier til Modellag"
                LblModel.Text = "Model:"
                bGetExtent.Text = "Model - Beregn Udstrækning"
                bGenerateBlocks.Text = "Model - Dan Blokke"
                bWriteModelValuesToSection.Text = "Model - Skriv Værdier til Snit"
                bUpdateSelection.Text = "Modelblok - Opdater Udvælgelse"
                bGenerateCells.Text = "Modelblok - Opret Celler"
                bGenerateCellLayers.Text = "Modelblok - Beregn Cellelag"
                bGenerateCellLayersAllBlocks.Text = "Alle Modelblokke - Beregn Cellelag"
                bClearCellLayers.Text = "Modelblok - Slet Cellelag"
                bNew.Text = "Ny"
                bUpdate.Text = "Opdater"
                bDelete.Text = "Slet"
                bRefresh.Text = "Genlæs"
                bExit.Text = "Exit"
            Else
                lblDB.Text = "Database:"
                lblProjectList.Text = "Project:"
                lblData.Text = "Data:"
                LblSettings.Text = "Surfaces - Settings:"
                LblLoadStrata.Text = "Surfaces - Strata - Interpretation:"
                LblSurfaceSections.Text = "Surfaces - Sections:"
                LblModel.Text = "Model:"
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Called once by the constructor with Nothing arguments and again on each user change. It
    ''' rebinds all database-dependent lists and then restores the selection passed in through
    ''' cFormData.
    ''' </summary>
    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged
        Dim Str As String = ""
        Try
            ' Setting Loading here stops the list rebinding below from re-entering this handler or
            ' the project handler.
            If Loading = True Then Exit Sub
            Loading = True
            DB = DBList.SelectedItem.DataBoundItem
            ConnectData = DB.Connect

            '======= Project List ===============================================================
            Dim DTab As DataTable = New DBUtilities.dbTable(ConnectData,
                                                "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo",
                                                "Projects", True, False, Str, Nothing).DataTable
            ' Adds a display column that joins ProjectNo and Title with " - ", while the list
            ' value stays the ProjectId.
            DTab.Columns.Add("Display")
            For Each Row In DTab.Rows
                Row("Display") = nz(Row("ProjectNo"), "") + " - " + CStr(nz(Row("Title"), ""))
            Next
            ProjectList.DataSource = DTab
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"

            ' Dependent lists are cleared so items from the previously selected database do not
            ' remain visible.
            AlignmentList.DataSource = Nothing
            SectionList.DataSource = Nothing
            ModelList.DataSource = Nothing
            ModelBlockList.DataSource = Nothing

            ' Has its own Try so a missing or mismatched ProjectId only skips preselection and
            ' does not abort the rest of the load.
            Try
                If Not IsNothing(cFormData) AndAlso Not IsNothing(cFormData.DataRow) Then
                    If cFormData.DTab.Columns.Contains("ProjectId") Then
                        ProjectList.SelectedValue = cFormData.DataRow("ProjectId")
                    End If
                End If
            Catch ex As Exception
            End Try

            '======= Interpretation List ========================================================
            Dim DTab2 As DataTable = New dbTable(ConnectData,
                                     "SELECT Interpretations.* From Interpretations ORDER BY Interpretations.Interpretation",
                                     "Interpretations", True, False, Str, Nothing).DataTable
            InterpretationList.DataSource = DTab2
            InterpretationList.DisplayMember = "Interpretation"
            InterpretationList.ValueMember = "Interpretation"
            ' Preselects the interpretation "S" when the table contains it.
            InterpretationList.SelectedValue = "S"
            '
            LoadDB()
            '
            Loading = False
            '
            ProjectList_SelectedValueChanged(sender, e)
            '
            Try
                ' Each id column in cFormData gets its own Try block, tried in the order model,
                ' block, alignment, section. A missing column or node only skips that one step,
                ' and the later blocks run after the earlier ones.
                If Not IsNothing(cFormData) AndAlso Not IsNothing(cFormData.DataRow) Then
                    If cFormData.DTab.Columns.Contains("ModelId") Then
                        Dim TN As RadTreeNode = FindNode(cFormData.DataRow("ModelId"))
                        If Not IsNothing(TN) Then TN.Selected = True
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                If Not IsNothing(cFormData) AndAlso Not IsNothing(cFormData.DataRow) Then
                    If cFormData.DTab.Columns.Contains("BlockId") Then
                        Dim TN As RadTreeNode = FindNode(cFormData.DataRow("BlockId"))
                        If Not IsNothing(TN) Then TN.Selected = True
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                If Not IsNothing(cFormData) AndAlso Not IsNothing(cFormData.DataRow) Then
                    If cFormData.DTab.Columns.Contains("AlignmentId") Then
                        Dim TN As RadTreeNode = FindNode(cFormData.DataRow("AlignmentId"))
                        If Not IsNothing(TN) Then TN.Selected = True
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                If Not IsNothing(cFormData) AndAlso Not IsNothing(cFormData.DataRow) Then
                    If cFormData.DTab.Columns.Contains("SectionId") Then
                        Dim TN As RadTreeNode = FindNode(cFormData.DataRow("SectionId"))
                        If Not IsNothing(TN) Then TN.Selected = True
                    End If
                End If
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Re-reads the selected database rather than relying on the handler's copy. It rebuilds the
    ''' projection list and layer-series list that later project work uses.
    ''' </summary>
    Private Sub LoadDB()
        Dim Str As String = ""
        Try
            DB = DBList.SelectedItem.DataBoundItem
            ConnectData = DB.Connect
            '
            ProjectionList = New ProjectionList(ConnectData)
            Projections = ProjectionList.Projections
            '
            Dim DTab As DataTable = New dbTable(ConnectData,
                                                "SELECT * FROM LayerSeries ORDER BY Series",
                                                "LayerSeries", True, False, Str, Nothing).DataTable
            ' Cleared first so that switching databases replaces the series instead of appending
            ' to them.
            LayerSeriesList.Clear()
            For Each DRow As DataRow In DTab.Rows
                LayerSeriesList.Add(New LayerSeries(DRow))
            Next

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds Project from the point data of the selected project and attaches both of its layer
    ''' series.
    ''' </summary>
    Private Sub LoadProject()
        Dim Str As String = ""
        Try
            ' Same re-entrancy guard as in the database handler.
            If Loading = True Then Exit Sub
            Loading = True

            If IsNothing(ProjectList.SelectedValue) Then Exit Sub
            ' The cast relies on ProjectList's value column, ProjectId, holding Guid values.
            ProjectId = CType(ProjectList.SelectedValue, Guid)

            ' Project is reset just before the test, so the block below runs on every call and
            ' always builds a fresh project.
            Project = Nothing
            If IsNothing(Project) Then
                '
                If IsNothing(DB.DBFormat.MetaDB) Then
                    cFormMain.Msg.Text = "Loading metadata ..."
                    Me.Cursor = Cursors.AppStarting
                    ' DoEvents lets the status text and cursor repaint before the slow metadata
                    ' load blocks the UI thread.
                    Application.DoEvents()
                    DB.DBFormat.MetaDB = New MetaDataUtilities2.metaDB(sys.ConnectSystem, DB.DBFormat.DBFormat)
                    cFormMain.Msg.Text = ""
                    Me.Cursor = Cursors.Default
                End If
                '
                PointDataSet = New PointUtilities.PointDataSet
                PointDataSet.ConnectData = ConnectData
                PointDataSet.MetaDB = DB.DBFormat.MetaDB

                ' Only the first project built from the loaded point data is used; it is taken to
                ' be the one matching the selected ProjectId.
                PointDataSet.LoadDataByProjectId8a(ProjectList.SelectedValue, False)
                Project = New PointUtilities.ProjectList(PointDataSet).Projects(0)
                '
                Project.LayerSeries = New LayerSeries(ConnectData, Project.SeriesId, DB.DBFormat.MetaDB)
                ' Sublayers are loaded for the primary series only; the second series is created
                ' without them.
                Project.LayerSeries.LoadSubLayers()
                '
                Project.LayerSeries2 = New LayerSeries(ConnectData, Project.SeriesId2, DB.DBFormat.MetaDB)
                '
            End If
            Loading = False
        Catch ex As Exception
        End Try
    End Sub
    Private Sub bNew_Click(sender As Object, e As EventArgs) Handles bNew.Click
        AddItem()
    End Sub
    ''' <summary>
    ''' The selected node is either a group header, whose Value is a string such as "Areas", or an
    ''' item node whose Tag holds the object. Either kind adds a new object of that group to the
    ''' project and saves at once. The tree is then rebuilt and the new item is selected by its id.
    ''' If no branch matches, IdSel keeps the selected node's value, so that node is reselected.
    ''' With no node selected, TN is Nothing, and the resulting exception is shown in a message box.
    ''' </summary>
    Public Sub AddItem()
        Try
            '
            Dim TN As RadTreeNode = TreeView.SelectedNode
            Dim IdSel As Object = TN.Value
            If (TypeOf TN.Value Is String AndAlso TN.Value = "Areas") OrElse
               TypeOf TN.Tag Is Area Then
                Dim Item = New Area(Project)
                Project.Areas.Add(Item)
                Project.Save()
                IdSel = Item.AreaId
            ElseIf (TypeOf TN.Value Is String AndAlso TN.Value = "Alignments") OrElse
               TypeOf TN.Tag Is Alignment Then
                Dim Item = New Alignment(Project)
                Project.Alignments.Add(Item)
                Project.Save()
                IdSel = Item.AlignmentId
            ElseIf (TypeOf TN.Value Is String AndAlso TN.Value = "Sections") OrElse
               TypeOf TN.Tag Is Section Then
                Dim Item = New Section(Project)
                Project.Sections.Add(Item)
                Project.Save()
                IdSel = Item.SectionId
            ElseIf (TypeOf TN.Value Is String AndAlso TN.Value = "Selections") OrElse
                TypeOf TN.Tag Is Selection Then
                Dim Item = New Selection(Project)
                Project.Selections.Add(Item)
                Project.Save()
                IdSel = Item.SelectionId
            ElseIf (TypeOf TN.Value Is String AndAlso TN.Value = "Surfaces") OrElse
                 TypeOf TN.Tag Is Surface Then
                Dim Item = New Surface(Project)
                Project.Surfaces.Add(Item)
                Project.Save()
                IdSel = Item.SurfaceId
            ElseIf (TypeOf TN.Value Is String AndAlso TN.Value = "Models") OrElse
                 TypeOf TN.Tag Is Model Then
                Dim Item = New Model(Project)
                Project.Models.Add(Item)
                Project.Save()
                IdSel = Item.ModelId

            End If
            '
            LoadTree()
            Dim TN2 As RadTreeNode = FindNode(IdSel)
            If Not IsNothing(TN2) Then TN2.Selected = True
            '
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Only item nodes can be deleted; a group header matches no branch. Each branch calls the
    ''' object's Delete, saves the project and then removes the object from its collection. It
    ''' records the group name so the rebuilt tree can select that group's header.
    ''' </summary>
    Public Sub DeleteItem()
        Dim TN As RadTreeNode
        Dim Id As String = ""
        Try
            '
            TN = TreeView.SelectedNode
            If TypeOf TN.Tag Is Area Then
                Dim Item As Area = TN.Tag
                Item.Delete()
                Project.Save()
                Project.Areas.Remove(Item)
                Id = "Areas"
            ElseIf TypeOf TN.Tag Is Alignment Then
                Dim Item As Alignment = TN.Tag
                Item.Delete()
                Project.Save()
                Project.Alignments.Remove(Item)
                Id = "Alignments"
            ElseIf TypeOf TN.Tag Is Section Then
                Dim Item As Section = TN.Tag
                Item.Delete()
                Project.Save()
                Project.Sections.Remove(Item)
                Id = "Sections"
            ElseIf TypeOf TN.Tag Is Selection Then
                Dim Item As Selection = TN.Tag
                Item.Delete()
                Project.Save()
                Project.Selections.Remove(Item)
                Id = "Selections"
            ElseIf TypeOf TN.Tag Is Surface Then
                Dim Item As Surface = TN.Tag
                Item.Delete()
                Project.Save()
                Project.Surfaces.Remove(Item)
                Id = "Surfaces"
            ElseIf TypeOf TN.Tag Is Model Then
                Dim Item As Model = TN.Tag
                Item.Delete()
                Project.Save()
                Project.Models.Remove(Item)
                Id = "Models"

            End If
            ' The tree is rebuilt after removal, so the deleted node is gone before the header is
            ' looked up by its string value.
            LoadTree()
            Dim TN2 As RadTreeNode = FindNode(Id)
            If Not IsNothing(TN2) Then TN2.Selected = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
