' Sets up in-cell editors for the RadGridColumns grid. When editing starts, drop-down editors
' become fixed lists that can be resized. Text editors become multiline, accept Return and Tab,
' and take the current cell's size. The RowSource column is given a text box editor, so it gets
' the multiline setup. Any setup error is shown in a message box.
Option Compare Text

Imports System.Windows.Forms
Imports Telerik.Windows
Imports Telerik.Pivot
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports MetaDataUtilities2
Imports DBUtilities
Imports ReportUtilities2
Imports JupiterUtilities3
Imports SQLUtilities
Imports System.Web

Partial Public Class FormReport
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub RadGridColumns_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles RadGridColumns.CellBeginEdit
        Try
            ' Only drop-down and text box editors are changed here; other editor kinds keep their
            ' defaults.
            If (TypeOf RadGridColumns.ActiveEditor Is RadDropDownListEditor) Then
                Dim F As RadDropDownListEditor = TryCast(RadGridColumns.ActiveEditor, RadDropDownListEditor)
                If (F IsNot Nothing) Then
                    F.EditorElement.StretchVertically = True
                    F.EditorElement.AutoSize = True
                    F.EditorElement.AutoSizeMode = RadAutoSizeMode.WrapAroundChildren
                    F.DropDownStyle = RadDropDownStyle.DropDownList
                    F.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                End If
            ElseIf (TypeOf RadGridColumns.ActiveEditor Is RadTextBoxEditor) Then
                Dim i As RadTextBoxEditor = TryCast(RadGridColumns.ActiveEditor, RadTextBoxEditor)
                i.Multiline = True
                i.AcceptsReturn = True
                i.AcceptsTab = True
                i.EditorElement.StretchVertically = False
                ' Auto sizing is off so the editor keeps the cell size set below rather than
                ' growing with multiline text.
                i.EditorElement.AutoSize = False
                i.EditorElement.AutoSizeMode = RadAutoSizeMode.WrapAroundChildren
                i.EditorElement.Size = (RadGridColumns.CurrentCell).Size
            End If
        Catch Exception As System.Exception
            MsgBox(Exception.ToString)
        End Try
    End Sub

    Private Sub RadGridColumns_EditorRequired(sender As Object, e As EditorRequiredEventArgs) Handles RadGridColumns.EditorRequired
        ' Under Option Compare Text this field name match ignores case.
        If (RadGridColumns.CurrentColumn.FieldName = "RowSource") Then
            e.EditorType = GetType(GridTextBoxEditor)
        End If
    End Sub

    Public Enum ReportDisplayType
        Simple
        Design
    End Enum

End Class
