Imports System.Windows.Forms

' The boxes of one test must not be counted in another's.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The parts report their errors in message boxes. A test would wait for ever on one, so this
''' notes each one shown (its text) and closes it; a test then asserts that none was shown. Windows
''' that don't wait for an answer (not modal) stay open.
''' </summary>
Public Module MessageBoxes

    Public ReadOnly Shown As New List(Of String)
    Private watching As Boolean

    Public Sub Watch()
        SyncLock Shown
            Shown.Clear()
            If watching Then Return
            watching = True
        End SyncLock
        Dim watcher As New Threading.Thread(
            Sub()
                Do
                    Threading.Thread.Sleep(200)
                    For Each form As Form In Application.OpenForms.Cast(Of Form)().Where(Function(F) F.Modal).ToList()
                        SyncLock Shown
                            ' Mono's message box draws its text itself and keeps it in a field.
                            Dim text = form.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                            Shown.Add(If(text Is Nothing, form.Text, CStr(text.GetValue(form))))
                        End SyncLock
                        form.BeginInvoke(New Action(AddressOf form.Close))
                    Next
                Loop
            End Sub) With {.IsBackground = True}
        watcher.Start()
    End Sub

End Module
