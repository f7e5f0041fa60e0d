' Grid cell editor that edits values as text in a multiline text box. CreateEditorElement supplies
' the GridTextBoxEditorElement that Value and BeginEdit cast EditorElement to, so the two types
' must match, and Value moves text between the cell and the hosted box.
Imports System.Windows.Forms
Imports Telerik.WinControls.UI

Public Class GridTextBoxEditor
    Inherits BaseGridEditor

    Public Overrides Property Value() As Object
        Get
            Dim gridtextboxeditorelement As GridTextBoxEditorElement
            gridtextboxeditorelement = CType(Me.EditorElement, GridTextBoxEditorElement)
            ' Get always returns the text as a string, whatever type the cell held.
            Return gridtextboxeditorelement.HostedControl.Text
        End Get
        Set(ByVal value As Object)
            Dim gridtextboxeditorelement As GridTextBoxEditorElement
            gridtextboxeditorelement = CType(Me.EditorElement, GridTextBoxEditorElement)

            ' Nothing and DBNull both show as an empty box, so an empty database field does not
            ' appear as literal text.
            If value Is Nothing OrElse value Is System.DBNull.Value Then
                gridtextboxeditorelement.HostedControl.Text = ""
            Else
                gridtextboxeditorelement.HostedControl.Text = value.ToString()
            End If
        End Set
    End Property

    Public Overrides Sub BeginEdit()
        Dim gridtextbox As GridTextBoxEditorElement

        MyBase.BeginEdit()
        Me.EditorElement.Focus()
        gridtextbox = CType(Me.EditorElement, GridTextBoxEditorElement)
        gridtextbox.HostedControl.BackColor = Color.White
    End Sub

    Public Overrides Function EndEdit() As Boolean
        Return MyBase.EndEdit()
    End Function

    ' The CreateEditorElement method should create an instance of the 
    ' editor. 
    Protected Overrides Function CreateEditorElement() As Telerik.WinControls.RadElement
        Return New GridTextBoxEditorElement()
    End Function

End Class
