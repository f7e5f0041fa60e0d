' Evaluates one import column's expression against source rows, either as a SQL scalar query or as
' VB code compiled at run time. A constructor classifies the text; VB text is compiled by LoadExpr
' into an in-memory class whose method Eval later invokes, while SQL text has placeholders and row
' values substituted in Eval and is run by GETSQLValue. Eval keeps the last five SQL statements
' with their results, so repeated queries for non-required columns skip the database. Option
' Compare Text makes every string comparison here, including the Select prefix test and the
' history match, case-insensitive.
Option Compare Text

Imports System.Reflection
Imports System.CodeDom.Compiler
Imports System.Text
Imports System.Data

Imports Utilities.Strings
Imports DBUtilities.dbExecuteScalar
Imports LogUtilities

Public Class ImportExpr

  Public Expr As String   'Expression - database select statement or VB code
  Public HasValue As Boolean = False
  Public HasError As Boolean = False
  Public ColumnName As String = ""
  Public ColumnIndex As Integer = -1
  Public Value As Object
  ''' <summary>
  ''' Value1 to Value5 pair with SQLSelectPrev1 to SQLSelectPrev5 as a five-slot history, slot 1
  ''' newest; after each query it runs, Eval moves every slot down one and drops slot 5.
  ''' </summary>
  Public Value1 As Object ' Used to save data from previous select statement
  Public Value2 As Object ' Used to save data from previous select statement
  Public Value3 As Object ' Used to save data from previous select statement
  Public Value4 As Object ' Used to save data from previous select statement
  Public Value5 As Object ' Used to save data from previous select statement
  Public Import As Import
  Public ImportDefinition As ImportDefinition
  Public ImportColumn As ImportColumn

  ''' <summary>
  ''' O holds the instance of the compiled Dynamic.DynamicLib class and MethodInfo its generated
  ''' method; both stay Nothing until LoadExpr succeeds and are used only by Eval's VB branch.
  ''' </summary>
  Private O As Object
  Private MethodInfo As MethodInfo

  Private ExprType As ExpressionType = ExpressionType.SQL
  Private SQLSelectPrev1 As String
  Private SQLSelectPrev2 As String
  Private SQLSelectPrev3 As String
  Private SQLSelectPrev4 As String
  Private SQLSelectPrev5 As String

  Public Enum ExpressionType
    SQL = 0
    VB = 1
    Unknown = 99
  End Enum

  ''' <summary>
  ''' A blank expression gets a DBNull Value and type Unknown. Text whose first six characters are
  ''' Select, in any case, is treated as SQL and its line breaks are passed to change with a space;
  ''' anything else is compiled at once as a function named Expr.
  ''' </summary>
  Public Sub New(ImportColumn As ImportColumn, Expr As String)

    Me.ImportColumn = ImportColumn
    ImportDefinition = ImportColumn.ImportDefinition
    Import = ImportDefinition.Import
    Me.Expr = Trim(Expr)
    If Expr = "" Then
      Value = DBNull.Value
      HasValue = False
      ExprType = ExpressionType.Unknown
    ElseIf Mid(Expr, 1, 6) = "Select" Then
      ExprType = ExpressionType.SQL
      change(Me.Expr, vbCrLf, " ")
    Else
      ExprType = ExpressionType.VB
      LoadExpr("Expr")
    End If

  End Sub

  ''' <summary>
  ''' Here SQL is recognised by Select and From appearing anywhere in the text, line breaks are left
  ''' in place, and VB code is compiled under the caller's Name, which LoadExpr then looks up with
  ''' GetMethod.
  ''' </summary>
  Public Sub New(ImportColumn As ImportColumn, Name As String, Expr As String)

    Me.ImportColumn = ImportColumn
    ImportDefinition = ImportColumn.ImportDefinition
    Import = ImportDefinition.Import
    Me.Expr = Trim(Expr)
    If Expr = "" Then
      Value = DBNull.Value
      HasValue = False
    ElseIf InStr(Expr, "Select", vbTextCompare) > 0 And InStr(Expr, "From", vbTextCompare) > 0 Then
      ExprType = ExpressionType.SQL
    Else
      ExprType = ExpressionType.VB
      LoadExpr(Name)
    End If

  End Sub

  ''' <summary>
  ''' Wraps Expr in a small VB source, compiles it in memory and binds O and MethodInfo for Eval.
  ''' Compile errors are shown with the import, definition and column path and set HasError, after
  ''' which each Eval returns Nothing.
  ''' </summary>
  Public Sub LoadExpr(Name As String)

    Dim CPro As New Microsoft.VisualBasic.VBCodeProvider()
    Dim CParam As New CompilerParameters()
    Dim SB As StringBuilder
    Dim ErrorMessage As String = ""
    Dim CRes As CompilerResults
    Dim Ass As System.Reflection.Assembly
    Dim Typ As Type
    Dim PPath As String

    Try
      HasError = False
      ' References written against Table1 with ! or ., and the ???. prefix, are passed to change
      ' with DRow! and PRow!, matching the DRow and PRow parameters of the generated function.
      change(Expr, ImportDefinition.Table1 & "!", "DRow!")
      change(Expr, ImportDefinition.Table1 & ".", "DRow!")
      change(Expr, "???.", "PRow!")
      Dim DLL As String
      ' The two project DLLs are taken from the running assembly's folder, so the generated code
      ' compiles only if they sit beside it.
      PPath = System.IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)

      'Add a few assemblies that might be useful
      With CParam
        .ReferencedAssemblies.Add("System.dll")
        .ReferencedAssemblies.Add("System.data.dll")
        .ReferencedAssemblies.Add("System.Xml.dll")

        'Dynamically Locate other assemblies that might be useful
        DLL = System.IO.Path.Combine(PPath, "ImportUtilities2.dll")
        .ReferencedAssemblies.Add(DLL)
        DLL = System.IO.Path.Combine(PPath, "Utilities.dll")
        .ReferencedAssemblies.Add(DLL)

        .GenerateInMemory = True
        .GenerateExecutable = False
      End With

      SB = New StringBuilder
      SB.AppendLine("Imports System")
      SB.AppendLine("Imports System.Data")
      SB.AppendLine("Imports System.XML")
      SB.AppendLine("Imports System.Math")
      SB.AppendLine("Imports Microsoft.VisualBasic")
      SB.AppendLine("Imports ImportUtilities2")
      SB.AppendLine("Imports Utilities")
      SB.AppendLine("Imports Utilities.Strings")

      SB.AppendLine("Namespace Dynamic")
      SB.AppendLine("Class DynamicLib")

      If Mid(Expr, 1, 15) <> "public function" Then
        SB.AppendLine("public function " & Name & "(ImportDefinition as ImportDefinition, PRow as DataRow, DRow as DataRow) as Object")

        SB.AppendLine(Expr)

        'Make sure we add the closing End Function
        SB.AppendLine("End Function")
      Else
        SB.AppendLine(Expr)
      End If

      SB.AppendLine("End Class")
      SB.AppendLine("End Namespace")

      CRes = CPro.CompileAssemblyFromSource(CParam, SB.ToString)

      'Loop through errors and collect them
      If CRes.Errors.Count > 0 Then

        ErrorMessage = "Error in:" & vbCrLf
        ErrorMessage &= "   " & Import.Description & " > " & ImportDefinition.Description & " > " & ImportColumn.Column & vbCrLf & vbCrLf
        For Each Be As CompilerError In CRes.Errors
          ErrorMessage &= "Line number " & Be.Line & ", Error Number: " & Be.ErrorNumber & ", '" & Be.ErrorText & ";" & vbCrLf
        Next

        MsgBox(ErrorMessage)
        HasError = True
        Exit Sub
      End If

      Ass = CRes.CompiledAssembly

      'Get an instance of the "DynamicLib" class
      O = Ass.CreateInstance("Dynamic.DynamicLib")

      Typ = O.GetType

      MethodInfo = Typ.GetMethod(Name)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub


  ''' <summary>
  ''' Returns the column value for the given rows. For SQL, placeholders are filled from the
  ''' definition, the import and the rows before the query runs; for VB, the compiled method
  ''' receives only ImportDefinition, PRow1 and DRow1. ErrMessage is ByRef, so callers see query or
  ''' exception text in it.
  ''' </summary>
  Public Function Eval(PRow1 As DataRow, PRow2 As DataRow, DRow1 As DataRow, DRow2 As DataRow,
                       Optional ByRef ErrMessage As String = "") As Object

    Dim SQLSelectNew As String
    Dim Filenm, D01, D02 As String
    Dim Message As String
    Dim LInfo As Integer
    Dim LMessage As String

    Try
      If HasError Then
        Return Nothing
      End If

      If ExprType = ExpressionType.SQL Then

        SQLSelectNew = Expr
        D01 = ""
        D02 = ""

        ' {Table1} and {Table2} are filled first. The Filename and DBName blocks run only when the
        ' text mentions that word, and each accepts the braced form plus four & and @ spellings.
        ' {Filename} takes Import.DBName1 as is, whereas the DBName placeholders take the result
        ' of FindName.
        change(SQLSelectNew, "{Table1}", ImportDefinition.Table1)
        change(SQLSelectNew, "{Table2}", ImportDefinition.Table2)

        If InStr(SQLSelectNew, "Filename", vbTextCompare) > 0 Then
          change(SQLSelectNew, "{Filename}", Import.DBName1)
          change(SQLSelectNew, "&Filename", Import.DBName1)   'Do for now for legacy reasons
          change(SQLSelectNew, "&[Filename]", Import.DBName1)   'Do for now for legacy reasons
          change(SQLSelectNew, "@Filename", Import.DBName1)   'Do for now for legacy reasons
          change(SQLSelectNew, "@[Filename]", Import.DBName1)   'Do for now for legacy reasons
        End If

        If InStr(SQLSelectNew, "DBName1", vbTextCompare) > 0 Then
          Filenm = FindName(Import.DBName1)
          change(SQLSelectNew, "{DBName1}", Filenm)
          change(SQLSelectNew, "&DBName1", Filenm)   'Do for now for legacy reasons
          change(SQLSelectNew, "&[DBName1]", Filenm)   'Do for now for legacy reasons
          change(SQLSelectNew, "@DBName1", Filenm)   'Do for now for legacy reasons
          change(SQLSelectNew, "@[DBName1]", Filenm)   'Do for now for legacy reasons
        End If

        If InStr(SQLSelectNew, "DBName2", vbTextCompare) > 0 Then
          Filenm = FindName(Import.DBName2)
          change(SQLSelectNew, "{DBName2}", Filenm)
          change(SQLSelectNew, "&DBName2", Filenm)   'Do for now for legacy reasons
          change(SQLSelectNew, "&[DBName2]", Filenm)   'Do for now for legacy reasons
          change(SQLSelectNew, "@DBName2", Filenm)   'Do for now for legacy reasons
          change(SQLSelectNew, "@[DBName2]", Filenm)   'Do for now for legacy reasons
        End If

        change(SQLSelectNew, "{User}", Import.Sys.UserName)
        change(SQLSelectNew, "{DBUser}", Import.Sys.UserDBName)
        ' Parameter substitution runs in a fixed order: import parameters, DRow1, PRow1 and PRow2
        ' when present, then DRow2, with ParameterClear last. The row passes are given Is Null as
        ' an extra argument.
        Call MetaDataUtilities2.metaMisc.ParameterSubstitute(Import.Connect2, SQLSelectNew, Import.Parameters, True)
        Call MetaDataUtilities2.metaMisc.ParameterSubstitute(Import.Connect2, SQLSelectNew, DRow1, False, "Is Null")
        If Not IsNothing(PRow1) Then
          Call MetaDataUtilities2.metaMisc.ParameterSubstitute(Import.Connect2, SQLSelectNew, PRow1, False, "Is Null")
        End If
        If Not IsNothing(PRow2) Then
          Call MetaDataUtilities2.metaMisc.ParameterSubstitute(Import.Connect2, SQLSelectNew, PRow2, False, "Is Null")
        End If

        Call MetaDataUtilities2.metaMisc.ParameterSubstitute(Import.Connect2, SQLSelectNew, DRow2, False, "Is Null")
        MetaDataUtilities2.metaMisc.ParameterClear(SQLSelectNew)
        ' Required columns always query the database and never read the history, so an earlier
        ' empty result is retried. Errors are both logged and shown.
        If ImportColumn.Required Then
          Value = GETSQLValue(SQLSelectNew, ErrMessage)
          If ErrMessage <> "" Then
            Message = "*** Error> Column: " & ImportColumn.Column
            Message &= vbCrLf & vbCrLf & SQLSelectNew
            Message &= vbCrLf & vbCrLf & ErrMessage
            Import.LogFile.AddErrorMessage(Message)
            MsgBox(ErrMessage)
          End If

          ' After queries A, B then C, the history holds C in slot 1, B in slot 2 and A in slot 3;
          ' a fourth query D moves them to slots 2 to 4.
          SQLSelectPrev5 = SQLSelectPrev4
          Value5 = Value4

          SQLSelectPrev4 = SQLSelectPrev3
          Value4 = Value3

          SQLSelectPrev3 = SQLSelectPrev2
          Value3 = Value2

          SQLSelectPrev2 = SQLSelectPrev1
          Value2 = Value1

          SQLSelectPrev1 = SQLSelectNew
          Value1 = Value

          Return Value
        Else
          ' In this branch Required is False, so the OrElse makes the null tests irrelevant and
          ' any earlier result for the same text is returned, even DBNull. A hit leaves the
          ' history order unchanged; e.g. repeating B after A, B, C returns Value2 without a
          ' query.
          If SQLSelectNew = SQLSelectPrev1 And (Not ImportColumn.Required OrElse
            Not (IsDBNull(Value1) Or IsNothing(Value1))) Then
            Return Value1
          ElseIf SQLSelectNew = SQLSelectPrev2 And (Not ImportColumn.Required OrElse
            Not (IsDBNull(Value2) Or IsNothing(Value2))) Then
            Return Value2
          ElseIf SQLSelectNew = SQLSelectPrev3 And (Not ImportColumn.Required OrElse
            Not (IsDBNull(Value3) Or IsNothing(Value3))) Then
            Return Value3
          ElseIf SQLSelectNew = SQLSelectPrev4 And (Not ImportColumn.Required OrElse
            Not (IsDBNull(Value4) Or IsNothing(Value4))) Then
            Return Value4
          ElseIf SQLSelectNew = SQLSelectPrev5 And (Not ImportColumn.Required OrElse
            Not (IsDBNull(Value5) Or IsNothing(Value5))) Then
            Return Value5
          End If

          ' On a miss the database is queried, errors are logged but not shown, and the history
          ' shifts as in the required branch.
          Value = GETSQLValue(SQLSelectNew, ErrMessage)
          If ImportColumn.Required AndAlso (IsDBNull(Value) Or IsNothing(Value)) Then
            LInfo = 0
            LMessage = "*** Error> Column: " & ImportColumn.Column
            LMessage &= vbCrLf & vbCrLf & SQLSelectNew
            LMessage &= vbCrLf & vbCrLf & "Value missing for required column"
            Import.LogFile.AddErrorMessage(LMessage)
          ElseIf ErrMessage <> "" Then
            LMessage = "*** Error> Column: " & ImportColumn.Column
            LMessage &= vbCrLf & vbCrLf & SQLSelectNew
            LMessage &= vbCrLf & vbCrLf & ErrMessage
            Import.LogFile.AddErrorMessage(LMessage)
          End If

          SQLSelectPrev5 = SQLSelectPrev4
          Value5 = Value4

          SQLSelectPrev4 = SQLSelectPrev3
          Value4 = Value3

          SQLSelectPrev3 = SQLSelectPrev2
          Value3 = Value2

          SQLSelectPrev2 = SQLSelectPrev1
          Value2 = Value1

          SQLSelectPrev1 = SQLSelectNew
          Value1 = Value

          Return Value

        End If
      Else
        ' The argument order must match the generated signature (ImportDefinition, PRow, DRow).
        Value = MethodInfo.Invoke(O, New Object() {ImportDefinition, PRow1, DRow1})
        Return Value
      End If

    Catch ex As Exception
      ' Any exception is logged and shown, and HasError stays set, so later calls return Nothing
      ' at once.
      ErrMessage = "*** Error> Column: " & ImportColumn.Column
      ErrMessage &= vbCrLf & vbCrLf & ex.ToString
      Import.LogFile.AddErrorMessage(ErrMessage)
      MsgBox(ex.ToString)
      HasError = True
      Return Nothing
    End Try

  End Function

  ''' <summary>
  ''' Runs the statement as a scalar, using SQLDBCon2 when set, else OLEDBCon2, else Connect2. A
  ''' semicolon separates fallbacks: with select a from t;select b from u the first query runs, and
  ''' only if it yields Nothing or DBNull is the rest passed back in recursively, so the
  ''' alternatives are tried left to right. The result is also stored in Value, and every step
  ''' shares ErrMessage.
  ''' </summary>
  Private Function GETSQLValue(SQLSelect As String, ByRef ErrMessage As String) As Object

    Dim LInstr As Integer = InStr(SQLSelect, ";", vbTextCompare)
    Dim SlctSQL, NextSQL As String

    SlctSQL = ""
    NextSQL = ""

    If LInstr > 0 Then
      SlctSQL = Mid(SQLSelect, 1, LInstr - 1)
      If Not IsNothing(Import.SQLDBCon2) Then
        Value = ExecuteScalar(Import.SQLDBCon2, SlctSQL, ErrMessage)
      ElseIf Not IsNothing(Import.OLEDBCon2) Then
        Value = ExecuteScalar(Import.OLEDBCon2, SlctSQL, ErrMessage)
      Else
        Value = ExecuteScalar(Import.Connect2, SlctSQL, ErrMessage)
      End If
      If IsDBNull(Value) Or IsNothing(Value) Then
        NextSQL = Mid(SQLSelect, LInstr + 1)
        Value = GETSQLValue(NextSQL, ErrMessage)
      End If
    Else
      If Not IsNothing(Import.SQLDBCon2) Then
        Value = ExecuteScalar(Import.SQLDBCon2, SQLSelect, ErrMessage)
      ElseIf Not IsNothing(Import.OLEDBCon2) Then
        Value = ExecuteScalar(Import.OLEDBCon2, SQLSelect, ErrMessage)
      Else
        Value = ExecuteScalar(Import.Connect2, SQLSelect, ErrMessage)
      End If
    End If

    If ErrMessage <> "" Then
      LInstr = 0
    End If

    Return Value

  End Function

End Class
