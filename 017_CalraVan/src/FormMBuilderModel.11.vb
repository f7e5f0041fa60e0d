' Fills a section with values read from the model. Each cell in an active block is tested against
' the section's alignment, and each crossed cell gives one SectionSurfaceValue per cell layer. The
' section's old values are cleared first and the project is saved after the loop, so a rerun
' replaces the values instead of adding to them.
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports CalraVan.GlobalSettings
Imports MetaDataUtilities2
Imports PointUtilities
Imports DBUtilities
Imports Utilities

Partial Public Class FormMBuilderModel
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Writes the selected model's cell layers onto the selected section: each cell of an active
    ''' block that the section's alignment crosses gives one value per cell layer, between the
    ''' stations where the alignment enters and leaves the cell.
    ''' </summary>
    Private Sub bWriteModelValuesToSection_Click(sender As Object, e As EventArgs) Handles bWriteModelValuesToSection.Click
        Dim Station1 As Double
        Dim Station2 As Double
        Try
            If IsNothing(Section) Then MsgBox("Select Section", vbCritical) : Exit Sub
            If IsNothing(Model) Then MsgBox("Select Model", vbCritical) : Exit Sub

            Cursor = Cursors.WaitCursor
            ' A section without an alignment gets one built from its Interval, or from 100 when nz
            ' finds none.
            If IsNothing(Section.Alignment) Then Section.AddAlignment(nz(Section.Interval, 100, -999))
            Dim Alignment As Alignment = Section.Alignment
            If IsNothing(Alignment) Then MsgBox("Cannot decode Alignment", vbCritical) : Exit Sub

            Section.ClearSurfaceValues()
            cFormMain.ProgressBegin("Writing Model Values: ", 0, Model.ModelBlocks.Count)
            For Each ModelBlock As ModelBlock In Model.ModelBlocks.Where(Function(mb) mb.Active = True)
                cFormMain.ProgressIncrement(ModelBlock.Block, 1)
                ' Abort is checked once per block; values added before it stay and are still
                ' saved.
                If cFormMain.Abort Then Exit For
                For Each ModelCell As ModelCell In ModelBlock.ModelCells
                    ' A crossing fills Station1 and Station2. For example, entry 120 and exit 180
                    ' store a value at station 150.
                    If Alignment.GetCellCrossings(ModelCell, Station1, Station2) Then
                        For Each ModelCellLayer As ModelCellLayer In ModelCell.ModelCellLayers
                            Section.SectionSurfaceValues.Add(New SectionSurfaceValue(Section, ModelCellLayer, (Station1 + Station2) / 2, Station1, Station2))
                        Next
                    End If
                Next
            Next
            Project.Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' The Finally block also runs after the early Exit Sub calls, so progress always ends
            ' and the cursor is always reset.
            cFormMain.ProgressEnd()
            cFormMain.Msg.Text = "Finished ..."
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
