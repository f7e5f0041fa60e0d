' Turns table metadata into source text for a row-backed data class, and stores a table's column
' display groups. ScriptClassCS walks the table's non-internal columns in Sequence order. For each
' column it builds a property declaration plus matching load and row-update statements chosen by
' DataType. It then wraps these in a fixed template of constructor, Load, UpdateRow and conversion
' methods, and ends with dataset snippets shared with the caller through ByRef strings.
' metaDBTableGroup holds one group's settings, taken from a sysTableGroups row or passed in
' directly, and Save writes them back keyed by table name and group number.
Option Compare Text

Imports System.ComponentModel
Imports System.Math
Imports DBUtilities
Imports Utilities.Strings
Imports Utilities.Lines
Imports Utilities.Numbers
Imports LogUtilities

Partial Public Class metaDBTable

  ''' <summary>
  ''' Returns the generated text as an Object holding a String, or "" after any exception (the
  ''' message is shown first). The table's declarations are appended to DSetLoadString and its save
  ''' lines to DSetSaveString, so repeated calls across tables accumulate in the caller's strings.
  ''' All three ByRef strings then close the output in load, build, save order.
  ''' </summary>
  Public Function ScriptClassCS(Optional pMetaDBTable As metaDBTable = Nothing, Optional ByRef DSetLoadString As String = "", Optional ByRef DSetBuildString As String = "", Optional ByRef DSetSaveString As String = "") As Object

    'Variables to Script
    Dim VarXML As String = ""
    ' Accumulators that gain one line per column in the loop below, then are spliced into the
    ' template in their fixed places.
    Dim VarObjClass As String = ""
    Dim VarObjLoad As String = ""
    Dim VarObjUpdate As String = ""
    Dim VarObjNewRow As String = ""
    Dim VarObjSave As String = ""

    ' Separator written into the generated text between sections.
    Dim VarLineLabel As String = "' ------------------------------------"

    Try

      ScriptClassCS = ""

      ScriptClassCS = ScriptClassCS & "Option Compare Text" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "using System.Data" & vbCrLf
      ScriptClassCS = ScriptClassCS & "using System.Math" & vbCrLf
      ScriptClassCS = ScriptClassCS & "using System.Text" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "using DBUtilities" & vbCrLf
      ScriptClassCS = ScriptClassCS & "using Utilities.Strings" & vbCrLf
      ScriptClassCS = ScriptClassCS & "using Utilities.Lines" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & VarLineLabel & vbCrLf & vbCrLf

      ' Only non-internal columns are emitted, and Sequence sets the order of properties, load
      ' lines and update lines alike.
      For Each MetaDBColumn In (From mdc In MetaDBColumns Where mdc.Internal = False Order By mdc.Sequence)

        ' For example, a column Name of type "String" yields "public string Name { get; set; }".
        VarObjClass = VarObjClass & "public " & CSType(MetaDBColumn.DataType) & " " & MetaDBColumn.Column & " { get; set; }" & vbCrLf

        ' Option Compare Text makes these DataType comparisons case-insensitive, so "string" or
        ' "STRING" take this branch too.
        If MetaDBColumn.DataType = "String" Then

          ' The doubled quotes emit an empty literal: column Name produces "    this.Name =
          ' nz(DataRow!Name,"");".
          VarObjLoad = VarObjLoad & "    this." & MetaDBColumn.Column & " = nz(DataRow!" & MetaDBColumn.Column & ",""""" & ");" & vbCrLf
          VarObjUpdate = VarObjUpdate & "    DataRow!" & MetaDBColumn.Column & " = nulv(Me." & MetaDBColumn.Column & ");" & vbCrLf

        ElseIf MetaDBColumn.DataType = "Color" Then

          ' Colors round-trip through an integer ARGB value; a null cell loads as 0.
          VarObjLoad = VarObjLoad & "    this." & MetaDBColumn.Column & " = Color.FromArgb(nz(DataRow!" & MetaDBColumn.Column & ",0));" & vbCrLf
          VarObjUpdate = VarObjUpdate & "    DataRow!" & MetaDBColumn.Column & " = Me." & MetaDBColumn.Column & ".ToArgb;" & vbCrLf

        ElseIf MetaDBColumn.DataType = "Integer" Or MetaDBColumn.DataType = "Long" Then

          ' Numeric columns use -999 as the default on load and pass the same -999 on update, so
          ' both directions use one value; Single and Double below emit identical text.
          VarObjLoad = VarObjLoad & "    this." & MetaDBColumn.Column & " = nz(DataRow!" & MetaDBColumn.Column & ",-999);" & vbCrLf
          VarObjUpdate = VarObjUpdate & "    DataRow!" & MetaDBColumn.Column & " = Nulv(Me." & MetaDBColumn.Column & ",-999);" & vbCrLf

        ElseIf MetaDBColumn.DataType = "Single" Then

          VarObjLoad = VarObjLoad & "    this." & MetaDBColumn.Column & " = nz(DataRow!" & MetaDBColumn.Column & ",-999);" & vbCrLf
          VarObjUpdate = VarObjUpdate & "    DataRow!" & MetaDBColumn.Column & " = Nulv(Me." & MetaDBColumn.Column & ",-999);" & vbCrLf


        ElseIf MetaDBColumn.DataType = "Double" Then

          VarObjLoad = VarObjLoad & "    this." & MetaDBColumn.Column & " = nz(DataRow!" & MetaDBColumn.Column & ",-999);" & vbCrLf
          VarObjUpdate = VarObjUpdate & "    DataRow!" & MetaDBColumn.Column & " = Nulv(Me." & MetaDBColumn.Column & ",-999);" & vbCrLf


        ElseIf MetaDBColumn.DataType = "Guid" Then

          ' Guid columns default to Guid.Empty in both directions.
          VarObjLoad = VarObjLoad & "    this." & MetaDBColumn.Column & " = nz(DataRow!" & MetaDBColumn.Column & ",Guid.Empty);" & vbCrLf
          VarObjUpdate = VarObjUpdate & "    DataRow!" & MetaDBColumn.Column & " = Nulv(Me." & MetaDBColumn.Column & ",Guid.Empty);" & vbCrLf

        ElseIf MetaDBColumn.DataType = "Boolean" Then

          VarObjLoad = VarObjLoad & "    this." & MetaDBColumn.Column & " = nz(DataRow!" & MetaDBColumn.Column & ",False);" & vbCrLf
          VarObjUpdate = VarObjUpdate & "    DataRow!" & MetaDBColumn.Column & " = Me." & MetaDBColumn.Column & ";" & vbCrLf

        ElseIf MetaDBColumn.DataType = "Date" Then

          ' Dates default to the literal #1-1-1900# in both load and update.
          VarObjLoad = VarObjLoad & "    this." & MetaDBColumn.Column & " = nz(DataRow!" & MetaDBColumn.Column & ",#1-1-1900#);" & vbCrLf
          VarObjUpdate = VarObjUpdate & "    DataRow!" & MetaDBColumn.Column & " = Nulv(Me." & MetaDBColumn.Column & ",#1-1-1900#);" & vbCrLf


        ElseIf MetaDBColumn.DataType = "Object" Then

          ' Object columns are copied with no default, so a DBNull cell is assigned as is.
          VarObjLoad = VarObjLoad & "    this." & MetaDBColumn.Column & " = DataRow!" & MetaDBColumn.Column & ";" & vbCrLf
          VarObjUpdate = VarObjUpdate & "    DataRow!" & MetaDBColumn.Column & " = Me." & MetaDBColumn.Column & ";" & vbCrLf

        Else

          ' Any DataType not matched above is treated like String.
          VarObjLoad = VarObjLoad & "    this." & MetaDBColumn.Column & " = nz(DataRow!" & MetaDBColumn.Column & ",""""" & ");" & vbCrLf
          VarObjUpdate = VarObjUpdate & "    DataRow!" & MetaDBColumn.Column & " = Nulv(Me." & MetaDBColumn.Column & ");" & vbCrLf

        End If

      Next

      ' For example, DBTable "Well" adds "Public WellsDataTable As dbTable" and "Public
      ' WellsDataTab As DataTable".
      DSetLoadString = DSetLoadString & "Public " & DBTable & "sDataTable As dbTable" & vbCrLf
      DSetLoadString = DSetLoadString & "Public " & DBTable & "sDataTab As DataTable" & vbCrLf

      ' The save snippet reports progress only when ParentForm exists, then saves the table only
      ' if it was created, showing any error text.
      DSetSaveString = DSetSaveString & "If Not IsNothing(ParentForm) Then ParentForm.Message(""Saving " & DBTable & " ..."")" & vbCrLf
      DSetSaveString = DSetSaveString & "ErrMessage = """" : If Not IsNothing(" & DBTable & "sDataTable) Then " & DBTable & "sDataTable.Save(ErrMessage) : If ErrMessage <> """" Then MsgBox(ErrMessage)" & vbCrLf

      For Each metaDBRelation In MetaDBRelations
        If metaDBRelation.Type = metaDBRelation.RelationType.KeyPrimary Then

        ElseIf metaDBRelation.Type = metaDBRelation.RelationType.KeyUnique Then

        ElseIf metaDBRelation.Type = metaDBRelation.RelationType.KeyForeign And metaDBRelation.Enforce Then

        End If
      Next

      ' Class body: the property block, then a separator-delimited section, then the method
      ' template below.
      ScriptClassCS = ScriptClassCS & VarObjClass & vbCrLf & VarLineLabel & vbCrLf & VarXML & vbCrLf & VarLineLabel & vbCrLf & vbCrLf

      ' The generated constructor keeps the project and row and fills the properties through Load.
      ScriptClassCS = ScriptClassCS & "Public Sub New(Project As Project, DataRow As DataRow)" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "  Try" & vbCrLf

      ScriptClassCS = ScriptClassCS & "  Me.Project = Project" & vbCrLf
      ScriptClassCS = ScriptClassCS & "  Me.DataRow = DataRow" & vbCrLf
      ScriptClassCS = ScriptClassCS & "  Load(DataRow)" & vbCrLf

      ScriptClassCS = ScriptClassCS & "  Catch ex As Exception" & vbCrLf
      ScriptClassCS = ScriptClassCS & "    MsgBox(ex.ToString)" & vbCrLf
      ScriptClassCS = ScriptClassCS & "  End Try" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "End Sub" & vbCrLf & vbCrLf

      ' Load's body is the per-column VarObjLoad lines built in the loop.
      ScriptClassCS = ScriptClassCS & "Private Sub Load(DataRow As DataRow)" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "  Dim ErrMessage As String = """"" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "  Try" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & VarObjLoad & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "  Catch ex As Exception" & vbCrLf
      ScriptClassCS = ScriptClassCS & "    MsgBox(ex.ToString)" & vbCrLf
      ScriptClassCS = ScriptClassCS & "  End Try" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "End Sub" & vbCrLf & vbCrLf

      ' UpdateRow writes each property back into the stored DataRow using the VarObjUpdate lines.
      ScriptClassCS = ScriptClassCS & "Public Sub UpdateRow()" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "  Dim ErrMessage As String = """"" & vbCrLf & vbCrLf


      ScriptClassCS = ScriptClassCS & "  Try" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & VarObjUpdate & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "  Catch ex As Exception" & vbCrLf
      ScriptClassCS = ScriptClassCS & "    MsgBox(ex.ToString)" & vbCrLf
      ScriptClassCS = ScriptClassCS & "  End Try" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "End Sub" & vbCrLf & vbCrLf

      ' The conversion function builds an object named after the table from a DataRow.
      ScriptClassCS = ScriptClassCS & "Public Function JupiterObj(DataRow As DataRow) As PCJupiterXLProd." & DBTable & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "  Dim DataTable As DataTable = DataRow.Table" & vbCrLf & vbCrLf
      ScriptClassCS = ScriptClassCS & "  Dim JObj As New PCJupiterXLProd." & DBTable & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "  Try" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "    Dim Version As DataRowVersion" & vbCrLf & vbCrLf


      ' A deleted DataRow exposes only its Original version, and reading Current from it throws,
      ' so the version is chosen by row state.
      ScriptClassCS = ScriptClassCS & "    If DataRow.RowState = DataRowState.Deleted Then" & vbCrLf
      ScriptClassCS = ScriptClassCS & "      Version = DataRowVersion.Original" & vbCrLf
      ScriptClassCS = ScriptClassCS & "    Else" & vbCrLf
      ScriptClassCS = ScriptClassCS & "      Version = DataRowVersion.Current" & vbCrLf
      ScriptClassCS = ScriptClassCS & "    End If" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & VarObjSave & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "  Return JObj" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "  Catch ex As Exception" & vbCrLf
      ScriptClassCS = ScriptClassCS & "    Return Nothing" & vbCrLf
      ScriptClassCS = ScriptClassCS & "    MsgBox(ex.ToString)" & vbCrLf
      ScriptClassCS = ScriptClassCS & "  End Try" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "End Function" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "Public Sub UpdateRow(JObj As PCJupiterXLProd." & DBTable & ")" & vbCrLf & vbCrLf


      ScriptClassCS = ScriptClassCS & "  Try" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "  Catch ex As Exception" & vbCrLf
      ScriptClassCS = ScriptClassCS & "    MsgBox(ex.ToString)" & vbCrLf
      ScriptClassCS = ScriptClassCS & "  End Try" & vbCrLf & vbCrLf

      ScriptClassCS = ScriptClassCS & "End Sub" & vbCrLf & vbCrLf

      ' Dataset snippets go last, after the class text, including any content the caller passed
      ' in.
      ScriptClassCS = ScriptClassCS & DSetLoadString & vbCrLf & DSetBuildString & vbCrLf & DSetSaveString

    Catch ex As Exception
      MsgBox(ex.Message)
      ' Callers can test for "" to detect failure, since the message box is the only other signal.
      ScriptClassCS = ""  'empty string in case there was an exception
    End Try

  End Function

  ''' <summary>
  ''' Maps metadata type names to the type names used in generated property declarations. Matching
  ''' is case-insensitive under Option Compare Text. Any other name, including "Long" and "Object",
  ''' returns Nothing, which concatenates as empty text.
  ''' </summary>
  Private Function CSType(Type As String) As String
    If Type = "String" Then
      CSType = "string"
    ElseIf Type = "Integer" Then
      CSType = "int"
    ElseIf Type = "Single" Then
      CSType = "float"
    ElseIf Type = "Double" Then
      CSType = "double"
    ElseIf Type = "Date" Then
      CSType = "Date"
    ElseIf Type = "Color" Then
      CSType = "color"
    ElseIf Type = "Guid" Then
      CSType = "guid"
    ElseIf Type = "Boolean" Then
      CSType = "bool"
    End If

  End Function

  ''' <summary>
  ''' Value type grouping ordering numbers and a frozen flag; as a Structure it is copied on
  ''' assignment, so edits to a copy read from a collection do not write back.
  ''' </summary>
  Public Structure ColumnSequenceType
    Dim Group As Integer
    Dim Sequence As Integer
    Dim DataIndex As Integer
    Dim MetaIndex As Integer
    Dim Frozen As Boolean
  End Structure


End Class

''' <summary>
''' One named display group of a table's columns, with colours and expand, visible and freeze flags;
''' metaDBColumns starts empty here.
''' </summary>
Public Class metaDBTableGroup

  ''' <summary>
  ''' Public backing fields; the properties below pass values straight through with no checks, so
  ''' either route sets the same state.
  ''' </summary>
  Public _Group As Integer
  Public _Description As String
  Public _BackColor As Integer
  Public _ForeColor As Integer
  Public _Expand As Boolean
  Public _GroupVisible As Boolean
  Public _Freeze As Boolean

  Public metaDB As metaDB
  Public metaDBTable As metaDBTable
  Public metaDBColumns As New BindingList(Of metaDBColumn)

  Public Property Group As Integer
    Get
      Return _Group
    End Get
    Set(value As Integer)
      _Group = value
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

  Public Property BackColor As Integer
    Get
      Return _BackColor
    End Get
    Set(value As Integer)
      _BackColor = value
    End Set
  End Property

  Public Property ForeColor As Integer
    Get
      Return _ForeColor
    End Get
    Set(value As Integer)
      _ForeColor = value
    End Set
  End Property

  Public Property Expand As Boolean
    Get
      Return _Expand
    End Get
    Set(value As Boolean)
      _Expand = value
    End Set
  End Property

  Public Property GroupVisible As Boolean
    Get
      Return _GroupVisible
    End Get
    Set(value As Boolean)
      _GroupVisible = value
    End Set
  End Property

  Public Property Freeze As Boolean
    Get
      Return _Freeze
    End Get
    Set(value As Boolean)
      _Freeze = value
    End Set
  End Property

  ''' <summary>
  ''' Builds a group from a sysTableGroups row. A null Group becomes 999, a null Description becomes
  ''' "", and null flags become False. The row's "Visible" column feeds GroupVisible. BackColor and
  ''' ForeColor are not read and stay 0. On an error the message is shown and the object keeps
  ''' whatever was set before it.
  ''' </summary>
  Public Sub New(metaDBTable As metaDBTable, GRow As DataRow)

    Dim ErrMessage As String = ""

    Try
      Me.metaDBTable = metaDBTable
      metaDB = metaDBTable.metaDB

      Group = nz(GRow("Group"), 999)
      Description = nz(GRow("Description"), "")
      Expand = nz(GRow("Expand"), False)
      GroupVisible = nz(GRow("Visible"), False)
      Freeze = nz(GRow("Freeze"), False)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Builds a new group in memory with all flags False; nothing is saved until Save is called.
  ''' </summary>
  Public Sub New(metaDBTable As metaDBTable, Group As Integer, Description As String)

    Dim ErrMessage As String = ""

    Try
      Me.metaDBTable = metaDBTable
      metaDB = metaDBTable.metaDB

      Me.Group = Group
      Me.Description = Description
      Expand = False
      GroupVisible = False
      Freeze = False

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Group is an Integer, so IsNumeric is true and the three-digit format applies: 7 and "Header"
  ''' give "007 - Header", while 1234 gives "1234 - Header".
  ''' </summary>
  Public Overloads Function GroupDescription() As String

    If IsNumeric(Group) Then
      Return Format(Group, "000") & " - " & Description
    Else
      Return Group + " - " + Description
    End If

  End Function

  ''' <summary>
  ''' Returns a predicate for List.Find-style lookups, for example
  ''' groups.Find(metaDBTableGroup.FindByGroup(3)) returns the first group numbered 3.
  ''' </summary>
  Public Shared Function FindByGroup(Group As Integer) As Predicate(Of metaDBTableGroup)
    Return Function(metaDBTableGroup) Group = metaDBTableGroup.Group
  End Function

  ''' <summary>
  ''' Upserts this group: if no sysTableGroups row exists for the table and group number, one is
  ''' added. Then every matching row, duplicates included, is overwritten with the current values
  ''' and the table is saved.
  ''' </summary>
  Public Sub Save()
    Dim LoggingString As String = ""

    Try
      ' Single quotes in the table name are doubled so it stays a valid SQL string literal; Group
      ' is an Integer and is concatenated as a number.
      Dim GDataTable As New dbTable(metaDB.ConnectSystem, "Select * From sysTableGroups Where Table = '" & Replace(metaDBTable.Table, "'", "''") & "' And [Group] = " & Group, "sysTableGroups", True, False, LoggingString, Nothing)

      With GDataTable.DataTable

        Dim GRow As DataRow

        If GDataTable.RowCount = 0 Then
          GRow = .NewRow
          .Rows.Add(GRow)
        End If

        ' GRow is reused as the loop variable, so a freshly added row is filled by this same loop.
        For Each GRow In .Rows

          GRow("Table") = metaDBTable.Table
          GRow("Group") = Group
          ' Description goes through nulv with "" rather than being assigned directly.
          GRow("Description") = nulv(Description, "")
          GRow("Expand") = Expand
          GRow("Visible") = GroupVisible
          GRow("Freeze") = Freeze

        Next

      End With

      GDataTable.Save(LoggingString)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

End Class
