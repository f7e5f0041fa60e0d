''' <summary>
''' Pairs a data row with its row state, initially Unchanged.
''' </summary>
Public Class JupiterObject
    Public RowState As DataRowState
    Public DataRow As DataRow
    Public Sub New()
        RowState = DataRowState.Unchanged
    End Sub
End Class
