Imports MetaDataUtilities2

Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

    ''' <summary>
    ''' Opens a shortcut file (.gsm, written by DBShortcut.WriteGSM) on its page.
    ''' </summary>
    Public Sub OpenGSMFile(ByVal Filename As String)
        Dim Shortcut As New DBShortcut
        Shortcut.ReadGSM(Filename)
        If IsNothing(Shortcut.DB) Then Exit Sub
        OpenPage(Shortcut.DB, Shortcut.PageId, Shortcut.FormRelationId, Shortcut.SQL, False, False)
    End Sub
End Class
