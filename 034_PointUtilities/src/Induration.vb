' Represents one induration record that belongs to a Sample, backed by a row of the Point's
' IndurationsDataTab, and works out depths from the sample's Depth1. Constructors take the owning
' Point and Project from Sample.Point and Sample.Point.Project, then either wrap an existing row
' or create, key and add a new one. Load copies columns into the properties, while UpdateRow and
' UpdateRowKeys write them back. Save pushes the properties into the row, then asks the Project's
' PointDataSet to save. Each method catches and shows its own errors, except Save, which has no
' handler.
Imports DBUtilities
Imports Utilities

Public Class Induration

    Inherits PointObject

    ''' <summary>
    ''' The constructors set Project, Point and Sample together, reading Point and Project through
    ''' Sample. If Sample has no Point, construction stops at that step.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public Sample As Sample

    Public Property SampleId() As Guid
        Get
            Return _SampleId
        End Get
        Set(ByVal value As Guid)
            _SampleId = value
        End Set
    End Property
    Public _SampleId As Guid

    Public Property ValueId() As Guid
        Get
            Return _ValueId
        End Get
        Set(ByVal value As Guid)
            _ValueId = value
        End Set
    End Property
    Public _ValueId As Guid

    Public Property Distance() As Single
        Get
            Return _Distance
        End Get
        Set(ByVal value As Single)
            _Distance = value
        End Set
    End Property
    Public _Distance As Single

    Public Property Length() As Single
        Get
            Return _Length
        End Get
        Set(ByVal value As Single)
            _Length = value
        End Set
    End Property
    Public _Length As Single


    Public Property V1() As Integer
        Get
            Return _V1
        End Get
        Set(ByVal value As Integer)
            _V1 = value
        End Set
    End Property
    Public _V1 As Integer
    Public Property V2() As Integer
        Get
            Return _V2
        End Get
        Set(ByVal value As Integer)
            _V2 = value
        End Set
    End Property
    Public _V2 As Integer
    Public Property VCode() As String
        Get
            Return _VCode
        End Get
        Set(ByVal value As String)
            _VCode = value
        End Set
    End Property
    Public _VCode As String
    Public Property TestLayerId() As Guid
        Get
            Return _TestLayerId
        End Get
        Set(ByVal value As Guid)
            _TestLayerId = value
        End Set
    End Property
    Public _TestLayerId As Guid

    Public Property DataSourceId() As Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal value As Guid)
            _DataSourceId = value
        End Set
    End Property
    Public _DataSourceId As Guid


    ''' <summary>
    ''' Wraps an existing row and reads it as it is. The row is not added to a table here.
    ''' </summary>
    Public Sub New(ByVal Sample As Sample, ByVal DataRow As DataRow)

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

    Public Sub New(ByVal Sample As Sample)
        Try


            Me.Sample = Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project

            ' Load runs on the fresh row before the keys are set. The column defaults reach the
            ' fields first, and the new SampleId and ValueId are not overwritten afterwards.
            DataRow = Me.Point.PointDataSet.IndurationsDataTab.NewRow
            Load(DataRow)
            SampleId = Sample.SampleId
            ' Each new record gets a fresh ValueId, while SampleId ties it to the owning sample.
            ValueId = Guid.NewGuid
            UpdateRow()
            Me.Point.PointDataSet.IndurationsDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The current keys are saved first because CopyDataRow may replace the key columns, and Load
    ''' then reads them into the fields. With KeepKey set, the saved keys are restored and written
    ''' back through UpdateRowKeys alone. The row keeps its identity, and every other copied column
    ''' stays as copied.
    ''' </summary>
    Public Sub Copy(ByVal Induration As Induration, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            Dim SaveSampleId As Guid = SampleId
            Dim SaveValueId As Guid = ValueId

            dbMisc.CopyDataRow(Induration.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
            If KeepKey Then
                SampleId = SaveSampleId
                ValueId = SaveValueId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes DataSourceId straight to its column, so this change reaches the row without
    ''' UpdateRow. Other unsaved property edits are not written.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' The parameter hides the inherited DataRow, so fields come from whichever row is passed. That
    ''' row need not be the backing row that UpdateRow writes to.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            SampleId = DirectCast(nz(DataRow("SampleId"), Guid.Empty), Guid)
            ValueId = DirectCast(nz(DataRow("ValueId"), Guid.Empty), Guid)
            Distance = CSng(nz(DataRow("Distance"), -999))
            Length = CSng(nz(DataRow("Length"), -999))
            ' CInt rounds a stored value that is not a whole number to the nearest integer, with
            ' halves going to the even neighbour, rather than truncating it.
            V1 = CInt(nz(DataRow("V1"), -999))
            V2 = CInt(nz(DataRow("V2"), -999))
            VCode = CStr(nz(DataRow("VCode"), ""))
            TestLayerId = DirectCast(nz(DataRow("TestLayerId"), Guid.Empty), Guid)
            DataSourceId = DirectCast(nz(DataRow("DataSourceId"), Guid.Empty), Guid)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only the two key columns. Copy uses this to restore identity without touching the
    ''' copied data columns.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("SampleId") = nulv(SampleId, Guid.Empty)
            DataRow("ValueId") = nulv(ValueId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Public Sub UpdateRow()
        Try
            DataRow("SampleId") = nulv(SampleId, Guid.Empty)
            DataRow("ValueId") = nulv(ValueId, Guid.Empty)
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


    ''' <summary>
    ''' UpdateRow catches its own errors, so the dataset save still runs after a failed write.
    ''' Exceptions from Project.PointDataSet.Save are not caught here and reach the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Start depth is the sample's Depth1 plus Distance. With Depth1 = 2.0 and Distance = 0.3 this
    ''' gives 2.3. Any exception gives 0 after the message box.
    ''' </summary>
    Function Depth1() As Single
        Dim Depth As Single

        Try
            Depth = Sample.Depth1 + Distance

        Catch ex As Exception
            MsgBox(ex.ToString)
            Depth = 0
        End Try
        Return Depth
    End Function
    ''' <summary>
    ''' End depth adds Length to the start depth, so Length = 0.4 in the example above gives 2.7.
    ''' </summary>
    Function Depth2() As Single
        Dim Depth As Single

        Try
            Depth = Sample.Depth1 + Distance + Length

        Catch ex As Exception
            MsgBox(ex.ToString)
            Depth = 0
        End Try
        Return Depth
    End Function
    ''' <summary>
    ''' Midpoint depth. The 0.5 literal is a Double, so the sum is a Double until CSng narrows it.
    ''' The example gives 2.0 + 0.3 + 0.2 = 2.5.
    ''' </summary>
    Function Depth() As Single
        Dim MidDepth As Single

        Try
            MidDepth = CSng(Sample.Depth1 + Distance + 0.5 * Length)

        Catch ex As Exception
            MsgBox(ex.ToString)
            MidDepth = 0
        End Try
        Return MidDepth
    End Function
    ''' <summary>
    ''' Distances are Single, so the predicate compares within a 0.0001 tolerance instead of testing
    ''' equality. Searching for 1.25 matches a stored 1.25003 but not 1.2502.
    ''' </summary>
    Public Shared Function FindByDistance(ByVal Distance As Single) As Predicate(Of Induration)
        Return Function(Induration2) Math.Abs(Induration2.Distance - Distance) < 0.0001
    End Function


End Class
