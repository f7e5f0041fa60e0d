' Exports checked analysis rows from the first database tree to Jupiter sample objects, and
' handles the form events that drive the comparison between two databases. The export walks the
' checked nodes of DBTree1 recursively. For each node it finds the matching node in DBTree2
' through FindJupiterNode, and it passes the Jupiter sample it creates or finds down to its child
' nodes, so analysis values are always saved under their parent sample. Choosing either database
' clears both trees and both property grids, so any comparison must be rebuilt after a new
' selection. The two property grids colour each item by comparing it with the same-named item in
' the other grid. Option Compare Text makes the string comparisons in this file case-insensitive,
' including the DBFormat, Filter and point-type tests.
Option Compare Text

Imports MetaDataUtilities2
Imports DBUtilities
Imports Utilities
Imports KortforsyningenUtilities
Imports JupiterUtilities2
Imports PointUtilities
Imports System.Drawing
Imports DrawUtilities2
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI.Design
Imports Telerik.WinControls.Primitives
Imports GISUtilities2
Imports MapUtilities2
Imports ImportUtilities2
Imports ProjectionUtilities
Imports Telerik.Windows.Documents.Flow.Model
Imports System.ComponentModel.Design
Imports LogUtilities
Imports QuickImportUtilities

Partial Public Class FormSynchronize
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Recursively exports the checked children of PNode1. PNode2 is the matching node in the
    ''' Jupiter tree. PObject2 carries the Jupiter object that analysis values under a sample must
    ''' be attached to. New samples are created, saved and finished around a recursive call for
    ''' their values. Modified samples only have their content overwritten, and their child values
    ''' are not visited. Errors reported by Jupiter calls are logged and do not stop the loop.
    ''' </summary>
    Private Sub ExportGeoGISJupiterAnalysis(PNode1 As Telerik.WinControls.UI.RadTreeNode, PNode2 As Telerik.WinControls.UI.RadTreeNode, PObject2 As Object)
        Dim Node1 As Telerik.WinControls.UI.RadTreeNode
        Dim Node2 As Telerik.WinControls.UI.RadTreeNode
        Dim ErrorMessage As String = ""
        ' Any connection string of DB2 that contains "test", in any case, makes every Jupiter
        ' object created here be built with the test flag set.
        Dim Test As Boolean = DB2.DBConnect.ToLower.Contains("test")
        Try
            ' Unchecked nodes are skipped together with their whole subtree, so a value is
            ' exported only if all of its ancestors are checked.
            For Each Node1 In PNode1.Nodes
                If Node1.Checked Then
                    ' A node without a PointObject tag is treated as a grouping node, and its
                    ' children are exported against the same Jupiter target as the grouping node.
                    Dim RowObject As PointUtilities.PointObject = Node1.Tag
                    If IsNothing(RowObject) Then
                        ' With no Jupiter node, the incoming PObject2 is passed on unchanged.
                        ' Otherwise the tag of PNode2 becomes the target for the children.
                        If IsNothing(PNode2) Then
                            Call ExportGeoGISJupiterAnalysis(Node1, PNode2, PObject2)
                        Else
                            Call ExportGeoGISJupiterAnalysis(Node1, PNode2, PNode2.Tag)
                        End If
                    ElseIf RowObject.RowState = DataRowState.Unchanged Then
                        ' An unchanged row writes nothing itself. Its matching Jupiter node is
                        ' looked up so that changed children, such as new values under an existing
                        ' sample, receive that node's Jupiter object as their parent.
                        Node2 = FindJupiterNode(DBTree2, Node1)
                        Call ExportGeoGISJupiterAnalysis(Node1, Node2, Node2.Tag)
                    ElseIf RowObject.RowState = DataRowState.Added Or RowObject.RowState = DataRowState.Modified Then
                        Node2 = FindJupiterNode(DBTree2, Node1)
                        If TypeOf RowObject Is PointUtilities.AnalysisSample Then
                            Dim AnalysisSample As PointUtilities.AnalysisSample = RowObject
                            ' The point type is wrapped in commas so that only whole entries of
                            ' the comma-separated lists match. For example, type "B" matches in
                            ' ",B,BR," but not in ",BR,". This means an entry is found only if the
                            ' list also starts and ends with a comma.
                            Dim ValidPlantPointType As Boolean = InStr(sValidPlantPointTypes, "," & AnalysisSample.Point.PointType & ",", CompareMethod.Text) > 0
                            Dim ValidBoreholePointType As Boolean = InStr(sValidBoreholePointTypes, "," & AnalysisSample.Point.PointType & ",", CompareMethod.Text) > 0
                            Dim ValidSampleSitePointType As Boolean = InStr(sValidSampleSitePointTypes, "," & AnalysisSample.Point.PointType & ",", CompareMethod.Text) > 0
                            ' Whether the point type counts as a borehole type decides which
                            ' Jupiter project the sample goes to, and the same flag is passed to
                            ' SaveToJupiter.
                            Dim JupiterProject As String = AnalysisSample.JupiterProject(ValidBoreholePointType)
                            LogFile.AddMessage("Exporting analysis sample: " + Utilities.Strings.nz(AnalysisSample.Point.PublicNo, AnalysisSample.Point.PointNo) + " - " + Node1.Text)
                            cFormMain.ProgressIncrement("Exporting: " + Utilities.Strings.nz(AnalysisSample.Point.PublicNo, AnalysisSample.Point.PointNo) + " - " + Node1.Text, 1)
                            ' Abort is checked before anything is written for this sample. Exit
                            ' Sub leaves only the current recursion level, so callers continue
                            ' their loops, but each further sample they reach checks Abort again.
                            If cFormMain.Abort Then Exit Sub
                            ' MediumId chooses the Jupiter sample class. 1 maps to SoilSample, 2,
                            ' 4 and 5 map to WaterSample, and 3 and 6 map to AirSample. Any other
                            ' value writes nothing and does not visit the children.
                            If AnalysisSample.MediumId = 1 Then
                                Dim JupiterSample As JupiterUtilities2.SoilSample
                                If RowObject.RowState = DataRowState.Added Then
                                    ' A new sample and its StanLab are constructed with -1 as the
                                    ' id. Save must run before SampleId is read, because the id
                                    ' comes back from the save.
                                    JupiterSample = New JupiterUtilities2.SoilSample(JupiterProject, -1, Test)
                                    JupiterSample.StanLab = New JupiterUtilities2.StanLab(JupiterProject, Nothing, -1, Test)
                                    AnalysisSample.SaveToJupiter(JupiterSample.Content, ValidBoreholePointType, DataOwner)
                                    JupiterSample.Save(ErrorMessage)
                                    If ErrorMessage <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - SoilSample: " & ErrorMessage)
                                    End If
                                    ' The new Jupiter id is stored on the local row before the
                                    ' children are exported, and UpdateRow below writes it back to
                                    ' the source row.
                                    AnalysisSample.JupiterId = JupiterSample.SampleId
                                    ' The children, which are the analysis values, are exported
                                    ' before SampleFinished, with the new sample wrapped as their
                                    ' PObject2. If the order changed, the values would have no
                                    ' parent sample, or they would be added after the sample was
                                    ' finished.
                                    Call ExportGeoGISJupiterAnalysis(Node1, Node2, New JupiterUtilities2.JupiterObject(JupiterSample))
                                    JupiterSample.SampleFinished(False, ErrorMessage)
                                    If ErrorMessage <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - SoilSample: " & ErrorMessage)
                                    End If
                                    ' The local row is updated only after the sample and all its
                                    ' values have been handled, whatever errors were logged along
                                    ' the way.
                                    AnalysisSample.UpdateRow()
                                ElseIf RowObject.RowState = DataRowState.Modified Then
                                    ' For a modified row, the existing Jupiter sample is taken
                                    ' from the tag of the matching node in DBTree2, and its
                                    ' content is overwritten in place.
                                    JupiterSample = CType(CType(Node2.Tag, JupiterUtilities2.JupiterObject).Item, JupiterUtilities2.SoilSample)
                                    AnalysisSample.SaveToJupiter(JupiterSample.Content, ValidBoreholePointType, DataOwner)
                                    JupiterSample.Save(ErrorMessage)
                                    If ErrorMessage <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - SoilSample: " & ErrorMessage)
                                    End If
                                End If
                            ElseIf AnalysisSample.MediumId = 2 Or AnalysisSample.MediumId = 4 Or AnalysisSample.MediumId = 5 Then
                                Dim JupiterSample As JupiterUtilities2.WaterSample
                                If RowObject.RowState = DataRowState.Added Then
                                    ' This follows the same create, save, export-children, finish
                                    ' and update order as the soil branch, using WaterSample.
                                    JupiterSample = New JupiterUtilities2.WaterSample(JupiterProject, -1, Test)
                                    JupiterSample.StanLab = New JupiterUtilities2.StanLab(JupiterProject, Nothing, -1, Test)
                                    AnalysisSample.SaveToJupiter(JupiterSample.Content, ValidBoreholePointType, DataOwner)
                                    JupiterSample.Save(ErrorMessage)
                                    If ErrorMessage <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - WaterSample: " & ErrorMessage)
                                    End If
                                    AnalysisSample.JupiterId = JupiterSample.SampleId
                                    Call ExportGeoGISJupiterAnalysis(Node1, Node2, New JupiterUtilities2.JupiterObject(JupiterSample))
                                    JupiterSample.SampleFinished(False, ErrorMessage)
                                    If ErrorMessage <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - WaterSample: " & ErrorMessage)
                                    End If
                                    AnalysisSample.UpdateRow()
                                ElseIf RowObject.RowState = DataRowState.Modified Then
                                    JupiterSample = CType(CType(Node2.Tag, JupiterUtilities2.JupiterObject).Item, JupiterUtilities2.WaterSample)
                                    AnalysisSample.SaveToJupiter(JupiterSample.Content, ValidBoreholePointType, DataOwner)
                                    JupiterSample.Save(ErrorMessage)
                                    If ErrorMessage <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - WaterSample: " & ErrorMessage)
                                    End If
                                End If
                            ElseIf AnalysisSample.MediumId = 3 Or AnalysisSample.MediumId = 6 Then
                                Dim JupiterSample As JupiterUtilities2.AirSample
                                Dim JupiterContact As JupiterUtilities2.StanLab = Nothing
                                If RowObject.RowState = DataRowState.Added Then
                                    ' This follows the same create, save, export-children, finish
                                    ' and update order as the soil branch, using AirSample.
                                    JupiterSample = New JupiterUtilities2.AirSample(JupiterProject, -1, Test)
                                    JupiterSample.StanLab = New JupiterUtilities2.StanLab(JupiterProject, Nothing, -1, Test)
                                    AnalysisSample.SaveToJupiter(JupiterSample.Content, ValidBoreholePointType, DataOwner)
                                    JupiterSample.Save(ErrorMessage)
                                    If ErrorMessage <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - AirSample: " & ErrorMessage)
                                    End If
                                    AnalysisSample.JupiterId = JupiterSample.SampleId
                                    Call ExportGeoGISJupiterAnalysis(Node1, Node2, New JupiterUtilities2.JupiterObject(JupiterSample))
                                    JupiterSample.SampleFinished(False, ErrorMessage)
                                    If ErrorMessage <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - AirSample: " & ErrorMessage)
                                    End If
                                    AnalysisSample.UpdateRow()
                                ElseIf RowObject.RowState = DataRowState.Modified Then
                                    JupiterSample = CType(CType(Node2.Tag, JupiterUtilities2.JupiterObject).Item, JupiterUtilities2.AirSample)
                                    AnalysisSample.SaveToJupiter(JupiterSample.Content, ValidBoreholePointType, DataOwner)
                                    JupiterSample.Save(ErrorMessage)
                                    If ErrorMessage <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - AirSample: " & ErrorMessage)
                                    End If
                                End If
                            End If
                        ElseIf TypeOf RowObject Is PointUtilities.AnalysisRemark Then
                        ElseIf TypeOf RowObject Is PointUtilities.AnalysisValue Then
                            ' An analysis value is converted into one Jupiter analysis structure.
                            ' The sample type it belongs to is chosen from its parent sample's
                            ' MediumId, not from the tree.
                            Dim AnalysisValue As PointUtilities.AnalysisValue = RowObject
                            Dim AnalysisStructureType As New JupiterUtilities2.BBoringProd20.AnalysisStructureType
                            AnalysisValue.SaveToJupiter(AnalysisStructureType)
                            If AnalysisValue.AnalysisSample.MediumId = 1 Then
                                ' PObject2 must hold the JupiterObject that the parent sample
                                ' level passed down. The cast picks the class that matches the
                                ' medium, in the same way as the sample branches.
                                Dim JupiterSample As JupiterUtilities2.SoilSample = CType(CType(PObject2, JupiterUtilities2.JupiterObject).Item, JupiterUtilities2.SoilSample)
                                If RowObject.RowState = DataRowState.Added Then
                                    ' ReDim Preserve to upper bound 0 leaves a one-element array.
                                    ' Each SaveNewAnalysis call therefore sends only the current
                                    ' value, even when a sample has many.
                                    ReDim Preserve JupiterSample.StanLab.AnalysisStructure(0)
                                    JupiterSample.StanLab.AnalysisStructure(0) = AnalysisStructureType
                                    ' JupiterId2 of the value is passed to the new-analysis save.
                                    ' After the call, UpdateRow writes the value row back.
                                    JupiterSample.StanLab.SaveNewAnalysis(AnalysisValue.JupiterId2, ErrorMessage)
                                    If ErrorMessage <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - SoilSample Value: " & ErrorMessage)
                                    End If
                                    AnalysisValue.UpdateRow()
                                ElseIf RowObject.RowState = DataRowState.Modified Then
                                    'Do nothing, analysis values are never modified...
                                End If
                            ElseIf AnalysisValue.AnalysisSample.MediumId = 2 Or AnalysisValue.AnalysisSample.MediumId = 4 Or AnalysisValue.AnalysisSample.MediumId = 5 Then
                                Dim JupiterSample As JupiterUtilities2.WaterSample = CType(CType(PObject2, JupiterUtilities2.JupiterObject).Item, JupiterUtilities2.WaterSample)
                                If RowObject.RowState = DataRowState.Added Then
                                    ReDim Preserve JupiterSample.StanLab.AnalysisStructure(0)
                                    JupiterSample.StanLab.AnalysisStructure(0) = AnalysisStructureType
                                    JupiterSample.StanLab.SaveNewAnalysis(AnalysisValue.JupiterId2, ErrorMessage)
                                    If ErrorMessage <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - WaterSample Value: " & ErrorMessage)
                                    End If
                                    AnalysisValue.UpdateRow()
                                ElseIf RowObject.RowState = DataRowState.Modified Then
                                    'Do nothing, analysis values are never modified...
                                End If
                            ElseIf AnalysisValue.AnalysisSample.MediumId = 3 Or AnalysisValue.AnalysisSample.MediumId = 6 Then
                                Dim JupiterSample As JupiterUtilities2.AirSample = CType(CType(PObject2, JupiterUtilities2.JupiterObject).Item, JupiterUtilities2.AirSample)
                                If RowObject.RowState = DataRowState.Added Then
                                    ReDim Preserve JupiterSample.StanLab.AnalysisStructure(0)
                                    JupiterSample.StanLab.AnalysisStructure(0) = AnalysisStructureType
                                    JupiterSample.StanLab.SaveNewAnalysis(AnalysisValue.JupiterId2, ErrorMessage)
                                    If ErrorMessage <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - AirSample Value: " & ErrorMessage)
                                    End If
                                    AnalysisValue.UpdateRow()
                                ElseIf RowObject.RowState = DataRowState.Modified Then
                                    'Do nothing, analysis values are never modified...
                                End If
                            End If
                        Else
                            ' Any other PointObject type is descended into with no Jupiter target.
                            ' Values found below such a node have no PObject2 to cast, and they
                            ' raise an exception, which is caught below.
                            Call ExportGeoGISJupiterAnalysis(Node1, Nothing, Nothing)
                        End If
                    End If
                End If
            Next
        Catch ex As System.Exception
            ' An exception ends the loop at this recursion level only, and the message is shown to
            ' the user. Callers at higher levels continue with their remaining nodes.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Turns one DataRow into a three-column table with one row per source column, for display. For
    ''' example, a row with Id=5 and Name="X" gives (1, "Id", "5") and (2, "Name", "X"). Nothing is
    ''' returned for a null row or on an exception.
    ''' </summary>
    Function RowToTable(MetaDBTable As MetaDataUtilities2.metaDBTable, DataRow As DataRow) As DataTable
        Try
            If IsNothing(DataRow) Then Return Nothing
            Dim RowInfo As New DataTable
            RowInfo.Columns.Add("Sequence", GetType(Integer))
            RowInfo.Columns.Add("Column", GetType(String))
            RowInfo.Columns.Add("Value", GetType(String))
            For C As Integer = 0 To DataRow.Table.Columns.Count - 1
                Dim Row As DataRow = RowInfo.NewRow
                Row("Sequence") = C + 1
                Row("Column") = DataRow.Table.Columns(C).ColumnName
                If Not IsNothing(MetaDBTable) Then
                    ' When table metadata is supplied and has the column, the label becomes
                    ' "Caption (Column)". Otherwise the raw column name is kept.
                    Dim Col As MetaDataUtilities2.metaDBColumn = MetaDBTable.MetaDBColumns.Find(MetaDataUtilities2.metaDBColumn.FindByColumn(Row("Column")))
                    If Not IsNothing(Col) Then Row("Column") = Col.Caption & " (" & Col.Column & ")"
                End If
                ' Null values and SqlGeometry values are left out, so their Value cell stays empty
                ' while the row is still listed.
                If IsDBNull(DataRow.Item(C)) Then
                ElseIf DataRow.Table.Columns(C).DataType.Name = "SqlGeometry" Then
                Else
                    Row("Value") = DataRow.Item(C).ToString
                End If
                RowInfo.Rows.Add(Row)
            Next
            Return RowInfo
        Catch ex As System.Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Selecting a source database resets both property grids and both trees, because anything
    ''' shown there belongs to the previous pair of databases.
    ''' </summary>
    Private Sub DBName1_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBName1.SelectedValueChanged
        Dim ErrorMessage As String = ""
        Try
            PropertyGrid1.SelectedObject = Nothing
            PropertyGrid2.SelectedObject = Nothing
            If Not IsNothing(DBName1.SelectedItem) Then
                Dim DBInfo As MetaDataUtilities2.DB = DBName1.SelectedItem.DataBoundItem
                ' ConnectData1 is replaced only for databases in the CalraVan format. For any
                ' other format, the previous connection data stays in place while the label still
                ' shows the new name.
                If DBInfo.DBFormat.DBFormat = "CalraVan" Then
                    ConnectData1 = DBInfo.Connect
                End If
                lblDB1A.Text = "Database 1 (Fra): " & DBInfo.DBShort
            End If
            DBTree1.Nodes.Clear()
            DBTree2.Nodes.Clear()
            ' In run mode 9, the target selection is forced to match the source. When the value
            ' changes, this also runs DBName2_SelectedValueChanged.
            If RunMode.SelectedValue = 9 Then
                DBName2.SelectedValue = DBName1.SelectedValue
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' This mirrors the source handler for the target database. It has no run-mode coupling back to
    ''' DBName1.
    ''' </summary>
    Private Sub DBName2_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBName2.SelectedValueChanged
        Dim ErrorMessage As String = ""
        Try
            PropertyGrid1.SelectedObject = Nothing
            PropertyGrid2.SelectedObject = Nothing
            If Not IsNothing(DBName2.SelectedItem) Then
                Dim DBInfo As MetaDataUtilities2.DB = DBName2.SelectedItem.DataBoundItem
                If DBInfo.DBFormat.DBFormat = "CalraVan" Then
                    ConnectData2 = DBInfo.Connect
                End If
                lblDB2A.Text = "Database 2 (Til): " & DBInfo.DBShort
            End If
            DBTree1.Nodes.Clear()
            DBTree2.Nodes.Clear()
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether a node passes the tree filter. An empty filter passes every node, "Active"
    ''' passes only checked nodes, and any other filter text passes none.
    ''' </summary>
    Private Function FilterNode(Node As Telerik.WinControls.UI.RadTreeNode) As Boolean
        If DBTree1.Filter = "" Then
            Return True
        ElseIf DBTree1.Filter = "Active" Then
            Return Node.Checked
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Switches the DBTree1 filter between showing only checked nodes and showing all nodes.
    ''' DoEvents lets the tree repaint immediately, and any exception here is ignored.
    ''' </summary>
    Private Sub ActiveFilter_CheckedChanged(sender As Object, e As EventArgs) Handles ActiveFilter.CheckedChanged
        Try
            If ActiveFilter.Checked Then
                DBTree1.Filter = "Active"
            Else
                DBTree1.Filter = ""
            End If
            Application.DoEvents()
        Catch ex As System.Exception

        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' When the form is docked, its parent HostWindow is closed instead of the form itself. The
        ' cast assumes any parent is a HostWindow.
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub

    ''' <summary>
    ''' Relabels each item with its metadata caption and marks whether it matches the same-named
    ''' item in PropertyGrid2. Silver means equal and White means different. An item missing from
    ''' the other grid keeps its current colour.
    ''' </summary>
    Private Sub PropertyGrid1_ItemFormatting(sender As Object, e As PropertyGridItemFormattingEventArgs) Handles PropertyGrid1.ItemFormatting
        Try
            Dim Name As String = e.Item.Name
            If Not IsNothing(MetaDBTable1) Then
                Dim Col As MetaDataUtilities2.metaDBColumn = MetaDBTable1.MetaDBColumns.Find(MetaDataUtilities2.metaDBColumn.FindByColumn(Name))
                If Not IsNothing(Col) Then e.Item.Label = Col.Caption & " (" & Col.Column & ")"
            End If
            Dim Item1 As Telerik.WinControls.UI.PropertyGridItem = e.Item
            Dim Item2 As Telerik.WinControls.UI.PropertyGridItem = PropertyGrid2.Items(Name)
            If IsNothing(Item2) Then
            ElseIf Item1.Value = Item2.Value Then
                e.VisualElement.BackColor = Color.Silver
            Else
                e.VisualElement.BackColor = Color.White
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the PropertyGrid1 formatting using MetaDBTable2. When either value is Nothing, the
    ''' background is left unchanged.
    ''' </summary>
    Private Sub PropertyGrid2_ItemFormatting(sender As Object, e As PropertyGridItemFormattingEventArgs) Handles PropertyGrid2.ItemFormatting
        Try
            Dim Name As String = e.Item.Name
            If Not IsNothing(MetaDBTable2) Then
                Dim Col As MetaDataUtilities2.metaDBColumn = MetaDBTable2.MetaDBColumns.Find(MetaDataUtilities2.metaDBColumn.FindByColumn(Name))
                If Not IsNothing(Col) Then e.Item.Label = Col.Caption & " (" & Col.Column & ")"
            End If
            Dim Item2 As Telerik.WinControls.UI.PropertyGridItem = e.Item
            Dim Item1 As Telerik.WinControls.UI.PropertyGridItem = PropertyGrid1.Items(Name)
            If IsNothing(Item1) Then
            ElseIf IsNothing(Item1.Value) OrElse IsNothing(Item2.Value) Then
            ElseIf Item1.Value.ToString = Item2.Value.ToString Then
                e.VisualElement.BackColor = Color.Silver
            Else
                e.VisualElement.BackColor = Color.White
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the two database labels lined up over their panels. The first label ends 10 pixels
    ''' before the third split panel, and the second label spans the third and fourth panels. For
    ''' example, with a third panel at Left 400, lblDB1A becomes 390 wide.
    ''' </summary>
    Private Sub RadSplitContainer_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles RadSplitContainer.SplitterMoved
        lblDB1A.Width = RadSplitContainer.SplitPanels(2).Left - 10
        lblDB2A.Width = RadSplitContainer.SplitPanels(2).Width + RadSplitContainer.SplitPanels(3).Width
        lblDB2A.Left = RadSplitContainer.Left + RadSplitContainer.SplitPanels(2).Left
    End Sub

    ''' <summary>
    ''' Repeats the layout while the splitter is being dragged, so the labels follow it live and not
    ''' only after the drag ends.
    ''' </summary>
    Private Sub RadSplitContainer_SplitterMoving(sender As Object, e As SplitterCancelEventArgs) Handles RadSplitContainer.SplitterMoving
        lblDB1A.Width = RadSplitContainer.SplitPanels(2).Left - 10
        lblDB2A.Width = RadSplitContainer.SplitPanels(2).Width + RadSplitContainer.SplitPanels(3).Width
        lblDB2A.Left = RadSplitContainer.Left + RadSplitContainer.SplitPanels(2).Left
    End Sub


    Private Sub CompareUsingProjectNo_CheckedChanged(sender As Object, e As EventArgs) Handles CompareUsingProjectNo.CheckedChanged
    End Sub

    Private Sub DBTree2_ValueChanged(sender As Object, e As Telerik.WinControls.UI.TreeNodeValueChangedEventArgs) Handles DBTree2.ValueChanged
    End Sub

    ''' <summary>
    ''' Enables and disables the export and update options for the current run mode. Points-only
    ''' turns off all sample, water-level and document options. Run modes other than 2 and 3 leave
    ''' every control as it was.
    ''' </summary>
    Private Sub CheckPointsOnly_CheckedChanged(sender As Object, e As EventArgs) Handles CheckPointsOnly.CheckedChanged
        Try
            If CheckPointsOnly.Checked Then
                If RunMode.SelectedValue = 2 Then 'Export to Jupiter
                    CheckActivePointsOnly.Enabled = True
                    ' The coordinates-only option is offered only when updating from Jupiter.
                    CheckUpdateCoordinatesOnly.Enabled = False
                    CheckIncludeAnalysisSamples.Enabled = False
                    CheckActiveSamplesOnly.Enabled = False
                    CheckIncludeWaterLevels.Enabled = False
                    CheckIncludeDocuments.Enabled = False
                    ' Documents are forced off whenever only points are processed.
                    CheckIncludeDocuments.Checked = False
                ElseIf RunMode.SelectedValue = 3 Then 'Update from Jupiter
                    CheckActivePointsOnly.Enabled = True
                    CheckUpdateCoordinatesOnly.Enabled = True
                    CheckIncludeAnalysisSamples.Enabled = False
                    CheckActiveSamplesOnly.Enabled = False
                    CheckIncludeWaterLevels.Enabled = False
                    CheckIncludeDocuments.Enabled = False
                    CheckIncludeDocuments.Checked = False
                End If
            Else
                If RunMode.SelectedValue = 2 Then 'Export to Jupiter
                    CheckActivePointsOnly.Enabled = True
                    CheckUpdateCoordinatesOnly.Enabled = False
                    CheckIncludeAnalysisSamples.Enabled = True
                    CheckActiveSamplesOnly.Enabled = True
                    CheckIncludeWaterLevels.Enabled = True
                    ' On export with more than points, documents are always included and the user
                    ' cannot clear the box.
                    CheckIncludeDocuments.Enabled = False
                    CheckIncludeDocuments.Checked = True
                ElseIf RunMode.SelectedValue = 3 Then 'Update from Jupiter
                    CheckActivePointsOnly.Enabled = True
                    CheckUpdateCoordinatesOnly.Enabled = True
                    ' Leaving points-only mode while updating resets coordinates-only, so a full
                    ' update does not stay limited to coordinates.
                    CheckUpdateCoordinatesOnly.Checked = False
                    CheckIncludeAnalysisSamples.Enabled = True
                    CheckActiveSamplesOnly.Enabled = True
                    CheckIncludeWaterLevels.Enabled = True
                    ' On update, documents become optional and start unchecked.
                    CheckIncludeDocuments.Enabled = True
                    CheckIncludeDocuments.Checked = False
                End If
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The active-samples-only option is relevant only when analysis samples are included, so it is
    ''' enabled or disabled to follow that box.
    ''' </summary>
    Private Sub CheckIncludeAnalysisSamples_CheckedChanged(sender As Object, e As EventArgs) Handles CheckIncludeAnalysisSamples.CheckedChanged
        Try
            If CheckIncludeAnalysisSamples.Checked Then
                CheckActiveSamplesOnly.Enabled = True
            Else
                CheckActiveSamplesOnly.Enabled = False
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
