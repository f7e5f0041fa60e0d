
''' <summary>
''' Holds one report-to-table link that is read from a DataRow and written back to that same row.
''' LoadReference, which the DataRow constructor calls, copies the columns into the properties and
''' keeps the row. UpdateReferenceRow then writes the properties back into it, so a row must be
''' loaded before any update. Errors are shown in a message box rather than thrown, so callers never
''' receive an exception.
''' </summary>
Public Class ReportTableReference
	Public _ReportId As Guid
	Public _ReportTableId As Guid
	Public _TableId As Guid
	Public _sTableId As Guid
	Public _Sequence As Integer
	Public _Active As Boolean
	Public RRow As DataRow
	Public Report As Report

	Public Property ReportId As Guid
		Get
			Return _ReportId
		End Get
		Set(value As Guid)
			_ReportId = value
		End Set
	End Property
	Public Property ReportTableId As Guid
		Get
			Return _ReportTableId
		End Get
		Set(value As Guid)
			_ReportTableId = value
		End Set
	End Property
	Public Property TableId As Guid
		Get
			Return _TableId
		End Get
		Set(value As Guid)
			_TableId = value
		End Set
	End Property
	Public Property sTableId As Guid
		Get
			Return _sTableId
		End Get
		Set(value As Guid)
			_sTableId = value
		End Set
	End Property
	Public Property Sequence As Integer
		Get
			Return _Sequence
		End Get
		Set(value As Integer)
			_Sequence = value
		End Set
	End Property
	Public Property Active As Boolean
		Get
			Return _Active
		End Get
		Set(value As Boolean)
			_Active = value
		End Set
	End Property

	Public Sub New()
	End Sub

	Public Sub New(RRow As DataRow)
		Try
			LoadReference(RRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	Public Sub LoadReference(RRow As DataRow)
		Try
			' Keeping the row lets UpdateReferenceRow write back to it; after the empty
			' constructor RRow is Nothing until this runs.
			Me.RRow = RRow
			ReportId = Utilities.nz(RRow("ReportId"), Guid.Empty)
			ReportTableId = Utilities.nz(RRow("ReportTableId"), Guid.Empty)
			TableId = Utilities.nz(RRow("TableId"), Guid.Empty)
			sTableId = Utilities.nz(RRow("sTableId"), Guid.Empty)
			' Sequence gets -999 as its Utilities.nz default, the same value UpdateReferenceRow
			' passes to Utilities.nulv.
			Sequence = Utilities.nz(RRow("Sequence"), -999)
			Active = Utilities.nz(RRow("Active"), False)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	Public Sub UpdateReferenceRow()
		Try
			RRow("ReportId") = Utilities.nulv(ReportId, Guid.Empty)
			RRow("ReportTableId") = Utilities.nulv(ReportTableId, Guid.Empty)
			RRow("TableId") = Utilities.nulv(TableId, Guid.Empty)
			RRow("sTableId") = Utilities.nulv(sTableId, Guid.Empty)
			RRow("Sequence") = Utilities.nulv(Sequence, -999)
			' Active is assigned directly, while every other column goes through Utilities.nulv
			' with its load default.
			RRow("Active") = Active
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub


End Class
