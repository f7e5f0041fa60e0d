' Binds one row of the data set's analysis-qualities table to an object with typed fields. It
' follows the same pattern as the purpose class but has fewer columns, with no description, code
' or limit. Fields and row are kept in sync only by Load and UpdateRow. A new object built from
' the data set fills its row before adding it to the table.
Imports Utilities.Strings

Partial Public Class AnalysisQuality
	Inherits PointObject

	''' <summary>
	''' These public fields sit beside the properties. Setting either one leaves the row untouched
	''' until UpdateRow runs.
	''' </summary>
	Public _QualityId As Integer
	Public _Quality As String
	Public _StandatId As Integer
	Public _Standat As String
	Public _JupiterId As String
	Public _ExpiredDate As Date
	Public _Active As Boolean
	Public PointDataSet As PointDataSet

	Public Property QualityId() As Integer
		Get
			Return _QualityId
		End Get
		Set(ByVal value As Integer)
			_QualityId = value
		End Set
	End Property
	Public Property Quality() As String
		Get
			Return _Quality
		End Get
		Set(ByVal value As String)
			_Quality = value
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
	Public Sub New()
		'do nothing.
	End Sub
	''' <summary>
	''' Shares the given row rather than copying it, and Load fills the fields from it. A failure
	''' here, as anywhere else in the class, is only shown in a message box.
	''' </summary>
	Public Sub New(ByVal PointDataSet As PointDataSet, ByVal DataRow As DataRow)
		Try
			Me.PointDataSet = PointDataSet
			Me.DataRow = DataRow
			Load(DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	Public Sub New(ByVal PointDataSet As PointDataSet)
		Try
			Me.PointDataSet = PointDataSet
			' UpdateRow fills the detached row before Rows.Add, so it joins the table holding the
			' new object's default values, for example QualityId 0 and Active False.
			Me.DataRow = Me.PointDataSet.AnalysisQualitiesDataTab.NewRow
			UpdateRow()
			Me.PointDataSet.AnalysisQualitiesDataTab.Rows.Add(Me.DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	Public Sub Load(ByVal DataRow As DataRow)
		Try
			' Each column goes through nz with the same second arguments by type that UpdateRow
			' uses when writing: -999, an empty string, 1 January 1900 and False.
			Me.QualityId = nz(DataRow.Item("QualityId"), -999)
			Me.Quality = nz(DataRow.Item("Quality"), "")
			Me.StandatId = nz(DataRow.Item("StandatId"), -999)
			Me.Standat = nz(DataRow.Item("Standat"), "")
			Me.JupiterId = nz(DataRow.Item("JupiterId"), "")
			Me.ExpiredDate = nz(DataRow.Item("ExpiredDate"), #1/1/1900#)
			Me.Active = nz(DataRow.Item("Active"), False)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	Public Sub UpdateRow()
		Try
			Me.DataRow("QualityId") = nulv(Me.QualityId, -999)
			Me.DataRow("Quality") = nulv(Me.Quality, "")
			Me.DataRow("StandatId") = nulv(Me.StandatId, -999)
			Me.DataRow("Standat") = nulv(Me.Standat, "")
			Me.DataRow("JupiterId") = nulv(Me.JupiterId, "")
			Me.DataRow("ExpiredDate") = nulv(Me.ExpiredDate, #1/1/1900#)
			' Written directly, with no nulv call, because the Boolean cannot be Nothing.
			Me.DataRow("Active") = Me.Active
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	Public Sub Copy(ByVal AnalysisQuality As AnalysisQuality, Optional ByVal OverwriteIfNull As Boolean = False)
		Try
			' After CopyDataRow writes into this object's row, Load refreshes the fields from it
			' so the properties and the row agree.
			DBUtilities.dbMisc.CopyDataRow(AnalysisQuality.DataRow, DataRow, OverwriteIfNull)
			Load(DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	Public Sub Delete()
		Try
			' Only the row is deleted; the object and its fields stay usable.
			DataRow.delete()
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	''' <summary>
	''' Returns a closure over QualityId. For example, list.FindAll(FindByQualityId(3)) returns
	''' every item whose QualityId equals 3.
	''' </summary>
	Public Shared Function FindByQualityId(ByVal QualityId As Integer) As Predicate(Of AnalysisQuality)
		Return _
		  Function([AnalysisQuality]) _
				[AnalysisQuality].QualityId = QualityId
	End Function

End Class
