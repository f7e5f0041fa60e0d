' Wraps one row of the point data set's analysis sites table as a typed object, moving values
' between columns and properties. An existing row is read into the properties by Load. A new row
' is created from AnalysisSitesDataTab, filled by UpdateRow from the current property values, then
' added to that table. Edits to properties reach the row only when UpdateRow runs again.
' FindBySiteId supplies a predicate for list searches.
Imports DBUtilities.dbMisc
Imports Utilities.Strings

Public Class AnalysisSite
    Inherits PointObject
    ''' <summary>
    ''' Public fields let callers skip the properties; the row still changes only through UpdateRow.
    ''' </summary>
    Public _SiteId As Integer
    Public _Site As String
    Public _Description As String
    Public _StandatId As Integer
    Public _Standat As String
    Public _JupiterId As String
    Public _ScCode As Integer
    Public _ExpiredDate As DateTime
    Public _Active As Boolean
    Public PointDataSet As PointDataSet

    Public Property SiteId() As Integer
        Get
            Return _SiteId
        End Get
        Set(ByVal Value As Integer)
            _SiteId = Value
        End Set
    End Property

    Public Property Site() As String
        Get
            Return _Site
        End Get
        Set(ByVal Value As String)
            _Site = Value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property
    Public Property StandatId() As Integer
        Get
            Return _StandatId
        End Get
        Set(ByVal Value As Integer)
            _StandatId = Value
        End Set
    End Property
    Public Property Standat() As String
        Get
            Return _Standat
        End Get
        Set(ByVal Value As String)
            _Standat = Value
        End Set
    End Property
    Public Property JupiterId() As String
        Get
            Return _JupiterId
        End Get
        Set(ByVal Value As String)
            _JupiterId = Value
        End Set
    End Property
    Public Property ScCode() As Integer
        Get
            Return _ScCode
        End Get
        Set(ByVal Value As Integer)
            _ScCode = Value
        End Set
    End Property
    Public Property ExpiredDate() As DateTime
        Get
            Return _ExpiredDate
        End Get
        Set(ByVal Value As DateTime)
            _ExpiredDate = Value
        End Set
    End Property
    Public Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            _Active = Value
        End Set
    End Property
    Public Sub New()
    End Sub
    Public Sub New(ByVal PointDataSet As PointDataSet, ByVal DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            ' Keeping the passed row means UpdateRow, Copy and Delete all work on the row the
            ' caller supplied, not a copy.
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub New(ByVal PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet

            ' Filled before Rows.Add, so the new row carries the untouched property values: 0 for
            ' SiteId, StandatId and ScCode, Nothing for the strings, DateTime.MinValue for
            ' ExpiredDate.
            DataRow = PointDataSet.AnalysisSitesDataTab.NewRow
            UpdateRow()
            PointDataSet.AnalysisSitesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(ByVal DataRow As DataRow)
        Try
            ' Every column passes through nz with a typed fallback; if one column throws, the
            ' remaining properties keep their previous values.
            SiteId = nz(DataRow("SiteId"), -999)
            Site = nz(DataRow("Site"), "")
            Description = nz(DataRow("Description"), "")
            StandatId = nz(DataRow("StandatId"), -999)
            Standat = nz(DataRow("Standat"), "")
            JupiterId = nz(DataRow("JupiterId"), "")
            ScCode = nz(DataRow("ScCode"), -999)
            ExpiredDate = nz(DataRow("ExpiredDate"), #1/1/1900#)
            Active = nz(DataRow("Active"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRow()
        Try

            DataRow("SiteId") = nulv(SiteId, -999)
            DataRow("Site") = nulv(Site, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("StandatId") = nulv(StandatId, -999)
            DataRow("Standat") = nulv(Standat, "")
            DataRow("JupiterId") = nulv(JupiterId, "")
            DataRow("ScCode") = nulv(ScCode, -999)
            DataRow("ExpiredDate") = nulv(ExpiredDate, #1/1/1900#)
            ' No fallback is needed for Active because a Boolean cannot be Nothing.
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The other site's row is the source and this row the target; Load afterwards refreshes the
    ''' properties from the merged row.
    ''' </summary>
    Public Sub Copy(ByVal AnalysisSite As AnalysisSite, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            CopyDataRow(AnalysisSite.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Delete()
        Try
            ' ADO.NET removes a newly added row outright but only marks a loaded row Deleted, so
            ' it stays in the table until changes are saved or accepted.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The lambda captures SiteId; FindBySiteId(3) passed to List(Of AnalysisSite).Find returns the
    ''' first site whose SiteId is 3.
    ''' </summary>
    Public Shared Function FindBySiteId(ByVal SiteId As Integer) As Predicate(Of AnalysisSite)
        Return Function(AnalysisSite As AnalysisSite) SiteId = AnalysisSite.SiteId
    End Function
End Class
