''' <summary>File helpers that the other parts call by full name or import as Utilities.Files.</summary>
Public Class Files

    Public Shared Function FileExists(ByVal Path As String) As Boolean
        Return System.IO.File.Exists(Path)
    End Function

End Class
