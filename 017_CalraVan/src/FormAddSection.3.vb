' Keeps the add-section form's input controls in step with two drop-down choices, and starts
' section creation from a button. Choosing a point search method runs the first handler. It
' enables or disables groups of labels and inputs for that method, then calls the sub-section
' handler, so the sub-section type's settings for the distance, increment and overlap controls are
' applied after the method's. The sub-section handler also copies the selected type into the
' shared Section object unless the form's Loading flag is set. Clicking bSearch calls
' CreateSection with True.
Option Compare Text

Imports System.Windows.Forms
Imports PointUtilities
Imports GISUtilities2

Imports DBUtilities
Imports SystemUtilities2

Partial Public Class FormAddSection
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Each recognised method value (1 to 6, 10 and 20) sets the Enabled state of the same fixed
    ''' set of label and input pairs, so a single branch decides the whole layout. Any other value
    ''' matches no branch and leaves every control as it was, but the sub-section handler is still
    ''' called at the end.
    ''' </summary>
    Private Sub PointSearchMethodList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles PointSearchMethodList.SelectedIndexChanged

        ' An exception inside the branches is caught and discarded. The form then keeps whatever
        ' Enabled states were set before it occurred, and the sub-section handler call below is
        ' skipped.
        Try

            ' SelectedValue is an Object compared with integer literals, so the branches match on
            ' the list's value member, which is why the gaps up to 10 and 20 are possible.
            If PointSearchMethodList.SelectedValue = 1 Then

                'Avstand

                lblAlignment.Enabled = False
                ' Value 1 enables the sub-section, distance, increment and overlap inputs, and
                ' leaves alignment, search distance, stations and both coordinate pairs disabled.
                AlignmentList.Enabled = False
                lblSearchDistance.Enabled = False
                SearchDistanceList.Enabled = False
                lblSubSectionType.Enabled = True
                SubSectionTypeList.Enabled = True
                lblDistance1.Enabled = True
                Distance1List.Enabled = True
                lblDistance2.Enabled = True
                Distance2List.Enabled = True
                lblStationIncrement.Enabled = True
                StationIncrementList.Enabled = True
                lblOverlap.Enabled = True
                OverlapList.Enabled = True

                lblStation1.Enabled = False
                Station1.Enabled = False
                lblStation2.Enabled = False
                Station2.Enabled = False
                lblX1.Enabled = False
                X1.Enabled = False
                lblY1.Enabled = False
                Y1.Enabled = False
                lblX2.Enabled = False
                X2.Enabled = False
                lblY2.Enabled = False
                Y2.Enabled = False

                ' ProjectPointsOnly, CoordinatesList, Overwrite and AlternativeDBList are enabled
                ' by every branch except the one for value 20.
                ProjectPointsOnly.Enabled = True
                CoordinatesList.Enabled = True
                Overwrite.Enabled = True
                AlternativeDBList.Enabled = True

            ElseIf PointSearchMethodList.SelectedValue = 2 Then

                'Avstand fra pkt

                lblAlignment.Enabled = False
                ' Value 2 matches value 1 except that the search distance pair is enabled as well.
                AlignmentList.Enabled = False
                lblSearchDistance.Enabled = True
                SearchDistanceList.Enabled = True
                lblSubSectionType.Enabled = True
                SubSectionTypeList.Enabled = True
                lblDistance1.Enabled = True
                Distance1List.Enabled = True
                lblDistance2.Enabled = True
                Distance2List.Enabled = True
                lblStationIncrement.Enabled = True
                StationIncrementList.Enabled = True
                lblOverlap.Enabled = True
                OverlapList.Enabled = True

                lblStation1.Enabled = False
                Station1.Enabled = False
                lblStation2.Enabled = False
                Station2.Enabled = False
                lblX1.Enabled = False
                X1.Enabled = False
                lblY1.Enabled = False
                Y1.Enabled = False
                lblX2.Enabled = False
                X2.Enabled = False
                lblY2.Enabled = False
                Y2.Enabled = False

                ProjectPointsOnly.Enabled = True
                CoordinatesList.Enabled = True
                Overwrite.Enabled = True
                AlternativeDBList.Enabled = True

            ElseIf PointSearchMethodList.SelectedValue = 3 Then

                'To punkter

                lblAlignment.Enabled = False
                ' Value 3 is the only method that enables both X/Y coordinate pairs, together with
                ' the two stations and the search distance; the alignment stays off.
                AlignmentList.Enabled = False
                lblSearchDistance.Enabled = True
                SearchDistanceList.Enabled = True
                lblSubSectionType.Enabled = True
                SubSectionTypeList.Enabled = True
                lblDistance1.Enabled = True
                Distance1List.Enabled = True
                lblDistance2.Enabled = True
                Distance2List.Enabled = True
                lblStationIncrement.Enabled = True
                StationIncrementList.Enabled = True
                lblOverlap.Enabled = True
                OverlapList.Enabled = True

                lblStation1.Enabled = True
                Station1.Enabled = True
                lblStation2.Enabled = True
                Station2.Enabled = True
                lblX1.Enabled = True
                X1.Enabled = True
                lblY1.Enabled = True
                Y1.Enabled = True
                lblX2.Enabled = True
                X2.Enabled = True
                lblY2.Enabled = True
                Y2.Enabled = True

                ProjectPointsOnly.Enabled = True
                CoordinatesList.Enabled = True
                Overwrite.Enabled = True
                AlternativeDBList.Enabled = True

            ElseIf PointSearchMethodList.SelectedValue = 4 Then

                'Avstand langs alignement

                lblAlignment.Enabled = True
                ' Value 4 enables the alignment instead of the coordinate pairs: alignment, search
                ' distance and both stations are on, while X1, Y1, X2 and Y2 are off.
                AlignmentList.Enabled = True
                lblSearchDistance.Enabled = True
                SearchDistanceList.Enabled = True
                lblSubSectionType.Enabled = True
                SubSectionTypeList.Enabled = True
                lblDistance1.Enabled = True
                Distance1List.Enabled = True
                lblDistance2.Enabled = True
                Distance2List.Enabled = True
                lblStationIncrement.Enabled = True
                StationIncrementList.Enabled = True
                lblOverlap.Enabled = True
                OverlapList.Enabled = True

                lblStation1.Enabled = True
                Station1.Enabled = True
                lblStation2.Enabled = True
                Station2.Enabled = True
                lblX1.Enabled = False
                X1.Enabled = False
                lblY1.Enabled = False
                Y1.Enabled = False
                lblX2.Enabled = False
                X2.Enabled = False
                lblY2.Enabled = False
                Y2.Enabled = False

                ProjectPointsOnly.Enabled = True
                CoordinatesList.Enabled = True
                Overwrite.Enabled = True
                AlternativeDBList.Enabled = True

            ElseIf PointSearchMethodList.SelectedValue = 5 Then

                'Ren nivelleringslinje

                lblAlignment.Enabled = True
                ' Value 5 keeps alignment, search distance and stations on, but disables the
                ' sub-section type and its dependent distance, increment and overlap inputs.
                AlignmentList.Enabled = True
                lblSearchDistance.Enabled = True
                SearchDistanceList.Enabled = True
                lblSubSectionType.Enabled = False
                SubSectionTypeList.Enabled = False
                lblDistance1.Enabled = False
                Distance1List.Enabled = False
                lblDistance2.Enabled = False
                Distance2List.Enabled = False
                lblStationIncrement.Enabled = False
                StationIncrementList.Enabled = False
                lblOverlap.Enabled = False
                OverlapList.Enabled = False

                lblStation1.Enabled = True
                Station1.Enabled = True
                lblStation2.Enabled = True
                Station2.Enabled = True
                lblX1.Enabled = False
                X1.Enabled = False
                lblY1.Enabled = False
                Y1.Enabled = False
                lblX2.Enabled = False
                X2.Enabled = False
                lblY2.Enabled = False
                Y2.Enabled = False

                ProjectPointsOnly.Enabled = True
                CoordinatesList.Enabled = True
                Overwrite.Enabled = True
                AlternativeDBList.Enabled = True

            ElseIf PointSearchMethodList.SelectedValue = 6 Then

                'Stasjoner

                lblAlignment.Enabled = False
                ' Value 6 sets the same states as value 5 except that the alignment pair is
                ' disabled.
                AlignmentList.Enabled = False
                lblSearchDistance.Enabled = True
                SearchDistanceList.Enabled = True
                lblSubSectionType.Enabled = False
                SubSectionTypeList.Enabled = False
                lblDistance1.Enabled = False
                Distance1List.Enabled = False
                lblDistance2.Enabled = False
                Distance2List.Enabled = False
                lblStationIncrement.Enabled = False
                StationIncrementList.Enabled = False
                lblOverlap.Enabled = False
                OverlapList.Enabled = False

                lblStation1.Enabled = True
                Station1.Enabled = True
                lblStation2.Enabled = True
                Station2.Enabled = True
                lblX1.Enabled = False
                X1.Enabled = False
                lblY1.Enabled = False
                Y1.Enabled = False
                lblX2.Enabled = False
                X2.Enabled = False
                lblY2.Enabled = False
                Y2.Enabled = False

                ProjectPointsOnly.Enabled = True
                CoordinatesList.Enabled = True
                Overwrite.Enabled = True
                AlternativeDBList.Enabled = True

            ElseIf PointSearchMethodList.SelectedValue = 10 Then

                'Enkeltpunkter

                lblAlignment.Enabled = False
                ' Value 10 disables every method-specific input, leaving only the four general
                ' options at the end of the branch enabled.
                AlignmentList.Enabled = False
                lblSearchDistance.Enabled = False
                SearchDistanceList.Enabled = False
                lblSubSectionType.Enabled = False
                SubSectionTypeList.Enabled = False
                lblDistance1.Enabled = False
                Distance1List.Enabled = False
                lblDistance2.Enabled = False
                Distance2List.Enabled = False
                lblStationIncrement.Enabled = False
                StationIncrementList.Enabled = False
                lblOverlap.Enabled = False
                OverlapList.Enabled = False

                lblStation1.Enabled = False
                Station1.Enabled = False
                lblStation2.Enabled = False
                Station2.Enabled = False
                lblX1.Enabled = False
                X1.Enabled = False
                lblY1.Enabled = False
                Y1.Enabled = False
                lblX2.Enabled = False
                X2.Enabled = False
                lblY2.Enabled = False
                Y2.Enabled = False

                ProjectPointsOnly.Enabled = True
                CoordinatesList.Enabled = True
                Overwrite.Enabled = True
                AlternativeDBList.Enabled = True

            ElseIf PointSearchMethodList.SelectedValue = 20 Then

                'Verktøy

                lblAlignment.Enabled = False
                ' Value 20 disables everything this handler touches, including the four general
                ' options.
                AlignmentList.Enabled = False
                lblSearchDistance.Enabled = False
                SearchDistanceList.Enabled = False
                lblSubSectionType.Enabled = False
                SubSectionTypeList.Enabled = False
                lblDistance1.Enabled = False
                Distance1List.Enabled = False
                lblDistance2.Enabled = False
                Distance2List.Enabled = False
                lblStationIncrement.Enabled = False
                StationIncrementList.Enabled = False
                lblOverlap.Enabled = False
                OverlapList.Enabled = False

                lblStation1.Enabled = False
                Station1.Enabled = False
                lblStation2.Enabled = False
                Station2.Enabled = False
                lblX1.Enabled = False
                X1.Enabled = False
                lblY1.Enabled = False
                Y1.Enabled = False
                lblX2.Enabled = False
                X2.Enabled = False
                lblY2.Enabled = False
                Y2.Enabled = False

                ProjectPointsOnly.Enabled = False
                CoordinatesList.Enabled = False
                Overwrite.Enabled = False
                AlternativeDBList.Enabled = False

            End If

            ' Re-applies the sub-section rules after the method branch, and also re-stores the
            ' current sub-section type in Section. Because it runs last, its settings for the
            ' Distance1, Distance2, StationIncrement and Overlap pairs replace the ones above
            ' unless Loading makes it return early. For example, method 1 with sub-section type 0
            ' ends with those four pairs disabled, even though the branch for method 1 enabled
            ' them.
            SubSectionTypeList_SelectedIndexChanged(sender, e)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs both from the list's own change event and from a direct call by the method handler. The
    ''' Distance3 pair is set only here and is never touched by the method handler.
    ''' </summary>
    Private Sub SubSectionTypeList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SubSectionTypeList.SelectedIndexChanged

        Try

            ' While Loading is True the handler returns before touching Section or any control, so
            ' the enable states left by the method handler stay as they were.
            If Loading Then Exit Sub

            ' Stores the raw selected value in the shared Section object before any branch runs.
            ' The type is therefore kept even when the value matches none of the branches below.
            Section.SubSectionType = SubSectionTypeList.SelectedValue

            ' Values 0, 1 and 2 each set all three distance pairs, the increment and the overlap.
            ' Any other value leaves those controls as the method handler left them.
            If SubSectionTypeList.SelectedValue = 0 Then

                'Hele seksjon

                lblDistance1.Enabled = False
                ' Type 0 disables every input that depends on the sub-section type.
                Distance1List.Enabled = False
                lblDistance2.Enabled = False
                Distance2List.Enabled = False
                lblDistance3.Enabled = False
                Distance3List.Enabled = False
                lblStationIncrement.Enabled = False
                StationIncrementList.Enabled = False
                lblOverlap.Enabled = False
                OverlapList.Enabled = False

            ElseIf SubSectionTypeList.SelectedValue = 1 Then

                'Jevne mellomrom

                lblDistance1.Enabled = False
                ' Type 1 uses only the station increment and the overlap; all three distances are
                ' off.
                Distance1List.Enabled = False
                lblDistance2.Enabled = False
                Distance2List.Enabled = False
                lblDistance3.Enabled = False
                Distance3List.Enabled = False
                lblStationIncrement.Enabled = True
                StationIncrementList.Enabled = True
                lblOverlap.Enabled = True
                OverlapList.Enabled = True

            ElseIf SubSectionTypeList.SelectedValue = 2 Then

                'Position prosentvis langs alignement eller i polygon

                lblDistance1.Enabled = True
                ' Type 2 is the reverse of type 1: all three distances on, increment and overlap
                ' off.
                Distance1List.Enabled = True
                lblDistance2.Enabled = True
                Distance2List.Enabled = True
                lblDistance3.Enabled = True
                Distance3List.Enabled = True
                lblStationIncrement.Enabled = False
                StationIncrementList.Enabled = False
                lblOverlap.Enabled = False
                OverlapList.Enabled = False

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Although named for bAdd, this handler is wired to bSearch's Click event, so pressing bSearch
    ''' is what triggers section creation.
    ''' </summary>
    Private Sub bAdd_Click(sender As Object, e As EventArgs) Handles bSearch.Click

        ' The work is done in CreateSection; this handler only passes True and changes no controls
        ' of its own.
        CreateSection(True)

    End Sub

End Class
