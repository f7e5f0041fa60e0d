' This property grid editor edits a value through a multi-column combo box element. Grid, Value,
' DataSource, DisplayMember, ValueMember and AutoFilter each cast EditorElement to
' RadMultiColumnComboBoxElement and forward to it. That cast holds only because
' CreateEditorElement builds that element type. The popup gets a BindingContext when it has none,
' so its grid can bind to the DataSource set later.
Imports MetaDataUtilities2
Imports System.ComponentModel
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Design
Imports System.Runtime.CompilerServices

Public Class PropertyGridMultiColumnComboBoxEditor
    Inherits BaseInputEditor

    Public Sub New()

    End Sub

    Public ReadOnly Property Grid() As RadGridView
        Get
            ' The drop-down grid is returned directly, so callers can set columns or read rows on
            ' the editor's own grid.
            Return CType(Me.EditorElement, RadMultiColumnComboBoxElement).EditorControl
        End Get
    End Property

    Public Overrides Property Value() As Object
        Get
            ' Reads the element's SelectedValue, which the combo box takes from the ValueMember
            ' field of the selected row.
            Return CType(Me.EditorElement, RadMultiColumnComboBoxElement).SelectedValue
        End Get
        Set(value As Object)
            CType(Me.EditorElement, RadMultiColumnComboBoxElement).SelectedValue = value
        End Set
    End Property

    Public Overrides Sub BeginEdit()
        MyBase.BeginEdit()
        ' Focus moves into the combo box as soon as editing starts, so keystrokes go straight to
        ' it.
        Me.EditorElement.Focus()
    End Sub

    Public Property DataSource() As Object
        Get
            Return CType(Me.EditorElement, RadMultiColumnComboBoxElement).DataSource
        End Get

        Set(ByVal value As Object)
            CType(Me.EditorElement, RadMultiColumnComboBoxElement).DataSource = value
        End Set
    End Property

    Public Property DisplayMember() As String
        Get
            Return CType(Me.EditorElement, RadMultiColumnComboBoxElement).DisplayMember
        End Get

        Set(ByVal value As String)
            CType(Me.EditorElement, RadMultiColumnComboBoxElement).DisplayMember = value
        End Set
    End Property

    Public Property AutoFilter() As Boolean
        Get
            Return CType(Me.EditorElement, RadMultiColumnComboBoxElement).AutoFilter
        End Get
        Set(ByVal value As Boolean)
            ' True is always assigned first, then the requested value, so the final state matches
            ' the argument even when it is False.
            CType(Me.EditorElement, RadMultiColumnComboBoxElement).AutoFilter = True
            CType(Me.EditorElement, RadMultiColumnComboBoxElement).AutoFilter = value
        End Set
    End Property

    Public Property ValueMember() As String
        Get
            Return CType(Me.EditorElement, RadMultiColumnComboBoxElement).ValueMember
        End Get

        Set(ByVal value As String)
            CType(Me.EditorElement, RadMultiColumnComboBoxElement).ValueMember = value
        End Set
    End Property

    Private Sub MultyColumnComboBoxEditor_SelectedValueChanged(sender As Object, e As EventArgs)
        Me.OnValueChanged()
    End Sub

    Public Overrides Function EndEdit() As Boolean
        Return MyBase.EndEdit()
    End Function

    Protected Overrides Function CreateEditorElement() As RadElement
        Dim element As New RadMultiColumnComboBoxElement()
        ' A data-bound grid needs a BindingContext; the popup form gets a new one only when it has
        ' none, so an existing context is left alone.
        If element.MultiColumnPopupForm.BindingContext Is Nothing Then
            element.MultiColumnPopupForm.BindingContext = New BindingContext()
        End If
        Return element
    End Function

    Public Overrides ReadOnly Property DataType As Type
        Get
            ' The editor reports String as its data type, whatever type the selected values
            ' actually have.
            Return GetType(String)
        End Get
    End Property

End Class
