' Saves CfgItem settings to the registry and reads them back through fresh instances, so each
' check sees what was stored rather than what one object holds in memory. NewItem sets the test's
' suffix before any setting is read or written. Dispose removes both keys, and its False argument
' accepts keys that a test never created.
Imports Utilities
Imports Xunit

''' <summary>
''' CfgItem keeps its settings under HKLM and HKCU ...\Dravaza\RAMServer + suffix (Mono's own
''' registry here). Each test uses a suffix of its own and deletes both keys afterwards.
''' </summary>
Public Class CfgItemTests
    Implements IDisposable

    Private ReadOnly Suffix As String = "Test" & Guid.NewGuid().ToString("N")

    Private Function NewItem() As CfgItem
        Dim c As New CfgItem
        c.SetRegistrySuffix(Suffix)
        Return c
    End Function

    ''' <summary>
    ''' CustomConnectionString is a structure, so the local can be filled field by field without
    ''' New.
    ''' </summary>
    Private Function Connection(name As String, connect As String) As Config.CustomConnectionString
        Dim c As Config.CustomConnectionString
        c.Name = name
        c.ConnectionString = connect
        Return c
    End Function

    <Fact>
    Public Sub SavedSettingsReadBackAndSecretsAreStoredEncrypted()
        Dim c As CfgItem = NewItem()
        c.ConnectionString = "Server=a;Database=b"
        c.SystemDB = "GG20Sys"
        c.DataPath = "C:\Data"
        c.CustomConnectionStrings = {Connection("Jupiter", "WS=""http://127.0.0.1:1/x"""), Connection("Local", "DSet:c:\a.xml")}
        c.Save()

        ' The stored value is not the plain text: it is non-empty yet does not contain the word
        ' Server.
        Dim raw As String = CStr(Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Dravaza\RAMServer\" & Suffix, "ConnectionString", ""))
        Assert.NotEqual("", raw)
        Assert.DoesNotContain("Server", raw)

        Dim r As CfgItem = NewItem()
        Assert.Equal("Server=a;Database=b", r.ConnectionString)
        Assert.Equal("GG20Sys", r.SystemDB)
        ' DataPath comes back with a trailing backslash added.
        Assert.Equal("C:\Data\", r.DataPath)
        ' GetConnectionString appends ;UserId= and the given number to the stored string.
        Assert.Equal("Server=a;Database=b;UserId=5", r.GetConnectionString(5))
        Dim list = r.CustomConnectionStrings
        Assert.Equal({"Jupiter", "Local"}, list.Select(Function(x) x.Name).ToArray())
        Assert.Equal("DSet:c:\a.xml", list(1).ConnectionString)

    End Sub

    <Fact>
    Public Sub ShorterConnectionListReplacesTheOldOne()
        Dim c As CfgItem = NewItem()
        c.CustomConnectionStrings = {Connection("One", "a"), Connection("Two", "b")}
        c.Save()
        c = NewItem()
        c.CustomConnectionStrings = {Connection("Only", "c")}
        c.Save()
        ' Saving the one-entry list removes the second entry left by the earlier save.
        Dim list = NewItem().CustomConnectionStrings
        Assert.Equal({"Only"}, list.Select(Function(x) x.Name).ToArray())
        Assert.Equal("c", list(0).ConnectionString)
    End Sub

    <Fact>
    Public Sub MissingSettingsReadAsEmpty()
        Dim r As CfgItem = NewItem()
        Assert.Equal("", r.ConnectionString)
        ' With no saved list the property is Nothing, not an empty array.
        Assert.Null(r.CustomConnectionStrings)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Dravaza\RAMServer\" & Suffix, False)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\Dravaza\RAMServer\" & Suffix, False)
    End Sub

End Class
