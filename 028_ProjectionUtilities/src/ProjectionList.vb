' Builds one Projection per active Projections row, ordered by ProjectionGroup, Sequence and
' Projection. Load clears the list first, so calling it again replaces the contents instead of
' appending. Errors go to MsgBox, which can leave the list partly filled.
Option Strict On

Public Class ProjectionList

    Public Connect As String
    Public Projections As List(Of Projection) = New List(Of Projection)

    Sub New(Connect As String)
        Try
            Me.Connect = Connect
            Call Load()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load()
        Dim ErrMsg As String = ""
        Dim DT As DataTable

        Try
            Projections.Clear()

            DT = (New DBUtilities.dbTable(Connect, "SELECT * FROM Projections WHERE ACTIVE <> 0 ORDER BY ProjectionGroup, Sequence, Projection", "Projections", True, False, ErrMsg, Nothing)).DataTable

            For Each DR As DataRow In DT.Rows
                Projections.Add(New Projection(DR))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
