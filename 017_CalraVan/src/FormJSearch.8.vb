' Adds the values picked in two lists to comma-separated text boxes without repeating entries, and
' locks the status checkbox while approved values is checked. A list handler acts only while that
' list's Tag equals "Active", and Option Compare Text makes that check ignore case.
Option Compare Text

Imports Telerik.WinControls.UI.Data
Imports Telerik.WinControls.UI

Partial Public Class FormJSearch
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub IntakeUsageList_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles IntakeUsageList.SelectedIndexChanged
        Try
            If CType(IntakeUsageList, Control).Tag = "Active" Then
                Dim StrVar As String = IntakeUsageList.SelectedValue
                Dim Str1 As String = Trim(IntakeUsages.Text)
                ' A blank box, after trimming, takes the selection alone so the text never starts
                ' with a comma.
                If Str1 = "" Then
                    Str1 = StrVar
                Else
                    ' Wrapping both sides in commas matches whole entries only: box "AB,C" with
                    ' selection "A" searches ",AB,C," for ",A,", finds nothing, and becomes
                    ' "AB,C,A".
                    If InStr("," & Str1 & ",", "," & StrVar & ",", CompareMethod.Text) <= 0 Then
                        Str1 &= "," & StrVar
                    End If
                End If
                IntakeUsages.Text = Str1
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Private Sub ExtentList_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles ExtentList.SelectedIndexChanged
        Try
            If CType(ExtentList, Control).Tag = "Active" Then
                Dim StrVar As String = ExtentList.SelectedValue
                Dim Str1 As String = Trim(Extents.Text)
                If Str1 = "" Then
                    Str1 = StrVar
                Else
                    ' The same whole-entry test, ignoring case, as in the intake usage handler.
                    If InStr("," & Str1 & ",", "," & StrVar & ",", CompareMethod.Text) <= 0 Then
                        Str1 &= "," & StrVar
                    End If
                End If
                Extents.Text = Str1
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub cApprovedValues_ToggleStateChanged(sender As System.Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cApprovedValues.ToggleStateChanged
        Try
            ' Checking clears and disables cStatus, while unchecking re-enables it but leaves it
            ' cleared.
            If cApprovedValues.Checked Then
                cStatus.Checked = False
                cStatus.Enabled = False
            Else
                cStatus.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
