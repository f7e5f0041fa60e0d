' Option Compare Text makes every = and InStr-free string comparison in this file ignore case, so
' tests such as FileMask = "" or Path = "\" match regardless of letter case. The form copies
' property-grid edits back into import definitions and columns and saves them, and runs an import
' either once per source file or once per selected data row. Each run resolves the source
' connection from DBName1 and the target name and connection from DBName2, and derives a
' time-stamped log file name. It then loads and saves the import, puts back the names captured
' beforehand, and zeroes the per-definition counters. Finally it calls Import.Execute and shows
' the resulting log.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports Telerik.Data
Imports System.IO
Imports System.Web.Mail
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports Telerik.WinControls.Themes
Imports System.Drawing.Drawing2D
Imports Telerik.WinControls.Primitives
Imports System.ComponentModel.Design
Imports Telerik.WinControls.Export
Imports Telerik.WinControls.Export.GridViewExportFormat
Imports Telerik.WinControls.UI.Data
Imports Utilities
Imports InitUtilities
Imports DBUtilities
Imports SQLUtilities
Imports MetaDataUtilities2
Imports ImportUtilities2
Imports SystemUtilities2
Imports LogUtilities
Imports ExportUtilities
Imports PointUtilities

Partial Public Class FormImportExport
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Copies each named property-store item onto the definition and then saves it. If any read or
    ''' assignment throws, the remaining properties are skipped and Save is not reached, so the
    ''' object keeps the values assigned so far without them being persisted.
    ''' </summary>
    Public Sub GetImportDefinitionPropertyStore(ByVal ps As RadPropertyStore, ByVal ImportDefinition As ImportDefinition)
        Try
            With ImportDefinition
                .ImportId = ps.Item("ImportId").Value
                .TableId = ps.Item("TableId").Value
                .sTableId = ps.Item("sTableId").Value
                .Sequence = ps.Item("Sequence").Value
                .Description = ps.Item("Description").Value
                .SQL = ps.Item("SQL").Value
                .SQLType = ps.Item("SQLType").Value
                .SQLSource = ps.Item("SQLSource").Value
                .SQLDirect = ps.Item("SQLDirect").Value
                .Table1 = ps.Item("Table1").Value
                .Skip = ps.Item("Skip").Value
                .Rownum = ps.Item("Rownum").Value
                .Filter = ps.Item("Filter").Value
                .Table2 = ps.Item("Table2").Value
                .Distinct = ps.Item("Distinct").Value
                .KeyValues = ps.Item("KeyValues").Value
                .Mapning = ps.Item("Mapning").Value
                .IgnoreMissingValues = ps.Item("IgnoreMissingValues").Value
                .LogOverwrites = ps.Item("LogOverwrites").Value
                .RowCount1 = ps.Item("RowCount1").Value
                .RowCount2 = ps.Item("RowCount2").Value
                .ExclRows = ps.Item("Exclrows").Value
                .Active = ps.Item("Active").Value
                .Save()
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the definition copy: every listed column setting is taken from the store
    ''' before Save. An exception part-way leaves the column changed in memory but unsaved, and the
    ''' error is only shown in a message box.
    ''' </summary>
    Public Sub GetImportColumnPropertyStore(ByVal ps As RadPropertyStore, ByVal ImportColumn As ImportColumn)
        Try
            With ImportColumn
                .TableId = ps.Item("TableId").Value
                .ColumnId = ps.Item("ColumnId").Value
                .Sequence = ps.Item("Sequence").Value
                .Column = ps.Item("Column").Value
                .Caption = ps.Item("Caption").Value
                .Unit = ps.Item("Unit").Value
                .DataExpr = ps.Item("DataExpr").Value
                .DataExpr2 = ps.Item("DataExpr2").Value
                .DataExpr3 = ps.Item("DataExpr3").Value
                .Value = ps.Item("Value").Value
                .MinValue = ps.Item("MinValue").Value
                .MaxValue = ps.Item("MaxValue").Value
                .NullValue = ps.Item("NullValue").Value
                .Factor = ps.Item("Factor").Value
                .DecimalPlaces = ps.Item("DecimalPlaces").Value
                .Char1 = ps.Item("Char1").Value
                .Char2 = ps.Item("Char2").Value
                .RemChars = ps.Item("RemChars").Value
                .ValueMapper = ps.Item("ValueMapper").Value
                .Required = ps.Item("Required").Value
                .Active = ps.Item("Active").Value
                .Save()
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the import once, or once per file when the source type is Folder. In that case DBName1
    ''' holds a semicolon-separated list, and the NextFile label is re-entered with the next index.
    ''' </summary>
    Public Sub Execute()
        Try
            Dim Errmsg As String = ""

            Me.Import.Test = False
            ' Example: "a.csv;b.csv" gives cnt = 2, so the loop runs with i = 0, then i = 1, and
            ' stops because 1 is not less than cnt - 1.
            Dim DBNames1 = DBName1.Text.Split(";")
            Dim cnt = DBNames1.Length
            Dim i = 0

            If Me.Import.DBFormat1 = Import.FileFormat.SegYFile Then
                Dim SegY = CType(Import.Object1, SegYUtilities.SegY)
                Dim Filename = FindPath(SegY.Filename) & "\" & FindName(SegY.Filename) & "_REVISED." & FindExtension(SegY.Filename)
            Else
                Me.RadDock.ActivateWindow(Me.RadDock.DockWindows("StatusWindow"))
                ' Import.Load runs only once, before the NextFile label, so every file in a folder
                ' run shares the same loaded definition; only the data sets are renewed per file.
                Me.Import.Load()

                Me.Import.DBType1 = DBType1.SelectedValue
