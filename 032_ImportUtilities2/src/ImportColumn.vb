' Represents one column definition of an import and keeps it matched to a row of the ImportColumns
' table, reached through DBUtilities.dbTable with the ConnectImport of the owning Import. An
' object is built with in-memory defaults, from an existing row, or by finding or creating the row
' for a TableId and column name; Load then copies that row into the properties. Save writes the
' properties back onto the row with the same ColumnId, and Delete removes it, each opening a fresh
' dbTable in CTable. Under Option Compare Text, column-name matching in Equals and FindByColumn
' ignores case.
Option Compare Text
Imports Microsoft.VisualBasic.FileIO
Imports Utilities.Strings

Public Class ImportColumn

    ''' <summary>
    ''' Builds a definition that exists only in memory, with new GUIDs and -1 marking numeric
    ''' settings as unset. Save only changes rows already stored under ColumnId, so an object built
    ''' here has no stored row to update.
    ''' </summary>
    Sub New(ByVal ImportDefinition As ImportDefinition)
        Try
            Me.ImportDefinition = ImportDefinition
            Me.Import = ImportDefinition.Import
            TableId = Guid.NewGuid
            ColumnId = Guid.NewGuid
            Sequence = -1
            Column = ""
            Caption = ""
            Unit = ""
            DataExpr = ""
            DataExpr2 = ""
            DataExpr3 = ""
            Value = DBNull.Value
            Active = False
            Missing = False
            MinValue = DBNull.Value
            MaxValue = DBNull.Value
            NullValue = DBNull.Value
            DecimalPlaces = -1
            Factor = DBNull.Value
            Char1 = -1
            Char2 = -1
            MaxChars = -1
            RemChars = ""
            ValueMapper = ""
            Required = False
            Type = ""
            Group = -1
            DisplaySequence = -1
            Key = False
            Mandatory = False
            Internal = False
            Code = ""
            RowSource = ""
            Expr = ""
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps an existing ImportColumns row. The definition's Import must be set, because Save and
    ''' Delete read ConnectImport from it.
    ''' </summary>
    Sub New(ByVal ImportDefinition As ImportDefinition, ByVal CRow As DataRow)
        Dim ImportName As String = ""

        Try
            Me.ImportDefinition = ImportDefinition
            Me.Import = ImportDefinition.Import
            Load(CRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Finds the row for this definition's TableId and column name, creating it with the given
    ''' Sequence and Active set to True when it is absent.
    ''' </summary>
    Sub New(ByVal ImportDefinition As ImportDefinition, ByVal Column As String, ByVal Sequence As Integer)

        Dim CDataTable As DataTable
        Dim CRow As DataRow
        Dim ImportName As String = ""
        Dim RowCount As Integer

        Try
            Me.ImportDefinition = ImportDefinition
            Me.Import = ImportDefinition.Import
            Do
                ' Single quotes in the name are doubled, so a name such as "Item's Size" stays
                ' inside the SQL literal.
                CTable = New DBUtilities.dbTable(Me.Import.ConnectImport, "Select * from ImportColumns Where TableId = """ & ImportDefinition.TableId.ToString & """ and " & "Column = '" & Replace(Column, "'", "''") & "'", "ImportColumns", True, False, ImportName)
                CDataTable = CTable.DataTable
                ' With no row, one is inserted and the loop runs again so that the stored row,
                ' including the ColumnId not set here, goes through Load. If the second query
                ' still finds nothing, RowCount becomes 2, another row is inserted and the loop
                ' exits without Load, leaving the properties at their type defaults.
                If CTable.RowCount = 0 Then
                    RowCount += 1
                    CRow = CDataTable.NewRow
                    CRow("TableId") = ImportDefinition.TableId
                    CRow("Column") = Column
                    CRow("Sequence") = Sequence
                    CRow("Active") = True
                    CDataTable.Rows.Add(CRow)
                    CTable.Save(ImportName)
                    If RowCount = 1 Then Continue Do
                Else
                    Load(CDataTable.Rows(0))
                End If
                Exit Do
            Loop
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies each stored field into a property. The nz fallbacks for Sequence, Char1, Char2,
    ''' MaxChars, Group and DisplaySequence are 0, while the first constructor uses -1, so an unset
    ''' field reads differently depending on how the object was built. ValueMapper is not read.
    ''' </summary>
    Sub Load(ByVal CRow As DataRow)
        Try
            TableId = CRow("TableId")
            ColumnId = CRow("ColumnId")
            Sequence = nz(CRow("Sequence"), 0)
            DataExpr = nz(CRow("DataExpr"), "")
            DataExpr2 = nz(CRow("DataExpr2"), "")
            DataExpr3 = nz(CRow("DataExpr3"), "")
            Column = nz(CRow("Column"), "")
            Caption = nz(CRow("Caption"), "")
            Unit = nz(CRow("Unit"), "")
            ' Value, MinValue, MaxValue, NullValue and Factor keep DBNull as it is. A string Value
            ' has its line breaks removed and is trimmed, so "12" followed by CR LF becomes "12".
            Value = CRow("Value")
            If TypeOf (Value) Is String Then
                change(Value, vbCrLf, "")
                change(Value, vbCr, "")
                change(Value, vbLf, "")
                Value = nulv(Trim(CType(Value, String)), "")
            End If
            MinValue = CRow("MinValue")
            MaxValue = CRow("MaxValue")
            NullValue = CRow("NullValue")
            DecimalPlaces = nz(CRow("DecimalPlaces"), -1)
            Factor = CRow("Factor")
            Char1 = nz(CRow("Char1"), 0)
            Char2 = nz(CRow("Char2"), 0)
            MaxChars = nz(CRow("MaxChars"), 0)
            RemChars = nz(CRow("RemChars"), "")
            Required = nz(CRow("Required"), False)
            Type = nz(CRow("Type"), "")
            Group = nz(CRow("Group"), 0)
            DisplaySequence = nz(CRow("DisplaySequence"), 0)
            Key = nz(CRow("Key"), False)
            Mandatory = nz(CRow("Mandatory"), False)
            Internal = nz(CRow("Internal"), False)
            Code = nz(CRow("Code"), "")
            RowSource = nz(CRow("RowSource"), "")
            Expr = nz(CRow("Expr"), "")
            Active = nz(CRow("Active"), False)
            Missing = nz(CRow("Missing"), False)
            ' ImportExpr is built only when DataExpr3 has non-blank text. Otherwise the field
            ' keeps whatever it held before.
            If Not Trim(DataExpr3) = "" Then ImportExpr = New ImportExpr(Me, DataExpr3)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites every row stored under this ColumnId; when none exists, nothing is written.
    ''' ValueMapper and ImportExpr are not stored. String fields pass through nulv with "" as the
    ''' second argument before they are assigned.
    ''' </summary>
    Sub Save()
        Dim CDataTable As DataTable
        Dim CRow As DataRow
        Dim ImportName As String = ""

        Try
            CTable = New DBUtilities.dbTable(Me.Import.ConnectImport, "Select * from ImportColumns Where ColumnId = """ & ColumnId.ToString & """", "ImportColumns", True, False, ImportName)
            CDataTable = CTable.DataTable
            For Each CRow In CDataTable.Rows
                CRow("TableId") = TableId
                CRow("ColumnId") = ColumnId
                CRow("Sequence") = Sequence
                CRow("DataExpr") = nulv(DataExpr, "")
                CRow("DataExpr2") = nulv(DataExpr2, "")
                CRow("DataExpr3") = nulv(DataExpr3, "")
                CRow("Column") = nulv(Column, "")
                CRow("Caption") = nulv(Caption, "")
                CRow("Unit") = nulv(Unit, "")
                CRow("Value") = Value
                CRow("Active") = Active
                CRow("Required") = Required
                CRow("Missing") = Missing
                CRow("MinValue") = MinValue
                CRow("MaxValue") = MaxValue
                CRow("NullValue") = NullValue
                CRow("DecimalPlaces") = DecimalPlaces
                CRow("Factor") = Factor
                CRow("Char1") = Char1
                CRow("Char2") = Char2
                CRow("MaxChars") = MaxChars
                CRow("RemChars") = nulv(RemChars, "")
                CRow("Type") = nulv(Type, "")
                CRow("Group") = Group
                CRow("DisplaySequence") = DisplaySequence
                CRow("Key") = Key
                CRow("Mandatory") = Mandatory
                CRow("Internal") = Internal
                CRow("Code") = nulv(Code, "")
                CRow("RowSource") = nulv(RowSource, "")
                CRow("Expr") = nulv(Expr, "")
            Next
            CTable.Save(ImportName)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Marks each row with this ColumnId as deleted, and CTable.Save then applies the deletions.
    ''' The object keeps its property values.
    ''' </summary>
    Sub Delete()
        Dim CDataTable As DataTable
        Dim CRow As DataRow
        Dim ImportName As String = ""

        Try
            CTable = New DBUtilities.dbTable(Me.Import.ConnectImport, "Select * from ImportColumns Where ColumnId = """ & ColumnId.ToString & """", "ImportColumns", True, False, ImportName)
            CDataTable = CTable.DataTable
            For Each CRow In CDataTable.Rows
                CRow.Delete()
            Next
            CTable.Save(ImportName)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        ' Equality testing.

        ' Make sure Obj is actually an ImportColumn object.
        If obj Is Nothing OrElse (Not (Me.GetType() Is obj.GetType())) Then
            Return False
        Else
            ' Two ImportColumn objects are considered equal
            ' when their column names match.
            Dim format As ImportColumn = DirectCast(obj, ImportColumn)
            ' Under Option Compare Text, "Depth" and "DEPTH" are equal here. The same rule applies
            ' to List Contains and IndexOf on lists of ImportColumn.
            Return (Column = format.Column)
        End If
    End Function

    ''' <summary>
    ''' Returns a predicate for List Find or FindIndex that captures Column. Matching ignores case
    ''' as in Equals, so FindByColumn("depth") finds a column named "Depth".
    ''' </summary>
    Public Shared Function FindByColumn(ByVal Column As String) As Predicate(Of ImportColumn)

        Return Function(ImportColumn2 As ImportUtilities2.ImportColumn)
                   Return Column = ImportColumn2.Column
               End Function

    End Function

    Public Property TableId As Guid
    Public Property ColumnId As Guid
    Public Property Sequence As Integer
    Public Property Column As String
    Public Property Caption As String
    Public Property Unit As String
    Public Property DataExpr As String
    Public Property DataExpr2 As String
    Public Property DataExpr3 As String
    Public Property Value As Object
    Public Property Active As Boolean
    Public Property Required As Boolean
    Public Property Missing As Boolean
    Public Property MinValue As Object
    Public Property MaxValue As Object
    Public Property NullValue As Object
    Public Property DecimalPlaces As Integer
    Public Property Factor As Object
    Public Property Char1 As Integer
    Public Property Char2 As Integer
    Public Property MaxChars As Integer
    Public Property RemChars As String
    Public Property ValueMapper As String
    Public Property Type As String
    Public Property Group As Integer
    Public Property DisplaySequence As Integer
    Public Property Key As Boolean
    Public Property Mandatory As Boolean
    Public Property Internal As Boolean
    Public Property Code As String
    Public Property RowSource As String
    Public Property Expr As String

    Public ConnectImport As String
    ''' <summary>
    ''' Replaced by each database call, so it holds the dbTable of the most recent constructor, Save
    ''' or Delete.
    ''' </summary>
    Public CTable As DBUtilities.dbTable
    Public Import As Import
    Public ImportDefinition As ImportDefinition
    Public ImportExpr As ImportExpr
End Class
