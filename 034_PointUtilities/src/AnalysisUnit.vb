' Wraps one row of AnalysisUnitsDataTab as a typed object. While loading, it also builds an
' AnalysisUnitConversion for each child row reached through the AnalysisUnitConversions relation
' and keeps them in a list. Load moves column values into the properties, UpdateRow moves them
' back, and Copy runs CopyDataRow followed by Load. PointDataSet must be assigned before Load
' runs, because the child step reads the conversions table from it and each child takes its
' PointDataSet from this unit. Exceptions in these methods are shown in a message box and not
' rethrown.
Imports MetaDataUtilities2

Public Class AnalysisUnit : Inherits PointObject
    Public _UnitId As Integer
    Public _Unit As String
    Public _Description As String
    Public _StandatId As Integer
    Public _Standat As String
    Public _JupiterId As String
    Public _ScCode As Integer
    Public _ExpiredDate As Date
    Public _Active As Boolean
    ''' <summary>
    ''' Shadows the base member, so the constructors set this field, which each child
    ''' AnalysisUnitConversion then reads.
    ''' </summary>
    Public Shadows PointDataSet As PointDataSet
    ''' <summary>
    ''' Filled only by Load. It starts empty and is appended to on every Load call without being
    ''' cleared, so Copy, which reloads, adds a further AnalysisUnitConversion for each child row.
    ''' </summary>
    Public AnalysisUnitConversions As List(Of AnalysisUnitConversion) = New List(Of AnalysisUnitConversion)

    Public Property UnitId() As Integer
        Get
            Return _UnitId
        End Get
        Set(ByVal value As Integer)
            _UnitId = value
        End Set
    End Property
    Public Property Unit() As String
        Get
            Return _Unit
        End Get
        Set(ByVal value As String)
            _Unit = value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
    Public Property StandatId() As Integer
        Get
            Return _StandatId
        End Get
        Set(ByVal value As Integer)
            _StandatId = value
        End Set
    End Property
    Public Property Standat() As String
        Get
            Return _Standat
        End Get
        Set(ByVal value As String)
            _Standat = value
        End Set
    End Property
    Public Property JupiterId() As String
        Get
            Return _JupiterId
        End Get
        Set(ByVal value As String)
            _JupiterId = value
        End Set
    End Property
    Public Property ScCode() As Integer
        Get
            Return _ScCode
        End Get
        Set(ByVal value As Integer)
            _ScCode = value
        End Set
    End Property
    Public Property ExpiredDate() As Date
        Get
            Return _ExpiredDate
        End Get
        Set(ByVal value As Date)
            _ExpiredDate = value
        End Set
    End Property
    Public Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            _Active = value
        End Set
    End Property

    Public Sub New() 'used by datasets only
    End Sub

    ''' <summary>
    ''' PointDataSet is set before Load runs because Load's child step, and every
    ''' AnalysisUnitConversion it creates, reads PointDataSet from this object.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet, ByVal DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Me.Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The new row is filled by UpdateRow from unset fields before it is added, and the conversion
    ''' list stays empty because Load is not called.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = Me.PointDataSet.AnalysisUnitsDataTab.NewRow()
            UpdateRow()
            Me.PointDataSet.AnalysisUnitsDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same fallbacks as the other wrappers: -999 for IDs and ScCode, empty strings for
    ''' text, a fixed early date and False.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            UnitId = Utilities.nz(DataRow("UnitId"), -999)
            Unit = Utilities.nz(DataRow("Unit"), "")
            Description = Utilities.nz(DataRow("Description"), "")
            StandatId = Utilities.nz(DataRow("StandatId"), -999)
            Standat = Utilities.nz(DataRow("Standat"), "")
            JupiterId = Utilities.nz(DataRow("JupiterId"), "")
            ScCode = Utilities.nz(DataRow("ScCode"), -999)
            ExpiredDate = Utilities.nz(DataRow("ExpiredDate"), #1/1/1900#)
            Active = Utilities.nz(DataRow("Active"), False)

            'childrows
            If Not IsNothing(Me.PointDataSet.AnalysisUnitConversionsDataTab) Then
                For Each DataRow_ChildRow As DataRow In DataRow.GetChildRows("AnalysisUnitConversions")
                    AnalysisUnitConversions.Add(New AnalysisUnitConversion(Me, DataRow_ChildRow))
                Next DataRow_ChildRow
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes scalar columns only, so changes to AnalysisUnitConversions are not pushed to their
    ''' rows here. Active is written directly, without nulv.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("UnitId") = Utilities.nulv(UnitId, -999)
            DataRow("Unit") = Utilities.nulv(Unit, "")
            DataRow("Description") = Utilities.nulv(Description, "")
            DataRow("StandatId") = Utilities.nulv(StandatId, -999)
            DataRow("Standat") = Utilities.nulv(Standat, "")
            DataRow("JupiterId") = Utilities.nulv(JupiterId, "")
            DataRow("ScCode") = Utilities.nulv(ScCode, -999)
            DataRow("ExpiredDate") = Utilities.nulv(ExpiredDate, #1/1/1900#)
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies only this unit's row through CopyDataRow, then reloads, and the reload re-reads the
    ''' child rows into the list as well.
    ''' </summary>
    Public Sub Copy(ByVal AnalysisUnit As AnalysisUnit, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            DBUtilities.CopyDataRow(AnalysisUnit.DataRow, Me.DataRow, OverwriteIfNull)
            Me.Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes this row only, while the AnalysisUnitConversions list and its objects stay
    ''' untouched.
    ''' </summary>
    Public Sub Delete()
        Try
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a predicate for List.Find, so FindByUnitId(4) matches the first unit whose UnitId is
    ''' 4.
    ''' </summary>
    Public Shared Function FindByUnitId(ByVal UnitId As Integer) As Predicate(Of AnalysisUnit)
        Return Function(AnalysisUnit As AnalysisUnit) UnitId = AnalysisUnit.UnitId
    End Function
End Class