NextFile:
                Me.Import.DSet1 = New DataSet
                Me.Import.DSet2 = New DataSet

                ' For a folder run each pass takes one entry of the split list as both the source
                ' name and the file name. Otherwise the combo text or selected item decides the
                ' source.
                If Me.Import.DBType1 = Import.FileType.Folder Then
                    Me.Import.DBName1 = DBNames1(i)
                    Me.Import.Filename = DBNames1(i)
                Else
                    ' With no list item selected, the typed text is the source, and it also serves
                    ' as the connection string.
                    If IsNothing(DBName1.SelectedItem) Then
                        Me.Import.DBName1 = DBName1.Text
                        Me.Import.Filename = DBName1.Text
                        Me.Import.Connect1 = Import.DBName1
                        ' An Access .mdb path without an explicit provider gets the Jet OLE DB
                        ' provider prefix, so a bare path becomes a usable OLE DB connection
                        ' string.
                        If InStr(Me.Import.Connect1, ".mdb", CompareMethod.Text) > 0 And InStr(Me.Import.Connect1, "Provider=", CompareMethod.Text) = 0 Then
                            Me.Import.Connect1 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Me.Import.Connect1
                        End If
                    Else
                        Me.Import.DBName1 = DBName1.Text
                        If InStr(Me.Import.DBName1, ".mdb", CompareMethod.Text) > 0 Then
                            Me.Import.Connect1 = Me.Import.DBName1
                        ElseIf Not IsNothing(Me.DBName1.SelectedItem) Then
                            ' A selected list item carries a database record whose Connect value
                            ' is used as the source connection.
                            Me.Import.Connect1 = CType(Me.DBName1.SelectedItem.DataBoundItem, MetaDataUtilities2.DB).Connect
                        End If
                        If InStr(Me.Import.Connect1, ".mdb", CompareMethod.Text) > 0 And InStr(Me.Import.Connect1, "Provider=", CompareMethod.Text) = 0 Then
                            Me.Import.Connect1 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Me.Import.Connect1
                        End If
                    End If
                End If
                Me.Import.DBType2 = DBType2.SelectedValue
                Me.Import.DBName2 = DBName2.Text

                ' Form parameters are read before the target name is built, so the substitutions
                ' below use the values currently entered.
                Me.FormParameters.GetValues(999)
                Me.Import.Parameters = Me.FormParameters.Parameters

                ' VB evaluates Not before And and And before Or. The test is therefore Folder Or
                ' ((Not URI) And nothing selected): a typed, non-URI target is treated as a file
                ' path.
                If Me.Import.DBType2 = Import.FileType.Folder Or Not Me.Import.DBType2 = FileType.URI And IsNothing(DBName2.SelectedItem) Then
                    Dim DBName2X As String
                    ' The import's file mask is used only when the target box is empty; any typed
                    ' text takes priority.
                    If Not Me.Import.FileMask = "" And DBName2.Text = "" Then
                        DBName2X = Me.Import.FileMask
                    Else
                        DBName2X = DBName2.Text
                    End If
                    ' Each parameter may appear in the target name in four spellings (&[Name],
                    ' &Name, @[Name], @Name), and each is replaced by the parameter text. change
                    ' is used as an in-place replace, since its result is not assigned.
                    For Each Parameter In Me.FormParameters.Parameters
                        change(DBName2X, "&[" & Parameter.Parameter & "]", Parameter.Text)
                        change(DBName2X, "&" & Parameter.Parameter, Parameter.Text)
                        change(DBName2X, "@[" & Parameter.Parameter & "]", Parameter.Text)
                        change(DBName2X, "@" & Parameter.Parameter, Parameter.Text)
                    Next

                    Dim Path As String = FindPath(DBName2X)
                    ' A name with no folder part yields a bare backslash as its path, so the file
                    ' falls back to the work folder.
                    If Path = "\" Then Path = Sys.WrkPath
                    Dim Ext As String = FindExtension(DBName2X)
                    Dim Filename2 As String = FindName(DBName2X)
                    ' Dots become "x" and slashes are removed so the base name holds no extra
                    ' extension or folder separators; for example, Run.v2 becomes Runxv2.
                    change(Filename2, ".", "x")
                    change(Filename2, "\", "")
                    change(Filename2, "/", "")
                    Me.Import.DBName2 = Path & "\" & Filename2 & "." & Ext
                    ' Without a log mask the log sits beside the target file as <name>_Log.htm.
                    ' With a mask, the mask replaces the name but keeps the same folder and
                    ' suffix.
                    If Trim(Me.Import.LogFileMask) = "" Then
                        Me.Import.LogFileName = Path & "\" & Filename2 & "_Log.htm"
                    Else
                        Me.Import.LogFileName = Path & "\" & Me.Import.LogFileMask & "_Log.htm"
                    End If
                    Me.DBName2.Text = Me.Import.DBName2
                Else
                    ' For database and URI targets the name itself, or the selected item's Connect
                    ' value, becomes the target connection. The .mdb provider rule is then applied
                    ' as for the source.
                    If InStr(Me.Import.DBName2, ".mdb", CompareMethod.Text) > 0 Then
                        Me.Import.Connect2 = Me.Import.DBName2
                    ElseIf Me.Import.DBType2 = FileType.URI Then
                        Me.Import.Connect2 = Me.Import.DBName2
                    ElseIf Not IsNothing(Me.DBName2.SelectedItem) Then
                        Me.Import.Connect2 = CType(Me.DBName2.SelectedItem.DataBoundItem, MetaDataUtilities2.DB).Connect
                    End If
                    If InStr(Me.Import.Connect2, ".mdb", CompareMethod.Text) > 0 And InStr(Me.Import.Connect2, "Provider=", CompareMethod.Text) = 0 Then
                        Me.Import.Connect2 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Me.Import.Connect2
                    End If
                    If Trim(Me.Import.LogFileMask) = "" Then
                        ' The log goes next to the source file when there is a local file name.
                        ' For an empty name, or one containing "http", a sanitized form of the
                        ' import's name is used in the work folder instead.
                        If Not Me.Import.Filename = "" AndAlso InStr(Me.Import.Filename, "http", CompareMethod.Text) = 0 Then
                            Dim path As String = FindPath(Me.Import.Filename)
                            If path = "\" Then path = Sys.WrkPath
                            Dim Filename As String = FindName(Me.Import.Filename)
                            Me.Import.LogFileName = path & "\" & Filename & "_Log.htm"
                        Else
                            Dim Filename As String = FindName(Me.Import.Import)
                            change(Filename, ".", "x")
                            change(Filename, "\", "")
                            change(Filename, "/", "")
                            Me.Import.LogFileName = Sys.WrkPath & "\" & Filename & "_Log.htm"
                        End If
                    Else
                        Me.Import.LogFileName = Sys.WrkPath & "\" & Me.Import.LogFileMask & "_Log.htm"
                    End If
                End If

                ' These four values are captured before LoadData, Save and RefreshDefinition and
                ' written back afterwards. Whatever those calls leave in them is replaced by the
                ' names and connections resolved above.
                Dim SavedDBName1 = Me.Import.DBName1
                Dim SavedDBName2 = Me.Import.DBName2
                Dim Connect1 = Me.Import.Connect1
                Dim Connect2 = Me.Import.Connect2

                ' Imports of type MP need an access token. Without one the user is told, an OIDC
                ' client is set up with a loopback redirect and an embedded WebView2 browser
                ' window, and the login starts. The method then exits, so the import must be
                ' started again once logged in.
                If Me.Import.Type = Import.ImportType.MP AndAlso Me.Import.MpAccessToken = "" Then
                    MsgBox("MP Login is required - Restart import when connected")
                    'Login
                    Dim options = New IdentityModel.OidcClient.OidcClientOptions()
                    options.Authority = "https://log-in.miljoeportal.dk/runtime/oauth2"
                    options.ClientId = "YOUR_CLIENT_ID"
                    options.Policy = New IdentityModel.OidcClient.Policy With {
                        .Discovery = New IdentityModel.Client.DiscoveryPolicy With {
                            .ValidateEndpoints = False
                        }
                    }
                    options.Scope = "openid stanlab_read stanlab_write"
                    options.RedirectUri = "http://127.0.0.1:7890"
                    options.Browser = New WinFormsWebView2.WinFormsWebView("Authenticating ...", 1024, 768)
                    OidcClient = New IdentityModel.OidcClient.OidcClient(options)
                    LoginStanlabProd()
                    Exit Sub
                End If

                ' Passing the property ByRef lets SetLogTime write the stamped name back into
                ' Import.LogFileName.
                SetLogTime(Me.Import.LogFileName)
                Me.Cursor = Cursors.WaitCursor
                Me.Import.LoadData()
                Me.Cursor = Cursors.Default

                Me.Import.Save()
                RefreshDefinition()

                ' Parameters are taken from the form again after the definition refresh, so the
                ' run uses the current entries.
                Me.FormParameters.GetValues(999)
                Me.Import.Parameters = Me.FormParameters.Parameters
                Me.Import.DBName1 = SavedDBName1
                Me.Import.DBName2 = SavedDBName2
                Me.Import.Connect1 = Connect1
                Me.Import.Connect2 = Connect2

                ' Counters and progress are cleared both on each definition object and on its
                ' backing row. Saving the definition table then makes the status grid, bound to
                ' that table, start each run at zero.
                For Each ImportDefinition As ImportDefinition In Me.Import.ImportDefinitions
                    ImportDefinition.RowCount1 = 0
                    ImportDefinition.RowCount2 = 0
                    ImportDefinition.UpdatedRows = 0
                    ImportDefinition.ExclRows = 0
                    ImportDefinition.Progress = "0 %"
                    ImportDefinition.Done = False
                    ImportDefinition.DefinitionRow("RowCount1") = 0
                    ImportDefinition.DefinitionRow("RowCount2") = 0
                    ImportDefinition.DefinitionRow("UpdatedRows") = 0
                    ImportDefinition.DefinitionRow("Exclrows") = 0
                    ImportDefinition.DefinitionRow("Progress") = "0 %"
                    ImportDefinition.DefinitionRow("Done") = False
                Next
                Me.Import.DefinitionTable.Save(Errmsg)
                ' Clearing the data source first makes the grid rebuild its rows even though the
                ' same table is assigned again.
                RadGridStatus.DataSource = Nothing
                RadGridStatus.DataSource = Me.Import.DefinitionTab
                RadGridStatusFormat()
                RadGridStatus.ReadOnly = True

                Me.Import.Execute(Me)

                ' A follow-up step runs only for this one import id. The project whose number
                ' equals the second form parameter is looked up in the target database, with
                ' quotes doubled to keep the value inside the SQL literal. Its point data is
                ' loaded, aggregated values are recomputed and each project is saved.
                If Me.Import.ImportId = Guid.Parse("084F3319-3289-43D6-BA04-735BFF71C1A7") Then
                    Dim PointDataSet As New PointDataSet
                    PointDataSet.ConnectData = Me.Import.Connect2
                    PointDataSet.MetaDB = Me.Import.MetaDB2
                    ' nz turns a missing result into Guid.Empty, so an unknown project number
                    ' still reaches LoadDataByProjectId6, with an empty id.
                    Dim ProjectId As Guid = nz(dbExecuteScalar.ExecuteScalar(Me.Import.Connect2, "SELECT ProjectId FROM Projects WHERE ProjectNo = '" & Replace(Convert.ToString(Me.Import.Parameters(1).Value), "'", "''") & "'", "", Nothing), Guid.Empty)
                    PointDataSet.LoadDataByProjectId6(ProjectId, False)
                    Dim Projects As New ProjectList(PointDataSet)
                    For Each Project In Projects.Projects
                        Project.LoadAggregatedValues(-1)
                        Me.FormMain.Message("Saving Analysis Values …")
                        Project.Save()
                    Next
                    Me.FormMain.Message("Finished …")
                End If

                ' An abort raised during execution ends the method here, so later files of a
                ' folder run are not processed.
                If cFormMain.Abort Then Exit Sub
                RadGridStatusFormat()
                Me.WebBrowser.Navigate(Me.Import.LogFile.Name)
                Me.LogWindow.Select()
                Me.RadDock.ActivateWindow(Me.LogWindow)
                ' Exit Try leaves after a single pass for non-folder sources; the Finally block
                ' still resets the cursor.
                If Not Me.Import.DBType1 = Import.FileType.Folder Then Exit Try
                If i < cnt - 1 Then
                    i += 1
                    GoTo NextFile
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs the import once per data row in cFormData.DataRows. Each row supplies the parameter
    ''' values and can supply values for the target file mask. An abort is checked after each row.
    ''' </summary>
    Public Sub ExecuteOnRows()
        Try
            Dim Errmsg As String = ""

            Me.Import.Test = False

            Me.RadDock.ActivateWindow(Me.RadDock.DockWindows("StatusWindow"))
            Me.Import.Load()

            Me.Import.DBType1 = DBType1.SelectedValue

            Me.Import.DSet1 = New DataSet
            Me.Import.DSet2 = New DataSet

            If IsNothing(DBName1.SelectedItem) Then
                Me.Import.DBName1 = DBName1.Text
                Me.Import.Filename = DBName1.Text
                Me.Import.Connect1 = Import.DBName1
                If InStr(Me.Import.Connect1, ".mdb", CompareMethod.Text) > 0 And InStr(Me.Import.Connect1, "Provider=", CompareMethod.Text) = 0 Then
                    Me.Import.Connect1 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Me.Import.Connect1
                End If
            Else
                Me.Import.DBName1 = DBName1.Text
                If InStr(Me.Import.DBName1, ".mdb", CompareMethod.Text) > 0 Then
                    Me.Import.Connect1 = Me.Import.DBName1
                ElseIf Not IsNothing(Me.DBName1.SelectedItem) Then
                    Me.Import.Connect1 = CType(Me.DBName1.SelectedItem.DataBoundItem, MetaDataUtilities2.DB).Connect
                End If
                If InStr(Me.Import.Connect1, ".mdb", CompareMethod.Text) > 0 And InStr(Me.Import.Connect1, "Provider=", CompareMethod.Text) = 0 Then
                    Me.Import.Connect1 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Me.Import.Connect1
                End If
            End If
            Me.Import.DBType2 = DBType2.SelectedValue
            Me.Import.DBName2 = DBName2.Text

            For Each DataRow As DataRow In cFormData.DataRows

                ' Row values are loaded as import parameters before the target name is built. They
                ' are loaded again after the definition refresh, so the run sees this row's
                ' values.
                Me.Import.LoadParameters(DataRow)

                ' Unlike Execute, any target without a selected item, URI included, is treated as
                ' a file path here.
                If Me.Import.DBType2 = Import.FileType.Folder Or IsNothing(DBName2.SelectedItem) Then
                    Dim DBName2X As String
                    If Not Me.Import.FileMask = "" Then
                        ' The file mask is filled from the current row's fields, so each row can
                        ' write to its own target file.
                        DBName2X = MetaDataUtilities2.metaMisc.Substitute(Import.FileMask, DataRow, False, "Is Null")
                    Else
                        DBName2X = DBName2.Text
                    End If
                    Dim Path As String = FindPath(DBName2X)
                    If Path = "\" Then Path = Sys.WrkPath
                    Dim Ext As String = FindExtension(DBName2X)
                    Dim Filename2 = FindName(DBName2X)
                    change(Filename2, ".", "x")
                    change(Filename2, "\", "")
                    change(Filename2, "/", "")

                    Me.Import.DBName2 = Path & "\" & Filename2 & "." & Ext
                    If Trim(Me.Import.LogFileMask) = "" Then
                        Me.Import.LogFileName = Path & "\" & Filename2 & "_Log.htm"
                    Else
                        ' Here the mask is used as the whole log file name, with no _Log.htm
                        ' suffix appended.
                        Me.Import.LogFileName = Path & "\" & Me.Import.LogFileMask
                    End If
                    Me.DBName2.Text = Me.Import.DBName2
                Else
                    If InStr(Me.Import.DBName2, ".mdb", CompareMethod.Text) > 0 Then
                        Me.Import.Connect2 = Me.Import.DBName2
                    ElseIf Not IsNothing(Me.DBName2.SelectedItem) Then
                        Me.Import.Connect2 = CType(Me.DBName2.SelectedItem.DataBoundItem, MetaDataUtilities2.DB).Connect
                    End If
                    If InStr(Me.Import.Connect2, ".mdb", CompareMethod.Text) > 0 And InStr(Me.Import.Connect2, "Provider=", CompareMethod.Text) = 0 Then
                        Me.Import.Connect2 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Me.Import.Connect2
                    End If
                    If Trim(Me.Import.LogFileMask) = "" Then
                        ' Without a mask, the log is named after the import in the work folder.
                        ' The name is used as is, without the dot and slash clean-up that Execute
                        ' applies.
                        Me.Import.LogFileName = Sys.WrkPath & "\" & Me.Import.Import & "_Log.htm"
                    Else
                        Me.Import.LogFileName = Sys.WrkPath & "\" & Me.Import.LogFileMask
                    End If
                End If

                ' Names and connections are saved before loading and restored afterwards, as in
                ' Execute, so each row runs against the target resolved for it.
                Dim SavedDBName1 = Me.Import.DBName1
                Dim SavedDBName2 = Me.Import.DBName2
                Dim Connect1 = Me.Import.Connect1
                Dim Connect2 = Me.Import.Connect2

                SetLogTime(Me.Import.LogFileName)
                Me.Import.LoadData()

                Me.Import.Save()
                RefreshDefinition()

                Me.Import.LoadParameters(DataRow)
                Me.Import.DBName1 = SavedDBName1
                Me.Import.DBName2 = SavedDBName2
                Me.Import.Connect1 = Connect1
                Me.Import.Connect2 = Connect2

                For Each ImportDefinition As ImportDefinition In Me.Import.ImportDefinitions
                    ImportDefinition.RowCount1 = 0
                    ImportDefinition.RowCount2 = 0
                    ImportDefinition.UpdatedRows = 0
                    ImportDefinition.ExclRows = 0
                    ImportDefinition.Progress = "0 %"
                    ImportDefinition.Done = False
                    ImportDefinition.DefinitionRow("RowCount1") = 0
                    ImportDefinition.DefinitionRow("RowCount2") = 0
                    ImportDefinition.DefinitionRow("UpdatedRows") = 0
                    ImportDefinition.DefinitionRow("Exclrows") = 0
                    ImportDefinition.DefinitionRow("Progress") = "0 %"
                    ImportDefinition.DefinitionRow("Done") = False
                Next
                Me.Import.DefinitionTable.Save(Errmsg)
                RadGridStatus.DataSource = Nothing
                RadGridStatus.DataSource = Me.Import.DefinitionTab
                RadGridStatusFormat()
                RadGridStatus.ReadOnly = True

                Me.Import.Execute(Me)

                RadGridStatusFormat()
                Me.WebBrowser.Navigate(Me.Import.LogFile.Name)
                Me.LogWindow.Select()
                Me.RadDock.ActivateWindow(Me.LogWindow)
                ' Checked only after the row has fully executed, so an abort stops before the next
                ' row, not in the middle of one.
                If cFormMain.Abort Then Exit For
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces any earlier time stamp in the log name with the current one, so repeated runs do
    ''' not pile up stamps. Text from the first "{" to the first "}" is removed and doubled
    ''' underscores are collapsed. Then "_{yyyyMMdd-HHmm}" is inserted before "_Log".
    ''' </summary>
    Private Sub SetLogTime(ByRef LogFileName As String)
        Try
            Dim pos1 As Integer = InStr(LogFileName, "{", CompareMethod.Text)
            Dim pos2 As Integer = InStr(LogFileName, "}", CompareMethod.Text)
            If pos1 > 0 And pos2 > 0 Then
                ' Example: "Run_{old}_Log.htm" becomes "Run__Log.htm" here, then "Run_Log.htm"
                ' after the underscore collapse, and finally "Run_{<current stamp>}_Log.htm".
                LogFileName = Mid(LogFileName, 1, pos1 - 1) & Mid(LogFileName, pos2 + 1)
            End If
            change(LogFileName, "__", "_")
            change(LogFileName, "_Log", "_{" & Microsoft.VisualBasic.Format(Now, "yyyyMMdd-HHmm") & "}_Log")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the status grid to the definition objects rather than to DefinitionTab, which the run
    ''' methods bind to.
    ''' </summary>
    Public Sub RefreshStatus()

        RadGridStatus.DataSource = Nothing
        RadGridStatus.DataSource = Me.Import.ImportDefinitions

    End Sub

    ''' <summary>
    ''' Raised before an edited value is committed. The change is not cancelled here, so the edit
    ''' goes ahead after the text editor has been filled from the item.
    ''' </summary>
    Private Sub PropertyGrid_PropertyValueChanging(sender As Object, e As PropertyGridItemValueChangingEventArgs) Handles PropertyGrid.PropertyValueChanging
        Try
            'fill the text box with the current value
            FillTextEditor(e.Item)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
