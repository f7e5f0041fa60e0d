' Wraps one row of a PointDataSet's analysis-preparations table as an object with one property per
' column. Load copies column values into the properties, and UpdateRow writes them back, so
' property changes reach the row only after UpdateRow runs. The row is either passed in or created
' and added by the one-argument constructor. Each method catches its own exceptions and shows them
' in a message box without rethrowing, so a failed call leaves the object partly updated.
Imports System.Runtime.CompilerServices
Imports DBUtilities
Imports Utilities
Imports MetaDataUtilities2

Public Class AnalysisPreparation
    Inherits PointObject

    ''' <summary>
    ''' Public backing fields; the properties only read and write these, so setting a field directly
    ''' has the same effect as setting its property.
    ''' </summary>
    Public _PreparationId As Int32
    Public _Preparation As String
    Public _Description As String
    Public _StandatId As Int32
    Public _Standat As String
    Public _JupiterId As String
    Public _ScCode As Int32
    Public _ExpiredDate As Date
    Public _Active As Boolean

    ''' <summary>
    ''' Read only by the one-argument constructor, to reach the table that receives the new row.
    ''' </summary>
    Public PointDataSet As PointDataSet

    Public Property PreparationId As Int32
        Get
            Return _PreparationId
        End Get
        Set(ByVal value As Int32)
            _PreparationId = value
        End Set
    End Property

    Public Property Preparation As String
        Get
            Return _Preparation
        End Get
        Set(ByVal value As String)
            _Preparation = value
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
    ''' Binds to an existing row and loads it; the row is not added to any table here.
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
    ''' UpdateRow runs before Rows.Add, so the new row already holds the default property values (0
    ''' ids, Nothing strings, Date.MinValue, False) when it enters the table.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet)
        MyBase.new()
        Try
            Me.PointDataSet = PointDataSet
            DataRow = Me.PointDataSet.AnalysisPreparationsDataTab.NewRow()
            UpdateRow()
            Me.PointDataSet.AnalysisPreparationsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each column goes through Strings.nz with a fallback for its type: -999 for ids and codes,
    ''' empty text, 1 January 1900, or False. A missing column throws at that line, so the
    ''' properties after it keep their old values.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            PreparationId = Strings.nz(DataRow("PreparationId"), -999)
            Preparation = Strings.nz(DataRow("Preparation"), "")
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
    ''' Writes each property to the column of the same name through Strings.nulv, using the same
    ''' fallbacks as Load.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("PreparationId") = Strings.nulv(PreparationId, -999)
            DataRow("Preparation") = Strings.nulv(Preparation, "")
            DataRow("Description") = Strings.nulv(Description, "")
            DataRow("StandatId") = Strings.nulv(StandatId, -999)
            DataRow("Standat") = Strings.nulv(Standat, "")
            DataRow("JupiterId") = Strings.nulv(JupiterId, "")
            DataRow("ScCode") = Strings.nulv(ScCode, -999)
            DataRow("ExpiredDate") = Strings.nulv(ExpiredDate, #1/1/1900#)
            ' Active is written as is, without a fallback.
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the given object's DataRow into this row and passes OverwriteIfNull through
    ''' unchanged; Load then runs so the properties match the copied row.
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
    ''' Only the row is marked deleted; the properties keep their values.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a predicate for calls such as List.Find; the lambda captures the id, so
    ''' FindByPreparationId(12) matches only items whose PreparationId is 12.
    ''' </summary>
    Public Shared Function FindByPreparationId(ByVal PreparationId As Integer) As Predicate(Of AnalysisPreparation)
        Return Function(AnalysisPreparation) PreparationId = AnalysisPreparation.PreparationId
    End Function

End Class
