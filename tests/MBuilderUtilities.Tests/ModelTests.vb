' Builds small models the way the model builder does, from feature rows and data tables held in
' memory, and checks what reaches the Eyeshot model. NewFeature turns name/value pairs into one
' row of a table that has every feature column. AddData puts a data table in the builder's data
' set and lists it as active. Each feature's Add then puts its entities into the model. Each test
' calls MessageBoxes.Watch first, so any error box shown while loading is recorded and closed
' instead of blocking the test.
Imports System.IO
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Translators
Imports MBuilderUtilities
Imports Xunit

''' <summary>
''' Models as the model builder makes them: feature rows loaded into a block, their data tables in
''' the model's data set, each feature adding its entities to the viewport through its expressions.
''' </summary>
Public Class ModelTests

    ''' <summary>The columns of the model builder's feature table that mFeature.Load reads.</summary>
    Private Const FeatureColumns As String =
        "AddData AddSnap AllowBlockCreate AngleXExpr AngleYExpr AngleZExpr BlockExpr BlockId CategoryActive " &
        "CategoryMask CategoryMaxItems CategoryMerge CategoryPaletteId CategoryType Clear Clip ColorExpr " &
        "D1Expr D2Expr DBEdit DExpr DataColumn1 DataColumn2 DataColumn3 DataColumn4 DataColumn5 DataTable " &
        "DeleteExpr Description DistanceExpr Feature FeatureBlock FeatureBlockExpr FeatureColor FeatureId " &
        "FeatureLineType FeatureLineWeight FeatureMaterial FeatureMaterialScale FeatureOpacity FeatureType " &
        "FormRelationId GridActive GridColor GridInterval GridLineType GridLineWeight GridMaxValue " &
        "GridMinValue GridTextHeight IncludeInSections InsertExpr KeyColumn LayerName LogScale MapActive " &
        "MapId MapNx MapNy MaterialExpr ParentColorExpr ParentMaterialExpr ParentTable Plane ProjectionExpr " &
        "RelativeScale RelativeTextScale SaveExpr SurfaceDisplayPoints SurfaceMaxLength SurfaceMinAngle " &
        "SurfacePersist SurfaceType TExpr TextDisplayType TextExpr1 TextExpr2 TextExpr3 TextExpr4 TextExpr5 " &
        "TitleMask UpdateExpr V1Expr V2Expr ValueScale Visible WKTExpr X1Expr X2Expr XExpr XWidth Y1Expr " &
        "Y2Expr YExpr YWidth Z1Expr Z2Expr ZExpr ZHeight dXExpr dYExpr dx dy dz"

    ''' <summary>A feature row as the model database holds it, loaded into its block and its data found.</summary>
    Private Shared Function NewFeature(Block As mBlock, ParamArray Values As Object()) As mFeature
        Dim T As New DataTable("MFeatures")
        ' Every column is typed Object so a value of any type can be set. Columns not named in
        ' Values stay DBNull.
        For Each C In FeatureColumns.Split(" "c)
            T.Columns.Add(C, GetType(Object))
        Next
        ' This adds twelve contour columns, a Minor and a Major one for each name, such as
        ' MinorContoursActive and MajorContoursActive.
        For Each C In {"Active", "Color", "DisplayZ", "Interval", "LineType", "LineWeight"}
            T.Columns.Add("MinorContours" & C, GetType(Object))
            T.Columns.Add("MajorContours" & C, GetType(Object))
        Next
        Dim R = T.NewRow
        ' Values must alternate column name and value. An odd count would fail at Values(i + 1).
        For i = 0 To Values.Length - 1 Step 2
            R(CStr(Values(i))) = Values(i + 1)
        Next
        T.Rows.Add(R)
        Dim F As New mFeature(Block, R)
        F.LoadData()
        Return F
    End Function

    ''' <summary>A data table of the model (loaded, and listed as its tables), with Double columns (Id a String).</summary>
    Private Shared Sub AddData(MB As mBuilder, Name As String, Columns As String, ParamArray Values As Object()())
        Dim T As New DataTable(Name)
        For Each C In Columns.Split(","c)
            ' Id is a String column and the rest are Double, so the Integer values passed in are
            ' converted when the rows are added.
            T.Columns.Add(C, If(C = "Id", GetType(String), GetType(Double)))
        Next
        For Each V In Values
            T.Rows.Add(V)
        Next
        MB.DSet.Tables.Add(T)
        MB.MTables.Add(New mTable With {.Table = Name, .Active = True})
    End Sub

    <Fact>
    Public Sub ModelFromTwoSectionsAndASurfaceWritesItsMeshesToStl()
        MessageBoxes.Watch()
        Dim MB As New mBuilder With {.VertScale = 1}
        ' Sections reach from Z1 down to Z2, and the bounding box below finds exactly 10 and -30.
        MB.Z1 = 10 : MB.Z2 = -30
        Dim Model As New devDept.Eyeshot.Model
        Dim Block As New mBlock With {.MBuilder = MB}
        AddData(MB, "Sections", "Id,X1,Y1,X2,Y2",
                New Object() {Guid.NewGuid.ToString, 0, 0, 100, 0},
                New Object() {Guid.NewGuid.ToString, 0, 50, 100, 50})
        AddData(MB, "Points", "X,Y,Z", New Object() {0, 0, 0}, New Object() {100, 0, 2}, New Object() {100, 50, 4},
                New Object() {0, 50, 6}, New Object() {50, 25, 3})
        NewFeature(Block, "Feature", "Sections", "FeatureType", mBuilder.FeatureType.Section, "DataTable", "Sections", "Visible", True,
                   "X1Expr", "X1", "Y1Expr", "Y1", "X2Expr", "X2", "Y2Expr", "Y2", "KeyColumn", "Id").Add(Model)
        NewFeature(Block, "Feature", "Ground", "FeatureType", mBuilder.FeatureType.Surface, "DataTable", "Points", "Visible", True,
                   "XExpr", "X", "YExpr", "Y", "ZExpr", "Z").Add(Model)

        ' If any error box was shown, the test fails with the texts of those boxes as its message.
        Assert.True(MessageBoxes.Shown.Count = 0, String.Join(vbLf, MessageBoxes.Shown))
        Assert.Equal(2, MB.MSections.Count)
        Assert.Single(MB.MSurfaces)

        Dim File = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".stl")
        ' A binary STL file has an 80-byte header and a UInt32 triangle count. Each triangle then
        ' takes a 12-byte normal, three vertices of three Singles each, and a 2-byte attribute
        ' field. The reads below follow that layout.
        Model.DoWork(New WriteSTL(New WriteParamsWithTextStyles(Model), File))
        Using R As New BinaryReader(IO.File.OpenRead(File))
            R.ReadBytes(80)
            ' Two triangles a section face, four for the surface over five points.
            Dim n = CInt(R.ReadUInt32())
            ' Two sections at two triangles each, plus four surface triangles, gives 8.
            Assert.Equal(2 * 2 + 4, n)
            Dim Min = {Single.MaxValue, Single.MaxValue, Single.MaxValue}, Max = {Single.MinValue, Single.MinValue, Single.MinValue}
            For t = 1 To n
                R.ReadBytes(12)
                For v = 1 To 9
                    ' k = (v - 1) Mod 3 sends each of the nine floats to x, y or z, so Min and Max
                    ' end up as the bounding box of all the vertices.
                    Dim c = R.ReadSingle(), k = (v - 1) Mod 3
                    Min(k) = Math.Min(Min(k), c) : Max(k) = Math.Max(Max(k), c)
                Next
                R.ReadBytes(2)
            Next
            ' The sections stand from Z1 down to Z2 along y 0 and y 50; the surface lies between them.
            Assert.Equal({0.0F, 0.0F, -30.0F}, Min)
            Assert.Equal({100.0F, 50.0F, 10.0F}, Max)
        End Using
    End Sub

    <Fact>
    Public Sub SectionWithoutAGuidKeyIsReportedAndNotAdded()
        MessageBoxes.Watch()
        Dim MB As New mBuilder With {.VertScale = 1}
        Dim Model As New devDept.Eyeshot.Model
        AddData(MB, "Sections", "Id,X1,Y1,X2,Y2", New Object() {"S1", 0, 0, 100, 0})
        NewFeature(New mBlock With {.MBuilder = MB}, "Feature", "Sections", "FeatureType", mBuilder.FeatureType.Section, "DataTable", "Sections",
                   "Visible", True, "X1Expr", "X1", "Y1Expr", "Y1", "X2Expr", "X2", "Y2Expr", "Y2", "KeyColumn", "Id").Add(Model)
        ' The pause gives the watcher, which polls every 200 ms, time to catch and record the box.
        Threading.Thread.Sleep(500)
        Assert.Empty(MB.MSections)
        ' "S1" does not parse as a Guid. The FormatException is shown in a box and no section is
        ' made.
        Assert.Contains(MessageBoxes.Shown, Function(m) m.Contains("FormatException"))
    End Sub

End Class
