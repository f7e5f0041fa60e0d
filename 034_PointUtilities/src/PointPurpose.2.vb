' Builds a PointPurpose either over an existing table row, read through Load, or as a new row
' added to PointPurposesDataTab.
Imports System.Windows.Forms

Imports DBUtilities.dbMisc

Imports Utilities.Strings

Partial Public Class PointPurpose
	Inherits PointObject

	Sub New()

	End Sub

	Public Sub New(ByVal PointDataSet As PointDataSet, ByVal DataRow As System.Data.DataRow)
		Try
			Me.PointDataSet = PointDataSet
			Me.DataRow = DataRow
			Me.Load(DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	Public Sub New(ByVal PointDataSet As PointDataSet)
		Try
			Me.PointDataSet = PointDataSet
			Me.DataRow = Me.PointDataSet.PointPurposesDataTab.NewRow
			' The fields are still at their type defaults here, and filling the row before
			' Rows.Add means it enters the table already holding values.
			Me.UpdateRow()
			Me.PointDataSet.PointPurposesDataTab.Rows.Add(Me.DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

End Class
