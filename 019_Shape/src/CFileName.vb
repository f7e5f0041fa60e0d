''' <summary>
''' The file name that CShapeFile.SetFileSpec opens or creates.
''' </summary>
<System.Runtime.InteropServices.ProgId("CFileName_NET.CFileName")> Public Class CFileName
    Public Property FullName() As String
End Class
