' Checks that DBSettings writes the system settings, formats, databases and shortcuts to an XML
' file and reads them back. It also checks that opening an older file backs the file up and drops
' a retired column. Each test instance gets its own folder under the temp path. The constructor
' creates the folder, and Dispose, which xUnit calls after each test, deletes it with everything
' in it, so settings files and backups never carry over between tests.
Imports System.IO
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports Xunit

Public Class DBSettingsTests
    Implements IDisposable

    ''' <summary>
    ''' A new GUID per instance keeps repeated or parallel runs out of each other's folders.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "DBSettingsTests" & Guid.NewGuid.ToString("N"))
    Private ReadOnly SettingsFile As String

    Public Sub New()
        Directory.CreateDirectory(Folder)
        SettingsFile = Path.Combine(Folder, "CalraVanSettings.xml")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub SettingsFileKeepsTheSystemTheFormatsAndTheirDatabases()
        Dim sys As New sysDefinition With {.SystemDBName = "GG20Sys", .Setup = "UK", .WrkPath = Folder}
        Dim Settings As New DBSettings(sys, SettingsFile)
        Assert.Empty(Settings.DBFormats)

        Dim Format As New DBFormat("Boreholes") With {.Description = "Borehole data", .Prefix = "GG", .Active = True}
        Dim Database As New DB(Format) With {.DBShort = "GG20", .DBType = DB.DatabaseType.WebService,
                                              .DBConnect = "WS=""http://127.0.0.1:5000/DBServer.asmx"" DBShort=""GG20"""}
        Format.DBList.Add(Database)
        Database.DBShortcuts.Add(New DBShortcut(Database, "Wells", Guid.NewGuid, Guid.Empty, "Select * From Boreholes"))
        Settings.DBFormats.Add(Format)
        ' Save is given the sysDefinition, and its values come back into sys2 when the file is
        ' read again.
        Settings.Save(sys)

        Dim sys2 As New sysDefinition
        ' Loading happens in the constructor, which fills the passed sys2 in place; that is why
        ' the empty object holds values right after.
        Dim Settings2 As New DBSettings(sys2, SettingsFile)
        Assert.Equal("GG20Sys", sys2.SystemDBName)
        Assert.Equal("UK", sys2.Setup)
        Dim Format2 As DBFormat = Assert.Single(Settings2.DBFormats)
        Assert.Equal("Boreholes", Format2.DBFormat)
        Assert.Equal("Borehole data", Format2.Description)
        Assert.True(Format2.Active)
        Dim Database2 As DB = Assert.Single(Settings2.DBList)
        ' The loaded database is one object, reached from both the settings' DBList and its
        ' format's DBList, and it points back to that format.
        Assert.Same(Database2, Assert.Single(Format2.DBList))
        Assert.Same(Format2, Database2.DBFormat)
        ' DBId is never set by the test, yet the same value must survive the round trip.
        Assert.Equal(Database.DBId, Database2.DBId)
        Assert.Equal("GG20", Database2.DBShort)
        Assert.Equal(DB.DatabaseType.WebService, Database2.DBType)
        Assert.Equal(Database.DBConnect, Database2.DBConnect)
        Assert.Equal("Wells", Assert.Single(Database2.DBShortcuts).Shortcut)
    End Sub

    <Fact>
    Public Sub LoadingBacksUpTheFileAndDropsRetiredColumns()
        Dim Old As New DataSet("CalraVanSettings")
        Dim SystemTab As DataTable = Old.Tables.Add("System")
        SystemTab.Columns.Add("SystemDBName", GetType(String))
        SystemTab.Columns.Add("DrawingDBName", GetType(String))
        SystemTab.Rows.Add("GG20Sys", "OldDrawings")
        ' WriteSchema stores the column types with the data, so the file reads back as typed
        ' tables.
        Old.WriteXml(SettingsFile, XmlWriteMode.WriteSchema)

        Dim Settings As New DBSettings(New sysDefinition, SettingsFile)
        Assert.False(Settings.SystemDataTab.Columns.Contains("DrawingDBName"))
        Assert.Equal("GG20Sys", Settings.sys.SystemDBName)
        ' The copy is taken before reading, under a name ending in BCK and two digits of the day.
        Dim Backup As String = Assert.Single(Directory.GetFiles(Folder, "CalraVanSettings.xmlBCK*"))
        ' Assert.Single shows that one load makes exactly one backup. The file still matches the
        ' backup, so loading alone does not rewrite it without the dropped column.
        Assert.Equal(File.ReadAllText(SettingsFile), File.ReadAllText(Backup))
    End Sub

End Class
