' Describes one database column as application metadata: its storage type, size, grid display
' settings, validation flags and default value, built from an ADOX column, a schema DataRow, a
' DataColumn, a query item or a stored metadata row. Each source constructor fills the fields and
' runs DataTypeValidate, which folds provider and .NET type names into a small set (String,
' String(MAX), Integer, Long, Date, Boolean, Guid, Single, Double); the metadata-row and
' DataColumn constructors also run Validate to derive grid column types, locks and formats. Save
' and SaveLink write the definition to sysCntrls, sysCntrlDescriptions and sysTableColumns, and
' the remaining functions turn the normalised type back into SQL Server, Access, DataTable, Excel
' or trigger text. Option Compare Text makes every string = and Select Case in this file ignore
' case, and much of the type matching depends on that.
Option Compare Text

Imports Utilities
Imports DBUtilities

''' <summary>
''' Each public underscore field is also exposed through a property of the same name without the
''' underscore; both read and write the same storage, so code may use either.
''' </summary>
Public Class metaDBColumn
  ''' <summary>
  ''' Back-references set by the constructors; every constructor with arguments takes metaDB from
  ''' metaDBTable.metaDB, and metaDBTableGroup is set only by the constructor that reads a stored
  ''' metadata row.
  ''' </summary>
  Public metaDB As metaDB
  Public metaDBTable As metaDBTable
  Public metaDBTableGroup As metaDBTableGroup
  ''' <summary>
  ''' Guid.Empty, which is what Nothing gives a Guid, means no sysCntrls row is known yet; SaveLink
  ''' tests for it and fills it in.
  ''' </summary>
  Public _ControlId As Guid
  Public _Column As String
  Public _Caption As String
  Public _Description As String
  Public _Unit As String
  Public _DataType As String
  Public _Size As Integer
  Public _Precision As Integer
  Public _Format As String
  Public _RowSource As String
  Public _CheckSource As String
  Public _Code As String
  ''' <summary>
  ''' Stored as its enum number in sysCntrls; Validate may overwrite it from Combo, Column, DataType
  ''' and Format.
  ''' </summary>
  Public _ColumnType As GridColumnType
  Public _PTable As String
  Public _Sequence As Integer
  Public _DisplaySequence As Integer
  Public _ListSequence As Integer
  ''' <summary>
  ''' Columns read from a physical schema start in group 10; those from a DataColumn, a query item,
  ''' or a metadata row with no Group start in 999.
  ''' </summary>
  Public _Group As Integer
  Public _GroupDescription As String
  Public _Key As Boolean
  Public _Mandatory As Boolean
  Public _Required As Boolean
  Public _Autonumber As Boolean
  Public _Index As Boolean
  Public _Internal As Boolean
  Public _Unbound As Boolean
  Public _Visible As Boolean
  Public _Enabled As Boolean
  Public _Locked As Boolean
  Public _Skip As Boolean
  ''' <summary>
  ''' Validate treats any Width below 1 as unset and replaces it with a per-type default.
  ''' </summary>
  Public _Width As Single
  Public _Widths As String
  Public _Height As Single
  Public _Frozen As Boolean
  Public _Fill As Boolean
  Public _Combo As Boolean
  Public _Check As Boolean
  Public _History As Boolean
  Public _Value As Object
  Public _DefaultValue As String
  Public _Remove As Boolean
  Public _Status As metaDB.Status
  ''' <summary>
  ''' Set only by Validate, as Description followed by the column name in parentheses.
  ''' </summary>
  Public Tooltip As String

  Public Property ControlId As Guid
    Get
      Return _ControlId
    End Get
    Set(value As Guid)
      _ControlId = value
    End Set
  End Property

  Public Property Column As String
    Get
      Return _Column
    End Get
    Set(value As String)
      _Column = value
    End Set
  End Property

  Public Property Caption As String
    Get
      Return _Caption
    End Get
    Set(value As String)
      _Caption = value
    End Set
  End Property

  Public Property Description As String
    Get
      Return _Description
    End Get
    Set(value As String)
      _Description = value
    End Set
  End Property

  Public Property Unit As String
    Get
      Return _Unit
    End Get
    Set(value As String)
      _Unit = value
    End Set
  End Property

  Public Property DataType As String
    Get
      Return _DataType
    End Get
    Set(value As String)
      _DataType = value
    End Set
  End Property

  Public Property Size As Integer
    Get
      Return _Size
    End Get
    Set(value As Integer)
      _Size = value
    End Set
  End Property

  Public Property Precision As Integer
    Get
      Return _Precision
    End Get
    Set(value As Integer)
      _Precision = value
    End Set
  End Property

  Public Property Format As String
    Get
      Return _Format
    End Get
    Set(value As String)
      _Format = value
    End Set
  End Property

  Public Property RowSource As String
    Get
      Return _RowSource
    End Get
    Set(value As String)
      _RowSource = value
    End Set
  End Property

  Public Property CheckSource As String
    Get
      Return _CheckSource
    End Get
    Set(value As String)
      _CheckSource = value
    End Set
  End Property

  Public Property Code As String
    Get
      Return _Code
    End Get
    Set(value As String)
      _Code = value
    End Set
  End Property

  Public Property ColumnType As GridColumnType
    Get
      Return _ColumnType
    End Get
    Set(value As GridColumnType)
      _ColumnType = value
    End Set
  End Property

  Public Property PTable As String
    Get
      Return _PTable
    End Get
    Set(value As String)
      _PTable = value
    End Set
  End Property

  Public Property Sequence As Integer
    Get
      Return _Sequence
    End Get
    Set(value As Integer)
      _Sequence = value
    End Set
  End Property

  Public Property DisplaySequence As Integer
    Get
      Return _DisplaySequence
    End Get
    Set(value As Integer)
      _DisplaySequence = value
    End Set
  End Property

  Public Property Group As Integer
    Get
      Return _Group
    End Get
    Set(value As Integer)
      _Group = value
    End Set
  End Property

  Public Property GroupDescription As String
    Get
      Return _GroupDescription
    End Get
    Set(value As String)
      _GroupDescription = value
    End Set
  End Property

  Public Property Key As Boolean
    Get
      Return _Key
    End Get
    Set(value As Boolean)
      _Key = value
    End Set
  End Property

  Public Property Mandatory As Boolean
    Get
      Return _Mandatory
    End Get
    Set(value As Boolean)
      _Mandatory = value
    End Set
  End Property

  Public Property Required As Boolean
    Get
      Return _Required
    End Get
    Set(value As Boolean)
      _Required = value
    End Set
  End Property

  Public Property Autonumber As Boolean
    Get
      Return _Autonumber
    End Get
    Set(value As Boolean)
      _Autonumber = value
    End Set
  End Property

  Public Property Index As Boolean
    Get
      Return _Index
    End Get
    Set(value As Boolean)
      _Index = value
    End Set
  End Property

  Public Property Internal As Boolean
    Get
      Return _Internal
    End Get
    Set(value As Boolean)
      _Internal = value
    End Set
  End Property

  Public Property Unbound As Boolean
    Get
      Return _Unbound
    End Get
    Set(value As Boolean)
      _Unbound = value
    End Set
  End Property

  Public Property Visible As Boolean
    Get
      Return _Visible
    End Get
    Set(value As Boolean)
      _Visible = value
    End Set
  End Property

  Public Property Enabled As Boolean
    Get
      Return _Enabled
    End Get
    Set(value As Boolean)
      _Enabled = value
    End Set
  End Property

  Public Property Locked As Boolean
    Get
      Return _Locked
    End Get
    Set(value As Boolean)
      _Locked = value
    End Set
  End Property

  Public Property Skip As Boolean
    Get
      Return _Skip
    End Get
    Set(value As Boolean)
      _Skip = value
    End Set
  End Property

  Public Property Width As Single
    Get
      Return _Width
    End Get
    Set(value As Single)
      _Width = value
    End Set
  End Property

  Public Property Widths As String
    Get
      Return _Widths
    End Get
    Set(value As String)
      _Widths = value
    End Set
  End Property

  Public Property Height As Single
    Get
      Return _Height
    End Get
    Set(value As Single)
      _Height = value
    End Set
  End Property

  Public Property Frozen As Boolean
    Get
      Return _Frozen
    End Get
    Set(value As Boolean)
      _Frozen = value
    End Set
  End Property

  Public Property Fill As Boolean
    Get
      Return _Fill
    End Get
    Set(value As Boolean)
      _Fill = value
    End Set
  End Property

  Public Property Combo As Boolean
    Get
      Return _Combo
    End Get
    Set(value As Boolean)
      _Combo = value
    End Set
  End Property

  Public Property Check As Boolean
    Get
      Return _Check
    End Get
    Set(value As Boolean)
      _Check = value
    End Set
  End Property

  Public Property History As Boolean
    Get
      Return _History
    End Get
    Set(value As Boolean)
      _History = value
    End Set
  End Property

  Public Property Value As Object
    Get
      Return _Value
    End Get
    Set(value As Object)
      _Value = value
    End Set
  End Property

  Public Property DefaultValue As String
    Get
      Return _DefaultValue
    End Get
    Set(value As String)
      _DefaultValue = value
    End Set
  End Property

  Public Property Remove As Boolean
    Get
      Return _Remove
    End Get
    Set(value As Boolean)
      _Remove = value
    End Set
  End Property

  Public Property Status As metaDB.Status
    Get
      Return _Status
    End Get
    Set(value As metaDB.Status)
      _Status = value
    End Set
  End Property

  ''' <summary>
  ''' Leaves every field at its default; Copy uses it and then sets each field itself.
  ''' </summary>
  Sub New()
  End Sub

  ''' <summary>
  ''' Builds the column from an ADOX catalogue column; Validate is not called here, so Caption,
  ''' Tooltip and the grid column type stay unset until some later call runs it.
  ''' </summary>
  Sub New(metaDBTable As metaDBTable, Sequence As Integer, ByVal AColumn As ADOX.Column)

    Try
      Me.metaDBTable = metaDBTable
      metaDB = metaDBTable.metaDB
      Column = AColumn.Name
      Me.Sequence = Sequence
      Group = 10
      ' ADOX exposes these through the provider property collection by name; a name the provider
      ' lacks raises an error, which lands in the Catch and leaves the later fields unset.
      Description = AColumn.Properties("Description").Value
      ' Mandatory is the inverse of Nullable, and Required starts equal to it.
      Mandatory = Not AColumn.Properties("Nullable").Value
      Required = Mandatory
      Autonumber = AColumn.Properties("Autoincrement").Value
      DefaultValue = Trim(AColumn.Properties("Default").Value)
      ' ADOX type names carry a two-letter prefix such as adInteger or adVarWChar; Mid from
      ' position 3 drops it, giving Integer or VarWChar for DataTypeValidate.
      DataType = Mid(AColumn.Type.ToString, 3)
      Size = AColumn.DefinedSize
      Precision = AColumn.Precision
      ' An ADOX Integer with precision 10 is relabelled Long, which DataTypeValidate keeps, so
      ' AddToDataTable creates a Long DataColumn and MSAccessDataType gives Long.
      If DataType = "Integer" And Precision = 10 Then DataType = "Long"

      Visible = True
      Enabled = True
      RowSource = ""
      CheckSource = ""
      Format = ""

      ' Runs before the Guid and format checks below, since they compare against the normalised
      ' names.
      Call DataTypeValidate()

      ' A Guid column flagged auto-increment becomes an ordinary column whose default is the text
      ' GenGUID().
      If DataType = "Guid" And Autonumber Then
        DefaultValue = "GenGUID()"
        Autonumber = False
      End If

      If DataType = "Single" Then
        Format = "0.00"
      ElseIf DataType = "Double" Then
        Format = "0.00"
      End If

    Catch ex As Exception
      ' Any failure shows the exception text in a message box, and the half-filled object is still
      ' returned to the caller.
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Builds the column from a schema row with the fields ColumnName, NullAllowed, Autonumber,
  ''' DefaultValue, Datatype, Size and Precision.
  ''' </summary>
  Sub New(metaDBTable As metaDBTable, Sequence As Integer, ByVal CRow As DataRow)

    Try
      Me.metaDBTable = metaDBTable
      metaDB = metaDBTable.metaDB
      Column = nz(CRow.Item("ColumnName"), "")
      Me.Sequence = Sequence
      Group = 10
      ' NullAllowed and Autonumber are read without nz, so a DBNull in either throws on conversion
      ' and ends construction in the Catch.
      Mandatory = Not CRow.Item("NullAllowed")
      Required = Mandatory
      Autonumber = CRow.Item("Autonumber")
      DefaultValue = Trim(nz(CRow.Item("DefaultValue"), ""))
      DataType = nz(CRow.Item("Datatype"), "")
      Size = nz(CRow.Item("Size"), 0)

      ' Size is already set, so DataTypeValidate can tell NVarChar with Size -1 apart and map it
      ' to String(MAX).
      Call DataTypeValidate()

      ' The raw Datatype field is read again because DataType now says String; for nvarchar the
      ' Size is halved, e.g. 200 becomes 100, with CInt rounding halves to even.
      If DataType = "String" AndAlso nz(CRow.Item("Datatype"), "") = "nvarchar" Then Size = CInt(Size / 2)

      ' String(MAX), Boolean, Integer, Single and Double carry no length here, so their Size is
      ' zeroed.
      If DataType = "String(MAX)" Then Size = 0
      If DataType = "Boolean" Then Size = 0
      If DataType = "Integer" Then Size = 0
      If DataType = "Single" Then Size = 0
      If DataType = "Double" Then Size = 0
      Precision = nz(CRow.Item("Precision"), 0)
      Visible = True
      Enabled = True
      RowSource = ""
      CheckSource = ""
      Format = ""
      If DataType = "Guid" And Autonumber Then
        DefaultValue = "GenGUID()"
        Autonumber = False
      End If
      If DataType = "Single" Then
        Format = "0.00"
      ElseIf DataType = "Double" Then
        Format = "0.00"
      ElseIf DataType = "Guid" Then
        Autonumber = False
      End If

      ' These Change calls target the (( )) and (' ') wrappers around stored defaults, so a
      ' default read as ((0)) or ('N') is meant to reach DefaultValue as 0 or N.
      Change(DefaultValue, "((", "")
      Change(DefaultValue, "))", "")
      Change(DefaultValue, "('", "")
      Change(DefaultValue, "')", "")
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Builds the column from a stored metadata row holding both the per-table settings and the
  ''' control's own Cntrl fields; Caption, Description and Unit fall back to CntrlCaption or
  ''' CntrlUnit through nz.
  ''' </summary>
  Sub New(metaDBTableGroup As metaDBTableGroup, CRow As DataRow)

    Try
      Me.metaDBTableGroup = metaDBTableGroup
      ' metaDBTable comes from the group and metaDB from that table, so the group must already
      ' have its table set.
      Me.metaDBTable = metaDBTableGroup.metaDBTable
      Me.metaDB = metaDBTable.metaDB
      ' ControlId is cast directly, so a DBNull ControlId throws and is caught below.
      Me.ControlId = CType(CRow.Item("ControlId"), Guid)
      Column = nz(CRow.Item("Column"), "")
      Caption = nz(CRow.Item("Caption"), nz(CRow.Item("CntrlCaption"), ""))
      Description = nz(CRow.Item("Description"), nz(CRow.Item("CntrlCaption"), ""))
      Unit = nz(CRow.Item("Unit"), nz(CRow.Item("CntrlUnit"), ""))
      DataType = nz(CRow.Item("DataType"), "")
      If DataType = "Boolean" Then
        DataType = "Boolean"
      ElseIf DataType = "Integer" Then
        DataType = "Integer"
      ElseIf DataType = "Single" Then
        DataType = "Single"
      ElseIf DataType = "Double" Then
        DataType = "Double"
      ElseIf DataType = "Guid" Then
        DataType = "Guid"
      ElseIf DataType = "Date" Then
        DataType = "Date"
      ElseIf DataType = "String" Then
        DataType = "String"
      ElseIf DataType = "String(MAX)" Then
        DataType = "String(MAX)"
      ElseIf DataType = "Geometry" Then
        DataType = "Geometry"
      End If
      Size = nz(CRow.Item("Size"), 0)
      Precision = nz(CRow.Item("Precision"), 0)

      Format = nz(CRow.Item("Format"), "")
      RowSource = nz(CRow.Item("RowSource"), "")
      CheckSource = nz(CRow.Item("CheckSource"), "")
      Code = nz(CRow.Item("Code"), "")
      ' ColumnType is the stored enum number; 0 is GridBoundColumn.
      ColumnType = nz(CRow.Item("ColumnType"), 0)

      PTable = nz(CRow.Item("PTable"), "")
      Sequence = nz(CRow.Item("Sequence"), 0)
      Group = nz(CRow.Item("Group"), 999)
      ' The owning group's caption is copied once at construction and not refreshed by anything in
      ' this class.
      GroupDescription = metaDBTableGroup.GroupDescription()

      DisplaySequence = nz(CRow.Item("DisplaySequence"), 0)
      ' A zero DisplaySequence falls back to Sequence, e.g. Sequence 40 with no display order
      ' gives DisplaySequence 40.
      If DisplaySequence = 0 Then DisplaySequence = Sequence

      Key = nz(CRow.Item("Key"), False)
      Mandatory = nz(CRow.Item("Mandatory"), False)
      Required = nz(CRow.Item("Required"), False)
      Autonumber = nz(CRow.Item("Autonumber"), False)
      Index = nz(CRow.Item("Index"), False)

      Internal = nz(CRow.Item("Internal"), False)
      Unbound = nz(CRow.Item("Unbound"), False)
      Visible = nz(CRow.Item("Visible"), False)
      Enabled = nz(CRow.Item("Enabled"), False)
      Locked = nz(CRow.Item("Locked"), False)
      Skip = nz(CRow.Item("Skip"), False)

      ' Width 100 and Height 15 are the fallbacks for a row with no value; Validate may still
      ' replace a Width below 1.
      Width = nz(CRow.Item("Width"), 100)
      Widths = nz(CRow.Item("Widths"), "")
      Height = nz(CRow.Item("Height"), 15)

      Frozen = nz(CRow.Item("Frozen"), False)
      Fill = nz(CRow.Item("Fill"), False)
      Combo = nz(CRow.Item("Combo"), False)
      Check = nz(CRow.Item("Check"), False)
      History = nz(CRow.Item("History"), False)
      ' The stored field is named Default rather than DefaultValue, and surrounding spaces are
      ' trimmed.
      DefaultValue = Trim(nz(CRow.Item("Default"), ""))
      Remove = nz(CRow.Item("Remove"), False)

      ' Validate runs last because it reads Key, Enabled, Internal, Autonumber, Combo, Format and
      ' DataType, which must all be loaded first.
      Call Validate()

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Refreshes only the storage facts of an existing column from ADOX, keeping caption, layout and
  ''' group settings; Mandatory can only be switched on here, never off, and Required is left alone.
  ''' </summary>
  Public Sub Reload(Sequence As Integer, ByVal AColumn As ADOX.Column)

    Try
      Me.Sequence = Sequence
      If Not AColumn.Properties("Nullable").Value Then Mandatory = True
      DataType = Mid(AColumn.Type.ToString, 3)
      Size = AColumn.DefinedSize
      Precision = AColumn.Precision
      If DataType = "Integer" And Precision = 10 Then DataType = "Long"
      ' A column found in the physical schema is made editable again: Internal and Locked are
      ' cleared and Enabled is set.
      Internal = False
      Locked = False
      Enabled = True
      Call DataTypeValidate()

      If DataType = "Guid" And Autonumber Then
        DefaultValue = "GenGUID()"
        Autonumber = False
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Unlike the ADOX reload, Mandatory and Autonumber are overwritten in both directions, while
  ''' Internal, Locked and Enabled keep their values.
  ''' </summary>
  Public Sub Reload(Sequence As Integer, CRow As DataRow)

    Try
      Me.Sequence = Sequence
      Mandatory = Not CRow.Item("NullAllowed")
      Autonumber = CRow.Item("Autonumber")
      DataType = nz(CRow.Item("Datatype"), "")
      Size = nz(CRow.Item("Size"), 0)
      ' This test runs before DataTypeValidate, while DataType still holds the raw name; Option
      ' Compare Text lets nvarchar match NVarChar.
      If DataType = "NVarChar" Then Size = CInt(Size / 2)
      Precision = nz(CRow.Item("Precision"), 0)
      Call DataTypeValidate()

      If DataType = "Guid" And Autonumber Then
        DefaultValue = "GenGUID()"
        Autonumber = False
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Takes DataType from the DataColumn's .NET type name starting at its third character, clears
  ''' Size and Precision and makes the column editable; DataTypeValidate then normalises whatever
  ''' name results.
  ''' </summary>
  Public Sub Reload(DColumn As DataColumn)

    Try
      DataType = Mid(DColumn.DataType.Name, 3)
      Size = 0
      Precision = 0
      Internal = False
      Locked = False
      Enabled = True
      Call DataTypeValidate()

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Field-by-field copy; metaDBTable and metaDB are shared references, while metaDBTableGroup,
  ''' GroupDescription, Tooltip, Value and Status are not copied and stay at their defaults on the
  ''' copy.
  ''' </summary>
  Public Function Copy() As metaDBColumn

    Try
      Dim oColumn = New metaDBColumn()
      oColumn.metaDBTable = metaDBTable
      oColumn.metaDB = metaDB
      oColumn.ControlId = ControlId
      oColumn.Column = Column
      oColumn.Caption = Caption
      oColumn.Description = Description
      oColumn.Unit = Unit
      oColumn.DataType = DataType
      oColumn.Size = Size
      oColumn.Precision = Precision
      oColumn.Format = Format
      oColumn.RowSource = RowSource
      oColumn.CheckSource = CheckSource
      oColumn.Code = Code
      oColumn.ColumnType = ColumnType
      oColumn.PTable = PTable
      oColumn.Sequence = Sequence
      oColumn.Group = Group
      oColumn.DisplaySequence = DisplaySequence
      oColumn.Key = Key
      oColumn.Mandatory = Mandatory
      oColumn.Required = Required
      oColumn.Autonumber = Autonumber
      oColumn.Index = Index
      oColumn.Internal = Internal
      oColumn.Unbound = Unbound
      oColumn.Visible = Visible
      oColumn.Enabled = Enabled
      oColumn.Locked = Locked
      oColumn.Skip = Skip
      oColumn.Width = Width
      oColumn.Widths = Widths
      oColumn.Height = Height
      oColumn.Frozen = Frozen
      oColumn.Fill = Fill
      oColumn.Combo = Combo
      oColumn.Check = Check
      oColumn.History = History
      oColumn.DefaultValue = DefaultValue
      oColumn.Remove = Remove
      Return oColumn

    Catch ex As Exception
      MsgBox(ex.ToString)
      ' On failure the caller receives Nothing instead of a column.
      Return Nothing
    End Try

  End Function

  ''' <summary>
  ''' Builds an internal column for a field of an in-memory DataTable; DataType starts as the full
  ''' .NET name, so System.DateTime is reduced to Date, while an unlisted name such as System.Int32
  ''' ends up lower-cased as int32.
  ''' </summary>
  Sub New(metaDBTable As metaDBTable, ByVal DCol As DataColumn)

    Try
      Me.metaDBTable = metaDBTable
      metaDB = metaDBTable.metaDB
      ControlId = Nothing
      Column = DCol.ColumnName
      ' Caption falls back to the column name when the DataColumn gives none through nz.
      Caption = nz(DCol.Caption, DCol.ColumnName)
      DataType = DCol.DataType.ToString
      ' MaxLength is -1 for a DataColumn with no length limit, so Size can start negative; most
      ' branches of Validate replace a negative Size with a default.
      Size = DCol.MaxLength
      Precision = 0
      Call DataTypeValidate()

      If DataType = "Single" Then
        Format = "0.00"
      ElseIf DataType = "Double" Then
        Format = "0.00"
      Else
        Format = ""
      End If
      RowSource = ""
      CheckSource = ""
      Code = ""
      ColumnType = metaDBColumn.GridColumnType.GridBoundColumn
      ' Sequence and DisplaySequence both follow the DataColumn's zero-based ordinal, e.g. the
      ' third column gets 2.
      Sequence = DCol.Ordinal
      Group = 999
      DisplaySequence = DCol.Ordinal

      Key = False
      Mandatory = False
      Required = False
      Autonumber = False
      Index = False

      ' Internal True makes Validate lock the column.
      Internal = True
      Unbound = False
      Visible = True
      Enabled = True
      Locked = False
      Skip = False

      Width = 100
      Height = 15

      Frozen = False
      Fill = False
      Combo = False
      History = False
      DefaultValue = ""
      Remove = False

      ' DataTypeValidate runs a second time here; Validate follows it because it picks the grid
      ' column type from the normalised DataType.
      Call DataTypeValidate()
      Call Validate()

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Builds a hidden, disabled column from a query item; the name comes from ColumnName or, when nz
  ''' gives nothing, from the item's expression, with square brackets targeted by Change. Validate
  ''' is not called, so Caption stays as given and ColumnType stays bound.
  ''' </summary>
  Sub New(metaDBTable As metaDBTable, ByVal metaDBQueryItem As metaDBQueryItem)

    Try
      Me.metaDBTable = metaDBTable
      metaDB = metaDBTable.metaDB
      ControlId = Nothing
      Column = nz(metaDBQueryItem.ColumnName, metaDBQueryItem.Expr)
      Change(Column, "[", "")
      Change(Column, "]", "")
      Caption = metaDBQueryItem.Caption
      DataType = metaDBQueryItem.DataType
      Size = 0
      Precision = 0
      Format = ""
      RowSource = ""
      Code = ""
      ColumnType = metaDBColumn.GridColumnType.GridBoundColumn
      Sequence = metaDBQueryItem.Sequence
      Group = 999
      DisplaySequence = metaDBQueryItem.Sequence

      Key = False
      Mandatory = False
      Required = False
      Autonumber = False
      ' Index is True for query-based columns, unlike the other constructors.
      Index = True

      Internal = False
      Unbound = False
      Visible = False
      Enabled = False
      Locked = False
      Skip = False

      Width = 100
      Widths = ""
      Height = 15

      Frozen = False
      Fill = False
      Combo = False
      History = False
      DefaultValue = ""
      Remove = False

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Writes the control definition to sysCntrls, makes sure its description rows exist in
  ''' sysCntrlDescriptions, then calls SaveLink for the table link; any exception ends in a message
  ''' box.
  ''' </summary>
  Public Sub Save()

    Try
      Dim iRecs As Integer = 0
      Dim ErrorDescription As String = ""
      Do
        ' The control is found by table name and column name; single quotes are doubled so a name
        ' such as Cust'Ref stays inside the SQL string literal.
        Dim dbTable As dbTable = New dbTable(metaDBTable.metaDB.ConnectSystem, "Select * From sysCntrls Where PTable = '" & Replace(metaDBTable.Table, "'", "''") & "' And Control = '" & Replace(Column, "'", "''") & "'", "sysCntrls", True, False, ErrorDescription)
        Dim DTab As DataTable = dbTable.DataTable
        ' No existing control: a new row is added without a ControlId, so the id has to be read
        ' back afterwards.
        If dbTable.RowCount = 0 Then
          iRecs += 1
          Dim DRow As DataRow = DTab.NewRow
          DRow("DBFormat") = metaDB.DBFormat
          DRow("Control") = Column
          DRow("Caption") = nulv(Caption, "")
          DRow("Description") = nulv(Description, "")
          DRow("Unit") = nulv(Unit, "")
          DRow("DataType") = nulv(DataType, "")
          DRow("Size") = Size
          DRow("Precision") = Precision
          DRow("Format") = nulv(Format, "")
          DRow("RowSource") = nulv(RowSource, "")
          DRow("CheckSource") = nulv(CheckSource, "")
          DRow("Code") = nulv(Code, "")
          DRow("ColumnType") = ColumnType
          DRow("PTable") = metaDBTable.Table
          DTab.Rows.Add(DRow)
          Call dbTable.Save(ErrorDescription)
          ' iRecs allows exactly one re-run of the query after an insert, and on that pass the
          ' Else branch reads the stored ControlId; if the second query still finds no row, iRecs
          ' is 2 and Exit Do ends the loop with ControlId unchanged.
          If iRecs = 1 Then Continue Do

        Else
          ' Existing control: each matching row is updated and ControlId is taken from it, the
          ' last one winning if several match; Caption, Description and Unit are not written here,
          ' so they reach sysCntrls only on first insert.
          Dim DRow As DataRow
          For Each DRow In DTab.Rows
            ControlId = CType(DRow.Item("ControlId"), Guid)
            DRow("DBFormat") = metaDB.DBFormat
            DRow("Control") = Column
            DRow("DataType") = nulv(DataType, "")
            DRow("Size") = nulv(Size, "")
            DRow("Precision") = Precision
            DRow("Format") = nulv(Format, "")
            DRow("RowSource") = nulv(RowSource, "")
            DRow("CheckSource") = nulv(CheckSource, "")
            DRow("Code") = nulv(Code, "")
            DRow("ColumnType") = ColumnType
            DRow("PTable") = metaDBTable.Table
          Next
          Call dbTable.Save(ErrorDescription)

        End If
        Exit Do
      Loop

      ' The description rows are looked up by ControlId in braces, so this has to run after the
      ' loop above has set ControlId.
      Dim CdbTable As dbTable = New dbTable(metaDBTable.metaDB.ConnectSystem, "Select * From sysCntrlDescriptions Where ControlId = '{" & ControlId.ToString & "}'", "sysCntrlDescriptions", True, False, ErrorDescription)
      Dim CDTab As DataTable = CdbTable.DataTable
      ' Only when no description rows exist are three added, for the DK, UK and US setups, all
      ' with the same caption and description; Save never updates existing description rows.
      If CdbTable.RowCount = 0 Then

        Dim CDRow As DataRow
        CDRow = CDTab.NewRow
        CDRow("ControlId") = ControlId
        CDRow("Setup") = "DK"
        CDRow("Caption") = nulv(Caption, "")
        CDRow("Description") = nulv(Description, "")
        CDTab.Rows.Add(CDRow)

        CDRow = CDTab.NewRow
        CDRow("ControlId") = ControlId
        CDRow("Setup") = "UK"
        CDRow("Caption") = nulv(Caption, "")
        CDRow("Description") = nulv(Description, "")
        CDTab.Rows.Add(CDRow)

        CDRow = CDTab.NewRow
        CDRow("ControlId") = ControlId
        CDRow("Setup") = "US"
        CDRow("Caption") = nulv(Caption, "")
        CDRow("Description") = nulv(Description, "")
        CDTab.Rows.Add(CDRow)

        Call CdbTable.Save(ErrorDescription)

      End If

      ' SaveLink runs last so it sees the ControlId found above.
      Call SaveLink()

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Creates or updates the sysTableColumns row linking this column to its table, carrying the
  ''' per-table layout and behaviour flags.
  ''' </summary>
  Public Sub SaveLink()

    Try
      Dim iRecs As Integer = 0
      Dim ErrorDescription As String = ""
      Dim dbTable As dbTable = New dbTable(metaDBTable.metaDB.ConnectSystem, "Select * From sysTableColumns Where Table = '" & Replace(metaDBTable.Table, "'", "''") & "' And Column = '" & Replace(Column, "'", "''") & "'", "sysTableColumns", True, False, ErrorDescription)
      Dim DTab As DataTable = dbTable.DataTable

      If dbTable.RowCount = 0 Then

        ' Comparing a Guid with Nothing compares it with Guid.Empty; only then is sysCntrls
        ' consulted, creating a control with a fresh Guid when none exists or adopting the first
        ' matching row's id.
        If ControlId = Nothing Then
          Dim dbcTable As dbTable = New dbTable(metaDBTable.metaDB.ConnectSystem, "Select * From sysCntrls Where PTable = '" & Replace(metaDBTable.Table, "'", "''") & "' And Control = '" & Replace(Column, "'", "''") & "'", "sysCntrls", True, False, ErrorDescription)
          Dim dtabc As DataTable = dbcTable.DataTable
          If dbcTable.RowCount = 0 Then
            ControlId = Guid.NewGuid
            Dim CDRow As DataRow = dtabc.NewRow
            CDRow("DBFormat") = metaDBTable.metaDB.DBFormat
            CDRow("ControlId") = ControlId
            CDRow("Control") = Column
            CDRow("Caption") = nulv(Caption, "")
            CDRow("Description") = nulv(Description, "")
            CDRow("Unit") = nulv(Unit, "")
            CDRow("DataType") = nulv(DataType, "")
            CDRow("Size") = Size
            CDRow("Precision") = Precision
            CDRow("Format") = nulv(Format, "")
            CDRow("RowSource") = nulv(RowSource, "")
            CDRow("Code") = nulv(Code, "")
            CDRow("ColumnType") = ColumnType
            CDRow("PTable") = metaDBTable.Table
            dtabc.Rows.Add(CDRow)
            Call dbcTable.Save(ErrorDescription)
          Else
            ControlId = CType(dtabc.Rows(0).Item("ControlId"), Guid)
          End If
        End If
        Dim DRow As DataRow
        DRow = DTab.NewRow
        DRow("Table") = metaDBTable.Table
        DRow("ControlId") = ControlId
        DRow("Sequence") = Sequence

        DRow("Column") = Column
        DRow("Group") = Group
        DRow("DisplaySequence") = DisplaySequence

        DRow("Key") = Key
        DRow("Mandatory") = Mandatory
        DRow("Required") = Required
        DRow("Index") = Index
        DRow("Autonumber") = Autonumber

        DRow("Internal") = Internal
        DRow("Unbound") = Unbound
        DRow("Visible") = Visible
        DRow("Enabled") = Enabled
        DRow("Locked") = Locked
        DRow("Skip") = Skip

        DRow("Width") = Width
        DRow("Widths") = Widths
        DRow("Height") = Height

        DRow("Frozen") = Frozen
        DRow("Fill") = Fill
        DRow("Combo") = Combo
        DRow("Check") = Check
        DRow("History") = History
        DRow("Default") = nulv(DefaultValue, "")
        DRow("Remove") = Remove

        DTab.Rows.Add(DRow)

      Else
        ' Every matching link row is overwritten with the current values, ControlId included.
        Dim DRow As DataRow
        For Each DRow In DTab.Rows
          DRow("Table") = metaDBTable.Table
          DRow("ControlId") = ControlId
          DRow("Sequence") = Sequence

          DRow("Column") = Column
          DRow("Group") = Group
          DRow("DisplaySequence") = DisplaySequence

          DRow("Key") = Key
          DRow("Mandatory") = Mandatory
          DRow("Required") = Required
          DRow("Index") = Index
          DRow("Autonumber") = Autonumber

          DRow("Internal") = Internal
          DRow("Unbound") = Unbound
          DRow("Visible") = Visible
          DRow("Enabled") = Enabled
          DRow("Locked") = Locked
          DRow("Skip") = Skip

          DRow("Width") = Width
          DRow("Widths") = Widths
          DRow("Height") = Height

          DRow("Frozen") = Frozen
          DRow("Fill") = Fill
          DRow("Combo") = Combo
          DRow("Check") = Check
          DRow("History") = History
          DRow("Default") = nulv(DefaultValue, "")
          DRow("Remove") = Remove
        Next
      End If
      ' One Save covers both the insert and the update branch.
      Call dbTable.Save(ErrorDescription)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Derives dependent settings from the loaded fields; the order of the steps matters because
  ''' later checks read values set by earlier ones.
  ''' </summary>
  Public Sub Validate()

    Try
      Caption = nz(Caption, Column)
      Tooltip = Description & " (" & Column & ")"

      ' Key forces Mandatory, and a disabled, internal or auto-numbered column is locked; none of
      ' these rules ever unlocks a column.
      If Key Then Mandatory = True

      If Not Enabled Then Locked = True
      If Internal Then Locked = True
      If Autonumber Then Locked = True
      ' Geometry columns, by type SqlGeometry or by the name Geom in any case, are flagged Skip.
      If DataType = "SqlGeometry" Then Skip = True
      If Column = "Geom" Then Skip = True

      ' Dates with no format get Short Date first, so the Select below turns it straight into
      ' {0:yyyy.MM.dd}.
      If (DataType = "Date" Or DataType = "DateTime") And Format = "" Then
        Format = "Short Date"
      End If
      ' Named formats become .NET format strings and match in any case under Option Compare Text;
      ' a format already in .NET form falls through unchanged, and Medium, Short and Long Date all
      ' map to the same pattern.
      Select Case Format
        Case "Fixed"
          Format = "0.00"
        Case "General Number"
          Format = "#.0##"
        Case "Standard"
          Format = "N"
        Case "Currency"
          Format = "C"
        Case "General Date"
          Format = "{0:yyyy.MM.dd HH:mm:ss}"
        Case "Medium Date"
          Format = "{0:yyyy.MM.dd}"
        Case "Short Date"
          Format = "{0:yyyy.MM.dd}"
        Case "Long Date"
          Format = "{0:yyyy.MM.dd}"
        Case "Long Time"
          Format = "{0:HH:mm:ss}"
        Case "Short Time"
          Format = "{0:HH:mm}"
        Case Else
      End Select

      ' A drop-down type without Combo is reset to bound first, so the ColumnType > 0 test below
      ' does not keep a stale drop-down.
      If Combo = False And ColumnType = GridColumnType.GridDropDownColumn Then ColumnType = GridColumnType.GridBoundColumn
      ' With Combo the column is a drop-down; the defaults apply only when Width is below 1 or
      ' Size is negative, so a Size of 0 is kept.
      If Combo Then
        ColumnType = GridColumnType.GridDropDownColumn
        If Width < 1 Then Width = 100
        If Size < 0 Then Size = 100
      Else
        ' Any nonzero type already set, e.g. GridFilenameColumn (60), is kept; only
        ' GridBoundColumn (0) is replaced by a type chosen from the name, DataType and Format in
        ' the order shown.
        If ColumnType > 0 Then
          If Width < 1 Then Width = 100
          If Size < 0 Then Size = 50
        ElseIf Column = "Url" Or DataType = "Hyperlink" Then
          ColumnType = GridColumnType.GridHyperlinkColumn
          If Width < 1 Then Width = 100
          If Size < 0 Then Size = 100
        ElseIf DataType = "Integer" Or DataType = "Single" Or DataType = "Double" Then
          ColumnType = GridColumnType.GridNumericColumn
          If Width < 1 Then Width = 50
          If Size < 0 Then Size = 50
        ElseIf DataType = "Date" Or DataType = "DateTime" Then
          ColumnType = GridColumnType.GridDateTimeColumn
          If Width < 1 Then Width = 100
          If Size < 0 Then Size = 50
        ElseIf DataType = "Boolean" Then
          ColumnType = GridColumnType.GridCheckBoxColumn
          If Width < 1 Then Width = 40
          If Size < 0 Then Size = 40
        ElseIf DataType = "Guid" Then
          ColumnType = GridColumnType.GridBoundColumn
          Autonumber = False
        ElseIf Format <> "" Then
          ColumnType = GridColumnType.GridMaskedColumn
          If Width < 1 Then Width = 100
          If Size < 0 Then Size = 40
        Else
          ColumnType = GridColumnType.GridBoundColumn
          If Width < 1 Then Width = 100
          If Size < 0 Then Size = 50
        End If
      End If
      ' Double and single quote characters in DefaultValue are targeted last, after the type and
      ' format work.
      Change(DefaultValue, """", "")
      Change(DefaultValue, "'", "")

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Turns the column format into an Excel number format using the current culture's separators;
  ''' Date and Boolean ignore Format altogether.
  ''' </summary>
  Public Function ExcelFormat() As String
    Dim aFormat As String = Format
    Dim decSeparator As String = System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
    Dim groupSeparator As String = System.Globalization.NumberFormatInfo.CurrentInfo.NumberGroupSeparator

    If DataType = "Date" Then
      Return "yyyy.MM.dd"
    ElseIf DataType = "Boolean" Then
      ' In Excel's positive;negative;zero sections, any nonzero value shows X and zero shows
      ' nothing.
      Return "X;X;"
    End If

    If aFormat = "" Then
      Return ""
    ElseIf aFormat = "F" Then
      aFormat = "0.00"
      Change(aFormat, ".", decSeparator)
      Return aFormat
    End If

    ' The {0:...} wrapper that Validate adds is removed and # placeholders become 0, e.g.
    ' {0:#.0##} gives 0.000 before the separator step.
    Change(aFormat, "{0:", "")
    Change(aFormat, "}", "")
    Change(aFormat, "#", "0")
    ' Separators pass through the placeholders Dx and Gx so one swap cannot undo the other: with
    ' decimal comma and group dot, 0,000.00 becomes 0,000Dx00, then 0Gx000Dx00, then 0.000,00.
    Change(aFormat, ".", "Dx")
    Change(aFormat, ",", "Gx")
    Change(aFormat, "Dx", decSeparator)
    Change(aFormat, "Gx", groupSeparator)

    Return aFormat
  End Function

  ''' <summary>
  ''' Folds provider and .NET type names into the set used by the rest of the class; unlisted names
  ''' are lower-cased, which still compares equal to the capitalised names in this file under Option
  ''' Compare Text.
  ''' </summary>
  Private Sub DataTypeValidate()

    Try
      Change(DataType, "System.", "")
      ' The Size test must come before the plain NVarChar branch: NVarChar with Size -1 is
      ' String(MAX) and any other NVarChar is String; VarChar with Size 2000 is likewise
      ' String(MAX).
      If DataType = "NVarChar" And Size = -1 Then
        DataType = "String(MAX)"
      ElseIf DataType = "NVarChar(MAX)" Then
        DataType = "String(MAX)"
      ElseIf DataType = "NVarChar" Then
        DataType = "String"
      ElseIf DataType = "VarChar" And Size = 2000 Then
        DataType = "String(MAX)"
      ElseIf DataType = "VarChar" Then
        DataType = "String"
      ElseIf DataType = "VarWChar" Then
        DataType = "String"
      ElseIf DataType = "LongVarWChar" Then
        DataType = "String(MAX)"
      ElseIf DataType = "SmallInt" Then
        DataType = "Integer"
      ElseIf DataType = "Int" Or DataType = "Integer" Then
        DataType = "Integer"
      ElseIf DataType = "Long" Then
        DataType = "Long"
      ElseIf DataType = "UnsignedTinyInt" Or DataType = "TinyInt" Then
        DataType = "Integer"
      ElseIf DataType = "Date" Then
        DataType = "Date"
      ElseIf DataType = "DateTime" Then
        DataType = "Date"
      ElseIf DataType = "DateTime2" Then
        DataType = "Date"
      ElseIf DataType = "Boolean" Or DataType = "Bit" Then
        DataType = "Boolean"
      ElseIf DataType = "uniqueidentifier" Then
        DataType = "Guid"
      ElseIf DataType = "Single" Or DataType = "Real" Then
        DataType = "Single"
      ElseIf DataType = "Double" Or DataType = "Float" Then
        DataType = "Double"
      ElseIf DataType = "Guid" Then
        DataType = "Guid"
      Else
        DataType = LCase(DataType)
      End If

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' A column named Geom is Geometry whatever its DataType; String uses Size, e.g. Size 50 gives
  ''' NVarChar(50), Integer and Long both give Int, and an unlisted DataType is returned as stored.
  ''' </summary>
  Public Function SQLServerDataType() As String

    Try
      If Column = "Geom" Then
        Return "Geometry"
      ElseIf DataType = "String" Then
        Return "NVarChar(" & Size & ")"
      ElseIf DataType = "String(MAX)" Then
        Return "NVarChar(MAX)"
      ElseIf DataType = "Integer" Then
        Return "Int"
      ElseIf DataType = "Long" Then
        Return "Int"
      ElseIf DataType = "Date" Then
        Return "DateTime"
      ElseIf DataType = "Boolean" Then
        Return "Bit"
      ElseIf DataType = "Guid" Then
        Return "UniqueIdentifier"
      ElseIf DataType = "Single" Then
        Return "Real"
      ElseIf DataType = "Double" Then
        Return "Float"
      Else
        Return DataType
      End If

    Catch ex As Exception
      MsgBox(ex.ToString)
      Return Nothing
    End Try

  End Function

  ''' <summary>
  ''' Counterpart of SQLServerDataType for Access: Geom becomes String, String uses VarChar(Size),
  ''' Integer and Short map to Short, Long stays Long and String(MAX) is LongText.
  ''' </summary>
  Public Function MSAccessDataType() As String

    Try
      If Column = "Geom" Then
        Return "String"
      ElseIf DataType = "String" Then
        Return "VarChar(" & Size & ")"
      ElseIf DataType = "String(MAX)" Then
        Return "LongText"
      ElseIf DataType = "Integer" Or DataType = "Short" Then
        Return "Short"
      ElseIf DataType = "Long" Then
        Return "Long"
      ElseIf DataType = "Date" Then
        Return "DateTime"
      ElseIf DataType = "Boolean" Then
        Return "Bit"
      ElseIf DataType = "Guid" Then
        Return "Guid"
      ElseIf DataType = "Single" Then
        Return "Single"
      ElseIf DataType = "Double" Then
        Return "Double"
      Else
        Return DataType
      End If

    Catch ex As Exception
      MsgBox(ex.ToString)
      Return Nothing
    End Try

  End Function

  ''' <summary>
  ''' Adds a DataColumn named after Column whose .NET type follows DataType; Geometry and both
  ''' string kinds are held as String, and an unlisted DataType keeps the DataColumn default of
  ''' String. A name already in DTab makes Columns.Add throw, which ends in the message box.
  ''' </summary>
  Public Sub AddToDataTable(DTab As DataTable)

    Try
      Dim DCol As New DataColumn(Column)
      DCol.ColumnName = Column
      If DataType = "Boolean" Then
        DCol.DataType = GetType(Boolean)
      ElseIf DataType = "Integer" Then
        DCol.DataType = GetType(Integer)
      ElseIf DataType = "Long" Then
        DCol.DataType = GetType(Long)
      ElseIf DataType = "Single" Then
        DCol.DataType = GetType(Single)
      ElseIf DataType = "Double" Then
        DCol.DataType = GetType(Double)
      ElseIf DataType = "Date" Then
        DCol.DataType = GetType(Date)
      ElseIf DataType = "String" Then
        DCol.DataType = GetType(String)
      ElseIf DataType = "String(MAX)" Then
        DCol.DataType = GetType(String)
      ElseIf DataType = "Geometry" Then
        DCol.DataType = GetType(String)
      ElseIf DataType = "Guid" Then
        DCol.DataType = GetType(Guid)
      End If
      DCol.Caption = Caption

      DTab.Columns.Add(DCol)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Returns the format without its {0:...} wrapper, e.g. {0:HH:mm} gives HH:mm; the Access-style
  ''' date names and their short forms all give yyyy.MM.dd.
  ''' </summary>
  Function FormatSimple() As String
    Dim retFormat As String = Format
    Select Case retFormat
      Case "Short", "Short Date"
        retFormat = "yyyy.MM.dd"
      Case "Medium", "Medium Date"
        retFormat = "yyyy.MM.dd"
      Case "General", "General Date"
        retFormat = "yyyy.MM.dd"
      Case Else
        Change(retFormat, "{0:", "")
        Change(retFormat, "}", "")
    End Select
    Return retFormat
  End Function

  ''' <summary>
  ''' Builds a T-SQL script for a FOR INSERT,UPDATE trigger named tColumn_ plus DBTable, an
  ''' underscore and Column, which runs the CheckSource query against Inserted and Deleted and rolls
  ''' back on the count test. An empty CheckSource returns an empty string whatever CheckExist is;
  ''' with Check False only the optional drop script is returned.
  ''' </summary>
  Public Function SQLTrigger(Optional CheckExist As Boolean = True) As String

    Try
      SQLTrigger = ""
      Dim aLine() As String
      Dim triggerName As String = "tColumn_" & metaDBTable.DBTable & "_" & Column
      Dim Unique As String = CheckSource
      Dim UniqueOrg As String = CheckSource

      If Unique = "" Then Return ""

      ' Each copy of CheckSource has the table name, in brackets or followed by a newline, space
      ' or dot, aimed at Deleted or Inserted, and its Count(*) assigned to @DCount or @ICount;
      ' other occurrences of the name are left as they are.
      Change(Unique, "[" & metaDBTable.DBTable & "]", "Deleted")
      Change(Unique, metaDBTable.DBTable & vbNewLine, "Deleted" & vbNewLine)
      Change(Unique, metaDBTable.DBTable & " ", "Deleted" & " ")
      Change(Unique, metaDBTable.DBTable & ".", "Deleted" & ".")
      Change(Unique, "Count(*)", "@DCount = Count(*)")

      Change(UniqueOrg, "[" & metaDBTable.DBTable & "]", "Inserted")
      Change(UniqueOrg, metaDBTable.DBTable & vbNewLine, "Inserted" & vbNewLine)
      Change(UniqueOrg, metaDBTable.DBTable & " ", "Inserted" & " ")
      Change(UniqueOrg, metaDBTable.DBTable & ".", "Inserted" & ".")
      Change(UniqueOrg, "Count(*)", "@ICount = Count(*)")

      If CheckExist Then
        ' The drop-if-exists header makes the script rerunnable; GO is a batch separator read by
        ' SQL Server client tools, not by the server, so the text has to run through such a tool
        ' or be split on GO.
        SQLTrigger &= "if exists (select * from sysobjects where id = object_id(N'[" & triggerName & "]') and OBJECTPROPERTY(id, N'IsTrigger') = 1) drop trigger " & triggerName & vbNewLine
        SQLTrigger &= "GO" & vbNewLine
        SQLTrigger &= vbNewLine
      End If

      If Check Then
        SQLTrigger &= "CREATE TRIGGER " & triggerName & " ON [" & metaDBTable.DBTable & "] FOR INSERT,UPDATE AS " & vbNewLine
        SQLTrigger &= "BEGIN" & vbNewLine
        SQLTrigger &= vbNewLine
        SQLTrigger &= "  DECLARE @NCount int" & vbNewLine
        SQLTrigger &= "  DECLARE @DCount int" & vbNewLine
        SQLTrigger &= "  DECLARE @ICount int" & vbNewLine
        SQLTrigger &= vbNewLine
        ' @NCount and @ICount start as counts of non-null values of the column in Deleted and
        ' Inserted; the check statements inside the IF then reassign @ICount and @DCount from
        ' CheckSource's own Count(*).
        SQLTrigger &= "  SELECT @NCount = Count(*) FROM Deleted  WHERE [" & Column & "] IS NOT NULL" & vbNewLine
        SQLTrigger &= "  SELECT @ICount = Count(*) FROM Inserted WHERE [" & Column & "] IS NOT NULL" & vbNewLine
        SQLTrigger &= vbNewLine

        SQLTrigger &= "  IF (@ICount > 0)" & vbNewLine
        SQLTrigger &= "  BEGIN" & vbNewLine
        SQLTrigger &= vbNewLine

        ' CheckSource is split on carriage returns, and each line has its line-break characters
        ' targeted by Change and is re-emitted with five spaces of indent and CRLF.
        aLine = UniqueOrg.Split(Chr(13))
        For Each astr As String In aLine
          Change(astr, vbLf, "")
          Change(astr, vbCr, "")
          Change(astr, vbCrLf, "")
          SQLTrigger &= "     " & astr & vbCrLf
        Next
        SQLTrigger &= vbCrLf

        aLine = Unique.Split(Chr(13))
        For Each astr As String In aLine
          Change(astr, vbLf, "")
          Change(astr, vbCr, "")
          Change(astr, vbCrLf, "")
          SQLTrigger &= "     " & astr & vbCrLf
        Next
        SQLTrigger &= vbCrLf

        ' Rolls back when the Inserted check count is zero and either Deleted has no non-null
        ' value or the Deleted check count is exactly one.
        SQLTrigger &= "    IF ((@NCount = 0 AND @ICount = 0) OR (@DCount = 1 AND @ICount = 0))" & vbNewLine
        SQLTrigger &= "    BEGIN" & vbNewLine
        SQLTrigger &= "      raiserror ('Cannot insert into " & metaDBTable.DBTable & " because " & Column & " does not exist or is not active.',16,1)" & vbNewLine
        SQLTrigger &= "      rollback transaction" & vbNewLine
        SQLTrigger &= "    END" & vbNewLine
        SQLTrigger &= vbNewLine
        SQLTrigger &= "  END" & vbNewLine
        SQLTrigger &= vbNewLine
        SQLTrigger &= "END" & vbNewLine
        SQLTrigger &= vbNewLine
        SQLTrigger &= "GO" & vbNewLine
      End If

    Catch ex As Exception
      ' Errors show only the message text and give an empty script.
      MsgBox(ex.Message)
      SQLTrigger = ""
    End Try

  End Function

  ''' <summary>
  ''' Returns only the drop-if-exists part of SQLTrigger with the same name rule, e.g. table Orders
  ''' and column CustId give tColumn_Orders_CustId.
  ''' </summary>
  Public Function SQLDropTrigger() As String

    Try
      SQLDropTrigger = ""
      Dim triggerName As String = "tColumn_" & metaDBTable.DBTable & "_" & Column
      SQLDropTrigger &= "if exists (select * from sysobjects where id = object_id(N'[" & triggerName & "]') and OBJECTPROPERTY(id, N'IsTrigger') = 1) drop trigger " & triggerName & vbNewLine
      SQLDropTrigger &= "GO" & vbNewLine
    Catch ex As Exception
      MsgBox(ex.Message)
      SQLDropTrigger = ""
    End Try

  End Function

  ''' <summary>
  ''' Returns a predicate for List(Of metaDBColumn).Find and similar calls; the name test ignores
  ''' case under Option Compare Text, so FindByColumn("id") matches a column named ID.
  ''' </summary>
  Public Shared Function FindByColumn(ByVal Column As String) As Predicate(Of metaDBColumn)
    Return Function(metaDBColumn2 As metaDBColumn)
             Return Column = metaDBColumn2.Column
           End Function
  End Function

  ''' <summary>
  ''' Values are stored as numbers in sysCntrls.ColumnType and Validate relies on GridBoundColumn
  ''' being 0; the first eight run 0 to 7, 8 is skipped, GridDropDownColumn is 9 and the next five
  ''' run 10 to 14.
  ''' </summary>
  Public Enum GridColumnType
    GridBoundColumn
    GridLinkColumn
    GridImageColumn
    GridButtonColumn
    GridEditCommandColumn
    GridDeleteCommandColumn
    GridHyperlinkColumn
    GridCheckBoxColumn
    GridDropDownColumn = 9
    GridDateTimeColumn
    GridNumericColumn
    GridMaskedColumn
    GridHTMLEditorColumn
    GridCalculatedColumn
    GridTemplateColumn = 20
    GridFillColumn = 50
    GridFilenameColumn = 60
    GridColorColumn = 70
    GridFontColumn = 80
  End Enum

End Class
