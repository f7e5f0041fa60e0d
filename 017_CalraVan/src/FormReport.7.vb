Option Compare Text

Imports System.ComponentModel
Imports System.IO.Path
Imports DBUtilities
Imports LogUtilities
Imports MapUtilities2
Imports Newtonsoft

Imports SystemUtilities2.JSonUtilities

Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Enumerations
Imports QuickImportUtilities
Imports ImportUtilities2
Imports ReportUtilities2


Imports Telerik.Windows.Documents.Spreadsheet
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports SpreadsheetFormatting = Telerik.Windows.Documents.Spreadsheet.FormatProviders
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI.Export
Imports Telerik.WinControls.Export
Imports SystemUtilities2
Imports DrawUtilities2
Imports System.Drawing.Color
Imports Telerik.WinControls
Imports Colors = DrawUtilities2.Colors
Imports ImportUtilities2.ImportUtility

Imports Layer = MapUtilities2.Layer
Imports ReportUtilities2.Report

Partial Public Class FormReport
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub LoadDataWindow(ByVal DataSource As Object)
        Dim TableName As String = ""
        Try
            Me.RadGridData.DataSource = Nothing
            Me.RadGridData.AutoGenerateColumns = True
            Me.RadGridData.ShowGroupPanel = False
            Me.RadGridData.AllowAddNewRow = False
            Me.RadGridData.AllowDeleteRow = False

            Me.RadGridData.TableElement.GroupHeaderHeight = 22
            Me.RadGridData.TableElement.TableHeaderHeight = 22
            Me.RadGridData.TableElement.RowHeight = 22
            Me.RadGridData.Columns.Clear()

            ' With no source, the grid stays cleared and empty. A non-string source is never
            ' bound, so only the row-number column appears.
            If IsNothing(DataSource) Then Exit Sub
            If TypeOf (DataSource) Is String Then
                ' Only the resulting DataTable is kept. TableName is passed in empty.
                Dim data = New dbTable(Report.ConnectData, CStr(DataSource), "", True, False, TableName, Nothing)
                Me.RadGridData.DataSource = data.DataTable
            End If

            ' Columns exist here only because AutoGenerateColumns created them when the DataTable
            ' was bound. Matches are case-insensitive substrings, so "CustName" and "Premium" (via
            ' "rem") get 400, while "Qty" gets 90.
            For Each column As GridViewDataColumn In RadGridData.Columns
                'Make description columns wide.. 
                If InStr(column.Name, "Desc", CompareMethod.Text) > 0 Or InStr(column.Name, "Name", CompareMethod.Text) > 0 Or InStr(column.Name,
                "Rem", CompareMethod.Text) > 0 Or column.Name = "Line" Or column.Name = "HLine" Or column.Name = "ELine" Then
                    column.Width = 400
                Else
                    column.Width = 90
                End If
            Next

            ' The row-number column is inserted after the sizing loop, so that loop never touches
            ' its width. Its 50-pixel min and max pin it at that size.
            Me.RadGridData.Columns.Insert(0, New GridViewTextBoxColumn("Rownum", "Rownum."))
            Me.RadGridData.Columns("Rownum").MinWidth = 50
            Me.RadGridData.Columns("Rownum").MaxWidth = 50
            Me.RadGridData.Columns("Rownum").ReadOnly = True
            Me.RadGridData.Columns("Rownum").DataType = GetType(Integer)
            Me.RadGridData.Columns("Rownum").TextAlignment = ContentAlignment.MiddleRight
            Dim count As Integer = 0
            ' Numbers start at 1 and follow the row order at load time.
            For Each ro As GridViewRowInfo In RadGridData.Rows
                count += 1
                ro.Cells("Rownum").Value = count
            Next

        Catch ex As Exception
            ' Any failure shows the full exception text, and the grid is left partly set up.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
