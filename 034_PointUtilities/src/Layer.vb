' Wraps one DataRow of its series' Layers table as typed properties, with Load and UpdateRow
' copying every column in both directions and -999, Guid.Empty or "" standing for empty columns. A
' layer is built either around an existing row, which LayerSeries.Load does for each row of the
' series, or as a new row that this class adds to both the series' table and its Layers list.
' SubLayers, and with it sLayer, is filled from outside by LayerSeries.LoadSubLayers. The two
' shared functions return predicates for searching a List(Of Layer).
Option Compare Text
Imports Utilities.Strings

''' <summary>
''' One layer (geological unit) of a layer series, a row of Layers. Key is the short code written on
''' logs and sent to Jupiter, Search, SearchFrost and SearchCACode the texts that pick the layer from a sample
''' description, Color its colour (ARGB integer in the row). The numeric columns are the layer's
''' parameter ranges (1 = lower, 2 = upper) that the classification checks and the CPT interpretation
''' read. SubLayers are the layers of the same series whose ParentId is this layer.
''' </summary>
Public Class Layer
    Inherits PointObject

    ''' <summary>
    ''' Key of the row; other layers become SubLayers of this one when their ParentId equals this
    ''' value.
    ''' </summary>
    Public Property LayerId As Guid
    Public Property SeriesId As Guid
    Public Property Layer As String
    Public Property Key As String
    Public Property Description As String
    Public Property Search As String
    Public Property SearchFrost As String
    Public Property SearchCACode As String
    Public Property bah As String
    Public Property Sequence As Integer
    Public Property SoilTypeId As Integer
    ''' <summary>
    ''' BDen, UW and SoilTypeId are the single values CPTSetting.CloneInert lays over a project's
    ''' settings.
    ''' </summary>
    Public Property BDen As Single
    Public Property BDen1 As Single
    Public Property BDen2 As Single
    Public Property UW As Single
    Public Property UW1 As Single
    Public Property UW2 As Single
    Public Property Clayf1 As Single
    Public Property Clayf2 As Single
    Public Property Siltf1 As Single
    Public Property Siltf2 As Single
    Public Property Sandf1 As Single
    Public Property Sandf2 As Single
    Public Property Gravelf1 As Single
    Public Property Gravelf2 As Single
    Public Property Stonef1 As Single
    Public Property Stonef2 As Single
    Public Property MC1 As Single
    Public Property MC2 As Single
    Public Property Ip1 As Single
    Public Property IP2 As Single
    Public Property UC1 As Single
    Public Property UC2 As Single
    Public Property VolCoef As Single
    Public Property D50Central As Double
    Public Property D50Lower As Double
    Public Property D50Upper As Double
    Public Property KValueCentral As Double
    Public Property KValueLower As Double
    Public Property KValueUpper As Double
    ''' <summary>
    ''' Guid.Empty means no parent; LayerSeries.LoadSubLayers excludes such layers when building
    ''' SubLayers.
    ''' </summary>
    Public Property ParentId As Guid
    ''' <summary>True for a symbol layer: one that other layers of the series have as parent (LoadSubLayers).</summary>
    Public ReadOnly Property sLayer As Boolean
        Get
            ' Only as current as the last LoadSubLayers run: a layer built or given a new ParentId
            ' since then reports False until the series runs it again.
            Return SubLayers.Count > 0
        End Get
    End Property
    ''' <summary>The symbol layer this layer belongs to (its ParentId).</summary>
    Public ReadOnly Property sLayerId As Guid
        Get
            ' Guid.Empty when the layer has no parent.
            Return ParentId
        End Get
    End Property
    Public Property Color As Color
    Public Series As LayerSeries
    ''' <summary>
    ''' Never filled by this class. It starts empty, so sLayer is False for a layer until its series
    ''' fills it.
    ''' </summary>
    Public SubLayers As New List(Of Layer)

    ''' <summary>
    ''' Wraps a row that already exists. Unlike the other constructor, it does not add the layer to
    ''' Series.Layers; LayerSeries.Load adds it after construction.
    ''' </summary>
    Public Sub New(Series As LayerSeries, DataRow As DataRow)
        Try
            Me.Series = Series
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a new layer row to the series.
    ''' </summary>
    Public Sub New(Series As LayerSeries)
        ' Load on the blank row first sets every property to its empty value, such as -999, "" and
        ' Color.Empty for a row without column defaults. The new LayerId and the series' SeriesId
        ' then replace the empty ids, UpdateRow writes everything into the row, and the row joins
        ' the table and the list. The layer's place in any SubLayers waits for LoadSubLayers.
        Try
            Me.Series = Series
            DataRow = Series.LayersTab.NewRow
            Load(DataRow)
            LayerId = Guid.NewGuid
            SeriesId = Series.SeriesId
            UpdateRow()
            Series.LayersTab.Rows.Add(DataRow)
            Series.Layers.Add(Me)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the other layer's row into this one and reloads.
    ''' </summary>
    Public Sub Copy(Layer As Layer, Optional OverwriteIfNull As Boolean = False)
        Try
            ' The other layer's row is copied into this one's, with OverwriteIfNull passed on.
            ' Load then replaces every property, including edits not yet written by UpdateRow.
            DBUtilities.dbMisc.CopyDataRow(Layer.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A column missing from the table throws, and the handler leaves every later property as it
    ''' was.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            LayerId = nz(DataRow.Item("LayerId"), Guid.Empty)
            SeriesId = nz(DataRow.Item("SeriesId"), Guid.Empty)
            Layer = nz(DataRow.Item("Layer"), "")
            Key = nz(DataRow.Item("Key"), "")
            Description = nz(DataRow.Item("Description"), "")
            Search = nz(DataRow.Item("Search"), "")
            SearchFrost = nz(DataRow.Item("SearchFrost"), "")
            SearchCACode = nz(DataRow.Item("SearchCACode"), "")
            bah = nz(DataRow.Item("bah"), "")
            Sequence = nz(DataRow.Item("Sequence"), -999)
            SoilTypeId = nz(DataRow.Item("SoilTypeId"), -999)
            BDen = nz(DataRow.Item("BDen"), -999)
            BDen1 = nz(DataRow.Item("BDen1"), -999)
            BDen2 = nz(DataRow.Item("BDen2"), -999)
            UW = nz(DataRow.Item("UW"), -999)
            UW1 = nz(DataRow.Item("UW1"), -999)
            UW2 = nz(DataRow.Item("UW2"), -999)
            Clayf1 = nz(DataRow.Item("Clayf1"), -999)
            Clayf2 = nz(DataRow.Item("Clayf2"), -999)
            Siltf1 = nz(DataRow.Item("Siltf1"), -999)
            Siltf2 = nz(DataRow.Item("Siltf2"), -999)
            Sandf1 = nz(DataRow.Item("Sandf1"), -999)
            Sandf2 = nz(DataRow.Item("Sandf2"), -999)
            Gravelf1 = nz(DataRow.Item("Gravelf1"), -999)
            Gravelf2 = nz(DataRow.Item("Gravelf2"), -999)
            Stonef1 = nz(DataRow.Item("Stonef1"), -999)
            Stonef2 = nz(DataRow.Item("Stonef2"), -999)
            MC1 = nz(DataRow.Item("MC1"), -999)
            MC2 = nz(DataRow.Item("MC2"), -999)
            Ip1 = nz(DataRow.Item("Ip1"), -999)
            IP2 = nz(DataRow.Item("IP2"), -999)
            UC1 = nz(DataRow.Item("UC1"), -999)
            UC2 = nz(DataRow.Item("UC2"), -999)
            VolCoef = nz(DataRow.Item("VolCoef"), -999)
            D50Central = nz(DataRow.Item("D50Central"), -999)
            D50Lower = nz(DataRow.Item("D50Lower"), -999)
            D50Upper = nz(DataRow.Item("D50Upper"), -999)
            KValueCentral = nz(DataRow.Item("KValueCentral"), -999)
            KValueLower = nz(DataRow.Item("KValueLower"), -999)
            KValueUpper = nz(DataRow.Item("KValueUpper"), -999)
            ParentId = nz(DataRow.Item("ParentId"), Guid.Empty)
            ' An empty Color column gives Color.Empty; otherwise the stored integer is read as
            ' ARGB, so &HFFFF0000 would give opaque red.
            If IsDBNull(DataRow.Item("Color")) Then
                Color = Color.Empty
            Else
                Color = Color.FromArgb(DataRow.Item("Color"))
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of Load for every column, passing nulv the same empty value Load falls back to.
    ''' Requires DataRow to be set.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow.Item("LayerId") = nulv(LayerId, Guid.Empty)
            DataRow.Item("SeriesId") = nulv(SeriesId, Guid.Empty)
            DataRow.Item("Layer") = nulv(Layer, "")
            DataRow.Item("Key") = nulv(Key, "")
            DataRow.Item("Description") = nulv(Description, "")
            DataRow.Item("Search") = nulv(Search, "")
            DataRow.Item("SearchFrost") = nulv(SearchFrost, "")
            DataRow.Item("SearchCACode") = nulv(SearchCACode, "")
            DataRow.Item("bah") = nulv(bah, "")
            DataRow.Item("Sequence") = nulv(Sequence, -999)
            DataRow.Item("SoilTypeId") = nulv(SoilTypeId, -999)
            DataRow.Item("BDen") = nulv(BDen, -999)
            DataRow.Item("BDen1") = nulv(BDen1, -999)
            DataRow.Item("BDen2") = nulv(BDen2, -999)
            DataRow.Item("UW") = nulv(UW, -999)
            DataRow.Item("UW1") = nulv(UW1, -999)
            DataRow.Item("UW2") = nulv(UW2, -999)
            DataRow.Item("Clayf1") = nulv(Clayf1, -999)
            DataRow.Item("Clayf2") = nulv(Clayf2, -999)
            DataRow.Item("Siltf1") = nulv(Siltf1, -999)
            DataRow.Item("Siltf2") = nulv(Siltf2, -999)
            DataRow.Item("Sandf1") = nulv(Sandf1, -999)
            DataRow.Item("Sandf2") = nulv(Sandf2, -999)
            DataRow.Item("Gravelf1") = nulv(Gravelf1, -999)
            DataRow.Item("Gravelf2") = nulv(Gravelf2, -999)
            DataRow.Item("Stonef1") = nulv(Stonef1, -999)
            DataRow.Item("Stonef2") = nulv(Stonef2, -999)
            DataRow.Item("MC1") = nulv(MC1, -999)
            DataRow.Item("MC2") = nulv(MC2, -999)
            DataRow.Item("Ip1") = nulv(Ip1, -999)
            DataRow.Item("IP2") = nulv(IP2, -999)
            DataRow.Item("UC1") = nulv(UC1, -999)
            DataRow.Item("UC2") = nulv(UC2, -999)
            DataRow.Item("VolCoef") = nulv(VolCoef, -999)
            DataRow.Item("D50Central") = nulv(D50Central, -999)
            DataRow.Item("D50Lower") = nulv(D50Lower, -999)
            DataRow.Item("D50Upper") = nulv(D50Upper, -999)
            DataRow.Item("KValueCentral") = nulv(KValueCentral, -999)
            DataRow.Item("KValueLower") = nulv(KValueLower, -999)
            DataRow.Item("KValueUpper") = nulv(KValueUpper, -999)
            DataRow.Item("ParentId") = nulv(ParentId, Guid.Empty)
            ' Color.Empty has the ARGB value 0, so 0 is what reaches nulv for a layer without a
            ' colour.
            DataRow.Item("Color") = nulv(Color.ToArgb, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Shared Function FindByLayerId(LayerId As Guid) As Predicate(Of Layer)
        ' The returned lambda captures LayerId, so it can be handed to List.Find, FindAll or
        ' FindIndex on any List(Of Layer).
        Return Function(Layer As Layer) Layer.LayerId = LayerId
    End Function

    ''' <summary>
    ''' Matches on Key, the code a Jupiter rock symbol is compared with (case-insensitive here).
    ''' </summary>
    Public Shared Function FindByLayer(Key As String) As Predicate(Of Layer)
        ' The = here follows Option Compare Text at the top of this file, not the series'
        ' CaseDependent setting.
        Return Function(Layer As Layer) Layer.Key = Key
    End Function
End Class
