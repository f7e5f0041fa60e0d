' Holds one scripted tool read from a Tools row: the constructor copies the row into properties
' and nine parameters, and Save writes them back to the row with this ToolId. LoadExpr turns the
' VB text into a small in-memory assembly, and Eval runs its Tool function. LoadExpr and Eval
' share O, MethodInfo, IsLoaded and HasError, and Eval calls LoadExpr on first use. Option Compare
' Text makes the = string comparisons here case-insensitive.
Option Compare Text

Imports ADODB
Imports ADOX
Imports Utilities
Imports System.Reflection

''' <summary>
''' metaFormTool.
''' </summary>
Public Class metaFormTool

  Public Property ToolId() As Guid
  Public Property Sequence() As Int32
  Public Property Tool() As String
  Public Property ToolNo() As Int32
  Public Property ToolEventType() As metaForm.ToolEventType
  Public Property ToolDataType() As metaForm.ToolDataType
  Public Property FormSave() As Boolean
  Public Property FormRefresh() As Boolean
  Public Property Description() As String
  Public Property VB() As String
  Public Property Active() As Boolean

  ''' <summary>
  ''' The constructor fills this with nine entries, one for each parameter slot 1 to 9 of the row.
  ''' </summary>
  Public Parameters As New List(Of metaParameter)
  ''' <summary>
  ''' Set when the script text is empty, fails to compile, or fails outside the script; Eval returns
  ''' at once while it is True.
  ''' </summary>
  Public HasError As Boolean = False
  Public IsLoaded As Boolean = False

  ''' <summary>
  ''' Instance of the compiled Dynamic.DynamicLib; LoadExpr sets it and Eval invokes on it.
  ''' </summary>
  Private O As Object
  ''' <summary>
  ''' Tool method of the compiled class; it is Nothing until LoadExpr succeeds.
  ''' </summary>
  Private MethodInfo As MethodInfo
  Public metaPage As metaPage
  Public metaForm As metaForm

  Public Sub New(
    ByVal metaForm As metaForm,
    ByVal TRow As DataRow)

    Try
      Me.metaForm = metaForm
      metaPage = metaForm.metaPage

      ToolId = CType(TRow.Item("ToolId"), Guid)
      Sequence = CInt(nz(TRow.Item("Sequence"), 0))
      Tool = nz(TRow.Item("ToolName"), TRow.Item("Tool"))
      ToolNo = CInt(nz(TRow.Item("ToolNo"), 0))
      ToolEventType = CInt(nz(TRow.Item("ToolEventType"), 6))
      ToolDataType = CInt(nz(TRow.Item("ToolDataType"), 0))
      FormSave = CBool(nz(TRow.Item("FormSave"), False))
      FormRefresh = CBool(nz(TRow.Item("FormRefresh"), False))
      Description = nz(TRow.Item("Description"), "")
      VB = nz(TRow.Item("VB"), "")
      ' LoadExpr clears this flag before compiling, so an empty script is still compiled on first
      ' Eval.
      If VB = "" Then
        HasError = True
      Else
      End If
      Active = CBool(nz(TRow.Item("Active"), False))
      Parameters.Clear()
      For P = 1 To 9
        Parameters.Add(New metaParameter(TRow, P))
      Next

    Catch ex As Exception
      ' A missing column or a failed cast stops filling at that point and leaves the object partly
      ' set.
      MsgBox(ex.ToString)
    End Try

  End Sub

  Public Sub Save()
    Try
      Dim ErrMessage As String = ""
      ' Loads the Tools rows whose ToolId matches this tool's id.
      Dim DT As New dbTable(metaPage.ConnectSystem, "Select * From Tools Where ToolId = '" & ToolId.ToString & "'", "Tools", True, False, ErrMessage, Nothing)
      Dim dTable = DT.DataTable
      Dim DRow As DataRow
      ' When no row matches, the added row gets a newly generated ToolId.
      If DT.RowCount = 0 Then
        DRow = dTable.NewRow
        DRow.Item("ToolId") = Guid.NewGuid
        DRow.Item("Tool") = nulv(Tool, "")
        DRow.Item("ToolNo") = ToolNo
        DRow.Item("ToolEventType") = ToolEventType
        DRow.Item("ToolDataType") = ToolDataType
        DRow.Item("FormSave") = FormSave
        DRow.Item("FormRefresh") = FormRefresh
        DRow.Item("Description") = nulv(Description, "")
        DRow.Item("VB") = nulv(VB, "")
        DRow.Item("Active") = Active
        dTable.Rows.Add(DRow)
      Else
        ' Every matching row is overwritten with the current property values.
        For Each DRow In dTable.Rows
          DRow.Item("Tool") = nulv(Tool, "")
          DRow.Item("ToolNo") = ToolNo
          DRow.Item("ToolEventType") = ToolEventType
          DRow.Item("ToolDataType") = ToolDataType
          DRow.Item("FormSave") = FormSave
          DRow.Item("FormRefresh") = FormRefresh
          DRow.Item("Description") = nulv(Description, "")
          DRow.Item("VB") = nulv(VB, "")
          DRow.Item("Active") = Active
        Next
      End If
      DT.Save(ErrMessage)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Predicates for List(Of metaFormTool).Find and similar calls, e.g.
  ''' Tools.Find(FindByToolId(id)).
  ''' </summary>
  Public Shared Function FindByToolId(ByVal ToolId As Guid) As Predicate(Of metaFormTool)
    Return Function(metaFormTool) metaFormTool.ToolId = ToolId
  End Function

  Public Shared Function FindBySequence(ByVal Sequence As Int32) As Predicate(Of metaFormTool)
    Return Function(metaFormTool) metaFormTool.Sequence = Sequence
  End Function

  ''' <summary>
  ''' Compiles VB as the body of Function Tool(FormData, ByRef ObjectStore, ByRef DataRow) As Object
  ''' in the class Dynamic.DynamicLib, then keeps an instance and the method for Eval.
  ''' </summary>
  Public Sub LoadExpr()

    Dim CodeProvider As New Microsoft.VisualBasic.VBCodeProvider()
    Dim Parameters As New System.CodeDom.Compiler.CompilerParameters()
    Dim Expr() As String
    Dim SB As Text.StringBuilder
    Expr = Split(VB, vbCrLf)

    Dim ErrStr As String = ""

    Dim MyCodeResults As System.CodeDom.Compiler.CompilerResults
    Dim MyAssembly As Assembly
    Dim MyLibType As Type
    Dim StartUpPath As String

    Try
      HasError = False
      ' The project DLLs are referenced from the folder of the running assembly, so the script can
      ' call their types.
      StartUpPath = System.IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)
      With Parameters
        .ReferencedAssemblies.Add("System.dll")
        .ReferencedAssemblies.Add("System.data.dll")
        .ReferencedAssemblies.Add("System.Windows.Forms.dll")
        .ReferencedAssemblies.Add(System.IO.Path.Combine(StartUpPath, "MetaDataUtilities2.dll"))
        .ReferencedAssemblies.Add(System.IO.Path.Combine(StartUpPath, "PointUtilities.dll"))
        .ReferencedAssemblies.Add(System.IO.Path.Combine(StartUpPath, "JupiterUtilities3.dll"))
        .ReferencedAssemblies.Add(System.IO.Path.Combine(StartUpPath, "LicenseUtilities.dll"))
        .ReferencedAssemblies.Add(System.IO.Path.Combine(StartUpPath, "Utilities.dll"))

        .GenerateInMemory = True
        .GenerateExecutable = False
      End With

      SB = New Text.StringBuilder
      SB.AppendLine("Imports System")
      SB.AppendLine("Imports System.Data")
      SB.AppendLine("Imports System.Math")
      SB.AppendLine("Imports System.Windows.Forms")
      SB.AppendLine("Imports Microsoft.VisualBasic")
      SB.AppendLine("Imports MetaDataUtilities2")
      SB.AppendLine("Imports PointsUtilities")
      SB.AppendLine("Imports JupiterUtilities3")
      SB.AppendLine("Imports LicenseUtilities")
      SB.AppendLine("Imports Utilities")
      SB.AppendLine("Imports Utilities.Strings")

      SB.AppendLine("Namespace Dynamic")
      SB.AppendLine("Class DynamicLib")
      ' Inside the script, the tool's inputs go by the names FormData, ObjectStore and DataRow;
      ' Eval ignores any value the script returns.
      SB.AppendLine("public function Tool(FormData as Object, ByRef ObjectStore as Object, ByRef DataRow as DataRow) as Object")
      SB.AppendLine(VB)
      SB.AppendLine("End Function")
      SB.AppendLine("End Class")
      SB.AppendLine("End Namespace")
      MyCodeResults = CodeProvider.CompileAssemblyFromSource(Parameters, SB.ToString)
      ' The Errors collection also holds warnings; only real errors set HasError, so code with
      ' warnings alone still loads.
      If MyCodeResults.Errors.Count > 0 Then
        ErrStr = "Error in:" & vbCrLf
        ErrStr &= "   " & Me.Tool & " > " & Me.Description & vbCrLf & vbCrLf
        For Each MyError As System.CodeDom.Compiler.CompilerError In MyCodeResults.Errors
          If MyError.IsWarning = False Then
            HasError = True
            ErrStr &= "Line number " & MyError.Line & ", Error Number: " & MyError.ErrorNumber & ", '" & MyError.ErrorText & ";" & vbCrLf
          Else
          End If
        Next
        If HasError Then
          MsgBox(ErrStr)
          Exit Sub
        End If
      End If
      MyAssembly = MyCodeResults.CompiledAssembly
      ' This name must match the Namespace and Class lines written above.
      O = MyAssembly.CreateInstance("Dynamic.DynamicLib")
      MyLibType = O.[GetType]()
      MethodInfo = MyLibType.GetMethod("Tool")

      ' After a failed compile IsLoaded stays False, so each later Eval compiles again and shows
      ' the errors again.
      IsLoaded = True

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  Public Sub Eval(ByVal FormData As Object,
                  ByRef ObjectStore As Object,
                  ByRef DataRow As DataRow,
                  Optional ByRef ErrMessage As String = "")

    ' Three slots, in the same order as the parameters of Tool.
    Dim Objs(2) As Object

    Try
      If IsLoaded = False Then LoadExpr()
      If HasError Then Exit Sub

      Objs(0) = FormData
      Objs(1) = ObjectStore
      Objs(2) = DataRow

      MethodInfo.Invoke(O, Objs)
      ' Invoke writes ByRef arguments back into the array, so these copies return whatever the
      ' script assigned to ObjectStore and DataRow.
      ObjectStore = Objs(1)
      DataRow = Objs(2)

    Catch ex As Exception
      ErrMessage = ex.ToString
      ' An exception thrown inside the script comes wrapped in TargetInvocationException; it is
      ' only reported through ErrMessage and leaves HasError unchanged, while any other failure is
      ' shown and disables the tool.
      If ErrMessage.Contains("TargetInvocationException") = False Then
        MsgBox(ex.ToString)
        HasError = True
      End If
    End Try

  End Sub

End Class
