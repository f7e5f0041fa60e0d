Option Compare Text
Imports Utilities.Strings
Imports DBUtilities
Imports MetaDataUtilities2

''' <summary>
''' A layer series (a row of LayerSeries): the geological units a project classifies its samples and
''' strata into, with the grain-size classifications of the series (ClassGroup = Series). Check*
''' choose which parameters the classification of a sample compares with the layer ranges;
''' CaseDependent makes the search texts case-sensitive. Built either from the database by SeriesId,
''' in the way Syntax is, or from a row of a PointDataSet that already holds the series.
''' </summary>
Public Class LayerSeries
    Inherits PointObject

    Public Property SeriesId As Guid
    Public Property Series As String
    Public Property Description As String
    Public Property CaseDependent As Boolean
    Public Property CheckClayf As Boolean
    Public Property CheckSiltf As Boolean
    Public Property CheckSandf As Boolean
    Public Property CheckGravelf As Boolean
    Public Property CheckStonef As Boolean
    Public Property CheckMC As Boolean
    Public Property CheckIP As Boolean
    Public Property CheckUW As Boolean
    Public Property CheckBDen As Boolean
    Public Property CheckUc As Boolean
    Public Property CheckD50 As Boolean
    Public Property CheckFrost As Boolean
    Public Layers As New List(Of Layer)
    Public GrainSizeClassifications As New List(Of GrainSizeClassification)
    Public DSet As DataSet
    Public LayerSeriesTable As dbTable
    Public LayerSeriesTab As DataTable
    Public LayersTable As dbTable
    Public LayersTab As DataTable
    Public GrainSizeClassificationsTable As dbTable
    Public GrainSizeClassificationsDataTab As DataTable
    Public GrainSizeClassificationValuesTable As dbTable
    Public GrainSizeClassificationValuesDataTab As DataTable
    Public PointDataSet As PointDataSet
    Private ConnectData As String
    Private MetaDatabase As metaDB = Nothing

    Public Sub New(ConnectData As String, SeriesId As Guid, Optional MetaDB As metaDB = Nothing)
        Try
            Me.ConnectData = ConnectData
            Me.MetaDatabase = MetaDB
            Me.SeriesId = SeriesId
            LoadData()
            If Not IsNothing(LayerSeriesTab) AndAlso LayerSeriesTab.Rows.Count > 0 Then Load(LayerSeriesTab.Rows(0))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A series from the layer tables already in a PointDataSet.
    ''' </summary>
    Public Sub New(PointDataSet As PointDataSet, DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            LayerSeriesTab = PointDataSet.LayerSeriesDataTab
            LayersTab = PointDataSet.LayersDataTab
            GrainSizeClassificationsDataTab = PointDataSet.GrainSizeClassificationsDataTab
            GrainSizeClassificationValuesDataTab = PointDataSet.GrainSizeClassificationValuesDataTab
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A series from a row of a LayerSeries table alone, without its layers.
    ''' </summary>
    Public Sub New(DataRow As DataRow)
        Load(DataRow)
    End Sub

    ''' <summary>
    ''' Adds a new series row to the PointDataSet's LayerSeries table, with a new SeriesId.
    ''' </summary>
    Public Sub New(PointDataSet As PointDataSet)
        Me.New(PointDataSet, PointDataSet.LayerSeriesDataTab.NewRow)
        Try
            SeriesId = Guid.NewGuid
            UpdateRow()
            LayerSeriesTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the other series' row into this one and reloads it with its layers.
    ''' </summary>
    Public Sub Copy(LayerSeries As LayerSeries, Optional OverwriteIfNull As Boolean = False)
        Try
            dbMisc.CopyDataRow(LayerSeries.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the series' columns and builds its layers (by SeriesId, in Sequence order) and its
    ''' grain-size classifications (by ClassGroup).
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            SeriesId = nz(DataRow("SeriesId"), Guid.Empty)
            Series = nz(DataRow("Series"), "")
            Description = nz(DataRow("Description"), "")
            CaseDependent = nz(DataRow("CaseDependent"), False)
            CheckClayf = nz(DataRow("CheckClayf"), False)
            CheckSiltf = nz(DataRow("CheckSiltf"), False)
            CheckSandf = nz(DataRow("CheckSandf"), False)
            CheckGravelf = nz(DataRow("CheckGravelf"), False)
            CheckStonef = nz(DataRow("CheckStonef"), False)
            CheckMC = nz(DataRow("CheckMC"), False)
            CheckIP = nz(DataRow("CheckIP"), False)
            CheckUW = nz(DataRow("CheckUW"), False)
            CheckBDen = nz(DataRow("CheckBDen"), False)
            CheckUc = nz(DataRow("CheckUc"), False)
            CheckD50 = nz(DataRow("CheckD50"), False)
            CheckFrost = nz(DataRow("CheckFrost"), False)

            Layers.Clear()
            If Not IsNothing(LayersTab) Then
                For Each Row As DataRow In LayersTab.Select("SeriesId = '" & SeriesId.ToString & "'", "Sequence")
                    Layers.Add(New Layer(Me, Row))
                Next
            End If
            LoadSubLayers()

            GrainSizeClassifications.Clear()
            If Not IsNothing(GrainSizeClassificationsDataTab) Then
                For Each Row As DataRow In GrainSizeClassificationsDataTab.Rows
                    If Row.RowState <> DataRowState.Deleted AndAlso nz(Row("ClassGroup"), "") = Series Then
                        GrainSizeClassifications.Add(New GrainSizeClassification(Me, Row))
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills each layer's SubLayers with the layers whose ParentId is its LayerId.
    ''' </summary>
    Public Sub LoadSubLayers()
        For Each Layer As Layer In Layers
            Layer.SubLayers.Clear()
            Layer.SubLayers.AddRange(Layers.FindAll(Function(L As Layer) L.ParentId = Layer.LayerId AndAlso L.ParentId <> Guid.Empty))
        Next
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow("SeriesId") = nulv(SeriesId, Guid.Empty)
            DataRow("Series") = nulv(Series, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("CaseDependent") = CaseDependent
            DataRow("CheckClayf") = CheckClayf
            DataRow("CheckSiltf") = CheckSiltf
            DataRow("CheckSandf") = CheckSandf
            DataRow("CheckGravelf") = CheckGravelf
            DataRow("CheckStonef") = CheckStonef
            DataRow("CheckMC") = CheckMC
            DataRow("CheckIP") = CheckIP
            DataRow("CheckUW") = CheckUW
            DataRow("CheckBDen") = CheckBDen
            DataRow("CheckUc") = CheckUc
            DataRow("CheckD50") = CheckD50
            DataRow("CheckFrost") = CheckFrost
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the layer tables and keeps the rows of this series; the others leave the tables
    ''' unchanged (Remove), so Save never touches them. The values are picked in memory, so the SQL
    ''' carries none.
    ''' </summary>
    Public Sub LoadData()
        Dim ErrMsg As String = ""
        Try
            DSet = New DataSet
            LayerSeriesTable = New dbTable(ConnectData, "SELECT LayerSeries.* FROM LayerSeries", "LayerSeries", True, False, ErrMsg)
            LayerSeriesTab = LayerSeriesTable.DataTable
            LayersTable = New dbTable(ConnectData, "SELECT Layers.* FROM Layers ORDER BY Layers.Sequence", "Layers", True, False, ErrMsg)
            LayersTab = LayersTable.DataTable
            GrainSizeClassificationsTable = New dbTable(ConnectData, "SELECT GrainSizeClassifications.* FROM GrainSizeClassifications ORDER BY GrainSizeClassifications.Sequence", "GrainSizeClassifications", True, False, ErrMsg)
            GrainSizeClassificationsDataTab = GrainSizeClassificationsTable.DataTable
            GrainSizeClassificationValuesTable = New dbTable(ConnectData, "SELECT GrainSizeClassificationValues.* FROM GrainSizeClassificationValues", "GrainSizeClassificationValues", True, False, ErrMsg)
            GrainSizeClassificationValuesDataTab = GrainSizeClassificationValuesTable.DataTable

            If Not IsNothing(LayerSeriesTab) Then
                KeepRows(LayerSeriesTab, Function(Row) nz(Row("SeriesId"), Guid.Empty) = SeriesId)
            End If
            Dim SeriesName As String = ""
            If Not IsNothing(LayerSeriesTab) AndAlso LayerSeriesTab.Rows.Count > 0 Then SeriesName = nz(LayerSeriesTab.Rows(0)("Series"), "")
            If Not IsNothing(LayersTab) Then KeepRows(LayersTab, Function(Row) nz(Row("SeriesId"), Guid.Empty) = SeriesId)
            If Not IsNothing(GrainSizeClassificationsDataTab) Then KeepRows(GrainSizeClassificationsDataTab, Function(Row) nz(Row("ClassGroup"), "") = SeriesName)

            If Not IsNothing(MetaDatabase) Then
                If Not IsNothing(LayerSeriesTab) Then MetaDatabase.RepairDataTable(LayerSeriesTab, "")
                If Not IsNothing(LayersTab) Then MetaDatabase.RepairDataTable(LayersTab, "")
                If Not IsNothing(GrainSizeClassificationsDataTab) Then MetaDatabase.RepairDataTable(GrainSizeClassificationsDataTab, "")
                If Not IsNothing(GrainSizeClassificationValuesDataTab) Then MetaDatabase.RepairDataTable(GrainSizeClassificationValuesDataTab, "")
            End If
            For Each Tab As DataTable In {LayerSeriesTab, LayersTab, GrainSizeClassificationsDataTab, GrainSizeClassificationValuesDataTab}
                If Not IsNothing(Tab) Then DSet.Tables.Add(Tab)
            Next
            ' GrainSizeClassification reads its values through this relation.
            If Not IsNothing(GrainSizeClassificationsDataTab) AndAlso Not IsNothing(GrainSizeClassificationValuesDataTab) Then
                DSet.Relations.Add("GrainSizeClassificationValues", GrainSizeClassificationsDataTab.Columns("GrainSizeClassId"), GrainSizeClassificationValuesDataTab.Columns("GrainSizeClassId"), False)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Shared Sub KeepRows(Table As DataTable, Keep As Func(Of DataRow, Boolean))
        For Each Row As DataRow In Table.Rows.Cast(Of DataRow).ToList
            If Not Keep(Row) Then Table.Rows.Remove(Row)
        Next
    End Sub

    ''' <summary>
    ''' Writes the series, its layers and its classifications, parents first.
    ''' </summary>
    Public Sub Save()
        Dim ErrMsg As String = ""
        Try
            If Not IsNothing(DataRow) Then UpdateRow()
            For Each Layer As Layer In Layers
                Layer.UpdateRow()
            Next
            If Not IsNothing(LayerSeriesTable) Then LayerSeriesTable.Save(ErrMsg)
            If Not IsNothing(LayersTable) Then LayersTable.Save(ErrMsg)
            If Not IsNothing(GrainSizeClassificationsTable) Then GrainSizeClassificationsTable.Save(ErrMsg)
            If Not IsNothing(GrainSizeClassificationValuesTable) Then GrainSizeClassificationValuesTable.Save(ErrMsg)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Shared Function FindBySeriesId(SeriesId As Guid) As Predicate(Of LayerSeries)
        Return Function(LayerSeries As LayerSeries) LayerSeries.SeriesId = SeriesId
    End Function
End Class
