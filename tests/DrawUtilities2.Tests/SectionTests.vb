Imports System.Xml
Imports DBUtilities
Imports DrawUtilities2
Imports Xunit

''' <summary>
''' A section between two boreholes as the program draws it: the section drawing and the
''' boreholes' drawing are written to the drawing database on the DBServer stand-in
''' (DBSERVER_URL, default http://127.0.0.1:5080/DBServer.asmx; .ci/test starts it), the points
''' to the data database, and New Draw(Sys, ...) loads the section from there; DrawSection loads
''' each point's drawing the same way and places it at its station and level.
''' </summary>
Public Class SectionTests

    Private Shared Function Connect(DBShort As String) As String
        Dim Url As String = Environment.GetEnvironmentVariable("DBSERVER_URL")
        If String.IsNullOrEmpty(Url) Then Url = "http://127.0.0.1:5080/DBServer.asmx"
        Return "WS=""" & Url & """ DBShort=""" & DBShort & """ Username=""test"" Password=""test"""
    End Function

    ''' <summary>Adds one row; NameValues holds column name, value, column name, value …</summary>
    Private Shared Sub Insert(Table As String, ParamArray NameValues() As Object)
        Dim ErrMessage As String = ""
        Dim DBT As New dbTable(Connect("GG20Draw"), "Select * From [" & Table & "] Where 1 = 0", Table, True, False, ErrMessage, Nothing)
        Assert.Equal("", ErrMessage)
        Dim Row As DataRow = DBT.DataTable.NewRow
        For i As Integer = 0 To NameValues.Length - 1 Step 2
            Row(CStr(NameValues(i))) = NameValues(i + 1)
        Next
        DBT.DataTable.Rows.Add(Row)
        Assert.True(DBT.Save(ErrMessage), ErrMessage)
    End Sub

    ''' <summary>An area of the block in a drawing, with its four axes (StartValue to EndValue).</summary>
    Private Shared Function AddArea(DrawingId As Guid, BlockId As Guid, Name As String, EndX As Double, EndY As Double, ParamArray Values() As Object) As Guid
        Dim AreaId = Guid.NewGuid()
        Dim Axes(3) As Guid
        For i = 0 To 3
            Axes(i) = Guid.NewGuid()
            Insert("drAxis", "AxisId", Axes(i), "BlockId", BlockId, "StartValue", 0, "EndValue", If(i < 2, EndX, EndY))
        Next
        Dim Row As New List(Of Object) From {"AreaId", AreaId, "BlockId", BlockId, "AreaName", Name, "PrimaryAxisId", Axes(0),
            "PrimaryAxisId2", Axes(1), "DependentAxisId", Axes(2), "DependentAxisId2", Axes(3)}
        Row.AddRange(Values)
        Insert("drAreas", Row.ToArray())
        Insert("drDrawingAreas", "DrawingAreaId", Guid.NewGuid(), "DrawingId", DrawingId, "AreaId", AreaId, "Active", True,
            "Visible", True, "Page", 1, "Sequence", 1, "Anchor", CInt(Windows.Forms.AnchorStyles.Left Or Windows.Forms.AnchorStyles.Bottom))
        Return AreaId
    End Function

    Private Shared Sub AddDrawing(DrawingId As Guid, BlockId As Guid, Name As String, Width As Double, Height As Double)
        Insert("drDrawing", "DrawingId", DrawingId, "Drawing", Name, "DrawingModeId", 1, "Setup", "UK", "Active", True,
            "Parameter1", "BoreholeNo", "ParameterDataType1", "String", "HorzScale", 1, "VertScale", 1)
        Insert("drFrame", "DrawingId", DrawingId, "DisplayOuterFrame", True, "xo1", 0, "yo1", 0, "xo2", Width, "yo2", Height, "StyleIdo", 1,
            "xi1", 10, "yi1", 10, "xi2", Width - 10, "yi2", Height - 10, "PageWidth", Width, "PageHeight", Height, "Visible", True)
        Insert("drDrawingBlocks", "DrawingBlockId", Guid.NewGuid(), "DrawingId", DrawingId, "BlockId", BlockId, "Active", True)
    End Sub

    <Fact>
    Public Sub SectionBetweenTwoPointsDrawsEachPointsDrawingAtItsStationAndLevel()
        MessageBoxes.Watch()
        Dim ErrMessage As String = ""
        Dim Points = "tstSection" & Guid.NewGuid().ToString("N").Substring(0, 8)
        dbExecuteSQL.ExecuteSQL(Connect("CalraVanDemo"), "CREATE TABLE [" & Points & "] ([BoreholeNo] TEXT, [Station] DOUBLE, [Level] DOUBLE, [Top] DOUBLE, [DrawingId] GUID)", ErrMessage)
        Assert.Equal("", ErrMessage)

        ' One block holds both drawings' areas: the section's area in the section drawing, the
        ' borehole's log column (a red 10 x 40 boundary) in the borehole drawing.
        Dim BlockId = Guid.NewGuid(), SectionDrawing = Guid.NewGuid(), PointDrawing = Guid.NewGuid()
        Insert("drStyleGroups", "GroupId", 1, "Group", "Test")
        Insert("drStyles", "StyleId", 1, "GroupId", 1, "Sequence", 1, "Name", "Frame", "Style", "stroke:blue;stroke-width:0.5;fill:none")
        Insert("drStyles", "StyleId", 2, "GroupId", 1, "Sequence", 2, "Name", "Log", "Style", "stroke:red;stroke-width:0.5;fill:none")
        Insert("drBlocks", "BlockId", BlockId, "BlockName", "Section test")
        AddDrawing(SectionDrawing, BlockId, "Section", 297, 210)
        AddDrawing(PointDrawing, BlockId, "Borehole", 50, 60)
        AddArea(PointDrawing, BlockId, "Log", 10, 40, "PrimaryAxisDirection", CInt(Draw.AxisDirection.Vertical),
            "xo1", 0, "yo1", 0, "xo2", 10, "yo2", 40, "xi1", 0, "yi1", 0, "xi2", 10, "yi2", 40, "DisplayOuterBoundary", True, "StyleIdo", 2)
        ' The section area: stations 0 to 200 over 200 mm, levels 0 to 100 over 100 mm.
        Dim AreaId = AddArea(SectionDrawing, BlockId, "Section", 200, 100, "PrimaryAxisDirection", CInt(Draw.AxisDirection.Horizontal),
            "xo1", 0, "yo1", 0, "xo2", 200, "yo2", 100, "xi1", 0, "yi1", 0, "xi2", 200, "yi2", 100)
        Dim SectionId = Guid.NewGuid()
        Insert("drSections", "SectionId", SectionId, "AreaId", AreaId, "SectionName", "A-A'", "Active", True, "TableSection", "Limits",
            "Station1Expr", "S1", "Station2Expr", "S2", "Level1Expr", "L1", "Level2Expr", "L2", "Table", "Points",
            "StationExpr", "Station", "RefLevelExpr", "Level", "TopExpr", "Top", "DrawingIdExpr", "DrawingId")
        Insert("drDrawingSections", "DrawingSectionId", Guid.NewGuid(), "DrawingId", SectionDrawing, "SectionId", SectionId, "Active", True)
        Insert("drTables", "TableId", Guid.NewGuid(), "BlockId", BlockId, "Table", "Limits", "Values", "S1;S2;L1;L2" & vbCr & "0;200;0;100", "Active", True)
        Insert("drTables", "TableId", Guid.NewGuid(), "BlockId", BlockId, "Table", "Points", "SQL", "SELECT * FROM [" & Points & "] ORDER BY Station", "Active", True)
        For Each p In {New Object() {"B1", 50, 80}, New Object() {"B2", 150, 60}}
            Dim DBT As New dbTable(Connect("CalraVanDemo"), "Select * From [" & Points & "]", Points, True, False, ErrMessage, Nothing)
            DBT.DataTable.Rows.Add(p(0), p(1), p(2), 0, PointDrawing)
            Assert.True(DBT.Save(ErrMessage), ErrMessage)
        Next

        Dim Sys As New SystemUtilities2.sysDefinition With {.ConnectDraw = Connect("GG20Draw"), .Setup = "UK"}
        Dim Section As New Draw(Sys, Nothing, Connect("CalraVanDemo"), New List(Of MetaDataUtilities2.DB), SectionDrawing, "", "", "", "", "", "")
        Section.DisplayMessages = False
        Section.LoadData()
        Section.Size()
        Section.Create()

        ' Each point's drawing stands in the section's group at its station and at its level less
        ' its top (y up, written negated, 1 mm a unit), holding the log area of the borehole
        ' drawing that it loaded from the database.
        Dim Group = Section.Doc.SelectSingleNode("//g[@id='" & SectionId.ToString().Substring(0, 8) & "']")
        Assert.NotNull(Group)
        Dim Placed = Group.SelectNodes("g").Cast(Of XmlElement)().Select(Function(g) g.GetAttribute("title") & " " & g.GetAttribute("transform")).ToList()
        Assert.Equal({"B1 translate(50,-80)", "B2 translate(150,-60)"}, Placed)
        For Each g As XmlElement In Group.SelectNodes("g")
            Assert.Contains("<!--Area: Log-->", g.InnerXml)
        Next
    End Sub

End Class
