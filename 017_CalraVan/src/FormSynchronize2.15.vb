' Compares two trees of database records node by node and marks each record node in the walked
' tree for synchronization. The update pass finds each tagged node's counterpart with FindNode,
' first in DBTree2 and then under the parent's match. It sets the record's RowState to Added,
' Modified or Unchanged, checks or unchecks the node to match, and is limited by AllowInserts and
' AllowUpdates. The delete pass does the same against DBTree1 and marks records with no match
' Deleted. A phase node's check state can also be copied onto points and analysis samples of that
' phase.
Option Strict Off
Option Explicit On

Imports PointUtilities
Imports LogUtilities
Imports DBUtilities
Imports ImportUtilities2
Imports SystemUtilities2
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI.Export
Imports MetaDataUtilities2.DBTableClass
Imports MetaDataUtilities2.DBFieldClass
Imports MetaDataUtilities2.MetaDataClass

Partial Public Class FormSynchronize2
	Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Entry point when a tree node's check state changes; only nodes tagged with a ProjectPhase
    ''' start any work, and errors are shown in a message box.
    ''' </summary>
    Private Sub NodeCheckPhase(ByVal Node As RadTreeNode)
        Try

            'Exit if not node
            If IsNothing(Node.Tag) Then Exit Sub

            If TypeOf Node.Tag Is ProjectPhase Then
                ' The search starts at the phase node's grandparent, so Node must sit at least two
                ' levels deep or Parent.Parent fails.
                NodeCheckPhase(Node.Parent.Parent, CType(CType(Node.Tag, PointObject), ProjectPhase), Node.Checked)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Walks the subtree below Node and gives matching items the phase node's check state; for
    ''' example, a Point with PhaseId 3 under phase 3 becomes checked when the phase is checked.
    ''' </summary>
    Private Sub NodeCheckPhase(ByVal Node As RadTreeNode, ByVal Phase As ProjectPhase, ByVal Checked As Boolean)

        'Loop through sub nodes
        For Each SubNode As RadTreeNode In Node.Nodes
            'Exit if not node
            If IsNothing(SubNode.Tag) Then
                ' Untagged nodes are treated as grouping folders: they carry no record, so the
                ' walk goes straight through them.
                NodeCheckPhase(SubNode, Phase, Checked)
                Continue For
            End If

            ' Every tagged node here is assumed to hold a PointObject; any other tag makes the
            ' cast throw, and this overload has no handler of its own.
            Dim P As PointObject = CType(SubNode.Tag, PointObject)

            If TypeOf P Is Point Then
                With CType(P, Point)
                    If .PhaseId = Phase.PhaseId Then SubNode.Checked = Checked
                End With

                ' A point's children are searched whether or not its phase matched.
                NodeCheckPhase(SubNode, Phase, Checked)

            ElseIf TypeOf P Is ProjectPhase Then
                ' Nested phases and the record types below (alignments, areas, sections, models,
                ' samples, intakes) are skipped together with their whole subtrees.
                Continue For

            ElseIf TypeOf P Is Alignment Then
                Continue For

            ElseIf TypeOf P Is Area Then
                Continue For

            ElseIf TypeOf P Is Section Then
                Continue For

            ElseIf TypeOf P Is Model Then
                Continue For

            ElseIf TypeOf P Is Sample Then
                Continue For

            ElseIf TypeOf P Is Intake Then
                Continue For

            ElseIf TypeOf P Is AnalysisSample Then
                ' Analysis samples are matched by phase like points, but their children are not
                ' searched.
                With CType(P, AnalysisSample)
                    If .PhaseId = Phase.PhaseId Then SubNode.Checked = Checked
                End With

            Else
                ' Any other record type is not changed itself, but its children are still
                ' searched.
                NodeCheckPhase(SubNode, Phase, Checked)
            End If


        Next

    End Sub

    ''' <summary>
    ''' Top-level update pass. It is called with a root node, compares each child against DBTree2
    ''' and then continues in pairs through the two-argument overload.
    ''' </summary>
    Private Sub CheckUpdates(ByVal Node1 As RadTreeNode)
        Try
            'Progress bar
            If Node1.Level = 0 Then
                ' The progress bar only runs when Node1 is a root (Level 0): a root with 5
                ' children gives a bar of 5 steps, one per child.
                cFormMain.ProgressBegin("Comparing for updates", 0, Node1.Nodes.Count)
                Application.DoEvents()
            End If

            'Loop through sub nodes
            For Each Node As RadTreeNode In Node1.Nodes
                'Progress
                If Node1.Level = 0 Then
                    cFormMain.ProgressIncrement(Node.Text, 1)
                    ' Abort is only polled between top-level children; a subtree already being
                    ' compared runs to its end.
                    If cFormMain.Abort Then
                        Exit For
                    End If
                End If

                'Exit if not node
                If IsNothing(Node.Tag) Then
                    ' Untagged folders recurse through this same overload, but at a deeper level,
                    ' so they add no progress steps.
                    CheckUpdates(Node)
                    Continue For
                End If

                'Find node 
                Dim P As PointObject = CType(Node.Tag, PointObject)
                Dim Child As RadTreeNode = FindNode(DBTree2, Node)

                ' No match in DBTree2 means the record exists only in the walked tree and is
                ' handled as an insert.
                If IsNothing(Child) Then
                    'Node updated
                    LogFile.AddRowMessage(P.DataRow.Table.TableName & " - New Row:", P.DataRow, 10)

                    'Update value
                    If AllowInserts Then
                        P.RowState = DataRowState.Added
                        Node.Checked = True
                        ' CheckParent is called after every node that becomes checked, presumably
                        ' so the ancestors reflect it.
                        CheckParent(Node)
                    Else
                        P.RowState = DataRowState.Unchanged
                        Node.Checked = False
                    End If

                    'Format Node
                    FormatNode(Node)
                Else
                    Dim P2 As PointObject = CType(Child.Tag, PointObject)

                    ' Companies, interpretations, layer series, layers, analysis parameters and
                    ' analysis methods are matched but never compared. Their RowState, check state
                    ' and formatting are left as they were.
                    Select Case True
                        Case TypeOf P Is Company

                        Case TypeOf P Is Interpretation

                        Case TypeOf P Is LayerSeries

                        Case TypeOf P Is Layer

                        Case TypeOf P Is AnalysisParameter

                        Case TypeOf P Is AnalysisMethod

                        ' Row comparison is left to RowUpdated; identical rows are reset to
                        ' Unchanged so that no earlier mark is left over.
                        Case Else
                            'Compare Rows
                            If RowUpdated(P.DataRow, P2.DataRow) Then
                                'Node updated
                                LogFile.AddRowMessage(P.DataRow.Table.TableName & " - Row with updates:", P.DataRow, 10)

                                If AllowUpdates Then
                                    P.RowState = DataRowState.Modified
                                    Node.Checked = True
                                    CheckParent(Node)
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
    ''' Recursive part of the update pass. PNode2 is the counterpart of Node1's record node, or
    ''' Nothing when that node had no match. Errors end only this level's loop, and the caller moves
    ''' on to its next node.
    ''' </summary>
    Private Sub CheckUpdates(ByVal PNode2 As RadTreeNode, ByVal Node1 As RadTreeNode)
        Try

            'Loop through sub nodes
            For Each Node As RadTreeNode In Node1.Nodes
                'Exit if not node
                If IsNothing(Node.Tag) Then
                    ' Folder nodes are always unchecked and keep the same PNode2, since they have
                    ' no counterpart of their own.
                    Node.Checked = False
                    CheckUpdates(PNode2, Node)
                    Continue For
                End If

                Dim P As PointObject = CType(Node.Tag, PointObject)

                ' Without a parent match, no counterpart can exist, so each record below is new.
                If IsNothing(PNode2) Then
                    ' A missing DataRow is logged as an error, but the node is still marked below.
                    If IsNothing(P.DataRow) Then
                        LogFile.AddErrorMessage("Error checking data item: " & Node1.Text & " > " & Node.Text)
                    Else
                        LogFile.AddRowMessage(P.DataRow.Table.TableName & " - New Row:", P.DataRow, 10)
                    End If

                    'Update value
                    If AllowInserts Then
                        P.RowState = DataRowState.Added
                        ' The descendants are marked first, and only then is this node checked.
                        ' When inserts are not allowed, the descendants are not visited at all.
                        CheckUpdates(Nothing, Node)
                        Node.Checked = True
                        CheckParent(Node)
                    Else
                        P.RowState = DataRowState.Unchanged
                        Node.Checked = False
                    End If

                    'Format Node
                    FormatNode(Node)
                Else
                    'Find node 
                    Dim Child As RadTreeNode = FindNode(PNode2, Node)

                    ' A parent match exists but this child has none, so it is an insert. The log
                    ' text still reads "Row with updates".
                    If IsNothing(Child) Then
                        LogFile.AddRowMessage(P.DataRow.Table.TableName & " - Row with updates:", P.DataRow, 10)

                        If AllowInserts Then
                            P.RowState = DataRowState.Added
                            Node.Checked = True
                            CheckParent(Node)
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

                                    ' When an update is allowed, the matching node in the other
                                    ' tree is also checked, so both sides carry the mark.
                                    If AllowUpdates Then
                                        P.RowState = DataRowState.Modified
                                        Node.Checked = True
                                        CheckParent(Node)
                                        'Do update on subnode
                                        Child.Checked = True
                                    Else
                                        P.RowState = DataRowState.Unchanged
                                        Node.Checked = False
                                    End If

                                Else
                                    ' When the row fields are equal, push and log records still
                                    ' count as modified if their detail counts differ. For
                                    ' example, 120 CPT values against 118 gives Modified. These
                                    ' branches do not consult AllowUpdates.
                                    If TypeOf P Is CPTPush Then
                                        If (CType(P, CPTPush).CPTData.Count <> CType(P2, CPTPush).CPTData.Count) Then
                                            P.RowState = DataRowState.Modified
                                            Node.Checked = True
                                            CheckParent(Node)
                                            'Do update on subnode
                                            Child.Checked = True
                                        Else
                                            P.RowState = DataRowState.Unchanged
                                            Node.Checked = False
                                        End If

                                    ElseIf TypeOf P Is GLog Then
                                        ' A log counts as changed if either its values or its
                                        ' features differ in count; both counts are always
                                        ' evaluated.
                                        If (CType(P, GLog).GLogValues.Count <> CType(P2, GLog).GLogValues.Count) Or (CType(P, GLog).GLogFeatures.Count <> CType(P2, GLog).GLogFeatures.Count) Then
                                            P.RowState = DataRowState.Modified
                                            Node.Checked = True
                                            CheckParent(Node)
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

                    ' This only runs when a parent match existed; a Nothing Child again sends the
                    ' subtree down the new-record path.
                    CheckUpdates(Child, Node)
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Top-level delete pass. Records with no match in DBTree1 are marked Deleted and checked;
    ''' nothing such as AllowInserts limits this pass.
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

            ' Matched nodes are left unchanged here, so the RowState set by the update pass stays.
            If IsNothing(Child) Then
                'Update value
                P.RowState = DataRowState.Deleted
                Node.Checked = True
                CheckParent(Node)

                'Format Node
                FormatNode(Node)
            End If

            'Check Child nodes
            CheckDeletes(Child, Node)
        Next

    End Sub

    ''' <summary>
    ''' Recursive part of the delete pass, built like the update pass but with no comparisons and no
    ''' error handler.
    ''' </summary>
    Private Sub CheckDeletes(ByVal PNode2 As RadTreeNode, ByVal Node1 As RadTreeNode)

        'Loop through sub nodes
        For Each Node As RadTreeNode In Node1.Nodes
            ' Project and point numbers are shown as status text, and DoEvents keeps the form
            ' responsive during long walks.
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

            ' When the parent was unmatched, every record below it is marked Deleted, deepest
            ' nodes first, before this node is checked.
            If IsNothing(PNode2) Then
                'Update value
                P.RowState = DataRowState.Deleted
                'Do deletes on subnodes
                CheckDeletes(Nothing, Node)
                Node.Checked = True
                CheckParent(Node)

                'Format Node
                FormatNode(Node)
            Else
                'Find node 
                Dim Child As RadTreeNode = FindNode(PNode2, Node)

                If IsNothing(Child) Then
                    'Update value
                    P.RowState = DataRowState.Deleted
                    Node.Checked = True
                    CheckParent(Node)

                    'Format Node
                    FormatNode(Node)
                End If

                ' Matched children continue in pairs; unmatched ones pass Nothing so their subtree
                ' is deleted as a whole.
                CheckDeletes(Child, Node)
            End If
        Next

    End Sub

End Class
