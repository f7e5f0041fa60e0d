' Wraps one row of the analysis limits table together with the limit values linked under it
' through the AnalysisLimitValues relation. Loading a bound row fills the properties and builds
' one AnalysisLimitValue per child row, each pointing back to this limit. Changes reach the row
' through UpdateRow, and Save pushes them before saving the whole dataset.
Imports Utilities

Public Class AnalysisLimit : Inherits PointObject
    Public Property LimitId As Guid
    Public Property Limit As String
    Public Property Description As String
    Public Property Weight As Integer
    Public Property Color As Color

    Public PointDataSet As PointDataSet

    ''' <summary>
    ''' Filled by Load from the child rows, and Load appends to this list without clearing it first.
    ''' </summary>
    Public AnalysisLimitValues As New List(Of AnalysisLimitValue)

    Public AnalysisMedia As New List(Of Integer)

    Sub New(PointDataSet As PointDataSet, DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub New(PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet

            DataRow = Me.PointDataSet.AnalysisLimitsDataTab.NewRow
            UpdateRow()
            Me.PointDataSet.AnalysisLimitsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub Copy(AnalysisLimit As AnalysisLimit, Optional OverwriteIfNull As Boolean = False)
        Try
            DBUtilities.dbMisc.CopyDataRow(AnalysisLimit.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    Sub Load(DataRow As DataRow)
        Try
            LimitId = DirectCast(nz(DataRow("LimitId"), Guid.Empty), Guid)
            Limit = CStr(nz(DataRow("Limit"), ""))
            Description = CStr(nz(DataRow("Description"), ""))
            Weight = CInt(nz(DataRow("Weight"), -999))
            ' Color is stored as a 32-bit ARGB integer, so -16776961 loads as opaque blue, and the
            ' fallback of 0 gives a fully transparent color.
            Color = Drawing.Color.FromArgb(CInt(nz(DataRow("Color"), 0)))

            ' Child rows are read only when the limit-values table exists; otherwise the list
            ' stays empty.
            If Not IsNothing(PointDataSet.AnalysisLimitValuesDataTab) Then
                For Each DataRow2 As DataRow In DataRow.GetChildRows("AnalysisLimitValues")
                    Dim AnalysisLimitValue As New AnalysisLimitValue(Me, DataRow2)

                    AnalysisLimitValues.Add(AnalysisLimitValue)
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Writes only the key column and leaves every other column of the row untouched.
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
            DataRow("Limit") = nulv(Limit, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("Weight") = nulv(Weight, -999)
            DataRow("Color") = Color.ToArgb

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other methods, this one has no handler, so an exception thrown by the dataset
    ''' save reaches the caller.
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

    ''' <summary>
    ''' Guid equality compares values, so any limit with the same LimitId matches, and Guid.Empty
    ''' matches limits loaded without a key.
    ''' </summary>
    Public Shared Function FindByLimitId(LimitId As Guid) As Predicate(Of AnalysisLimit)
        Return Function(AnalysisLimit As AnalysisLimit) LimitId = AnalysisLimit.LimitId
    End Function

End Class
