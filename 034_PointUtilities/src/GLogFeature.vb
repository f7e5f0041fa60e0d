' Wraps one row of GLogFeaturesDataTab, in the data set of the Point that owns the given GLog, as
' an object with typed properties. Values move between the properties and the inherited DataRow
' only when asked. Load reads the row, UpdateRow and UpdateRowKeys write it, and property setters
' change only their own fields. Each method catches its own exceptions and shows them in a message
' box instead of rethrowing.
Imports System.Data.DataSet
Imports System.Math
Imports DBUtilities.dbSQLServerUtilities
Imports DBUtilities.dbMisc
Imports Utilities
Imports Utilities.Strings
Imports Utilities.DateAndTime
Imports Utilities.Shapefiles
Imports Utilities.Statistics
Imports Utilities.GIS

Public Class GLogFeature
    Inherits PointObject

#Region " Class GLogFeature "
#Region " Class GLogFeature data properties "

    ''' <summary>
    ''' Changing LogId, or any property below, leaves the row's column unchanged until UpdateRow or
    ''' UpdateRowKeys copies it across.
    ''' </summary>
    Public _LogId As Guid
    Public Property LogId() As Guid
        Get
            Return _LogId
        End Get
        Set(ByVal NewLogId As Guid)
            _LogId = NewLogId
        End Set
    End Property

    Public _FeatureId As Guid
    Public Property FeatureId() As Guid
        Get
            Return _FeatureId
        End Get
        Set(ByVal NewFeatureId As Guid)
            _FeatureId = NewFeatureId
        End Set
    End Property

    Public _Depth As Single
    Public Property Depth() As Single
        Get
            Return _Depth
        End Get
        Set(ByVal NewDepth As Single)
            _Depth = NewDepth
        End Set
    End Property

    Public _Type As String
    Public Property Type() As String
        Get
            Return _Type
        End Get
        Set(ByVal NewType As String)
            _Type = NewType
        End Set
    End Property

    Public _Azimuth As Single
    Public Property Azimuth() As Single
        Get
            Return _Azimuth
        End Get
        Set(ByVal NewAzimuth As Single)
            _Azimuth = NewAzimuth
        End Set
    End Property

    Public _Dip As Single
    Public Property Dip() As Single
        Get
            Return _Dip
        End Get
        Set(ByVal NewDip As Single)
            _Dip = NewDip
        End Set
    End Property

    Public _Aperture As Single
    Public Property Aperture() As Single
        Get
            Return _Aperture
        End Get
        Set(ByVal NewAperture As Single)
            _Aperture = NewAperture
        End Set
    End Property

    Public _Remark As String
    Public Property Remark() As String
        Get
            Return _Remark
        End Get
        Set(ByVal NewRemark As String)
            _Remark = NewRemark
        End Set
    End Property

    Public _DataSourceId As Guid
    Public Property DataSourceId() As Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal NewDataSourceId As Guid)
            _DataSourceId = NewDataSourceId
        End Set
    End Property

#End Region

    Public Project As Project
    Public Point As Point
    Public GLog As GLog

    ''' <summary>
    ''' Creates a new feature. The fresh row is loaded so the properties start from Load's defaults.
    ''' The parent log's LogId and a new FeatureId are then set and written by UpdateRow before the
    ''' row is added, so it enters GLogFeaturesDataTab already holding both keys.
    ''' </summary>
    Public Sub New(ByVal GLog As GLog)
        Try
            Me.GLog = GLog
            Point = Me.GLog.Point
            Project = Point.Project
            DataRow = Point.PointDataSet.GLogFeaturesDataTab.NewRow()
            Load(DataRow)
            LogId = Me.GLog.LogId
            FeatureId = Guid.NewGuid()
            UpdateRow()
            Point.PointDataSet.GLogFeaturesDataTab.Rows.Add(DataRow)
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Attaches to an existing row; no keys are generated and nothing is written back to it.
    ''' </summary>
    Public Sub New(ByVal GLog As GLog, ByVal DataRow As DataRow)
        Try
            Me.GLog = GLog
            Point = Me.GLog.Point
            Project = Point.Project
            Me.DataRow = DataRow
            Load(DataRow)
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Every column goes through nz with a per-type default: Guid.Empty for ids, -999 for numbers
    ''' and an empty string for text. If a column name is missing from the table, the indexer throws
    ''' and the properties after it keep their old values.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim CallersName As String = ""
        Try
            LogId = DirectCast(nz(DataRow("LogId"), Guid.Empty), Guid)
            FeatureId = DirectCast(nz(DataRow("FeatureId"), Guid.Empty), Guid)
            Depth = CSng(nz(DataRow("Depth"), -999))
            Type = CStr(nz(DataRow("Type"), ""))
            Azimuth = CSng(nz(DataRow("Azimuth"), -999))
            Dip = CSng(nz(DataRow("Dip"), -999))
            Aperture = CSng(nz(DataRow("Aperture"), -999))
            Remark = CStr(nz(DataRow("Remark"), ""))
            DataSourceId = DirectCast(nz(DataRow("DataSourceId"), Guid.Empty), Guid)
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Column-for-column mirror of Load, with the same defaults passed to nulv; call it after
    ''' changing properties so the row reflects them.
    ''' </summary>
    Public Sub UpdateRow()
        Dim CallersName As String = ""
        Try
            DataRow("LogId") = nulv(LogId, Guid.Empty)
            DataRow("FeatureId") = nulv(FeatureId, Guid.Empty)
            DataRow("Depth") = nulv(Depth, -999)
            DataRow("Type") = nulv(Type, "")
            DataRow("Azimuth") = nulv(Azimuth, -999)
            DataRow("Dip") = nulv(Dip, -999)
            DataRow("Aperture") = nulv(Aperture, -999)
            DataRow("Remark") = nulv(Remark, "")
            DataRow("DataSourceId") = nulv(DataSourceId, Guid.Empty)
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the source row's columns into this row via CopyDataRow, then reloads the properties
    ''' from the result. With KeepKey, the LogId and FeatureId saved beforehand are restored in both
    ''' the properties and the row, so only the data changes. Otherwise whatever keys the copy left
    ''' stay in place.
    ''' </summary>
    Public Sub Copy(ByVal GLogFeature As GLogFeature, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            Dim TempLogId As Guid = LogId
            Dim TempFeatureId As Guid = FeatureId

            CopyDataRow(GLogFeature.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)

            If KeepKey Then
                LogId = TempLogId
                FeatureId = TempFeatureId
                UpdateRowKeys()
            End If
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the property and the column together, so no UpdateRow call is needed afterwards.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub

    Public Sub UpdateRowKeys()
        Try
            DataRow("LogId") = LogId
            DataRow("FeatureId") = FeatureId
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A row still in the Added state leaves the table at once; any other row is marked Deleted
    ''' until changes are accepted. The object's properties are not cleared.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub

#End Region

End Class
