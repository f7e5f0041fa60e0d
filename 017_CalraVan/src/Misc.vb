' Rewrites the PublicNo of points joined to their projects. Each value that IsDGUNr accepts is
' replaced by GetDGUNr's result when the two differ, and progress is shown in the main form's
' status text. The whole table is saved once at the end.
Imports System.Windows.Forms
Imports DBUtilities
Imports Utilities

Module Misc

  Public Sub UpdatePublicNo(ByVal ConnectData As String)
    Try
      Dim i As Integer = 0
      Dim ErrorText As String = ""

      Dim t As New dbTable(ConnectData, "SELECT Points.*, Projects.ProjectNo FROM (Points INNER JOIN Projects ON (Points.ProjectId = Projects.ProjectId)) WHERE PublicNo Is Not Null ORDER BY ProjectNo, PointNo", "Points", True, False, ErrorText, Nothing)
      Dim dt As DataTable = t.DataTable

      For Each r As DataRow In dt.Rows
        If Not IsDBNull(r("PublicNo")) AndAlso IsDGUNr(r("PublicNo")) Then
          Dim s As String = GetDGUNr(r("PublicNo"))
          If s <> r("PublicNo") Then
            i = i + 1
            r("PublicNo") = s
            GlobalSettings.cFormMain.Msg.Text = ("Opdaterer: " & i & "       ") + r("ProjectNo") + " - " + r("PointNo") + " > " + r("PublicNo")
            ' Lets the status text repaint while a long loop runs.
            Application.DoEvents()
          End If
        End If
      Next

      ' An exception earlier skips this save, so no changed row is stored.
      t.Save(ErrorText)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

End Module
