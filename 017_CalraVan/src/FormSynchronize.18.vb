' Compares two tree views record by record, marks each tagged object with a DataRowState, checks
' marked nodes with their parents through NodeCheckUP and colours them with FormatNode.
' CheckUpdates looks up counterparts in DBTree2 and CheckDeletes in DBTree1. Each has a root
' overload and a two-argument overload that descends with the counterpart parent, where Nothing
' means the whole subtree is missing on the other side. The Jupiter variants compare a CalraVan
' tree with a Jupiter tree, and ExportJupiterGeoGIS copies checked, marked Jupiter data into
' CalraVan projects and points. Option Strict Off permits the late-bound tag use.
Option Strict Off
Option Explicit On
Option Compare Text

Imports PointUtilities
Imports Telerik.WinControls.UI

Partial Public Class FormSynchronize
    Inherits Telerik.WinControls.UI.RadForm

    ' CheckUpdates, CheckDeletes and FormatNode are FormSynchronize2's own (FormSynchronize2.15,
    ' .24) on this form's trees and options; NodeCheckUP stands for FormSynchronize2.CheckParent.

    Private Sub CheckUpdates(ByVal Node1 As RadTreeNode)
        Try
            'Progress bar
            If Node1.Level = 0 Then
                ' The progress bar runs only in the root call (Level 0), with one step per
                ' top-level node; deeper calls skip it.
                cFormMain.ProgressBegin("Comparing for updates", 0, Node1.Nodes.Count)
                ' DoEvents lets the progress bar paint before the long comparison starts.
                Application.DoEvents()
            End If

            'Loop through sub nodes
            For Each Node As RadTreeNode In Node1.Nodes
                'Progress
                If Node1.Level = 0 Then
                    cFormMain.ProgressIncrement(Node.Text, 1)
                    ' Abort stops only the top-level loop; the progress bar is still ended after
                    ' the loop.
                    If cFormMain.Abort Then
                        Exit For
                    End If
                End If

                'Exit if not node
                If IsNothing(Node.Tag) Then
                    ' Grouping nodes recurse through this overload, so their children are again
                    ' looked up from the DBTree2 root.
                    CheckUpdates(Node)
                    Continue For
                End If

                'Find node 
                Dim P As PointObject = CType(Node.Tag, PointObject)
                ' The counterpart, possibly Nothing, is handed to the two-argument CheckUpdates
                ' after this node is settled, so a missing counterpart makes every descendant
                ' count as new.
                Dim Child As RadTreeNode = FindNode(DBTree2, Node)

                ' A row found only in this tree becomes Added and checked when AllowInserts is
                ' set; otherwise it is Unchanged and unchecked.
                If IsNothing(Child) Then
                    'Node updated
                    LogFile.AddRowMessage(P.DataRow.Table.TableName & " - New Row:", P.DataRow, 10)

                    'Update value
                    If AllowInserts Then
                        P.RowState = DataRowState.Added
                        Node.Checked = True
                        NodeCheckUP(Node)
                    Else
                        P.RowState = DataRowState.Unchanged
                        Node.Checked = False
                    End If

                    'Format Node
                    FormatNode(Node)
                Else
                    Dim P2 As PointObject = CType(Child.Tag, PointObject)

                    ' When a counterpart exists, Company, Interpretation, LayerSeries, Layer,
                    ' AnalysisParameter and AnalysisMethod objects are not compared: their state
                    ' and check stay as they were, and only their children are walked.
                    Select Case True
                        Case TypeOf P Is Company

                        Case TypeOf P Is Interpretation

                        Case TypeOf P Is LayerSeries

                        Case TypeOf P Is Layer

                        Case TypeOf P Is AnalysisParameter

                        Case TypeOf P Is AnalysisMethod

                        ' A differing row becomes Modified and checked only when AllowUpdates is
                        ' set; an equal row is reset to Unchanged, clearing any earlier mark on
                        ' the object.
                        Case Else
                            'Compare Rows
                            If RowUpdated(P.DataRow, P2.DataRow) Then
                                'Node updated
                                LogFile.AddRowMessage(P.DataRow.Table.TableName & " - Row with updates:", P.DataRow, 10)

                                If AllowUpdates Then
                                    P.RowState = DataRowState.Modified
                                    Node.Checked = True
                                    NodeCheckUP(Node)
                                Else
                                    P.RowState = DataRowState.Unchanged
                                    Node.Checked = False
                                End If

                                'Format Node
                                FormatNode(Node)

                            Else
                                'Data identical - reset data to unmodified
                                P.RowState = DataRowState.Unchanged
                                Node.Checked = False
                                FormatNode(Node)
                            End If

                    End Select

                End If

                'Check Child nodes
                CheckUpdates(Child, Node)
            Next

            If Node1.Level = 0 Then cFormMain.ProgressEnd()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Compares the children of Node1 with those of PNode2, Node1's counterpart in the other tree;
    ''' a PNode2 of Nothing means none of Node1's subtree has a counterpart.
    ''' </summary>
    Private Sub CheckUpdates(ByVal PNode2 As RadTreeNode, ByVal Node1 As RadTreeNode)
        Try

            'Loop through sub nodes
            For Each Node As RadTreeNode In Node1.Nodes
                'Exit if not node
                If IsNothing(Node.Tag) Then
                    ' Grouping nodes are unchecked and descended with the same PNode2, so their
                    ' children are looked up below the same counterpart.
                    Node.Checked = False
                    CheckUpdates(PNode2, Node)
                    Continue For
                End If

                Dim P As PointObject = CType(Node.Tag, PointObject)

                If IsNothing(PNode2) Then
                    ' A node without a DataRow is only logged as an error, but it is still treated
                    ' as new below.
                    If IsNothing(P.DataRow) Then
                        LogFile.AddErrorMessage("Error checking data item: " & Node1.Text & " > " & Node.Text)
                    Else
                        LogFile.AddRowMessage(P.DataRow.Table.TableName & " - New Row:", P.DataRow, 10)
                    End If

                    'Update value
                    If AllowInserts Then
                        P.RowState = DataRowState.Added
                        CheckUpdates(Nothing, Node)
                        Node.Checked = True
                        NodeCheckUP(Node)
                    Else
                        P.RowState = DataRowState.Unchanged
                        Node.Checked = False
                    End If

                    'Format Node
                    FormatNode(Node)
                Else
                    'Find node 
                    Dim Child As RadTreeNode = FindNode(PNode2, Node)

                    ' A node missing below the counterpart parent is treated as an insert under
                    ' AllowInserts, and its subtree is then walked as new by the call at the end
                    ' of this branch.
                    If IsNothing(Child) Then
                        LogFile.AddRowMessage(P.DataRow.Table.TableName & " - Row with updates:", P.DataRow, 10)

                        If AllowInserts Then
                            P.RowState = DataRowState.Added
                            Node.Checked = True
                            NodeCheckUP(Node)
                        Else
                            P.RowState = DataRowState.Unchanged
                            Node.Checked = False
                        End If

                        'Format Node
                        FormatNode(Node)
                    Else
                        Dim P2 As PointObject = CType(Child.Tag, PointObject)

                        'Compare
                        Select Case True
                            Case TypeOf P Is Company

                            Case TypeOf P Is Interpretation

                            Case TypeOf P Is LayerSeries

                            Case TypeOf P Is Layer

                            Case TypeOf P Is AnalysisParameter

                            Case TypeOf P Is AnalysisMethod

                            Case Else
                                'Update Point
                                If RowUpdated(P.DataRow, P2.DataRow) Then
                                    LogFile.AddRowMessage(P.DataRow.Table.TableName & " - Row with updates:", P.DataRow, 10)

                                    ' When updates are allowed, the counterpart node in the other
                                    ' tree is checked as well as this node and its parents.
                                    If AllowUpdates Then
                                        P.RowState = DataRowState.Modified
                                        Node.Checked = True
                                        NodeCheckUP(Node)
                                        'Do update on subnode
                                        Child.Checked = True
                                    Else
                                        P.RowState = DataRowState.Unchanged
                                        Node.Checked = False
                                    End If

                                Else
                                    ' Even with equal rows, a CPT push counts as Modified when its
                                    ' CPTData counts differ, e.g. 120 against 118 entries; this
                                    ' branch and the GLog one do not consult AllowUpdates.
                                    If TypeOf P Is CPTPush Then
                                        If (CType(P, CPTPush).CPTData.Count <> CType(P2, CPTPush).CPTData.Count) Then
                                            P.RowState = DataRowState.Modified
                                            Node.Checked = True
                                            NodeCheckUP(Node)
                                            'Do update on subnode
                                            Child.Checked = True
                                        Else
                                            P.RowState = DataRowState.Unchanged
                                            Node.Checked = False
                                        End If

                                    ElseIf TypeOf P Is GLog Then
                                        ' A GLog is Modified when either its value count or its
                                        ' feature count differs; Or evaluates both comparisons.
                                        If (CType(P, GLog).GLogValues.Count <> CType(P2, GLog).GLogValues.Count) Or (CType(P, GLog).GLogFeatures.Count <> CType(P2, GLog).GLogFeatures.Count) Then
                                            P.RowState = DataRowState.Modified
                                            Node.Checked = True
                                            NodeCheckUP(Node)
                                            'Do update on subnode
                                            Child.Checked = True
                                        Else
                                            P.RowState = DataRowState.Unchanged
                                            Node.Checked = False
                                        End If

                                    Else
                                        'Data identical - reset data to unmodified
                                        P.RowState = DataRowState.Unchanged
                                        Node.Checked = False
                                    End If

                                End If

                        End Select
                        'Format Node
                        FormatNode(Node)
                    End If

                    ' Child may be Nothing here, which makes every descendant count as new.
                    CheckUpdates(Child, Node)
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Marks records of the walked tree that have no counterpart in DBTree1 as Deleted. No
    ''' permission flag is consulted, and there is no progress bar or exception handling, so an
    ''' exception reaches the caller.
    ''' </summary>
    Private Sub CheckDeletes(ByVal Node1 As RadTreeNode)

        'Loop through sub nodes
        For Each Node As RadTreeNode In Node1.Nodes
            'Exit if not node
            If IsNothing(Node.Tag) Then
                CheckDeletes(Node)
                Continue For
            End If

            Dim P As PointObject = CType(Node.Tag, PointObject)

            'Find node 
            Dim Child As RadTreeNode = FindNode(DBTree1, Node)

            ' Nodes that have a counterpart keep their current state and check; only missing ones
            ' change.
            If IsNothing(Child) Then
                'Update value
                P.RowState = DataRowState.Deleted
                Node.Checked = True
                NodeCheckUP(Node)

                'Format Node
                FormatNode(Node)
            End If

            'Check Child nodes
            CheckDeletes(Child, Node)
        Next

    End Sub

    ''' <summary>
    ''' Like the two-argument CheckUpdates, this descends with the counterpart parent; a PNode2 of
    ''' Nothing marks the whole subtree Deleted.
    ''' </summary>
    Private Sub CheckDeletes(ByVal PNode2 As RadTreeNode, ByVal Node1 As RadTreeNode)

        'Loop through sub nodes
        For Each Node As RadTreeNode In Node1.Nodes
            ' The status text names the project or point being compared, and DoEvents repaints it
            ' during the long walk.
            If TypeOf Node.Tag Is Project Then
                With CType(Node.Tag, Project)
                    cFormMain.Msg.Text = "Comparing: " & .ProjectNo
                    Application.DoEvents()
                End With
            ElseIf TypeOf Node.Tag Is Point Then
                With CType(Node.Tag, Point)
                    cFormMain.Msg.Text = "Comparing: " & .PointNo
                    Application.DoEvents()
                End With
            End If

            'Exit if not node
            If IsNothing(Node.Tag) Then
                CheckDeletes(PNode2, Node)
                Continue For
            End If

            Dim P As PointObject = CType(Node.Tag, PointObject)

            ' Descendants are marked Deleted first, then this node is checked along with its
            ' parents.
            If IsNothing(PNode2) Then
                'Update value
                P.RowState = DataRowState.Deleted
                'Do deletes on subnodes
                CheckDeletes(Nothing, Node)
                Node.Checked = True
                NodeCheckUP(Node)

                'Format Node
                FormatNode(Node)
            Else
                'Find node 
                Dim Child As RadTreeNode = FindNode(PNode2, Node)

                If IsNothing(Child) Then
                    'Update value
                    P.RowState = DataRowState.Deleted
                    Node.Checked = True
                    NodeCheckUP(Node)

                    'Format Node
                    FormatNode(Node)
                End If

                ' Child may be Nothing here, which marks every descendant Deleted.
                CheckDeletes(Child, Node)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Colours a node by the row state of its object, as the form's legend shows: data in 1. not in 2.
    ''' (added) lime green, modified data light blue, data in 2. not in 1. (deleted) light salmon.
    ''' </summary>
    Private Sub FormatNode(Node As RadTreeNode)
        Try
            If IsNothing(Node.Tag) Then Exit Sub
            ' RowState is read late-bound, so any tag type with that member works; a tag without
            ' one throws, and the empty catch leaves the colour unchanged.
            Select Case CType(Node.Tag.RowState, DataRowState)
                Case DataRowState.Added
                    Node.BackColor = Color.LimeGreen
                Case DataRowState.Modified
                    Node.BackColor = Color.LightBlue
                Case DataRowState.Deleted
                    Node.BackColor = Color.LightSalmon
                ' Unchanged and any other state get white, which clears a colour from an earlier
                ' comparison.
                Case Else
                    Node.BackColor = Color.White
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mode 3: walks the CalraVan tree below Node1 and compares each record with its Jupiter node
    ''' (FindJupiterNode). A record missing in Jupiter is Added, one whose row differs is Modified,
    ''' any other is Unchanged; marked records are checked with their parents. Each point is then
    ''' settled by CheckGeoGISJupiterPointUpdates.
    ''' </summary>
    Private Sub CheckGeoGISJupiterUpdates(ByVal Node1 As RadTreeNode)
        Try
            ' Progress runs only in the root call, with one step per top-level node; Abort stops
            ' the top-level loop.
            If Node1.Level = 0 Then cFormMain.ProgressBegin("Comparing for updates", 0, Node1.Nodes.Count)
            For Each Node As RadTreeNode In Node1.Nodes
                If Node1.Level = 0 Then
                    cFormMain.ProgressIncrement(Node.Text, 1)
                    If cFormMain.Abort Then Exit For
                End If
                ' TryCast gives Nothing for grouping nodes and other tags; those are unchecked,
                ' and only their children are walked.
                Dim P As PointObject = TryCast(Node.Tag, PointObject)
                If Not IsNothing(P) Then
                    Dim Child As RadTreeNode = FindJupiterNode(DBTree2, Node)
                    ' AllowInserts and AllowUpdates are not consulted here: a missing Jupiter node
                    ' gives Added and a differing row gives Modified.
                    If IsNothing(Child) Then
                        P.RowState = DataRowState.Added
                    ElseIf RowUpdated(P.DataRow, CType(Child.Tag, JupiterUtilities2.JupiterObject).DataRow) Then
                        P.RowState = DataRowState.Modified
                    Else
                        P.RowState = DataRowState.Unchanged
                    End If
                    ' Checked follows the state, so a record now found Unchanged is unchecked even
                    ' if it was checked before.
                    Node.Checked = P.RowState <> DataRowState.Unchanged
                    If Node.Checked Then NodeCheckUP(Node)
                    FormatNode(Node)
                Else
                    Node.Checked = False
                End If

                ' Children are compared before the point is settled, because the point step looks
                ' at the checked, marked nodes below it.
                CheckGeoGISJupiterUpdates(Node)
                ' TypeOf on Nothing is False, so only Point-tagged nodes reach the point step.
                If TypeOf P Is PointUtilities.Point Then CheckGeoGISJupiterPointUpdates(Node)
            Next
            If Node1.Level = 0 Then cFormMain.ProgressEnd()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Settles the state of one point before it goes to Jupiter: a point with no Jupiter node is
    ''' Added; a point found in Jupiter is Modified when a checked record below it is marked, so the
    ''' borehole or sample site is saved with its changed records.
    ''' </summary>
    Private Sub CheckGeoGISJupiterPointUpdates(ByVal PointNode As RadTreeNode)
        ' The tag is assigned to a Point without a cast, which Option Strict Off allows.
        Dim P As PointUtilities.Point = PointNode.Tag
        CurrentPointObject = P
        If IsNothing(FindJupiterNode(DBTree2, PointNode)) Then
            P.RowState = DataRowState.Added
        ElseIf P.RowState = DataRowState.Unchanged AndAlso HasMarkedNodes(PointNode) Then
            P.RowState = DataRowState.Modified
        End If
        ' A point that stays Unchanged is not unchecked here; its check is left as the earlier
        ' comparison set it.
        If P.RowState <> DataRowState.Unchanged Then
            PointNode.Checked = True
            NodeCheckUP(PointNode)
        End If
        FormatNode(PointNode)
    End Sub

    ''' <summary>
    ''' Depth-first search that returns True at the first checked PointObject descendant whose state
    ''' is not Unchanged. Unchecked nodes are still searched, so a marked grandchild counts, and a
    ''' node with no children gives False.
    ''' </summary>
    Private Function HasMarkedNodes(Node As RadTreeNode) As Boolean
        For Each SubNode As RadTreeNode In Node.Nodes
            If SubNode.Checked AndAlso TypeOf SubNode.Tag Is PointObject AndAlso CType(SubNode.Tag, PointObject).RowState <> DataRowState.Unchanged Then Return True
            If HasMarkedNodes(SubNode) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Mode 4: walks the Jupiter tree below Node1 and compares each record with its CalraVan node
    ''' (FindGeoGISNode below the CalraVan root). A record without a counterpart is Added when
    ''' inserts are allowed; one whose row differs is Modified when updates are allowed; any other
    ''' is Unchanged. Marked records are checked together with their parents.
    ''' </summary>
    Private Sub CheckJupiterGeoGISUpdates(ByVal Node1 As RadTreeNode)
        Try
            For Each Node As RadTreeNode In Node1.Nodes
                Dim P As JupiterUtilities2.JupiterObject = TryCast(Node.Tag, JupiterUtilities2.JupiterObject)
                If Not IsNothing(P) Then
                    ' Only the first root of DBTree2 is searched; an empty DBTree2 makes every
                    ' Jupiter record count as having no counterpart.
                    Dim Child As RadTreeNode = If(DBTree2.Nodes.Count = 0, Nothing, FindGeoGISNode(DBTree2.Nodes(0), Node.Tag))
                    If IsNothing(Child) Then
                        ' With AllowInserts off, a missing record becomes Unchanged, so the
                        ' Checked line below unchecks it.
                        P.RowState = If(AllowInserts, DataRowState.Added, DataRowState.Unchanged)
                    ElseIf RowUpdated(P.DataRow, CType(Child.Tag, PointObject).DataRow) Then
                        P.RowState = If(AllowUpdates, DataRowState.Modified, DataRowState.Unchanged)
                    Else
                        P.RowState = DataRowState.Unchanged
                    End If
                    Node.Checked = P.RowState <> DataRowState.Unchanged
                    If Node.Checked Then
                        ' A record is logged only when it is marked and has a DataRow; the label
                        ' depends on whether a counterpart was found.
                        If Not IsNothing(P.DataRow) Then LogFile.AddRowMessage(P.DataRow.Table.TableName & If(IsNothing(Child), " - New Row:", " - Row with updates:"), P.DataRow, 10)
                        NodeCheckUP(Node)
                    End If
                    FormatNode(Node)
                End If

                ' Every node is recursed into, tagged or not, so nested Jupiter records are
                ' compared at all depths; there is no progress bar or abort check here.
                CheckJupiterGeoGISUpdates(Node)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mode 4: carries the checked, marked Jupiter localities, boreholes and sample sites into
    ''' their CalraVan projects and points (the ones they were loaded for): title, address, town
    ''' and the EUREF89 UTM coordinates. PNode2 is the CalraVan root below which points are found.
    ''' </summary>
    Private Sub ExportJupiterGeoGIS(PNode1 As RadTreeNode, PNode2 As RadTreeNode, PObject2 As Object)
        Try
            For Each X1Node As RadTreeNode In PNode1.Nodes
                ' An unchecked node is skipped together with its whole subtree, since the
                ' recursive call at the end of the loop is not reached.
                If Not X1Node.Checked Then Continue For
                Dim J As JupiterUtilities2.JupiterObject = TryCast(X1Node.Tag, JupiterUtilities2.JupiterObject)
                ' Checked but Unchanged records are not copied, though their children are still
                ' visited.
                If Not IsNothing(J) AndAlso J.RowState <> DataRowState.Unchanged Then
                    If TypeOf J.Item Is JupiterUtilities2.Locality Then
                        ' LocalityIdSYS is the key into Projects2; a locality without a matching
                        ' project is skipped.
                        Dim Project As PointUtilities.Project = Projects2.Find(CType(J.Item, JupiterUtilities2.Locality).LocalityIdSYS)
                        If Not IsNothing(Project) Then
                            With CType(J.Item, JupiterUtilities2.Locality).LocalityContent
                                LogFile.AddMessage("Importing locality: " & Project.ProjectNo)
                                ' Title, address and town are copied unconditionally, so empty
                                ' Jupiter values replace the project's.
                                Project.Title = .title
                                Project.Address = .address
                                Project.Town = .town
                                ' Projection and coordinates change only for datum EUREF89 (any
                                ' case, through Option Compare Text) with both coordinates
                                ' positive; zone 33 gives 25833, and any other zone, e.g. 32 or
                                ' 34, gives 25832.
                                If .datum = "EUREF89" AndAlso .XUtm > 0 AndAlso .YUtm > 0 Then
                                    Project.Projection1 = If(.utmZone = 33, 25833, 25832)
                                    Project.X1 = .XUtm
                                    Project.Y1 = .YUtm
                                End If
                            End With
                            Project.UpdateRow()
                        End If
                    ElseIf TypeOf J.Item Is JupiterUtilities2.JBorehole Then
                        ' The borehole's CalraVan point is found below PNode2 by the Jupiter tag;
                        ' without one the borehole is skipped.
                        Dim Y1Node As RadTreeNode = FindGeoGISNode(PNode2, X1Node.Tag)
                        If Not IsNothing(Y1Node) Then
                            Dim Point As PointUtilities.Point = Y1Node.Tag
                            With CType(J.Item, JupiterUtilities2.JBorehole).ContentStruktur
                                LogFile.AddMessage("Importing borehole: " & .boreholeNo)
                                Point.Address = .location
                                ' Borehole coordinates and zone are text read with Val: "612345.5"
                                ' gives 612345.5, while unreadable text gives 0 and leaves the
                                ' point's coordinates as they were.
                                If .datum = "EUREF89" AndAlso Val(.XUtm) > 0 AndAlso Val(.YUtm) > 0 Then
                                    Point.Projection1 = If(Val(.utmZone) = 33, 25833, 25832)
                                    Point.X1 = Val(.XUtm)
                                    Point.Y1 = Val(.YUtm)
                                End If
                            End With
                            Point.UpdateRow()
                        End If
                    ElseIf TypeOf J.Item Is JupiterUtilities2.SampleSite Then
                        ' Assigned without a cast through Option Strict Off.
                        Dim S As JupiterUtilities2.SampleSite = J.Item
                        ' Every point in every project with a matching JupiterId is updated, so
                        ' one sample site can update several points.
                        For Each Project As PointUtilities.Project In Projects2.Projects
                            For Each Point As PointUtilities.Point In Project.Points
                                If Point.JupiterId <> S.SampleSiteId Then Continue For
                                With S.SampleSiteContent
                                    LogFile.AddMessage("Importing sample site: " & S.SampleSiteId)
                                    Point.Address = .sampleSiteAddress
                                    If .datum = "EUREF89" AndAlso .XUtm > 0 AndAlso .YUtm > 0 Then
                                        Point.Projection1 = If(.utmZone = 33, 25833, 25832)
                                        Point.X1 = .XUtm
                                        Point.Y1 = .YUtm
                                    End If
                                End With
                                Point.UpdateRow()
                            Next
                        Next
                    End If
                End If
                ' PNode2 is passed on unchanged, so nested boreholes are looked up below the same
                ' CalraVan root.
                ExportJupiterGeoGIS(X1Node, PNode2, PObject2)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
