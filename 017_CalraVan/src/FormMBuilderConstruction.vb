' Edits the constructions of one project in a CalraVan database through a form that cascades
' database, project and construction selections. The constructor fills the database list and calls
' DBList_SelectedValueChanged. That handler loads projects and calls
' ProjectList_SelectedValueChanged, which loads the project's data, binds every lookup list and
' calls ConstructionList_SelectedValueChanged to copy the chosen construction into the controls.
' The shared Loading flag holds back the events that binding fires, so each stage is started by an
' explicit call instead. The buttons create, save, delete or digitize the current construction,
' and the numeric text uses -999 as the stand-for-empty value in both directions.
Option Compare Text

Public Class FormMBuilderConstruction
    ''' <summary>
    ''' Owning builder form; it supplies the builder, the preferred database, the project to
    ''' preselect and the viewport used for digitizing.
    ''' </summary>
    Public FormMBuilder As FormMBuilder
    Public MBuilder As MBuilderUtilities.mBuilder
    '---Data
    Public DB As MetaDataUtilities2.DB
    Public ConnectData As String
    ''' <summary>
    ''' Re-entrancy guard shared by the selection handlers: while True they return at once, so
    ''' programmatic DataSource and SelectedValue changes do not start nested reloads.
    ''' </summary>
    Public Loading As Boolean
    '---tables
    Private Project As PointUtilities.Project
    ''' <summary>
    ''' Construction currently shown in the controls; it is set by the construction list handler,
    ''' bUpdate and bNew, and read by the type handler, digitize and delete.
    ''' </summary>
    Private Construction As PointUtilities.Construction
    Private ConstructionType As PointUtilities.ConstructionType
    Private PointDataSet As PointUtilities.PointDataSet
    Private ProjectId As Guid
    Private ConstructionId As Guid

    ''' <summary>
    ''' Loading stays True through all binding here, so the SelectedValueChanged events raised by
    ''' setting DataSource and SelectedValue are ignored until the explicit call at the end.
    ''' </summary>
    Public Sub New(ByVal FormMBuilder As FormMBuilder)
        ' General
        Loading = True
        Dim LogText As String = ""
        Dim ErrorText As String = ""
        Try
            ' This call is required by the designer.
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.
            Me.FormMBuilder = FormMBuilder
            MBuilder = FormMBuilder.MBuilder
            Language()

            ' Option Compare Text makes this name match case-insensitive; if no CalraVan format
            ' exists the constructor returns early, leaving Loading True and the list handlers
            ' inert.
            Dim DBFormatItem = GlobalSettings.DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")
            If IsNothing(DBFormatItem) Then Exit Sub
            ' Only active databases are offered, sorted by DBShort, and both ValueMember and
            ' DisplayMember use that short name.
            DBList.DataSource = (From DB As MetaDataUtilities2.DB In DBFormatItem.DBList Where DB.DBActive Order By DB.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"
            ' The parent form's database wins; otherwise the database of the global data form is
            ' preselected, and if neither exists no selection is made here.
            If Not IsNothing(Me.FormMBuilder) AndAlso Not IsNothing(Me.FormMBuilder.DB) Then
                Me.DB = Me.FormMBuilder.DB
                DBList.SelectedValue = Me.DB.DBShort
            Else
                If Not IsNothing(GlobalSettings.cFormData) Then
                    Me.DB = GlobalSettings.cFormData.DB
                    DBList.SelectedValue = Me.DB.DBShort
                End If
            End If
            ' Nineteen choices from 0 to 90 in steps of 5; stored angles that are not in this list
            ' still show, because the construction handler writes the box Text rather than
            ' SelectedValue.
            AngleList1.DataSource = {0, 5, 10, 15, 20, 25, 30, 35, 40, 45, 50, 55, 60, 65, 70, 75, 80, 85, 90}
            AngleList1.SelectedValue = 0
            AngleList2.DataSource = {0, 5, 10, 15, 20, 25, 30, 35, 40, 45, 50, 55, 60, 65, 70, 75, 80, 85, 90}
            AngleList2.SelectedValue = 0
            ' General
            Loading = False
            ' Labels are set again after loading; both passes are idempotent.
            Language()
            ' Loads the projects for the preselected database, since the event raised during
            ' loading was suppressed.
            DBList_SelectedValueChanged(Nothing, Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Picks Danish captions when the system setup is "DK" (case-insensitive under Option Compare
    ''' Text) and English otherwise; any failure is ignored, leaving the designer texts.
    ''' </summary>
    Private Sub Language()
        ' General
        Try
            Dim TranslateTable As New DataTable
            TranslateTable.Columns.Add("MethodId", GetType(Integer))
            TranslateTable.Columns.Add("Method", GetType(String))
            If GlobalSettings.sys.Setup = "DK" Then
                Me.Text = "Tilføj Snit"
                lblDB.Text = "Database:"
                lblProject.Text = "Projekt:"
                lblConstruction.Text = "Kontruktion:"
                lblConstructionType.Text = "Konstruktionstype:"
                LblGeometryType.Text = "Geometri"
                lblSurface1.Text = "Flade 1:"
                lblSurface2.Text = "Flade 2:"
                LblHeight1.Text = "Højde 1:"
                LblHeight2.Text = "Højde 2:"
                LblDepth.Text = "Dybde:"
                LblWidth.Text = "Bredde:"
                LblDiameter.Text = "Diameter:"
                lblAngle1.Text = "Vinkel 1:"
                LblAngle2.Text = "Vinkel 2:"
                LblColor1.Text = "Farve 1:"
                LblColor2.Text = "Farve 2:"
                LblActive.Text = "Aktiv?"
                bNew.Text = "Ny"
                bDelete.Text = "Slet"
                bUpdate.Text = "Opdater"
                bDigitize.Text = "Digitaliser"
                bExit.Text = "Exit"
            Else
                Me.Text = "Add Section"
                lblDB.Text = "Database:"
                lblProject.Text = "Project:"
                lblConstruction.Text = "Construction:"
                lblConstructionType.Text = "Construction Type:"
                LblGeometryType.Text = "Geometry"
                lblSurface1.Text = "Surface 1:"
                lblSurface2.Text = "Surface 2:"
                LblHeight1.Text = "Height 1:"
                LblHeight2.Text = "Héight 2:"
                LblDepth.Text = "Depth:"
                LblWidth.Text = "Width:"
                LblDiameter.Text = "Diameter:"
                lblAngle1.Text = "Angle 1:"
                LblAngle2.Text = "Angle 2:"
                LblColor1.Text = "Color 1:"
                LblColor2.Text = "Color 2:"
                LblActive.Text = "Active?"
                bNew.Text = "New"
                bDelete.Text = "Delete"
                bUpdate.Text = "Update"
                bDigitize.Text = "Digitize"
                bExit.Text = "Exit"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the project list for the chosen database and then hands off to the project handler;
    ''' every exception here is swallowed without a message.
    ''' </summary>
    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged
        Dim ErrorText As String = ""
        Try
            ' General
            If Loading Then Exit Sub
            Loading = True
            ' DB.Connect is kept in ConnectData and reused by the project handler for its data
            ' set.
            DB = DBList.SelectedItem.DataBoundItem
            ConnectData = DB.Connect
            ' Project
            Dim dTable As New DBUtilities.dbTable(ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo",
                                   "Projects", True, False, ErrorText, Nothing)
            Dim Data As DataTable = dTable.DataTable
            ' A computed Display column joins number and title, with nulls becoming empty strings,
            ' so ProjectNo "P12" with a null Title shows "P12 - ".
            Data.Columns.Add("Display")
            For Each DataRow In Data.Rows
                DataRow("Display") = Utilities.Strings.nz(DataRow("ProjectNo"), "") + " - " + CStr(Utilities.Strings.nz(DataRow("Title"), ""))
            Next
            ProjectList.DataSource = Data
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"
            ' Preselects the builder form's project; a failed assignment is ignored and the list
            ' keeps its default selection.
            Try ' New Project
                ProjectList.SelectedValue = Me.FormMBuilder.ProjectId
            Catch ex As Exception
            End Try
            ' Loading is cleared before the explicit call, otherwise the project handler would
            ' exit immediately.
            Loading = False
            ProjectList_SelectedValueChanged(sender, e)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the whole project for the selected id and rebinds the construction type, geometry
    ''' type, construction and both surface lists.
    ''' </summary>
    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged
        Dim LogText As String = ""
        Try
            ' General
            If Loading Then Exit Sub
            Loading = True
            ' An empty project list yields no selection; Loading is reset before leaving so later
            ' events still run.
            If IsNothing(ProjectList.SelectedValue) Then
                Loading = False
                Exit Sub
            End If
            ProjectId = ProjectList.SelectedValue
            ' Project
            Project = Nothing
            If IsNothing(Project) Then
                ' Metadata is built once per database format and cached on DB.DBFormat.MetaDB, so
                ' later projects in the same format skip this slow step; DoEvents lets the status
                ' text and cursor repaint first.
                If IsNothing(DB.DBFormat.MetaDB) Then
                    GlobalSettings.cFormMain.Msg.Text = "Loading metadata ..."
                    Me.Cursor = Cursors.AppStarting
                    System.Windows.Forms.Application.DoEvents()
                    DB.DBFormat.MetaDB = New MetaDataUtilities2.metaDB(GlobalSettings.sys.ConnectSystem, DB.DBFormat.DBFormat)
                    GlobalSettings.cFormMain.Msg.Text = ""
                    Me.Cursor = Cursors.Default
                End If
                PointDataSet = New PointUtilities.PointDataSet
                PointDataSet.ConnectData = ConnectData
                PointDataSet.MetaDB = DB.DBFormat.MetaDB
                PointDataSet.LoadDataByProjectId10(ProjectList.SelectedValue)
                ' Takes the first project built from the loaded data set; with no project for this
                ' id the index fails and the error box is shown.
                Project = New PointUtilities.ProjectList(PointDataSet).Projects(0)
            End If
            ConstructionTypeList.DataSource = Project.ConstructionTypes.OrderBy(Function(ConstructionTypes) ConstructionTypes.ConstructionTypeId)
            ConstructionTypeList.ValueMember = "ConstructionTypeId"
            ConstructionTypeList.DisplayMember = "ConstructionType"
            ConstructionList.Text = ""
            ' The geometry list is filled with every value of the GeometryType enumeration.
            Dim Items = [Enum].GetValues(GetType(PointUtilities.ConstructionType.GeometryType))
            GeometryTypeList.DataSource = Items
            ' Constructions are listed by ConstructionGroup, then Sequence; bNew rebinds with the
            ' same ordering.
            ConstructionList.DataSource = Project.Constructions.OrderBy(Function(Construction) Construction.ConstructionGroup).ThenBy(Function(Construction) Construction.Sequence)
            ConstructionList.ValueMember = "ConstructionId"
            ConstructionList.DisplayMember = "Construction"
            SurfaceList1.Text = ""
            ' Each surface list gets its own ordered sequence of the same surfaces, sorted by
            ' Sequence then bag.
            SurfaceList1.DataSource = Project.Surfaces.OrderBy(Function(Surface) Surface.Sequence).ThenBy(Function(Surface) Surface.bag)
            SurfaceList1.ValueMember = "SurfaceId"
            SurfaceList1.DisplayMember = "Display"
            SurfaceList2.Text = ""
            SurfaceList2.DataSource = Project.Surfaces.OrderBy(Function(Surface) Surface.Sequence).ThenBy(Function(Surface) Surface.bag)
            SurfaceList2.ValueMember = "SurfaceId"
            SurfaceList2.DisplayMember = "Display"
            ' Last step
            If Not IsNothing(GlobalSettings.cFormData) AndAlso GlobalSettings.cFormData.DB.DBShort = DB.DBShort AndAlso
               GlobalSettings.cFormData.DTab.Columns.Contains("ConstructionId") Then
                ConstructionList.SelectedValue = GlobalSettings.cFormData.DataRow("ConstructionId")
            End If
            Loading = False
            ' Fills the controls for whatever construction is now selected, since the selection
            ' change above was suppressed.
            ConstructionList_SelectedValueChanged(Nothing, Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected construction into the controls; Loading is held so the list changes made
    ''' here do not recurse into the other handlers.
    ''' </summary>
    Private Sub ConstructionList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ConstructionList.SelectedValueChanged
        Try
            If Loading Then Exit Sub
            If Not IsNothing(ConstructionList.SelectedItem) Then
                Loading = True
                ' Construction must be assigned before the type is selected, because the type list
                ' handler, which Loading does not guard, reads Construction.GeometryTypeId.
                Construction = ConstructionList.SelectedItem.DataBoundItem
                ConstructionTypeList.SelectedValue = Construction.ConstructionTypeId
                Description.Text = Construction.Description
                SurfaceList1.SelectedValue = Construction.SurfaceId1
                SurfaceList2.SelectedValue = Construction.SurfaceId2
                ' PutVal turns the -999 empty marker into "" and formats other values with two
                ' decimals, so 3.5 shows as "3.50".
                X.Text = PutVal(Construction.X, "0.00", -999)
                Y.Text = PutVal(Construction.Y, "0.00", -999)
                Z.Text = PutVal(Construction.Z, "0.00", -999)
                X1.Text = PutVal(Construction.X1, "0.00", -999)
                Y1.Text = PutVal(Construction.Y1, "0.00", -999)
                Z1.Text = PutVal(Construction.Z1, "0.00", -999)
                X2.Text = PutVal(Construction.X2, "0.00", -999)
                Y2.Text = PutVal(Construction.Y2, "0.00", -999)
                Z2.Text = PutVal(Construction.Z2, "0.00", -999)
                X3.Text = PutVal(Construction.X3, "0.00", -999)
                Y3.Text = PutVal(Construction.Y3, "0.00", -999)
                Z3.Text = PutVal(Construction.Z3, "0.00", -999)
                X4.Text = PutVal(Construction.X4, "0.00", -999)
                Y4.Text = PutVal(Construction.Y4, "0.00", -999)
                Z4.Text = PutVal(Construction.Z4, "0.00", -999)
                Height1.Text = PutVal(Construction.Height1, "0.00", -999)
                Height2.Text = PutVal(Construction.Height2, "0.00", -999)
                Depth.Text = PutVal(Construction.Depth, "0.00", -999)
                Width.Text = PutVal(Construction.Width, "0.00", -999)
                Diameter.Text = PutVal(Construction.Diameter, "0.00", -999)
                ' Angles use one decimal, so 45 shows as "45.0".
                AngleList1.Text = PutVal(Construction.Angle1, "0.0", -999)
                AngleList2.Text = PutVal(Construction.Angle2, "0.0", -999)
                ' Colors are shown as their signed 32-bit ARGB integer; bUpdate parses that text
                ' back with Color.FromArgb.
                Color1.Text = Construction.Color1.ToArgb
                Color2.Text = Construction.Color2.ToArgb
                cActive.Checked = Construction.Active
                Loading = False

            End If
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' When docked, the form's parent is a Telerik docking HostWindow and that host is closed; a
    ''' parentless form closes itself.
    ''' </summary>
    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub

    ''' <summary>
    ''' Creates a construction of type 1, fills it from that type's defaults, saves it and selects
    ''' it in the rebuilt list.
    ''' </summary>
    Private Sub bNew_Click(sender As Object, e As EventArgs) Handles bNew.Click
        Try
            Loading = True
            Dim newConstruction As New PointUtilities.Construction(Project)
            newConstruction.ConstructionTypeId = 1
            ' If no construction type has id 1, the construction is still added to the list but
            ' gets no defaults and is not saved.
            newConstruction.ConstructionType = Project.ConstructionTypes.Find(PointUtilities.ConstructionType.FindByConstructionTypeId(newConstruction.ConstructionTypeId))
            If Not IsNothing(newConstruction.ConstructionType) Then
                ' The type names its default surfaces; each name is resolved to a project surface,
                ' and Guid.Empty is stored when none matches.
                Dim Surface = Project.Surfaces.Find(PointUtilities.Surface.FindBySurface(newConstruction.ConstructionType.Surface1))
                ' Surface 1
                If IsNothing(Surface) Then
                    newConstruction.SurfaceId1 = Guid.Empty
                Else
                    newConstruction.SurfaceId1 = Surface.SurfaceId
                End If

                ' Surface 2
                Surface = Project.Surfaces.Find(PointUtilities.Surface.FindBySurface(newConstruction.ConstructionType.Surface2))
                If IsNothing(Surface) Then
                    newConstruction.SurfaceId2 = Guid.Empty
                Else
                    newConstruction.SurfaceId2 = Surface.SurfaceId
                End If
                newConstruction.Height1 = newConstruction.ConstructionType.Height1
                newConstruction.Height2 = newConstruction.ConstructionType.Height2
                newConstruction.Width = newConstruction.ConstructionType.Width
                newConstruction.Depth = newConstruction.ConstructionType.Depth
                newConstruction.Diameter = newConstruction.ConstructionType.Diameter
                newConstruction.Angle1 = newConstruction.ConstructionType.Angle1
                newConstruction.Angle2 = newConstruction.ConstructionType.Angle2
                newConstruction.Color1 = newConstruction.ConstructionType.Color1
                newConstruction.Color2 = newConstruction.ConstructionType.Color2
                newConstruction.Active = True
                ' UpdateRow runs before Save, so the values set above are written into the
                ' construction's row before it is persisted.
                newConstruction.UpdateRow()
                newConstruction.Save()
            End If
            Project.Constructions.Add(newConstruction)
            ' The list is rebound so the new item appears in group and sequence order; Loading
            ' keeps the rebinding quiet until the explicit refresh below.
            ConstructionList.DataSource = Project.Constructions.OrderBy(Function(Construction) Construction.ConstructionGroup).ThenBy(Function(Construction) Construction.Sequence)
            ConstructionList.ValueMember = "ConstructionId"
            ConstructionList.DisplayMember = "Construction"
            ConstructionList.SelectedValue = newConstruction.ConstructionId
            Loading = False
            ConstructionList_SelectedValueChanged(sender, e)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hands the current project and construction to the builder, switches its viewport to top view
    ''' and starts the quad digitizing action for this construction.
    ''' </summary>
    Private Sub bDigitize_Click(sender As Object, e As EventArgs) Handles bDigitize.Click
        Try
            FormMBuilder.MBuilder.Project = Project
            FormMBuilder.MBuilder.Construction = Construction
            FormMBuilder.Parallel()
            Me.FormMBuilder.ViewportLayout1.SetView(devDept.Eyeshot.viewType.Top)
            Me.FormMBuilder.ViewportLayout1.ActionInitialize(MBuilderUtilities.mBuilder.ActionType.DigitizeConstructionQuad)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Parses a text box into a Double, returning -999 for empty or non-numeric text so that an
    ''' empty box round-trips through PutVal; "abc" and "  " both give -999.
    ''' </summary>
    Private Function GetVal(ByVal s As String) As Double
        Try
            s = Trim(s)
            If s = "" Then Return -999
            If IsNumeric(s) Then
                Utilities.Strings.change(s, ",", ".")
                ' Val reads only a period as decimal separator, whatever the culture, and stops at
                ' the first character it cannot use, so "2.5" gives 2.5.
                Return Val(s)
            Else : Return -999
            End If
        Catch ex As Exception
            Return -999
        End Try
    End Function
    ''' <summary>
    ''' Returns "" when v equals the empty marker nulv, otherwise v formatted with mask; callers
    ''' pass -999 to match GetVal.
    ''' </summary>
    Private Function PutVal(ByVal v As Double, ByVal mask As String, ByVal nulv As Object) As String
        Try
            If v = nulv Then Return ""
            Return Format(v, mask)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Deletes the current construction, then saves its project's data set, and only then drops it
    ''' from the in-memory list.
    ''' </summary>
    Private Sub bDelete_Click(sender As Object, e As EventArgs) Handles bDelete.Click
        Try
            Construction.Delete()
            Construction.Project.PointDataSet.Save(Nothing, Nothing)
            Project.Constructions.Remove(Construction)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads every control back into the construction selected in the list and saves it; a failure
    ''' anywhere leaves the save undone and is not reported.
    ''' </summary>
    Private Sub bUpdate_Click(sender As Object, e As EventArgs) Handles bUpdate.Click
        Try
            Construction = ConstructionList.SelectedItem.DataBoundItem
            ' Both the type id and the type object are set, so the construction's id and its
            ' ConstructionType reference stay in agreement.
            Construction.ConstructionTypeId = ConstructionTypeList.SelectedValue
            Construction.ConstructionType = ConstructionTypeList.SelectedItem.DataBoundItem
            Construction.Description = Description.Text
            Construction.SurfaceId1 = SurfaceList1.SelectedValue
            Construction.SurfaceId2 = SurfaceList2.SelectedValue
            ' An empty box becomes -999, the same marker PutVal shows as empty.
            Construction.X = GetVal(X.Text)
            Construction.Y = GetVal(Y.Text)
            Construction.Z = GetVal(Z.Text)
            Construction.X1 = GetVal(X1.Text)
            Construction.Y1 = GetVal(Y1.Text)
            Construction.Z1 = GetVal(Z1.Text)
            Construction.X2 = GetVal(X2.Text)
            Construction.Y2 = GetVal(Y2.Text)
            Construction.Z2 = GetVal(Z2.Text)
            Construction.X3 = GetVal(X3.Text)
            Construction.Y3 = GetVal(Y3.Text)
            Construction.Z3 = GetVal(Z3.Text)
            Construction.X4 = GetVal(X4.Text)
            Construction.Y4 = GetVal(Y4.Text)
            Construction.Z4 = GetVal(Z4.Text)
            Construction.Height1 = GetVal(Height1.Text)
            Construction.Height2 = GetVal(Height2.Text)
            Construction.Depth = GetVal(Depth.Text)
            Construction.Width = GetVal(Width.Text)
            Construction.Diameter = GetVal(Diameter.Text)
            Construction.Angle1 = GetVal(AngleList1.Text)
            Construction.Angle2 = GetVal(AngleList2.Text)
            ' Blank color text stores Color.Empty; otherwise the text is read as a signed ARGB
            ' integer, so "-16777216" gives opaque black.
            If Trim(Color1.Text) = "" Then
                Construction.Color1 = Color.Empty
            Else
                Construction.Color1 = Color.FromArgb(GetVal(Color1.Text))
            End If
            If Trim(Color2.Text) = "" Then
                Construction.Color2 = Color.Empty
            Else
                Construction.Color2 = Color.FromArgb(GetVal(Color2.Text))
            End If
            Construction.Active = cActive.Checked
            Construction.Save()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Enables or disables each label and its input according to the selected type's flags, so only
    ''' the fields that type uses can be edited; Loading does not guard it, so it also runs during
    ''' binding.
    ''' </summary>
    Private Sub ConstructionTypeList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ConstructionTypeList.SelectedIndexChanged
        Try
            ConstructionType = ConstructionTypeList.SelectedItem.DataBoundItem
            If Not IsNothing(ConstructionType) Then
                ' The geometry selection comes from the current construction, not from the newly
                ' selected type.
                GeometryTypeList.SelectedValue = Construction.GeometryTypeId
                If ConstructionType.bSurface1 Then
                    lblSurface1.Enabled = True
                    SurfaceList1.Enabled = True
                Else
                    lblSurface1.Enabled = False
                    SurfaceList1.Enabled = False
                End If
                If ConstructionType.bSurface2 Then
                    lblSurface2.Enabled = True
                    SurfaceList2.Enabled = True
                Else
                    lblSurface2.Enabled = False
                    SurfaceList2.Enabled = False
                End If
                If ConstructionType.bHeight1 Then
                    LblHeight1.Enabled = True
                    Height1.Enabled = True
                Else
                    LblHeight1.Enabled = False
                    Height1.Enabled = False
                End If
                If ConstructionType.bHeight2 Then
                    LblHeight2.Enabled = True
                    Height2.Enabled = True
                Else
                    LblHeight2.Enabled = False
                    Height2.Enabled = False
                End If
                If ConstructionType.bWidth Then
                    LblWidth.Enabled = True
                    Width.Enabled = True
                Else
                    LblWidth.Enabled = False
                    Width.Enabled = False
                End If
                If ConstructionType.bDepth Then
                    LblDepth.Enabled = True
                    Depth.Enabled = True
                Else
                    LblDepth.Enabled = False
                    Depth.Enabled = False
                End If
                If ConstructionType.bDiameter Then
                    LblDiameter.Enabled = True
                    Diameter.Enabled = True
                Else
                    LblDiameter.Enabled = False
                    Diameter.Enabled = False
                End If
                If ConstructionType.bAngle1 Then
                    lblAngle1.Enabled = True
                    AngleList1.Enabled = True
                Else
                    lblAngle1.Enabled = False
                    AngleList1.Enabled = False
                End If
                If ConstructionType.bAngle2 Then
                    LblAngle2.Enabled = True
                    AngleList2.Enabled = True
                Else
                    LblAngle2.Enabled = False
                    AngleList2.Enabled = False
                End If
                If ConstructionType.bColor1 Then
                    LblColor1.Enabled = True
                    Color1.Enabled = True
                Else
                    LblColor1.Enabled = False
                    Color1.Enabled = False
                End If
                If ConstructionType.bColor2 Then
                    LblColor2.Enabled = True
                    Color2.Enabled = True
                Else
                    LblColor2.Enabled = False
                    Color2.Enabled = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
