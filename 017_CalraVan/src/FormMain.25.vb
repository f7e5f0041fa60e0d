' Handles ribbon buttons in three groups. The synchronize buttons open the synchronize form as a
' docked document, each with its own run mode. The form buttons forward to the matching menu items
' of the open data form, cFormData. A click on an import list node opens that import definition in
' a new docked import/export form.
Imports Utilities
Imports MetaDataUtilities2
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

#Region "Synchronize"

    ''' <summary>
    ''' Each synchronize button opens the synchronize form as a document in its own run mode; -1
    ''' lets the form choose the mode from the active data form's database format.
    ''' </summary>
    Private Sub OpenSynchronize(ByVal RunMode As Integer)
        Try
            ' DockControl puts the new form into DockMain as a document that fills the page area,
            ' and returns its host window, which is then sized and selected.
            Dim HostWindow As HostWindow = DockMain.DockControl(New FormSynchronize2(RunMode), DockPosition.Fill, DockType.Document)
            ' This is the size the document takes if it is floated; the 1200 by 900 request goes
            ' through FormUtilities.FormResize with this form.
            HostWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(1200, 900))
            HostWindow.Select()
        Catch ex As Exception
            ' Any failure while building or docking the form is only shown to the user; no
            ' document is opened.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub DatabaseSynchronizeButton_Click(sender As Object, e As EventArgs) Handles DatabaseSynchronizeButton.Click
        OpenSynchronize(-1)
    End Sub

    Private Sub DatabaseSynchronizeJarButton_Click(sender As Object, e As EventArgs) Handles DatabaseSynchronizeJarButton.Click
        OpenSynchronize(1)
    End Sub

    Private Sub DatabaseSynchronizeGeoGISToJupiterButton_Click(sender As Object, e As EventArgs) Handles DatabaseSynchronizeGeoGISToJupiterButton.Click
        OpenSynchronize(3)
    End Sub

    Private Sub DatabaseSynchronizeJupiterToJGeoGISButton_Click(sender As Object, e As EventArgs) Handles DatabaseSynchronizeJupiterToJGeoGISButton.Click
        OpenSynchronize(4)
    End Sub

#End Region

#Region "Forms"

    ''' <summary>
    ''' The ribbon's form buttons run the same commands as the data form's Navigate menu.
    ''' </summary>
    Private Sub FormsUpLevelButton_Click(sender As Object, e As EventArgs) Handles FormsUpLevelButton.Click
        ' cFormData can be Nothing, or a form the user has already closed; PerformClick is reached
        ' only when the form exists and is not disposed.
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Clicking the data form's own menu item runs its existing handler, so the ribbon and the
        ' menu can't drift apart.
        cFormData.UpLevelToolStripMenuItem.PerformClick()
    End Sub

    Private Sub FormsDuplicateFormButton_Click(sender As Object, e As EventArgs) Handles FormsDuplicateFormButton.Click
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If
        cFormData.DuplicateFormToolStripMenuItem.PerformClick()
    End Sub

    Private Sub FormsHistoryButton_Click(sender As Object, e As EventArgs) Handles FormsHistoryButton.Click
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If
        cFormData.HistoryToolStripMenuItem.PerformClick()
    End Sub

#End Region

#Region "Import"

    ''' <summary>
    ''' A click on an import definition (not a group) opens it in the import/export form.
    ''' </summary>
    Private Sub ImportList_NodeMouseClick(sender As Object, e As RadTreeViewEventArgs) Handles ImportList.NodeMouseClick
        Try
            ' The Import tab is selected before any check, so a click on a group or on empty space
            ' still switches the ribbon.
            ImportTab.IsSelected = True
            If IsNothing(e.Node) Then Exit Sub
            e.Node.Expand()
            ' The TypeOf test runs first so that the string comparison is made only on a String
            ' tag; group nodes are just expanded.
            If TypeOf e.Node.Tag Is String AndAlso e.Node.Tag = "Group" Then Exit Sub
            If Not TypeOf e.Node.Value Is Guid Then Exit Sub
            ' Each click builds a new form, so clicking the same definition twice docks two
            ' documents.
            Dim Form As New FormImportExport(sys, CType(e.Node.Value, Guid))
            Dim HostWindow As HostWindow = DockMain.DockControl(Form, DockPosition.Fill, DockType.Document)
            HostWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(1000, 700))
            HostWindow.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Class
