' Handles the main form's ribbon and list events: editing and opening database shortcuts,
' creating, copying and deleting import/export definitions, cycling the regional setup, keeping
' ribbon tabs in step with the tool tab strip, and opening floating tool windows. Most tool-window
' handlers first scan DockMain.DockWindows for a host whose first child is the wanted form type,
' and activate it instead of opening a second copy. Tools that work on data need cFormData set and
' not disposed. Some also need cFormPage.DB to be in CalraVan format. Option Compare Text makes
' every string comparison below case-insensitive, so "uk" and "UK" match.
Option Compare Text

Imports Telerik.WinControls.UI
Imports DBUtilities
Imports MetaDataUtilities2
Imports ImportUtilities2

Partial Public Class FormMain
	Inherits Telerik.WinControls.UI.RadRibbonForm

	''' <summary>
	''' Opens a floating editor for the selected DBShortcut. At most one FormShortCut window is
	''' kept, because an existing one is activated instead.
	''' </summary>
	Private Sub ShortcutEditButton_Click(sender As Object, e As EventArgs) Handles ShortcutEditButton.Click
		Try
			' If there is a open shortcut edit window - activate it and return

			For Each Win As Telerik.WinControls.UI.Docking.DockWindow In DockMain.DockWindows
				' Checking HasChildren first keeps Controls(0) from being read on an empty dock
				' window.
				If Win.HasChildren Then
					If TypeOf (Win.Controls(0)) Is FormShortCut Then
						DockMain.ActivateWindow(Win)
						Exit Sub
					End If
				End If
			Next

			' If nothing is selected, or the node's Tag is not a DBShortcut (a folder node, for
			' instance), the click does nothing.
			If Not IsNothing(DBShortcutList.SelectedNode) Then
				Dim SelNode As RadTreeNode = DBShortcutList.SelectedNode
				If TypeOf (SelNode.Tag) Is DBShortcut Then
					Dim OpenWin As New Telerik.WinControls.UI.Docking.HostWindow(New FormShortCut(DirectCast(SelNode.Tag, DBShortcut)))
					OpenWin.DefaultFloatingSize = FormResize(Me, New Size(640, 300))
					cFormMain.DockMain.FloatWindow(OpenWin)
					OpenWin.Select
				End If
			End If

		Catch Ex As Exception
			MsgBox(Ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Ticking a shortcut node's checkbox sets that shortcut's StartUp flag. Nodes with no Tag, or
	''' a Tag of another type, are ignored.
	''' </summary>
	Private Sub DBShortcutList_NodeCheckedChanged(ByVal sender As Object, ByVal e As TreeNodeCheckedEventArgs) Handles DBShortcutList.NodeCheckedChanged
		Dim Node As RadTreeNode = e.Node
		If IsNothing(Node.Tag) = False Then
			If TypeOf (Node.Tag) Is DBShortcut Then
				Dim Shortcut As DBShortcut = DirectCast(Node.Tag, DBShortcut)
				Shortcut.StartUp = Node.Checked
			End If
		End If
	End Sub

	''' <summary>
	''' A mouse click and the Enter key below both go through OpenShortcut, so both open a shortcut
	''' the same way.
	''' </summary>
	Private Sub ShortcutList_NodeMouseClick(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles DBShortcutList.NodeMouseClick
		OpenShortcut()
	End Sub

	Private Sub ShortcutList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DBShortcutList.KeyDown
		If e.KeyCode = Keys.Enter Then
			OpenShortcut()
		End If
	End Sub

	''' <summary>
	''' Creates an import record under the group of the selected node. The new Guid is made first so
	''' that the record can be found and reselected after the list reloads.
	''' </summary>
	Private Sub ImportNewButton_Click(sender As Object, e As EventArgs) Handles ImportNewButton.Click
		Dim ImportId As Guid = Guid.NewGuid
		Dim ErrMessage As String = ""
		Dim GroupId As Guid

		Try
			' If the selected node is a group, it is used directly. If its parent is a group, the
			' parent is used. Otherwise GroupId stays unassigned.
			If ImportList.SelectedNode.Tag = "Group" Then
				GroupId = ImportList.SelectedNode.Value
			ElseIf ImportList.SelectedNode.Parent.Tag = "Group" Then
				GroupId = ImportList.SelectedNode.Parent.Value
			End If

			' The WHERE clause uses the brand-new id, which matches no stored row. The query
			' therefore yields an empty table with the Imports columns, ready for one new row. The
			' id is written in braced GUID form.
			Dim DB As New dbTable(GlobalSettings.sys.ConnectImport, "SELECT Imports.* FROM Imports WHERE Imports.ImportId = {" + ImportId.ToString + "}", "Imports", True, False, ErrMessage)
			Dim ImportTable As DataTable = DB.DataTable
			Dim ImportRow As DataRow = ImportTable.NewRow

			ImportRow("GroupId") = GroupId
			ImportRow("ImportId") = ImportId
			ImportRow("Import") = "New Import"

			ImportTable.Rows.Add(ImportRow)
			' Save writes the added row. ErrMessage is filled by the call but is not read here.
			DB.Save(ErrMessage)

			' Reloading rebuilds the tree nodes, so the new record is then found again by its id
			' to select it.
			LoadImportList()
			ImportList.SelectedNode = FindNode(ImportList, ImportId)
		Catch Ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Copy returns the id of the duplicate, which is selected after the list is rebuilt.
	''' </summary>
	Private Sub ImportCopyButton_Click(sender As Object, e As EventArgs) Handles ImportCopyButton.Click
		Try
			Dim ImportID As Guid = ImportList.SelectedNode.Value

			Dim ISet As New ImportDataSet(GlobalSettings.sys.ConnectImport, ImportID, Me)
			Dim CopyID As Guid = ISet.Copy

			LoadImportList()
			ImportList.SelectedNode = FindNode(ImportList, CopyID)
		Catch Ex As Exception
		End Try
	End Sub

	''' <summary>
	''' The owning group is worked out before deletion because the selected node disappears on
	''' reload. Afterwards the group is reselected and expanded, so the user stays where they were.
	''' </summary>
	Private Sub ImportDeleteButton_Click(sender As Object, e As EventArgs) Handles ImportDeleteButton.Click
		Dim GroupId As Guid
		Dim ImportID As Guid

		Try
			If ImportList.SelectedNode.Tag = "Group" Then
				GroupId = ImportList.SelectedNode.Value
			ElseIf ImportList.SelectedNode.Parent.Tag = "Group" Then
				GroupId = ImportList.SelectedNode.Parent.Value
			End If

			' Nothing is deleted or reloaded unless the user answers Yes.
			If MsgBox("Delete Import/Export: " + ImportList.SelectedNode.Text, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				ImportID = ImportList.SelectedNode.Value
				Dim ImportDataSet As New ImportDataSet(GlobalSettings.sys.ConnectImport, ImportID, Me)
				ImportDataSet.Delete()

				LoadImportList()
				ImportList.SelectedNode = FindNode(ImportList, GroupId)
				ImportList.SelectedNode.Expand()
			End If
		Catch Ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Cycles the setup DK → UK → US → DK. For example, a button showing "UK" sets Setup to "US",
	''' and the button then shows "US". For any other text Setup is unchanged, and the button is
	''' reset to the current Setup. The setting is saved and the data reloaded, then the metadata
	''' reload handler is called directly.
	''' </summary>
	Private Sub bSetup_Click(sender As Object, e As EventArgs) Handles bSetup.Click
		Try
			Application.UseWaitCursor = True

			If bSetup.Text = "DK" Then
				GlobalSettings.sys.Setup = "UK"

			ElseIf bSetup.Text = "UK" Then
				GlobalSettings.sys.Setup = "US"

			ElseIf bSetup.Text = "US" Then
				GlobalSettings.sys.Setup = "DK"
			End If

			bSetup.Text = GlobalSettings.sys.Setup
			GlobalSettings.DBSettings.Save(GlobalSettings.sys)

			Reload()
			MetaDBReloadButton_Click(sender, e)

		Catch Ex As Exception
		Finally
			' The wait cursor is cleared in Finally, so it is reset even when saving or reloading
			' throws.
			Application.UseWaitCursor = False
		End Try
	End Sub

	''' <summary>
	''' Selects the ribbon tab that matches the tool panel now shown, by panel name. Panels with
	''' other names leave the ribbon unchanged.
	''' </summary>
	Private Sub ToolTabStrip3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolTabStrip3.SelectedIndexChanged
		Try
			' Guards against the event firing before cFormMain has been assigned.
			If cFormMain Is Nothing Then
				Exit Sub
			End If

			Dim Tab As TabPanel = ToolTabStrip3.SelectedTab

			If Tab.Name = "DBWindow" Then
				cFormMain.DatabasesTab.IsSelected = True
			ElseIf Tab.Name = "ShortcutWindow" Then
				cFormMain.ShortcutTab.IsSelected = True
			ElseIf Tab.Name = "ImportWindow" Then
				cFormMain.ImportTab.IsSelected = True
			ElseIf Tab.Name = "ReportWindow" Then
				cFormMain.ReportsTab.IsSelected = True
			ElseIf Tab.Name = "DrawingWindow" Then
				cFormMain.DrawTab.IsSelected = True
			ElseIf Tab.Name = "ChartWindow" Then
				cFormMain.ChartsTab.IsSelected = True
			ElseIf Tab.Name = "MapWindow" Then
				cFormMain.MapsTab.IsSelected = True
			End If
		Catch Ex As Exception
		End Try
	End Sub

	''' <summary>
	''' When a database node is selected, the format list is set to that database's format. Other
	''' node types leave it as it was.
	''' </summary>
	Private Sub DBList_SelectedNodeChanged(sender As Object, e As RadTreeViewEventArgs) Handles DBList.SelectedNodeChanged
		Dim DB As DB = Nothing

		Try
			If IsNothing(DBList.SelectedNode) Then Exit Sub

			Dim SelNode As RadTreeNode = DBList.SelectedNode

			If IsNothing(SelNode.Tag) = False Then
				If TypeOf (SelNode.Tag) Is DB Then
					DB = SelNode.Tag
					DBFormatList.SelectedValue = DB.DBFormat.DBFormat
				End If
			End If
		Catch Ex As Exception
		End Try
	End Sub


	''' <summary>
	''' Opens the add-measurements window for the current data form. Only one is kept open, and only
	''' a CalraVan-format database gets it.
	''' </summary>
	Private Sub AnalysisMeasurementsButton_Click(sender As Object, e As EventArgs) Handles AnalysisMeasurementsButton.Click
		Try
			' If there is a open AddMeasurements edit window - activate it and return

			For Each Win As Telerik.WinControls.UI.Docking.DockWindow In DockMain.DockWindows
				If Win.HasChildren Then
					If TypeOf (Win.Controls(0)) Is FormAddMeasurements Then
						DockMain.ActivateWindow(Win)
						Exit Sub
					End If
				End If
			Next

			' An unset or closed data form stops the action before cFormPage.DB is read.
			If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
				MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
				Exit Sub
			End If

			Dim DB = cFormPage.DB
			' Only databases in CalraVan format get this window.
			If DB.DBFormat.DBFormat = "CalraVan" Then

				Dim OpenWin As New Telerik.WinControls.UI.Docking.HostWindow(New FormAddMeasurements(cFormData))
				' Places the window 65 pixels right of the tool strip and 250 below the form's
				' top. For example, Left 100 with a strip width of 200 gives X = 365. The
				' rectangle is passed through FormResize before floating.
				Dim CurrentSize As Rectangle = New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 540, 250)
				cFormMain.DockMain.FloatWindow(OpenWin, FormResize(Me, CurrentSize))
				OpenWin.Select()

			Else
				MsgBox("Select CalraVan data form")
			End If

		Catch Ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Same pattern as the measurements window, but the transform form is built from
	''' GlobalSettings.sys and floats at 700×400.
	''' </summary>
	Private Sub TransformButton_Click(sender As Object, e As EventArgs) Handles CoordinatesTransformButton.Click
		Try
			' If there is a open Transform window - activate it and return

			For Each Win As Telerik.WinControls.UI.Docking.DockWindow In DockMain.DockWindows
				If Win.HasChildren Then
					If TypeOf (Win.Controls(0)) Is FormTransform Then
						DockMain.ActivateWindow(Win)
						Exit Sub
					End If
				End If
			Next

			If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
				MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
				Exit Sub
			End If

			Dim DB = cFormPage.DB
			If DB.DBFormat.DBFormat = "CalraVan" Then

				Dim OpenWin As New Telerik.WinControls.UI.Docking.HostWindow(New FormTransform(GlobalSettings.sys))
				Dim CurrentSize As Rectangle = New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 700, 400)
				cFormMain.DockMain.FloatWindow(OpenWin, FormResize(Me, CurrentSize))
				OpenWin.Select()
			Else
				MsgBox("Select CalraVan data form")
			End If

		Catch Ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Same pattern again, with a 520×325 window. Unlike its neighbours, this handler shows any
	''' exception to the user.
	''' </summary>
	Private Sub CalculateCPTButton_Click(sender As Object, e As EventArgs) Handles CPTCalculateButton.Click
		Try
			' If there is a open CPT calculation window - activate it and return

			For Each Win As Telerik.WinControls.UI.Docking.DockWindow In DockMain.DockWindows
				If Win.HasChildren Then
					If TypeOf (Win.Controls(0)) Is FormCPTCalc Then
						DockMain.ActivateWindow(Win)
						Exit Sub
					End If
				End If
			Next

			If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
				MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
				Exit Sub
			End If

			Dim DB = cFormPage.DB
			If DB.DBFormat.DBFormat = "CalraVan" Then

				Dim OpenWin As New Telerik.WinControls.UI.Docking.HostWindow(New FormCPTCalc(GlobalSettings.sys))
				Dim CurrentSize As Rectangle = New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 520, 325)
				cFormMain.DockMain.FloatWindow(OpenWin, FormResize(Me, CurrentSize))
				OpenWin.Select()
			Else
				MsgBox("Select CalraVan data form")
			End If
		Catch Ex As Exception
			MsgBox(Ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Opens the add-layer window. It needs an open data form but, unlike the CalraVan tools, it
	''' does not check the database format.
	''' </summary>
	Private Sub FormsGISAddLayerButton_Click(sender As Object, e As EventArgs) Handles FormsGISAddLayerButton.Click
		Try
			' If there is a open AddLayer window - activate it and return

			For Each Win As Telerik.WinControls.UI.Docking.DockWindow In DockMain.DockWindows
				If Win.HasChildren Then
					If TypeOf (Win.Controls(0)) Is FormAddLayer Then
						DockMain.ActivateWindow(Win)
						Exit Sub
					End If
				End If
			Next

			If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
				MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
				Exit Sub
			End If

			Dim OpenWin As New Telerik.WinControls.UI.Docking.HostWindow(New FormAddLayer(GlobalSettings.sys))
			OpenWin.DefaultFloatingSize = FormResize(Me, New Size(450, 495))
			cFormMain.DockMain.FloatWindow(OpenWin)
			OpenWin.Select()
		Catch Ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Same as add-layer, for the add-project window, at 485×320.
	''' </summary>
	Private Sub FormsGISAddProjectButton_Click(sender As Object, e As EventArgs) Handles FormsGISAddProjectButton.Click
		Try
			' If there is a open AddProject window - activate it and return

			For Each Win As Telerik.WinControls.UI.Docking.DockWindow In DockMain.DockWindows
				If Win.HasChildren Then
					If TypeOf (Win.Controls(0)) Is FormAddProject Then
						DockMain.ActivateWindow(Win)
						Exit Sub
					End If
				End If
			Next

			If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
				MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
				Exit Sub
			End If

			Dim OpenWin As New Telerik.WinControls.UI.Docking.HostWindow(New FormAddProject(GlobalSettings.sys))
			OpenWin.DefaultFloatingSize = FormResize(Me, New Size(485, 320))
			cFormMain.DockMain.FloatWindow(OpenWin)
			OpenWin.Select()
		Catch Ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Here the data-form check runs before the scan for an existing window. Without an open data
	''' form, even an already open exporter is not activated.
	''' </summary>
	Private Sub FormsGISExportButton_Click(sender As Object, e As EventArgs) Handles FormsGISExportButton.Click
		Try
			If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
				MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
				Exit Sub
			End If

			For Each Win As Telerik.WinControls.UI.Docking.DockWindow In DockMain.DockWindows
				If Win.HasChildren Then
					If TypeOf (Win.Controls(0)) Is FormGISExporter Then
						DockMain.ActivateWindow(Win)
						Exit Sub
					End If
				End If
			Next

			Dim GISExport As New FormGISExporter(GlobalSettings.sys)
			Dim ExportWindow As New Telerik.WinControls.UI.Docking.HostWindow(GISExport)

			ExportWindow.DefaultFloatingSize = FormResize(Me, New Size(550, 225))
			cFormMain.DockMain.FloatWindow(ExportWindow)
			ExportWindow.Select()

			' The display type is set after the window has been floated and selected.
			GISExport.SetDisplayType(FormGISExporter.GISExporterDisplayType.Simple)
		Catch Ex As Exception
		End Try
	End Sub

	''' <summary>
	''' DoEvents lets the form finish painting before the shortcut and map lists load.
	''' </summary>
	Private Sub FormMain_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
		Application.DoEvents()
		LoadDBShortcutList()
		LoadMapList()
	End Sub

	''' <summary>
	''' Forwards Cancel to the current data form, or warns if there is none.
	''' </summary>
	Private Sub FormsCancelButton_Click(sender As Object, e As EventArgs) Handles FormsCancelButton.Click
		If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
			MsgBox("This function requires an open database form", MsgBoxStyle.Critical)

		Else
			cFormData.Cancel()
		End If
	End Sub

	Private Sub DockMain_KeyDown(sender As Object, e As KeyEventArgs) Handles DockMain.KeyDown
	End Sub

	''' <summary>
	''' Forwards key presses to the page in the active dock window. When that page is a FormPage3,
	''' cFormPage and cFormData are first pointed at it, so later ribbon actions act on the page
	''' that had focus.
	''' </summary>
	Private Sub FormMain_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
		Dim ActiveWin As Telerik.WinControls.UI.Docking.DockWindow

		If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
		Else
			' Redirect cFormData to child form

			' Get active page

			ActiveWin = DockMain.ActiveWindow
			' With no active dock window there is nothing to forward the key to.
			If IsNothing(ActiveWin) Then
				Exit Sub
			End If

			Dim ActiveControl = ActiveWin.ActiveControl

			If TypeOf (ActiveControl) Is FormPage3 Then
				' Set active form page
				cFormPage = ActiveControl

				' Set active form data
				cFormData = cFormPage.CurrentFormData
				cFormData.KeyHandler(e)
			End If
		End If
	End Sub

	''' <summary>
	''' Runs the SQL conversion on the import held by the current import/export form.
	''' </summary>
	Private Sub ImportDataMapperSQLButton_Click(sender As Object, e As EventArgs) Handles ImportDataMapperSQLButton.Click
		Try
			cFormImportExport.Import.SQLConvert()
		Catch Ex As Exception
			MsgBox(Ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Lets the user pick an existing .gsm file and opens it through OpenGSMFile. FilterIndex 1
	''' preselects the *.gsm filter.
	''' </summary>
	Private Sub ShortcutOpenFileButton_Click(sender As Object, e As EventArgs) Handles ShortcutOpenFileButton.Click
		Try
			Dim GSM As New DBShortcut
			Dim OpenFileDialog As New OpenFileDialog()

			OpenFileDialog.Filter = "*.gsm|*.gsm|All files (*.*)|*.*"
			OpenFileDialog.FilterIndex = 1
			OpenFileDialog.Multiselect = False
			OpenFileDialog.RestoreDirectory = True
			OpenFileDialog.CheckFileExists = True

			If OpenFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
				OpenGSMFile(OpenFileDialog.FileName)
			End If

		Catch Ex As Exception
			MsgBox(Ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Writes the selected shortcut to a .gsm file. Non-shortcut nodes are skipped.
	''' </summary>
	Private Sub ShortcutSaveFileButton_Click(sender As Object, e As EventArgs) Handles ShortcutSaveFileButton.Click
		Try
			Dim SelNode As RadTreeNode = DBShortcutList.SelectedNode

			If TypeOf (SelNode.Tag) Is DBShortcut Then
				Dim Shortcut As DBShortcut = SelNode.Tag
				Dim SaveFileDialog As New OpenFileDialog()

				SaveFileDialog.FileName = Shortcut.Filename()
				SaveFileDialog.Filter = "*.gsm|*.gsm|All files (*.*)|*.*"
				SaveFileDialog.FilterIndex = 1
				SaveFileDialog.Multiselect = False
				SaveFileDialog.RestoreDirectory = True
				' Turning CheckFileExists off lets the user type a name that is not on disk yet.
				' The dialog starts from the shortcut's own file name.
				SaveFileDialog.CheckFileExists = False

				' Process open file dialog box results 
				If SaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
					Shortcut.WriteGSM(SaveFileDialog.FileName)
				End If
			End If

		Catch Ex As Exception
			MsgBox(Ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Only sets the shared Abort flag; it has an effect only where other code reads that flag.
	''' </summary>
	Private Sub ImportAbortButton_Click(sender As Object, e As EventArgs) Handles ImportAbortButton.Click
		Abort = True
	End Sub
End Class
