' Copies point data between two databases that have been searched and loaded into two tree views.
' Synchronize reads the form's options into fields, stops unless both trees have a root node, and
' opens an HTML log in the working folder. It then picks an export routine by run mode and saves
' the affected point data set. Afterwards it re-runs the search and closes the log. For modes 1
' and 2 it records the run in the second database's Imports table through ImportDatabaseLog, and
' it shows the log in the embedded browser.
Option Compare Text
Imports DBUtilities
Imports System.ComponentModel
Imports SharpMap.Layers
Imports SharpMap.Data.Providers
Imports SharpMap.Utilities.Wms
Imports System.IO
Imports System.Net.Http
Imports System.Data
Imports MapUtilities2.MapUtilities
Imports System.Data.SqlClient
Imports System.Text
Imports Newtonsoft.Json
Imports LogUtilities
Imports PointUtilities
Imports MetaDataUtilities2
Imports SegYUtilities.SegY

Partial Public Class FormSynchronize
    Inherits Telerik.WinControls.UI.RadForm
#Region "Private variables"
#End Region

#Region "Synchronize"
    Private Sub Synchronize()
        Dim Message As String = ""

        Try
            ' The checkbox and list values are read once here, so the whole run uses one fixed set
            ' of options.
            AllowInserts = CheckAllowInserts.Checked
            AllowUpdates = CheckAllowUpdates.Checked
            OverwriteIfNull = CheckOverwriteIfNull.Checked
            PointsOnly = CheckPointsOnly.Checked
            ActivePointsOnly = CheckActivePointsOnly.Checked
            IncludeDocuments = CheckIncludeDocuments.Checked
            DataOwner = Trim(DataOwnerList.SelectedValue)
            ' Reset on every run so that only mode 9 leaves it True; otherwise a previous mode 9
            ' run would still be in effect.
            NewKeyValues = False
            If Me.DBTree1.Nodes.Count = 0 Or Me.DBTree2.Nodes.Count = 0 Then
                If sys.Setup = "DK" Then
                    MsgBox("Du skal lave en søgning på data i de to databaser, før du kan synkronisere data", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("You must perform a search in the two databases, before you can synchronize data", MsgBoxStyle.Exclamation)
                End If

            End If
            ' The warning above does not return, so these two checks are what end the run when
            ' either tree is empty.
            If Me.DBTree1.Nodes.Count = 0 Then Exit Sub
            If Me.DBTree2.Nodes.Count = 0 Then Exit Sub

            cFormMain.Msg.Text = "Synchronizing. Please wait ..."
            Me.Cursor = Cursors.WaitCursor
            ' DoEvents lets the status text and wait cursor repaint before the long export blocks
            ' the UI thread.
            System.Windows.Forms.Application.DoEvents()

            ' The timestamp is kept to the minute, in braces, so runs started in the same minute
            ' get the same file name.
            LogFileName = sys.WrkPath & "\Synchronize_{" & Format(Now, "yyyyMMdd-HHmm") & "}_Log.htm"
            LogFile = New LogFile(LogFileName, sys.WrkPath)
            LogFile.AddHeader("Synchronizing Data", "H4")
            LogFile.AddMessage("Database1: " & DB1.DBFormat.DBFormat & " > " & DB1.DBShort & "  (" & DB1.DBUsername & ")")
            LogFile.AddMessage("Database2: " & DB2.DBFormat.DBFormat & " > " & DB2.DBShort & "  (" & DB2.DBUsername & ")")
            LogFile.AddLine()

            Dim Node1, Node2 As Telerik.WinControls.UI.RadTreeNode
            ' Only the root node of each tree is passed on, as the starting point for the export
            ' routines.
            Node1 = Me.DBTree1.Nodes(0)
            Node2 = Me.DBTree2.Nodes(0)

            ' Modes 1, 2 and 9 make the same calls. Mode 9 differs here only by setting
            ' NewKeyValues first. If Projects2 is Nothing, Exit Sub skips the search refresh, the
            ' log close and the browser display, but Finally still restores the cursor.
            If Me.RunMode.SelectedValue = 1 Then '   ***** 1 = Eksport nye punkter til DB2
                Export(Node1, Node2, Nothing)
                If IsNothing(Projects2) Then Exit Sub
                Projects2.PointDataSet.Save(cFormMain, LogFile)
            ElseIf Me.RunMode.SelectedValue = 2 Then '   **** 2 = Eksport alle punkter til DB2
                Export(Node1, Node2, Nothing)
                If IsNothing(Projects2) Then Exit Sub
                Projects2.PointDataSet.Save(cFormMain, LogFile)
            ElseIf Me.RunMode.SelectedValue = 9 Then '   **** 9 = Eksporter alle punkter.  Opret  nye interne ID´er i Projects2 database
                NewKeyValues = True
                Export(Node1, Node2, Nothing)
                If IsNothing(Projects2) Then Exit Sub
                Projects2.PointDataSet.Save(cFormMain, LogFile)
            ElseIf Me.RunMode.SelectedValue = 3 Then '   ***** 3 = Export from GeoGIS to Jupiter
                JupiterUtilities2.DMP.BBServiceTest = Nothing
                JupiterUtilities2.DMP.BBServiceProd = Nothing
                Dim PointCount As Integer = 0
                Dim AnalysisSampleCount As Integer = 0
                ' These totals only set the maximum of the two progress bars. For example, two
                ' projects with 10 and 5 active points give 15. When IncludeAnalysisSamples is
                ' False the second bar gets a maximum of 0.
                If ActivePointsOnly = True Then
                    For i = 0 To Projects1.Projects.Count - 1
                        PointCount += Projects1.Projects(i).ActivePointsCount
                    Next
                    If IncludeAnalysisSamples = False Then
                        AnalysisSampleCount = 0
                    Else
                        If ActiveSamplesOnly = True Then
                            For i = 0 To Projects1.Projects.Count - 1
                                AnalysisSampleCount += Projects1.Projects(i).ActivePointsActiveAnalysisSampleCount
                            Next
                        Else
                            For i = 0 To Projects1.Projects.Count - 1
                                AnalysisSampleCount += Projects1.Projects(i).ActivePointsAnalysisSamplesCount
                            Next
                        End If
                    End If
                Else
                    For i = 0 To Projects1.Projects.Count - 1
                        PointCount += Projects1.Projects(i).PointsCount
                    Next
                    If IncludeAnalysisSamples = False Then
                        AnalysisSampleCount = 0
                    Else
                        If ActiveSamplesOnly = True Then
                            For i = 0 To Projects1.Projects.Count - 1
                                AnalysisSampleCount += Projects1.Projects(i).ActiveAnalysisSamplesCount
                            Next
                        Else
                            For i = 0 To Projects1.Projects.Count - 1
                                AnalysisSampleCount += Projects1.Projects(i).AnalysisSamplesCount
                            Next
                        End If
                    End If
                End If
                cFormMain.ProgressBegin("Exporting Points", 0, PointCount)
                ExportGeoGISJupiter(Node1, Node2, Nothing)
                ' Mode 3 saves Projects1, not Projects2, after each of the two export phases.
                Projects1.PointDataSet.Save(cFormMain, LogFile)
                cFormMain.ProgressEnd()
                cFormMain.ProgressBegin("Exporting Analysis Samples", 0, AnalysisSampleCount)
                ExportGeoGISJupiterAnalysis(Node1, Node2, Nothing)
                Projects1.PointDataSet.Save(cFormMain, LogFile)
                cFormMain.ProgressEnd()
            ElseIf Me.RunMode.SelectedValue = 4 Then
                ExportJupiterGeoGIS(Node1, Node2, Nothing)
                ' Nothing is passed instead of the log, so messages from this save are not written
                ' to the log file.
                Projects2.PointDataSet.Save(cFormMain, Nothing)
            End If
            ' Searching again reloads both trees so they show the data after the save.
            Search(True)
            LogFile.Close()

            If Me.RunMode.SelectedValue = 1 Then
                ' Only modes 1 and 2 are recorded in Imports. A save error turns into Success =
                ' False.
                ImportDatabaseLog(Projects2.PointDataSet.HasError)
            ElseIf Me.RunMode.SelectedValue = 2 Then
                ImportDatabaseLog(Projects2.PointDataSet.HasError)
            End If

            Me.WebBrowser.Navigate(LogFile.Name)


        Catch ex As Exception
            ' Any exception is shown in full. The Finally block clears the status text and cursor
            ' on every path, including the early Exit Sub calls.
            MsgBox(ex.ToString)
        Finally
            cFormMain.Msg.Text = ""
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Public Sub ImportDatabaseLog(HasError As Boolean)
        Dim Message As String = ""
        Try
            ' Top 1 loads at most one existing row, which is enough to give the DataTable its
            ' columns for NewRow. If loading reports a message, the method returns without writing
            ' a record.
            Dim T As New dbTable(ConnectData2, "SELECT Top 1 * From Imports ORDER BY ImportDate DESC", "Imports", True, False, Message, Nothing)
            If Message <> "" Then Exit Sub
            Dim DT As DataTable = T.DataTable
            Dim R As DataRow = DT.NewRow
            ' Each call gets a fresh Guid, so repeated runs never share an ExecuteId.
            R("ExecuteId") = Guid.NewGuid()
            R("Description") = "Database Synchronize"
            R("Filename") = DB1.DBShort & ": " & Me.SearchText.Text
            R("UserId") = sys.UserId
            R("UserName") = sys.UserName
            R("ImportDate") = Now()
            ' The log was closed before this call, so the whole file is read and stored in the Log
            ' column.
            Using sr As New IO.StreamReader(LogFile.Name, System.Text.Encoding.Default)
                R("Log") = sr.ReadToEnd()
            End Using
            R("Success") = Not HasError
            DT.Rows.Add(R)
            T.Save(Message)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region
End Class
