' Represents one row of a PointDataSet's analysis-preservations table, with a typed property for
' each column. Values move from row to properties through Load and back through UpdateRow; neither
' runs automatically when a property is set. The single-argument constructor builds a fresh row,
' fills it, and appends it to AnalysisPreservationsDataTab. Errors are caught in each method and
' shown with MsgBox, so callers never receive an exception.
Imports System.Runtime.CompilerServices
Imports DBUtilities
Imports Utilities
Imports MetaDataUtilities2

Public Class AnalysisPreservation
    Inherits PointObject

    ''' <summary>
    ''' Public fields behind the plain properties below; writing either one changes the same value.
    ''' </summary>
    Public _PreservationId As Int32
    Public _Preservation As String
    Public _Description As String
    Public _StandatId As Int32
    Public _Standat As String
    Public _JupiterId As String
    Public _ScCode As Int32
    Public _ExpiredDate As Date
    Public _Active As Boolean

    ''' <summary>
    ''' Needed only when a new row has to be created and added to the preservations table.
    ''' </summary>
    Public PointDataSet As PointDataSet

    Public Property PreservationId As Int32
        Get
            Return _PreservationId
        End Get
        Set(ByVal value As Int32)
            _PreservationId = value
        End Set
    End Property

    Public Property Preservation As String
        Get
            Return _Preservation
        End Get
        Set(ByVal value As String)
            _Preservation = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Public Property StandatId As Int32
        Get
            Return _StandatId
        End Get
        Set(ByVal value As Int32)
            _StandatId = value
        End Set
    End Property

    Public Property Standat As String
        Get
            Return _Standat
        End Get
        Set(ByVal value As String)
            _Standat = value
        End Set
    End Property

    Public Property JupiterId As String
        Get
            Return _JupiterId
        End Get
        Set(ByVal value As String)
            _JupiterId = value
        End Set
    End Property

    Public Property ScCode As Int32
        Get
            Return _ScCode
        End Get
        Set(ByVal value As Int32)
            _ScCode = value
        End Set
    End Property

    Public Property ExpiredDate As Date
        Get
            Return _ExpiredDate
        End Get
        Set(ByVal value As Date)
            _ExpiredDate = value
        End Set
    End Property

    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            _Active = value
        End Set
    End Property

    Public Sub New()
        MyBase.new()
    End Sub

    ''' <summary>
    ''' Attaches to a row the caller already has and reads its columns; table membership is left to
    ''' the caller.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet, ByVal DataRow As DataRow)
        MyBase.new()
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The row is filled by UpdateRow before it is added, so every mapped column carries the
    ''' current property value, still the type default at this point, when the row joins the table.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet)
        MyBase.new()
        Try
            Me.PointDataSet = PointDataSet
            DataRow = Me.PointDataSet.AnalysisPreservationsDataTab.NewRow()
            UpdateRow()
            Me.PointDataSet.AnalysisPreservationsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Strings.nz receives a per-column fallback: -999 for the id columns and ScCode, "" for text,
    ''' #1/1/1900# for ExpiredDate, and False for Active. If one column access throws, the remaining
    ''' assignments are skipped.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            PreservationId = Strings.nz(DataRow("PreservationId"), -999)
            Preservation = Strings.nz(DataRow("Preservation"), "")
            Description = Strings.nz(DataRow("Description"), "")
            StandatId = Strings.nz(DataRow("StandatId"), -999)
            Standat = Strings.nz(DataRow("Standat"), "")
            JupiterId = Strings.nz(DataRow("JupiterId"), "")
            ScCode = Strings.nz(DataRow("ScCode"), -999)
            ExpiredDate = Strings.nz(DataRow("ExpiredDate"), #1/1/1900#)
            Active = Strings.nz(DataRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The reverse of Load. Each property goes through Strings.nulv with the fallback Load uses for
    ''' that column, except Active, which is assigned directly.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("PreservationId") = Strings.nulv(PreservationId, -999)
            DataRow("Preservation") = Strings.nulv(Preservation, "")
            DataRow("Description") = Strings.nulv(Description, "")
            DataRow("StandatId") = Strings.nulv(StandatId, -999)
            DataRow("Standat") = Strings.nulv(Standat, "")
            DataRow("JupiterId") = Strings.nulv(JupiterId, "")
            DataRow("ScCode") = Strings.nulv(ScCode, -999)
            DataRow("ExpiredDate") = Strings.nulv(ExpiredDate, #1/1/1900#)
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' dbMisc.CopyDataRow copies from the PointType's DataRow into this object's row. Reloading
    ''' afterwards is what brings the properties in line with the copied values.
    ''' </summary>
    Public Sub Copy(ByVal PointType As PointType, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            dbMisc.CopyDataRow(PointType.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Marks only the DataRow as deleted; the object and its property values stay as they are.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The predicate closes over the requested id, so FindByPreservationId(4) accepts only objects
    ''' whose PreservationId equals 4.
    ''' </summary>
    Public Shared Function FindByPreservationId(ByVal PreservationId As Integer) As Predicate(Of AnalysisPreservation)
        Return Function(AnalysisPreservation) PreservationId = AnalysisPreservation.PreservationId
    End Function

End Class
