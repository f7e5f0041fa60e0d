Imports Telerik.Pivot.Core

''' <summary>
''' Orders the pivot's groups by their names (FormPivot sets it on every group description).
''' Names of different kinds compare as text.
''' </summary>
Public Class GroupNameComparer
    Inherits GroupComparer

    Public Overrides Function CompareGroups(results As IAggregateResultProvider, left As IGroup, right As IGroup, axis As PivotAxis) As Integer
        Dim A As Object = If(left Is Nothing, Nothing, left.Name)
        Dim B As Object = If(right Is Nothing, Nothing, right.Name)
        If A Is Nothing OrElse B Is Nothing Then Return If(A Is Nothing, If(B Is Nothing, 0, -1), 1)
        If A.GetType Is B.GetType AndAlso TypeOf A Is IComparable Then Return CType(A, IComparable).CompareTo(B)
        Return String.Compare(A.ToString, B.ToString, StringComparison.CurrentCulture)
    End Function

End Class
