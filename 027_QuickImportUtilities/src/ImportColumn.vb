' Holds one column mapping of an import and keeps it in step with a row of the shared dataset's
' columns table. A column is either built from database metadata, which makes a fresh row, fills
' the properties and appends the row, or rebuilt from an existing row through Load. Property
' changes reach the row only when UpdateRow runs, and Save calls it before saving the dataset.
' Text comparison ignores case here, so the default-value markers and FindByColumn do too.
Option Compare Text

Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.Windows.Documents.Spreadsheet.Expressions
Imports Telerik.Windows.Documents.Spreadsheet.PropertySystem
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.Windows.Documents.Spreadsheet.Utilities

Imports SystemUtilities2.sysDefinition
Imports Utilities.Strings
Imports Utilities.DataTypeUtilities
Imports MetaDataUtilities2
Imports MetaDataUtilities2.dbMetaData
Imports QuickImportUtilities.ImportList
Imports QuickImportUtilities.Import

Public Class ImportColumn
    Public Property ImportId As Guid
    Public Property ColumnId As Guid
    Public Property Sequence As Integer
    Public Property Column As String
    Public Property Caption As String
    Public Property Unit As String
    Public Property DataColumn As String
    Public Property DefaultValue() As Object
    Public Property Value() As Object
    Public Property Active As Boolean
    Public Property Required As Boolean
    Public Property Missing As Boolean
    Public Property MinValue() As Object
    Public Property MaxValue() As Object
    Public Property NullValue() As Object
    Public Property DecimalPlaces As Integer
    Public Property Factor() As Object
    Public Property MaxChars As Integer
    Public Property [Type] As String
    Public Property Key As Boolean
    Public Property Mandatory As Boolean
    ''' <summary>
    ''' Row that UpdateRow writes to; Load reads whichever row it is given and does not rebind this
    ''' field.
    ''' </summary>
    Public DataRow As DataRow
    ''' <summary>
    ''' Owning import, through which the shared dataset is reached as
    ''' Import.ImportList.ImportDataSet.
    ''' </summary>
    Public Import As Import

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Load runs on the brand-new row first, so each property starts from the row's defaults before
    ''' the metadata overrides some of them. The row joins the table only after UpdateRow fills it,
    ''' and an exception shows a message and leaves the row unadded.
    ''' </summary>
    Public Sub New(Import As Import, MetaDBColumn As metaDBColumn)
        Try
            Me.Import = Import
            DataRow = Me.Import.ImportList.ImportDataSet.ImportColumnsDataTab.NewRow()
            Load(DataRow)

            ImportId = Import.ImportId
            ColumnId = Guid.NewGuid
            Column = MetaDBColumn.Column
            Sequence = MetaDBColumn.Sequence
            Key = MetaDBColumn.Key
            ' Key columns always count as required, even when the metadata does not mark them
            ' mandatory.
            Required = MetaDBColumn.Mandatory Or Key
            Caption = MetaDBColumn.Caption
            Unit = MetaDBColumn.Unit
            ' The specific markers must be tested before the general # branch, or "#Now" would
            ' land in DefaultValue instead of becoming the {Now} placeholder. An empty default
            ' changes nothing, and "0" becomes a literal Value.
            If MetaDBColumn.DefaultValue = "" Then

            ElseIf MetaDBColumn.DefaultValue = "#Now" Then
                DataColumn = "{Now}"
            ElseIf MetaDBColumn.DefaultValue = "GenGUID()" Then
                DataColumn = "{New Guid}"
            ElseIf MetaDBColumn.DefaultValue = "#Username" Then
                DataColumn = "{User}"
            ElseIf Mid(MetaDBColumn.DefaultValue, 1, 1) = "&" Or Mid(MetaDBColumn.DefaultValue, 1, 1) = "@" Then
                DefaultValue = MetaDBColumn.DefaultValue
            ElseIf Mid(MetaDBColumn.DefaultValue, 1, 1) = "#" Then
                DefaultValue = MetaDBColumn.DefaultValue
            Else
                Value = MetaDBColumn.DefaultValue
            End If
            ' Only sized string columns get a limit; otherwise MaxChars keeps the value loaded
            ' from the new row.
            If MetaDBColumn.DataType = "String" AndAlso MetaDBColumn.Size > 0 Then
                MaxChars = MetaDBColumn.Size
            End If
            ' A column starts active when it is required or has a default or literal value, so a
            ' placeholder-only column such as {Now} is active only when required.
            Active = Required Or nz(DefaultValue, "") <> "" Or nz(Value, "") <> ""
            UpdateRow()
            Me.Import.ImportList.ImportDataSet.ImportColumnsDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Public Sub New(Import As Import, DataRow As DataRow)
        Try
            Me.Import = Import
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies each field of the row into the properties, with a fallback for nulls such as -999 for
    ''' Sequence and -1 for DecimalPlaces and MaxChars.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            ImportId = nz(DataRow("ImportId"), Guid.Empty)
            ColumnId = nz(DataRow("ColumnId"), Guid.Empty)
            Sequence = nz(DataRow("Sequence"), -999)
            Column = nz(DataRow("Column"), "")
            Caption = nz(DataRow("Caption"), "")
            Unit = nz(DataRow("Unit"), "")
            DataColumn = nz(DataRow("DataColumn"), "")
            DefaultValue = nulv(DataRow("DefaultValue"), "")
            Value = nulv(DataRow("Value"), "")
            Active = nz(DataRow("Active"), False)
            Required = nz(DataRow("Required"), False)
            Missing = nz(DataRow("Missing"), False)
            MinValue = nulv(DataRow("MinValue"), "")
            MaxValue = nulv(DataRow("MaxValue"), "")
            NullValue = nulv(DataRow("NullValue"), "")
            DecimalPlaces = nz(DataRow("DecimalPlaces"), -1)
            Factor = nulv(DataRow("Factor"), "")
            MaxChars = nz(DataRow("MaxChars"), -1)
            [Type] = nz(DataRow("Type"), "")
            Key = nz(DataRow("Key"), False)
            Mandatory = nz(DataRow("Mandatory"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the properties back to the bound row; nothing is stored until the dataset is saved.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("ImportId") = nulv(ImportId, Guid.Empty)
            DataRow("ColumnId") = nulv(ColumnId, Guid.Empty)
            DataRow("Sequence") = nulv(Sequence, -999)
            DataRow("Column") = nulv(Column, "")
            DataRow("Caption") = nulv(Caption, "")
            DataRow("Unit") = nulv(Unit, "")
            DataRow("DataColumn") = nulv(DataColumn, "")
            DataRow("DefaultValue") = nulv(DefaultValue, "")
            DataRow("Value") = nulv(Value, "")
            DataRow("Active") = Active
            DataRow("Required") = Required
            DataRow("Missing") = Missing
            DataRow("MinValue") = nulv(MinValue, "")
            DataRow("MaxValue") = nulv(MaxValue, "")
            DataRow("NullValue") = nulv(NullValue, "")
            DataRow("DecimalPlaces") = nulv(DecimalPlaces, -999)
            ' Val reads only a dot as the decimal separator and stops at any other character,
            ' which is why Change runs with comma and dot first. Once converted, Factor is no
            ' longer a String, so later calls skip this step.
            If TypeOf Factor Is String Then
                If Factor <> "" Then
                    Change(Factor, ",", ".")
                    Factor = Val(Factor)
                End If
            End If
            DataRow("Factor") = nulv(Factor, "")
            DataRow("MaxChars") = nulv(MaxChars, -999)
            DataRow("Type") = nulv([Type], "")
            DataRow("Key") = Key
            DataRow("Mandatory") = Mandatory

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List searches that matches on Column and ignores case under Option
    ''' Compare Text.
    ''' </summary>
    Public Shared Function FindByColumn(Column As String) As Predicate(Of ImportColumn)
        Return Function(ImportColumn2 As ImportColumn) Column = ImportColumn2.Column
    End Function

    ''' <summary>
    ''' UpdateRow comes first so the saved dataset holds this object's current values.
    ''' </summary>
    Public Sub Save()
        Try
            UpdateRow()
            Import.ImportList.ImportDataSet.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The change reaches storage only through the dataset's next Save.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


End Class
