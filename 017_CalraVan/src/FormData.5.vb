' Styles the monthly planning cells of a grid row and reports whether the form's bound data holds
' unsaved edits. AddPlanningStyle handles one row and one month per call: it switches on custom
' fill for a fixed set of month-suffixed cells, resets them to white, then recolours them from the
' row's values and from how the month compares to the current time. HasChanges checks the form's
' metadata and dataset in turn, commits the grid's open edit, then counts changed rows in the
' form's table. Option Compare Text makes the string comparisons below case-insensitive.
Option Compare Text

Imports Utilities.Strings

Partial Public Class FormData
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub AddPlanningStyle(ByVal RowInfo As Telerik.WinControls.UI.GridViewDataRowInfo, ByVal y As Integer, ByVal m As Integer)
        Try
            ' Column names carry a two-digit month suffix; for m = 3 this gives "03", so the cells
            ' used are Planned03, PlannedId03 and so on.
            Dim mStr As String = Format(m, "00")

            ' Fill customisation and drawing are turned on so that the BackColor values set below
            ' are painted instead of the theme's fill.
            RowInfo.Cells("Planned" & mStr).Style.CustomizeFill = True
            RowInfo.Cells("Planned" & mStr).Style.DrawFill = True
            RowInfo.Cells("PlannedId" & mStr).Style.CustomizeFill = True
            RowInfo.Cells("PlannedId" & mStr).Style.DrawFill = True
            RowInfo.Cells("PlannedGroups" & mStr).Style.CustomizeFill = True
            RowInfo.Cells("PlannedGroups" & mStr).Style.DrawFill = True
            RowInfo.Cells("SampleDate" & mStr).Style.CustomizeFill = True
            RowInfo.Cells("SampleDate" & mStr).Style.DrawFill = True
            RowInfo.Cells("ExceedsLimits" & mStr).Style.CustomizeFill = True
            RowInfo.Cells("ExceedsLimits" & mStr).Style.DrawFill = True
            RowInfo.Cells("ExceedsAmberValues" & mStr).Style.CustomizeFill = True
            RowInfo.Cells("ExceedsAmberValues" & mStr).Style.DrawFill = True
            RowInfo.Cells("ErrorText" & mStr).Style.CustomizeFill = True
            RowInfo.Cells("ErrorText" & mStr).Style.DrawFill = True
            RowInfo.Cells("WaterSoundingPlanned" & mStr).Style.CustomizeFill = True
            RowInfo.Cells("WaterSoundingPlanned" & mStr).Style.DrawFill = True

            ' Every styled cell's background starts from white, so background colours left from an
            ' earlier pass on the same row do not linger.
            RowInfo.Cells("Planned" & mStr).Style.BackColor = Color.White
            RowInfo.Cells("PlannedId" & mStr).Style.BackColor = Color.White
            RowInfo.Cells("PlannedGroups" & mStr).Style.BackColor = Color.White
            RowInfo.Cells("SampleDate" & mStr).Style.BackColor = Color.White
            RowInfo.Cells("ExceedsLimits" & mStr).Style.BackColor = Color.White
            RowInfo.Cells("ExceedsAmberValues" & mStr).Style.BackColor = Color.White
            RowInfo.Cells("ErrorText" & mStr).Style.BackColor = Color.White
            RowInfo.Cells("WaterSoundingPlanned" & mStr).Style.BackColor = Color.White

            ' Unplanned months are greyed out. A sample date that exists anyway shows as light
            ' blue (150, 150, 255).
            If Not nz(RowInfo.Cells("Planned" & mStr).Value, False) Then
                RowInfo.Cells("PlannedId" & mStr).Style.BackColor = Color.LightGray
                If IsDBNull(RowInfo.Cells("SampleDate" & mStr).Value) Then
                    RowInfo.Cells("PlannedGroups" & mStr).Style.BackColor = Color.LightGray
                    RowInfo.Cells("SampleDate" & mStr).Style.BackColor = Color.LightGray
                Else
                    RowInfo.Cells("PlannedGroups" & mStr).Style.BackColor = Color.FromArgb(150, 150, 255)
                    RowInfo.Cells("SampleDate" & mStr).Style.BackColor = Color.FromArgb(150, 150, 255)
                End If

                ' Only counts above 4 turn the text red, so a count of 4 stays grey. For amber
                ' values, any count above 0 is flagged.
                If nz(RowInfo.Cells("ExceedsLimits" & mStr).Value, 0) > 4 Then
                    RowInfo.Cells("ExceedsLimits" & mStr).Style.ForeColor = Color.Red
                Else
                    RowInfo.Cells("ExceedsLimits" & mStr).Style.BackColor = Color.LightGray
                End If
                If nz(RowInfo.Cells("ExceedsAmberValues" & mStr).Value, 0) > 0 Then
                    RowInfo.Cells("ExceedsAmberValues" & mStr).Style.ForeColor = Color.Violet
                Else
                    RowInfo.Cells("ExceedsAmberValues" & mStr).Style.BackColor = Color.LightGray
                End If
                RowInfo.Cells("ErrorText" & mStr).Style.BackColor = Color.LightGray

            Else
                If nz(RowInfo.Cells("ExceedsLimits" & mStr).Value, 0) > 4 Then
                    RowInfo.Cells("ExceedsLimits" & mStr).Style.ForeColor = Color.Red
                    RowInfo.Cells("PlannedGroups" & mStr).Style.ForeColor = Color.Red
                End If
                If nz(RowInfo.Cells("ExceedsAmberValues" & mStr).Value, 0) > 0 Then
                    RowInfo.Cells("ExceedsAmberValues" & mStr).Style.ForeColor = Color.Violet
                    RowInfo.Cells("PlannedGroups" & mStr).Style.ForeColor = Color.Violet
                End If
                ' A planned month is overdue once the first of the following month has passed; for
                ' m = 3 the cut-off is the start of April in year y. An overdue month with no
                ' sample date turns red only if groups were planned. A month that has begun and
                ' has a sample date turns green.
                If DateAdd(DateInterval.Month, 1, DateSerial(y, m, 1)) < Now AndAlso IsDBNull(RowInfo.Cells("SampleDate" & mStr).Value) Then
                    If nz(RowInfo.Cells("PlannedGroups" & mStr).Value, "") <> "" Then
                        RowInfo.Cells("Planned" & mStr).Style.BackColor = Color.Red
                        RowInfo.Cells("SampleDate" & mStr).Style.BackColor = Color.Red
                    End If
                ElseIf DateSerial(y, m, 1) < Now AndAlso Not IsDBNull(RowInfo.Cells("SampleDate" & mStr).Value) Then
                    RowInfo.Cells("Planned" & mStr).Style.BackColor = Color.LightGreen
                    RowInfo.Cells("SampleDate" & mStr).Style.BackColor = Color.LightGreen
                End If
                ' Non-empty error text turns the background of both the groups cell and the error
                ' cell pink.
                If nz(RowInfo.Cells("ErrorText" & mStr).Value, "") <> "" Then
                    RowInfo.Cells("PlannedGroups" & mStr).Style.BackColor = Color.LightPink
                    RowInfo.Cells("ErrorText" & mStr).Style.BackColor = Color.LightPink
                End If
                ' Water sounding is judged only after the month is over. The planned cell turns
                ' green when that month's WaterSounding cell is set, and red otherwise.
                If DateAdd(DateInterval.Month, 1, DateSerial(y, m, 1)) < Now AndAlso nz(RowInfo.Cells("WaterSoundingPlanned" & mStr).Value, False) Then
                    If nz(RowInfo.Cells("WaterSounding" & mStr).Value, False) Then

                        RowInfo.Cells("WaterSoundingPlanned" & mStr).Style.BackColor = Color.LightGreen
                    Else
                        RowInfo.Cells("WaterSoundingPlanned" & mStr).Style.BackColor = Color.Red

                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub RadGrid_Validated(sender As Object, e As EventArgs) Handles RadGrid.Validated

    End Sub

    Public Function HasChanges() As Boolean
        Try
            If IsNothing(metaForm) Then Return False
            If metaForm.FormReadOnly Then Return False
            If IsNothing(DSet) OrElse IsNothing(DSet.DataSet) Then Return False

            ' Committing the grid's open edit pushes a half-typed value into the dataset first;
            ' without this, GetChanges would miss the edit in progress.
            RadGrid.EndEdit()

            ' GetChanges returns Nothing when the dataset has no changes, which also protects the
            ' Tables lookup below.
            If IsNothing(DSet.DataSet.GetChanges) Then Return False

            If IsNothing(DSet.TableName) Then Return False

            ' Only rows of the form's own table are counted, so changes in other tables of the
            ' dataset leave the result False.
            Dim iRowCount As Integer = DSet.DataSet.GetChanges.Tables(DSet.TableName).Rows.Count
            If iRowCount = 0 Then Return False

            Return True
        Catch ex As Exception
            ' Any failure is shown to the user and reported as no changes.
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

End Class
