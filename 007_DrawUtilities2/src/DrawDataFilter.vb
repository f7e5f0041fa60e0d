' Holds the point-filter settings for a drawing, loaded from and saved back to a DataRow. Only
' columns present in the row's table are read or written, so missing columns keep the field
' defaults. IsValid screens a dependent value against the min/max range. The two Exceed functions
' flag a gap between a pair of points. When FilterOn is False, every check lets the data through.
Option Compare Text
Imports System.Data
Imports Utilities

Public Class DrawDataFilter
    Public FilterOn As Boolean = False
    ''' <summary>
    ''' A negative limit disables the primary-interval check, because ExceedPrimaryInterval tests
    ''' only when the limit is &gt;= 0. The same applies to FilterMaxDependentInterval.
    ''' </summary>
    Public FilterMaxPrimaryInterval As Single = -1.0
    Public FilterMaxDependentInterval As Single = -1.0
    ''' <summary>
    ''' The ±1E+20 defaults make the value range effectively unbounded unless a row supplies tighter
    ''' limits.
    ''' </summary>
    Public FilterMinDependentValue As Single = -1.0E+20
    Public FilterMaxDependentValue As Single = 1.0E+20
    Public FilterValueRequired As Boolean = False

    ''' <summary>
    ''' Each column is checked with Contains before it is read, so a row from a table without filter
    ''' columns leaves every default in place.
    ''' </summary>
    Public Sub New(CRow As DataRow)
        If CRow.Table.Columns.Contains("FilterOn") Then FilterOn = nz(CRow("FilterOn"), False)
        If CRow.Table.Columns.Contains("FilterMaxPrimaryInterval") Then FilterMaxPrimaryInterval = nz(CRow("FilterMaxPrimaryInterval"), -1)
        If CRow.Table.Columns.Contains("FilterMaxDependentInterval") Then FilterMaxDependentInterval = nz(CRow("FilterMaxDependentInterval"), -1)
        If CRow.Table.Columns.Contains("FilterMinDependentValue") Then FilterMinDependentValue = nz(CRow("FilterMinDependentValue"), -1.0E+20)
        If CRow.Table.Columns.Contains("FilterMaxDependentValue") Then FilterMaxDependentValue = nz(CRow("FilterMaxDependentValue"), 1.0E+20)
        If CRow.Table.Columns.Contains("FilterValueRequired") Then FilterValueRequired = nz(CRow("FilterValueRequired"), False)
    End Sub

    ''' <summary>
    ''' Mirrors the constructor column for column, writing back only the columns the target table
    ''' has.
    ''' </summary>
    Public Sub Save(CRow As DataRow)
        If CRow.Table.Columns.Contains("FilterOn") Then CRow("FilterOn") = FilterOn
        If CRow.Table.Columns.Contains("FilterMaxPrimaryInterval") Then CRow("FilterMaxPrimaryInterval") = FilterMaxPrimaryInterval
        If CRow.Table.Columns.Contains("FilterMaxDependentInterval") Then CRow("FilterMaxDependentInterval") = FilterMaxDependentInterval
        If CRow.Table.Columns.Contains("FilterMinDependentValue") Then CRow("FilterMinDependentValue") = FilterMinDependentValue
        If CRow.Table.Columns.Contains("FilterMaxDependentValue") Then CRow("FilterMaxDependentValue") = FilterMaxDependentValue
        If CRow.Table.Columns.Contains("FilterValueRequired") Then CRow("FilterValueRequired") = FilterValueRequired
    End Sub

    ''' <summary>
    ''' DBNull and Nothing are rejected before IsNumeric, so the range comparisons only see numeric
    ''' input. For example, with min 0 and max 100, a value of 150 fails and 40 passes.
    ''' </summary>
    Public Function IsValid(d As Object) As Boolean
        If Not FilterOn Then Return True
        If IsDBNull(d) Then Return False
        If IsNothing(d) Then Return False
        If Not IsNumeric(d) Then Return False
        If d < FilterMinDependentValue Then Return False
        If d > FilterMaxDependentValue Then Return False
        Return True
    End Function

    ''' <summary>
    ''' With limit 10, p1=5 and p2=20 gives 15 &gt; 10, which is True. p1=20 and p2=5 gives -15 &lt;
    ''' 0, also True, so a reversed pair counts as a break only when a limit is set.
    ''' </summary>
    Public Function ExceedPrimaryInterval(p1 As Single, p2 As Single) As Boolean
        If Not FilterOn Then Return False
        If FilterMaxPrimaryInterval >= 0 AndAlso p2 - p1 > FilterMaxPrimaryInterval Then Return True
        If FilterMaxPrimaryInterval >= 0 AndAlso p2 - p1 < 0 Then Return True  'primary in reverse order
        Return False
    End Function

    ''' <summary>
    ''' Uses the absolute difference, so direction does not matter. With limit 3, d1=10 and d2=6
    ''' gives 4 &gt; 3, which is True.
    ''' </summary>
    Public Function ExceedDependentInterval(d1 As Single, d2 As Single) As Boolean
        If Not FilterOn Then Return False
        If FilterMaxDependentInterval >= 0 AndAlso Math.Abs(d2 - d1) > FilterMaxDependentInterval Then Return True
        Return False
    End Function

End Class
