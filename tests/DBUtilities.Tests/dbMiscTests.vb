Imports DBUtilities
Imports Xunit

''' <summary>
''' Connect strings: the attribute form that names the database web service, and the
''' semicolon form of the database drivers.
''' </summary>
Public Class dbMiscTests

    <Fact>
    Public Sub GetWSReadsTheServiceConnectString()
        Dim WS As String = "", DBShort As String = "", Username As String = "", Password As String = "", UserId As String = "", Token As String = ""
        Dim Connect As String = "WS=""http://127.0.0.1:8080/DBServer.asmx"" DBShort=""GG20Sys"" Username=""geo"" Password=""pw"" UserId=""7"" Token=""abc"""
        Dim Result As String = dbMisc.GetWS(Connect, WS, DBShort, Username, Password, UserId, Token)
        Assert.Equal("http://127.0.0.1:8080/DBServer.asmx", WS)
        Assert.Equal("GG20Sys", DBShort)
        Assert.Equal("geo", Username)
        Assert.Equal("pw", Password)
        Assert.Equal("7", UserId)
        Assert.Equal("abc", Token)
        Assert.Equal("WS=""http://127.0.0.1:8080/DBServer.asmx"" DB=""GG20Sys"" Username=""geo"" Password=""pw"" Token=""abc""", Result)

        ' Username and Password fall back to the caller's; a string without WS is the URL itself.
        Username = "me" : Password = "secret"
        dbMisc.GetWS("http://127.0.0.1:8080/service.asmx", WS, DBShort, Username, Password, UserId, Token)
        Assert.Equal("http://127.0.0.1:8080/service.asmx", WS)
        Assert.Equal("", DBShort)
        Assert.Equal("me", Username)
        Assert.Equal("secret", Password)

        ' With no connect string one is built from the values.
        Assert.Equal("WS=""u"" DBShort=""d"" Username=""n"" Password=""p""", dbMisc.GetWS("", "u", "d", "n", "p"))
    End Sub

    <Fact>
    Public Sub DriverConnectStringIsTakenApart()
        Dim Connect As String = "Provider=SQLNCLI11.1;Data Source=srv;Initial Catalog=GG20;Username = geo ;Password=pw;UserId=12;DBFormat=CalraVan"
        Assert.Equal("geo", dbMisc.ConnectGetUsername(Connect))
        Assert.Equal("pw", dbMisc.ConnectGetPassword(Connect))
        Assert.Null(dbMisc.ConnectGetUsername("Data Source=srv"))
        Assert.Equal("Data Source=srv;Initial Catalog=GG20;Username = geo ;Password=pw", dbMisc.ConnectPrepare(Connect))
        Assert.Equal("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\data\gg.mdb", dbMisc.ConnectPrepare("C:\data\gg.mdb"))
        Assert.Equal("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\data\gg.accdb", dbMisc.ConnectPrepare("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\data\gg.accdb"))
    End Sub

End Class
