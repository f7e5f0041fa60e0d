' Maps a VibrationFormsDataTab row to typed properties describing a form and its plate, and
' computes their cylinder volumes. Load copies columns into properties and UpdateRow writes
' properties back. Calculate ends by writing the row, Copy by reloading properties, and the
' create-new constructor by writing then adding its row. Numeric columns use -999 as the fallback
' in both directions. Option Compare Text makes the name predicate case-insensitive.
Option Compare Text

Imports DBUtilities
Imports Utilities.Strings

Public Class VibrationForm
    Inherits PointObject

    Public PointDataSet As PointDataSet
    Public Property FormId As Guid
    Public Property FormName As String
    Public Property WeightFormPlate As Single
    Public Property DiameterForm As Single
    Public Property HeightForm As Single
    Public Property HeightPlate As Single
    Public Property VolumeForm As Single
    Public Property VolumePlate As Single

    Public Sub New()
    End Sub

    'Called when Reading from Query
    Public Sub New(PointDataSet As PointDataSet, DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Load(DataRow)

        Catch qExc As Exception
            MsgBox(qExc.ToString)
        End Try
    End Sub

    'Called when Creating New
    Public Sub New(PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet
            ' The new row is filled from the default property values and only then added to the
            ' table, so it enters the table already holding values.
            DataRow = Me.PointDataSet.VibrationFormsDataTab.NewRow
            UpdateRow()
            Me.PointDataSet.VibrationFormsDataTab.Rows.Add(DataRow)
        Catch qExc As Exception
            MsgBox(qExc.ToString)
        End Try
    End Sub

    'Called when Creating New by DataRow
    Public Sub New(DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            Load(DataRow)

        Catch qExc As Exception
            MsgBox(qExc.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each catch shows the exception in a message box and returns, so a failing column leaves the
    ''' properties after it at their previous values.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim ThisName As String = ""
        Try
            FormId = nz(DataRow.Item("FormId"), Guid.Empty)
            FormName = Nz(DataRow.Item("FormName"), "")
            WeightFormPlate = Nz(DataRow.Item("WeightFormPlate"), -999)
            DiameterForm = Nz(DataRow.Item("DiameterForm"), -999)
            HeightForm = Nz(DataRow.Item("HeightForm"), -999)
            HeightPlate = Nz(DataRow.Item("HeightPlate"), -999)
            VolumeForm = Nz(DataRow.Item("VolumeForm"), -999)
            VolumePlate = Nz(DataRow.Item("VolumePlate"), -999)
        Catch qExc As Exception
            MsgBox(qExc.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Dim ThisName As String = ""
        Try
            DataRow.Item("FormId") = nulV(FormId, Guid.Empty)
            DataRow.Item("FormName") = nulV(FormName, "")
            DataRow.Item("WeightFormPlate") = nulV(WeightFormPlate, -999)
            DataRow.Item("DiameterForm") = nulV(DiameterForm, -999)
            DataRow.Item("HeightForm") = nulV(HeightForm, -999)
            DataRow.Item("HeightPlate") = nulV(HeightPlate, -999)
            DataRow.Item("VolumeForm") = nulV(VolumeForm, -999)
            DataRow.Item("VolumePlate") = nulV(VolumePlate, -999)
        Catch qExc As Exception
            MsgBox(qExc.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the other form's DataRow, not its properties, so the source must have run UpdateRow
    ''' for recent edits to be copied; Load then refreshes this object's properties from the updated
    ''' row.
    ''' </summary>
    Public Sub Copy(VibrationForm As VibrationForm, Optional OverwriteIfNull As Boolean = False)
        Try
            dbMisc.CopyDataRow(VibrationForm.DataRow, DataRow, OverwriteIfNull)

            Load(DataRow)
        Catch qExc As Exception
            MsgBox(qExc.ToString)
        End Try
    End Sub

    Public Sub Delete()
        Try
            ' ADO.NET marks the row deleted, or removes it at once if it was added and never
            ' accepted.
            DataRow.Delete()
        Catch qExc As Exception
            MsgBox(qExc.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Computes the cylinder volume π·h·(d/2)²/1000, rounded to two decimals; for HeightForm 200
    ''' and DiameterForm 100, π·200·2500/1000 gives 1570.8. A non-positive height or diameter,
    ''' including the -999 fallback, leaves that volume unchanged.
    ''' </summary>
    Public Sub Calculate()
        Try
            If HeightForm > 0 AndAlso DiameterForm > 0 Then
                VolumeForm = Math.Round((Math.PI * HeightForm * (DiameterForm / 2) ^ 2) / 1000, 2)
            End If
            If HeightPlate > 0 AndAlso DiameterForm > 0 Then
                VolumePlate = Math.Round((Math.PI * HeightPlate * (DiameterForm / 2) ^ 2) / 1000, 2)
            End If
            UpdateRow()

        Catch qExc As Exception
            MsgBox(qExc.ToString)
        End Try
    End Sub

#Region "Shared Functions"
    Public Shared Function FindByFormId(FormId As Guid) As Predicate(Of VibrationForm)
        Return Function(VibrationForm2 As VibrationForm)
                   Return FormId = VibrationForm2.FormId
               End Function
    End Function
    Public Shared Function FindByFormName(FormName As String) As Predicate(Of VibrationForm)
        Return Function(VibrationForm2 As VibrationForm)
                   Return FormName = VibrationForm2.FormName
               End Function
    End Function

#End Region

End Class
