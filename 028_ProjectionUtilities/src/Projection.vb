' Holds one coordinate reference system entry (EPSG code, names, Proj4, WKT, MapInfo and ArcGIS
' projection text, a KMS label) and mirrors it to and from a DataRow of the ProjectionDataSet's
' ProjectionsDataTab. Load copies columns into the properties, UpdateRow copies them back, and
' Save pushes the row before asking the dataset to persist. FindByEpsg feeds List.Find lookups,
' and CoordinateSystem turns the WKT into a ProjNet coordinate system for Transformation. Option
' Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Imports System.Data
Imports System.Data.DataRowExtensions
Imports GeoAPI.CoordinateSystems
Imports ProjNet.CoordinateSystems
Imports Utilities.Strings

Public Class Projection
    ''' <summary>
    ''' Backing fields are public, so callers can bypass the properties, which add no validation.
    ''' </summary>
    Public _Epsg As Integer
    Public _Projection As String
    Public _ProjectionGroup As String
    Public _Description As String
    Public _Sequence As Integer
    Public _Label As String
    Public _Proj4 As String
    Public _WKT As String
    Public _MapInfoPrj As String
    Public _ArcGISPrj As String
    Public _KMSLabel As String
    Public _Active As Boolean

    ''' <summary>
    ''' DataRow is the row this instance reads and writes; ProjectionDataSet is needed by the adding
    ''' constructor and by Save.
    ''' </summary>
    Public DataRow As DataRow
    Public ProjectionDataSet As ProjectionDataSet

    Public Property Epsg As Integer
        Get
            Return _Epsg
        End Get
        Set(value As Integer)
            _Epsg = value
        End Set
    End Property
    Public Property Projection As String
        Get
            Return _Projection
        End Get
        Set(value As String)
            _Projection = value
        End Set
    End Property
    Public Property ProjectionGroup As String
        Get
            Return _ProjectionGroup
        End Get
        Set(value As String)
            _ProjectionGroup = value
        End Set
    End Property
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property
    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(value As Integer)
            _Sequence = value
        End Set
    End Property
    Public Property Label As String
        Get
            Return _Label
        End Get
        Set(value As String)
            _Label = value
        End Set
    End Property
    Public Property Proj4 As String
        Get
            Return _Proj4
        End Get
        Set(value As String)
            _Proj4 = value
        End Set
    End Property
    Public Property WKT As String
        Get
            Return _WKT
        End Get
        Set(value As String)
            _WKT = value
        End Set
    End Property
    Public Property MapInfoPrj As String
        Get
            Return _MapInfoPrj
        End Get
        Set(value As String)
            _MapInfoPrj = value
        End Set
    End Property
    Public Property ArcGISPrj As String
        Get
            Return _ArcGISPrj
        End Get
        Set(value As String)
            _ArcGISPrj = value
        End Set
    End Property
    Public Property KMSLabel As String
        Get
            Return _KMSLabel
        End Get
        Set(value As String)
            _KMSLabel = value
        End Set
    End Property
    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property
    
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Builds a detached, active entry; UpdateRow, Delete and Save need a DataRow, which this
    ''' constructor leaves unset.
    ''' </summary>
    Public Sub New(Epsg As Integer, Projection As String)
        Try
            Me.Epsg = Epsg
            Me.Projection = Projection
            Active = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills a new row from this still-empty instance (Epsg and Sequence 0, strings Nothing, Active
    ''' False) before adding it, so callers must set properties and call UpdateRow or Save
    ''' afterwards.
    ''' </summary>
    Public Sub New(ProjectionDataSet As ProjectionDataSet)
        Try
            Me.ProjectionDataSet = ProjectionDataSet
            DataRow = Me.ProjectionDataSet.ProjectionsDataTab.NewRow()
            UpdateRow()
            Me.ProjectionDataSet.ProjectionsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the dataset so Save can persist changes made after Load.
    ''' </summary>
    Public Sub New(MapDataSet As ProjectionDataSet, DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            Me.ProjectionDataSet = MapDataSet
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads each column by name, passing nz a fallback of -999 for numbers, empty text for strings
    ''' and False for Active; an exception stops the remaining assignments and is shown in a message
    ''' box.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            Epsg = nz(DataRow.Item("Epsg"), -999)
            Projection = nz(DataRow.Item("Projection"), "")
            ProjectionGroup = nz(DataRow.Item("ProjectionGroup"), "")
            Description = nz(DataRow.Item("Description"), "")
            Sequence = nz(DataRow.Item("Sequence"), -999)
            Label = nz(DataRow.Item("Label"), "")
            Proj4 = nz(DataRow.Item("Proj4"), "")
            WKT = nz(DataRow.Item("WKT"), "")
            MapInfoPrj = nz(DataRow.Item("MapInfoPrj"), "")
            ArcGISPrj = nz(DataRow.Item("ArcGISPrj"), "")
            KMSLabel = nz(DataRow.Item("KMSLabel"), "")
            Active = nz(DataRow.Item("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reverse of Load with the same fallbacks, except Active, written as is.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow.Item("Epsg") = nulv(Epsg, -999)
            DataRow.Item("Projection") = nulv(Projection, "")
            DataRow.Item("ProjectionGroup") = nulv(ProjectionGroup, "")
            DataRow.Item("Description") = nulv(Description, "")
            DataRow.Item("Sequence") = nulv(Sequence, -999)
            DataRow.Item("Label") = nulv(Label, "")
            DataRow.Item("Proj4") = nulv(Proj4, "")
            DataRow.Item("WKT") = nulv(WKT, "")
            DataRow.Item("MapInfoPrj") = nulv(MapInfoPrj, "")
            DataRow.Item("ArcGISPrj") = nulv(ArcGISPrj, "")
            DataRow.Item("KMSLabel") = nulv(KMSLabel, "")
            DataRow.Item("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletion reaches storage only when the dataset is saved.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Has no Try, so a missing ProjectionDataSet raises to the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        ProjectionDataSet.Save(Nothing)
    End Sub

    ''' <summary>
    ''' The returned lambda captures Epsg; List.Find then gives the first match or Nothing.
    ''' </summary>
    Shared Function FindByEpsg(Epsg As Integer) As Predicate(Of Projection)
        Return Function(item) item.Epsg = Epsg
    End Function

    ''' <summary>
    ''' Returns Nothing for empty WKT and, after a message box, for unparsable WKT, so callers must
    ''' handle Nothing.
    ''' </summary>
    Public Function CoordinateSystem() As ICoordinateSystem
        Try
            If WKT = "" Then
                Return Nothing
            End If
            Dim CoordinateSystemFactory As New CoordinateSystemFactory()
            Return CoordinateSystemFactory.CreateFromWkt(WKT)
        Catch ex As Exception
            MsgBox(ex.ToString)
            CoordinateSystem = Nothing
        End Try
    End Function

End Class
