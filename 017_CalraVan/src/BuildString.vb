Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Collects a string that another program sends to the main window one character at a time with
''' the registered drag-list message (FormMain.WndProc hands each LParam to dl). A zero LParam ends
''' the string, and StringOK hands it on.
''' </summary>
Public Class BuildString

    Public Event StringOK(Result As String)

    <DllImport("user32.dll", CharSet:=CharSet.Unicode)>
    Private Shared Function RegisterWindowMessage(lpString As String) As Integer
    End Function

    ''' <summary>
    ''' The message number Windows gives "commctrl_DragListMsg". Where user32 is missing the message
    ''' is an application message (WM_APP + 1), so no other message is taken for it.
    ''' </summary>
    Public Shared ReadOnly DRAGLISTMSG As Integer = GetDragListMsg()

    Private Buffer As New StringBuilder

    Private Shared Function GetDragListMsg() As Integer
        Try
            Return RegisterWindowMessage("commctrl_DragListMsg")
        Catch ex As Exception
            Return &H8001
        End Try
    End Function

    Public Sub dl(LParam As IntPtr)
        Dim Code As Integer = LParam.ToInt32
        If Code = 0 Then
            Dim Result As String = Buffer.ToString
            Buffer.Clear()
            RaiseEvent StringOK(Result)
        Else
            Buffer.Append(ChrW(Code))
        End If
    End Sub

End Class
