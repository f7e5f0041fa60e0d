' Represents one fissure of a sample and mirrors a row of the point dataset's fissures table in
' typed fields. Load reads the row into the fields and UpdateRow writes them back. Save calls
' UpdateRow before saving the project's point dataset, so property edits reach the row only
' through UpdateRow, Save or SetDataSource. A fissure is placed by its Distance from the sample's
' Depth1 and by its Length, and the depth functions derive its depths from these. Most methods
' catch exceptions, show them in a message box and carry on, so callers are not told of the
' failure.
Imports DBUtilities.dbMisc
Imports Utilities

Partial Public Class Fissure
    Inherits PointObject

#Region "Variables"
    Public _SampleId As Guid
    Public _ValueId As Guid

    ''' <summary>
    ''' Distance is the offset added to Sample.Depth1, and Length is the extent added after it; the
    ''' depth functions below combine them.
    ''' </summary>
    Public _Distance As Single, _Length As Single
    Public _V1 As Integer, _V2 As Integer, _VCode As String
    Public _TestLayerId As Guid
    Public _DataSourceId As Guid
#End Region
#Region "Properties"
    Public Property SampleId As Guid
        Get
            Return _SampleId
        End Get
        Set(ByVal value As Guid)
            _SampleId = value
        End Set
    End Property

    Public Property ValueId As Guid
        Get
            Return _ValueId
        End Get
        Set(ByVal value As Guid)
            _ValueId = value
        End Set
    End Property

    Public Property Distance As Single
        Get
            Return _Distance
        End Get
        Set(ByVal value As Single)
            _Distance = value
        End Set
    End Property

    Public Property Length As Single
        Get
            Return _Length
        End Get
        Set(ByVal value As Single)
            _Length = value
        End Set
    End Property

    Public Property V1 As Integer
        Get
            Return _V1
        End Get
        Set(ByVal value As Integer)
            _V1 = value
        End Set
    End Property

    Public Property V2 As Integer
        Get
            Return _V2
        End Get
        Set(ByVal value As Integer)
            _V2 = value
        End Set
    End Property

    Public Property VCode As String
        Get
            Return _VCode
        End Get
        Set(ByVal value As String)
            _VCode = value
        End Set
    End Property

    Public Property TestLayerId As Guid
        Get
            Return _TestLayerId
        End Get
        Set(ByVal value As Guid)
            _TestLayerId = value
        End Set
    End Property

    Public Property DataSourceId As Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal value As Guid)
            _DataSourceId = value
        End Set
    End Property
#End Region
#Region "Objects"
    Public Project As Project
    Public Point As Point
    Public Sample As Sample
#End Region
#Region "New, Copy, Load"
    ''' <summary>
    ''' Wraps an existing row. Sample is set first because Point and Project are reached through it,
    ''' and only then are the row's values loaded.
    ''' </summary>
    Sub New(Sample As Sample, DataRow As System.Data.DataRow)
        Try
            Me.Sample = Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project

            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub New(Sample As Sample)
        Try
            Me.Sample = Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project

            ' The fresh row is loaded first, so each field takes its fallback value (-999, empty
            ' string or Guid.Empty) where the row holds nothing, before the keys are assigned.
            DataRow = Me.Point.PointDataSet.FissuresDataTab.NewRow
            Load(DataRow)

            SampleId = Sample.SampleId
            ValueId = Guid.NewGuid

            ' Keys are written into the row before the row is added to the table, so it enters the
            ' table with its SampleId and a new unique ValueId.
            UpdateRow()
            Me.Point.PointDataSet.FissuresDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub Copy(Fissure As Fissure, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            ' The current keys are saved before the copy, because the copied row's key columns can
            ' replace them once Load reloads the properties.
            Dim SampleId As Guid = Me.SampleId
            Dim ValueId As Guid = Me.ValueId

            CopyDataRow(Fissure.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)

            ' Only the properties get the old keys back; the row keeps the copied keys until
            ' UpdateRow or UpdateRowKeys writes them.
            If KeepKey = True Then
                Me.SampleId = SampleId
                Me.ValueId = ValueId
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            ' Sets the column directly as well, so the row matches the property without a full
            ' UpdateRow.
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub Load(DataRow As System.Data.DataRow)
        Try
            SampleId = nz(DataRow("SampleId"), Guid.Empty)
            ValueId = nz(DataRow("ValueId"), Guid.Empty)


            ' -999 is the fallback for missing numeric values, and UpdateRow passes the same -999
            ' to nulv, so both directions use one marker.
            Distance = nz(DataRow("Distance"), -999)
            Length = nz(DataRow("Length"), -999)
            V1 = nz(DataRow("V1"), -999)
            V2 = nz(DataRow("V2"), -999)

            VCode = nz(DataRow("VCode"), "")

            TestLayerId = nz(DataRow("TestLayerId"), Guid.Empty)
            DataSourceId = nz(DataRow("DataSourceId"), Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region
#Region "Key and Data Updates"
    ''' <summary>
    ''' Writes only the two key columns and leaves the value columns as they are.
    ''' </summary>
    Sub UpdateRowKeys()
        Try
            DataRow("SampleId") = nulv(Me.SampleId, Guid.Empty)
            DataRow("ValueId") = nulv(Me.ValueId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Sub UpdateRow()
        Try
            DataRow("SampleId") = nulv(Me.SampleId, Guid.Empty)
            DataRow("ValueId") = nulv(Me.ValueId, Guid.Empty)


            DataRow("Distance") = nulv(Distance, -999)
            DataRow("Length") = nulv(Length, -999)
            DataRow("V1") = nulv(V1, -999)
            DataRow("V2") = nulv(V2, -999)

            DataRow("VCode") = nulv(VCode, "")

            DataRow("TestLayerId") = nulv(TestLayerId, Guid.Empty)
            DataRow("DataSourceId") = nulv(DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region
#Region "Save and Delete"
    Sub Save()
        ' Pushes the properties into the row first, so edits not yet written are included in the
        ' save. Unlike most methods here, this one does not catch exceptions.
        UpdateRow()
        Me.Project.PointDataSet.Save(Nothing, Nothing)
    End Sub
    Sub Delete()
        Try
            ' Under ADO.NET, this marks the row deleted, and the row leaves the table when changes
            ' are accepted; a row that was added but never accepted is removed at once.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region
#Region "Properties"
    Public Function Depth1() As Single
        Try
            ' Example: Sample.Depth1 2.0 and Distance 0.3 give 2.3. On an error, 0 is returned
            ' after the message.
            Depth1 = Me.Sample.Depth1 + Distance
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 0
        End Try
    End Function
    Public Function Depth2() As Single
        Try
            ' With Length 0.1, the example above gives 2.4, the far end of the fissure.
            Depth2 = Me.Sample.Depth1 + Distance + Length
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 0
        End Try
    End Function
    Public Function Depth() As Single
        Try
            ' Midpoint of the fissure: 2.0 + 0.3 + 0.5 × 0.1 = 2.35.
            Depth = Me.Sample.Depth1 + Distance + 0.5 * Length
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 0
        End Try
    End Function
#End Region
#Region "Shared Functions"
    Public Shared Function FindByDistance(Distance As Single) As Predicate(Of Fissure)
        ' Matches within a tolerance of 0.0001 instead of by exact equality, since Single values
        ' may not compare equal. A fissure at 1.50005 matches a search for 1.5. Suited to
        ' List.Find and similar methods.
        Return Function(Fissure2 As Fissure) Math.Abs(Fissure2.Distance - Distance) < 0.0001
    End Function

#End Region
End Class
