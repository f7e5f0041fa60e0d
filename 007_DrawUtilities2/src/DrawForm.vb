' Holds a form relation id and a where-text for a parent object; the constructor reads both from a
' data row, Save writes them back to a row, and errors are shown in a message box.
Imports Utilities.Strings
Imports System.Data

Public Class DrawForm

  Public FormRelationId As Guid
  Public FormWhere As String

  Private Parent As Object

  Public Sub New(ByVal Parent As Object, ByVal ARow As DataRow)
    Try
      Me.Parent = Parent
      FormRelationId = nz(ARow("FormRelationId"), Guid.Empty)
      FormWhere = nz(ARow("FormWhere"), "")

    Catch ex As Exception : MsgBox(ex.Message)
    End Try
  End Sub

  Public Sub Save(ByVal ARow As DataRow)
    Try
      ARow("FormRelationId") = FormRelationId
      ARow("FormWhere") = nulv(FormWhere, "")

    Catch ex As Exception : MsgBox(ex.Message)
    End Try

  End Sub

End Class
