' Wraps one row of the point data set's analysis scopes table as a typed object, moving values
' between columns and properties. An object is built either around an existing row, which Load
' reads into the properties, or around a new row. For a new row, UpdateRow writes the current
' property values in before the row is added to AnalysisScopesDataTab. Property changes stay in
' the fields until UpdateRow runs again, while Delete acts on the row directly. FindByScopeId
' builds a predicate for searching lists of these objects.
Imports DBUtilities.dbMisc
Imports Utilities.Strings

Public Class AnalysisScope
    Inherits PointObject
    ''' <summary>
    ''' The fields are public, so code can write them without the properties; either way the row is
    ''' untouched until UpdateRow.
    ''' </summary>
    Public _ScopeId As Integer
    Public _Scope As String
    Public _Description As String
    Public _StandatId As Integer
    Public _Standat As String
    Public _JupiterId As String
    Public _ScCode As Integer
    Public _ExpiredDate As DateTime
    Public _Active As Boolean
    Public PointDataSet As PointDataSet

    Public Property ScopeId() As Integer
        Get
            Return _ScopeId
        End Get
        Set(ByVal Value As Integer)
            _ScopeId = Value
        End Set
    End Property

    Public Property Scope() As String
        Get
            Return _Scope
        End Get
        Set(ByVal Value As String)
            _Scope = Value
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
            ' The row is stored before Load so later UpdateRow, Copy and Delete calls act on this
            ' same row.
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub New(ByVal PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet

            ' The row is filled before Rows.Add from the untouched property values: 0 for the
            ' integers, Nothing for the strings, DateTime.MinValue for ExpiredDate and False for
            ' Active.
            DataRow = PointDataSet.AnalysisScopesDataTab.NewRow
            UpdateRow()
            PointDataSet.AnalysisScopesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(ByVal DataRow As DataRow)
        Try
            ' Each column is read through nz with a fallback of the property's type; an exception
            ' on one column ends the load there, leaving the later properties unchanged.
            ScopeId = nz(DataRow("ScopeId"), -999)
            Scope = nz(DataRow("Scope"), "")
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

            DataRow("ScopeId") = nulv(ScopeId, -999)
            DataRow("Scope") = nulv(Scope, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("StandatId") = nulv(StandatId, -999)
            DataRow("Standat") = nulv(Standat, "")
            DataRow("JupiterId") = nulv(JupiterId, "")
            DataRow("ScCode") = nulv(ScCode, -999)
            DataRow("ExpiredDate") = nulv(ExpiredDate, #1/1/1900#)
            ' Active is written directly, since a Boolean field can never hold Nothing.
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the PointType's DataRow as the source and this object's row as the target, then reloads
    ''' so the properties match the merged row.
    ''' </summary>
    Public Sub Copy(ByVal PointType As PointType, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            CopyDataRow(PointType.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Delete()
        Try
            ' In ADO.NET, a row added but not yet accepted is removed from its table at once,
            ' while a loaded row is only marked Deleted; the object keeps its reference either
            ' way.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns a closure over ScopeId for calls such as List(Of AnalysisScope).Find;
    ''' FindByScopeId(12) matches only objects whose ScopeId property equals 12.
    ''' </summary>
    Public Shared Function FindByScopeId(ByVal ScopeId As Integer) As Predicate(Of AnalysisScope)
        Return Function(AnalysisScope As AnalysisScope) ScopeId = AnalysisScope.ScopeId
    End Function
End Class
