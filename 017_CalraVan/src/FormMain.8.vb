' Runs the main form's shutdown, switches the application theme, and fills three tree views:
' database formats with their connections, per-format shortcuts, and import definitions grouped
' for the current setup. The tree loaders share the form-level `sys` session, `DBFormats`
' collection and `DBSettings`. `LoadDbList` adds any format found in the system database but
' missing from `DBFormats`, while `LoadDBShortcutList` only walks `DBFormats`, so shortcuts of a
' format appear only once it has been registered. Option Compare Text makes the string comparisons
' below, such as `sys.Setup = "DK"` and the format-name tests, case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports DBUtilities
Imports LogUtilities
Imports MetaDataUtilities2
Imports JupiterUtilities3
Imports DrawUtilities2
Imports GISUtilities2.Form
Imports GISUtilities2.Layer.GeoUtils
Imports GISUtilities2.Layer
Imports GISUtilities2.Map
Imports GISUtilities2.Tree
Imports ImportUtilities2
Imports KortforsyningenUtilities
Imports LicenseUtilities.LicenseMisc
Imports MailUtilities3.Form
Imports MapUtilities2
Imports MapUtilities2.Form
Imports MapUtilities2.Layers
Imports MapUtilities2.Map
Imports ProjectionUtilities
Imports ReportUtilities2
Imports SharpMap.Data.Providers
Imports SharpMap.UI
Imports SQLUtilities
Imports SystemUtilities2
Imports System.Data.SqlClient
Imports ChartUtilities2
Imports QuickImportUtilities
Imports Telerik.WinControls.UI
Imports Utilities
Imports Telerik.WinControls.RichTextEditor
Imports Telerik.WinControls.RichTextEditor.UI
Imports Telerik.WinControls
Imports Newtonsoft.Json
Imports SegYUtilities
Imports LicenseUtilities
Imports GeoAPI.CoordinateSystems
Imports SystemUtilities2.Information
Imports GISUtilities2

Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

#Region " Private Sub FormMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing"
    ''' <summary>
    ''' Closes a still-open license form, then logs out and saves settings; errors are only shown,
    ''' and since `e.Cancel` is never set the form still closes.
    ''' </summary>
    Private Sub FormMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Both checks are needed: a null reference and an already disposed form are skipped,
            ' so `ForcedClosing` runs only on a live license form.
            If Not IsNothing(cFormLicense) Then
                If Not (cFormLicense).IsDisposed Then
                    cFormLicense.ForcedClosing()
                End If
            End If

            ' Logout runs before the settings save in the same Try, so if logout throws,
            ' `DBSettings.Save` is skipped.
            Call LicenseLogout(sys)
            Call DBSettings.Save(sys)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region
