' Builds sysDefinition from a settings row and writes it back. It checks how null cells are read,
' that the Drawing and CAD columns win over the Draw ones, and that LoadSimple reads only Setup
' and Version. SettingsTable makes every listed name a string column, appends any extra names, and
' gives four columns integer or boolean types so that typed nulls can be tested.
Imports SystemUtilities2
Imports Xunit

Public Class sysDefinitionTests

    Private Shared ReadOnly Columns As String() = {"SystemDBName", "ConnectSystem", "ImportDBName", "ConnectImport", "QuickImportDBName", "ConnectQuickImport",
        "DrawDBName", "ConnectDraw", "Draw3DDBName", "ConnectDraw3D", "ChartDBName", "ConnectChart", "MBuilderDBName", "ConnectMBuilder",
        "GISDBName", "ConnectGIS", "MapDBName", "ConnectMap", "Setup", "Version", "UserName", "CachePath", "Path", "AccPath", "BinPath",
        "DbPath", "DefPath", "LibPath", "ImagePath", "MapPath", "WrkPath", "ArcGISPath", "MapInfoPath", "GoogleEarthPath", "QGISPath"}

    Private Shared Function SettingsTable(ParamArray extra As String()) As DataTable
        Dim t As New DataTable("Settings")
        ' Extra names add columns beyond the common set, such as the Drawing and CAD ones.
        For Each c In Columns.Concat(extra)
            t.Columns.Add(c, GetType(String))
        Next
        t.Columns.Add("MaxCacheTime", GetType(Integer))
        t.Columns.Add("GISType", GetType(Integer))
        t.Columns.Add("HistOn", GetType(Boolean))
        t.Columns.Add("AdvancedMenu", GetType(Boolean))
        Return t
    End Function

    <Fact>
    Public Sub DefinitionIsReadFromASettingsRowAndWrittenBack()
        Dim t As DataTable = SettingsTable()
        Dim r As DataRow = t.NewRow()
        r("SystemDBName") = "GG20Sys"
        r("ConnectSystem") = "WS=""http://127.0.0.1:5000/DBServer.asmx"" DBShort=""GG20Sys"""
        r("DrawDBName") = "Draw"
        r("ConnectDraw") = "DSet:draw.xml"
        r("Setup") = "Standard"
        r("WrkPath") = "C:\Work"
        r("MaxCacheTime") = 30
        r("HistOn") = True
        t.Rows.Add(r)

        ' Only the cells set above hold values; every other column is DBNull.
        Dim d As New sysDefinition(r)
        Assert.Equal("GG20Sys", d.SystemDBName)
        Assert.Equal("DSet:draw.xml", d.ConnectDraw)
        Assert.Equal("C:\Work", d.WrkPath)
        Assert.Equal(30, d.MaxCacheTime)
        Assert.True(d.HistOn)
        ' Null columns: "" for text, -999 for numbers (null again when saved), False for flags.
        Assert.Equal("", d.ConnectChart)
        Assert.Equal(-999, d.GISType)
        Assert.False(d.AdvancedMenu)

        d.Version = "7.1"
        ' Save appends a new row instead of changing r, so the table now has two rows and the
        ' saved values are read from index 1.
        d.Save(t)
        Assert.Equal(2, t.Rows.Count)
        Dim saved As DataRow = t.Rows(1)
        Assert.Equal("7.1", saved("Version"))
        Assert.Equal("DSet:draw.xml", saved("ConnectDraw"))
        Assert.Equal(30, saved("MaxCacheTime"))
        Assert.Equal(DBNull.Value, saved("GISType"))
        Assert.Equal(True, saved("HistOn"))
    End Sub

    <Fact>
    Public Sub DrawingAndCADColumnsWinOverDrawColumns()
        Dim t As DataTable = SettingsTable("DrawingDBName", "ConnectDrawing", "CADDBName", "ConnectCAD")
        Dim r As DataRow = t.Rows.Add()
        r("DrawDBName") = "old"
        r("DrawingDBName") = "Drawing"
        r("ConnectDrawing") = "DSet:drawing.xml"
        r("Draw3DDBName") = "old3d"
        r("CADDBName") = "CAD"
        Dim d As New sysDefinition(r)
        ' With both sets of columns present, DrawingDBName and ConnectDrawing fill DrawDBName and
        ' ConnectDraw, and CADDBName fills Draw3DDBName, overriding old and old3d.
        Assert.Equal("Drawing", d.DrawDBName)
        Assert.Equal("DSet:drawing.xml", d.ConnectDraw)
        Assert.Equal("CAD", d.Draw3DDBName)
    End Sub

    <Fact>
    Public Sub SimpleLoadReadsSetupAndVersionOnly()
        Dim t As New DataTable
        t.Columns.Add("Setup")
        t.Columns.Add("Version")
        Dim d As New sysDefinition With {.SystemDBName = "kept"}
        ' Rows.Add with values fills the columns in order: Setup = Geo, Version = 8.
        d.LoadSimple(t.Rows.Add("Geo", "8"))
        Assert.Equal("Geo", d.Setup)
        Assert.Equal("8", d.Version)
        ' SystemDBName, set before LoadSimple, keeps its value, since only the two columns are
        ' read.
        Assert.Equal("kept", d.SystemDBName)
    End Sub

End Class
