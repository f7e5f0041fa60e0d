' Wraps one row of the data set's analysis-purposes table as an object with typed fields, and
' keeps the fields and the row in step by hand. Load copies the row's columns into the fields.
' UpdateRow writes the fields back, so edits made through the properties reach the row only after
' UpdateRow is called. One data constructor adopts an existing row and the other creates a new row
' and adds it to the table. Copy, Delete and the shared predicate all act on that same row.
Imports Utilities.Strings

Partial Public Class AnalysisPurpose
	Inherits PointObject

	''' <summary>
	''' These backing fields are public, so code can reach them directly as well as through the
	''' plain properties below. Writing either one changes only the object, not the row.
	''' </summary>
	Public _PurposeId As Integer
	Public _Purpose As String
	Public _Description As String
	Public _StandatId As Integer
	Public _Standat As String
	Public _JupiterId As String
	Public _ScCode As Integer
	Public _LimitId As Guid
	Public _ExpiredDate As Date
	Public _Active As Boolean
	Public PointDataSet As PointDataSet

	Public Property PurposeId() As Integer
		Get
			Return _PurposeId
		End Get
		Set(ByVal value As Integer)
			_PurposeId = value
		End Set
	End Property
	Public Property Purpose() As String
		Get
			Return _Purpose
		End Get
		Set(ByVal value As String)
			_Purpose = value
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
	Public Property LimitId() As Guid
		Get
			Return _LimitId
		End Get
		Set(ByVal value As Guid)
			_LimitId = value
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
	''' Adopts a row that is already in the table and fills the fields from it. The row is shared,
	''' not copied, so later UpdateRow calls write straight into it.
	''' </summary>
	Public Sub New(ByVal PointDataSet As PointDataSet, ByVal DataRow As DataRow)
		' Any exception here or in the other methods is shown in a message box and then swallowed.
		' Callers never see it, and the object may be left partly set.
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
			' NewRow returns a detached row with the table's columns. UpdateRow fills it before
			' Rows.Add, so the row enters the table already holding values. For a fresh object
			' those are the type defaults (0, Nothing, Guid.Empty, Date.MinValue, False), each
			' passed through nulv.
			Me.DataRow = Me.PointDataSet.AnalysisPurposesDataTab.NewRow
			UpdateRow()
			Me.PointDataSet.AnalysisPurposesDataTab.Rows.Add(Me.DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	''' <summary>
	''' Reads each column into its field. Each nz call gets a second argument by type: -999 for the
	''' integer ids, an empty string for text, Guid.Empty for the limit, 1 January 1900 for the date
	''' and False for Active.
	''' </summary>
	Public Sub Load(ByVal DataRow As DataRow)
		Try
			Me.PurposeId = nz(DataRow.Item("PurposeId"), -999)
			Me.Purpose = nz(DataRow.Item("Purpose"), "")
			Me.Description = nz(DataRow.Item("Description"), "")
			Me.StandatId = nz(DataRow.Item("StandatId"), -999)
			Me.Standat = nz(DataRow.Item("Standat"), "")
			Me.JupiterId = nz(DataRow.Item("JupiterId"), "")
			Me.ScCode = nz(DataRow.Item("ScCode"), -999)
			Me.LimitId = nz(DataRow.Item("LimitId"), System.Guid.Empty)
			Me.ExpiredDate = nz(DataRow.Item("ExpiredDate"), #1/1/1900#)
			Me.Active = nz(DataRow.Item("Active"), False)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	Public Sub UpdateRow()
		Try
			Me.DataRow("PurposeId") = nulv(Me.PurposeId, -999)
			Me.DataRow("Purpose") = nulv(Me.Purpose, "")
			Me.DataRow("Description") = nulv(Me.Description, "")
			Me.DataRow("StandatId") = nulv(Me.StandatId, -999)
			Me.DataRow("Standat") = nulv(Me.Standat, "")
			Me.DataRow("JupiterId") = nulv(Me.JupiterId, "")
			Me.DataRow("ScCode") = nulv(Me.ScCode, -999)
			Me.DataRow("LimitId") = nulv(Me.LimitId, System.Guid.Empty)
			Me.DataRow("ExpiredDate") = nulv(Me.ExpiredDate, #1/1/1900#)
			' Active is assigned without nulv because a Boolean field always holds a value.
			Me.DataRow("Active") = Me.Active
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	Public Sub Copy(ByVal AnalysisPurpose As AnalysisPurpose, Optional ByVal OverwriteIfNull As Boolean = False)
		Try
			' Copies the other object's row into this object's row, passing OverwriteIfNull to
			' CopyDataRow unchanged. Load then rereads this row so the fields match what was
			' copied.
			DBUtilities.dbMisc.CopyDataRow(AnalysisPurpose.DataRow, DataRow, OverwriteIfNull)
			Load(DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	Public Sub Delete()
		Try
			' Acts only on the row, and the fields keep their values afterwards. A row that was
			' only added is removed outright; any other row is marked Deleted until changes are
			' accepted.
			DataRow.delete()
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	''' <summary>
	''' Builds a predicate for List(Of AnalysisPurpose).Find and similar calls. The lambda captures
	''' PurposeId, so FindByPurposeId(12) matches only items whose PurposeId is 12.
	''' </summary>
	Public Shared Function FindByPurposeId(ByVal PurposeId As Integer) As Predicate(Of AnalysisPurpose)
		Return _
		  Function([AnalysisPurpose]) _
				[AnalysisPurpose].PurposeId = PurposeId
	End Function

End Class