#Region " Sub GetCntrl()"
    ''' <summary>
    ''' Writes one VB assignment line to the debug output for every ribbon tab, every group and
    ''' every button, e.g. `Me.tabHome.Text = "Home"`, giving a listing of all current captions.
    ''' Items that are not `RadButtonElement` are left out.
    ''' </summary>
    Public Sub GetCntrl()
        Dim ribbonTab As Telerik.WinControls.UI.RibbonTab
        Dim group As RadRibbonBarGroup
        Debug.WriteLine("")
        Debug.WriteLine("")
        For Each ribbonTab In RadRibbonBar.CommandTabs
            Debug.WriteLine("")
            Debug.WriteLine("Me." & ribbonTab.Name & ".Text = """ & ribbonTab.Text & """")

            ' The typed loop variable casts each tab item to `RadRibbonBarGroup`.
            For Each group In ribbonTab.Items
                Debug.WriteLine("")
                Debug.WriteLine("Me." & group.Name & ".Text = """ & group.Text & """")

                For Each item In group.Items
                    If TypeOf item Is RadButtonElement Then
                        Debug.WriteLine("Me." & DirectCast(item, RadButtonElement).Name & ".Text = """ + item.Text + """")
                    End If
                Next
            Next
        Next

    End Sub
#End Region

#Region " Private Sub MetroThemeButton_Click(sender As Object, e As EventArgs) Handles Windows8ThemeButton.Click"
    ''' <summary>
    ''' Each theme button sets the theme name application-wide through `ThemeResolutionService`, so
    ''' all Telerik controls restyle, not only this form.
    ''' </summary>
    Private Sub MetroThemeButton_Click(sender As Object, e As EventArgs) Handles Windows8ThemeButton.Click
        ThemeResolutionService.ApplicationThemeName = "Windows8"
    End Sub
#End Region
#Region " Private Sub BlueThemeButton_Click(sender As Object, e As EventArgs) Handles BlueThemeButton.Click"
    Private Sub BlueThemeButton_Click(sender As Object, e As EventArgs) Handles BlueThemeButton.Click
        ThemeResolutionService.ApplicationThemeName = "Office2010Blue"
    End Sub
#End Region
#Region " Private Sub BlackThemeButton_Click(sender As Object, e As EventArgs) Handles BlackThemeButton.Click"
    Private Sub BlackThemeButton_Click(sender As Object, e As EventArgs) Handles BlackThemeButton.Click
        ThemeResolutionService.ApplicationThemeName = "Office2010Black"
    End Sub
#End Region
#Region " Private Sub SilverThemeButton_Click(sender As Object, e As EventArgs) Handles SilverThemeButton.Click"
    Private Sub SilverThemeButton_Click(sender As Object, e As EventArgs) Handles SilverThemeButton.Click
        ThemeResolutionService.ApplicationThemeName = "Office2010Silver"
    End Sub
#End Region

#Region " Public Sub LoadDbList(Optional DesignView As Boolean = False)"
    ''' <summary>
    ''' Rebuilds the database tree from scratch: a root node, one node per format sorted by name,
    ''' and one child per connection sorted by `DBShort`. With DesignView True, inactive formats and
    ''' connections are also shown, greyed, with a checkbox holding their active state; otherwise
    ''' only active ones are listed, without checkboxes.
    ''' </summary>
    Public Sub LoadDbList(Optional DesignView As Boolean = False)
        Dim dt As New System.Data.DataTable
        Dim dr As System.Data.DataRow
        Dim nodeSetup As New RadTreeNode
        Dim nodeDBFormat As New RadTreeNode
        Dim nodeShortCut As New RadTreeNode
        Dim nodeDB As New RadTreeNode
        Dim nodeFound As RadTreeNode
        Dim DBFormat As DBFormat
        Dim FoundDBFormat As Object = Nothing
        Dim MSG As String = ""

        Try
            SearchBox.Text = ""

            ' The selected node's Value is kept before the tree is cleared so the same node can be
            ' selected again after the rebuild.
            If Not IsNothing(DBList.SelectedNode) Then
                FoundDBFormat = DBList.SelectedNode.Value
            End If
            DBList.Nodes.Clear()

            nodeSetup = New RadTreeNode
            If sys.Setup = "DK" Then
                nodeSetup.Text = "Databaser"
            Else
                nodeSetup.Text = "Databases"
            End If
            ' Text is localized but Value stays "Databases", so lookups by value do not depend on
            ' the language setting.
            nodeSetup.Value = "Databases"
            nodeSetup.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
            nodeSetup.ForeColor = Color.Blue

            DBList.Nodes.Add(nodeSetup)

            dt = New dbTable(sys.ConnectSystem, "SELECT * FROM qryDBFormats ORDER BY DBFormat", "sysDBFormats", True, False, MSG, Nothing).DataTable

            For Each dr In dt.Rows
                ' Only formats not yet in `DBFormats` are created here; existing entries keep
                ' their in-memory settings. A new format starts inactive when its name is one of
                ' the listed internal or legacy formats, is saved to the settings table, and then
                ' joins the collection.
                DBFormat = DBFormats.Find(DBFormat.FindByDBFormat(dr("DBFormat")))
                If IsNothing(DBFormat) Then
                    DBFormat = New DBFormat(Nothing, dr)
                    If DBFormat.DBFormat = "CalraVanSystem" Then
                        DBFormat.Active = False
                    ElseIf DBFormat.DBFormat = "CalraVanDraw" Then
                        DBFormat.Active = False
                    ElseIf DBFormat.DBFormat = "CalraVanReport" Then
                        DBFormat.Active = False
                    ElseIf DBFormat.DBFormat = "CalraVanImport" Then
                        DBFormat.Active = False
                    ElseIf DBFormat.DBFormat = "CalraVanGIS" Then
                        DBFormat.Active = False
                    ElseIf DBFormat.DBFormat = "CalraVanUser" Then
                        DBFormat.Active = False
                    ElseIf DBFormat.DBFormat = "AGS31" Then
                        DBFormat.Active = False
                    ElseIf DBFormat.DBFormat = "Jar" Then
                        DBFormat.Active = False
                    ElseIf DBFormat.DBFormat = "Standat" Then
                        DBFormat.Active = False
                    End If
                    DBFormat.Save(DBSettings.DBFormatDataTab)
                    DBFormats.Add(DBFormat)
                End If
            Next

            For Each DBFormat In DBFormats.OrderBy(Function(item) item.DBFormat)
                ' The CalraVan format is given the current company and user identity on every
                ' load, so it follows whoever is logged in.
                If DBFormat.DBFormat = "CalraVan" Then
                    DBFormat.CompanyId = sys.CompanyId
                    DBFormat.CompanyName = sys.CompanyName
                    DBFormat.CompanyCode = sys.CompanyCode
                    DBFormat.UserId = sys.UserId
                    DBFormat.UserName = sys.UserName
                    DBFormat.UserMail = sys.UserMail
                    DBFormat.UserVersion = sys.Version
                End If

                ' JupiterXL always gets its two web-service connections. Each is looked up by
                ' `DBShort` first, so repeated calls do not add duplicates, and `metaDB` is
                ' created only when an entry is missing and no `metaDB` exists yet.
                If DBFormat.DBFormat = "JupiterXL" Then
                    Dim DB As DB

                    DB = DBFormat.DBList.Find(DB.FindByDBShort("dk.geus.jupiterV12"))
                    If IsNothing(DB) Then
                        If IsNothing(DBFormat.metaDB) Then
                            DBFormat.metaDB = New metaDB(sys.ConnectSystem, DBFormat.DBFormat)
                        End If
                        DBFormat.DBList.Add(New DB(DBFormat, "dk.geus.jupiterV12", DB.DatabaseType.JupiterWebService, "dk.geus.jupiterV12"))
                    End If
                    DB = DBFormat.DBList.Find(DB.FindByDBShort("dk.geus.jupiterV12.Test"))
                    If IsNothing(DB) Then
                        If IsNothing(DBFormat.metaDB) Then
                            DBFormat.metaDB = New metaDB(sys.ConnectSystem, DBFormat.DBFormat)
                        End If
                        DBFormat.DBList.Add(New DB(DBFormat, "dk.geus.jupiterV12.Test", DB.DatabaseType.JupiterWebService, "dk.geus.jupiterV12.Test"))
                    End If
                End If


                ' A format node's Value is its name and its Tag is the format object; later code
                ' can read either one from the selected node.
                If DesignView Or DBFormat.Active Then
                    nodeDBFormat = New RadTreeNode
                    nodeDBFormat.Text = DBFormat.DBFormat
                    nodeDBFormat.Value = DBFormat.DBFormat
                    nodeDBFormat.Tag = DBFormat
                    nodeDBFormat.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                    ' In DesignView an inactive format is both grey and unchecked; outside
                    ' DesignView this line has no effect, because only active formats reach it.
                    If Not DBFormat.Active Then nodeDBFormat.ForeColor = Color.Gray
                    If DesignView Then
                        nodeDBFormat.CheckType = CheckType.CheckBox
                        nodeDBFormat.Checked = DBFormat.Active
                    Else
                        nodeDBFormat.CheckType = CheckType.None
                    End If
                    nodeSetup.Nodes.Add(nodeDBFormat)

                    ' Connection nodes use the same visibility rule as formats, but their Value is
                    ' `DBId`, not a name.
                    For Each DB In DBFormat.DBList.OrderBy(Function(item) item.DBShort)
                        If DesignView OrElse DB.DBActive Then
                            nodeShortCut = New RadTreeNode
                            nodeShortCut.Text = DB.DBShort
                            nodeShortCut.Value = DB.DBId
                            nodeShortCut.Tag = DB
                            If Not DB.DBActive Then nodeShortCut.ForeColor = Color.Gray
                            If DesignView Then
                                nodeShortCut.CheckType = CheckType.CheckBox
                                nodeShortCut.Checked = DB.DBActive
                            Else
                                nodeShortCut.CheckType = CheckType.None
                            End If

                            ' The icon is chosen by connection type; a type not listed here gets
                            ' no image.
                            Select Case DB.DBType
                                Case DB.DatabaseType.MSAccess
                                    Dim FileName As String = DB.FileName
                                    Try

                                    Catch ex As Exception
                                        If sys.Setup = "DK" Then
                                            nodeShortCut.Text &= " - Fejl i database sti"
                                        Else
                                            nodeShortCut.Text &= " - Error in database path"
                                        End If
                                        nodeShortCut.Font = New Font("Segoe UI", 8.25, FontStyle.Italic)
                                        nodeShortCut.ForeColor = Color.Red
                                    End Try

                                    nodeShortCut.Image = My.Resources.Database
                                Case DB.DatabaseType.SQLServer
                                    nodeShortCut.Image = My.Resources.SQLServer
                                Case DB.DatabaseType.WebService
                                    nodeShortCut.Image = My.Resources.WebService
                                Case DB.DatabaseType.JupiterWebService
                                    nodeShortCut.Image = My.Resources.WebService
                            End Select

                            nodeDBFormat.Nodes.Add(nodeShortCut)
                        End If
                    Next
                End If
            Next

            ' Only the root is expanded, so format nodes stay collapsed unless one holds the
            ' previous selection.
            nodeSetup.Expand()

            ' If nothing was selected before, or the old value no longer exists, `nodeFound` is
            ' Nothing and the tree is left without a selection.
            nodeFound = FindNode(DBList, FoundDBFormat)
            If Not IsNothing(nodeFound) Then
                nodeFound.Selected = True
                nodeFound.Expand()
            End If

        Catch ex As Exception
            ' An exception leaves whatever part of the tree was already built in place.
            MsgBox(ex.ToString)
        End Try

    End Sub
#End Region
#Region " Public Sub LoadDBShortcutList()"
    ''' <summary>
    ''' Rebuilds the shortcut tree: one node per format that has at least one shortcut, sorted by
    ''' format name, with a checkbox per shortcut showing its `StartUp` flag. Unlike the database
    ''' tree, checkboxes are always shown here.
    ''' </summary>
    Public Sub LoadDBShortcutList()

        Dim nodeSetup As New RadTreeNode
        Dim nodeDBFormat As New RadTreeNode
        Dim nodeShortCut As New RadTreeNode
        Dim i As Integer = 0

        Try
            DBShortcutList.Nodes.Clear()

            nodeSetup = New RadTreeNode
            If sys.Setup = "DK" Then
                nodeSetup.Text = "Genveje"
            Else
                nodeSetup.Text = "Shortcuts"
            End If
            nodeSetup.Value = "Shortcuts"
            nodeSetup.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
            nodeSetup.ForeColor = Color.Blue

            DBShortcutList.Nodes.Add(nodeSetup)

            For Each DBFormat In DBFormats.OrderBy(Function(item) item.DBFormat)
                ' `i` counts only formats that have shortcuts, so formats with none affect neither
                ' the tree nor the count.
                If DBFormat.DBShortcuts.Count > 0 Then
                    i = i + 1

                    nodeDBFormat = New RadTreeNode
                    nodeDBFormat.Text = DBFormat.DBFormat
                    nodeDBFormat.Value = DBFormat.DBFormat
                    nodeDBFormat.Tag = DBFormat
                    nodeDBFormat.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                    nodeSetup.Nodes.Add(nodeDBFormat)

                    For Each DBShortcut In DBFormat.DBShortcuts
                        nodeShortCut = New RadTreeNode
                        nodeShortCut.Text = DBShortcut.Shortcut
                        nodeShortCut.Value = DBShortcut.ShortcutId
                        nodeShortCut.Tag = DBShortcut
                        nodeShortCut.CheckType = CheckType.CheckBox
                        nodeShortCut.Checked = DBShortcut.StartUp
                        nodeShortCut.Image = My.Resources.Shortcut
                        nodeDBFormat.Nodes.Add(nodeShortCut)
                    Next

                    ' Only the first listed format is expanded. Example: formats A with 0
                    ' shortcuts, B with 2 and C with 1 give B i=1, so it is expanded, and C i=2,
                    ' so it stays collapsed.
                    If i = 1 Then nodeDBFormat.Expand()

                End If
            Next

            nodeSetup.Expand()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region
