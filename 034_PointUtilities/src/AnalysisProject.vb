' Maps one row of a PointDataSet's analysis-projects table onto typed properties, with ProjectCode
' as its numeric key. Load reads the row into the properties and UpdateRow writes them back, so
' the two stay in step only when callers invoke them. A new row is created, filled, and added to
' AnalysisProjectsDataTab by the constructor that takes only the data set. Failures inside any
' method are shown in a message box and not passed on.
Imports System.Runtime.CompilerServices
Imports DBUtilities
Imports Utilities
Imports MetaDataUtilities2

Public Class AnalysisProject
    Inherits PointObject

    ''' <summary>
    ''' Public fields holding the property values; the properties add no checks of their own.
    ''' </summary>
    Public _ProjectCode As Int32
    Public _Project As String
    Public _StandatId As Int32
    Public _Standat As String
    Public _JupiterId As String
    Public _ExpiredDate As Date
    Public _Active As Boolean

    ''' <summary>
    ''' Used only to create a row in the projects table.
    ''' </summary>
    Public PointDataSet As PointDataSet

    Public Property ProjectCode As Int32
        Get
            Return _ProjectCode
        End Get
        Set(ByVal value As Int32)
            _ProjectCode = value
        End Set
    End Property

    Public Property Project As String
        Get
            Return _Project
        End Get
        Set(ByVal value As String)
            _Project = value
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
    ''' Uses the caller's row as the backing row and fills the properties from it.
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
    ''' The new row gets its column values from UpdateRow before Rows.Add, so it is never added with
    ''' those columns left unset.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet)
        MyBase.new()
        Try
            Me.PointDataSet = PointDataSet
            DataRow = Me.PointDataSet.AnalysisProjectsDataTab.NewRow()
            UpdateRow()
            Me.PointDataSet.AnalysisProjectsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the preparation and preservation rows, this one has no Description or ScCode. Missing
    ''' values fall back to -999, "", #1/1/1900#, or False through Strings.nz.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            ProjectCode = Strings.nz(DataRow("ProjectCode"), -999)
            Project = Strings.nz(DataRow("Project"), "")
            StandatId = Strings.nz(DataRow("StandatId"), -999)
            Standat = Strings.nz(DataRow("Standat"), "")
            JupiterId = Strings.nz(DataRow("JupiterId"), "")
            ExpiredDate = Strings.nz(DataRow("ExpiredDate"), #1/1/1900#)
            Active = Strings.nz(DataRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes each property into its column through Strings.nulv with the same fallbacks Load uses;
    ''' Active is stored without one.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("ProjectCode") = Strings.nulv(ProjectCode, -999)
            DataRow("Project") = Strings.nulv(Project, "")
            DataRow("StandatId") = Strings.nulv(StandatId, -999)
            DataRow("Standat") = Strings.nulv(Standat, "")
            DataRow("JupiterId") = Strings.nulv(JupiterId, "")
            DataRow("ExpiredDate") = Strings.nulv(ExpiredDate, #1/1/1900#)
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The source here is another AnalysisProject; its row is copied into this one, and Load then
    ''' refreshes the properties.
    ''' </summary>
    Public Sub Copy(ByVal AnalysisProjectcode As AnalysisProject, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            dbMisc.CopyDataRow(AnalysisProjectcode.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the DataRow, leaving the object's properties untouched.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' FindByProjectcode(7) yields a predicate that is true only for projects whose ProjectCode is
    ''' 7.
    ''' </summary>
    Public Shared Function FindByProjectcode(ByVal Projectcode As Integer) As Predicate(Of AnalysisProject)
        Return Function(AnalysisProjectcode) Projectcode = AnalysisProjectcode.ProjectCode
    End Function

    ''' <summary>
    ''' Compares with the VB string = operator, which treats Nothing and "" as equal, so
    ''' FindByJupiterId("") also matches a project whose JupiterId is Nothing.
    ''' </summary>
    Public Shared Function FindByJupiterId(ByVal JupiterId As String) As Predicate(Of AnalysisProject)
        Return Function(AnalysisProjectcode) JupiterId = AnalysisProjectcode.JupiterId
    End Function

End Class
