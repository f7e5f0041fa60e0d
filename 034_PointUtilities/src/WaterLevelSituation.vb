' Wraps one row of a water-level situation table as an object with six settable fields, copying
' values between the row and those fields. Load reads the row's columns into the properties, and
' UpdateRow writes the properties back, so property changes reach the row only after UpdateRow is
' called. A new situation takes a fresh row from the data set's situation table, fills it and adds
' it to that table. Errors in these steps are shown in a message box rather than raised to the
' caller.
Option Compare Text

#Region "Imports"

Imports System.Data.SqlClient
Imports UL = Utilities.Logs
Imports US = Utilities.Strings
Imports UD = Utilities.Databases
Imports PU = PointUtilities

#End Region

Public Class WaterLevelSituation
    Inherits PointObject

#Region "Definitions"

    Public _SituationId As String
    Public _Situation As String
    Public _StandatId As String
    Public _Standat As String
    Public _JupiterId As String
    Public _Active As Boolean


    ''' <summary>
    ''' Gives access to the situation table; only the two constructors taking a data set assign it,
    ''' and only the one-argument form uses it to add a row.
    ''' </summary>
    Public PointDataSet As PU.PointDataSet

#End Region

#Region "Properties"

    Public Property SituationId As String
        Get
            Return _SituationId
        End Get

        Set(ByVal Value As String)
            _SituationId = Value
        End Set
    End Property

    Public Property Situation As String
        Get
            Return _Situation
        End Get

        Set(ByVal Value As String)
            _Situation = Value
        End Set
    End Property

    Public Property StandatId As String
        Get
            Return _StandatId
        End Get

        Set(ByVal Value As String)
            _StandatId = Value
        End Set
    End Property

    Public Property Standat As String
        Get
            Return _Standat
        End Get

        Set(ByVal Value As String)
            _Standat = Value
        End Set
    End Property

    Public Property JupiterId As String
        Get
            Return _JupiterId
        End Get

        Set(ByVal Value As String)
            _JupiterId = Value
        End Set
    End Property

    Public Property Active As Boolean
        Get
            Return _Active
        End Get

        Set(ByVal Value As Boolean)
            _Active = Value
        End Set
    End Property

#End Region

#Region "Constructors"

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Binds to an existing row and reads its columns; if reading fails, the object keeps only the
    ''' fields set before the failure.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet,
                   ByVal DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Call Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the current, still unset property values into the new row before adding it, so the
    ''' row joins the table already filled.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet
            DataRow = Me.PointDataSet.WaterLevelSituationsDataTab.NewRow
            Call UpdateRow()
            Me.PointDataSet.WaterLevelSituationsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Like the two-argument form, but PointDataSet stays Nothing, so this object is tied to no
    ''' table.
    ''' </summary>
    Public Sub New(ByVal DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            Call Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Other Loading Procedures"

    Private Sub Load(ByVal DataRow As DataRow)

        Dim Proc As String = ""

        Try
            ' Columns are read in this order; a missing column raises inside the Try, and every
            ' later property stays unassigned.
            SituationId = US.nz(DataRow.Item("SituationId"), "")
            Situation = US.nz(DataRow.Item("Situation"), "")
            StandatId = US.nz(DataRow.Item("StandatId"), "")
            Standat = US.nz(DataRow.Item("Standat"), "")
            JupiterId = US.nz(DataRow.Item("JupiterId"), "")
            Active = US.nz(DataRow.Item("Active"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Other Updating Procedures"

    Public Sub UpdateRow()
        Dim Proc As String = ""

        Try

            ' Overwrites all six columns from the properties, so no column keeps an older value.
            DataRow.Item("SituationId") = US.nulv(SituationId, "")
            DataRow.Item("Situation") = US.nulv(Situation, "")
            DataRow.Item("StandatId") = US.nulv(StandatId, "")
            DataRow.Item("Standat") = US.nulv(Standat, "")
            DataRow.Item("JupiterId") = US.nulv(JupiterId, "")
            DataRow.Item("Active") = Active

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#Region "Searches"

    Public Shared Function FindBySituationId(ByVal SituationId As String) As Predicate(Of WaterLevelSituation)
        ' The lambda captures the SituationId argument; under Option Compare Text the equality
        ' ignores letter case, so "ab1" matches "AB1".
        Return New Predicate(Of WaterLevelSituation)(Function(WaterLevelSituation2 As WaterLevelSituation) SituationId = WaterLevelSituation2.SituationId)
    End Function

#End Region

End Class
