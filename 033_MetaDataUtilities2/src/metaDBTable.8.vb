' Generates the Visual Basic source of a data class for one table from this table's column
' metadata. Each non-internal column, in Sequence order, is visited once and adds text to five
' buffers: field declarations, property blocks, Load assignments, UpdateRow assignments, and lines
' that map the row onto a PCJupiterXLProd object. The buffers are then spliced into a fixed
' skeleton with a constructor, Load, UpdateRow and JupiterObj routines, followed by dataset
' declaration and save snippets that are also handed back through the ByRef parameters. Option
' Compare Text makes the DataType tests case-insensitive, so "string" matches the String branch.
Option Compare Text

Imports System.Math

Imports DBUtilities
Imports DBUtilities.dbExecuteSQL
Imports DBUtilities.dbExecuteScalar
Imports DBUtilities.dbMisc

Imports Utilities.Strings
Imports Utilities.Lines

Partial Public Class metaDBTable

#Region " Properties"

  ''' <summary>
  ''' The ByRef string parameters are appended to rather than reset, so a caller that passes the
  ''' same variables for several tables collects every table's snippets in them, while this table's
  ''' snippets are also embedded at the end of the returned text.
  ''' </summary>
  Public Function ScriptClass(Optional pMetaDBTable As metaDBTable = Nothing,
                              Optional ByRef DSetLoadString As String = "",
                              Optional ByRef DSetBuildString As String = "",
                              Optional ByRef DSetSaveString As String = "") As Object

    Dim ClassStr As String = ""
    Dim PropertiesStr As String = ""
    Dim GetString As String = ""
    Dim SetString As String = ""
    Dim UpdateRowString As String = ""
    Dim JObjStr As String = ""
    ' The divider is written into the generated code as a comment line between the header, field,
    ' property and routine sections.
    Dim SectionDivider As String = "' ------------------------------------"

    Try

      ' The function name is the accumulator for the whole script, so it starts as an empty string
      ' before the header lines are concatenated onto it.
      ScriptClass = ""

      ScriptClass += "Option Compare Text" & vbNewLine + vbNewLine

      ScriptClass += "Imports System.Data" & vbNewLine
      ScriptClass += "Imports System.Math" & vbNewLine
      ScriptClass += "Imports System.Text" & vbNewLine & vbNewLine

      ScriptClass += "Imports DBUtilities" & vbNewLine
      ScriptClass += "Imports DBUtilities.dbExecuteSQL" & vbNewLine
      ScriptClass += "Imports DBUtilities.dbExecuteScalar" & vbNewLine
      ScriptClass += "Imports DBUtilities.dbMisc" & vbNewLine & vbNewLine

      ScriptClass += "Imports Utilities.Strings" & vbNewLine
      ScriptClass += "Imports Utilities.Lines" & vbNewLine & vbNewLine

      ScriptClass += SectionDivider & vbNewLine & vbNewLine


#Region " Table Columns"

      ' Internal columns are filtered out. Sequence fixes the order of fields, properties and the
      ' assignments in Load, UpdateRow and JupiterObj, so reordering columns changes all of them
      ' together.
      For Each metaDBColumn As metaDBColumn In MetaDBColumns.Where(Function(Col) Col.Internal = False).OrderBy(Function(Col) Col.Sequence)

        ' Each column gets a public field with an underscore prefix that backs the property built
        ' below; for example, column Name of type String yields "Public _Name As String".
        ClassStr &= "Public _" & metaDBColumn.Column & " As " & metaDBColumn.DataType & vbNewLine

        PropertiesStr &= vbNewLine
        PropertiesStr &= "Property " & metaDBColumn.Column & "() As " & metaDBColumn.DataType & vbNewLine

        PropertiesStr &= "  Get" & vbNewLine
        PropertiesStr &= "    Return _" & metaDBColumn.Column & vbNewLine
        PropertiesStr &= "  End Get" & vbNewLine

        PropertiesStr &= "  Set (ByVal Value As " & metaDBColumn.DataType & ")" & vbNewLine
        PropertiesStr &= "    _" & metaDBColumn.Column & " = Value" & vbNewLine
        PropertiesStr &= "  End Set" & vbNewLine

        PropertiesStr &= "End Property" & vbNewLine

        ' This opens a single-line If in the generated code. The branch below then appends its
        ' JObj assignment to the same line, so the value is copied only when the column exists in
        ' the table and is not null in the selected row version.
        JObjStr &= "    If DataTable.Columns.Contains(""" & metaDBColumn.Column & """) AndAlso Not IsDBNull(DataRow(""" & metaDBColumn.Column & """,Version)) Then "

        If metaDBColumn.DataType = "String" Then

          ' A null database value loads as an empty string through nz, and Nulv is applied to the
          ' property when the value is written back.
          GetString &= "    Me." & metaDBColumn.Column & " = nz(DataRow!" & metaDBColumn.Column & ",""" & """)" & vbNewLine
          SetString &= "    DataRow!" & metaDBColumn.Column & " = Nulv(Me." & metaDBColumn.Column & ")" & vbNewLine

          JObjStr &= "    JObj." & metaDBColumn.Column & " = Trim(DataRow(""" & metaDBColumn.Column & """,Version))" & vbNewLine

        ElseIf metaDBColumn.DataType = "Color" Then

          ' Colors are kept in the row as ARGB integers: a null loads as FromArgb(0), and ToArgb
          ' converts the color back when saving.
          GetString &= "    Me." & metaDBColumn.Column & " = Color.FromArgb(nz(DataRow!" & metaDBColumn.Column & ",0))" & vbNewLine
          SetString &= "    DataRow!" & metaDBColumn.Column & " = Me." & metaDBColumn.Column & ".ToArgb" & vbNewLine

        ElseIf metaDBColumn.DataType = "Integer" Or metaDBColumn.DataType = "Long" Then

          ' The value -999 is the default for a null numeric column, and the same -999 is passed
          ' to Nulv on save. For example, a null Count loads as -999, and that -999 goes back
          ' through Nulv when UpdateRow runs.
          GetString &= "    Me." & metaDBColumn.Column & " = nz(DataRow!" & metaDBColumn.Column & ",-999)" & vbNewLine
          SetString &= "    DataRow!" & metaDBColumn.Column & " = Nulv(Me." & metaDBColumn.Column & ",-999)" & vbNewLine

          ' Integer and Long both convert with CLng, and the matching Specified flag is set so the
          ' service object records that the value was supplied.
          JObjStr &= "    JObj." & metaDBColumn.Column & " = CLng(DataRow(""" & metaDBColumn.Column & """,Version)) : JObj." & metaDBColumn.Column & "Specified = True" & vbNewLine

        ElseIf metaDBColumn.DataType = "Single" Then

          GetString &= "    Me." & metaDBColumn.Column & " = nz(DataRow!" & metaDBColumn.Column & ",-999)" & vbNewLine
          SetString &= "    DataRow!" & metaDBColumn.Column & " = Nulv(Me." & metaDBColumn.Column & ",-999)" & vbNewLine

          JObjStr &= "    JObj." & metaDBColumn.Column & " = CSng(DataRow(""" & metaDBColumn.Column & """,Version)) : JObj." & metaDBColumn.Column & "Specified = True" & vbNewLine

        ElseIf metaDBColumn.DataType = "Double" Then

          GetString &= "    Me." & metaDBColumn.Column & " = nz(DataRow!" & metaDBColumn.Column & ",-999)" & vbNewLine
          SetString &= "    DataRow!" & metaDBColumn.Column & " = Nulv(Me." & metaDBColumn.Column & ",-999)" & vbNewLine

          JObjStr &= "    JObj." & metaDBColumn.Column & " = CDbl(DataRow(""" & metaDBColumn.Column & """,Version)) : JObj." & metaDBColumn.Column & "Specified = True" & vbNewLine

        ElseIf metaDBColumn.DataType = "Guid" Then

          GetString &= "    Me." & metaDBColumn.Column & " = nz(DataRow!" & metaDBColumn.Column & ",Guid.Empty)" & vbNewLine
          SetString &= "    DataRow!" & metaDBColumn.Column & " = Nulv(Me." & metaDBColumn.Column & ",Guid.Empty)" & vbNewLine

          ' Guid columns are mapped to the service object as strings.
          JObjStr &= "    JObj." & metaDBColumn.Column.Replace("_", "") & " = DataRow(""" & metaDBColumn.Column & """,Version).ToString" & vbNewLine

        ElseIf metaDBColumn.DataType = "Boolean" Then

          GetString &= "    Me." & metaDBColumn.Column & " = nz(DataRow!" & metaDBColumn.Column & ",False)" & vbNewLine
          ' Booleans are written straight to the row without Nulv, so False is stored as a value
          ' rather than a null.
          SetString &= "    DataRow!" & metaDBColumn.Column & " = Me." & metaDBColumn.Column & vbNewLine

          JObjStr &= "    JObj." & metaDBColumn.Column & " = DataRow(""" & metaDBColumn.Column & """,Version) : JObj." & metaDBColumn.Column & "Specified = True" & vbNewLine

        ElseIf metaDBColumn.DataType = "Date" Then

          GetString &= "    Me." & metaDBColumn.Column & " = nz(DataRow!" & metaDBColumn.Column & ",#1-1-1900#)" & vbNewLine
          SetString &= "    DataRow!" & metaDBColumn.Column & " = Nulv(Me." & metaDBColumn.Column & ",#1-1-1900#)" & vbNewLine

          JObjStr &= "    JObj." & metaDBColumn.Column & " = DataRow(""" & metaDBColumn.Column & """,Version) : JObj." & metaDBColumn.Column & "Specified = True" & vbNewLine

        ElseIf metaDBColumn.DataType = "Object" Then

          ' Object columns pass through unchanged in both directions, with no default substituted
          ' for a null.
          GetString &= "    Me." & metaDBColumn.Column & " = DataRow!" & metaDBColumn.Column & vbNewLine
          SetString &= "    DataRow!" & metaDBColumn.Column & " = Me." & metaDBColumn.Column & vbNewLine

          JObjStr &= "    JObj." & metaDBColumn.Column & " = DataRow(""" & metaDBColumn.Column & """,Version) : JObj." & metaDBColumn.Column & "Specified = True" & vbNewLine

        Else

          ' Any DataType not matched above is loaded and saved the same way as a String.
          GetString &= "    Me." & metaDBColumn.Column & " = nz(DataRow!" & metaDBColumn.Column & ",""" & """)" & vbNewLine
          SetString &= "    DataRow!" & metaDBColumn.Column & " = Nulv(Me." & metaDBColumn.Column & ")" & vbNewLine

          JObjStr &= "    JObj." & metaDBColumn.Column & " = DataRow(""" & metaDBColumn.Column & """,Version) : JObj." & metaDBColumn.Column & "Specified = True" & vbNewLine

        End If

      Next

#End Region

#Region " DSet Data Table Declarations"

      ' The declaration names are derived from the table name plus "s"; for example, DBTable
      ' "Well" yields WellsDataTable and WellsDataTab.
      DSetLoadString &= "Public " & DBTable & "sDataTable As dbTable" & vbNewLine
      DSetLoadString &= "Public " & DBTable & "sDataTab As DataTable" & vbNewLine

      DSetSaveString &= "If Not IsNothing(ParentForm) Then ParentForm.Message(""Saving " & DBTable & " ..."")" & vbNewLine
      ' The generated save line clears ErrMessage, calls Save only when the table object exists,
      ' and shows a message box if Save reported an error.
      DSetSaveString &= "ErrMessage = """" : If Not IsNothing(" & DBTable & "sDataTable) Then " & DBTable & "sDataTable.Save(ErrMessage) : If ErrMessage <> """" Then MsgBox(ErrMessage)" & vbNewLine

#Region " Parent Tables"

      For Each DBRelation As metaDBRelation In MetaDBRelations

        ' Primary and unique key relations are passed over.
        If DBRelation.Type = metaDBRelation.RelationType.KeyPrimary Then

          Continue For

        End If

        If DBRelation.Type = metaDBRelation.RelationType.KeyUnique Then
          Continue For
        End If

        If DBRelation.Type = metaDBRelation.RelationType.KeyForeign And DBRelation.Enforce = True Then

        End If

      Next

#End Region

#End Region

      ' Fields come before properties, and both precede the routines; the leading empty string
      ' keeps the expression a string concatenation.
      ScriptClass += "" &
        ClassStr & vbNewLine &
        SectionDivider & vbNewLine &
        PropertiesStr & vbNewLine &
        SectionDivider & vbNewLine & vbNewLine

#Region " Load Routine"

      ' The generated constructor stores Project and DataRow before calling Load, so the row is
      ' already assigned when the column values are read.
      ScriptClass += "Public Sub New(Project As Project, DataRow As DataRow)" & vbNewLine & vbNewLine
      ScriptClass += "  Try" & vbNewLine
      ScriptClass += "  Me.Project = Project" & vbNewLine
      ScriptClass += "  Me.DataRow = DataRow" & vbNewLine
      ScriptClass += "  Load(DataRow)" & vbNewLine
      ScriptClass += "  Catch ex As Exception" & vbNewLine
      ScriptClass += "    MsgBox(ex.ToString)" & vbNewLine
      ScriptClass += "  End Try" & vbNewLine & vbNewLine
      ScriptClass += "End Sub" & vbNewLine & vbNewLine

      ScriptClass += "Private Sub Load(DataRow As DataRow)" & vbNewLine & vbNewLine
      ScriptClass += "  Dim ErrMessage As String = """"" & vbNewLine & vbNewLine

      ScriptClass += "  Try" & vbNewLine & vbNewLine

      ' The per-column read lines sit inside Load's Try, so a failing conversion shows the
      ' exception instead of propagating to the caller.
      ScriptClass += GetString & vbNewLine & vbNewLine

      ScriptClass += "  Catch ex As Exception" & vbNewLine
      ScriptClass += "    MsgBox(ex.ToString)" & vbNewLine
      ScriptClass += "  End Try" & vbNewLine & vbNewLine

      ScriptClass += "End Sub" & vbNewLine & vbNewLine

      ScriptClass += "Public Sub UpdateRow()" & vbNewLine & vbNewLine

      ScriptClass += "  Dim ErrMessage As String = """"" & vbNewLine & vbNewLine

      ScriptClass += "  Try" & vbNewLine & vbNewLine

      ' UpdateRow writes every property back into the stored DataRow, in the same column order
      ' that Load used.
      ScriptClass += SetString & vbNewLine & vbNewLine

      ScriptClass += "  Catch ex As Exception" & vbNewLine
      ScriptClass += "    MsgBox(ex.ToString)" & vbNewLine
      ScriptClass += "  End Try" & vbNewLine & vbNewLine

      ScriptClass += "End Sub" & vbNewLine & vbNewLine

      ' The return type is named after the table inside PCJupiterXLProd, so the service type must
      ' carry the same name as DBTable.
      ScriptClass &= "Public Function JupiterObj(DataRow As DataRow) As PCJupiterXLProd." & DBTable & vbNewLine & vbNewLine

      ScriptClass &= "  Dim DataTable As DataTable = DataRow.Table" & vbNewLine & vbNewLine

      ScriptClass &= "  Dim JObj As New PCJupiterXLProd." & DBTable & vbNewLine & vbNewLine

      ScriptClass &= "  Try" & vbNewLine & vbNewLine

      ScriptClass &= "    Dim Version As DataRowVersion" & vbNewLine & vbNewLine

      ' A deleted DataRow exposes only its Original version, so the generated code reads that
      ' version for deleted rows and Current for all others.
      ScriptClass &= "    If DataRow.RowState = DataRowState.Deleted Then" & vbNewLine
      ScriptClass &= "      Version = DataRowVersion.Original" & vbNewLine
      ScriptClass &= "    Else" & vbNewLine
      ScriptClass &= "      Version = DataRowVersion.Current" & vbNewLine
      ScriptClass &= "    End If" & vbNewLine & vbNewLine

      ScriptClass &= JObjStr & vbNewLine & vbNewLine

      ScriptClass &= "  Return JObj" & vbNewLine & vbNewLine

      ScriptClass &= "  Catch ex As Exception" & vbNewLine
      ScriptClass &= "    Return Nothing" & vbNewLine
      ScriptClass &= "    MsgBox(ex.ToString)" & vbNewLine
      ScriptClass &= "  End Try" & vbNewLine & vbNewLine

      ScriptClass &= "End Function" & vbNewLine & vbNewLine

      ScriptClass &= "Public Sub UpdateRow(JObj As PCJupiterXLProd." & DBTable & ")" & vbNewLine & vbNewLine

      ScriptClass &= "  Try" & vbNewLine & vbNewLine

      ScriptClass &= "  Catch ex As Exception" & vbNewLine
      ScriptClass &= "    MsgBox(ex.ToString)" & vbNewLine
      ScriptClass &= "  End Try" & vbNewLine & vbNewLine

      ScriptClass &= "End Sub" & vbNewLine & vbNewLine

      ' The dataset declarations, build text and save text are appended after the class members.
      ScriptClass &= DSetLoadString & vbNewLine & DSetBuildString & vbNewLine & DSetSaveString

#End Region

    Catch ex As Exception

      ' On any exception the message is shown and the result is reset to an empty string, so the
      ' caller never receives a partially built script.
      MsgBox(ex.Message)

      ScriptClass = ""

    End Try

  End Function


#End Region

End Class
