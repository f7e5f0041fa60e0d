''' <summary>
''' Takes a hyperlink mask but stores nothing and has no members.
''' </summary>
Public Class DrawHyperlink
    Sub New(HyperlinkMask As String)
    End Sub
End Class
