' Writes one case-independent syntax to the database in the constructor, with a main and a minor
' element, one designation each, three synonyms and one abbreviation, then formats stratum
' descriptions against it through Format. Each test runs on a new instance, so the ids, project
' and point are fresh, while the tables persist and the syntax is found again only through this
' instance's SyntaxId.
Imports PointUtilities
Imports Xunit

''' <summary>
''' A stratum description converted to the standard form of the project's syntax (Syntax read
''' from the DBServer stand-in, Stratum.FormatGeology): synonyms become their designations in the
''' designation's format, the terms are joined with the elements' separators, and the lithology
''' ids and symbols are collected.
''' </summary>
Public Class SyntaxTests

    Private ReadOnly SyntaxId As Guid = Guid.NewGuid
    Private ReadOnly Ler As Guid = Guid.NewGuid
    Private ReadOnly Silt As Guid = Guid.NewGuid
    Private ReadOnly Project As New Project()
    Private ReadOnly Point As New Point()

    Public Sub New()
        MessageBoxes.Watch()
        TestDb.Ensure("Syntaxes", "SyntaxId GUID PRIMARY KEY, Syntax TEXT, Description TEXT, CaseDependent BIT, Separators TEXT, RemChars TEXT, Format TEXT, UFormat TEXT, UFont TEXT")
        TestDb.Ensure("SyntaxElements", "ElementId GUID PRIMARY KEY, SyntaxId GUID, Element TEXT, MainSoilType BIT, MinorSoilType BIT, MaxSymbols INT, Store BIT, S1 TEXT, S2 TEXT, S3 TEXT")
        TestDb.Ensure("SyntaxDesignations", "LithologyId GUID PRIMARY KEY, ElementId GUID, CommonId GUID, Designation TEXT, [Group] INT, Sequence INT, Dominant BIT, Yielding BIT, Format TEXT, Font TEXT, SymbolNo INT")
        TestDb.Ensure("SyntaxSynonyms", "SynonymId GUID PRIMARY KEY, LithologyId GUID, Synonym TEXT, Format TEXT, Font TEXT, SymbolNo INT")
        TestDb.Ensure("StandardDescriptions", "DescriptionId GUID PRIMARY KEY, SyntaxId GUID, Abbreviation TEXT, Description TEXT")
        TestDb.Insert("Syntaxes", "SyntaxId", SyntaxId, "Syntax", "A", "CaseDependent", False)
        Dim Main As Guid = Guid.NewGuid, Minor As Guid = Guid.NewGuid
        ' Element A holds the main soil type and B the minor one; the order check below relies on
        ' this split.
        TestDb.Insert("SyntaxElements", "ElementId", Main, "SyntaxId", SyntaxId, "Element", "A", "MainSoilType", True, "MinorSoilType", False, "MaxSymbols", -1, "Store", True, "S2", ",")
        TestDb.Insert("SyntaxElements", "ElementId", Minor, "SyntaxId", SyntaxId, "Element", "B", "MainSoilType", False, "MinorSoilType", True, "MaxSymbols", -1, "Store", True, "S2", ",")
        ' Symbol numbers 10 and 21 are the values the Symbols, MainSymbols and MinorSymbols
        ' asserts expect.
        TestDb.Insert("SyntaxDesignations", "LithologyId", Ler, "ElementId", Main, "Designation", "LER", "Group", 0, "Sequence", 1, "Format", "UP", "SymbolNo", 10)
        TestDb.Insert("SyntaxDesignations", "LithologyId", Silt, "ElementId", Minor, "Designation", "siltet", "Group", 0, "Sequence", 1, "Format", "LO", "SymbolNo", 21)
        ' "ler" and "clay" both lead to LER and "silty" to siltet; with CaseDependent False,
        ' "Clay" still matches "clay".
        TestDb.Insert("SyntaxSynonyms", "SynonymId", Guid.NewGuid, "LithologyId", Ler, "Synonym", "ler", "Format", "MA")
        TestDb.Insert("SyntaxSynonyms", "SynonymId", Guid.NewGuid, "LithologyId", Ler, "Synonym", "clay", "Format", "MA")
        TestDb.Insert("SyntaxSynonyms", "SynonymId", Guid.NewGuid, "LithologyId", Silt, "Synonym", "silty", "Format", "MA")
        ' "ls" expands to "ler, silty", which is then formatted like any description, giving "LER,
        ' siltet".
        TestDb.Insert("StandardDescriptions", "DescriptionId", Guid.NewGuid, "SyntaxId", SyntaxId, "Abbreviation", "ls", "Description", "ler, silty")

        Project.Syntax = New Syntax(TestDb.Connect, SyntaxId)
        Project.PointDataSet = New PointDataSet()
        ' An Errors column is added because FormatGeology reports unknown and misordered terms in
        ' it.
        Project.PointDataSet.StrataDataTab = AnalysisPlanningTests.Table("Strata", PointDSetTests.StratumColumns & " Errors")
        Point.Project = Project
        Point.PointDataSet = Project.PointDataSet
        Point.PointId = Guid.NewGuid
    End Sub

    Private Function Format(Description As String) As Stratum
        Dim S As New Stratum(Point, "", 0.5, Description)
        S.FormatGeology()
        Return S
    End Function

    <Fact>
    Public Sub DescriptionIsConvertedToTheSyntaxStandard()
        Dim S = Format("Clay, silty")

        Assert.Empty(MessageBoxes.Shown)
        Assert.Equal("LER, siltet", S.Description)
        ' Lithology ids in term order, joined by a comma with no space.
        Assert.Equal(Ler.ToString & "," & Silt.ToString, S.Liths)
        Assert.Equal("10,21", S.Symbols)
        Assert.Equal("10", S.MainSymbols)
        Assert.Equal("21", S.MinorSymbols)
        Assert.Equal("LER, siltet", S.DataRow("Description"))
    End Sub

    <Fact>
    Public Sub AbbreviationsExpandAndUnknownOrMisorderedTermsAreReported()
        Assert.Equal("LER, siltet", Format("ls").Description)

        Dim Unknown = Format("ler, kalkholdig")
        Assert.Equal("LER, kalkholdig", Unknown.Description)
        ' The unknown term is kept as typed, listed in Errors with a trailing space, and adds no
        ' symbol, so Symbols is only "10".
        Assert.Equal("Unknown: kalkholdig ", Unknown.Errors)
        Assert.Equal("10", Unknown.Symbols)

        ' A minor term before the main one is reported as an order error that names the main term.
        Assert.StartsWith("Order: ler", Format("silty, ler").Errors)
    End Sub

End Class
