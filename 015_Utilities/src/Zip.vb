' Creates a zip archive by running an external zip program over the given files, after deleting
' any existing archive of that name, and returns whether no exception occurred.
Imports System.IO

Public Class Zip

    Public Shared Function Create(ByVal zipfilename As String, ByVal files As FileInfo()) As Boolean
        Try
            ' Deleting first keeps older entries out of the new archive.
            If File.Exists(zipfilename) Then
                File.Delete(zipfilename)
            End If
            Dim startInfo As System.Diagnostics.ProcessStartInfo
            Dim zp As New System.Diagnostics.Process
            Dim c As String = "-9 -j -q """ & zipfilename & """" & " "
            For Each fi As FileInfo In files
                ' Each path is quoted so that a path containing spaces stays one argument.
                c = c & """" & fi.FullName & """" & " "
            Next

            startInfo = New ProcessStartInfo(Path.Combine(Config.DataPath, "zip/zip.exe"), c)
            zp.StartInfo = startInfo
            zp.Start()
            zp.WaitForExit()
        Catch ex As Exception
            ErrorLog.LogError(ex)
            Return False
        End Try
        ' The exit code is never read, so only an exception from deleting or launching returns
        ' False.
        Return True
    End Function

End Class
