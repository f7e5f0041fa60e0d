' Compiles a caller-supplied piece of VB source at run time and evaluates it against an object.
' The text in Expr becomes the body of a function PointExpr(PointObject As Object) As Object
' inside class Dynamic.DynamicLib, and it is compiled into an in-memory assembly. The constructor
' compiles at once. On success, O holds an instance of the class and MethodInfo holds its method.
' Eval then calls that method with one argument and keeps the result in Value. HasError is set by
' compile errors or by a failed call, and from then on Eval returns Nothing until LoadExpr runs
' again.
Imports System.Reflection
Imports System.CodeDom.Compiler

Public Class PointExpr
    ''' <summary>
    ''' The text is inserted as-is between the function header and End Function. It must therefore
    ''' be complete VB statements, normally ending in Return. It may use the PointObject parameter
    ''' and the imported namespaces.
    ''' </summary>
    Public Expr As String
    Public HasValue As Boolean = False
    Public HasError As Boolean = False
    Public IsLoaded As Boolean = False
    Public Value As Object

    ''' <summary>
    ''' O and MethodInfo stay Nothing until a compile succeeds.
    ''' </summary>
    Private O As Object
    Dim MethodInfo As MethodInfo


    Public Sub New(ByVal Expr As String)
        Me.Expr = Expr
        LoadExpr()
    End Sub
    Public Sub LoadExpr()
        Dim _CodeDomProvider As VBCodeProvider = New VBCodeProvider
        Dim cp As CompilerParameters = New CompilerParameters
        Try
            HasError = False
            ' The project DLLs are referenced by path from the folder of the running assembly, so
            ' they must sit beside it for compilation to work.
            Dim Folder As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            With cp
                .ReferencedAssemblies.Add("System.dll")
                .ReferencedAssemblies.Add("System.data.dll")
                .ReferencedAssemblies.Add(System.IO.Path.Combine(Folder, "MetaDataUtilities2.dll"))
                .ReferencedAssemblies.Add(System.IO.Path.Combine(Folder, "PointUtilities.dll"))
                .ReferencedAssemblies.Add(System.IO.Path.Combine(Folder, "Utilities.dll"))


                .GenerateInMemory = True
                .GenerateExecutable = False
            End With

            Dim SB As New System.Text.StringBuilder
            SB.AppendLine("Imports System")
            SB.AppendLine("Imports System.Data")
            SB.AppendLine("Imports System.Math")
            SB.AppendLine("Imports Microsoft.VisualBasic")
            SB.AppendLine("Imports MetaDataUtilities2")
            SB.AppendLine("Imports PointUtilities")
            SB.AppendLine("Imports Utilities")
            SB.AppendLine("Imports Utilities.Strings")
            SB.AppendLine("Namespace Dynamic")
            SB.AppendLine("Class DynamicLib")
            SB.AppendLine("public function PointExpr(PointObject as Object) as Object")
            SB.AppendLine(Expr)
            SB.AppendLine("End Function")
            SB.AppendLine("End Class")
            SB.AppendLine("End Namespace")
            Dim RC As CompilerResults = _CodeDomProvider.CompileAssemblyFromSource(cp, SB.ToString())
            ' Warnings are also reported in Errors. Only entries that are not warnings set
            ' HasError, so a result with only warnings still loads.
            If RC.Errors.Count > 0 Then
                Dim ErrorMessage As String = "Error in:" & vbCrLf
                For Each CE As CompilerError In RC.Errors
                    If CE.IsWarning = False Then
                        HasError = True
                        ErrorMessage &= String.Format("Line number {0}, Error Number: {1}, '{2};" & vbCrLf, CE.Line, CE.ErrorNumber, CE.ErrorText)
                    End If
                Next
                If HasError Then
                    MsgBox(ErrorMessage)
                    ' Leaving here keeps IsLoaded False and O and MethodInfo Nothing.
                    Exit Sub
                End If
            End If
            Dim assembly As System.Reflection.Assembly = RC.CompiledAssembly
            O = assembly.CreateInstance("Dynamic.DynamicLib")
            Dim t As Type = O.GetType
            MethodInfo = t.GetMethod("PointExpr")
            IsLoaded = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Function Eval(ByVal Obj As Object, Optional ByRef ErrMessage As String = "") As Object
        Try
            ' A load that ended in an exception rather than in compile errors leaves HasError
            ' False. The first Eval then reaches Invoke with MethodInfo Nothing, drops into the
            ' Catch, and sets HasError there.
            If HasError Then Return Nothing
            Dim Par(0) As Object
            Par(0) = Obj
            Value = MethodInfo.Invoke(O, Par)
            Return Value
        Catch ex As Exception
            ' The error is appended to any text the caller already has in ErrMessage. Setting
            ' HasError makes every later Eval return Nothing without calling the method.
            ErrMessage &= vbCrLf & vbCrLf & ex.ToString
            MsgBox(ex.ToString)
            HasError = True
            Return Nothing
        End Try
    End Function
End Class
