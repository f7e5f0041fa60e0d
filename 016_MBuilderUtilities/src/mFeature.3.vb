' Writes a feature's settings back to its backing DataRow, clones and deletes features, and finds
' the tables a feature draws from before adding its content to an Eyeshot Model. UpdateRow is the
' single path from properties to row: Copy and Save both call it before they duplicate the row or
' save the dataset. LoadData must run before Add, because Add chooses its source rows only from
' the PTab and DTab values that LoadData sets. Option Compare Text makes the table-name and
' empty-string comparisons below ignore case.
Option Compare Text
Option Strict Off
Imports MBuilderUtilities.MBuilder.MBuilderDataSet
Imports devDept.Eyeshot
Imports devDept.Data
Imports devDept.Geometry
Imports Utilities
Imports System.Math
Imports MapUtilities2
Imports System.Windows.Forms
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports Map = devDept.Eyeshot.Map
Imports MetaDataUtilities2
Imports PointUtilities
Imports DBUtilities
Imports MBuilderUtilities.MBuilder

Partial Public Class mFeature
    Inherits MBuilderFeature

    ''' <summary>
    ''' Copies each property into the column of the same name on DataRow. Columns not named here
    ''' keep their current values. An exception stops the remaining assignments, so later columns
    ''' keep their old values and UpdateReferenceRow is skipped.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            ' Each value goes through Strings.nulv with a default that fits its column: Guid.Empty
            ' for ids, "" for text and expressions, and -999 for numbers.
            DataRow.Item("BlockId") = Strings.nulv(BlockId, Guid.Empty)
            DataRow.Item("FeatureId") = Strings.nulv(FeatureId, Guid.Empty)
            DataRow.Item("Feature") = Strings.nulv(Feature, "")
            DataRow.Item("Description") = Strings.nulv(Description, "")
            DataRow.Item("LayerName") = Strings.nulv(LayerName, "")
            DataRow.Item("FeatureType") = Strings.nulv(FeatureType, "")
            DataRow.Item("Plane") = Plane
            DataRow.Item("Clear") = Clear
            DataRow.Item("Visible") = Visible
            DataRow.Item("ParentTable") = Strings.nulv(ParentTable, "")
            DataRow.Item("ParentColorExpr") = Strings.nulv(ParentColorExpr, "")
            DataRow.Item("ParentMaterialExpr") = Strings.nulv(ParentMaterialExpr, "")
            DataRow.Item("DataTable") = Strings.nulv(DataTable, "")
            DataRow.Item("PExpr") = Strings.nulv(PExpr, "")
            DataRow.Item("XExpr") = Strings.nulv(XExpr, "")
            DataRow.Item("YExpr") = Strings.nulv(YExpr, "")
            DataRow.Item("TExpr") = Strings.nulv(TExpr, "")
            DataRow.Item("DExpr") = Strings.nulv(DExpr, "")
            DataRow.Item("ZExpr") = Strings.nulv(ZExpr, "")
            DataRow.Item("dXExpr") = Strings.nulv(dXExpr, "")
            DataRow.Item("dYExpr") = Strings.nulv(dYExpr, "")
            DataRow.Item("X1Expr") = Strings.nulv(X1Expr, "")
            DataRow.Item("Y1Expr") = Strings.nulv(Y1Expr, "")
            DataRow.Item("D1Expr") = Strings.nulv(D1Expr, "")
            DataRow.Item("Z1Expr") = Strings.nulv(Z1Expr, "")
            DataRow.Item("X2Expr") = Strings.nulv(X2Expr, "")
            DataRow.Item("Y2Expr") = Strings.nulv(Y2Expr, "")
            DataRow.Item("D2Expr") = Strings.nulv(D2Expr, "")
            DataRow.Item("Z2Expr") = Strings.nulv(Z2Expr, "")
            DataRow.Item("WKTExpr") = Strings.nulv(WKTExpr, "")
            DataRow.Item("V1Expr") = Strings.nulv(V1Expr, "")
            DataRow.Item("V2Expr") = Strings.nulv(V2Expr, "")
            DataRow.Item("AngleXExpr") = Strings.nulv(AngleXExpr, "")
            DataRow.Item("AngleYExpr") = Strings.nulv(AngleYExpr, "")
            DataRow.Item("AngleZExpr") = Strings.nulv(AngleZExpr, "")
            DataRow.Item("DistanceExpr") = Strings.nulv(DistanceExpr, "")
            DataRow.Item("Clip") = Strings.nulv(Clip, "")
            DataRow.Item("TextExpr1") = Strings.nulv(TextExpr1, "")
            DataRow.Item("TextExpr2") = Strings.nulv(TextExpr2, "")
            DataRow.Item("TextExpr3") = Strings.nulv(TextExpr3, "")
            DataRow.Item("TextExpr4") = Strings.nulv(TextExpr4, "")
            DataRow.Item("TextExpr5") = Strings.nulv(TextExpr5, "")
            DataRow.Item("ColorExpr") = Strings.nulv(ColorExpr, "")
            DataRow.Item("MaterialExpr") = Strings.nulv(MaterialExpr, "")
            DataRow.Item("BlockExpr") = Strings.nulv(BlockExpr, "")
            DataRow.Item("FeatureBlockExpr") = Strings.nulv(FeatureBlockExpr, "")
            DataRow.Item("ValueScale") = Strings.nulv(ValueScale, -999)
            DataRow.Item("LogScale") = LogScale
            DataRow.Item("RelativeScale") = RelativeScale
            DataRow.Item("dx") = Strings.nulv(dx, -999)
            DataRow.Item("dy") = Strings.nulv(dy, -999)
            DataRow.Item("dz") = Strings.nulv(dz, -999)
            DataRow.Item("XWidth") = Strings.nulv(XWidth, -999)
            DataRow.Item("YWidth") = Strings.nulv(YWidth, -999)
            DataRow.Item("ZHeight") = Strings.nulv(ZHeight, -999)
            ' Colors are stored as their ARGB integer, so opaque red is written as -65536.
            DataRow.Item("FeatureColor") = FeatureColor.ToArgb
            DataRow.Item("FeatureOpacity") = Strings.nulv(FeatureOpacity, -999)
            DataRow.Item("FeatureMaterial") = Strings.nulv(FeatureMaterial, "")
            DataRow.Item("FeatureMaterialScale") = Strings.nulv(FeatureMaterialScale, -999)
            DataRow.Item("FeatureLineType") = Strings.nulv(FeatureLineType, "")
            DataRow.Item("FeatureLineWeight") = Strings.nulv(FeatureLineWeight, "")
            DataRow.Item("FeatureBlock") = Strings.nulv(FeatureBlock, "")
            DataRow.Item("AllowBlockCreate") = AllowBlockCreate
            DataRow.Item("SurfaceType") = SurfaceType
            DataRow.Item("SurfaceMaxLength") = Strings.nulv(SurfaceMaxLength, -999)
            DataRow.Item("SurfaceMinAngle") = Strings.nulv(SurfaceMinAngle, -999)
            DataRow.Item("SurfacePersist") = SurfacePersist
            DataRow.Item("SurfaceDisplayPoints") = SurfaceDisplayPoints
            ' The contour settings and the five text settings below write their own columns into
            ' this same row.
            MajorContours.Save(DataRow)
            MinorContours.Save(DataRow)
            DataRow.Item("MapActive") = MapActive
            DataRow.Item("MapId") = Strings.nulv(MapId, Guid.Empty)
            DataRow.Item("MapNx") = Strings.nulv(MapNx, -999)
            DataRow.Item("MapNy") = Strings.nulv(MapNy, -999)
            DataRow.Item("ProjectionExpr") = Strings.nulv(ProjectionExpr, "")
            DataRow.Item("GridActive") = GridActive
            DataRow.Item("GridMinValue") = Strings.nulv(GridMinValue, -999)
            DataRow.Item("GridMaxValue") = Strings.nulv(GridMaxValue, -999)
            DataRow.Item("GridInterval") = Strings.nulv(GridInterval, -999)
            DataRow.Item("GridColor") = GridColor.ToArgb
            DataRow.Item("GridLineType") = Strings.nulv(GridLineType, "")
            DataRow.Item("GridLineWeight") = Strings.nulv(GridLineWeight, -999)
            DataRow.Item("GridTextHeight") = Strings.nulv(GridTextHeight, -999)
            DataRow.Item("CategoryActive") = CategoryActive
            DataRow.Item("CategoryType") = CategoryType
            DataRow.Item("CategoryMask") = Strings.nulv(CategoryMask, "")
            DataRow.Item("CategoryMaxItems") = Strings.nulv(CategoryMaxItems, -999)
            DataRow.Item("CategoryPaletteId") = Strings.nulv(CategoryPaletteId, Guid.Empty)
            DataRow.Item("CategoryMerge") = CategoryMerge
            DataRow.Item("IncludeInSections") = IncludeInSections
            DataRow.Item("TextDisplayType") = TextDisplayType
            Text1.Save(DataRow)
            Text2.Save(DataRow)
            Text3.Save(DataRow)
            Text4.Save(DataRow)
            Text5.Save(DataRow)
            DataRow.Item("RelativeTextScale") = RelativeTextScale
            DataRow.Item("FormRelationId") = Strings.nulv(FormRelationId, Guid.Empty)
            DataRow.Item("AddData") = AddData
            DataRow.Item("KeyColumn") = Strings.nulv(KeyColumn, "")
            DataRow.Item("TitleMask") = Strings.nulv(TitleMask, "")
            DataRow.Item("DataColumn1") = Strings.nulv(DataColumn1, "")
            DataRow.Item("DataColumn2") = Strings.nulv(DataColumn2, "")
            DataRow.Item("DataColumn3") = Strings.nulv(DataColumn3, "")
            DataRow.Item("DataColumn4") = Strings.nulv(DataColumn4, "")
            DataRow.Item("DataColumn5") = Strings.nulv(DataColumn5, "")
            DataRow.Item("AddSnap") = AddSnap
            DataRow.Item("DBEdit") = DBEdit
            DataRow.Item("InsertExpr") = Strings.nulv(InsertExpr, "")
            DataRow.Item("UpdateExpr") = Strings.nulv(UpdateExpr, "")
            DataRow.Item("DeleteExpr") = Strings.nulv(DeleteExpr, "")
            DataRow.Item("SaveExpr") = Strings.nulv(SaveExpr, "")
            ' Runs only after every column above has been written.
            UpdateReferenceRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a feature on the same MBlock from a full copy of this row. It then gives the copy a
    ''' new FeatureId and appends " Copy" to its name, so "Roads" becomes "Roads Copy". On any
    ''' exception the result is Nothing.
    ''' </summary>
    Public Function Copy() As mFeature
        Dim S As String = ""
        Try
            Copy = New mFeature(MBlock)
            ' ItemArray copies values by column position, so the new row's table must have the
            ' same column layout as this one.
            Copy.DataRow.ItemArray = DataRow.ItemArray
            ' Loading here fills the copy's properties from the copied values. Without it, the
            ' UpdateRow call below would write the new instance's initial properties over the
            ' copied row.
            Copy.Load(Copy.DataRow)
            Copy.FeatureId = Guid.NewGuid
            Copy.Feature = Feature & " Copy"
            ' Writes the new id and name into the copy's row, so the row no longer carries the
            ' original FeatureId.
            Copy.UpdateRow()
            Return Copy
        Catch ex As Exception
            MsgBox(ex.ToString)
            Copy = Nothing
        End Try
    End Function
    Public Sub Delete()
        Try
            ' Under ADO.NET rules, a row that was only added is removed at once. Any other row is
            ' marked Deleted until changes are accepted or saved.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writing the row first means unsaved property edits are included when the whole dataset is
    ''' saved.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        MBuilder.MBuilderDataSet.Save()
    End Sub
    ''' <summary>
    ''' Returns a predicate that captures the given id, for use with calls such as
    ''' List.Find(mFeature.FindByFeatureId(id)).
    ''' </summary>
    Public Shared Function FindByFeatureId(FeatureId As Guid) As Predicate(Of mFeature)
        Return Function(x As mFeature) x.FeatureId = FeatureId
    End Function
    ''' <summary>
    ''' Makes sure the parent table and the data table exist in MBuilder.DSet, loading each through
    ''' its matching mTable when it is missing. It then caches them as PTab and DTab for Add. Reload
    ''' is passed on only when a table has to be loaded here.
    ''' </summary>
    Public Sub LoadData(Optional Reload As Boolean = False)
        Try
            If ParentTable <> "" Then
                If IsNothing(MBuilder.DSet.Tables(ParentTable)) Then
                    ' Only active mTables are searched, in Sequence order. The first whose Table
                    ' matches the name wins, and the match ignores case.
                    For Each T As mTable In (From I As mTable In MBuilder.MTables Where I.Active Order By I.Sequence)
                        If T.Table = ParentTable Then
                            T.LoadData(Reload)
                            Exit For
                        End If
                    Next
                End If
            End If
            ' If nothing loaded a table by that name, the DataTableCollection indexer returns
            ' Nothing. PTab then stays empty, which changes the branch Add takes.
            If ParentTable <> "" Then PTab = MBuilder.DSet.Tables(ParentTable)
            If DataTable <> "" Then
                For Each T As mTable In (From I As mTable In MBuilder.MTables Where I.Active Order By I.Sequence)
                    If T.Table = DataTable Then
                        ' MTable is set whenever a matching entry is found, even if its table was
                        ' already in the dataset.
                        Me.MTable = T
                        If IsNothing(MBuilder.DSet.Tables(DataTable)) Then T.LoadData(Reload)
                        Exit For
                    End If
                Next
            End If
            If DataTable <> "" Then DTab = MBuilder.DSet.Tables(DataTable)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Picks rows according to which tables LoadData resolved. With a data table only, all its rows
    ''' are added with no parent row. With both tables, each parent row's children are added. With
    ''' no data table, each active category adds itself in Sequence order.
    ''' </summary>
    Public Sub Add(Model As devDept.Eyeshot.Model)
        Try
            If IsNothing(PTab) And Not IsNothing(DTab) Then
                ' Select with no filter returns every row of DTab.
                Add(Model, Nothing, DTab.Select)
            ElseIf Not IsNothing(PTab) And Not IsNothing(DTab) Then
                For Each PRow As DataRow In PTab.Rows
                    ' The relation name joins the two table names, so ParentTable "Holes" with
                    ' DataTable "Assays" uses the relation "Holes - Assays". If no such relation
                    ' exists, GetChildRows throws, and the remaining parent rows are skipped.
                    Add(Model, PRow, PRow.GetChildRows(ParentTable & " - " & DataTable))
                Next
            Else
                ' Reached whenever DTab is Nothing, whether or not PTab was resolved.
                For Each Category As mCategory In (From X As mCategory In MCategories Where X.Active Order By X.Sequence)
                    Category.Add(Model)
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
