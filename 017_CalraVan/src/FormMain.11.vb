' Routes a file the user opens to the viewer, map layer, CAD view, importer or database link that
' fits it, and handles several ribbon buttons that act on the open database forms. FileHandler
' tests the file name for known extensions, and only database-style names go through DBSniffer;
' recognised formats reach AddFileDatabase. AddFileDatabase finds or creates the shared DBFormat
' and DB entries, saves DBSettings, refreshes the database tree and docks a page form. Names with
' no matching extension fall back to ASCIISniffer, which picks an import type from the file's
' contents. The button handlers need the shared fields cFormPage or cFormData to hold a live form,
' and they bring an already docked tool window of the same type to the front instead of opening a
' second one. Option Compare Text makes every "=" string comparison here case-insensitive,
' including the format-name checks.
Option Compare Text

Imports System.Security.Cryptography
Imports DBUtilities
Imports GISUtilities2
Imports ImportUtilities2
Imports MapUtilities2
Imports MetaDataUtilities2
Imports PointUtilities
Imports ProjectionUtilities
Imports Utilities
Imports SystemUtilities2
Imports DrawUtilities2
Imports QuickImportUtilities
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports TelerikData
Imports System.Web.Services.Description
Imports System.Linq
Imports TelerikExport
Imports Telerik.WinControls.Primitives
Imports System.IO.Ports
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports SharpMap
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Translators

Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

    ''' <summary>
    ''' Every check uses InStr, so an extension matches anywhere in the path, not only at the end;
    ''' "survey.shp.old" still goes to the shapefile branch. The checks run in order, so database
    ''' extensions win over later ones. ".tiff" is matched but ".tif" is not, so "scan.tif" falls
    ''' through to the content sniffer. The Catch is empty, so any failure in a branch ends the
    ''' method without a message.
    ''' </summary>
    Private Sub FileHandler(ByVal Filename As String)
        Try
            Dim Filetype As FileFormat
            ' CompareMethod.Text makes the extension test case-insensitive, so "DATA.MDB" matches
            ' like "data.mdb".
            If InStr(Filename, ".mdb", CompareMethod.Text) > 0 Or InStr(Filename, ".accdb", CompareMethod.Text) > 0 Or InStr(Filename, ".gpj", CompareMethod.Text) > 0 Then
                Filetype = ImportUtilities2.Import.DBSniffer(Filename)
                ' When the sniffer finds no format, the generic import form opens with
                ' ImportType.None and FileFormat.Unknown, and no database is linked.
                If Filetype = FileFormat.None Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.None, FileFormat.Unknown)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                    Exit Sub
                ElseIf Filetype = FileFormat.Text Then
                    ' Text, Dansk_skaldyr, Foraminifera, Serranidae_egg, Squid_beaks and Unknown
                    ' are recognised but return without opening anything.
                    Exit Sub
                ElseIf Filetype = FileFormat.GeoGIS2005 Then
                    ' Each linked format passes its name as a string. AddFileDatabase compares it
                    ' with existing DBFormat names, so a repeated open of the same format reuses
                    ' one DBFormat entry.
                    AddFileDatabase("GeoGIS2005", Filename)
                ElseIf Filetype = FileFormat.Dansk_skaldyr Then
                    Exit Sub
                ElseIf Filetype = FileFormat.Foraminifera Then
                    Exit Sub
                ElseIf Filetype = FileFormat.Serranidae_egg Then
                    Exit Sub
                ElseIf Filetype = FileFormat.Squid_beaks Then
                    Exit Sub
                ElseIf Filetype = FileFormat.CalraVan Then
                    AddFileDatabase("CalraVan", Filename)
                ElseIf Filetype = FileFormat.JupiterXL Then
                    AddFileDatabase("JupiterXL", Filename)
                ElseIf Filetype = FileFormat.CalraVanSystem Then
                    AddFileDatabase("CalraVanSystem", Filename)
                ElseIf Filetype = FileFormat.CalraVanImport Then
                    AddFileDatabase("CalraVanImport", Filename)
                ElseIf Filetype = FileFormat.CalraVanDraw Then
                    AddFileDatabase("CalraVanDraw", Filename)
                ElseIf Filetype = FileFormat.CalraVanCad Then
                    AddFileDatabase("CalraVanCad", Filename)
                ElseIf Filetype = FileFormat.CalraVanMap Then
                    AddFileDatabase("CalraVanMap", Filename)
                ElseIf Filetype = FileFormat.CalraVanChart Then
                    AddFileDatabase("CalraVanChart", Filename)
                ElseIf Filetype = FileFormat.Unknown Then
                    Exit Sub
                End If
            ElseIf InStr(Filename, ".dbf", CompareMethod.Text) > 0 Then
                ' The menu is switched on only in the dBase branch and the sniffer branch. The
                ' database, map, PDF and CAD branches leave it as it is.
                SetMenuDisplay(True)
                Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.Generic_Table_database, FileFormat.DBase)
                DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
            ElseIf InStr(Filename, ".shp", CompareMethod.Text) > 0 Then
                ' AddShapeLayer is called on cFormMap right after this check. A missing or
                ' disposed map form is therefore replaced through OpenMap first, and an open map
                ' gets the layer added to it.
                If IsNothing(cFormMap) Then
                    OpenMap()
                Else
                    If cFormMap.IsDisposed Then
                        OpenMap()
                    End If
                End If
                cFormMap.AddShapeLayer(Filename)
            ElseIf InStr(Filename, ".jpg", CompareMethod.Text) > 0 Or InStr(Filename, ".png", CompareMethod.Text) > 0 Or InStr(Filename, ".tiff", CompareMethod.Text) > 0 Then
                ' Uses the same reopen rule as the shapefile branch, but adds the image as a
                ' raster layer.
                If IsNothing(cFormMap) Then
                    OpenMap()
                Else
                    If cFormMap.IsDisposed Then
                        OpenMap()
                    End If
                End If
                cFormMap.AddRasterLayer(Filename)
            ElseIf InStr(Filename, ".pdf", CompareMethod.Text) > 0 Then
                Dim cFormPDF = New FormPDF(Filename)
                DockMain.DockControl(cFormPDF, DockPosition.Fill, DockType.Document)
            ElseIf InStr(Filename, ".dxf", CompareMethod.Text) > 0 Or InStr(Filename, ".dwg", CompareMethod.Text) > 0 Or InStr(Filename, ".obj", CompareMethod.Text) > 0 Or InStr(Filename, ".igs", CompareMethod.Text) > 0 Or InStr(Filename, ".stp", CompareMethod.Text) > 0 Or InStr(Filename, ".stl", CompareMethod.Text) > 0 Then
                ' A new CAD viewer is created on every open, and the shared cFormMBuilder field is
                ' overwritten to point at the newest one.
                cFormMBuilder = New FormMBuilder(sys)
                ' The returned host window is set up after docking: zero margin and an 800x600
                ' default floating size, unscaled here, unlike the FormResize calls elsewhere.
                Dim DockD As HostWindow = cFormMain.DockMain.DockControl(cFormMBuilder, DockPosition.Fill, DockType.Document)
                DockD.Margin = New Padding(0)
                DockD.DefaultFloatingSize = New Size(800, 600)
                cFormMBuilder.ViewportLayout1.SetView(CType(4, devDept.Eyeshot.viewType))
                ' The view is set before OpenFile loads the model.
                cFormMBuilder.OpenFile(Filename)
            Else
                SetMenuDisplay(True)
                'Try to sniff type
                Dim Format As FileFormat
                ' For files with no recognised extension, the format is decided from the file's
                ' contents. A result that matches no branch, including IGG2016, opens nothing.
                Format = ImportUtilities2.Import.ASCIISniffer(Filename)
                If Format = FileFormat.GenbankSequence Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.IUPAC_Sequence, FileFormat.GenbankSequence)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.Browser Then
                    Dim cFormText = New FormBrowser(Filename, "")
                    DockMain.DockControl(cFormText, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.Bold Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.BOLD, FileFormat.BarCodes)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.Celsius Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.Celsius, FileFormat.Celsius)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.Bone Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.SegregatedBone, FileFormat.Bone)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.NovaFish Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.NovaFish, FileFormat.NovaFish)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.NovaSample Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.NovaSample, FileFormat.NovaSample)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.Gobi Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.Gobi, FileFormat.Gobi)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.PrimerSequence Or Format = FileFormat.CroSeq_Alignment Or Format = FileFormat.GenotypePrimer Then
                    ' Three sequence formats share the DNA_Primer import type. The detected Format
                    ' is passed through, so the import form can still tell them apart.
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.DNA_Primer, Format)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.Flexprimer Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.Flexprimer, FileFormat.Flexprimer)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.Flexsite Then
                    ' Flexsite files are imported with the MotusJson import type, not a type of
                    ' their own name.
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.MotusJson, FileFormat.Flexsite)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.XForms Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.XForms, FileFormat.XForms)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.Sandbox Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.Sandbox, FileFormat.Sandbox)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.NovaBlood Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.NovaBlood, FileFormat.NovaBlood)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.NovaSerum Then
                    ' NovaSerum, NovaMicroRNA and NovaRNALibrary all reuse ImportType.NovaBlood.
                    ' Only the FileFormat argument tells them apart.
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.NovaBlood, FileFormat.NovaSerum)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.NovaMicroRNA Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.NovaBlood, FileFormat.NovaMicroRNA)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.NovaRNALibrary Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.NovaBlood, FileFormat.NovaRNALibrary)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.NovaTissue Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.NovaTissue, FileFormat.NovaTissue)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.Receptor_place Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.Receptor_place, FileFormat.Receptor_place)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.Receptor_plate Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.Receptor_plate, FileFormat.Receptor_plate)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.Receptor_vial Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.Receptor_vial, FileFormat.Receptor_vial)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.Receptor_tissue Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.Receptor_tissue, FileFormat.Receptor_tissue)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.Sense Then
                    Dim cFormImportExport = New FormImportExport(sys, Filename, ImportType.Sense, FileFormat.Sense)
                    DockMain.DockControl(cFormImportExport, DockPosition.Fill, DockType.Document)
                ElseIf Format = FileFormat.Drawing Then
                    Dim cFormDraw = New FormDraw(sys, Filename, FormDraw.DrawingDisplayType.Simple)
                    Dim DD As HostWindow = DockMain.DockControl(cFormDraw, DockPosition.Fill, DockType.Document)
                    ' The 800x600 floating size goes through FormResize relative to this form
                    ' before the drawing window is selected.
                    DD.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(800, 600))
                    DD.Select()
                ElseIf Format = FileFormat.GsmFile Then
                    OpenGSMFile(Filename)
                ElseIf Format = FileFormat.IGG2016 Then
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Links a database file under the named format and shows its first metadata page. The metadata
    ''' must hold at least one page, because the docked page form is opened with metaPages(0)
    ''' whether the database is new or already known.
    ''' </summary>
    Private Sub AddFileDatabase(ByVal DBFormatName As String, ByVal Filename As String)
        cFormMain.SearchBox.Text = ""
        Msg.Text = "Linking Database ..."
        ' DoEvents lets the status label repaint before the lookups and the settings save block
        ' the UI thread.
        Application.DoEvents()
        ' A format name that is not yet known gets a new DBFormat, registered in the shared
        ' DBFormats list so later calls find it.
        Dim DBFormat = DBFormatByName(DBFormatName)
        If IsNothing(DBFormat) Then
            DBFormat = New DBFormat(DBFormatName)
            DBFormats.Add(DBFormat)
        End If
        ' MetaDB is built at most once per format, from the system connection, and reused by every
        ' database of that format.
        If IsNothing(DBFormat.MetaDB) Then
            DBFormat.MetaDB = New metaDB(sys.ConnectSystem, DBFormat.DBFormat)
        End If
        'Add DB
        Dim DB As DB = DBFormat.DBByDBConnect(dbMisc.ConnectPrepare(Filename))
        ' A file with no matching connection becomes a new MS Access DB, named from the file name.
        ' It is added both to the format's list and to DBSettings, and the settings are saved
        ' before LoadDbList rebuilds the tree, so the new node exists for the FindNode call below.
        If IsNothing(DB) Then
            DB = New DB(DBFormat, FindName(Filename), DB.DatabaseType.MSAccess, Filename)
            ' The page id is set only when metadata pages exist; otherwise the new DB keeps its
            ' default page id.
            If DB.DBFormat.MetaDB.metaPages.Count > 0 Then
                DB.DBPageId = DBFormat.MetaDB.metaPages(0).PageId
            End If
            DBFormat.DBList.Add(DB)
            DBSettings.DBList.Add(DB)
            DBSettings.Save(sys)
            LoadDbList(False)
        Else
            ' A database already known for this connection keeps its entry. It gets a freshly
            ' prepared connection and is pointed at the first page, and settings are not saved
            ' again.
            DB.DBConnect = dbMisc.ConnectPrepare(Filename)
            DB.DBPageId = DBFormat.MetaDB.metaPages(0).PageId
        End If
        ' FindNode looks the tree node up by DBId. When none is found, SelectedNode stays Nothing
        ' and the expand is skipped.
        DBList.SelectedNode = FindNode(DBList, DB.DBId)
        If Not IsNothing(DBList.SelectedNode) Then
            DBList.SelectedNode.Expand()
        End If

        'Show DB
        Dim DD As HostWindow = DockMain.DockControl(New FormPage3(sys, DB, DBFormat.MetaDB.metaPages(0).PageId, Guid.Empty, "", True), DockPosition.Fill, DockType.Document)
        DD.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(800, 600))
        Msg.Text = ""
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns the first format whose name matches, checked in list order. Option Compare Text
    ''' makes "calravan" match "CalraVan". Returns Nothing when the list is empty or nothing
    ''' matches.
    ''' </summary>
    Private Function DBFormatByName(Name As String) As DBFormat
        For Each Result In DBFormats
            If Result.DBFormat = Name Then
                Return Result
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The search tool works on the database of cFormPage. A null or disposed page form only shows
    ''' a message.
    ''' </summary>
    Private Sub ASearchButton_Click(sender As Object, e As EventArgs) Handles AnalysisSearchButton.Click
        Try
            If IsNothing(cFormPage) Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Else
                If cFormPage.IsDisposed Then
                    MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Else
                    ' A docked window counts as the search tool when its first child control is a
                    ' FormGSearch. Such a window is activated instead of opening a second search
                    ' form.
                    For Each Window As DockWindow In DockMain.DockWindows
                        If Window.HasChildren Then
                            If TypeOf Window.Controls(0) Is FormGSearch Then
                                DockMain.ActivateWindow(Window)
                                Exit Sub
                            End If
                        End If
                    Next
                    Dim pageDB As DB = cFormPage.DB
                    ' Search is offered only for CalraVan databases; any other format gets a
                    ' message.
                    If pageDB.DBFormat.DBFormat = "CalraVan" Then
                        Dim nCForm As New HostWindow(New FormGSearch(sys, pageDB))
                        ' The floating rectangle is placed relative to this form and passed
                        ' through FormResize. For example, with Left = 100 and a tool strip 200
                        ' wide, the left edge is 100 + 200 + 65 = 365, and the top is Top + 250,
                        ' with a size of 520x875.
                        cFormMain.DockMain.FloatWindow(nCForm, FormResize(Me, New Rectangle(Left + ToolTabStrip3.Width + 65, Top + 250, 520, 875)))
                        nCForm.Select()
                    Else
                        MsgBox("Select CalraVan data form")
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The form's TopMost property follows the check box on every toggle.
    ''' </summary>
    Private Sub TopMostCheckBox_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles TopMostCheckBox.ToggleStateChanged
        Try
            Me.TopMost = TopMostCheckBox.Checked
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the shared cFormData, not cFormPage, so find-and-replace acts on the data form that
    ''' field points to.
    ''' </summary>
    Private Sub FindAndReplaceButton_Click(sender As Object, e As EventArgs) Handles FormsFindAndReplaceButton.Click
        Try
            If IsNothing(cFormData) Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Else
                If cFormData.IsDisposed Then
                    MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Else
                    cFormData.FindAndReplace()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The selection tool depends on the data form's database format. CalraVan opens
    ''' FormSelection, JupiterXL opens FormJupiterLocalities, and any other format does nothing
    ''' and shows no message.
    ''' </summary>
    Private Sub SelectionButton_Click(sender As Object, e As EventArgs) Handles FormsSelectionButton.Click
        ' The Catch is empty, so a failure while building or floating a tool window is dropped
        ' without a message.
        Try
            If IsNothing(cFormData) Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Else
                If cFormData.IsDisposed Then
                    MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Else
                    If cFormData.DB.DBFormat.DBFormat = "CalraVan" Then
                        ' The same first-child type check as the search button stops a second
                        ' FormSelection window from opening.
                        For Each Window As DockWindow In DockMain.DockWindows
                            If Window.HasChildren Then
                                If TypeOf Window.Controls(0) Is FormSelection Then
                                    DockMain.ActivateWindow(Window)
                                    Exit Sub
                                End If
                            End If
                        Next

                        ' The new selection form floats with a 600x660 default size, scaled by
                        ' FormResize relative to this form.
                        Dim nCForm As New HostWindow(New FormSelection(sys, False))
                        nCForm.DefaultFloatingSize = FormResize(Me, New Size(600, 660))
                        cFormMain.DockMain.FloatWindow(nCForm)
                        nCForm.Select()
                    ElseIf cFormData.DB.DBFormat.DBFormat = "JupiterXL" Then
                        ' JupiterXL databases get the same reuse check, but for
                        ' FormJupiterLocalities, which floats at 590x660.
                        For Each Window As DockWindow In DockMain.DockWindows
                            If Window.HasChildren Then
                                If TypeOf Window.Controls(0) Is FormJupiterLocalities Then
                                    DockMain.ActivateWindow(Window)
                                    Exit Sub
                                End If
                            End If
                        Next

                        Dim nCForm As New HostWindow(New FormJupiterLocalities(sys, False))
                        nCForm.DefaultFloatingSize = FormResize(Me, New Size(590, 660))
                        cFormMain.DockMain.FloatWindow(nCForm)
                        nCForm.Select()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
