Imports System.Reflection

''' <summary>
''' The forms keep their controls and state Friend or Private, and the program's settings module is
''' Friend: the tests reach them by name.
''' </summary>
Friend Module Internals

    Private Const Any As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    ''' <summary>A field or property (a WithEvents control is a property) of an object.</summary>
    Friend Function GetMember(Target As Object, Name As String) As Object
        Dim T As Type = Target.GetType
        Do While T IsNot Nothing
            Dim P = T.GetProperty(Name, Any Or BindingFlags.DeclaredOnly)
            If P IsNot Nothing Then Return P.GetValue(Target)
            Dim F = T.GetField(Name, Any Or BindingFlags.DeclaredOnly)
            If F IsNot Nothing Then Return F.GetValue(Target)
            T = T.BaseType
        Loop
        Throw New MissingMemberException(Target.GetType.Name, Name)
    End Function

    Friend Sub SetMember(Target As Object, Name As String, Value As Object)
        Dim T As Type = Target.GetType
        Do While T IsNot Nothing
            Dim F = T.GetField(Name, Any Or BindingFlags.DeclaredOnly)
            If F IsNot Nothing Then F.SetValue(Target, Value) : Return
            Dim P = T.GetProperty(Name, Any Or BindingFlags.DeclaredOnly)
            If P IsNot Nothing Then P.SetValue(Target, Value) : Return
            T = T.BaseType
        Loop
        Throw New MissingMemberException(Target.GetType.Name, Name)
    End Sub

    ''' <summary>The program's GlobalSettings module (sys, cFormMain …).</summary>
    Friend Sub SetGlobal(Name As String, Value As Object)
        GetType(CalraVan.FormData).Assembly.GetType("CalraVan.GlobalSettings").GetField(Name, Any).SetValue(Nothing, Value)
    End Sub

    Friend Function GetGlobal(Name As String) As Object
        Return GetType(CalraVan.FormData).Assembly.GetType("CalraVan.GlobalSettings").GetField(Name, Any).GetValue(Nothing)
    End Function

    ''' <summary>Raises a control's event the way the control does (OnClick, OnSelectionChanged …).</summary>
    Friend Sub Raise(Control As Object, OnMethod As String, Args As EventArgs)
        Dim T As Type = Control.GetType
        Do While T IsNot Nothing
            Dim M = T.GetMethod(OnMethod, Any Or BindingFlags.DeclaredOnly, Nothing, {Args.GetType}, Nothing)
            If M Is Nothing Then M = T.GetMethod(OnMethod, Any Or BindingFlags.DeclaredOnly)
            If M IsNot Nothing Then M.Invoke(Control, {Args}) : Return
            T = T.BaseType
        Loop
        Throw New MissingMethodException(Control.GetType.Name, OnMethod)
    End Sub

    Friend Function Table(Name As String, Columns As IEnumerable(Of String)) As DataTable
        Dim T As New DataTable(Name)
        For Each C In Columns
            T.Columns.Add(C, GetType(Object))
        Next
        Return T
    End Function

End Module
