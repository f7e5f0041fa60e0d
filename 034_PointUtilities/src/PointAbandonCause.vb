' Wraps one row of PointAbandonCausesDataTab as a lookup entry identified by Setup and
' AbandonCause, with description, JupiterId, expiry date and active flag. It holds the
' PointDataSet directly, and Copy lets one entry take on another entry's row values before
' reloading its own fields. FindByAbandonCause has two forms, matching both keys or AbandonCause
' alone, and Option Compare Text makes those comparisons ignore case.
Option Compare Text
Imports DBUtilities
Imports System.Data
Imports System.Windows.Forms
Imports Utilities
Imports SystemUtilities2

Public Class PointAbandonCause
Inherits PointObject

	Public _Setup As String
	Public Property Setup() As String
		Get
			Return _Setup
		End Get
		Set(ByVal value As String)
			_Setup = value
		End Set
	End Property
	Public _AbandonCause As String
	Public Property AbandonCause() As String
		Get
			Return _AbandonCause
		End Get
		Set(ByVal value As String)
			_AbandonCause = value
		End Set
	End Property
	Public _Description As String
	Public Property Description() As String
		Get
			Return _Description
		End Get
		Set(ByVal value As String)
			_Description = value
		End Set
	End Property
	Public _JupiterId As String
	Public Property JupiterId() As String
		Get
			Return _JupiterId
		End Get
		Set(ByVal Value As String)
			_JupiterId = Value
		End Set
	End Property
	Public _ExpiredDate As Date
	Public Property ExpiredDate() As Date
		Get
			Return _ExpiredDate
		End Get
		Set(ByVal Value As Date)
			_ExpiredDate = Value
		End Set
	End Property
	Public _Active As Boolean
	Public Property Active() As Boolean
		Get
			Return _Active
		End Get
		Set(ByVal value As Boolean)
			_Active = value
		End Set
	End Property

	Public PointDataSet As PointDataSet
	''' <summary>
	''' Leaves PointDataSet and DataRow unset; a DataRow must be assigned before UpdateRow, Copy or
	''' Delete is used.
	''' </summary>
	Public Sub New()
	End Sub
	''' <summary>
	''' Adopts an existing row and loads its columns into the fields; nothing is written back.
	''' </summary>
	Public Sub New( _
		ByVal PointDataSet As PointDataSet, _
		ByVal DataRow As DataRow _
	)
		Try

			Me.PointDataSet = PointDataSet
			Me.DataRow = DataRow
			Me.Load(DataRow)

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	''' <summary>
	''' No Load runs here, so UpdateRow writes the fields as they stand right after construction
	''' into the new row before it is appended; set the properties and call UpdateRow again to
	''' change what the row holds.
	''' </summary>
	Public Sub New(ByVal PointDataSet As PointDataSet)
		Try

			Me.PointDataSet = PointDataSet
			Me.DataRow = PointDataSet.PointAbandonCausesDataTab.NewRow
			Me.UpdateRow()
			PointDataSet.PointAbandonCausesDataTab.Rows.Add(Me.DataRow)

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	''' <summary>
	''' Null columns become an empty string, False or a fixed early date through the default passed
	''' to nz.
	''' </summary>
	Private Sub Load(ByVal DataRow As DataRow)

		Dim ERR_TEXT As String = ""

		Try
			Me.Setup = CType(nz(DataRow("Setup"), ""), String)
			Me.AbandonCause = CType(nz(DataRow("AbandonCause"), ""), String)
			Me.Description = CType(nz(DataRow("Description"), ""), String)
			Me.JupiterId = CType(nz(DataRow("JupiterId"), ""), String)
			Me.ExpiredDate = CType(nz(DataRow("ExpiredDate"), New Date(1900, 1, 1)), Date)
			Me.Active = CType(nz(DataRow("Active"), False), Boolean)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub
	Public Sub UpdateRow()
		Dim ERR_TEXT As String = ""

		Try
			Me.DataRow("Setup") = nulv(Me.Setup, "")
			Me.DataRow("AbandonCause") = nulv(Me.AbandonCause, "")
			Me.DataRow("Description") = nulv(Me.Description, "")
			Me.DataRow("JupiterId") = nulv(Me.JupiterId, "")
			Me.DataRow("ExpiredDate") = nulv(Me.ExpiredDate, New Date(1900, 1, 1))
			Me.DataRow("Active") = Me.Active
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	''' <summary>
	''' The column copy is done by dbMisc.CopyDataRow with the OverwriteIfNull flag passed through;
	''' Load follows so the properties match the updated row.
	''' </summary>
	Public Sub Copy( _
		ByVal PointAbandonCause As PointAbandonCause, _
		Optional ByVal OverwriteIfNull As Boolean = False _
	)
		Try

			dbMisc.CopyDataRow(PointAbandonCause.DataRow, Me.DataRow, OverwriteIfNull)
			Me.Load(Me.DataRow)

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	Public Sub Delete()
		Try

			Me.DataRow.Delete()

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	''' <summary>
	''' Matches only when both Setup and AbandonCause equal the given values, compared without
	''' regard to case.
	''' </summary>
	Public Shared Function FindByAbandonCause( _
		ByVal Setup As String, _
		ByVal AbandonCause As String _
	) As Predicate(Of PointAbandonCause)

		Return Function(PointAbandonCause2 As PointAbandonCause) Setup = PointAbandonCause2.Setup And AbandonCause = PointAbandonCause2.AbandonCause

	End Function
	''' <summary>
	''' Matches on AbandonCause alone, so entries under different Setup values can all match.
	''' </summary>
	Public Shared Function FindByAbandonCause( _
		ByVal AbandonCause As String _
	) As Predicate(Of PointAbandonCause)

		Return Function(PointAbandonCause2 As PointAbandonCause) AbandonCause = PointAbandonCause2.AbandonCause

	End Function
End Class
