''' <summary>
''' Declares the FormPointAddFile class, and this declaration adds no members or behaviour.
''' </summary>
Public Class FormPointAddFile

End Class
