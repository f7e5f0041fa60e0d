' Lets the user pick a CalraVan-format database, a project and a point, and runs the checked CPT
' processing steps on that point or on every active point of the project. The constructor binds
' the database list, the database handler loads projects, and the project handler loads the
' project's points and layer series into the shared Project field. Execute then loads each point's
' stored data and any linked point, and Calculate applies the steps in a fixed order before
' saving. The Loading flag holds back handler cascades while lists are rebound. Option Compare
' Text makes string comparisons here case-insensitive, so "DK", "UK" and "CalraVan" also match
' other casings.
Option Compare Text

Imports System.IO
Imports DBUtilities
Imports LogUtilities
Imports MetaDataUtilities2
Imports PointUtilities
Imports ProjectionUtilities
Imports SystemUtilities2
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Utilities

Public Class FormCPTCalc

    ''' <summary>
    ''' Supplies the Setup language code read by Language and Write, and the working folder Write
    ''' exports into.
    ''' </summary>
    Private Sys As sysDefinition

    'databases
    Private DB As DB
    ''' <summary>
    ''' Copied from DB.Connect whenever the database changes, and used by bExecute and Write to open
    ''' their own data sets.
    ''' </summary>
    Private ConnectData As String

    ''' <summary>
    ''' While True, both list handlers return at once, so setting DataSource or SelectedValue during
    ''' binding cannot start a half-built cascade.
    ''' </summary>
    Private Loading As Boolean

    Private ProjectionList As ProjectionList
    Private Projections As List(Of Projection)
    Private Transformation As Transformation

    ''' <summary>
    ''' Loaded by the project handler for the whole project; bExecute uses its own local data sets
    ''' for per-point loads instead.
    ''' </summary>
    Private PointDataSet As PointDataSet
    Private PList As ProjectList
    ''' <summary>
    ''' The first project in PList, holding the points and layer series that bExecute copies onto
    ''' each point.
    ''' </summary>
    Private Project As Project

    Sub New(ByVal Sys As sysDefinition)

        Try

            ' This call is required by the designer.
            InitializeComponent()

            ' Loading stays True until the controls are set, so the DBList binding below does not
            ' fire the database handler early.
            Loading = True

            Me.Sys = Sys

            Language()

            Dim DBF As DBFormat = DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")

            ' With no CalraVan format, the constructor leaves here with Loading still True. The
            ' handlers then never run, and the lists stay empty.
            If IsNothing(DBF) Then
                Return
            End If

            DBList.DataSource = DBF.DBList

            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"

            ' When cFormData carries a database, it is preselected so the form opens on the
            ' caller's database.
            If Not IsNothing(cFormData) Then
                DB = cFormData.DB
                DBList.SelectedValue = DB.DBShort
            End If

            ShiftDepth.Checked = False
            ClearCPT.Checked = False
            SetValuesAsActive.Checked = False
            CalculateAllPoints.Checked = False
            FilterCPT.Checked = True
            CalculateMovAverage.Checked = True
            CalculateCPTValues.Checked = True

            ' Toggle sets enabled states from ShiftDepth, which starts unchecked here, so the
            ' point list and all steps 1 to 6 start enabled.
            Toggle()

            Loading = False

            ' Called directly because Loading suppressed the event during binding; this fills the
            ' project list and, in turn, the point list.
            DBList_SelectedValueChanged(Nothing, Nothing)

            ' The project must be selected before the point: setting ProjectList.SelectedValue
            ' fires its handler, which rebinds PointList, and only then can PointId be matched in
            ' the new list.
            If Not IsNothing(cFormData) Then
                If Not IsNothing(cFormData.DataRow) Then
                    If cFormData.DTab.Columns.Contains("ProjectId") Then
                        ProjectList.SelectedValue = cFormData.DataRow("ProjectId")
                    End If
                    If cFormData.DTab.Columns.Contains("PointId") Then
                        PointList.SelectedValue = cFormData.DataRow("PointId")
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only a Setup of "DK" gives Danish captions; any other value falls to English. The step
    ''' numbers 0 to 6 in the captions follow the order Calculate runs them in.
    ''' </summary>
    Private Sub Language()

        If Sys.Setup = "DK" Then

            Text = "Beregning af CPT Forsøg"

            lblDB.Text = "Database:"
            lblProject.Text = "Projekt:"
            LblCalculateAllPoints.Text = "Beregn alle punkter?"
            lblPointList.Text = "Punkter:"
            LblShiftDepth.Text = "0.  Flyt dybder?"
            LblShiftDepthDistance.Text = "Afstand [m]:"
            LblClearCPT.Text = "1.  Nulstil afledte CPT værdier?"
            LblClearPointSummary.Text = "2.  Nulstil punkt resumé?"
            LblSetValuesAsActive.Text = "3.  Sæt alle CPT værdier som aktive?"
            lblFilterCPT.Text = "4.  Filtrer CPT værdier?"
            lblCalculateMovAverage.Text = "5.  Beregn moving average?"
            LblCalculateCPTValues.Text = "6.  Beregn afledte CPT værdier?"
            bExecute.Text = "Udfør"
            bExit.Text = "Exit"

        Else

            Text = "Calculation of CPT Tests"

            lblDB.Text = "Database:"
            lblProject.Text = "Project:"
            lblPointList.Text = "Points:"
            LblShiftDepth.Text = "0.  Shift depths?"
            LblShiftDepthDistance.Text = "Distance [m]:"
            LblClearCPT.Text = "1.  Clear derived CPT values?"
            LblClearPointSummary.Text = "2.  Clear point summaries?"
            LblSetValuesAsActive.Text = "3.  Set all CPT values as active?"
            lblFilterCPT.Text = "4.  Filter CPT values?"
            lblCalculateMovAverage.Text = "5.  Calculate moving average?"
            LblCalculateCPTValues.Text = "6.  Calculate derived CPT values?"
            bExecute.Text = "Execute"
            bExit.Text = "Exit"

        End If

    End Sub

    ''' <summary>
    ''' When docked, the form's Parent is the docking host window, so that window is closed rather
    ''' than the form alone.
    ''' </summary>
    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click

        If IsNothing(Parent) Then
            Close()
        Else
            Dim Win As Docking.DockWindow = CType(Parent, Docking.HostWindow)
            Win.Close()
        End If

    End Sub

    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged

        Dim ErrMsg As String = ""

        Dim DTab As DataTable

        Try

            If Loading Then Return

            ' The bound item is the DB object from DBFormat.DBList itself, not a copy of its key.
            DB = DBList.SelectedItem.DataBoundItem

            ConnectData = DB.Connect

            ' Guards ProjectList_SelectedValueChanged while the new project table is bound,
            ' because changing DataSource raises SelectedValueChanged.
            Loading = True

            DTab = New dbTable(ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", "Projects", True, False, ErrMsg, Nothing).DataTable

            DTab.Columns.Add("Display")

            For Each Row In DTab.Rows
                ' Builds the shown text as "number - title", e.g. ProjectNo "1234" and Title
                ' "Harbour" give "1234 - Harbour".
                Row("Display") = nz(Row("ProjectNo"), "") + " - " + CStr(nz(Row("Title"), ""))
            Next

            ProjectList.DataSource = DTab

            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"

            Loading = False

            ' Called explicitly once binding is done, so the points of the first selected project
            ' are loaded a single time.
            ProjectList_SelectedValueChanged(sender, e)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged

        Dim ErrMsg As String = ""

        Try

            If Loading Then Return

            ' An empty project table leaves no selection; the point list then keeps its previous
            ' contents.
            If IsNothing(ProjectList.SelectedValue) Then Return

            Dim ProjectId As Guid = ProjectList.SelectedValue

            'Project -------------------------------
            PointDataSet = New PointDataSet()
            PointDataSet.ConnectData = DB.Connect
            PointDataSet.MetaDB = DB.DBFormat.MetaDB

            ' Loads the project's data, from which ProjectList builds the project objects; only
            ' the first project is used.
            PointDataSet.LoadDataByProjectId3A(ProjectId, False)

            PList = New ProjectList(PointDataSet)

            If PList.Projects.Count > 0 Then
                Project = PList.Projects.Item(0)
            End If

            ' Both layer series read from the same connection and MetaDB. The calculation series
            ' is built from SeriesIdC, with SeriesId and Guid.Empty also handed to nz.
            Project.LayerSeries = New LayerSeries(PointDataSet.ConnectData, Project.SeriesId, DB.DBFormat.MetaDB)
            Project.LayerSeriesCalc = New LayerSeries(PointDataSet.ConnectData, nz(Project.SeriesIdC, Project.SeriesId, Guid.Empty), DB.DBFormat.MetaDB)

            ' The bound items are the Point objects of Project.Points, sorted by PointNo, so
            ' bExecute later edits those same objects.
            PointList.DataSource = Project.Points.OrderBy(Function(Point) Point.PointNo)

            PointList.ValueMember = "PointId"
            PointList.DisplayMember = "PointNo"

        Catch ex As Exception

        End Try


    End Sub

    Private Sub bExecute_Click(sender As Object, e As EventArgs) Handles bExecute.Click

        Try

            Application.UseWaitCursor = True

            ' Calculate and the point saves work through the project, so it is given the current
            ' database's MetaDB before any point is loaded.
            Project.MetaDB = DB.DBFormat.MetaDB

            ' This local data set shadows the field. It is reloaded for each point and assigned to
            ' that point, so a point holds its own data only until the next iteration reloads it.
            ' Calculate therefore runs inside the same iteration.
            Dim PointDataSet As New PointDataSet()
            PointDataSet.ConnectData = ConnectData
            PointDataSet.MetaDB = DB.DBFormat.MetaDB

            ' Kept apart from PointDataSet so that loading a linked point does not overwrite the
            ' data of the point being calculated.
            Dim SPointDataSet As New PointDataSet()
            SPointDataSet.ConnectData = ConnectData
            SPointDataSet.MetaDB = DB.DBFormat.MetaDB

            Dim SPoint As Point

            If CalculateAllPoints.Checked Then

                cFormMain.ProgressBegin("Calculating CPT Values", 0, Project.Points.Count)

                ' Only active points are processed, in Sequence order and then by PointNo within
                ' equal Sequence values.
                For Each Point In Project.Points.Where(Function(P) P.Active).OrderBy(Function(P) P.Sequence).ThenBy(Function(P) P.PointNo)

                    cFormMain.ProgressIncrement("Point: " + Point.PointNo, 1)

                    PointDataSet.LoadDataByPointId3(Point.PointId, False)

                    Point.PointDataSet = PointDataSet

                    ' Project-wide syntax, layer series and connection are copied onto each point
                    ' before Load, so the point's calculations use the project's settings.
                    Point.Syntax = Project.Syntax
                    Point.LayerSeries = Project.LayerSeries
                    Point.LayerSeries2 = Project.LayerSeries2
                    Point.LayerSeriesCalc = Project.LayerSeriesCalc
                    Point.ConnectData = Project.ConnectData

                    If Not IsNothing(PointDataSet.PointsDataTab) AndAlso PointDataSet.PointsDataTab.Rows.Count > 0 Then
                        Point.DataRow = PointDataSet.PointsDataTab.Rows(0)
                        Point.Load(Point.DataRow)
                        ' A non-empty sPointId names a linked point. It is loaded into its own
                        ' data set and attached as SPoint, with Project set before Load.
                        If Point.sPointId <> Guid.Empty Then
                            SPointDataSet.LoadDataByPointId3(Point.sPointId, False)
                            SPoint = New Point()
                            SPoint.PointDataSet = SPointDataSet
                            If Not IsNothing(SPointDataSet.PointsDataTab) Then
                                If SPointDataSet.PointsDataTab.Rows.Count > 0 Then
                                    SPoint.DataRow = SPointDataSet.PointsDataTab.Rows(0)
                                    SPoint.Project = Point.Project
                                    SPoint.Load(SPoint.DataRow)
                                    Point.SPoint = SPoint
                                End If
                            End If
                        End If
                    Else
                        MsgBox("Error loading point")
                    End If

                    ' Points without CPT pushes are loaded but skipped, so nothing is saved for
                    ' them.
                    If Point.CPTPushes.Count > 0 Then Calculate(Point)

                Next
            Else

                ' Uses the selected Point object itself, so the loaded data and results stay on
                ' the instance held in Project.Points.
                Dim Point As Point = PointList.SelectedItem.DataBoundItem

                PointDataSet.LoadDataByPointId3(Point.PointId, False)

                Point.PointDataSet = PointDataSet

                Point.Syntax = Project.Syntax
                Point.LayerSeries = Project.LayerSeries
                Point.LayerSeries2 = Project.LayerSeries2
                Point.LayerSeriesCalc = Project.LayerSeriesCalc
                Point.ConnectData = Project.ConnectData

                If Not IsNothing(PointDataSet.PointsDataTab) AndAlso PointDataSet.PointsDataTab.Rows.Count > 0 Then
                    Point.DataRow = PointDataSet.PointsDataTab.Rows(0)
                    Point.Load(Point.DataRow)
                    If Point.sPointId <> Guid.Empty Then
                        SPointDataSet.LoadDataByPointId3(Point.sPointId, False)
                        SPoint = New Point()
                        SPoint.PointDataSet = SPointDataSet
                        If Not IsNothing(SPointDataSet.PointsDataTab) Then
                            If SPointDataSet.PointsDataTab.Rows.Count > 0 Then
                                SPoint.DataRow = SPointDataSet.PointsDataTab.Rows(0)
                                SPoint.Project = Point.Project
                                SPoint.Load(SPoint.DataRow)
                                Point.SPoint = SPoint
                            End If
                        End If
                    End If
                Else
                    MsgBox("Error loading point")
                End If

                If Point.CPTPushes.Count > 0 Then Calculate(Point)

            End If

        Catch ex As Exception

        Finally
            ' Runs after success or after a swallowed exception, so the progress display and wait
            ' cursor are always reset.
            cFormMain.Msg.Text = "Finished ..."
            cFormMain.ProgressEnd()
            Application.UseWaitCursor = False
        End Try

    End Sub

    ''' <summary>
    ''' Shifting depths is run alone. While ShiftDepth is checked, steps 1 to 6 and the all-points
    ''' option are disabled, and CalculateAllPoints is unchecked, so the shift applies only to the
    ''' selected point. Calculate reads Checked, not Enabled, so a step left checked, such as
    ''' FilterCPT by default, still runs after the shift.
    ''' </summary>
    Private Sub Toggle()

        Try

            If ShiftDepth.Checked Then

                LblShiftDepth.Enabled = True
                LblShiftDepthDistance.Enabled = True
                ShiftDepthDistance.Enabled = True

                LblCalculateAllPoints.Enabled = False
                CalculateAllPoints.Checked = False
                CalculateAllPoints.Enabled = False
                LblClearCPT.Enabled = False
                ClearCPT.Enabled = False
                LblClearPointSummary.Enabled = False
                ClearPointSummary.Enabled = False
                LblSetValuesAsActive.Enabled = False
                SetValuesAsActive.Enabled = False
                lblFilterCPT.Enabled = False
                FilterCPT.Enabled = False
                lblCalculateMovAverage.Enabled = False
                CalculateMovAverage.Enabled = False
                LblCalculateCPTValues.Enabled = False
                CalculateCPTValues.Enabled = False

            Else

                LblShiftDepth.Enabled = False
                LblShiftDepthDistance.Enabled = False
                ShiftDepthDistance.Enabled = False

                LblCalculateAllPoints.Enabled = True
                ' Both branches clear CalculateAllPoints, so turning ShiftDepth on or off always
                ' returns to single-point mode.
                CalculateAllPoints.Checked = False
                CalculateAllPoints.Enabled = True
                LblClearCPT.Enabled = True
                ClearCPT.Enabled = True
                LblClearPointSummary.Enabled = True
                ClearPointSummary.Enabled = True
                LblSetValuesAsActive.Enabled = True
                SetValuesAsActive.Enabled = True
                lblFilterCPT.Enabled = True
                FilterCPT.Enabled = True
                lblCalculateMovAverage.Enabled = True
                CalculateMovAverage.Enabled = True
                LblCalculateCPTValues.Enabled = True
                CalculateCPTValues.Enabled = True

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs steps 0 to 6 in the order of their captions, each only when checked, then saves once if
    ''' any ran. Each step first shows its message and calls DoEvents so the form repaints and an
    ''' abort request is seen. An abort returns before the final save.
    ''' </summary>
    Private Sub Calculate(Point As Point)

        Dim Updated As Boolean = False

        Try

            ' If the user declines default settings, this point is skipped. In the all-points loop
            ' the question is asked again for the next point, since Project.CPTSetting stays
            ' empty.
            If IsNothing(Project.CPTSetting) Then
                If MsgBox("CPT Settings are missing - Add Default Settings?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Project.CPTSetting = New CPTSetting(Project)
                    Project.PointDataSet.Save(Nothing, Nothing)
                Else
                    Return
                End If
            End If

            If ShiftDepth.Checked Then
                cFormMain.Msg.Text = "Shifting data ..."
                Application.DoEvents()
                If cFormMain.Abort Then Return
                ' Val reads only a period as decimal mark and stops at the first other character
                ' (Val("1,5") gives 1). The entered text therefore goes through change with comma
                ' and space arguments before the IsNumeric test.
                Dim M As String = ShiftDepthDistance.Text
                change(M, ",", ".")
                change(M, " ", "")
                If IsNumeric(M) Then
                    Dim Distance As Single = Val(M)
                    Point.ShiftCPT(Distance)
                    ' The shift is saved at once. Updated is set even when the distance is not
                    ' numeric, so the final save still runs.
                    Point.Save()
                End If
                Updated = True
            End If

            If ClearCPT.Checked Then
                cFormMain.Msg.Text = "Clearing data ..."
                Application.DoEvents()
                If cFormMain.Abort Then Return
                Point.ClearCPT(True)
                Updated = True
            End If

            If ClearPointSummary.Checked Then
                cFormMain.Msg.Text = "Clearing point summary ..."
                Application.DoEvents()
                If cFormMain.Abort Then Return
                Point.ClearPointSummaries(True)
                Updated = True
            End If

            If SetValuesAsActive.Checked Then
                cFormMain.Msg.Text = "Setting values as active ..."
                Application.DoEvents()
                If cFormMain.Abort Then Return
                Point.ActivateAllCPT(Nothing)
                Updated = True
            End If

            If FilterCPT.Checked Then
                cFormMain.Msg.Text = "Filtering data ..."
                Application.DoEvents()
                If cFormMain.Abort Then Return
                Point.FilterCPT(Nothing)
                Updated = True
            End If

            If CalculateMovAverage.Checked Then
                cFormMain.Msg.Text = "Calculating moving average and unspiking data ..."
                Application.DoEvents()
                If cFormMain.Abort Then Return
                Point.CalculateCPTMovA(Nothing)
                Updated = True
            End If

            If CalculateCPTValues.Checked Then
                cFormMain.Msg.Text = "Calculating derived values ..."
                Application.DoEvents()
                If cFormMain.Abort Then Return
                Point.CalculateCPT(Nothing)
                Updated = True
            End If

            ' A single save covers every step that ran; a step that throws jumps to the message
            ' box, and nothing after it is saved by this method.
            If Updated Then
                cFormMain.Msg.Text = "Saving values ..."
                Application.DoEvents()
                If cFormMain.Abort Then Return
                Point.Save()
            End If


        Catch ex As Exception
            ' Errors are reported here and not rethrown, so in the all-points loop one failing
            ' point does not stop the others.
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub CalculateAllPoints_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles CalculateAllPoints.ToggleStateChanged

        ' With all points chosen the point selection is ignored, so the list and its label are
        ' disabled.
        If CalculateAllPoints.Checked Then
            LblCalculateAllPoints.Enabled = False
            PointList.Enabled = False
        Else
            LblCalculateAllPoints.Enabled = True
            PointList.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Exports the point's active CPT rows, ordered by depth, as a semicolon-separated file in
    ''' Sys.WrkPath. Every value is in double quotes, with the column names as the header row.
    ''' </summary>
    Private Sub Write(Point As Point)

        Dim ErrMsg As String = ""

        Dim DTab As DataTable
        Dim SQL As String = ""
        Dim Col As String = ""
        Dim Row As String = ""

        Try

            ' The point number is passed through change for ".", "/" and "\" before it becomes
            ' part of the file name under Sys.WrkPath.
            Dim PointNo As String = Point.PointNo
            change(PointNo, ".", "x")
            change(PointNo, "/", "")
            change(PointNo, "\", "")
            Dim FileName As String = Sys.WrkPath + "\" + PointNo + ".csv"
            ' Append is False, so an existing export for the same point number is overwritten.
            Dim FileWrite As New StreamWriter(FileName, False, System.Text.Encoding.Default)

            SQL = ""
            SQL = SQL + "SELECT" + vbCrLf
            SQL = SQL + "  qryCptData.PointNo, qryCptData.TestNo, qryCptData.[Depth], qryCptData.Qc, qryCptData.Fs, qryCptData.U1, qryCptData.U2, qryCptData.U3, qryCptData.Qcmova, qryCptData.Fsmova, qryCptData.U2mova, qryCptData.Rf, qryCptData.Qt, qryCptData.Ft, qryCptData.Qe, qryCptData.Cpo, qryCptData.Cpod, qryCptData.Qnet, qryCptData.Rfc, qryCptData.Excessu, qryCptData.Bq, qryCptData.Ispp, qryCptData.Nqt, qryCptData.Nrf, qryCptData.Ic, qryCptData.SoilTypeId, qryCptData.Bden, qryCptData.Uw, qryCptData.Layer, qryCptData.Layer2, qryCptData.CptLayer, qryCptData.CptLayer2" + vbCrLf
            SQL = SQL + "FROM" + vbCrLf
            SQL = SQL + "  qryCptData" + vbCrLf
            SQL = SQL + "WHERE" + vbCrLf
            ' PointId is written in braces inside the quoted literal; only rows whose Active is
            ' non-zero are exported.
            SQL = SQL + " (qryCptData.PointId = '{" + Point.PointId.ToString + "}' AND qryCptData.Active <> 0)" + vbCrLf
            SQL = SQL + "ORDER BY" + vbCrLf
            SQL = SQL + " qryCptData.[Depth]" + vbCrLf

            DTab = New dbTable(ConnectData, SQL, "", True, False, ErrMsg, Nothing).DataTable

            If DTab.Rows.Count > 0 Then

                Dim i As Integer

                ' Produces a header such as "PointNo";"TestNo";"Depth", with no separator before
                ' the first name.
                For i = 0 To DTab.Columns.Count - 1
                    If i > 0 Then
                        Col = Col + ";"
                    End If
                    Col = Col + ControlChars.Quote + DTab.Columns(i).ColumnName + ControlChars.Quote
                Next
                FileWrite.WriteLine(Col)

                For Each ObjectRow In DTab.Rows

                    Row = ""

                    For i = 0 To DTab.Columns.Count - 1
                        If i > 0 Then Row = Row + ";"
                        ' Null fields are written as an empty quoted pair, so every row keeps the
                        ' same number of fields as the header.
                        If IsDBNull(ObjectRow(i)) Then
                            Row = Row + ControlChars.Quote + ControlChars.Quote
                        Else
                            If DTab.Columns(i).DataType Is Type.GetType("System.Single") OrElse
                                DTab.Columns(i).DataType Is Type.GetType("System.Double") Then ' Single, Double
                                ' PointNo is reused here as a scratch string. The number is turned
                                ' into text and, for the UK setup, passed to change with comma and
                                ' period arguments.
                                PointNo = Trim(ObjectRow(i))
                                If Sys.Setup = "UK" Then
                                    change(PointNo, ",", ".")
                                End If
                                Row = Row + ControlChars.Quote + PointNo + ControlChars.Quote

                            ElseIf DTab.Columns(i).DataType Is Type.GetType("System.Integer") Or
                                DTab.Columns(i).DataType Is Type.GetType("System.Int64") Or
                                DTab.Columns(i).DataType Is Type.GetType("System.Int32") Or
                                DTab.Columns(i).DataType Is Type.GetType("System.Int16") Then 'Integer 32 And 64 bit

                                Row = Row + ControlChars.Quote + Trim(ObjectRow(i)) + ControlChars.Quote

                            ElseIf DTab.Columns(i).DataType Is Type.GetType("System.Long") Then 'Long, Int64

                                Row = Row + ControlChars.Quote + Trim(ObjectRow(i)) + ControlChars.Quote

                            ElseIf DTab.Columns(i).DataType Is Type.GetType("System.Text") Then 'Text

                                Row = Row + ControlChars.Quote + Trim(ObjectRow(i)) + ControlChars.Quote

                            ElseIf DTab.Columns(i).DataType Is Type.GetType("System.String") Then 'Text

                                Row = Row + ControlChars.Quote + Trim(ObjectRow(i)) + ControlChars.Quote

                            ElseIf DTab.Columns(i).DataType Is Type.GetType("System.DateTime") Then 'Date
                                ' Dates are written day first, e.g. "05/03/2021", and any "-" from
                                ' the date format is replaced by "/".
                                Row = Row + ControlChars.Quote + Format(ObjectRow(i), "dd/MM/yyyy").Replace("-", "/") + ControlChars.Quote
                            Else
                                Row = Row + ControlChars.Quote + Trim(ObjectRow(i).ToString) + ControlChars.Quote
                            End If
                        End If
                    Next
                    FileWrite.WriteLine(Row)
                Next

                FileWrite.Close()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Rechecks enabled states each time the shift option changes, so the step options stay in line
    ''' with it.
    ''' </summary>
    Private Sub ShiftDepth_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles ShiftDepth.ToggleStateChanged

        Toggle()

    End Sub

End Class
