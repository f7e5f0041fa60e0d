Imports Telerik.WinControls.UI
Imports Xunit
Imports CalraVan

''' <summary>
''' The main window's start (issue 13): Reload reads the settings file from the per-user folder
''' (no Settings= on this command line) and fills its lists from the DBServer stand-in (DBSERVER_URL,
''' default http://127.0.0.1:5080/DBServer.asmx; .ci/test starts it).
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Main_ReloadLoadsDatabaseListAndFormats()
        MessageBoxes.Watch()
        Dim Url As String = Environment.GetEnvironmentVariable("DBSERVER_URL")
        If String.IsNullOrEmpty(Url) Then Url = "http://127.0.0.1:5080/DBServer.asmx"
        Dim Home As String = IO.Path.Combine(IO.Path.GetTempPath, "CalraVanStart" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(Home, "CalraVan"))
        Dim Settings As String = IO.File.ReadAllText(IO.Path.Combine(Root, "db", "CalraVanSettings.xml"))
        IO.File.WriteAllText(IO.Path.Combine(Home, "CalraVan", "CalraVanSettings.xml"), Settings.Replace("http://127.0.0.1:5080/DBServer.asmx", Url))
        ' Mono's per-user data folder (LocalApplicationData) follows XDG_DATA_HOME.
        Dim OldHome As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Home)
        Try
            Using F As New FormMain
                F.Reload()
                Dim DBList As RadTreeView = CType(GetMember(F, "DBList"), RadTreeView)
                Assert.Contains(DBList.AllNodes, Function(N) N.Text = "CalraVanDemo")
                Dim Formats As DataTable = CType(CType(GetMember(F, "DBFormatList"), RadDropDownListElement).DataSource, DataTable)
                Assert.Equal({"CalraVan"}, Formats.Rows.Cast(Of DataRow).Select(Function(R) CStr(R("DBFormat"))))
                ' No key is made: the licence check refuses and shows the licence window, and nothing else.
                Dim Waited As Integer = 0
                Do While MessageBoxes.Shown.Count = 0 And Waited < 3000
                    Threading.Thread.Sleep(100)
                    Waited += 100
                Loop
                Assert.Equal({"Licens"}, MessageBoxes.Shown)
            End Using
        Finally
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", OldHome)
        End Try
    End Sub

    ''' <summary>The checkout's root, above tests/.</summary>
    Private ReadOnly Property Root As String
        Get
            Dim D As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until IO.File.Exists(IO.Path.Combine(D.FullName, "CalraVan.slnx"))
                D = D.Parent
            Loop
            Return D.FullName
        End Get
    End Property

End Class
