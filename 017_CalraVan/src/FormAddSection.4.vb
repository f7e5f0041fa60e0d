' Two button handlers link the section to the alignment chosen in AlignmentList, then change
' either the alignment or the section before saving the project. One adds internal cross-section
' vertices to the alignment at the section's point stations. The other sets the section's end
' coordinates from the alignment, evaluated once at the mid station. Both depend on the Section
' and Project state held by the form, and both discard any exception without notice.
Imports MetaDataUtilities2.MetaData

Partial Public Class FormAddSection
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub bAddPointsToAlignment_Click(sender As Object, e As EventArgs) Handles bAddPointsToAlignment.Click
        Dim TempPoint As PointUtilities.AlignmentVertex
        Dim x As Double
        Dim y As Double
        Dim z As Double
        Dim z1 As Double
        Dim z2 As Double
        Dim z3 As Double
        Try
            ' An empty selection gives an empty Guid, so the Section.Alignment assigned earlier is
            ' kept and the null check below decides whether to continue.
            Section.AlignmentId = Utilities.Strings.nz(Me.AlignmentList.SelectedValue, System.Guid.Empty)
            If Section.AlignmentId <> Guid.Empty Then
                Section.Alignment = Project.Alignments.Find(PointUtilities.Alignment.FindByAlignmentId(Section.AlignmentId))
            End If
            If IsNothing(Section.Alignment) Then
                MsgBox("Cannot decode Alignment", vbCritical)
                Return
            End If
            Dim Sections = From SectionPoints In Section.SectionPoints Order By SectionPoints.Station
            For Each SectionPoint In Sections
                Dim TempStation As Double = Math.Round(SectionPoint.Station, 1)
                ' Stations are rounded to one decimal and must fall strictly within one station
                ' beyond each end. With Station1 10 and Station2 20, 12.34 becomes 12.3 and is
                ' kept, while 9.0 and 21.0 are skipped.
                If TempStation > Section.Station1 - 1 AndAlso TempStation < Section.Station2 + 1 Then
                    TempPoint = Section.Alignment.AlignmentVertices.Find(PointUtilities.AlignmentVertex.FindByStationInternal(TempStation, 1))
                    ' A new vertex is built only when the lookup returns nothing; otherwise the
                    ' existing vertex is left unchanged.
                    If IsNothing(TempPoint) Then
                        TempPoint = New PointUtilities.AlignmentVertex(Section.Alignment)
                        Section.Alignment.GetXYZA(TempStation, x, y, z, z1, z2, z3)
                        TempPoint.Station = TempStation
                        TempPoint.Internal = True
                        TempPoint.X = x
                        TempPoint.Y = y
                        TempPoint.Z = z
                        TempPoint.Z1 = z1
                        TempPoint.Z2 = z2
                        TempPoint.Z3 = z3
                        TempPoint.CrossSection = True
                        TempPoint.UpdateRow()
                        Section.Alignment.AlignmentVertices.Add(TempPoint)
                    End If
                End If
            Next
            Project.Save()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub bAddEndPoints_Click(sender As Object, e As EventArgs) Handles bAddEndPoints.Click
        Dim midStation As Double
        Dim xe As Double
        Dim ye As Double
        Dim Z As Double
        Dim Z1 As Double
        Dim Z2 As Double
        Dim Z3 As Double
        Dim SX As Double
        Dim SY As Double

        Try
            Section.AlignmentId = Utilities.Strings.nz(Me.AlignmentList.SelectedValue, System.Guid.Empty)
            If Section.AlignmentId <> Guid.Empty Then
                Section.Alignment = Project.Alignments.Find(PointUtilities.Alignment.FindByAlignmentId(Section.AlignmentId))
            End If
            If IsNothing(Section.Alignment) Then
                MsgBox("Cannot decode Alignment", vbCritical)
                Return
            End If

            ' Both end coordinates come from a single evaluation at the middle station. For
            ' example, Station1 100 and Station2 200 give 150, and the end offsets passed on are
            ' then Station1 − xe and Station2 − xe.
            midStation = (Section.Station1 + Section.Station2) / 2
            Section.Alignment.GetPts(midStation, xe, ye, Z, Z1, Z2, Z3)
            Utilities.Lines.LExtrapolate(ye, Z, Z2, Z3, 0, Section.Station1 - xe, SX, SY)
            Section.x1 = SX
            Section.y1 = SY
            Utilities.Lines.LExtrapolate(ye, Z, Z2, Z3, 0, Section.Station2 - xe, SX, SY)
            Section.x2 = SX
            Section.y2 = SY
            Section.UpdateRow()
            Project.Save()
        Catch ex As Exception
        End Try
    End Sub

End Class
