''' <summary>
''' Shared base holding the wrapped DataRow, two DataRowState fields starting at Unchanged, and a
''' flag starting True.
''' </summary>
Public Class PointObject
    Public RowState As DataRowState = DataRowState.Unchanged
    Public RowState2 As DataRowState = DataRowState.Unchanged
    Public JupiterUpdateAllowed As Boolean = True
    Public DataRow As DataRow
End Class
