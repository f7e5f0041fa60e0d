Option Compare Text

Imports MetaDataUtilities2
Imports Utilities
Imports DBUtilities

Partial Public Class FormGSearch
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Opens the chosen export's form on a page, filtered by the search's WHERE text.
    ''' </summary>
    Private Sub bExecute_Click(sender As Object, e As EventArgs) Handles bExecute.Click
        Try
            Dim FormRelationId As Guid = CType(ExportList.SelectedValue, Guid)
            ' The page is the one that holds the chosen export's form relation.
            Dim ExportPageId As Guid = PageId
            If ExportPageId = Guid.Empty Then
                If IsNothing(DB.DBFormat.MetaDB) Then DB.DBFormat.MetaDB = New metaDB(Sys.ConnectSystem, DB.DBFormat.DBFormat)
                Dim R As metaFormRelation = DB.DBFormat.MetaDB.metaFormRelations.Find(metaFormRelation.FindByFormRelationId(FormRelationId))
                If Not IsNothing(R) Then ExportPageId = R.metaPage.PageId
            End If
            SQL = WSQL()
            GlobalSettings.cFormMain.OpenPage(DB, ExportPageId, FormRelationId, SQL, False, False)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' When docked, the form's parent is the host window, and closing it closes the form.
        If IsNothing(Parent) Then
            Close()
        Else
            CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub

End Class
