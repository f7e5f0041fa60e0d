' Lets the user pick a CalraVan database, project and point, then imports a text file into that
' point. The file's column headers become measurements, and its timestamped values become
' measurement data. Choosing a database sets off a chain: DBList_SelectedValueChanged loads the
' projects and calls ProjectList_SelectedValueChanged, which loads the points and calls
' PointList_SelectedValueChanged, which loads the point's data set into Point. The Loading flag
' silences these handlers while lists are rebound, so each stage calls the next itself once
' binding is done. Both import buttons parse the file through LoadFile into the shared DTab and
' save through Point.PointDataSet, so a point must already be loaded.
Option Compare Text

Imports System.IO
Imports MetaDataUtilities2
Imports Utilities
Imports DBUtilities
Imports PointUtilities
Imports LogUtilities

Public Class FormAddMeasurements
    Dim Filename As String
    Dim FormData As FormData
    Dim DB As DB
    Dim ConnectData As String
    ''' <summary>
    ''' Set while the constructor or a handler rebinds a list, so the SelectedValueChanged handlers
    ''' return at once instead of cascading on half-bound data.
    ''' </summary>
    Dim Loading As Boolean
    Dim Project As Project
    Dim Point As PointUtilities.Point
    Dim PointDataSet As PointDataSet
    Dim ProjectId As Guid
    Dim PointId As Guid
    Dim ProjectsTable As dbTable
    Dim ProjectsTab As DataTable
    Dim PointsTable As dbTable
    Dim PointsTab As DataTable
    Dim MeasurementsTable As dbTable
    Dim MeasurementsTab As DataTable
    Dim MeasurementDataDataTable As dbTable
    Dim MeasurementDataTab As DataTable
    ''' <summary>
    ''' Filled by LoadFile and read by both import handlers; it is replaced on every load.
    ''' </summary>
    Dim DTab As DataTable
    Dim DRow As DataRow

    ''' <summary>
    ''' FormData is optional; when it is given, its DB, ProjectId and PointId preselect the three
    ''' lists.
    ''' </summary>
    Public Sub New(FormData As FormData)
        Dim Message As String = ""
        Dim SelectSQL As String = ""

        Try
            ' This call is required by the designer.
            InitializeComponent()
            Loading = True
            Language()

            ' Add any initialization after the InitializeComponent() call.
            Dim CurrentFormat = GlobalSettings.DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")
            ' If no CalraVan format is configured, the constructor stops here and leaves Loading
            ' True, so the project and point handlers stay inert.
            If IsNothing(CurrentFormat) Then Exit Sub
            DBList.DataSource = CurrentFormat.DBList.Where(Function(DB) DB.DBActive).OrderBy(Function(DB) DB.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"
            Me.FormData = FormData
            If Not IsNothing(FormData) Then
                Me.DB = FormData.DB
                DBList.SelectedValue = DB.DBShort
            End If
            ' Called directly because setting SelectedValue before the handler is wired, or to an
            ' unchanged value, need not raise the event.
            DBList_SelectedValueChanged(Nothing, Nothing)

            Loading = False
        Catch Execp As Exception

        End Try

    End Sub

    Private Sub Language()
        If GlobalSettings.sys.Setup = "DK" Then
            Me.Text = "Importer Analysemålinger"
            lblImportFile.Text = "Importfil:"
            lblDB.Text = "Database:"
            lblProject.Text = "Projekt - Liste:"
            lblPoint.Text = "Punkt - Liste:"
            bRefresh.Text = "Genlæs Lister"
            bImportMeasurements.Text = "Importer Header Info"
            bImport.Text = "Importer Data"
            bExit.Text = "Exit"
        Else
            Me.Text = "Import Analysis Measurements"
            lblImportFile.Text = "Import File:"
            lblDB.Text = "Database:"
            lblProject.Text = "Project - List:"
            lblPoint.Text = "Point - List:"
            bRefresh.Text = "Refresh Lists"
            bImportMeasurements.Text = "Import Header Info"
            bImport.Text = "Import Data"
            bExit.Text = "Exit"
        End If
    End Sub

    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged
        Dim Message As String = ""

        Try
            Loading = True
            ' The list is bound to DB objects, so DataBoundItem is the DB itself and its Connect
            ' string serves all later queries.
            DB = DBList.SelectedItem.DataBoundItem
            ConnectData = DB.Connect
            ProjectsTable = New dbTable(ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", "Projects", True, False, Message, Nothing)
            ProjectsTab = ProjectsTable.DataTable
            ' The computed Display column shows as "ProjectNo - Title", with missing parts
            ' replaced by an empty string.
            ProjectsTab.Columns.Add("Display")
            For Each DRow In ProjectsTab.Rows
                DRow("Display") = nz(DRow("ProjectNo"), "") + " - " + CStr(nz(DRow("Title"), ""))
            Next DRow
            ProjectList.DataSource = ProjectsTab
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"
            ' The ProjectId from FormData is applied only when the chosen database is the one
            ' FormData came from, since the ids belong to that database.
            If Not IsNothing(FormData) AndAlso (FormData.DB.DBShort = DB.DBShort) AndAlso FormData.DTab.Columns.Contains("ProjectId") Then
                ProjectList.SelectedValue = FormData.DataRow("ProjectId")
            End If

            Loading = False
            ' Loading is cleared first, otherwise the explicit call would return at once.
            ProjectList_SelectedValueChanged(sender, e)

        Catch Execp As Exception

        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        If IsNothing(Parent) Then
            Me.Close()
        Else
            ' When the form is docked, its parent is a Telerik HostWindow, so closing that window
            ' removes the whole dock pane and not just the inner form.
            CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub

    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged
        Dim Message As String = ""

        Try
            If Loading Then Exit Sub
            If IsNothing(ProjectList.SelectedValue) Then Exit Sub
            ProjectId = ProjectList.SelectedValue
            PointsTable = New dbTable(ConnectData, "SELECT PointId, PointNo FROM Points ORDER BY PointNo", "Points", True, False, Message, Nothing)
            PointsTab = PointsTable.DataTable
            Loading = True
            PointList.DataSource = PointsTab
            PointList.ValueMember = "PointId"
            PointList.DisplayMember = "PointNo"
            If Not IsNothing(FormData) AndAlso (FormData.DB.DBShort = DB.DBShort) AndAlso FormData.DTab.Columns.Contains("PointId") Then
                PointList.SelectedValue = FormData.DataRow("PointId")
            End If
            Loading = False
            PointList_SelectedValueChanged(sender, e)

        Catch Execp As Exception

        End Try
    End Sub

    Private Sub PointList_SelectedValueChanged(sender As Object, e As EventArgs) Handles PointList.SelectedValueChanged
        Dim Message As String = ""

        Try
            If Loading Then Exit Sub
            If IsNothing(PointList.SelectedValue) Then Exit Sub
            PointId = PointList.SelectedValue
            Project = Nothing
            PointDataSet = New PointDataSet
            PointDataSet.ConnectData = ConnectData
            PointDataSet.MetaDB = DB.DBFormat.MetaDB
            PointDataSet.LoadDataByPointId2(ProjectId, PointId, False)
            ' The data set is wrapped in a ProjectList and only the first project and its first
            ' point are used; the import handlers depend on Point set here.
            Project = New PointUtilities.ProjectList(PointDataSet).Projects(0)
            Point = Project.Points(0)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub bGetFile_Click(sender As Object, e As EventArgs) Handles bGetFile.Click
        Try
            OpenFileDialog.Filter = "Data (*.dat)|*.dat|Ascii (*.asc)|*.asc|Text (*.txt)|*.txt"
            OpenFileDialog.FileName = ImportFile.Text
            If OpenFileDialog.ShowDialog = DialogResult.OK Then
                ImportFile.Text = OpenFileDialog.FileName
            End If

        Catch Execp As Exception
            MsgBox(Execp.ToString)
        End Try

    End Sub

    Private Sub bImportMeasurements_Click(sender As Object, e As EventArgs) Handles bImportMeasurements.Click
        Dim Message As String = ""

        Try
            Filename = Trim(ImportFile.Text)
            If Filename = "" Then Exit Sub
            ' Reads at most 10 non-blank lines, enough for the header and a first data row. The
            ' empty delimiter makes LoadFile detect it.
            LoadFile(Filename, "", ".", True, 10)
            If DTab.Rows.Count > 1 Then
                Dim DRow = DTab.Rows(0)
                ' Column 0 is skipped because it holds the timestamp that bImport_Click reads.
                ' Each other header becomes a measurement of the point unless one with that name
                ' already exists. The value under that header in the first data row is passed as
                ' the fifth argument.
                For i = 1 To DTab.Columns.Count - 1
                    Dim Measurement = Point.Measurements.Find(PointUtilities.Measurement.FindByMeasurement(DTab.Columns(i).ColumnName))
                    If IsNothing(Measurement) Then
                        Measurement = New PointUtilities.Measurement(Me.Point, i, DTab.Columns(i).ColumnName, DTab.Columns(i).ColumnName, CStr(DRow(i)))
                        Point.Measurements.Add(Measurement)
                    End If
                Next
            End If
            Point.PointDataSet.Save(GlobalSettings.cFormMain, Nothing)

        Catch Execp As Exception
            MsgBox(Execp.ToString)
        End Try
    End Sub

    Sub LoadFile(Filename As String, Optional Delimiter As String = ";", Optional DecimalSymbol As String = ".", Optional HeaderRow As Boolean = False, Optional MaxRows As Long = -1)
        ' The reader is opened outside the Try, so a missing or locked file raises to the caller
        ' instead of reaching the MsgBox below.
        Dim OBJReader As New StreamReader(Filename, System.Text.Encoding.Default)
        Dim Str As String
        Dim TabName As String = "Data"
        Dim Col As Integer
        Dim Row As Integer
        Dim RowCount As Integer
        Dim Array As List(Of String)

        Try
            DTab = New DataTable(TabName)
            Row = 0
            Do
                Str = Trim(OBJReader.ReadLine())
                If Str = "" Then
                    ' Nothing to do ....
                Else
                    ' The delimiter is detected only on the first non-blank line, preferring
                    ' comma, then semicolon, then space; later lines reuse it.
                    If Delimiter = "" Then
                        If InStr(Str, ",") Then
                            Delimiter = ","
                        ElseIf InStr(Str, ";") Then
                            Delimiter = ";"
                        ElseIf InStr(Str, " ") Then
                            Delimiter = " "
                        End If
                    End If
                    If Delimiter = " " Then
                        change(Str, "  ", " ")
                        change(Str, "  ", " ")
                        change(Str, "  ", " ")
                    End If
                    Array = LineSplit(Str, Delimiter)
                    If (Row = 1) AndAlso HeaderRow Then
                        For Col = 0 To Array.Count - 1
                            DTab.Columns.Add(nz(Array(Col), "Field" + Format(Col + 1, "000")))
                        Next
                        RowCount = Array.Count
                    ElseIf Row > 1 Then
                        If (Row = 0) AndAlso (Not HeaderRow) Then
                            For Col = 0 To Array.Count - 1
                                DTab.Columns.Add("F" & CStr(Col + 1))
                            Next
                            RowCount = Array.Count
                        End If
                        DRow = DTab.NewRow
                        For Col = 0 To Array.Count - 1
                            ' Fields past the header's column count are dropped; shorter lines
                            ' leave trailing columns DBNull.
                            If Col > RowCount - 1 Then Exit For
                            DRow(Col) = Array(Col)
                        Next
                        DTab.Rows.Add(DRow)
                    End If
                    Row = Row + 1
                    ' MaxRows of 0 or less means the whole file is read.
                    If (MaxRows > 0) AndAlso (Row > MaxRows) Then Exit Do
                End If
            Loop While OBJReader.Peek() <> -1
        Catch Execp As Exception
            MsgBox(Execp.ToString)
        Finally
            OBJReader.Close()
        End Try

    End Sub

    Private Sub bImport_Click(sender As Object, e As EventArgs) Handles bImport.Click
        Dim SelectSQL As String = ""
        Dim DataRow As DataRow
        Dim RefDT As DateTime

        Try
            Filename = Trim(ImportFile.Text)
            If Filename = "" Then Exit Sub
            GlobalSettings.cFormMain.Msg.Text = "Loading file: " & Filename
            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()
            LoadFile(Filename, "", ".", True)
            RefDT = #1/1/2010#
            If DTab.Rows.Count > 1 Then
                ' The progress maximum is the row count divided by 25 because the bar advances
                ' once every 25 rows.
                GlobalSettings.cFormMain.ProgressBegin("Measurement:", 0, DTab.Rows.Count / 25)
                ' Every measurement's DTLast is reset to the fixed reference date before any new
                ' data is created.
                For Each Measurement As PointUtilities.Measurement In Point.Measurements
                    Measurement.DTLast = RefDT
                Next
                ' The first three data rows of DTab are skipped.
                For i = 3 To DTab.Rows.Count - 1
                    DataRow = DTab.Rows(i)
                    If Not IsDBNull(DataRow(0)) Then
                        Dim DT = CDate(DataRow(0))
                        ' Only samples at or after the reference date that fall on whole hours
                        ' divisible by 4 are kept. For example, 04:00 and 20:00 pass, while 06:00
                        ' and 08:30 are dropped, so at most six samples per day are imported.
                        If (DT >= RefDT) AndAlso (DT.Minute = 0) AndAlso (DT.Hour Mod 4 = 0) Then
                            For Each Measurement As PointUtilities.Measurement In Point.Measurements
                                ' The column is looked up by MeasurementName, or by AliasName when
                                ' that is missing. A column absent from the file raises an error,
                                ' which ends the import at the outer Catch without saving.
                                Dim Key As String = nz(Measurement.MeasurementName, Measurement.AliasName)
                                Dim Text As String = nz(DataRow(Key), "")
                                If Measurement.Active AndAlso (Text <> "") Then
                                    Dim Value As Double
                                    ' Commas become dots because Val only reads a dot as the
                                    ' decimal point. For example, "12,5" gives 12.5, and text
                                    ' without a leading number gives 0.
                                    change(Text, ",", ".")
                                    Value = Val(Text)
                                    Dim MeasurementData As New MeasurementData(Measurement, DT, "", Value, "")
                                End If
                            Next
                        End If
                    End If
                    If i Mod 25 = 0 Then
                        GlobalSettings.cFormMain.ProgressIncrement("Row: " & i, 1)
                        ' DoEvents keeps the progress bar and the status text repainting during
                        ' long files.
                        Application.DoEvents()
                    End If
                Next
            End If
            GlobalSettings.cFormMain.Msg.Text = "Saving data"
            Application.DoEvents()
            Point.PointDataSet.Save(GlobalSettings.cFormMain, Nothing)

        Catch Execp As Exception
            MsgBox(Execp.ToString)
        Finally
            ' These resets run whether the import succeeds or fails, so the cursor and progress
            ' bar are never left in the busy state.
            GlobalSettings.cFormMain.Msg.Text = "Finished ..."
            GlobalSettings.cFormMain.ProgressEnd()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
