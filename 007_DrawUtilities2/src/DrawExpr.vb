' Wraps one expression attached to a drawing element and produces its value for each DataRow.
' LoadExpr classifies the text: empty means undefined; text starting with "Select" is an SQL
' query; "Public Function" is VB source, renamed with a unique prefix and appended to Draw.VBCode;
' a "Value:" or "Value=" prefix is a literal; anything else is a column name or index. Read either
' looks the column up directly or calls Eval, then sets HasValue and IsNumeric. Eval runs the
' query, returns the literal, or finds the method by reflection on Draw.VBObject and invokes it
' with the owning element, the row and HasError.
Option Compare Text
Imports DBUtilities.dbExecuteScalar
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports Microsoft.VisualBasic
Imports MetaDataUtilities2
Imports Utilities
Public Class DrawExpr
    Public Table As String
    Public Name As String
    Public Ident As String
    Public Expr As String
    ''' <summary>
    ''' IsDefined is set by LoadExpr. While IsDefined is False or HasError is True, Eval returns
    ''' Nothing without doing any work.
    ''' </summary>
    Public IsDefined As Boolean = False
    Public HasValue As Boolean = False
    Public HasError As Boolean = False
    Public IsNumeric As Boolean = False
    Public ColumnName As String = ""
    Public ColumnIndex As Integer = -1
    Public Value As Object
    Public Draw As Draw
    Public DrawArea As DrawArea
    Public DrawCurve As DrawCurve
    Public DrawGLog As DrawGLog
    Public DrawCircle As DrawCircle
    Public DrawSymbol As DrawSymbol
    Public DrawText As DrawText
    Public DrawMap As DrawMap
    Public DrawSection As DrawSection
    Dim O As Object 'compiled object
    Dim MethodInfo As MethodInfo

    Enum ExpressionType
        SQL
        VB
        Column
        Value = 5
        Unknown = 99
    End Enum
    ''' <summary>
    ''' Defaults to SQL. An expression whose owner is inactive never reaches LoadExpr and keeps this
    ''' type, but it stays undefined.
    ''' </summary>
    Dim ExprType As ExpressionType = ExpressionType.SQL
    ''' <summary>
    ''' Holds the last parameter-substituted query, so Eval can skip re-running an identical one.
    ''' </summary>
    Dim SQLSelectPrev As String

    Public Sub New(Expr As String)
        LoadExpr("", "Expr", Expr)
    End Sub

    ''' <summary>
    ''' The Ident argument is not passed on. For VB source, the three-argument LoadExpr generates
    ''' its own Ident.
    ''' </summary>
    Public Sub New(Table As String, Name As String, Ident As String, Expr As String)
        LoadExpr(Table, Name, Expr)
    End Sub

    ''' <summary>
    ''' The owner links and Draw are set before the Active check, so they exist even when the
    ''' element is inactive. In that case Expr stays Nothing, which Read treats as an empty
    ''' expression.
    ''' </summary>
    Public Sub New(DrawArea As DrawArea, Name As String, Expr As String)
        Me.DrawArea = DrawArea
        Me.Draw = Me.DrawArea.Draw
        If Not Me.DrawArea.Active Then Exit Sub
        LoadExpr(DrawArea.Table, Name, Expr)
    End Sub

    Public Sub New(DrawCurve As DrawCurve, Name As String, Expr As String)
        Me.DrawCurve = DrawCurve
        Me.DrawArea = Me.DrawCurve.DrawArea
        Me.Draw = Me.DrawArea.Draw
        If Not Me.DrawCurve.Active Then Exit Sub
        If Not Me.DrawArea.Active Then Exit Sub
        LoadExpr(DrawCurve.Table, Name, Expr)
    End Sub

    Public Sub New(DrawGLog As DrawGLog, Name As String, Expr As String)
        Me.DrawGLog = DrawGLog
        Me.DrawArea = Me.DrawGLog.DrawArea
        Me.Draw = Me.DrawArea.Draw
        If Not Me.DrawGLog.Active Then Exit Sub
        If Not Me.DrawArea.Active Then Exit Sub
        LoadExpr(DrawGLog.LogTable, Name, Expr)
    End Sub

    Public Sub New(DrawCircle As DrawCircle, Name As String, Expr As String)
        Me.DrawCircle = DrawCircle
        Me.DrawArea = Me.DrawCircle.DrawArea
        Me.Draw = Me.DrawArea.Draw
        If Not Me.DrawCircle.Active Then Exit Sub
        If Not Me.DrawArea.Active Then Exit Sub
        LoadExpr(DrawCircle.Table, Name, Expr)
    End Sub

    Public Sub New(DrawSymbol As DrawSymbol, Name As String, Expr As String)
        Me.DrawSymbol = DrawSymbol
        Me.DrawArea = Me.DrawSymbol.DrawArea
        Me.Draw = Me.DrawArea.Draw
        If Not Me.DrawSymbol.Active Then Exit Sub
        If Not Me.DrawArea.Active Then Exit Sub
        LoadExpr(DrawSymbol.Table, Name, Expr)
    End Sub

    ''' <summary>
    ''' Marks the expression as VB without any source. Ident stays empty, so Eval, when called
    ''' directly, looks up a method named exactly Name.
    ''' </summary>
    Public Sub New(DrawSymbol As DrawSymbol, Name As String)
        Me.DrawSymbol = DrawSymbol
        Me.DrawArea = Me.DrawSymbol.DrawArea
        Me.Draw = Me.DrawArea.Draw
        Table = DrawSymbol.Table
        Me.Name = Name
        IsDefined = True
        ExprType = ExpressionType.VB
    End Sub

    Public Sub New(DrawText As DrawText, Name As String, Expr As String)
        Me.DrawText = DrawText
        Me.DrawArea = Me.DrawText.DrawArea
        Me.Draw = Me.DrawArea.Draw
        If Not Me.DrawText.Active Then Exit Sub
        If Not Me.DrawArea.Active Then Exit Sub
        LoadExpr(DrawText.Table, Name, Expr)
    End Sub

    Public Sub New(DrawMap As DrawMap, Name As String, Expr As String)
        Me.DrawMap = DrawMap
        Me.DrawArea = Me.DrawMap.DrawArea
        Me.Draw = Me.DrawArea.Draw
        If Not Me.DrawMap.Active Then Exit Sub
        If Not Me.DrawArea.Active Then Exit Sub
        LoadExpr(DrawMap.Table, Name, Expr)
    End Sub

    Public Sub New(DrawSection As DrawSection, Name As String, Expr As String)
        Me.DrawSection = DrawSection
        Me.DrawArea = Me.DrawSection.DrawArea
        Me.Draw = Me.DrawArea.Draw
        If Not Me.DrawSection.Active Then Exit Sub
        If Not Me.DrawArea.Active Then Exit Sub
        ' These four names are read from the section table, and every other section expression
        ' from the data table.
        If Name = "Station1Expr_Eval" Or
                                    Name = "Station2Expr_Eval" Or
                                    Name = "Level1Expr_Eval" Or
                                    Name = "Level2Expr_Eval" Then
            LoadExpr(DrawSection.TableSection, Name, Expr)
        Else
            LoadExpr(DrawSection.Table, Name, Expr)
        End If
    End Sub

    ''' <summary>
    ''' Records the identity of an already-present VB method without storing source. Eval then looks
    ''' up Ident_Name.
    ''' </summary>
    Public Sub LoadExpr(Table As String, Name As String, Ident As String, Expr As String)
        Me.Table = Table
        Me.Name = Name
        Me.Ident = Ident
        IsDefined = True
        ExprType = ExpressionType.VB
    End Sub

    Public Sub LoadExpr(Table As String, Name As String, Expr As String)
        Dim VBCodeProvider As New VBCodeProvider
        Dim CompilerParameters As New System.CodeDom.Compiler.CompilerParameters
        Dim s As System.Text.StringBuilder
        Dim ErrorString As String = ""

        Try
            Me.Expr = Trim(Expr)
            ' VB's Trim removes only spaces, so leading and trailing CR and LF characters are
            ' stripped here before the expression is classified.
            While Mid(Me.Expr, 1, 1) = vbCr Or
      Mid(Me.Expr, 1, 1) = vbLf Or
      Mid(Me.Expr, 1, 1) = vbCrLf
                Me.Expr = Mid(Me.Expr, 2)
            End While
            While Right(Me.Expr, 1) = vbCr Or
      Right(Me.Expr, 1) = vbLf Or
          Right(Me.Expr, 1) = vbCrLf
                Me.Expr = Mid(Me.Expr, 1, Me.Expr.Length - 1)
            End While

            If Me.Expr = "" Then
                Me.Value = DBNull.Value
                IsDefined = False
                HasValue = False
                ExprType = ExpressionType.Unknown
                Exit Sub
            End If

            ' Option Compare Text makes these prefix tests case-insensitive, so "select" and
            ' "SELECT" are also treated as SQL.
            If Mid(Expr, 1, 6) = "Select" Then
                IsDefined = True
                ExprType = ExpressionType.SQL
                Exit Sub
            End If

            If Mid(Me.Expr, 1, 15) = "Public Function" Then
                IsDefined = True
                ExprType = ExpressionType.VB
            ElseIf (Mid(Me.Expr, 1, 6) = "Value:") Or (Mid(Me.Expr, 1, 6) = "Value=") Then
                IsDefined = True
                ExprType = ExpressionType.Value
                Exit Sub
            Else
                IsDefined = True
                ExprType = ExpressionType.Column
                ColumnName = Me.Expr
                Exit Sub
            End If

            Me.Table = Table
            Me.Name = Name
            ' Ident is "A" plus the first six characters of a new GUID. Renaming the function from
            ' Name to Ident_Name, e.g. "Axxxxxx_Name", keeps expressions that share a Name from
            ' clashing in the common VB code. Eval relies on this exact pattern.
            Ident = "A" & Mid(System.Guid.NewGuid.ToString, 1, 6)
            change(Me.Expr, Name, Ident & "_" & Name)

            HasError = False

            ' References such as Table!Col or Table.Col become DataRow!Col, so the function body
            ' reads the row that Eval passes as its second argument.
            If Me.Table <> "" Then
                change(Me.Expr, Me.Table & "!", "DataRow!")  'change all references to the table to the DataRow object
                change(Me.Expr, Me.Table & ".", "DataRow!")  'change all references to the table to the DataRow object
                change(Me.Expr, "???.", "PRow!")
            End If

            ' The assemblies are located next to the executing assembly, so the function code can
            ' use this library's drawing types.
            Dim Dir As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
            With CompilerParameters
                .ReferencedAssemblies.Add("System.dll")
                .ReferencedAssemblies.Add("System.data.dll")
                .ReferencedAssemblies.Add("System.Xml.dll")
                .ReferencedAssemblies.Add("System.Drawing.dll")
                .ReferencedAssemblies.Add(Path.Combine(Dir, "MetaDataUtilities2.dll"))
                .ReferencedAssemblies.Add(Path.Combine(Dir, "DrawUtilities2.dll"))
                .ReferencedAssemblies.Add(Path.Combine(Dir, "Utilities.dll"))
                .GenerateInMemory = True
                .GenerateExecutable = False
            End With

            s = New System.Text.StringBuilder
            s.AppendLine("Imports System")
            s.AppendLine("Imports System.Data")
            s.AppendLine("Imports System.Math")
            s.AppendLine("Imports System.Drawing")
            s.AppendLine("Imports Microsoft.VisualBasic")
            s.AppendLine("Imports MetaDataUtilities2")
            s.AppendLine("Imports DrawUtilities2")
            s.AppendLine("Imports DrawUtilities2.Draw")
            s.AppendLine("Imports Utilities.Strings")
            s.AppendLine("Namespace Dynamic")
            s.AppendLine()
            s.AppendLine("Class DynamicLib")
            s.AppendLine(Me.Expr)
            ' The function source is appended, between blank lines, to the shared Draw.VBCode
            ' buffer that collects the VB expressions of the drawing.
            Draw.VBCode.AppendLine()
            Draw.VBCode.Append(Me.Expr)
            Draw.VBCode.AppendLine()
            s.AppendLine("End Class")
            s.AppendLine("End Namespace")
        Catch ex As Exception
            MsgBox(ex.ToString)
            HasError = True
        End Try

    End Sub

    Public Function Read(DRow As DataRow, Optional Numeric As Boolean = True) As Boolean
        Try
            If IsNothing(DRow) Then Return False
            Dim Table As DataTable = DRow.Table

            ' An expression of "0" is treated the same as an empty one and yields DBNull.
            If Expr = "" Or Expr = "0" Then
                Value = DBNull.Value
            ElseIf ExprType = ExpressionType.SQL Or ExprType = ExpressionType.VB Or ExprType = ExpressionType.Value Then
                Value = Eval(DRow)
            Else
                Dim i As Integer
                ' A ColumnName found inside this digit string is treated as a column index. For
                ' example, "5" reads column 5 when the table has more than five columns. "7" on a
                ' five-column table shows a message, flags the owner and returns False.
                If ColumnName <> "" And InStr("12345678910111213141516171819202122", ColumnName, CompareMethod.Text) > 0 Then
                    i = ColumnName
                    If i > -1 And i < Table.Columns.Count Then
                        Value = DRow(CInt(ColumnName))
                    Else
                        MsgBox("Datatable: " & Table.TableName & ". Columnindex out of bounds: " & ColumnName)
                        ' Only the first non-null owner, checked in the order Curve, Symbol, Text,
                        ' Section, is flagged.
                        If Not IsNothing(DrawCurve) Then
                            DrawCurve.HasError = True
                        ElseIf Not IsNothing(DrawSymbol) Then
                            DrawSymbol.HasError = True
                        ElseIf Not IsNothing(DrawText) Then
                            DrawText.HasError = True
                        ElseIf Not IsNothing(DrawSection) Then
                            DrawSection.HasError = True
                        End If
                        Return False
                    End If
                ElseIf ColumnName <> "" Then
                    ' A name not found in the table also flags the owner and returns False, so the
                    ' caller can skip the row.
                    i = Table.Columns.IndexOf(ColumnName)
                    If i > -1 Then
                        Value = DRow(i)
                    Else
                        MsgBox("Datatable: " + Table.TableName + " does not contain a column named: " + ColumnName)
                        If Not IsNothing(DrawCurve) Then
                            DrawCurve.HasError = True
                        ElseIf Not IsNothing(DrawSymbol) Then
                            DrawSymbol.HasError = True
                        ElseIf Not IsNothing(DrawText) Then
                            DrawText.HasError = True
                        ElseIf Not IsNothing(DrawSection) Then
                            DrawSection.HasError = True
                        End If
                        Return False
                    End If
                End If
            End If

            ' An empty string counts as no value, just like DBNull or Nothing.
            If TypeOf Value Is String Then
                HasValue = Not (Value = "")
            Else
                HasValue = (Not IsDBNull(Value)) AndAlso (Not IsNothing(Value))
            End If
            If HasValue Then
                ' A numeric string is converted with Val, so "3.5" becomes the Double 3.5.
                ' IsNumeric is left unchanged when Numeric is False or there is no value.
                If Numeric Then
                    IsNumeric = Information.IsNumeric(Value)
                    If IsNumeric AndAlso TypeOf Value Is String Then
                        Value = Val(Value)
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            If Not IsNothing(DrawCurve) Then
                DrawCurve.HasError = True
            ElseIf Not IsNothing(DrawSymbol) Then
                DrawSymbol.HasError = True
            ElseIf Not IsNothing(DrawText) Then
                DrawText.HasError = True
            ElseIf Not IsNothing(DrawSection) Then
                DrawSection.HasError = True
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The result depends on ExprType: the SQL and Value types return early, and the VB path builds
    ''' a three-element argument array for reflection.
    ''' </summary>
    Public Function Eval(DataRow As DataRow) As Object
        Dim m As String = ""
        Try
            Dim Param(2) As Object

            If HasError Or Not IsDefined Then Return Nothing

            ' Row values are substituted into the query first. If the resulting SQL equals the
            ' previous one, as for consecutive rows with the same parameter values, the cached
            ' Value is returned without querying again.
            If ExprType = ExpressionType.SQL Then
                Dim sql As String = Expr
                metaMisc.ParameterSubstitute(Draw.ConnectData, sql, DataRow, False, "Is Null")
                If sql = SQLSelectPrev Then
                    Return Value
                End If
                SQLSelectPrev = sql
                Value = nz(ExecuteScalar(Draw.ConnectData, sql, m, Nothing), DBNull.Value)
                Return Value
            End If

            ' Returns the text after the prefix with its spaces removed, e.g. "Value: 12" becomes
            ' "12". Read later turns it into a number if it is numeric.
            If ExprType = ExpressionType.Value Then
                Value = Expr
                change(Value, " ", "")
                change(Value, "Value:", "")
                change(Value, "Value=", "")
                Return Value
            End If

            ' The first non-null owner becomes argument 0. Its DataRow is set to this row only if
            ' it has none yet.
            If Not IsNothing(DrawCurve) Then
                If IsNothing(DrawCurve.DataRow) Then DrawCurve.DataRow = DataRow
                Param(0) = DrawCurve
                Param(1) = DataRow
            ElseIf Not IsNothing(DrawSymbol) Then
                If IsNothing(DrawSymbol.DataRow) Then DrawSymbol.DataRow = DataRow
                Param(0) = DrawSymbol
                Param(1) = DataRow
            ElseIf Not IsNothing(DrawText) Then
                If IsNothing(DrawText.DataRow) Then DrawText.DataRow = DataRow
                Param(0) = DrawText
                Param(1) = DataRow
            ElseIf Not IsNothing(DrawSection) Then
                If IsNothing(DrawSection.DataRow) Then DrawSection.DataRow = DataRow
                Param(0) = DrawSection
                Param(1) = DataRow
            ElseIf Not IsNothing(DrawArea) Then
                Param(0) = DrawArea
                Param(1) = DataRow
            End If

            ' HasError is passed as the third argument of the VB function.
            Param(2) = HasError

            ' The MethodInfo is cached after the first successful lookup. If the method is not
            ' found, the lookup is retried on every call and Eval returns Nothing.
            If IsNothing(MethodInfo) Then
                Dim VBType As Type
                VBType = Draw.VBObject.GetType
                If Ident = "" Then
                    MethodInfo = VBType.GetMethod(Name)
                Else
                    MethodInfo = VBType.GetMethod(Ident + "_" + Name)
                End If
            End If

            If Not IsNothing(MethodInfo) Then
                Value = MethodInfo.Invoke(Draw.VBObject, Param)
                Return Value
            End If
        Catch ex As Exception
            ' Flags this expression and its owner, names the element in the message, and returns
            ' False rather than Nothing.
            HasError = True
            If Not IsNothing(DrawCurve) Then
                DrawCurve.HasError = True
                m = "Curve: " + DrawCurve.CurveName
            ElseIf Not IsNothing(DrawSymbol) Then
                m = "Symbol: " + DrawSymbol.SymbolName
                DrawSymbol.HasError = True
            ElseIf Not IsNothing(DrawText) Then
                m = "Text: " + DrawText.TextName
                DrawText.HasError = True
            ElseIf Not IsNothing(DrawSection) Then
                m = "Section: " + DrawSection.SectionName
                DrawSection.HasError = True
            End If
            m = m + vbCrLf + vbCrLf + ex.ToString
            MsgBox(m)
            Return False
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Does no lookup of its own, so MethodInfo must already be set. If it is not, the resulting
    ''' exception is shown and False is returned.
    ''' </summary>
    Public Function Eval(DrawArea As DrawArea, DRow As DataRow, pElement As XmlElement) As Object
        Try
            Dim Param(2) As Object
            Param(0) = DrawArea
            Param(1) = DRow
            Param(2) = pElement
            Return MethodInfo.Invoke(O, Param)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

End Class
