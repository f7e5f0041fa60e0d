''' <summary>
''' Both constructors run InitializeComponent; the container overload chains to the parameterless
''' one, then adds this instance to a non-null container.
''' </summary>
Friend Class MBViewportLayout

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()
        If container IsNot Nothing Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
