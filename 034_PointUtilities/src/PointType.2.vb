' Builds a PointType either over an existing row, read through Load, or as a new row filled by
' UpdateRow and added to PointTypesDataTab.
Imports System.Windows.Forms

Imports DBUtilities.dbMisc

Imports Utilities.Strings

Partial Public Class PointType
	Inherits PointObject

	''' <summary>
	''' DataRow stays unset here, so UpdateRow and Delete fail into a message box until it is
	''' assigned.
	''' </summary>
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
			Me.DataRow = Me.PointDataSet.PointTypesDataTab.NewRow
			Me.UpdateRow()
			Me.PointDataSet.PointTypesDataTab.Rows.Add(Me.DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

End Class
