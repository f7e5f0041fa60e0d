' Sets up the add-section dialog. The constructor finds the CalraVan database format and binds its
' active databases. It takes the working database from an open map project or data form, fills the
' distance, increment and overlap pickers with fixed metre values, and loads the section (type 50)
' and point (type 51) drawing lists. Language binds the search-method, sub-section-type and
' coordinate lookups and sets Danish or English captions, so it runs before the constructor
' selects values in those lists. Option Compare Text makes string comparisons here
' case-insensitive, so a Setup of "dk" also selects Danish.
Option Compare Text

Imports Telerik.WinControls.UI
Imports DBUtilities
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports Utilities

Partial Public Class FormAddSection
  Inherits RadForm

#Region "Create SectionId"

  ' ***************************************************************************
  ' *
  ' * General
  ' *
  ' ***************************************************************************
  Public Sub New(ByVal Sys As sysDefinition)

    Dim Sql As String = ""
    Dim Err As String = ""
    Dim DBFormat1 As DBFormat
    Dim SectionDT As DataTable
    Dim PointDT As DataTable
    Dim DR As DataRow


    Try

      ' Call required by the Windows Form Designer.
      InitializeComponent()
      ' Loading stays True while controls are bound and is cleared before the explicit handler
      ' calls further down.
      Loading = True
      ' Sys must be stored before Language runs, because Language reads Sys.Setup to choose the
      ' captions.
      Me.Sys = Sys
      Language()

      ' Default: For searching
      ' =======================
      DBFormat1 = GlobalSettings.DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")

      ' Without a CalraVan format the rest of the setup is skipped and the form shows only the
      ' translated labels and lookup lists.
      If IsNothing(DBFormat1) Then Exit Try

      ' Only active databases are offered, sorted by DBShort. Both value and display member are
      ' DBShort, so later code selects a database by its short name rather than by its id.
      DBList.DataSource = (From DB As DB In DBFormat1.DBList Where DB.DBActive = True).OrderBy(Function(DB) DB.DBShort)
      DBList.ValueMember = "DBShort"
      DBList.DisplayMember = "DBShort"

      ' The shared map form is reused only while it still exists and is not disposed. Otherwise
      ' FormMap and Map keep their previous values.
      If Not IsNothing(GlobalSettings.cFormMap) AndAlso Not GlobalSettings.cFormMap.IsDisposed Then
        FormMap = GlobalSettings.cFormMap
        Map = FormMap.Map
      End If


      ' The database of the map's open project wins over the data form's database. If neither is
      ' available, DBList keeps whatever entry the binding selected.
      If Not IsNothing(FormMap) AndAlso Not IsNothing(FormMap.MapProject) Then
        DB = FormMap.MapProject.DB
        DBList.SelectedValue = DB.DBShort
      ElseIf Not IsNothing(GlobalSettings.cFormData) Then
        DB = GlobalSettings.cFormData.DB
        DBList.SelectedValue = DB.DBShort
      End If

      ProjectPointsOnly.Checked = True
      OpenDrawing.Checked = False
      ' Search distances are in metres. The default of 50 is one of the listed values, as is each
      ' default chosen for the other pickers below.
      SearchDistanceList.DataSource = {1, 5, 10, 20, 25, 50, 75, 100, 200, 250, 500, 750, 1000, 2000, 2500, 5000}
      SearchDistanceList.SelectedValue = 50
      SubSectionTypeList.SelectedValue = 0
      Distance1List.DataSource = {1, 5, 10, 20, 25, 30, 40, 50, 60, 75, 80, 90, 100, 200, 250, 300, 400, 500, 600, 750, 800, 900, 1000, 2000, 2500, 3000, 4000, 5000}
      Distance1List.SelectedValue = 50
      Distance2List.DataSource = {1, 5, 10, 20, 25, 30, 40, 50, 60, 75, 80, 90, 100, 200, 250, 300, 400, 500, 600, 750, 800, 900, 1000, 2000, 2500, 3000, 4000, 5000}
      Distance2List.SelectedValue = 50
      Distance3List.DataSource = {1, 5, 10, 20, 25, 30, 40, 50, 60, 75, 80, 90, 100, 200, 250, 300, 400, 500, 600, 750, 800, 900, 1000}
      Distance3List.SelectedValue = 50
      StationIncrementList.DataSource = {0, 1, 5, 10, 20, 25, 50, 75, 100, 200, 250, 500, 750, 1000, 2000, 2500, 5000}
      StationIncrementList.SelectedValue = 1000
      OverlapList.DataSource = {0, 1, 5, 10, 20, 25, 50, 75, 100, 200, 250, 500, 750, 1000, 2000, 2500, 5000}
      OverlapList.SelectedValue = 50
      ProjectPointsOnly.Checked = False
      CoordinatesList.SelectedValue = PointUtilities.Project.CoordinatesType.Primary
      ' AlternativeDBList is keyed by DBId, unlike DBList, which is keyed by DBShort.
      AlternativeDBList.DataSource = ADBList()
      AlternativeDBList.ValueMember = "DBId"
      AlternativeDBList.DisplayMember = "DBShort"

      ' *************************************
      ' * Section
      ' *************************************
      Sql = ""
      Sql += "SELECT drDrawing.*, drDrawingTypeDescriptions.DrawingType, drDrawingDescriptions.Title AS drTitle" & vbCrLf
      Sql += "FROM (drDrawingTypes INNER JOIN (drDrawing INNER JOIN drDrawingDescriptions ON drDrawing.DrawingId = drDrawingDescriptions.DrawingId) ON drDrawingTypes.DrawingTypeId = drDrawing.DrawingTypeId) INNER JOIN drDrawingTypeDescriptions ON drDrawingTypes.DrawingTypeId = drDrawingTypeDescriptions.DrawingTypeId" & vbCrLf
      ' Both description tables are filtered on the same Setup, so titles and type names come in
      ' the current language. Single quotes are doubled to keep the literal intact: a Setup of O'X
      ' is sent as 'O''X'.
      Sql += "WHERE drDrawing.DrawingTypeId = 50 AND drDrawing.Active <>0 AND drDrawingDescriptions.Setup = '" & Replace(Sys.Setup, "'", "''") & "' AND drDrawingTypeDescriptions.Setup = '" & Replace(Sys.Setup, "'", "''") & "'" & vbCrLf
      Sql += "ORDER BY drDrawing.DrawingTypeId, drDrawing.Sequence, drDrawing.Drawing"
      SectionDT = New dbTable(Sys.ConnectDraw, Sql, "drDrawing", True, False, Err, Nothing).DataTable

      ' Display is an added text column built for the dropdown. It is not stored back to the
      ' drawing table.
      SectionDT.Columns.Add("Display")
      For Each DR In SectionDT.Rows
        ' Format with "000" pads the sequence to three digits. For example, sequence 7, drawing A1
        ' and title Plan give "007   A1 - Plan".
        DR("Display") = Format(nz(DR("sequence"), 0), "000") + "   " + DR("Drawing") + " - " + nz(DR("drTitle"), nz(DR("Title"), ""))
      Next
      SectionDrawingList.DataSource = SectionDT
      SectionDrawingList.ValueMember = "DrawingId"
      SectionDrawingList.DisplayMember = "Display"

      ' *************************************
      ' * Point
      ' *************************************
      Sql = ""
      Sql += "SELECT drDrawing.*, drDrawingTypeDescriptions.DrawingType, drDrawingDescriptions.Title AS drTitle" & vbCrLf
      Sql += "FROM (drDrawingTypes INNER JOIN (drDrawing INNER JOIN drDrawingDescriptions ON drDrawing.DrawingId = drDrawingDescriptions.DrawingId) ON drDrawingTypes.DrawingTypeId = drDrawing.DrawingTypeId) INNER JOIN drDrawingTypeDescriptions ON drDrawingTypes.DrawingTypeId = drDrawingTypeDescriptions.DrawingTypeId" & vbCrLf
      Sql += "WHERE drDrawing.DrawingTypeId = 51 AND drDrawing.Active <>0 AND drDrawingDescriptions.Setup = '" & Replace(Sys.Setup, "'", "''") & "' AND drDrawingTypeDescriptions.Setup = '" & Replace(Sys.Setup, "'", "''") & "'" & vbCrLf
      Sql += "ORDER BY drDrawing.DrawingTypeId, drDrawing.Sequence, drDrawing.Drawing"
      ' Same query as the section list, but for drawing type 51. The point drawings are loaded the
      ' same way.
      PointDT = New dbTable(Sys.ConnectDraw, Sql, "drDrawing", True, False, Err, Nothing).DataTable

      PointDT.Columns.Add("Display")
      For Each DR In PointDT.Rows
        DR("Display") = Format(nz(DR("sequence"), 0), "000") + "   " + DR("Drawing") + " - " + nz(DR("drTitle"), nz(DR("Title"), ""))
      Next

      ' An "Auto" row with DrawingId Guid.Empty is inserted at position 0, so it is the first
      ' choice. An empty Guid as the selected value identifies that choice.
      DR = PointDT.NewRow
      DR("DrawingId") = Guid.Empty
      DR("Display") = "Auto"
      PointDT.Rows.InsertAt(DR, 0)

      PointDrawingList.DataSource = PointDT
      PointDrawingList.ValueMember = "DrawingId"
      PointDrawingList.DisplayMember = "Display"

      ' ***************************
      Loading = False
      ' The database handler is run once by hand, with no sender, so that the lists depending on
      ' the chosen database are filled before a project is preselected.
      DBList_SelectedValueChanged(Nothing, Nothing)

      ' Check if section/point filled
      ' =============================
      If IsNothing(ProjectList.SelectedValue) Then
        ' This runs only if no project is selected after the database handler. The data form's
        ' current row supplies the project, checking first that the column exists and holds a
        ' value.
        If Not IsNothing(GlobalSettings.cFormData) AndAlso GlobalSettings.cFormData.DTab.Columns.Contains("ProjectId") Then
          If Not IsNothing(GlobalSettings.cFormData.DataRow) AndAlso Not IsDBNull(GlobalSettings.cFormData.DataRow("ProjectId")) Then
            ProjectList.SelectedValue = GlobalSettings.cFormData.DataRow("ProjectId")

            ' The section is only taken when a project id was taken, and it is set after the
            ' project.
            If GlobalSettings.cFormData.DTab.Columns.Contains("SectionId") Then
              If Not IsDBNull(GlobalSettings.cFormData.DataRow("SectionId")) Then
                SectionList.SelectedValue = GlobalSettings.cFormData.DataRow("SectionId")
              End If
            End If

          End If
        End If
      End If

      ' The search-method handler is run once so that the controls it governs match the initial
      ' method selection.
      PointSearchMethodList_SelectedIndexChanged(Nothing, Nothing)
      Loading = False

    Catch ex As Exception
    End Try

  End Sub

