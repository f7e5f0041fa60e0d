''' <summary>
''' Holds an arbitrary item together with an optional DataRow and a row state that starts as
''' Unchanged.
''' </summary>
Public Class JupiterObject

    Public RowState As DataRowState = DataRowState.Unchanged
    Public DataRow As DataRow
    Public Item As Object

    Public Sub New()

    End Sub

    Public Sub New(ByVal Item As Object)
        Me.Item = Item
    End Sub

End Class
