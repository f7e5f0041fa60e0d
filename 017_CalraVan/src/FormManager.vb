' Shows a database format's forms in a checkable, draggable tree, with heading labels in Danish
' when the system setup is "DK". The constructor stores the system and metadata references and
' fills its own Parameters list from the caller's list. LoadTree then rebuilds the tree from that
' stored metadata. Each node carries a string Value naming its role, and form nodes also keep
' their metadata object in Tag. Errors in either method are shown in a message box instead of
' being raised to the caller.
Option Compare Text

Imports Telerik.WinControls
Imports MetaDataUtilities2
Imports SystemUtilities2

Public Class FormManager
    Public Sys As sysDefinition
    Public DB As DB
    Public metaDB As metaDB
    Public Parameters As New List(Of metaParameter)
    
    Public Sub New(Sys As sysDefinition, MetaDB As MetaDataUtilities2.metaDB, Parameters As List(Of MetaDataUtilities2.metaParameter))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Try

            Me.Sys = Sys
            Me.metaDB = MetaDB
            ' Returning here skips both the caption and the parameter copy, so Parameters stays
            ' empty.
            If IsNothing(MetaDB) Then Return
            Me.Text = "Form Manager" & ": " & MetaDB.DBFormat

            If Not IsNothing(Parameters) Then
                For Each Parameter In Parameters
                    Me.Parameters.Add(Parameter.Clone)
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub LoadTree()
        Try
            ' Clearing first lets LoadTree run again without duplicating nodes.
            Me.FormTreeView.Nodes.Clear()
            Me.FormTreeView.CheckBoxes = True
            Me.FormTreeView.AllowDragDrop = True

            Dim DBFormatNode As New Telerik.WinControls.UI.RadTreeNode
            If IsNothing(metaDB) Then
                DBFormatNode.Text = "Database Format"
            Else
                DBFormatNode.Text = metaDB.DBFormat
            End If
            DBFormatNode.Value = "DBFormat"
            DBFormatNode.AllowDrop = False
            ' Heading nodes get CheckType None, so checkboxes appear only on the form nodes.
            DBFormatNode.CheckType = UI.CheckType.None
            Me.FormTreeView.Nodes.Add(DBFormatNode)

            Dim FormsNode As New Telerik.WinControls.UI.RadTreeNode
            ' Under Option Compare Text this match ignores case, so "dk" also selects the Danish
            ' labels.
            If Sys.Setup = "DK" Then
                FormsNode.Text = "Skærmbilleder"
            Else
                FormsNode.Text = "Forms"
            End If
            FormsNode.Value = "Forms"
            FormsNode.AllowDrop = False
            FormsNode.CheckType = UI.CheckType.None
            DBFormatNode.Nodes.Add(FormsNode)
            DBFormatNode.Expand()
            FormsNode.Expand()

            ' Forms are listed by name; a non-empty description is appended in parentheses, e.g.
            ' "Orders   (Customer orders)".
            For Each metaFormItem In metaDB.metaForms.OrderBy(Function(metaform) metaform.FormName)
                Dim FormNode = New Telerik.WinControls.UI.RadTreeNode
                FormNode.Text = metaFormItem.FormName
                If metaFormItem.Description <> "" Then FormNode.Text = FormNode.Text & "   (" & metaFormItem.Description & ")"
                FormNode.Value = "Form"
                ' Value "Form" marks the node's kind, while Tag holds the form's metadata object
                ' for later lookup.
                FormNode.Tag = metaFormItem
                FormNode.AllowDrop = False
                FormsNode.Nodes.Add(FormNode)
            Next

            ' Tools and Conditions are added as empty, unexpanded headings under the format node.
            Dim ToolsNode As New Telerik.WinControls.UI.RadTreeNode
            If Sys.Setup = "DK" Then
                ToolsNode.Text = "Værktøjer"
            Else
                ToolsNode.Text = "Tools"
            End If
            ToolsNode.Value = "Tools"
            ToolsNode.AllowDrop = False
            ToolsNode.CheckType = UI.CheckType.None
            DBFormatNode.Nodes.Add(ToolsNode)

            Dim ConditionsNode As New Telerik.WinControls.UI.RadTreeNode
            If Sys.Setup = "DK" Then
                ConditionsNode.Text = "Regler"
            Else
                ConditionsNode.Text = "Conditions"
            End If
            ConditionsNode.Value = "Conditions"
            ConditionsNode.AllowDrop = False
            ConditionsNode.CheckType = UI.CheckType.None
            DBFormatNode.Nodes.Add(ConditionsNode)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
