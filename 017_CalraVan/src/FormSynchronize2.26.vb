Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Fills TreeView with one database's contents. The tree is built by FormSynchronize.LoadTree
    ''' with this form's option flags. With JupiterTree set (the CalraVan side of a Jupiter run),
    ''' each point's hole diameters are listed a second time under a "CalraVan$HoleMethods" node,
    ''' where they stand for the Jupiter drilling methods (DrilMeth).
    ''' </summary>
    Private Sub LoadTree(TreeView As RadTreeView, DBShort As String, ProjectList As PointUtilities.ProjectList, DisplayCheckboxes As Boolean, DisplayRadioButtons As Boolean, JupiterTree As Boolean)
        Using Loader As New FormSynchronize
            Loader.PointsOnly = PointsOnly
            Loader.ActivePointsOnly = ActivePointsOnly
            Loader.IncludeAnalysisSamples = IncludeAnalysisSamples
            Loader.ActiveSamplesOnly = ActiveSamplesOnly
            Loader.IncludeWaterLevels = IncludeWaterLevels
            Loader.IncludeDocuments = IncludeDocuments
            Loader.LoadTree(TreeView, DBShort, ProjectList, DisplayCheckboxes, DisplayRadioButtons)
        End Using
        If JupiterTree AndAlso TreeView.Nodes.Count > 0 Then AddHoleMethods(TreeView.Nodes(0), DisplayCheckboxes)
    End Sub

    Private Sub AddHoleMethods(Node As RadTreeNode, DisplayCheckboxes As Boolean)
        For Each SubNode As RadTreeNode In Node.Nodes.ToArray
            If TypeOf SubNode.Value Is String AndAlso SubNode.Value = "CalraVan$HoleDiameters" Then
                Dim nHoleMethod As New RadTreeNode
                nHoleMethod.Text = If(sys.Setup = "DK", "Boremetoder", "Hole Methods")
                If DisplayCheckboxes Then nHoleMethod.CheckType = CheckType.CheckBox
                nHoleMethod.Value = "CalraVan$HoleMethods"
                nHoleMethod.Font = SubNode.Font
                For Each HoleNode As RadTreeNode In SubNode.Nodes
                    Dim ntemp As New RadTreeNode
                    ntemp.Text = HoleNode.Text
                    If DisplayCheckboxes Then ntemp.CheckType = CheckType.CheckBox
                    ntemp.Tag = HoleNode.Tag
                    ntemp.Value = HoleNode.Value
                    nHoleMethod.Nodes.Add(ntemp)
                Next
                Node.Nodes.Insert(Node.Nodes.IndexOf(SubNode) + 1, nHoleMethod)
            Else
                AddHoleMethods(SubNode, DisplayCheckboxes)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Walks the Jupiter tree below Node1 and compares each record with its counterpart in the
    ''' CalraVan tree below PNode2 (FindGeoGISNode). A record without a counterpart is Added when
    ''' inserts are allowed; one whose row differs is Modified when updates are allowed; any other
    ''' is Unchanged. Marked records are checked together with their parents.
    ''' </summary>
    Private Sub CheckJupiterGeoGISUpdates(ByVal PNode2 As RadTreeNode, ByVal Node1 As RadTreeNode)
        Try
            For Each Node As RadTreeNode In Node1.Nodes
                Dim P As JupiterUtilities3.JupiterObject = TryCast(Node.Tag, JupiterUtilities3.JupiterObject)
                If IsNothing(P) Then
                    CheckJupiterGeoGISUpdates(PNode2, Node)
                    Continue For
                End If

                Dim Child As RadTreeNode = If(IsNothing(PNode2), Nothing, FindGeoGISNode(PNode2, Node.Tag))
                If IsNothing(Child) Then
                    P.RowState = If(AllowInserts, DataRowState.Added, DataRowState.Unchanged)
                ElseIf RowUpdated(P.DataRow, CType(Child.Tag, PointUtilities.PointObject).DataRow) Then
                    P.RowState = If(AllowUpdates, DataRowState.Modified, DataRowState.Unchanged)
                Else
                    P.RowState = DataRowState.Unchanged
                End If
                Node.Checked = P.RowState <> DataRowState.Unchanged
                If Node.Checked Then
                    If Not IsNothing(P.DataRow) Then LogFile.AddRowMessage(P.DataRow.Table.TableName & If(IsNothing(Child), " - New Row:", " - Row with updates:"), P.DataRow, 10)
                    CheckParent(Node)
                End If
                FormatNode(Node)

                CheckJupiterGeoGISUpdates(Child, Node)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>The active databases of a format for the two database lists, as FormSynchronize lists them.</summary>
    Private Function DBList(DBFormatName As String) As List(Of MetaDataUtilities2.DB)
        Return FormSynchronize.DBList(DBFormatName)
    End Function

End Class
