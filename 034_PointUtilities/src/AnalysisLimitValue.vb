' Wraps one row of the analysis limit values table, which holds a minimum and maximum for a
' parameter, medium and unit under a limit, plus a line weight and a remark. An instance is bound
' either to an existing row, reached from the AnalysisLimit that owns it or from an
' AnalysisParameter, or to a new row that UpdateRow fills before the row is added. Properties and
' row are kept in step only through Load and UpdateRow, and Save pushes this row before saving the
' whole dataset. The shared FindBy functions build predicates for searching lists of these
' objects.
Imports Utilities

Public Class AnalysisLimitValue : Inherits PointObject
    Public Property LimitId As Guid
    Public Property ValueId As Guid
    Public Property ParameterId As Long
    Public Property MediumId As Integer
    Public Property ValueMin As Double
    Public Property ValueMax As Double
    Public Property UnitId As Integer
    Public Property Weight As Integer
    Public Property Remark As String

    Public PointDataSet As PointDataSet

    ''' <summary>
    ''' Set only by the constructor that takes an AnalysisLimit, and it stays Nothing after either
    ''' of the other two constructors.
    ''' </summary>
    Public AnalysisLimit As AnalysisLimit


    ''' <summary>
    ''' Takes the dataset from the parameter but leaves AnalysisLimit unset.
    ''' </summary>
    Sub New(AnalysisParameter As AnalysisParameter, DataRow As DataRow)
        Try
            PointDataSet = AnalysisParameter.PointDataSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Sub New(AnalysisLimit As AnalysisLimit, DataRow As DataRow)
        Try
            Me.AnalysisLimit = AnalysisLimit
            PointDataSet = AnalysisLimit.PointDataSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet

            ' Filled by UpdateRow before Rows.Add so the row enters the table with every column
            ' set; at that point LimitId and ValueId still hold their default Guid.Empty until the
            ' caller assigns them and calls UpdateRow again.
            DataRow = Me.PointDataSet.AnalysisLimitValuesDataTab.NewRow
            UpdateRow()
            Me.PointDataSet.AnalysisLimitValuesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub Copy(AnalysisLimitValue As AnalysisLimitValue, Optional OverwriteIfNull As Boolean = False)
        Try
            DBUtilities.dbMisc.CopyDataRow(AnalysisLimitValue.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    Sub Load(DataRow As DataRow)

        Try
            LimitId = DirectCast(nz(DataRow("LimitId"), Guid.Empty), Guid)
            ValueId = DirectCast(nz(DataRow("ValueId"), Guid.Empty), Guid)
            ParameterId = CLng(nz(DataRow("ParameterId"), -999))
            MediumId = CInt(nz(DataRow("MediumId"), -999))
            ' With the -999 fallback, a row that holds only a maximum of 5 loads as ValueMin -999
            ' and ValueMax 5, not as zero.
            ValueMin = CDbl(nz(DataRow("ValueMin"), -999))
            ValueMax = CDbl(nz(DataRow("ValueMax"), -999))
            UnitId = CInt(nz(DataRow("UnitId"), -999))
            Weight = CInt(nz(DataRow("Weight"), -999))  'Line weight in images
            Remark = CStr(nz(DataRow("Remark"), ""))    'Remark e.g beach in images

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only LimitId and leaves the other columns of the value as they are.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("LimitId") = nulv(LimitId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRow()
        Try
            DataRow("LimitId") = nulv(LimitId, Guid.Empty)
            DataRow("ValueId") = nulv(ValueId, Guid.Empty)
            DataRow("ParameterId") = nulv(ParameterId, -999)
            DataRow("MediumId") = nulv(MediumId, -999)
            DataRow("ValueMin") = nulv(ValueMin, -999)
            DataRow("ValueMax") = nulv(ValueMax, -999)
            DataRow("UnitId") = nulv(UnitId, -999)
            DataRow("Weight") = nulv(Weight, -999)  'Line weight in images
            DataRow("Remark") = nulv(Remark, "")    'Remark e.g beach in images

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Has no handler, so an exception from the dataset save reaches the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        PointDataSet.Save(Nothing, Nothing)
    End Sub

    Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    Public Shared Function FindByValueId(ValueId As Guid) As Predicate(Of AnalysisLimitValue)
        Return Function(AnalysisLimitValue As AnalysisLimitValue) ValueId = AnalysisLimitValue.ValueId
    End Function

    ''' <summary>
    ''' ParameterId is an Integer here while the property is a Long, and the comparison widens it;
    ''' FindByParameterId(7, 2) matches values with ParameterId 7 and MediumId 2 in any unit.
    ''' </summary>
    Public Shared Function FindByParameterId(ParameterId As Integer, MediumId As Integer) As Predicate(Of AnalysisLimitValue)
        Return Function(AnalysisLimitValue As AnalysisLimitValue) MediumId = AnalysisLimitValue.MediumId AndAlso ParameterId = AnalysisLimitValue.ParameterId
    End Function

    ''' <summary>
    ''' Adds the unit to the match, so (7, 2, 3) matches only values whose unit is 3.
    ''' </summary>
    Public Shared Function FindByParameterId(ParameterId As Integer, MediumId As Integer, UnitId As Integer) As Predicate(Of AnalysisLimitValue)
        Return Function(AnalysisLimitValue As AnalysisLimitValue) MediumId = AnalysisLimitValue.MediumId AndAlso ParameterId = AnalysisLimitValue.ParameterId AndAlso UnitId = AnalysisLimitValue.UnitId
    End Function
End Class
