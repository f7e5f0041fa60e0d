' Wraps one row of the dataset's analysis laboratories table as typed properties. An instance is
' bound either to an existing row, whose columns Load copies into the properties, or to a new row
' that UpdateRow fills from the current property values before it is added to the table. Edits
' reach the row only when UpdateRow is called, while Copy and Delete act on the row directly.
' Every method catches its own exceptions and shows them in a message box instead of rethrowing.
Imports Utilities

Public Class AnalysisLaboratory : Inherits PointObject
    Public Property LaboratoryId As Integer
    Public Property Laboratory As String
    Public Property Address As String
    Public Property Town As String
    Public Property PostalCode As Integer
    Public Property Phone As String

    Public Property StandatId As Integer
    Public Property Standat As String

    Public Property JupiterId As String
    Public Property ScCode As Integer
    Public Property ExpiredDate As Date

    Public Property Active As Boolean

    Public PointDataSet As PointDataSet

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Binds to a row already in the table and keeps it as DataRow, so later UpdateRow, Copy and
    ''' Delete calls act on that same row.
    ''' </summary>
    Sub New(PointDataSet As PointDataSet, DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet

            ' NewRow gives a detached row with the table's schema, and UpdateRow fills it before
            ' Rows.Add so the row enters the table with every column set; because UpdateRow
            ' catches its own errors, the row is still added if a column write fails.
            DataRow = Me.PointDataSet.AnalysisLaboratoriesDataTab.NewRow
            UpdateRow()
            Me.PointDataSet.AnalysisLaboratoriesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub Load(DataRow As DataRow)
        Try
            ' Each column read passes nz a fallback: -999 for numbers, an empty string for text,
            ' 1/1/1900 for the date and False for Active.
            LaboratoryId = CInt(nz(DataRow("LaboratoryId"), -999))
            Laboratory = CStr(nz(DataRow("Laboratory"), ""))
            Address = CStr(nz(DataRow("Address"), ""))
            Town = CStr(nz(DataRow("Town"), ""))
            PostalCode = CInt(nz(DataRow("PostalCode"), -999))
            Phone = CStr(nz(DataRow("Phone"), ""))
            StandatId = CInt(nz(DataRow("StandatId"), -999))
            Standat = CStr(nz(DataRow("Standat"), ""))
            JupiterId = CStr(nz(DataRow("JupiterId"), ""))
            ScCode = CInt(nz(DataRow("ScCode"), -999))
            ExpiredDate = CDate(nz(DataRow("ExpiredDate"), #1/1/1900#))
            Active = CBool(nz(DataRow("Active"), False))

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRow()
        Try
            DataRow("LaboratoryId") = nulv(LaboratoryId, -999)
            DataRow("Laboratory") = nulv(Laboratory, "")
            DataRow("Address") = nulv(Address, "")
            DataRow("Town") = nulv(Town, "")
            DataRow("PostalCode") = nulv(PostalCode, -999)
            DataRow("Phone") = nulv(Phone, "")
            DataRow("StandatId") = nulv(StandatId, -999)
            DataRow("Standat") = nulv(Standat, "")
            DataRow("JupiterId") = nulv(JupiterId, "")
            DataRow("ScCode") = nulv(ScCode, -999)
            DataRow("ExpiredDate") = nulv(ExpiredDate, #1/1/1900#)

            DataRow("Active") = Active

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Sub Copy(PointType As PointType, Optional OverwriteIfNull As Boolean = False)
        Try
            ' Copies the column values of the other object's row into this row, then reloads so
            ' the properties match the row again.
            DBUtilities.dbMisc.CopyDataRow(PointType.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    Sub Delete()
        Try
            ' With standard DataRow.Delete, a row that was only added and never saved is removed
            ' at once, while any other row is just marked Deleted until the changes are accepted
            ' or saved.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Builds a predicate for List.Find and similar calls, so FindByLaboratoryId(12) matches only
    ''' objects whose LaboratoryId is 12.
    ''' </summary>
    Public Shared Function FindByLaboratoryId(LaboratoryId As Integer) As Predicate(Of AnalysisLaboratory)
        Return Function(AnalysisLaboratory As AnalysisLaboratory) LaboratoryId = AnalysisLaboratory.LaboratoryId
    End Function

End Class
