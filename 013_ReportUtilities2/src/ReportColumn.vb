' Mirrors one row of ReportColumnsTab, a column inside a report table, as properties covering its
' identity, caption, styles, size, formatting and null display. A column is made either from its
' parent ReportTable, which builds and adds a new row, or from an existing row. Load reads each
' column into a property and UpdateRow writes them back, so edits to the properties reach the
' dataset only after UpdateRow or Save. Option Compare Text makes the = in FindByColumnName ignore
' letter case.
Option Compare Text

Imports ChartUtilities2
Imports Telerik.Windows.Documents.Spreadsheet.Model

Imports System.Text.Encoding
Imports Utilities.Strings

Public Class ReportColumn

    Property TableId As Guid
    Property ColumnId As Guid
    Property Sequence As Integer
    Property ControlId As Guid
    Property ColumnName As String
    Property DataType As String
    Property ColumnType As Report.ColumnType
    Property Caption As String
    Property CaptionStyleId As Guid
    Property Unit As String
    Property UnitStyleId As Guid
    Property ValueStyleId As Guid
    Property MaxLength As Integer
    Property Width As Single
    Property Height As Single
    Property Format As String
    Property ValueMask As String
    Property ShowDuplicates As Boolean
    Property RowSource As String
    Property ShowListValue As Boolean
    Property NullValueText As String
    Property NullValueStyleId As Guid
    Property NewPageOnBreak As Boolean
    Property Active As Boolean

    Public Report As Report
    Public ReportTable As ReportTable
    Public DataRow As DataRow
    ''' <summary>
    ''' ForeColor and BackColor are neither read from nor written to the row, so they stay
    ''' Color.Empty unless code sets them on the object.
    ''' </summary>
    Public ForeColor As Color = Color.Empty
    Public BackColor As Color = Color.Empty

