' Builds header mask strings from the user's choices on the pivot helper form. Each RowHeaderN
' selection handler, for N from 5 to 14, wraps the chosen value as &[value] and appends it to the
' matching RowHeaderMaskN text box, so repeated picks build up into a space-separated list. Each
' bColumnHeaderMaskClearN button, for N from 0 to 9, empties the matching ColumnHeaderMaskN box.
' The selection handlers read the form's Loading flag first, so selection changes made while
' Loading is True leave the masks untouched. Option Compare Text makes the string equality tests
' here case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports DBUtilities
Imports MetaDataUtilities2
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Imports TelerikDataUtilities

Partial Public Class FormPivotHelper
    Inherits RadForm

    ''' <summary>
    ''' Adds one token for each selection change. Nothing checks for a token that is already there,
    ''' so picking the same value twice appends it twice. Example: with the mask at "&amp;[Region]",
    ''' picking "Year" gives "&amp;[Region] &amp;[Year]".
    ''' </summary>
    Private Sub RowHeader5_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles RowHeader5.SelectedIndexChanged
        ' Ignores changes raised while the form is being filled, so populating or presetting the
        ' list writes no tokens into the mask.
        If Loading Then Exit Sub
        ' An empty selected value, as when the selection is cleared, adds nothing rather than an
        ' empty &[] token.
        If RowHeader5.SelectedValue = "" Then Exit Sub
        Dim valueToAdd As String = "&[" + RowHeader5.SelectedValue + "]"
        ' The space separator goes in only after existing text, so the first token never has a
        ' leading space.
        If RowHeaderMask5.Text = "" Then
            RowHeaderMask5.Text = valueToAdd
        Else
            RowHeaderMask5.Text = RowHeaderMask5.Text + " " + valueToAdd
        End If
    End Sub

    ''' <summary>
    ''' Follows the same append rules as the RowHeader5 handler, with RowHeaderMask6 as the target.
    ''' </summary>
    Private Sub RowHeader6_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles RowHeader6.SelectedIndexChanged
        If Loading Then Exit Sub
        If RowHeader6.SelectedValue = "" Then Exit Sub
        Dim valueToAdd As String = "&[" + RowHeader6.SelectedValue + "]"
        If RowHeaderMask6.Text = "" Then
            RowHeaderMask6.Text = valueToAdd
        Else
            RowHeaderMask6.Text = RowHeaderMask6.Text + " " + valueToAdd
        End If
    End Sub

    ''' <summary>
    ''' Same rules, with RowHeaderMask7 as the target. Each list is tied by name to its own mask
    ''' box.
    ''' </summary>
    Private Sub RowHeader7_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles RowHeader7.SelectedIndexChanged
        If Loading Then Exit Sub
        If RowHeader7.SelectedValue = "" Then Exit Sub
        Dim valueToAdd As String = "&[" + RowHeader7.SelectedValue + "]"
        If RowHeaderMask7.Text = "" Then
            RowHeaderMask7.Text = valueToAdd
        Else
            RowHeaderMask7.Text = RowHeaderMask7.Text + " " + valueToAdd
        End If
    End Sub

    ''' <summary>
    ''' Same rules, with RowHeaderMask8 as the target.
    ''' </summary>
    Private Sub RowHeader8_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles RowHeader8.SelectedIndexChanged
        If Loading Then Exit Sub
        If RowHeader8.SelectedValue = "" Then Exit Sub
        Dim valueToAdd As String = "&[" + RowHeader8.SelectedValue + "]"
        If RowHeaderMask8.Text = "" Then
            RowHeaderMask8.Text = valueToAdd
        Else
            RowHeaderMask8.Text = RowHeaderMask8.Text + " " + valueToAdd
        End If
    End Sub

    ''' <summary>
    ''' Same rules, with RowHeaderMask9 as the target.
    ''' </summary>
    Private Sub RowHeader9_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles RowHeader9.SelectedIndexChanged
        If Loading Then Exit Sub
        If RowHeader9.SelectedValue = "" Then Exit Sub
        Dim valueToAdd As String = "&[" + RowHeader9.SelectedValue + "]"
        If RowHeaderMask9.Text = "" Then
            RowHeaderMask9.Text = valueToAdd
        Else
            RowHeaderMask9.Text = RowHeaderMask9.Text + " " + valueToAdd
        End If
    End Sub

    ''' <summary>
    ''' Same rules, with RowHeaderMask10 as the target.
    ''' </summary>
    Private Sub RowHeader10_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles RowHeader10.SelectedIndexChanged
        If Loading Then Exit Sub
        If RowHeader10.SelectedValue = "" Then Exit Sub
        Dim valueToAdd As String = "&[" + RowHeader10.SelectedValue + "]"
        If RowHeaderMask10.Text = "" Then
            RowHeaderMask10.Text = valueToAdd
        Else
            RowHeaderMask10.Text = RowHeaderMask10.Text + " " + valueToAdd
        End If
    End Sub

    ''' <summary>
    ''' Same rules, with RowHeaderMask11 as the target.
    ''' </summary>
    Private Sub RowHeader11_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles RowHeader11.SelectedIndexChanged
        If Loading Then Exit Sub
        If RowHeader11.SelectedValue = "" Then Exit Sub
        Dim valueToAdd As String = "&[" + RowHeader11.SelectedValue + "]"
        If RowHeaderMask11.Text = "" Then
            RowHeaderMask11.Text = valueToAdd
        Else
            RowHeaderMask11.Text = RowHeaderMask11.Text + " " + valueToAdd
        End If
    End Sub

    ''' <summary>
    ''' Same rules, with RowHeaderMask12 as the target.
    ''' </summary>
    Private Sub RowHeader12_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles RowHeader12.SelectedIndexChanged
        If Loading Then Exit Sub
        If RowHeader12.SelectedValue = "" Then Exit Sub
        Dim valueToAdd As String = "&[" + RowHeader12.SelectedValue + "]"
        If RowHeaderMask12.Text = "" Then
            RowHeaderMask12.Text = valueToAdd
        Else
            RowHeaderMask12.Text = RowHeaderMask12.Text + " " + valueToAdd
        End If
    End Sub

    ''' <summary>
    ''' Same rules, with RowHeaderMask13 as the target.
    ''' </summary>
    Private Sub RowHeader13_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles RowHeader13.SelectedIndexChanged
        If Loading Then Exit Sub
        If RowHeader13.SelectedValue = "" Then Exit Sub
        Dim valueToAdd As String = "&[" + RowHeader13.SelectedValue + "]"
        If RowHeaderMask13.Text = "" Then
            RowHeaderMask13.Text = valueToAdd
        Else
            RowHeaderMask13.Text = RowHeaderMask13.Text + " " + valueToAdd
        End If
    End Sub

    ''' <summary>
    ''' Same rules, with RowHeaderMask14 as the target, the last of the ten row handlers.
    ''' </summary>
    Private Sub RowHeader14_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles RowHeader14.SelectedIndexChanged
        If Loading Then Exit Sub
        If RowHeader14.SelectedValue = "" Then Exit Sub
        Dim valueToAdd As String = "&[" + RowHeader14.SelectedValue + "]"
        If RowHeaderMask14.Text = "" Then
            RowHeaderMask14.Text = valueToAdd
        Else
            RowHeaderMask14.Text = RowHeaderMask14.Text + " " + valueToAdd
        End If
    End Sub

    ''' <summary>
    ''' Clears the whole mask at once rather than removing its last token, so one mistaken pick
    ''' means rebuilding the list. After clearing, an empty box again takes the next token without a
    ''' separator.
    ''' </summary>
    Private Sub bColumnHeaderMaskClear0_Click(sender As Object, e As EventArgs) Handles bColumnHeaderMaskClear0.Click
        ColumnHeaderMask0.Text = ""
    End Sub

    ''' <summary>
    ''' Resets ColumnHeaderMask1 only. Each button is wired by name to a single mask box.
    ''' </summary>
    Private Sub bColumnHeaderMaskClear1_Click(sender As Object, e As EventArgs) Handles bColumnHeaderMaskClear1.Click
        ColumnHeaderMask1.Text = ""
    End Sub

    Private Sub bColumnHeaderMaskClear2_Click(sender As Object, e As EventArgs) Handles bColumnHeaderMaskClear2.Click
        ColumnHeaderMask2.Text = ""
    End Sub

    Private Sub bColumnHeaderMaskClear3_Click(sender As Object, e As EventArgs) Handles bColumnHeaderMaskClear3.Click
        ColumnHeaderMask3.Text = ""
    End Sub

    Private Sub bColumnHeaderMaskClear4_Click(sender As Object, e As EventArgs) Handles bColumnHeaderMaskClear4.Click
        ColumnHeaderMask4.Text = ""
    End Sub

    ''' <summary>
    ''' These clear handlers do not check Loading, so they act whenever their button is clicked.
    ''' </summary>
    Private Sub bColumnHeaderMaskClear5_Click(sender As Object, e As EventArgs) Handles bColumnHeaderMaskClear5.Click
        ColumnHeaderMask5.Text = ""
    End Sub

    Private Sub bColumnHeaderMaskClear6_Click(sender As Object, e As EventArgs) Handles bColumnHeaderMaskClear6.Click
        ColumnHeaderMask6.Text = ""
    End Sub

    Private Sub bColumnHeaderMaskClear7_Click(sender As Object, e As EventArgs) Handles bColumnHeaderMaskClear7.Click
        ColumnHeaderMask7.Text = ""
    End Sub

    Private Sub bColumnHeaderMaskClear8_Click(sender As Object, e As EventArgs) Handles bColumnHeaderMaskClear8.Click
        ColumnHeaderMask8.Text = ""
    End Sub

    Private Sub bColumnHeaderMaskClear9_Click(sender As Object, e As EventArgs) Handles bColumnHeaderMaskClear9.Click
        ' Last of the ten clear buttons, resetting ColumnHeaderMask9.
        ColumnHeaderMask9.Text = ""
    End Sub


End Class
