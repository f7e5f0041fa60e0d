' Runs the synchronise step of the two-tree comparison. It refuses to start until both trees are
' filled, then opens a minute-stamped HTML log in the work folder. It passes the two root nodes to
' the export routine that matches the run mode and saves the target dataset. Finally it searches
' again into the same log, so the trees show what still differs, and shows the log in the form's
' browser.
Option Compare Text

Imports LogUtilities
Imports MetaDataUtilities2
Imports DBUtilities
Imports CalraVan.GlobalSettings
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI
Imports Utilities

Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Moves the checked nodes of DBTree1 into the second database as the run mode says, saves the
    ''' target, then searches again into the same log so the trees show what is left to move.
    ''' </summary>
    Private Sub bSynchronize_Click(sender As Object, e As EventArgs) Handles bSynchronize.Click
        Try
            ' Or, not OrElse, so both counts are read; if either tree is empty the run stops
            ' before any log file is made.
            If DBTree1.Nodes.Count = 0 Or DBTree2.Nodes.Count = 0 Then
                If sys.Setup = "DK" Then
                    MsgBox("Du skal lave en søgning på data i de to databaser, før du kan synkronisere data", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("You must perform a search in the two databases, before you can synchronize data", MsgBoxStyle.Exclamation)
                End If
                Exit Sub
            End If

            cFormMain.Msg.Text = "Synchronizing. Please wait ..."
            Cursor = Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()

            ' The name only goes down to the minute, so two runs started in the same minute open a
            ' log with the same name.
            LogFileName = sys.WrkPath & "\Synchronize_{" & Format(Now, "yyyyMMdd-HHmm") & "}_Log.htm"
            LogFile = New LogUtilities.LogFile(LogFileName, sys.WrkPath)
            LogFile.AddHeader("Synchronizing Data", "H4")
            If Not IsNothing(DB1) Then LogFile.AddMessage("Database1: " & DB1.DBFormat.DBFormat & " > " & DB1.DBShort)
            If Not IsNothing(DB2) Then LogFile.AddMessage("Database2: " & DB2.DBFormat.DBFormat & " > " & DB2.DBShort)
            LogFile.AddLine()

            Dim Node1 As RadTreeNode = DBTree1.Nodes(0)
            Dim Node2 As RadTreeNode = DBTree2.Nodes(0)
            Dim ErrMessage As String = ""

            ' Modes 1 and 2 set NewKeyValues to False and mode 9 sets it to True, so the flag
            ' never carries over from an earlier run. Any other mode skips every export but still
            ' searches and shows the log.
            If RunMode.SelectedValue = 1 Or RunMode.SelectedValue = 2 Or RunMode.SelectedValue = 9 Then
                ' Jar or CalraVan points into CalraVan projects (9 merges into the target point).
                NewKeyValues = (RunMode.SelectedValue = 9)
                ExportGeoGISGeoGIS(Node1, Node2, Nothing)
                Projects2.PointDataSet.Save(cFormMain, LogFile)
            ElseIf RunMode.SelectedValue = 3 Then
                ' CalraVan projects into Jupiter localities; the Jupiter keys go back to the source.
                ExportGeoGISJupiter(Node1, Node2, Nothing)
                ' The Jupiter save reports problems through ErrMessage rather than the log, so
                ' they are written to the log after the branch.
                JupiterList2.JupiterDataSet.Save(cFormMain, ErrMessage)
                ' The source project is saved as well only when SaveJupiterKeys is set.
                If SaveJupiterKeys Then Projects1.PointDataSet.Save(cFormMain, LogFile)
            ElseIf RunMode.SelectedValue = 4 Or RunMode.SelectedValue = 5 Then
                ExportJupiterGeoGIS(Node1, Node2, Nothing)
                Projects2.PointDataSet.Save(cFormMain, LogFile)
            ElseIf RunMode.SelectedValue = 8 Then
                ExportJupiterJupiter(Node1, Node2, Nothing)
                JupiterList2.JupiterDataSet.Save(cFormMain, ErrMessage)
            End If
            If ErrMessage <> "" Then LogFile.AddMessage(ErrMessage)

            ' Search writes into the same log, so it has to run before LogFile.Close.
            Search(True)
            LogFile.Close()
            WebBrowser.Navigate(LogFile.Name)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs even when an export throws, so the status text and the cursor are always reset.
            cFormMain.Msg.Text = ""
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
