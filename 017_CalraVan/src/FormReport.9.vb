' Rebuilds the report style editor grid from scratch and binds it to the report's styles, sorted
' by style name. LoadStyles first empties the grid and sets its editing behaviour, then binds the
' data and adds one hand-built column per style property. Each column gets a Danish or English
' header depending on Sys.Setup. Formatting is applied by RadGridStylesFormat only after every
' column exists. Option Compare Text makes string comparisons with = case-insensitive, so the
' Sys.Setup = "DK" checks below also match "dk" or "Dk".
Option Compare Text

Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports Telerik.Windows.Documents.Flow.Model
Imports Telerik.Windows.Documents.Flow.FormatProviders.Pdf
Imports Telerik.Windows.Documents.Flow.FormatProviders.Docx
Imports System.Drawing.Printing
Imports SystemUtilities2
Imports System.Drawing.Imaging

Partial Public Class FormReport
    Inherits Telerik.WinControls.UI.RadForm

#Region "Style"
    ''' <summary>
    ''' Safe to call more than once: it tears down the previous binding and columns before building
    ''' new ones. Any exception during the build is shown to the user rather than rethrown.
    ''' </summary>
    Public Sub LoadStyles()
        Try
            ' Unbinding and clearing columns first means a repeated call starts from an empty grid
            ' instead of stacking a second set of identically named columns.
            RadGridStyles.DataSource = Nothing
            RadGridStyles.Columns.Clear()
            ' With auto-generation off, the grid shows only the columns added below, and each one
            ' binds to a ReportStyle property through its FieldName.
            RadGridStyles.AutoGenerateColumns = False
            RadGridStyles.ShowGroupPanel = False
            ' Adding, deleting, reordering columns and selecting several rows are all enabled, so
            ' the grid serves as an editor and not just a viewer.
            RadGridStyles.AllowAddNewRow = True
            RadGridStyles.AllowDeleteRow = True
            RadGridStyles.AllowColumnReorder = True
            RadGridStyles.MultiSelect = True
            With RadGridStyles.MasterView
                ' Pinning the new-row line to the bottom keeps it visible no matter how far the
                ' list of styles is scrolled.
                .TableAddNewRow.PinPosition = PinnedRowPosition.Bottom
            End With
            ' Group header, table header and data rows all get the same fixed 22-pixel height,
            ' giving the grid a uniform line spacing.
            RadGridStyles.TableElement.GroupHeaderHeight = 22
            RadGridStyles.TableElement.TableHeaderHeight = 22
            RadGridStyles.TableElement.RowHeight = 22
            ' Binding happens before the columns exist. The rows come from the OrderBy sequence,
            ' so styles appear sorted by their Style text rather than in the order they are stored
            ' in Report.ReportStyles.
            RadGridStyles.DataSource = Report.ReportStyles.OrderBy(Function(ReportStyle) ReportStyle.Style)

            Dim StyleColumn As New GridViewTextBoxColumn
            With StyleColumn
                .Name = "Style"
                .FieldName = "Style"
                .DataType = GetType(System.String)
                ' Only the "DK" setup gets the first branch. Any other value, including an empty
                ' one, falls to the English text, and for this column both branches give the same
                ' header.
                If Sys.Setup = "DK" Then
                    .HeaderText = "Style"
                Else
                    .HeaderText = "Style"
                End If
            End With
            RadGridStyles.Columns.Add(StyleColumn)
            ' Columns are looked up again by their Name string, which must match the .Name
            ' assigned in the With block above, and this applies to every column below. Text
            ' columns are 100 wide, numeric and check box columns 70, and colour columns 110.
            RadGridStyles.Columns("Style").IsVisible = True
            RadGridStyles.Columns("Style").Width = 100
            RadGridStyles.Columns("Style").TextAlignment = ContentAlignment.TopLeft

            ' StyleType is stored as an Int32 but shown to the user as the enum member's name
            ' through a lookup table attached to the combo box.
            Dim StyleTypeColumn As New GridViewComboBoxColumn
            With StyleTypeColumn
                .Name = "StyleType"
                .FieldName = "StyleType"
                .DataType = GetType(System.Int32)
                If Sys.Setup = "DK" Then
                    .HeaderText = "StyleType"
                Else
                    .HeaderText = "StyleType"
                End If

                ' The lookup table pairs the Int32 that is stored in the bound property (Value)
                ' with the text shown in the cell (Display).
                Dim DT As New DataTable
                DT.Columns.Add("Value", GetType(System.Int32))
                DT.Columns.Add("Display", GetType(System.String))
                ' One row is added per value that [Enum].GetValues returns, passing the member
                ' itself and its ToString name. A member whose underlying value is 0 is therefore
                ' stored as 0 and displayed by its name.
                For Each StyleType As Styles.StyleType In [Enum].GetValues(GetType(Styles.StyleType))
                    DBUtilities.dbMisc.AddDataRow(DT, StyleType, StyleType.ToString)
                Next
                ' ValueMember and DisplayMember must name the two DataTable columns created above,
                ' or the combo box cannot translate between stored number and shown name.
                .DataSource = DT
                .ValueMember = "Value"
                .DisplayMember = "Display"
            End With
            RadGridStyles.Columns.Add(StyleTypeColumn)
            RadGridStyles.Columns("StyleType").IsVisible = True
            RadGridStyles.Columns("StyleType").Width = 100
            RadGridStyles.Columns("StyleType").TextAlignment = ContentAlignment.TopLeft

            Dim FontFamilyColumn As New GridViewTextBoxColumn
            With FontFamilyColumn
                .Name = "FontFamily"
                .FieldName = "FontFamily"
                .DataType = GetType(System.String)
                If Sys.Setup = "DK" Then
                    .HeaderText = "FontFamily"
                Else
                    .HeaderText = "FontFamily"
                End If
            End With
            RadGridStyles.Columns.Add(FontFamilyColumn)
            RadGridStyles.Columns("FontFamily").IsVisible = True
            RadGridStyles.Columns("FontFamily").Width = 100
            RadGridStyles.Columns("FontFamily").TextAlignment = ContentAlignment.TopLeft

            ' This column is created with its field name as the constructor argument, but Name and
            ' FieldName are still set explicitly, so both end up as "FontSize".
            Dim FontSizeColumn As New GridViewTextBoxColumn("FontSize")
            With FontSizeColumn
                .Name = "FontSize"
                .FieldName = "FontSize"
                ' A Single data type lets the cell parse decimal font sizes, and the column is
                ' right-aligned further down like the other numeric columns.
                .DataType = GetType(System.Single)
                If Sys.Setup = "DK" Then
                    .HeaderText = "Font Størrelse"
                Else
                    .HeaderText = "Font Size"
                End If
            End With
            RadGridStyles.Columns.Add(FontSizeColumn)
            RadGridStyles.Columns("FontSize").IsVisible = True
            RadGridStyles.Columns("FontSize").Width = 70
            RadGridStyles.Columns("FontSize").TextAlignment = ContentAlignment.TopRight

            ' Colour columns edit System.Drawing.Color values, so each bound property has to hold
            ' a Color for the picker to show and store it.
            Dim FontForegroundColorColumn As New GridViewColorColumn
            With FontForegroundColorColumn
                .Name = "FontForegroundColor"
                .FieldName = "FontForegroundColor"
                .DataType = GetType(System.Drawing.Color)
                If Sys.Setup = "DK" Then
                    .HeaderText = "Font Farve"
                Else
                    .HeaderText = "Font Color"
                End If
            End With
            RadGridStyles.Columns.Add(FontForegroundColorColumn)
            RadGridStyles.Columns("FontForegroundColor").IsVisible = True
            RadGridStyles.Columns("FontForegroundColor").Width = 110
            RadGridStyles.Columns("FontForegroundColor").TextAlignment = ContentAlignment.TopLeft

            Dim FontBackgroundColorColumn As New GridViewColorColumn
            With FontBackgroundColorColumn
                .Name = "FontBackgroundColor"
                .FieldName = "FontBackgroundColor"
                .DataType = GetType(System.Drawing.Color)
                If Sys.Setup = "DK" Then
                    .HeaderText = "Font Baggrund"
                Else
                    .HeaderText = "Font Background"
                End If
            End With
            RadGridStyles.Columns.Add(FontBackgroundColorColumn)
            RadGridStyles.Columns("FontBackgroundColor").IsVisible = True
            RadGridStyles.Columns("FontBackgroundColor").Width = 110
            RadGridStyles.Columns("FontBackgroundColor").TextAlignment = ContentAlignment.TopLeft

            ' Check box columns bind Boolean properties. They are centred and use the same 70
            ' width as the numeric columns.
            Dim FontWeightBoldColumn As New GridViewCheckBoxColumn("FontWeightBold")
            With FontWeightBoldColumn
                .Name = "FontWeightBold"
                .FieldName = "FontWeightBold"
                .DataType = GetType(System.Boolean)
                If Sys.Setup = "DK" Then
                    .HeaderText = "Font Bold?"
                Else
                    .HeaderText = "Font Bold?"
                End If
            End With
            RadGridStyles.Columns.Add(FontWeightBoldColumn)
            RadGridStyles.Columns("FontWeightBold").IsVisible = True
            RadGridStyles.Columns("FontWeightBold").Width = 70
            RadGridStyles.Columns("FontWeightBold").TextAlignment = ContentAlignment.TopCenter

            Dim FontStyleItalicColumn As New GridViewCheckBoxColumn("FontStyleItalic")
            With FontStyleItalicColumn
                .Name = "FontStyleItalic"
                .FieldName = "FontStyleItalic"
                .DataType = GetType(System.Boolean)
                If Sys.Setup = "DK" Then
                    .HeaderText = "Font Italic?"
                Else
                    .HeaderText = "Font Italic?"
                End If
            End With
            RadGridStyles.Columns.Add(FontStyleItalicColumn)
            RadGridStyles.Columns("FontStyleItalic").IsVisible = True
            RadGridStyles.Columns("FontStyleItalic").Width = 70
            RadGridStyles.Columns("FontStyleItalic").TextAlignment = ContentAlignment.TopCenter

            ' The following columns cover table-level settings: background, border colour and
            ' border thickness, then the matching cell-level settings and wrapping.
            Dim TableBackgroundColorColumn As New GridViewColorColumn
            With TableBackgroundColorColumn
                .Name = "TableBackgroundColor"
                .FieldName = "TableBackgroundColor"
                .DataType = GetType(System.Drawing.Color)
                If Sys.Setup = "DK" Then
                    .HeaderText = "Tabel Baggrund"
                Else
                    .HeaderText = "Table Background"
                End If
            End With
            RadGridStyles.Columns.Add(TableBackgroundColorColumn)
            RadGridStyles.Columns("TableBackgroundColor").IsVisible = True
            RadGridStyles.Columns("TableBackgroundColor").Width = 110
            RadGridStyles.Columns("TableBackgroundColor").TextAlignment = ContentAlignment.TopLeft

            Dim TableBorderColorColumn As New GridViewColorColumn
            With TableBorderColorColumn
                .Name = "TableBorderColor"
                .FieldName = "TableBorderColor"
                .DataType = GetType(System.Drawing.Color)
                If Sys.Setup = "DK" Then
                    .HeaderText = "Tabel Ramme"
                Else
                    .HeaderText = "Table Border"
                End If
            End With
            RadGridStyles.Columns.Add(TableBorderColorColumn)
            RadGridStyles.Columns("TableBorderColor").IsVisible = True
            RadGridStyles.Columns("TableBorderColor").Width = 110
            RadGridStyles.Columns("TableBorderColor").TextAlignment = ContentAlignment.TopLeft

            ' Border thickness is a Single, like FontSize, so fractional thicknesses can be
            ' entered and the value is right-aligned.
            Dim TableBorderThicknessColumn As New GridViewTextBoxColumn("TableBorderThickness")
            With TableBorderThicknessColumn
                .Name = "TableBorderThickness"
                .FieldName = "TableBorderThickness"
                .DataType = GetType(System.Single)
                If Sys.Setup = "DK" Then
                    .HeaderText = "Tabel Ramme Tykkelse"
                Else
                    .HeaderText = "Table Border Thickness"
                End If
            End With
            RadGridStyles.Columns.Add(TableBorderThicknessColumn)
            RadGridStyles.Columns("TableBorderThickness").IsVisible = True
            RadGridStyles.Columns("TableBorderThickness").Width = 70
            RadGridStyles.Columns("TableBorderThickness").TextAlignment = ContentAlignment.TopRight

            Dim TableCellBackgroundColorColumn As New GridViewColorColumn
            With TableCellBackgroundColorColumn
                .Name = "TableCellBackgroundColor"
                .FieldName = "TableCellBackgroundColor"
                .DataType = GetType(System.Drawing.Color)
                If Sys.Setup = "DK" Then
                    .HeaderText = "Tabel Celle Baggrund"
                Else
                    .HeaderText = "Table Cell Background"
                End If
            End With
            RadGridStyles.Columns.Add(TableCellBackgroundColorColumn)
            RadGridStyles.Columns("TableCellBackgroundColor").IsVisible = True
            RadGridStyles.Columns("TableCellBackgroundColor").Width = 110
            RadGridStyles.Columns("TableCellBackgroundColor").TextAlignment = ContentAlignment.TopLeft

            Dim TableCellBorderColorColumn As New GridViewColorColumn
            With TableCellBorderColorColumn
                .Name = "TableCellBorderColor"
                .FieldName = "TableCellBorderColor"
                .DataType = GetType(System.Drawing.Color)
                If Sys.Setup = "DK" Then
                    .HeaderText = "Tabel Celle Ramme"
                Else
                    .HeaderText = "Table Cell Border"
                End If
            End With
            RadGridStyles.Columns.Add(TableCellBorderColorColumn)
            RadGridStyles.Columns("TableCellBorderColor").IsVisible = True
            RadGridStyles.Columns("TableCellBorderColor").Width = 110
            RadGridStyles.Columns("TableCellBorderColor").TextAlignment = ContentAlignment.TopLeft

            ' The cell border thickness mirrors the table border thickness column: the same Single
            ' type, 70 width and right alignment.
            Dim TableCellBorderThicknessColumn As New GridViewTextBoxColumn("TableCellBorderThickness")
            With TableCellBorderThicknessColumn
                .Name = "TableCellBorderThickness"
                .FieldName = "TableCellBorderThickness"
                .DataType = GetType(System.Single)
                If Sys.Setup = "DK" Then
                    .HeaderText = "Tabel Celle Ramme Tykkelse"
                Else
                    .HeaderText = "Table Cell Border Thickness"
                End If
            End With
            RadGridStyles.Columns.Add(TableCellBorderThicknessColumn)
            RadGridStyles.Columns("TableCellBorderThickness").IsVisible = True
            RadGridStyles.Columns("TableCellBorderThickness").Width = 70
            RadGridStyles.Columns("TableCellBorderThickness").TextAlignment = ContentAlignment.TopRight

            ' TableCellWrap is the last column added, so it appears at the far right unless the
            ' user reorders columns, which is allowed above.
            Dim TableCellWrapColumn As New GridViewCheckBoxColumn("TableCellWrap")
            With TableCellWrapColumn
                .Name = "TableCellWrap"
                .FieldName = "TableCellWrap"
                .DataType = GetType(System.Boolean)
                If Sys.Setup = "DK" Then
                    .HeaderText = "Wrap?"
                Else
                    .HeaderText = "Wrap?"
                End If
            End With
            RadGridStyles.Columns.Add(TableCellWrapColumn)
            RadGridStyles.Columns("TableCellWrap").IsVisible = True
            RadGridStyles.Columns("TableCellWrap").Width = 70
            RadGridStyles.Columns("TableCellWrap").TextAlignment = ContentAlignment.TopCenter

            ' Formatting is called last because it runs against the finished column set. If it ran
            ' earlier, it would only see some of the columns, or none.
            RadGridStylesFormat()

        Catch ex As Exception
            ' Any failure, whether in binding, column setup or formatting, shows the full
            ' exception text. Columns added before the failure stay in the grid.
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

End Class