#Region " Initialize "

    Sub New()
    End Sub

    ''' <summary>
    ''' Load on the blank row first gives every property its nz default. Only the parent table key,
    ''' a new ColumnId and the name are then set before the values are written and the row is added
    ''' to ReportColumnsTab.
    ''' </summary>
    Sub New(ReportTable As ReportTable) ' New Row

        Try

            Me.ReportTable = ReportTable
            Report = ReportTable.Report

            DataRow = Report.ReportDataSet.ReportColumnsTab.NewRow

            Load(DataRow)

            TableId = Me.ReportTable.TableId
            ColumnId = Guid.NewGuid
            ColumnName = "New Column"

            UpdateRow()

            Report.ReportDataSet.ReportColumnsTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub New(ReportTable As ReportTable, DataRow As DataRow)

        Try

            Me.ReportTable = ReportTable
            Report = ReportTable.Report
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub Load(DataRow As DataRow)

        Try

            Me.DataRow = DataRow

            TableId = nz(DataRow("TableId"), Guid.Empty)
            ColumnId = nz(DataRow("ColumnId"), Guid.Empty)
            ' Numeric columns are given -999 as the nz default, text columns an empty string, ids
            ' Guid.Empty and flags False.
            Sequence = nz(DataRow("Sequence"), -999)
            ControlId = nz(DataRow("ControlId"), Guid.Empty)
            ColumnName = nz(DataRow("ColumnName"), "")
            DataType = nz(DataRow("DataType"), "")
            ColumnType = nz(DataRow("ColumnType"), Report.ColumnType.ValueColumn)
            Caption = nz(DataRow("Caption"), "")
            CaptionStyleId = nz(DataRow("CaptionStyleId"), Guid.Empty)
            Unit = nz(DataRow("Unit"), "")
            UnitStyleId = nz(DataRow("UnitStyleId"), Guid.Empty)
            ValueStyleId = nz(DataRow("ValueStyleId"), Guid.Empty)
            MaxLength = nz(DataRow("MaxLength"), -999)
            Width = nz(DataRow("Width"), -999)
            Height = nz(DataRow("Height"), -999)
            Format = nz(DataRow("Format"), "")
            ValueMask = nz(DataRow("ValueMask"), "")
            ShowDuplicates = nz(DataRow("ShowDuplicates"), False)
            RowSource = nz(DataRow("RowSource"), "")
            ShowListValue = nz(DataRow("ShowListValue"), False)
            NullValueText = nz(DataRow("NullValueText"), "")
            NullValueStyleId = nz(DataRow("NullValueStyleId"), Guid.Empty)
            NewPageOnBreak = nz(DataRow("NewPageOnBreak"), False)
            Active = nz(DataRow("Active"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub UpdateRow()

        Try

            DataRow("TableId") = nulv(TableId, Guid.Empty)
            DataRow("ColumnId") = nulv(ColumnId, Guid.Empty)
            DataRow("Sequence") = nulv(Sequence, -999)
            DataRow("ControlId") = nulv(ControlId, Guid.Empty)
            DataRow("ColumnName") = nulv(ColumnName, "")
            DataRow("DataType") = nulv(DataType, "")
            ' ColumnType and the Boolean flags are written directly, without nulv, since these
            ' value types always hold a value.
            DataRow("ColumnType") = ColumnType
            DataRow("Caption") = nulv(Caption, "")
            DataRow("CaptionStyleId") = nulv(CaptionStyleId, Guid.Empty)
            DataRow("Unit") = nulv(Unit, "")
            DataRow("UnitStyleId") = nulv(UnitStyleId, Guid.Empty)
            DataRow("ValueStyleId") = nulv(ValueStyleId, Guid.Empty)
            DataRow("MaxLength") = nulv(MaxLength, -999)
            DataRow("Width") = nulv(Width, -999)
            DataRow("Height") = nulv(Height, -999)
            DataRow("Format") = nulv(Format, "")
            DataRow("ValueMask") = nulv(ValueMask, "")
            DataRow("ShowDuplicates") = ShowDuplicates
            DataRow("RowSource") = nulv(RowSource, "")
            DataRow("ShowListValue") = ShowListValue
            DataRow("NullValueText") = nulv(NullValueText, "")
            DataRow("NullValueStyleId") = nulv(NullValueStyleId, Guid.Empty)
            DataRow("NewPageOnBreak") = NewPageOnBreak
            DataRow("Active") = Active

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Without a target table, the copy stays in the source's table and gets " Copy" added to its
    ''' name. With a target, it keeps the name and moves to that table. In both cases the
    ''' constructor has already added a fresh row to ReportColumnsTab.
    ''' </summary>
    Public Function Copy(Optional ToReportTable As ReportTable = Nothing) As ReportColumn

        Dim CallName As String = ""

        Try

            If IsNothing(ToReportTable) Then
                Copy = New ReportColumn(ReportTable)
            Else
                Copy = New ReportColumn(ToReportTable)
            End If

            ' Copying ItemArray overwrites every column, including ColumnId and TableId, so Load
            ' reads the source's values back into the properties before the new ColumnId and table
            ' are assigned. UpdateRow then stores them. For example, copying "Total" within its
            ' own table gives "Total Copy" with a new ColumnId.
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.Load(Copy.DataRow)
            Copy.ColumnId = Guid.NewGuid

            If IsNothing(ToReportTable) Then
                Copy.ColumnName = Copy.ColumnName & " Copy"
            Else
                Copy.TableId = ToReportTable.TableId
            End If

            Copy.UpdateRow()
            Return Copy

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    Public Sub Delete()

        Try
            ' Only the row is marked deleted, and this object keeps its values.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub Save()
        UpdateRow()
        Report.ReportDataSet.Save()
    End Sub

    ''' <summary>
    ''' Returns a predicate for List(Of ReportColumn).Find and similar calls. Under Option Compare
    ''' Text, "total" matches a column named "Total".
    ''' </summary>
    Shared Function FindByColumnName(ColumnName As String) As Predicate(Of ReportColumn)
        Return Function(AnyReportColumn) ColumnName = AnyReportColumn.ColumnName
    End Function

End Class
