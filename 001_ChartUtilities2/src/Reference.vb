''' <summary>
''' Wraps a row that links a chart to a series as a typed object. The DataRow constructor calls
''' LoadReference, which keeps the row and copies its columns into the properties. After the
''' properties change, UpdateReferenceRow writes them back into that same kept row, so LoadReference
''' must run before it. Errors in either direction are shown in a message box rather than thrown.
''' </summary>
Public Class ChartSeriesReference

    Public Property ChartId As Guid
    Public Property ChartSeriesId As Guid
    Public Property SeriesId As Guid
    Public Property Sequence As Integer
    Public Property FocusOnLoad As Boolean
    Public Property Visible As Boolean
    Public RRow As DataRow
    Public Chart As Chart

    ''' <summary>
    ''' Leaves RRow unset, so UpdateReferenceRow ends in a message box until LoadReference has been
    ''' called.
    ''' </summary>
    Sub New()
    End Sub

    Sub New(RRow As DataRow)
        Try
            LoadReference(RRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub LoadReference(RRow As DataRow)
        Try
            Me.RRow = RRow
            Me.ChartId = Utilities.Strings.nz(RRow("ChartId"), Guid.Empty)
            Me.ChartSeriesId = Utilities.Strings.nz(RRow("ChartSeriesId"), Guid.Empty)
            Me.SeriesId = Utilities.Strings.nz(RRow("SeriesId"), Guid.Empty)
            ' The -999 passed here is also passed when Sequence is written back, so both
            ' directions share the same fallback argument.
            Me.Sequence = Utilities.Strings.nz(RRow("Sequence"), -999)
            Me.FocusOnLoad = Utilities.Strings.nz(RRow("FocusOnLoad"), False)
            Me.Visible = Utilities.Strings.nz(RRow("Visible"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateReferenceRow()
        Try
            RRow("ChartId") = Utilities.Strings.nulv(Me.ChartId, Guid.Empty)
            RRow("ChartSeriesId") = Utilities.Strings.nulv(Me.ChartSeriesId, Guid.Empty)
            RRow("SeriesId") = Utilities.Strings.nulv(Me.SeriesId, Guid.Empty)
            RRow("Sequence") = Utilities.Strings.nulv(Me.Sequence, -999)
            ' The Boolean columns are assigned directly, without the helper used for the Guid and
            ' Sequence columns.
            RRow("FocusOnLoad") = Me.FocusOnLoad
            RRow("Visible") = Me.Visible
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class

''' <summary>
''' Follows the same load and write-back pattern as ChartSeriesReference for rows linking a chart to
''' a limit, with Active instead of the sequence, focus and visibility columns.
''' </summary>
Public Class ChartLimitReference

    Public Property ChartId As Guid
    Public Property ChartLimitId As Guid
    Public Property LimitId As Guid
    Public Property Active As Boolean
    Public RRow As DataRow

    Sub New()
    End Sub

    Sub New(RRow As DataRow)
        Try
            LoadReference(RRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub LoadReference(RRow As DataRow)
        Try
            Me.RRow = RRow
            Me.ChartId = Utilities.Strings.nz(RRow("ChartId"), Guid.Empty)
            Me.ChartLimitId = Utilities.Strings.nz(RRow("ChartLimitId"), Guid.Empty)
            Me.LimitId = Utilities.Strings.nz(RRow("LimitId"), Guid.Empty)
            Me.Active = Utilities.Strings.nz(RRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Columns are assigned one by one, so an exception partway through leaves the row partly
    ''' updated.
    ''' </summary>
    Public Sub UpdateReferenceRow()
        Try
            RRow("ChartId") = Utilities.Strings.nulv(Me.ChartId, Guid.Empty)
            RRow("ChartLimitId") = Utilities.Strings.nulv(Me.ChartLimitId, Guid.Empty)
            RRow("LimitId") = Utilities.Strings.nulv(Me.LimitId, Guid.Empty)
            RRow("Active") = Me.Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
