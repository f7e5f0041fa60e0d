' Builds the editable grid where a report table's columns are listed and set up, one grid row per
' report column. LoadColumns unbinds and empties the grid, binds it to the table's columns sorted
' by Sequence, then adds a fixed set of typed columns, each bound by field name to a property of
' the report column objects. Header texts are chosen by comparing Sys.Setup with "DK": that setup
' gets Danish captions and any other value gets English ones. Drop-down columns take their choices
' from a database query, from the ColumnType enumeration or from Report.ReportStyles. Final
' formatting is passed to RadGridColumnsFormat once every column exists. Option Compare Text makes
' = on strings ignore case, so a setup value of "dk" also selects the Danish headers.
Option Compare Text

Imports DBUtilities
Imports ReportUtilities2
Imports SystemUtilities2
Imports SQLUtilities
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data

Partial Public Class FormReport
    Inherits Telerik.WinControls.UI.RadForm

#Region " Columns "

    ''' <summary>
    ''' Loads Columns based on Table
    ''' </summary>
    ''' <param name="ReportTable"></param>
    Sub LoadColumns(ByRef ReportTable As ReportTable)

        ' Passed to the dbTable constructor that loads the sysDataTypes lookup further down.
        Dim ErrorString As String = ""

        ' An exception from binding, the lookup query or column setup goes to the Catch at the
        ' end. Columns added before the failure stay in the grid, and the later ones are absent.
        Try

            ' The grid keeps a reference to the report table it shows, so code that holds only the
            ' grid can reach the table whose columns are listed.
            RadGridColumns.Tag = ReportTable
            ' Unbinding before clearing lets a repeated call, for this or another table, start
            ' from an empty grid. Without it, a second set of columns would be added beside the
            ' old ones.
            RadGridColumns.DataSource = Nothing
            RadGridColumns.Columns.Clear()

            ' With auto-generation off, the grid shows only the columns added below, and
            ' properties of the report column objects without a matching column stay hidden. It
            ' has to be off before DataSource is set on the line further down, or binding would
            ' create columns of its own.
            RadGridColumns.AutoGenerateColumns = False 'Note this
            RadGridColumns.ShowGroupPanel = False
            RadGridColumns.AllowAddNewRow = False
            ' AllowDeleteRow together with MultiSelect lets the user remove several report columns
            ' at once. With AllowAddNewRow off, the grid offers no new-row line.
            RadGridColumns.AllowDeleteRow = True
            RadGridColumns.AllowColumnReorder = True
            RadGridColumns.MultiSelect = True

            ' Group headers, the table header and data rows all share the same fixed height of 22
            ' pixels.
            RadGridColumns.TableElement.GroupHeaderHeight = 22
            RadGridColumns.TableElement.TableHeaderHeight = 22
            RadGridColumns.TableElement.RowHeight = 22

            ' The rows are the report column objects ordered by Sequence when the grid reads the
            ' query, so Sequence values 3, 1, 2 appear as rows 1, 2, 3. Cell edits go to the
            ' property named by each grid column's FieldName below.
            RadGridColumns.DataSource = ReportTable.ReportColumns.OrderBy(Function(ReportColumn) ReportColumn.Sequence)

            'Sequence
            Dim SequenceColumn As New Telerik.WinControls.UI.GridViewTextBoxColumn
            ' Name is the key used by the Columns("…") lookup in each With block, and FieldName
            ' picks the bound property. Every column in this method sets both to the property's
            ' name.
            SequenceColumn.Name = "Sequence"
            SequenceColumn.FieldName = "Sequence"
            ' The Integer data type makes the cell parse and sort as a number, so Sequence 10
            ' sorts after 9 rather than after 1.
            SequenceColumn.DataType = GetType(Integer)
            If Sys.Setup = "DK" Then
                SequenceColumn.HeaderText = "Nr."
            Else
                SequenceColumn.HeaderText = "Seq."
            End If
            RadGridColumns.Columns.Add(SequenceColumn)
            ' The lookup by Name returns the column object just added, and its visibility, width,
            ' alignment and pinning are set there.
            With RadGridColumns.Columns("Sequence")
                .IsVisible = True
                .Width = 50
                .TextAlignment = ContentAlignment.TopRight
                ' Pinning Sequence and ColumnName keeps them at the left edge while the many
                ' columns to their right scroll sideways, so each row stays identifiable.
                .IsPinned = True
            End With

            'ColumnName
            Dim ColumnName As New Telerik.WinControls.UI.GridViewTextBoxColumn
            ColumnName.Name = "ColumnName"
            ColumnName.FieldName = "ColumnName"
            ColumnName.DataType = GetType(String)
            If Sys.Setup = "DK" Then
                ColumnName.HeaderText = "Kolonne"
            Else
                ColumnName.HeaderText = "Column"
            End If
            RadGridColumns.Columns.Add(ColumnName)
            With RadGridColumns.Columns("ColumnName")
                .IsVisible = True
                .Width = 100
                .TextAlignment = ContentAlignment.TopLeft
                .IsPinned = True
            End With

            'DataType
            Dim DataType As New Telerik.WinControls.UI.GridViewComboBoxColumn
            DataType.Name = "DataType"
            DataType.FieldName = "DataType"
            DataType.DataType = GetType(String)
            If Sys.Setup = "DK" Then
                DataType.HeaderText = "Datatype"
            Else
                DataType.HeaderText = "Data Type"
            End If
            ' The list of allowed data types is read from sysDataTypes on every call, ordered by
            ' the DataType column. An empty result leaves this drop-down with nothing to pick.
            Dim DataTable As DataTable = New dbTable(Sys.ConnectSystem, "SELECT DataType FROM sysDataTypes ORDER BY DataType", "sysDataTypes", True, False, ErrorString, Nothing).DataTable
            ' DropDownList limits the cell to entries from the list, so no free text can be typed.
            DataType.DropDownStyle = RadDropDownStyle.DropDownList
            DataType.DataSource = DataTable
            ' Value member and display member are the same field, so the text the user picks is
            ' exactly what is stored in the report column's DataType property.
            DataType.ValueMember = "DataType"
            DataType.DisplayMember = "DataType"
            RadGridColumns.Columns.Add(DataType)
            With RadGridColumns.Columns("DataType")
                .IsVisible = True
                .Width = 90
                .TextAlignment = ContentAlignment.TopLeft
            End With

            'ColumnType
            Dim ColumnType As New Telerik.WinControls.UI.GridViewComboBoxColumn
            ColumnType.Name = "ColumnType"
            ColumnType.FieldName = "ColumnType"
            ColumnType.DataType = GetType(String)
            If Sys.Setup = "DK" Then
                ColumnType.HeaderText = "Kolonnetype"
            Else
                ColumnType.HeaderText = "Column Type"
            End If
            ' The choices for ColumnType come from a lookup table built in memory from the
            ' enumeration, not from the database.
            Dim TypeTable As New DataTable
            TypeTable.Columns.Add("Value", GetType(Integer))
            TypeTable.Columns.Add("Display", GetType(String))
            ' [Enum].GetValues yields the members in order of their numeric values, so the
            ' drop-down follows that order. A member added to ReportUtilities2.Report.ColumnType
            ' appears here with no change to this code.
            For Each ColumnTypeEnum As ReportUtilities2.Report.ColumnType In [Enum].GetValues(GetType(ReportUtilities2.Report.ColumnType))
                ' Each member is passed as its enum value for the Value column and as its name for
                ' the Display column.
                dbMisc.AddDataRow(TypeTable, ColumnTypeEnum, ColumnTypeEnum.ToString)
            Next
            ColumnType.DropDownStyle = RadDropDownStyle.DropDownList
            ColumnType.DataSource = TypeTable
            ' The cell stores the integer Value but shows the member's name. For example, a report
            ' column holding 2 displays the name of the member whose value is 2.
            ColumnType.ValueMember = "Value"
            ColumnType.DisplayMember = "Display"
            RadGridColumns.Columns.Add(ColumnType)
            With RadGridColumns.Columns("ColumnType")
                .IsVisible = True
                .Width = 90
                .TextAlignment = ContentAlignment.TopLeft
            End With

            'Caption
            Dim Caption As New Telerik.WinControls.UI.GridViewTextBoxColumn
            Caption.Name = "Caption"
            Caption.FieldName = "Caption"
            Caption.DataType = GetType(String)
            If Sys.Setup = "DK" Then
                Caption.HeaderText = "Overskrift"
            Else
                Caption.HeaderText = "Caption"
            End If
            RadGridColumns.Columns.Add(Caption)
            With RadGridColumns.Columns("Caption")
                .IsVisible = True
                .Width = 100
                .TextAlignment = ContentAlignment.TopLeft
            End With

            'CaptionStyleId
            Dim CaptionStyleId As New Telerik.WinControls.UI.GridViewComboBoxColumn
            CaptionStyleId.Name = "CaptionStyleId"
            CaptionStyleId.FieldName = "CaptionStyleId"
            ' The style drop-downs hold Guid keys: the report column stores a StyleId, while the
            ' user sees the matching Style name.
            CaptionStyleId.DataType = GetType(Guid)
            If Sys.Setup = "DK" Then
                CaptionStyleId.HeaderText = "Overskrift - Style"
            Else
                CaptionStyleId.HeaderText = "Caption - Style"
            End If
            CaptionStyleId.DropDownStyle = RadDropDownStyle.DropDownList
            ' CaptionStyleId, UnitStyleId, ValueStyleId and NullValueStyleId all take
            ' Report.ReportStyles as their source, so every style choice in this grid comes from
            ' the same list.
            CaptionStyleId.DataSource = Report.ReportStyles
            CaptionStyleId.ValueMember = "StyleId"
            CaptionStyleId.DisplayMember = "Style"
            RadGridColumns.Columns.Add(CaptionStyleId)
            With RadGridColumns.Columns("CaptionStyleId")
                .IsVisible = True
                .Width = 110
                .TextAlignment = ContentAlignment.TopLeft
            End With

            'Unit
            Dim Unit As New Telerik.WinControls.UI.GridViewTextBoxColumn("Unit")
            Unit.Name = "Unit"
            Unit.FieldName = "Unit"
            Unit.DataType = GetType(String)
            If Sys.Setup = "DK" Then
                Unit.HeaderText = "Enhed"
            Else
                Unit.HeaderText = "Unit"
            End If
            RadGridColumns.Columns.Add(Unit)
            With RadGridColumns.Columns("Unit")
                .IsVisible = True
                .Width = 60
                .TextAlignment = ContentAlignment.TopLeft
            End With

            'UnitStyleId
            Dim UnitStyleId As New Telerik.WinControls.UI.GridViewComboBoxColumn
            UnitStyleId.Name = "UnitStyleId"
            UnitStyleId.FieldName = "UnitStyleId"
            UnitStyleId.DataType = GetType(Guid)
            If Sys.Setup = "DK" Then
                UnitStyleId.HeaderText = "Enhed - Style"
            Else
                UnitStyleId.HeaderText = "Unit - Style"
            End If
            UnitStyleId.DropDownStyle = RadDropDownStyle.DropDownList
            UnitStyleId.DataSource = Report.ReportStyles
            UnitStyleId.ValueMember = "StyleId"
            UnitStyleId.DisplayMember = "Style"
            RadGridColumns.Columns.Add(UnitStyleId)
            With RadGridColumns.Columns("UnitStyleId")
                .IsVisible = True
                .Width = 110
                .TextAlignment = ContentAlignment.TopLeft
            End With

            'ValueStyleId
            Dim ValueStyleId As New Telerik.WinControls.UI.GridViewComboBoxColumn
            ValueStyleId.Name = "ValueStyleId"
            ValueStyleId.FieldName = "ValueStyleId"
            ValueStyleId.DataType = GetType(Guid)
            If Sys.Setup = "DK" Then
                ValueStyleId.HeaderText = "Værdi - Style"
            Else
                ValueStyleId.HeaderText = "Value - Style"
            End If
            ValueStyleId.DropDownStyle = RadDropDownStyle.DropDownList
            ValueStyleId.DataSource = Report.ReportStyles
            ValueStyleId.ValueMember = "StyleId"
            ValueStyleId.DisplayMember = "Style"
            RadGridColumns.Columns.Add(ValueStyleId)
            With RadGridColumns.Columns("ValueStyleId")
                .IsVisible = True
                .Width = 110
                .TextAlignment = ContentAlignment.TopLeft
            End With

            'MaxLength
            Dim MaxLength As New Telerik.WinControls.UI.GridViewTextBoxColumn("MaxLength")
            MaxLength.Name = "MaxLength"
            MaxLength.FieldName = "MaxLength"
            ' MaxLength accepts whole numbers only. Width and Height below use Single, so
            ' fractional sizes such as 2.5 can be entered.
            MaxLength.DataType = GetType(Integer)
            If Sys.Setup = "DK" Then
                MaxLength.HeaderText = "Max. Længde"
            Else
                MaxLength.HeaderText = "Max. Length"
            End If
            RadGridColumns.Columns.Add(MaxLength)
            With RadGridColumns.Columns("MaxLength")
                .IsVisible = True
                .Width = 70
                ' Numeric columns are right-aligned so their digits line up, text columns are
                ' left-aligned, and check boxes are centred.
                .TextAlignment = ContentAlignment.TopRight
            End With

            'Width
            Dim Width As New Telerik.WinControls.UI.GridViewTextBoxColumn("Width")
            Width.Name = "Width"
            Width.FieldName = "Width"
            ' A value the cell cannot parse as Single, such as "abc", is not accepted as a number
            ' for Width.
            Width.DataType = GetType(Single)
            If Sys.Setup = "DK" Then
                Width.HeaderText = "Bredde"
            Else
                Width.HeaderText = "Width"
            End If
            RadGridColumns.Columns.Add(Width)
            With RadGridColumns.Columns("Width")
                .IsVisible = True
                .Width = 70
                .TextAlignment = ContentAlignment.TopRight
            End With

            'Height
            Dim Height As New Telerik.WinControls.UI.GridViewTextBoxColumn("Height")
            Height.Name = "Height"
            Height.FieldName = "Height"
            Height.DataType = GetType(Single)
            If Sys.Setup = "DK" Then
                Height.HeaderText = "Højde"
            Else
                Height.HeaderText = "Height"
            End If
            RadGridColumns.Columns.Add(Height)
            With RadGridColumns.Columns("Height")
                .IsVisible = True
                .Width = 70
                .TextAlignment = ContentAlignment.TopRight
            End With

            'Format
            Dim Format As New Telerik.WinControls.UI.GridViewTextBoxColumn("Format")
            Format.Name = "Format"
            Format.FieldName = "Format"
            Format.DataType = GetType(String)
            If Sys.Setup = "DK" Then
                ' Both branches give the same header, so Format reads the same for every setup;
                ' ValueMask, RowSource and NullValueText below follow the same pattern.
                Format.HeaderText = "Format"
            Else
                Format.HeaderText = "Format"
            End If
            RadGridColumns.Columns.Add(Format)
            With RadGridColumns.Columns("Format")
                .IsVisible = True
                .Width = 90
                .TextAlignment = ContentAlignment.TopLeft
            End With

            'ValueMask
            Dim ValueMask As New Telerik.WinControls.UI.GridViewTextBoxColumn("ValueMask")
            ValueMask.Name = "ValueMask"
            ValueMask.FieldName = "ValueMask"
            ValueMask.DataType = GetType(String)
            If Sys.Setup = "DK" Then
                ValueMask.HeaderText = "ValueMask"
            Else
                ValueMask.HeaderText = "ValueMask"
            End If
            RadGridColumns.Columns.Add(ValueMask)
            With RadGridColumns.Columns("ValueMask")
                .IsVisible = True
                .Width = 90
                .TextAlignment = ContentAlignment.TopLeft
            End With

            'ShowDuplicates
            Dim ShowDuplicates = New GridViewCheckBoxColumn("ShowDuplicates")
            ShowDuplicates.Name = "ShowDuplicates"
            ShowDuplicates.FieldName = "ShowDuplicates"
            ' Check box columns bind to Boolean properties and show a tick where the property is
            ' True.
            ShowDuplicates.DataType = GetType(Boolean)
            If Sys.Setup = "DK" Then
                ShowDuplicates.HeaderText = "Vis Duplikater?"
            Else
                ShowDuplicates.HeaderText = "Show Duplicates?"
            End If
            RadGridColumns.Columns.Add(ShowDuplicates)
            With RadGridColumns.Columns("ShowDuplicates")
                .IsVisible = True
                .Width = 70
                .TextAlignment = ContentAlignment.TopCenter
            End With

            'RowSource
            Dim RowSource As New Telerik.WinControls.UI.GridViewTextBoxColumn("RowSource")
            RowSource.Name = "RowSource"
            RowSource.FieldName = "RowSource"
            RowSource.DataType = GetType(String)
            If Sys.Setup = "DK" Then
                RowSource.HeaderText = "RowSource"
            Else
                RowSource.HeaderText = "RowSource"
            End If
            RadGridColumns.Columns.Add(RowSource)
            With RadGridColumns.Columns("RowSource")
                .IsVisible = True
                .Width = 70
                .TextAlignment = ContentAlignment.TopLeft
            End With

            'ShowListValue
            Dim ShowListValue = New GridViewCheckBoxColumn("ShowListValue")
            ShowListValue.Name = "ShowListValue"
            ShowListValue.FieldName = "ShowListValue"
            ShowListValue.DataType = GetType(Boolean)
            If Sys.Setup = "DK" Then
                ShowListValue.HeaderText = "Vis List Værdi?"
            Else
                ShowListValue.HeaderText = "Show List Value?"
            End If
            RadGridColumns.Columns.Add(ShowListValue)
            With RadGridColumns.Columns("ShowListValue")
                .IsVisible = True
                .Width = 70
                .TextAlignment = ContentAlignment.TopCenter
            End With

            'NullValueText
            Dim NullValueText As New Telerik.WinControls.UI.GridViewTextBoxColumn("NullValueText")
            NullValueText.Name = "NullValueText"
            NullValueText.FieldName = "NullValueText"
            NullValueText.DataType = GetType(String)
            If Sys.Setup = "DK" Then
                NullValueText.HeaderText = "NullValueText"
            Else
                NullValueText.HeaderText = "NullValueText"
            End If
            RadGridColumns.Columns.Add(NullValueText)
            With RadGridColumns.Columns("NullValueText")
                .IsVisible = True
                .Width = 70
                .TextAlignment = ContentAlignment.TopLeft
            End With

            'NullValueStyleId
            Dim NullValueStyleId As New Telerik.WinControls.UI.GridViewComboBoxColumn
            NullValueStyleId.Name = "NullValueStyleId"
            NullValueStyleId.FieldName = "NullValueStyleId"
            NullValueStyleId.DataType = GetType(Guid)
            If Sys.Setup = "DK" Then
                NullValueStyleId.HeaderText = "Null Værdi - Style"
            Else
                NullValueStyleId.HeaderText = "Null Value - Style"
            End If
            NullValueStyleId.DropDownStyle = RadDropDownStyle.DropDownList
            ' The style for null values uses the same list as the caption, unit and value styles.
            NullValueStyleId.DataSource = Report.ReportStyles
            NullValueStyleId.ValueMember = "StyleId"
            NullValueStyleId.DisplayMember = "Style"
            RadGridColumns.Columns.Add(NullValueStyleId)
            With RadGridColumns.Columns("NullValueStyleId")
                .IsVisible = True
                .Width = 110
                .TextAlignment = ContentAlignment.TopLeft
            End With

            'NewPageOnBreak
            Dim NewPageOnBreak = New GridViewCheckBoxColumn("NewPageOnBreak")
            NewPageOnBreak.Name = "NewPageOnBreak"
            NewPageOnBreak.FieldName = "NewPageOnBreak"
            NewPageOnBreak.DataType = GetType(Boolean)
            If Sys.Setup = "DK" Then
                NewPageOnBreak.HeaderText = "Udvidet Break?"
            Else
                NewPageOnBreak.HeaderText = "Extended Break?"
            End If
            RadGridColumns.Columns.Add(NewPageOnBreak)
            With RadGridColumns.Columns("NewPageOnBreak")
                .IsVisible = True
                .Width = 70
                .TextAlignment = ContentAlignment.TopCenter
            End With

            'Active
            Dim Active = New GridViewCheckBoxColumn("Active")
            Active.Name = "Active"
            Active.FieldName = "Active"
            ' Active is added last, so it sits at the right end of the grid unless the user drags
            ' it elsewhere, which AllowColumnReorder permits.
            Active.DataType = GetType(Boolean)
            If Sys.Setup = "DK" Then
                Active.HeaderText = "Aktiv?"
            Else
                Active.HeaderText = "Active?"
            End If
            RadGridColumns.Columns.Add(Active)
            With RadGridColumns.Columns("Active")
                .IsVisible = True
                .Width = 70
                .TextAlignment = ContentAlignment.TopCenter
            End With

            'Format
            RadGridColumnsFormat()

        Catch ex As Exception
            ' ex.ToString includes the exception type, message and stack trace, so the box shows
            ' the full detail. The method then returns normally without rethrowing, and a failure
            ' inside the Try means RadGridColumnsFormat is not reached.
            MsgBox(ex.ToString)
        End Try

    End Sub


#End Region

End Class