#Region " Public Sub LoadImportList()"
    ''' <summary>
    ''' Builds the import tree: group nodes in Sequence order, each holding its active imports, with
    ''' every group that ends up empty removed. The Tag strings "Group" and "Import" tell the two
    ''' node kinds apart.
    ''' </summary>
    Public Sub LoadImportList()
        Dim ds As New DataSet
        Dim Sequence As Integer
        Dim dtGroup As DataTable
        Dim drGroup As DataRow
        Dim dtImports As DataTable
        Dim drImports As DataRow
        Dim ChildRows() As DataRow
        Dim FormList As String = ""
        Dim Formname As String
        Dim GroupNode As RadTreeNode
        Dim ImportNode As RadTreeNode
        Dim MSG As String = ""

        Try
            ImportList.Nodes.Clear()

            ' Rows for the current setup and rows with no setup are both included. Single quotes
            ' are doubled, so a setup value of O'X becomes the SQL literal 'O''X'.
            dtGroup = New DBUtilities.dbTable(sys.ConnectImport, "Select * From qryImportGroups Where Setup = '" & Replace(sys.Setup, "'", "''") & "' or Setup is null Order By Sequence", "ImportGroups", False, False, MSG, Nothing).DataTable
            ds.Tables.Add(dtGroup)
            dtImports = New DBUtilities.dbTable(sys.ConnectImport, "Select * From qryImports Where (Setup = '" & Replace(sys.Setup, "'", "''") & "' or Setup is null) AND Active <> 0 Order By Sequence", "Imports", False, False, MSG, Nothing).DataTable
            ds.Tables.Add(dtImports)
            ' Passing False creates no constraints, so an import whose `GroupId` matches no group
            ' is accepted and simply never shown.
            ds.Relations.Add("Imports", dtGroup.Columns("GroupId"), dtImports.Columns("GroupId"), False)

            For Each drGroup In dtGroup.Rows

                GroupNode = New RadTreeNode
                GroupNode.Value = drGroup("GroupId")
                GroupNode.Tag = "Group"
                GroupNode.Text = CStr(nz(nz(nz(drGroup("GroupSetup"), drGroup("Group")), drGroup("Description")), ""))
                GroupNode.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                GroupNode.ForeColor = Color.Blue

                ImportList.Nodes.Add(GroupNode)

                ' `Sequence` counts the imports added to this group; it is separate from the
                ' database Sequence column shown in the node text.
                Sequence = 0

                ChildRows = drGroup.GetChildRows("Imports")
                For Each drImports In ChildRows
                    Formname = CStr((nz(drImports("FormPage"), -1)))
                    If InStr(FormList, Formname) > 0 Or True Then

                        Sequence = Sequence + 1

                        ImportNode = New RadTreeNode
                        ImportNode.Value = drImports("ImportId")
                        ImportNode.Tag = "Import"
                        ' The sequence is zero-padded to three digits before the name, so Sequence
                        ' 7 displays as "007 " followed by the import name, and alphabetical order
                        ' matches numeric order up to 999.
                        ImportNode.Text = Format(nz(drImports("Sequence"), 0), "000") & " " + nz(nz(drImports("ImportSetup"), drImports("Import")), "")
                        ImportNode.ForeColor = Color.Black
                        ' Default imports are shown in bold; the other nodes keep the tree's
                        ' default font.
                        If drImports("DefaultImport") Then
                            ImportNode.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        End If

                        ImportNode.Image = My.Resources.Import
                        GroupNode.Nodes.Add(ImportNode)

                    End If
                Next
                ' A group left with no added imports is removed again, so groups without active
                ' imports for this setup do not appear.
                If Sequence = 0 Then
                    ImportList.Nodes.Remove(GroupNode)
                End If
            Next

        Catch ex As Exception
            ' As in the other loaders, an exception is only shown, and the part of the tree
            ' already built stays in place.
            MsgBox(ex.ToString)
        End Try

    End Sub
#End Region

End Class
