Imports System.Windows.Forms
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
        Using F As FormMain = Start()
            F.Reload()
            Dim DBList As RadTreeView = CType(GetMember(F, "DBList"), RadTreeView)
            Assert.Contains(DBList.AllNodes, Function(N) N.Text = "CalraVanDemo")
            Dim Formats As DataTable = CType(CType(GetMember(F, "DBFormatList"), RadDropDownListElement).DataSource, DataTable)
            Assert.Equal({"CalraVan"}, Formats.Rows.Cast(Of DataRow).Select(Function(R) CStr(R("DBFormat"))))
            Assert.Empty(MessageBoxes.Shown)
            ' No key is made: the licence check refuses and shows the licence window.
            Assert.Contains(Application.OpenForms.Cast(Of Form), Function(L) TypeOf L Is FormLicense)
        End Using
    End Sub

    <Fact>
    Public Sub Main_ClickOnTheDemoDatabaseOpensItsPointsForm()
        Using F As FormMain = Start()
            F.Show()
            Dim DBList As RadTreeView = CType(GetMember(F, "DBList"), RadTreeView)
            Dim Node As RadTreeNode = DBList.AllNodes.First(Function(N) N.Text = "CalraVanDemo")
            Node.EnsureVisible()
            Raise(DBList, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, Node.Bounds.X + 2, Node.Bounds.Y + 2))
            Dim Waited As Integer = 0
            Do While GetGlobal("cFormData") Is Nothing And Waited < 20000
                Application.DoEvents()
                Threading.Thread.Sleep(50)
                Waited += 50
            Loop
            Dim Grid As RadGridView = CType(GetMember(GetGlobal("cFormData"), "RadGrid"), RadGridView)
            Assert.Equal({"B1", "B2"}, Grid.Rows.Select(Function(R) CStr(R.Cells("Point").Value)))
            ' Load shows each of the test host's own command-line arguments (LoadCommands).
            Assert.Empty(MessageBoxes.Shown.Where(Function(T) Not T.StartsWith("LoadCommands: ")))
        End Using
    End Sub

    ''' <summary>The main window on a copy of the settings file that points at the DBServer stand-in.</summary>
    Private Function Start() As FormMain
        MessageBoxes.Watch()
        SetGlobal("cFormData", Nothing)
        Dim Url As String = Environment.GetEnvironmentVariable("DBSERVER_URL")
        If String.IsNullOrEmpty(Url) Then Url = "http://127.0.0.1:5080/DBServer.asmx"
        Dim Home As String = IO.Path.Combine(IO.Path.GetTempPath, "CalraVanStart" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(Home, "CalraVan"))
        Dim Settings As String = IO.File.ReadAllText(IO.Path.Combine(Root, "db", "CalraVanSettings.xml"))
        IO.File.WriteAllText(IO.Path.Combine(Home, "CalraVan", "CalraVanSettings.xml"), Settings.Replace("http://127.0.0.1:5080/DBServer.asmx", Url))
        ' Mono's per-user data folder (LocalApplicationData) follows XDG_DATA_HOME; it is read when
        ' the settings load, so it stays set.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Home)
        Return New FormMain
    End Function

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