#End Region

#Region "Language"

  Private Sub Language()

    Try

      ' Three lookup tables are built here: search methods, sub-section types and coordinate
      ' types. Each pairs an integer key with a caption in the chosen language.
      Dim MDT As New DataTable
      MDT.Columns.Add("MethodId", GetType(Integer))
      MDT.Columns.Add("Method", GetType(String))

      Dim TDT As New DataTable
      TDT.Columns.Add("Type", GetType(Integer))
      TDT.Columns.Add("Description", GetType(String))

      Dim CDT As New DataTable
      CDT.Columns.Add("Type", GetType(Integer))
      CDT.Columns.Add("Description", GetType(String))


      ' Any Setup other than DK falls through to the English captions.
      If Sys.Setup = "DK" Then
        Text = "Opret Snit"
        lblDB.Text = "Database:"
        lblProject.Text = "Projekt:"
        lblSection.Text = "Snit:"
        lblPointSearchMethod.Text = "Søgemetode for punkter:"
        lblAlignment.Text = "Linieføring:"
        lblSearchDistance.Text = "Søgeafstand [m]:"
        lblSubSectionType.Text = "Undersnit type:"
        lblDistance1.Text = "Afstand 1. - Venstre [m]:"
        lblDistance2.Text = "Afstand 2. - Højre [m]:"
        lblDistance3.Text = "Søgeafstand - Tværsnit [m]:"
        lblStationIncrement.Text = "Undersnit - Forskydning [m]:"
        lblOverlap.Text = "Overlap [m]:"
        lblProjectPointsOnly.Text = "Medtag kun projekt punkter?"
        lblCoordinates.Text = "Koordinater?"
        lblOverWrite.Text = "Overskriv eksist. punkter?"
        lblAddZDTM.Text = "Kortforsyning - DTM?"
        lblAlternativeDB.Text = "Alternativ database:"
        lblSectionDrawingId.Text = "Tegning - Snit:"
        lblPointDrawingId.Text = "Tegning - Punkter:"
        lblOpenDrawing.Text = "Vis tegning?"
        lblPointCount.Text = "Tilh. Punkter:"

        bNew.Text = "Nyt Snit"
        bDelete.Text = "Slet Snit"
        bDisplay.Text = "Se Tegning"
        bSearch.Text = "Søg"
        bExit.Text = "Exit"

        ' PointSearchMethod
        ' =================
        AddDataRow(MDT, "1", "3 klik på kort")
        ' Method ids are not contiguous, and the id 2 is not used. The Danish list also offers id
        ' 20, which the English list does not.
        AddDataRow(MDT, "3", "2 punkter og afstand")
        AddDataRow(MDT, "4", "Linieføring")
        AddDataRow(MDT, "5", "Linieføring - Punkter")
        AddDataRow(MDT, "6", "Stationering")
        AddDataRow(MDT, "10", "Default snit")
        AddDataRow(MDT, "20", "Simpelt snit")

        ' The sub-section type keys 0 to 2 are what SubSectionTypeList.SelectedValue = 0 in the
        ' constructor relies on to select None.
        AddDataRow(TDT, "0", "Ingen")
        AddDataRow(TDT, "1", "Delsnit")
        AddDataRow(TDT, "2", "TværSnit")

        ' The coordinate keys are 1, 2 and 5. The constructor selects among them through the
        ' CoordinatesType value it assigns.
        AddDataRow(CDT, "1", "Primære Koordinater")
        AddDataRow(CDT, "2", "Sekundære Koordinater")
        AddDataRow(CDT, "5", "UTM32EUREF89")

      Else
        Text = "Add Section"
        lblDB.Text = "Database:"
        lblProject.Text = "Project:"
        lblSection.Text = "Section:"
        lblPointSearchMethod.Text = "Search method for points:"
        lblAlignment.Text = "Alignment:"
        lblSearchDistance.Text = "Search distance [m]:"
        lblSubSectionType.Text = "Sub section type:"
        lblDistance1.Text = "Distance 1. - Left [m]:"
        lblDistance2.Text = "Distance 2. - Right [m]:"
        lblDistance3.Text = "Search distance - Cross Section [m]:"
        lblStationIncrement.Text = "Sub section - Increment [m]:"
        lblOverlap.Text = "Overlap [m]:"
        lblProjectPointsOnly.Text = "Project points only?"
        lblCoordinates.Text = "Coordinates?"
        lblOverWrite.Text = "Overwrite exist. points?"
        lblAddZDTM.Text = "Kortforsyning - DTM?"
        lblAlternativeDB.Text = "Alternative database:"
        lblSectionDrawingId.Text = "Drawing - Section:"
        lblPointDrawingId.Text = "Drawing - Points:"
        lblOpenDrawing.Text = "Display Drawing?"
        lblPointCount.Text = "Att.Points:"

        bNew.Text = "New Section"
        bDelete.Text = "Delete Section"
        bDisplay.Text = "View"
        bSearch.Text = "Search"
        bExit.Text = "Exit"

        ' PointSearchMethod
        ' =================
        AddDataRow(MDT, "1", "3 click on map")
        AddDataRow(MDT, "3", "2 points and distance")
        AddDataRow(MDT, "4", "Alignment")
        AddDataRow(MDT, "5", "Alignment - Vertices")
        AddDataRow(MDT, "6", "Chainage")
        AddDataRow(MDT, "10", "Default section")


        AddDataRow(TDT, "0", "None")
        AddDataRow(TDT, "1", "Sub Section")
        AddDataRow(TDT, "2", "Cross Section")

        AddDataRow(CDT, "1", "Primary Coordinates")
        AddDataRow(CDT, "2", "Sekundære Koordinater")
        AddDataRow(CDT, "5", "UTM32EUREF89")
      End If

      ' Binding happens after both language branches, so every branch reaches this point with the
      ' same columns and key types.
      PointSearchMethodList.DataSource = MDT
      PointSearchMethodList.ValueMember = "MethodId"
      PointSearchMethodList.DisplayMember = "Method"

      SubSectionTypeList.DataSource = TDT
      SubSectionTypeList.ValueMember = "Type"
      SubSectionTypeList.DisplayMember = "Description"

      CoordinatesList.DataSource = CDT
      CoordinatesList.ValueMember = "Type"
      CoordinatesList.DisplayMember = "Description"

    Catch ex As Exception
    End Try


  End Sub

  ''' <summary>
  ''' Builds the alternative database list. An empty entry with Guid.Empty comes first so that no
  ''' alternative can be chosen, then JupiterXL databases, then CalraVan databases, each sorted by
  ''' DBShort. Inactive databases are included here.
  ''' </summary>
  Private Function ADBList() As List(Of DB)

    Try

      Dim DBList As New List(Of DB)

      ' Both formats are looked up by name. With Option Compare Text, the names match regardless
      ' of case.
      Dim DBFormat1 As DBFormat = GlobalSettings.DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")
      Dim DBFormat2 As DBFormat = GlobalSettings.DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "JupiterXL")

      Dim EmptyDB As New DB
      ' The empty entry gets the CalraVan format, found through the FindByDBFormat predicate, so
      ' it carries a format like the real entries. Its DBId of Guid.Empty is the value bound to
      ' AlternativeDBList.
      EmptyDB.DBFormat = GlobalSettings.DBFormats.Find(DBFormat.FindByDBFormat("CalraVan"))
      EmptyDB.DBId = Guid.Empty
      EmptyDB.DBShort = ""
      DBList.Add(EmptyDB)

      ' JupiterXL databases are added before CalraVan ones. Each group is ordered by DBShort on
      ' its own, so the combined list is not sorted as a whole.
      For Each JupiterDB As DB In (From DB In DBFormat2.DBList Order By DB.DBShort)
        DBList.Add(JupiterDB)
      Next

      For Each GisDB As DB In (From DB In DBFormat1.DBList Order By DB.DBShort)
        DBList.Add(GisDB)
      Next

      Return DBList


    Catch ex As Exception
      ' Any failure, for example a format missing from GlobalSettings.DBFormats, returns Nothing
      ' instead of a partial list.
      Return Nothing
    End Try



  End Function

#End Region


End Class
