Imports System.IO
Imports System.Runtime.CompilerServices

''' <summary>
''' The string helpers of Utilities.Strings in the call form Line.change(...), Line.LineSplit(...)
''' and S.nz(...) that ImportCSV2 and ImportStancode2 use, and the encoding tests ImportStandat
''' makes before it looks for a code page in the file.
''' </summary>
Namespace Extensions

Public Module StringExtensions

    <Extension()>
    Public Function change(ByRef strg As String, ByVal s1 As String, ByVal s2 As String) As Integer
        Return Utilities.Strings.change(strg, s1, s2)
    End Function

    <Extension()>
    Public Function LineSplit(ByVal sline As String, ByVal Separators As String) As List(Of String)
        Return Utilities.Strings.LineSplit(sline, Separators)
    End Function

    <Extension()>
    Public Function nz(ByVal x As String, ByVal xnz As Object) As Object
        Return Utilities.Strings.nz(x, xnz)
    End Function

    ''' <summary>
    ''' True when the file starts with the UTF-7 byte order mark (+/v8, +/v9, +/v+ or +/v/).
    ''' </summary>
    Public Function IsEncodingUTF7(ByVal Filename As String) As Boolean
        Dim b = ReadStart(Filename, 4)
        Return b.Length = 4 AndAlso b(0) = &H2B AndAlso b(1) = &H2F AndAlso b(2) = &H76 AndAlso
            (b(3) = &H38 OrElse b(3) = &H39 OrElse b(3) = &H2B OrElse b(3) = &H2F)
    End Function

    ''' <summary>
    ''' True when the file starts with the UTF-8 byte order mark, or holds characters past ASCII
    ''' that all form valid UTF-8 sequences.
    ''' </summary>
    Public Function IsEncodingUTF8(ByVal Filename As String) As Boolean
        Dim b = File.ReadAllBytes(Filename)
        If b.Length >= 3 AndAlso b(0) = &HEF AndAlso b(1) = &HBB AndAlso b(2) = &HBF Then Return True
        If Array.TrueForAll(b, Function(x) x < &H80) Then Return False
        Try
            Call New System.Text.UTF8Encoding(False, True).GetString(b)
            Return True
        Catch ex As System.Text.DecoderFallbackException
            Return False
        End Try
    End Function

    Private Function ReadStart(ByVal Filename As String, ByVal Count As Integer) As Byte()
        Using fs As New FileStream(Filename, FileMode.Open, FileAccess.Read)
            Dim b(Count - 1) As Byte
            Dim n = fs.Read(b, 0, Count)
            ReDim Preserve b(n - 1)
            Return b
        End Using
    End Function

End Module

End Namespace
