Imports System.IO

''' <summary>
''' Writes exceptions caught by the utilities to ErrorLog.txt in the Work folder under
''' Config.DataPath (the temp folder when that cannot be written). Logging never throws, as it is
''' called from Catch blocks.
''' </summary>
Public Class ErrorLog

    Public Shared Sub LogError(ByVal ex As Exception)
        LogError(0, ex)
    End Sub

    ''' <summary>
    ''' Code is the caller's number for the error source, written in front of the message.
    ''' </summary>
    Public Shared Sub LogError(ByVal Code As Integer, ByVal ex As Exception)
        Dim line As String = Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & CStr(Code) & vbTab & ex.ToString()
        System.Diagnostics.Trace.WriteLine(line)
        Try
            Dim folder As String = Path.Combine(Config.DataPath, "Work")
            Directory.CreateDirectory(folder)
            File.AppendAllText(Path.Combine(folder, "ErrorLog.txt"), line & vbCrLf)
        Catch
            Try
                File.AppendAllText(Path.Combine(Path.GetTempPath(), "ErrorLog.txt"), line & vbCrLf)
            Catch
            End Try
        End Try
    End Sub

End Class
