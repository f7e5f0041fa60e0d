Imports Telerik.WinControls.UI
Imports MBuilderUtilities
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities

Partial Public Class FormMBuilder
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The constructors load the model (FormLoad); once the form is docked its host window takes
    ''' the model's title, which FormLoad cannot give it before the form has a parent.
    ''' </summary>
    Private Sub FormMBuilder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IsNothing(Parent) Then Parent.Text = Text
    End Sub

    ''' <summary>
    ''' The right mouse button opens the model's context menu where it was clicked.
    ''' </summary>
    Private Sub ViewportLayout1_MouseDown(sender As Object, e As MouseEventArgs) Handles ViewportLayout1.MouseDown
        Try
            If e.Button = MouseButtons.Right Then ModelMenuStrip.Show(ViewportLayout1, e.Location)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the model coordinates under the mouse (the builder's X0, Y0 added) in the status text.
    ''' </summary>
    Private Sub ViewportLayout1_MouseMove(sender As Object, e As MouseEventArgs) Handles ViewportLayout1.MouseMove
        Try
            Dim P As Point3D = Nothing
            If ViewportLayout1.ScreenToPlane(e.Location, Plane.XY, P) AndAlso Not IsNothing(P) Then
                Dim X0 As Double = 0
                Dim Y0 As Double = 0
                If Not IsNothing(MBuilder) Then X0 = MBuilder.X0 : Y0 = MBuilder.Y0
                GlobalSettings.cFormMain.Msg.Text = "X: " & Format(P.X + X0, "0.00") & "  Y: " & Format(P.Y + Y0, "0.00")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the first selected entity in the layer tree (a block reference's own node, any other
    ''' entity's layer), so Info and the property grid follow the selection in the model.
    ''' </summary>
    Private Sub ViewportLayout1_SelectionChanged(sender As Object, e As EventArgs) Handles ViewportLayout1.SelectionChanged
        Try
            For Each Entity As Entity In ViewportLayout1.Entities
                If Entity.Selected Then
                    Dim Node As RadTreeNode = FindEntityNode(LayerTreeView.Nodes, Entity)
                    If IsNothing(Node) Then Node = FindNode(LayerTreeView, Entity.LayerName)
                    If Not IsNothing(Node) Then LayerTreeView.SelectedNode = Node
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Function FindEntityNode(Nodes As RadTreeNodeCollection, Entity As Entity) As RadTreeNode
        For Each Node As RadTreeNode In Nodes
            If Node.Tag Is Entity Then Return Node
            Dim Found As RadTreeNode = FindEntityNode(Node.Nodes, Entity)
            If Not IsNothing(Found) Then Return Found
        Next
        Return Nothing
    End Function

    Private Sub ZoomInMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomInMenuItem.Click
        Zoom()
    End Sub

    Private Sub ZoomSelectedMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomSelectedMenuItem.Click
        ZoomSelected()
    End Sub

    Private Sub ZoomWindowMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomWindowMenuItem.Click
        ZoomWindow()
    End Sub

End Class
