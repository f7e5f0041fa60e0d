' Event handlers and tree builders for the drawing form, with two trees. The document tree mirrors
' the svg root of DrawGDI.Doc, adding child elements recursively, and each checkbox shows and
' switches an element's visibility through DrawGDI.SetVisibility before the form refreshes. The
' design tree is built from Draw: a drawing root, a frame node holding footer and header nodes,
' and blocks sorted by name. Text compare mode makes every string test here case-insensitive, so
' "Visible" matches "visible" and "Text" matches "text".
Option Compare Text

Imports System.Xml
Imports Telerik.WinControls.UI

Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Focusing the legend selects the drawing tab on the main form and records this form as the
    ''' current drawing form.
    ''' </summary>
    Private Sub LegendWindow_GotFocus(sender As Object, e As EventArgs) Handles LegendWindow.GotFocus
        cFormMain.DrawTab.IsSelected = True
        cFormDraw = Me
    End Sub

    Private Sub FormDraw_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetDisplayType(DrawingDisplayType.Simple)
    End Sub

    ''' <summary>
    ''' Refits only when the current action is a fit mode: both axes, width only or height only; any
    ''' other action leaves the view unchanged.
    ''' </summary>
    Private Sub DrawingWindow_Resize(sender As Object, e As EventArgs) Handles DrawingWindow.Resize
        If cAction = VFIT Then
            Fit("XY")
        ElseIf cAction = VFITWIDTH Then
            Fit("X")

        ElseIf cAction = VFITHEIGHT Then
            Fit("Y")

        Else

        End If
    End Sub

    Public Sub LoadDocumentTree()
        Try
            DocumentTreeView.Nodes.Clear()
            DocumentTreeView.CheckBoxes = True
            ' Only a top-level svg element starts a tree, and LoadNode then walks its descendants.
            For Each xnode In DrawGDI.Doc.ChildNodes
                If xnode.Name = "svg" Then
                    LoadNode(xnode, Nothing)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Labels a tree node from the element, checks it by visibility, attaches it under pNode (or as
    ''' a root), then recurses into element children.
    ''' </summary>
    Private Sub LoadNode(Element As XmlElement, pNode As RadTreeNode)
        Try

            If IsNothing(Element) Then Exit Sub
            'Load a single node

            Dim Id As String = Element.GetAttribute("id")
            Dim Name As String = Element.Name
            Dim Title As String = Element.GetAttribute("title")
            Dim Visibility As String = Utilities.Strings.Nz(Element.GetAttribute("visibility"), "visible")
            Dim Value As String = "<" & Name & ">"
            ' An id is appended unless it starts with "Ix" in any case, e.g. rect with id r1 gives
            ' "<rect> (r1)".
            If Id <> "" And Mid(Id, 1, 2) <> "Ix" Then Value = Value & " (" & Id & ")"
            ' A title replaces the whole label, dropping the id, e.g. "<rect> Door".
            If Title <> "" Then Value = "<" & Name & "> " & Title
            If Name = "Text" Then
                If Element.HasChildNodes Then
                    ' Text content is previewed: 7 characters or fewer appear whole, while 8 or
                    ' more are cut to 8 plus "...", e.g. "Hello World" gives "[Hello Wo...]".
                    If Len(Element.ChildNodes(0).Value) = 0 Then
                    ElseIf Len(Element.ChildNodes(0).Value) < 8 Then
                        Value = Value & " [" & Element.ChildNodes(0).Value & "]"
                    Else
                        Value = Value & " [" & Mid(Element.ChildNodes(0).Value, 1, 8) & "...]"
                    End If
                End If

            ElseIf Name = "Use" Then   'If it is a link then show which component it refers to
                If Title = "" Then
                    Dim Link As String = Element.GetAttribute("xlink:href")
                    Value = Value & " " & Link
                End If

            End If

            Dim xNode As New RadTreeNode(Value)
            ' Structural elements get no checkbox, so they cannot be hidden from the tree.
            If Name = "svg" Or Name = "Defs" Or Name = "ClipPath" Or Id = "ClipContent" Then
                xNode.CheckType = CheckType.None
                xNode.Checked = False
            Else
                ' Any visibility other than "visible" in any case leaves the box unchecked.
                If Visibility = "Visible" Then
                    xNode.Checked = True
                Else
                    xNode.Checked = False
                End If

            End If
            ' The id in Value is what the check handler passes to SetVisibility, and the element
            ' is kept in Tag.
            xNode.Value = Id
            xNode.Tag = Element

            If IsNothing(pNode) Then
                ' For multi-page drawings, a Pages group with one node per page, valued ixPage1,
                ' ixPage2 and so on, is placed before the svg root, with only page 1 checked.
                If DrawGDI.Pages > 1 Then
                    Dim ixPages = New RadTreeNode("Pages")
                    ixPages.Checked = True
                    DocumentTreeView.Nodes.Add(ixPages)
                    For k = 1 To DrawGDI.Pages
                        Dim ixPageNode As RadTreeNode = New RadTreeNode("Page " & k)
                        ixPageNode.Value = "ixPage" & k
                        If k = 1 Then ixPageNode.Checked = True
                        ixPages.Nodes.Add(ixPageNode)
                    Next k
                    ixPages.Collapse()
                End If
                DocumentTreeView.Nodes.Add(xNode)
                xNode.Expand()
            Else
                pNode.Nodes.Add(xNode)
                ' Only svg and g containers in the top two levels open by default, except
                ' ClipContent.
                If xNode.Level < 2 And (Name = "svg" Or Name = "g") And Id <> "ClipContent" Then
                    xNode.Expanded = True
                Else
                    xNode.Expanded = False
                End If
            End If
            ' A pattern's children are not added to the tree.
            If Name = "pattern" Then Exit Sub
            For Each cnode In Element.ChildNodes
                ' NodeType 1 is an element, so text and comment nodes are not recursed into.
                If cnode.NodeType = 1 Then
                    LoadNode(cnode, xNode)
                End If
            Next
            DocumentSearchBox.Text = ""
            DesignSearchBox.Text = ""
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Private Sub TreeView_NodeCheckedChanged(sender As Object, e As RadTreeViewEventArgs) Handles DocumentTreeView.NodeCheckedChanged
        Try


            Dim Id As String = e.Node.Value

            ' Nodes without an id, such as the Pages group, do nothing when checked.
            If Id = "" Then Exit Sub

            ' Page nodes up to ixPage19 are left out of the visibility toggling.
            If Id = "ixPage1" Or Id = "ixPage2" Or Id = "ixPage3" Or Id = "ixPage4" Or Id = "ixPage5" Or Id = "ixPage6" Or Id = "ixPage7" Or Id = "ixPage8" Or Id = "ixPage9" Or Id = "ixPage10" Or Id = "ixPage11" _
           Or Id = "ixPage12" Or Id = "ixPage13" Or Id = "ixPage14" Or Id = "ixPage15" Or Id = "ixPage16" Or Id = "ixPage17" Or Id = "ixPage18" Or Id = "ixPage19" Then

            Else

                If e.Node.Checked Then
                    DrawGDI.SetVisibility(Id, "visible")
                Else
                    DrawGDI.SetVisibility(Id, "hidden")
                End If
                ' After a visibility change, the selection handler runs again and the form
                ' redraws.
                DocumentTreeView_SelectedNodeChanged(sender, e)
                FormRefresh()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub LoadDesignTree()

        Dim PSet As DataSet = Draw.PSet
        Try


            ' BeginUpdate suspends repainting while nodes are rebuilt, and EndUpdate below resumes
            ' it.
            DesignTreeView.BeginUpdate()
            DesignTreeView.Nodes.Clear()
            DesignTreeView.CheckBoxes = True
            Dim nParent As New RadTreeNode(Draw.Drawing)
            nParent.CheckType = CheckType.None
            nParent.Value = Draw.DrawingId
            nParent.Tag = Draw
            ' This overwrites the DrawingId just set, so the root's Value ends as the literal
            ' "Drawing".
            nParent.Value = "Drawing"
            nParent.ForeColor = Drawing.Color.DarkBlue
            nParent.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)

            Dim nFrame As New RadTreeNode("Frame")
            ' When Setup is DK, Danish labels are used.
            If Sys.Setup = "DK" Then
                nFrame.Text = "Ramme"
            Else
                nFrame.Text = "Frame"

            End If
            nFrame.CheckType = CheckType.None
            nFrame.Tag = Draw.DRawFrame
            nFrame.Value = "Frame"

            nFrame.ForeColor = Drawing.Color.DarkBlue
            nFrame.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
            nParent.Nodes.Add(nFrame)

            Dim nFooter As New RadTreeNode("Footer")

            If Sys.Setup = "DK" Then
                nFooter.Text = "Tegningsfod"
            Else
                nFooter.Text = "Footer"

            End If
            ' The one footer node is set on every pass, so its Checked, Value and Tag come from
            ' the last footer visited.
            For Each DRawFooter In Draw.DRawFooters

                nFooter.Checked = DRawFooter.Active
                nFooter.Value = Draw.DrawingId
                nFooter.Tag = DRawFooter
                nFrame.Nodes.Add(nFooter)
            Next

            Dim nHeader As New RadTreeNode("Header")

            If Sys.Setup = "DK" Then
                nHeader.Text = "Tegningshoved"
            Else
                nHeader.Text = "Header"

            End If
            For Each DRawHeader In Draw.DRawHeaders

                nHeader.Checked = DRawHeader.Active
                nHeader.Value = Draw.DrawingId
                nHeader.Tag = DRawHeader
                nFrame.Nodes.Add(nHeader)
            Next

            Dim nBlocks As New RadTreeNode("Blocks")
            If Sys.Setup = "DK" Then
                nBlocks.Text = "Blokke"
            Else
                nBlocks.Text = "Blocks"

            End If
            nBlocks.CheckType = CheckType.None
            nBlocks.ForeColor = Drawing.Color.DarkBlue
            nBlocks.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
            nBlocks.Value = "Blocks"
            nParent.Nodes.Add(nBlocks)
            ' Blocks are listed alphabetically by BlockName, and only active blocks get their
            ' contents loaded through LoadBlock.
            For Each DrawBlock In Draw.DrawBlocks.OrderBy(Function(b) b.BlockName)
                Dim ixBlock As New RadTreeNode(DrawBlock.BlockName)
                ixBlock.CheckType = CheckType.CheckBox
                ixBlock.Checked = DrawBlock.Active
                ixBlock.Value = DrawBlock.BlockId
                ixBlock.Tag = DrawBlock
                nBlocks.Nodes.Add(ixBlock)
                If DrawBlock.Active Then LoadBlock(ixBlock, DrawBlock)
            Next

            DesignTreeView.Nodes.Add(nParent)
            nParent.Expand()
            nFrame.Expand()
            nBlocks.Expand()
            ' Coloring runs after every node has been added, so it covers the whole tree.
            ColorNodes(DesignTreeView)
            nParent.Selected = True
            DesignTreeView.EndUpdate()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
