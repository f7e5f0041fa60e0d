' Builds a temporary folder that holds zip.exe under zip\ and two small files. It points the
' DataPath registry value at that folder, runs Zip.Create, and puts the previous value back. It
' then opens the result with System.IO.Compression to check the entry names and the content.
Imports System.IO
Imports System.IO.Compression
Imports Utilities
Imports Xunit

''' <summary>
''' Zip.Create runs zip\zip.exe under the DataPath setting (HKLM ...\Dravaza\RAMServer). The test
''' points DataPath at a folder of its own holding the zip.exe stand-in, and puts the old value back.
''' </summary>
Public Class ZipTests

    Private Const Key As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Dravaza\RAMServer"

    <Fact>
    Public Sub CreateWritesEveryFileIntoTheArchive()
        ' The GUID in "N" format has no hyphens, and it gives each run its own folder.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "ZipTests_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(dir, "zip"))
        ' Zip.Create finds the executable under DataPath\zip, so the copy must sit in that
        ' subfolder.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "zip.exe"), Path.Combine(dir, "zip", "zip.exe"))
        ' The space in this name checks that the file still becomes a single entry.
        Dim a As String = Path.Combine(dir, "a file.txt")
        Dim b As String = Path.Combine(dir, "b.csv")
        File.WriteAllText(a, "first")
        File.WriteAllText(b, "x;y" & vbLf & "1;2")
        Dim archive As String = Path.Combine(dir, "out.zip")
        ' The archive file already exists and is not a zip. The entry check below passes only if
        ' Create replaces the file rather than adding to it.
        File.WriteAllText(archive, "an old archive is replaced")

        ' GetValue returns Nothing when the value is absent. That result decides, in Finally,
        ' whether to delete the value or restore it.
        Dim old As Object = Microsoft.Win32.Registry.GetValue(Key, "DataPath", Nothing)
        Try
            Microsoft.Win32.Registry.SetValue(Key, "DataPath", dir)
            Assert.True(Zip.Create(archive, {New FileInfo(a), New FileInfo(b)}))
        Finally
            If old Is Nothing Then
                Using k = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Dravaza\RAMServer", True)
                    ' Passing False means no exception is raised if the value has already gone.
                    k.DeleteValue("DataPath", False)
                End Using
            Else
                Microsoft.Win32.Registry.SetValue(Key, "DataPath", old)
            End If
        End Try

        Using z = ZipFile.OpenRead(archive)
            ' Entries carry bare file names in the order given to Create, without the folder path.
            Assert.Equal({"a file.txt", "b.csv"}, z.Entries.Select(Function(e) e.FullName).ToArray())
            Using r As New StreamReader(z.GetEntry("a file.txt").Open())
                Assert.Equal("first", r.ReadToEnd())
            End Using
        End Using
        Directory.Delete(dir, True)
    End Sub

End Class
