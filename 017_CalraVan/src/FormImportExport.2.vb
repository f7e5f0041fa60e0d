' Sets up a window that runs an import or export defined by an Import object and shows its
' parameters, status and tree. Either constructor registers the form in cFormImportExport, sets
' captions through Language, builds the Import, and binds a FormParameters editor to
' Import.Parameters. For most import types it then calls LoadData, and it finishes with LoadStatus
' and FillTree. The Load handler runs afterwards: it copies database names and parameter values
' from an open cFormData, can derive an output file name from FileMask, and pushes the values into
' the editor. Option Compare Text makes every = string comparison here ignore case, so "dk"
' matches "DK".
Option Compare Text

Imports ImportUtilities2.Import
Imports SystemUtilities2
Imports MetaDataUtilities2
Imports Utilities
Imports Telerik.WinControls.UI

Partial Public Class FormImportExport
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Holds 21 flags, indices 0 to 20, because the VB bound is the upper index.
    ''' </summary>
    Private GridGroupsExpanded(20) As Boolean
    Private ColumnTab As New DataTable
    Private SQLTypeTab As New DataTable
    Private DisplayLookup As Boolean = True
    ''' <summary>
    ''' Stays True during construction and Load; it is cleared only in the Finally of
    ''' FormImportExport_Load, so it is cleared even if Load throws.
    ''' </summary>
    Private IsLoading As Boolean = True

    ''' <summary>
    ''' Opens the default import definition for ImportType. The default Fileformat of 9999 means
    ''' keep the definition's own source format.
    ''' </summary>
    Public Sub New(ByVal Sys As sysDefinition, ByVal FileName As String, ByVal ImportType As ImportUtilities2.Import.ImportType, Optional ByVal Fileformat As ImportUtilities2.Import.FileFormat = 9999)
        Try
            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

            cFormImportExport = Me
            FormMain = cFormMain

            Me.Sys = Sys

            Language()

            Dim Id As Guid

            Id = GetDefaultImportId(Sys.ConnectImport, ImportType)

            ' With no default definition the constructor returns here. Finally still restores the
            ' cursor, but Import and FormParameters stay unset, and LoadStatus and FillTree are
            ' skipped.
            If Id = Guid.Empty Then Exit Sub

            Import = New ImportUtilities2.Import(Sys, DBFormats, Id, "", Nothing)

            ' This constructor builds the parameter editor before the file name, type and format
            ' overrides below; the other constructor builds it after LoadData.
            FormParameters = New FormParameters(Import.Connect1, ParameterWindow, Import.Parameters, 120, 15, 233, 40, False) ' ds, gr, lp, wp, hp, hh, hl)


            Me.Text = Import.Import

            Import.Filename = FileName
            Import.Type = ImportType
            If Fileformat <> 9999 Then
                Import.DBFormat1 = Fileformat
            End If

            ' For a file source the file itself is the source database, so DBName1 must be set
            ' before LoadData reads it.
            If Import.DBType1 = ImportUtilities2.Import.FileType.File Then
                Import.DBName1 = Import.Filename
            End If

            ' Spatial, OGR and both GIS server types load nothing here. Every other type calls
            ' LoadData under a wait cursor, which Finally resets.
            If Import.Type = ImportUtilities2.Import.ImportType.SpatialQuery Or Import.Type = ImportUtilities2.Import.ImportType.OGRQuery Then ' Spatial Query

            ElseIf Import.Type = ImportUtilities2.Import.ImportType.GISSERVER_SDE Then ' GisServer SDE

            ElseIf Import.Type = ImportUtilities2.Import.ImportType.GISSERVER_NET Then ' GMC file

            Else
                Me.Cursor = Cursors.WaitCursor

                Import.LoadData()
            End If

            LoadStatus()
            FillTree()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Opens a specific import definition by id. FileName goes into the Import constructor instead
    ''' of being assigned afterwards, and progress text is shown on the main form.
    ''' </summary>
    Public Sub New(ByVal Sys As sysDefinition, ByVal ImportId As Guid, Optional ByVal FileName As String = "")
        Try
            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

            cFormImportExport = Me
            FormMain = cFormMain

            Me.Sys = Sys

            Me.Filename = FileName
            Language()

            cFormMain.Msg.Text = "Loading Import Definitions ..."

            Import = New ImportUtilities2.Import(Sys, DBFormats, ImportId, Me.Filename, Nothing)

            Me.Text = Import.Import

            If Import.Type = ImportUtilities2.Import.ImportType.SpatialQuery Or Import.Type = ImportUtilities2.Import.ImportType.OGRQuery Then ' Spatial Query

            ElseIf Import.Type = ImportUtilities2.Import.ImportType.GISSERVER_SDE Then ' GisServer SDE

            ElseIf Import.Type = ImportUtilities2.Import.ImportType.GISSERVER_NET Then ' GMC file

            Else
                Me.Cursor = Cursors.WaitCursor

                Import.LoadData()
            End If

            FormParameters = New FormParameters(Import.Connect1, ParameterWindow, Import.Parameters, 120, 15, 233, 40, False) ' ds, gr, lp, wp, hp, hh, hl)

            LoadStatus()
            ' Dir returns "" for a missing file, so the log browser only navigates when a log
            ' already exists.
            If Dir(Import.LogFileName) <> "" Then
                WebBrowser.Navigate(Import.LogFileName)
            End If
            FillTree()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Shown even when loading failed, because it sits in Finally.
            cFormMain.Msg.Text = "Finished ..."

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Any Setup other than DK gets the English captions. Both branches must set the same controls,
    ''' or captions stay at their designer values.
    ''' </summary>
    Private Sub Language()
        If Sys.Setup = "DK" Then
            ImportTreeWindow.Text = "Import Træ"
            StatusWindow.Text = "Status"
            InWindow.Text = "Inddata"
            OutWindow.Text = "Uddata"
            DataMapperWindow.Text = "Data Mapper"
            ParameterWindow.Text = "Parametre"
            LogWindow.Text = "Log"
            DetailWindow.Text = "Detaljer"

            bExecute.Text = "Udfør"
            bExit.Text = "Exit"

            lDBType.Text = "Database Type"
            lDBName.Text = "Database Navn"
            lFrom.Text = "Fra Database:"
            lTo.Text = "Til Database:"
            lParameters.Text = "Parametre:"

            ImportViewContextMenuItem.Text = "Udseende"
            ImportStandardViewMenuItem.Text = "Standard Visning"
            ImportDesignViewMenuItem.Text = "Design Visning"

            ImportDataMapperMenuItem.Text = "Data Mapper"
            ImportLoadColumnsMenuItem.Text = "Indlæs Kolonner"
            ImportDeleteColumnMenuItem.Text = "Slet Kolonne"
            ImportUpdateColumnsMenuItem.Text = "Gem"

            ImportRefreshMenuItem.Text = "Opfrisk"
            ImportRefreshAllMenuItem.Text = "Opfrisk Alt"
            ImportRefreshDefinitionMenuItem.Text = "Opfrisk Definition"

            ImportSelectMenuItem.Text = "Udvælgelse"
            ImportSelectAllMenuItem.Text = "Vælg Alt"
            ImportDeselectAllMenuItem.Text = "Fravælg Alt"
            ImportSelectMarkedMenuItem.Text = "Vælg Markeret"
            ImportDeselectMarkedMenuItem.Text = "Fravælg Markeret"

            ImportExecuteMenuItem.Text = "Udfør"
        Else
            ImportTreeWindow.Text = "Import Tree"
            StatusWindow.Text = "Status"
            InWindow.Text = "Input"
            OutWindow.Text = "Output"
            DataMapperWindow.Text = "Data Mapper"
            ParameterWindow.Text = "Parameters"
            LogWindow.Text = "Log"
            DetailWindow.Text = "Details"

            bExecute.Text = "Execute"
            bExit.Text = "Exit"

            lDBType.Text = "Database Type"
            lDBName.Text = "Database Name"
            lFrom.Text = "From Database:"
            lTo.Text = "To Database:"
            lParameters.Text = "Parameters:"

            ImportViewContextMenuItem.Text = "View"
            ImportStandardViewMenuItem.Text = "Standard View"
            ImportDesignViewMenuItem.Text = "Design View"

            ImportDataMapperMenuItem.Text = "Data Mapper"
            ImportLoadColumnsMenuItem.Text = "Load Columns"
            ImportDeleteColumnMenuItem.Text = "Delete Column"
            ImportUpdateColumnsMenuItem.Text = "Update"

            ImportRefreshMenuItem.Text = "Refresh"
            ImportRefreshAllMenuItem.Text = "Refresh All"
            ImportRefreshDefinitionMenuItem.Text = "Refresh Definition"

            ImportSelectMenuItem.Text = "Select"
            ImportSelectAllMenuItem.Text = "Select All"
            ImportDeselectAllMenuItem.Text = "Deselect All"
            ImportSelectMarkedMenuItem.Text = "Select Marked"
            ImportDeselectMarkedMenuItem.Text = "Deselect Marked"

            ImportExecuteMenuItem.Text = "Execute"
        End If
    End Sub

    Private Sub FormImportExport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            RadDock.Padding = New Padding(0)

            SetStandardDisplay()

            ParameterWindow.Select()
            RadDock.ActivateWindow(ParameterWindow)

            ' A side is renamed only when its format string equals the data form's format. If both
            ' formats match, both sides get the same short name.
            If Not IsNothing(cFormData) Then
                If cFormData.DB.DBFormat.DBFormat = Import.DBFormat1.ToString Then
                    Import.DBName1 = cFormData.DB.DBShort
                End If
                If cFormData.DB.DBFormat.DBFormat = Import.DBFormat2.ToString Then
                    Import.DBName2 = cFormData.DB.DBShort
                End If

                ' Values come first from the current row and then from the selected rows, in that
                ' order.
                Import.LoadParameters(cFormData.DataRow)
                Import.LoadParameters(cFormData.DataRows)

                ' Output file names are derived only for file targets that have a mask.
                If Import.DBType2 = FileType.File And Import.FileMask <> "" Then
                    Dim Path, DBName, Extension, Name As String

                    ' Row values fill the mask first, with nulls written as "Is Null". Form
                    ' parameters are substituted into the result second.
                    DBName = metaMisc.Substitute(Import.FileMask, cFormData.DataRow, False, "Is Null")

                    ' Replace parameters
                    metaMisc.ParameterSubstitute("", DBName, Import.Parameters, True)

                    Path = FindPath(DBName)
                    ' A bare "\" from FindPath means the mask had no directory, so the work path
                    ' is used instead.
                    If Path = "\" Then
                        Path = Sys.WrkPath
                    End If

                    Extension = FindExtension(DBName)

                    Name = FindName(DBName)
                    ' For example, Name "a.b" becomes "axb", giving Path\axb.Extension. Dots
                    ' become x and both slash kinds are dropped, so the name cannot add an
                    ' extension or a directory level.
                    change(Name, ".", "x")
                    change(Name, "\", "")
                    change(Name, "/", "")

                    Import.DBName2 = Path & "\" & Name & "." & Extension
                    ' With no log mask the log goes next to the output as Name_Log.htm. Otherwise
                    ' the mask is used as the literal file name in the same folder, without
                    ' substitution.
                    If Trim(Import.LogFileMask) = "" Then
                        Import.LogFileName = Path & "\" & Name & "_Log.htm"
                    Else
                        Import.LogFileName = Path & "\" & Import.LogFileMask
                    End If

                    DBName2.Text = Import.DBName2
                    ' Keeps Filename equal to the derived target, so both describe the same
                    ' output.
                    Import.Filename = Import.DBName2
                End If
            End If
            ' Runs after DBName1 and DBName2 may have changed, so the lists reflect the names
            ' chosen above.
            LoadDBLists()

            ' FormParameters is unset when the first constructor found no default import or threw
            ' before creating it. PutValues runs after LoadParameters, so the editor shows the
            ' loaded values.
            If Not IsNothing(FormParameters) Then
                FormParameters.PutValues()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            IsLoading = False
        End Try
    End Sub

End Class
