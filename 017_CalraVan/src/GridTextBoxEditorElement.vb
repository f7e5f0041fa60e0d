' Wraps a standard multiline text box as a grid element and hands navigation keys back to the
' grid. AcceptsReturn and AcceptsTab keep Enter and Tab inside the box so that KeyDown sees them.
Imports System.Windows.Forms
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Public Class GridTextBoxEditorElement
    Inherits RadHostItem

    Public Sub New()

        MyBase.New(New TextBox())
        Me.StretchHorizontally = True
        Me.StretchVertically = True

        CType(Me.HostedControl, System.Windows.Forms.TextBox).AcceptsReturn = True
        CType(Me.HostedControl, System.Windows.Forms.TextBox).AcceptsTab = True
        CType(Me.HostedControl, System.Windows.Forms.TextBox).Multiline = True

        AddHandler CType(Me.HostedControl, System.Windows.Forms.TextBox).KeyDown, AddressOf GridTextBoxEditorElement_KeyDown

    End Sub

    Private Sub GridTextBoxEditorElement_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' The condition reduces to Escape, Shift+Enter or Tab, while plain Enter stays in the box
        ' as a new line. The new KeyEventArgs carries only the key code, so the grid sees
        ' Shift+Enter as plain Enter.
        If Not (e.KeyCode <> Keys.Escape AndAlso (e.KeyCode <> Keys.Enter OrElse e.Modifiers <> Keys.Shift)) OrElse e.KeyCode = Keys.Tab Then
            ' DirectCast throws if the element is hosted by anything other than a RadGridView.
            Dim grid As RadGridView = DirectCast(Me.ElementTree.Control, RadGridView)
            grid.GridBehavior.ProcessKeyDown(New KeyEventArgs(e.KeyCode))
        End If


    End Sub

    Private Sub GridTextBoxEditorElement_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        CType(Me.HostedControl, System.Windows.Forms.TextBox).Focus()
    End Sub

End Class
