Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Colours a node by the row state of its object, as the form's legend shows: data in 1. not in 2.
    ''' (added) lime green, modified data light blue, data in 2. not in 1. (deleted) light salmon.
    ''' </summary>
    Private Sub FormatNode(Node As RadTreeNode)
        Try
            If IsNothing(Node.Tag) Then Exit Sub
            Select Case CType(Node.Tag.RowState, DataRowState)
                Case DataRowState.Added
                    Node.BackColor = Color.LimeGreen
                Case DataRowState.Modified
                    Node.BackColor = Color.LightBlue
                Case DataRowState.Deleted
                    Node.BackColor = Color.LightSalmon
                Case Else
                    Node.BackColor = Color.White
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A node whose object will be written (added, modified or deleted) is drawn bold, others regular.
    ''' </summary>
    Private Sub FormatNodeUpdate(Node As RadTreeNode)
        Try
            If IsNothing(Node.Tag) Then Exit Sub
            If CType(Node.Tag.RowState, DataRowState) = DataRowState.Unchanged Then
                Node.Font = New Font("Segoe UI", 8.25!, FontStyle.Regular)
            Else
                Node.Font = New Font("Segoe UI", 8.25!, FontStyle.Bold)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
